Imports System.IO
Imports System.Data.SQLite
Imports Xunit

' Play statistics, the high-score list, the update notice and the jukebox's Last.fm lookups. The web services are the stand-in
' (stubs/WebServices) that .ci/run starts, with their host names mapped to this machine.
Public Class GameInfoServiceTests
    Implements IClassFixture(Of GameExInstall)
    Private Shared ReadOnly Folder As String = GameExInstall.Root & "/PLUGINS/Game Info"

    Private Shared Function Game() As IntPtr
        Dim g As New GameEx.Plugin.Game_Info With {.EmulatorNumber = 1, .EmulatorName = "Super Nintendo", .GameName = "Super Metroid", .ROMName = "smetroid", .ROMPath = "/roms"}
        g.GameData.Description = "smetroid.smc"
        Return GameExInstall.Ptr(g)
    End Function

    <Fact>
    Public Sub Stats_MergeTheDatabaseCountAndCountThePlay_UnlessTheEmulatorIsDisabled()
        ' A GameEx without a games database still runs the game.
        Directory.CreateDirectory(GameExInstall.Root & "/DATA")
        File.Delete(GameExInstall.Root & "/DATA/data.db3")
        Dim p = GameInfoTests.Start()
        p.Event_GameRun(Game())
        p.Event_GameExit(Game())
        Using db As New SQLiteConnection("Data Source=" & GameExInstall.Root & "/DATA/data.db3;Version=3;")
            db.Open()
            Using c As New SQLiteCommand("CREATE TABLE IF NOT EXISTS Data(RomFile TEXT, Favorite TEXT, TimesPlayed TEXT); DELETE FROM Data; INSERT INTO Data VALUES(@rom, 'True', @times)", db)
                c.Parameters.AddWithValue("@rom", "smetroid.smc")
                c.Parameters.AddWithValue("@times", "7")
                c.ExecuteNonQuery()
            End Using
        End Using
        Dim x As New CydaLor.XML
        x.Load(Folder & "/Settings.xml")
        x.Write_Times_Played("1", "smetroid", "3")
        x.Write_Emu_Disabled("1", "False")
        x.Save()
        p = GameInfoTests.Start()
        p.Event_GameSelect(Game())
        p.Event_GameRun(Game())
        p.Event_GameExit(Game())
        Assert.Equal("8", x.Read_Times_Played("1", "smetroid"))
        Assert.NotEqual("", x.Read_Last_Played("1", "smetroid"))

        x.Write_Emu_Disabled("1", "True")
        p.Event_GameRun(Game())
        p.Event_GameExit(Game())
        Assert.Equal("8", x.Read_Times_Played("1", "smetroid"))
    End Sub

    <Fact>
    Public Sub HiScoreList_IsReplacedOnlyWhenItsUpdatedTextDiffers()
        Dim Local = Folder & "/HiScore.xml"
        Dim Install As New CydaLor.GameEx
        Directory.CreateDirectory(Folder)
        File.Delete(Local)
        ' With no local copy yet, the tables come back empty.
        Assert.Equal(0, New CydaLor.HiScore().Fill_Data_Sets("pacman").Tables("HighScores").Rows.Count)
        Dim hs As New CydaLor.HiScore
        hs.Update_HiScore_XML()
        Assert.True(hs.Is_HiScore("pacman"))
        Assert.False(hs.Is_HiScore("dkong"))
        Dim Scores As DataSet = hs.Fill_Data_Sets("pacman")
        Assert.Equal(4, Scores.Tables("HighScores").Rows.Count)
        Assert.Equal("BLINKY", Scores.Tables("HighScores").Rows(0)("UserName"))
        Assert.Equal("December tournament: Pac-Man and Galaga!", Scores.Tables("Notes").Rows(0)("Headline"))

        File.WriteAllText(Local, "<hiscores><updated>2026-12-01</updated><annc>kept</annc></hiscores>")
        hs.Update_HiScore_XML()
        Assert.Contains("kept", File.ReadAllText(Local))
        File.WriteAllText(Local, "<hiscores><updated>2026-11-01</updated><annc>old</annc></hiscores>")
        hs.Update_HiScore_XML()
        Assert.Contains("BLINKY", File.ReadAllText(Local))
    End Sub

    <Fact>
    Public Sub UpdateNotice_ShowsWhenTheListHasANewerVersion()
        Dim x As New CydaLor.XML
        x.Load(Folder & "/Settings.xml")
        x.Write_Update_Setting(True)
        x.Write_Dialog_Setting(False)
        x.Save()
        Dim p = GameInfoTests.Start()
        For i = 1 To 300
            If GameEx.Plugin.Updater_Info.Show_Update Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal("1.2.2", GameEx.Plugin.Updater_Info.Available_Version)
        For i = 1 To 6
            p.Event_Timer(Game())
        Next
        ' Other plug-in instances' update checks may raise the flag again, so the dialog is what counts.
        Dim Shown = Application.OpenForms.OfType(Of Dialog)().ToList
        Dim Headlines = Shown.Select(Function(d) GameExInstall.Control_Of(Of Label)(d, "Label_Info_1").Text).ToList
        Shown.ForEach(Sub(d) d.Close())
        Assert.Contains("An update of Game Info is available!", Headlines)
    End Sub

    <Fact>
    Public Sub Jukebox_ShowsTheSongAndItsLastFmSummary()
        GameInfoTests.Start().Event_App_Exit()
        Dim Settings As New Xml.XmlDocument
        Settings.Load(Folder & "/Settings.xml")
        For Each Setting In {"lfm=True", "lfm_url=http://www.last.fm/2.0/", "lfm_key=test"}
            Settings.SelectSingleNode("game_info/settings").AppendChild(Settings.CreateElement(Setting.Split("="c)(0))).InnerText = Setting.Split("="c)(1)
        Next
        Settings.Save(Folder & "/Settings.xml")
        Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\Software\GameEx\LCD", "Artist", "Daft Punk")
        Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\Software\GameEx\LCD", "Album", "Discovery")
        Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\Software\GameEx\LCD", "SongMovie", "One More Time")
        Dim p = GameInfoTests.Start()
        For i = 1 To 100
            If Jukebox.Settings.Use_LastFM Then Exit For
            Threading.Thread.Sleep(100)
        Next
        For i = 1 To 6
            p.Event_Timer(Game())
        Next
        Dim j As Jukebox = Application.OpenForms.OfType(Of Jukebox)().Single
        Dim Song = GameExInstall.Control_Of(Of Label)(j, "LabelSong")
        Dim Extra = GameExInstall.Control_Of(Of Label)(j, "LabelExtra")
        Dim Art = GameExInstall.Control_Of(Of PictureBox)(j, "Picture_Snap")
        For i = 1 To 100
            Application.DoEvents()
            If Extra.Text.StartsWith("The first single") AndAlso Art.Image IsNot Nothing AndAlso Art.Image.Width = 128 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Dim Cover As Integer = If(Art.Image Is Nothing, 0, Art.Image.Width)
        Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("Software\GameEx\LCD")
        j.Close()
        Assert.Equal("One More Time", Song.Text)
        Assert.StartsWith("The first single", Extra.Text)
        ' The album's extra-large cover is the one shown.
        Assert.Equal(128, Cover)
    End Sub
End Class
