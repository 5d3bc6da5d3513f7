' Turns a command-line template into concrete arguments, starts the given executable hidden, and
' holds the caller until that process is ready, plus a fixed pause for non-exit commands. The
' constructor does all of this, so creating a Launcher is what launches. Find_Drive's nested
' classes each locate one executable by probing fixed paths under C:\Program Files (x86) first and
' C:\Program Files second. Each caches the first path that exists in a shared field. A miss leaves
' the field Nothing, so the next property read probes the disk again.
Imports System.IO
Imports System.Diagnostics

Namespace CydaLor

Public Class Launcher
    ''' <summary>
    ''' Filled by the constructor before Launch_Loader runs, because Launch_Loader reads exe and
    ''' args from these fields rather than from parameters.
    ''' </summary>
    Private exe As String = Nothing
    Private args As String = Nothing
    Private log As New CydaLor.Logger()

    ''' <summary>
    ''' Instantiate the Launcher class. When creating an object based on this constructor
    ''' the executable will be run with the given command line arguments.
    ''' </summary>
    ''' <param name="EXE_File">The full file path to the executable to run.</param>
    ''' <param name="Arguments">The command line arguments for the executable.</param>
    Public Sub New(ByVal EXE_File As String, ByVal Arguments As String, Optional ByVal Is_Exit_Command As Boolean = False)

        ' The arguments are resolved before launch, so placeholders never reach the started
        ' process.
        args = Get_CL_Args(Arguments)
        If Logger.Setup.Debug_Mode = True Then
            log.Log_Data("ARG USING: " & args, "VD LAUNCHER", "NEW", "Launcher")
        End If

        exe = EXE_File
        If Logger.Setup.Debug_Mode = True Then
            log.Log_Data("EXE USING: " & exe, "VD LAUNCHER", "NEW", "Launcher")
        End If

        Launch_Loader()

        If Is_Exit_Command = False Then
            If Logger.Setup.Debug_Mode = True Then
                log.Log_Data("Plugin is sleeping...", "VD LAUNCHER", "NEW", "Launcher")
            End If
            ' Blocks the calling thread for 10 seconds after the process is idle, giving the
            ' started tool time to finish. Exit commands skip this pause.
            System.Threading.Thread.Sleep(10000)
        End If

    End Sub

    Private Function Get_CL_Args(ByVal args As String) As String

        ' Lowercasing the whole template lets the placeholders match in any case, but every other
        ' argument text is lowercased too. Paths inserted afterwards keep their own case.
        args = args.ToLower()

        ' Only one placeholder form is substituted, checked in this order. A template holding both
        ' "[rompath]" and a separate "[romfile]" only gets "[rompath]" replaced by the next
        ' branch.
        If args.Contains("[rompath]\[romfile]") = True Then
            ' VB compares strings with Nothing as if Nothing were an empty string, so an empty
            ' ROM_Path_7z also falls through to ROM_Path. Example: ROM_Path_7z empty, ROM_Path
            ' "C:\roms" and Rom_With_Ext "game.iso" turn "-mount [rompath]\[romfile]" into "-mount
            ' c:\roms\game.iso"? No: the template is lowered first, giving "-mount
            ' C:\roms\game.iso".
            If GameEx.Game.Info.ROM_Path_7z <> Nothing Then
                Dim rom_path As String = Path.Combine(GameEx.Game.Info.ROM_Path_7z, GameEx.Game.Info.Rom_With_Ext)
                args = args.Replace("[rompath]\[romfile]", rom_path)
            Else
                Dim rom_path As String = Path.Combine(GameEx.Game.Info.ROM_Path, GameEx.Game.Info.Rom_With_Ext)
                args = args.Replace("[rompath]\[romfile]", rom_path)
            End If
        ElseIf args.Contains("[rompath]") = True Then
            If GameEx.Game.Info.ROM_Path_7z <> Nothing Then
                Dim rom_path As String = GameEx.Game.Info.ROM_Path_7z
                args = args.Replace("[rompath]", rom_path)
            Else
                Dim rom_path As String = GameEx.Game.Info.ROM_Path
                args = args.Replace("[rompath]", rom_path)
            End If
        ElseIf args.ToLower().Contains("[romfile]") = True Then
            Dim rom_file As String = GameEx.Game.Info.Rom_With_Ext
            args = args.Replace("[romfile]", rom_file)
        End If

        Return args

    End Function

    Private Sub Launch_Loader()

        Dim vd_loader As Process = New Process()
        ' The working directory is set to the executable's own folder, so relative files next to
        ' it resolve.
        vd_loader.StartInfo.FileName = exe
        vd_loader.StartInfo.WorkingDirectory = Path.GetDirectoryName(exe)
        vd_loader.StartInfo.Arguments = args
        vd_loader.StartInfo.CreateNoWindow = True
        ' CreateNoWindow only takes effect when UseShellExecute is False.
        vd_loader.StartInfo.UseShellExecute = False
        vd_loader.StartInfo.WindowStyle = ProcessWindowStyle.Hidden

        vd_loader.Start()
        ' For a tool with a message loop this returns once the loop goes idle, so the caller
        ' continues only after the tool is ready for input.
        Try
            vd_loader.WaitForInputIdle()
        Catch ex As InvalidOperationException
            ' The tool has no message loop or has already exited, so there is nothing to wait for.
        End Try
        ' Dispose only releases this Process object's handle; the started tool keeps running.
        vd_loader.Dispose()

    End Sub

End Class

