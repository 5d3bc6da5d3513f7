' Fixed plugin metadata held as compile-time constants, plus a structure with one settable field
' for the host's version string.
Namespace GameEx
Public Enum Plugin_Type
    Emulator
    Stand_Alone
End Enum

Public Structure PluginInfo
    ''' <summary>
    ''' Joined with Version for the configuration window title and given to the logger at startup.
    ''' </summary>
    Public Const Name As String = "Virtual Drive Loader"

    Public Const Version As String = "1.0.6"

    Public Const Author As String = "Plugin Developer"

    Public Const Description As String = "A Virtual Drive plugin for GameEx"

    Public Const PluginType As Plugin_Type = Plugin_Type.Emulator

    Public Const PluginVersion As String = "1.41"

End Structure

Public Structure GameExInfo
    Public GameExVersion As String
End Structure
End Namespace
