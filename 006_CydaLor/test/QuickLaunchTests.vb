Imports System.IO
Imports Xunit

' The host's info block, laid out as 003's GameEx.GameExInfo that the plug-in reads.
Public Structure Host_Info
    Public GameExVersion As String
End Structure

Public Class QuickLaunchTests
    Implements IClassFixture(Of GameExInstall)
    Private Shared ReadOnly Settings As String = GameExInstall.Root & "/PLUGINS/QuickLaunch/Settings.xml"
    ' The plug-in lowers the whole command, path included, so the script lies in a lower-case folder.
    Private Shared ReadOnly Script As String = Path.Combine(Path.GetTempPath(), "quicklaunch-test.sh")
    Private Shared ReadOnly Record As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "launched.log")

    ' A switch of each type for emulator 1, each starting a script that records its arguments
    ' and runs on a moment, as a program does.
    Private Shared Function Start() As GameEx.Plugin
        File.WriteAllText(Script, "#!/bin/sh" & vbLf & "echo ""$*"" >> """ & Record & """" & vbLf & "sleep 1" & vbLf)
        Process.Start("chmod", "+x " & Script).WaitForExit()
        File.Delete(Record)
        Directory.CreateDirectory(Path.GetDirectoryName(Settings))
        File.WriteAllText(Settings, "<quicklaunch><settings><debug>False</debug></settings><emulator number=""1"">" &
            "<switch name=""Before""><exepath>" & Script & "</exepath><command>before [romname]</command><type>0</type></switch>" &
            "<switch name=""Also""><exepath>" & Script & "</exepath><command>also [rompath]</command><type>2</type></switch>" &
            "<switch name=""After""><exepath>" & Script & "</exepath><command>after</command><type>1</type></switch></emulator></quicklaunch>")
        Dim p As New GameEx.Plugin
        Assert.True(p.Initialize(GameExInstall.Ptr(New Host_Info With {.GameExVersion = "11.0"})))
        Return p
    End Function

    Private Shared Function Game(ByVal Command_Line As String) As IntPtr
        Return GameExInstall.Ptr(New GameEx.Plugin.Game_Info With {.EmulatorNumber = 1, .GameName = "Zelda", .ROMName = "zelda", .ROMPath = "/roms", .CmdLine = Command_Line})
    End Function

    <Fact>
    Public Sub Switches_RunBeforeAlsoAndAfter_AndQuitSavesLastRun()
        Dim p = Start()
        Assert.True(p.Event_GameRun(Game("")))
        Assert.Equal("snes9x.exe zelda", p.Event_CommandLine(Game("snes9x.exe zelda")))
        p.Event_GameExit(Game(""))
        Assert.Equal({"before zelda", "also /roms", "after"}, File.ReadAllLines(Record))
        p.Event_App_Exit()
        Assert.Equal(3, Text.RegularExpressions.Regex.Matches(File.ReadAllText(Settings), "<lastrun>").Count)
        File.Delete(Script)
    End Sub

    <Fact>
    Public Sub Configure_ListsProcesses_AndAddCommandNeedsEveryField()
        Start()
        Dim c As New Config
        c.Show()
        Dim Emus = GameExInstall.Control_Of(Of ComboBox)(c, "Combo_Emu_Select")
        Emus.SelectedIndex = Emus.Items.IndexOf("Super Nintendo")
        Dim Processes = GameExInstall.Control_Of(Of ComboBox)(c, "Combo_Process_Name")
        Assert.Equal({"After", "Also", "Before"}, Processes.Items.Cast(Of Object).Select(Function(i) i.ToString).ToArray)
        Processes.SelectedIndex = 1
        Assert.Equal(Script, GameExInstall.Control_Of(Of Label)(c, "Label_Process_Location").Text)
        c.Close()

        Dim a As New AddCommand("1", "Add")
        a.Show()
        GameExInstall.Control_Of(Of TextBox)(a, "Text_Process_Name").Text = "Pad"
        GameExInstall.Control_Of(Of TextBox)(a, "Text_Process_Path").Text = "/bin/true"
        GameExInstall.Control_Of(Of Button)(a, "Button_Save").PerformClick()
        Assert.True(GameExInstall.Control_Of(Of Label)(a, "Label_Required_Warning").Visible)
        GameExInstall.Control_Of(Of TextBox)(a, "Text_Process_Arguments").Text = "-x"
        GameExInstall.Control_Of(Of RadioButton)(a, "Radio_Launch_After").Checked = True
        GameExInstall.Control_Of(Of Button)(a, "Button_Save").PerformClick()
        Assert.Equal(DialogResult.OK, a.DialogResult)
        Dim x As New CydaLor.XML
        Assert.Equal("/bin/true", x.Read_Path("1", "Pad"))
        Assert.Equal(1, CInt(x.Read_Type("1", "Pad")))
        File.Delete(Script)
    End Sub
End Class
