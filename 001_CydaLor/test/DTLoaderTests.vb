Imports System.IO
Imports Xunit

' The loader starts the virtual-drive stand-in (stubs/VirtualDrive), which records each call.
Public Class DTLoaderTests
    Implements IClassFixture(Of GameExInstall)
    Private Shared ReadOnly Folder As String = GameExInstall.Root & "/PLUGINS/DT Loader"
    Private Shared ReadOnly Tools As String = Path.GetFullPath(AppDomain.CurrentDomain.BaseDirectory & "/../../../../../stubs/VirtualDrive")

    ' Writes Settings.xml, initializes the plug-in as the host does and forgets earlier mounts.
    Private Shared Function Start(ByVal Emulators As String) As GameEx.Plugin
        Directory.CreateDirectory(Folder)
        File.WriteAllText(Folder & "/Settings.xml", "<dt_mount><settings><debug>False</debug><exepath>" & Tools & "/DTLite.exe</exepath></settings>" & Emulators & "</dt_mount>")
        File.Delete(Tools & "/mounts.log")
        Dim p As New GameEx.Plugin
        Assert.True(p.Initialize(GameExInstall.Ptr(New GameEx.GameExInfo With {.GameExVersion = "11.0"})))
        Return p
    End Function

    Private Shared Function Game(ByVal Emulator As Integer, ByVal Command_Line As String) As IntPtr
        Dim g As New GameEx.Plugin.Game_Info With {.EmulatorNumber = Emulator, .GameName = "Zelda", .ROMName = "zelda", .ROMPath = "/iso", .CmdLine = Command_Line}
        g.GameData.Description = "zelda.iso"
        Return GameExInstall.Ptr(g)
    End Function

    ' The tool's record once it holds Count lines (an unmount is not waited for).
    Private Shared Function Mounts(ByVal Count As Integer) As String()
        For i = 1 To 50
            If File.Exists(Tools & "/mounts.log") AndAlso File.ReadAllLines(Tools & "/mounts.log").Length >= Count Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return File.ReadAllLines(Tools & "/mounts.log")
    End Function

    <Fact>
    Public Sub Initialize_MakesFolderAndLog()
        Start("")
        Assert.Contains("Initialization completed!", File.ReadAllText(Folder & "/dtloader.log"))
    End Sub

    <Fact>
    Public Sub TaggedCommandLine_MountsWithTheToolAndUnmountsOnExit()
        Dim p = Start("")
        Assert.Equal("snes9x.exe zelda", p.Event_CommandLine(Game(1, "snes9x.exe zelda [dtloader]")))
        p.Event_GameExit(Game(1, ""))
        Assert.Equal({"DTLite.exe -mount 0, /iso/zelda.iso", "DTLite.exe -unmount 0"}, Mounts(2))
    End Sub

    <Fact>
    Public Sub UntaggedCommandLine_RunsTheEmulatorsOwnCommands()
        Dim p = Start("<emulator number=""2""><cl_in>-mount scsi, 0, ""[rompath]\[romfile]""</cl_in><cl_out>-unmount scsi, 0</cl_out></emulator>")
        Assert.Equal("gens.exe zelda", p.Event_CommandLine(Game(2, "gens.exe zelda")))
        p.Event_GameExit(Game(2, ""))
        p.Event_CommandLine(Game(1, "snes9x.exe zelda"))
        p.Event_GameExit(Game(1, ""))
        Assert.Equal({"DTLite.exe -mount scsi, 0, /iso/zelda.iso", "DTLite.exe -unmount scsi, 0"}, Mounts(2))
    End Sub

    <Fact>
    Public Sub Configure_StoresAndRemovesEmulatorCommands()
        Start("")
        Dim c As New Configuration
        c.Show()
        Dim Emus = GameExInstall.Control_Of(Of ComboBox)(c, "Combo_Emulator")
        Emus.SelectedIndex = Emus.Items.IndexOf("Sega Genesis")
        GameExInstall.Control_Of(Of TextBox)(c, "Text_Mount_Cmd").Text = "-mount 0, [rompath]\[romfile]"
        GameExInstall.Control_Of(Of TextBox)(c, "Text_Unmount_Cmd").Text = "-unmount 0"
        GameExInstall.Control_Of(Of Button)(c, "Button_Save").PerformClick()
        Dim x As New CydaLor.XML
        x.Load(Folder & "/Settings.xml")
        Assert.Equal("-mount 0, [rompath]\[romfile]", x.Read_Emu_In_Command(2))
        Emus.SelectedIndex = 0
        Emus.SelectedIndex = Emus.Items.IndexOf("Sega Genesis")
        GameExInstall.Control_Of(Of TextBox)(c, "Text_Unmount_Cmd").Text = ""
        GameExInstall.Control_Of(Of Button)(c, "Button_Save").PerformClick()
        x.Load(Folder & "/Settings.xml")
        Assert.Null(x.Read_Emu_In_Command(2))
        ' An edit after a save can be saved again.
        GameExInstall.Control_Of(Of TextBox)(c, "Text_Unmount_Cmd").Text = "-unmount 1"
        Assert.True(GameExInstall.Control_Of(Of Button)(c, "Button_Save").Enabled)
        c.Close()
    End Sub
End Class
