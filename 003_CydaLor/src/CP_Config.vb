' A settings form for per-emulator control panel options: a global enable flag, plus a controller
' directory, a default image and an always-on flag for each emulator, all read and written through
' one CydaLor.XML instance. The table passed to the constructor supplies the names shown in the
' combo box and the EmuNum keys used for every XML call. The combo's selected index is used
' directly as a row index into that table, so the combo must stay filled in row order. Selecting
' an emulator loads its values into the controls, Apply writes them back and saves, and Remove
' deletes them and saves.
Imports System.IO

Public Class CP_Config
    ' Init XML
    Private xml As New CydaLor.XML
    ''' <summary>
    ''' Emulator table holding the EmuName and EmuNum columns; it is set once by the constructor and
    ''' only read afterwards.
    ''' </summary>
    Private dt_e As New DataTable
    ''' <summary>
    ''' The default image path of the selected emulator, refreshed on each selection change.
    ''' </summary>
    Dim Default_CP As String = Nothing
    Private CP_Path As String = Nothing

    Public Sub New(ByVal dt As DataTable)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        dt_e = dt

    End Sub

    Private Sub Form_KeyPressed(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Handle Return key separately
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Setting the check here raises its CheckedChanged handler whenever the value changes, which
    ''' enables or disables the editing groups to match.
    ''' </summary>
    Private Sub CP_Config_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Check_Enable_CP.Checked = xml.Read_CPanel_Setting

        ' Populated cboxEmulators with emulator list
        Combo_Emulators.Items.Clear()
        Dim c As Integer

        ' Items are added in row order, so item n of the combo box corresponds to row n of dt_e.
        For c = 0 To dt_e.Rows.Count - 1
            Combo_Emulators.Items.Add(dt_e.Rows(c).Item("EmuName").ToString)
        Next c

        ' Selecting the first item raises SelectedIndexChanged, which fills the controls for that
        ' emulator; with an empty table nothing is selected and the controls keep their designer
        ' state.
        If Combo_Emulators.Items.Count > 0 Then
            Combo_Emulators.SelectedIndex = 0
        End If

    End Sub
    Private Sub Combo_Emulators_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_Emulators.SelectedIndexChanged

        Dim idx As Integer = Combo_Emulators.SelectedIndex

        CP_Path = xml.Read_CP_Path(dt_e.Rows(idx).Item("EmuNum").ToString)
        Default_CP = xml.Read_CP_Default_Img(dt_e.Rows(idx).Item("EmuNum").ToString)
        Check_CP_Always_On.Checked = xml.Read_CP_Always_On(dt_e.Rows(idx).Item("EmuNum").ToString)

        ' In Visual Basic a string compared with Nothing is treated as an empty string, so both a
        ' missing and a blank path take the Else branch.
        If CP_Path <> Nothing Then
            Text_Ctrl_Path.Text = CP_Path
        Else
            Text_Ctrl_Path.Text = ""
        End If

        If Default_CP <> Nothing Then

            Text_Ctrl_Default.Text = Default_CP

            ' A stored path whose file no longer exists falls back to the built-in logo rather
            ' than failing.
            If File.Exists(Default_CP) Then
                Picture_Default_CP.Image = Image.FromFile(Default_CP.Replace("\", "/"))
            Else
                Picture_Default_CP.Image = My.Resources.GameEx_Logo
            End If

        Else
            Text_Ctrl_Default.Text = ""
            Picture_Default_CP.Image = My.Resources.GameEx_Logo
        End If

    End Sub
    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Close()
    End Sub
    Private Sub Button_Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Apply.Click


        Dim idx As Integer = Combo_Emulators.SelectedIndex

        Try

            ' Blank fields are skipped, so clearing a text box does not erase the value already
            ' stored.
            If Text_Ctrl_Default.Text <> Nothing And Text_Ctrl_Default.Text <> "" Then

                xml.Write_CP_Default_Img(dt_e.Rows(idx).Item("EmuNum").ToString, Text_Ctrl_Default.Text)

            End If

        Catch ex As Exception

            MsgBox("Error 1!")

        End Try

        ' Each write has its own Try, so a failure in one shows its numbered message and the
        ' remaining writes and the Save still run.
        Try

            If Text_Ctrl_Path.Text <> Nothing And Text_Ctrl_Path.Text <> "" Then

                xml.Write_CP_Path(dt_e.Rows(idx).Item("EmuNum").ToString, Text_Ctrl_Path.Text)

            End If

        Catch ex As Exception
            MsgBox("Error 2!")
        End Try

        Try
            ' Unlike the two paths, the always-on flag is written on every Apply, whether true or
            ' false.
            If Check_CP_Always_On.Checked = True Then
                xml.Write_CP_Always_On(dt_e.Rows(idx).Item("EmuNum").ToString, True)
            Else
                xml.Write_CP_Always_On(dt_e.Rows(idx).Item("EmuNum").ToString, False)
            End If
        Catch ex As Exception
            MsgBox("Error 3!")
        End Try
        Try
            If Check_Enable_CP.Checked = True Then
                xml.Write_CPanel_Setting(True)
            Else
                xml.Write_CPanel_Setting(False)
            End If
        Catch ex As Exception
            MsgBox("Error 4!")
        End Try
        ' Changes made through xml only reach storage once Save is called.
        xml.Save()

    End Sub
    Private Sub Button_Browse_Dir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Browse_Dir.Click

        If Folder_Diag.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Text_Ctrl_Path.Text = Folder_Diag.SelectedPath

        End If

    End Sub
    Private Sub Button_Default_CP_Image_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Default_CP_Image.Click

        If Open_CP_Image.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Text_Ctrl_Default.Text = Open_CP_Image.FileName
            Picture_Default_CP.Image = Image.FromFile(Open_CP_Image.FileName)

        End If

    End Sub
    Private Sub Button_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Remove.Click

        Dim idx As Integer = Combo_Emulators.SelectedIndex
        ' With no emulators listed nothing is selected, and there is nothing to remove.
        If idx < 0 Then Exit Sub

        ' Only the text boxes and the preview are reset afterwards; the always-on checkbox keeps
        ' its current state.
        xml.Remove_CP_Settings(dt_e.Rows(idx).Item("EmuNum").ToString)

        Text_Ctrl_Path.Text = ""
        Text_Ctrl_Default.Text = ""

        Picture_Default_CP.Image = My.Resources.GameEx_Logo

        xml.Save()

    End Sub
    Private Sub Check_Enable_CP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_Enable_CP.CheckedChanged

        ' The Remove button follows the same enabled state as the groups, so settings cannot be
        ' edited or removed while the control panel is switched off.
        If Check_Enable_CP.Checked = True Then
            Group_Emulator.Enabled = True
            Group_Controller_Dir.Enabled = True
            Group_Controller_Img.Enabled = True
            Group_Image_Preview.Enabled = True
            Button_Remove.Enabled = True
        Else
            Group_Emulator.Enabled = False
            Group_Controller_Dir.Enabled = False
            Group_Controller_Img.Enabled = False
            Group_Image_Preview.Enabled = False
            Button_Remove.Enabled = False
        End If

    End Sub

    Private Sub Check_Show_Controls_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_CP_Always_On.CheckedChanged

    End Sub
End Class