Public Class Find_Drive
    Public Class Daemon_Tools
        ''' <summary>
        ''' Caches the found path for every caller in the process. It stays Nothing while no
        ''' candidate exists.
        ''' </summary>
        Private Shared DT_EXE As String = Nothing

        Private Shared Sub Find_DT_EXE()

            ' Skips the probe when an earlier call already found the file.
            If DT_EXE = Nothing Then
                Dim dt_exe_test As String = Path.Combine("C:\Program Files (x86)", "DAEMON Tools Lite\DTLite.exe")

                If Directory.Exists(Path.GetDirectoryName(dt_exe_test)) = True _
                AndAlso File.Exists(dt_exe_test) = True Then
                    DT_EXE = dt_exe_test
                End If

            End If

            ' Runs only when the (x86) location missed, so that location wins if both exist.
            If DT_EXE = Nothing Then
                Dim dt_exe_test As String = Path.Combine("C:\Program Files", "DAEMON Tools Lite\DTLite.exe")

                If Directory.Exists(Path.GetDirectoryName(dt_exe_test)) = True _
                AndAlso File.Exists(dt_exe_test) = True Then
                    DT_EXE = dt_exe_test
                End If

            End If

        End Sub
        ''' <summary>
        ''' Probes lazily on first use and returns Nothing when neither candidate path exists.
        ''' </summary>
        Public Shared ReadOnly Property Daemon_Tools_EXE() As String
            Get
                If DT_EXE = Nothing Then
                    Find_DT_EXE()
                End If
                Return DT_EXE
            End Get
        End Property
    End Class
    Public Class Virtual_CloneDrive
        Private Shared VCD_EXE As String = Nothing

        Private Shared Sub Find_VCD_EXE()

            ' Same two-location probe order as Find_DT_EXE, with its own cached field.
            If VCD_EXE = Nothing Then
                Dim vcd_exe_test As String = Path.Combine("C:\Program Files (x86)", "Elaborate Bytes\VirtualCloneDrive\VCDMount.exe")

                If Directory.Exists(Path.GetDirectoryName(vcd_exe_test)) = True _
                AndAlso File.Exists(vcd_exe_test) = True Then
                    VCD_EXE = vcd_exe_test
                End If

            End If

            If VCD_EXE = Nothing Then
                Dim vcd_exe_test As String = Path.Combine("C:\Program Files", "Elaborate Bytes\VirtualCloneDrive\VCDMount.exe")

                If Directory.Exists(Path.GetDirectoryName(vcd_exe_test)) = True _
                AndAlso File.Exists(vcd_exe_test) = True Then
                    VCD_EXE = vcd_exe_test
                End If

            End If

        End Sub
        Public Shared ReadOnly Property Virtual_Clone_Drive_EXE() As String
            Get
                ' Probes only while nothing is cached, and returns Nothing if no candidate exists.
                If VCD_EXE = Nothing Then
                    Find_VCD_EXE()
                End If
                Return VCD_EXE
            End Get
        End Property
    End Class
    Public Class Alcohol
        Private Shared ALC_EXE As String = Nothing

        ''' <summary>
        ''' Tries four candidates in turn, the first folder under (x86) and then Program Files, then
        ''' the second folder the same way. Each check runs only if every earlier one missed, so the
        ''' first existing file wins.
        ''' </summary>
        Private Shared Sub Find_Alcohol_EXE()

            '-------------------------------
            ' START ALCOHOL 120% EXE TESTS
            '-------------------------------
            If ALC_EXE = Nothing Then
                Dim alc_exe_test As String = Path.Combine("C:\Program Files (x86)", "Alcohol Soft\Alcohol 120\AxCmd.exe")

                If Directory.Exists(Path.GetDirectoryName(alc_exe_test)) = True _
                AndAlso File.Exists(alc_exe_test) = True Then
                    ALC_EXE = alc_exe_test
                End If

            End If

            If ALC_EXE = Nothing Then
                Dim alc_exe_test As String = Path.Combine("C:\Program Files", "Alcohol Soft\Alcohol 120\AxCmd.exe")

                If Directory.Exists(Path.GetDirectoryName(alc_exe_test)) = True _
                AndAlso File.Exists(alc_exe_test) = True Then
                    ALC_EXE = alc_exe_test
                End If

            End If
            '-------------------------------
            ' END ALCOHOL 120% EXE TESTS
            '-------------------------------

            '-------------------------------
            ' START ALCOHOL 52% EXE TESTS
            '-------------------------------
            If ALC_EXE = Nothing Then
                Dim alc_exe_test As String = Path.Combine("C:\Program Files (x86)", "Alcohol Soft\Alcohol 52\AxCmd.exe")

                If Directory.Exists(Path.GetDirectoryName(alc_exe_test)) = True _
                AndAlso File.Exists(alc_exe_test) = True Then
                    ALC_EXE = alc_exe_test
                End If

            End If

            If ALC_EXE = Nothing Then
                Dim alc_exe_test As String = Path.Combine("C:\Program Files", "Alcohol Soft\Alcohol 52\AxCmd.exe")

                If Directory.Exists(Path.GetDirectoryName(alc_exe_test)) = True _
                AndAlso File.Exists(alc_exe_test) = True Then
                    ALC_EXE = alc_exe_test
                End If

            End If
            '-------------------------------
            ' END ALCOHOL 52% EXE TESTS
            '-------------------------------

        End Sub
        ''' <summary>
        ''' Like the other properties, it retries the probes on each read until a file is found.
        ''' </summary>
        Public Shared ReadOnly Property Alcohol_EXE() As String
            Get
                If ALC_EXE = Nothing Then
                    Find_Alcohol_EXE()
                End If
                Return ALC_EXE
            End Get
        End Property
    End Class

End Class

End Namespace
