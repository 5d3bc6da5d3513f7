Namespace MameCommander
''' <summary>
''' The install location is looked up only when an instance is constructed, and it is kept in shared
''' fields. An instance must therefore be created before any nested class is used; Paths, Processes
''' and INIs only read those fields and never perform the lookup themselves.
''' </summary>
Public Class GameEx
    ''' <summary>
    ''' Set only by the constructor. Processes and INIs return Nothing while this is False; Paths
    ''' never consults it.
    ''' </summary>
    Private Shared IsInstalled As Boolean = False
    ''' <summary>
    ''' Shared by every GameEx instance and read directly by Paths, Processes and INIs. It stays
    ''' Nothing until the first constructor runs, and each later construction overwrites it. Paths
    ''' follows a new value at once. Processes and INIs keep any Process or file path they cached
    ''' from the earlier value, because their caches are filled only while empty.
    ''' </summary>
    Private Shared GameEx_Install_Path As String = Nothing

    ''' <summary>
    ''' Lookup order: the registry InstallLocation value first, then the fixed C:\GameEx folder if
    ''' the executable exists there.
    ''' </summary>
    Public Sub New()
        'Check if GameEx is installed
        GameEx_Install_Path = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\GameEx", "InstallLocation", Nothing)
        ' VB string equality treats Nothing and an empty string as equal, so a present but empty
        ' InstallLocation also falls through to the fixed folder.
        If GameEx_Install_Path = Nothing Then
            ' The fallback builds "C:\GameEx\GameEx.exe" from the fixed folder and file name. It
            ' is consulted only when the registry gave no usable value.
            Dim GameEx_Exe_Path As String = IO.Path.Combine("C:\GameEx", "GameEx.exe")
            ' File.Exists returns False instead of throwing when the path cannot be checked. A
            ' folder that cannot be read is therefore treated like a missing one and leaves the
            ' path Nothing.
            If IO.File.Exists(GameEx_Exe_Path) Then
                ' For the fixed fallback this yields "C:\GameEx". That folder is accepted only
                ' when the executable itself is present in it.
                GameEx_Install_Path = IO.Path.GetDirectoryName(GameEx_Exe_Path)
            End If
        End If
        ' Unlike the equality test above, IsNot Nothing counts an empty string as a value. An
        ' empty registry entry with no executable in the fallback folder therefore still sets
        ' IsInstalled, with an empty path.
        If GameEx_Install_Path IsNot Nothing Then
            ' Recomputed on every construction, not set once. A later instance that finds no
            ' install switches Processes and INIs back to returning Nothing, even though their
            ' caches still hold values.
            IsInstalled = True
        Else
            IsInstalled = False
        End If
    End Sub

#Region "PATHS"
    ''' <summary>
    ''' Nothing in this class checks IsInstalled. When no install was found the path is Nothing, and
    ''' Path.Combine throws ArgumentNullException, so these properties are only usable after an
    ''' install path has been found.
    ''' </summary>
    Public Class Paths
        ''' <summary>
        ''' Returns the shared field as stored. That is Nothing before construction or when no
        ''' install was found, and an empty string in the empty-registry case. It is the only
        ''' property in Paths that does not pass the value through Path.Combine, so it never throws.
        ''' </summary>
        Public Shared ReadOnly Property GameEx_Path As String
            Get
                Return GameEx_Install_Path
            End Get
        End Property
        ''' <summary>
        ''' Example: with "C:\GameEx" this gives "C:\GameEx\PLUGINS"; Data_Path and Themes_Path
        ''' follow the same pattern.
        ''' </summary>
        Public Shared ReadOnly Property Plugin_Path As String
            Get
                ' With the empty path the constructor can leave behind, Combine returns just
                ' "PLUGINS". That is a relative path, resolved against the process's current
                ' directory rather than any install folder.
                Return IO.Path.Combine(GameEx_Install_Path, "PLUGINS")
            End Get
        End Property
        ''' <summary>
        ''' Data_Path is the base that Fix_Data_Path puts in place of a "/data/" prefix, and the
        ''' folder where DataTables looks for gamelist.txt.
        ''' </summary>
        Public Shared ReadOnly Property Data_Path As String
            Get
                ' Recomputed on every read rather than cached, so it follows any later change to
                ' the shared install path.
                Return IO.Path.Combine(GameEx_Install_Path, "DATA")
            End Get
        End Property
        ''' <summary>
        ''' Themes_Path is the base for Theme_Logo_Path, Theme_Default_Logo_Path and MegaMAME_Path,
        ''' so changing this folder name moves all three results.
        ''' </summary>
        Public Shared ReadOnly Property Themes_Path As String
            Get
                ' Like the other Combine-based properties, an empty install path turns this into
                ' the relative "THEMES".
                Return IO.Path.Combine(GameEx_Install_Path, "THEMES")
            End Get
        End Property
        ''' <summary>
        ''' The theme name is appended with plain concatenation. For example, "Blue" gives
        ''' "C:\GameEx\THEMES\Blue\MEDIA\LOGOS".
        ''' </summary>
        Public Shared ReadOnly Property Theme_Logo_Path(ByVal Theme_Name As String) As String
            Get
                ' Concatenation treats a Nothing Theme_Name as empty text. Nothing or "" then
                ' gives "C:\GameEx\THEMES\" as the first part, and Combine returns
                ' "C:\GameEx\THEMES\MEDIA\LOGOS", under the themes folder itself rather than a
                ' theme. A name that starts with a backslash gives a doubled separator, as in
                ' "THEMES\\Blue".
                Return IO.Path.Combine(Themes_Path + "\" + Theme_Name, "MEDIA\LOGOS")
            End Get
        End Property
        ''' <summary>
        ''' Only the first candidate folder is tested for existence. The second is returned
        ''' unchecked, so the result may name a folder that is not there.
        ''' </summary>
        Public Shared ReadOnly Property Theme_Default_Logo_Path As String
            Get
                ' With the install at "C:\GameEx", this tests "C:\GameEx\THEMES\Default - Media
                ' Center V1\MEDIA\LOGOS".
                Dim Logo_Path As String = IO.Path.Combine(Themes_Path + "\Default - Media Center V1", "MEDIA\LOGOS")
                ' Directory.Exists returns False for a missing folder and also when the check
                ' itself fails. Either case falls through to the second theme folder.
                If IO.Directory.Exists(Logo_Path) Then
                    Return Logo_Path
                Else
                    ' A caller that lists files here without checking first gets an IO exception
                    ' when neither theme folder is installed.
                    Return IO.Path.Combine(Themes_Path + "\Default - Default", "MEDIA\LOGOS")
                End If
            End Get
        End Property
        ''' <summary>
        ''' Fixed theme folder; the result is not checked for existence.
        ''' </summary>
        Public Shared ReadOnly Property MegaMAME_Path As String
            Get
                ' With "C:\GameEx" this is "C:\GameEx\THEMES\Default - MegaMame -
                ' 1680x1050\MEDIA\LOGOS". The theme folder is fixed, unlike Theme_Logo_Path, which
                ' takes a theme name.
                Return IO.Path.Combine(Themes_Path + "\Default - MegaMame - 1680x1050", "MEDIA\LOGOS")
            End Get
        End Property
        ''' <summary>
        ''' Only a path that starts with "/data/", in any letter case, is rewritten; anything else
        ''' comes back unchanged. Input shorter than six characters makes Substring throw
        ''' ArgumentOutOfRangeException, and Nothing throws NullReferenceException.
        ''' </summary>
        Public Shared Function Fix_Data_Path(ByVal Path_In As String) As String
            ' Holds the first six characters of the input, which is the length of the marker
            ' "/data/".
            Dim Compare_Pattern As String
            Dim Working_Path As String = String.Empty
            ' Taken from the original input before any change of case, so the comparison below
            ' does the case folding itself.
            Compare_Pattern = Path_In.Substring(0, 6)
            ' Only this copy is lower-cased, so "/DATA/", "/Data/" and "/data/" all pass. For
            ' example, "/Data/roms/x.zip" matches and goes on to the replacement.
            If Compare_Pattern.ToLower = "/data/" Then
                ' Replace runs on the lower-cased copy, so the rest of the path comes back in
                ' lower case, and every "/data/" in it is replaced, not only the leading one.
                ' Data_Path itself is inserted in its own case.
                Working_Path = Path_In.ToLower.Replace("/data/", Paths.Data_Path + "\")
                ' Continuing the example with "C:\GameEx" installed, the lowered text
                ' "/data/roms/x.zip" becomes "C:\GameEx\DATA\roms/x.zip". Only the "/data/"
                ' markers are rewritten, so other forward slashes stay in the result. An input of
                ' exactly "/data/" gives "C:\GameEx\DATA\".
                Return Working_Path
            Else
                ' Input that does not match keeps its case and slashes, and Data_Path is not read
                ' on this branch, so it returns normally even when no install path was found.
                Return Path_In
            End If
        End Function
    End Class
#End Region

#Region "DATA TABLES"
    ''' <summary>
    ''' Holds no fields. Each method builds its result from scratch, so one instance can be reused
    ''' for many calls with the same outcome as creating a new one each time.
    ''' </summary>
    Public Class DataTables
        ''' <summary>
        ''' Returns a new view and leaves the table's own row order untouched. Every column built in
        ''' this class holds text, so sorting is textual: "2", "10" and "1000" sort ascending as
        ''' "10", "1000", "2". The column name is concatenated straight into the Sort expression, so
        ''' a name containing spaces or special characters has to arrive already in brackets.
        ''' </summary>
        Public Function Sort_Table(ByVal Data_Table As DataTable, ByVal Column_Name As String, Optional ByVal Order_By_Asc As Boolean = True) As DataView
            ' The view wraps the table rather than copying it. Rows added to or changed in the
            ' table later also appear in the view, placed by the current sort.
            Dim Data_View As New DataView(Data_Table)
            If Order_By_Asc Then
                ' For example, Column_Name "EmuName" gives the sort expression "EmuName ASC". A
                ' name that is not a column of the table makes the Sort assignment throw.
                Data_View.Sort = Column_Name + " ASC"
            Else
                ' Order_By_Asc False gives "EmuName DESC". When the optional argument is left out,
                ' the order is ascending.
                Data_View.Sort = Column_Name + " DESC"
            End If
            ' Emu_Combo_Box accepts a view like this one and lists names in the view's sorted
            ' order.
            Return Data_View
        End Function
        ''' <summary>
        ''' Row order is fixed: MAME at 0, Daphne at 1, Steam at 2, the optional interface row at 3,
        ''' then one row per EMULATOR_n section in ascending n. EmuNum is not unique, since the MAME
        ''' and Daphne rows both hold 1000, so a row is identified by position or EmuName rather
        ''' than by number.
        ''' </summary>
        Public Function Build_Emu_List(Optional ByVal Add_Interface As Boolean = False) As DataTable
            ' Build_Data_Table returns the same object with the columns added, so this
            ' reassignment does not change which table is filled.
            Dim Emu_Table As New DataTable
            ' Local to this call, so no parsed configuration is shared between builds or with the
            ' other classes.
            Dim Loaded_Ini As New INI_File
            ' Holds the index the next EMULATOR row will take. It is set once the fixed rows are
            ' in place.
            Dim Row_Num As Integer
            ' INIs.GameEx is Nothing when the front end is not installed or CONFIG\GameEx.ini is
            ' missing, and that value is passed to Load unchanged.
            Loaded_Ini.Load(INIs.GameEx, False)
            ' Build_Data_Table adds the columns to the table passed in and returns that same
            ' table.
            Emu_Table = Build_Data_Table(Emu_Table)
            With Emu_Table
                'MAME
                .Rows.Add()
                ' The table's columns are String columns, so 1000 is stored as the text "1000".
                .Rows(0)("EmuNum") = 1000
                ' Rows are addressed by index right after Rows.Add, which appends at the end. This
                ' depends on the table starting empty, as it does here.
                .Rows(0)("EmuName") = "MAME"
                ' Read into a local first, because the branch below maps it to one of two fixed
                ' texts instead of copying it.
                Dim Is_Disabled As String = Loaded_Ini.GetKeyValue("General", "DisableMame")
                ' Exact, case-sensitive match: only "True" disables. "true", "1", a blank value or
                ' a missing key all leave the row enabled. Enabled holds the text "True" or
                ' "False", not a Boolean.
                If Is_Disabled = "True" Then
                    ' For example, DisableMame=True stores "False" here, so Enabled is the inverse
                    ' of the key.
                    .Rows(0)("Enabled") = "False"
                Else
                    .Rows(0)("Enabled") = "True"
                End If
                ' StartPageName and TitleText both come from the TitleText key in General.
                .Rows(0)("StartPageName") = Loaded_Ini.GetKeyValue("General", "TitleText")
                ' Same key as StartPageName, so the two columns hold identical text in the first
                ' row.
                .Rows(0)("TitleText") = Loaded_Ini.GetKeyValue("General", "TitleText")
                ' Column names follow the emulator-row layout, not the INI key names. WorkingPath
                ' comes from MamePath, and several media columns below follow the same pattern.
                .Rows(0)("WorkingPath") = Loaded_Ini.GetKeyValue("General", "MamePath")
                .Rows(0)("RomPath") = Loaded_Ini.GetKeyValue("General", "RomPath")
                ' Joined with a single space, so a blank MameOptions leaves a trailing space in
                ' Command.
                .Rows(0)("Command") = Loaded_Ini.GetKeyValue("General", "MameExe") + " " + Loaded_Ini.GetKeyValue("General", "MameOptions")
                ' Row 0 always filters on zip archives; no INI key changes this.
                .Rows(0)("RomFilter") = "*.zip"
                .Rows(0)("SnapPath") = Loaded_Ini.GetKeyValue("General", "SnapPath")
                .Rows(0)("TitlePath") = Loaded_Ini.GetKeyValue("General", "TitlePath")
                ' VideoSnapPath is filled from AVISnapPath, so searching the INI for a
                ' VideoSnapPath key will not show where this row's value came from.
                .Rows(0)("VideoSnapPath") = Loaded_Ini.GetKeyValue("General", "AVISnapPath")
                ' BoxPath and CartPath come from CabinetPath and PCBPath for this row. EMULATOR
                ' rows read keys named BoxPath and CartPath directly.
                .Rows(0)("BoxPath") = Loaded_Ini.GetKeyValue("General", "CabinetPath")
                .Rows(0)("CartPath") = Loaded_Ini.GetKeyValue("General", "PCBPath")
                ' Columns not assigned for this row, such as StartPageLogo, RomsInFolders or
                ' Database, stay DBNull.
                .Rows(0)("ManualPath") = Loaded_Ini.GetKeyValue("General", "ManualPath")
                'DAPHNE
                .Rows.Add()
                ' Same EmuNum as row 0.
                .Rows(1)("EmuNum") = 1000
                ' For the second row, only Enabled, WorkingPath and Command come from the INI.
                ' StartPageName, TitleText, RomPath and the media paths stay DBNull.
                .Rows(1)("EmuName") = "Daphne"
                ' Copied as stored rather than normalized to "True" or "False" like the first and
                ' third rows, so its spelling depends on the INI.
                .Rows(1)("Enabled") = Loaded_Ini.GetKeyValue("Daphne", "UseDaphne")
                .Rows(1)("WorkingPath") = Loaded_Ini.GetKeyValue("Daphne", "DaphnePath")
                ' Built like the first row's Command: the executable, one space, then the options,
                ' with the same trailing space when the options are blank.
                .Rows(1)("Command") = Loaded_Ini.GetKeyValue("Daphne", "DaphneExe") + " " + Loaded_Ini.GetKeyValue("Daphne", "DaphneOptions")
                'Steam
                .Rows.Add()
                ' Stored as the text "1002", which differs from the 1000 shared by the first two
                ' rows.
                .Rows(2)("EmuNum") = 1002
                .Rows(2)("EmuName") = "Steam"
                ' Steam counts as enabled whenever the section exists, whatever its keys say. This
                ' row fills only EmuNum, EmuName and Enabled; its other columns stay DBNull.
                If Not Loaded_Ini.GetSection("Steam") Is Nothing Then
                    ' Normalized to "True" or "False" like the first row. A comparison against
                    ' these two exact texts therefore holds for the first and third rows but not
                    ' necessarily for the second.
                    .Rows(2)("Enabled") = "True"
                Else
                    .Rows(2)("Enabled") = "False"
                End If
                ' The interface row gets EmuNum 0 and a name only; every other column stays
                ' DBNull.
                If Add_Interface Then
                    ' Appended after Steam, so with Add_Interface True it takes index 3, and every
                    ' EMULATOR row moves down by one. Callers that address rows by position must
                    ' allow for this shift.
                    .Rows.Add()
                    ' No INI-derived row uses EmuNum 0. The loop numbers start at 1, and the fixed
                    ' rows use 1000 and 1002.
                    .Rows(3)("EmuNum") = 0
                    .Rows(3)("EmuName") = "GameEx Interface"
                End If
                ' Read after the optional interface row, so the first emulator row lands at index
                ' 3 without that row and at index 4 with it.
                Row_Num = .Rows.Count
                'OTHER_EMULATORS
                For Section_Num As Integer = 1 To 255
                    ' Sections are probed by number from 1 through 255, so gaps in the numbering
                    ' are allowed and a section such as EMULATOR_300 is never read. Order in the
                    ' file does not matter, only the number.
                    If Not Loaded_Ini.GetSection("EMULATOR_" + Section_Num.ToString) Is Nothing Then
                        ' TitleText decides whether the section becomes a row at all. The same
                        ' text is then stored in both EmuName and TitleText.
                        Dim Emu_Name As String = Loaded_Ini.GetKeyValue("EMULATOR_" + Section_Num.ToString, "TitleText")
                        ' VB equality makes Nothing equal to String.Empty, so a missing or blank
                        ' TitleText skips the whole section. A skipped section takes no row index.
                        If Not Emu_Name = String.Empty Then
                            ' Equal to the text stored in EmuNum. It is built once and used to
                            ' form every section name below.
                            Dim Num_As_String As String = Section_Num.ToString
                            ' Trace with no interface row: Row_Num starts at 3. EMULATOR_2 with
                            ' TitleText "Alpha" fills row 3 with EmuNum "2". EMULATOR_5 with a
                            ' blank TitleText is skipped. EMULATOR_9 with "Beta" fills row 4 with
                            ' EmuNum "9".
                            .Rows.Add()
                            ' EmuNum for these rows is the section number as text, e.g. "7" for
                            ' EMULATOR_7, so a row can be traced back to its INI section.
                            .Rows(Row_Num)("EmuNum") = Section_Num.ToString
                            .Rows(Row_Num)("EmuName") = Emu_Name
                            ' Copied as stored, so Enabled for these rows can be any spelling the
                            ' INI uses, unlike the normalized first and third rows.
                            .Rows(Row_Num)("Enabled") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "Enabled")
                            ' Unlike the first row, StartPageName has its own key here and can
                            ' differ from TitleText.
                            .Rows(Row_Num)("StartPageName") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "StartPageName")
                            .Rows(Row_Num)("TitleText") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "TitleText")
                            ' StartPageLogo is filled only for EMULATOR rows. The fixed rows and
                            ' the interface row leave it DBNull.
                            .Rows(Row_Num)("StartPageLogo") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "StartPageLogo")
                            .Rows(Row_Num)("WorkingPath") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "WorkingPath")
                            .Rows(Row_Num)("RomPath") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "RomPath")
                            .Rows(Row_Num)("RomsInFolders") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "RomsInFolders")
                            ' Command is taken whole from one key here, instead of being joined
                            ' from an executable and its options as for the first two rows.
                            .Rows(Row_Num)("Command") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "Command")
                            .Rows(Row_Num)("LastGame") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "LastGame")
                            .Rows(Row_Num)("ConfigFile") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "ConfigFile")
                            .Rows(Row_Num)("Database") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "Database")
                            .Rows(Row_Num)("UseDBName") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "UseDBName")
                            ' RomFilter comes from the section, whereas the first row fixes it at
                            ' "*.zip".
                            .Rows(Row_Num)("RomFilter") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "RomFilter")
                            .Rows(Row_Num)("SnapPath") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "SnapPath")
                            .Rows(Row_Num)("TitlePath") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "TitlePath")
                            .Rows(Row_Num)("MapKeys") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "MapKeys")
                            .Rows(Row_Num)("VideoSnapPath") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "VideoSnapPath")
                            ' For these media paths, the key names match the column names, unlike
                            ' the first row's mapping.
                            .Rows(Row_Num)("BoxPath") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "BoxPath")
                            .Rows(Row_Num)("CartPath") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "CartPath")
                            .Rows(Row_Num)("ManualPath") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "ManualPath")
                            ' The CustomBG column is filled from the key CustomBackground, while
                            ' the neighbouring columns use their own names as keys.
                            .Rows(Row_Num)("CustomBG") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "CustomBackground")
                            .Rows(Row_Num)("RemoveBrackets") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "RemoveBrackets")
                            .Rows(Row_Num)("PlayInScreenSaver") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "PlayInScreenSaver")
                            .Rows(Row_Num)("MapFile") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "MapFile")
                            .Rows(Row_Num)("ShowMostPlayed") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "ShowMostPlayed")
                            .Rows(Row_Num)("RandomMostPlayed") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "RandomMostPlayed")
                            .Rows(Row_Num)("TVAdPath") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "TVAdPath")
                            .Rows(Row_Num)("ImageNotFound") = Loaded_Ini.GetKeyValue("EMULATOR_" + Num_As_String, "ImageNotFound")
                            ' Advanced only after a row is added, which keeps Row_Num equal to the
                            ' index of the next new row.
                            Row_Num = Row_Num + 1
                        End If
                    End If
                Next
            End With
            ' Drops this method's reference to the parsed file. The table keeps the string values
            ' already copied into it.
            Loaded_Ini = Nothing
            ' The caller owns the new table, and nothing in this class keeps a reference to it.
            Return Emu_Table
        End Function
        ''' <summary>
        ''' Column names follow the INI key names except ShowTrackBall, which is read from the key
        ''' "ShowTrackball".
        ''' </summary>
        Public Function Build_MAME_List() As DataTable
            ' A new table per call, so each result is independent of tables returned earlier.
            Dim MAME_Table As New DataTable
            Dim Loaded_Ini As New INI_File
            ' Reads the same configuration file as Build_Emu_List, but only its General section is
            ' used here.
            Loaded_Ini.Load(INIs.GameEx, False)
            ' Every name assigned below must exist as a column, because the DataRow indexer throws
            ' ArgumentException for an unknown column. A new key therefore needs a matching column
            ' in Build_MAME_Data_Table.
            MAME_Table = Build_MAME_Data_Table(MAME_Table)
            With MAME_Table
                ' The result always holds exactly one row, filled from the General section.
                .Rows.Add()
                ' Values are copied as raw INI text, without conversion or defaults. Flags such as
                ' UseAdvanceMame stay text, and a consumer has to parse them itself.
                .Rows(0)("MamePath") = Loaded_Ini.GetKeyValue("General", "MamePath")
                .Rows(0)("MameExe") = Loaded_Ini.GetKeyValue("General", "MameExe")
                .Rows(0)("RomPath") = Loaded_Ini.GetKeyValue("General", "RomPath")
                .Rows(0)("UseAdvanceMame") = Loaded_Ini.GetKeyValue("General", "UseAdvanceMame")
                .Rows(0)("AdvanceMameExe") = Loaded_Ini.GetKeyValue("General", "AdvanceMameExe")
                .Rows(0)("AdvanceMamePath") = Loaded_Ini.GetKeyValue("General", "AdvanceMamePath")
                .Rows(0)("AdvanceMameOptions") = Loaded_Ini.GetKeyValue("General", "AdvanceMameOptions")
                .Rows(0)("UseZinc") = Loaded_Ini.GetKeyValue("General", "UseZinc")
                .Rows(0)("ZincExe") = Loaded_Ini.GetKeyValue("General", "ZincExe")
                .Rows(0)("ZincPath") = Loaded_Ini.GetKeyValue("General", "ZincPath")
                .Rows(0)("ZincOptions") = Loaded_Ini.GetKeyValue("General", "ZincOptions")
                .Rows(0)("UseModel2") = Loaded_Ini.GetKeyValue("General", "UseModel2")
                .Rows(0)("Model2Path") = Loaded_Ini.GetKeyValue("General", "Model2Path")
                .Rows(0)("EnableClientServerMame") = Loaded_Ini.GetKeyValue("General", "EnableClientServerMame")
                .Rows(0)("ClientServerMamePath") = Loaded_Ini.GetKeyValue("General", "ClientServerMamePath")
                .Rows(0)("ClientServerMameExe") = Loaded_Ini.GetKeyValue("General", "ClientServerMameExe")
                .Rows(0)("ZincExe") = Loaded_Ini.GetKeyValue("General", "ZincExe")
                ' TitleText also feeds StartPageName and TitleText of the first row in
                ' Build_Emu_List, so both tables show the same value for a given file.
                .Rows(0)("TitleText") = Loaded_Ini.GetKeyValue("General", "TitleText")
                .Rows(0)("OnlyWorking") = Loaded_Ini.GetKeyValue("General", "OnlyWorking")
                .Rows(0)("AllowImperfect") = Loaded_Ini.GetKeyValue("General", "AllowImperfect")
                .Rows(0)("VerifyRoms") = Loaded_Ini.GetKeyValue("General", "VerifyRoms")
                .Rows(0)("OnlyRoms") = Loaded_Ini.GetKeyValue("General", "OnlyRoms")
                .Rows(0)("GameFilter") = Loaded_Ini.GetKeyValue("General", "GameFilter")
                .Rows(0)("GameFilterOn") = Loaded_Ini.GetKeyValue("General", "GameFilterOn")
                .Rows(0)("ExcludedMameRoms") = Loaded_Ini.GetKeyValue("General", "ExcludedMameRoms")
                .Rows(0)("NoAdult") = Loaded_Ini.GetKeyValue("General", "NoAdult")
                .Rows(0)("NoClones") = Loaded_Ini.GetKeyValue("General", "NoClones")
                .Rows(0)("MameOptions") = Loaded_Ini.GetKeyValue("General", "MameOptions")
                .Rows(0)("ArcadeMode") = Loaded_Ini.GetKeyValue("General", "ArcadeMode")
                .Rows(0)("SnapPath") = Loaded_Ini.GetKeyValue("General", "SnapPath")
                .Rows(0)("AVISnapPath") = Loaded_Ini.GetKeyValue("General", "AVISnapPath")
                .Rows(0)("MarqueePath") = Loaded_Ini.GetKeyValue("General", "MarqueePath")
                .Rows(0)("PanelPath") = Loaded_Ini.GetKeyValue("General", "PanelPath")
                .Rows(0)("TitlePath") = Loaded_Ini.GetKeyValue("General", "TitlePath")
                .Rows(0)("IconPath") = Loaded_Ini.GetKeyValue("General", "IconPath")
                .Rows(0)("ManualPath") = Loaded_Ini.GetKeyValue("General", "ManualPath")
                .Rows(0)("PCBPath") = Loaded_Ini.GetKeyValue("General", "PCBPath")
                .Rows(0)("Cabinet3DPath") = Loaded_Ini.GetKeyValue("General", "Cabinet3DPath")
                .Rows(0)("CabinetPath") = Loaded_Ini.GetKeyValue("General", "CabinetPath")
                .Rows(0)("GameExtenderCustomImageMamePath") = Loaded_Ini.GetKeyValue("General", "GameExtenderCustomImageMamePath")
                .Rows(0)("BakSnapPath") = Loaded_Ini.GetKeyValue("General", "BakSnapPath")
                .Rows(0)("CatverLocation") = Loaded_Ini.GetKeyValue("General", "CatverLocation")
                .Rows(0)("NPlayersLocation") = Loaded_Ini.GetKeyValue("General", "NPlayersLocation")
                .Rows(0)("HistoryLocation") = Loaded_Ini.GetKeyValue("General", "HistoryLocation")
                .Rows(0)("InfoLocation") = Loaded_Ini.GetKeyValue("General", "InfoLocation")
                .Rows(0)("CommandLocation") = Loaded_Ini.GetKeyValue("General", "CommandLocation")
                .Rows(0)("MameFavoritesIni") = Loaded_Ini.GetKeyValue("General", "MameFavoritesIni")
                .Rows(0)("CustomMameFolderPath") = Loaded_Ini.GetKeyValue("General", "CustomMameFolderPath")
                ' Kept as stored here. Build_Emu_List instead turns an exact "True" into the text
                ' "False" in its first row's Enabled column.
                .Rows(0)("DisableMame") = Loaded_Ini.GetKeyValue("General", "DisableMame")
                .Rows(0)("CPEnabled") = Loaded_Ini.GetKeyValue("General", "CPEnabled")
                .Rows(0)("CPPath") = Loaded_Ini.GetKeyValue("General", "CPPath")
                .Rows(0)("ShowVector") = Loaded_Ini.GetKeyValue("General", "ShowVector")
                .Rows(0)("ShowNeoGeo") = Loaded_Ini.GetKeyValue("General", "ShowNeoGeo")
                .Rows(0)("ShowOriginal") = Loaded_Ini.GetKeyValue("General", "ShowOriginal")
                .Rows(0)("ShowAdult") = Loaded_Ini.GetKeyValue("General", "ShowAdult")
                .Rows(0)("ShowCPS") = Loaded_Ini.GetKeyValue("General", "ShowCPS")
                .Rows(0)("ShowAtari") = Loaded_Ini.GetKeyValue("General", "ShowAtari")
                .Rows(0)("ShowGolden") = Loaded_Ini.GetKeyValue("General", "ShowGolden")
                .Rows(0)("ShowLightGun") = Loaded_Ini.GetKeyValue("General", "ShowLightGun")
                .Rows(0)("ShowTrackBall") = Loaded_Ini.GetKeyValue("General", "ShowTrackball")
                .Rows(0)("ShowSpinner") = Loaded_Ini.GetKeyValue("General", "ShowSpinner")
                .Rows(0)("ShowMulti") = Loaded_Ini.GetKeyValue("General", "ShowMulti")
                .Rows(0)("Show4Player") = Loaded_Ini.GetKeyValue("General", "Show4Player")
                .Rows(0)("ShowAllMame") = Loaded_Ini.GetKeyValue("General", "ShowAllMame")
                .Rows(0)("ShowNotPlayed") = Loaded_Ini.GetKeyValue("General", "ShowNotPlayed")
                .Rows(0)("ShowLastPlayed") = Loaded_Ini.GetKeyValue("General", "ShowLastPlayed")
                .Rows(0)("ShowOnlineLists") = Loaded_Ini.GetKeyValue("General", "ShowOnlineLists")
                .Rows(0)("ShowCHD") = Loaded_Ini.GetKeyValue("General", "ShowCHD")
                .Rows(0)("ShowHorizVert") = Loaded_Ini.GetKeyValue("General", "ShowHorizVert")
                .Rows(0)("ShowHorizontal") = Loaded_Ini.GetKeyValue("General", "ShowHorizontal")
                .Rows(0)("ShowVertical") = Loaded_Ini.GetKeyValue("General", "ShowVertical")
                .Rows(0)("ShowHistoryAndMameInfo") = Loaded_Ini.GetKeyValue("General", "ShowHistoryAndMameInfo")
                .Rows(0)("NoCasino") = Loaded_Ini.GetKeyValue("General", "NoCasino")
                .Rows(0)("EnableBezel") = Loaded_Ini.GetKeyValue("General", "EnableBezel")
                .Rows(0)("EnableHiScore") = Loaded_Ini.GetKeyValue("General", "EnableHiScore")
                ' Last assignment. A column added in Build_MAME_Data_Table but never assigned here
                ' stays DBNull in the single row.
                .Rows(0)("AutoRotateMame") = Loaded_Ini.GetKeyValue("General", "AutoRotateMame")
            End With
            ' The caller owns the returned table, and no reference to it is kept.
            Return MAME_Table
        End Function
        ''' <summary>
        ''' Returns the first "|"-separated field of each line in DATA\gamelist.txt, sorted. Lines
        ''' without "|" are skipped, and duplicates are kept. A missing file makes the StreamReader
        ''' constructor throw FileNotFoundException.
        ''' </summary>
        Public Function Build_MAME_Available_GameList() As ArrayList
            ' An untyped list, so callers read entries back as Object and convert them to String.
            Dim Available_Games_List As New ArrayList
            ' With "C:\GameEx" installed this is "C:\GameEx\DATA\gamelist.txt". When no install
            ' path was found, Data_Path throws before the file is opened.
            Dim Game_List_String As String = IO.Path.Combine(Paths.Data_Path, "gamelist.txt")
            ' Opened with the reader's default handling: UTF-8, unless a byte order mark names
            ' another encoding.
            Dim Game_List_Reader As New IO.StreamReader(Game_List_String)
            ' Peek returns -1 only at end of stream, so every line is read, including blank ones.
            While Game_List_Reader.Peek <> -1
                Dim Current_Line As String
                ' ReadLine strips the line terminator, so the field taken below carries no
                ' trailing CR or LF.
                Current_Line = Game_List_Reader.ReadLine
                ' A line without "|", including a blank line, adds nothing to the list.
                If Current_Line.Contains("|") Then
                    ' Only field 0 is used below, so any further fields after later separators are
                    ' ignored.
                    Dim List_Entries() As String = Current_Line.Split("|"c)
                    ' Field 0 is the text before the first "|": "pacman|Pac-Man" adds "pacman",
                    ' and a line starting with "|" adds an empty string.
                    Available_Games_List.Add(List_Entries(0))
                End If
            End While
            ' Closed before sorting, so the file is released as soon as reading ends.
            Game_List_Reader.Close()
            ' ArrayList.Sort uses the default comparer, which compares strings
            ' culture-sensitively, not ordinally.
            Available_Games_List.Sort()
            ' An empty file, or one with no "|" lines, gives an empty list rather than Nothing.
            Return Available_Games_List
        End Function

        ''' <summary>
        ''' Fills the box in the view's current order, so a SelectedIndex of i matches Data_View(i).
        ''' A DBNull EmuName shows as empty text. Returns the same box that was passed in.
        ''' </summary>
        Public Function Emu_Combo_Box(ByVal Data_View As DataView, ByVal CB As ComboBox) As ComboBox
            ' Clearing first means repeated calls replace the items instead of appending a second
            ' copy.
            CB.Items.Clear()
            ' Enumerating a DataView yields DataRowView objects in the view's sort and filter
            ' order, so a view from Sort_Table lists names in sorted order.
            For Each Data_Row As DataRowView In Data_View
                ' Only the text is stored, not the row. A selection is mapped back through the
                ' same view and index.
                CB.Items.Add(Data_Row("EmuName").ToString)
            Next
            Return CB
        End Function

