' Drives a Windows Forms window for searching the MAME game list, showing one game's details and
' artwork, and editing its command-line switches, filter-list membership and emulator overrides.
' Load sets up logging and Settings.xml, then reads GameEx.ini into the shared path fields. Shown
' checks the MAME executable and queues Load_Plugin, which compares versions, may regenerate
' mame.xml and then loads it. A search fills Search_Table_Sorted in the same order as
' Combo_Game_List, and every per-game handler indexes that view by the combo's SelectedIndex.
' Switch and override edits go to the xml settings object, while filter changes are written
' straight to GameEx.ini.
Imports System.IO
Imports System.Threading
Imports MameCommander

''' <summary>
''' Form whose handlers share the fields below. The shared path fields are filled on each load by
''' Get_GameEx_MAME_Info and read by the image lookups and the Shown check.
''' </summary>
Public Class Configuration

    ' PLUGIN PATHS //
    Public Shared Plugin_Path As String = Nothing
    ''' <summary>
    ''' Plugin_Path and Resources_Path are set in Initialize_Plugin; the rest are set in
    ''' Get_GameEx_MAME_Info. The MAME, catver, nplayers, history and mameinfo paths prefer
    ''' Settings.xml values, while the image folders always come from GameEx.ini. These fields are
    ''' shared, so a value set during an earlier load survives into a later one when neither source
    ''' supplies a new value.
    ''' </summary>
    Public Shared Resources_Path As String = Nothing
    Public Shared MAME_Path As String = Nothing
    Public Shared Catver_Path As String = Nothing
    Public Shared NPlayers_Path As String = Nothing
    Public Shared History_Path As String = Nothing
    Public Shared MameInfo_Path As String = Nothing
    Public Shared Cheat_Path As String = Nothing
    Public Shared Cabinet_Path As String = Nothing
    Public Shared Snap_Path As String = Nothing
    Public Shared Title_Path As String = Nothing
    Public Shared Marquee_Path As String = Nothing
    Public Shared Controls_Path As String = Nothing
    Public Shared PCB_Path As String = Nothing
    Public Shared Icon_Path As String = Nothing

    ' CONFIGURATION VARIABLES //
    Dim Global_GX_Switches As String = Nothing
    ''' <summary>
    ''' Search_Table_DT holds the raw search result and supplies the match count.
    ''' Search_Table_Sorted is the sorted view whose row i is the game shown as item i in
    ''' Combo_Game_List. Every handler that indexes it with Combo_Game_List.SelectedIndex depends on
    ''' that one-to-one order. Both are replaced on each search.
    ''' </summary>
    Dim Search_Table_DT As DataTable = Nothing
    Dim Search_Table_Sorted As DataView = Nothing
    Dim Switch_Table As DataTable = Nothing
    ''' <summary>
    ''' Built in Load_Plugin only when gamelist.txt exists in the GameEx data folder; otherwise it
    ''' stays Nothing. Searching passes it to Search_MAME when the Rom_OnlyGameEx setting is on.
    ''' </summary>
    Dim Available_Games As ArrayList = Nothing
    ''' <summary>
    ''' Filter_List and Do_Not_Filter_List mirror the ExcludedMameRoms and DoNotFilterRoms keys of
    ''' GameEx.ini. They are Nothing when the key is empty at load and become empty lists once a
    ''' game is selected. Each add or remove click rewrites the whole list to the ini.
    ''' </summary>
    Dim Filter_List As ArrayList = Nothing
    Dim Do_Not_Filter_List As ArrayList = Nothing

    ' CLASS INITIALIZERS //
    Dim xml As New MameCommander.XML
    ''' <summary>
    ''' Helper instances are created once per form. mame and xml are cleared in
    ''' Configuration_Closing, so they are only usable until the form starts closing.
    ''' </summary>
    Dim mame As New MameCommander.MAME
    Dim gx As New MameCommander.GameEx
    Dim log As New MameCommander.Logger
    Dim sw As New MameCommander.Switches

    ' FORM INITIALIZERS //
    Dim wait_fm As Form = Nothing

    'ENUMERATIONS //
    Private Enum List_Type
        ''' <summary>
        ''' Tells List_Splitter which of the two list fields to rebuild.
        ''' </summary>
        Filter_List
        Do_Not_Filter_List
    End Enum

    ' INITIALIZE PLUGIN //
    Private Sub Initialize_Plugin()
        'SET VERSION //
        Me.Text = "MAME Commander 2  (2.1.4)"

        'SET PLUGIN PATH //
        Plugin_Path = Path.Combine(MameCommander.GameEx.Paths.Plugin_Path, "MAME Commander 2")
        ' Plugin_Path must exist before the log file and Settings.xml are placed in it below.
        If Not Directory.Exists(Plugin_Path) Then Directory.CreateDirectory(Plugin_Path)

        'SET RESOURCES PATH //
        Resources_Path = Path.Combine(Plugin_Path, "Resources")
        ' Resources holds mame.xml, which Load_Plugin either regenerates or reads.
        If Not Directory.Exists(Resources_Path) Then Directory.CreateDirectory(Resources_Path)

        'SET LOGGER OPTIONS //
        Logger.Setup.Log_File = Path.Combine(Plugin_Path, "MameCommander.log")
        ' Debug_Mode is forced off here, so every debug-only logging branch in this form is
        ' skipped. It is set before log.Initialize because the branch below picks the initializer
        ' call from it.
        Logger.Setup.Debug_Mode = False

        'INITIALIZE LOGGER //
        If Logger.Setup.Debug_Mode Then
            log.Initialize("MAME Commander 2", Global.GameEx.PluginInfo.Version, True)
        Else
            log.Initialize("MAME Commander 2", Global.GameEx.PluginInfo.Version)
        End If

        'LOAD XML //
        xml.Load(Path.Combine(Plugin_Path, "Settings.xml"))

        'SET PLUGIN VERSION //
        xml.Write_Plugin_Version(Global.GameEx.PluginInfo.Version)

        'SAVE LOGGER LOG //
        log.Log_Data("Settings loaded OK!")
    End Sub

    ' CONFIGURATION FORM LOAD //
    Private Sub Configuration_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' INITIALIZE PLUGIN //
        Initialize_Plugin()

        ' SET TEXT VALUES //
        ToolStrip_MameVer.Text = "     "
        ' Blank placeholders until Load_Plugin fills in the MAME version, XML version and game
        ' count; Label_Loading stays visible until then.
        ToolStrip_XMLVer.Text = "     "
        ToolStrip_GameTotal.Text = "     "
        Label_Loading.Visible = True

        ' POPULATE COMBO BOX FOR SEARCH TYPES //
        log.Log_Data("Loading search types...")
        ' The populate helper takes the combo and returns it, and the result is assigned back. The
        ' guard on the next line selects the first item only when there are at least two items;
        ' with a single item nothing is selected.
        Combo_Search_Type = mame.Populate_Search_Combo_Box(Combo_Search_Type)
        If (Combo_Search_Type.Items.Count - 1) > 0 Then Combo_Search_Type.SelectedIndex = 0

        ' POPULATE COMBO BOX FOR ARGUMENTS //
        log.Log_Data("Loading command-line switches...")
        ' Selecting index 0 on the next line raises Combo_SwitchCat_SelectedIndexChanged. That
        ' handler loads the category's switch table and then selects its first switch.
        Combo_SwitchCat = sw.Build_Switch_Box(Combo_SwitchCat)
        If (Combo_SwitchCat.Items.Count - 1) > 0 Then Combo_SwitchCat.SelectedIndex = 0

        ' ADD LAUNCH BEFORE & AFTER OPTIONS //
        Combo_Emu_Launch.Items.Add("LAUNCH BEFORE:")
        ' The item order fixes indexes 0, 1 and 2, which the launch handlers map to the
        ' launchbefore, launchafter and launchalso settings. Reordering these lines would pair the
        ' wrong stored command with each label.
        Combo_Emu_Launch.Items.Add("LAUNCH AFTER:")
        Combo_Emu_Launch.Items.Add("ALSO LAUNCH:")

        ' DEFAULT LABEL BOXES //
        Default_Labels()

        ' ACQUIRE GAMEEX AND MAME INFO //
        log.Log_Data("Getting GameEx info...")
        ' Runs after Initialize_Plugin has loaded Settings.xml, because the path lookups read xml
        ' first. It also sets MAME_Path, which the Shown handler checks next.
        Get_GameEx_MAME_Info()

        ' CONFIGURATION LOADED OK //
        log.Log_Data("Configuration initialized OK!")

    End Sub

    ' CONFIGURATION FORM SHOW //
    Private Sub Configuration_Showing(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        ' Shown fires after Load, so MAME_Path here already holds the value chosen in
        ' Get_GameEx_MAME_Info.
        Dim NewThread As Threading.Thread

        ' CHECK MAME EXE PATH //
        If (MAME_Path Is Nothing) = True Or File.Exists(MAME_Path) = False Then
            ' Or evaluates both sides, which is harmless here because File.Exists returns False
            ' for a Nothing path rather than throwing.
            Dim a As New Notice("OH NO!!!", "Your MAME exe is not specified or does not exist!" & Environment.NewLine & "Please check your GameEx MAME settings and try again!", "MAME Error!", Nothing)
            a.ShowDialog()
            ' Exit Sub keeps the loader thread from starting after the form has been closed. The
            ' form closes once this handler has returned.
            BeginInvoke(New MethodInvoker(AddressOf Close))
            Exit Sub
        End If

        ' FORM DESIGN COMPLETE //
        wait_fm = New Wait("Loading...")
        ' wait_fm holds the open Wait form. Load_Plugin closes it and sets it back to Nothing when
        ' it finishes, and also closes it when XML regeneration fails.
        wait_fm.Show()
        ' Load_Plugin is started from its own thread, runs its work on the UI thread and closes
        ' the wait form when it finishes.
        NewThread = New Threading.Thread(AddressOf Load_Plugin)
        ' No reference to the thread is kept, so nothing later joins or checks it.
        NewThread.Start()

    End Sub

    ' CONFIGURATION FORM CLOSING //
    Private Sub Configuration_Closing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

        ' SAVE SETTINGS //
        log.Log_Data("Saving configuration...")
        ' Saving here persists every xml write made during the session. That includes the catver,
        ' nplayers and history paths written in Get_GameEx_MAME_Info, which are not saved where
        ' they are written.
        xml.Save()
        log.Log_Data("Saved OK!")

        ' DISPOSE OF INITIALIZERS //
        mame = Nothing
        ' After these lines any handler reaching mame or xml sees Nothing.
        xml = Nothing

        ' C-YA //
        log.Log_Data("C-Ya!")
        Me.Dispose()

    End Sub

    ' PRELOAD CLASSES //
    Private Sub Load_Plugin()
        ' When this method is reached from the worker thread started in Configuration_Showing, it
        ' queues itself on the UI thread and returns at once, leaving the worker with nothing more
        ' to do. The rest of the method therefore always runs on the UI thread.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MethodInvoker(AddressOf Load_Plugin))
            Exit Sub
        End If

        'LOADING THEME BOX //
        Picture_Icon.Image = My.Resources.loading

        ' CHECK FOR GAMELIST //
        If File.Exists(Path.Combine(MameCommander.GameEx.Paths.Data_Path, "gamelist.txt")) Then
            ' Without gamelist.txt, Available_Games keeps its previous value, which is Nothing on
            ' the first load.
            Dim tool As New MameCommander.GameEx.DataTables

            ' POPULATE AVAILABLE GAME LIST //
            log.Log_Data("Building available game list...")
            Available_Games = New ArrayList
            ' The empty list made on the previous line is replaced by the one the tool returns.
            Available_Games = tool.Build_MAME_Available_GameList()
        End If

        ' MAME VERSION //
        log.Log_Data("Getting MAME version...")
        ToolStrip_MameVer.Text = mame.Get_MAME_Version()

        ' XML VERSION //
        log.Log_Data("Getting XML version...")
        ToolStrip_XMLVer.Text = xml.Read_MAME_XML_Version()

        ' COMPARE VERSIONS UPDATE //
        log.Log_Data("Checking versions for update...")
        Dim mame_xml As String = Path.Combine(Resources_Path, "mame.xml")
        ' The versions are compared as plain label strings, so any textual difference counts as an
        ' update. Equal strings skip straight to loading the existing mame.xml.
        If ToolStrip_MameVer.Text <> ToolStrip_XMLVer.Text Then
            log.Log_Data("Update detected!")
            ' Dropping TopMost keeps the wait form from staying above the message box that
            ' follows.
            If wait_fm IsNot Nothing Then wait_fm.TopMost = False
            Dim d As MsgBoxResult = MsgBox("Different MAME Version Detected!" & Environment.NewLine & Environment.NewLine & "Would you like to update your MAME.XML?", MsgBoxStyle.OkCancel, "MAME Commander: Update MAME.XML")

            ' CHECK DIALOG RESULT //
            If d = MsgBoxResult.Ok Then

                ' CREATE NEW MAME.XML //
                log.Log_Data("Generating updated mame.xml...")
                Try
                    ' Release_XML writes a fresh mame.xml to Resources_Path, which is then loaded,
                    ' and its version is stored in Settings.xml and shown. An exception from any
                    ' of these steps reaches the Catch, which closes the wait form and this form.
                    ' It returns before the game count or the Search button are touched, so Search
                    ' stays disabled.
                    mame.Release_XML(True, mame_xml)
                    mame.Load_XML(mame_xml)
                    xml.Write_MAME_XML_Version(mame.Get_MAME_XML_Version())
                    ToolStrip_XMLVer.Text = mame.Get_MAME_XML_Version()
                    ToolStrip_GameTotal.Text = mame.Get_All_Games_Count()
                    log.Log_Data("MAME.XML was updated OK!")
                Catch ex As Exception
                    ' CREATION OF XML FAILED! ABORT! //
                    Dim a As New Notice("OH NO!!!", "XML generation was unsuccessful!" & Environment.NewLine & "Please check the log file and try again!", "XML Error!", Nothing)
                    a.ShowDialog()
                    If wait_fm IsNot Nothing Then wait_fm.Close()
                    Me.Close()
                    Exit Sub
                End Try
            Else
                ' NO UPDATE WANTED... LOAD XML ANYWAY //
                log.Log_Data("Update cancelled! Proceeding...")
                ' Declining the update still loads the existing mame.xml, so ToolStrip_XMLVer
                ' keeps showing a version that differs from the MAME label.
                mame.Load_XML(mame_xml)
            End If
        Else
            ' NO UPDATE NEEDED... LOAD XML //
            log.Log_Data("No update was available! Proceeding...")
            mame.Load_XML(mame_xml)
        End If

        ' UPDATE GAME TOTAL //
        log.Log_Data("Getting game count...")
        ' The count is read here on every path that continues, so the value set inside the update
        ' branch is overwritten by the same call.
        ToolStrip_GameTotal.Text = mame.Get_All_Games_Count()

        ' ENABLE SEARCH BUTTON //
        Button_Search.Enabled = True

        ' LOADING COMPLETE //
        Picture_Icon.Image = My.Resources.defmameico
        Label_Loading.Visible = False
        log.Log_Data("Finished loading!")

        ' Closing and clearing wait_fm ends the load; Searching ends the same way.
        If wait_fm IsNot Nothing Then
            wait_fm.Close()
            wait_fm = Nothing
        End If
    End Sub

    ' GET GAMEEX INFO //
    Private Sub Get_GameEx_MAME_Info()
        ' This local INI_File hides the gx field for the rest of the method. It is loaded from
        ' GameEx.ini and emptied with RemoveAllSections at the end.
        Dim gx As New INI_File
        Dim exclusion As String

        'LOAD GAMEEX INI //
        log.Log_Data("Loading GameEx ini...")
        If Logger.Setup.Debug_Mode Then log.Log_Data(MameCommander.GameEx.INIs.GameEx, "GAMEEX INI READ")
        gx.Load(MameCommander.GameEx.INIs.GameEx, False)

        ' READ GLOBAL SWITCHES //
        log.Log_Data("Getting global switches...")
        ' The GameEx-wide MameOptions value is kept in Global_GX_Switches as the fallback shown
        ' when a game has no global switches of its own in Settings.xml. Setting Text_GX_Switches
        ' raises its TextChanged event, which is why Global Apply is disabled again at the end of
        ' this method.
        Global_GX_Switches = gx.GetKeyValue("General", "MameOptions")
        Text_GX_Switches.Text = Global_GX_Switches

        ' GET GLOBAL VARIABLES //
        log.Log_Data("Setting up variables...")

        ' MAME PATH //
        Dim xmlsetting As String = xml.Read_Setting_Str("mameexe")
        ' A stored mameexe setting wins only when it is non-empty and names an existing file. VB
        ' string comparison treats Nothing as an empty string, so a missing setting fails the
        ' first test. And evaluates both sides, and File.Exists returns False for Nothing without
        ' throwing.
        If (xmlsetting <> Nothing) And (File.Exists(xmlsetting) = True) Then
            MAME_Path = xmlsetting
        Else
            ' Otherwise the path is built from the ini as MamePath, a backslash and MameExe. For
            ' example, MamePath D:\Emu\MAME and MameExe mame.exe give D:\Emu\MAME\mame.exe.
            MAME_Path = gx.GetKeyValue("General", "MamePath") & "\" & gx.GetKeyValue("General", "MameExe")

            ' WRITE SETTINGS IF MAME EXE IS FOUND //
            If File.Exists(MAME_Path) = True Then
                ' The built path is stored and saved at once, but only if the file exists, so an
                ' ini value naming a missing file never reaches Settings.xml.
                xml.Write_Setting("mameexe", MAME_Path)
                xml.Save()
            End If
        End If

        ' CATVER.INI //
        If xml.Read_Setting_Str("catver") Is Nothing = False Then
            ' Is Nothing = False means the setting is present. Unlike the MAME path it is not
            ' checked against the disk, and an empty stored string still takes this branch.
            Catver_Path = MameCommander.GameEx.Paths.Fix_Data_Path(xml.Read_Setting_Str("catver"))
        Else
            ' The ini fallback is used only when Settings.xml has no value. The fixed path is
            ' written to xml but saved only by a later xml.Save, such as the one in
            ' Configuration_Closing. When both sources are empty, Catver_Path keeps whatever it
            ' held before.
            Dim c As String = gx.GetKeyValue("General", "CatverLocation")
            If c <> String.Empty Then
                Catver_Path = MameCommander.GameEx.Paths.Fix_Data_Path(c)
                xml.Write_Setting("catver", Catver_Path)
            End If
        End If

        ' NPLAYERS.INI //
        If xml.Read_Setting_Str("nplayers") Is Nothing = False Then
            ' Same two-source lookup as the catver block, using the nplayers setting and the
            ' NPlayersLocation key.
            NPlayers_Path = MameCommander.GameEx.Paths.Fix_Data_Path(xml.Read_Setting_Str("nplayers"))
        Else
            Dim d As String = gx.GetKeyValue("General", "NPlayersLocation")
            If d <> String.Empty Then
                NPlayers_Path = MameCommander.GameEx.Paths.Fix_Data_Path(d)
                xml.Write_Setting("nplayers", NPlayers_Path)
            End If
        End If

        ' HISTORY.DAT //
        If xml.Read_Setting_Str("history") Is Nothing = False Then
            ' Same lookup again, using the history setting and the HistoryLocation key.
            History_Path = MameCommander.GameEx.Paths.Fix_Data_Path(xml.Read_Setting_Str("history"))
        Else
            Dim e As String = gx.GetKeyValue("General", "HistoryLocation")
            If e <> String.Empty Then
                History_Path = MameCommander.GameEx.Paths.Fix_Data_Path(e)
                xml.Write_Setting("history", History_Path)
            End If
        End If

        ' ALEXMAMEINFO.DAT //
        If xml.Read_Setting_Str("mameinfo") Is Nothing = False Then
            ' mameinfo has no ini fallback. Without a stored value the path is reset to Nothing,
            ' whereas the three blocks above leave an older value in place.
            MameInfo_Path = MameCommander.GameEx.Paths.Fix_Data_Path(xml.Read_Setting_Str("mameinfo"))
        Else
            MameInfo_Path = Nothing
        End If

        ' CHECK IMAGE PATHS //
        Cabinet_Path = gx.GetKeyValue("General", "CabinetPath")
        ' Image folders are read straight from the ini on every load and are never stored in
        ' Settings.xml. The image lookups treat Nothing and an empty string alike through their <>
        ' Nothing tests.
        Snap_Path = gx.GetKeyValue("General", "SnapPath")
        Title_Path = gx.GetKeyValue("General", "TitlePath")
        Marquee_Path = gx.GetKeyValue("General", "MarqueePath")
        Controls_Path = gx.GetKeyValue("General", "PanelPath")
        PCB_Path = gx.GetKeyValue("General", "PCBPath")
        Icon_Path = gx.GetKeyValue("General", "IconPath")

        'DEBUG MODE PATH LIST //
        If Logger.Setup.Debug_Mode Then
            log.Log_Data("mamepath=" & MAME_Path, "GameEx.ini")
            log.Log_Data("catverpath=" & Catver_Path, "GameEx.ini")
            log.Log_Data("nplayerspath=" & NPlayers_Path, "GameEx.ini")
            log.Log_Data("historypath=" & History_Path, "GameEx.ini")
            log.Log_Data("mameinfopath=" & MameInfo_Path, "GameEx.ini")
            log.Log_Data("cabinetpath=" & Cabinet_Path, "GameEx.ini")
            log.Log_Data("snappath=" & Snap_Path, "GameEx.ini")
            log.Log_Data("titlepath=" & Title_Path, "GameEx.ini")
            log.Log_Data("marqueepath=" & Marquee_Path, "GameEx.ini")
            log.Log_Data("controlspath=" & Controls_Path, "GameEx.ini")
            log.Log_Data("pcbpath=" & PCB_Path, "GameEx.ini")
            log.Log_Data("iconpath=" & Icon_Path, "GameEx.ini")
        End If

        ' FILTER LIST //
        exclusion = gx.GetKeyValue("General", "ExcludedMameRoms")
        ' A missing key and an empty value both take the Else branch, because <> String.Empty
        ' treats Nothing as empty. The list field is then Nothing until a game is selected.
        If exclusion <> String.Empty Then
            If Logger.Setup.Debug_Mode Then log.Log_Data("excludedroms=" & exclusion, "GameEx.ini")
            ' Replace collapses doubled separators in one left-to-right pass. a;;b; becomes a;b;,
            ' which splits into a, b and an empty entry. a;;;b only becomes a;;b, so it still
            ' yields an empty entry between the names. Empty entries are kept and written back
            ' later.
            exclusion = exclusion.Replace(";;", ";")

            List_Splitter(exclusion, List_Type.Filter_List, ";"c)
        Else
            Filter_List = Nothing
        End If

        ' DON'T FILTER LIST //
        exclusion = gx.GetKeyValue("General", "DoNotFilterRoms")
        If exclusion <> String.Empty Then
            If Logger.Setup.Debug_Mode Then log.Log_Data("donotfilterroms=" & exclusion, "GameEx.ini")
            exclusion = exclusion.Replace(";;", ";")

            List_Splitter(exclusion, List_Type.Do_Not_Filter_List, ";"c)
        Else
            Do_Not_Filter_List = Nothing
        End If

        log.Log_Data("GameEx ini loaded OK!")

        ' RELEASE INI CLASS //
        gx.RemoveAllSections()

        ' DISABLE GLOBAL SWITCH BUTTON //
        Button_Global_Apply.Enabled = False

    End Sub

    ' DEFAULT LABEL VALUES //
    Private Sub Default_Labels()
        ' This also clears Label_Image_Type, so the Back and Forward image buttons do nothing
        ' until a cabinet lookup sets the label again.
        Label_Rom_Name.Text = ""
        Label_Clone_Of.Text = ""
        Label_Players.Text = ""
        Label_Developer.Text = ""
        Label_Release.Text = ""
        Label_Category.Text = ""
        Label_Status.Text = ""
        Label_Image_Type.Text = ""
    End Sub

    ' SEARCH FOR MAME //
    Private Sub Button_Search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Search.Click

        ' CHECK IF SEARCH BOX IS EMPTY //
        If Text_Search.Text = "" Then
            ' SEARCH BOX IS EMPTY //
            MsgBox("Please enter the search data!", MsgBoxStyle.OkOnly, "MAME Commander: Search Error")
            log.Log_Error("No search value added!", "SEARCH")
            Text_Search.Focus()
            Exit Sub
        End If

        ' CHECK FOR PROPER SEARCH DATA //
        If (Combo_Search_Type.SelectedItem.ToString.Contains("#") = True) Or (Combo_Search_Type.SelectedItem.ToString.Contains("Year") = True) Then
            ' Search types whose name contains # or Year require a number, and CInt is used only
            ' as a test; its result is discarded. For example, 42 passes, abc throws and is
            ' rejected, and 12.5 is accepted because CInt converts it by rounding.
            Try
                Dim i As Integer = CInt(Text_Search.Text)
            Catch ex As Exception
                MsgBox("Please enter a valid number to search for!", MsgBoxStyle.OkOnly, "MAME Commander: Search Error")
                log.Log_Error("Invalid search data entered!", "SEARCH")
                Text_Search.Clear()
                Text_Search.Focus()
                Exit Sub
            End Try
        End If

        ' INITIALIZE NEW THREAD TO WORK IN BACKGROUND //
        Button_Search.Enabled = False
        ' Search stays disabled until Searching re-enables it, so the button cannot queue a second
        ' search while one is pending.
        wait_fm = New Wait("Searching...")
        wait_fm.Show()
        ' Like Load_Plugin, Searching immediately hands itself back to the UI thread. The thread
        ' therefore only defers the search until this click handler has returned and the wait form
        ' has been shown.
        Dim SearchThread As New Thread(AddressOf Searching)
        SearchThread.Start()
    End Sub

    ' SEARCH MECHANISM //
    Private Sub Searching()
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MethodInvoker(AddressOf Searching))
            Exit Sub
        End If
        log.Log_Data("Searching...")

        ' SET LABELS //
        Combo_Game_List.Items.Clear()
        ' Controls that act on a selected game are disabled here. They are enabled again only once
        ' a game's details have been populated.
        Button_Search.Enabled = False
        Button_Image_Back.Enabled = False
        Button_Image_Forward.Enabled = False
        Button_MoreInfo.Enabled = False
        Label_Loading.Visible = True
        Picture_Icon.Image = My.Resources.loading
        Picture_Game.SizeMode = PictureBoxSizeMode.StretchImage
        Picture_Game.Image = My.Resources.cabdefault
        Default_Labels()

        ' PERFORM SEARCH //
        Search_Table_DT = New DataTable
        ' The fresh objects created on these two lines are replaced a few lines below by the
        ' search result and its sorted view.
        Search_Table_Sorted = New DataView
        ' With Rom_OnlyGameEx on, Available_Games is passed to narrow the search; otherwise
        ' Nothing is passed. The search text is lowercased first. The search type is identified by
        ' the combo's SelectedIndex, not its text, so it follows the item order from
        ' Populate_Search_Combo_Box.
        If xml.Read_Setting_Bool("Rom_OnlyGameEx") = True Then
            Search_Table_DT = mame.Search_MAME(Combo_Search_Type.SelectedIndex, Text_Search.Text.ToLower, Available_Games)
        Else
            Search_Table_DT = mame.Search_MAME(Combo_Search_Type.SelectedIndex, Text_Search.Text.ToLower, Nothing)
        End If
        If Logger.Setup.Debug_Mode Then log.Log_Data("Searching for " & Text_Search.Text.ToLower, "SEARCH")

        Dim tool As New MameCommander.GameEx.DataTables
        ' Combo items are added in the order of this sorted view, which keeps combo index i equal
        ' to view row i.
        Search_Table_Sorted = tool.Sort_Table(Search_Table_DT, "gamename", True)

        ' POPULATE GAME LIST //
        If Search_Table_DT.Rows.Count > 0 Then
            log.Log_Data("Found " & CStr(Search_Table_DT.Rows.Count()) & " matches!")
            Status_Result_Total.Text = CStr(Search_Table_DT.Rows.Count()) & " games!"

            For Each row As DataRowView In Search_Table_Sorted
                Combo_Game_List.Items.Add(row("gamename").ToString)
            Next
            Combo_Game_List.Enabled = True
            ' Setting SelectedIndex to 0 raises Combo_Game_List_SelectedIndexChanged, which fills
            ' in the details for the first sorted game.
            If Combo_Game_List.Items.Count > 0 Then Combo_Game_List.SelectedIndex = 0
            Combo_Game_List.Focus()
            Group_Emu_Advanced.Enabled = True
        Else
            ' NO MATCH FOUND //
            log.Log_Data("No matches found!")
            Status_Result_Total.Text = "0 games!"
            Combo_Game_List.Enabled = False
            Picture_Icon.Image = My.Resources.defmameico
            Group_Emu_Advanced.Enabled = False
            Text_Search.Focus()
        End If

        log.Log_Data("Searching completed!")

        'LOADING BOXES //
        Status_Result.Visible = True
        Status_Result_Total.Visible = True
        Label_Loading.Visible = False

        'REENABLE SEARCH OPTION //
        Button_Search.Enabled = True

        ' RELEASE CLASSES //
        If wait_fm IsNot Nothing Then
            wait_fm.Close()
            wait_fm = Nothing
        End If
    End Sub

    'POPULATE GAME DATA INTO INFO BOXES//
    Private Sub Combo_Game_List_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Combo_Game_List.SelectedIndexChanged
        ' Combo index i maps to row i of Search_Table_Sorted, as built in Searching. ToString on a
        ' DBNull romname gives an empty string, so such rows use an empty key for the per-rom xml
        ' reads and writes below.
        Dim index As Integer = Combo_Game_List.SelectedIndex
        Dim romname As String = Search_Table_Sorted.Item(index).Item("romname").ToString
        log.Log_Data("Populating game data for " & romname)

        ' ROMNAME //
        If Search_Table_Sorted.Item(index).Item("romname") IsNot DBNull.Value Then
            log.Log_Data("Getting switches...")
            ' GET GAME ROM NAME //
            Label_Rom_Name.Text = romname

            ' GET GLOBAL SWITCHES //
            Dim gs As String = xml.Read_Global_Switches(romname)
            ' A game-specific global switch string from Settings.xml replaces the GameEx-wide
            ' value. gs <> Nothing is False for both Nothing and an empty string, so either one
            ' falls back to Global_GX_Switches.
            If gs <> Nothing Then
                Text_GX_Switches.Text = gs
            Else
                Text_GX_Switches.Text = Global_GX_Switches
            End If

            ' GET GAME SWITCHES //
            Text_Game_Switches.Text = xml.Read_Switches(romname)

            ' DISABLE APPLY BUTTONS //
            Button_Game_Apply.Enabled = False
            ' Filling the two switch boxes raised their TextChanged handlers, which enabled both
            ' Apply buttons. Disabling them here means they light up only after a user edit.
            Button_Global_Apply.Enabled = False
        Else
            Label_Rom_Name.Text = "Unavailable"
        End If

        ' CLONEOF //
        log.Log_Data("Getting clone data...")
        ' Parent games have no cloneof. The label then tells a system BIOS, a mechanical machine
        ' and an ordinary parent apart, checked in that order, so a row flagged as both BIOS and
        ' mechanical shows as BIOS.
        If Search_Table_Sorted.Item(index).Item("cloneof") IsNot DBNull.Value Then
            Label_Clone_Of.Text = Search_Table_Sorted.Item(index).Item("cloneof").ToString
        Else
            Dim a As String = Search_Table_Sorted.Item(index).Item("is_bios").ToString
            ' And evaluates both sides, but a already holds an empty string for DBNull, so the
            ' test simply fails. The flag must be exactly lowercase yes.
            If (Search_Table_Sorted.Item(index).Item("is_bios") IsNot DBNull.Value) And (a = "yes") Then
                Label_Clone_Of.Text = "None (System BIOS)"
            Else
                Dim b As String = Search_Table_Sorted.Item(index).Item("is_mech").ToString
                If (Search_Table_Sorted.Item(index).Item("is_mech") IsNot DBNull.Value) And (b = "yes") Then
                    Label_Clone_Of.Text = "None (Mechanical)"
                Else
                    Label_Clone_Of.Text = "None (Parent)"
                End If
            End If
        End If

        ' PLAYERS //
        log.Log_Data("Getting players data...")
        If Search_Table_Sorted.Item(index).Item("players") IsNot DBNull.Value Then
            Label_Players.Text = Search_Table_Sorted.Item(index).Item("players").ToString
        Else
            Label_Players.Text = "Unavailable"
        End If

        ' MANUFACTURER //
        log.Log_Data("Getting manufacturer data...")
        If Search_Table_Sorted.Item(index).Item("manufacturer") IsNot DBNull.Value Then
            Label_Developer.Text = Search_Table_Sorted.Item(index).Item("manufacturer").ToString
        Else
            Label_Developer.Text = "Unavailable"
        End If

        ' RELEASE //
        log.Log_Data("Getting release data...")
        If Search_Table_Sorted.Item(index).Item("release") IsNot DBNull.Value Then
            Label_Release.Text = Search_Table_Sorted.Item(index).Item("release").ToString
        Else
            Label_Release.Text = "Unavailable"
        End If

        ' CATEGORY //
        log.Log_Data("Getting category value...")
        If Search_Table_Sorted.Item(index).Item("category") IsNot DBNull.Value Then
            Label_Category.Text = Search_Table_Sorted.Item(index).Item("category").ToString
        Else
            Label_Category.Text = "Unknown"
        End If

        ' STATUS //
        log.Log_Data("Getting driver status...")
        If Search_Table_Sorted.Item(index).Item("driver_status") IsNot DBNull.Value Then
            ' Emulation status is appended only after a driver status, so a row with emu_status
            ' but no driver_status shows Unknown.
            Label_Status.Text = "DRIVER: " & Search_Table_Sorted.Item(index).Item("driver_status").ToString
            If Search_Table_Sorted.Item(index).Item("emu_status") IsNot DBNull.Value Then
                Label_Status.Text &= "   EMU: " & Search_Table_Sorted.Item(index).Item("emu_status").ToString
            End If
        Else
            Label_Status.Text = "Unknown"
        End If

        ' CHECK FILTER LIST //
        log.Log_Data("Getting filter list...")
        If Filter_List IsNot Nothing Then
            ' FILTER LIST EXISTS //
            If Logger.Setup.Debug_Mode Then log.Log_Data("Parsing filter list...")
            ' Contains compares exact strings, so an ini entry that differs in case or carries
            ' spaces counts as absent.
            If Filter_List.Contains(romname) = True Then
                ' ROM WAS FOUND IN THE FILTER LIST! SWITCH BUTTONS TO PROMPT FOR FILTER REMOVAL //
                If Logger.Setup.Debug_Mode Then log.Log_Data("Found " & romname, "Filter List")
                Button_Add_Filter_List.Text = "Remove ROM From Filter List"
                Button_Add_Filter_List.ForeColor = Color.DarkRed
            Else
                ' ROM WAS NOT FOUND IN THE FILTER LIST! SWITCH BUTTON TO ADD ROM TO THE FILTER LIST //
                Button_Add_Filter_List.Text = "Add ROM To Filter List"
                Button_Add_Filter_List.ForeColor = Color.DarkGreen
            End If
        Else
            ' A Nothing list is replaced by an empty one, so the add click handler has a list to
            ' add to once a game is selected.
            Filter_List = New ArrayList
            If Logger.Setup.Debug_Mode Then log.Log_Data("Not found " & romname, "Filter List")
            Button_Add_Filter_List.Text = "Add ROM To Filter List"
            Button_Add_Filter_List.ForeColor = Color.DarkGreen
        End If

        ' CHECK DO NOT FILTER LIST //
        log.Log_Data("Getting don't filter list...")
        If Do_Not_Filter_List IsNot Nothing Then
            ' FILTER LIST EXISTS //
            If Logger.Setup.Debug_Mode Then log.Log_Data("Parsing do not filter list...")
            If Do_Not_Filter_List.Contains(romname) = True Then
                ' ROM WAS FOUND IN THE FILTER LIST! SWITCH BUTTONS TO PROMPT FOR FILTER REMOVAL //
                If Logger.Setup.Debug_Mode Then log.Log_Data("Found " & romname, "Do Not Filter List")
                Button_Add_No_Filter_List.Text = "Remove ROM From Do Not Filter List"
                Button_Add_No_Filter_List.ForeColor = Color.DarkRed
            Else
                ' ROM WAS NOT FOUND IN THE FILTER LIST! SWITCH BUTTON TO ADD ROM TO THE FILTER LIST //
                Button_Add_No_Filter_List.Text = "Add ROM To Do Not Filter List"
                Button_Add_No_Filter_List.ForeColor = Color.DarkGreen
            End If
        Else
            Do_Not_Filter_List = New ArrayList
            If Logger.Setup.Debug_Mode Then log.Log_Data("Not found " & romname, "Do Not Filter List")
            Button_Add_No_Filter_List.Text = "Add ROM To Do Not Filter List"
            Button_Add_No_Filter_List.ForeColor = Color.DarkGreen
        End If


        ' CHECK EMU OVERRIDE FOR ROMS //
        log.Log_Data("Getting emulator override information!")
        ' Setting Checked raises Check_Enable_Emu_Override_CheckedChanged when the value changes.
        ' That handler writes the same value back to Settings.xml and, when checked, selects
        ' launch type 0 and loads its command.
        If xml.Read_Emu_Override_Setting(romname) = True Then
            Check_Enable_Emu_Override.Checked = True
        Else
            Check_Enable_Emu_Override.Checked = False
        End If
        Text_Emu_Using.Text = xml.Read_Emu_Override_Path(romname)
        Text_Emu_Command.Text = xml.Read_Emu_Override_Command(romname)

        ' ENABLE FILTER BUTTONS //
        log.Log_Data("Finishing up...")
        Button_Add_Filter_List.Enabled = True
        Button_Add_No_Filter_List.Enabled = True
        Button_Image_Back.Enabled = True
        Button_Image_Forward.Enabled = True
        Button_MoreInfo.Enabled = True

        log.Log_Data("Looking for images...")

        ' IMAGES //
        Dim old_game As Image = Picture_Game.Image
        ' The previous images are captured first and disposed only after the new ones are
        ' assigned, so the picture boxes never hold a disposed image.
        Dim old_icon As Image = Picture_Icon.Image
        Picture_Game.Image = Get_Cabinet_Image(index)
        Picture_Icon.Image = Get_Game_Icon(index)
        If old_game IsNot Nothing Then old_game.Dispose()
        If old_icon IsNot Nothing Then old_icon.Dispose()

        ' Get_Cabinet_Image has just set Label_Image_Type to CABINET, so this click moves on to
        ' the snap. After a selection the box therefore shows the snap or the no-image picture,
        ' and the forward handler disposes of the cabinet image.
        Button_Image_Forward.PerformClick()

        ' GAME DATA LOADED //
        log.Log_Data("Game data populated OK!")
    End Sub

    ' ENABLE APPLY BUTTON //
    Private Sub Text_GX_Switches_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Text_GX_Switches.TextChanged
        ' Any change enables the button, including the programmatic ones during load and game
        ' selection; those callers disable it again afterwards.
        Button_Global_Apply.Enabled = True
    End Sub

    ' APPLY GLOBAL SWITCHES AND SAVE //
    Private Sub Button_Global_Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Global_Apply.Click
        ' The switches are stored per rom, keyed by the selected row's romname. With no selection
        ' there is no key and nothing is written.
        Dim index As Integer = Combo_Game_List.SelectedIndex
        If index < 0 Then Exit Sub

        ' WRITE GLOBAL SWITCHES TO SETTINGS //
        log.Log_Data("Writing global switches to settings...")
        xml.Write_Global_Switches(Search_Table_Sorted.Item(index).Item("romname").ToString(), Text_GX_Switches.Text)
        xml.Save()
        log.Log_Data("Settings were saved successfully!")

        ' DISABLE BUTTON //
        Button_Global_Apply.Enabled = False

        log.Log_Data("Updated global switches OK!")
    End Sub

    ' MAME COMMANDER CLOSE //
    Private Sub Button_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Exit.Click
        Me.Close()
    End Sub

    ' FIND GAME IMAGES //
    Private Function Get_Game_Icon(ByVal i As Integer) As System.Drawing.Image
        ' Icons are looked up by parent name first and then by the game's own name, the reverse of
        ' the artwork functions below. A clone therefore shows its parent's icon whenever one
        ' exists. Each branch returns as soon as Icon_Search gives a non-Nothing path.
        Dim image_search As New Searcher
        Dim game As String = Nothing

        ' CHECK FOR GAME PARENT //
        If Search_Table_Sorted.Item(i).Item("cloneof") IsNot DBNull.Value Then
            game = CType(Search_Table_Sorted.Item(i).Item("cloneof"), String)

            ' FIND ICON BY PARENT NAME //
            If Icon_Path <> Nothing Then
                Dim R As String = image_search.Icon_Search(Icon_Path, game)

                If (R Is Nothing) = False Then
                    If Logger.Setup.Debug_Mode Then log.Log_Data("Using parent icon!")
                    ' Image.FromFile keeps the file open until the returned image is disposed,
                    ' which the callers do when they replace it.
                    Return Image.FromFile(R)
                End If

            End If
        End If

        ' GET ICON BY GAME NAME //
        If Search_Table_Sorted.Item(i).Item("romname") IsNot DBNull.Value Then
            game = CType(Search_Table_Sorted.Item(i).Item("romname"), String)

            ' FIND ICON BY GAME NAME //
            If Icon_Path <> Nothing Then
                Dim R As String = image_search.Icon_Search(Icon_Path, game)

                If (R Is Nothing) = False Then
                    If Logger.Setup.Debug_Mode Then log.Log_Data("Using game icon!")
                    Return Image.FromFile(R)
                End If
            End If

        End If

        ' THROW IN DEFAULT IMAGE //
        If Logger.Setup.Debug_Mode Then log.Log_Data("Using default icon!")
        ' Reached when neither name finds an icon or Icon_Path is empty.
        Return My.Resources.defmameico

    End Function

    ' GET CABINET IMAGES //
    Private Function Get_Cabinet_Image(ByVal i As Integer) As System.Drawing.Image
        ' Label_Image_Type is set before any lookup, so it reads CABINET even when the default
        ' picture is returned. The Back and Forward buttons pick the next kind from this text.
        Dim image_search As New Searcher
        Dim game As String = Nothing
        Label_Image_Type.Text = "CABINET"

        ' GET IMAGE BY GAME NAME //
        If Search_Table_Sorted.Item(i).Item("romname") IsNot DBNull.Value Then
            ' The game's own name is tried first, then the parent from cloneof, so a clone without
            ' its own cabinet falls back to its parent's.
            game = CType(Search_Table_Sorted.Item(i).Item("romname"), String)

            ' FIND CABINET BY GAME NAME //
            If Cabinet_Path <> Nothing Then
                Dim R As String = image_search.Image_Search(Cabinet_Path, game)

                If (R Is Nothing) = False Then
                    If Logger.Setup.Debug_Mode Then log.Log_Data("Using game cabinet!")
                    ' Zoom keeps a found picture's proportions, while the bundled fallback is
                    ' stretched to fill the box.
                    Picture_Game.SizeMode = PictureBoxSizeMode.Zoom
                    Return Image.FromFile(R)
                End If

            End If
        End If

        ' CHECK FOR GAME PARENT //
        If Search_Table_Sorted.Item(i).Item("cloneof") IsNot DBNull.Value Then
            game = CType(Search_Table_Sorted.Item(i).Item("cloneof"), String)

            ' FIND CABINET BY PARENT NAME //
            If Cabinet_Path <> Nothing Then
                Dim R As String = image_search.Image_Search(Cabinet_Path, game)

                If (R Is Nothing) = False Then
                    If Logger.Setup.Debug_Mode Then log.Log_Data("Using parent cabinet!")
                    Picture_Game.SizeMode = PictureBoxSizeMode.Zoom
                    Return Image.FromFile(R)
                End If
            End If
        End If

        ' THROW IN DEFAULT IMAGE //
        Picture_Game.SizeMode = PictureBoxSizeMode.StretchImage
        ' Reached when both names miss or Cabinet_Path is empty.
        Return My.Resources.CabNoImg
    End Function

    ' ACQUIRE GAME SNAP //
    Private Function Get_Snap_Image(ByVal i As Integer) As System.Drawing.Image
        ' Same own-name-then-parent search as Get_Cabinet_Image, against Snap_Path and labelled
        ' SNAP, with the same CabNoImg fallback.
        Dim image_search As New Searcher
        Dim game As String = Nothing
        Label_Image_Type.Text = "SNAP"

        ' GET IMAGE BY GAME NAME //
        If Search_Table_Sorted.Item(i).Item("romname") IsNot DBNull.Value Then
            game = CType(Search_Table_Sorted.Item(i).Item("romname"), String)

            ' FIND SNAP BY GAME NAME //
            If Snap_Path <> Nothing Then
                Dim R As String = image_search.Image_Search(Snap_Path, game)

                If (R Is Nothing) = False Then
                    If Logger.Setup.Debug_Mode Then log.Log_Data("Using game snap!")
                    Picture_Game.SizeMode = PictureBoxSizeMode.Zoom
                    Return Image.FromFile(R)
                End If
            End If

        End If

        ' CHECK FOR GAME PARENT //
        If Search_Table_Sorted.Item(i).Item("cloneof") IsNot DBNull.Value Then
            game = CType(Search_Table_Sorted.Item(i).Item("cloneof"), String)

            ' FIND SNAP BY PARENT NAME //
            If Snap_Path <> Nothing Then
                Dim R As String = image_search.Image_Search(Snap_Path, game)

                If (R Is Nothing) = False Then
                    If Logger.Setup.Debug_Mode Then log.Log_Data("Using parent snap!")
                    Picture_Game.SizeMode = PictureBoxSizeMode.Zoom
                    Return Image.FromFile(R)
                End If
            End If
        End If

        ' THROW IN DEFAULT IMAGE //
        Picture_Game.SizeMode = PictureBoxSizeMode.StretchImage
        Return My.Resources.CabNoImg
    End Function

    ' ACQUIRE GAME TITLE //
    Private Function Get_Title_Image(ByVal i As Integer) As System.Drawing.Image
        ' Same search against Title_Path, labelled TITLE.
        Dim image_search As New Searcher
        Dim game As String = Nothing
        Label_Image_Type.Text = "TITLE"

        ' GET IMAGE BY GAME NAME //
        If Search_Table_Sorted.Item(i).Item("romname") IsNot DBNull.Value Then
            game = CType(Search_Table_Sorted.Item(i).Item("romname"), String)

            ' FIND TITLE BY GAME NAME //
            If Title_Path <> Nothing Then
                Dim R As String = image_search.Image_Search(Title_Path, game)

                If (R Is Nothing) = False Then
                    If Logger.Setup.Debug_Mode Then log.Log_Data("Using game title!")
                    Picture_Game.SizeMode = PictureBoxSizeMode.Zoom
                    Return Image.FromFile(R)
                End If
            End If

        End If

        ' CHECK FOR GAME PARENT //
        If Search_Table_Sorted.Item(i).Item("cloneof") IsNot DBNull.Value Then
            game = CType(Search_Table_Sorted.Item(i).Item("cloneof"), String)

            ' FIND TITLE BY PARENT NAME //
            If Title_Path <> Nothing Then
                Dim R As String = image_search.Image_Search(Title_Path, game)

                If (R Is Nothing) = False Then
                    If Logger.Setup.Debug_Mode Then log.Log_Data("Using parent title!")
                    Picture_Game.SizeMode = PictureBoxSizeMode.Zoom
                    Return Image.FromFile(R)
                End If
            End If
        End If

        ' THROW IN DEFAULT IMAGE //
        Picture_Game.SizeMode = PictureBoxSizeMode.StretchImage
        Return My.Resources.CabNoImg
    End Function

    ' ACQUIRE GAME PCB //
    Private Function Get_PCB_Image(ByVal i As Integer) As System.Drawing.Image
        ' Same search against PCB_Path, labelled PCB.
        Dim image_search As New Searcher
        Dim game As String = Nothing
        Label_Image_Type.Text = "PCB"

        ' GET IMAGE BY GAME NAME //
        If Search_Table_Sorted.Item(i).Item("romname") IsNot DBNull.Value Then
            game = CType(Search_Table_Sorted.Item(i).Item("romname"), String)

            ' FIND PCB BY GAME NAME //
            If PCB_Path <> Nothing Then
                Dim R As String = image_search.Image_Search(PCB_Path, game)

                If (R Is Nothing) = False Then
                    If Logger.Setup.Debug_Mode Then log.Log_Data("Using game PCB!")
                    Picture_Game.SizeMode = PictureBoxSizeMode.Zoom
                    Return Image.FromFile(R)
                End If
            End If

        End If

        ' CHECK FOR GAME PARENT //
        If Search_Table_Sorted.Item(i).Item("cloneof") IsNot DBNull.Value Then
            game = CType(Search_Table_Sorted.Item(i).Item("cloneof"), String)

            ' FIND PCB BY PARENT NAME //
            If PCB_Path <> Nothing Then
                Dim R As String = image_search.Image_Search(PCB_Path, game)

                If (R Is Nothing) = False Then
                    If Logger.Setup.Debug_Mode Then log.Log_Data("Using parent PCB!")
                    Picture_Game.SizeMode = PictureBoxSizeMode.Zoom
                    Return Image.FromFile(R)
                End If
            End If
        End If

        ' THROW IN DEFAULT IMAGE //
        Picture_Game.SizeMode = PictureBoxSizeMode.StretchImage
        Return My.Resources.CabNoImg
    End Function

    ' POPULATE SWITCH NAME BOX //
    Private Sub Combo_SwitchCat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_SwitchCat.SelectedIndexChanged
        ' The empty table made here is replaced by Fill_SwitchBox's result. When that result is
        ' Nothing, Switch_Table ends up Nothing and the name list keeps its earlier items.
        Switch_Table = New DataTable

        log.Log_Data("Getting switch data...")
        ' The category is passed by its position in Combo_SwitchCat, so it follows the item order
        ' from Build_Switch_Box.
        Switch_Table = sw.Fill_SwitchBox(Combo_SwitchCat.SelectedIndex)

        If (Switch_Table Is Nothing) = False Then
            log.Log_Data("Loading switches...")
            Combo_SwitchName.Items.Clear()
            For i As Integer = 0 To Switch_Table.Rows.Count - 1
                ' Names are added in row order, so name index k is row k of Switch_Table, which
                ' the name handler and both Add buttons rely on.
                Combo_SwitchName.Items.Add(Switch_Table.Rows(i).Item("Name"))
            Next
            ' Count > 0 means one or more items. With no switches the box stays disabled and
            ' nothing is selected.
            If Combo_SwitchName.Items.Count > 0 Then
                Combo_SwitchName.Enabled = True
                Label_SwitchName.Visible = True
                ' Selecting 0 raises Combo_SwitchName_SelectedIndexChanged for the first switch.
                Combo_SwitchName.SelectedIndex = 0
            Else
                Combo_SwitchName.Enabled = False
                Label_SwitchName.Visible = False
            End If
            log.Log_Data("Switches loaded OK!")
        Else
            log.Log_Data("Switch data not found!")
        End If
    End Sub

    ' POPULATE SWITCH DATA //
    Private Sub Combo_SwitchName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_SwitchName.SelectedIndexChanged
        ' key is the row index into Switch_Table, matching the fill order in the category handler.
        Dim key As Integer = Combo_SwitchName.SelectedIndex
        Dim str As New MameCommander.Strings

        log.Log_Data("Populating switch data...")
        Label_SwitchEx.Text = Switch_Table.Rows(key).Item("Example").ToString
        Label_SwitchEx.Visible = True
        ' The stored description is passed through Replace_Line_Breaks with the [-LF-] marker
        ' before display.
        Label_SwitchDesc.Text = str.Replace_Line_Breaks(Switch_Table.Rows(key).Item("Description").ToString, "[-LF-]")
        Label_SwitchDesc.Visible = True
        Text_Switch.Text = Switch_Table.Rows(key).Item("Switch").ToString
        Text_Switch.Visible = True
        Text_Value.Visible = True
        ' [VALUE] is a placeholder. Entering the box clears it, and both Add buttons reject it as
        ' a value.
        Text_Value.Text = "[VALUE]"

        Dim value As String = Switch_Table.Rows(key).Item("NeedsValue").ToString

        ' Only the exact strings yes and no change Enabled. Any other NeedsValue leaves the box as
        ' the previous switch left it, and the Add buttons decide whether to append a value solely
        ' from Enabled.
        If value = "yes" Then
            Text_Value.Enabled = True
        ElseIf value = "no" Then
            Text_Value.Enabled = False
        End If
        log.Log_Data("Switch data populated OK!")

        Button_AddToGame.Enabled = True
        Button_AddToGlobal.Enabled = True
    End Sub

    ' CLEAR TEXT VALUE //
    Private Sub Text_Value_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_Value.Enter
        ' Although named TextChanged, this handles Enter, so focusing the box wipes whatever it
        ' holds, including a value already typed.
        Text_Value.Clear()
    End Sub

    ' ADD SWITCH TO GAME //
    Private Sub Button_AddToGame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_AddToGame.Click
        ' A value is required only while Text_Value is enabled, and both the placeholder and an
        ' empty box count as missing.
        Dim switch_key As Integer

        ' CHECK FOR VALUE //
        If (Text_Value.Enabled = True And (Text_Value.Text = "[VALUE]" Or Text_Value.Text = "")) = True Then
            MsgBox("You must enter a value for this command-line!", MsgBoxStyle.OkOnly, "MAME Commander: Arg Error")
            log.Log_Error("No switch value entered!", "Add Switch (Game)")
            Text_Value.Focus()
            Exit Sub
        End If

        ' GET SWITCH VALUE //
        switch_key = Combo_SwitchName.SelectedIndex

        ' WRITE SWITCH TO GAME //
        If Text_Game_Switches.Text = "" Then
            ' Each switch gets a leading dash and a space before it when text already exists. With
            ' -nowindow present, switch resolution and value 640x480 give -nowindow -resolution
            ' 640x480. The change raises Text_Game_Switches_TextChanged, which enables Game Apply.
            Text_Game_Switches.Text &= "-" & Switch_Table.Rows(switch_key).Item("Switch").ToString
        Else
            Text_Game_Switches.Text &= " -" & Switch_Table.Rows(switch_key).Item("Switch").ToString
        End If

        ' WRITE VALUE TO GAME //
        If Text_Value.Enabled = True Then
            Text_Game_Switches.Text &= " " & Text_Value.Text
        End If

        log.Log_Data("Switch added to game OK!")
    End Sub

    ' ADD SWITCH TO GLOBAL //
    Private Sub Button_AddToGlobal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_AddToGlobal.Click
        ' Mirror of Button_AddToGame_Click targeting the global box. The edit enables Global Apply
        ' through its TextChanged handler and is saved only by that button.
        Dim switch_key As Integer

        ' CHECK FOR VALUE //
        If (Text_Value.Enabled = True And (Text_Value.Text = "[VALUE]" Or Text_Value.Text = "")) = True Then
            MsgBox("You must enter a value for this command-line!", MsgBoxStyle.OkOnly, "MAME Commander: Arg Error")
            log.Log_Error("No switch value entered!", "Add Switch (Global)")
            Text_Value.Focus()
            Exit Sub
        End If

        ' GET SWITCH VALUE //
        switch_key = Combo_SwitchName.SelectedIndex

        ' WRITE SWITCH TO GLOBAL //
        If Text_GX_Switches.Text = "" Then
            Text_GX_Switches.Text &= "-" & Switch_Table.Rows(switch_key).Item("Switch").ToString
        Else
            Text_GX_Switches.Text &= " -" & Switch_Table.Rows(switch_key).Item("Switch").ToString
        End If

        ' WRITE VALUE TO GLOBAL //
        If Text_Value.Enabled = True Then
            Text_GX_Switches.Text &= " " & Text_Value.Text
        End If

        log.Log_Data("Switch added to global OK!")
    End Sub

    ' ENABLE APPLY BUTTON //
    Private Sub Text_Game_Switches_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Text_Game_Switches.TextChanged
        Button_Game_Apply.Enabled = True
    End Sub

    ' SAVE GAME SWITCHES //
    Private Sub Button_Game_Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Game_Apply.Click
        ' Writes the per-game switches under the selected row's romname and saves Settings.xml at
        ' once.
        Dim index As Integer = Combo_Game_List.SelectedIndex

        ' WRITE GAME SWITCHES TO SETTINGS //
        log.Log_Data("Writing switches to settings...")
        xml.Write_Switches(Search_Table_Sorted.Item(index).Item("romname").ToString(), Text_Game_Switches.Text)
        xml.Save()
        log.Log_Data("Settings were saved successfully!")

        ' DISABLE BUTTON //
        Button_Game_Apply.Enabled = False

    End Sub

    ' SEARCH FILTERS //
    Private Sub ToolStrip_Filters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStrip_Filters.Click
        Dim NewFilter As New SearchFilters
        NewFilter.ShowDialog()
    End Sub

    ' MAME SETUP //
    Private Sub ToolStrip_MAME_EXE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStrip_MAME_EXE.Click
        Dim NewMame As New MAMESetup
        ' Only the MAME version label is refreshed after OK; MAME_Path, the XML version and the
        ' loaded mame.xml stay as they were.
        Dim d As DialogResult = NewMame.ShowDialog()

        If d = DialogResult.OK Then
            log.Log_Data("Getting MAME version...")
            ToolStrip_MameVer.Text = mame.Get_MAME_Version()
        End If
    End Sub

    ' IMAGE BUTTONS //
    Private Sub Button_Image_Back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Image_Back.Click
        ' Back cycles cabinet, PCB, title, snap and then cabinet again, the reverse of Forward.
        ' The label is compared in lowercase, and a blank label, as after Default_Labels, matches
        ' no case and leaves the picture unchanged.
        Dim old_image As Image = Picture_Game.Image
        Select Case Label_Image_Type.Text.ToLower
            Case "cabinet"
                Picture_Game.Image = Get_PCB_Image(Combo_Game_List.SelectedIndex)
            Case "snap"
                Picture_Game.Image = Get_Cabinet_Image(Combo_Game_List.SelectedIndex)
            Case "title"
                Picture_Game.Image = Get_Snap_Image(Combo_Game_List.SelectedIndex)
            Case "pcb"
                Picture_Game.Image = Get_Title_Image(Combo_Game_List.SelectedIndex)
        End Select
        ' The old image is disposed only when a new object has replaced it; with no matching case
        ' the picture is the same object and is kept.
        If old_image IsNot Nothing AndAlso old_image IsNot Picture_Game.Image Then old_image.Dispose()

    End Sub

    ''' <summary>
    ''' Forward cycles cabinet, snap, title, PCB and then cabinet again.
    ''' Combo_Game_List_SelectedIndexChanged uses one Forward click to move from the cabinet to the
    ''' snap.
    ''' </summary>
    Private Sub Button_Image_Forward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Image_Forward.Click
        Dim old_image As Image = Picture_Game.Image
        Select Case Label_Image_Type.Text.ToLower
            Case "cabinet"
                Picture_Game.Image = Get_Snap_Image(Combo_Game_List.SelectedIndex)
            Case "snap"
                Picture_Game.Image = Get_Title_Image(Combo_Game_List.SelectedIndex)
            Case "title"
                Picture_Game.Image = Get_PCB_Image(Combo_Game_List.SelectedIndex)
            Case "pcb"
                Picture_Game.Image = Get_Cabinet_Image(Combo_Game_List.SelectedIndex)
        End Select
        If old_image IsNot Nothing AndAlso old_image IsNot Picture_Game.Image Then old_image.Dispose()
    End Sub

    ' MORE INFO //
    Private Sub Button_MoreInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_MoreInfo.Click
        Dim index As Integer = Combo_Game_List.SelectedIndex
        ' The underlying DataRow of the selected view row is assigned through the GameInfo type
        ' before a new instance is created and shown modally.
        GameInfo.Rom = Search_Table_Sorted.Item(index).Row
        Dim NewGames As New GameInfo
        NewGames.ShowDialog()
    End Sub

    ' SPLIT LIST INTO AN ARRAY //
    Private Sub List_Splitter(ByVal Value As String, ByVal list As List_Type, ByVal ch As Char)
        ' Each call discards the target list and rebuilds it, keeping every split piece in order,
        ' including empty pieces and duplicates; a;b;a gives a, b, a.
        Select Case list
            Case List_Type.Filter_List
                Dim exlist(), element As String
                exlist = Nothing
                Filter_List = New ArrayList
                exlist = Value.Split(ch)
                For Each element In exlist
                    Filter_List.Add(element)
                Next

                Exit Sub

            Case List_Type.Do_Not_Filter_List
                Dim exlist(), element As String
                exlist = Nothing
                Do_Not_Filter_List = New ArrayList
                exlist = Value.Split(ch)
                For Each element In exlist
                    Do_Not_Filter_List.Add(element)
                Next

                Exit Sub

        End Select
    End Sub

    ' ADD ROM TO FILTER LIST //
    Private Sub Button_Add_Filter_List_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Add_Filter_List.Click
        Dim gx As New INI_File
        Dim index As Integer = Combo_Game_List.SelectedIndex

        ' CHECK ROM AGAINST FILTER LIST //
        If Button_Add_Filter_List.Text = "Remove ROM From Filter List" Then
            ' Whether this click removes or adds is decided only by the button text set in
            ' SelectedIndexChanged and after each click. The literal must match that text exactly.
            Filter_List.Remove(Search_Table_Sorted.Item(index).Item("romname").ToString)
            Button_Add_Filter_List.Text = "Add ROM To Filter List"
            Button_Add_Filter_List.ForeColor = Color.DarkGreen
        Else
            ' Add appends even when the rom is already present, and ArrayList.Remove deletes only
            ' the first match, so a duplicate read from the ini survives a single remove.
            Filter_List.Add(Search_Table_Sorted.Item(index).Item("romname").ToString)
            Button_Add_Filter_List.Text = "Remove ROM From Filter List"
            Button_Add_Filter_List.ForeColor = Color.DarkRed
        End If

        ' SAVE LIST TO GAMEEX INI //
        Dim filter As String = Nothing
        ' The whole list is rebuilt with a semicolon after every entry, so a and b give a;b;. An
        ' empty list leaves filter as Nothing. An empty entry from the ini adds another separator,
        ' giving a;b;;, which the load path collapses back to a;b; next time.
        For i As Integer = 0 To Filter_List.Count - 1
            filter &= Filter_List(i).ToString & ";"
        Next

        ' GameEx.ini is reloaded from disk just before the write, so the other keys that are saved
        ' come from the current file; the in-memory sections are dropped afterwards.
        gx.Load(MameCommander.GameEx.INIs.GameEx, False)
        gx.SetKeyValue("General", "ExcludedMameRoms", filter)
        gx.Save(MameCommander.GameEx.INIs.GameEx)
        gx.RemoveAllSections()
    End Sub

    ' ADD ROM TO DON'T FILTER LIST //
    Private Sub Button_Add_No_Filter_List_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Add_No_Filter_List.Click
        ' Same toggle and rewrite as Button_Add_Filter_List_Click, for Do_Not_Filter_List and the
        ' DoNotFilterRoms key. The remove branch is chosen by the exact button text set during
        ' game selection.
        Dim gx As New INI_File
        Dim index As Integer = Combo_Game_List.SelectedIndex

        ' CHECK ROM AGAINST FILTER LIST //
        If Button_Add_No_Filter_List.Text = "Remove ROM From Do Not Filter List" Then
            Do_Not_Filter_List.Remove(Search_Table_Sorted.Item(index).Item("romname").ToString)
            Button_Add_No_Filter_List.Text = "Add ROM To Do Not Filter List"
            Button_Add_No_Filter_List.ForeColor = Color.DarkGreen
        Else
            Do_Not_Filter_List.Add(Search_Table_Sorted.Item(index).Item("romname").ToString)
            Button_Add_No_Filter_List.Text = "Remove ROM From Do Not Filter List"
            Button_Add_No_Filter_List.ForeColor = Color.DarkRed
        End If

        ' SAVE LIST TO GAMEEX INI //
        Dim filter As String = Nothing
        For i As Integer = 0 To Do_Not_Filter_List.Count - 1
            filter &= Do_Not_Filter_List(i).ToString & ";"
        Next

        gx.Load(MameCommander.GameEx.INIs.GameEx, False)
        gx.SetKeyValue("General", "DoNotFilterRoms", filter)
        gx.Save(MameCommander.GameEx.INIs.GameEx)
        gx.RemoveAllSections()
    End Sub

    ' CLEAR SEARCH TEXT ON SEARCH TYPE CHANGE //
    Private Sub Combo_Search_Type_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Combo_Search_Type.SelectedIndexChanged
        ' The search box is emptied on every type change, including the first selection made
        ' during load.
        Text_Search.Clear()
        Text_Search.Focus()
    End Sub

    ' ENABLE EMULATOR OVERRIDE OPTIONS //
    Private Sub Check_Enable_Emu_Override_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_Enable_Emu_Override.CheckedChanged
        Dim index As Integer = Combo_Game_List.SelectedIndex
        ' This handler also runs when Combo_Game_List_SelectedIndexChanged sets Checked, so
        ' romname is the newly selected game and the write stores the value that was just read.
        Dim romname As String = Search_Table_Sorted.Item(index).Item("romname").ToString

        If Check_Enable_Emu_Override.Checked = True Then
            Text_Emu_Using.Enabled = True
            Text_Emu_Command.Enabled = True
            Button_Browse_Emu_Using.Enabled = True
            Text_Emu_Launch_Command.Enabled = True
            Combo_Emu_Launch.Enabled = True
            ' Selecting launch type 0 raises Combo_Emu_Launch_Changed, which loads that rom's
            ' launchbefore command into the text box.
            Combo_Emu_Launch.SelectedIndex = 0

            ' The setting is written without a save; it reaches disk on the next xml.Save, at the
            ' latest in Configuration_Closing.
            xml.Write_Emu_Override_Setting(romname, True)
        Else
            Text_Emu_Using.Enabled = False
            Text_Emu_Command.Enabled = False
            Button_Browse_Emu_Using.Enabled = False
            Text_Emu_Launch_Command.Enabled = False
            Text_Emu_Launch_Command.Enabled = False
            Combo_Emu_Launch.Enabled = False

            xml.Write_Emu_Override_Setting(romname, False)
        End If
    End Sub

    ' SELECT EMULATOR OVERRIDE //
    Private Sub Button_Browse_Emu_Using_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Browse_Emu_Using.Click
        Dim index As Integer = Combo_Game_List.SelectedIndex
        Dim romname As String = Search_Table_Sorted.Item(index).Item("romname").ToString

        File_Open = New OpenFileDialog
        File_Open.DefaultExt = "exe"
        File_Open.Filter = "Emulator|*.exe|All Files|*.*"
        File_Open.Title = "Select your emulator:"

        ' The dialog starts in the folder of the current emulator path when that folder exists,
        ' and otherwise at the root of drive C.
        If (Text_Emu_Using.Text <> "") = True Then
            If Directory.Exists(Path.GetDirectoryName(Text_Emu_Using.Text)) = True Then
                File_Open.InitialDirectory = Path.GetDirectoryName(Text_Emu_Using.Text)
            Else
                File_Open.InitialDirectory = "C:\"
            End If
        Else
            File_Open.InitialDirectory = "C:\"
        End If

        If File_Open.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Text_Emu_Using.Text = File_Open.FileName
            ' The chosen path is stored for the selected rom only when the dialog returns OK;
            ' cancelling leaves both the box and the setting unchanged.
            xml.Write_Emu_Override_Path(romname, File_Open.FileName)
        End If

        ' A new dialog is created on each click and released here.
        File_Open = Nothing
    End Sub

    ' UPDATE EMU OVERRIDE COMMAND //
    Private Sub Text_Emu_Command_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles Text_Emu_Command.Leave
        Dim index As Integer = Combo_Game_List.SelectedIndex
        Dim romname As String = Search_Table_Sorted.Item(index).Item("romname").ToString

        ' Leaving the box with text stores it as the rom's emulator command. Leaving it empty
        ' removes the emucmd setting instead of storing an empty value.
        If (Text_Emu_Command.Text <> "") = True Then
            xml.Write_Emu_Override_Command(romname, Text_Emu_Command.Text)
        Else
            xml.Remove_Setting(romname, "emucmd")
        End If
    End Sub

    ' UPDATE LAUNCH BEFORE OR LAUNCH AFTER COMMAND //
    Private Sub Text_Emu_Launch_Before_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles Text_Emu_Launch_Command.Leave
        Dim index As Integer = Combo_Game_List.SelectedIndex
        ' The launch type selected at the moment of leaving picks the key: 0 is launchbefore, 1 is
        ' launchafter and 2 is launchalso, matching the item order from Configuration_Load. An
        ' empty box removes that key.
        Dim launch_type As Integer = Combo_Emu_Launch.SelectedIndex
        Dim romname As String = Search_Table_Sorted.Item(index).Item("romname").ToString

        Select Case launch_type
            Case 0 'LAUNCH BEFORE //
                If (Text_Emu_Launch_Command.Text <> "") = True Then
                    xml.Write_Emu_Launch_Before_Command(romname, Text_Emu_Launch_Command.Text)
                Else
                    xml.Remove_Setting(romname, "launchbefore")
                End If
            Case 1 ' LAUNCH AFTER //
                If (Text_Emu_Launch_Command.Text <> "") = True Then
                    xml.Write_Emu_Launch_After_Command(romname, Text_Emu_Launch_Command.Text)
                Else
                    xml.Remove_Setting(romname, "launchafter")
                End If
            Case 2 ' ALSO LAUNCH //
                If (Text_Emu_Launch_Command.Text <> "") = True Then
                    xml.Write_Emu_Launch_Also_Command(romname, Text_Emu_Launch_Command.Text)
                Else
                    xml.Remove_Setting(romname, "launchalso")
                End If
        End Select
    End Sub

    ' LOAD EMU OVERRIDE COMMAND //
    Private Sub Combo_Emu_Launch_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles Combo_Emu_Launch.SelectedIndexChanged
        ' Loads the stored command for the chosen launch type into the shared text box, using the
        ' same index order as the save handler above.
        Dim index As Integer = Combo_Game_List.SelectedIndex
        Dim launch_type As Integer = Combo_Emu_Launch.SelectedIndex
        Dim romname As String = Search_Table_Sorted.Item(index).Item("romname").ToString

        ' With no selection (-1), no case matches and the box keeps its previous text.
        Select Case launch_type
            Case 0 'LAUNCH BEFORE //
                Text_Emu_Launch_Command.Text = xml.Read_Emu_Launch_Before_Setting(romname)
            Case 1 ' LAUNCH AFTER //
                Text_Emu_Launch_Command.Text = xml.Read_Emu_Launch_After_Setting(romname)
            Case 2 ' ALSO LAUNCH //
                Text_Emu_Launch_Command.Text = xml.Read_Emu_Launch_Also_Setting(romname)
        End Select
    End Sub

End Class
