' Maps a folder and a base file name to the full path of an existing file by trying a fixed list
' of extensions for each media kind. For each extension the name is tried as given, then as
' returned by Strings.Remove_Bracketed_Text, and the first path that exists is returned. Nothing
' means no candidate was found. Each method creates its own Strings instance and keeps no state
' between calls, so the methods can be called in any order.
Namespace CydaLor
Public Class Searcher

    ' Methods
    Public Function Image_Search(ByVal Image_Path As String, ByVal Image_Name As String) As String

        Dim str As String = Nothing
        Dim _strings As New Strings
        ' The order of the checks sets the priority: with Image_Name "Logo" and both Logo.jpg and
        ' Logo.png present, the .png path is returned because .png is checked first.
        str = IO.Path.Combine(Image_Path, Image_Name & ".png")

        ' File.Exists returns False instead of throwing for missing, malformed or inaccessible
        ' paths, so each miss simply falls through to the next candidate.
        If IO.File.Exists(str) Then
            Return str
        End If

        ' The Remove_Bracketed_Text form of a name is still tried before the next extension with
        ' the exact name.
        str = IO.Path.Combine(Image_Path, _strings.Remove_Bracketed_Text(Image_Name) & ".png")
        If IO.File.Exists(str) Then
            Return str
        End If

        str = IO.Path.Combine(Image_Path, Image_Name & ".jpg")
        If IO.File.Exists(str) Then
            Return str
        End If

        str = IO.Path.Combine(Image_Path, _strings.Remove_Bracketed_Text(Image_Name) & ".jpg")
        If IO.File.Exists(str) Then
            Return str
        End If

        str = IO.Path.Combine(Image_Path, Image_Name & ".jpeg")
        If IO.File.Exists(str) Then
            Return str
        End If

        str = IO.Path.Combine(Image_Path, _strings.Remove_Bracketed_Text(Image_Name) & ".jpeg")
        If IO.File.Exists(str) Then
            Return str
        End If

        str = IO.Path.Combine(Image_Path, Image_Name & ".bmp")
        If IO.File.Exists(str) Then
            Return str
        End If

        str = IO.Path.Combine(Image_Path, _strings.Remove_Bracketed_Text(Image_Name) & ".bmp")
        If IO.File.Exists(str) Then
            Return str
        End If

        str = IO.Path.Combine(Image_Path, Image_Name & ".gif")
        If IO.File.Exists(str) Then
            Return str
        End If

        str = IO.Path.Combine(Image_Path, _strings.Remove_Bracketed_Text(Image_Name) & ".gif")
        If IO.File.Exists(str) Then
            Return str
        End If

        ' .tif is tried before .tiff, so if both exist the .tif path is returned.
        str = IO.Path.Combine(Image_Path, Image_Name & ".tif")
        If IO.File.Exists(str) Then
            Return str
        End If

        str = IO.Path.Combine(Image_Path, _strings.Remove_Bracketed_Text(Image_Name) & ".tif")
        If IO.File.Exists(str) Then
            Return str
        End If

        str = IO.Path.Combine(Image_Path, Image_Name & ".tiff")
        If IO.File.Exists(str) Then
            Return str
        End If

        str = IO.Path.Combine(Image_Path, _strings.Remove_Bracketed_Text(Image_Name) & ".tiff")
        If IO.File.Exists(str) Then
            Return str
        End If

        ' Nothing signals no match, and callers must check for it before using the result as a
        ' path.
        Return Nothing

    End Function
    Public Function Icon_Search(ByVal Icon_Path As String, ByVal Icon_Name As String) As String
        Dim str As String = Nothing

        ' Only the exact name with .ico is tried here, with no Remove_Bracketed_Text fallback as
        ' in the other searches.
        str = IO.Path.Combine(Icon_Path, Icon_Name & ".ico")
        If IO.File.Exists(str) Then
            Return str
        End If

        Return Nothing
    End Function
    Public Function PDF_Search(ByVal PDF_Path As String, ByVal PDF_Name As String) As String

        Dim str As String = Nothing
        Dim _strings As New Strings

        str = IO.Path.Combine(PDF_Path, PDF_Name & ".pdf")
        If IO.File.Exists(str) Then
            Return str
        End If

        str = IO.Path.Combine(PDF_Path, _strings.Remove_Bracketed_Text(PDF_Name) & ".pdf")
        If IO.File.Exists(str) Then
            Return str
        End If

        Return Nothing

    End Function
    Public Function Video_Search(ByVal Video_Path As String, ByVal Video_Name As String) As String

        Dim str As String = Nothing
        Dim _strings As New Strings

        ' The order is .mp4, .m4a, then .avi, each tried with the exact name and then its
        ' Remove_Bracketed_Text form, the same pattern as Image_Search.
        str = IO.Path.Combine(Video_Path, Video_Name & ".mp4")
        If IO.File.Exists(str) Then
            Return str
        End If

        str = IO.Path.Combine(Video_Path, _strings.Remove_Bracketed_Text(Video_Name) & ".mp4")
        If IO.File.Exists(str) Then
            Return str
        End If

        str = IO.Path.Combine(Video_Path, Video_Name & ".m4a")
        If IO.File.Exists(str) Then
            Return str
        End If

        str = IO.Path.Combine(Video_Path, _strings.Remove_Bracketed_Text(Video_Name) & ".m4a")
        If IO.File.Exists(str) Then
            Return str
        End If

        str = IO.Path.Combine(Video_Path, Video_Name & ".avi")
        If IO.File.Exists(str) Then
            Return str
        End If

        str = IO.Path.Combine(Video_Path, _strings.Remove_Bracketed_Text(Video_Name) & ".avi")
        If IO.File.Exists(str) Then
            Return str
        End If

        Return Nothing

    End Function

End Class
End Namespace