#Region "TABLE PRIVATES"
        ''' <summary>
        ''' Columns.Add with only a name creates String columns, so every value read back is text or
        ''' DBNull.
        ''' </summary>
        Private Function Build_Data_Table(ByVal dt As DataTable) As DataTable
            ' These names must match the ones Build_Emu_List assigns. The DataRow indexer throws
            ' ArgumentException for a name missing here, so a new field needs its column added in
            ' this list as well. EmuNum is added first, so column 0 by position is EmuNum.
            dt.Columns.Add("EmuNum")
            dt.Columns.Add("EmuName")
            dt.Columns.Add("Enabled")
            dt.Columns.Add("StartPageName")
            dt.Columns.Add("TitleText")
            dt.Columns.Add("StartPageLogo")
            dt.Columns.Add("WorkingPath")
            dt.Columns.Add("RomPath")
            dt.Columns.Add("RomsInFolders")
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
            ' Named CustomBG, while the INI key is CustomBackground. Build_Emu_List bridges the
            ' two names when it fills EMULATOR rows.
            dt.Columns.Add("CustomBG")
            dt.Columns.Add("RemoveBrackets")
            dt.Columns.Add("PlayInScreenSaver")
            dt.Columns.Add("MapFile")
            dt.Columns.Add("ShowMostPlayed")
            dt.Columns.Add("RandomMostPlayed")
            dt.Columns.Add("TVAdPath")
            dt.Columns.Add("ImageNotFound")
            ' Returns the table it was given, so the caller can either assign the result back or
            ' ignore it.
            Return dt
        End Function
        ''' <summary>
        ''' Column order here has no effect on Build_MAME_List, which assigns by name.
        ''' </summary>
        Private Function Build_MAME_Data_Table(ByVal dt As DataTable) As DataTable
            ' Expects a table without these columns, such as the new one Build_MAME_List creates.
            ' Adding a name that already exists throws DuplicateNameException, and the same holds
            ' for Build_Data_Table.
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
            ' Spelled ShowTrackBall. DataTable looks up column names case-insensitively when there
            ' is no exact match, so other casings would also find this column.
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
            dt.Columns.Add("ExcludedMameRoms")
            dt.Columns.Add("EnableBezel")
            dt.Columns.Add("EnableHiScore")
            dt.Columns.Add("AutoRotateMame")
            ' Returns the same table that was passed in, now holding every MAME column.
            Return dt
        End Function
#End Region

    End Class
#End Region

#Region "EXECUTABLES"
    ''' <summary>
    ''' Each property builds its Process once, caches it in a shared field and returns that same
    ''' object on later calls. Nothing here starts a process; the caller calls Start. The
    ''' executable's existence is not checked, so a missing file surfaces only when Start throws
    ''' Win32Exception. Every property returns Nothing while IsInstalled is False.
    ''' </summary>
    Public Class Processes
        ''' <summary>
        ''' These caches are Shared, so every caller gets the same Process object for a given tool.
        ''' Changes one caller makes to its StartInfo are seen by all later callers.
        ''' </summary>
        Private Shared p_GameEx As Process = Nothing
        Private Shared p_GameEx_Lite As Process = Nothing
        Private Shared p_Game_Extender As Process = Nothing
        Private Shared p_Login As Process = Nothing
        Private Shared p_Theme_Picker As Process = Nothing
        Private Shared p_Weather_Setup As Process = Nothing
        Private Shared p_Artwork_Downloader As Process = Nothing
        Private Shared p_Plugin_Manager As Process = Nothing
        Private Shared p_Setup_Wizard As Process = Nothing
        Private Shared p_Log_Viewer As Process = Nothing
        Private Shared p_MAME_Mapping_Magician As Process = Nothing
        Private Shared p_Theme_Editor As Process = Nothing
        Private Shared p_Movie_Database As Process = Nothing
        Public Shared ReadOnly Property GameEx As Process
            Get
                ' Checked before the cache, so while IsInstalled is False this returns Nothing
                ' even if a Process was cached under an earlier install.
                If IsInstalled Then
                    If p_GameEx Is Nothing Then
                        ' With "C:\GameEx" this is "C:\GameEx\GameEx.exe", the same file the
                        ' constructor's fallback looks for.
                        Dim Process_Path As String = IO.Path.Combine(GameEx_Install_Path, "GameEx.exe")
                        ' The path is taken from the install path at first access. Constructing
                        ' GameEx again later does not rebuild a Process that is already cached.
                        p_GameEx = Build_Process(Process_Path)
                    End If
                    ' Later reads return this same instance rather than a new Process. A caller
                    ' that needs a second, independent launch has to build its own Process.
                    Return p_GameEx
                Else
                    ' Calling Start on this result without checking it first raises
                    ' NullReferenceException.
                    Return Nothing
                End If
            End Get
        End Property
        Public Shared ReadOnly Property GameEx_Lite As Process
            Get
                If IsInstalled Then
                    If p_GameEx_Lite Is Nothing Then
                        ' Same pattern as GameEx, with the file GameEx_Lite.exe in the install
                        ' folder.
                        Dim Process_Path As String = IO.Path.Combine(GameEx_Install_Path, "GameEx_Lite.exe")
                        p_GameEx_Lite = Build_Process(Process_Path)
                    End If
                    Return p_GameEx_Lite
                Else
                    Return Nothing
                End If
            End Get
        End Property
        Public Shared ReadOnly Property Login As Process
            Get
                If IsInstalled Then
                    If p_Login Is Nothing Then
                        ' Login.exe in the install folder. Whether the file exists is found out
                        ' only when Start runs.
                        Dim Process_Path As String = IO.Path.Combine(GameEx_Install_Path, "Login.exe")
                        p_Login = Build_Process(Process_Path)
                    End If
                    Return p_Login
                Else
                    Return Nothing
                End If
            End Get
        End Property
        Public Shared ReadOnly Property Theme_Picker As Process
            Get
                If IsInstalled Then
                    If p_Theme_Picker Is Nothing Then
                        ' The file is ExtThemes.exe, a name unrelated to Theme_Picker, so
                        ' searching the install folder by property name will not find it.
                        Dim Process_Path As String = IO.Path.Combine(GameEx_Install_Path, "ExtThemes.exe")
                        p_Theme_Picker = Build_Process(Process_Path)
                    End If
                    Return p_Theme_Picker
                Else
                    Return Nothing
                End If
            End Get
        End Property
        Public Shared ReadOnly Property Weather_Setup As Process
            Get
                If IsInstalled Then
                    If p_Weather_Setup Is Nothing Then
                        ' Weather_Setup maps to the file WeatherSelect.exe.
                        Dim Process_Path As String = IO.Path.Combine(GameEx_Install_Path, "WeatherSelect.exe")
                        p_Weather_Setup = Build_Process(Process_Path)
                    End If
                    Return p_Weather_Setup
                Else
                    Return Nothing
                End If
            End Get
        End Property
        Public Shared ReadOnly Property Artwork_Downloader As Process
            Get
                If IsInstalled Then
                    If p_Artwork_Downloader Is Nothing Then
                        ' The file name contains spaces. With UseShellExecute False, Process
                        ' quotes FileName itself when it builds the command line, so the path
                        ' needs no extra quotes here.
                        Dim Process_Path As String = IO.Path.Combine(GameEx_Install_Path, "Download Service Utility.exe")
                        p_Artwork_Downloader = Build_Process(Process_Path)
                    End If
                    Return p_Artwork_Downloader
                Else
                    Return Nothing
                End If
            End Get
        End Property
        Public Shared ReadOnly Property Plugin_Manager As Process
            Get
                If IsInstalled Then
                    If p_Plugin_Manager Is Nothing Then
                        ' Runs PluginManager.exe from the install folder, which is a different
                        ' location from Paths.Plugin_Path, the PLUGINS subfolder.
                        Dim Process_Path As String = IO.Path.Combine(GameEx_Install_Path, "PluginManager.exe")
                        p_Plugin_Manager = Build_Process(Process_Path)
                    End If
                    Return p_Plugin_Manager
                Else
                    Return Nothing
                End If
            End Get
        End Property
        Public Shared ReadOnly Property Setup_Wizard As Process
            Get
                If IsInstalled Then
                    If p_Setup_Wizard Is Nothing Then
                        ' Runs SetupWizard.exe from the install folder, under the same cache rule
                        ' as the properties above.
                        Dim Process_Path As String = IO.Path.Combine(GameEx_Install_Path, "SetupWizard.exe")
                        p_Setup_Wizard = Build_Process(Process_Path)
                    End If
                    Return p_Setup_Wizard
                Else
                    Return Nothing
                End If
            End Get
        End Property
        Public Shared ReadOnly Property Log_Viewer As Process
            Get
                If IsInstalled Then
                    If p_Log_Viewer Is Nothing Then
                        ' Log_Viewer maps to the file ShowLog.exe.
                        Dim Process_Path As String = IO.Path.Combine(GameEx_Install_Path, "ShowLog.exe")
                        p_Log_Viewer = Build_Process(Process_Path)
                    End If
                    Return p_Log_Viewer
                Else
                    Return Nothing
                End If
            End Get
        End Property
        Public Shared ReadOnly Property MAME_Mapping_Magician As Process
            Get
                If IsInstalled Then
                    If p_MAME_Mapping_Magician Is Nothing Then
                        ' Another file name with spaces, handled the same way as the artwork
                        ' tool's.
                        Dim Process_Path As String = IO.Path.Combine(GameEx_Install_Path, "MAME Mapping Magician.exe")
                        p_MAME_Mapping_Magician = Build_Process(Process_Path)
                    End If
                    Return p_MAME_Mapping_Magician
                Else
                    Return Nothing
                End If
            End Get
        End Property
        Public Shared ReadOnly Property Theme_Editor As Process
            Get
                If IsInstalled Then
                    If p_Theme_Editor Is Nothing Then
                        ' Processes.Theme_Editor is a Process for ThemeEditor.exe, while
                        ' INIs.Theme_Editor is the path of CONFIG\ThemeEditor.ini. The two share
                        ' only a name.
                        Dim Process_Path As String = IO.Path.Combine(GameEx_Install_Path, "ThemeEditor.exe")
                        p_Theme_Editor = Build_Process(Process_Path)
                    End If
                    Return p_Theme_Editor
                Else
                    Return Nothing
                End If
            End Get
        End Property
        Public Shared ReadOnly Property Movie_Database As Process
            Get
                If IsInstalled Then
                    If p_Movie_Database Is Nothing Then
                        ' Movie_Database maps to MovieDatabase.exe in the install folder.
                        Dim Process_Path As String = IO.Path.Combine(GameEx_Install_Path, "MovieDatabase.exe")
                        p_Movie_Database = Build_Process(Process_Path)
                    End If
                    Return p_Movie_Database
                Else
                    Return Nothing
                End If
            End Get
        End Property
        ''' <summary>
        ''' Its cache field p_Game_Extender is declared third, but this property comes last. The
        ''' order has no effect on behaviour.
        ''' </summary>
        Public Shared ReadOnly Property GameExtender As Process
            Get
                If IsInstalled Then
                    If p_Game_Extender Is Nothing Then
                        ' Window_Handles.GameExtender looks for a running process by this same
                        ' base name.
                        Dim Process_Path As String = IO.Path.Combine(GameEx_Install_Path, "GameExtender.exe")
                        p_Game_Extender = Build_Process(Process_Path)
                    End If
                    Return p_Game_Extender
                Else
                    Return Nothing
                End If
            End Get
        End Property
        ''' <summary>
        ''' CreateNoWindow is honoured only because UseShellExecute is False; with shell execute on,
        ''' Start ignores it. With UseShellExecute False, FileName must be an executable rather than
        ''' a document.
        ''' </summary>
        Private Shared Function Build_Process(ByVal Process_Path As String) As Process
            ' A new Process on every call. Whether it is cached is decided only by the property
            ' that called Build_Process.
            Dim p As New Process
            ' FileName is the full path built by the caller, so finding the program does not
            ' depend on the PATH variable.
            p.StartInfo.FileName = Process_Path
            ' Starts the helper in its own folder, so files it opens by relative path resolve
            ' there rather than in this tool's current directory.
            p.StartInfo.WorkingDirectory = IO.Path.GetDirectoryName(Process_Path)
            ' CreateNoWindow governs only a console window. A program that opens its own windows
            ' still shows them.
            p.StartInfo.CreateNoWindow = True
            p.StartInfo.UseShellExecute = False
            p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            ' Nothing is started here. The Process is not associated with any running program
            ' until Start is called.
            Return p
        End Function
    End Class
