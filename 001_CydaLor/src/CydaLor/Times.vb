Namespace CydaLor
Public Class Times

    ''' <summary>
    ''' HH wraps at 24 hours, so 90061 seconds gives "01:01:01".
    ''' </summary>
    Public Function Seconds_To_Time(ByVal Seconds As Double) As String
        'No graft whatsoever, just a place where I can adjust the date format as needed. 
        Seconds_To_Time = Format(DateAdd("s", Seconds, ("00:00:00")), "HH:mm:ss")

    End Function

    ''' <summary>
    ''' Format is a .NET date format string such as "HH:mm".
    ''' </summary>
    Public Function Time_Now(ByVal Format As String) As String
        Time_Now = Date.Now.ToString(Format)

    End Function
End Class
End Namespace
