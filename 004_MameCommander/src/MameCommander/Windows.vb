Imports System.IO
Imports System.Runtime.InteropServices

Namespace MameCommander
''' <summary>
''' Windows Class
''' </summary>
Public Class Windows
#Region "Win32 API Functions"
    Enum Window_State
        Hide = 0
        Restore = 1
        Minimize = 2
        Maximize = 3
    End Enum
    Private Declare Function ShowWindow Lib "user32" (ByVal handle As IntPtr, ByVal nCmdShow As Int32) As Integer
    Private Declare Auto Function FindWindow Lib "user32.dll" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    Private Declare Auto Function SetForegroundWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Long
#End Region

    ''' <summary>
    ''' Finds a top level window's handle by its class name and window name, returning the handle pointer.
    ''' </summary>
    ''' <param name="Class_Name">The class name of the window.</param>
    ''' <param name="Window_Name">The title of the window.</param>
    Public Function Find_Parent_Window_Handle(ByVal Class_Name As String, ByVal Window_Name As String) As IntPtr
        Dim handle As IntPtr
        handle = FindWindow(Class_Name, Window_Name)
        Find_Parent_Window_Handle = handle
    End Function

    ''' <summary>
    ''' Sets the main window handle to the focused window handle bringing it to front.
    ''' </summary>
    ''' <param name="Window_Handle">The window handle provided by the window search.</param>
    Public Sub Set_Focus_Window(ByVal Window_Handle As IntPtr)

        If Window_Handle = (IntPtr.Zero) Then
            Exit Sub
        End If

        SetForegroundWindow(Window_Handle)
    End Sub

    ''' <summary>
    ''' Checks the running tasks on the system for the requested application object.
    ''' </summary>
    ''' <param name="Process_Name">The name of the executable you are trying to find.</param>
    ''' <remarks>
    ''' Keep in mind the extension should be removed before searching, it searches for the executable name only.
    ''' </remarks>
    Public Function Check_For_Process(ByVal Process_Name As String) As Boolean
        Dim tmp_proc As Process
        For Each tmp_proc In Process.GetProcessesByName(Process_Name)
            If tmp_proc.HandleCount > 0 Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Finds the running executable and kills it with malice.
    ''' </summary>
    ''' <param name="Process_Path">The file path to the executable to kill.</param>
    Public Function Kill_Process(ByVal Process_Path As String) As Boolean
        Dim TmpString As String = Path.GetFileNameWithoutExtension(Process_Path)
        Dim tmp_proc As Process
        For Each tmp_proc In Process.GetProcessesByName(TmpString)
            tmp_proc.Kill()
        Next
        Return True
    End Function

    ''' <summary>
    ''' Finds the running executable in task and kills it with malice.
    ''' </summary>
    ''' <param name="Process_Name">The name of the executable to kill.</param>
    Public Function Kill_Process_By_Name(ByVal Process_Name As String) As Boolean
        Dim tmp_proc As Process
        Dim Killed As Boolean = False
        For Each tmp_proc In Process.GetProcessesByName(Process_Name)
            tmp_proc.Kill()
            Killed = True
        Next
        Return Killed
    End Function

    ''' <summary>
    ''' Starts the process with the object provided.
    ''' </summary>
    ''' <param name="Process_File">The process object will be sent as an object and initialized.</param>
    Public Function Start_Process(ByVal Process_File As Process) As Boolean
        Process_File.Start()
        Return True
    End Function

    ''' <summary>
    ''' Checks the open window handles for the handle that belongs to the process.
    ''' </summary>
    ''' <param name="Process_Name">The name of the process to search.</param>
    Public Function Get_Main_Window_Handle(ByVal Process_Name As String) As IntPtr
        Dim tmp_proc As Process
        For Each tmp_proc In Process.GetProcessesByName(Process_Name)
            If tmp_proc.MainWindowHandle <> (IntPtr.Zero) Then
                Return tmp_proc.MainWindowHandle
            End If
        Next
        Return IntPtr.Zero
    End Function

    ''' <summary>
    ''' Checks the open window handles for the window name that belongs to the process.
    ''' </summary>
    ''' <param name="Process_Name">The name of the process to search.</param>
    Public Function Get_Main_Window_Name(ByVal Process_Name As String) As String
        Dim tmp_proc As Process
        For Each tmp_proc In Process.GetProcessesByName(Process_Name)
            If tmp_proc.MainWindowHandle <> (IntPtr.Zero) Then
                Return tmp_proc.MainWindowTitle
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Controls the window by setting it to hide, restore, maximize or minimize.
    ''' </summary>
    Public Function Set_Window_State(ByVal WinHandle As IntPtr, ByVal WinState As Window_State) As Boolean
        Select Case WinState
            Case Window_State.Hide
                ShowWindow(WinHandle, Window_State.Hide)
            Case Window_State.Restore
                ShowWindow(WinHandle, Window_State.Restore)
            Case Window_State.Minimize
                ShowWindow(WinHandle, Window_State.Minimize)
            Case Window_State.Maximize
                ShowWindow(WinHandle, Window_State.Maximize)
        End Select
        Return True
    End Function

End Class
End Namespace
