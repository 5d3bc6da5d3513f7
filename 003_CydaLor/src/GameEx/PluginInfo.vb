Imports System

Namespace GameEx
    ''' <summary>
    ''' Structure containing basic information on the running version of GameEx
    ''' </summary>
    Public Structure GameExInfo
        ''' <summary>
        ''' Version string of the running GameEx process. For beta/rc versions this is x.xx Beta/rc N.N
        ''' </summary>
        Public GameExVersion As String
    End Structure

    ''' <summary>
    ''' The possible types of plugin (Emulator will run with and manipulate the runtime of the running emulator. Stand Alone can be used to extend or replace
    ''' basic GameEx functionality.
    ''' </summary>
    Public Enum Plugin_Type
        ''' <summary>
        ''' The plugin is designed to run and act in a "Emulator" mode
        ''' </summary>
        Emulator = 0
        ''' <summary>
        ''' The plugin is designed to run as a "Stand Alone" manager to selected games
        ''' </summary>
        Stand_Alone = 1
    End Enum

    ''' <summary>
    ''' Structure containing basic information about this plugin. Consts so they can be copied at compile
    ''' </summary>
    Public Structure PluginInfo
        ''' <summary>
        ''' Name of the plugin. This is what will be used in displays and lists.
        ''' </summary>
        ''' <remarks>This should be unique to your DLL , you may use the DLL name to identify the plugin dll, as it is uniquely recognised in most systems</remarks>
        Public Const Name As String = "Game Info Plugin"
        ''' <summary>
        ''' A potentially useful string containing the version of the plugin.
        ''' </summary>
        Public Const Version As String = "1.2.1"
        ''' <summary>
        ''' A field for your info (very useful for user support, or help).
        ''' </summary>
        Public Const Author As String = "SampleDev"
        ''' <summary>
        ''' Brief general description of what your plugin does (some common descriptions will be created for ease of searching)
        ''' </summary>
        Public Const Description As String = "Further extend your GameExperience!"
        ''' <summary>
        ''' The type of this plugin (currently, you can use the SDK to collect info on Emulator or Stand_Alone plugins).
        ''' </summary>
        Public Const PluginType As Plugin_Type = GameEx.Plugin_Type.Emulator
        ''' <summary>
        ''' This defines the version of the GameExPluginSDK that this plugin was compiled with. This enables compatibility decisions to be
        ''' taken when extensive GameEx plugins are available.
        ''' <list>
        ''' <term>Version 1.41 - Initial Release</term>
        ''' </list>
        ''' </summary>
        Public Const PluginVersion As String = "1.41"
    End Structure

End Namespace
