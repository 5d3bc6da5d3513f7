' Lets the user view and manage extra processes linked to each emulator, with the settings kept in
' an XML document under the plugin folder. On load, the form opens that document, builds a sorted
' emulator view and fills the emulator combo box. Each index in that combo box matches a row of
' the sorted view. Choosing an emulator lists its processes, and choosing a process shows its
' path, arguments, launch type and last run. Add, edit and remove save the document and then
' reselect the same emulator so that both lists are filled again.
Imports CydaLor
Imports System.IO

Public Class Config
    Dim gx As New CydaLor.GameEx
    Dim xml As New CydaLor.XML
    ''' <summary>
    ''' The unsorted emulator list, kept only as the source of the sorted view.
    ''' </summary>
    Dim Emu_Table As New DataTable
    ''' <summary>
    ''' Sorted by EmuName; each handler finds the selected emulator's row in this view by the combo
    ''' box index.
    ''' </summary>
    Dim Emu_View As New DataView

    Private Sub Button_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Exit.Click

        Me.Close()

    End Sub

    Private Sub Config_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = "QuickLaunch (1.0.2)"
        Picture_Logo.Cursor = Cursors.Hand
        ' The settings must be loaded before the combo box is built, because selecting the first
        ' emulator runs a handler that reads them.
        Initialize_XML()
        Initialize_Form()
        Build_Emu_ComboBox()

    End Sub

    Private Sub Build_Emu_ComboBox()

        Dim row_view As DataRowView
        Combo_Emu_Select.Items.Clear()

        ' Items are added in view order, so combo index N refers to view row N; the selection
        ' handlers depend on this.
        For Each row_view In Emu_View
            Combo_Emu_Select.Items.Add(row_view.Item("EmuName").ToString)
        Next

        ' Setting the index fires SelectedIndexChanged, which fills the process list for the first
        ' emulator.
        If Combo_Emu_Select.Items.Count > 0 Then Me.Combo_Emu_Select.SelectedIndex = 0

    End Sub

    Private Sub Initialize_XML()

        Dim xml_location As String
        Dim xml_directory As String

        ' The settings file sits in a QuickLaunch subfolder of the plugin path.
        xml_location = IO.Path.Combine(CydaLor.GameEx.Paths.Plugin_Path, "QuickLaunch\Settings.xml")
        xml_directory = System.IO.Path.GetDirectoryName(xml_location)

        ' The folder is created first so that loading or later saving has a directory to use.
        If Not System.IO.Directory.Exists(xml_directory) Then
            System.IO.Directory.CreateDirectory(xml_directory)
        End If

        xml.Load(xml_location)

    End Sub

    Private Sub Initialize_Form()

        Dim data As New CydaLor.GameEx.DataTables

        Emu_Table = CydaLor.GameEx.DataTables.Build_Emu_List()
        ' Sorts ascending by EmuName; Build_Emu_ComboBox lists emulators in this order.
        Emu_View = data.Sort_Table(Emu_Table, "EmuName", True)

        Me.Label_Launch_Type.Text = ""
        Me.Label_Process_Args.Text = ""
        Me.Label_Process_Location.Text = ""
        Me.Label_Status_Header.Text = ""
        Me.Label_Status_Info.Text = ""

    End Sub

    Private Sub Reset_Data()

        Me.Label_Launch_Type.Text = ""
        Me.Label_Process_Args.Text = ""
        Me.Label_Process_Location.Text = ""
        Me.Label_Status_Header.Text = ""
        Me.Label_Status_Info.Text = ""

    End Sub

    Private Sub Combo_Emu_Select_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_Emu_Select.SelectedIndexChanged

        Dim emu_number As String
        Dim emu_index As Integer
        Dim enabled As String
        Dim proc_args As ArrayList
        Dim proc_name As String

        Reset_Data()
        Me.Combo_Process_Name.Items.Clear()

        emu_index = Me.Combo_Emu_Select.SelectedIndex
        emu_number = Me.Emu_View(emu_index).Item("EmuNum").ToString
        enabled = Me.Emu_View(emu_index).Item("Enabled").ToString

        ' The column value is compared as text, so only "True" or "False" shows an icon; any other
        ' value clears the picture.
        Select Case enabled
            Case "True"
                Me.Picture_Enabled.Image = My.Resources.enabled
            Case "False"
                Me.Picture_Enabled.Image = My.Resources.disabled
            Case Else
                Me.Picture_Enabled.Image = Nothing
        End Select

        ' The process names are looked up by emulator number; when the result is Nothing the list
        ' stays empty.
        proc_args = xml.Compile_Switches(emu_number)
        If proc_args IsNot Nothing Then
            For Each proc_name In proc_args
                Me.Combo_Process_Name.Items.Add(proc_name)
            Next
        End If


        ' Selecting the first process fires its handler, which fills the labels; with no
        ' processes, edit and remove are disabled because they read SelectedItem.
        If Combo_Process_Name.Items.Count > 0 Then
            Me.Combo_Process_Name.SelectedIndex = 0
            Me.Combo_Process_Name.Enabled = True
            Me.Button_Edit_Process.Enabled = True
            Me.Button_Remove_Process.Enabled = True
        Else
            Me.Combo_Process_Name.Enabled = False
            Me.Button_Edit_Process.Enabled = False
            Me.Button_Remove_Process.Enabled = False
        End If


    End Sub

    Private Sub Combo_Process_Number_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_Process_Name.SelectedIndexChanged

        Dim emu_number As String
        Dim emu_index As Integer
        Dim proc_name As String
        Dim proc_num As Integer
        Dim last_run As String

        emu_index = Me.Combo_Emu_Select.SelectedIndex
        emu_number = Me.Emu_View(emu_index).Item("EmuNum").ToString
        proc_name = Me.Combo_Process_Name.SelectedItem.ToString

        Me.Label_Process_Location.Text = xml.Read_Path(emu_number, proc_name)
        Me.Label_Process_Args.Text = xml.Read_Command(emu_number, proc_name)
        proc_num = xml.Read_Type(emu_number, proc_name)

        ' Maps the stored type number to a label, so 1 shows "Launch After" and a value such as 5
        ' shows "Unspecified".
        Select Case proc_num
            Case 0
                Me.Label_Launch_Type.Text = "Launch Before"
            Case 1
                Me.Label_Launch_Type.Text = "Launch After"
            Case 2
                Me.Label_Launch_Type.Text = "Also Launch"
            Case Else
                Me.Label_Launch_Type.Text = "Unspecified"
        End Select

        last_run = xml.Read_Last_Run(emu_number, proc_name)
        ' In VB, a string compared with Nothing also equals "", so an empty last-run value clears
        ' the status as well.
        If Not last_run = Nothing Then
            Me.Label_Status_Header.Text = "LAST RUN:"
            Me.Label_Status_Info.Text = last_run
        Else
            Me.Label_Status_Header.Text = ""
            Me.Label_Status_Info.Text = ""
        End If

    End Sub

    Private Sub Button_Add_Process_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Add_Process.Click

        Dim emu_number As String
        Dim emu_index As Integer
        Dim add_cmd As AddCommand
        Dim add As DialogResult

        emu_index = Me.Combo_Emu_Select.SelectedIndex
        emu_number = Me.Emu_View(emu_index).Item("EmuNum").ToString

        add_cmd = New AddCommand(emu_number, "Add A New Process...")

        add = add_cmd.ShowDialog

        ' The settings are saved and the lists rebuilt only when the dialog returns OK; any other
        ' result leaves them as they were.
        If add = System.Windows.Forms.DialogResult.OK Then
            xml.Save()
            Me.Build_Emu_ComboBox()
            ' Rebuilding selects the first emulator, so the earlier index is set again to return
            ' to the emulator the user was on.
            Me.Combo_Emu_Select.SelectedIndex = emu_index
        End If

    End Sub

    Private Sub Button_Edit_Process_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Edit_Process.Click

        Dim emu_number As String
        Dim emu_index As Integer
        Dim add_cmd As AddCommand
        Dim add As DialogResult
        Dim switch As String

        emu_index = Me.Combo_Emu_Select.SelectedIndex
        switch = Me.Combo_Process_Name.SelectedItem.ToString
        emu_number = Me.Emu_View(emu_index).Item("EmuNum").ToString

        ' Passing the selected process name, unlike the add path, opens the dialog on that
        ' existing entry.
        add_cmd = New AddCommand(emu_number, switch, "Edit Existing Process...")

        add = add_cmd.ShowDialog

        If add = System.Windows.Forms.DialogResult.OK Then
            xml.Save()
            Me.Build_Emu_ComboBox()
            Me.Combo_Emu_Select.SelectedIndex = emu_index
        End If

    End Sub

    Private Sub Button_Remove_Process_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Remove_Process.Click

        Dim emu_index As Integer
        Dim emu_number As String
        Dim msg As MsgBoxResult
        Dim switch As String

        emu_index = Me.Combo_Emu_Select.SelectedIndex
        switch = Me.Combo_Process_Name.SelectedItem.ToString
        emu_number = Me.Emu_View(emu_index).Item("EmuNum").ToString

        msg = MsgBox("You are about to remove the following process:" & _
                Environment.NewLine & switch & Environment.NewLine & _
                "Are you sure you want to continue?", MsgBoxStyle.OkCancel, "REMOVE PROCESS")
        ' The entry is removed and saved only after the user confirms with OK.
        If msg = MsgBoxResult.Ok Then
            xml.Remove_Switch(emu_number, switch)
            xml.Save()
            Me.Build_Emu_ComboBox()
            Me.Combo_Emu_Select.SelectedIndex = emu_index
        End If

    End Sub

    Private Sub Picture_Logo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Picture_Logo.Click

        ' Opens the fixed web address with the system's default handler.
        System.Diagnostics.Process.Start("http://www.launcher-site.example")

    End Sub

End Class
