' Settings form for the Game Info plugin, backed by one shared XML settings object that
' Config_Load fills from Settings.xml and the handlers write back to. Checkbox values and screen
' numbers are only written when Save is clicked, but each tool-strip toggle, the theme dialog and
' the control-panel dialog save at once. Load also builds Emu_List, a table of emulator numbers
' and names taken from the GameEx INI. The emulator combo box lists that table's rows in the same
' order, so a combo index is also a row index into Emu_List for the per-emulator screen and
' disable settings.
Imports System.IO
Imports CydaLor

Namespace GameEx
Public Class Config

    Dim xml As New CydaLor.XML
    ''' <summary>
    ''' Set from Check_LastFM_Setting at load, and stays False until then; while False the LastFM
    ''' checkbox is disabled and its value is never written.
    ''' </summary>
    Dim LFM_Patch_OK As Boolean = False
    ''' <summary>
    ''' Column EmuNum holds 0 for MAME, 1000 for Daphne and the section number for each INI
    ''' emulator; row order matches the combo box items.
    ''' </summary>
    Dim Emu_List As DataTable = Nothing
    Dim ini As New INI_File

    ''' <summary>
    ''' Shared, so its value outlives this form instance; it is read from the XML at load and
    ''' written back to the XML only after the theme dialog returns OK.
    ''' </summary>
    Public Shared Theme_XML_Path As String = Nothing

    Dim gx As New CydaLor.GameEx

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        ' Removes the attract message setting before the other values are written; the other flags
        ' are rewritten from their checkboxes every time.
        xml.Remove_Attract_Message_Setting()

        If CheckDisableJuke.Checked = True Then
            xml.Write_Jukebox_Setting(True)
        Else
            xml.Write_Jukebox_Setting(False)
        End If
        If CheckDisableAttract.Checked = True Then
            xml.Write_Attract_Setting(True)
        Else
            xml.Write_Attract_Setting(False)
        End If
        If Check_Disable_Game_Info_Global.Checked = True Then
            xml.Write_NoInfo_Setting(True)
        Else
            xml.Write_NoInfo_Setting(False)
        End If
        If CheckUpdates.Checked = True Then
            xml.Write_Update_Setting(True)
        Else
            xml.Write_Update_Setting(False)
        End If
        If Check_No_Dialog.Checked = True Then
            xml.Write_Dialog_Setting(True)
        Else
            xml.Write_Dialog_Setting(False)
        End If
        If LFM_Patch_OK = True Then
            If CheckLastFM.Checked = True Then
                xml.Write_LastFM_Setting(True)
            Else
                xml.Write_LastFM_Setting(False)
            End If
        End If
        ' Screens are shown one-based but stored zero-based: typing 3 stores "2". Empty text
        ' leaves the stored value unchanged, and text that is not a number stores "1", which shows
        ' as 2 on the next load.
        If Text_Juke_Screen.Text <> "" Then
            Try
                Dim num As Integer = CInt(Text_Juke_Screen.Text)
                num -= 1
                xml.Write_Juke_Screen_Setting(num.ToString)
            Catch ex As Exception
                xml.Write_Juke_Screen_Setting("1")
            End Try
        End If

        If Text_Game_Screen.Text <> "" Then
            Try
                Dim num As Integer = CInt(Text_Game_Screen.Text)
                num -= 1
                xml.Write_Default_Game_Screen(num.ToString)
            Catch ex As Exception
                xml.Write_Default_Game_Screen("1")
            End Try
        End If

        If Text_Attract_Screen.Text <> "" Then
            Try
                Dim num As Integer = CInt(Text_Attract_Screen.Text)
                num -= 1
                xml.Write_Attract_Screen_Setting(num.ToString)
            Catch ex As Exception
                xml.Write_Attract_Screen_Setting("1")
            End Try
        End If

        ' Only this call commits the checkbox and screen values; closing with Cancel discards
        ' them.
        xml.Save()
        ButtonSave.Enabled = False
    End Sub

    '---------------------------DISABLE ENTER BUTTON------------------------
    Private Sub Form_KeyPressed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Marking Enter as handled stops the form from processing it any further.
        If CStr(e.KeyChar) = vbCr Then
            e.Handled = True
        End If
    End Sub

    Private Sub Config_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The directory is created first so the settings file under it has somewhere to live when
        ' it is saved.
        Dim DirPath As String = Path.Combine(Application.StartupPath, "PLUGINS\Game Info")
        If Not Directory.Exists(DirPath) Then
            Directory.CreateDirectory(DirPath)
        End If
        Me.Text = "Game Info Plugin 1.2.1"
        xml.Load(Path.Combine(Application.StartupPath, "PLUGINS\Game Info\Settings.xml"))
        ' Only changes the loaded document; it reaches disk on the next Save.
        xml.Write_Plugin_Version(PluginInfo.Version)

        xml.Load_Custom_Labels()


        CheckDisableJuke.Checked = xml.Read_Jukebox_Setting
        CheckDisableAttract.Checked = xml.Read_Attract_Setting
        Check_Disable_Game_Info_Global.Checked = xml.Read_NoInfo_Setting
        CheckUpdates.Checked = xml.Read_Update_Setting
        Check_No_Dialog.Checked = xml.Read_Dialog_Setting
        ToolStrip_Enable_Pulse.Checked = xml.Read_Attract_Pulse_Setting
        ToolStrip_Short_Display.Checked = xml.Read_Attract_Short_View_Setting
        ToolStrip_Debug.Checked = xml.Read_Debug_Setting

        Theme_XML_Path = xml.Read_Theme_Setting

        ' Adds one to the stored zero-based index for display, so a stored 1 shows as 2; if
        ' reading fails, the fallback "2" is the same as a stored 1.
        Dim num As Integer
        Dim ex As Exception
        Try
            num = xml.Read_Default_Juke_Screen
            num += 1
            Text_Juke_Screen.Text = num.ToString
        Catch ex
            Text_Juke_Screen.Text = "2"
        End Try

        Dim num2 As Integer
        Dim ex2 As Exception
        Try
            num2 = xml.Read_Default_Game_Screen
            num2 += 1
            Text_Game_Screen.Text = num2.ToString
        Catch ex2
            Text_Game_Screen.Text = "2"
        End Try

        Dim num3 As Integer
        Dim ex3 As Exception
        Try
            num3 = xml.Read_Default_Attract_Screen
            num3 += 1
            Text_Attract_Screen.Text = num3.ToString
        Catch ex3
            Text_Attract_Screen.Text = "2"
        End Try

        LFM_Patch_OK = xml.Check_LastFM_Setting

        If LFM_Patch_OK = True Then
            CheckLastFM.Enabled = True
            If xml.Read_LastFM_Setting = True Then
                CheckLastFM.Checked = True
            End If
        Else
            CheckLastFM.Enabled = False

        End If

        ' MAME and Daphne rows are fixed first, so INI emulators always start at row index 2.
        ini.Load(CydaLor.GameEx.INIs.GameEx, False)
        Emu_List = New DataTable
        Emu_List.Columns.Add("EmuNum")
        Emu_List.Columns.Add("EmuName")
        Emu_List.Rows.Add()
        Emu_List.Rows(0)("EmuNum") = 0
        Emu_List.Rows(0)("EmuName") = "MAME"

        Emu_List.Rows.Add()
        Emu_List.Rows(1)("EmuNum") = 1000
        Emu_List.Rows(1)("EmuName") = "Daphne"
        Dim itmcnt As Integer = 2

        ' Checks sections EMULATOR_1 to EMULATOR_255; a missing section or an empty TitleText is
        ' skipped, and itmcnt always equals the next free row index.
        For b As Integer = 1 To 255 'find each emulator in ini
            If Not ini.GetSection("EMULATOR_" & b.ToString) Is Nothing Then
                Dim cnt As String = ini.GetKeyValue("EMULATOR_" & b.ToString, "TitleText")
                ' In VB a string compared with Nothing equals an empty string, so both tests
                ' reduce to "TitleText is not empty".
                If Not cnt = Nothing Or Not cnt = "" Then
                    Emu_List.Rows.Add()
                    Emu_List.Rows(itmcnt)("EmuNum") = b.ToString
                    Emu_List.Rows(itmcnt)("EmuName") = cnt
                    itmcnt = itmcnt + 1
                End If
            End If
        Next
        Combo_GX_Emus.Items.Clear()
        For b As Integer = 0 To Emu_List.Rows.Count - 1 ' add the list of installed emulaotrs to the emulator settings dropdown box
            Combo_GX_Emus.Items.Add(Emu_List.Rows(b)("EmuName").ToString)
        Next
        ' Selecting index 0 raises SelectedIndexChanged, which fills the per-emulator fields for
        ' the first row.
        If Combo_GX_Emus.Items.Count > 0 Then Combo_GX_Emus.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Setting Checked during load also raises this handler whenever the value changes, so Save can
    ''' end up enabled right after opening.
    ''' </summary>
    Private Sub Checks_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckDisableAttract.CheckedChanged, CheckDisableJuke.CheckedChanged, CheckLastFM.CheckedChanged, CheckUpdates.CheckedChanged, Check_No_Dialog.CheckedChanged, Check_Disable_Game_Info_Global.CheckedChanged
        ButtonSave.Enabled = True


    End Sub

    Private Sub Logo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureLogo.Click
        System.Diagnostics.Process.Start("http://gameinfo.example")
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Uses the combo index as the row into Emu_List and keys the settings by EmuNum, for example
    ''' 1000 for Daphne, not by row.
    ''' </summary>
    Private Sub Combo_GX_Emus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_GX_Emus.SelectedIndexChanged
        Dim index As Integer = Combo_GX_Emus.SelectedIndex

        Try
            Dim num As Integer = xml.Read_Emu_Screen(Emu_List.Rows(index)("EmuNum").ToString)
            num += 1
            Text_Emu_Screen.Text = num.ToString
        Catch ex As Exception
            Text_Emu_Screen.Text = "2"
        End Try
        Check_Disable_GI.Checked = xml.Read_Emu_Disabled(Emu_List.Rows(index)("EmuNum").ToString)
        Button_Apply_Emu.Enabled = True
    End Sub

    Private Sub Button_Apply_Emu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Apply_Emu.Click
        Dim index As Integer = Combo_GX_Emus.SelectedIndex
        Try
            ' Same one-based-to-zero-based conversion as Save; non-numeric text skips the screen
            ' write silently, but the disabled flag is still written.
            Dim num As Integer = CInt(Text_Emu_Screen.Text)
            num -= 1
            xml.Write_Emu_Screen(Emu_List.Rows(index)("EmuNum").ToString, num.ToString)
        Catch ex As Exception

        End Try

        If Check_Disable_GI.Checked = True Then
            ' The disabled flag is stored as the strings "True" or "False" and is not saved to
            ' disk here.
            xml.Write_Emu_Disabled(Emu_List.Rows(index)("EmuNum").ToString, "True")
        Else
            xml.Write_Emu_Disabled(Emu_List.Rows(index)("EmuNum").ToString, "False")

        End If
        Button_Apply_Emu.Enabled = False
    End Sub

    Private Sub ToolStrip_Themes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStrip_Themes.Click
        Dim result As DialogResult
        Dim theme_setup_form As New Theme_Setup
        ' The dialog is disposed before the result is checked; only DialogResult.OK writes the
        ' shared theme path and saves.
        result = theme_setup_form.ShowDialog
        theme_setup_form.Dispose()

        If result = DialogResult.OK Then
            xml.Write_Theme_Setting(Theme_XML_Path)
            xml.Save()
        End If
    End Sub

    Private Sub ToolStrip_CPanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStrip_CPanel.Click
        If Not Emu_List Is Nothing Then
            ' Saving first lets the control-panel form work from the current settings, and
            ' reloading afterwards replaces the in-memory document with whatever the file holds
            ' then, so any unsaved changes made here are kept only because of this save.
            xml.Save()
            Dim cpanel_form As New CP_Config(Emu_List)
            cpanel_form.ShowDialog()
            cpanel_form.Dispose()
            xml.Load(Path.Combine(Application.StartupPath, "PLUGINS\Game Info\Settings.xml"))
        End If
    End Sub

    Private Sub ToolStrip_Custom_Labels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStrip_Custom_Labels.Click
        Dim CIForm As New Label_Config
        CIForm.ShowDialog()
        CIForm.Dispose()
    End Sub

    Private Sub ToolStrip_Enable_Pulse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStrip_Enable_Pulse.Click
        ' Toggles the menu check by hand and mirrors it into the XML, saving at once instead of
        ' waiting for the Save button; the two handlers below follow the same pattern.
        If ToolStrip_Enable_Pulse.Checked Then
            ToolStrip_Enable_Pulse.Checked = False
            xml.Write_Attract_Pulse_Setting(False)
        Else
            ToolStrip_Enable_Pulse.Checked = True
            xml.Write_Attract_Pulse_Setting(True)
        End If
        xml.Save()
    End Sub

    Private Sub ToolStrip_Short_Display_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStrip_Short_Display.Click
        If ToolStrip_Short_Display.Checked Then
            ToolStrip_Short_Display.Checked = False
            xml.Write_Attract_Short_View_Setting(False)
        Else
            ToolStrip_Short_Display.Checked = True
            xml.Write_Attract_Short_View_Setting(True)
        End If
        xml.Save()
    End Sub

    Private Sub ToolStrip_Debug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStrip_Debug.Click
        If ToolStrip_Debug.Checked Then
            ToolStrip_Debug.Checked = False
            xml.Write_Debug_Setting(False)
        Else
            ToolStrip_Debug.Checked = True
            xml.Write_Debug_Setting(True)
        End If
        xml.Save()
    End Sub
End Class
End Namespace