#End Region

#Region "jukebox"
    ''' <summary>
    ''' Each property reads the registry on every access and caches nothing, so the values always
    ''' reflect what is currently stored under the LCD key.
    ''' </summary>
    Public Class Jukebox
        Public Shared ReadOnly Property Song As String
            Get
                ' Registry.GetValue returns Nothing when the LCD key is absent, and the supplied
                ' default, also Nothing, when the value is absent. The Object result is converted
                ' to String implicitly.
                Dim Return_String As String = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\GameEx\LCD", "SongMovie", Nothing)
                ' In VB this test is also true for Nothing, so callers only ever receive Nothing
                ' or non-empty text.
                If Return_String = "" Then Return_String = Nothing
                Return Return_String
            End Get
        End Property
        Public Shared ReadOnly Property Artist As String
            Get
                ' Same read and empty-to-Nothing rule as Song, applied to the Artist value.
                Dim Return_String As String = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\GameEx\LCD", "Artist", Nothing)
                If Return_String = "" Then Return_String = Nothing
                Return Return_String
            End Get
        End Property
        Public Shared ReadOnly Property Album As String
            Get
                ' Album follows the same rule as Song and Artist.
                Dim Return_String As String = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\GameEx\LCD", "Album", Nothing)
                If Return_String = "" Then Return_String = Nothing
                Return Return_String
            End Get
        End Property
    End Class
