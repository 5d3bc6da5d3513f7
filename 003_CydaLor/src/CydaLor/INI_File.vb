' Reads and writes Windows INI files (GameEx.ini, language files, catver.ini, nplayers.ini).
' Shared by Game Info (CydaLor) and MAME Commander (MameCommander, which compiles this file with
' MAMECOMMANDER set). Section and key names are case-blind, as they are on Windows.
#If MAMECOMMANDER Then
Namespace MameCommander
#Else
Namespace CydaLor
#End If
    Public Class INI_File

        Private ReadOnly Sections As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)

        ''' <summary>Reads the file's sections; a missing file, or Nothing, adds none. Without Merge what was loaded before is dropped.</summary>
        Public Sub Load(ByVal File_Path As String, Optional ByVal Merge As Boolean = False)
            If Not Merge Then Sections.Clear()
            If String.IsNullOrEmpty(File_Path) OrElse Not IO.File.Exists(File_Path) Then Exit Sub
            Dim Section As Dictionary(Of String, String) = Nothing
            For Each Line As String In IO.File.ReadAllLines(File_Path)
                Line = Line.Trim
                Dim Equals_At As Integer = Line.IndexOf("="c)
                If Line.StartsWith("[") AndAlso Line.EndsWith("]") Then
                    Section = Get_Or_Add(Line.Substring(1, Line.Length - 2).Trim)
                ElseIf Section IsNot Nothing AndAlso Equals_At > 0 AndAlso Not Line.StartsWith(";") Then
                    Section(Line.Substring(0, Equals_At).Trim) = Line.Substring(Equals_At + 1).Trim
                End If
            Next
        End Sub

        ''' <summary>The key's value, or "" when the section or key is missing.</summary>
        Public Function GetKeyValue(ByVal Section As String, ByVal Key As String) As String
            Dim Keys As Dictionary(Of String, String) = GetSection(Section)
            Dim Value As String = Nothing
            If Keys IsNot Nothing AndAlso Keys.TryGetValue(Key, Value) Then Return Value
            Return ""
        End Function

        Public Sub SetKeyValue(ByVal Section As String, ByVal Key As String, ByVal Value As String)
            Get_Or_Add(Section)(Key) = Value
        End Sub

        ''' <summary>The section's keys and values, or Nothing when it is missing.</summary>
        Public Function GetSection(ByVal Section As String) As Dictionary(Of String, String)
            Dim Keys As Dictionary(Of String, String) = Nothing
            Sections.TryGetValue(Section, Keys)
            Return Keys
        End Function

        Public ReadOnly Property SectionList() As ICollection(Of String)
            Get
                Return Sections.Keys
            End Get
        End Property

        Public Sub RemoveAllSections()
            Sections.Clear()
        End Sub

        ''' <summary>Writes every loaded section, with its keys, to the file.</summary>
        Public Sub Save(ByVal File_Path As String)
            Dim Text As New Text.StringBuilder
            For Each Section As KeyValuePair(Of String, Dictionary(Of String, String)) In Sections
                Text.AppendLine("[" & Section.Key & "]")
                For Each Key As KeyValuePair(Of String, String) In Section.Value
                    Text.AppendLine(Key.Key & "=" & Key.Value)
                Next
                Text.AppendLine()
            Next
            IO.File.WriteAllText(File_Path, Text.ToString)
        End Sub

        Private Function Get_Or_Add(ByVal Section As String) As Dictionary(Of String, String)
            If Not Sections.ContainsKey(Section) Then Sections(Section) = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Return Sections(Section)
        End Function

    End Class
End Namespace
