' Shows a message dialog with a header and body text, and optionally a caption and logo. On load,
' its log button is enabled only when the logger's log file path is set and that file exists; the
' button then opens the file in Notepad.
Imports System.IO

Public Class Notice
    Sub New(ByVal Header_Msg As String, ByVal Body_Msg As String, Optional ByVal Form_Name As String = Nothing, Optional ByVal Form_Image As Image = Nothing)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Label_Header.Text = Header_Msg
        Label_Message.Text = Body_Msg

        ' In VB, comparing to Nothing treats an empty string as equal, so an empty name also keeps
        ' the designer caption.
        If Form_Name <> Nothing Then
            Me.Text = Form_Name
        End If

        If Form_Image IsNot Nothing Then
            Picture_Logo.Image = Form_Image
        End If

    End Sub

    Private Sub Notice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If MameCommander.Logger.Setup.Log_File <> Nothing Then
            If File.Exists(MameCommander.Logger.Setup.Log_File) Then
                Button_Log.Enabled = True
            End If
        End If

    End Sub

    Private Sub Button_Log_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Log.Click

        Dim NewProc As New Process

        NewProc.StartInfo.FileName = "notepad.exe"
        ' Quotes the path so that one with spaces reaches Notepad as a single argument.
        NewProc.StartInfo.Arguments = Chr(34) & MameCommander.Logger.Setup.Log_File & Chr(34)
        NewProc.StartInfo.UseShellExecute = True

        NewProc.Start()

    End Sub

    Private Sub Button_Exit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Exit.Click
        Me.Close()
    End Sub

End Class