#End Region

#Region "INI"
    ''' <summary>
    ''' A path is cached only once its file is found. A missing file returns Nothing without
    ''' caching, so a later call checks again. A cached path is not rechecked if the file is later
    ''' removed.
    ''' </summary>
    Public Class INIs
        ''' <summary>
        ''' Each field caches one resolved file path. Language uses a single field for whichever
        ''' language resolved last.
        ''' </summary>
        Private Shared i_GameEx As String = Nothing
        Private Shared i_Custom_Input As String = Nothing
        Private Shared i_Custom_Menu As String = Nothing
        Private Shared i_MAME_Emu_Map As String = Nothing
        Private Shared i_Theme_Editor As String = Nothing
        Private Shared i_Language As String = Nothing

        Public Shared ReadOnly Property GameEx As String
            Get
                ' Checked before the cache, so a cached path is hidden while IsInstalled is False.
                If IsInstalled Then
                    If i_GameEx Is Nothing Then
                        ' Example: install path "C:\GameEx" gives "C:\GameEx\CONFIG\GameEx.ini".
                        Dim Ini_Path As String = IO.Path.Combine(GameEx_Install_Path + "\CONFIG", "GameEx.ini")
                        ' The disk is checked only while the cache is empty. Once set, the path is
                        ' returned without touching the disk again.
                        If IO.File.Exists(Ini_Path) Then
                            i_GameEx = Ini_Path
                        Else
                            ' Returns at once, so the field stays Nothing and a later call tries
                            ' again.
                            Return Nothing
                        End If
                    End If
                    Return i_GameEx
                Else
                    Return Nothing
                End If
            End Get
        End Property
        Public Shared ReadOnly Property Custom_Input As String
            Get
                If IsInstalled Then
                    If i_Custom_Input Is Nothing Then
                        ' Resolves CONFIG\custominput.ini under the install path, using the same
                        ' cache rule as GameEx.
                        Dim Ini_Path As String = IO.Path.Combine(GameEx_Install_Path + "\CONFIG", "custominput.ini")
                        If IO.File.Exists(Ini_Path) Then
                            i_Custom_Input = Ini_Path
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
        Public Shared ReadOnly Property Custom_Menu As String
            Get
                If IsInstalled Then
                    If i_Custom_Menu Is Nothing Then
                        ' Resolves CONFIG\CustomMenu.ini under the install path.
                        Dim Ini_Path As String = IO.Path.Combine(GameEx_Install_Path + "\CONFIG", "CustomMenu.ini")
                        If IO.File.Exists(Ini_Path) Then
                            i_Custom_Menu = Ini_Path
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
        Public Shared ReadOnly Property MAME_Emu_Map As String
            Get
                If IsInstalled Then
                    If i_MAME_Emu_Map Is Nothing Then
                        ' Resolves CONFIG\mameemumap.ini under the install path.
                        Dim Ini_Path As String = IO.Path.Combine(GameEx_Install_Path + "\CONFIG", "mameemumap.ini")
                        If IO.File.Exists(Ini_Path) Then
                            i_MAME_Emu_Map = Ini_Path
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
        Public Shared ReadOnly Property Theme_Editor As String
            Get
                If IsInstalled Then
                    If i_Theme_Editor Is Nothing Then
                        ' Resolves CONFIG\ThemeEditor.ini. Lookup goes through the Windows file
                        ' system, which ignores the case of the file name.
                        Dim Ini_Path As String = IO.Path.Combine(GameEx_Install_Path + "\CONFIG", "ThemeEditor.ini")
                        If IO.File.Exists(Ini_Path) Then
                            i_Theme_Editor = Ini_Path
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
        ''' One shared field caches the path of the last language that resolved to a file. A call
        ''' with another name looks that name up again.
        ''' </summary>
        Public Shared ReadOnly Property Language(ByVal INI_Name As String) As String
            Get
                If IsInstalled Then
                    ' Example: with "...\LANGUAGES\French.ini" cached, a call with "french"
                    ' matches the cached base name, ignoring case, and returns it without a disk
                    ' check. A call with "German" fails the comparison and looks up German.ini. A
                    ' Nothing name never equals the cached name, so it always triggers a lookup.
                    If i_Language Is Nothing OrElse Not String.Equals(IO.Path.GetFileNameWithoutExtension(i_Language), INI_Name, StringComparison.OrdinalIgnoreCase) Then
                        ' INI_Name is used as given plus ".ini". For example, "French" gives
                        ' CONFIG\LANGUAGES\French.ini under the install path.
                        Dim Ini_Path As String = IO.Path.Combine(GameEx_Install_Path + "\CONFIG\LANGUAGES", INI_Name + ".ini")
                        ' For a Nothing name, the concatenation gives just ".ini", so the check is
                        ' for CONFIG\LANGUAGES\.ini.
                        If IO.File.Exists(Ini_Path) Then
                            ' Overwrites any earlier language. Alternating between two languages
                            ' therefore repeats the disk check on every switch.
                            i_Language = Ini_Path
                        Else
                            ' Not found: Nothing is returned and nothing is cached, so the next
                            ' call checks the disk again.
                            Return Nothing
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

