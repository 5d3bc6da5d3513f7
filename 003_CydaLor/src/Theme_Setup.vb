' Lets the user pick a Game Info theme and apply it. On load it builds a table holding the
' built-in default and each top-level XML file in the Themes folder that parses and has a theme
' element. It fills the combo box from that table in row order and selects the row whose path
' matches the configured theme. Combo index and table row index stay equal, so each handler reads
' the selected row directly. Clicking the preview opens a single preview window, held in ip, which
' is closed before a new one opens and when the form closes.
Imports System.Xml
Imports System.IO

Public Class Theme_Setup
    ''' <summary>
    ''' Re-read on each preview click and passed to each preview window; it is Shared, so all
    ''' instances of this form use one value.
    ''' </summary>
    Private Shared Preview_Screen As Integer = 0

#Region "Form Paint"
    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        'Desc Border
        Dim myPen As Pen = New Pen(Drawing.Color.Black, 2)
        ' Drawn on the form's surface at the label's location and size, so it frames Label_Desc
        ' only while the label sits directly on the form.
        e.Graphics.DrawRectangle(myPen, Label_Desc.Location.X, Label_Desc.Location.Y, Label_Desc.Width, Label_Desc.Height)
        myPen.Dispose()

    End Sub
#End Region

#Region "Form Key Pressed"
    Private Sub Form_KeyPressed(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        ' Marks Enter as handled so the carriage return goes no further through key-press
        ' handling.
        If (e.KeyChar = vbCr) Then
            e.Handled = True
        End If

    End Sub
#End Region
#Region "Form Load"
    Private Sub Form_Load(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles MyBase.Load


        Picture_Preview.Cursor = Cursors.Hand

        Label_Theme_Name.Font = Fonts.EmuLogic(12, FontStyle.Regular)
        Label_Author.Font = Fonts.EmuLogic(10, FontStyle.Regular)

        ' Sets the preview labels to the built-in theme's text before any preview is opened; each
        ' preview click overwrites them.
        Preview_Img.Labels.Name = "Default Theme"
        Preview_Img.Labels.Author = "Jamie Rowe"
        Preview_Img.Labels.Description = "The default theme for the Game Info plugin."

        ' Get_Themes must run before SelectedIndex is set below, because setting it raises
        ' SelectedIndexChanged, which reads dt.
        Combo_Themes = Get_Themes(Combo_Themes)

        Dim index As Integer = 0
        Dim count As Integer = 0
        ' Finds the row whose Path equals the configured path; since rows and combo items share
        ' order, the row number is the combo index. With no match, index stays 0, the default row.
        ' Example: rows Default, a.xml, b.xml and a configured path equal to b.xml's full path
        ' give index 2.
        For Each dr As DataRow In dt.Rows
            If dr.Item("Path").ToString = GameEx.Config.Theme_XML_Path Then
                index = count
                Exit For
            End If
            count = count + 1
        Next

        If Combo_Themes.Items.Count > 0 Then
            Combo_Themes.SelectedIndex = index
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Filled by Get_Themes; row 0 is always the built-in default with Path "Default", and each
    ''' later row holds one theme file.
    ''' </summary>
    Dim dt As Data.DataTable = Nothing

    Private Sub Form_Close(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FormClosing
        ' Closes any open preview so it does not outlive this form; errors while closing are
        ' ignored.
        If ip IsNot Nothing Then
            Try
                ip.Close()
            Catch ex As Exception
            End Try
            ip = Nothing
        End If
    End Sub

#Region "Get Themes"
    ''' <summary>
    ''' Rebuilds dt from scratch, then appends one item per row to the combo box it was given and
    ''' returns that same box. Columns a theme leaves unset read back as empty strings through
    ''' ToString, which the handlers treat as absent.
    ''' </summary>
    Private Function Get_Themes(ByVal cb As ComboBox) As ComboBox

        Dim d As New CydaLor.GameEx
        dt = New Data.DataTable

        dt.Columns.Add("Path")
        dt.Columns.Add("Name")
        dt.Columns.Add("Author")
        dt.Columns.Add("Logo")
        dt.Columns.Add("Preview")
        dt.Columns.Add("Desc")
        dt.Columns.Add("BgImg")
        dt.Columns.Add("NoImg")
        dt.Columns.Add("FontColor")

        dt.Rows.Add()
        dt.Rows(0).Item("Path") = "Default"
        dt.Rows(0).Item("Name") = "Default Theme"
        dt.Rows(0).Item("Author") = "Jamie Rowe"
        dt.Rows(0).Item("Desc") = "The default theme for the Game Info plugin."

        ' Without a Themes folder, only the default row exists.
        If Directory.Exists(Path.Combine(Application.StartupPath, "PLUGINS\Game Info\Themes")) = True Then

            Dim Return_FileNames() As String = Directory.GetFiles(Path.Combine(Application.StartupPath, "PLUGINS\Game Info\Themes"), "*.xml", SearchOption.TopDirectoryOnly)

            ' Next row index for a theme file; it starts after the default row and advances only
            ' when a row was added, because skipped files continue before Rows.Add.
            Dim i As Integer = 1

            Dim xmlPath As String
            Dim impPath As String
            Dim nodeName As String
            For Each strFileName As String In Return_FileNames

                ' Theme image paths are joined to the Themes folder under
                ' GameEx.Paths.Plugin_Path, not the folder the XML was found in; Path.Combine
                ' keeps a rooted second part unchanged, so an absolute path in the XML is used as
                ' written.
                impPath = Path.Combine(CydaLor.GameEx.Paths.Plugin_Path, "Game Info\Themes")

                ' This full path is stored as Path and is what Form_Load and Apply compare against
                ' and save.
                xmlPath = Path.GetFullPath(strFileName)
                Dim docXML As New XmlDocument
                ' With no resolver, external DTDs and entities named in the file are not fetched.
                docXML.XmlResolver = Nothing
                ' A malformed file throws here and is skipped.
                Try
                    docXML.Load(xmlPath)
                Catch ex As XmlException
                    Continue For
                End Try
                Dim docRoot As XmlElement = docXML.DocumentElement
                nodeName = "theme"
                ' theme must be a direct child of the root element; a file without it gets no row.
                Dim xmlNode As XmlNode = docRoot.SelectSingleNode(nodeName)
                'Get Node data
                If xmlNode Is Nothing Then Continue For

                If xmlNode IsNot Nothing Then
                    dt.Rows.Add()
                    dt.Rows(i).Item("Path") = xmlPath
                    ' A missing or unspecified name leaves Name empty, which shows as a blank
                    ' combo item.
                    If xmlNode.Attributes("name") IsNot Nothing AndAlso xmlNode.Attributes("name").Specified = True Then dt.Rows(i).Item("Name") = xmlNode.Attributes("name").Value
                    If xmlNode.Attributes("author") IsNot Nothing AndAlso xmlNode.Attributes("author").Specified = True Then dt.Rows(i).Item("Author") = xmlNode.Attributes("author").Value

                    For Each ChildNode As XmlNode In xmlNode.ChildNodes
                        ' Names are compared lowercased, so Logo and LOGO both match; other
                        ' children are ignored, and a repeated child overwrites the earlier value.
                        Select Case ChildNode.Name.ToLower
                            Case "logo"
                                dt.Rows(i).Item("Logo") = Path.Combine(impPath, ChildNode.InnerText)
                            Case "preview"
                                dt.Rows(i).Item("Preview") = Path.Combine(impPath, ChildNode.InnerText)
                            Case "desc"
                                dt.Rows(i).Item("Desc") = ChildNode.InnerText
                        End Select
                    Next

                End If

                ' Looked up from the root, not from the theme element, so the path is
                ' root/images/game_noimg.
                xmlNode = docRoot.SelectSingleNode("images/game_noimg")
                If xmlNode IsNot Nothing Then
                    dt.Rows(i).Item("NoImg") = Path.Combine(impPath, xmlNode.InnerText)
                End If

                xmlNode = docRoot.SelectSingleNode("images/game_bg")
                If xmlNode IsNot Nothing Then
                    dt.Rows(i).Item("BgImg") = Path.Combine(impPath, xmlNode.InnerText)
                End If

                ' Stored as unparsed text and handed to the preview window as is.
                xmlNode = docRoot.SelectSingleNode("font/color")
                If xmlNode IsNot Nothing Then
                    dt.Rows(i).Item("FontColor") = xmlNode.InnerText
                End If

                i = i + 1
            Next

        End If

        ' Adding in row order keeps each combo index equal to its dt row index.
        For ii As Integer = 0 To dt.Rows.Count - 1
            cb.Items.Add(dt.Rows(ii).Item("Name").ToString)
        Next

        Return cb

    End Function
#End Region
#Region "Combo Seleted Index Changed"
    ''' <summary>
    ''' The preview window currently open, or Nothing.
    ''' </summary>
    Private ip As Form = Nothing
    Private Sub Combo_Themes_SelectedIndexChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles Combo_Themes.SelectedIndexChanged

        Button_Apply.Enabled = True

        Dim Index As Integer = Combo_Themes.SelectedIndex

        ' Row 0 takes its images from built-in resources instead of file paths.
        If Index = 0 Then
            Label_Theme_Name.Text = dt.Rows(Index).Item("Name").ToString
            Label_Author.Text = "BY: " & dt.Rows(Index).Item("Author").ToString
            Label_Desc.Text = dt.Rows(Index).Item("Desc").ToString
            Picture_Theme_Logo.Image = My.Resources.gi
            Picture_Preview.Image = My.Resources.def_preview
        Else
            Label_Theme_Name.Text = dt.Rows(Index).Item("Name").ToString
            Label_Author.Text = "BY: " & dt.Rows(Index).Item("Author").ToString
            Label_Desc.Text = dt.Rows(Index).Item("Desc").ToString

            Dim imgPath As String
            Dim d As New CydaLor.Themes

            imgPath = dt.Rows(Index).Item("Logo").ToString
            ' Falls back to the built-in logo when the path is empty or the file is missing.
            If imgPath <> "" And File.Exists(imgPath) = True Then
                Picture_Theme_Logo.Image = d.Convert_To_Image(imgPath)
            Else
                Picture_Theme_Logo.Image = My.Resources.gi
            End If

            imgPath = dt.Rows(Index).Item("Preview").ToString
            ' There is no fallback here, so a missing preview file leaves the image set by the
            ' previous selection.
            If imgPath <> "" And File.Exists(imgPath) = True Then
                Picture_Preview.Image = d.Convert_To_Image(imgPath)
            End If

        End If

        ' Apply is disabled and the check shown only when the row's Path equals the configured
        ' path; the default row's "Default" matches when the config holds that text.
        If dt.Rows(Index).Item("Path").ToString <> "" And GameEx.Config.Theme_XML_Path = dt.Rows(Index).Item("Path").ToString Then
            Button_Apply.Enabled = False
            Picture_Status.Image = My.Resources.check_ok
        Else
            Button_Apply.Enabled = True
            Picture_Status.Image = My.Resources.check_no
        End If

    End Sub
#End Region

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Button_Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Apply.Click
        Dim Index As Integer = Combo_Themes.SelectedIndex
        ' Saves "Default" for the built-in row or a full XML path for a theme file.
        GameEx.Config.Theme_XML_Path = dt.Rows(Index).Item("Path").ToString
        Me.Close()
    End Sub

    Private Sub Picture_Preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Picture_Preview.Click

        Dim x As New CydaLor.XML
        ' Re-read on every click, so a changed setting shows in the next preview.
        Preview_Screen = x.Read_Default_Game_Screen()

        Dim Index As Integer = Combo_Themes.SelectedIndex

        If Index = 0 Then

            If ip IsNot Nothing Then
                Try
                    ip.Close()
                Catch ex As Exception
                End Try
                ip = Nothing
            End If

            Preview_Img.Labels.Name = "Default Game Info Theme"
            Preview_Img.Labels.Author = "Jamie Rowe"
            Preview_Img.Labels.Description = "The default theme for the Game Info plugin."
            ' The built-in preview passes Nothing as the font colour.
            ip = New Preview_Img(My.Resources.BG_Img, My.Resources.noimg, Preview_Screen, Nothing)
            ip.Show()

        Else

            ' Three cases follow: both image files exist; only a background is set and NoImg is
            ' empty; or anything else, which uses both built-in images. Example: BgImg exists but
            ' NoImg names a missing file, so the last case runs, not the second.
            Dim bgPath As String = dt.Rows(Index).Item("BgImg").ToString
            Dim noPath As String = dt.Rows(Index).Item("NoImg").ToString

            If bgPath <> "" And noPath <> "" And File.Exists(bgPath) = True And File.Exists(noPath) = True Then

                Preview_Img.Labels.Name = dt.Rows(Index).Item("Name").ToString
                Preview_Img.Labels.Author = dt.Rows(Index).Item("Author").ToString
                Preview_Img.Labels.Description = dt.Rows(Index).Item("Desc").ToString

                Dim d As New CydaLor.Themes

                Dim fCol As String = dt.Rows(Index).Item("FontColor").ToString

                ' The earlier preview is closed before the new one opens, so at most one stays
                ' open.
                If ip IsNot Nothing Then
                    Try
                        ip.Close()
                    Catch ex As Exception
                    End Try
                    ip = Nothing
                End If

                ip = New Preview_Img(d.Convert_To_Image(bgPath), d.Convert_To_Image(noPath), Preview_Screen, fCol)
                ip.Show()

            ElseIf bgPath <> "" And noPath = "" And File.Exists(bgPath) = True Then

                Preview_Img.Labels.Name = dt.Rows(Index).Item("Name").ToString
                Preview_Img.Labels.Author = dt.Rows(Index).Item("Author").ToString
                Preview_Img.Labels.Description = dt.Rows(Index).Item("Desc").ToString

                Dim d As New CydaLor.Themes

                Dim fCol As String = dt.Rows(Index).Item("FontColor").ToString

                If ip IsNot Nothing Then
                    Try
                        ip.Close()
                    Catch ex As Exception
                    End Try
                    ip = Nothing
                End If

                ip = New Preview_Img(d.Convert_To_Image(bgPath), My.Resources.noimg, Preview_Screen, fCol)
                ip.Show()

            Else

                Preview_Img.Labels.Name = dt.Rows(Index).Item("Name").ToString
                Preview_Img.Labels.Author = dt.Rows(Index).Item("Author").ToString
                Preview_Img.Labels.Description = dt.Rows(Index).Item("Desc").ToString

                Dim fCol As String = dt.Rows(Index).Item("FontColor").ToString

                If ip IsNot Nothing Then
                    Try
                        ip.Close()
                    Catch ex As Exception
                    End Try
                    ip = Nothing
                End If

                ' The theme's font colour is still passed, so a theme whose images are missing
                ' keeps its text colour.
                ip = New Preview_Img(My.Resources.BG_Img, My.Resources.noimg, Preview_Screen, fCol)
                ip.Show()

            End If

        End If

    End Sub

End Class
