' Exposes a front end's install layout, configuration and live state through nested classes that
' share two fields set by the outer constructor: the install folder, taken from the startup path,
' and an installed flag. Paths, INIs and MDB turn that folder into file locations. DataTables and
' General read the main INI through INI_File into tables or shared settings, and Language then
' overlays display strings chosen by the loaded language setting. MDB.GameExData loads the games
' database once and matches its rows against the shared fields of Game.Info. An instance must be
' constructed before the Processes, INIs and MDB members return anything but Nothing, and
' General.Load_General_Settings must run before Language.Load_Language_INI.
Imports System.Management
Imports System.Windows.Forms.Screen
Imports System.Data
Imports System.Data.SQLite
Imports System.Data.OleDb
Imports System.Data.Common
Imports System.IO

Namespace CydaLor
    ''' <summary>
    ''' Works as a container for the nested classes. Its two fields are Shared, so constructing one
    ''' instance configures the state read by every nested class for the rest of the process.
    ''' </summary>
    Public Class GameEx

#Region " MAIN CONTROL "

        ''' <summary>
        ''' Starts False and is set True only by the constructor. The Processes, INIs and MDB
        ''' members test it and return Nothing while it is False, and nothing in this file sets it
        ''' back to False.
        ''' </summary>
        Private Shared IsInstalled As Boolean = False
        ''' <summary>
        ''' Root of every derived path. It holds the folder of the running executable rather than a
        ''' searched-for install, so every file located here is resolved relative to that folder.
        ''' </summary>
        Private Shared GameEx_Install_Path As String = Nothing

        ''' <summary>
        ''' Each construction overwrites both shared fields. A second instance repeats the same
        ''' assignments, since Application.StartupPath stays the same for the life of the process.
        ''' </summary>
        Public Sub New()
            'Get the GameEx Install Directory.
            GameEx_Install_Path = Application.StartupPath

            'Installed?
            IsInstalled = True
        End Sub

#End Region

#Region " PATHS "

        ''' <summary>
        ''' Path builders only. None of these members checks IsInstalled or creates a directory, and
        ''' only Theme_Default_Logo_Path looks at the disk at all.
        ''' </summary>
        Public Class Paths

            Public Shared ReadOnly Property GameEx_Path() As String
                Get
                    Return GameEx_Install_Path
                End Get
            End Property

            Public Shared ReadOnly Property Plugin_Path() As String
                Get
                    ' Path.Combine supplies the separator, so an install folder of C:\Front gives
                    ' C:\Front\PLUGINS.
                    Return Path.Combine(GameEx_Install_Path, "PLUGINS")
                End Get
            End Property

            Public Shared ReadOnly Property Themes_Path() As String
                Get
                    Return Path.Combine(GameEx_Install_Path, "THEMES")
                End Get
            End Property

            ''' <summary>
            ''' The theme folder is joined to THEMES by string concatenation and then combined with
            ''' a two-level relative tail. With the install at C:\Front and Theme_Name Blue, the
            ''' result is C:\Front\THEMES\Blue\MEDIA\LOGOS. An empty Theme_Name leaves a trailing
            ''' separator that Path.Combine does not double, so the result is
            ''' C:\Front\THEMES\MEDIA\LOGOS.
            ''' </summary>
            Public Shared ReadOnly Property Theme_Logo_Path(ByVal Theme_Name As String) As String
                Get
                    Return Path.Combine(Themes_Path & "\" & Theme_Name, "MEDIA\LOGOS")
                End Get
            End Property

            Public Shared ReadOnly Property Theme_Default_Logo_Path() As String
                Get
                    ' The first candidate is one named default theme's logo folder, and only that
                    ' candidate is tested with Directory.Exists.
                    Dim s As String = Path.Combine(Themes_Path & "\Default - Media Center V1", "MEDIA\LOGOS")
                    If Directory.Exists(s) Then
                        Return s
                    Else
                        ' The fallback, a second default theme's logo folder, is returned without
                        ' any existence check. Callers may therefore receive a folder that is not
                        ' on disk.
                        Return Path.Combine(Themes_Path & "\Default - Default", "MEDIA\LOGOS")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Builds a fixed theme folder name into the path, using the same
            ''' concatenate-then-combine pattern as Theme_Logo_Path. No existence check is made.
            ''' </summary>
            Public Shared ReadOnly Property MegaMAME_Path() As String
                Get
                    Return Path.Combine(Themes_Path & "\Default - MegaMame - 1680x1050", "MEDIA\LOGOS")
                End Get
            End Property

            ''' <summary>
            ''' Lives under the current user's temp folder from Path.GetTempPath rather than under
            ''' the install folder, so it does not depend on the constructor having run. The folder
            ''' is only named here, not created.
            ''' </summary>
            Public Shared ReadOnly Property Unzipped_7z_Path() As String
                Get
                    Dim s As String = Path.GetTempPath
                    s = Path.Combine(s, "Unzipped7-Zip")
                    Return s
                End Get
            End Property

        End Class

#End Region

#Region " DATATABLE STRUCTURE "

        ''' <summary>
        ''' Turns INI sections into untyped DataTables. Columns are added by name only, so each
        ''' column has the default String type and every stored value, EmuNum included, is held as
        ''' text.
        ''' </summary>
        Public Class DataTables
            ''' <summary>A view of the table sorted on one column, ascending or descending.</summary>
            Public Function Sort_Table(ByVal Data_Table As DataTable, ByVal Column_Name As String, Optional ByVal Order_By_Asc As Boolean = True) As DataView
                ' The view's Sort string is the column name followed by ASC or DESC. Because the
                ' tables built below hold only strings, sorting on EmuNum is textual: ascending
                ' order gives 0, 1000, 12, 2 rather than numeric order. This is an instance
                ' method, so a caller needs a DataTables instance even though the builders are
                ' Shared.
                Return New DataView(Data_Table) With {.Sort = Column_Name & If(Order_By_Asc, " ASC", " DESC")}
            End Function

            ''' <summary>
            ''' Data table of Emulators data available from GameEx.INI via EMULATOR_XX sections,
            ''' the MAME emulator and Daphne.
            ''' </summary>
            ''' <returns>
            ''' Columns
            ''' <strong>EmuNum, EmuName, Enabled, StartPageName, TitleText, StartPageLogo, WorkingPath, 
            ''' RomPath, Command, LastGame, ConfigFile, Database, UseDBName, RomFilter, SnapPath, 
            ''' TitlePath, MapKeys, VideoSnapPath, BoxPath, CartPath, ManualPath, CustomBG, RemoveBrackets, 
            ''' PlayInScreenSaver, MapFile, ShowMostPlayed, RandomMostPlayed, TVAdPath, ImageNotFound</strong>
            ''' <br/>
            ''' Rows<br/>
            ''' If EmuNum = 0 then MAME Emulator<br/>
            ''' If EmuNum = 1000 then Daphne
            ''' </returns>
            ''' <remarks></remarks>
            Public Shared Function Build_Emu_List() As DataTable

                'Build and return a table of all Emulator_XX sections as a table.
                Dim dt As New System.Data.DataTable
                ' A new INI_File is loaded on every call, so the table reflects the file as it is
                ' now and nothing is cached between calls.
                Dim inf As New INI_File
                'Make sure we have the latest data from the INI.
                inf.Load(INIs.GameEx, False)
                ' Build_Data_Table adds its columns to the table passed in and returns that same
                ' object, so the reassignment keeps the same table.
                dt = Build_Data_Table(dt)

                'Do MAME
                dt.Rows.Add()
                ' Row 0 is reserved for the emulator described by the General section and is built
                ' before any numbered section is read, so callers can rely on finding it at index
                ' 0. The integer 0 is stored as the text "0", because the DataColumn converts
                ' values to its String type.
                dt.Rows(0).Item("EmuNum") = 0 'This is always emu 0, regardless of order in INI.
                dt.Rows(0).Item("EmuName") = "MAME"
                Dim tmp As String, tmpInt As Integer
                ' The disable flag is inverted into Enabled. Only the exact text True disables the
                ' row; true, 1, an empty value or any other text leaves Enabled as "True".
                tmp = inf.GetKeyValue("General", "DisableMame")
                If tmp = "True" Then
                    dt.Rows(0).Item("Enabled") = "False"
                Else
                    dt.Rows(0).Item("Enabled") = "True"
                End If
                ' For this row, StartPageName and TitleText both come from the same key. The
                ' extended columns, such as StartPageLogo, LastGame and CustomBG, are never set
                ' here and stay DBNull.
                dt.Rows(0).Item("StartPageName") = inf.GetKeyValue("General", "TitleText")
                dt.Rows(0).Item("TitleText") = inf.GetKeyValue("General", "TitleText")
                dt.Rows(0).Item("WorkingPath") = inf.GetKeyValue("General", "MamePath")
                dt.Rows(0).Item("RomPath") = inf.GetKeyValue("General", "RomPath")
                ' Command joins the executable and its options with one space. Empty options
                ' therefore leave a trailing space, as in "x.exe ", and two empty values give a
                ' single space.
                dt.Rows(0).Item("Command") = inf.GetKeyValue("General", "MameExe") & " " & inf.GetKeyValue("General", "MameOptions")
                ' The ROM filter for this row is a fixed pattern, not a value read from the INI.
                dt.Rows(0).Item("RomFilter") = "*.zip"
                dt.Rows(0).Item("SnapPath") = inf.GetKeyValue("General", "SnapPath")
                dt.Rows(0).Item("TitlePath") = inf.GetKeyValue("General", "TitlePath")
                ' For this row, column names differ from the INI keys. VideoSnapPath comes from
                ' AVISnapPath, BoxPath from CabinetPath and CartPath from PCBPath, so emulator
                ' rows and this row can be read through the same column names.
                dt.Rows(0).Item("VideoSnapPath") = inf.GetKeyValue("General", "AVISnapPath")
                dt.Rows(0).Item("BoxPath") = inf.GetKeyValue("General", "CabinetPath")
                dt.Rows(0).Item("CartPath") = inf.GetKeyValue("General", "PCBPath")
                dt.Rows(0).Item("ManualPath") = inf.GetKeyValue("General", "ManualPath")

                'Do DAPHNE
                dt.Rows.Add()
                ' Row 1 is also reserved. EmuNum 1000 lies outside the 1 to 255 section range
                ' scanned below, so it can never collide with a numbered section.
                dt.Rows(1).Item("EmuNum") = 1000 'This is always emu 1000, regardless of order in INI.
                dt.Rows(1).Item("EmuName") = "Daphne"
                ' Enabled is copied here as raw INI text, not inverted as in row 0, so its
                ' spelling depends on what the file holds.
                dt.Rows(1).Item("Enabled") = inf.GetKeyValue("Daphne", "UseDaphne")
                dt.Rows(1).Item("WorkingPath") = inf.GetKeyValue("Daphne", "DaphnePath")
                ' Same single-space join as row 0. Only the four columns assigned above are filled
                ' for this row, and the rest stay DBNull.
                dt.Rows(1).Item("Command") = inf.GetKeyValue("Daphne", "DaphneExe") & " " & inf.GetKeyValue("Daphne", "DaphneOptions")

                'do emulators.
                tmpInt = 2
                ' Section numbers 1 to 255 are probed in order, and gaps are allowed. tmpInt is
                ' the next free row index: it starts at 2 after the two fixed rows and advances
                ' only when a row is added, so rows stay contiguous even when sections are
                ' missing. If only EMULATOR_3 and EMULATOR_7 exist with titles, rows 2 and 3 hold
                ' EmuNum "3" and "7".
                For i = 1 To 255
                    ' A section that is absent is skipped. A section that exists but has an empty
                    ' TitleText is skipped as well and never gets a row, because its title doubles
                    ' as EmuName.
                    If Not inf.GetSection("EMULATOR_" & i.ToString) Is Nothing Then
                        Dim EmuName = inf.GetKeyValue("EMULATOR_" & i.ToString, "TitleText")
                        If EmuName <> String.Empty Then
                            ' j holds the same text as i.ToString and is used only to build the
                            ' section name for the remaining keys.
                            Dim j As String = i.ToString
                            dt.Rows.Add()
                            ' EmuNum is the section number, not the row index. Callers must find a
                            ' numbered emulator by searching EmuNum, not by its position in the
                            ' table.
                            dt.Rows(tmpInt).Item("EmuNum") = i.ToString
                            dt.Rows(tmpInt).Item("EmuName") = EmuName
                            ' Values are copied verbatim from the section. Unlike row 0, nothing
                            ' is normalised or inverted.
                            dt.Rows(tmpInt).Item("Enabled") = inf.GetKeyValue("EMULATOR_" & j, "Enabled")
                            dt.Rows(tmpInt).Item("StartPageName") = inf.GetKeyValue("EMULATOR_" & j, "StartPageName")
                            dt.Rows(tmpInt).Item("TitleText") = inf.GetKeyValue("EMULATOR_" & j, "TitleText")
                            dt.Rows(tmpInt).Item("StartPageLogo") = inf.GetKeyValue("EMULATOR_" & j, "StartPageLogo")
                            dt.Rows(tmpInt).Item("WorkingPath") = inf.GetKeyValue("EMULATOR_" & j, "WorkingPath")
                            dt.Rows(tmpInt).Item("RomPath") = inf.GetKeyValue("EMULATOR_" & j, "RomPath")
                            dt.Rows(tmpInt).Item("Command") = inf.GetKeyValue("EMULATOR_" & j, "Command")
                            dt.Rows(tmpInt).Item("LastGame") = inf.GetKeyValue("EMULATOR_" & j, "LastGame")
                            dt.Rows(tmpInt).Item("ConfigFile") = inf.GetKeyValue("EMULATOR_" & j, "ConfigFile")
                            dt.Rows(tmpInt).Item("Database") = inf.GetKeyValue("EMULATOR_" & j, "Database")
                            dt.Rows(tmpInt).Item("UseDBName") = inf.GetKeyValue("EMULATOR_" & j, "UseDBName")
                            dt.Rows(tmpInt).Item("RomFilter") = inf.GetKeyValue("EMULATOR_" & j, "RomFilter")
                            dt.Rows(tmpInt).Item("SnapPath") = inf.GetKeyValue("EMULATOR_" & j, "SnapPath")
                            dt.Rows(tmpInt).Item("TitlePath") = inf.GetKeyValue("EMULATOR_" & j, "TitlePath")
                            dt.Rows(tmpInt).Item("MapKeys") = inf.GetKeyValue("EMULATOR_" & j, "MapKeys")
                            dt.Rows(tmpInt).Item("VideoSnapPath") = inf.GetKeyValue("EMULATOR_" & j, "VideoSnapPath")
                            dt.Rows(tmpInt).Item("BoxPath") = inf.GetKeyValue("EMULATOR_" & j, "BoxPath")
                            dt.Rows(tmpInt).Item("CartPath") = inf.GetKeyValue("EMULATOR_" & j, "CartPath")
                            dt.Rows(tmpInt).Item("ManualPath") = inf.GetKeyValue("EMULATOR_" & j, "ManualPath")
                            'extended data
                            dt.Rows(tmpInt).Item("CustomBG") = inf.GetKeyValue("EMULATOR_" & j, "CustomBackground")
                            ' CustomBG, set on the line above, reads the CustomBackground key.
                            ' From here to the end of the row, column names match the INI key
                            ' names exactly.
                            dt.Rows(tmpInt).Item("RemoveBrackets") = inf.GetKeyValue("EMULATOR_" & j, "RemoveBrackets")
                            dt.Rows(tmpInt).Item("PlayInScreenSaver") = inf.GetKeyValue("EMULATOR_" & j, "PlayInScreenSaver")
                            dt.Rows(tmpInt).Item("MapFile") = inf.GetKeyValue("EMULATOR_" & j, "MapFile")
                            dt.Rows(tmpInt).Item("ShowMostPlayed") = inf.GetKeyValue("EMULATOR_" & j, "ShowMostPlayed")
                            dt.Rows(tmpInt).Item("RandomMostPlayed") = inf.GetKeyValue("EMULATOR_" & j, "RandomMostPlayed")
                            dt.Rows(tmpInt).Item("TVAdPath") = inf.GetKeyValue("EMULATOR_" & j, "TVAdPath")
                            dt.Rows(tmpInt).Item("ImageNotFound") = inf.GetKeyValue("EMULATOR_" & j, "ImageNotFound")
                            ' The index advances only inside the TitleText check, alongside the
                            ' dt.Rows.Add above, so it always points at the row that was just
                            ' added.
                            tmpInt = tmpInt + 1
                        End If
                    End If
                Next

                inf = Nothing
                Return dt
            End Function

            ''' <summary>
            ''' Produces a one-row table that mirrors keys of the General section, read fresh from
            ''' the INI on each call. Assignment is by column name, so the order of the lines below
            ''' does not matter. Every name used must exist in Build_MAME_Data_Table, because
            ''' DataRow.Item throws when a column name is not found.
            ''' </summary>
            Public Shared Function Build_MAME_List() As DataTable

                'Build and return a table of MAME settings.
                Dim dt As New System.Data.DataTable
                Dim inf As New INI_File
                'Make sure we have the latest data from the INI.
                inf.Load(INIs.GameEx, False)
                dt = Build_MAME_Data_Table(dt)

                ' Exactly one row is added, and callers read every setting from row 0.
                dt.Rows.Add()
                dt.Rows(0).Item("MamePath") = inf.GetKeyValue("General", "MamePath")
                dt.Rows(0).Item("MameExe") = inf.GetKeyValue("General", "MameExe")
                dt.Rows(0).Item("RomPath") = inf.GetKeyValue("General", "RomPath")
                dt.Rows(0).Item("UseAdvanceMame") = inf.GetKeyValue("General", "UseAdvanceMame")
                dt.Rows(0).Item("AdvanceMameExe") = inf.GetKeyValue("General", "AdvanceMameExe")
                dt.Rows(0).Item("AdvanceMamePath") = inf.GetKeyValue("General", "AdvanceMamePath")
                dt.Rows(0).Item("AdvanceMameOptions") = inf.GetKeyValue("General", "AdvanceMameOptions")
                dt.Rows(0).Item("UseZinc") = inf.GetKeyValue("General", "UseZinc")
                dt.Rows(0).Item("ZincExe") = inf.GetKeyValue("General", "ZincExe")
                dt.Rows(0).Item("ZincPath") = inf.GetKeyValue("General", "ZincPath")
                dt.Rows(0).Item("ZincOptions") = inf.GetKeyValue("General", "ZincOptions")
                dt.Rows(0).Item("UseModel2") = inf.GetKeyValue("General", "UseModel2")
                dt.Rows(0).Item("Model2Path") = inf.GetKeyValue("General", "Model2Path")
                dt.Rows(0).Item("EnableClientServerMame") = inf.GetKeyValue("General", "EnableClientServerMame")
                dt.Rows(0).Item("ClientServerMamePath") = inf.GetKeyValue("General", "ClientServerMamePath")
                dt.Rows(0).Item("ClientServerMameExe") = inf.GetKeyValue("General", "ClientServerMameExe")
                dt.Rows(0).Item("ZincExe") = inf.GetKeyValue("General", "ZincExe")
                dt.Rows(0).Item("TitleText") = inf.GetKeyValue("General", "TitleText")
                dt.Rows(0).Item("OnlyWorking") = inf.GetKeyValue("General", "OnlyWorking")
                dt.Rows(0).Item("AllowImperfect") = inf.GetKeyValue("General", "AllowImperfect")
                dt.Rows(0).Item("VerifyRoms") = inf.GetKeyValue("General", "VerifyRoms")
                dt.Rows(0).Item("OnlyRoms") = inf.GetKeyValue("General", "OnlyRoms")
                dt.Rows(0).Item("GameFilter") = inf.GetKeyValue("General", "GameFilter")
                dt.Rows(0).Item("GameFilterOn") = inf.GetKeyValue("General", "GameFilterOn")
                ' ExcludedMameRoms is filled here in key order, although Build_MAME_Data_Table
                ' adds it near the end. Since rows are addressed by column name, the difference
                ' has no effect.
                dt.Rows(0).Item("ExcludedMameRoms") = inf.GetKeyValue("General", "ExcludedMameRoms")
                dt.Rows(0).Item("NoAdult") = inf.GetKeyValue("General", "NoAdult")
                dt.Rows(0).Item("NoClones") = inf.GetKeyValue("General", "NoClones")
                dt.Rows(0).Item("MameOptions") = inf.GetKeyValue("General", "MameOptions")
                dt.Rows(0).Item("ArcadeMode") = inf.GetKeyValue("General", "ArcadeMode")
                dt.Rows(0).Item("SnapPath") = inf.GetKeyValue("General", "SnapPath")
                dt.Rows(0).Item("AVISnapPath") = inf.GetKeyValue("General", "AVISnapPath")
                dt.Rows(0).Item("MarqueePath") = inf.GetKeyValue("General", "MarqueePath")
                dt.Rows(0).Item("PanelPath") = inf.GetKeyValue("General", "PanelPath")
                dt.Rows(0).Item("TitlePath") = inf.GetKeyValue("General", "TitlePath")
                dt.Rows(0).Item("IconPath") = inf.GetKeyValue("General", "IconPath")
                dt.Rows(0).Item("ManualPath") = inf.GetKeyValue("General", "ManualPath")
                dt.Rows(0).Item("PCBPath") = inf.GetKeyValue("General", "PCBPath")
                dt.Rows(0).Item("Cabinet3DPath") = inf.GetKeyValue("General", "Cabinet3DPath")
                dt.Rows(0).Item("CabinetPath") = inf.GetKeyValue("General", "CabinetPath")
                dt.Rows(0).Item("GameExtenderCustomImageMamePath") = inf.GetKeyValue("General", "GameExtenderCustomImageMamePath")
                dt.Rows(0).Item("BakSnapPath") = inf.GetKeyValue("General", "BakSnapPath")
                dt.Rows(0).Item("CatverLocation") = inf.GetKeyValue("General", "CatverLocation")
                dt.Rows(0).Item("NPlayersLocation") = inf.GetKeyValue("General", "NPlayersLocation")
                dt.Rows(0).Item("HistoryLocation") = inf.GetKeyValue("General", "HistoryLocation")
                dt.Rows(0).Item("InfoLocation") = inf.GetKeyValue("General", "InfoLocation")
                dt.Rows(0).Item("CommandLocation") = inf.GetKeyValue("General", "CommandLocation")
                dt.Rows(0).Item("MameFavoritesIni") = inf.GetKeyValue("General", "MameFavoritesIni")
                dt.Rows(0).Item("CustomMameFolderPath") = inf.GetKeyValue("General", "CustomMameFolderPath")
                dt.Rows(0).Item("DisableMame") = inf.GetKeyValue("General", "DisableMame")
                dt.Rows(0).Item("CPEnabled") = inf.GetKeyValue("General", "CPEnabled")
                dt.Rows(0).Item("CPPath") = inf.GetKeyValue("General", "CPPath")
                dt.Rows(0).Item("ShowVector") = inf.GetKeyValue("General", "ShowVector")
                dt.Rows(0).Item("ShowNeoGeo") = inf.GetKeyValue("General", "ShowNeoGeo")
                dt.Rows(0).Item("ShowOriginal") = inf.GetKeyValue("General", "ShowOriginal")
                dt.Rows(0).Item("ShowAdult") = inf.GetKeyValue("General", "ShowAdult")
                dt.Rows(0).Item("ShowCPS") = inf.GetKeyValue("General", "ShowCPS")
                dt.Rows(0).Item("ShowAtari") = inf.GetKeyValue("General", "ShowAtari")
                dt.Rows(0).Item("ShowGolden") = inf.GetKeyValue("General", "ShowGolden")
                dt.Rows(0).Item("ShowLightGun") = inf.GetKeyValue("General", "ShowLightGun")
                ' The column is ShowTrackBall while the key read is ShowTrackball. DataTable
                ' column lookup falls back to a case-insensitive match when the name is unique, so
                ' the assignment reaches the column added in Build_MAME_Data_Table.
                dt.Rows(0).Item("ShowTrackBall") = inf.GetKeyValue("General", "ShowTrackball")
                dt.Rows(0).Item("ShowSpinner") = inf.GetKeyValue("General", "ShowSpinner")
                dt.Rows(0).Item("ShowMulti") = inf.GetKeyValue("General", "ShowMulti")
                dt.Rows(0).Item("Show4Player") = inf.GetKeyValue("General", "Show4Player")
                dt.Rows(0).Item("ShowAllMame") = inf.GetKeyValue("General", "ShowAllMame")
                dt.Rows(0).Item("ShowNotPlayed") = inf.GetKeyValue("General", "ShowNotPlayed")
                dt.Rows(0).Item("ShowLastPlayed") = inf.GetKeyValue("General", "ShowLastPlayed")
                dt.Rows(0).Item("ShowOnlineLists") = inf.GetKeyValue("General", "ShowOnlineLists")
                dt.Rows(0).Item("ShowCHD") = inf.GetKeyValue("General", "ShowCHD")
                dt.Rows(0).Item("ShowHorizVert") = inf.GetKeyValue("General", "ShowHorizVert")
                dt.Rows(0).Item("ShowHorizontal") = inf.GetKeyValue("General", "ShowHorizontal")
                dt.Rows(0).Item("ShowVertical") = inf.GetKeyValue("General", "ShowVertical")
                dt.Rows(0).Item("ShowHistoryAndMameInfo") = inf.GetKeyValue("General", "ShowHistoryAndMameInfo")
                dt.Rows(0).Item("NoCasino") = inf.GetKeyValue("General", "NoCasino")
                ' These last three columns form a separate group in Build_MAME_Data_Table and are
                ' filled here as the final assignments before the table is returned.
                dt.Rows(0).Item("EnableBezel") = inf.GetKeyValue("General", "EnableBezel")
                dt.Rows(0).Item("EnableHiScore") = inf.GetKeyValue("General", "EnableHiScore")
                dt.Rows(0).Item("AutoRotateMame") = inf.GetKeyValue("General", "AutoRotateMame")

                Return dt

            End Function

            ''' <summary>
            ''' Adds the column set used by every row of Build_Emu_List to the table passed in and
            ''' returns that table. Adding an existing name raises DuplicateNameException, so this
            ''' must be called only on a new, empty table.
            ''' </summary>
            Private Shared Function Build_Data_Table(ByVal dt As DataTable) As DataTable
                'EXTENDED EMULATOR DATA TABLE/ROW STRUCTURE CODE:
                dt.Columns.Add("EmuNum")
                ' Columns are untyped Strings. Adding or renaming one here needs the matching
                ' change in Build_Emu_List, because rows are filled by column name.
                dt.Columns.Add("EmuName")
                'basic 
                dt.Columns.Add("Enabled")
                dt.Columns.Add("StartPageName")
                dt.Columns.Add("TitleText")
                dt.Columns.Add("StartPageLogo")
                dt.Columns.Add("WorkingPath")
                dt.Columns.Add("RomPath")
                dt.Columns.Add("Command")
                dt.Columns.Add("LastGame")
                dt.Columns.Add("ConfigFile")
                dt.Columns.Add("Database")
                dt.Columns.Add("UseDBName")
                dt.Columns.Add("RomFilter")
                dt.Columns.Add("SnapPath")
                dt.Columns.Add("TitlePath")
                dt.Columns.Add("MapKeys")
                dt.Columns.Add("VideoSnapPath")
                dt.Columns.Add("BoxPath")
                dt.Columns.Add("CartPath")
                dt.Columns.Add("ManualPath")
                'extended data
                dt.Columns.Add("CustomBG")
                ' The extended columns are filled only for numbered emulator sections. The two
                ' fixed rows leave them DBNull.
                dt.Columns.Add("RemoveBrackets")
                dt.Columns.Add("PlayInScreenSaver")
                dt.Columns.Add("MapFile")
                dt.Columns.Add("ShowMostPlayed")
                dt.Columns.Add("RandomMostPlayed")
                dt.Columns.Add("TVAdPath")
                dt.Columns.Add("ImageNotFound")

                Return dt
            End Function

            ''' <summary>
            ''' Defines the schema of the single-row table built by Build_MAME_List. As with
            ''' Build_Data_Table, a second call on the same table would fail on the first duplicate
            ''' column name.
            ''' </summary>
            Private Shared Function Build_MAME_Data_Table(ByVal dt As DataTable) As DataTable

                'MAME DATA TABLE/ROW STRUCTURE CODE:
                dt.Columns.Add("MamePath")
                dt.Columns.Add("MameExe")
                dt.Columns.Add("RomPath")
                dt.Columns.Add("UseAdvanceMame")
                dt.Columns.Add("AdvanceMameExe")
                dt.Columns.Add("AdvanceMamePath")
                dt.Columns.Add("AdvanceMameOptions")
                dt.Columns.Add("UseZinc")
                dt.Columns.Add("ZincExe")
                dt.Columns.Add("ZincPath")
                dt.Columns.Add("ZincOptions")
                dt.Columns.Add("UseModel2")
                dt.Columns.Add("Model2Path")
                dt.Columns.Add("EnableClientServerMame")
                dt.Columns.Add("ClientServerMamePath")
                dt.Columns.Add("ClientServerMameExe")
                dt.Columns.Add("TitleText")
                dt.Columns.Add("OnlyWorking")
                dt.Columns.Add("AllowImperfect")
                dt.Columns.Add("VerifyRoms")
                dt.Columns.Add("OnlyRoms")
                dt.Columns.Add("GameFilter")
                dt.Columns.Add("GameFilterOn")
                dt.Columns.Add("NoAdult")
                dt.Columns.Add("NoClones")
                dt.Columns.Add("MameOptions")
                dt.Columns.Add("ArcadeMode")
                dt.Columns.Add("SnapPath")
                dt.Columns.Add("AVISnapPath")
                dt.Columns.Add("MarqueePath")
                dt.Columns.Add("PanelPath")
                dt.Columns.Add("TitlePath")
                dt.Columns.Add("IconPath")
                dt.Columns.Add("ManualPath")
                dt.Columns.Add("PCBPath")
                dt.Columns.Add("Cabinet3DPath")
                dt.Columns.Add("CabinetPath")
                dt.Columns.Add("GameExtenderCustomImageMamePath")
                dt.Columns.Add("BakSnapPath")
                dt.Columns.Add("CatverLocation")
                dt.Columns.Add("NPlayersLocation")
                dt.Columns.Add("HistoryLocation")
                dt.Columns.Add("InfoLocation")
                dt.Columns.Add("CommandLocation")
                dt.Columns.Add("MameFavoritesIni")
                dt.Columns.Add("CustomMameFolderPath")
                dt.Columns.Add("DisableMame")
                dt.Columns.Add("CPEnabled")
                dt.Columns.Add("CPPath")
                dt.Columns.Add("ShowVector")
                dt.Columns.Add("ShowNeoGeo")
                dt.Columns.Add("ShowOriginal")
                dt.Columns.Add("ShowAdult")
                dt.Columns.Add("ShowCPS")
                dt.Columns.Add("ShowAtari")
                dt.Columns.Add("ShowGolden")
                dt.Columns.Add("ShowLightGun")
                dt.Columns.Add("ShowTrackBall")
                dt.Columns.Add("ShowSpinner")
                dt.Columns.Add("ShowMulti")
                dt.Columns.Add("Show4Player")
                dt.Columns.Add("ShowAllMame")
                dt.Columns.Add("ShowNotPlayed")
                dt.Columns.Add("ShowLastPlayed")
                dt.Columns.Add("ShowOnlineLists")
                dt.Columns.Add("ShowCHD")
                dt.Columns.Add("ShowHorizVert")
                dt.Columns.Add("ShowHorizontal")
                dt.Columns.Add("ShowVertical")
                dt.Columns.Add("ShowHistoryAndMameInfo")
                dt.Columns.Add("NoCasino")
                ' ExcludedMameRoms sits after the Show columns here. Column order matters only to
                ' consumers that list columns by position, such as a bound grid.
                dt.Columns.Add("ExcludedMameRoms")
                'temp
                dt.Columns.Add("EnableBezel")
                ' Part of the group marked temp; Build_MAME_List fills these as its final three
                ' values.
                dt.Columns.Add("EnableHiScore")
                dt.Columns.Add("AutoRotateMame")

                Return dt

            End Function

        End Class

#End Region

#Region " PROCESS CONTROLS "

        ''' <summary>
        ''' Holds one lazily built Process per companion executable. Each property builds its
        ''' Process on the first read and returns the same object on every later read, so any state
        ''' on it, such as having been started or having exited, is shared by all callers.
        ''' </summary>
        Public Class Processes

            ''' <summary>
            ''' Each field caches the object for one property below and starts as Nothing. A field
            ''' is filled at most once per process, on the first read of its property after the
            ''' constructor has set IsInstalled.
            ''' </summary>
            Private Shared p_GameEx As System.Diagnostics.Process = Nothing
            Private Shared p_GameEx_Lite As System.Diagnostics.Process = Nothing
            Private Shared p_Game_Extender As System.Diagnostics.Process = Nothing
            Private Shared p_Login As System.Diagnostics.Process = Nothing
            Private Shared p_Theme_Picker As System.Diagnostics.Process = Nothing
            Private Shared p_Weather_Setup As System.Diagnostics.Process = Nothing
            Private Shared p_Artwork_Downloader As System.Diagnostics.Process = Nothing
            Private Shared p_Plugin_Manager As System.Diagnostics.Process = Nothing
            Private Shared p_Setup_Wizard As System.Diagnostics.Process = Nothing
            Private Shared p_Log_Viewer As System.Diagnostics.Process = Nothing
            Private Shared p_MAME_Mapping_Magician As System.Diagnostics.Process = Nothing
            Private Shared p_Theme_Editor As System.Diagnostics.Process = Nothing
            Private Shared p_Movie_Database As System.Diagnostics.Process = Nothing

            ''' <summary>
            ''' On the first read, the executable path is combined from the install folder and
            ''' passed to Build_Process, and later reads return the cached object. The file's
            ''' existence is not checked, so a missing executable is only noticed when the caller
            ''' calls Start.
            ''' </summary>
            Public Shared ReadOnly Property GameEx() As System.Diagnostics.Process
                Get
                    If IsInstalled = True Then
                        If p_GameEx Is Nothing Then
                            Dim sPath As String = (Path.Combine(GameEx_Install_Path, "GameEx.exe"))
                            p_GameEx = Build_Process(sPath)
                        End If
                        Return p_GameEx
                    Else
                        Return Nothing
                    End If
                End Get
            End Property

            Public Shared ReadOnly Property GameEx_Lite() As System.Diagnostics.Process
                Get
                    If IsInstalled = True Then
                        If p_GameEx_Lite Is Nothing Then
                            Dim sPath As String = Path.Combine(GameEx_Install_Path, "GameEx_Lite.exe")
                            p_GameEx_Lite = Build_Process(sPath)
                        End If
                        Return p_GameEx_Lite
                    Else
                        Return Nothing
                    End If
                End Get
            End Property

            Public Shared ReadOnly Property Login() As System.Diagnostics.Process
                Get
                    If IsInstalled = True Then
                        If p_Login Is Nothing Then
                            Dim sPath As String = Path.Combine(GameEx_Install_Path, "Login.exe")
                            p_Login = Build_Process(sPath)
                        End If
                        Return p_Login
                    Else
                        Return Nothing
                    End If
                End Get
            End Property

            Public Shared ReadOnly Property Theme_Picker() As System.Diagnostics.Process
                Get
                    If IsInstalled = True Then
                        If p_Theme_Picker Is Nothing Then
                            ' Same lazy pattern. The property name and the executable name differ,
                            ' so search by file name when tracing which tool is launched.
                            Dim sPath As String = Path.Combine(GameEx_Install_Path, "ExtThemes.exe")
                            p_Theme_Picker = Build_Process(sPath)
                        End If
                        Return p_Theme_Picker
                    Else
                        Return Nothing
                    End If
                End Get
            End Property

            Public Shared ReadOnly Property Weather_Setup() As System.Diagnostics.Process
                Get
                    If IsInstalled = True Then
                        If p_Weather_Setup Is Nothing Then
                            Dim sPath As String = Path.Combine(GameEx_Install_Path, "WeatherSelect.exe")
                            p_Weather_Setup = Build_Process(sPath)
                        End If
                        Return p_Weather_Setup
                    Else
                        Return Nothing
                    End If
                End Get
            End Property

            Public Shared ReadOnly Property Artwork_Downloader() As System.Diagnostics.Process
                Get
                    If IsInstalled = True Then
                        If p_Artwork_Downloader Is Nothing Then
                            ' The file name contains spaces. It stays one path in
                            ' StartInfo.FileName, and with UseShellExecute False the framework
                            ' quotes it when building the command line.
                            Dim sPath As String = Path.Combine(GameEx_Install_Path, "Download Service Utility.exe")
                            p_Artwork_Downloader = Build_Process(sPath)
                        End If
                        Return p_Artwork_Downloader
                    Else
                        Return Nothing
                    End If
                End Get
            End Property

            Public Shared ReadOnly Property Plugin_Manager() As System.Diagnostics.Process
                Get
                    If IsInstalled = True Then
                        If p_Plugin_Manager Is Nothing Then
                            Dim sPath As String = Path.Combine(GameEx_Install_Path, "PluginManager.exe")
                            p_Plugin_Manager = Build_Process(sPath)
                        End If
                        Return p_Plugin_Manager
                    Else
                        Return Nothing
                    End If
                End Get
            End Property

            Public Shared ReadOnly Property Setup_Wizard() As System.Diagnostics.Process
                Get
                    If IsInstalled = True Then
                        If p_Setup_Wizard Is Nothing Then
                            Dim sPath As String = Path.Combine(GameEx_Install_Path, "SetupWizard.exe")
                            p_Setup_Wizard = Build_Process(sPath)
                        End If
                        Return p_Setup_Wizard
                    Else
                        Return Nothing
                    End If
                End Get
            End Property

            Public Shared ReadOnly Property Log_Viewer() As System.Diagnostics.Process
                Get
                    If IsInstalled = True Then
                        If p_Log_Viewer Is Nothing Then
                            Dim sPath As String = Path.Combine(GameEx_Install_Path, "ShowLog.exe")
                            p_Log_Viewer = Build_Process(sPath)
                        End If
                        Return p_Log_Viewer
                    Else
                        Return Nothing
                    End If
                End Get
            End Property

            Public Shared ReadOnly Property MAME_Mapping_Magician() As System.Diagnostics.Process
                Get
                    If IsInstalled = True Then
                        If p_MAME_Mapping_Magician Is Nothing Then
                            Dim sPath As String = Path.Combine(GameEx_Install_Path, "MAME Mapping Magician.exe")
                            p_MAME_Mapping_Magician = Build_Process(sPath)
                        End If
                        Return p_MAME_Mapping_Magician
                    Else
                        Return Nothing
                    End If
                End Get
            End Property

            Public Shared ReadOnly Property Theme_Editor() As System.Diagnostics.Process
                Get
                    If IsInstalled = True Then
                        If p_Theme_Editor Is Nothing Then
                            Dim sPath As String = Path.Combine(GameEx_Install_Path, "ThemeEditor.exe")
                            p_Theme_Editor = Build_Process(sPath)
                        End If
                        Return p_Theme_Editor
                    Else
                        Return Nothing
                    End If
                End Get
            End Property

            Public Shared ReadOnly Property Movie_Database() As System.Diagnostics.Process
                Get
                    If IsInstalled = True Then
                        If p_Movie_Database Is Nothing Then
                            Dim sPath As String = Path.Combine(GameEx_Install_Path, "MovieDatabase.exe")
                            p_Movie_Database = Build_Process(sPath)
                        End If
                        Return p_Movie_Database
                    Else
                        Return Nothing
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The GameEx GameExtender Process.
            ''' </summary>
            ''' <value></value>
            ''' <returns>GameExtender Process.</returns>
            ''' <remarks></remarks>
            Public Shared ReadOnly Property GameExtender() As System.Diagnostics.Process
                Get
                    If IsInstalled = True Then
                        If p_Game_Extender Is Nothing Then
                            ' Built and cached exactly like the other tool properties, from its
                            ' own field.
                            Dim sPath As String = Path.Combine(GameEx_Install_Path, "GameExtender.exe")
                            p_Game_Extender = Build_Process(sPath)
                        End If
                        Return p_Game_Extender
                    Else
                        Return Nothing
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Builds a Process for the given executable but does not start it; the caller decides
            ''' when to call Start. The working directory is the executable's own folder, so
            ''' C:\Front\ShowLog.exe gets C:\Front. UseShellExecute False makes Start create the
            ''' process directly, without the shell.
            ''' </summary>
            Private Shared Function Build_Process(ByVal Process_Path As String) As System.Diagnostics.Process
                Dim p As New System.Diagnostics.Process
                p.StartInfo.FileName = Process_Path
                p.StartInfo.WorkingDirectory = Path.GetDirectoryName(Process_Path)
                ' CreateNoWindow suppresses the console window of console programs. These settings
                ' are stored once and reused whenever the cached Process is started.
                p.StartInfo.CreateNoWindow = True
                p.StartInfo.UseShellExecute = False
                p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                Return p
            End Function

        End Class

#End Region

#Region " JUKEBOX CONTROLS "

        ''' <summary>
        ''' Reads what is currently playing from values kept under one registry key of the local
        ''' machine. Each read goes to the registry, so values are current and nothing is cached.
        ''' </summary>
        Public Class Jukebox

            Public Shared ReadOnly Property Song() As String
                Get
                    ' My.Computer.Registry.GetValue returns Nothing when the key is absent, and
                    ' the supplied default, also Nothing, when the value name is absent. The
                    ' result is converted to String implicitly.
                    Dim s As String = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\GameEx\LCD", "SongMovie", Nothing)
                    ' In Visual Basic, Nothing compares equal to the empty string, so this maps
                    ' both an empty value and a missing one to Nothing. Callers therefore need to
                    ' test only for Nothing.
                    If s = "" Then s = Nothing
                    Return s
                End Get
            End Property

            Public Shared ReadOnly Property Artist() As String
                Get
                    ' Same lookup and the same empty-to-Nothing rule as Song, applied to the
                    ' Artist value.
                    Dim s As String = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\GameEx\LCD", "Artist", Nothing)
                    If s = "" Then s = Nothing
                    Return s
                End Get
            End Property

            Public Shared ReadOnly Property Album() As String
                Get
                    Dim s As String = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\GameEx\LCD", "Album", Nothing)
                    If s = "" Then s = Nothing
                    Return s
                End Get
            End Property

        End Class

#End Region

#Region " CONFIG INI's "

        ''' <summary>
        ''' Resolves full paths of configuration files in the CONFIG folder. A path is cached only
        ''' after File.Exists succeeds. A missing file returns Nothing without caching, so it is
        ''' looked for again on the next read, while a cached path is never rechecked if the file is
        ''' later removed.
        ''' </summary>
        Public Class INIs

            ''' <summary>
            ''' Each field caches one property's path, and Nothing means the file has not been found
            ''' yet.
            ''' </summary>
            Private Shared i_GameEx As String = Nothing
            Private Shared i_Custom_Input As String = Nothing
            Private Shared i_Custom_Menu As String = Nothing
            Private Shared i_MAME_Emu_Map As String = Nothing
            Private Shared i_Theme_Editor As String = Nothing
            Private Shared i_Language As String = Nothing


            ''' <summary>
            ''' Full path to the GameEx configuration INI file.
            ''' </summary>
            ''' <value></value>
            ''' <returns>GameEx's GameEx.INI</returns>
            ''' <remarks>
            ''' </remarks>
            Public Shared ReadOnly Property GameEx() As String
                Get
                    If IsInstalled = True Then
                        If i_GameEx Is Nothing Then
                            ' Built by appending \CONFIG to the install folder and combining the
                            ' file name, so C:\Front gives C:\Front\CONFIG followed by the file
                            ' name.
                            Dim sPath As String = Path.Combine(GameEx_Install_Path & "\CONFIG", "GameEx.ini")
                            If File.Exists(sPath) Then
                                i_GameEx = sPath
                            Else
                                ' Returns early without touching the cache, so a file created
                                ' later is still found on a later read.
                                Return Nothing
                            End If
                        End If
                        Return i_GameEx
                    Else
                        Return Nothing
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Full path to the GameEx custom input INI file.
            ''' </summary>
            ''' <value></value>
            ''' <returns>GameEx's Custom_Input.INI</returns>
            ''' <remarks></remarks>
            Public Shared ReadOnly Property Custom_Input() As String
                Get
                    If IsInstalled = True Then
                        If i_Custom_Input Is Nothing Then
                            ' File.Exists ignores case on the usual Windows file systems, so the
                            ' lowercase file name here also matches a file stored in mixed case.
                            Dim sPath As String = Path.Combine(GameEx_Install_Path & "\CONFIG", "custominput.ini")
                            If File.Exists(sPath) Then
                                i_Custom_Input = sPath
                            Else
                                Return Nothing
                            End If
                        End If
                        Return i_Custom_Input
                    Else
                        Return Nothing
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Full path to the GameEx custom menu INI file.
            ''' </summary>
            ''' <value></value>
            ''' <returns>GameEx's CustomMenu.INI</returns>
            ''' <remarks></remarks>
            Public Shared ReadOnly Property Custom_Menu() As String
                Get
                    If IsInstalled = True Then
                        If i_Custom_Menu Is Nothing Then
                            Dim sPath As String = Path.Combine(GameEx_Install_Path & "\CONFIG", "CustomMenu.ini")
                            If File.Exists(sPath) Then
                                i_Custom_Menu = sPath
                            Else
                                Return Nothing
                            End If
                        End If
                        Return i_Custom_Menu
                    Else
                        Return Nothing
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Full path to the GameEx mame emulator map file.
            ''' </summary>
            ''' <value></value>
            ''' <returns>GameEx's mameemumap.ini</returns>
            ''' <remarks></remarks>
            Public Shared ReadOnly Property MAME_Emu_Map() As String
                Get
                    If IsInstalled = True Then
                        If i_MAME_Emu_Map Is Nothing Then
                            Dim sPath As String = Path.Combine(GameEx_Install_Path & "\CONFIG", "mameemumap.ini")
                            If File.Exists(sPath) Then
                                i_MAME_Emu_Map = sPath
                            Else
                                Return Nothing
                            End If
                        End If
                        Return i_MAME_Emu_Map
                    Else
                        Return Nothing
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Full path to the GameEx theme editor INI.
            ''' </summary>
            ''' <value></value>
            ''' <returns>GameEx's Theme Editor.INI</returns>
            ''' <remarks></remarks>
            Public Shared ReadOnly Property Theme_Editor() As String
                Get
                    If IsInstalled = True Then
                        If i_Theme_Editor Is Nothing Then
                            Dim sPath As String = Path.Combine(GameEx_Install_Path & "\CONFIG", "ThemeEditor.ini")
                            If File.Exists(sPath) Then
                                i_Theme_Editor = sPath
                            Else
                                Return Nothing
                            End If
                        End If
                        Return i_Theme_Editor
                    Else
                        Return Nothing
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Full path to a GameEx language INI file in CONFIG\LANGUAGES.
            ''' </summary>
            ''' <param name="INI_Name">Language name, e.g. English, French or German.</param>
            ''' <value></value>
            ''' <returns>GameEx's LANGUAGES\[INI_Name].INI</returns>
            ''' <remarks></remarks>
            Public Shared ReadOnly Property Language(ByVal INI_Name As String) As String
                Get
                    If IsInstalled = True Then
                        ' A single cache serves all languages. It is reused only when the cached
                        ' file name, without extension, equals the requested name ignoring case;
                        ' any other name rebuilds the path. With French.ini cached, a request for
                        ' french returns the cached path, while a request for German probes
                        ' German.ini.
                        If i_Language Is Nothing OrElse Not String.Equals(Path.GetFileNameWithoutExtension(i_Language), INI_Name, StringComparison.OrdinalIgnoreCase) Then
                            ' The requested name becomes the file name with .ini appended, so it
                            ' must be a bare name. Passing French.ini would probe French.ini.ini.
                            Dim sPath As String = Path.Combine(GameEx_Install_Path & "\CONFIG" & "\LANGUAGES", INI_Name & ".ini")
                            ' When the requested file is missing, the Else branch returns Nothing
                            ' and leaves the previously cached language in place for later
                            ' matching requests.
                            If File.Exists(sPath) Then
                                i_Language = sPath
                            Else : Return Nothing
                            End If
                        End If
                        Return i_Language
                    Else
                        Return Nothing
                    End If
                End Get
            End Property

        End Class

#End Region

#Region " DATABASE WRAPPERS "

        ''' <summary>
        ''' Locates the games database file and, through GameExData, answers questions about the
        ''' current game from it.
        ''' </summary>
        Public Class MDB

            ''' <summary>
            ''' Caches whichever database file was found first. Once set, it is not rechecked.
            ''' </summary>
            Private Shared i_GameExData As String = Nothing

            ''' <value></value>
            ''' <returns>The GameEx database where most game information is saved.</returns>
            ''' <remarks>
            ''' Looks for data.db3 first, then data.mdb, in the DATA folder.
            ''' </remarks>
            Public Shared ReadOnly Property GameEx_Main_MDB() As String
                Get
                    ' Not IsInstalled = True parses as Not (IsInstalled = True), because
                    ' comparison binds tighter than Not. The property therefore returns Nothing
                    ' until the constructor has run.
                    If Not IsInstalled = True Then Return Nothing
                    If i_GameExData Is Nothing Then
                        ' The .db3 file is tried before the .mdb file, so when both exist in DATA,
                        ' the .db3 path is returned and cached.
                        Dim sPath As String = Path.Combine(GameEx_Install_Path & "\DATA", "data.db3")
                        If File.Exists(sPath) Then
                            i_GameExData = sPath
                            Return i_GameExData
                        Else
                            sPath = Path.Combine(GameEx_Install_Path & "\DATA", "data.mdb")
                            If File.Exists(sPath) Then
                                i_GameExData = sPath
                                Return i_GameExData
                            Else
                                ' With neither file present nothing is cached, so a database
                                ' created later is found on the next read.
                                Return Nothing
                            End If
                        End If
                    End If
                    Return i_GameExData
                End Get
            End Property

#Region " DATABASE CONTROLS "

            ''' <summary>
            ''' Answers favourite and played questions, and reconciles play counts, for the game
            ''' described by Game.Info. All state is Shared: one DataSet holding the whole Data
            ''' table, loaded on first use and kept for the life of the process, so later changes to
            ''' the database are not seen by these lookups.
            ''' </summary>
            Public Structure GameExData

                ''' <summary>
                ''' A Visual Basic Structure must declare at least one instance member. This byte
                ''' meets that rule and carries no data.
                ''' </summary>
                Private Dummy As Byte

                ''' <summary>
                ''' Filled by Build_Data_Set with a table named Emulator_Data. It stays Nothing
                ''' while no database file is found, so each lookup tries the load again.
                ''' </summary>
                Private Shared Main_DS As DataSet = Nothing
                ''' <summary>
                ''' Result slots written by Get_Favorite_Data and Get_Played_Data. The properties
                ''' reset them before every lookup, because the helpers only ever set them to True.
                ''' </summary>
                Private Shared IsFavorite As Boolean = False
                Private Shared IsPlayed As Boolean = False

                ''' <summary>
                ''' Resets the flag, loads the dataset if needed, then lets Get_Favorite_Data set
                ''' it. The reset must come first, or a True left from a previous game would be
                ''' returned. With no database file, the result is False.
                ''' </summary>
                Public Shared ReadOnly Property Is_Favorite() As Boolean
                    Get
                        IsFavorite = False
                        If Main_DS Is Nothing Then Build_Data_Set()
                        Get_Favorite_Data()
                        Return IsFavorite
                    End Get
                End Property

                ''' <summary>
                ''' Same sequence as Is_Favorite, applied to the played flag and Get_Played_Data.
                ''' </summary>
                Public Shared ReadOnly Property Has_Been_Played() As Boolean
                    Get
                        IsPlayed = False
                        If Main_DS Is Nothing Then Build_Data_Set()
                        Get_Played_Data()
                        Return IsPlayed
                    End Get
                End Property


                ''' <summary>
                ''' Copies the database play count of the current game into the XML statistics when
                ''' the database count is higher. The XML count is never lowered, and no XML entry
                ''' is created where none exists.
                ''' </summary>
                Public Shared Sub Fix_Times_Played()
                    If Main_DS Is Nothing Then Build_Data_Set()

                    ' A database with no rows leaves the play counts untouched. Build_Data_Set
                    ' leaves Main_DS Nothing when no database file is found, and that case
                    ' leaves them untouched as well.
                    If Main_DS Is Nothing OrElse Main_DS.Tables("Emulator_Data").Rows.Count = 0 Then Exit Sub

                    ' Emulator 0 rows are matched on the bare ROM name, and all other emulators on
                    ' the name with extension. Only the first row whose RomFile matches is
                    ' considered.
                    If Game.Info.Emulator_Number = 0 Then
                        For Each dr As DataRow In Main_DS.Tables("Emulator_Data").Rows
                            If dr.Item("RomFile").ToString = Game.Info.ROM_Name Then
                                ' An empty TimesPlayed ends the scan with no change. DBNull counts
                                ' as empty, because its ToString returns an empty string.
                                If dr.Item("TimesPlayed").ToString = "" Then Exit For
                                Dim x As XML = New XML
                                ' The XML count is looked up by emulator number and ROM name, the
                                ' key the play statistics are written under.
                                Dim tp As String = x.Read_Times_Played(Game.Info.Emulator_Number.ToString, Game.Info.ROM_Name)
                                ' An empty XML count means there is nothing to compare against, so
                                ' nothing is written.
                                If tp <> "" Then
                                    Try
                                        ' Both counts must parse as integers, and any conversion
                                        ' failure is caught below, leaving both stores unchanged.
                                        ' Database 12 with XML 9 writes 12; database 5 with XML 9
                                        ' writes nothing.
                                        Dim tpXML As Integer = CInt(tp)
                                        Dim tpDB As Integer = CInt(dr.Item("TimesPlayed").ToString)
                                        If tpDB > tpXML Then
                                            x.Write_Times_Played(Game.Info.Emulator_Number.ToString, Game.Info.ROM_Name, tpDB.ToString)
                                        End If
                                    Catch ex As Exception
                                        'Just cant make it an integer.
                                    End Try
                                End If
                                ' Leaves after the first matching row, whether or not a value was
                                ' written.
                                Exit Sub
                            End If
                        Next
                    Else
                        For Each dr As DataRow In Main_DS.Tables("Emulator_Data").Rows
                            ' Non-zero emulators compare RomFile against the name with extension,
                            ' but the XML read and write below still key on ROM_Name, as in the
                            ' first branch.
                            If dr.Item("RomFile").ToString = Game.Info.Rom_With_Ext Then 'Only funky code has no ext, unless user is dumb.
                                If dr.Item("TimesPlayed").ToString = "" Then Exit For
                                Dim x As XML = New XML
                                Dim tp As String = x.Read_Times_Played(Game.Info.Emulator_Number.ToString, Game.Info.ROM_Name)
                                If tp <> "" Then
                                    Try
                                        Dim tpXML As Integer = CInt(tp)
                                        Dim tpDB As Integer = CInt(dr.Item("TimesPlayed").ToString)
                                        If tpDB > tpXML Then
                                            x.Write_Times_Played(Game.Info.Emulator_Number.ToString, Game.Info.ROM_Name, tpDB.ToString)
                                        End If
                                    Catch ex As Exception
                                        'Just cant make it an integer.
                                    End Try
                                End If
                                Exit Sub
                            End If
                        Next
                    End If

                End Sub

                ''' <summary>
                ''' Loads the whole Data table into Main_DS under the name Emulator_Data, and
                ''' returns early, leaving Main_DS Nothing, when no database path is known. The
                ''' extension test is case-sensitive, but GameEx_Main_MDB only yields the two
                ''' lowercase names, so exactly one branch runs.
                ''' </summary>
                Private Shared Sub Build_Data_Set()
                    'Get the current games database location.
                    Dim DBPath As String = GameEx.MDB.GameEx_Main_MDB
                    If DBPath Is Nothing Then Exit Sub
                    ' Main_DS is assigned before the fill, so from here on the callers' Is Nothing
                    ' checks see a dataset and do not reload it.
                    Main_DS = New DataSet
                    If Path.GetExtension(DBPath) = ".mdb" Then 'MDB Database
                        Dim cn As OleDbConnection = New OleDbConnection
                        ' The Jet 4.0 OLE DB provider opens the .mdb file. The path is wrapped in
                        ' single quotes inside the connection string.
                        cn.ConnectionString = "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source='" & DBPath & "'"
                        Dim sql As String = "SELECT * FROM Data"
                        ' The adapter is built from the connection string, so it makes its own
                        ' connection, which Fill opens and closes. cn itself is never opened, and
                        ' closing and disposing it only releases that unused object.
                        Dim da As New OleDbDataAdapter(sql, cn.ConnectionString)
                        da.Fill(Main_DS, "Emulator_Data")
                        cn.Close()
                        cn.Dispose()
                    ElseIf Path.GetExtension(DBPath) = ".db3" Then 'SQlite Database
                        Dim cn As SQLiteConnection = New SQLiteConnection
                        ' Connection string in the System.Data.SQLite form, naming version 3 of
                        ' the file format. The adapter below handles its own connection in the
                        ' same way as the OLE DB branch.
                        cn.ConnectionString = "Data Source='" & DBPath & "';Version=3;"
                        Dim sql As String = "SELECT * FROM Data"
                        Dim da As New SQLiteDataAdapter(sql, cn.ConnectionString)
                        da.Fill(Main_DS, "Emulator_Data")
                        cn.Close()
                        cn.Dispose()
                    End If
                End Sub

                ''' <summary>
                ''' Sets IsFavorite only when the first row whose RomFile matches the current game
                ''' has Favorite equal to the text "1". Any other value, True and DBNull included,
                ''' ends the scan with False, even if a later duplicate row holds 1.
                ''' </summary>
                Private Shared Sub Get_Favorite_Data()
                    'Should only connect to the games db once.
                    If Main_DS Is Nothing OrElse Main_DS.Tables("Emulator_Data").Rows.Count = 0 Then Exit Sub

                    ' Same choice of match key as in Fix_Times_Played: the bare ROM name for
                    ' emulator 0, the name with extension otherwise.
                    If Game.Info.Emulator_Number = 0 Then
                        For Each dr As DataRow In Main_DS.Tables("Emulator_Data").Rows
                            If dr.Item("RomFile").ToString = Game.Info.ROM_Name Then
                                If dr.Item("Favorite").ToString <> "1" Then Exit For
                                IsFavorite = True
                                Exit Sub
                            End If
                        Next
                    Else
                        For Each dr As DataRow In Main_DS.Tables("Emulator_Data").Rows
                            If dr.Item("RomFile").ToString = Game.Info.Rom_With_Ext Then 'Only funky code has no ext, unless user is dumb.
                                If dr.Item("Favorite").ToString <> "1" Then Exit For
                                IsFavorite = True
                                Exit Sub
                            End If
                        Next
                    End If
                End Sub

                ''' <summary>
                ''' Sets IsPlayed when the first matching row has a non-empty TimesPlayed. Any text
                ''' counts, so a stored 0 still reads as played, while DBNull reads as not played.
                ''' </summary>
                Private Shared Sub Get_Played_Data()
                    'Should only connect to the games db once.
                    If Main_DS Is Nothing OrElse Main_DS.Tables("Emulator_Data").Rows.Count = 0 Then Exit Sub

                    If Game.Info.Emulator_Number = 0 Then
                        For Each dr As DataRow In Main_DS.Tables("Emulator_Data").Rows
                            If dr.Item("RomFile").ToString = Game.Info.ROM_Name Then
                                If dr.Item("TimesPlayed").ToString = "" Then Exit For
                                IsPlayed = True
                                Exit Sub
                            End If
                        Next
                    Else
                        For Each dr As DataRow In Main_DS.Tables("Emulator_Data").Rows
                            If dr.Item("RomFile").ToString = Game.Info.Rom_With_Ext Then 'Only funky code has no ext, unless user is dumb.
                                If dr.Item("TimesPlayed").ToString = "" Then Exit For
                                IsPlayed = True
                                Exit Sub
                            End If
                        Next
                    End If
                End Sub

            End Structure

#End Region

        End Class

#End Region

#Region " CURRENTLY PLAYING GAME INFO "

        ''' <summary>
        ''' Holds the current game's details as shared fields, plus a helper that flattens bio text
        ''' into one line.
        ''' </summary>
        Public Class Game

            ''' <summary>
            ''' Used to strip formatting from Bio field returned from function.
            ''' </summary>
            ''' <param name="String">Candidate string for removing some formatting from the Game_Bio and System_Bio fields.</param>
            ''' <returns>String</returns>
            ''' <remarks>This function is provided to help with the display of the GameInfo control.</remarks>
            Public Shared Function Strip_Bio_Formatting(ByVal [String] As String) As String
                ' CRLF pairs are replaced before lone CR and LF, so each Windows line break
                ' becomes one space rather than two: "A" & vbCrLf & "B" gives "A B".
                [String] = [String].Replace(vbCrLf, " ")
                [String] = [String].Replace(vbCr, " ")
                [String] = [String].Replace(vbLf, " ")
                ' Replace makes one non-overlapping pass, so runs of spaces are shortened but not
                ' fully collapsed: three or four spaces become two.
                [String] = [String].Replace("  ", " ")
                ' Trimming comes last, so spaces produced from leading or trailing line breaks are
                ' removed too. The argument must not be Nothing, since the first Replace is called
                ' on it.
                [String] = [String].TrimStart
                [String] = [String].TrimEnd
                Return [String]
            End Function

            ''' <summary>
            ''' Provides information about the currently played game and/or emulator.
            ''' </summary>
            ''' <remarks></remarks>
            Public Structure Info

                ''' <summary>
                ''' Required instance member of the Structure. All real data lives in the Shared
                ''' fields, so there is exactly one current game per process.
                ''' </summary>
                Private Dummy As Byte

                Public Shared Category As String            'Education/Sports/Trivia/etc.
                Public Shared Year As String                'Year of the game's release
                Public Shared Developer As String           'Developer of the game
                Public Shared Publisher As String           'Publisher of the game
                Public Shared Game_Bio As String            'Game bio
                Public Shared System_Bio As String          'System bio
                ''' <summary>
                ''' GameExData compares this value with RomFile for every emulator other than 0.
                ''' </summary>
                Public Shared Rom_With_Ext As String        'Rom with extension
                Public Shared Players As String             'How many players the selected game can accommodate
                Public Shared Control As String             'Type of game control
                Public Shared Clone_Of As String            'If ROMset is a clone, the original ROMset
                Public Shared Orientation As String         'Horizontal or Vertical
                ''' <summary>
                ''' Integer and Boolean fields default to 0 and False until something assigns them.
                ''' </summary>
                Public Shared Video_Width As Integer        'Video resolution width for current game played
                Public Shared Video_Height As Integer       'Video resolution height for current game played
                Public Shared Is_Cocktail As Boolean        'Determines if a ROMset is a Cocktail arcade game

                'Emulator Info
                Public Shared Emulator_Number As Integer    'Emulator Number
                Public Shared Emulator_Name As String       'Emulator Name
                'Game Info
                Public Shared Game_Name As String           'Game name.
                Public Shared ROM_Path As String
                Public Shared ROM_Path_7z As String
                ''' <summary>
                ''' Compared with RomFile for emulator 0, and used as the key of the XML play counts
                ''' for every emulator.
                ''' </summary>
                Public Shared ROM_Name As String
                Public Shared ROM_Filter As String
                Public Shared Snap_Path As String
                Public Shared Title_Path As String
                Public Shared Video_Path As String
                Public Shared Cmd_Line As String
            End Structure

        End Class

#End Region

#Region " EMULATOR SETUP INFO "

        ''' <summary>
        ''' Shared details of the selected emulator, kept apart from the game-level data in
        ''' Game.Info.
        ''' </summary>
        Public Class Emulator

            ''' <summary>
            ''' General info for the selected emulator.
            ''' </summary>
            ''' <remarks></remarks>
            Public Structure Info

                Private Dummy As Byte

                Public Shared Start_Page_Name As String         'GameEx emulator Start Page Button Name.
                Public Shared Title_Text_Name As String         'GameEx emulator List Page Title.
                Public Shared Load_Name As String
                ''' <summary>
                ''' Separate from Game.Info.Emulator_Number. Nothing in this file keeps the two in
                ''' step, and GameExData reads only the Game.Info field.
                ''' </summary>
                Public Shared Emulator_Number As Integer        'Emulator Number
                Public Shared Emulator_Logo As String
            End Structure

        End Class

#End Region

#Region " GENERAL SETTINGS "

        Public Class General

            ''' <summary>
            ''' Loads the GameEx INI.
            ''' </summary>
            ''' <remarks></remarks>
            Public Shared Sub Load_General_Settings()
                ' A new INI_File is loaded from INIs.GameEx on every call, so calling this again
                ' picks up edits to the file.
                Dim inf As New INI_File
                inf.Load(INIs.GameEx, False)
                ' Resolutions are stored as the raw INI text; they are not parsed into numbers
                ' here.
                Settings.X_Res = inf.GetKeyValue("General", "XResolution")
                Settings.Y_Res = inf.GetKeyValue("General", "YResolution")
                Settings.Theme_Name = inf.GetKeyValue("General", "Theme")
                ' Settings.Language selects the file that Language.Load_Language_INI loads, which
                ' is why this method must run first.
                Settings.Language = inf.GetKeyValue("General", "Language")
            End Sub

            ''' <summary>
            ''' The GameEx Section of the INI (GameEx.INI)
            ''' </summary>
            ''' <remarks></remarks>
            Public Structure Settings

                Private Dummy As Byte

                ''' <summary>
                ''' These fields stay Nothing until Load_General_Settings runs.
                ''' </summary>
                Public Shared X_Res As String
                Public Shared Y_Res As String
                Public Shared Theme_Name As String
                Public Shared Language As String
            End Structure

        End Class

#End Region

#Region " LANGUAGE "

        ''' <summary>
        ''' Overlays the display strings in Text with values taken from a language INI.
        ''' </summary>
        Public Class Language

            ''' <summary>
            ''' Picks a file by language name, then copies each non-empty key of its TEXT section
            ''' into the matching Text field. A missing or empty key keeps the field's current
            ''' value: the built-in English default on the first load, or the previous language's
            ''' text on later loads.
            ''' </summary>
            Public Shared Sub Load_Language_INI()
                Dim inf As New INI_File
                Dim ss As String
                ' LCase on both sides makes the match case-insensitive, so French, FRENCH and
                ' french all load the French file. The name is passed on as typed, and
                ' INIs.Language appends .ini. An empty or unset language, or any name outside the
                ' ten listed, falls to Case Else.
                Select Case LCase(General.Settings.Language)
                    Case LCase("Brazilian-Portuguese") : inf.Load(INIs.Language(General.Settings.Language), False)
                    Case LCase("Danish") : inf.Load(INIs.Language(General.Settings.Language), False)
                    Case LCase("Dutch") : inf.Load(INIs.Language(General.Settings.Language), False)
                    Case LCase("English") : inf.Load(INIs.Language(General.Settings.Language), False)
                    Case LCase("French") : inf.Load(INIs.Language(General.Settings.Language), False)
                    Case LCase("German") : inf.Load(INIs.Language(General.Settings.Language), False)
                    Case LCase("Italian") : inf.Load(INIs.Language(General.Settings.Language), False)
                    Case LCase("Japanese") : inf.Load(INIs.Language(General.Settings.Language), False)
                    Case LCase("Spanish") : inf.Load(INIs.Language(General.Settings.Language), False)
                    Case LCase("Swedish") : inf.Load(INIs.Language(General.Settings.Language), False)
                    ' For any other language value, the TEXT section of the main INI is read
                    ' instead, so custom wording can live there.
                    Case Else : inf.Load(INIs.GameEx, False)  'if the language is defined by the user
                End Select
                ' Without a TEXT section, no field is touched and every string keeps its current
                ' value.
                If inf.SectionList.Contains("TEXT") Then
                    ss = Nothing
                    ss = inf.GetKeyValue("Text", "SearchNetFlix")
                    ' In Visual Basic, <> String.Empty is also False for Nothing, so a missing key
                    ' and an empty key are treated alike.
                    If ss <> String.Empty Then Language.Text.Search_NetFlix = ss
                    ss = inf.GetKeyValue("Text", "ByArtist")
                    If ss <> String.Empty Then Language.Text.By_Artist = ss
                    ss = inf.GetKeyValue("Text", "NetFlix")
                    If ss <> String.Empty Then Language.Text.NetFlix = ss
                    ss = inf.GetKeyValue("Text", "MameCHDList")
                    If ss <> String.Empty Then Language.Text.MAME_CHD_List = ss
                    ss = inf.GetKeyValue("Text", "MameCHDStart")
                    If ss <> String.Empty Then Language.Text.MAME_CHD_Start = ss
                    ss = inf.GetKeyValue("Text", "SteamList")
                    If ss <> String.Empty Then Language.Text.Steam_List = ss
                    ss = inf.GetKeyValue("Text", "SteamStart")
                    If ss <> String.Empty Then Language.Text.Steam_Start = ss
                    ss = inf.GetKeyValue("Text", "Banner")
                    If ss <> String.Empty Then Language.Text.Banner = ss
                    ss = inf.GetKeyValue("Text", "Downloading")
                    If ss <> String.Empty Then Language.Text.Downloading = ss
                    ss = inf.GetKeyValue("Text", "Seeking")
                    If ss <> String.Empty Then Language.Text.Seeking = ss
                    ss = inf.GetKeyValue("Text", "Download")
                    If ss <> String.Empty Then Language.Text.Download = ss
                    ss = inf.GetKeyValue("Text", "PlayBluRay")
                    If ss <> String.Empty Then Language.Text.Play_Blu_Ray = ss
                    ss = inf.GetKeyValue("Text", "GetMetaData")
                    If ss <> String.Empty Then Language.Text.Get_MetaData = ss
                    ss = inf.GetKeyValue("Text", "Touch_Help_1")
                    If ss <> String.Empty Then Language.Text.Touch_Help_1 = ss
                    ss = inf.GetKeyValue("Text", "Touch_Help_2")
                    If ss <> String.Empty Then Language.Text.Touch_Help_2 = ss
                    ss = inf.GetKeyValue("Text", "Touch_Help_3")
                    If ss <> String.Empty Then Language.Text.Touch_Help_3 = ss
                    ss = inf.GetKeyValue("Text", "Touch_Help_4")
                    If ss <> String.Empty Then Language.Text.Touch_Help_4 = ss
                    ss = inf.GetKeyValue("Text", "GameExArcadeStart")
                    If ss <> String.Empty Then Language.Text.GameEx_Arcade_Start = ss
                    ss = inf.GetKeyValue("Text", "GameExArcadeList")
                    If ss <> String.Empty Then Language.Text.GameEx_Arcade_List = ss
                    ss = inf.GetKeyValue("Text", "RipDVD")
                    If ss <> String.Empty Then Language.Text.Rip_DVD = ss
                    ss = inf.GetKeyValue("Text", "SearchMusic")
                    If ss <> String.Empty Then Language.Text.Search_Music = ss
                    ss = inf.GetKeyValue("Text", "Dialog_RippingCD")
                    If ss <> String.Empty Then Language.Text.Dialog_Ripping_CD = ss
                    ss = inf.GetKeyValue("Text", "Dialog_PleaseWait")
                    If ss <> String.Empty Then Language.Text.Dialog_Please_Wait = ss
                    ss = inf.GetKeyValue("Text", "Dialog_ScanningFolders")
                    If ss <> String.Empty Then Language.Text.Dialog_Scanning_Folders = ss
                    ss = inf.GetKeyValue("Text", "Dialog_ScanningFiles")
                    If ss <> String.Empty Then Language.Text.Dialog_Scanning_Files = ss
                    ss = inf.GetKeyValue("Text", "Dialog_LoadingDatabases")
                    If ss <> String.Empty Then Language.Text.Dialog_Loading_Databases = ss

                    ss = inf.GetKeyValue("Text", "Dialog_LoadingSettings")
                    If ss <> String.Empty Then Language.Text.Dialog_Loading_Settings = ss
                    ss = inf.GetKeyValue("Text", "Status_ListUpdated")
                    If ss <> String.Empty Then Language.Text.Status_List_Updated = ss
                    ss = inf.GetKeyValue("Text", "Status_FavRemoved")
                    If ss <> String.Empty Then Language.Text.Status_Favorites_Removed = ss
                    ss = inf.GetKeyValue("Text", "Status_FavAdded")
                    If ss <> String.Empty Then Language.Text.Status_Favorites_Added = ss
                    ss = inf.GetKeyValue("Text", "Status_ItemRemoved")
                    If ss <> String.Empty Then Language.Text.Status_Item_Removed = ss
                    ss = inf.GetKeyValue("Text", "Status_NextTrack")
                    If ss <> String.Empty Then Language.Text.Status_Next_Track = ss
                    ss = inf.GetKeyValue("Text", "Status_PreviousTrack")
                    If ss <> String.Empty Then Language.Text.Status_Previous_Track = ss
                    ss = inf.GetKeyValue("Text", "Status_Pause")
                    If ss <> String.Empty Then Language.Text.Status_Pause = ss
                    ss = inf.GetKeyValue("Text", "Status_Play")
                    If ss <> String.Empty Then Language.Text.Status_Play = ss
                    ss = inf.GetKeyValue("Text", "Status_AddedToQ")
                    If ss <> String.Empty Then Language.Text.Status_Added_To_Queue = ss
                    ss = inf.GetKeyValue("Text", "Status_NetPlayReq")
                    If ss <> String.Empty Then Language.Text.Status_Net_Play_Requested = ss
                    ss = inf.GetKeyValue("Text", "Status_NetPlayCan")
                    If ss <> String.Empty Then Language.Text.Status_Net_Play_Cancelled = ss
                    ss = inf.GetKeyValue("Text", "YouTube")
                    If ss <> String.Empty Then Language.Text.YouTube = ss
                    ss = inf.GetKeyValue("Text", "News")
                    If ss <> String.Empty Then Language.Text.News = ss
                    ss = inf.GetKeyValue("Text", "SearchYouTube")
                    If ss <> String.Empty Then Language.Text.Search_YouTube = ss
                    ss = inf.GetKeyValue("Text", "RequestNetPlay")
                    ' The key RequestNetPlay fills Status_Net_Play_Request, and CancelNetPlay
                    ' below fills Status_Net_Play_Cancel. Key names and field names do not always
                    ' match, so trace a string by its key text.
                    If ss <> String.Empty Then Language.Text.Status_Net_Play_Request = ss
                    ss = inf.GetKeyValue("Text", "CancelNetPlay")
                    If ss <> String.Empty Then Language.Text.Status_Net_Play_Cancel = ss
                    ss = inf.GetKeyValue("Text", "MameNetPlayStart")
                    If ss <> String.Empty Then Language.Text.MAME_Net_Play_Start = ss
                    ss = inf.GetKeyValue("Text", "NetPlayList")
                    If ss <> String.Empty Then Language.Text.MAME_Net_Play_List = ss
                    ss = inf.GetKeyValue("Text", "Accept")
                    If ss <> String.Empty Then Language.Text.Accept = ss
                    ss = inf.GetKeyValue("Text", "Now")
                    If ss <> String.Empty Then Language.Text.Now = ss
                    ss = inf.GetKeyValue("Text", "Next")
                    ' The key Next fills Next_0; the field has a suffix because Next is a reserved
                    ' word in Visual Basic.
                    If ss <> String.Empty Then Language.Text.Next_0 = ss
                    ss = inf.GetKeyValue("Text", "GameMusic")
                    If ss <> String.Empty Then Language.Text.Game_Music = ss
                    ss = inf.GetKeyValue("Text", "TVAdvert")
                    If ss <> String.Empty Then Language.Text.TV_Advert = ss
                    ss = inf.GetKeyValue("Text", "Commands")
                    If ss <> String.Empty Then Language.Text.Commands = ss
                    ss = inf.GetKeyValue("Text", "RecordVideo")
                    If ss <> String.Empty Then Language.Text.Record_Video = ss
                    ss = inf.GetKeyValue("Text", "ResumeGame")
                    If ss <> String.Empty Then Language.Text.Resume_Game = ss
                    ss = inf.GetKeyValue("Text", "ExitGame")
                    If ss <> String.Empty Then Language.Text.Exit_Game = ss
                    ss = inf.GetKeyValue("Text", "InGame")
                    If ss <> String.Empty Then Language.Text.In_Game = ss
                    ss = inf.GetKeyValue("Text", "Stopped")
                    If ss <> String.Empty Then Language.Text.Stopped = ss
                    ss = inf.GetKeyValue("Text", "Play")
                    If ss <> String.Empty Then Language.Text.Play = ss
                    ss = inf.GetKeyValue("Text", "ResumeDVD")
                    If ss <> String.Empty Then Language.Text.Resume_DVD = ss
                    ss = inf.GetKeyValue("Text", "NoItems")
                    If ss <> String.Empty Then Language.Text.No_Items = ss
                    ss = inf.GetKeyValue("Text", "Hibernate")
                    If ss <> String.Empty Then Language.Text.Hibernate = ss
                    ss = inf.GetKeyValue("Text", "MenuMore")
                    If ss <> String.Empty Then Language.Text.Menu_More = ss
                    ss = inf.GetKeyValue("Text", "AllGamesStart")
                    If ss <> String.Empty Then Language.Text.All_Games_Start = ss
                    ss = inf.GetKeyValue("Text", "AllGamesList")
                    If ss <> String.Empty Then Language.Text.All_Games_List = ss
                    ss = inf.GetKeyValue("Text", "NotAvailable")
                    If ss <> String.Empty Then Language.Text.Not_Available = ss
                    ss = inf.GetKeyValue("Text", "HiScore")
                    If ss <> String.Empty Then Language.Text.Hi_Score = ss
                    ss = inf.GetKeyValue("Text", "GetLyrics")
                    If ss <> String.Empty Then Language.Text.Get_Lyrics = ss
                    ss = inf.GetKeyValue("Text", "OtherSystems")
                    If ss <> String.Empty Then Language.Text.Other_Systems = ss
                    ss = inf.GetKeyValue("Text", "OpenMedia")
                    If ss <> String.Empty Then Language.Text.Open_Media = ss
                    ss = inf.GetKeyValue("Text", "Biography")
                    If ss <> String.Empty Then Language.Text.Biography = ss
                    ss = inf.GetKeyValue("Text", "MenuView")
                    If ss <> String.Empty Then Language.Text.Menu_View = ss
                    ss = inf.GetKeyValue("Text", "MenuBack")
                    If ss <> String.Empty Then Language.Text.Menu_Back = ss
                    ss = inf.GetKeyValue("Text", "MenuExit")
                    If ss <> String.Empty Then Language.Text.Menu_Exit = ss
                    ss = inf.GetKeyValue("Text", "MenuHome")
                    If ss <> String.Empty Then Language.Text.Menu_Home = ss
                    ss = inf.GetKeyValue("Text", "LastPlayedList")
                    If ss <> String.Empty Then Language.Text.Last_Played_List = ss
                    ss = inf.GetKeyValue("Text", "LastPlayedStart")
                    If ss <> String.Empty Then Language.Text.Last_Played_Start = ss
                    ss = inf.GetKeyValue("Text", "SearchTitle")
                    If ss <> String.Empty Then Language.Text.Search_Title_1 = ss
                    ss = inf.GetKeyValue("Text", "SearchTitle2")
                    If ss <> String.Empty Then Language.Text.Search_Title_2 = ss
                    ss = inf.GetKeyValue("Text", "SearchList")
                    If ss <> String.Empty Then Language.Text.Search_List = ss
                    ss = inf.GetKeyValue("Text", "SearchStart")
                    If ss <> String.Empty Then Language.Text.Search_Start = ss
                    ss = inf.GetKeyValue("Text", "SearchMedia")
                    If ss <> String.Empty Then Language.Text.Search_Media = ss
                    ss = inf.GetKeyValue("Text", "SearchJukebox")
                    If ss <> String.Empty Then Language.Text.Search_Jukebox = ss
                    ss = inf.GetKeyValue("Text", "Items")
                    If ss <> String.Empty Then Language.Text.Items = ss
                    ss = inf.GetKeyValue("Text", "MediaPlayerStart")
                    If ss <> String.Empty Then Language.Text.Media_Player_Start = ss
                    ss = inf.GetKeyValue("Text", "MediaPlayerList")
                    If ss <> String.Empty Then Language.Text.Media_Player_List = ss
                    ss = inf.GetKeyValue("Text", "NoMediaFound")
                    If ss <> String.Empty Then Language.Text.No_Media_Found = ss
                    ss = inf.GetKeyValue("Text", "eBookViewerStart")
                    If ss <> String.Empty Then Language.Text.eBook_Viewer_Start = ss
                    ss = inf.GetKeyValue("Text", "eBookViewerList")
                    If ss <> String.Empty Then Language.Text.eBook_Viewer_List = ss
                    ss = inf.GetKeyValue("Text", "Artwork")
                    If ss <> String.Empty Then Language.Text.Artwork = ss
                    ss = inf.GetKeyValue("Text", "PCB")
                    If ss <> String.Empty Then Language.Text.PCB = ss
                    ss = inf.GetKeyValue("Text", "Statistics")
                    If ss <> String.Empty Then Language.Text.Statistics = ss
                    ss = inf.GetKeyValue("Text", "InsertCD")
                    If ss <> String.Empty Then Language.Text.Insert_CD = ss
                    ss = inf.GetKeyValue("Text", "SearchGames")
                    If ss <> String.Empty Then Language.Text.Search_Games = ss
                    ss = inf.GetKeyValue("Text", "GameManual")
                    If ss <> String.Empty Then Language.Text.Game_Manual = ss
                    ss = inf.GetKeyValue("Text", "Playstation")
                    ' Two keys feed Playstation_Start. PlaystationStart is read second, so it wins
                    ' when both are set, and Playstation takes effect only when PlaystationStart
                    ' is empty.
                    If ss <> String.Empty Then Language.Text.Playstation_Start = ss
                    ss = inf.GetKeyValue("Text", "PlaystationStart")
                    If ss <> String.Empty Then Language.Text.Playstation_Start = ss
                    ss = inf.GetKeyValue("Text", "PlaystationList")
                    If ss <> String.Empty Then Language.Text.Playstation_List = ss
                    ss = inf.GetKeyValue("Text", "Mame2SimList")
                    If ss <> String.Empty Then Language.Text.MAME_2_Sim_List = ss
                    ss = inf.GetKeyValue("Text", "Mame2SimStart")
                    If ss <> String.Empty Then Language.Text.MAME_2_Sim_Start = ss
                    ss = inf.GetKeyValue("Text", "Mame4SimList")
                    If ss <> String.Empty Then Language.Text.MAME_4_Sim_List = ss
                    ss = inf.GetKeyValue("Text", "Mame4SimStart")
                    If ss <> String.Empty Then Language.Text.MAME_4_Sim_Start = ss
                    ss = inf.GetKeyValue("Text", "MCEExport")
                    If ss <> String.Empty Then Language.Text.MCE_Export = ss
                    ss = inf.GetKeyValue("Text", "StartScreenSaver")
                    If ss <> String.Empty Then Language.Text.Start_Screen_Saver = ss
                    ss = inf.GetKeyValue("Text", "Visualize")
                    If ss <> String.Empty Then Language.Text.Visualize = ss
                    ss = inf.GetKeyValue("Text", "SelectVisualize")
                    If ss <> String.Empty Then Language.Text.Select_Visualization = ss
                    ss = inf.GetKeyValue("Text", "About1")
                    If ss <> String.Empty Then Language.Text.About_1 = ss
                    ss = inf.GetKeyValue("Text", "About2")
                    If ss <> String.Empty Then Language.Text.About_2 = ss
                    ss = inf.GetKeyValue("Text", "About3")
                    If ss <> String.Empty Then Language.Text.About_3 = ss
                    ss = inf.GetKeyValue("Text", "ByAlbum")
                    If ss <> String.Empty Then Language.Text.By_Album = ss
                    ss = inf.GetKeyValue("Text", "ByArtistAlbum")
                    If ss <> String.Empty Then Language.Text.By_Artist_Album = ss
                    ss = inf.GetKeyValue("Text", "ByCat")
                    If ss <> String.Empty Then Language.Text.By_Category = ss
                    ss = inf.GetKeyValue("Text", "ByGenre")
                    If ss <> String.Empty Then Language.Text.By_Genre = ss
                    ss = inf.GetKeyValue("Text", "ByManu")
                    If ss <> String.Empty Then Language.Text.By_Manufacturer = ss
                    ss = inf.GetKeyValue("Text", "BySys")
                    If ss <> String.Empty Then Language.Text.By_System = ss
                    ss = inf.GetKeyValue("Text", "ByName")
                    If ss <> String.Empty Then Language.Text.By_Name = ss
                    ss = inf.GetKeyValue("Text", "ByTitle")
                    If ss <> String.Empty Then Language.Text.By_Title = ss
                    ss = inf.GetKeyValue("Text", "ByYear")
                    If ss <> String.Empty Then Language.Text.By_Year = ss
                    ss = inf.GetKeyValue("Text", "SelectPlayList")
                    If ss <> String.Empty Then Language.Text.Select_Play_List = ss
                    ss = inf.GetKeyValue("Text", "CreateSnaps")
                    If ss <> String.Empty Then Language.Text.Create_Snaps = ss
                    ss = inf.GetKeyValue("Text", "CreateSnaps1")
                    If ss <> String.Empty Then Language.Text.Create_Snaps_Info_1 = ss
                    ss = inf.GetKeyValue("Text", "CreateSnaps2")
                    If ss <> String.Empty Then Language.Text.Create_Snaps_Info_2 = ss
                    ss = inf.GetKeyValue("Text", "CreateSnaps3")
                    If ss <> String.Empty Then Language.Text.Create_Snaps_Info_3 = ss
                    ss = inf.GetKeyValue("Text", "CreateSnaps4")
                    If ss <> String.Empty Then Language.Text.Create_Snaps_Info_4 = ss
                    ss = inf.GetKeyValue("Text", "CreateSnaps5")
                    If ss <> String.Empty Then Language.Text.Create_Snaps_Info_5 = ss
                    ss = inf.GetKeyValue("Text", "CreateSnaps6")
                    If ss <> String.Empty Then Language.Text.Create_Snaps_Info_6 = ss
                    ss = inf.GetKeyValue("Text", "CreateSnaps7")
                    If ss <> String.Empty Then Language.Text.Create_Snaps_Info_7 = ss
                    ss = inf.GetKeyValue("Text", "CreateSnaps8")
                    If ss <> String.Empty Then Language.Text.Create_Snaps_Info_8 = ss
                    ss = inf.GetKeyValue("Text", "Exit")
                    ' The key Exit fills Exit_GameEx, not Menu_Exit, which comes from MenuExit.
                    If ss <> String.Empty Then Language.Text.Exit_GameEx = ss
                    ss = inf.GetKeyValue("Text", "HTMLPleaseWait")
                    If ss <> String.Empty Then Language.Text.HTML_Please_Wait = ss
                    ss = inf.GetKeyValue("Text", "IsUpdatingList")
                    ' IsUpdatingList fills MAME_Update_List, while UpdatingList further down fills
                    ' Updating_List.
                    If ss <> String.Empty Then Language.Text.MAME_Update_List = ss
                    ss = inf.GetKeyValue("Text", "JukeList")
                    If ss <> String.Empty Then Language.Text.Jukebox_List = ss
                    ss = inf.GetKeyValue("Text", "JukeStart")
                    If ss <> String.Empty Then Language.Text.Jukebox_Start = ss
                    ss = inf.GetKeyValue("Text", "KaraokeList")
                    If ss <> String.Empty Then Language.Text.Karaoke_List = ss
                    ss = inf.GetKeyValue("Text", "KaraokeStart")
                    If ss <> String.Empty Then Language.Text.Karaoke_Start = ss
                    ss = inf.GetKeyValue("Text", "StartKaraoke")
                    If ss <> String.Empty Then Language.Text.Karaoke_Start_Player = ss
                    ss = inf.GetKeyValue("Text", "LaserList")
                    If ss <> String.Empty Then Language.Text.Laser_List = ss
                    ss = inf.GetKeyValue("Text", "LaserStart")
                    If ss <> String.Empty Then Language.Text.Laser_Start = ss
                    ss = inf.GetKeyValue("Text", "LogOff")
                    If ss <> String.Empty Then Language.Text.Log_Off = ss
                    ss = inf.GetKeyValue("Text", "FavList")
                    If ss <> String.Empty Then Language.Text.Favorites_List = ss
                    ss = inf.GetKeyValue("Text", "FavStart")
                    If ss <> String.Empty Then Language.Text.Favorites_Start = ss
                    ss = inf.GetKeyValue("Text", "MameAllList")
                    If ss <> String.Empty Then Language.Text.MAME_All_List = ss
                    ss = inf.GetKeyValue("Text", "MameAllStart")
                    If ss <> String.Empty Then Language.Text.MAME_All_Start = ss
                    ss = inf.GetKeyValue("Text", "MameCPSList")
                    If ss <> String.Empty Then Language.Text.MAME_CPS_List = ss
                    ss = inf.GetKeyValue("Text", "MameCPSStart")
                    If ss <> String.Empty Then Language.Text.MAME_CPS_Start = ss
                    ss = inf.GetKeyValue("Text", "MameAtariList")
                    If ss <> String.Empty Then Language.Text.MAME_Atari_List = ss
                    ss = inf.GetKeyValue("Text", "MameAtariStart")
                    If ss <> String.Empty Then Language.Text.MAME_Atari_Start = ss
                    ss = inf.GetKeyValue("Text", "MameGunList")
                    If ss <> String.Empty Then Language.Text.MAME_Gun_List = ss
                    ss = inf.GetKeyValue("Text", "MameGunStart")
                    If ss <> String.Empty Then Language.Text.MAME_Gun_Start = ss
                    ss = inf.GetKeyValue("Text", "MameTrackballList")
                    If ss <> String.Empty Then Language.Text.MAME_Trackball_List = ss
                    ss = inf.GetKeyValue("Text", "MameTrackballStart")
                    If ss <> String.Empty Then Language.Text.MAME_Trackball_Start = ss
                    ss = inf.GetKeyValue("Text", "MameSpinnerList")
                    If ss <> String.Empty Then Language.Text.MAME_Spinner_List = ss
                    ss = inf.GetKeyValue("Text", "MameSpinnerStart")
                    If ss <> String.Empty Then Language.Text.MAME_Spinner_Start = ss
                    ss = inf.GetKeyValue("Text", "MameModel2List")
                    If ss <> String.Empty Then Language.Text.MAME_Model2_List = ss
                    ss = inf.GetKeyValue("Text", "MameModel2Start")
                    If ss <> String.Empty Then Language.Text.MAME_Model2_Start = ss
                    ss = inf.GetKeyValue("Text", "MameGoldenList")
                    If ss <> String.Empty Then Language.Text.MAME_Golden_List = ss
                    ss = inf.GetKeyValue("Text", "MameGoldenStart")
                    If ss <> String.Empty Then Language.Text.MAME_Golden_Start = ss
                    ss = inf.GetKeyValue("Text", "MameNeoList")
                    If ss <> String.Empty Then Language.Text.MAME_NeoGeo_List = ss
                    ss = inf.GetKeyValue("Text", "MameNeoStart")
                    If ss <> String.Empty Then Language.Text.MAME_NeoGeo_Start = ss
                    ss = inf.GetKeyValue("Text", "MameMultiList")
                    If ss <> String.Empty Then Language.Text.MAME_Multi_List = ss
                    ss = inf.GetKeyValue("Text", "MameMultiStart")
                    If ss <> String.Empty Then Language.Text.MAME_Multi_Start = ss
                    ss = inf.GetKeyValue("Text", "MameVectorList")
                    If ss <> String.Empty Then Language.Text.MAME_Vector_List = ss
                    ss = inf.GetKeyValue("Text", "MameVectorStart")
                    If ss <> String.Empty Then Language.Text.MAME_Vector_Start = ss
                    ss = inf.GetKeyValue("Text", "Of")
                    ' Of_0 has the same suffix as Next_0, because Of is also a reserved word.
                    If ss <> String.Empty Then Language.Text.Of_0 = ss
                    ss = inf.GetKeyValue("Text", "ShutDown")
                    If ss <> String.Empty Then Language.Text.Shut_Down = ss
                    ss = inf.GetKeyValue("Text", "StandBy")
                    If ss <> String.Empty Then Language.Text.Stand_By = ss
                    ss = inf.GetKeyValue("Text", "ReStart")
                    If ss <> String.Empty Then Language.Text.Restart = ss
                    ss = inf.GetKeyValue("Text", "Start")
                    If ss <> String.Empty Then Language.Text.Start = ss
                    ss = inf.GetKeyValue("Text", "UpdateList")
                    If ss <> String.Empty Then Language.Text.Update_List = ss
                    ss = inf.GetKeyValue("Text", "UpdatingList")
                    If ss <> String.Empty Then Language.Text.Updating_List = ss
                    ss = inf.GetKeyValue("Text", "UpdatingPleaseWait")
                    If ss <> String.Empty Then Language.Text.Updating_Please_Wait = ss
                    ss = inf.GetKeyValue("Text", "VideosList")
                    If ss <> String.Empty Then Language.Text.Video_List = ss
                    ss = inf.GetKeyValue("Text", "VideoStart")
                    If ss <> String.Empty Then Language.Text.Video_Start = ss
                    ss = inf.GetKeyValue("Text", "LaunchingGame")
                    If ss <> String.Empty Then Language.Text.Launching_Game = ss
                    ss = inf.GetKeyValue("Text", "PlayThisGame")
                    If ss <> String.Empty Then Language.Text.Play_This_Game = ss
                    ss = inf.GetKeyValue("Text", "Recommended")
                    If ss <> String.Empty Then Language.Text.Recommended = ss
                    ss = inf.GetKeyValue("Text", "Series")
                    If ss <> String.Empty Then Language.Text.Series = ss
                    ss = inf.GetKeyValue("Text", "Title")
                    If ss <> String.Empty Then Language.Text.Title = ss
                    ss = inf.GetKeyValue("Text", "Flyer")
                    If ss <> String.Empty Then Language.Text.Flyer = ss
                    ss = inf.GetKeyValue("Text", "Cabinet")
                    If ss <> String.Empty Then Language.Text.Cabinet = ss
                    ss = inf.GetKeyValue("Text", "Cabinet3D")
                    If ss <> String.Empty Then Language.Text.Cabinet_3D = ss
                    ss = inf.GetKeyValue("Text", "Panel")
                    If ss <> String.Empty Then Language.Text.Panel = ss
                    ss = inf.GetKeyValue("Text", "Box")
                    If ss <> String.Empty Then Language.Text.Box = ss
                    ss = inf.GetKeyValue("Text", "Cartridge")
                    If ss <> String.Empty Then Language.Text.Cartridge = ss
                    ss = inf.GetKeyValue("Text", "Marquee")
                    If ss <> String.Empty Then Language.Text.Marquee = ss
                    ss = inf.GetKeyValue("Text", "FavoritesAdd")
                    If ss <> String.Empty Then Language.Text.Favorites_Add = ss
                    ss = inf.GetKeyValue("Text", "FavoritesRemove")
                    If ss <> String.Empty Then Language.Text.Favorites_Remove = ss
                    ss = inf.GetKeyValue("Text", "NoVideosFound")
                    If ss <> String.Empty Then Language.Text.No_Videos_Found = ss
                    ss = inf.GetKeyValue("Text", "NoPicturesFound")
                    If ss <> String.Empty Then Language.Text.No_Pictures_Found = ss
                    ss = inf.GetKeyValue("Text", "NoMusicFound")
                    If ss <> String.Empty Then Language.Text.No_Music_Found = ss
                    ss = inf.GetKeyValue("Text", "NoArtistsFound")
                    If ss <> String.Empty Then Language.Text.No_Artists_Found = ss
                    ss = inf.GetKeyValue("Text", "NoAlbumsFound")
                    If ss <> String.Empty Then Language.Text.No_Albums_Found = ss
                    ss = inf.GetKeyValue("Text", "NoGenresFound")
                    If ss <> String.Empty Then Language.Text.No_Genres_Found = ss
                    ss = inf.GetKeyValue("Text", "NoGamesFound")
                    If ss <> String.Empty Then Language.Text.No_Games_Found = ss
                    ss = inf.GetKeyValue("Text", "NoStationsFound")
                    If ss <> String.Empty Then Language.Text.No_Stations_Found = ss
                    ss = inf.GetKeyValue("Text", "NoNewsFound")
                    If ss <> String.Empty Then Language.Text.No_News_Found = ss
                    ss = inf.GetKeyValue("Text", "CannotCreateSnaps1")
                    If ss <> String.Empty Then Language.Text.Cannot_Create_Snaps_1 = ss
                    ss = inf.GetKeyValue("Text", "CannotCreateSnaps2")
                    If ss <> String.Empty Then Language.Text.Cannot_Create_Snaps_2 = ss
                    ss = inf.GetKeyValue("Text", "ViewControls")
                    If ss <> String.Empty Then Language.Text.View_Controls = ss
                    ss = inf.GetKeyValue("Text", "Instructions")
                    If ss <> String.Empty Then Language.Text.Instructions = ss
                    ss = inf.GetKeyValue("Text", "ViewControlsKey")
                    If ss <> String.Empty Then Language.Text.View_Controls_Key = ss
                    ss = inf.GetKeyValue("Text", "AllMusic")
                    If ss <> String.Empty Then Language.Text.All_Music = ss
                    ss = inf.GetKeyValue("Text", "ClearCurrentPlayList")
                    If ss <> String.Empty Then Language.Text.Clear_Current_Playlist = ss
                    ss = inf.GetKeyValue("Text", "ShufflePlayList")
                    If ss <> String.Empty Then Language.Text.Shuffle_Playlist = ss
                    ss = inf.GetKeyValue("Text", "PlayLastGame")
                    If ss <> String.Empty Then Language.Text.Play_Last_Game = ss
                    ss = inf.GetKeyValue("Text", "ViewSlideShow")
                    If ss <> String.Empty Then Language.Text.View_Slide_Show = ss
                    ss = inf.GetKeyValue("Text", "Pictures")
                    If ss <> String.Empty Then Language.Text.Pictures = ss
                    ss = inf.GetKeyValue("Text", "Radio")
                    If ss <> String.Empty Then Language.Text.Radio = ss
                    ss = inf.GetKeyValue("Text", "PlayDVD")
                    If ss <> String.Empty Then Language.Text.Play_DVD = ss
                    ss = inf.GetKeyValue("Text", "PlayCD")
                    If ss <> String.Empty Then Language.Text.Play_CD = ss
                    ss = inf.GetKeyValue("Text", "DVDOnDiskStart")
                    If ss <> String.Empty Then Language.Text.DVD_On_Disk_Start = ss
                    ss = inf.GetKeyValue("Text", "DVDOnDiskList")
                    If ss <> String.Empty Then Language.Text.DVD_On_Disk_List = ss
                    ss = inf.GetKeyValue("Text", "Demo")
                    If ss <> String.Empty Then Language.Text.Demo = ss
                    ss = inf.GetKeyValue("Text", "Playing")
                    If ss <> String.Empty Then Language.Text.Playing = ss
                    ss = inf.GetKeyValue("Text", "MameOriginal")
                    ' MameOriginal, without a suffix, feeds the Start field, and the List field
                    ' comes from MameOriginalList. MameAdult follows the same pattern.
                    If ss <> String.Empty Then Language.Text.MAME_Original_Start = ss
                    ss = inf.GetKeyValue("Text", "MameOriginalList")
                    If ss <> String.Empty Then Language.Text.MAME_Original_List = ss
                    ss = inf.GetKeyValue("Text", "MameAdult")
                    If ss <> String.Empty Then Language.Text.MAME_Adult_Start = ss
                    ss = inf.GetKeyValue("Text", "MameAdultList")
                    If ss <> String.Empty Then Language.Text.MAME_Adult_List = ss
                    ss = inf.GetKeyValue("Text", "ClearAndQueueAll")
                    If ss <> String.Empty Then Language.Text.Clear_And_Queue_All = ss
                    ss = inf.GetKeyValue("Text", "AddAndQueueAll")
                    If ss <> String.Empty Then Language.Text.Add_And_Queue_All = ss
                    ss = inf.GetKeyValue("Text", "RandomGame")
                    If ss <> String.Empty Then Language.Text.Random_Game = ss
                    ss = inf.GetKeyValue("Text", "StartMame")
                    If ss <> String.Empty Then Language.Text.MAME_Start = ss
                    ss = inf.GetKeyValue("Text", "ListMame")
                    If ss <> String.Empty Then Language.Text.MAME_List = ss
                    ss = inf.GetKeyValue("Text", "StartApps")
                    If ss <> String.Empty Then Language.Text.Apps_Start = ss
                    ss = inf.GetKeyValue("Text", "ListApps")
                    If ss <> String.Empty Then Language.Text.Apps_List = ss
                    ss = inf.GetKeyValue("Text", "StartEmu")
                    If ss <> String.Empty Then Language.Text.Emu_Start = ss
                    ss = inf.GetKeyValue("Text", "ListEmu")
                    If ss <> String.Empty Then Language.Text.Emu_List = ss
                    ss = inf.GetKeyValue("Text", "StartControl")
                    If ss <> String.Empty Then Language.Text.Control_Start = ss
                    ss = inf.GetKeyValue("Text", "ListControl")
                    If ss <> String.Empty Then Language.Text.Control_List = ss
                    ss = inf.GetKeyValue("Text", "StartMedia")
                    If ss <> String.Empty Then Language.Text.Media_Start = ss
                    ss = inf.GetKeyValue("Text", "ListMedia")
                    If ss <> String.Empty Then Language.Text.Media_List = ss
                    ss = inf.GetKeyValue("Text", "TimesPlayed")
                    If ss <> String.Empty Then Language.Text.Times_Played = ss
                    ss = inf.GetKeyValue("Text", "LastPlayed")
                    If ss <> String.Empty Then Language.Text.Last_Played = ss
                    ss = inf.GetKeyValue("Text", "DeleteFavs")
                    If ss <> String.Empty Then Language.Text.Delete_Favorites = ss
                    ss = inf.GetKeyValue("Text", "DeleteMost")
                    If ss <> String.Empty Then Language.Text.Delete_Most_Played = ss
                    ss = inf.GetKeyValue("Text", "Chapter")
                    If ss <> String.Empty Then Language.Text.Chapter = ss
                    ss = inf.GetKeyValue("Text", "Aspect")
                    If ss <> String.Empty Then Language.Text.Aspect = ss
                    ss = inf.GetKeyValue("Text", "Aspect0")
                    If ss <> String.Empty Then Language.Text.Aspect_0 = ss
                    ss = inf.GetKeyValue("Text", "Aspect1a")
                    If ss <> String.Empty Then Language.Text.Aspect_1a = ss
                    ss = inf.GetKeyValue("Text", "Aspect1b")
                    If ss <> String.Empty Then Language.Text.Aspect_1b = ss
                    ss = inf.GetKeyValue("Text", "Aspect2")
                    If ss <> String.Empty Then Language.Text.Aspect_2 = ss
                    ss = inf.GetKeyValue("Text", "Aspect3a")
                    If ss <> String.Empty Then Language.Text.Aspect_3a = ss
                    ss = inf.GetKeyValue("Text", "Aspect3b")
                    If ss <> String.Empty Then Language.Text.Aspect_3b = ss
                    ss = inf.GetKeyValue("Text", "Aspect4")
                    If ss <> String.Empty Then Language.Text.Aspect_4 = ss
                    ss = inf.GetKeyValue("Text", "Aspect5")
                    If ss <> String.Empty Then Language.Text.Aspect_5 = ss
                    ss = inf.GetKeyValue("Text", "Paused")
                    If ss <> String.Empty Then Language.Text.Paused = ss
                    ss = inf.GetKeyValue("Text", "PlayVideo")
                    If ss <> String.Empty Then Language.Text.Play_Video = ss
                    ss = inf.GetKeyValue("Text", "ResumeVideo")
                    If ss <> String.Empty Then Language.Text.Resume_Video = ss
                    ss = inf.GetKeyValue("Text", "RestartVideo")
                    If ss <> String.Empty Then Language.Text.Restart_Video = ss
                    ss = inf.GetKeyValue("Text", "VideoQueue")
                    If ss <> String.Empty Then Language.Text.Video_Queue = ss
                    ss = inf.GetKeyValue("Text", "QueueAllRandom")
                    If ss <> String.Empty Then Language.Text.Queue_All_Random = ss
                    ss = inf.GetKeyValue("Text", "More")
                    If ss <> String.Empty Then Language.Text.More = ss
                    ss = inf.GetKeyValue("Text", "MostPlayed")
                    ' MostPlayed feeds Most_Played_Start, and MostPlayedList feeds the List field.
                    If ss <> String.Empty Then Language.Text.Most_Played_Start = ss
                    ss = inf.GetKeyValue("Text", "MostPlayedList")
                    If ss <> String.Empty Then Language.Text.Most_Played_List = ss
                    ss = inf.GetKeyValue("Text", "VariousArtists")
                    If ss <> String.Empty Then Language.Text.Various_Artists = ss
                    ss = inf.GetKeyValue("Text", "ConfirmDialog1")
                    If ss <> String.Empty Then Language.Text.Confirm_Dialog_1 = ss
                    ss = inf.GetKeyValue("Text", "ConfirmDialog2")
                    If ss <> String.Empty Then Language.Text.Confirm_Dialog_2 = ss
                    ss = inf.GetKeyValue("Text", "RemoveGame")
                    If ss <> String.Empty Then Language.Text.Remove_Game = ss
                    ss = inf.GetKeyValue("Text", "LocalDisk")
                    If ss <> String.Empty Then Language.Text.Local_Disk = ss
                    ss = inf.GetKeyValue("Text", "SystemDisk")
                    If ss <> String.Empty Then Language.Text.System_Disk = ss
                    ss = inf.GetKeyValue("Text", "CDDVD")
                    If ss <> String.Empty Then Language.Text.CD_DVD = ss
                    ss = inf.GetKeyValue("Text", "NetworkDrive")
                    If ss <> String.Empty Then Language.Text.Network_Drive = ss
                    ss = inf.GetKeyValue("Text", "RamDisk")
                    If ss <> String.Empty Then Language.Text.RAM_Disk = ss
                    ss = inf.GetKeyValue("Text", "FloppyDisk")
                    If ss <> String.Empty Then Language.Text.Floppy_Disk = ss
                    ss = inf.GetKeyValue("Text", "RemovableDisk")
                    If ss <> String.Empty Then Language.Text.Removable_Disk = ss
                    ss = inf.GetKeyValue("Text", "UpdateGameList")
                    If ss <> String.Empty Then Language.Text.Update_Game_List = ss
                    ss = inf.GetKeyValue("Text", "VideoQueueAll")
                    If ss <> String.Empty Then Language.Text.Video_Queue_All = ss
                    ss = inf.GetKeyValue("Text", "ThemePickerStart")
                    If ss <> String.Empty Then Language.Text.Theme_Picker_Start = ss
                    ss = inf.GetKeyValue("Text", "ThemePickerList")
                    If ss <> String.Empty Then Language.Text.Theme_Picker_List = ss
                    ss = inf.GetKeyValue("Text", "MameVertStart")
                    If ss <> String.Empty Then Language.Text.MAME_Vertical_Start = ss
                    ss = inf.GetKeyValue("Text", "MameVertList")
                    If ss <> String.Empty Then Language.Text.MAME_Vertical_List = ss
                    ss = inf.GetKeyValue("Text", "MameHorizStart")
                    If ss <> String.Empty Then Language.Text.MAME_Horizontal_Start = ss
                    ss = inf.GetKeyValue("Text", "MameHorizList")
                    If ss <> String.Empty Then Language.Text.MAME_Horizontal_List = ss
                    ss = inf.GetKeyValue("Text", "MameNotPlayedStart")
                    If ss <> String.Empty Then Language.Text.MAME_Not_Played_Start = ss
                    ss = inf.GetKeyValue("Text", "MameNotPlayedList")
                    If ss <> String.Empty Then Language.Text.MAME_Not_Played_List = ss
                    ss = inf.GetKeyValue("Text", "MameMawsStart")
                    If ss <> String.Empty Then Language.Text.MAME_MAWS_Start = ss
                    ss = inf.GetKeyValue("Text", "MameMawsList")
                    If ss <> String.Empty Then Language.Text.MAME_MAWS_List = ss
                    ss = inf.GetKeyValue("Text", "MameGameExStart")
                    If ss <> String.Empty Then Language.Text.MAME_GameEx_Start = ss
                    ss = inf.GetKeyValue("Text", "MameGameExList")
                    If ss <> String.Empty Then Language.Text.MAME_GameEx_List = ss
                    ss = inf.GetKeyValue("Text", "RipCD")
                    If ss <> String.Empty Then Language.Text.Rip_CD = ss
                    ss = inf.GetKeyValue("Text", "RipThisCD")
                    If ss <> String.Empty Then Language.Text.Rip_This_CD = ss
                    ss = inf.GetKeyValue("Text", "CantRip")
                    If ss <> String.Empty Then Language.Text.Cant_Rip_CD = ss
                    ss = inf.GetKeyValue("Text", "ViewPlayList")
                    If ss <> String.Empty Then Language.Text.View_Playlist = ss
                    ss = inf.GetKeyValue("Text", "KaraokAllSongs")
                    ' Keys are looked up exactly as written here, including KaraokAllSongs and
                    ' KaraokaMode1Click. A language file must use the same spelling to override
                    ' these fields.
                    If ss <> String.Empty Then Language.Text.Karaoke_All_Songs = ss
                    ss = inf.GetKeyValue("Text", "KaraokaMode1Click")
                    If ss <> String.Empty Then Language.Text.Karaoke_Mode_1_Click = ss
                    ss = inf.GetKeyValue("Text", "KaraokaModeQueue")
                    If ss <> String.Empty Then Language.Text.Karaoke_Mode_Queue = ss
                    ss = inf.GetKeyValue("Text", "KaraokePlayList")
                    If ss <> String.Empty Then Language.Text.Karaoke_Playlist = ss
                    ss = inf.GetKeyValue("Text", "KaraokeStartMenu")
                    If ss <> String.Empty Then Language.Text.Karaoke_Start_Menu = ss
                    ss = inf.GetKeyValue("Text", "QueueAll")
                    If ss <> String.Empty Then Language.Text.Queue_All = ss
                End If
                ' Only the INI_File reference is dropped. The loaded strings live on in the Text
                ' fields.
                inf = Nothing
            End Sub

            ''' <summary>
            ''' Holds every display string as a Shared field initialised with English text.
            ''' Load_Language_INI overwrites these fields in place, so readers always get the most
            ''' recently loaded value.
            ''' </summary>
            Public Structure Text

                Private Dummy As Byte

                Public Shared NetFlix As String = "NetFlix"
                Public Shared Steam_List As String = "Steam"
                Public Shared Steam_Start As String = "Steam Games"
                Public Shared Banner As String = "Banner"
                Public Shared Downloading As String = "Downloading"
                Public Shared Download As String = "Download"
                Public Shared Seeking As String = "Seeking"
                Public Shared Play_Blu_Ray As String = "Play Blu Ray"
                Public Shared Get_MetaData As String = "Get MetaData"
                Public Shared Touch_Help_1 As String = "Control is located at bottom of screen."
                Public Shared Touch_Help_2 As String = "Continuously tap bottom right for credits and top right to start."
                Public Shared Touch_Help_3 As String = "Controls are located bottom and middle of screen."
                Public Shared Touch_Help_4 As String = "Controls is located at bottom of screen."

                Public Shared GameEx_Arcade_Start As String = "Arcade"
                ''' <summary>
                ''' Start and List variants can share a default, yet each is loaded from its own
                ''' key, so a language file can word them differently.
                ''' </summary>
                Public Shared GameEx_Arcade_List As String = "Arcade"

                Public Shared Rip_DVD As String = "Rip DVD"

                Public Shared Search_Music As String = "Search Music"
                Public Shared Search_NetFlix As String = "Search NetFlix"
                Public Shared Search_YouTube As String = "Search YouTube"

                Public Shared Search_Title_1 As String = "Enter criteria then select menu"
                Public Shared Search_Title_2 As String = "Press select to release cursor"
                Public Shared Search_List As String = "Search"
                Public Shared Search_Start As String = "Search"
                Public Shared Search_Media As String = "Search Media"
                Public Shared Search_Jukebox As String = "Search Jukebox"

                Public Shared Search_Games As String = "Search Games"

                'Dialogs
                Public Shared Dialog_Ripping_CD As String = "Ripping CD"
                Public Shared Dialog_Please_Wait As String = "Please Wait"
                Public Shared Dialog_Scanning_Folders As String = "Scanning Folders"
                Public Shared Dialog_Scanning_Files As String = "Scanning Files"
                Public Shared Dialog_Loading_Databases As String = "Loading Databases"
                Public Shared Dialog_Loading_Settings As String = "Loading Settings"

                'Status Bar
                Public Shared Status_List_Updated As String = "List Updated"
                Public Shared Status_Favorites_Removed As String = "Removed from favorites"
                Public Shared Status_Favorites_Added As String = "Added to favorites"
                Public Shared Status_Item_Removed As String = "Item removed"
                Public Shared Status_Next_Track As String = "Next track"
                Public Shared Status_Previous_Track As String = "Previous track"
                Public Shared Status_Pause As String = "Pause"
                Public Shared Status_Play As String = "Play"
                Public Shared Status_Added_To_Queue As String = "Added to queue"
                Public Shared Status_Net_Play_Requested As String = "Requested NetPlay"
                Public Shared Status_Net_Play_Request As String = "Request NetPlay"
                Public Shared Status_Net_Play_Cancelled As String = "Cancelled NetPlay"
                Public Shared Status_Net_Play_Cancel As String = "Cancel NetPlay"

                'The rest
                Public Shared YouTube As String = "YouTube"
                Public Shared News As String = "News"
                Public Shared Accept As String = "Accept"
                Public Shared Now As String = "Now"
                Public Shared Next_0 As String = "Next"
                Public Shared Game_Music As String = "Game Music"
                Public Shared TV_Advert As String = "TV Advert"
                Public Shared Commands As String = "Commands"
                Public Shared Record_Video As String = "Record Video"
                Public Shared Resume_Game As String = "Resume Game"
                Public Shared Exit_Game As String = "Exit Game"
                Public Shared In_Game As String = "In Game"
                Public Shared Stopped As String = "Stopped"
                Public Shared Play As String = "Play"
                Public Shared Resume_DVD As String = "Resume DVD"
                Public Shared No_Items As String = "-NO ITEMS FOUND-"
                Public Shared Hibernate As String = "Hibernate"
                Public Shared Menu_More As String = "More"
                Public Shared All_Games_Start As String = "All Games"
                Public Shared All_Games_List As String = "All Games"
                Public Shared Not_Available As String = "Not Available"
                Public Shared Hi_Score As String = "High Score"
                Public Shared Get_Lyrics As String = "Get Lyrics"
                Public Shared Other_Systems As String = "Other Systems"
                Public Shared Open_Media As String = "Open Media"
                Public Shared Biography As String = "Biography"
                Public Shared Menu_View As String = "Change Menu View"
                Public Shared Menu_Back As String = "Back"
                Public Shared Menu_Exit As String = "Exit"
                Public Shared Menu_Home As String = "Home"
                Public Shared Last_Played_List As String = "Last Played"
                Public Shared Last_Played_Start As String = "Last Played"
                Public Shared Items As String = "Items"
                Public Shared Media_Player_List As String = "Library"
                Public Shared Media_Player_Start As String = "Library"
                Public Shared No_Media_Found As String = "-NO MEDIA FOUND-"
                Public Shared eBook_Viewer_List As String = "eBooks"
                Public Shared eBook_Viewer_Start As String = "eBooks"
                Public Shared Artwork As String = "Artwork"
                Public Shared PCB As String = "PCB"
                Public Shared Statistics As String = "Statistics"
                Public Shared Insert_CD As String = "Insert CD:"
                Public Shared Game_Manual As String = "Manual"
                Public Shared Playstation_Start As String = "Playstation"
                Public Shared Playstation_List As String = "Playstation"
                Public Shared MAME_Update_List As String = "GameEx is updating the MAME game list:"
                Public Shared MAME_2_Sim_List As String = "2 Player Simultanious"
                Public Shared MAME_2_Sim_Start As String = "2 Player Simultanious"
                Public Shared MAME_4_Sim_List As String = "4 Player Simultanious"
                Public Shared MAME_4_Sim_Start As String = "4 Player Simultanious"
                Public Shared MAME_CHD_List As String = "CHD"
                Public Shared MAME_CHD_Start As String = "MAME CHD Games"
                Public Shared MAME_All_List As String = "MAME Games"
                Public Shared MAME_All_Start As String = "All MAME Games"
                Public Shared MAME_CPS_List As String = "CPS Games"
                Public Shared MAME_CPS_Start As String = "CPS Games"
                Public Shared MAME_Atari_List As String = "Atari Games"
                Public Shared MAME_Atari_Start As String = "Atari Games"
                Public Shared MAME_Gun_List As String = "Lightgun"
                Public Shared MAME_Gun_Start As String = "Lightgun Games"
                Public Shared MAME_Trackball_List As String = "Trackball"
                Public Shared MAME_Trackball_Start As String = "Trackball Games"
                Public Shared MAME_Spinner_List As String = "Spinner"
                Public Shared MAME_Spinner_Start As String = "Spinner Games"
                Public Shared MAME_Model2_List As String = "Model 2"
                Public Shared MAME_Model2_Start As String = "Sega Model 2 Games"
                Public Shared MAME_Golden_List As String = "Golden Era"
                Public Shared MAME_Golden_Start As String = "Golden Era Of Arcade"
                Public Shared MAME_NeoGeo_List As String = "Neo-Geo"
                Public Shared MAME_NeoGeo_Start As String = "Neo-Geo Games"
                Public Shared MAME_Multi_List As String = "MAME Multiplay"
                Public Shared MAME_Multi_Start As String = "MAME Multiplayer Games"
                Public Shared MAME_Vector_List As String = "MAME Vector"
                Public Shared MAME_Vector_Start As String = "MAME Vector Games"
                Public Shared MAME_Net_Play_Start As String = "MAME NetPlay"
                Public Shared MAME_Net_Play_List As String = "Request NetPlay"
                Public Shared MAME_Original_Start As String = "MAME Original Games"
                Public Shared MAME_Original_List As String = "Originals"
                Public Shared MAME_Adult_Start As String = "MAME Adult Games"
                Public Shared MAME_Adult_List As String = "Adult"
                Public Shared MAME_Vertical_List As String = "Vertical"
                Public Shared MAME_Vertical_Start As String = "MAME Vertical Games"
                Public Shared MAME_Horizontal_List As String = "Horizontal"
                Public Shared MAME_Horizontal_Start As String = "MAME Horizontal Games"
                Public Shared MAME_Not_Played_List As String = "Not Played"
                Public Shared MAME_Not_Played_Start As String = "MAME Not Played Games"
                Public Shared MAME_MAWS_List As String = "Live - MAWS"
                Public Shared MAME_MAWS_Start As String = "Live - MAWS Hall Of Fame"
                Public Shared MAME_GameEx_List As String = "Live - GameEx"
                Public Shared MAME_GameEx_Start As String = "Live - GameEx Favorites"
                Public Shared MCE_Export As String = "Export To MCE"
                Public Shared Start_Screen_Saver As String = "Start Screensaver"
                Public Shared Visualize As String = "Visualize"
                Public Shared Select_Visualization As String = "Select Visualization"
                Public Shared About_1 As String = "Windows Emulator Front End and HTPC"
                Public Shared About_2 As String = "Written By:"
                Public Shared About_3 As String = "For latest version, please visit:"
                Public Shared By_Artist As String = "By Artist"
                Public Shared By_Album As String = "By Album"
                Public Shared By_Artist_Album As String = "By Artist/Album"
                Public Shared By_Category As String = "By Category"
                Public Shared By_Genre As String = "By Genre"
                Public Shared By_Manufacturer As String = "By Manufacturer"
                Public Shared By_System As String = "By System"
                Public Shared By_Name As String = "By Name"
                Public Shared By_Title As String = "By Title"
                Public Shared By_Year As String = "By Year"
                Public Shared Select_Play_List As String = "Play List/More"
                Public Shared Create_Snaps As String = "Create Snaps"
                Public Shared Create_Snaps_Info_1 As String = "You are about to create snap shots or videos for every game in the emulator's Games List. This option can be removed from GameEx, by enabling the Hide Create Snaps option in the configuration."
                Public Shared Create_Snaps_Info_2 As String = "You should be aware this is a lengthy process"
                Public Shared Create_Snaps_Info_3 As String = "With your current settings it is estimated that it will take quite a while."
                Public Shared Create_Snaps_Info_4 As String = "Add more time to complete this process if you use a 20 second pause between snaps."
                Public Shared Create_Snaps_Info_5 As String = "You should also be warned that the SNAP shots will be saved in the SNAP Path defined for this emulator."
                Public Shared Create_Snaps_Info_6 As String = "This process is not recommended on Windows 98."
                Public Shared Create_Snaps_Info_7 As String = "To exit this process once run, HOLD DOWN ESCAPE."
                Public Shared Create_Snaps_Info_8 As String = "Do you want to proceed?"
                Public Shared Exit_GameEx As String = "Exit GameEx"
                Public Shared HTML_Please_Wait As String = "Please Wait"
                Public Shared Jukebox_List As String = "Jukebox"
                Public Shared Jukebox_Start As String = "Jukebox"
                Public Shared Karaoke_List As String = "Karaoke"
                Public Shared Karaoke_Start As String = "Karaoke"
                Public Shared Karaoke_Start_Player As String = "Start Karaoke Player"
                Public Shared Laser_List As String = "Laserdisc"
                Public Shared Laser_Start As String = "Laserdisc"
                Public Shared Log_Off As String = "Log Off"
                Public Shared Favorites_List As String = "Favorites"
                Public Shared Favorites_Start As String = "Favorites"
                Public Shared Of_0 As String = "Of"
                Public Shared Shut_Down As String = "Turn Off System"
                Public Shared Stand_By As String = "Stand By System"
                Public Shared Restart As String = "Restart System"
                Public Shared Start As String = "Start..."
                Public Shared Update_List As String = "Update List"
                Public Shared Updating_List As String = "Updating Game List:"
                Public Shared Updating_Please_Wait As String = "Please Wait..."
                Public Shared Video_List As String = "Videos"
                Public Shared Video_Start As String = "Videos"
                Public Shared Launching_Game As String = "Launching Game:"
                Public Shared Play_This_Game As String = "Play This Game"
                Public Shared Recommended As String = "Recommended Games:"
                Public Shared Series As String = "Games In Series:"
                Public Shared Title As String = "Title"
                Public Shared Flyer As String = "Flyer"
                Public Shared Cabinet As String = "Cabinet"
                Public Shared Cabinet_3D As String = "3D Cabinet"
                Public Shared Panel As String = "Panel"
                Public Shared Box As String = "Box"
                Public Shared Cartridge As String = "Cartridge"
                Public Shared Marquee As String = "Marquee"
                Public Shared Favorites_Add As String = "Add To Favorites"
                Public Shared Favorites_Remove As String = "Remove From Favorites"
                Public Shared No_Videos_Found As String = "-NO VIDEOS FOUND-"
                Public Shared No_Pictures_Found As String = "-NO PICTURES FOUND-"
                Public Shared No_Music_Found As String = "-NO MUSIC FOUND-"
                Public Shared No_Artists_Found As String = "-NO ARTISTS FOUND-"
                Public Shared No_Albums_Found As String = "-NO ALBUMS FOUND-"
                Public Shared No_Genres_Found As String = "-NO GENRES FOUND-"
                Public Shared No_Games_Found As String = "-NO GAMES FOUND-"
                Public Shared No_Stations_Found As String = "-NO STATIONS FOUND-"
                Public Shared No_News_Found As String = "-NO NEWS FOUND-"
                Public Shared Cannot_Create_Snaps_1 As String = "Cannot create snaps!"
                Public Shared Cannot_Create_Snaps_2 As String = "Emulator does not have a valid snap path, so snaps cannot be created. Setup a valid snap path in the configuration and try again."
                Public Shared View_Controls As String = "View Controls"
                Public Shared Instructions As String = "Instructions"
                ''' <summary>
                ''' Contains the literal token [KEY], which nothing in this file replaces.
                ''' </summary>
                Public Shared View_Controls_Key As String = "Press '[KEY]' to view in game."
                Public Shared All_Music As String = "All Music"
                Public Shared Clear_Current_Playlist As String = "Clear Current Playlist"
                Public Shared Shuffle_Playlist As String = "Shuffle Playlist"
                Public Shared Play_Last_Game As String = "Play Last Game"
                Public Shared View_Slide_Show As String = "View Slide Show"
                Public Shared Pictures As String = "Pictures"
                Public Shared Radio As String = "Radio"
                Public Shared Play_DVD As String = "Play DVD"
                Public Shared Play_CD As String = "Play CD"
                Public Shared DVD_On_Disk_Start As String = "DVDs"
                Public Shared DVD_On_Disk_List As String = "DVDs"
                Public Shared Demo As String = "Demo:"
                Public Shared Playing As String = "Playing:"
                Public Shared Clear_And_Queue_All As String = "Clear and Queue All"
                Public Shared Add_And_Queue_All As String = "Add All to Queue"
                Public Shared Random_Game As String = "Play Random Game"
                Public Shared MAME_Start As String = "MAME"
                Public Shared MAME_List As String = "MAME"
                Public Shared Apps_Start As String = "More Games & Programs"
                Public Shared Apps_List As String = "Games & Apps"
                Public Shared Emu_Start As String = "Emulated Games"
                Public Shared Emu_List As String = "Games"
                Public Shared Control_Start As String = "Exit/Shutdown"
                Public Shared Control_List As String = "Exit"
                Public Shared Media_Start As String = "Multimedia"
                Public Shared Media_List As String = "Media"
                Public Shared Times_Played As String = "Times Played"
                Public Shared Last_Played As String = "Last Played"
                Public Shared Delete_Favorites As String = "Delete Favorites"
                Public Shared Delete_Most_Played As String = "Delete Most Played"
                Public Shared Chapter As String = "Chapter"
                Public Shared Aspect As String = "Aspect"
                ''' <summary>
                ''' Aspect_0 to Aspect_5, with their a and b variants, map one to one onto the keys
                ''' Aspect0 to Aspect5 read in Load_Language_INI.
                ''' </summary>
                Public Shared Aspect_0 As String = "Original Aspect - Not Zoomed"
                Public Shared Aspect_1a As String = "Widescreen to 4:3 - Shrunk"
                Public Shared Aspect_1b As String = "4:3 to Widescreen - Stretched"
                Public Shared Aspect_2 As String = "Original_Aspect - Zoomed"
                Public Shared Aspect_3a As String = "Widescreen to 4:3 - Zoomed"
                Public Shared Aspect_3b As String = "Letterbox to Widescreen - Zoomed"
                Public Shared Aspect_4 As String = "Widescreen on 4:3 - Stretched"
                Public Shared Aspect_5 As String = "Fill Screen"
                Public Shared Paused As String = "Paused"
                Public Shared Play_Video As String = "Play Video"
                Public Shared Resume_Video As String = "Resume Video"
                Public Shared Restart_Video As String = "Restart Video"
                Public Shared Video_Queue As String = "Play All"
                Public Shared Queue_All_Random As String = "Play Randomly"
                Public Shared More As String = "More..."
                Public Shared Most_Played_Start As String = "Most Played"
                Public Shared Most_Played_List As String = "Most Played"
                Public Shared Various_Artists As String = "Various Artists"
                Public Shared Confirm_Dialog_1 As String = "Select to confirm."
                Public Shared Confirm_Dialog_2 As String = "Back to cancel."
                Public Shared Remove_Game As String = "Remove Game?"
                Public Shared Local_Disk As String = "Local Disk"
                Public Shared System_Disk As String = "System Disk"
                Public Shared CD_DVD As String = "CD/DVD Drive"
                Public Shared Network_Drive As String = "Network Drive"
                Public Shared RAM_Disk As String = "Ram Disk"
                Public Shared Floppy_Disk As String = "Floppy Disk"
                Public Shared Removable_Disk As String = "Removable Disk"
                Public Shared Update_Game_List As String = "Update List?"
                Public Shared Video_Queue_All As String = "Queue All Videos"
                Public Shared Theme_Picker_List As String = "Themes"
                Public Shared Theme_Picker_Start As String = "Theme Picker"
                Public Shared Rip_CD As String = "Rip CD"
                Public Shared Rip_This_CD As String = "Rip This CD Now"
                Public Shared Cant_Rip_CD As String = "- No CD, Invalid CD, or no CDDB data -"
                Public Shared View_Playlist As String = "View Playlist"
                Public Shared Karaoke_All_Songs As String = "All Songs"
                Public Shared Karaoke_Mode_1_Click As String = "Instant Play Mode"
                Public Shared Karaoke_Mode_Queue As String = "Queue Mode"
                Public Shared Karaoke_Playlist As String = "View/Edit Playlist"
                Public Shared Karaoke_Start_Menu As String = "Start Karaoke"
                Public Shared Queue_All As String = "Queue All"

            End Structure


        End Class

#End Region

#Region " WINDOW HANDLES "

        ''' <summary>
        ''' Finds the main window handle of running processes by name on every read. Nothing is
        ''' cached, so once a window closes, the next read returns IntPtr.Zero.
        ''' </summary>
        Public Class Window_Handles

            Public Shared ReadOnly Property GameEx() As IntPtr
                Get
                    ' GetProcessesByName takes the name without .exe, ignores case and returns
                    ' every running instance. The first instance that has a main window wins, and
                    ' processes without one report IntPtr.Zero and are skipped.
                    Dim ps As System.Diagnostics.Process() = System.Diagnostics.Process.GetProcessesByName("GameEx")
                    For Each p As System.Diagnostics.Process In ps
                        If p.MainWindowHandle <> IntPtr.Zero Then Return p.MainWindowHandle
                    Next
                    ' IntPtr.Zero means no running instance currently has a main window.
                    Return IntPtr.Zero
                End Get
            End Property

            Public Shared ReadOnly Property GameExtender() As IntPtr
                Get
                    ' The mixed-case name still matches the executable, because the process-name
                    ' comparison ignores case.
                    Dim ps As System.Diagnostics.Process() = System.Diagnostics.Process.GetProcessesByName("GameExTender")
                    For Each p As System.Diagnostics.Process In ps
                        If p.MainWindowHandle <> IntPtr.Zero Then Return p.MainWindowHandle
                    Next
                    Return IntPtr.Zero
                End Get
            End Property

        End Class

#End Region

    End Class

End Namespace