#Region "GAME"
    ''' <summary>
    ''' Strip_Bio_Formatting needs an instance but uses no instance state. Info holds shared values
    ''' that Commands reads.
    ''' </summary>
    Public Class Game
        '- PUBLIC FUNCTIONS
        Public Function Strip_Bio_Formatting(ByVal [String] As String) As String
            ' CRLF pairs are replaced before lone CR and LF, so each Windows line break becomes
            ' one space rather than two. Nothing throws NullReferenceException.
            [String] = [String].Replace(vbNewLine, " ")
            ' Catches any CR or LF that was not part of a CRLF pair.
            [String] = [String].Replace(vbCr, " ")
            [String] = [String].Replace(vbLf, " ")
            ' A single pass collapses each pair once: three spaces become two and four become two,
            ' and longer runs are not reduced to a single space.
            [String] = [String].Replace("  ", " ")
            ' TrimStart and TrimEnd without arguments remove any leading and trailing whitespace,
            ' not just spaces.
            [String] = [String].TrimStart
            [String] = [String].TrimEnd
            ' Example: "A", CRLF, CRLF, "B" becomes "A  B" after the line-break replacement, then
            ' "A B" after the single space-collapsing pass.
            Return [String]
        End Function

        '- PUBLIC CLASS - GAME INFO
        Public Structure Info
            ''' <summary>
            ''' Shared members of a structure give one value per process, not one per game. Setting
            ''' Info for one game replaces whatever any other code stored. Commands reads these
            ''' fields when it expands a template.
            ''' </summary>
            Public Shared Category As String
            Public Shared Year As String
            Public Shared Developer As String
            Public Shared Game_Bio As String
            ''' <summary>
            ''' Read by Commands for [romfile] and, together with ROM_Path, for the combined
            ''' [rompath]\[romfile] token.
            ''' </summary>
            Public Shared Rom_With_Ext As String
            Public Shared Players As String
            Public Shared Control As String
            Public Shared Clone_Of As String
            Public Shared Orientation As String
            ''' <summary>
            ''' Integer fields start at 0 and expand as "0" until set.
            ''' </summary>
            Public Shared Video_Width As Integer
            Public Shared Video_Height As Integer
            ''' <summary>
            ''' Starts as False until a caller sets it.
            ''' </summary>
            Public Shared Is_Cocktail As Boolean
            ''' <summary>
            ''' An Integer, whereas the EmuNum column in DataTables holds text such as "7". Moving a
            ''' value between the two needs a conversion.
            ''' </summary>
            Public Shared Emulator_Number As Integer
            Public Shared Emulator_Name As String
            Public Shared Game_Name As String
            Public Shared ROM_Path As String
            Public Shared ROM_Name As String
            Public Shared ROM_Filter As String
            Public Shared Snap_Path As String
            Public Shared Title_Path As String
            ''' <summary>
            ''' Substituted for [cmdline] in Commands, as the last replacement.
            ''' </summary>
            Public Shared Cmd_Line As String
        End Structure

    End Class
#End Region

