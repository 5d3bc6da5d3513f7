' Shows the details of one game held in a DataRow. The shared Rom setter must be given that row
' before the form loads, or Load closes the form at once. Load fills the title, icon and four
' pictures, then the DIP switch and required-ROM combos, then the info labels, the history text
' and the MameInfo text, in that order. Pictures try the game's own name, then its parent's, then
' a built-in resource image; the icon tries the parent first. The two combo handlers render
' details from the DataTables kept in fields, and FormClosed disposes the shown pictures.
Imports System.IO
Imports System.Text
Imports MameCommander

Public Class GameInfo

    ''' <summary>
    ''' Shared, so every GameInfo instance reads the same row: the next form to load shows whatever
    ''' was set last. Nothing here clears it after use.
    ''' </summary>
    Private Shared _Rom As DataRow = Nothing
    ''' <summary>
    ''' Write-only: callers set the row before showing the form, and the form itself reads it only
    ''' through _Rom.
    ''' </summary>
    Public Shared WriteOnly Property Rom() As DataRow
        Set(ByVal Value As DataRow)
            _Rom = Value
        End Set
    End Property

    ''' <summary>
    ''' Replaced during Load by the table for the current game. The selection handler reads its rows
    ''' by combo index, so row order must match the order in which the items were added.
    ''' </summary>
    Private DipSwitch As New DataTable
    ''' <summary>
    ''' Replaced during Load. Combo_Req_Rom_Name item i stands for row i of this table.
    ''' </summary>
    Private RomNeeded As New DataTable
    ''' <summary>
    ''' Written to only when Logger.Setup.Debug_Mode is on, to record which image source was picked.
    ''' </summary>
    Private log As New Logger

    Private Sub GameInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim SearchDevice As New MAME
        Dim Index As Integer

        ' If we haven't got a game to show... close the form
        If _Rom Is Nothing Then
            ' Exit Sub is still needed after Close, because every later step dereferences _Rom.
            Me.Close()
            Exit Sub
        End If

        ' Setting labels and icons.
        Me.Text = _Rom.Item("gamename").ToString
        ' Looks in the parent's icon first, unlike the picture getters below, which try the game's
        ' own name first.
        Me.Icon = Get_Game_Icon()
        ' The Title, Snap and CP getters also set their PictureBox SizeMode, so each picture is
        ' sized according to where its image came from.
        Me.Picture_Marquee.Image = Get_Marquee()
        Me.Picture_Title.Image = Get_Title()
        Me.Picture_Snap.Image = Get_Snap()
        Me.Picture_CP.Image = Get_CP()
        Me.Label_Game_Name.Text = _Rom.Item("gamename").ToString

        ' Getting DIP switch info
        DipSwitch = SearchDevice.Get_Dip_Switches(_Rom.Item("romname").ToString)

        If DipSwitch.Rows.Count > 0 Then
            For Index = 0 To (DipSwitch.Rows.Count - 1) Step 1
                ' Item i is added from row i, which is what lets
                ' Combo_Dip_Switches_SelectedIndexChanged index DipSwitch.Rows with the selected
                ' index.
                Me.Combo_Dip_Switches.Items.Add(DipSwitch.Rows(Index).Item("name"))
            Next
            If Me.Combo_Dip_Switches.Items.Count > 0 Then
                Me.Combo_Dip_Switches.Enabled = True
                ' Setting SelectedIndex fires Combo_Dip_Switches_SelectedIndexChanged, which fills
                ' Text_Switch_Values from row 0. This works because DipSwitch was assigned above,
                ' before the items were added.
                Me.Combo_Dip_Switches.SelectedIndex = 0
            End If
        Else
            Me.Combo_Dip_Switches.Enabled = False
        End If

        ' Getting ROM requirements
        RomNeeded = SearchDevice.Get_Rom_List(_Rom.Item("romname").ToString)

        If RomNeeded.Rows.Count > 0 Then
            ' Same index-to-row pairing as the DIP switch combo, used later by
            ' Combo_Req_Rom_Name_SelectedIndexChanged.
            For Index = 0 To (RomNeeded.Rows.Count - 1) Step 1
                Me.Combo_Req_Rom_Name.Items.Add(RomNeeded.Rows(Index).Item("name"))
            Next
            If Me.Combo_Req_Rom_Name.Items.Count > 0 Then
                Me.Combo_Req_Rom_Name.Enabled = True
                ' Fires Combo_Req_Rom_Name_SelectedIndexChanged, which shows the details of the
                ' first required ROM.
                Me.Combo_Req_Rom_Name.SelectedIndex = 0
            End If
        Else
            Me.Text_Rom_List.Enabled = False
        End If

        ' Filling all the labels with "general" rom info.
        Fill_Labels()

        ' Filling the history text window.
        Get_History()

        ' Filling MameInfo tab
        Get_MameInfo()
    End Sub

    ''' <summary>
    ''' Each column that is DBNull gets fallback text instead, so a label is never left with the
    ''' designer's default.
    ''' </summary>
    Private Sub Fill_Labels()
        If _Rom.Item("romname") IsNot DBNull.Value Then
            Me.Label_Rom_Name.Text = _Rom.Item("romname").ToString
        Else
            Me.Label_Rom_Name.Text = "Unavailable"
        End If

        ' A non-null cloneof means the game is a clone. Otherwise the label explains why it has no
        ' parent.
        If _Rom.Item("cloneof") IsNot DBNull.Value Then
            Me.Label_Clone_Of.Text = _Rom.Item("cloneof").ToString
        Else
            ' BIOS is tested before mechanical, so a row flagged "yes" for both shows "None
            ' (System BIOS)".
            If Not _Rom.Item("is_bios") Is DBNull.Value And _Rom.Item("is_bios").ToString = "yes" Then
                Me.Label_Clone_Of.Text = "None (System BIOS)"
            ElseIf Not _Rom.Item("is_mech") Is DBNull.Value And _Rom.Item("is_mech").ToString = "yes" Then
                Me.Label_Clone_Of.Text = "None (Mechanical)"
            Else
                Me.Label_Clone_Of.Text = "None (Parent)"
            End If
        End If

        If _Rom.Item("players") IsNot DBNull.Value Then
            Me.Label_Players.Text = _Rom.Item("players").ToString
        Else
            Me.Label_Players.Text = "Unavailable"
        End If

        If _Rom.Item("manufacturer") IsNot DBNull.Value Then
            Me.Label_Developer.Text = _Rom.Item("manufacturer").ToString
        Else
            Me.Label_Developer.Text = "Unavailable"
        End If

        If _Rom.Item("release") IsNot DBNull.Value Then
            Me.Label_Release.Text = _Rom.Item("release").ToString
        Else
            Me.Label_Release.Text = "Unavailable"
        End If

        If _Rom.Item("category") IsNot DBNull.Value Then
            Me.Label_Category.Text = _Rom.Item("category").ToString
        Else
            Me.Label_Category.Text = "Unknown"
        End If

        If _Rom.Item("driver_status") IsNot DBNull.Value Then
            ' Only the found value gets the "DRIVER: " prefix; the fallback text is shown bare.
            Me.Label_Status_1.Text = "DRIVER: " + _Rom.Item("driver_status").ToString()
        Else
            Me.Label_Status_1.Text = "Unknown"
        End If

        If _Rom.Item("emu_status") IsNot DBNull.Value Then
            Me.Label_Status_2.Text = "EMULATION: " + _Rom.Item("emu_status").ToString()
        Else
            Me.Label_Status_2.Text = "Unknown"
        End If

        If _Rom.Item("save_state") IsNot DBNull.Value Then
            Me.Label_Status_3.Text = "SAVE STATE: " + _Rom.Item("save_state").ToString()
        Else
            ' When save_state is DBNull, the label reads as unsupported rather than unknown.
            Me.Label_Status_3.Text = "Game not supported"
        End If
    End Sub

    ''' <summary>
    ''' Tries the romname first and the cloneof parent second, both through Searcher.Image_Search in
    ''' the marquee folder. The first non-Nothing file is loaded; if neither is found, the built-in
    ''' logo is used.
    ''' </summary>
    Private Function Get_Marquee() As Image
        Dim Search As New Searcher
        Dim File As String
        Dim FileName As String = Nothing

        If _Rom.Item("romname") IsNot DBNull.Value Then
            FileName = _Rom.Item("romname")
            ' Try getting this game's marquee
            If Configuration.Marquee_Path <> Nothing Then
                File = Search.Image_Search(Configuration.Marquee_Path, FileName)
                If Not File Is Nothing Then
                    If Logger.Setup.Debug_Mode = True Then
                        log.Log_Data("Using game marquee!")
                    End If
                    ' Image.FromFile keeps the file open until the image is disposed.
                    ' GameInfo_FormClosed does that when the form closes.
                    Return Image.FromFile(File)
                End If
            End If
        End If
        ' Game marquee not found... Try getting parent's marquee
        If _Rom.Item("cloneof") IsNot DBNull.Value Then
            FileName = _Rom.Item("cloneof")
            If Configuration.Marquee_Path <> Nothing Then
                File = Search.Image_Search(Configuration.Marquee_Path, FileName)
                If Not File Is Nothing Then
                    If Logger.Setup.Debug_Mode = True Then
                        log.Log_Data("Using parent marquee!")
                    End If
                    Return Image.FromFile(File)
                End If
            End If
        End If

        ' Neither the parent or game marquee were found, returning default image
        Return My.Resources.mclogo
    End Function

    ''' <summary>
    ''' Same own-then-parent lookup as Get_Marquee, using Title_Path. A found image is shown zoomed
    ''' so its aspect ratio is kept, while the default resource image is stretched to fill the box.
    ''' </summary>
    Private Function Get_Title() As Image
        Dim Search As New Searcher
        Dim File As String
        Dim FileName As String = Nothing

        If _Rom.Item("romname") IsNot DBNull.Value Then
            FileName = _Rom.Item("romname")
            ' Try getting this game's title
            If Configuration.Title_Path <> Nothing Then
                File = Search.Image_Search(Configuration.Title_Path, FileName)
                If Not File Is Nothing Then
                    If Logger.Setup.Debug_Mode = True Then
                        log.Log_Data("Using game title!")
                    End If
                    Me.Picture_Title.SizeMode() = PictureBoxSizeMode.Zoom
                    Return Image.FromFile(File)
                End If
            End If
        End If
        ' Game title not found... Try getting parent's title
        If _Rom.Item("cloneof") IsNot DBNull.Value Then
            FileName = _Rom.Item("cloneof")
            If Configuration.Title_Path <> Nothing Then
                File = Search.Image_Search(Configuration.Title_Path, FileName)
                If Not File Is Nothing Then
                    If Logger.Setup.Debug_Mode = True Then
                        log.Log_Data("Using parent snap!")
                    End If
                    Me.Picture_Title.SizeMode() = PictureBoxSizeMode.Zoom
                    Return Image.FromFile(File)
                End If
            End If
        End If

        ' Neither the parent or game title were found, returning default image
        Me.Picture_Title.SizeMode() = PictureBoxSizeMode.StretchImage
        Return My.Resources.SnapNoImg
    End Function

    ''' <summary>
    ''' Same own-then-parent lookup, using Snap_Path, with the same Zoom-for-found and
    ''' StretchImage-for-default sizing.
    ''' </summary>
    Private Function Get_Snap() As Image
        Dim Search As New Searcher
        Dim File As String
        Dim FileName As String = Nothing

        If _Rom.Item("romname") IsNot DBNull.Value Then
            FileName = _Rom.Item("romname")
            ' Try getting this game's snap
            If Configuration.Snap_Path <> Nothing Then
                File = Search.Image_Search(Configuration.Snap_Path, FileName)
                If Not File Is Nothing Then
                    If Logger.Setup.Debug_Mode = True Then
                        log.Log_Data("Using game snap!")
                    End If
                    Me.Picture_Snap.SizeMode() = PictureBoxSizeMode.Zoom
                    Return Image.FromFile(File)
                End If
            End If
        End If
        ' Game snap not found... Try getting parent's snap
        If _Rom.Item("cloneof") IsNot DBNull.Value Then
            FileName = _Rom.Item("cloneof")
            If Configuration.Snap_Path <> Nothing Then
                File = Search.Image_Search(Configuration.Snap_Path, FileName)
                If Not File Is Nothing Then
                    If Logger.Setup.Debug_Mode = True Then
                        log.Log_Data("Using parent snap!")
                    End If
                    Me.Picture_Snap.SizeMode() = PictureBoxSizeMode.Zoom
                    Return Image.FromFile(File)
                End If
            End If
        End If

        ' Neither the parent or game snap were found, returning default image
        Me.Picture_Snap.SizeMode() = PictureBoxSizeMode.StretchImage
        Return My.Resources.SnapNoImg
    End Function

    ''' <summary>
    ''' Same own-then-parent lookup for the control panel picture, using Controls_Path, with the
    ''' same sizing rules.
    ''' </summary>
    Private Function Get_CP() As Image
        Dim Search As New Searcher
        Dim File As String
        Dim FileName As String = Nothing

        If _Rom.Item("romname") IsNot DBNull.Value Then
            FileName = _Rom.Item("romname")
            ' Try getting this game's control panel
            If Configuration.Controls_Path <> Nothing Then
                File = Search.Image_Search(Configuration.Controls_Path, FileName)
                If Not File Is Nothing Then
                    If Logger.Setup.Debug_Mode = True Then
                        log.Log_Data("Using game controls!")
                    End If
                    Me.Picture_CP.SizeMode() = PictureBoxSizeMode.Zoom
                    Return Image.FromFile(File)
                End If
            End If
        End If
        ' Game control panel not found... Try getting parent's control panel
        If _Rom.Item("cloneof") IsNot DBNull.Value Then
            FileName = _Rom.Item("cloneof")
            If Configuration.Controls_Path <> Nothing Then
                File = Search.Image_Search(Configuration.Controls_Path, FileName)
                If Not File Is Nothing Then
                    If Logger.Setup.Debug_Mode = True Then
                        log.Log_Data("Using parent controls!")
                    End If
                    Me.Picture_CP.SizeMode() = PictureBoxSizeMode.Zoom
                    Return Image.FromFile(File)
                End If
            End If
        End If

        ' Neither the parent or game control panel were found, returning default image
        Me.Picture_CP.SizeMode() = PictureBoxSizeMode.StretchImage
        Return My.Resources.SnapNoImg
    End Function

    ''' <summary>
    ''' Builds the path directly as Icon_Path plus name plus ".ico" and checks it with File.Exists,
    ''' rather than using Searcher. The parent is tried before the game, so a clone shows its
    ''' parent's icon whenever that file exists.
    ''' </summary>
    Private Function Get_Game_Icon() As System.Drawing.Icon
        Dim File As String
        Dim FileName As String = Nothing

        ' Trying to get it by parent name first
        If _Rom.Item("cloneof") IsNot DBNull.Value Then
            FileName = _Rom.Item("cloneof")
            If Configuration.Icon_Path <> Nothing Then
                File = Path.Combine(Configuration.Icon_Path, FileName + ".ico")
                If System.IO.File.Exists(File) Then
                    Dim MyIcon As New Icon(File)
                    Return MyIcon
                End If
            End If
        End If

        ' If parent's icon isn't found or there is no parent, try getting its own
        If _Rom.Item("romname") IsNot DBNull.Value Then
            FileName = _Rom.Item("romname")
            If Configuration.Icon_Path <> Nothing Then
                File = Path.Combine(Configuration.Icon_Path, FileName + ".ico")
                If System.IO.File.Exists(File) Then
                    Dim MyIcon As New Icon(File)
                    Return MyIcon
                End If
            End If
        End If

        ' Reached only when neither the parent's icon nor the game's own icon file was found, or
        ' when Icon_Path is not set.
        If Logger.Setup.Debug_Mode = True Then
            log.Log_Data("Using default icon!")
        End If

        ' Not found... returning default Mame icon
        Return My.Resources.MAME
    End Function

    Private Sub Button_Close_Click(ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) Handles Button_Close.Click
        Me.Close()
    End Sub

    Private Sub GameInfo_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Detaches each image before disposing it, so the PictureBox never holds an image that has
        ' already been disposed. This also releases the files locked by Image.FromFile.
        For Each Box As PictureBox In New PictureBox() {Me.Picture_Marquee, Me.Picture_Title, Me.Picture_Snap, Me.Picture_CP}
            Dim Shown As Image = Box.Image
            If Shown IsNot Nothing Then
                Box.Image = Nothing
                Shown.Dispose()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Lists one line per value column of the selected switch row. The count of value columns is
    ''' taken as the table's column count minus one. For example, a table with 4 columns gives
    ''' ValuesColCount 3, so value_0, value_1 and value_2 are read.
    ''' </summary>
    Private Sub Combo_Dip_Switches_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo_Dip_Switches.SelectedIndexChanged
        Dim Index As Integer = Me.Combo_Dip_Switches.SelectedIndex
        Dim ValuesColCount As Integer = DipSwitch.Columns.Count - 1
        Dim I As Integer = 0

        Me.Text_Switch_Values.Text = ""
        While I <> ValuesColCount
            Me.Text_Switch_Values.Text += DipSwitch.Rows(Index).Item("value_" & I).ToString + ControlChars.NewLine
            I = I + 1
        End While

    End Sub

    ''' <summary>
    ''' Leaves the history box empty unless History_Path is set and the file exists. Otherwise
    ''' MAME.Parse_History supplies the entry for the romname.
    ''' </summary>
    Private Sub Get_History()
        Dim SearchDevice As New MAME

        Me.Text_History.Text = ""
        If Configuration.History_Path <> Nothing Then
            If File.Exists(Configuration.History_Path) Then
                Dim HistoryEntry As String = SearchDevice.Parse_History(Configuration.History_Path, _Rom.Item("romname").ToString)
                Me.Text_History.Text = HistoryEntry
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same guard as Get_History, applied to MameInfo_Path, with MAME.Parse_MameInfo looking up the
    ''' romname.
    ''' </summary>
    Private Sub Get_MameInfo()
        Dim SearchDevice As New MAME

        Me.Text_MameInfo.Text = ""
        If Configuration.MameInfo_Path <> Nothing Then
            If File.Exists(Configuration.MameInfo_Path) Then
                Dim MameInfoEntry As String = SearchDevice.Parse_MameInfo(Configuration.MameInfo_Path, _Rom.Item("romname").ToString)
                Me.Text_MameInfo.Text = MameInfoEntry
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds one "LABEL: value" line for each non-null column of the selected ROM row, in a fixed
    ''' order. For example, a row with null merge, size 4096 and a crc shows a SIZE line followed by
    ''' a CRC line, with no MERGE line.
    ''' </summary>
    Private Sub Combo_Req_Rom_Name_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo_Req_Rom_Name.SelectedIndexChanged
        Dim Index As Integer = Me.Combo_Req_Rom_Name.SelectedIndex
        Dim StrBuilder As New StringBuilder

        If RomNeeded.Rows(Index).Item("merge") IsNot DBNull.Value Then
            StrBuilder.Append("MERGE: " + RomNeeded.Rows(Index).Item("merge").ToString + Environment.NewLine)
        End If
        If RomNeeded.Rows(Index).Item("size") IsNot DBNull.Value Then
            StrBuilder.Append("SIZE: " + RomNeeded.Rows(Index).Item("size").ToString + Environment.NewLine)
        End If
        If RomNeeded.Rows(Index).Item("crc") IsNot DBNull.Value Then
            StrBuilder.Append("CRC: " + RomNeeded.Rows(Index).Item("crc").ToString + Environment.NewLine)
        End If
        If RomNeeded.Rows(Index).Item("sha1") IsNot DBNull.Value Then
            StrBuilder.Append("SHA1: " + RomNeeded.Rows(Index).Item("sha1").ToString + Environment.NewLine)
        End If
        If RomNeeded.Rows(Index).Item("region") IsNot DBNull.Value Then
            StrBuilder.Append("REGION: " + RomNeeded.Rows(Index).Item("region").ToString + Environment.NewLine)
        End If
        If RomNeeded.Rows(Index).Item("offset") IsNot DBNull.Value Then
            StrBuilder.Append("OFFSET: " + RomNeeded.Rows(Index).Item("offset").ToString + Environment.NewLine)
        End If

        Me.Text_Rom_List.Text = StrBuilder.ToString()
    End Sub
End Class
