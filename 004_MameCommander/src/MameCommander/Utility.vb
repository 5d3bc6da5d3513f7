Namespace MameCommander
''' <summary>
''' Splits a command line into an executable and arguments, fills in GameEx variables, and starts
''' the program with no window.
''' </summary>
Public Class Utility
    Dim EXE_String As String = Nothing
    Dim Arg_String As String = Nothing
    Dim Wait_For_Process As Boolean = False
    Dim log As New Logger

    ' Setup Processes/Commands
#Region "Command Processes"
    ' Run a process from within MAME Commander from commandline how-to.
    Public Sub Run_Application(ByVal Run_String As String, Optional ByVal Wait_For_Idle As Boolean = False)
        ' initialize local variables.

        EXE_String = Nothing
        ' Both fields are reset on every call because Fix_Command_String appends to Arg_String.
        ' Without the reset, the previous run's arguments would be prefixed to the new ones.
        Arg_String = Nothing
        Wait_For_Process = Wait_For_Idle

        If Logger.Setup.Debug_Mode = True Then log.Log_Data("Setting up application...", "App Launcher")

        ' Setup command string.
        Call Fix_Command_String(Run_String)

        If Logger.Setup.Debug_Mode = True Then log.Log_Data("Launching...", "App Launcher")

        ' Run command string.
        Call Launch_Process()

        If Logger.Setup.Debug_Mode = True Then log.Log_Data("Application launched successfully!", "App Launcher")
    End Sub

    ' Launch an application how-to.
    Private Sub Launch_Process()

        If Logger.Setup.Debug_Mode = True Then log.Log_Data("Setting up process info...", "Launch Process")

        ' Setup process info.
        Dim psi = New System.Diagnostics.ProcessStartInfo With _
            {
                .FileName = EXE_String
            }

        ' Enter arguments.
        If Arg_String <> Nothing Then psi.Arguments = Arg_String

        ' Setup working directory.
        psi.WorkingDirectory = IO.Path.GetDirectoryName(EXE_String)

        ' Setup process window.
        psi.CreateNoWindow = True
        psi.UseShellExecute = False
        psi.WindowStyle = ProcessWindowStyle.Hidden

        ' Assign process info to new process and start it.
        Dim Run_App As New System.Diagnostics.Process
        Run_App.StartInfo = psi
        Try
            Run_App.Start()

            ' WaitForInputIdle throws for a process without a message loop, and the catch below
            ' handles that.
            If Wait_For_Process = True Then Run_App.WaitForInputIdle()

        Catch ex As Exception
            ' Errors are logged and not rethrown, so Run_Application carries on to its next log
            ' line.
            log.Log_Error("Could not launch process!", "Launch Process", ex.Message, ex.StackTrace)
        Finally
            Run_App.Dispose()
        End Try

    End Sub


    ' Fix commandline strings and split commandline into EXE-ARG how-to.
    Private Sub Fix_Command_String(ByVal CommandString As String)
        ' Instanciate GameEx Commands class.
        Dim GameEx = New GameEx.Commands

        ' Define variables.
        Dim quotes As Boolean = False
        Dim quoteString As String = Nothing
        Dim Pieces = New ArrayList
        Dim Piece_Char As Char = " "

        ' Split command string by spaces.
        For Each Piece As String In CommandString.Split(Piece_Char)
            ' A token that both starts and ends with a quote is already complete.
            If quotes = False And Piece.StartsWith("""") And Piece.EndsWith("""") Then
                ' Single piece string, phrase from where we started this while loop.
                Pieces.Add(Piece)

            ElseIf quotes = False And Piece.StartsWith("""") Then
                ' Start of multi-piece string.
                quotes = True
                ' The space removed by Split is put back, so "C:\Program and Files\mame.exe"
                ' rejoin as "C:\Program Files\mame.exe" with the quotes kept.
                quoteString = Piece & " "

            ElseIf quotes = True And Not Piece.EndsWith("""") Then
                ' Inside multi-piece string.
                quoteString = quoteString & Piece & " "

            ElseIf quotes = True And Piece.EndsWith("""") Then
                ' End of multi-piece string.
                quotes = False
                quoteString = quoteString & Piece
                Pieces.Add(quoteString)
                quoteString = Nothing
            ElseIf Piece <> "" Then
                ' Non-string piece.
                Pieces.Add(Piece)
            End If
        Next Piece


        ' Extract EXE from pieces determined above.
        If Pieces.Count > 0 Then EXE_String = Pieces.Item(0).ToString.Replace("""", "")

        ' Add remaining pieces to ARG string.
        For n = 1 To Pieces.Count - 1
            ' Pieces keep their quotes and each gets a trailing space, so "mame.exe" -rompath
            ' "C:\My Roms" gives -rompath "C:\My Roms" plus a final space.
            Arg_String = Arg_String & Pieces(n).ToString & " "
        Next n

        ' Replace GameEx variables in command string with actual values.
        If Arg_String <> Nothing Then Arg_String = GameEx.Set_GameEx_Argument_Variables(Arg_String)

        If Logger.Setup.Debug_Mode = True Then
            log.Log_Data("EXE String=" & EXE_String, "Command Splitter")
            log.Log_Data("ARG String=" & Arg_String, "Command Splitter")
        End If

    End Sub


#End Region

End Class
End Namespace