#Region "EMULATOR"
    Public Class Emulator
        ''' <summary>
        ''' Shared-only like Game.Info: one set of values per process.
        ''' </summary>
        Public Structure Settings
            ''' <summary>
            ''' Shared fields, so the values belong to the process rather than to any Emulator
            ''' instance.
            ''' </summary>
            Public Shared Start_Page_Name As String
            Public Shared Title_Text_Name As String
            Public Shared Load_Name As String
            Public Shared Emulator_Number As Integer
            Public Shared Emulator_Logo As String
        End Structure
        ''' <summary>
        ''' Clears every setting. Emulator_Number becomes 0, the Integer default that Nothing
        ''' converts to.
        ''' </summary>
        Public Sub New()
            Dim Loaded_INI As New INI_File
            Loaded_INI.Load(INIs.GameEx, False)
            ' Because the fields are shared, constructing any Emulator clears these values for
            ' every caller, not only for the new instance.
            Emulator.Settings.Start_Page_Name = Nothing
            Emulator.Settings.Title_Text_Name = Nothing
            Emulator.Settings.Load_Name = Nothing
            Emulator.Settings.Emulator_Number = Nothing
            Emulator.Settings.Emulator_Logo = Nothing
        End Sub
    End Class
#End Region

#Region "GENERAL"
    Public Class General
        ''' <summary>
        ''' Filled by the General constructor. Language.Load_Language_INI reads Language from here,
        ''' so a General instance must be created first.
        ''' </summary>
        Public Structure Settings
            ''' <summary>
            ''' Resolution values are held as the INI text, for example "1024", not as numbers.
            ''' </summary>
            Public Shared X_Res As String
            Public Shared Y_Res As String
            Public Shared Theme_Name As String
            ''' <summary>
            ''' Read by Language.Load_Language_INI to choose which file supplies the TEXT section.
            ''' </summary>
            Public Shared Language As String
        End Structure
        Public Sub New()
            Dim Loaded_INI As New INI_File
            ' Reads the same configuration file that DataTables uses, resolved through
            ' INIs.GameEx.
            Loaded_INI.Load(INIs.GameEx, False)
            ' Kept as text exactly as read; the resolution values are not parsed here.
            General.Settings.X_Res = Loaded_INI.GetKeyValue("General", "XResolution")
            General.Settings.Y_Res = Loaded_INI.GetKeyValue("General", "YResolution")
            General.Settings.Theme_Name = Loaded_INI.GetKeyValue("General", "Theme")
            ' Overwritten on each construction. A new General picks up a changed Language value,
            ' but Language.Text is not reloaded until Load_Language_INI runs again.
            General.Settings.Language = Loaded_INI.GetKeyValue("General", "Language")
        End Sub
    End Class
#End Region

#Region "LANGUAGE"
    ''' <summary>
    ''' Text starts with built-in English strings. A load overwrites only the entries its file
    ''' supplies with non-empty text. Anything missing keeps its current value, including a value
    ''' left over from an earlier load of another language.
    ''' </summary>
    Public Class Language
        ''' <summary>
        ''' Shared fields that are given their English values when the type is first used.
        ''' Load_Language_INI then overwrites them in place.
        ''' </summary>
        Public Structure Text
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
            ''' <summary>
            ''' Several List and Start pairs share the same default text, but they remain separate
            ''' fields with separate INI keys.
            ''' </summary>
            Public Shared GameEx_Arcade_Start As String = "Arcade"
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
            Public Shared Dialog_Ripping_CD As String = "Ripping CD"
            Public Shared Dialog_Please_Wait As String = "Please Wait"
            Public Shared Dialog_Scanning_Folders As String = "Scanning Folders"
            Public Shared Dialog_Scanning_Files As String = "Scanning Files"
            Public Shared Dialog_Loading_Databases As String = "Loading Databases"
            Public Shared Dialog_Loading_Settings As String = "Loading Settings"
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
            ''' <summary>
            ''' Its default equals that of Status_Net_Play_Request, but the INI sets the two from
            ''' different keys, NetPlayList and RequestNetPlay.
            ''' </summary>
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
            ''' Contains the placeholder "[KEY]". Commands does not expand it, and nothing in this
            ''' class replaces it, so it is stored as written.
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
        ''' <summary>
        ''' Requires General.Settings.Language to be set first; if it is Nothing, ToLower throws
        ''' NullReferenceException.
        ''' </summary>
        Public Shared Sub Load_Language_INI()
            ' A fresh parser on every call. The file chosen below decides which TEXT section
            ' overwrites the shared strings.
            Dim Loaded_INI As New INI_File
            Dim Temp_String As String
            ' Matched case-insensitively against the ten listed names, after which the file is
            ' opened using the setting's original spelling. Any other value, including a blank
            ' one, reads the TEXT section of the main configuration file instead.
            Select Case General.Settings.Language.ToLower
                ' Example: "French" lower-cases to "french", matches this case list, and loads
                ' INIs.Language("French"), which is CONFIG\LANGUAGES\French.ini under the install
                ' path.
                Case "brazilian-portuguese"
                    ' INIs.Language returns Nothing when the language file is missing, and that
                    ' value is passed to Load unchanged.
                    Loaded_INI.Load(INIs.Language(General.Settings.Language), False)
                Case "danish"
                    Loaded_INI.Load(INIs.Language(General.Settings.Language), False)
                Case "dutch"
                    Loaded_INI.Load(INIs.Language(General.Settings.Language), False)
                ' English is loaded from its own file like the other languages, rather than being
                ' left at the built-in defaults.
                Case "english"
                    Loaded_INI.Load(INIs.Language(General.Settings.Language), False)
                Case "french"
                    Loaded_INI.Load(INIs.Language(General.Settings.Language), False)
                Case "german"
                    Loaded_INI.Load(INIs.Language(General.Settings.Language), False)
                Case "italian"
                    Loaded_INI.Load(INIs.Language(General.Settings.Language), False)
                Case "japanese"
                    Loaded_INI.Load(INIs.Language(General.Settings.Language), False)
                Case "spanish"
                    Loaded_INI.Load(INIs.Language(General.Settings.Language), False)
                Case "swedish"
                    Loaded_INI.Load(INIs.Language(General.Settings.Language), False)
                ' Any name not listed falls here, even if CONFIG\LANGUAGES holds a file with that
                ' name.
                Case Else
                    ' For unlisted languages, the main configuration's TEXT section is the source
                    ' of overrides.
                    Loaded_INI.Load(INIs.GameEx, False)
            End Select
            ' Without a TEXT section nothing is overwritten, and every string keeps its current
            ' value.
            If Loaded_INI.SectionList.Contains("TEXT") Then
                Temp_String = Nothing
                ' Throughout, VB equality treats Nothing as String.Empty, so a missing key and a
                ' blank value both keep the existing text.
                Temp_String = Loaded_INI.GetKeyValue("Text", "SearchNetFlix")
                ' Each pair reads one key from the Text section and overwrites one field. Key and
                ' field names often differ, so a language file must use the key text shown here,
                ' not the field name.
                If Not Temp_String = String.Empty Then Language.Text.Search_NetFlix = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ByArtist")
                ' Read order matters only where two keys write the same field. Elsewhere,
                ' reordering these pairs changes nothing.
                If Not Temp_String = String.Empty Then Language.Text.By_Artist = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "NetFlix")
                If Not Temp_String = String.Empty Then Language.Text.NetFlix = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameCHDList")
                If Not Temp_String = String.Empty Then Language.Text.MAME_CHD_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameCHDStart")
                If Not Temp_String = String.Empty Then Language.Text.MAME_CHD_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "SteamList")
                If Not Temp_String = String.Empty Then Language.Text.Steam_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "SteamStart")
                If Not Temp_String = String.Empty Then Language.Text.Steam_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Banner")
                If Not Temp_String = String.Empty Then Language.Text.Banner = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Downloading")
                If Not Temp_String = String.Empty Then Language.Text.Downloading = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Seeking")
                If Not Temp_String = String.Empty Then Language.Text.Seeking = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Download")
                If Not Temp_String = String.Empty Then Language.Text.Download = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "PlayBluRay")
                If Not Temp_String = String.Empty Then Language.Text.Play_Blu_Ray = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "GetMetaData")
                If Not Temp_String = String.Empty Then Language.Text.Get_MetaData = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Touch_Help_1")
                ' The Touch_Help keys keep their underscores, unlike most keys here.
                If Not Temp_String = String.Empty Then Language.Text.Touch_Help_1 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Touch_Help_2")
                If Not Temp_String = String.Empty Then Language.Text.Touch_Help_2 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Touch_Help_3")
                If Not Temp_String = String.Empty Then Language.Text.Touch_Help_3 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Touch_Help_4")
                If Not Temp_String = String.Empty Then Language.Text.Touch_Help_4 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "GameExArcadeStart")
                If Not Temp_String = String.Empty Then Language.Text.GameEx_Arcade_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "GameExArcadeList")
                If Not Temp_String = String.Empty Then Language.Text.GameEx_Arcade_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "RipDVD")
                If Not Temp_String = String.Empty Then Language.Text.Rip_DVD = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "SearchMusic")
                If Not Temp_String = String.Empty Then Language.Text.Search_Music = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Dialog_RippingCD")
                ' The Dialog_ keys keep their prefix and underscore but drop the other separators,
                ' as in Dialog_RippingCD.
                If Not Temp_String = String.Empty Then Language.Text.Dialog_Ripping_CD = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Dialog_PleaseWait")
                If Not Temp_String = String.Empty Then Language.Text.Dialog_Please_Wait = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Dialog_ScanningFolders")
                If Not Temp_String = String.Empty Then Language.Text.Dialog_Scanning_Folders = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Dialog_ScanningFiles")
                If Not Temp_String = String.Empty Then Language.Text.Dialog_Scanning_Files = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Dialog_LoadingDatabases")
                If Not Temp_String = String.Empty Then Language.Text.Dialog_Loading_Databases = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Dialog_LoadingSettings")
                If Not Temp_String = String.Empty Then Language.Text.Dialog_Loading_Settings = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Status_ListUpdated")
                If Not Temp_String = String.Empty Then Language.Text.Status_List_Updated = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Status_FavRemoved")
                ' FavRemoved and FavAdded are shortened key forms. The fields spell out Favorites.
                If Not Temp_String = String.Empty Then Language.Text.Status_Favorites_Removed = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Status_FavAdded")
                If Not Temp_String = String.Empty Then Language.Text.Status_Favorites_Added = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Status_ItemRemoved")
                If Not Temp_String = String.Empty Then Language.Text.Status_Item_Removed = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Status_NextTrack")
                If Not Temp_String = String.Empty Then Language.Text.Status_Next_Track = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Status_PreviousTrack")
                If Not Temp_String = String.Empty Then Language.Text.Status_Previous_Track = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Status_Pause")
                If Not Temp_String = String.Empty Then Language.Text.Status_Pause = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Status_Play")
                If Not Temp_String = String.Empty Then Language.Text.Status_Play = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Status_AddedToQ")
                ' The key Status_AddedToQ fills Status_Added_To_Queue.
                If Not Temp_String = String.Empty Then Language.Text.Status_Added_To_Queue = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Status_NetPlayReq")
                If Not Temp_String = String.Empty Then Language.Text.Status_Net_Play_Requested = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Status_NetPlayCan")
                ' Status_NetPlayCan fills Status_Net_Play_Cancelled, whereas CancelNetPlay, read
                ' below, fills Status_Net_Play_Cancel.
                If Not Temp_String = String.Empty Then Language.Text.Status_Net_Play_Cancelled = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "YouTube")
                If Not Temp_String = String.Empty Then Language.Text.YouTube = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "News")
                If Not Temp_String = String.Empty Then Language.Text.News = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "SearchYouTube")
                If Not Temp_String = String.Empty Then Language.Text.Search_YouTube = Temp_String
                ' "RequestNetPlay" and "CancelNetPlay" fill the Request and Cancel strings; the
                ' Requested and Cancelled strings come from the Status_ keys above.
                Temp_String = Loaded_INI.GetKeyValue("Text", "RequestNetPlay")
                If Not Temp_String = String.Empty Then Language.Text.Status_Net_Play_Request = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "CancelNetPlay")
                If Not Temp_String = String.Empty Then Language.Text.Status_Net_Play_Cancel = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameNetPlayStart")
                ' MameNetPlayStart and NetPlayList fill the two MAME_Net_Play fields. The List key
                ' has no Mame prefix.
                If Not Temp_String = String.Empty Then Language.Text.MAME_Net_Play_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "NetPlayList")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Net_Play_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Accept")
                If Not Temp_String = String.Empty Then Language.Text.Accept = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Now")
                If Not Temp_String = String.Empty Then Language.Text.Now = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Next")
                ' The key "Next" fills the field Next_0.
                If Not Temp_String = String.Empty Then Language.Text.Next_0 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "GameMusic")
                If Not Temp_String = String.Empty Then Language.Text.Game_Music = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "TVAdvert")
                If Not Temp_String = String.Empty Then Language.Text.TV_Advert = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Commands")
                If Not Temp_String = String.Empty Then Language.Text.Commands = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "RecordVideo")
                If Not Temp_String = String.Empty Then Language.Text.Record_Video = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ResumeGame")
                If Not Temp_String = String.Empty Then Language.Text.Resume_Game = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ExitGame")
                If Not Temp_String = String.Empty Then Language.Text.Exit_Game = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "InGame")
                If Not Temp_String = String.Empty Then Language.Text.In_Game = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Stopped")
                If Not Temp_String = String.Empty Then Language.Text.Stopped = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Play")
                If Not Temp_String = String.Empty Then Language.Text.Play = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ResumeDVD")
                If Not Temp_String = String.Empty Then Language.Text.Resume_DVD = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "NoItems")
                ' No_Items is filled from the key NoItems.
                If Not Temp_String = String.Empty Then Language.Text.No_Items = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Hibernate")
                If Not Temp_String = String.Empty Then Language.Text.Hibernate = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MenuMore")
                If Not Temp_String = String.Empty Then Language.Text.Menu_More = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "AllGamesStart")
                If Not Temp_String = String.Empty Then Language.Text.All_Games_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "AllGamesList")
                If Not Temp_String = String.Empty Then Language.Text.All_Games_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "NotAvailable")
                If Not Temp_String = String.Empty Then Language.Text.Not_Available = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "HiScore")
                If Not Temp_String = String.Empty Then Language.Text.Hi_Score = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "GetLyrics")
                If Not Temp_String = String.Empty Then Language.Text.Get_Lyrics = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "OtherSystems")
                If Not Temp_String = String.Empty Then Language.Text.Other_Systems = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "OpenMedia")
                If Not Temp_String = String.Empty Then Language.Text.Open_Media = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Biography")
                If Not Temp_String = String.Empty Then Language.Text.Biography = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MenuView")
                If Not Temp_String = String.Empty Then Language.Text.Menu_View = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MenuBack")
                If Not Temp_String = String.Empty Then Language.Text.Menu_Back = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MenuExit")
                If Not Temp_String = String.Empty Then Language.Text.Menu_Exit = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MenuHome")
                If Not Temp_String = String.Empty Then Language.Text.Menu_Home = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "LastPlayedList")
                If Not Temp_String = String.Empty Then Language.Text.Last_Played_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "LastPlayedStart")
                If Not Temp_String = String.Empty Then Language.Text.Last_Played_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "SearchTitle")
                ' SearchTitle, without a digit, fills Search_Title_1. SearchTitle2 fills the
                ' second field.
                If Not Temp_String = String.Empty Then Language.Text.Search_Title_1 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "SearchTitle2")
                If Not Temp_String = String.Empty Then Language.Text.Search_Title_2 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "SearchList")
                If Not Temp_String = String.Empty Then Language.Text.Search_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "SearchStart")
                If Not Temp_String = String.Empty Then Language.Text.Search_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "SearchMedia")
                If Not Temp_String = String.Empty Then Language.Text.Search_Media = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "SearchJukebox")
                If Not Temp_String = String.Empty Then Language.Text.Search_Jukebox = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Items")
                If Not Temp_String = String.Empty Then Language.Text.Items = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MediaPlayerStart")
                If Not Temp_String = String.Empty Then Language.Text.Media_Player_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MediaPlayerList")
                If Not Temp_String = String.Empty Then Language.Text.Media_Player_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "NoMediaFound")
                If Not Temp_String = String.Empty Then Language.Text.No_Media_Found = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "eBookViewerStart")
                If Not Temp_String = String.Empty Then Language.Text.eBook_Viewer_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "eBookViewerList")
                If Not Temp_String = String.Empty Then Language.Text.eBook_Viewer_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Artwork")
                If Not Temp_String = String.Empty Then Language.Text.Artwork = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "PCB")
                If Not Temp_String = String.Empty Then Language.Text.PCB = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Statistics")
                If Not Temp_String = String.Empty Then Language.Text.Statistics = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "InsertCD")
                If Not Temp_String = String.Empty Then Language.Text.Insert_CD = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "SearchGames")
                If Not Temp_String = String.Empty Then Language.Text.Search_Games = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "GameManual")
                If Not Temp_String = String.Empty Then Language.Text.Game_Manual = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Playstation")
                ' Both "Playstation" and "PlaystationStart" write Playstation_Start; when both
                ' keys are present, the later read wins.
                If Not Temp_String = String.Empty Then Language.Text.Playstation_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "PlaystationStart")
                ' Example: Playstation="P1" and PlaystationStart="P2" leave "P2". With
                ' PlaystationStart blank, "P1" stays, because an empty value never overwrites.
                If Not Temp_String = String.Empty Then Language.Text.Playstation_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "PlaystationList")
                If Not Temp_String = String.Empty Then Language.Text.Playstation_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Mame2SimList")
                If Not Temp_String = String.Empty Then Language.Text.MAME_2_Sim_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Mame2SimStart")
                If Not Temp_String = String.Empty Then Language.Text.MAME_2_Sim_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Mame4SimList")
                If Not Temp_String = String.Empty Then Language.Text.MAME_4_Sim_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Mame4SimStart")
                If Not Temp_String = String.Empty Then Language.Text.MAME_4_Sim_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MCEExport")
                If Not Temp_String = String.Empty Then Language.Text.MCE_Export = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "StartScreenSaver")
                If Not Temp_String = String.Empty Then Language.Text.Start_Screen_Saver = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Visualize")
                If Not Temp_String = String.Empty Then Language.Text.Visualize = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "SelectVisualize")
                ' The key SelectVisualize fills Select_Visualization.
                If Not Temp_String = String.Empty Then Language.Text.Select_Visualization = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "About1")
                If Not Temp_String = String.Empty Then Language.Text.About_1 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "About2")
                If Not Temp_String = String.Empty Then Language.Text.About_2 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "About3")
                If Not Temp_String = String.Empty Then Language.Text.About_3 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ByAlbum")
                If Not Temp_String = String.Empty Then Language.Text.By_Album = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ByArtistAlbum")
                If Not Temp_String = String.Empty Then Language.Text.By_Artist_Album = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ByCat")
                ' ByCat, ByManu and BySys are shortened keys for By_Category, By_Manufacturer and
                ' By_System.
                If Not Temp_String = String.Empty Then Language.Text.By_Category = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ByGenre")
                If Not Temp_String = String.Empty Then Language.Text.By_Genre = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ByManu")
                If Not Temp_String = String.Empty Then Language.Text.By_Manufacturer = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "BySys")
                If Not Temp_String = String.Empty Then Language.Text.By_System = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ByName")
                If Not Temp_String = String.Empty Then Language.Text.By_Name = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ByTitle")
                If Not Temp_String = String.Empty Then Language.Text.By_Title = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ByYear")
                If Not Temp_String = String.Empty Then Language.Text.By_Year = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "SelectPlayList")
                If Not Temp_String = String.Empty Then Language.Text.Select_Play_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "CreateSnaps")
                If Not Temp_String = String.Empty Then Language.Text.Create_Snaps = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "CreateSnaps1")
                ' CreateSnaps1 through CreateSnaps8 fill Create_Snaps_Info_1 through
                ' Create_Snaps_Info_8. Plain CreateSnaps fills Create_Snaps.
                If Not Temp_String = String.Empty Then Language.Text.Create_Snaps_Info_1 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "CreateSnaps2")
                If Not Temp_String = String.Empty Then Language.Text.Create_Snaps_Info_2 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "CreateSnaps3")
                If Not Temp_String = String.Empty Then Language.Text.Create_Snaps_Info_3 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "CreateSnaps4")
                If Not Temp_String = String.Empty Then Language.Text.Create_Snaps_Info_4 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "CreateSnaps5")
                If Not Temp_String = String.Empty Then Language.Text.Create_Snaps_Info_5 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "CreateSnaps6")
                If Not Temp_String = String.Empty Then Language.Text.Create_Snaps_Info_6 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "CreateSnaps7")
                If Not Temp_String = String.Empty Then Language.Text.Create_Snaps_Info_7 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "CreateSnaps8")
                If Not Temp_String = String.Empty Then Language.Text.Create_Snaps_Info_8 = Temp_String
                ' The "Exit" key sets Exit_GameEx; Menu_Exit comes from "MenuExit".
                Temp_String = Loaded_INI.GetKeyValue("Text", "Exit")
                If Not Temp_String = String.Empty Then Language.Text.Exit_GameEx = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "HTMLPleaseWait")
                If Not Temp_String = String.Empty Then Language.Text.HTML_Please_Wait = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "IsUpdatingList")
                ' IsUpdatingList fills MAME_Update_List. Updating_List is filled later, from
                ' UpdatingList.
                If Not Temp_String = String.Empty Then Language.Text.MAME_Update_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "JukeList")
                If Not Temp_String = String.Empty Then Language.Text.Jukebox_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "JukeStart")
                If Not Temp_String = String.Empty Then Language.Text.Jukebox_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "KaraokeList")
                If Not Temp_String = String.Empty Then Language.Text.Karaoke_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "KaraokeStart")
                If Not Temp_String = String.Empty Then Language.Text.Karaoke_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "StartKaraoke")
                ' StartKaraoke fills Karaoke_Start_Player. This is separate from KaraokeStart,
                ' which fills Karaoke_Start, and KaraokeStartMenu, which fills Karaoke_Start_Menu.
                If Not Temp_String = String.Empty Then Language.Text.Karaoke_Start_Player = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "LaserList")
                If Not Temp_String = String.Empty Then Language.Text.Laser_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "LaserStart")
                If Not Temp_String = String.Empty Then Language.Text.Laser_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "LogOff")
                If Not Temp_String = String.Empty Then Language.Text.Log_Off = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "FavList")
                ' FavList and FavStart fill Favorites_List and Favorites_Start. FavoritesAdd and
                ' FavoritesRemove are read further down.
                If Not Temp_String = String.Empty Then Language.Text.Favorites_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "FavStart")
                If Not Temp_String = String.Empty Then Language.Text.Favorites_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameAllList")
                If Not Temp_String = String.Empty Then Language.Text.MAME_All_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameAllStart")
                If Not Temp_String = String.Empty Then Language.Text.MAME_All_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameCPSList")
                If Not Temp_String = String.Empty Then Language.Text.MAME_CPS_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameCPSStart")
                If Not Temp_String = String.Empty Then Language.Text.MAME_CPS_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameAtariList")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Atari_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameAtariStart")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Atari_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameGunList")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Gun_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameGunStart")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Gun_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameTrackballList")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Trackball_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameTrackballStart")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Trackball_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameSpinnerList")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Spinner_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameSpinnerStart")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Spinner_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameModel2List")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Model2_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameModel2Start")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Model2_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameGoldenList")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Golden_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameGoldenStart")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Golden_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameNeoList")
                ' MameNeoList and MameNeoStart fill the two NeoGeo fields.
                If Not Temp_String = String.Empty Then Language.Text.MAME_NeoGeo_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameNeoStart")
                If Not Temp_String = String.Empty Then Language.Text.MAME_NeoGeo_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameMultiList")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Multi_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameMultiStart")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Multi_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameVectorList")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Vector_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameVectorStart")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Vector_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Of")
                ' The key "Of" fills the field Of_0.
                If Not Temp_String = String.Empty Then Language.Text.Of_0 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ShutDown")
                If Not Temp_String = String.Empty Then Language.Text.Shut_Down = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "StandBy")
                If Not Temp_String = String.Empty Then Language.Text.Stand_By = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ReStart")
                ' Read with the key spelled "ReStart".
                If Not Temp_String = String.Empty Then Language.Text.Restart = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Start")
                If Not Temp_String = String.Empty Then Language.Text.Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "UpdateList")
                If Not Temp_String = String.Empty Then Language.Text.Update_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "UpdatingList")
                If Not Temp_String = String.Empty Then Language.Text.Updating_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "UpdatingPleaseWait")
                If Not Temp_String = String.Empty Then Language.Text.Updating_Please_Wait = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "VideosList")
                ' VideosList is plural while VideoStart is singular. Both spellings are used
                ' exactly as written.
                If Not Temp_String = String.Empty Then Language.Text.Video_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "VideoStart")
                If Not Temp_String = String.Empty Then Language.Text.Video_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "LaunchingGame")
                If Not Temp_String = String.Empty Then Language.Text.Launching_Game = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "PlayThisGame")
                If Not Temp_String = String.Empty Then Language.Text.Play_This_Game = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Recommended")
                If Not Temp_String = String.Empty Then Language.Text.Recommended = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Series")
                If Not Temp_String = String.Empty Then Language.Text.Series = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Title")
                If Not Temp_String = String.Empty Then Language.Text.Title = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Flyer")
                If Not Temp_String = String.Empty Then Language.Text.Flyer = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Cabinet")
                If Not Temp_String = String.Empty Then Language.Text.Cabinet = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Cabinet3D")
                If Not Temp_String = String.Empty Then Language.Text.Cabinet_3D = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Panel")
                If Not Temp_String = String.Empty Then Language.Text.Panel = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Box")
                If Not Temp_String = String.Empty Then Language.Text.Box = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Cartridge")
                If Not Temp_String = String.Empty Then Language.Text.Cartridge = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Marquee")
                If Not Temp_String = String.Empty Then Language.Text.Marquee = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "FavoritesAdd")
                If Not Temp_String = String.Empty Then Language.Text.Favorites_Add = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "FavoritesRemove")
                If Not Temp_String = String.Empty Then Language.Text.Favorites_Remove = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "NoVideosFound")
                If Not Temp_String = String.Empty Then Language.Text.No_Videos_Found = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "NoPicturesFound")
                If Not Temp_String = String.Empty Then Language.Text.No_Pictures_Found = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "NoMusicFound")
                If Not Temp_String = String.Empty Then Language.Text.No_Music_Found = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "NoArtistsFound")
                If Not Temp_String = String.Empty Then Language.Text.No_Artists_Found = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "NoAlbumsFound")
                If Not Temp_String = String.Empty Then Language.Text.No_Albums_Found = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "NoGenresFound")
                If Not Temp_String = String.Empty Then Language.Text.No_Genres_Found = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "NoGamesFound")
                If Not Temp_String = String.Empty Then Language.Text.No_Games_Found = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "NoStationsFound")
                If Not Temp_String = String.Empty Then Language.Text.No_Stations_Found = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "NoNewsFound")
                If Not Temp_String = String.Empty Then Language.Text.No_News_Found = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "CannotCreateSnaps1")
                If Not Temp_String = String.Empty Then Language.Text.Cannot_Create_Snaps_1 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "CannotCreateSnaps2")
                If Not Temp_String = String.Empty Then Language.Text.Cannot_Create_Snaps_2 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ViewControls")
                If Not Temp_String = String.Empty Then Language.Text.View_Controls = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Instructions")
                If Not Temp_String = String.Empty Then Language.Text.Instructions = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ViewControlsKey")
                If Not Temp_String = String.Empty Then Language.Text.View_Controls_Key = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "AllMusic")
                If Not Temp_String = String.Empty Then Language.Text.All_Music = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ClearCurrentPlayList")
                ' ClearCurrentPlayList and ShufflePlayList capitalize "List" in the key, but not
                ' in the field names.
                If Not Temp_String = String.Empty Then Language.Text.Clear_Current_Playlist = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ShufflePlayList")
                If Not Temp_String = String.Empty Then Language.Text.Shuffle_Playlist = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "PlayLastGame")
                If Not Temp_String = String.Empty Then Language.Text.Play_Last_Game = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ViewSlideShow")
                If Not Temp_String = String.Empty Then Language.Text.View_Slide_Show = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Pictures")
                If Not Temp_String = String.Empty Then Language.Text.Pictures = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Radio")
                If Not Temp_String = String.Empty Then Language.Text.Radio = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "PlayDVD")
                If Not Temp_String = String.Empty Then Language.Text.Play_DVD = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "PlayCD")
                If Not Temp_String = String.Empty Then Language.Text.Play_CD = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "DVDOnDiskStart")
                If Not Temp_String = String.Empty Then Language.Text.DVD_On_Disk_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "DVDOnDiskList")
                If Not Temp_String = String.Empty Then Language.Text.DVD_On_Disk_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Demo")
                If Not Temp_String = String.Empty Then Language.Text.Demo = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Playing")
                If Not Temp_String = String.Empty Then Language.Text.Playing = Temp_String
                ' "MameOriginal" and "MameAdult" without a suffix fill the Start variants; the
                ' List variants have their own keys.
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameOriginal")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Original_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameOriginalList")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Original_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameAdult")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Adult_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameAdultList")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Adult_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ClearAndQueueAll")
                If Not Temp_String = String.Empty Then Language.Text.Clear_And_Queue_All = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "AddAndQueueAll")
                If Not Temp_String = String.Empty Then Language.Text.Add_And_Queue_All = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "RandomGame")
                If Not Temp_String = String.Empty Then Language.Text.Random_Game = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "StartMame")
                ' StartMame and ListMame put the verb first, unlike MameAllStart and MameAllList
                ' above.
                If Not Temp_String = String.Empty Then Language.Text.MAME_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ListMame")
                If Not Temp_String = String.Empty Then Language.Text.MAME_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "StartApps")
                If Not Temp_String = String.Empty Then Language.Text.Apps_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ListApps")
                If Not Temp_String = String.Empty Then Language.Text.Apps_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "StartEmu")
                If Not Temp_String = String.Empty Then Language.Text.Emu_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ListEmu")
                If Not Temp_String = String.Empty Then Language.Text.Emu_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "StartControl")
                If Not Temp_String = String.Empty Then Language.Text.Control_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ListControl")
                If Not Temp_String = String.Empty Then Language.Text.Control_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "StartMedia")
                If Not Temp_String = String.Empty Then Language.Text.Media_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ListMedia")
                If Not Temp_String = String.Empty Then Language.Text.Media_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "TimesPlayed")
                If Not Temp_String = String.Empty Then Language.Text.Times_Played = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "LastPlayed")
                ' LastPlayed fills Last_Played, which is separate from the LastPlayedList and
                ' LastPlayedStart keys read earlier.
                If Not Temp_String = String.Empty Then Language.Text.Last_Played = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "DeleteFavs")
                ' DeleteFavs and DeleteMost fill Delete_Favorites and Delete_Most_Played.
                If Not Temp_String = String.Empty Then Language.Text.Delete_Favorites = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "DeleteMost")
                If Not Temp_String = String.Empty Then Language.Text.Delete_Most_Played = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Chapter")
                If Not Temp_String = String.Empty Then Language.Text.Chapter = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Aspect")
                If Not Temp_String = String.Empty Then Language.Text.Aspect = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Aspect0")
                If Not Temp_String = String.Empty Then Language.Text.Aspect_0 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Aspect1a")
                If Not Temp_String = String.Empty Then Language.Text.Aspect_1a = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Aspect1b")
                If Not Temp_String = String.Empty Then Language.Text.Aspect_1b = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Aspect2")
                If Not Temp_String = String.Empty Then Language.Text.Aspect_2 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Aspect3a")
                If Not Temp_String = String.Empty Then Language.Text.Aspect_3a = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Aspect3b")
                If Not Temp_String = String.Empty Then Language.Text.Aspect_3b = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Aspect4")
                If Not Temp_String = String.Empty Then Language.Text.Aspect_4 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Aspect5")
                If Not Temp_String = String.Empty Then Language.Text.Aspect_5 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "Paused")
                If Not Temp_String = String.Empty Then Language.Text.Paused = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "PlayVideo")
                If Not Temp_String = String.Empty Then Language.Text.Play_Video = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ResumeVideo")
                If Not Temp_String = String.Empty Then Language.Text.Resume_Video = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "RestartVideo")
                If Not Temp_String = String.Empty Then Language.Text.Restart_Video = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "VideoQueue")
                If Not Temp_String = String.Empty Then Language.Text.Video_Queue = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "QueueAllRandom")
                If Not Temp_String = String.Empty Then Language.Text.Queue_All_Random = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "More")
                If Not Temp_String = String.Empty Then Language.Text.More = Temp_String
                ' "MostPlayed" without a suffix fills Most_Played_Start.
                Temp_String = Loaded_INI.GetKeyValue("Text", "MostPlayed")
                If Not Temp_String = String.Empty Then Language.Text.Most_Played_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MostPlayedList")
                ' MostPlayedList fills the List variant.
                If Not Temp_String = String.Empty Then Language.Text.Most_Played_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "VariousArtists")
                If Not Temp_String = String.Empty Then Language.Text.Various_Artists = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ConfirmDialog1")
                If Not Temp_String = String.Empty Then Language.Text.Confirm_Dialog_1 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ConfirmDialog2")
                If Not Temp_String = String.Empty Then Language.Text.Confirm_Dialog_2 = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "RemoveGame")
                If Not Temp_String = String.Empty Then Language.Text.Remove_Game = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "LocalDisk")
                If Not Temp_String = String.Empty Then Language.Text.Local_Disk = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "SystemDisk")
                If Not Temp_String = String.Empty Then Language.Text.System_Disk = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "CDDVD")
                ' The key CDDVD fills CD_DVD.
                If Not Temp_String = String.Empty Then Language.Text.CD_DVD = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "NetworkDrive")
                If Not Temp_String = String.Empty Then Language.Text.Network_Drive = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "RamDisk")
                If Not Temp_String = String.Empty Then Language.Text.RAM_Disk = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "FloppyDisk")
                If Not Temp_String = String.Empty Then Language.Text.Floppy_Disk = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "RemovableDisk")
                If Not Temp_String = String.Empty Then Language.Text.Removable_Disk = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "UpdateGameList")
                If Not Temp_String = String.Empty Then Language.Text.Update_Game_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "VideoQueueAll")
                If Not Temp_String = String.Empty Then Language.Text.Video_Queue_All = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ThemePickerStart")
                If Not Temp_String = String.Empty Then Language.Text.Theme_Picker_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ThemePickerList")
                If Not Temp_String = String.Empty Then Language.Text.Theme_Picker_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameVertStart")
                ' The MameVert and MameHoriz keys fill the Vertical and Horizontal fields.
                If Not Temp_String = String.Empty Then Language.Text.MAME_Vertical_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameVertList")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Vertical_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameHorizStart")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Horizontal_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameHorizList")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Horizontal_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameNotPlayedStart")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Not_Played_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameNotPlayedList")
                If Not Temp_String = String.Empty Then Language.Text.MAME_Not_Played_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameMawsStart")
                If Not Temp_String = String.Empty Then Language.Text.MAME_MAWS_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameMawsList")
                ' MameMawsStart and MameMawsList fill the MAWS fields.
                If Not Temp_String = String.Empty Then Language.Text.MAME_MAWS_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameGameExStart")
                If Not Temp_String = String.Empty Then Language.Text.MAME_GameEx_Start = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "MameGameExList")
                If Not Temp_String = String.Empty Then Language.Text.MAME_GameEx_List = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "RipCD")
                If Not Temp_String = String.Empty Then Language.Text.Rip_CD = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "RipThisCD")
                If Not Temp_String = String.Empty Then Language.Text.Rip_This_CD = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "CantRip")
                ' The key CantRip fills Cant_Rip_CD.
                If Not Temp_String = String.Empty Then Language.Text.Cant_Rip_CD = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "ViewPlayList")
                If Not Temp_String = String.Empty Then Language.Text.View_Playlist = Temp_String
                ' Key names are matched as spelled here. Respelling one reads a different INI key
                ' and leaves the default text in place.
                Temp_String = Loaded_INI.GetKeyValue("Text", "KaraokAllSongs")
                If Not Temp_String = String.Empty Then Language.Text.Karaoke_All_Songs = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "KaraokaMode1Click")
                If Not Temp_String = String.Empty Then Language.Text.Karaoke_Mode_1_Click = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "KaraokaModeQueue")
                If Not Temp_String = String.Empty Then Language.Text.Karaoke_Mode_Queue = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "KaraokePlayList")
                If Not Temp_String = String.Empty Then Language.Text.Karaoke_Playlist = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "KaraokeStartMenu")
                If Not Temp_String = String.Empty Then Language.Text.Karaoke_Start_Menu = Temp_String
                Temp_String = Loaded_INI.GetKeyValue("Text", "QueueAll")
                ' QueueAll is the last key read. A new Text field needs its own read-and-check
                ' pair like these, or it keeps its English default.
                If Not Temp_String = String.Empty Then Language.Text.Queue_All = Temp_String
            End If
            ' Drops the reference to the parsed file. The loaded text already lives in the shared
            ' fields.
            Loaded_INI = Nothing
        End Sub
    End Class
