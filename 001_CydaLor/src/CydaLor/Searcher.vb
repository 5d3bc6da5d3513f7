Namespace CydaLor
Public Class Searcher

    Public Function Image_Search(ByVal Image_Path As String, ByVal Image_Name As String) As String
        'Builds the full image path and checks if it exists.
        'If it doesn't exist, then it removes any bracketed text and text between tartan signs and checks if that file exists.
        'Returns nothing if neither exist. This routine also searches for .bmp, .gif, .png and tif files as well as jpg and jpeg.
        Dim My_Image_Path As String = Nothing

        'Scans for a filename with bracketed text.
        My_Image_Path = IO.Path.Combine(Image_Path, Image_Name & ".png")
        ' Extensions are tried in a fixed order: png, jpg, jpeg, bmp, gif, tif, tiff. For each one
        ' the exact name is tried before the stripped name. So if "Sonic (USA).png" is absent and
        ' "Sonic.png" exists, "Sonic.png" wins even when "Sonic (USA).jpg" exists.
        If IO.File.Exists(My_Image_Path) Then
            Return My_Image_Path
        Else
            'Removes any bracketed text and scans for filename without this text.
            My_Image_Path = IO.Path.Combine(Image_Path, Remove_Bracketed_Text(Image_Name) & ".png")
            If IO.File.Exists(My_Image_Path) Then
                Return My_Image_Path
            End If
        End If

        'Scans for a filename with bracketed text.
        My_Image_Path = IO.Path.Combine(Image_Path, Image_Name & ".jpg")
        If IO.File.Exists(My_Image_Path) Then
            Return My_Image_Path
        Else
            'Removes any bracketed text and scans for filename without this text.
            My_Image_Path = IO.Path.Combine(Image_Path, Remove_Bracketed_Text(Image_Name) & ".jpg")
            If IO.File.Exists(My_Image_Path) Then
                Return My_Image_Path
            End If
        End If

        'Scans for a filename with bracketed text.
        My_Image_Path = IO.Path.Combine(Image_Path, Image_Name & ".jpeg")
        If IO.File.Exists(My_Image_Path) Then
            Return My_Image_Path
        Else
            'Removes any bracketed text and scans for filename without this text.
            My_Image_Path = IO.Path.Combine(Image_Path, Remove_Bracketed_Text(Image_Name) & ".jpeg")
            If IO.File.Exists(My_Image_Path) Then
                Return My_Image_Path
            End If
        End If

        'Scans for a filename with bracketed text.
        My_Image_Path = IO.Path.Combine(Image_Path, Image_Name & ".bmp")
        If IO.File.Exists(My_Image_Path) Then
            Return My_Image_Path
        Else
            'Removes any bracketed text and scans for filename without this text.
            My_Image_Path = IO.Path.Combine(Image_Path, Remove_Bracketed_Text(Image_Name) & ".bmp")
            If IO.File.Exists(My_Image_Path) Then
                Return My_Image_Path
            End If
        End If

        'Scans for a filename with bracketed text.
        My_Image_Path = IO.Path.Combine(Image_Path, Image_Name & ".gif")
        If IO.File.Exists(My_Image_Path) Then
            Return My_Image_Path
        Else
            'Removes any bracketed text and scans for filename without this text.
            My_Image_Path = IO.Path.Combine(Image_Path, Remove_Bracketed_Text(Image_Name) & ".gif")
            If IO.File.Exists(My_Image_Path) Then
                Return My_Image_Path
            End If
        End If

        'Scans for a filename with bracketed text.
        My_Image_Path = IO.Path.Combine(Image_Path, Image_Name & ".tif")
        If IO.File.Exists(My_Image_Path) Then
            Return My_Image_Path
        Else
            'Removes any bracketed text and scans for filename without this text.
            My_Image_Path = IO.Path.Combine(Image_Path, Remove_Bracketed_Text(Image_Name) & ".tif")
            If IO.File.Exists(My_Image_Path) Then
                Return My_Image_Path
            End If
        End If

        'Scans for a filename with bracketed text.
        My_Image_Path = IO.Path.Combine(Image_Path, Image_Name & ".tiff")
        If IO.File.Exists(My_Image_Path) Then
            Return My_Image_Path
        Else
            'Removes any bracketed text and scans for filename without this text.
            My_Image_Path = IO.Path.Combine(Image_Path, Remove_Bracketed_Text(Image_Name) & ".tiff")
            If IO.File.Exists(My_Image_Path) Then
                Return My_Image_Path
            End If
        End If

        'If we get all the way here without a filename, return nothing.
        Return Nothing

    End Function

    Public Function PDF_Search(ByVal PDF_Path As String, ByVal PDF_Name As String) As String
        'This function builds the full pdf path and checks if it exists.
        'If it doesn't exist then it removes any bracketed text and text between tartan signs and checks if this file exists.
        'It returns nothing if neither exist.
        Dim My_PDF_Path As String = Nothing

        'Scans for a filename with bracketed text.
        My_PDF_Path = IO.Path.Combine(PDF_Path, PDF_Name & ".pdf")
        If IO.File.Exists(My_PDF_Path) Then
            Return My_PDF_Path
        Else
            'Removes any bracketed text and scans for filename without this text.
            My_PDF_Path = IO.Path.Combine(PDF_Path, Remove_Bracketed_Text(PDF_Name) & ".pdf")
            If IO.File.Exists(My_PDF_Path) Then
                Return My_PDF_Path
            End If
        End If

        'If we get all the way here without a filename, return nothing. 
        Return Nothing

    End Function

    ''' <summary>
    ''' Removes each bracketed group with its contents, then tidies the spaces. For example "Sonic
    ''' (USA) (Rev 1)" becomes "Sonic  ", and then "Sonic".
    ''' </summary>
    Private Function Remove_Bracketed_Text(ByVal Input_String As String) As String
        Dim RegExp As String

        'Strip curved bracketed text.
        RegExp = "\(([^)]*)\)"
        ' A group is only matched when it contains no closing round bracket, so nested round
        ' brackets are not removed as one group.
        Input_String = System.Text.RegularExpressions.Regex.Replace(Input_String, RegExp, "")
        'Strip square bracketed text.
        RegExp = "\[([^\]]*)\]"
        Input_String = System.Text.RegularExpressions.Regex.Replace(Input_String, RegExp, "")
        'Strip curly bracketed text. 
        RegExp = "\{([^}]*)\}"
        Input_String = System.Text.RegularExpressions.Regex.Replace(Input_String, RegExp, "")
        'Strip tartan signed bracketed text.
        RegExp = "\<([^>]*)\>"
        Input_String = System.Text.RegularExpressions.Regex.Replace(Input_String, RegExp, "")
        'Strip any inbetween spaces and the outside 
        Input_String = System.Text.RegularExpressions.Regex.Replace(Input_String, " {2,}", " ")
        ' The trim removes the space left when a group sat at the start or end of the name.
        Input_String = Input_String.Trim()

        Remove_Bracketed_Text = Input_String

    End Function

    ''' <summary>
    ''' The returned Image is loaded with Image.FromFile, which keeps the file locked until the
    ''' caller disposes the image. Any load failure is swallowed and gives Nothing.
    ''' </summary>
    Public Function Search_GameEx_Juke_Image(ByVal Input_String As String) As Image
        'Searches and returns a jukebox image based on its title. 
        'Setup the variables to use in the function.
        Dim Image_Path As String
        Dim My_Image As Image

        Dim My_Search_String As String
        My_Search_String = Strip_GameEx_String(Input_String)

        'We now build the artwork folder for the jukebox.
        Image_Path = IO.Path.Combine(GameEx.Paths.GameEx_Path, "MEDIA\ALBUMS")

        Try
            ' The lookup uses the stripped title, as the artwork file name can't hold the
            ' characters Strip_GameEx_String drops.
            Dim My_Image_Path As String = Image_Search(Image_Path, My_Search_String)

            If My_Image_Path <> Nothing Then
                My_Image = Image.FromFile(My_Image_Path)
                Return My_Image
            End If

        Catch ex As Exception
            'The image could not be found or loaded.
        End Try

        'If we landed here, then no image was found.
        Return Nothing
    End Function

    ''' <summary>
    ''' Characters are dropped rather than replaced, so "AC/DC" becomes "ACDC" and "Rock &amp; Roll"
    ''' becomes "Rock  Roll".
    ''' </summary>
    Private Function Strip_GameEx_String(ByVal Input_String As String) As String
        'Variables
        Strip_GameEx_String = Input_String

        'Strips any /, \, :, | and other special characters from the string.
        Strip_GameEx_String = Replace(Strip_GameEx_String, "/", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, "\", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, "!", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, "?", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, ",", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, "#", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, "@", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, "$", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, "£", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, "&", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, "{", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, "}", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, "(", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, ")", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, "~", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, "¬", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, """", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, "%", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, "*", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, "^", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, ">", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, "<", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, "+", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, "=", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, "|", "")
        Strip_GameEx_String = Replace(Strip_GameEx_String, "'", "")
        ' This step runs before the colon is removed, and it is a single pass over the string.
        Strip_GameEx_String = Replace(Strip_GameEx_String, "..", ".")
        Strip_GameEx_String = Replace(Strip_GameEx_String, ":", "")

    End Function

End Class
End Namespace
