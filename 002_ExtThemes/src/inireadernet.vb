''' <summary>
''' V2.0: Allow for INI keys to have values with equal '=' signs.
''' </summary>
Public Class inireadernet

    Public Structure StructINI

        Public Section As String
        Public Key As String
        Public Value As String
    End Structure

    ''' <summary>
    ''' INI holds the file lines; INI2 holds, at the same index, the lowercased key with spaces and
    ''' tabs removed plus "=" (" My Key = 5" gives "mykey="), or the lowercased, tab-free, trimmed
    ''' line when no "=" follows the first character. Both arrays must stay the same length.
    ''' </summary>
    Public INI(-1), INI2(-1) As String 'INI2 caches the Key part of each INI line so that section searching is faster
    ''' <summary>
    ''' Parallel lists: Sections holds lowercased headers, SectionsSeek the index of the line just
    ''' after each header (a header at index 0 gives 1). The last entry is the "ZZZZZZZZZ" sentinel,
    ''' whose seek is the last line index.
    ''' </summary>
    Public Sections As System.Collections.ArrayList, SectionsSeek As System.Collections.ArrayList
    Public Modified As Boolean = False
    Private m_Filename As String, m_Section As String

    Const MAX_ENTRY As Integer = 22768
    Const MAX_ENTRY_LONG As Integer = 67768

    Public Sub New(ByVal file As String)
        Filename = file
        ' Both lists must exist before Reload, which clears them.
        Sections = New System.Collections.ArrayList()               'Cache of INI Sections names
        SectionsSeek = New System.Collections.ArrayList()           'Where the Sections are found in the array
        Reload()
    End Sub

    Public Property Filename() As String   ' Gets the name of the INI file this reader is reading from the name of the file itself.
        Get
            Return m_Filename
        End Get
        Set(ByVal Value As String)
            m_Filename = Value
        End Set
    End Property

    Public Overloads Function ReadInteger(ByVal section As String, ByVal key As String, ByVal defVal As Integer) As Integer
        Dim value As String = ReadString(section, key, defVal.ToString())
        ' IsNumeric accepts text such as "1.5" that Integer.Parse rejects, so the Try still falls
        ' back to defVal, as it does for values beyond the Integer range.
        If Not IsNumeric(value) Then Return defVal
        Try
            Return Integer.Parse(value)
        Catch
            Return defVal
        End Try
    End Function

    Public Overloads Function ReadInteger(ByVal section As String, ByVal key As String) As Integer
        Return ReadInteger(section, key, 0)
    End Function

    Public Overloads Function ReadStringGeneral(ByVal key As String, ByVal defVal As String) As String
        Return ReadString("General", key, defVal)
    End Function

    Public Overloads Function ReadStringInternal(ByVal key As String, ByVal defVal As String) As String
        Return ReadString("Internal", key, defVal)
    End Function

    Public Overloads Function ReadString(ByVal section As String, ByVal key As String, ByVal defVal As String) As String

        ' A missing file leaves INI empty with no sentinel, so lookups return defVal.
        If UBound(INI) < 0 Then Return defVal
        Dim seekpos As Integer = -1, ii As Integer
        section = section.Trim().ToLower()
        For ii = 0 To Sections.Count - 1
            If "[" & section & "]" = Sections(ii).ToString() Then
                seekpos = CType(SectionsSeek(ii), Int32)
                Exit For
            End If
        Next
        If (seekpos = -1) Then Return defVal

        key = key.Trim().ToLower()
        Dim i As Integer
        ' Sections(ii + 1) always exists because the sentinel has no brackets and so is never
        ' matched. A next header's seek is one past its line, so the section ends two lines
        ' before it; the sentinel's seek is the last line itself.
        For i = seekpos To CType(SectionsSeek(ii + 1), Int32) - If(ii + 1 < SectionsSeek.Count - 1, 2, 0)
            ' Only the first "=" splits key from value, so "url=a=b" returns "a=b".
            If (INI2(i) = key & "=") Then Return RemoveDoubleQuotes(Mid(INI(i), InStr(INI(i), "=") + 1).Trim())
        Next
        Return defVal
    End Function

    Function RemoveDoubleQuotes(ByVal s As String) As String
        ' Values shorter than five characters are returned as is; otherwise doubled quotes at both
        ' ends lose one quote each.
        If Len(s) < 5 Then Return s
        If Left(s, 2) = Chr(34) & Chr(34) AndAlso Right(s, 2) = Chr(34) & Chr(34) Then Return Mid(s, 2, Len(s) - 2)
        Return s
    End Function

    Public Overloads Function WriteString(ByVal section As String, ByVal key As String, _
                                ByVal defVal As String) As Boolean

        If UBound(INI) < 0 Then Return False
        Dim seekpos As Integer = -1, ii As Integer
        section = section.ToLower().Trim
        For ii = 0 To Sections.Count - 1
            If "[" & section & "]" = Sections(ii).ToString() Then
                seekpos = CType(SectionsSeek(ii), Int32)
                Exit For
            End If
        Next
        ' Also reached when nothing is loaded; Write then appends a new section.
        If (seekpos = -1) Then Return False ' Section does not exist
        Dim i As Integer
        For i = seekpos To CType(SectionsSeek(ii + 1), Int32) - If(ii + 1 < SectionsSeek.Count - 1, 2, 0)
            ' The key is matched as given, without lowercasing; Write lowercases it first. A
            ' matched line is rewritten as key=value, losing its spacing and case.
            If InStr(INI2(i), key & "=") = 1 Then
                INI(i) = key & "=" & defVal
                Modified = True
                Return True
            End If
        Next

        ' Insert Key/Value inside the section
        Dim s(UBound(INI) + 1) As String, found, found1 As Boolean
        ii = 0
        found = False
        found1 = False
        For i = 0 To UBound(INI)
            If i = seekpos Then found = True
            ' Inserts before the next header, or before the final line when the section is last.
            ' When the header itself is the final line, the key goes after the loop.
            If Not found1 And found And (i = UBound(INI) Or (Left(INI2(i), 1) = "[" And Right(INI2(i), 1) = "]")) Then
                found1 = True
                s(ii) = key & "=" & defVal
                ii += 1
                s(ii) = INI(i)
            Else
                s(ii) = INI(i)
            End If
            ii += 1
        Next
        If Not found1 Then s(ii) = key & "=" & defVal
        ReDim INI(UBound(s))
        ReDim INI2(UBound(s))
        For i = 0 To UBound(s)
            INI(i) = s(i)
        Next
        For i = 0 To UBound(INI)
            If InStr(INI(i), "=") > 1 Then
                INI2(i) = Split(Replace(Replace(INI(i).ToString.ToLower, vbTab, ""), " ", ""), "=")(0) & "="
            Else
                INI2(i) = LCase(Trim(Replace(INI(i), vbTab, "")))
            End If
        Next

        ' Increment by 1 the seekpos of Sections that are located after the current Key
        For ii = 0 To SectionsSeek.Count - 1
            ' The sentinel moves too, so its seek stays equal to the last line index.
            If CType(SectionsSeek(ii), Int32) > seekpos Or ii = SectionsSeek.Count - 1 Then SectionsSeek(ii) = CType(SectionsSeek(ii), Int32) + 1
        Next

        Modified = True
        Return True ' Here we know the Section exists and that the Key does not exist so we can write it.
    End Function

    Function ReadStringLongManuall(ByVal section As String, ByVal key As String, _
                                ByVal defVal As String) As String
        Dim content As String
        Try
            If Not System.IO.File.Exists(Filename) Then
                Return defVal
            End If
        Catch ex As Exception
            Return defVal
        End Try
        ' Reads the file on disk each call, so unflushed changes are not seen; the value keeps its
        ' quotes.
        Dim sr As System.IO.StreamReader = System.IO.File.OpenText(Filename)
        content = sr.ReadToEnd()
        sr.Close()

        Dim ss() As String = Split(content, vbCrLf)
        Dim l As Integer, kk, kkg, jj As Integer, k, k2 As String, v As String

        For l = 0 To UBound(ss)
            If LCase(Replace(Replace(ss(l), " ", ""), vbTab, "")) = "[" & LCase(section) & "]" Then Exit For
        Next
        ' If the header is not found, l ends at UBound + 1 and the loops below run zero times,
        ' giving defVal.
        If l <> UBound(ss) Then
            For kk = l + 1 To UBound(ss)
                If Mid(LCase(Replace(Replace(ss(kk), " ", ""), vbTab, "")), 1, 1) = "[" Then Exit For
            Next
            If kk = UBound(ss) Then kkg = UBound(ss) Else kkg = kk - 1
            For jj = l + 1 To kkg
                k = LCase(Replace(Replace(key, " ", ""), vbTab, ""))
                k2 = ss(jj).Trim()
                ' kk is reused as the "=" position; kkg was already fixed.
                kk = InStr(k2, "=")
                If kk > 1 Then
                    v = Mid(k2, 1, kk - 1).Trim()
                    If LCase(v) = k Then
                        Return Mid(k2, kk + 1).Trim()
                    End If
                End If
            Next
        End If

        Return defVal
    End Function

    Public Overloads Function ReadString(ByVal section As String, ByVal key As String) As String
        Return ReadString(section, key, "")
    End Function

    Public Overloads Function ReadLong(ByVal section As String, ByVal key As String, ByVal defVal As Long) As Long
        Try
            Dim value As String = ReadString(section, key, defVal.ToString())
            Return Long.Parse(value)
        Catch
            Return defVal
        End Try
    End Function

    Public Overloads Function ReadBoolean(ByVal section As String, ByVal key As String, ByVal defVal As Boolean) As Boolean
        Try
            Dim value As String = ReadString(section, key, defVal.ToString())
            ' Boolean.Parse accepts only "True" or "False" in any case; "1" or "yes" give defVal.
            Return Boolean.Parse(value)
        Catch
            Return defVal
        End Try
    End Function

    Public Overloads Function ReadBoolean(ByVal section As String, ByVal key As String) As Boolean
        Return ReadBoolean(section, key, False)
    End Function

    Public Overloads Function Write(ByVal section As String, ByVal key As String, ByVal value As Integer) As Boolean
        Return Write(section, key, value.ToString())
    End Function

    Public Overloads Function Write(ByVal section As String, ByVal key As String, ByVal value As String) As Boolean
        Dim i, j As Integer
        key = key.Trim().ToLower()
        ' The header keeps the caller's case; lookups compare lowercased.
        section = section.Trim()

        ' If the Section exists, write the Key inside it
        If WriteString(section, key, value) Then
            Return True
        End If
        Modified = True

        ' The script below comes here if the Section does not exist so it always adds the section and the key
        Dim arrsize As Integer = UBound(INI) + 4
        ' s gets four slots beyond the old lines: with 3 old lines, index 3 stays unset as a
        ' separator, 4 gets the header, 5 the key and 6 stays unset. Flush writes unset slots as
        ' empty lines.
        Dim s(arrsize) As String
        For j = 0 To UBound(INI)
            s(j) = INI(j)
        Next
        s(j + 1) = "[" & section & "]"
        s(j + 2) = key & "=" & value
        ReDim INI(UBound(s))
        ReDim INI2(UBound(s))
        For i = 0 To UBound(s)
            INI(i) = s(i)
        Next
        For i = 0 To UBound(INI)
            If InStr(INI(i), "=") > 1 Then
                INI2(i) = Split(Replace(Replace(INI(i).ToString.ToLower, vbTab, ""), " ", ""), "=")(0) & "="
            Else
                INI2(i) = LCase(Trim(Replace(INI(i), vbTab, "")))
            End If
        Next

        Dim c As Integer = 0
        ' All indices may have shifted, so the section cache is rebuilt in full, sentinel last.
        Sections.Clear()
        SectionsSeek.Clear()
        For Each l As String In INI
            c += 1
            If Left(Trim(l), 1) = "[" And Right(Trim(l), 1) = "]" Then
                Sections.Add(l.Trim().ToLower())
                SectionsSeek.Add(c)
            End If
        Next
        Sections.Add("ZZZZZZZZZ")
        SectionsSeek.Add(c - 1)

        Return True
    End Function

    Function Flush() As Boolean ' IMPORTANT: MUST be used each time a Write is done.

        ' Modified is cleared before writing. Returns True when nothing was written and False
        ' after a write.
        If Not Modified Then Return True
        Modified = False

        If UBound(INI) < 0 Then Return True

        Dim original As Boolean
        ' File.Create replaces any existing file; lines are written as UTF-16 with a byte order
        ' mark.
        Dim tw As System.IO.TextWriter, t As System.IO.Stream = System.IO.File.Create(Filename)
        tw = New System.IO.StreamWriter(t, System.Text.Encoding.Unicode)
        tw.NewLine = vbCrLf

        ' Create the file
        Dim i As Integer
        For i = 0 To UBound(INI)
            tw.WriteLine(INI(i))
        Next

        tw.Flush()
        tw.Close()

        Return original
    End Function

    Function Reload() As Boolean
        Dim original As Boolean

        INI = New String() {}
        INI2 = New String() {}
        Sections.Clear()
        SectionsSeek.Clear()

        If System.IO.File.Exists(Filename) Then     ' Ojo si no exixste.....
            Dim sR As System.IO.StreamReader = System.IO.File.OpenText(Filename)
            ' Read the file contents
            INI = Split(Replace(Replace(sR.ReadToEnd(), vbCrLf & vbCrLf, vbCrLf), vbCrLf & vbCrLf, vbCrLf), vbCrLf)
            ReDim INI2(UBound(INI))
            Dim i As Integer
            For i = 0 To UBound(INI)
                If InStr(INI(i), "=") > 1 Then
                    INI2(i) = Split(Replace(Replace(INI(i).ToString.ToLower, vbTab, ""), " ", ""), "=")(0) & "="
                Else
                    INI2(i) = LCase(Trim(Replace(INI(i), vbTab, "")))
                End If
            Next

            ' Set vector with Section names and the line in which has been found
            Dim c As Integer = 0
            For Each l As String In INI
                c += 1
                If Left(Trim(l), 1) = "[" And Right(Trim(l), 1) = "]" Then
                    Sections.Add(l.Trim().ToLower())
                    SectionsSeek.Add(c)
                End If
            Next
            ' Needed to know limit of last section and for different purposes
            sR.Close()
            Sections.Add("ZZZZZZZZZ")
            SectionsSeek.Add(c - 1)
        End If

        ' Zero Return by definition in all cases
        Return original
    End Function

    Public Overloads Function Write(ByVal section As String, ByVal key As String, ByVal value As Long) As Boolean
        Return Write(section, key, value.ToString())
    End Function

    Public Overloads Function Write(ByVal section As String, ByVal key As String, ByVal value() As Byte) As Boolean
        ' A Nothing array writes "key=" with an empty value.
        If value Is Nothing Then Return Write(section, key, DirectCast(Nothing, String))
        Return Write(section, key, value, 0, value.Length)
    End Function

    Public Overloads Function Write(ByVal section As String, ByVal key As String, _
                                    ByVal value() As Byte, ByVal offset As Integer, ByVal length As Integer) As Boolean
        If value Is Nothing Then Return Write(section, key, DirectCast(Nothing, String))
        ' Stored as Base64 text of length bytes starting at offset.
        Return Write(section, key, Convert.ToBase64String(value, offset, length))
    End Function

    Public Overloads Function Write(ByVal section As String, ByVal key As String, ByVal value As Boolean) As Boolean
        Return Write(section, key, value.ToString())
    End Function

End Class
