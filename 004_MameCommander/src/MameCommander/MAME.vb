Imports System.IO
Imports System.Xml

Namespace MameCommander
    ''' <summary>
    ''' Wraps the emulator's -listxml output and searches it. The document lives in a Shared field,
    ''' so every instance reads the same copy, and loading or releasing through one instance affects
    ''' all of them. Every search and lookup needs Load_XML to have run first; until then m_mamexml
    ''' is Nothing and they throw NullReferenceException.
    ''' </summary>
    Public Class MAME

        ' Private variables
        Private xmlSettings As New XML
        Private gx As New GameEx
        Private log As New Logger

        ' The XmlDocument that represents MAME.xml
        Private Shared m_mamexml As XmlDocument = Nothing

        ''' <summary>
        ''' The order here must match the Case values in Search_MAME and the items in
        ''' Populate_Search_Combo_Box, which are all matched by position: 0 is Rom_Name through 7 is
        ''' Buttons.
        ''' </summary>
        Public Enum Search_Type
            Rom_Name
            Game_Name
            Players
            Release
            Manufacturer
            Driver
            Category
            Buttons
        End Enum

        ''' <summary>
        '''     Adds MAME Commander's search options into a combobox specified.
        ''' </summary>
        ''' <param name="cb">The combobox that needs the options</param>
        ''' <returns>A fully loaded combobox with search options</returns>
        ''' 
        Public Function Populate_Search_Combo_Box(ByVal cb As ComboBox) As ComboBox
            ' Clearing first means a second call does not duplicate the entries. Items are added
            ' in Search_Type order, so SelectedIndex can be passed straight to Search_MAME. The
            ' same ComboBox instance is returned.
            cb.Items.Clear()
            cb.Items.Add("ROM Name")
            cb.Items.Add("Game Name")
            cb.Items.Add("# Players")
            cb.Items.Add("Release Year")
            cb.Items.Add("Manufacturer")
            cb.Items.Add("Driver")
            cb.Items.Add("Category")
            cb.Items.Add("# Buttons")
            Return cb
        End Function

        ''' <summary>
        '''     Check if MAME.XML exists. If not, create it. If so, load it.
        ''' </summary>
        ''' <remarks>
        '''     This example checks for the presence of MAME.XML and then
        '''     load it into important functions. If the file does not exist,
        '''     then it is created.
        '''     
        '''     <example>
        '''     <code>
        '''     ' Check if MAME.XML exists, if not, create it.
        '''     ' Then, load it into the important function that uses it.
        '''     If Load_XML("..\path\to\mame.xml") Then
        '''             MsgBox("Yay! MAME.XML has been loaded!")
        '''     Else
        '''             ' Error creating XML. No need for us to do anything.
        '''             ' Our logger will take care of the rest.
        '''     End If
        '''     </code>
        '''     </example>
        ''' </remarks>
        ''' <param name="xmlpath"></param>
        ''' <returns>Boolean value - Success or failure on loading XML.</returns>
        Public Function Load_XML(ByVal xmlpath As String) As Boolean
            ' When the file is missing it is generated first, and any exception from building or
            ' parsing it is logged and turned into False. In the branch below, a parse error in an
            ' existing file is not caught here and reaches the caller.
            If Not File.Exists(xmlpath) Then
                Try
                    Create_XML(xmlpath)
                    ' Create_XML logs its own failures without throwing. If it wrote no file,
                    ' nothing is loaded.
                    If Not File.Exists(xmlpath) Then Return False
                    Check_And_Load_XML(xmlpath)
                Catch ex As Exception
                    log.Log_Error("There was an issue loading the MAME.XML!")
                    Return False
                End Try
                log.Log_Data("MAME.XML was loaded successfully!", "MAME.XML")
                Return True
            Else
                ' The file exists, so load it into our important functions
                Check_And_Load_XML(xmlpath)
                Return True
            End If
        End Function

        ''' <summary>
        '''     Loads our XML into the m_mamexml XmlDocument
        '''     object, which is used in ALL listing functions!
        ''' </summary>
        ''' <remarks>
        '''     This private function load MAME.XML into the
        '''     important class member that is used in all the
        '''     listing functions!
        ''' </remarks>
        Private Sub Check_And_Load_XML(ByVal xmlpath As String)
            ' A missing file leaves any earlier document in place.
            If Not File.Exists(xmlpath) Then
                ' Don't do ANYTHING
            Else
                ' Load the XML. Its only used in function calls now,
                ' so we don't need to worry about releasing it UNLESS
                ' the developer tells us to delete the file.
                ' Developer should use the Release_XML function afterwards!
                m_mamexml = New XmlDocument
                ' Replaces the shared document used by every instance. XmlDocument.Load throws on
                ' malformed XML.
                m_mamexml.Load(xmlpath)
                log.Log_Data("Successfully loaded MAME.XML!")
            End If
        End Sub

        ''' <summary>
        '''     Releases MAME.XML from its content and, when asked to, deletes the file if it exists.
        ''' </summary>
        ''' <remarks>
        '''     <example>
        '''     <code>
        '''      Release_XML(True, "path\to\mame.xml")
        '''     </code>
        '''     </example>
        ''' </remarks>
        ''' <param name="Delete_XML">Boolean value tells our Release function to delete the XML.</param>
        Public Sub Release_XML(ByVal Delete_XML As Boolean, ByVal xmlpath As String)
            ' Clears the shared document for all instances before the file is touched. After this,
            ' every search throws until Load_XML runs again.
            m_mamexml = Nothing

            If Delete_XML And File.Exists(xmlpath) Then
                File.Delete(xmlpath)
            Else
                ' Not asked to delete, or no XML existed. No need to delete something
                ' that never existed in the first place!
            End If
        End Sub

        ''' <summary>
        '''     Creates an XML file containing the XML output
        '''     by executing: mame.exe -listxml
        ''' </summary>
        ''' <param name="xmlpath">The complete path and file name of the XML file to be created.</param>
        ''' <remarks>
        '''     This function will attempt to executes the command "-listxml",
        '''     then write the output to a file that is specified by the programmer.
        '''     Errors are logged and the program is allowed to continue.
        ''' </remarks>
        Public Sub Create_XML(ByVal xmlpath As String)
            Dim gameprocess As New Process
            Dim startinfo As New ProcessStartInfo

            ' Set up the Process Start special
            startinfo.FileName = Configuration.MAME_Path
            ' The working directory is the emulator's own folder, so any relative path the
            ' emulator resolves starts there rather than in this program's folder.
            startinfo.WorkingDirectory = Path.GetDirectoryName(Configuration.MAME_Path)
            startinfo.Arguments = "-listxml"
            ' Redirecting output requires UseShellExecute to be False. CreateNoWindow keeps a
            ' console window from appearing.
            startinfo.RedirectStandardOutput = True
            startinfo.CreateNoWindow = True
            startinfo.UseShellExecute = False

            ' Start run that puppy!
            Try
                gameprocess.StartInfo = startinfo
                gameprocess.Start()
                ' File.CreateText replaces any existing file at xmlpath.
                Using sw As StreamWriter = File.CreateText(xmlpath)
                    ' Output is read to the end before WaitForExit. Waiting first could block for
                    ' good once the pipe buffer fills, because the child then waits for it to be
                    ' drained. The whole listing is held in one string before being written.
                    sw.Write(gameprocess.StandardOutput.ReadToEnd)
                End Using
                gameprocess.WaitForExit()
            Catch ex As Exception
                ' Errors are logged and swallowed, so callers see no exception. Start runs before
                ' the file is created, so if the emulator cannot start, no file is written.
                log.Log_Error("Could not create XML!", "Create XML", ex.Message, ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        '''     Returns the number of games in MAME.XML
        ''' </summary>
        ''' <returns>A string containing the number of ROMs in MAME.XML</returns>
        ''' <remarks>
        '''     This function attempts to find out the total number of games in MAME.XML
        '''     Get_All_Games_Count() is used to find the count so that the developer
        '''     can build things accordingly such as perform operations on all available
        '''     games in MAME.XML and so forth.
        ''' </remarks>
        Public Function Get_All_Games_Count() As String
            ' Counts only game elements directly under the root element, so 1000 game elements
            ' give "1000" and none give "0".
            Dim docElement As XmlElement = m_mamexml.DocumentElement
            Dim xmlQuery As String = "game"
            Dim nodeList As XmlNodeList = docElement.SelectNodes(xmlQuery)
            Dim value As Integer = nodeList.Count
            Return value.ToString()
        End Function

        ''' <summary>
        '''     Returns the MAME version.
        ''' </summary>
        ''' <returns>Returns a string containing the MAME version.</returns>
        ''' <remarks>
        '''     This gets the MAME version DIRECTLY from the
        '''     MAME EXE! We do not get the version from the
        '''     XML for multiple reasons:
        '''     
        '''     1. MAME's version is more likely to maintain support
        '''        in the future.
        '''     2. The MAME XML a lot of times has ugly version syntax.
        ''' </remarks>
        Public Function Get_MAME_Version() As String
            Dim MAME_Version_Safe As String
            Dim MAME_Version As String

            Dim gameprocess As New Process
            gameprocess.StartInfo.FileName = Configuration.MAME_Path
            gameprocess.StartInfo.WorkingDirectory = Path.GetDirectoryName(Configuration.MAME_Path)
            gameprocess.StartInfo.Arguments = "-help"
            gameprocess.StartInfo.RedirectStandardOutput = True
            gameprocess.StartInfo.CreateNoWindow = True
            gameprocess.StartInfo.UseShellExecute = False
            ' If MAME_Path is empty or wrong, Start throws, and unlike Create_XML nothing here
            ' catches it.
            gameprocess.Start()
            ' Read before WaitForExit for the same reason as in Create_XML, since a full pipe
            ' would stall the child.
            MAME_Version_Safe = gameprocess.StandardOutput.ReadToEnd()
            gameprocess.WaitForExit()


            ' Takes 7 characters starting at index 10 of the help text. Output shorter than 17
            ' characters makes Substring throw ArgumentOutOfRangeException.
            MAME_Version = MAME_Version_Safe.Substring(10, 7)

            ' A slice containing "u" is returned whole at 7 characters; otherwise only its first 5
            ' characters are kept.
            If Not MAME_Version.Contains("u") Then
                MAME_Version = MAME_Version.Substring(0, 5)
            End If

            Dim frankenversion As String = MAME_Version

            Return frankenversion
        End Function

        ''' <summary>
        '''     Returns the version of MAME.XML.
        ''' </summary>
        ''' <returns>A string containing the version of MAME.XML</returns>
        ''' <remarks>
        '''     This returns the version from the MAME.XML specifically. It
        '''     is derived from the Build value located in the mame tag.
        '''     
        '''     NOTE: As of version 0.135, MAME's XML has changed drastically.
        '''     The versions it lists on some alpha changesets are incorrect.
        '''     
        '''     As a result, we ALWAYS want to make sure we are getting MAME's
        '''     version, not its XML version. Usually, we perform both.
        '''     We put MAME's version into the database, while MAME XML's
        '''     version isn't used much.
        ''' </remarks>
        Public Function Get_MAME_XML_Version() As String
            Dim docElement As XmlElement
            Dim s As New Strings
            Dim Version As String = Nothing
            docElement = m_mamexml.DocumentElement()

            ' The build attribute sits on the root element.
            If docElement.HasAttribute("build") Then
                Version = docElement.GetAttribute("build")
                ' Bracketed text is removed first and then every space, so only the remaining
                ' characters are returned.
                Version = s.Remove_Bracketed_Text(Version)
                Version = Version.Replace(" ", "")

                Return Version
            Else
                ' "0.0" is returned when the root element has no build attribute.
                Return "0.0"
            End If
        End Function

        ''' <summary>
        '''     Searches MAME's XML for a specified rom name and returns the result.
        ''' </summary>
        ''' <param name="type">0 = Rom Name, 1 = Game Name, 2 = Players, 3 = Release, 4 = Manufacturer, 5 = Driver, 6 = Category, 7 = Buttons</param>
        ''' <param name="searchdata">The specific data (ie. Neogeo for rom name or 55000 for release.)</param>
        ''' <param name="Available_Games">An arraylist containing all the games that we are allowed to refresh on</param>
        ''' <returns>It returns a datatable with the games found!</returns>
        ''' <remarks></remarks>
        Public Function Search_MAME(ByVal type As Integer, ByVal searchdata As String, Optional ByVal Available_Games As ArrayList = Nothing) As DataTable

            ' Every search fills these twelve columns. Cells start as DBNull, and Filter_Game_List
            ' relies on that to recognise an absent attribute.
            Dim dt As New DataTable
            dt.Columns.Add("romname")
            dt.Columns.Add("gamename")
            dt.Columns.Add("cloneof")
            dt.Columns.Add("players")
            dt.Columns.Add("manufacturer")
            dt.Columns.Add("category")
            dt.Columns.Add("release")
            dt.Columns.Add("driver_status")
            dt.Columns.Add("emu_status")
            dt.Columns.Add("save_state")
            dt.Columns.Add("is_bios")
            dt.Columns.Add("is_mech")

            ' Nothing means no restriction. Otherwise a set is kept only if its exact name is in
            ' Available_Games, since ArrayList.Contains compares with Equals and is case-sensitive
            ' for strings. A type outside 0 to 7 matches no case and returns the empty table.
            If Available_Games Is Nothing Then
                Select Case type
                    Case 0
                        dt = Search_Rom_Name(searchdata, dt)
                    Case 1
                        dt = Search_Game_Name(searchdata, dt)
                    Case 2
                        dt = Search_Players(searchdata, dt)
                    Case 3
                        dt = Search_Release(searchdata, dt)
                    Case 4
                        dt = Search_Manufacturer(searchdata, dt)
                    Case 5
                        dt = Search_Driver(searchdata, dt)
                    Case 6
                        dt = Search_Category(searchdata, dt)
                    Case 7
                        dt = Search_Buttons(searchdata, dt)
                End Select
            Else

                Select Case type
                    Case 0
                        dt = Search_Rom_Name(searchdata, dt, Available_Games)
                    Case 1
                        dt = Search_Game_Name(searchdata, dt, Available_Games)
                    Case 2
                        dt = Search_Players(searchdata, dt, Available_Games)
                    Case 3
                        dt = Search_Release(searchdata, dt, Available_Games)
                    Case 4
                        dt = Search_Manufacturer(searchdata, dt, Available_Games)
                    Case 5
                        dt = Search_Driver(searchdata, dt, Available_Games)
                    Case 6
                        dt = Search_Category(searchdata, dt, Available_Games)
                    Case 7
                        dt = Search_Buttons(searchdata, dt, Available_Games)
                End Select

            End If

            Return dt
        End Function

        ''' <summary>
        '''     Searches MAME.XML for a game rom name.
        ''' </summary>
        ''' <param name="Rom_Name">Game rom name that we are searching for</param>
        ''' <returns>A datatable with all the searched games from MAME.XML and their corresponding details!</returns>
        ''' <remarks>
        '''     Complete with category, driver status, emu status, etc... this does it all!
        ''' </remarks>
        Private Function Search_Rom_Name(ByVal Rom_Name As String, ByVal dt As DataTable, Optional ByVal ag As ArrayList = Nothing) As DataTable
            Dim s As New Strings 'Inherit strings class to format text
            Dim docElement As XmlElement = m_mamexml.DocumentElement
            ' Exact, case-sensitive match on the name attribute, so partial names find nothing.
            Dim xmlQuery As String = "game[@name='" & Rom_Name & "']"
            Dim nodeList As XmlNodeList = docElement.SelectNodes(xmlQuery)
            Dim c As Integer = 0

            For Each gm As XmlElement In nodeList
                'Check to see if it matches rom name or game name
                If ag Is Nothing Then
                    ' Details come from the same element that matched, so a single pass fills the
                    ' row here, unlike the other searches.
                    dt.Rows.Add()
                    dt.Rows(c)("romname") = gm.GetAttribute("name")
                    'Return clone of info
                    If gm.HasAttribute("cloneof") Then
                        dt.Rows(c)("cloneof") = gm.GetAttribute("cloneof")
                    End If
                    If gm.HasAttribute("isbios") Then
                        dt.Rows(c)("is_bios") = gm.GetAttribute("isbios")
                    End If
                    If gm.HasAttribute("ismechanical") Then
                        dt.Rows(c)("is_mech") = gm.GetAttribute("ismechanical")
                    End If
                    If gm.HasChildNodes Then
                        For Each gn As XmlNode In gm.ChildNodes
                            ' Child element names are lowercased before matching. When a set has
                            ' several input elements, the players value of the last one is kept.
                            Select Case gn.Name.ToLower
                                Case "description"
                                    dt.Rows(c)("gamename") = gn.InnerText
                                Case "input"
                                    If gn.Attributes("players").Specified Then
                                        dt.Rows(c)("players") = gn.Attributes("players").Value
                                    End If
                                Case "year"
                                    dt.Rows(c)("release") = gn.InnerText
                                Case "manufacturer"
                                    dt.Rows(c)("manufacturer") = gn.InnerText
                                Case "driver"
                                    'Check for Driver Status
                                    If gn.Attributes("status").Specified Then
                                        Dim driverstatus As String = gn.Attributes("status").Value
                                        dt.Rows(c)("driver_status") = s.Capitalize_String(driverstatus)
                                    End If
                                    'Check for Emulation Status
                                    If gn.Attributes("emulation").Specified Then
                                        Dim emulation As String = gn.Attributes("emulation").Value
                                        dt.Rows(c)("emu_status") = s.Capitalize_String(emulation)
                                    End If
                                    'Check for savestate
                                    If gn.Attributes("savestate").Specified Then
                                        Dim savestate As String = gn.Attributes("savestate").Value
                                        dt.Rows(c)("save_state") = s.Capitalize_String(savestate)
                                    End If
                            End Select
                        Next
                        c = c + 1
                    End If
                Else
                    If ag.Contains(gm.GetAttribute("name")) Then
                        dt.Rows.Add()
                        dt.Rows(c)("romname") = gm.GetAttribute("name")
                        'Return clone of info
                        If gm.HasAttribute("cloneof") Then
                            dt.Rows(c)("cloneof") = gm.GetAttribute("cloneof")
                        End If
                        If gm.HasAttribute("isbios") Then
                            dt.Rows(c)("is_bios") = gm.GetAttribute("isbios")
                        End If
                        If gm.HasAttribute("ismechanical") Then
                            dt.Rows(c)("is_mech") = gm.GetAttribute("ismechanical")
                        End If
                        If gm.HasChildNodes Then
                            For Each gn As XmlNode In gm.ChildNodes
                                Select Case gn.Name.ToLower
                                    Case "description"
                                        dt.Rows(c)("gamename") = gn.InnerText
                                    Case "input"
                                        If gn.Attributes("players").Specified Then
                                            dt.Rows(c)("players") = gn.Attributes("players").Value
                                        End If
                                    Case "year"
                                        dt.Rows(c)("release") = gn.InnerText
                                    Case "manufacturer"
                                        dt.Rows(c)("manufacturer") = gn.InnerText
                                    Case "driver"
                                        'Check for Driver Status
                                        If gn.Attributes("status").Specified Then
                                            Dim driverstatus As String = gn.Attributes("status").Value
                                            dt.Rows(c)("driver_status") = s.Capitalize_String(driverstatus)
                                        End If
                                        'Check for Emulation Status
                                        If gn.Attributes("emulation").Specified Then
                                            Dim emulation As String = gn.Attributes("emulation").Value
                                            dt.Rows(c)("emu_status") = s.Capitalize_String(emulation)
                                        End If
                                        'Check for savestate
                                        If gn.Attributes("savestate").Specified Then
                                            Dim savestate As String = gn.Attributes("savestate").Value
                                            dt.Rows(c)("save_state") = s.Capitalize_String(savestate)
                                        End If
                                End Select
                            Next
                            c = c + 1
                        End If
                    End If
                End If


            Next
            ' Category is filled from catver.ini only when that file exists; otherwise the column
            ' stays DBNull.
            dt = Get_Category(dt)
            ' Runs after the detail loop, so when nplayers.ini exists its text replaces the
            ' players value taken from the input element.
            dt = Get_NPlayers(dt)
            ' Filtering comes last because it reads cloneof, is_bios, is_mech and the status
            ' columns filled above.
            dt = Filter_Game_List(dt)
            Return dt
        End Function

        ''' <summary>
        '''     Searches MAME.XML for a specific game name.
        ''' </summary>
        ''' <param name="Game_Name">Specific game that we are searching for</param>
        ''' <returns>A datatable with all the searched games from MAME.XML and their corresponding details!</returns>
        ''' <remarks>
        '''     Complete with category, driver status, emu status, etc... this does it all!
        ''' </remarks>
        Private Function Search_Game_Name(ByVal Game_Name As String, ByVal dt As DataTable, Optional ByVal ag As ArrayList = Nothing) As DataTable
            ' Works in two passes. The first collects matching set names into new rows; the second
            ' looks each name up again and fills the remaining columns. c is the index of the row
            ' just added, which holds only because dt arrives from Search_MAME with no rows. A
            ' table that already held rows would have them overwritten.
            Dim s As New Strings 'Inherit strings class to format text
            Dim docElement As XmlElement = m_mamexml.DocumentElement
            Dim xmlQuery As String = "game/description"
            Dim nodeList As XmlNodeList = docElement.SelectNodes(xmlQuery)
            Dim c As Integer = 0

            For Each gn As XmlElement In nodeList
                Dim gname As String = gn.InnerText.ToLower()
                'Check to see if it matches rom name or game name
                If gname.Contains(Game_Name.ToLower) Then
                    If ag Is Nothing Then
                        dt.Rows.Add()
                        dt.Rows(c)("romname") = gn.ParentNode.Attributes("name").Value
                        c = c + 1
                    Else
                        If ag.Contains(gn.ParentNode.Attributes("name").Value) Then
                            dt.Rows.Add()
                            dt.Rows(c)("romname") = gn.ParentNode.Attributes("name").Value
                            c = c + 1
                        End If
                    End If
                End If
            Next

            'After adding the gamename to the datatable, now lets get the game information
            Dim i As Integer = 0
            ' Each row triggers a fresh XPath scan over all game elements, so the cost grows with
            ' matches times games.
            While (i <= dt.Rows.Count - 1)
                xmlQuery = "game[@name='" & dt.Rows(i)("romname").ToString & "']"
                nodeList = docElement.SelectNodes(xmlQuery)

                For Each gm As XmlElement In nodeList
                    'Return clone of info
                    If gm.HasAttribute("cloneof") Then
                        dt.Rows(i)("cloneof") = gm.GetAttribute("cloneof")
                    End If
                    If gm.HasAttribute("isbios") Then
                        dt.Rows(i)("is_bios") = gm.GetAttribute("isbios")
                    End If
                    If gm.HasAttribute("ismechanical") Then
                        dt.Rows(i)("is_mech") = gm.GetAttribute("ismechanical")
                    End If
                    If gm.HasChildNodes Then
                        For Each gn As XmlNode In gm.ChildNodes
                            Select Case gn.Name.ToLower
                                Case "description"
                                    dt.Rows(i)("gamename") = gn.InnerText
                                Case "input"
                                    If gn.Attributes("players").Specified Then
                                        dt.Rows(i)("players") = gn.Attributes("players").Value
                                    End If
                                Case "year"
                                    dt.Rows(i)("release") = gn.InnerText
                                Case "manufacturer"
                                    dt.Rows(i)("manufacturer") = gn.InnerText
                                Case "driver"
                                    'Check for Driver Status
                                    If gn.Attributes("status").Specified Then
                                        Dim driverstatus As String = gn.Attributes("status").Value
                                        dt.Rows(i)("driver_status") = s.Capitalize_String(driverstatus)
                                    End If
                                    'Check for Emulation Status
                                    If gn.Attributes("emulation").Specified Then
                                        Dim emulation As String = gn.Attributes("emulation").Value
                                        dt.Rows(i)("emu_status") = s.Capitalize_String(emulation)
                                    End If
                                    'Check for savestate
                                    If gn.Attributes("savestate").Specified Then
                                        Dim savestate As String = gn.Attributes("savestate").Value
                                        dt.Rows(i)("save_state") = s.Capitalize_String(savestate)
                                    End If
                            End Select
                        Next
                    End If
                Next
                i = i + 1
            End While
            dt = Get_Category(dt)
            dt = Get_NPlayers(dt)
            dt = Filter_Game_List(dt)
            Return dt
        End Function

        ''' <summary>
        '''     Searches MAME.XML for the players.
        ''' </summary>
        ''' <param name="Players">Number of players that we are searching for</param>
        ''' <returns>A datatable with all the searched games from MAME.XML and their corresponding details!</returns>
        ''' <remarks>
        '''     Complete with category, driver status, emu status, etc... this does it all!
        ''' </remarks>
        Private Function Search_Players(ByVal Players As String, ByVal dt As DataTable, Optional ByVal ag As ArrayList = Nothing) As DataTable
            Dim s As New Strings 'Inherit strings class to format text
            Dim docElement As XmlElement = m_mamexml.DocumentElement
            ' Exact match on the players attribute of the input element, so "2" does not find a
            ' game whose input lists 4.
            Dim xmlQuery As String = "game/input[@players='" & Players & "']"
            Dim nodeList As XmlNodeList = docElement.SelectNodes(xmlQuery)
            Dim c As Integer = 0

            For Each gn As XmlElement In nodeList
                'Check to see if it matches rom name or game name
                If ag Is Nothing Then
                    dt.Rows.Add()
                    dt.Rows(c)("romname") = gn.ParentNode.Attributes("name").Value
                    c = c + 1
                Else
                    If ag.Contains(gn.ParentNode.Attributes("name").Value) Then
                        dt.Rows.Add()
                        dt.Rows(c)("romname") = gn.ParentNode.Attributes("name").Value
                        c = c + 1
                    End If
                End If
            Next

            'After adding the gamename to the datatable, now lets get the game information
            Dim i As Integer = 0
            While (i <= dt.Rows.Count - 1)
                xmlQuery = "game[@name='" & dt.Rows(i)("romname").ToString & "']"
                nodeList = docElement.SelectNodes(xmlQuery)

                For Each gm As XmlElement In nodeList
                    'Return clone of info
                    If gm.HasAttribute("cloneof") Then
                        dt.Rows(i)("cloneof") = gm.GetAttribute("cloneof")
                    End If
                    If gm.HasAttribute("isbios") Then
                        dt.Rows(i)("is_bios") = gm.GetAttribute("isbios")
                    End If
                    If gm.HasAttribute("ismechanical") Then
                        dt.Rows(i)("is_mech") = gm.GetAttribute("ismechanical")
                    End If
                    If gm.HasChildNodes Then
                        For Each gn As XmlNode In gm.ChildNodes
                            Select Case gn.Name.ToLower
                                Case "description"
                                    dt.Rows(i)("gamename") = gn.InnerText
                                Case "input"
                                    If gn.Attributes("players").Specified Then
                                        dt.Rows(i)("players") = gn.Attributes("players").Value
                                    End If
                                Case "year"
                                    dt.Rows(i)("release") = gn.InnerText
                                Case "manufacturer"
                                    dt.Rows(i)("manufacturer") = gn.InnerText
                                Case "driver"
                                    'Check for Driver Status
                                    If gn.Attributes("status").Specified Then
                                        Dim driverstatus As String = gn.Attributes("status").Value
                                        dt.Rows(i)("driver_status") = s.Capitalize_String(driverstatus)
                                    End If
                                    'Check for Emulation Status
                                    If gn.Attributes("emulation").Specified Then
                                        Dim emulation As String = gn.Attributes("emulation").Value
                                        dt.Rows(i)("emu_status") = s.Capitalize_String(emulation)
                                    End If
                                    'Check for savestate
                                    If gn.Attributes("savestate").Specified Then
                                        Dim savestate As String = gn.Attributes("savestate").Value
                                        dt.Rows(i)("save_state") = s.Capitalize_String(savestate)
                                    End If
                            End Select
                        Next
                    End If
                Next
                i = i + 1
            End While
            dt = Get_Category(dt)
            dt = Get_NPlayers(dt)
            dt = Filter_Game_List(dt)
            Return dt
        End Function

        ''' <summary>
        '''     Searches MAME.XML for the buttons.
        ''' </summary>
        ''' <param name="Buttons">Number of buttons that we are searching for</param>
        ''' <returns>A datatable with all the searched games from MAME.XML and their corresponding details!</returns>
        ''' <remarks>
        '''     Complete with category, driver status, emu status, etc... this does it all!
        ''' </remarks>
        Private Function Search_Buttons(ByVal Buttons As String, ByVal dt As DataTable, Optional ByVal ag As ArrayList = Nothing) As DataTable
            Dim s As New Strings 'Inherit strings class to format text
            Dim docElement As XmlElement = m_mamexml.DocumentElement
            ' The value is trimmed before the exact match on the buttons attribute, so " 6 " and
            ' "6" search the same.
            Dim xmlQuery As String = "game/input[@buttons='" & Buttons.Trim & "']"
            Dim nodeList As XmlNodeList = docElement.SelectNodes(xmlQuery)
            Dim c As Integer = 0

            For Each gn As XmlElement In nodeList
                'Check to see if it matches rom name or game name
                If ag Is Nothing Then
                    dt.Rows.Add()
                    dt.Rows(c)("romname") = gn.ParentNode.Attributes("name").Value
                    c = c + 1
                Else
                    If ag.Contains(gn.ParentNode.Attributes("name").Value) Then
                        dt.Rows.Add()
                        dt.Rows(c)("romname") = gn.ParentNode.Attributes("name").Value
                        c = c + 1
                    End If
                End If
            Next

            'After adding the gamename to the datatable, now lets get the game information
            Dim i As Integer = 0
            While (i <= dt.Rows.Count - 1)
                xmlQuery = "game[@name='" & dt.Rows(i)("romname").ToString & "']"
                nodeList = docElement.SelectNodes(xmlQuery)

                For Each gm As XmlElement In nodeList
                    'Return clone of info
                    If gm.HasAttribute("cloneof") Then
                        dt.Rows(i)("cloneof") = gm.GetAttribute("cloneof")
                    End If
                    If gm.HasAttribute("isbios") Then
                        dt.Rows(i)("is_bios") = gm.GetAttribute("isbios")
                    End If
                    If gm.HasAttribute("ismechanical") Then
                        dt.Rows(i)("is_mech") = gm.GetAttribute("ismechanical")
                    End If
                    If gm.HasChildNodes Then
                        For Each gn As XmlNode In gm.ChildNodes
                            Select Case gn.Name.ToLower
                                Case "description"
                                    dt.Rows(i)("gamename") = gn.InnerText
                                Case "input"
                                    If gn.Attributes("players").Specified Then
                                        dt.Rows(i)("players") = gn.Attributes("players").Value
                                    End If
                                Case "year"
                                    dt.Rows(i)("release") = gn.InnerText
                                Case "manufacturer"
                                    dt.Rows(i)("manufacturer") = gn.InnerText
                                Case "driver"
                                    'Check for Driver Status
                                    If gn.Attributes("status").Specified Then
                                        Dim driverstatus As String = gn.Attributes("status").Value
                                        dt.Rows(i)("driver_status") = s.Capitalize_String(driverstatus)
                                    End If
                                    'Check for Emulation Status
                                    If gn.Attributes("emulation").Specified Then
                                        Dim emulation As String = gn.Attributes("emulation").Value
                                        dt.Rows(i)("emu_status") = s.Capitalize_String(emulation)
                                    End If
                                    'Check for savestate
                                    If gn.Attributes("savestate").Specified Then
                                        Dim savestate As String = gn.Attributes("savestate").Value
                                        dt.Rows(i)("save_state") = s.Capitalize_String(savestate)
                                    End If
                            End Select
                        Next
                    End If
                Next
                i = i + 1
            End While
            dt = Get_Category(dt)
            dt = Get_NPlayers(dt)
            dt = Filter_Game_List(dt)
            Return dt
        End Function

        ''' <summary>
        '''     Searches MAME.XML for the year the game was released.
        ''' </summary>
        ''' <param name="Year">Specific game's release year that we are searching for</param>
        ''' <returns>A datatable with all the searched games from MAME.XML and their corresponding details!</returns>
        ''' <remarks>
        '''     Complete with category, driver status, emu status, etc... this does it all!
        ''' </remarks>
        Private Function Search_Release(ByVal Year As String, ByVal dt As DataTable, Optional ByVal ag As ArrayList = Nothing) As DataTable
            Dim s As New Strings 'Inherit strings class to format text
            Dim docElement As XmlElement = m_mamexml.DocumentElement
            Dim xmlQuery As String = "game/year"
            Dim nodeList As XmlNodeList = docElement.SelectNodes(xmlQuery)
            Dim c As Integer = 0

            For Each gn As XmlElement In nodeList
                'Check to see if it matches rom name or game name

                If gn.InnerText.Contains(Year) Then
                    If ag Is Nothing Then
                        dt.Rows.Add()
                        dt.Rows(c)("romname") = gn.ParentNode.Attributes("name").Value
                        c = c + 1
                    Else
                        If ag.Contains(gn.ParentNode.Attributes("name").Value) Then
                            dt.Rows.Add()
                            dt.Rows(c)("romname") = gn.ParentNode.Attributes("name").Value
                            c = c + 1
                        End If
                    End If
                End If
            Next

            'After adding the gamename to the datatable, now lets get the game information
            Dim i As Integer = 0
            While (i <= dt.Rows.Count - 1)
                xmlQuery = "game[@name='" & dt.Rows(i)("romname").ToString & "']"
                nodeList = docElement.SelectNodes(xmlQuery)

                For Each gm As XmlElement In nodeList
                    'Return clone of info
                    If gm.HasAttribute("cloneof") Then
                        dt.Rows(i)("cloneof") = gm.GetAttribute("cloneof")
                    End If
                    If gm.HasAttribute("isbios") Then
                        dt.Rows(i)("is_bios") = gm.GetAttribute("isbios")
                    End If
                    If gm.HasAttribute("ismechanical") Then
                        dt.Rows(i)("is_mech") = gm.GetAttribute("ismechanical")
                    End If
                    If gm.HasChildNodes Then
                        For Each gn As XmlNode In gm.ChildNodes
                            Select Case gn.Name.ToLower
                                Case "description"
                                    dt.Rows(i)("gamename") = gn.InnerText
                                Case "input"
                                    If gn.Attributes("players").Specified Then
                                        dt.Rows(i)("players") = gn.Attributes("players").Value
                                    End If
                                Case "year"
                                    dt.Rows(i)("release") = gn.InnerText
                                Case "manufacturer"
                                    dt.Rows(i)("manufacturer") = gn.InnerText
                                Case "driver"
                                    'Check for Driver Status
                                    If gn.Attributes("status").Specified Then
                                        Dim driverstatus As String = gn.Attributes("status").Value
                                        dt.Rows(i)("driver_status") = s.Capitalize_String(driverstatus)
                                    End If
                                    'Check for Emulation Status
                                    If gn.Attributes("emulation").Specified Then
                                        Dim emulation As String = gn.Attributes("emulation").Value
                                        dt.Rows(i)("emu_status") = s.Capitalize_String(emulation)
                                    End If
                                    'Check for savestate
                                    If gn.Attributes("savestate").Specified Then
                                        Dim savestate As String = gn.Attributes("savestate").Value
                                        dt.Rows(i)("save_state") = s.Capitalize_String(savestate)
                                    End If
                            End Select
                        Next
                    End If
                Next
                i = i + 1
            End While
            dt = Get_Category(dt)
            dt = Get_NPlayers(dt)
            dt = Filter_Game_List(dt)
            Return dt
        End Function

        ''' <summary>
        '''     Searches MAME.XML for the manufacturer specified.
        ''' </summary>
        ''' <param name="Manufacturer">Specific game's manufacturer that we are searching for</param>
        ''' <returns>A datatable with all the searched games from MAME.XML and their corresponding details!</returns>
        ''' <remarks>
        '''     Complete with category, driver status, emu status, etc... this does it all!
        ''' </remarks>
        Private Function Search_Manufacturer(ByVal Manufacturer As String, ByVal dt As DataTable, Optional ByVal ag As ArrayList = Nothing) As DataTable
            Dim s As New Strings 'Inherit strings class to format text
            Dim docElement As XmlElement = m_mamexml.DocumentElement
            Dim xmlQuery As String = "game/manufacturer"
            Dim nodeList As XmlNodeList = docElement.SelectNodes(xmlQuery)
            Dim c As Integer = 0

            For Each gn As XmlElement In nodeList
                'Check to see if it matches rom name or game name
                Dim gname As String = gn.InnerText.ToLower()
                ' Case-insensitive substring match, so "nam" finds every manufacturer text
                ' containing those letters, such as "Namco".
                If gname.Contains(Manufacturer.ToLower) Then
                    If ag Is Nothing Then
                        dt.Rows.Add()
                        dt.Rows(c)("romname") = gn.ParentNode.Attributes("name").Value
                        c = c + 1
                    Else
                        If ag.Contains(gn.ParentNode.Attributes("name").Value) Then
                            dt.Rows.Add()
                            dt.Rows(c)("romname") = gn.ParentNode.Attributes("name").Value
                            c = c + 1
                        End If
                    End If
                End If
            Next

            'After adding the gamename to the datatable, now lets get the game information
            Dim i As Integer = 0
            While (i <= dt.Rows.Count - 1)
                xmlQuery = "game[@name='" & dt.Rows(i)("romname").ToString & "']"
                nodeList = docElement.SelectNodes(xmlQuery)

                For Each gm As XmlElement In nodeList
                    'Return clone of info
                    If gm.HasAttribute("cloneof") Then
                        dt.Rows(i)("cloneof") = gm.GetAttribute("cloneof")
                    End If
                    If gm.HasAttribute("isbios") Then
                        dt.Rows(i)("is_bios") = gm.GetAttribute("isbios")
                    End If
                    If gm.HasAttribute("ismechanical") Then
                        dt.Rows(i)("is_mech") = gm.GetAttribute("ismechanical")
                    End If
                    If gm.HasChildNodes Then
                        For Each gn As XmlNode In gm.ChildNodes
                            Select Case gn.Name.ToLower
                                Case "description"
                                    dt.Rows(i)("gamename") = gn.InnerText
                                Case "input"
                                    If gn.Attributes("players").Specified Then
                                        dt.Rows(i)("players") = gn.Attributes("players").Value
                                    End If
                                Case "year"
                                    dt.Rows(i)("release") = gn.InnerText
                                Case "manufacturer"
                                    dt.Rows(i)("manufacturer") = gn.InnerText
                                Case "driver"
                                    'Check for Driver Status
                                    If gn.Attributes("status").Specified Then
                                        Dim driverstatus As String = gn.Attributes("status").Value
                                        dt.Rows(i)("driver_status") = s.Capitalize_String(driverstatus)
                                    End If
                                    'Check for Emulation Status
                                    If gn.Attributes("emulation").Specified Then
                                        Dim emulation As String = gn.Attributes("emulation").Value
                                        dt.Rows(i)("emu_status") = s.Capitalize_String(emulation)
                                    End If
                                    'Check for savestate
                                    If gn.Attributes("savestate").Specified Then
                                        Dim savestate As String = gn.Attributes("savestate").Value
                                        dt.Rows(i)("save_state") = s.Capitalize_String(savestate)
                                    End If
                            End Select
                        Next
                    End If
                Next
                i = i + 1
            End While
            dt = Get_Category(dt)
            dt = Get_NPlayers(dt)
            dt = Filter_Game_List(dt)
            Return dt
        End Function

        ''' <summary>
        '''     Searches MAME.XML for games that share the same Romof the game driver.
        ''' </summary>
        ''' <param name="Driver">Specific game's driver that we are searching for</param>
        ''' <returns>A datatable with all the searched games from MAME.XML and their corresponding details!</returns>
        ''' <remarks>
        '''     Complete with category, driver status, emu status, etc... this does it all!
        ''' </remarks>
        Private Function Search_Driver(ByVal Driver As String, ByVal dt As DataTable, Optional ByVal ag As ArrayList = Nothing) As DataTable
            Dim s As New Strings 'Inherit strings class to format text
            Dim docElement As XmlElement = m_mamexml.DocumentElement
            ' Matches games whose romof attribute equals Driver exactly. The set named Driver
            ' itself is included only if it carries that same romof value.
            Dim xmlQuery As String = "game[@romof='" & Driver & "']"
            Dim nodeList As XmlNodeList = docElement.SelectNodes(xmlQuery)
            Dim c As Integer = 0

            For Each gn As XmlElement In nodeList
                'Check to see if it matches rom name or game name
                If ag Is Nothing Then
                    dt.Rows.Add()
                    dt.Rows(c)("romname") = gn.Attributes("name").Value
                    c = c + 1
                Else
                    If ag.Contains(gn.GetAttribute("name")) Then
                        dt.Rows.Add()
                        dt.Rows(c)("romname") = gn.Attributes("name").Value
                        c = c + 1
                    End If
                End If
            Next

            'After adding the gamename to the datatable, now lets get the game information
            Dim i As Integer = 0
            While (i <= dt.Rows.Count - 1)
                xmlQuery = "game[@name='" & dt.Rows(i)("romname").ToString & "']"
                nodeList = docElement.SelectNodes(xmlQuery)

                For Each gm As XmlElement In nodeList
                    'Return clone of info
                    If gm.HasAttribute("cloneof") Then
                        dt.Rows(i)("cloneof") = gm.GetAttribute("cloneof")
                    End If
                    If gm.HasAttribute("isbios") Then
                        dt.Rows(i)("is_bios") = gm.GetAttribute("isbios")
                    End If
                    If gm.HasAttribute("ismechanical") Then
                        dt.Rows(i)("is_mech") = gm.GetAttribute("ismechanical")
                    End If
                    If gm.HasChildNodes Then
                        For Each gn As XmlNode In gm.ChildNodes
                            Select Case gn.Name.ToLower
                                Case "description"
                                    dt.Rows(i)("gamename") = gn.InnerText
                                Case "input"
                                    If gn.Attributes("players").Specified Then
                                        dt.Rows(i)("players") = gn.Attributes("players").Value
                                    End If
                                Case "year"
                                    dt.Rows(i)("release") = gn.InnerText
                                Case "manufacturer"
                                    dt.Rows(i)("manufacturer") = gn.InnerText
                                Case "driver"
                                    'Check for Driver Status
                                    If gn.Attributes("status").Specified Then
                                        Dim driverstatus As String = gn.Attributes("status").Value
                                        dt.Rows(i)("driver_status") = s.Capitalize_String(driverstatus)
                                    End If
                                    'Check for Emulation Status
                                    If gn.Attributes("emulation").Specified Then
                                        Dim emulation As String = gn.Attributes("emulation").Value
                                        dt.Rows(i)("emu_status") = s.Capitalize_String(emulation)
                                    End If
                                    'Check for savestate
                                    If gn.Attributes("savestate").Specified Then
                                        Dim savestate As String = gn.Attributes("savestate").Value
                                        dt.Rows(i)("save_state") = s.Capitalize_String(savestate)
                                    End If
                            End Select
                        Next
                    End If
                Next
                i = i + 1
            End While
            dt = Get_Category(dt)
            dt = Get_NPlayers(dt)
            dt = Filter_Game_List(dt)
            Return dt
        End Function

        ''' <summary>
        '''     Grabs a list of games based on category from catver.ini file.
        ''' </summary>
        ''' <param name="Category"></param>
        ''' <returns>A datatable with all the searched games from MAME.XML and their corresponding details!</returns>
        ''' <remarks>
        '''     Complete with category, driver status, emu status, etc... this does it all!
        ''' </remarks>
        Private Function Search_Category(ByVal Category As String, ByVal dt As DataTable, Optional ByVal ag As ArrayList = Nothing) As DataTable
            ' catver.ini is loaded afresh on every call.
            Dim catference As New INI_File
            Dim s As New Strings

            ' Without catver.ini the user is told through a message box, and the table comes back
            ' with its columns but no rows.
            If File.Exists(Configuration.Catver_Path) Then
                catference.Load(Configuration.Catver_Path, False)

                Dim docElement As XmlElement = m_mamexml.DocumentElement
                Dim xmlQuery As String = "game"
                Dim nodeList As XmlNodeList = docElement.SelectNodes(xmlQuery)
                Dim c As Integer = 0

                For Each gn As XmlElement In nodeList
                    'Check to see if it matches rom name or game name
                    If gn.Attributes("name").Specified Then
                        If ag Is Nothing Then
                            Dim tname As String = catference.GetKeyValue("Category", gn.Attributes("name").Value)
                            ' Without a list, the category text only has to contain Category,
                            ' ignoring case, so a partial category name matches every longer
                            ' category containing it.
                            If tname.ToLower.Contains(Category.ToLower()) Then
                                dt.Rows.Add()
                                dt.Rows(c)("romname") = gn.Attributes("name").Value
                                ' The catver text is stored here in the first pass.
                                dt.Rows(c)("category") = tname
                                c = c + 1
                            End If
                        Else
                            If ag.Contains(gn.GetAttribute("name")) Then
                                Dim tname As String = catference.GetKeyValue("Category", gn.Attributes("name").Value)
                                ' With a list, the containment test is case-sensitive.
                                If tname.Contains(Category) Then
                                    dt.Rows.Add()
                                    dt.Rows(c)("romname") = gn.Attributes("name").Value
                                    dt.Rows(c)("category") = tname
                                    c = c + 1
                                End If
                            End If
                        End If
                    End If
                Next

                'After adding the gamename to the datatable, now lets get the game information
                Dim i As Integer = 0
                While (i <= dt.Rows.Count - 1)
                    xmlQuery = "game[@name='" & dt.Rows(i)("romname").ToString & "']"
                    nodeList = docElement.SelectNodes(xmlQuery)

                    For Each gm As XmlElement In nodeList
                        'Return clone of info
                        If gm.HasAttribute("cloneof") Then
                            dt.Rows(i)("cloneof") = gm.GetAttribute("cloneof")
                        End If
                        If gm.HasAttribute("isbios") Then
                            dt.Rows(i)("is_bios") = gm.GetAttribute("isbios")
                        End If
                        If gm.HasAttribute("ismechanical") Then
                            dt.Rows(i)("is_mech") = gm.GetAttribute("ismechanical")
                        End If
                        If gm.HasChildNodes Then
                            For Each gn As XmlNode In gm.ChildNodes
                                Select Case gn.Name.ToLower
                                    Case "description"
                                        dt.Rows(i)("gamename") = gn.InnerText
                                    Case "input"
                                        If gn.Attributes("players").Specified Then
                                            dt.Rows(i)("players") = gn.Attributes("players").Value
                                        End If
                                    Case "year"
                                        dt.Rows(i)("release") = gn.InnerText
                                    Case "manufacturer"
                                        dt.Rows(i)("manufacturer") = gn.InnerText
                                    Case "driver"
                                        'Check for Driver Status
                                        If gn.Attributes("status").Specified Then
                                            Dim driverstatus As String = gn.Attributes("status").Value
                                            dt.Rows(i)("driver_status") = s.Capitalize_String(driverstatus)
                                        End If
                                        'Check for Emulation Status
                                        If gn.Attributes("emulation").Specified Then
                                            Dim emulation As String = gn.Attributes("emulation").Value
                                            dt.Rows(i)("emu_status") = s.Capitalize_String(emulation)
                                        End If
                                        'Check for savestate
                                        If gn.Attributes("savestate").Specified Then
                                            Dim savestate As String = gn.Attributes("savestate").Value
                                            dt.Rows(i)("save_state") = s.Capitalize_String(savestate)
                                        End If
                                End Select
                            Next
                        End If
                    Next
                    i = i + 1
                End While
                ' Get_Category is not called here because the first pass already filled the
                ' category column.
                dt = Get_NPlayers(dt)
                dt = Filter_Game_List(dt)
                Return dt
            Else
                MsgBox("Catver.ini has not been set!" & vbCrLf & "Please do that so we can search this category! Thanks!", MsgBoxStyle.Critical, "MAME Commander: Catver.ini error!")
                Return dt
            End If
        End Function

        ''' <summary>
        '''     Returns the dipswitches for the game specified
        ''' </summary>
        ''' <param name="Rom_Name">The game that we need dipswitches for</param>
        ''' <returns>The dipswitches, their names, and the options within them! - datatable</returns>
        ''' <remarks></remarks>
        Public Function Get_Dip_Switches(ByVal Rom_Name As String) As DataTable
            ' Builds one row per dipswitch element in document order, with a name column and
            ' enough value_ columns for the switch that has the most child nodes.
            Dim dt As New DataTable
            dt.Columns.Add("name")

            Dim docElement As XmlElement = m_mamexml.DocumentElement
            Dim xmlQuery As String = "game[@name='" & Rom_Name & "']/dipswitch"
            Dim nodeList As XmlNodeList = docElement.SelectNodes(xmlQuery)

            'Now let's streeeeettch these babies out!
            Dim i As Integer = 0
            Dim x As Integer = 0
            For Each gm As XmlElement In nodeList
                dt.Rows.Add()
                If gm.HasAttribute("name") Then
                    dt.Rows(i)("name") = gm.GetAttribute("name")
                End If
                ' Now for the values they can hold
                If gm.HasChildNodes Then
                    Dim tx As Integer = gm.ChildNodes.Count
                    If tx > x Then
                        x = tx
                    End If
                End If
                i = i + 1
            Next

            ' Now let's create those columns, baby!
            Dim c As Integer = 0
            ' Creates value_0 through value_x, one column more than the widest switch fills. For
            ' example, switches with 2 and 4 children give x = 4 and columns value_0 to value_4,
            ' with value_4 left empty. With no switches, x stays 0 and only value_0 is added.
            While Not c = x + 1
                dt.Columns.Add("value_" & c)
                c = c + 1
            End While

            ' Now let's add in those values! WOOOOOOOOOO!
            Dim a As Integer = 0
            Dim d As Integer = 0
            Dim n As Integer = 1
            For Each gm As XmlElement In nodeList
                If gm.HasChildNodes Then
                    For Each gn As XmlNode In gm.ChildNodes
                        If gn.Attributes("name").Specified Then
                            ' Positions are numbered from 1 while columns start at value_0, so
                            ' value_0 holds "Position 1: " followed by the option name.
                            dt.Rows(a)("value_" & d) = "Position " & n.ToString & ": " & gn.Attributes("name").Value
                            n = n + 1
                        End If
                        d = d + 1
                    Next
                End If
                ' Numbering and column index restart for each switch. a stays in step with the
                ' rows from the first loop because both loops walk the same nodeList.
                n = 1
                d = 0
                a = a + 1
            Next
            Return dt
        End Function

        ''' <summary>
        '''     Parse MAME.XML for a specific ROM, and return the path of that ROM - and ROM Name.
        ''' </summary>
        ''' <param name="Rom_Name">The ROM name we are searching for</param>
        ''' <returns>A datatable containing all the parts requested (Rom name, path, etc...) for ALL sets the ROM belongs to</returns>
        ''' <remarks>
        '''     mame_xml_text = Parse MAME.XML and get the rest
        ''' </remarks>
        Public Function Get_Rom_List(ByVal Rom_Name As String) As DataTable
            ' One row per rom element directly under the named set, in document order. Absent
            ' attributes stay DBNull, and an unknown name gives an empty table with these columns.
            ' hi matches the new row's index because the table starts empty.
            Dim rom As New DataTable
            rom.Columns.Add("name")
            rom.Columns.Add("merge")
            rom.Columns.Add("size")
            rom.Columns.Add("crc")
            rom.Columns.Add("sha1")
            rom.Columns.Add("region")
            rom.Columns.Add("offset")

            Dim docElement As XmlElement = m_mamexml.DocumentElement
            Dim xmlQuery As String = "game[@name='" & Rom_Name & "']/rom"
            Dim nodeList As XmlNodeList = docElement.SelectNodes(xmlQuery)
            Dim hi As Integer = 0
            'If any subsets exist, we want to get them at the same time, so lopp
            For Each gm As XmlElement In nodeList
                'First Gather up the rom name and other data via attributes
                rom.Rows.Add()
                If gm.HasAttribute("name") Then
                    rom.Rows(hi)("name") = gm.GetAttribute("name")
                End If
                If gm.HasAttribute("merge") Then
                    rom.Rows(hi)("merge") = gm.GetAttribute("merge")
                End If
                If gm.HasAttribute("size") Then
                    rom.Rows(hi)("size") = gm.GetAttribute("size")
                End If
                If gm.HasAttribute("crc") Then
                    rom.Rows(hi)("crc") = gm.GetAttribute("crc")
                End If
                If gm.HasAttribute("sha1") Then
                    rom.Rows(hi)("sha1") = gm.GetAttribute("sha1")
                End If
                If gm.HasAttribute("region") Then
                    rom.Rows(hi)("region") = gm.GetAttribute("region")
                End If
                If gm.HasAttribute("offset") Then
                    rom.Rows(hi)("offset") = gm.GetAttribute("offset")
                End If
                hi = hi + 1
            Next
            Return rom
        End Function

        ''' <summary>
        '''     Loads the category into a datatable containing all the other information grabbed.
        ''' </summary>
        ''' <param name="dt"></param>
        ''' <returns>A datatable with the Catgory field filled in!</returns>
        ''' <remarks></remarks>
        Private Function Get_Category(ByVal dt As DataTable) As DataTable
            Dim catference As New INI_File

            If File.Exists(Configuration.Catver_Path) Then
                catference.Load(Configuration.Catver_Path, False)

                For a As Integer = 0 To dt.Rows.Count - 1
                    ' Every row's category is replaced with the catver lookup for its romname,
                    ' whatever the search had stored before.
                    dt.Rows(a)("category") = catference.GetKeyValue("Category", dt.Rows(a)("romname").ToString)
                Next
            End If
            Return dt
        End Function

        ''' <summary>
        '''     Loads the number of players the game can have into the datatable specified.
        ''' </summary>
        ''' <param name="dt"></param>
        ''' <returns>A datatable with the NPlayers field filled in!</returns>
        ''' <remarks></remarks>
        Private Function Get_NPlayers(ByVal dt As DataTable) As DataTable
            Dim nplayers As New INI_File

            ' Without nplayers.ini, the players column keeps the value read from the input
            ' element.
            If File.Exists(Configuration.NPlayers_Path) Then
                nplayers.Load(Configuration.NPlayers_Path, False)

                For a As Integer = 0 To dt.Rows.Count - 1
                    Dim players As String = nplayers.GetKeyValue("NPlayers", dt.Rows(a)("romname").ToString)
                    ' Replacements are case-sensitive substring replacements, so "2P sim" becomes
                    ' "2P (simultaneously)" and "4P alt" becomes "4P (alternating)".
                    players = players.Replace("sim", "(simultaneously)")
                    players = players.Replace("alt", "(alternating)")
                    players = players.Replace("???", "Unknown")
                    players = players.Replace("BIOS", "None")
                    dt.Rows(a)("players") = players
                Next
            End If
            Return dt
        End Function

        ''' <summary>
        ''' Drops the rows that the saved settings exclude, walking from the last row to the first.
        ''' The rows were added without AcceptChanges, so Delete takes each one out of the
        ''' collection at once. Going backwards keeps the indices of rows not yet visited unchanged.
        ''' Each removal is followed by Continue For so no later test reads a row that is already
        ''' gone.
        ''' </summary>
        Private Function Filter_Game_List(ByVal dt As DataTable) As DataTable
            'Lets go ahead and filter that game list before we return it
            For a As Integer = (dt.Rows.Count - 1) To 0 Step -1
                'Filter out the Clones
                If xmlSettings.Read_Setting_Bool("Rom_NoClone") Then
                    ' Any cloneof value at all marks the row as a clone. Only DBNull, meaning the
                    ' attribute was absent, keeps it.
                    If Not dt.Rows(a)("cloneof") Is DBNull.Value Then
                        dt.Rows(a).Delete()
                        Continue For
                    End If
                End If
                If xmlSettings.Read_Setting_Bool("Rom_NoBios") Then
                    If Not dt.Rows(a)("is_bios") Is DBNull.Value Then
                        Dim isbios As String = dt.Rows(a)("is_bios").ToString
                        ' is_bios and is_mech hold the raw attribute text, so they are compared
                        ' with lowercase "yes".
                        If isbios = "yes" Then
                            dt.Rows(a).Delete()
                            Continue For
                        End If
                    End If
                End If
                If xmlSettings.Read_Setting_Bool("Rom_NoMechanical") Then
                    If Not dt.Rows(a)("is_mech") Is DBNull.Value Then
                        Dim ismech As String = dt.Rows(a)("is_mech").ToString
                        If ismech = "yes" Then
                            dt.Rows(a).Delete()
                            Continue For
                        End If
                    End If
                End If
                If xmlSettings.Read_Setting_Bool("Driver_NoImperfect") Then
                    If Not dt.Rows(a)("driver_status") Is DBNull.Value Then
                        Dim driverstatus As String = dt.Rows(a)("driver_status").ToString
                        ' The status tests compare against "Imperfect" and "Preliminary" exactly
                        ' as the search functions stored them through Capitalize_String. If that
                        ' formatting changes, these comparisons stop matching.
                        If driverstatus = "Imperfect" Then
                            dt.Rows(a).Delete()
                            Continue For
                        End If
                    End If
                End If
                If xmlSettings.Read_Setting_Bool("Driver_NoPreliminary") Then
                    If Not dt.Rows(a)("driver_status") Is DBNull.Value Then
                        Dim driverstatus As String = dt.Rows(a)("driver_status").ToString
                        If driverstatus = "Preliminary" Then
                            dt.Rows(a).Delete()
                            Continue For
                        End If
                    End If
                End If
                If xmlSettings.Read_Setting_Bool("Status_NoImperfect") Then
                    If Not dt.Rows(a)("emu_status") Is DBNull.Value Then
                        Dim emustatus As String = dt.Rows(a)("emu_status").ToString
                        If emustatus = "Imperfect" Then
                            dt.Rows(a).Delete()
                            Continue For
                        End If
                    End If
                End If
                ' This is the last test in the loop, so the deletion below needs no Continue For.
                If xmlSettings.Read_Setting_Bool("Status_NoPreliminary") Then
                    If Not dt.Rows(a)("emu_status") Is DBNull.Value Then
                        Dim emustatus As String = dt.Rows(a)("emu_status").ToString
                        If emustatus = "Preliminary" Then
                            dt.Rows(a).Delete()
                        End If
                    End If
                End If
            Next
            Return dt
        End Function

        ''' <summary>
        '''     Parses history.dat and returns a string containing the history for the game specified.
        ''' </summary>
        ''' <param name="History_Path">The path to MAME Commander's history.dat file.</param>
        ''' <param name="ROM_Name">The specific name of the ROM we are parsing.</param>
        ''' <returns>A string containing the history for the specific ROM.</returns>
        ''' <remarks>
        '''     This function parses through the history.dat file and pulls out
        '''     only the information needed, starting below the line "$bio" until
        '''     we get to the $end tag.
        ''' </remarks>
        Public Function Parse_History(ByVal History_Path As String, ByVal ROM_Name As String) As String
            ' Reads history.dat line by line in three states. It first searches for an $info= line
            ' naming the set, then for the $bio line, then copies lines until $end. If the set or
            ' its $bio block never appears, the whole file is read and an empty string is
            ' returned.
            Dim history_sb As New System.Text.StringBuilder
            ' History_Path must exist; the StreamReader constructor throws otherwise.
            Dim sr As New System.IO.StreamReader(History_Path)
            Dim biofound As Boolean = False
            Dim romfound As Boolean = False

            ' Parse the file. This will take a while.
            While sr.Peek <> -1
                If romfound = True Then
                    If biofound = True Then
                        Dim value As String = sr.ReadLine()
                        ' The $end line itself is not copied.
                        If value.Contains("$end") Then
                            Exit While
                        End If
                        If Not history_sb.Length = 0 And value.Length = 0 Then
                            history_sb.Append(Environment.NewLine)
                        Else
                            history_sb.Append(value & Environment.NewLine)
                        End If
                    Else
                        Dim bio As String = sr.ReadLine
                        If bio.Contains("$bio") Then
                            biofound = True
                        End If
                    End If
                Else
                    ' Look for the specific info= line we want
                    Dim id As String = sr.ReadLine()
                    ' One $info= line listing several sets serves each of them. Each set name
                    ' is matched whole, between the tag or a comma and the comma after it.
                    If id.Contains("$info=") Then
                        ' Check to see if the info= line has the game name
                        ' and a comma after it.
                        If id.Replace("$info=", ",").Contains("," & ROM_Name & ",") Then
                            romfound = True
                        End If
                    End If
                End If
            End While

            ' Once this has been done, we return the game's information.

            If history_sb IsNot Nothing Then
                ' The builder is never Nothing, so a string is always returned, empty when nothing
                ' was copied.
                Return history_sb.ToString
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        '''     Parses mameinfo.dat and returns a string containing the game's information for the game specified.
        ''' </summary>
        ''' <param name="MameInfo_Path">The path to the user's mameinfo.dat file</param>
        ''' <param name="ROM_Name">The ROM name for which we are attempting to gather game information on</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Parse_MameInfo(ByVal MameInfo_Path As String, ByVal ROM_Name As String) As String
            ' Same three-state reading as Parse_History, except that copying starts after the
            ' $mame line instead of $bio. If nothing matches, an empty string comes back after the
            ' whole file is read.
            Dim mameinfo_sb As New System.Text.StringBuilder
            Dim sr As New System.IO.StreamReader(MameInfo_Path)
            Dim mamefound As Boolean = False
            Dim romfound As Boolean = False

            ' Parse the file. This will take a while.
            While sr.Peek <> -1
                If romfound = True Then
                    If mamefound = True Then
                        Dim value As String = sr.ReadLine()
                        ' Copying stops at the $end line, which is not included.
                        If value.Contains("$end") Then
                            Exit While
                        End If
                        If Not mameinfo_sb.Length = 0 And value.Length = 0 Then
                            mameinfo_sb.Append(Environment.NewLine)
                        Else
                            mameinfo_sb.Append(value & Environment.NewLine)
                        End If
                    Else
                        Dim id As String = sr.ReadLine()
                        If id.Contains("$mame") Then
                            mamefound = True
                        End If
                    End If
                Else
                    ' Look for the specific info= line we want
                    Dim id As String = sr.ReadLine()
                    If id.Contains("$info=") Then
                        ' The rest of the line after $info= must equal ROM_Name exactly and
                        ' case-sensitively, so a line naming several sets, or one with trailing
                        ' spaces, does not match.
                        id = id.Replace("$info=", "") ' Remove the $info= tag and just get the game name
                        If id = ROM_Name Then ' Compare the two values to ensure we have the right info
                            romfound = True
                        End If
                    End If
                End If
            End While

            ' Once this has been done, we return the game's information.

            If mameinfo_sb IsNot Nothing Then
                Return mameinfo_sb.ToString
            Else
                Return Nothing
            End If
        End Function

    End Class
End Namespace
