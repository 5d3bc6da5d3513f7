Namespace CydaLor.Objects
    Public Class Enums
        ''' <summary>The host's values for Event_ScreenSaver.</summary>
        Public Enum Screensaver_Type
            Attract = 0
            Standby = 1
        End Enum
    End Class
End Namespace
