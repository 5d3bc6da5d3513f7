Imports System.IO
Imports Microsoft.Win32
Imports Xunit

' The plug-in runs as in the host: the test folder is the GameEx install, MAME is the stand-in.
Public Class MameCommanderTests
    Private Shared ReadOnly Root As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
    Private Shared ReadOnly Plugin_Folder As String = Root & "/PLUGINS/MAME Commander 2"
    Private Shared ReadOnly Mame As String = Path.GetFullPath(Root & "/../../../../../stubs/MAME/mame.exe")

    Shared Sub New()
        Registry.SetValue("HKEY_LOCAL_MACHINE\Software\GameEx", "InstallLocation", Root)
        Directory.CreateDirectory(Root & "/CONFIG")
        File.WriteAllText(Root & "/CONFIG/GameEx.ini", "[General]" & vbCrLf & "MamePath=" & Path.GetDirectoryName(Mame) & vbCrLf & "MameExe=mame.exe" & vbCrLf)
    End Sub

    ' Initializes the plug-in as the host does, on a Settings.xml written first by Settings.
    Private Shared Function Start(Optional ByVal Settings As Action(Of MameCommander.XML) = Nothing) As GameEx.Plugin
        If File.Exists(Plugin_Folder & "/Settings.xml") Then File.Delete(Plugin_Folder & "/Settings.xml")
        If Settings IsNot Nothing Then
            Dim x As New MameCommander.XML
            x.Load(Plugin_Folder & "/Settings.xml")
            Settings(x)
            x.Save()
        End If
        Dim p As New GameEx.Plugin
        Assert.True(p.Initialize(GameExInstall.Ptr(New GameEx.GameExInfo With {.GameExVersion = "11.0"})))
        Return p
    End Function

    Private Shared Function Game(ByVal Emulator As Integer, ByVal Command_Line As String) As IntPtr
        Return GameExInstall.Ptr(New GameEx.Plugin.Game_Info With {.EmulatorNumber = Emulator, .ROMName = "pacman", .ROMPath = "/roms", .CmdLine = Command_Line})
    End Function

    <Fact>
    Public Sub Initialize_CreatesFolderSettingsAndLog()
        Start()
        Assert.Contains("<xml_ver>1.1</xml_ver>", File.ReadAllText(Plugin_Folder & "/Settings.xml"))
        Assert.Contains("MAME Commander 2 was initialized OK!", File.ReadAllText(Plugin_Folder & "/MameCommander.log"))
    End Sub

    <Fact>
    Public Sub CommandLine_FollowsGlobalGameAndOverrideRules()
        Dim p = Start(Sub(x)
                          x.Write_Setting("mameexe", Mame)
                          x.Write_Global_Switches("pacman", "-skip_gameinfo -cfg [romname]")
                          x.Write_Switches("pacman", "-artwork")
                      End Sub)
        p.Event_GameRun(Game(0, "mame.exe pacman"))
        Assert.Equal("""mame.exe"" pacman -skip_gameinfo -cfg pacman -artwork", p.Event_CommandLine(Game(0, "mame.exe pacman")))
        p.Event_GameRun(Game(3, "snes9x.exe x.smc"))
        Assert.Equal("snes9x.exe x.smc", p.Event_CommandLine(Game(3, "snes9x.exe x.smc")))

        p = Start(Sub(x)
                      x.Write_Emu_Override_Setting("pacman", True)
                      x.Write_Emu_Override_Path("pacman", "/emu/other.exe")
                      x.Write_Emu_Override_Command("pacman", "-rom [romname]")
                      x.Write_Switches("pacman", "-artwork")
                  End Sub)
        p.Event_GameRun(Game(0, "mame.exe pacman"))
        Assert.Equal("""/emu/other.exe"" -rom pacman", p.Event_CommandLine(Game(0, "mame.exe pacman")))
    End Sub

    <Fact>
    Public Sub Companions_LaunchBeforeAlsoAndAfter()
        Dim Script = Root & "/companion.sh", Record = Root & "/companion.log"
        File.WriteAllText(Script, "#!/bin/sh" & vbLf & "echo ""$*"" >> """ & Record & """" & vbLf)
        Process.Start("chmod", "+x " & Script).WaitForExit()
        File.Delete(Record)
        Dim p = Start(Sub(x)
                          x.Write_Emu_Override_Setting("pacman", True)
                          x.Write_Emu_Launch_Before_Command("pacman", Script & " before [romname]")
                          x.Write_Emu_Launch_Also_Command("pacman", Script & " also")
                          x.Write_Emu_Launch_After_Command("pacman", Script & " after")
                      End Sub)
        p.Event_GameRun(Game(0, "mame.exe pacman"))
        p.Event_CommandLine(Game(0, "mame.exe pacman"))
        p.Event_GameExit(Game(0, ""))
        For i = 1 To 50
            If File.Exists(Record) AndAlso File.ReadAllLines(Record).Length = 3 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal({"before pacman", "also", "after"}, File.ReadAllLines(Record).Select(Function(l) l.Trim).OrderBy(Function(l) l <> "before pacman").ThenBy(Function(l) l <> "also").ToArray)
    End Sub

    <Fact>
    Public Sub IniFile_IsCaseBlindAndSaveKeepsOtherSections()
        Dim f = Root & "/test.ini"
        File.WriteAllText(f, "[General]" & vbCrLf & "MamePath = C:\MAME" & vbCrLf & "; note=x" & vbCrLf & "[EMULATOR_1]" & vbCrLf & "TitleText=SNES" & vbCrLf)
        Dim ini As New MameCommander.INI_File
        ini.Load(f, False)
        Assert.Equal("C:\MAME", ini.GetKeyValue("general", "MAMEPATH"))
        Assert.Equal("", ini.GetKeyValue("General", "note"))
        Assert.Null(ini.GetSection("Emulator_2"))
        Assert.True(ini.SectionList.Contains("emulator_1"))
        ini.SetKeyValue("General", "ExcludedMameRoms", "sf2")
        ini.Save(f)
        ini.RemoveAllSections()
        Assert.Equal("", ini.GetKeyValue("General", "MamePath"))
        ini.Load(f, False)
        Assert.Equal("sf2", ini.GetKeyValue("General", "ExcludedMameRoms"))
        Assert.Equal("SNES", ini.GetKeyValue("EMULATOR_1", "TitleText"))
        ini.Load(Nothing, False)
        Assert.Empty(ini.SectionList)
    End Sub

    <Fact>
    Public Sub SwitchCatalogue_HasEveryCategory()
        ' Switches looks below the program's folder, which here is the test host's.
        Dim Catalogue = Path.Combine(Application.StartupPath, "PLUGINS/MAME Commander 2/Resources/clswitches.mdb")
        Dim Made = Not File.Exists(Catalogue)
        Directory.CreateDirectory(Path.GetDirectoryName(Catalogue))
        File.Copy(Plugin_Folder & "/Resources/clswitches.mdb", Catalogue, True)
        Dim sw As New MameCommander.Switches
        If Made Then Directory.Delete(Path.Combine(Application.StartupPath, "PLUGINS"), True)
        For Each c As MameCommander.Switches.Category In [Enum].GetValues(GetType(MameCommander.Switches.Category))
            Dim t As DataTable = sw.Fill_SwitchBox(c)
            Assert.True(t.Rows.Count > 0, c.ToString)
            For Each column In {"Name", "Switch", "Example", "Description", "NeedsValue"}
                Assert.True(t.Columns.Contains(column))
            Next
        Next
        Assert.Equal("sound", sw.Fill_SwitchBox(MameCommander.Switches.Category.Sound).Rows(0)("Switch"))
        Assert.Null(sw.Fill_SwitchBox(17))
    End Sub

    <Fact>
    Public Sub MameListing_VersionSearchAndDetails()
        Start()
        Configuration.MAME_Path = Mame
        Dim m As New MameCommander.MAME
        Assert.Equal("0.139", m.Get_MAME_Version())
        m.Create_XML(Root & "/mame.xml")
        Assert.True(m.Load_XML(Root & "/mame.xml"))
        Assert.Equal("0.139", m.Get_MAME_XML_Version())
        Assert.Equal("5", m.Get_All_Games_Count())
        Dim found As DataTable = m.Search_MAME(MameCommander.MAME.Search_Type.Rom_Name, "pacman")
        Assert.Equal("Pac-Man (Midway)", found.Rows(0)("gamename"))
        Assert.Equal("puckman", found.Rows(0)("cloneof"))
        Assert.Equal(0, m.Search_MAME(MameCommander.MAME.Search_Type.Rom_Name, "pac").Rows.Count)
        Assert.Equal(2, m.Get_Dip_Switches("pacman").Rows.Count)
        Assert.Equal("pacman.6e", m.Get_Rom_List("pacman").Rows(0)("name"))
        ' A support file given under GameEx's data folder, as in GameEx.ini, lies in that folder.
        Assert.Equal(MameCommander.GameEx.Paths.Data_Path & "\catver.ini", MameCommander.GameEx.Paths.Fix_Data_Path("/DATA/catver.ini"))
        ' A set's history is found by its whole name, not as the end of a name listed before it.
        File.WriteAllText(Root & "/history.dat", "$info=mspacman," & vbCrLf & "$bio" & vbCrLf & "Ms." & vbCrLf & "$end" & vbCrLf & "$info=pacman,puckman," & vbCrLf & "$bio" & vbCrLf & "Pac" & vbCrLf & "$end" & vbCrLf)
        Assert.Equal("Pac" & Environment.NewLine, m.Parse_History(Root & "/history.dat", "pacman"))
        ' Released without its delete flag, the listing stays on disk.
        m.Release_XML(False, Root & "/mame.xml")
        Assert.True(File.Exists(Root & "/mame.xml"))
        ' With no listing and a MAME that doesn't start, nothing is loaded.
        File.Delete(Root & "/mame.xml")
        Configuration.MAME_Path = Root & "/missing/mame.exe"
        Assert.False(m.Load_XML(Root & "/mame.xml"))
        Configuration.MAME_Path = Mame
    End Sub
End Class
