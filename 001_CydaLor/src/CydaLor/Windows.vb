Imports System.IO
Imports System.Runtime.InteropServices

Namespace CydaLor
Public Class Windows

    ''' <summary>
    ''' These values match the Win32 ShowWindow nCmdShow codes: hide, show normal, show minimized
    ''' and show maximized. Set_Window_State passes the numbers as literals, so both places must
    ''' change together.
    ''' </summary>
    Public Enum Window_State
        Hide = 0
        Restore = 1
        Minimize = 2
        Maximize = 3
    End Enum

    ''' <summary>
    ''' Passing Nothing for either argument means that argument matches any window. Only the first
    ''' matching top-level window is returned.
    ''' </summary>
    Public Function Find_Parent_Window_Handle(ByVal Class_Name As String, ByVal Window_Name As String) As IntPtr
        'Returns the IntPtr Of the parent user32.dll window.
        'FindWindow will apparently only return one of these at a time if more than one. 

        'Note that it returns IntPtr.Zero if no windows of the name are running. 
        Find_Parent_Window_Handle = FindWindow(Class_Name, Window_Name)

    End Function

    Public Sub Set_Focus_Window(ByVal Window_Handle As IntPtr)
        'Sets the window handle to the foreground window.

        'If a IntPtr was defined, then set it to the foreground. 
        If Window_Handle <> IntPtr.Zero Then
            ' Windows can refuse to change the foreground window when the calling process is not
            ' in the foreground. The result is not checked.
            SetForegroundWindow(Window_Handle)
        End If
    End Sub

    ''' <summary>
    ''' Process_Name must not include the extension. If no process matches, the array is empty and
    ''' the function returns False.
    ''' </summary>
    Public Function Check_For_Process(ByVal Process_Name As String) As Boolean
        'This routine gets an array of processes by the specified name. 
        'It then applies it to a My_Process variable which is used to check the Handle Count. 
        'If HandleCount > 0 then we know it to be the correct process.
        'We then return True.
        'If no processes found that have handles (ie, all False) then we return False. 

        'Setup an array to handle the true processes. 
        Dim Process_Array As System.Diagnostics.Process()
        'Gets us our true processes.
        Process_Array = Process.GetProcessesByName(Process_Name)

        'Setup our local variable to pass in individual process results.
        Dim My_Process As System.Diagnostics.Process
        'Loop through the Process_Array array until we either find a True process or exhaust the array. 
        For Each My_Process In Process_Array
            'If HandleCount = 0 then the process didn't handle and may/will become a zombie! 
            'We usually get a True, True and False. We want a True output. 
            If My_Process.HandleCount > 0 Then
                Return True
            End If
        Next

        'No process found so we will return false.
        Return False

    End Function

    Public Function Kill_Process(ByVal Process_Path As String) As Boolean
        'This function kills all processes it finds running by the file name.

        'Define a temporary process object and get a list of processes with the name specified. 
        Dim My_Process As Process()
        Dim Process_Name As String
        'We want to strip off the extension from the process name.
        Process_Name = Path.GetFileNameWithoutExtension(Process_Path)
        ' GetProcessesByName expects no extension, so a path like "C:\Games\game.exe" is reduced
        ' to "game" first.
        My_Process = Process.GetProcessesByName(Process_Name)

        'Loops through the returned process array.
        For Each Process_Instance As Process In My_Process
            'Try to kill the process. 
            Process_Instance.Kill()
        Next

        ' Returns True even when no process matched. A Kill that fails throws, and the exception
        ' reaches the caller.
        Return True
    End Function

    ''' <summary>
    ''' Only the first matching process is killed. False means nothing with that name was running.
    ''' </summary>
    Public Function Kill_Process_By_Name(ByVal Process_Name As String) As Boolean
        'This function kills a process if it finds it running. The process name must be given without the extension.

        'Define a temporary process object and get a list of processes with the name specified. 
        Dim My_Process As Process() = Process.GetProcessesByName(Process_Name)

        'Loops through the returned process array.
        For Each My_Process_Instance As Process In My_Process
            'Try to kill the process. 
            My_Process_Instance.Kill()

            'Exit function here.
            Return True
        Next

        Return False

    End Function

    ''' <summary>
    ''' The process is started from its own StartInfo, and the call returns without waiting. The
    ''' Boolean result of Start is not used.
    ''' </summary>
    Public Function Start_Process(ByVal Process_File As Process) As Boolean
        'Simple routine that starts a process.

        'We are not waiting for the process to exit.
        Process_File.Start()
        Return True

    End Function

    ''' <summary>
    ''' Processes without a visible main window report a zero handle and are skipped. The order of
    ''' the matches is not defined, so with several instances any one of them may be chosen.
    ''' </summary>
    Public Function Get_Main_Window_Handle(ByVal Process_Name As String) As IntPtr
        'This function returns the Main Window Handle of any program. 
        'The process name must B the file name with no extension

        'Define a temporary process object and get a list of processes with the name specified. 
        Dim My_Process As Process() = Process.GetProcessesByName(Process_Name)

        'Loops through the returned process array.
        For Each Process_Instance As Process In My_Process
            'Check for a non-zero main window handle.
            If Process_Instance.MainWindowHandle <> IntPtr.Zero Then
                Return Process_Instance.MainWindowHandle
            End If
        Next

        Return IntPtr.Zero
    End Function

    Public Function Get_Main_Window_Name(ByVal Process_Name As String) As String
        'This function returns the Main Window Name of any program. 
        'The process name must B the file name with no extension

        'Define a temporary process object and get a list of processes with the name specified. 
        Dim My_Process As Process() = Process.GetProcessesByName(Process_Name)

        'Loops through the returned process array.
        For Each Process_Instance As Process In My_Process
            'Check for a non-zero main window handle.
            If Process_Instance.MainWindowHandle <> IntPtr.Zero Then
                ' A process with a main window can still have an empty title, so "" and Nothing
                ' mean different things here.
                Return Process_Instance.MainWindowTitle
            End If
        Next

        Return Nothing
    End Function

    Public Function Set_Window_State(ByVal WinHandle As IntPtr, ByVal WinState As Window_State) As Boolean
        'This routine sets a window state as defined by the enum Window_State.
        'Always returns True. 

        Select Case WinState
            Case Window_State.Hide
                ShowWindow(WinHandle, 0)
            Case Window_State.Restore
                ShowWindow(WinHandle, 1)
            Case Window_State.Minimize
                ShowWindow(WinHandle, 2)
            Case Window_State.Maximize
                ShowWindow(WinHandle, 3)
        End Select

        ' ShowWindow returns the previous visibility rather than success or failure, so this is
        ' always True.
        Return True

    End Function

    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function FindWindow(ByVal lpClassName As String, _
        ByVal lpWindowName As String) As IntPtr
    End Function

    <DllImport("user32.dll", SetLastError:=True, CharSet:=CharSet.Auto)> _
    Private Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Long
    End Function

    Private Declare Function ShowWindow Lib "user32" (ByVal handle As IntPtr, ByVal nCmdShow As Integer) As Integer

End Class
End Namespace