#End Region

#Region "HANDLES"
    ''' <summary>
    ''' Each property returns the main window of the first matching process that has one, or
    ''' IntPtr.Zero when none does. MainWindowHandle is zero for a process with no visible main
    ''' window, including one still starting or running hidden.
    ''' </summary>
    Public Class Window_Handles
        Public Shared ReadOnly Property GameEx As IntPtr
            Get
                ' GetProcessesByName takes the name without ".exe".
                Dim ps() As Process = Process.GetProcessesByName("GameEx")
                ' GetProcessesByName returns an empty array when nothing matches. The loop is then
                ' skipped, and IntPtr.Zero is returned.
                For Each p As Process In ps
                    ' Instances without a main window are passed over. The array comes in no order
                    ' this code controls, so with several windowed instances any one of them may
                    ' be returned.
                    If Not p.MainWindowHandle = IntPtr.Zero Then
                        Return p.MainWindowHandle
                    End If
                Next
                Return IntPtr.Zero
            End Get
        End Property
        Public Shared ReadOnly Property GameExtender As IntPtr
            Get
                ' The name comparison is case-insensitive, so this spelling also finds
                ' GameExtender.exe.
                Dim ps() As Process = Process.GetProcessesByName("GameExTender")
                For Each p As Process In ps
                    ' Same rule as GameEx: the first entry with a non-zero handle is returned.
                    If Not p.MainWindowHandle = IntPtr.Zero Then
                        Return p.MainWindowHandle
                    End If
                Next
                Return IntPtr.Zero
            End Get
        End Property
    End Class
#End Region

    ''' <summary>
    ''' Holds no state. The expansion reads only Game.Info, so the result depends on what was last
    ''' stored there.
    ''' </summary>
    Public Class Commands
        ''' <summary>
        ''' Expands bracketed tokens from the shared Game.Info values. The template is lower-cased
        ''' first so tokens match in any case. As a result, all literal text in the template,
        ''' including paths and switches, comes back in lower case, while substituted values keep
        ''' their own case.
        ''' </summary>
        Public Function Set_GameEx_Argument_Variables(ByVal Input_String As String) As String
            ' VB equality makes an empty template equal to Nothing, so an empty template also
            ' returns Nothing.
            If Input_String = Nothing Then Return Nothing
            ' Example: with ROM_Path "D:\Roms", Rom_With_Ext "pacman.zip" and Video_Width 640, the
            ' template "[RomPath]\[RomFile] -W [VideoWidth]" lowers to "[rompath]\[romfile] -w
            ' [videowidth]" and expands to "D:\Roms\pacman.zip -w 640".
            Input_String = Input_String.ToLower
            ' Path.Combine runs on every call, whether or not the token is present. ROM_Path and
            ' Rom_With_Ext must therefore both be non-Nothing, or it throws ArgumentNullException.
            ' This combined form is replaced first so that [rompath] and [romfile] are not
            ' expanded separately around a literal backslash. Combine adds a separator only when
            ' one is needed: "D:\Roms" with "pacman.zip" gives "D:\Roms\pacman.zip", and
            ' "D:\Roms\" gives the same.
            Input_String = Input_String.Replace("[rompath]\[romfile]", IO.Path.Combine(Game.Info.ROM_Path, Game.Info.Rom_With_Ext))
            ' String.Replace with a Nothing replacement removes the token, so an unset string
            ' field expands to nothing rather than failing.
            Input_String = Input_String.Replace("[romfile]", Game.Info.Rom_With_Ext)
            ' Substituted values are not lower-cased, so a token inside an earlier value is
            ' expanded only if it is written in lower case. "[Year]" inside Category stays as it
            ' is, while "[year]" is expanded.
            Input_String = Input_String.Replace("[category]", Game.Info.Category)
            Input_String = Input_String.Replace("[year]", Game.Info.Year)
            Input_String = Input_String.Replace("[developer]", Game.Info.Developer)
            ' [description] takes Game_Bio. No Info field is named after the token.
            Input_String = Input_String.Replace("[description]", Game.Info.Game_Bio)
            Input_String = Input_String.Replace("[players]", Game.Info.Players)
            Input_String = Input_String.Replace("[control]", Game.Info.Control)
            Input_String = Input_String.Replace("[cloneof]", Game.Info.Clone_Of)
            Input_String = Input_String.Replace("[orientation]", Game.Info.Orientation)
            ' Unset integers expand as "0", and Is_Cocktail expands as "True" or "False".
            Input_String = Input_String.Replace("[videowidth]", Game.Info.Video_Width.ToString)
            Input_String = Input_String.Replace("[videoheight]", Game.Info.Video_Height.ToString)
            ' The capitalized "True" or "False" is kept in the result, because lower-casing
            ' happened before substitution.
            Input_String = Input_String.Replace("[cocktail]", Game.Info.Is_Cocktail.ToString)
            ' Emulator_Number goes in as digits, so 7 gives "7".
            Input_String = Input_String.Replace("[emunum]", Game.Info.Emulator_Number.ToString)
            Input_String = Input_String.Replace("[emuname]", Game.Info.Emulator_Name)
            Input_String = Input_String.Replace("[gamename]", Game.Info.Game_Name)
            ' Runs after the combined form, so only standalone [rompath] tokens are left here.
            ' ROM_Path goes in as stored, with or without a trailing separator.
            Input_String = Input_String.Replace("[rompath]", Game.Info.ROM_Path)
            ' [romname] takes ROM_Name. It is separate from [romfile], which takes Rom_With_Ext.
            Input_String = Input_String.Replace("[romname]", Game.Info.ROM_Name)
            Input_String = Input_String.Replace("[romfilter]", Game.Info.ROM_Filter)
            Input_String = Input_String.Replace("[snappath]", Game.Info.Snap_Path)
            Input_String = Input_String.Replace("[titlepath]", Game.Info.Title_Path)
            ' Each Replace scans the text produced so far, so a token inside a value substituted
            ' earlier is expanded by a later step. Cmd_Line is substituted last, so tokens inside
            ' it are never expanded.
            Input_String = Input_String.Replace("[cmdline]", Game.Info.Cmd_Line)
            ' A template with no tokens comes back lower-cased but otherwise unchanged.
            Return Input_String
        End Function
    End Class

End Class
End Namespace
