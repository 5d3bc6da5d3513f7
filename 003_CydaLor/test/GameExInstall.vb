Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports Xunit

' The tests share the install folder and the registry, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The plug-ins keep their settings below the program's folder, which in a test run is the test
' host's: the fixture lays a GameEx install there and removes it afterwards. Shared by the
' plug-ins' tests.
Public Class GameExInstall
    Implements IDisposable
    Public Shared ReadOnly Root As String = Application.StartupPath
    Public Shared ReadOnly Folders() As String = {"PLUGINS", "CONFIG", "DATA"}

    Public Sub New()
        Registry.SetValue("HKEY_LOCAL_MACHINE\Software\GameEx", "InstallLocation", Root)
        Registry.LocalMachine.DeleteSubKeyTree("Software\GameEx\LCD", False)
        Directory.CreateDirectory(Root & "/CONFIG")
        File.WriteAllText(Root & "/CONFIG/GameEx.ini", "[General]" & vbCrLf & "XResolution=1280" & vbCrLf & "Language=English" & vbCrLf &
                          "[EMULATOR_1]" & vbCrLf & "TitleText=Super Nintendo" & vbCrLf & "[Emulator_2]" & vbCrLf & "TitleText=Sega Genesis" & vbCrLf)
    End Sub

    Public Shared Function Ptr(ByVal Value As ValueType) As IntPtr
        Dim p As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(Value))
        Marshal.StructureToPtr(Value, p, False)
        Return p
    End Function

    Public Shared Function Control_Of(Of T As Control)(ByVal Form As Form, ByVal Name As String) As T
        Return CType(Form.Controls.Find(Name, True)(0), T)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In Folders
            If Directory.Exists(Path.Combine(Root, f)) Then Directory.Delete(Path.Combine(Root, f), True)
        Next
    End Sub
End Class
