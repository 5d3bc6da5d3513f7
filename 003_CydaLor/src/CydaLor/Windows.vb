Imports System.Runtime.InteropServices

Namespace CydaLor
    Public Class Windows

        Private Declare Function ShowWindow Lib "user32" (ByVal handle As IntPtr, ByVal nCmdShow As Integer) As Integer

        <DllImport("user32.dll", SetLastError:=True, CharSet:=CharSet.Auto)> _
        Private Shared Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
        End Function

        <DllImport("user32.dll", SetLastError:=True, CharSet:=CharSet.Auto)> _
        Private Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Long
        End Function

        Public Enum Window_State As Integer
            Hide = 0
            Restore = 1
            Minimize = 2
            Maximize = 3
        End Enum

        Public Function Find_Parent_Window_Handle(ByVal Class_Name As String, ByVal Window_Name As String) As IntPtr
            Dim Window_Handle As IntPtr = FindWindow(Class_Name, Window_Name)

            Return Window_Handle
        End Function

        Public Sub Set_Focus_Window(ByVal Window_Handle As IntPtr)
            If (Window_Handle <> IntPtr.Zero) Then
                SetForegroundWindow(Window_Handle)
            End If
        End Sub

        Public Function Check_For_Process(ByVal Process_Name As String) As Boolean
            Dim l_process As Process() = Process.GetProcessesByName(Process_Name)
            Dim Found As Boolean = False

            For Each p As Process In l_process
                If Not Found AndAlso p.HandleCount > 0 Then
                    Found = True
                End If
                p.Dispose()
            Next

            Return Found
        End Function

        Public Function Kill_Process(ByVal Process_Path As String) As Boolean
            Dim Process_Name As String = IO.Path.GetFileNameWithoutExtension(Process_Path)
            Dim l_process As Process() = Process.GetProcessesByName(Process_Name)

            For Each p As Process In l_process
                p.Kill()
            Next

            ' If we got to this point, return True
            Return True
        End Function

        Public Function Kill_Process_By_Name(ByVal Process_Name As String) As Boolean

            ' Convert An Array Of Processes
            Dim Processes As Process() = Process.GetProcessesByName(Process_Name)
            Dim Proc As Process

            ' Loop All Processes
            For Each Proc In Processes
                ' And Kill Them
                Proc.Kill()
            Next

            ' Return Success If Any Instance Was Running
            Return Processes.Length > 0
        End Function

        Public Function Start_Process(ByVal Process_File As Process) As Boolean
            ' Start The File
            Process_File.Start()

            ' Return Success
            Return True
        End Function

        Public Function Get_Main_Window_Handle(ByVal Process_Name As String) As IntPtr
            Dim l_processes As Process() = Process.GetProcessesByName(Process_Name)

            For Each p As Process In l_processes
                If Not p.MainWindowHandle = IntPtr.Zero Then
                    Return p.MainWindowHandle
                End If
            Next

            Return IntPtr.Zero
        End Function

        Public Function Get_Main_Window_Name(ByVal Process_Name As String) As String
            Dim l_processes As Process() = Process.GetProcessesByName(Process_Name)

            For Each p As Process In l_processes
                If Not p.MainWindowHandle = IntPtr.Zero Then
                    Return p.MainWindowTitle
                End If
            Next

            Return Nothing
        End Function

        Public Function Set_Window_State(ByVal WinHandle As IntPtr, ByVal WinState As Window_State) As Boolean
            Select Case WinState
                Case Window_State.Hide
                    ShowWindow(WinHandle, 0) : Exit Select
                Case Window_State.Restore
                    ShowWindow(WinHandle, 1) : Exit Select
                Case Window_State.Minimize
                    ShowWindow(WinHandle, 2) : Exit Select
                Case Window_State.Maximize
                    ShowWindow(WinHandle, 3) : Exit Select
            End Select

            Return True
        End Function

    End Class
End Namespace
