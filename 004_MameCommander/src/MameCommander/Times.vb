Namespace MameCommander
''' <summary>
''' Turns a count of seconds into HH:mm:ss clock text, and formats the current local time with a
''' caller-given pattern.
''' </summary>
Public Class Times

    Function Seconds_To_Time(ByVal Seconds As Double) As String
        ' Hours wrap each day: 3725 gives 01:02:05, 90000 gives 01:00:00.
        Return Format(DateAdd("s", Seconds, "00:00:00"), "HH:mm:ss")
    End Function

    Function Time_Now(ByVal Format As String) As String
        ' Inside this method, Format names the parameter and hides the Visual Basic Format
        ' function.
        Return DateTime.Now.ToString(Format)
    End Function

End Class
End Namespace
