' Declares fixed plugin metadata as constants, a structure with a single public version string
' field, and an enum of plugin kinds whose Emulator value types the PluginType constant.
Namespace GameEx
    Public Structure GameExInfo
        Public GameExVersion As String
    End Structure

    Public Structure PluginInfo
        Public Const Name As String = "MAME Commander 2"
        Public Const Version As String = "2.1.4"
        Public Const Author As String = "ArcadeDev"
        Public Const Description As String = "Take control of your MAME games!"
        ''' <summary>
        ''' An enum-typed Const is allowed because enum members are compile-time constants.
        ''' </summary>
        Public Const PluginType As Plugin_Type = Plugin_Type.Emulator
        Public Const PluginVersion As String = "1.40"
        Public Const Is_Debug As Boolean = False
    End Structure

    Public Enum Plugin_Type
        Emulator
        Stand_Alone
    End Enum
End Namespace
