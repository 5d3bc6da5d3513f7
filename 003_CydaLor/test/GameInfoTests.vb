Imports System.IO
Imports Xunit

Public Class GameInfoTests
    Implements IClassFixture(Of GameExInstall)
    Private Shared ReadOnly Settings As String = GameExInstall.Root & "/PLUGINS/Game Info/Settings.xml"

    Friend Shared Function Start() As GameEx.Plugin
        Dim p As New GameEx.Plugin
        Assert.True(p.Initialize(GameExInstall.Ptr(New GameEx.GameExInfo With {.GameExVersion = "11.0"})))
        Return p
    End Function

    Private Shared Function Game(ByVal Command_Line As String) As GameEx.Plugin.Game_Info
        Dim g As New GameEx.Plugin.Game_Info With {.EmulatorNumber = 1, .EmulatorName = "Super Nintendo", .GameName = "Super Metroid", .ROMName = "smetroid", .ROMPath = "/roms", .CmdLine = Command_Line}
        g.GameData.Developer = "Nintendo"
        g.GameData.Year = "1994"
        Return g
    End Function

    ' The pop-up Dialog's three lines, or Nothing when none is open; closes it.
    Private Shared Function Dialog_Lines() As String()
        Dim d As Dialog = Application.OpenForms.OfType(Of Dialog)().LastOrDefault
        If d Is Nothing Then Return Nothing
        Dim Lines = {"Label_Info_1", "Label_Info_2", "Label_Info_3"}.Select(Function(n) GameExInstall.Control_Of(Of Label)(d, n).Text.Trim).ToArray
        d.Close()
        Return Lines
    End Function

    <Fact>
    Public Sub Initialize_WritesDefaultSettingsAndLog()
        Start().Event_App_Exit()
        Dim x = File.ReadAllText(Settings)
        Assert.Contains("<plugin_version>1.2.1</plugin_version>", x)
        Assert.Contains("<def_gamescr>1</def_gamescr>", x)
        Assert.Contains("Game Data Plugin v1.2.1", File.ReadAllText(GameExInstall.Root & "/PLUGINS/Game Info/GameInfo.log"))
    End Sub

    <Fact>
    Public Sub Configure_ListsEmulatorsAndSaves()
        Start()
        Dim c As New GameEx.Config
        c.Show()
        Dim Emus = GameExInstall.Control_Of(Of ComboBox)(c, "Combo_GX_Emus")
        Assert.Contains("Super Nintendo", Emus.Items.Cast(Of Object).Select(Function(i) i.ToString))
        Assert.Contains("Sega Genesis", Emus.Items.Cast(Of Object).Select(Function(i) i.ToString))
        GameExInstall.Control_Of(Of CheckBox)(c, "Check_No_Dialog").Checked = True
        GameExInstall.Control_Of(Of Button)(c, "ButtonSave").PerformClick()
        ' A per-emulator screen is typed one-based and kept as typed.
        Dim Screen = GameExInstall.Control_Of(Of TextBox)(c, "Text_Emu_Screen")
        Emus.SelectedIndex = 2
        Screen.Text = "1"
        GameExInstall.Control_Of(Of Button)(c, "Button_Apply_Emu").PerformClick()
        Emus.SelectedIndex = 0
        Emus.SelectedIndex = 2
        Assert.Equal("1", Screen.Text)
        Assert.Equal(0, New CydaLor.XML().Read_Emu_Screen("1"))
        c.Close()
        Assert.Contains("<no_dialog>True</no_dialog>", File.ReadAllText(Settings))
    End Sub

    <Fact>
    Public Sub CommandLine_DropsNoInfoTags()
        Dim p = Start()
        Assert.Equal("snes9x.exe smetroid.smc", p.Event_CommandLine(GameExInstall.Ptr(Game("Snes9x.exe smetroid.smc [NoInfo]"))))
        Assert.Equal("snes9x.exe smetroid.smc", p.Event_CommandLine(GameExInstall.Ptr(Game("snes9x.exe smetroid.smc [nogameinfo]"))))
        Assert.Equal("snes9x.exe x[noinfo]", p.Event_CommandLine(GameExInstall.Ptr(Game("snes9x.exe x[noinfo]"))))
    End Sub

    <Fact>
    Public Sub Popups_ShowGameFavouriteAndMameList_UnlessNoDialog()
        Dim x As New CydaLor.XML
        x.Load(Settings)
        x.Write_Dialog_Setting(False)
        x.Save()
        Dim p = Start()
        p.Event_GameSelect(GameExInstall.Ptr(Game("")))
        p.Event_GameShowInfo(GameExInstall.Ptr(Game("")))
        Assert.Equal({"Super Metroid", "Super Nintendo", "Nintendo [1994]"}, Dialog_Lines())
        p.Event_Favourites(GameEx.Plugin.Favourites_Type.Add, GameExInstall.Ptr(Game("")))
        Assert.Equal({"Super Metroid", "was added to favorites!", ""}, Dialog_Lines())
        p.Event_Favourites(GameEx.Plugin.Favourites_Type.Remove, GameExInstall.Ptr(Game("")))
        Assert.Equal("was removed from favorites!", Dialog_Lines()(1))
        p.Event_MAMEListUpdate(0, "/roms", "/mame", "mame.exe")
        Assert.Equal("Updating your MAME game list!", Dialog_Lines()(0))

        x.Load(Settings)
        x.Write_Dialog_Setting(True)
        x.Save()
        p = Start()
        p.Event_GameShowInfo(GameExInstall.Ptr(Game("")))
        Assert.Null(Dialog_Lines())
    End Sub
    <Fact>
    Public Sub SettingsForms_ThemeControlPanelAndLabels()
        Start()
        Dim Themes = GameExInstall.Root & "/PLUGINS/Game Info/Themes"
        Directory.CreateDirectory(Themes)
        File.WriteAllText(Themes & "/Neon.xml", "<game_info_theme><theme name=""Neon"" author=""Me""><desc>Bright</desc><logo>neon.png</logo></theme><font><color>#FFD700</color></font></game_info_theme>")
        Using b As New Bitmap(4, 4)
            b.Save(Themes & "/neon.png")
        End Using
        Dim t As New Theme_Setup
        t.Show()
        GameExInstall.Control_Of(Of ComboBox)(t, "Combo_Themes").SelectedIndex = 1
        Assert.Equal("BY: Me", GameExInstall.Control_Of(Of Label)(t, "Label_Author").Text)
        Assert.Equal(4, GameExInstall.Control_Of(Of PictureBox)(t, "Picture_Theme_Logo").Image.Width)
        ' The preview banner writes in the theme's font colour.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(GameExInstall.Control_Of(Of PictureBox)(t, "Picture_Preview"), {EventArgs.Empty})
        Dim ip = Application.OpenForms.OfType(Of Preview_Img)().Last
        Assert.Equal(Color.Gold.ToArgb, GameExInstall.Control_Of(Of Label)(ip, "Label_Theme").ForeColor.ToArgb)
        ip.Close()
        GameExInstall.Control_Of(Of Button)(t, "Button_Apply").PerformClick()
        Assert.Equal(Path.GetFullPath(Themes & "/Neon.xml"), GameEx.Config.Theme_XML_Path)

        Dim Emus As New DataTable
        Emus.Columns.Add("EmuName")
        Emus.Columns.Add("EmuNum")
        Emus.Rows.Add("Super Nintendo", "1")
        Dim c As New CP_Config(Emus)
        c.Show()
        GameExInstall.Control_Of(Of CheckBox)(c, "Check_Enable_CP").Checked = True
        GameExInstall.Control_Of(Of TextBox)(c, "Text_Ctrl_Path").Text = "/cp"
        GameExInstall.Control_Of(Of CheckBox)(c, "Check_CP_Always_On").Checked = True
        GameExInstall.Control_Of(Of Button)(c, "Button_Apply").PerformClick()
        Dim x As New CydaLor.XML
        Assert.Equal("/cp", x.Read_CP_Path("1"))
        Assert.True(x.Read_CP_Always_On("1"))
        GameExInstall.Control_Of(Of Button)(c, "Button_Remove").PerformClick()
        Assert.Null(x.Read_CP_Path("1"))
        c.Close()
        ' With no emulators listed, Remove has nothing to remove.
        Dim None As New CP_Config(Emus.Clone())
        None.Show()
        GameExInstall.Control_Of(Of CheckBox)(None, "Check_Enable_CP").Checked = True
        GameExInstall.Control_Of(Of Button)(None, "Button_Remove").PerformClick()
        None.Close()

        Dim l As New Label_Config
        l.Show()
        GameExInstall.Control_Of(Of TextBox)(l, "Text_Game_Playing").Text = "NOW:"
        GameExInstall.Control_Of(Of Button)(l, "Button_Apply").PerformClick()
        Assert.Equal("NOW:", x.Read_Custom_Label("gameplaying"))
        l.Close()
    End Sub
    <Fact>
    Public Sub Strings_CleanNamesForLookupsAndMediaFiles()
        Dim str As New CydaLor.Strings
        Assert.Equal("One More Time", str.Remove_Bracketed_Text("One More Time (Radio Edit) [2001] {Live} <b>"))
        Assert.Equal("Street Fighter II. The World", str.Strip_GameEx_Media_String("Street Fighter II.. The World!?"))
        Assert.Equal("bca", str.Scroll_Text("abc"))
    End Sub
    <Fact>
    Public Sub AttractMode_OpensOnTheScreenSaverAndClosesOnStandby()
        ' A screen past the attached ones, as the default second screen is on one monitor, gives the last screen.
        Dim x As New CydaLor.XML
        x.Load(Settings)
        x.Write_Attract_Screen_Setting("5")
        x.Save()
        Dim p = Start()
        p.Event_ScreenSaver(CydaLor.Objects.Enums.Screensaver_Type.Attract)
        Assert.Single(Application.OpenForms.OfType(Of Attract)())
        ' A song played in attract mode opens the jukebox, whose album art the attract screen follows.
        For Each Key In {"Artist=Daft Punk", "Album=Discovery", "SongMovie=One More Time"}
            Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\Software\GameEx\LCD", Key.Split("="c)(0), Key.Split("="c)(1))
        Next
        For i = 1 To 6
            p.Event_Timer(GameExInstall.Ptr(Game("")))
        Next
        Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("Software\GameEx\LCD")
        Application.OpenForms.OfType(Of Jukebox)().Single.Close()
        p.Event_ScreenSaver(CydaLor.Objects.Enums.Screensaver_Type.Standby)
        Assert.Empty(Application.OpenForms.OfType(Of Attract)())
    End Sub
End Class
