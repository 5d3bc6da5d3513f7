' Finds a media file for a given name inside one folder by building candidate paths and returning
' the first one that IO.File.Exists reports, or Nothing when none does. Image_Search, PDF_Search
' and Video_Search try each extension in a fixed order, first with the name as passed and then
' with the name run through Strings.Remove_Bracketed_Text. Icon_Search tries only the exact name
' with .ico. Nothing is kept between calls, and each search that needs one creates its own Strings
' object.
Namespace MameCommander
Public Class Searcher
    ''' <summary>
    ''' Tries 14 paths, two per extension, in the order png, jpg, jpeg, bmp, gif, tif, tiff.
    ''' Extension order outranks the exact name: if only the exact-name .jpg and the
    ''' bracket-stripped .png exist, the .png is returned.
    ''' </summary>
    Function Image_Search(ByVal Image_Path As String, ByVal Image_Name As String) As String
        Dim Image As String = Nothing
        ' A new Strings object is made on each call, and only its Remove_Bracketed_Text is used
        ' here.
        Dim Strs As New Strings
        ' IO.Path.Combine throws ArgumentNullException when Image_Path is Nothing, so a folder
        ' must be given; the extension is appended to the name before combining.
        Image = IO.Path.Combine(Image_Path, Image_Name & ".png")
        ' File.Exists returns False rather than throwing for a missing file, for a directory with
        ' this name, or for a path it cannot check, so each of those cases moves on to the next
        ' candidate.
        If IO.File.Exists(Image) = True Then
            Return Image
        Else
            ' The bracket-stripped name is recomputed for each extension; when stripping leaves
            ' the name unchanged, this probe checks the same path as the one before it.
            Image = IO.Path.Combine(Image_Path, Strs.Remove_Bracketed_Text(Image_Name) & ".png")
            If IO.File.Exists(Image) = True Then
                Return Image
            Else
                Image = IO.Path.Combine(Image_Path, Image_Name & ".jpg")
                If IO.File.Exists(Image) = True Then
                    Return Image
                Else
                    Image = IO.Path.Combine(Image_Path, Strs.Remove_Bracketed_Text(Image_Name) & ".jpg")
                    If IO.File.Exists(Image) = True Then
                        Return Image
                    Else
                        Image = IO.Path.Combine(Image_Path, Image_Name & ".jpeg")
                        If IO.File.Exists(Image) = True Then
                            Return Image
                        Else
                            Image = IO.Path.Combine(Image_Path, Strs.Remove_Bracketed_Text(Image_Name) & ".jpeg")
                            If IO.File.Exists(Image) = True Then
                                Return Image
                            Else
                                Image = IO.Path.Combine(Image_Path, Image_Name & ".bmp")
                                If IO.File.Exists(Image) = True Then
                                    Return Image
                                Else
                                    Image = IO.Path.Combine(Image_Path, Strs.Remove_Bracketed_Text(Image_Name) & ".bmp")
                                    If IO.File.Exists(Image) = True Then
                                        Return Image
                                    Else
                                        Image = IO.Path.Combine(Image_Path, Image_Name & ".gif")
                                        If IO.File.Exists(Image) = True Then
                                            Return Image
                                        Else
                                            Image = IO.Path.Combine(Image_Path, Strs.Remove_Bracketed_Text(Image_Name) & ".gif")
                                            If IO.File.Exists(Image) = True Then
                                                Return Image
                                            Else
                                                Image = IO.Path.Combine(Image_Path, Image_Name & ".tif")
                                                If IO.File.Exists(Image) = True Then
                                                    Return Image
                                                Else
                                                    Image = IO.Path.Combine(Image_Path, Strs.Remove_Bracketed_Text(Image_Name) & ".tif")
                                                    If IO.File.Exists(Image) = True Then
                                                        Return Image
                                                    Else
                                                        Image = IO.Path.Combine(Image_Path, Image_Name & ".tiff")
                                                        If IO.File.Exists(Image) = True Then
                                                            Return Image
                                                        Else
                                                            Image = IO.Path.Combine(Image_Path, Strs.Remove_Bracketed_Text(Image_Name) & ".tiff")
                                                            If IO.File.Exists(Image) = True Then
                                                                Return Image
                                                            Else
                                                                ' All 14 candidates were missing, so callers must
                                                                ' handle a Nothing result.
                                                                Return Nothing
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Checks a single path, the exact name plus .ico, with no bracket-stripped fallback.
    ''' </summary>
    Function Icon_Search(ByVal Icon_Path As String, ByVal Icon_Name As String) As String
        Dim Icon As String = Nothing
        Icon = IO.Path.Combine(Icon_Path, Icon_Name & ".ico")
        If IO.File.Exists(Icon) = True Then Return Icon Else Return Nothing
    End Function

    ''' <summary>
    ''' Makes two probes: the exact name with .pdf, then the bracket-stripped name with .pdf.
    ''' </summary>
    Function PDF_Search(ByVal PDF_Path As String, ByVal PDF_Name As String) As String
        Dim PDF As String = Nothing
        Dim Strs As New Strings
        PDF = IO.Path.Combine(PDF_Path, PDF_Name & ".pdf")
        If IO.File.Exists(PDF) = True Then
            Return PDF
        Else
            PDF = IO.Path.Combine(PDF_Path, Strs.Remove_Bracketed_Text(PDF_Name) & ".pdf")
            If IO.File.Exists(PDF) = True Then Return PDF Else Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Tries six paths in the order mp4, m4a, avi, each with the exact name before the
    ''' bracket-stripped name; the first that exists is returned.
    ''' </summary>
    Function Video_Search(ByVal Video_Path As String, ByVal Video_Name As String) As String
        Dim Video As String = Nothing
        Dim Strs As New Strings
        Video = IO.Path.Combine(Video_Path, Video_Name & ".mp4")
        If IO.File.Exists(Video) = True Then
            Return Video
        Else
            Video = IO.Path.Combine(Video_Path, Strs.Remove_Bracketed_Text(Video_Name) & ".mp4")
            If IO.File.Exists(Video) = True Then
                Return Video
            Else
                Video = IO.Path.Combine(Video_Path, Video_Name & ".m4a")
                If IO.File.Exists(Video) = True Then
                    Return Video
                Else
                    Video = IO.Path.Combine(Video_Path, Strs.Remove_Bracketed_Text(Video_Name) & ".m4a")
                    If IO.File.Exists(Video) = True Then
                        Return Video
                    Else
                        Video = IO.Path.Combine(Video_Path, Video_Name & ".avi")
                        If IO.File.Exists(Video) = True Then
                            Return Video
                        Else
                            Video = IO.Path.Combine(Video_Path, Strs.Remove_Bracketed_Text(Video_Name) & ".avi")
                            If IO.File.Exists(Video) = True Then
                                Return Video
                            Else
                                ' None of the six candidates exists.
                                Return Nothing
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Function

End Class
End Namespace
