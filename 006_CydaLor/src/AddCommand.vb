''' <summary>
''' A dialog for entering the executable path, arguments and launch type of one named process for an
''' emulator, all stored through CydaLor.XML and keyed by the emulator number and the process name.
''' The second constructor prefills the fields from the stored values for an existing name. Save
''' checks the fields, writes all three values, then reports OK to the caller.
''' </summary>
Public Class AddCommand
    Dim xml As New CydaLor.XML
    ''' <summary>
    ''' Emulator number passed to every XML read and write; it is set once, in the constructor.
    ''' </summary>
    Dim emu As String

    Public Sub New(ByVal Emu_Number As String, ByVal Window_Title As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        emu = Emu_Number
        Me.Text = Window_Title
    End Sub

    Public Sub New(ByVal Emu_Number As String, ByVal SwitchName As String, ByVal Window_Title As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        emu = Emu_Number
        Me.Text = Window_Title
        Text_Process_Name.Text = SwitchName
        Text_Process_Path.Text = xml.Read_Path(emu, SwitchName)
        Text_Process_Arguments.Text = xml.Read_Command(emu, SwitchName)

        ' Stored type 0 selects launch before, 1 selects launch after and 2 selects also launch;
        ' any other value leaves the radio buttons as initialized.
        Select Case xml.Read_Type(emu, SwitchName)
            Case 0
                Radio_Launch_Before.Checked = True
            Case 1
                Radio_Launch_After.Checked = True
            Case 2
                Radio_Also_Launch.Checked = True
        End Select
    End Sub

    Private Sub Button_EXE_Path_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_EXE_Path.Click
        Dim Result As DialogResult

        Result = Process_EXE.ShowDialog
        ' Cancelling the file dialog keeps the current path.
        If Result = DialogResult.OK Then
            Text_Process_Path.Text = Process_EXE.FileName
        End If
    End Sub

    Private Sub Button_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Save.Click
        ' Fields are checked in order: name, then path, then arguments. Only the first empty one
        ' is flagged and focused, and nothing is written.
        If Text_Process_Name.Text = "" Then
            Label_Required_Warning.Visible = True
            Label_Process_Name.ForeColor = Color.Red
            Text_Process_Name.Focus()
            Exit Sub
        End If
        If Text_Process_Path.Text = "" Then
            Label_Required_Warning.Visible = True
            Label_Process_EXE.ForeColor = Color.Red
            Text_Process_Path.Focus()
            Exit Sub
        End If
        If Text_Process_Arguments.Text = "" Then
            Label_Required_Warning.Visible = True
            Label_Process_Args.ForeColor = Color.Red
            Text_Process_Arguments.Focus()
            Exit Sub
        End If

        xml.Write_Path(emu, Text_Process_Name.Text, Text_Process_Path.Text)
        xml.Write_Command(emu, Text_Process_Name.Text, Text_Process_Arguments.Text)

        ' If no radio button is checked, the path and command are still saved but no type is
        ' written.
        If Radio_Launch_Before.Checked = True Then
            xml.Write_Type(emu, Text_Process_Name.Text, "0")
        ElseIf Radio_Launch_After.Checked = True Then
            xml.Write_Type(emu, Text_Process_Name.Text, "1")
        ElseIf Radio_Also_Launch.Checked = True Then
            xml.Write_Type(emu, Text_Process_Name.Text, "2")
        End If


        ' On a form shown modally, setting DialogResult closes it and tells the caller the save
        ' succeeded.
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
