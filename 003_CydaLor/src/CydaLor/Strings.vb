' Stateless helpers for cleaning and formatting display text. Each public function takes a string
' and applies a fixed series of literal replacements, regex passes, crops or conversions, then
' returns the result. The functions keep no shared state and none calls another, so callers chain
' them in whatever order they need. The crop functions report a bad count in a message box and
' return the trimmed input, while Convert_To_Time returns Nothing when its input is not numeric.
Imports System.Text.RegularExpressions
Namespace CydaLor
Public Class Strings

    ' Shift Text Character
    Public Function Scroll_Text(ByVal Input_String As String) As String
        Dim New_String As String
        ' Moves the first character to the end, so "abc" becomes "bca". Input must be non-empty:
        ' for an empty string the length passed to Right is -1, which Right rejects with an
        ' ArgumentException.
        New_String = Microsoft.VisualBasic.Right(Input_String, Input_String.Length - 1) &
          Microsoft.VisualBasic.Left(Input_String, 1)
        Return New_String
    End Function

    ' Remove GameEx media string
    Public Function Strip_GameEx_Media_String(ByVal Input_String As String) As String
        ' Each call is a literal Replace, not a regex, so characters such as "$" and "^" need no
        ' escaping.
        Input_String = Replace(Input_String, "/", "")
        Input_String = Replace(Input_String, "\", "")
        Input_String = Replace(Input_String, "!", "")
        Input_String = Replace(Input_String, "?", "")
        Input_String = Replace(Input_String, ",", "")
        Input_String = Replace(Input_String, "#", "")
        Input_String = Replace(Input_String, "@", "")
        Input_String = Replace(Input_String, "$", "")
        Input_String = Replace(Input_String, "£", "")
        Input_String = Replace(Input_String, "&", "")
        Input_String = Replace(Input_String, "{", "")
        Input_String = Replace(Input_String, "}", "")
        Input_String = Replace(Input_String, "(", "")
        Input_String = Replace(Input_String, ")", "")
        Input_String = Replace(Input_String, "~", "")
        Input_String = Replace(Input_String, "¬", "")
        Input_String = Replace(Input_String, """", "")
        Input_String = Replace(Input_String, "%", "")
        Input_String = Replace(Input_String, "*", "")
        Input_String = Replace(Input_String, "^", "")
        Input_String = Replace(Input_String, ">", "")
        Input_String = Replace(Input_String, "<", "")
        Input_String = Replace(Input_String, "+", "")
        Input_String = Replace(Input_String, "=", "")
        Input_String = Replace(Input_String, "|", "")
        Input_String = Replace(Input_String, "'", "")
        ' This is a single non-rescanning pass, so "...." becomes ".." and "..." becomes "..", not
        ' ".".
        Input_String = Replace(Input_String, "..", ".")
        Input_String = Replace(Input_String, ":", "")
        Return Input_String
    End Function

    ' Remove bracketed strings
    Public Function Remove_Bracketed_Text(ByVal Input_String As String) As String
        ' "[^)]*" stops at the first closing bracket, so nesting is not handled: "a (b (c) d) e"
        ' loses "(b (c)" and ends as "a d) e".
        Dim Pattern As String = "\(([^)]*)\)"
        Input_String = Regex.Replace(Input_String, Pattern, "")
        Pattern = "\[([^\]]*)\]"
        Input_String = Regex.Replace(Input_String, Pattern, "")
        Pattern = "\{([^}]*)\}"
        Input_String = Regex.Replace(Input_String, Pattern, "")
        Pattern = "\<([^>]*)\>"
        Input_String = Regex.Replace(Input_String, Pattern, "")
        ' Removing a group leaves gaps, so runs of spaces are collapsed and the ends trimmed:
        ' "Game (USA) [!]" becomes "Game  ", then "Game ", then "Game".
        Input_String = Regex.Replace(Input_String, " {2,}", " ")
        Input_String = Input_String.Trim()
        Return Input_String
    End Function

    ' Strip HTML Tags
    Public Function Strip_HTML_Tags(ByVal Input_String As String) As String
        ' The lazy ".*?" stops at the first ">", so "<b>x</b>" keeps "x". Because "." does not
        ' match a newline by default, a tag that spans lines is left in place.
        Input_String = Regex.Replace(Input_String, "<.*?>", "")
        Input_String = Replace(Input_String, "&quot;", """")
        Input_String = Replace(Input_String, "&oacute;", "o")
        Input_String = Replace(Input_String, "&rsquo;", "'")
        Input_String = Replace(Input_String, "&ndash;", "-")
        ' &amp; is decoded after the other entities, so "&amp;quot;" comes out as "&quot;", not a
        ' quote mark.
        Input_String = Replace(Input_String, "&amp;", "&")
        ' A non-breaking space becomes a comma and a space, not a plain space.
        Input_String = Replace(Input_String, "&nbsp;", ", ")
        Input_String = Replace(Input_String, "&#039;", "'")
        ' One pass only halves runs of spaces: four spaces become two.
        Input_String = Replace(Input_String, "  ", " ")
        Input_String = Input_String.Trim()
        Return Input_String
    End Function

    ' Replace line breaks with string
    Public Function Replace_Line_Breaks(ByVal Input_String As String, ByVal Line_Feed_Chr As String) As String
        ' Line_Feed_Chr may be several characters long. String.Replace throws if it is empty or
        ' Nothing.
        Input_String = Input_String.Replace(Line_Feed_Chr, vbCrLf)
        Return Input_String
    End Function

    ' Capitalize the first letter of each word in a sentence
    Public Function Capitalize_String(ByVal Input_String As String) As String
        ' ProperCase also lowercases the rest of each word, so "hELLO wORLD" becomes "Hello
        ' World".
        Input_String = StrConv(Input_String, VbStrConv.ProperCase)
        Return Input_String
    End Function

    ' Remove value from string
    Public Function Remove_Values(ByVal Search_String As String, ByVal Find_Value As String, _
                                  ByVal Replace_Value As String) As String
        ' In VB, comparing a string with Nothing also matches "", so an empty find list returns
        ' the input unchanged and an empty replacement becomes a single space.
        If Find_Value = Nothing Then Return Search_String
        If Replace_Value = Nothing Then Replace_Value = " "
        Dim Row_Character As Char = ";"c
        ' Both lists are split on ";". When their counts match, entries pair by position ("a;b"
        ' with "x;y" maps a to x and b to y). Otherwise every find value uses the first
        ' replacement.
        Dim Find_Values() As String = Find_Value.Split(Row_Character)
        Dim Replace_Values() As String = Replace_Value.Split(Row_Character)
        Dim Value_Count As Integer
        If Replace_Values.Length = Find_Values.Length Then
            Value_Count = 0
            For Each Value As String In Find_Values
                ' Empty entries, such as those produced by ";;", are skipped because Replace
                ' throws on an empty search value. Value_Count still advances so the later pairs
                ' stay aligned.
                If Value.Length > 0 AndAlso Search_String.Contains(Value) Then
                    Search_String = Search_String.Replace(Value, Replace_Values(Value_Count))
                    ' This collapses the double space that removing a word between two spaces
                    ' leaves behind.
                    Search_String = Search_String.Replace("  ", " ")
                End If
                Value_Count = Value_Count + 1
            Next
        Else
            For Each Value As String In Find_Values
                If Value.Length > 0 AndAlso Search_String.Contains(Value) Then
                    Search_String = Search_String.Replace(Value, Replace_Values(0))
                    Search_String = Search_String.Replace("  ", " ")
                End If
            Next
        End If
        Return Search_String
    End Function

    ' Left crop string
    Public Function Left_Crop_String(ByVal Input_String As String, ByVal Crop_Count As String) As String
        ' The input is trimmed first, so the count applies to the trimmed text.
        Input_String = Input_String.Trim
        Dim Number_Int As Integer
        Try
            ' Non-numeric text makes CInt throw; the error is shown and the trimmed text is
            ' returned unchanged.
            Number_Int = CInt(Crop_Count)
        Catch ex As Exception
            MessageBox.Show("Cannot convert Left Crop number to integer! The value will be ignored!", _
                            "Conversion Error!", MessageBoxButtons.OK)
            Return Input_String
        End Try
        ' A count at or above the length keeps the whole text rather than emptying it. A negative
        ' count reaches Remove and throws outside the Try.
        If Number_Int >= Input_String.Length Then Return Input_String
        Input_String = Input_String.Remove(0, Number_Int)
        Return Input_String
    End Function

    ' Right crop string
    Public Function Right_Crop_String(ByVal Input_String As String, ByVal Crop_Count As String) As String
        Input_String = Input_String.Trim
        Dim Number_Int As Integer
        Try
            Number_Int = CInt(Crop_Count)
        Catch ex As Exception
            MessageBox.Show("Cannot convert Right Crop number to integer! The value will be ignored!", _
                            "Conversion Error!", MessageBoxButtons.OK)
            Return Input_String
        End Try
        If Number_Int >= Input_String.Length Then Return Input_String
        ' Remove(startIndex) drops everything from that index onward: "abcdef" with a count of 2
        ' becomes Remove(4), giving "abcd".
        Input_String = Input_String.Remove(Input_String.Length - Number_Int)
        Return Input_String
    End Function

    ' Strip special chars from string, output alphanumeric string
    Public Function Only_AlphaNumeric(ByVal Input_String As String) As String
        ' Everything outside ASCII letters and digits is removed, including spaces and accented
        ' letters, and the result is lowercased: "Pac-Man 2!" becomes "pacman2".
        Input_String = System.Text.RegularExpressions.Regex.Replace(Input_String, "([^a-zA-Z0-9]|^\s)", _
                                                                    String.Empty).ToLower()
        Return Input_String
    End Function

    ' Convert seconds to human readable time
    Public Function Convert_To_Time(ByVal Input_Time As String, Optional ByVal Seconds As Boolean = False) As String
        ' If the conversion throws, the exception is swallowed and Nothing is returned.
        Dim Time_Stamp As String = Nothing
        Try
            If Seconds Then
                Dim Seconds_Int As Integer = CInt(Input_Time)
                ' TimeSpan's default format is [d.]hh:mm:ss[.fffffff]: 3725 seconds gives
                ' "01:02:05", and the millisecond branch turns 90500 into "00:01:30.5000000".
                Time_Stamp = System.TimeSpan.FromSeconds(Seconds_Int).ToString
            Else
                Dim Millisecond_Int As Integer = CInt(Input_Time)
                Time_Stamp = System.TimeSpan.FromMilliseconds(Millisecond_Int).ToString
            End If
        Catch ey As Exception
        End Try
        Return Time_Stamp
    End Function

    ' Remove empty time from date string
    Public Function Fix_Date_String(ByVal Input_String As String) As String
        ' Only a midnight time written exactly as ", 00:00" is removed; any other time stays. The
        ' trim removes spaces only.
        Input_String = Replace(Input_String, ", 00:00", "")
        Input_String = Input_String.Trim({" "c})
        Return Input_String
    End Function

    ' Insert thousands separators into number string
    Public Function Fix_Number_String(ByVal Input_String As String) As String
        ' Commas are inserted from the right, and each one shifts the next offset by four (three
        ' digits plus the comma). "1234567" becomes "1234,567", then gets a comma at index 1 to
        ' give "1,234,567". A sign counts as a character, so "-123" becomes "-,123".
        If Input_String.Length > 3 Then Input_String = Input_String.Insert(Input_String.Length - 3, ",")
        If Input_String.Length > 7 Then Input_String = Input_String.Insert(Input_String.Length - 7, ",")
        If Input_String.Length > 11 Then Input_String = Input_String.Insert(Input_String.Length - 11, ",")
        If Input_String.Length > 15 Then Input_String = Input_String.Insert(Input_String.Length - 15, ",")
        If Input_String.Length > 19 Then Input_String = Input_String.Insert(Input_String.Length - 19, ",")
        Return Input_String
    End Function

End Class
End Namespace
