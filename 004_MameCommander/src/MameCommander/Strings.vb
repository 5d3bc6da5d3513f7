' Groups text-cleanup and formatting helpers for display strings, such as stripping punctuation,
' bracketed notes and HTML, cropping, capitalising and formatting times and digit groups. Each
' method is an independent instance function that takes its input and returns a new string or
' size, and the class keeps no fields, so calls need no particular order. The two crop helpers
' report a bad crop count in a message box and fall back to the trimmed input.
Imports System.Text.RegularExpressions
Namespace MameCommander
Public Class Strings
    ''' <summary>
    ''' Moves the first character to the end, so "ABC" becomes "BCA"; calling it Length times on its
    ''' own output gives back the original text.
    ''' </summary>
    Public Function Scroll_Text(ByVal Input_String As String) As String
        Return Right(Input_String, Input_String.Length - 1) & Left(Input_String, 1)
    End Function
    Public Function Strip_GameEx_Media_String(ByVal Input_String As String) As String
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
        Input_String = Replace(Input_String, Chr(34), "")
        Input_String = Replace(Input_String, "%", "")
        Input_String = Replace(Input_String, "*", "")
        Input_String = Replace(Input_String, "^", "")
        Input_String = Replace(Input_String, ">", "")
        Input_String = Replace(Input_String, "<", "")
        Input_String = Replace(Input_String, "+", "")
        Input_String = Replace(Input_String, "=", "")
        Input_String = Replace(Input_String, "|", "")
        Input_String = Replace(Input_String, "'", "")
        ' A single left-to-right pass, so "..." becomes ".." rather than ".".
        Input_String = Replace(Input_String, "..", ".")
        Input_String = Replace(Input_String, ":", "")
        Return Input_String
    End Function
    Public Function Remove_Bracketed_Text(ByVal Input_String As String) As String
        ' The pattern stops at the first closing mark, so nested groups are only partly removed:
        ' "(a (b) c)" leaves " c)". Parentheses go first, then square, curly and angle brackets.
        Dim pattern As String = "\(([^)]*)\)"
        Input_String = Regex.Replace(Input_String, pattern, "")
        pattern = "\[([^\]]*)\]"
        Input_String = Regex.Replace(Input_String, pattern, "")
        pattern = "\{([^}]*)\}"
        Input_String = Regex.Replace(Input_String, pattern, "")
        pattern = "\<([^>]*)\>"
        Input_String = Regex.Replace(Input_String, pattern, "")
        ' Every run of spaces left by the removed groups becomes one space.
        Input_String = Regex.Replace(Input_String, " {2,}", " ")
        Input_String = Input_String.Trim()
        Return Input_String
    End Function
    Public Function Strip_HTML_Tags(ByVal Input_String As String) As String
        ' Tags are stripped before entities are decoded. "&amp;" is decoded after the other
        ' entities, so "&amp;quot;" ends as "&quot;" rather than a quote mark.
        Input_String = Regex.Replace(Input_String, "<.*?>", "")
        Input_String = Replace(Input_String, "&quot;", Chr(34))
        Input_String = Replace(Input_String, "&oacute;", "o")
        Input_String = Replace(Input_String, "&rsquo;", "'")
        Input_String = Replace(Input_String, "&ndash;", "-")
        Input_String = Replace(Input_String, "&amp;", "&")
        Input_String = Replace(Input_String, "&nbsp;", ", ")
        Input_String = Replace(Input_String, "&#039;", "'")
        ' One pass only: a run of three spaces becomes two, not one.
        Input_String = Replace(Input_String, "  ", " ")
        Input_String = Input_String.Trim()
        Return Input_String
    End Function
    Public Function Replace_Line_Breaks(ByVal Input_String As String, ByVal Line_Feed_Chr As String) As String
        ' Every occurrence of the given marker becomes a carriage-return/line-feed pair.
        Input_String = Input_String.Replace(Line_Feed_Chr, vbNewLine)
        Return Input_String
    End Function
    Public Function Capitalize_String(ByVal Input_String As String) As String
        ' ProperCase capitalises the first letter of each word and lowercases the rest, so "sTREET
        ' fIGHTER" becomes "Street Fighter".
        Input_String = StrConv(Input_String, VbStrConv.ProperCase)
        Return Input_String
    End Function
    Public Function Remove_Values(ByVal Search_String As String, ByVal Find_Value As String, ByVal Replace_Value As String) As String
        ' VB's "=" treats an empty string as equal to Nothing, so an empty find list also returns
        ' the input unchanged, and an empty replacement also becomes a single space.
        If Find_Value = Nothing Then
            Return Search_String
        End If
        If Replace_Value = Nothing Then
            Replace_Value = " "
        End If
        Dim new_array() As String
        Dim old_array() As String
        Dim delim As Char = ";"c
        old_array = Find_Value.Split(delim)
        new_array = Replace_Value.Split(delim)
        ' With equal counts, finds and replacements pair by position ("a;b" with "x;y" maps a→x,
        ' b→y); otherwise every find uses the first replacement. Finds apply in list order, so
        ' later ones see earlier results, and empty entries from ";;" are skipped.
        If new_array.Length = old_array.Length Then
            Dim y As Int32 = 0
            For Each strng As String In old_array
                If strng.Length > 0 AndAlso Search_String.Contains(strng) Then
                    Search_String = Search_String.Replace(strng, new_array(y))
                    Search_String = Search_String.Replace("  ", " ")
                End If
                y += 1
            Next
        Else
            For Each strng As String In old_array
                If strng.Length > 0 AndAlso Search_String.Contains(strng) Then
                    Search_String = Search_String.Replace(strng, new_array(0))
                    Search_String = Search_String.Replace("  ", " ")
                End If
            Next
        End If
        Return Search_String
    End Function
    Public Function Left_Crop_String(ByVal Input_String As String, ByVal Crop_Count As String) As String
        ' Trimming happens first, so the count applies to trimmed text: "  Galaga " cropped by 2
        ' gives "laga".
        Input_String = Input_String.Trim
        Dim Crop_Integer As Int32
        Try
            Crop_Integer = CInt(Crop_Count)
        Catch ex As Exception
            MessageBox.Show("Cannot convert Left Crop number to integer! The value will be ignored!", "Conversion Error!", MessageBoxButtons.OK)
            Return Input_String
        End Try
        ' A count equal to or larger than the length returns the whole string rather than an empty
        ' one.
        If Crop_Integer >= Input_String.Length Then
            Return Input_String
        Else
            Input_String = Input_String.Remove(0, Crop_Integer)
            Return Input_String
        End If
    End Function
    Public Function Right_Crop_String(ByVal Input_String As String, ByVal Crop_Count As String) As String
        Input_String = Input_String.Trim
        Dim Crop_Integer As Int32
        Try
            Crop_Integer = CInt(Crop_Count)
        Catch ex As Exception
            MessageBox.Show("Cannot convert Left Crop number to integer! The value will be ignored!", "Conversion Error!", MessageBoxButtons.OK)
            Return Input_String
        End Try
        ' As with the left crop, a count covering the whole string leaves it intact; otherwise
        ' "Galaga" cropped by 2 gives "Gala".
        If Crop_Integer >= Input_String.Length Then
            Return Input_String
        Else
            Input_String = Input_String.Remove(Input_String.Length - Crop_Integer)
            Return Input_String
        End If
    End Function
    Public Function Only_AlphaNumeric(ByVal Input_String As String) As String
        ' Drops every character outside ASCII letters and digits, then lowercases: "Pac-Man (US)"
        ' becomes "pacmanus".
        Input_String = System.Text.RegularExpressions.Regex.Replace(Input_String, "([^a-zA-Z0-9]|^\s)", String.Empty).ToLower
        Return Input_String
    End Function
    Public Function MeasureText(ByVal MyText As String, ByVal MyFont As Font) As SizeF
        ' A 1x1 bitmap only supplies a Graphics surface to measure on; both are disposed before
        ' the size is returned.
        Dim bmp As New Bitmap(1, 1)
        Dim gr As Graphics = Graphics.FromImage(bmp)
        Dim sz As SizeF = New SizeF
        sz = gr.MeasureString(MyText, MyFont)
        gr.Dispose()
        bmp.Dispose()
        Return sz
    End Function
    Public Function Convert_To_Time(ByVal Input_Time As String, Optional ByVal Seconds As Boolean = False) As String
        Dim Formatted_Time As String = Nothing
        Try
            ' The input is seconds when the flag is set, otherwise milliseconds; 90061 seconds
            ' prints as "1.01:01:01" and 61000 milliseconds as "00:01:01".
            If Seconds = True Then
                Dim temp_int As Int32 = CInt(Input_Time)
                Return TimeSpan.FromSeconds(temp_int).ToString
            Else
                Dim temp_int As Int32 = CInt(Input_Time)
                Return TimeSpan.FromMilliseconds(temp_int).ToString
            End If
        Catch ex As Exception
        End Try
        ' Any failure, such as non-numeric text, ends here and returns Nothing.
        Return Nothing
    End Function
    Public Function Fix_Date_String(ByVal Input_String As String) As String
        ' Removes a midnight time suffix, then trims only space characters, not tabs or line
        ' breaks.
        Input_String = Replace(Input_String, ", 00:00", "")
        Input_String = Input_String.Trim(Chr(32))
        Return Input_String
    End Function
    Public Function Fix_Number_String(ByVal Input_String As String) As String
        ' Meant for a plain digit string. Each insert adds one character, so the later thresholds
        ' (7, 11, 15, 19) count earlier commas: "1234567" becomes "1234,567" (length 8), then
        ' "1,234,567".
        If Input_String.Length > 3 Then
            Input_String = Input_String.Insert(Input_String.Length - 3, ",")
        End If
        If Input_String.Length > 7 Then 'Millions
            Input_String = Input_String.Insert(Input_String.Length - 7, ",")
        End If
        If Input_String.Length > 11 Then 'Billions
            Input_String = Input_String.Insert(Input_String.Length - 11, ",")
        End If
        If Input_String.Length > 15 Then 'Trillions
            Input_String = Input_String.Insert(Input_String.Length - 15, ",")
        End If
        If Input_String.Length > 19 Then ' quadrillions
            Input_String = Input_String.Insert(Input_String.Length - 19, ",")
        End If
        Return Input_String
    End Function
End Class
End Namespace
