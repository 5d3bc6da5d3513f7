' Formats elapsed seconds as a clock string, and the current local time.
Namespace CydaLor
Public Class Times

    ' Methods
    Public Function Seconds_To_Time(ByVal Seconds As Double) As String

        ' Adding the seconds to midnight wraps past a day: 90061 gives "01:01:01".
        Return Format(DateAdd("s", Seconds, "00:00:00"), "HH:mm:ss")

    End Function
    Public Function Time_Now(ByVal Format As String) As String

        Return Date.Now.ToString(Format)

    End Function

End Class
End Namespace
