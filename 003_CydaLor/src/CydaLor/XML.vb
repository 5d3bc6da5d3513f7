Imports System.IO
Imports System.Xml

Namespace CydaLor
''' <summary>
''' Wraps the plugin settings file as one XmlDocument. Load must run before any other member,
''' because every reader and writer dereferences xmlfile. Writers only change the document in
''' memory, and nothing reaches disk until Save is called. Every lookup places the emulator number
''' or game key inside a single-quoted XPath literal. A value containing an apostrophe therefore
''' makes the expression invalid, and SelectSingleNode throws.
''' </summary>
Public Class XML

    Private log As New Logger

    ''' <summary>
    ''' The same Strings helper normalises game names for every per-game reader and writer, so
    ''' stored keys and lookup keys go through identical steps.
    ''' </summary>
    Private str As New CydaLor.Strings

    ''' <summary>
    ''' Unlike the settings document, this belongs to each instance. It holds a loaded theme only
    ''' after Check_For_Theme has returned True on this same instance. Until then it is an empty
    ''' document with no root element, and Load_Theme_Images cannot read from it.
    ''' </summary>
    Private Theme_XML As New XmlDocument

    ''' <summary>
    ''' Shared, so all XML instances point at the same file. Calling Load on any instance repoints
    ''' every instance.
    ''' </summary>
    Private Shared xmlpath As String = Nothing

    ''' <summary>
    ''' Shared together with xmlpath, so an instance created after Load sees the document that is
    ''' already loaded. Calling Save on any instance writes changes made through every other
    ''' instance. Until the first Load this is Nothing.
    ''' </summary>
    Private Shared xmlfile As XmlDocument = Nothing

    '// Used to load the XML file
    Public Sub Load(ByVal XML_Path As String)

        '// Set the XML File
        xmlfile = New XmlDocument

        '// Set the XML Path
        xmlpath = XML_Path

        '// Get the directory of the XML file
        Dim dirname As String = System.IO.Path.GetDirectoryName(xmlpath)

        '// Find out if the directory exists
        If Not Directory.Exists(dirname) Then

            '// Create the directory
            Directory.CreateDirectory(dirname)

        End If

        '// Create the XML file if it doesnt exist
        If Not File.Exists(xmlpath) Then
            ' The folder is created first because XmlTextWriter will not create missing
            ' directories. The file has to exist before xmlfile.Load, which throws on a missing
            ' path. An existing file is never rewritten, so elements later added to Create are
            ' missing from older files, and the readers' own fallback values apply there.
            Create()
        End If

        '// Load the XML File
        xmlfile.Load(xmlpath)

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' A failed Load throws before this point, so this entry appears only after a
            ' successful parse.
            log.Log_Data(xmlpath, "XML PATH")
            log.Log_Data("XML file was loaded OK!", "XML")
        End If

    End Sub

    '// Used to save changes to the XML file
    Public Sub Save()

        '// Save Changes
        xmlfile.Save(xmlpath)

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' Overwrites the file with the whole in-memory document. Writes made since the last
            ' Save are lost if the process ends before this runs.
            log.Log_Data(xmlpath, "XML PATH")
            log.Log_Data("XML file was saved OK!", "XML")
        End If

    End Sub

    '// Used to create the XML File
    Private Sub Create()

        ' The Using block releases the file handle before Load opens the same path immediately
        ' afterwards.
        Using writer As New XmlTextWriter(xmlpath, System.Text.Encoding.UTF8)
            With writer
                ' True writes standalone="yes" into the XML declaration.
                .WriteStartDocument(True)
                ' Formatting and Indentation apply to elements written after them, so they must
                ' stay ahead of the first WriteStartElement. The result is two spaces per nesting
                ' level.
                .Formatting = Formatting.Indented
                .Indentation = 2
                ' Every XPath in this class starts at game_info, so renaming this root would make
                ' every lookup on new files return Nothing.
                .WriteStartElement("game_info")

                ' Only the settings block is created up front. Emulator, game and labels elements
                ' are added by the writers on first use.
                .WriteStartElement("settings")
                ' No member of this class reads xml_ver back.
                .WriteElementString("xml_ver", "1.1")
                ' The "F" pattern follows the current culture, so this text differs between
                ' machines. No member of this class parses it.
                .WriteElementString("created", DateTime.Now.ToString("F"))
                ' Booleans are stored as "True" or "False", the same text Boolean.ToString
                ' produces and CBool parses. A new file starts with True here, but
                ' Read_Update_Setting returns False when this element is absent.
                .WriteElementString("update_check", "True")
                .WriteElementString("jukebox_off", "False")
                .WriteElementString("attract_off", "False")
                .WriteElementString("gameinfo_off", "False")
                .WriteElementString("no_dialog", "False")
                ' A new file starts with False, but Read_CPanel_Setting returns True when
                ' enable_cp is absent. New files and files without the element therefore disagree.
                .WriteElementString("enable_cp", "False")
                ' Check_For_Theme treats "Default" in any letter case as no theme. Any other text
                ' is taken as the path of a theme file.
                .WriteElementString("theme", "Default")
                ' Stored one-based. The default screen readers also return 1 when the element is
                ' missing or cannot be parsed, so new and broken files agree.
                .WriteElementString("def_gamescr", "1")
                .WriteElementString("def_attrscr", "1")
                .WriteElementString("def_jukescr", "1")
                .WriteEndElement()

                .WriteEndElement()
                .WriteEndDocument()
                .Close()
            End With
        End Using

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' Runs after the writer has been disposed, so the file is complete on disk by the time
            ' this is logged.
            log.Log_Data(xmlpath, "XML PATH")
            log.Log_Data("XML file was created OK!", "XML")
        End If

    End Sub

    ''' <summary>
    ''' Removes the control panel image and path entries for one emulator. A missing element is
    ''' skipped, so a second call or an unknown emulator does nothing. cp_on and the emulator
    ''' element itself are kept, and only the first match of each name is removed.
    ''' </summary>
    Public Sub Remove_CP_Settings(ByVal emulator As String)
        If Logger.Setup.Debug_Mode Then log.Log_Data(emulator, "EMU IN:", "Remove_CP_Setting", "XML")
        Dim Node As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']/cp_default")
        ' ParentNode is the emulator element the node was found under, so it is set whenever Node
        ' is.
        If Not Node Is Nothing Then Node.ParentNode.RemoveChild(Node)
        Dim Node2 As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']/cp_path")
        If Not Node2 Is Nothing Then Node2.ParentNode.RemoveChild(Node2)
    End Sub

    ''' <summary>
    ''' Deletes settings/attract_msg if it exists. No member of this class writes that element, so
    ''' this only clears it from files that already contain it. The file changes only after Save.
    ''' </summary>
    Public Sub Remove_Attract_Message_Setting()
        Dim Node As XmlNode = xmlfile.SelectSingleNode("game_info/settings/attract_msg")
        If Not Node Is Nothing Then Node.ParentNode.RemoveChild(Node)
    End Sub


#Region "Default Control Panel Image Writers, Readers and Removers"

    '// Used to write the Default Game Image Name for the Control Panel function
    Public Sub Write_CP_Default_Img(ByVal emulator As String, ByVal value As String)

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' Write_CP_Default_Img creates the emulator element on first use, then reuses
            ' cp_default if it already exists. The final AppendChild on an element that is already
            ' under the emulator moves it to the last position instead of copying it. Repeated
            ' calls therefore leave exactly one cp_default.
            log.Log_Data(emulator, "EMU IN:", "Write_CP_Default_Image", "XML")
            log.Log_Data(value, "VALUE IN:", "Write_CP_Default_Image", "XML")
        End If

        '// Create the main Emulator element
        Dim emuElement As XmlElement = Nothing

        '// Create the path for the emulator element
        Dim emuNode As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" + emulator + "']")

        '// If the Emu Node is null
        If emuNode Is Nothing Then

            '// Create the emulator element
            emuElement = xmlfile.CreateElement("emulator")

            '// Set the number attribute
            emuElement.SetAttribute("number", emulator)

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(emuElement)
        Else

            '// Set the Emulator element using the node found
            emuElement = emuNode

        End If

        '// Create the node element
        Dim cp_default As XmlElement = Nothing

        '// Create the path to the proper node
        Dim cp_defaultpath As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" + emulator + "']/cp_default")

        '// If the path is null
        If cp_defaultpath Is Nothing Then

            '// Create the element
            cp_default = xmlfile.CreateElement("cp_default")

        Else

            '// Set the element to the node found
            cp_default = cp_defaultpath

        End If

        '// Set the value for the default image name
        cp_default.InnerText = value

        '// Add the element to the parent element as a child
        emuElement.AppendChild(cp_default)

    End Sub

    '// Used to read the Default Game Image Name for the Control Panel function
    Public Function Read_CP_Default_Img(ByVal emulator As String) As String

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' Returns Nothing, not "", when the emulator or cp_default is missing. An element
            ' written with an empty value returns "".
            log.Log_Data(emulator, "EMU IN:", "Read_CP_Default_Img", "XML")
        End If

        '// Create the node reader
        Dim cp_default As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']/cp_default")

        '// If the node isnt null
        If Not cp_default Is Nothing Then

            '// Log for Debug
            If Logger.Setup.Debug_Mode Then
                log.Log_Data(cp_default.InnerText, "RESULT", "Read_CP_Default_Img", "XML")
            End If

            '// Return the string
            Return cp_default.InnerText

        End If

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            log.Log_Data("Nothing here!", "RESULT", "Read_CP_Default_Img", "XML")
        End If

        '// Return null if nothing is found
        Return Nothing
    End Function

#End Region


#Region "Control Panel Path Readers and Writers/Setting"

    '// Used to write the Control Panel Path Setting
    Public Sub Write_CP_Path(ByVal emulator As String, ByVal value As String)

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' Same create-or-reuse pattern as Write_CP_Default_Img. The value is stored exactly as
            ' given, with no check that the path exists.
            log.Log_Data(emulator, "EMU IN:", "Write_CP_Path", "XML")
            log.Log_Data(value, "VALUE IN:", "Write_Time", "XML")
        End If

        '// Create the main Emulator element
        Dim emuElement As XmlElement = Nothing

        '// Create the path for the emulator element
        Dim emuNode As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" + emulator + "']")

        '// If the Emu Node is null
        If emuNode Is Nothing Then

            '// Create the emulator element
            emuElement = xmlfile.CreateElement("emulator")

            '// Set the number attribute
            emuElement.SetAttribute("number", emulator)

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(emuElement)
        Else

            '// Set the Emulator element using the node found
            emuElement = emuNode

        End If

        '// Create the node element
        Dim cp_path As XmlElement = Nothing

        '// Create the path to the proper node
        Dim cp_path_node As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" + emulator + "']/cp_path")

        '// If the path is null
        If cp_path_node Is Nothing Then

            '// Create the element
            cp_path = xmlfile.CreateElement("cp_path")

        Else

            '// Set the element to the node found
            cp_path = cp_path_node

        End If

        '// Set the value for the Control Panel path
        cp_path.InnerText = value

        '// Add the element to the parent element as a child
        emuElement.AppendChild(cp_path)

    End Sub

    '// Used to read the Control Panel Path Setting
    Public Function Read_CP_Path(ByVal emulator As String) As String

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' Returns Nothing when unset, so callers can tell an unset path from an empty one.
            log.Log_Data(emulator, "EMU IN:", "Read_Time", "XML")
        End If

        '// Create the node reader
        Dim cp_path As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']/cp_path")

        '// If the node isnt null
        If Not cp_path Is Nothing Then

            '// Log for Debug
            If Logger.Setup.Debug_Mode Then
                log.Log_Data(cp_path.InnerText, "RESULT", "Read_CP_Path", "XML")
            End If

            '// Return the string
            Return cp_path.InnerText

        End If

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            log.Log_Data("Nothing here!", "RESULT", "Read_CP_Path", "XML")
        End If

        '// Return null if nothing is found
        Return Nothing

    End Function

#End Region

#Region "Always On Writers and Readers for Control Panel Setting"

    '// Used to write the Control Panel Always On Setting
    Public Sub Write_CP_Always_On(ByVal emulator As String, ByVal value As Boolean)

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' value.ToString stores "True" or "False", which Read_CP_Always_On parses back with
            ' CBool.
            log.Log_Data(emulator, "EMU IN:", "Write_CP_Always_On", "XML")
            log.Log_Data(value.ToString, "VALUE IN:", "Write_CP_Always_On", "XML")
        End If

        '// Create the main Emulator element
        Dim emuElement As XmlElement = Nothing

        '// Create the path for the emulator element
        Dim emuNode As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']")

        '// If the Emu Node is null
        If emuNode Is Nothing Then

            '// Create the emulator element
            emuElement = xmlfile.CreateElement("emulator")

            '// Set the number attribute
            emuElement.SetAttribute("number", emulator)

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(emuElement)
        Else

            '// Set the Emulator element using the node found
            emuElement = emuNode

        End If

        '// Create the node element
        Dim cp_on As XmlElement = Nothing

        '// Create the path to the proper node
        Dim cp_on_path As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']/cp_on")

        '// If the path is null
        If cp_on_path Is Nothing Then

            '// Create the element
            cp_on = xmlfile.CreateElement("cp_on")

        Else

            '// Set the element to the node found
            cp_on = cp_on_path

        End If

        '// Set the value for the Always On setting
        cp_on.InnerText = value.ToString

        '// Add the element to the parent element as a child
        emuElement.AppendChild(cp_on)

    End Sub

    '// Used to read the Control Panel Always On Setting
    Public Function Read_CP_Always_On(ByVal emulator As String) As Boolean

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' A missing element means off. CBool also accepts numeric text, with "0" as False and
            ' any other number as True. Other text, such as "yes", throws InvalidCastException
            ' instead of returning False.
            log.Log_Data(emulator, "EMU IN:", "Read_CP_Always_On", "XML")
        End If

        '// Create the node reader
        Dim cp_on As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']/cp_on")

        '// If the node isnt null
        If Not cp_on Is Nothing Then

            '// Log for Debug
            If Logger.Setup.Debug_Mode Then
                log.Log_Data(cp_on.InnerText, "RESULT", "Read_CP_Always_On", "XML")
            End If

            '// Return the boolean
            Return CBool(cp_on.InnerText)

        End If

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            log.Log_Data("Nothing here!", "RESULT", "Read_CP_Always_On", "XML")
        End If

        '// Return false as nothing is set there, thus disabled
        Return False

    End Function

#End Region

#Region "Game Time Writers and Readers"

    '// Used to write the time for games
    Public Sub Write_Time(ByVal emulator As String, ByVal game As String, ByVal value As String)

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' The value is stored exactly as given. This class neither parses nor adds up times,
            ' so the caller owns the format and any accumulation.
            log.Log_Data(emulator, "EMU IN:", "Write_Time", "XML")
            log.Log_Data(game, "GAME IN:", "Write_Time", "XML")
            log.Log_Data(value, "VALUE IN:", "Write_Time", "XML")
        End If

        '// Remove the () from the game name if needed
        game = str.Remove_Bracketed_Text(game)

        '// Remove all characters except for the alphabet for XML syntax
        game = str.Only_AlphaNumeric(game).ToLower

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' The key logged here becomes the stored name attribute. Bracketed text, whatever
            ' Only_AlphaNumeric strips, and letter case are all dropped before the lookup. Two
            ' titles that differ only in those parts therefore share one game element and
            ' overwrite each other's time, date and play count. Every per-game reader repeats the
            ' same two calls. Changing the normalisation in only one of them would leave existing
            ' entries unreachable.
            log.Log_Data(game, "USING:", "Write_Time", "XML")
        End If

        '// Create the main Emulator element
        Dim emuElement As XmlElement = Nothing

        '// Create the path for the emulator element
        Dim emuNode As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" + emulator + "']")

        '// If the Emu Node is null
        If emuNode Is Nothing Then

            '// Create the emulator element
            emuElement = xmlfile.CreateElement("emulator")

            '// Set the number attribute
            emuElement.SetAttribute("number", emulator)

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(emuElement)
        Else

            '// Set the Emulator element using the node found
            emuElement = emuNode

        End If

        '// Create the game element
        Dim gameElement As XmlElement = Nothing

        '// Create the path for the game element
        Dim gameNode As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']/game[@name='" & game & "']")

        '// If the game node is null
        If gameNode Is Nothing Then

            '// Create the game element
            gameElement = xmlfile.CreateElement("game")

            '// Set the name attribute
            gameElement.SetAttribute("name", game)

            '// Add the element as a child
            emuElement.AppendChild(gameElement)

        Else

            '// Set the Game element using the node found
            gameElement = gameNode

        End If

        '// Create the node element
        Dim time As XmlElement = Nothing

        '// Create the path to the proper node
        Dim timeNode As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']/game[@name='" & game & "']/TotalTime")

        '// If the path is null
        If timeNode Is Nothing Then

            '// Create the element
            time = xmlfile.CreateElement("TotalTime")

        Else

            '// Set the element to the node found
            time = timeNode

        End If

        '// Set the value for the Time factor
        time.InnerText = value

        '// Add the element to the parent element as a child
        gameElement.AppendChild(time)

    End Sub

    '// Used to read the total time for games
    Public Function Read_Time(ByVal emulator As String, ByVal game As String) As String

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' Returns Nothing when the emulator, the game or its TotalTime element is missing.
            log.Log_Data(emulator, "EMU IN:", "Read_Time", "XML")
            log.Log_Data(game, "GAME IN:", "Read_Time", "XML")
        End If

        '// Remove the () from the game name if needed
        game = str.Remove_Bracketed_Text(game)

        '// Remove all characters except for the alphabet for XML syntax
        game = str.Only_AlphaNumeric(game).ToLower

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' This key must be normalised exactly as in Write_Time, or a stored entry is never
            ' found.
            log.Log_Data(game, "LOOKUP:", "Read_Time", "XML")
        End If

        '// Create the node reader
        Dim time As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']/game[@name='" & game & "']/TotalTime")

        '// If the node isnt null
        If Not time Is Nothing Then

            '// Log for Debug
            If Logger.Setup.Debug_Mode Then
                log.Log_Data(time.InnerText, "RESULT", "Read_Time", "XML")
            End If

            '// Return the string
            Return time.InnerText

        End If

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            log.Log_Data("Nothing here!", "RESULT", "Read_Time", "XML")
        End If

        '// Return null if nothing is found
        Return Nothing


    End Function

    '// Used to write the last played date
    Public Sub Write_Last_Played(ByVal emulator As String, ByVal game As String, ByVal value As String)

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' The date text is stored as given with no format imposed, so anything that reads it
            ' must parse whatever the caller wrote.
            log.Log_Data(emulator, "EMU IN:", "Write_Last_Played", "XML")
            log.Log_Data(game, "GAME IN:", "Write_Last_Played", "XML")
            log.Log_Data(value, "VALUE IN:", "Write_Last_Played", "XML")
        End If

        '// Remove the () from the game name if needed
        game = str.Remove_Bracketed_Text(game)

        '// Remove all characters except for the alphabet for XML syntax
        game = str.Only_AlphaNumeric(game).ToLower

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            log.Log_Data(game, "USING:", "Write_Last_Played", "XML")
        End If

        '// Create the main Emulator element
        Dim emuElement As XmlElement = Nothing

        '// Create the path for the emulator element
        Dim emuNode As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" + emulator + "']")

        '// If the Emu Node is null
        If emuNode Is Nothing Then

            '// Create the emulator element
            emuElement = xmlfile.CreateElement("emulator")

            '// Set the number attribute
            emuElement.SetAttribute("number", emulator)

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(emuElement)
        Else

            '// Set the Emulator element using the node found
            emuElement = emuNode

        End If

        '// Create the game element
        Dim gameElement As XmlElement = Nothing

        '// Create the path for the game element
        Dim gameNode As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']/game[@name='" & game & "']")

        '// If the game node is null
        If gameNode Is Nothing Then

            '// Create the game element
            gameElement = xmlfile.CreateElement("game")

            '// Set the name attribute
            gameElement.SetAttribute("name", game)

            '// Add the element as a child
            emuElement.AppendChild(gameElement)

        Else

            '// Set the Game element using the node found
            gameElement = gameNode

        End If

        '// Create the node element
        Dim lastPlayed As XmlElement = Nothing

        '// Create the path to the proper node
        Dim lastPlayedNode As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']/game[@name='" & game & "']/LastPlayed")

        '// If the path is null
        If lastPlayedNode Is Nothing Then

            '// Create the element
            lastPlayed = xmlfile.CreateElement("LastPlayed")

        Else

            '// Set the element to the node found
            lastPlayed = lastPlayedNode

        End If

        '// Set the value for the last played date
        lastPlayed.InnerText = value

        '// Add the element to the parent element as a child
        gameElement.AppendChild(lastPlayed)

    End Sub

    '// Used to read the last played date
    Public Function Read_Last_Played(ByVal emulator As String, ByVal game As String) As String

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' Returns Nothing when the game has no LastPlayed entry yet.
            log.Log_Data(emulator, "EMU IN:", "Read_Last_Played", "XML")
            log.Log_Data(game, "GAME IN:", "Read_Last_Played", "XML")
        End If

        '// Remove the () from the game name if needed
        game = str.Remove_Bracketed_Text(game)

        '// Remove all characters except for the alphabet for XML syntax
        game = str.Only_AlphaNumeric(game).ToLower

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' Normalised the same way as in Write_Last_Played, so both methods meet the same game
            ' element.
            log.Log_Data(game, "USING:", "Read_Last_Played", "XML")
        End If

        '// Create the node reader
        Dim lastPlayed As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']/game[@name='" & game & "']/LastPlayed")

        '// If the node isnt null
        If Not lastPlayed Is Nothing Then

            '// Log for Debug
            If Logger.Setup.Debug_Mode Then
                log.Log_Data(lastPlayed.InnerText, "RESULT", "Read_Last_Played", "XML")
            End If

            '// Return the string
            Return lastPlayed.InnerText

        End If

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            log.Log_Data("Nothing here!", "RESULT", "Read_Last_Played", "XML")
        End If

        '// Return null if nothing is found
        Return Nothing


    End Function

    '// Used to write the times played for the game
    Public Sub Write_Times_Played(ByVal emulator As String, ByVal game As String, ByVal value As String)

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' The count is kept as text. Incrementing is the caller's job: read, convert, add one
            ' and write back.
            log.Log_Data(emulator, "EMU IN:", "Write_Times_Played", "XML")
            log.Log_Data(game, "GAME IN:", "Write_Times_Played", "XML")
            log.Log_Data(value, "VALUE IN:", "Write_Times_Played", "XML")
        End If

        '// Remove the () from the game name if needed
        game = str.Remove_Bracketed_Text(game)

        '// Remove all characters except for the alphabet for XML syntax
        game = str.Only_AlphaNumeric(game).ToLower

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' The same key derivation as in Read_Times_Played. If the two drift apart, the count
            ' restarts from an empty entry.
            log.Log_Data(game, "USING:", "Write_Times_Played", "XML")
        End If

        '// Create the main Emulator element
        Dim emuElement As XmlElement = Nothing

        '// Create the path for the emulator element
        Dim emuNode As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" + emulator + "']")

        '// If the Emu Node is null
        If emuNode Is Nothing Then

            '// Create the emulator element
            emuElement = xmlfile.CreateElement("emulator")

            '// Set the number attribute
            emuElement.SetAttribute("number", emulator)

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(emuElement)
        Else

            '// Set the Emulator element using the node found
            emuElement = emuNode

        End If

        '// Create the game element
        Dim gameElement As XmlElement = Nothing

        '// Create the path for the game element
        Dim gameNode As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']/game[@name='" & game & "']")

        '// If the game node is null
        If gameNode Is Nothing Then

            '// Create the game element
            gameElement = xmlfile.CreateElement("game")

            '// Set the name attribute
            gameElement.SetAttribute("name", game)

            '// Add the element as a child
            emuElement.AppendChild(gameElement)

        Else

            '// Set the Game element using the node found
            gameElement = gameNode

        End If

        '// Create the node element
        Dim timesPlayed As XmlElement = Nothing

        '// Create the path to the proper node
        Dim timesPlayedNode As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']/game[@name='" & game & "']/TimesPlayed")

        '// If the path is null
        If timesPlayedNode Is Nothing Then

            '// Create the element
            timesPlayed = xmlfile.CreateElement("TimesPlayed")

        Else

            '// Set the element to the node found
            timesPlayed = timesPlayedNode

        End If

        '// Set the value for the times played
        timesPlayed.InnerText = value

        '// Add the element to the parent element as a child
        gameElement.AppendChild(timesPlayed)

    End Sub

    '// Used to read the times played for the game
    Public Function Read_Times_Played(ByVal emulator As String, ByVal game As String) As String

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' Returns Nothing for a game that was never written, so a caller converting the result
            ' to a number has to handle that case.
            log.Log_Data(emulator, "EMU IN:", "Read_Times_Played", "XML")
            log.Log_Data(game, "GAME IN:", "Read_Times_Played", "XML")
        End If

        '// Remove the () from the game name if needed
        game = str.Remove_Bracketed_Text(game)

        '// Remove all characters except for the alphabet for XML syntax
        game = str.Only_AlphaNumeric(game).ToLower

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            log.Log_Data(game, "USING:", "Read_Times_Played", "XML")
        End If

        '// Create the node reader
        Dim timesPlayed As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']/game[@name='" & game & "']/TimesPlayed")

        '// If the node isnt null
        If Not timesPlayed Is Nothing Then

            '// Log for Debug
            If Logger.Setup.Debug_Mode Then
                log.Log_Data(timesPlayed.InnerText, "RESULT", "Read_Last_Played", "XML")
            End If

            '// Return the string
            Return timesPlayed.InnerText

        End If

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            log.Log_Data("Nothing here!", "RESULT", "Read_Last_Played", "XML")
        End If

        '// Return null if nothing is found
        Return Nothing


    End Function

#End Region

#Region "Custom Label Writers, Readers and Removers"

    '// Used to write the custom labels
    Public Sub Write_Custom_Label(ByVal node_name As String, ByVal value As String)

        '// Create the main labels element
        Dim labelElement As XmlElement = Nothing

        '// Create the path for the labels element
        Dim labelNode As XmlNode = xmlfile.SelectSingleNode("game_info/labels")

        '// If the labels Node is null
        If labelNode Is Nothing Then

            '// Create the labels element
            labelElement = xmlfile.CreateElement("labels")

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(labelElement)
        Else

            '// Set the labels element using the node found
            labelElement = labelNode

        End If

        '// Create the custom element
        Dim customLabel As XmlElement = Nothing

        '// Create the path for the custom element
        Dim customLabelNode As XmlNode = xmlfile.SelectSingleNode("game_info/labels/" & node_name & "")

        '// If the custom node is null
        If customLabelNode Is Nothing Then

            '// Create the custom element
            customLabel = xmlfile.CreateElement(node_name)

            '// Add the element as a child
            labelElement.AppendChild(customLabel)

        Else

            '// Set the custom element using the node found
            customLabel = customLabelNode

        End If

        '// Set the value of the node
        customLabel.InnerText = value

    End Sub

    '// Used to read the custom labels
    Public Function Read_Custom_Label(ByVal node_name As String) As String

        '// Create the node reader
        Dim customLabel As XmlNode = xmlfile.SelectSingleNode("game_info/labels/" & node_name & "")

        '// If the node isnt null
        If Not customLabel Is Nothing Then

            '// Return the string
            Return customLabel.InnerText

        End If

        '// Return null if nothing is found
        Return Nothing

    End Function

#End Region

    '// For Emu Screen per emu
    Public Function Read_Emu_Screen(ByVal emulator As String) As Integer
        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' Reads the per-emulator monitor written by Write_Emu_Screen, and otherwise falls back
            ' to the default game screen.
            log.Log_Data(emulator, "EMU IN", "Read_Emu_Screen", "XML")
        End If
        '// Create the node reader
        Dim emuScreen As XmlNode
        ' -1 stands for "no usable value": a failed CInt leaves it so.
        Dim currentScreen As Integer = -1
        emuScreen = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']/screen")
        '// If the node isnt null
        If Not emuScreen Is Nothing Then
            '// Log for Debug
            Dim tmpString As String = emuScreen.InnerText
            If Logger.Setup.Debug_Mode Then
                log.Log_Data(tmpString, "NODE RESULT", "Read_Emu_Screen", "XML")
            End If
            '// Return the integer
            Try
                ' The stored number is already zero-based (Config reduces it by one, as it does
                ' the default screens). CInt rounds numeric text half to even, so "2.5" becomes 2.
                ' Non-numeric text throws and is caught below.
                currentScreen = CInt(tmpString)
            Catch ex As Exception
                ' Logged even outside debug mode. currentScreen stays -1, so the default screen is
                ' used.
                log.Log_Error("Problem loading the Emu Screen! Returning default screen...", "EMU SCREEN RESULT", "Read_Emu_Screen", "XML")
            End Try
            ' Any other result is returned as it is, including negative numbers from a stored
            ' value below -1.
            If Not currentScreen = -1 Then
                If Logger.Setup.Debug_Mode Then
                    log.Log_Data("Sending out screen #" & currentScreen.ToString, "EMU SCREEN RESULT", "Read_Emu_Screen", "XML")
                End If
                Return currentScreen
            End If
        Else
            If Logger.Setup.Debug_Mode Then
                log.Log_Data("No node found!", "EMU SCREEN", "Read_Emu_Screen", "XML")
            End If
        End If
        ' Reached when the screen element is missing or its value is unusable. The default game
        ' screen is returned as stored.
        Return Read_Default_Game_Screen()
    End Function

    '// Used to write game screens settings for game to monitor on
    Public Sub Write_Emu_Screen(ByVal emulator As String, ByVal value As String)
        '// Create the main Emulator element
        Dim emuElement As XmlElement = Nothing
        '// Create the path for the emulator element
        Dim emuNode As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']")
        '// If the Emu Node is null
        If emuNode Is Nothing Then
            '// Create the emulator element
            emuElement = xmlfile.CreateElement("emulator")
            '// Set the number attribute
            emuElement.SetAttribute("number", emulator)
            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(emuElement)
        Else
            '// Set the Emulator element using the node found
            emuElement = emuNode
        End If
        '// Create the node element
        Dim screen As XmlElement = Nothing
        '// Create the path to the proper node
        Dim screenNode As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']/screen")
        '// If the path is null
        If screenNode Is Nothing Then
            '// Create the element
            screen = xmlfile.CreateElement("screen")
            ' Appended only when newly created, and an existing element is updated in place, so
            ' each emulator keeps one screen element. The value is stored raw, and Read_Emu_Screen
            ' returns it as it is.
            emuElement.AppendChild(screen)
        Else
            '// Set the element to the node found
            screen = screenNode
        End If
        '// Set the value for the screen
        screen.InnerText = value
    End Sub

#Region "Debug Writers and Readers for Settings"

    '// Used to read the debug setting
    Public Function Read_Debug_Setting() As Boolean

        '// Create the node reader
        Dim debugSetting As XmlNode = xmlfile.SelectSingleNode("game_info/settings/debug")

        '// If the node isnt null
        If Not debugSetting Is Nothing Then

            '// Log for Debug
            If Logger.Setup.Debug_Mode Then
                ' A missing debug element means False. Text that CBool cannot parse throws.
                log.Log_Data(debugSetting.InnerText, "RESULT", "Read_Debug_Setting", "XML")
            End If

            '// Return a Boolean value
            Return CBool(debugSetting.InnerText)

        End If

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            log.Log_Data("Nothing here!", "RESULT", "Read_Debug_Setting", "XML")
        End If

        '// Return False if nothing is found
        Return False
    End Function

    '// Used to write the debug setting
    Public Sub Write_Debug_Setting(ByVal Setting As Boolean)

        '// Create the main setting element
        Dim settingElement As XmlElement = Nothing

        '// Create the path for the setting element
        Dim settingNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings")

        '// If the Setting Node is null
        If settingNode Is Nothing Then

            '// Create the setting element
            settingElement = xmlfile.CreateElement("settings")

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(settingElement)
        Else

            '// Set the Setting element using the node found
            settingElement = settingNode

        End If

        '// Create the setting element
        Dim debugSetting As XmlElement = Nothing

        '// Create the path to the proper node
        Dim debugNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings/debug")

        '// If the path is null
        If debugNode Is Nothing Then

            '// Create the element
            debugSetting = xmlfile.CreateElement("debug")

            '// Attach the child
            settingElement.AppendChild(debugSetting)

        Else

            '// Set the element to the node found
            debugSetting = debugNode

        End If

        '// Add the setting
        debugSetting.InnerText = Setting.ToString
    End Sub

#End Region

#Region "Attract Queue Setting Readers and Writers for Settings"
    ''' <summary>
    ''' Reads the Attract Queue value from the config
    ''' </summary>
    ''' <returns>Boolean value of the setting</returns>
    Public Function Read_Attract_Short_View_Setting() As Boolean

        '// Create the node reader
        Dim attract_Setting As XmlNode = xmlfile.SelectSingleNode("game_info/settings/attract_short")

        '// If the node isnt null
        If Not attract_Setting Is Nothing Then

            '// Log for Debug
            If Logger.Setup.Debug_Mode Then
                ' Create never writes attract_short, so a new file reads False until
                ' Write_Attract_Short_View_Setting runs.
                log.Log_Data(attract_Setting.InnerText, "RESULT", "Read_Attract_Short_View_Setting", "XML")
            End If

            '// Return a Boolean value
            Return CBool(attract_Setting.InnerText)

        End If

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            log.Log_Data("Nothing here!", "RESULT", "Read_Attract_Short_View_Setting", "XML")
        End If

        '// Return False if nothing is found
        Return False
    End Function

    ''' <summary>
    ''' Writes the Attract Queue value to the config
    ''' </summary>
    ''' <param name="Setting">Setting as a boolean value, True or False</param>
    Public Sub Write_Attract_Short_View_Setting(ByVal Setting As Boolean)

        '// Create the main setting element
        Dim settingElement As XmlElement = Nothing

        '// Create the path for the setting element
        Dim settingNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings")

        '// If the Setting Node is null
        If settingNode Is Nothing Then

            '// Create the setting element
            settingElement = xmlfile.CreateElement("settings")

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(settingElement)
        Else

            '// Set the Setting element using the node found
            settingElement = settingNode

        End If

        '// Create the setting element
        Dim attract_Setting As XmlElement = Nothing

        '// Create the path to the proper node
        Dim attract_Node As XmlNode = xmlfile.SelectSingleNode("game_info/settings/attract_short")

        '// If the path is null
        If attract_Node Is Nothing Then

            '// Create the element
            attract_Setting = xmlfile.CreateElement("attract_short")

            '// Attach the child
            settingElement.AppendChild(attract_Setting)

        Else

            '// Set the element to the node found
            attract_Setting = attract_Node

        End If

        '// Add the setting
        attract_Setting.InnerText = Setting.ToString
    End Sub

#End Region

#Region "Attract Pulse Writers and Readers for Settings"
    ''' <summary>
    ''' Reads the Attract Pulse value from the config
    ''' </summary>
    ''' <returns>Boolean value of the setting</returns>
    Public Function Read_Attract_Pulse_Setting() As Boolean

        '// Create the node reader
        Dim attract_Setting As XmlNode = xmlfile.SelectSingleNode("game_info/settings/attract_pulse")

        '// If the node isnt null
        If Not attract_Setting Is Nothing Then

            '// Log for Debug
            If Logger.Setup.Debug_Mode Then
                ' Unlike most flags in this class, a missing attract_pulse element reads as True.
                ' Pulse stays on until False is written explicitly.
                log.Log_Data(attract_Setting.InnerText, "RESULT", "Read_Attract_Pulse_Setting", "XML")
            End If

            '// Return a Boolean value
            Return CBool(attract_Setting.InnerText)

        End If

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            log.Log_Data("Nothing here!", "RESULT", "Read_Attract_Pulse_Setting", "XML")
        End If

        '// Return True if nothing is found
        Return True
    End Function

    ''' <summary>
    ''' Writes the Attract Pulse value to the config
    ''' </summary>
    ''' <param name="Setting">Setting as a boolean value, True or False</param>
    Public Sub Write_Attract_Pulse_Setting(ByVal Setting As Boolean)

        '// Create the main setting element
        Dim settingElement As XmlElement = Nothing

        '// Create the path for the setting element
        Dim settingNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings")

        '// If the Setting Node is null
        If settingNode Is Nothing Then

            '// Create the setting element
            settingElement = xmlfile.CreateElement("settings")

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(settingElement)
        Else

            '// Set the Setting element using the node found
            settingElement = settingNode

        End If

        '// Create the setting element
        Dim attract_Setting As XmlElement = Nothing

        '// Create the path to the proper node
        Dim attract_Node As XmlNode = xmlfile.SelectSingleNode("game_info/settings/attract_pulse")

        '// If the path is null
        If attract_Node Is Nothing Then

            '// Create the element
            attract_Setting = xmlfile.CreateElement("attract_pulse")

            '// Attach the child
            settingElement.AppendChild(attract_Setting)

        Else

            '// Set the element to the node found
            attract_Setting = attract_Node

        End If

        '// Add the setting
        attract_Setting.InnerText = Setting.ToString
    End Sub

#End Region

#Region "Theme Readers and Writers for Settings"

    '// Used to read the Plugin Theme Setting
    Public Function Read_Theme_Setting() As String

        '// Create the node reader
        Dim themeSetting As XmlNode = xmlfile.SelectSingleNode("game_info/settings/theme")

        '// If the node isnt null
        If Not themeSetting Is Nothing Then

            '// Log for Debug
            If Logger.Setup.Debug_Mode Then
                ' The theme text is returned raw. Check_For_Theme is what interprets "Default" and
                ' file paths.
                log.Log_Data(themeSetting.InnerText, "RESULT", "Read_Theme_Setting", "XML")
            End If

            '// Return the string
            Return themeSetting.InnerText

        End If

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' New files contain "Default", so Nothing appears only when the theme element has been
            ' removed.
            log.Log_Data("Nothing here!", "RESULT", "Read_Theme_Setting", "XML")
        End If

        '// Return null if nothing is found
        Return Nothing

    End Function

    '// Used to write the Plugin theme setting
    Public Sub Write_Theme_Setting(ByVal Setting As String)

        '// Create the main setting element
        Dim settingElement As XmlElement = Nothing

        '// Create the path for the setting element
        Dim settingNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings")

        '// If the Setting Node is null
        If settingNode Is Nothing Then

            '// Create the setting element
            settingElement = xmlfile.CreateElement("settings")

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(settingElement)
        Else

            '// Set the Setting element using the node found
            settingElement = settingNode

        End If

        '// Create the setting element
        Dim themeSetting As XmlElement = Nothing

        '// Create the path to the proper node
        Dim themeNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings/theme")

        '// If the path is null
        If themeNode Is Nothing Then

            '// Create the element
            themeSetting = xmlfile.CreateElement("theme")

            '// Attach the child
            settingElement.AppendChild(themeSetting)

        Else

            '// Set the element to the node found
            themeSetting = themeNode

        End If

        '// Add the setting
        themeSetting.InnerText = Setting
    End Sub

#End Region

#Region "No Info Writers and Readers for Settings"

    '// Used to read the No Game Information Setting
    Public Function Read_NoInfo_Setting() As Boolean

        '// Create the node reader
        Dim noInfoSetting As XmlNode = xmlfile.SelectSingleNode("game_info/settings/gameinfo_off")

        '// If the node isnt null
        If Not noInfoSetting Is Nothing Then

            '// Log for Debug
            If Logger.Setup.Debug_Mode Then
                ' True means game information is turned off. Write_NoInfo_Setting assigns the
                ' Boolean to InnerText directly, and the implicit conversion stores "True" or
                ' "False", the same as ToString.
                log.Log_Data(noInfoSetting.InnerText, "RESULT", "Read_NoInfo_Setting", "XML")
            End If

            '// Return a Boolean value
            Return CBool(noInfoSetting.InnerText)

        End If

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            log.Log_Data("Nothing here!", "RESULT", "Read_NoInfo_Setting", "XML")
        End If

        '// Return False if nothing is found
        Return False

    End Function

    '// Used to write the No Game Information Setting
    Public Sub Write_NoInfo_Setting(ByVal Setting As Boolean)

        '// Create the main setting element
        Dim settingElement As XmlElement = Nothing

        '// Create the path for the setting element
        Dim settingNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings")

        '// If the Setting Node is null
        If settingNode Is Nothing Then

            '// Create the setting element
            settingElement = xmlfile.CreateElement("settings")

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(settingElement)
        Else

            '// Set the Setting element using the node found
            settingElement = settingNode

        End If

        '// Create the setting element
        Dim noInfoSetting As XmlElement = Nothing

        '// Create the path to the proper node
        Dim noInfoNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings/gameinfo_off")

        '// If the path is null
        If noInfoNode Is Nothing Then

            '// Create the element
            noInfoSetting = xmlfile.CreateElement("gameinfo_off")

            '// Attach the child
            settingElement.AppendChild(noInfoSetting)

        Else

            '// Set the element to the node found
            noInfoSetting = noInfoNode

        End If

        '// Add the setting
        noInfoSetting.InnerText = Setting

    End Sub

#End Region

#Region "Plugin Version Readers and Writers"

    '// Used to read the Plugin's internal version
    Public Function Read_Plugin_Version() As String

        '// Create the node reader
        Dim internalVersion As XmlNode = xmlfile.SelectSingleNode("game_info/settings/plugin_version")

        '// If the node isnt null
        If Not internalVersion Is Nothing Then

            '// Log for Debug
            If Logger.Setup.Debug_Mode Then
                ' Create never writes plugin_version, so this stays Nothing until
                ' Write_Plugin_Version has run on this file.
                log.Log_Data(internalVersion.InnerText, "RESULT", "Read_Plugin_Version", "XML")
            End If

            '// Return the string
            Return internalVersion.InnerText

        End If

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            log.Log_Data("Nothing here!", "RESULT", "Read_Plugin_Version", "XML")
        End If

        '// Return null if nothing is found
        Return Nothing


    End Function

    '// Used to write the Plugin's internal version
    Public Sub Write_Plugin_Version(ByVal Setting As String)

        '// Create the main setting element
        Dim settingElement As XmlElement = Nothing

        '// Create the path for the setting element
        Dim settingNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings")

        '// If the Setting Node is null
        If settingNode Is Nothing Then

            '// Create the setting element
            settingElement = xmlfile.CreateElement("settings")

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(settingElement)
        Else

            '// Set the Setting element using the node found
            settingElement = settingNode

        End If

        '// Create the setting element
        Dim versionSetting As XmlElement = Nothing

        '// Create the path to the proper node
        Dim versionNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings/plugin_version")

        '// If the path is null
        If versionNode Is Nothing Then

            '// Create the element
            versionSetting = xmlfile.CreateElement("plugin_version")

            '// Attach the child
            settingElement.AppendChild(versionSetting)

        Else

            '// Set the element to the node found
            versionSetting = versionNode

        End If

        '// Add the setting
        versionSetting.InnerText = Setting

    End Sub

#End Region

#Region "No Dialog Writers and Readers for Settings"

    '// Used to read the No Dialog setting
    Public Function Read_Dialog_Setting() As Boolean

        '// Create the node reader
        Dim noDialogSetting As XmlNode = xmlfile.SelectSingleNode("game_info/settings/no_dialog")

        '// If the node isnt null
        If Not noDialogSetting Is Nothing Then

            '// Log for Debug
            If Logger.Setup.Debug_Mode Then
                ' True means dialogs are turned off. Write_Dialog_Setting stores the Boolean
                ' through the same implicit string conversion.
                log.Log_Data(noDialogSetting.InnerText, "RESULT", "Read_Dialog_Setting", "XML")
            End If

            '// Return a Boolean value
            Return CBool(noDialogSetting.InnerText)

        End If

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            log.Log_Data("Nothing here!", "RESULT", "Read_Dialog_Setting", "XML")
        End If

        '// Return False if nothing is found
        Return False

    End Function

    '// Used to write the No Dialog setting
    Public Sub Write_Dialog_Setting(ByVal Setting As Boolean)

        '// Create the main setting element
        Dim settingElement As XmlElement = Nothing

        '// Create the path for the setting element
        Dim settingNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings")

        '// If the Setting Node is null
        If settingNode Is Nothing Then

            '// Create the setting element
            settingElement = xmlfile.CreateElement("settings")

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(settingElement)
        Else

            '// Set the Setting element using the node found
            settingElement = settingNode

        End If

        '// Create the setting element
        Dim noDialogSetting As XmlElement = Nothing

        '// Create the path to the proper node
        Dim noDialogNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings/no_dialog")

        '// If the path is null
        If noDialogNode Is Nothing Then

            '// Create the element
            noDialogSetting = xmlfile.CreateElement("no_dialog")

            '// Attach the child
            settingElement.AppendChild(noDialogSetting)

        Else

            '// Set the element to the node found
            noDialogSetting = noDialogNode

        End If

        '// Add the setting
        noDialogSetting.InnerText = Setting

    End Sub

#End Region

#Region "Update Readers and Writers for Settings"

    '// Used to read the Update Check setting
    Public Function Read_Update_Setting() As Boolean

        '// Create the node reader
        Dim updateSetting As XmlNode = xmlfile.SelectSingleNode("game_info/settings/update_check")

        '// If the node isnt null
        If Not updateSetting Is Nothing Then

            '// Log for Debug
            If Logger.Setup.Debug_Mode Then
                ' Create writes True, but a missing element reads as False here.
                log.Log_Data(updateSetting.InnerText, "RESULT", "Read_Update_Setting", "XML")
            End If

            '// Return a Boolean value
            Return CBool(updateSetting.InnerText)

        End If

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            log.Log_Data("Nothing here!", "RESULT", "Read_Update_Setting", "XML")
        End If

        '// Return False if nothing is found
        Return False


    End Function

    '// Used to write the Update Check setting
    Public Sub Write_Update_Setting(ByVal Setting As Boolean)

        '// Create the main setting element
        Dim settingElement As XmlElement = Nothing

        '// Create the path for the setting element
        Dim settingNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings")

        '// If the Setting Node is null
        If settingNode Is Nothing Then

            '// Create the setting element
            settingElement = xmlfile.CreateElement("settings")

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(settingElement)
        Else

            '// Set the Setting element using the node found
            settingElement = settingNode

        End If

        '// Create the setting element
        Dim updateSetting As XmlElement = Nothing

        '// Create the path to the proper node
        Dim updateNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings/update_check")

        '// If the path is null
        If updateNode Is Nothing Then

            '// Create the element
            updateSetting = xmlfile.CreateElement("update_check")

            '// Attach the child
            settingElement.AppendChild(updateSetting)

        Else

            '// Set the element to the node found
            updateSetting = updateNode

        End If

        '// Add the boolean value
        updateSetting.InnerText = Setting
    End Sub

#End Region

#Region "Control Panel Writers and Readers for Settings"

    '// Used to read the No Control Panel Setting
    Public Function Read_CPanel_Setting() As Boolean

        '// Create the node reader
        Dim cp_Setting As XmlNode = xmlfile.SelectSingleNode("game_info/settings/enable_cp")

        '// If the node isnt null
        If Not cp_Setting Is Nothing Then

            '// Log for Debug
            If Logger.Setup.Debug_Mode Then
                ' A missing element reads as True, while a newly created file stores False.
                log.Log_Data(cp_Setting.InnerText, "RESULT", "Read_CPanel_Setting", "XML")
            End If

            '// Return a Boolean value
            Return CBool(cp_Setting.InnerText)

        End If

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            log.Log_Data("Nothing here!", "RESULT", "Read_CPanel_Setting", "XML")
        End If

        '// Return True if nothing is found
        Return True

    End Function

    '// Used to write the Control Panel setting
    Public Sub Write_CPanel_Setting(ByVal Setting As Boolean)

        '// Create the main setting element
        Dim settingElement As XmlElement = Nothing

        '// Create the path for the setting element
        Dim settingNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings")

        '// If the Setting Node is null
        If settingNode Is Nothing Then

            '// Create the setting element
            settingElement = xmlfile.CreateElement("settings")

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(settingElement)
        Else

            '// Set the Setting element using the node found
            settingElement = settingNode

        End If

        '// Create the setting element
        Dim cp_Setting As XmlElement = Nothing

        '// Create the path to the proper node
        Dim cp_Node As XmlNode = xmlfile.SelectSingleNode("game_info/settings/enable_cp")

        '// If the path is null
        If cp_Node Is Nothing Then

            '// Create the element
            cp_Setting = xmlfile.CreateElement("enable_cp")

            '// Attach the child
            settingElement.AppendChild(cp_Setting)

        Else

            '// Set the element to the node found
            cp_Setting = cp_Node

        End If

        '// Add the setting
        cp_Setting.InnerText = Setting

    End Sub

#End Region

#Region "Jukebox Writers and Readers for Settings"

    '// Used to read the Jukebox setting
    Public Function Read_Jukebox_Setting() As Boolean

        '// Create the node reader
        Dim jukebox_Setting As XmlNode = xmlfile.SelectSingleNode("game_info/settings/jukebox_off")

        '// If the node isnt null
        If Not jukebox_Setting Is Nothing Then

            '// Log for Debug
            If Logger.Setup.Debug_Mode Then
                ' True means the jukebox is turned off.
                log.Log_Data(jukebox_Setting.InnerText, "RESULT", "Read_Jukebox_Setting", "XML")
            End If

            '// Return a Boolean value
            Return CBool(jukebox_Setting.InnerText)

        End If

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            log.Log_Data("Nothing here!", "RESULT", "Read_Jukebox_Setting", "XML")
        End If

        '// Return False if nothing is found
        Return False

    End Function

    '// Used to write the Jukebox setting
    Public Sub Write_Jukebox_Setting(ByVal Setting As Boolean)

        '// Create the main setting element
        Dim settingElement As XmlElement = Nothing

        '// Create the path for the setting element
        Dim settingNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings")

        '// If the setting Node is null
        If settingNode Is Nothing Then

            '// Create the setting element
            settingElement = xmlfile.CreateElement("settings")

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(settingElement)
        Else

            '// Set the setting element using the node found
            settingElement = settingNode

        End If

        '// Create the setting element
        Dim jukebox_Setting As XmlElement = Nothing

        '// Create the path to the proper node
        Dim jukebox_Node As XmlNode = xmlfile.SelectSingleNode("game_info/settings/jukebox_off")

        '// If the path is null
        If jukebox_Node Is Nothing Then

            '// Create the element
            jukebox_Setting = xmlfile.CreateElement("jukebox_off")

            '// Attach the child
            settingElement.AppendChild(jukebox_Setting)

        Else

            '// Set the element to the node found
            jukebox_Setting = jukebox_Node

        End If

        '// Add the setting
        jukebox_Setting.InnerText = Setting

    End Sub

#End Region

#Region "Last.FM Writers and Readers for Settings"

    '// Used to check the Last.FM setting
    Public Function Check_LastFM_Setting() As Boolean
        '// Create the path to the proper node
        Dim lfm_Node As XmlNode = xmlfile.SelectSingleNode("game_info/settings/lfm")
        '// If the node isnt null
        If Not lfm_Node Is Nothing Then
            '// Return True, as the setting exists
            Return True
        End If
        '// Return False if nothing is found
        Return False
    End Function

    '// Used to read the Last.FM setting
    Public Function Read_LastFM_Setting() As Boolean
        '// Create the node reader
        Dim lfm_Setting As XmlNode = xmlfile.SelectSingleNode("game_info/settings/lfm")
        '// If the node isnt null
        If Not lfm_Setting Is Nothing Then
            '// Log for Debug
            If Logger.Setup.Debug_Mode Then
                ' A missing element reads as False, the same as an explicit False.
                ' Check_LastFM_Setting tells the two apart by presence alone, whatever the value.
                log.Log_Data(lfm_Setting.InnerText, "RESULT", "Read_LastFM_Setting", "XML")
            End If
            '// Return a Boolean value
            Return CBool(lfm_Setting.InnerText)
        End If
        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            log.Log_Data("Nothing here!", "RESULT", "Read_LastFM_Setting", "XML")
        End If
        '// Return False if nothing is found
        Return False
    End Function

    '// Used to write the Last.FM setting
    Public Sub Write_LastFM_Setting(ByVal Setting As Boolean)

        '// Create the main setting element
        Dim settingElement As XmlElement = Nothing

        '// Create the path for the setting element
        Dim settingNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings")

        '// If the setting Node is null
        If settingNode Is Nothing Then

            '// Create the setting element
            settingElement = xmlfile.CreateElement("settings")

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(settingElement)
        Else

            '// Set the setting element using the node found
            settingElement = settingNode

        End If

        '// Create the setting element
        Dim lfm_Setting As XmlElement = Nothing

        '// Create the path to the proper node
        Dim lfm_Node As XmlNode = xmlfile.SelectSingleNode("game_info/settings/lfm")

        '// If the path is null
        If lfm_Node Is Nothing Then

            '// Create the element
            lfm_Setting = xmlfile.CreateElement("lfm")

            '// Attach the child
            settingElement.AppendChild(lfm_Setting)

        Else

            '// Set the element to the node found
            lfm_Setting = lfm_Node

        End If

        '// Add the setting
        lfm_Setting.InnerText = Setting

    End Sub

#End Region

#Region "Attract Writers and Readers for Settings"

    '// Used to read the Attract setting
    Public Function Read_Attract_Setting() As Boolean

        '// Create the node reader
        Dim attract_Setting As XmlNode = xmlfile.SelectSingleNode("game_info/settings/attract_off")

        '// If the node isnt null
        If Not attract_Setting Is Nothing Then

            '// Log for Debug
            If Logger.Setup.Debug_Mode Then
                ' True means attract mode is turned off.
                log.Log_Data(attract_Setting.InnerText, "RESULT", "Read_Attract_Setting", "XML")
            End If

            '// Return a Boolean value
            Return CBool(attract_Setting.InnerText)

        End If

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            log.Log_Data("Nothing here!", "RESULT", "Read_Attract_Setting", "XML")
        End If

        '// Return False if nothing is found
        Return False

    End Function

    '// Used to write the Attract setting
    Public Sub Write_Attract_Setting(ByVal Setting As Boolean)

        '// Create the main setting element
        Dim settingElement As XmlElement = Nothing

        '// Create the path for the setting element
        Dim settingNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings")

        '// If the setting Node is null
        If settingNode Is Nothing Then

            '// Create the setting element
            settingElement = xmlfile.CreateElement("settings")

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(settingElement)
        Else

            '// Set the setting element using the node found
            settingElement = settingNode

        End If

        '// Create the setting element
        Dim attract_Setting As XmlElement = Nothing

        '// Create the path to the proper node
        Dim attract_Node As XmlNode = xmlfile.SelectSingleNode("game_info/settings/attract_off")

        '// If the path is null
        If attract_Node Is Nothing Then

            '// Create the element
            attract_Setting = xmlfile.CreateElement("attract_off")

            '// Attach the child
            settingElement.AppendChild(attract_Setting)

        Else

            '// Set the element to the node found
            attract_Setting = attract_Node

        End If

        '// Add the setting
        attract_Setting.InnerText = Setting

    End Sub

#End Region

#Region "Default Screens Writers and Readers for Settings"

    '// For the Game Monitor
    '// Used to read the Default Game Monitor Screen
    Public Function Read_Default_Game_Screen() As Integer

        '// Create the node reader
        Dim gscreen As XmlNode = xmlfile.SelectSingleNode("game_info/settings/def_gamescr")

        '// If the node isnt null
        If Not gscreen Is Nothing Then
            ' As in Read_Emu_Screen, the stored value is returned as it is, with nothing
            ' subtracted.
            Dim screen As Integer
            Try
                ' CInt accepts numeric text and rounds half to even. Any other text throws and is
                ' caught.
                screen = CInt(gscreen.InnerText)
            Catch ex As Exception
                ' Same 1 as for a missing element. This path also logs an error, so a broken entry
                ' shows up in the log while a missing one does not.
                screen = 1
                log.Log_Error("Could not set the default game screen! Please check your configuration!")
            End Try
            '// Return the screen
            Return screen
        End If
        '// Return the first screen if nothing is found
        Return 1
    End Function

    '// Used to write the Default Game Monitor Screen
    Public Sub Write_Default_Game_Screen(ByVal Setting As String)

        '// Create the main setting element
        Dim settingElement As XmlElement = Nothing

        '// Create the path for the setting element
        Dim settingNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings")

        '// If the Setting Node is null
        If settingNode Is Nothing Then

            '// Create the setting element
            settingElement = xmlfile.CreateElement("settings")

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(settingElement)
        Else

            '// Set the Setting element using the node found
            settingElement = settingNode

        End If

        '// Create the Screens element
        Dim defscreenSetting As XmlElement = Nothing

        '// Create the path to the proper node
        Dim defscreenNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings/def_gamescr")

        '// If the path is null
        If defscreenNode Is Nothing Then

            '// Create the element
            defscreenSetting = xmlfile.CreateElement("def_gamescr")

            '// Attach the child
            settingElement.AppendChild(defscreenSetting)

        Else

            '// Set the element to the node found
            defscreenSetting = defscreenNode

        End If

        '// Add the setting
        defscreenSetting.InnerText = Setting
    End Sub

    '// For the Jukebox Monitor
    '// Used to read the Default Jukebox Monitor Screen
    Public Function Read_Default_Juke_Screen() As Integer

        '// Create the node reader
        Dim jscreen As XmlNode = xmlfile.SelectSingleNode("game_info/settings/def_jukescr")

        '// If the node isnt null
        If Not jscreen Is Nothing Then
            ' Returned one-based as stored. CInt rounds numeric text and throws on anything else.
            Dim screen As Integer
            Try
                screen = CInt(jscreen.InnerText)
            Catch ex As Exception
                ' Falls back to the first screen, matching the missing-element case, and logs even
                ' outside debug mode.
                screen = 1
                log.Log_Error("Could not set the jukebox screen! Please check your configuration!")
            End Try
            '// Return the screen
            Return screen
        End If
        '// Return the first screen if nothing is found
        Return 1
    End Function

    '// Used to write the Jukebox Monitor Screen
    Public Sub Write_Juke_Screen_Setting(ByVal Setting As String)

        '// Create the main setting element
        Dim settingElement As XmlElement = Nothing

        '// Create the path for the setting element
        Dim settingNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings")

        '// If the Setting Node is null
        If settingNode Is Nothing Then

            '// Create the setting element
            settingElement = xmlfile.CreateElement("settings")

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(settingElement)
        Else

            '// Set the Setting element using the node found
            settingElement = settingNode

        End If

        '// Create the Screens element
        Dim defscreenSetting As XmlElement = Nothing

        '// Create the path to the proper node
        Dim defscreenNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings/def_jukescr")

        '// If the path is null
        If defscreenNode Is Nothing Then

            '// Create the element
            defscreenSetting = xmlfile.CreateElement("def_jukescr")

            '// Attach the child
            settingElement.AppendChild(defscreenSetting)

        Else

            '// Set the element to the node found
            defscreenSetting = defscreenNode

        End If

        '// Add the setting
        defscreenSetting.InnerText = Setting
    End Sub

    '// For the Attract Monitor
    '// Used to read the Default Attract Monitor Screen
    Public Function Read_Default_Attract_Screen() As Integer

        '// Create the node reader
        Dim ascreen As XmlNode = xmlfile.SelectSingleNode("game_info/settings/def_attrscr")

        '// If the node isnt null
        If Not ascreen Is Nothing Then
            ' Returned one-based as stored. CInt rounds numeric text and throws on anything else.
            Dim screen As Integer
            Try
                screen = CInt(ascreen.InnerText)
            Catch ex As Exception
                ' Falls back to the first screen, matching the missing-element case, and logs even
                ' outside debug mode.
                screen = 1
                log.Log_Error("Could not set the attract screen! Please check your configuration!")
            End Try
            '// Return the screen
            Return screen
        End If
        '// Return the first screen if nothing is found
        Return 1
    End Function

    '// Used to write the Attract Monitor Screen
    Public Sub Write_Attract_Screen_Setting(ByVal Setting As String)

        '// Create the main setting element
        Dim settingElement As XmlElement = Nothing

        '// Create the path for the setting element
        Dim settingNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings")

        '// If the Setting Node is null
        If settingNode Is Nothing Then

            '// Create the setting element
            settingElement = xmlfile.CreateElement("settings")

            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(settingElement)
        Else

            '// Set the Setting element using the node found
            settingElement = settingNode

        End If

        '// Create the Screens element
        Dim defscreenSetting As XmlElement = Nothing

        '// Create the path to the proper node
        Dim defscreenNode As XmlNode = xmlfile.SelectSingleNode("game_info/settings/def_attrscr")

        '// If the path is null
        If defscreenNode Is Nothing Then

            '// Create the element
            defscreenSetting = xmlfile.CreateElement("def_attrscr")

            '// Attach the child
            settingElement.AppendChild(defscreenSetting)

        Else

            '// Set the element to the node found
            defscreenSetting = defscreenNode

        End If

        '// Add the setting
        defscreenSetting.InnerText = Setting
    End Sub

#End Region

#Region "Emulator Disable Writer and Reader"

    '// Used to read the boolean value for the Emulator
    Public Function Read_Emu_Disabled(ByVal emulator As String) As Boolean

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            ' A missing disable element reads as False. Write_Emu_Disabled takes a String, so it
            ' must store Boolean or numeric text, or CBool throws here on the next read.
            log.Log_Data(emulator, "EMU IN:", "Read_Disable", "XML")
        End If

        '// Create the node reader
        Dim disabled As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']/disable")

        '// If the node isnt null
        If Not disabled Is Nothing Then

            '// Log for Debug
            If Logger.Setup.Debug_Mode Then
                log.Log_Data(disabled.InnerText, "RESULT", "Read_Disable", "XML")
            End If

            '// Return a Boolean value
            Return CBool(disabled.InnerText)

        End If

        '// Log for Debug
        If Logger.Setup.Debug_Mode Then
            log.Log_Data("Nothing here!", "RESULT", "Read_Disable", "XML")
        End If

        '// Return False if nothing is found
        Return False

    End Function

    '// For disabling an emulator
    Public Sub Write_Emu_Disabled(ByVal emulator As String, ByVal value As String)
        '// Create the main Emulator element
        Dim emuElement As XmlElement = Nothing
        '// Create the path for the emulator element
        Dim emuNode As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']")
        '// If the Emu Node is null
        If emuNode Is Nothing Then
            '// Create the emulator element
            emuElement = xmlfile.CreateElement("emulator")
            '// Set the number attribute
            emuElement.SetAttribute("number", emulator)
            '// Add the element as a child
            xmlfile.DocumentElement.AppendChild(emuElement)
        Else
            '// Set the Emulator element using the node found
            emuElement = emuNode
        End If
        '// Create the node element
        Dim disable As XmlElement = Nothing
        '// Create the path to the proper node
        Dim disableNode As XmlNode = xmlfile.SelectSingleNode("game_info/emulator[@number='" & emulator & "']/disable")
        '// If the path is null
        If disableNode Is Nothing Then
            '// Create the element
            disable = xmlfile.CreateElement("disable")
            '// Add the element as a child
            emuElement.AppendChild(disable)
        Else
            '// Set the element to the node found
            disable = disableNode
        End If
        '// Set the value for the disable
        disable.InnerText = value
    End Sub

#End Region

    '// Used to determine if the custom labels are enabled
    Public Function Check_For_Custom_Labels() As Boolean
        ' Relative to the root, so this is the same node as game_info/labels/enabled. AndAlso
        ' keeps CBool from running when the element is absent. Text that is present but not a
        ' Boolean or a number throws InvalidCastException.
        Dim Node As XmlNode = xmlfile.DocumentElement.SelectSingleNode("labels/enabled")
        Return Not Node Is Nothing AndAlso CBool(Node.InnerText)
    End Function

    ''' <summary>
    ''' Copies known label elements into Custom_Labels. Names are compared after lowercasing, so
    ''' "GamePlaying" and "gameplaying" both match. The enabled element and any unknown names fall
    ''' through the Select Case untouched. Children are read in document order, so a later duplicate
    ''' overrides an earlier one.
    ''' </summary>
    Public Sub Load_Custom_Labels()
        Dim Node As XmlNode = xmlfile.DocumentElement.SelectSingleNode("labels")
        If Not Node Is Nothing Then
            If Node.HasChildNodes Then
                For Each childNode As XmlNode In Node.ChildNodes
                    Select Case childNode.Name.ToLower
                        Case "gameplaying"
                            ' VB string comparison treats Nothing and "" as equal, so an empty
                            ' element leaves the current label unchanged instead of blanking it.
                            If Not childNode.InnerText = Nothing Then Custom_Labels.Game.Playing = childNode.InnerText
                        Case "gamesystem"
                            If Not childNode.InnerText = Nothing Then Custom_Labels.Game.System = childNode.InnerText
                        Case "gamedeveloper"
                            If Not childNode.InnerText = Nothing Then Custom_Labels.Game.Developer = childNode.InnerText
                        Case "gamecategory"
                            If Not childNode.InnerText = Nothing Then Custom_Labels.Game.Category = childNode.InnerText
                        Case "gameplayers"
                            If Not childNode.InnerText = Nothing Then Custom_Labels.Game.Players = childNode.InnerText
                        Case "gamelastrun"
                            If Not childNode.InnerText = Nothing Then Custom_Labels.Game.Last_Run = childNode.InnerText
                        Case "gameoverall"
                            If Not childNode.InnerText = Nothing Then Custom_Labels.Game.Overall = childNode.InnerText
                        Case "gameattractinfo"
                            If Not childNode.InnerText = Nothing Then Custom_Labels.Game.Attract_Info_Header = childNode.InnerText
                        Case "jukeplaying"
                            If Not childNode.InnerText = Nothing Then Custom_Labels.Jukebox.Playing = childNode.InnerText
                        Case "jukeartist"
                            If Not childNode.InnerText = Nothing Then Custom_Labels.Jukebox.Artist = childNode.InnerText
                        Case "jukealbum"
                            If Not childNode.InnerText = Nothing Then Custom_Labels.Jukebox.Album = childNode.InnerText
                        Case "jukesongbio"
                            If Not childNode.InnerText = Nothing Then Custom_Labels.Jukebox.Song_Bio = childNode.InnerText
                        Case "jukealbumbio"
                            If Not childNode.InnerText = Nothing Then Custom_Labels.Jukebox.Album_Bio = childNode.InnerText
                        Case "jukeartistbio"
                            If Not childNode.InnerText = Nothing Then Custom_Labels.Jukebox.Artist_Bio = childNode.InnerText
                        Case "hiscorestandings"
                            If Not childNode.InnerText = Nothing Then Custom_Labels.HiScore.Standings = childNode.InnerText
                        Case "attinfosystem"
                            If Not childNode.InnerText = Nothing Then Custom_Labels.Attract_Info.System = childNode.InnerText
                        Case "attinfodeveloper"
                            If Not childNode.InnerText = Nothing Then Custom_Labels.Attract_Info.Developer = childNode.InnerText
                        Case "attinfocategory"
                            If Not childNode.InnerText = Nothing Then Custom_Labels.Attract_Info.Category = childNode.InnerText
                        Case "attinforeleased"
                            If Not childNode.InnerText = Nothing Then Custom_Labels.Attract_Info.Released = childNode.InnerText
                        Case "attinfolastrun"
                            If Not childNode.InnerText = Nothing Then Custom_Labels.Attract_Info.Last_Played = childNode.InnerText
                        Case "attinfooverall"
                            If Not childNode.InnerText = Nothing Then Custom_Labels.Attract_Info.Time_Played = childNode.InnerText
                    End Select
                Next
            End If
        End If
    End Sub

    '// Used to determine if there is a Theme setting
    Public Function Check_For_Theme() As Boolean
        ' Relative to the root, so this is the same node as game_info/settings/theme.
        Dim Node As XmlNode = xmlfile.DocumentElement.SelectSingleNode("settings/theme")
        If Not Node Is Nothing Then
            ' And evaluates both sides, so File.Exists also runs when the text is "default". A
            ' relative path resolves against the process's current directory, not the folder of
            ' the settings file.
            If Not Node.InnerText.ToLower = "default" And File.Exists(Node.InnerText) Then
                ' Theme_XML is replaced before Load runs. If the theme file is malformed, Load
                ' throws from here and leaves an empty document behind.
                Theme_XML = New XmlDocument
                Theme_XML.Load(Node.InnerText)
                Return True
            End If
        End If
        ' False when the theme element is missing, reads "default" in any case, or names a file
        ' that does not exist. In those cases Theme_XML keeps whatever it held before.
        Return False
    End Function

    ''' <summary>
    ''' Call only after Check_For_Theme has returned True on this same instance, because every
    ''' lookup below goes through Theme_XML.DocumentElement.
    ''' </summary>
    Public Sub Load_Theme_Images()
        Dim Themes As New Themes
        ' Image names resolve under Plugin_Path\Game Info\Themes. Path.Combine returns the second
        ' argument alone when it is rooted, so an absolute path in the theme file bypasses this
        ' folder.
        Dim theme_directory As String = System.IO.Path.Combine(GameEx.Paths.Plugin_Path, "Game Info/Themes")
        ' Only a theme element that is a direct child of the theme file's root is read.
        Dim Node As XmlNode = Theme_XML.DocumentElement.SelectSingleNode("theme")
        If Not Node Is Nothing Then
            If Node.Attributes("name").Specified Then
                Themes.Info.Theme_Name = Node.Attributes("name").Value
                log.Log_Data(Themes.Info.Theme_Name & " was detected! Now loading!", "Theme Info")
            End If
            If Node.Attributes("author").Specified Then
                Themes.Info.Theme_Author = Node.Attributes("author").Value
                log.Log_Data("Created by: " & Themes.Info.Theme_Author, "Theme Info")
            End If
        End If


        ' Image entries must be direct children of an images element under the root. Names are
        ' matched case-insensitively.
        Node = Theme_XML.DocumentElement.SelectSingleNode("images")
        If Not Node Is Nothing Then
            If Node.HasChildNodes Then
                ' Children are processed in document order, so if a tag appears twice the later
                ' one overwrites the earlier.
                For Each childNode As XmlNode In Node.ChildNodes
                    Select Case childNode.Name.ToLower
                        Case "font_color"
                            Try
                                ' The # is stripped and added back, so "FF0000" and "#FF0000" both
                                ' reach FromHtml as "#FF0000". A colour name such as "White"
                                ' becomes "#White", fails to parse and takes the fallback below.
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found font color!", "Theme Load")
                            Catch ex As Exception
                                ' Color is a structure, so Nothing here is Color.Empty. The same
                                ' failure in the font section falls back to White instead.
                                Themes.Font.Font_Color = Nothing
                                log.Log_Error("Unable to process font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "game_noimg"
                            Dim img_path As String = System.IO.Path.Combine(theme_directory, childNode.InnerText)
                            ' A missing image file is skipped silently and nothing is logged, so
                            ' the image property keeps the value it had before.
                            If File.Exists(img_path) Then
                                Themes.Images.Game_No_Image = Themes.Convert_To_Image(img_path)
                                log.Log_Data("Found game no image!", "Theme Load")
                            End If
                        Case "game_bg"
                            Dim img_path As String = System.IO.Path.Combine(theme_directory, childNode.InnerText)
                            If File.Exists(img_path) Then
                                Themes.Images.Game_BG_Image = Themes.Convert_To_Image(img_path)
                                log.Log_Data("Found game bg image!", "Theme Load")
                            End If
                        Case "attract_bg"
                            Dim img_path As String = System.IO.Path.Combine(theme_directory, childNode.InnerText)
                            If File.Exists(img_path) Then
                                Themes.Images.Attract_BG_Image = Themes.Convert_To_Image(img_path)
                                log.Log_Data("Found attract bg image!", "Theme Load")
                            End If
                        Case "attract_logo"
                            Dim img_path As String = System.IO.Path.Combine(theme_directory, childNode.InnerText)
                            If File.Exists(img_path) Then
                                Themes.Images.Attract_Logo_Image = Themes.Convert_To_Image(img_path)
                                log.Log_Data("Found attract logo image!", "Theme Load")
                            End If
                        Case "juke_bg"
                            Dim img_path As String = System.IO.Path.Combine(theme_directory, childNode.InnerText)
                            If File.Exists(img_path) Then
                                Themes.Images.Jukebox_BG_Image = Themes.Convert_To_Image(img_path)
                                log.Log_Data("Found jukebox bg image!", "Theme Load")
                            End If
                        Case "juke_lfm_bg"
                            Dim img_path As String = System.IO.Path.Combine(theme_directory, childNode.InnerText)
                            If File.Exists(img_path) Then
                                Themes.Images.Jukebox_LFM_BG_Image = Themes.Convert_To_Image(img_path)
                                log.Log_Data("Found Last.FM jukebox bg image!", "Theme Load")
                            End If
                        Case "juke_noimg"
                            Dim img_path As String = System.IO.Path.Combine(theme_directory, childNode.InnerText)
                            If File.Exists(img_path) Then
                                Themes.Images.Jukebox_No_Image = Themes.Convert_To_Image(img_path)
                                log.Log_Data("Found jukebox no image!", "Theme Load")
                            End If
                        Case "juke_loading"
                            Dim img_path As String = System.IO.Path.Combine(theme_directory, childNode.InnerText)
                            If File.Exists(img_path) Then
                                Themes.Images.Jukebox_Loading_Image = Themes.Convert_To_Image(img_path)
                                log.Log_Data("Found jukebox loading image!", "Theme Load")
                            End If
                        Case "diag_bg"
                            Dim img_path As String = System.IO.Path.Combine(theme_directory, childNode.InnerText)
                            If File.Exists(img_path) Then
                                Themes.Images.Dialog_Image = Themes.Convert_To_Image(img_path)
                                log.Log_Data("Found dialog image!", "Theme Load")
                            End If
                        Case "diag_logo"
                            Dim img_path As String = System.IO.Path.Combine(theme_directory, childNode.InnerText)
                            If File.Exists(img_path) Then
                                Themes.Images.Dialog_Logo = Themes.Convert_To_Image(img_path)
                                log.Log_Data("Found dialog logo!", "Theme Load")
                            End If
                        Case "cp_bak"
                            Dim img_path As String = System.IO.Path.Combine(theme_directory, childNode.InnerText)
                            If File.Exists(img_path) Then
                                Themes.Images.CP_Background = Themes.Convert_To_Image(img_path)
                                log.Log_Data("Found CP background!", "Theme Load")
                            End If
                        Case "info_bak"
                            Dim img_path As String = System.IO.Path.Combine(theme_directory, childNode.InnerText)
                            If File.Exists(img_path) Then
                                Themes.Images.Attract_Info_Background = Themes.Convert_To_Image(img_path)
                                log.Log_Data("Found Attract Info background!", "Theme Load")
                            End If
                        Case "info_marquee"
                            Dim img_path As String = System.IO.Path.Combine(theme_directory, childNode.InnerText)
                            If File.Exists(img_path) Then
                                Themes.Images.Attract_Info_Marquee = Themes.Convert_To_Image(img_path)
                                log.Log_Data("Found Attract Info marquee!", "Theme Load")
                            End If
                        Case "hiscore_bak"
                            Dim img_path As String = System.IO.Path.Combine(theme_directory, childNode.InnerText)
                            If File.Exists(img_path) Then
                                Themes.Images.HiScore_Info_BG = Themes.Convert_To_Image(img_path)
                                log.Log_Data("Found HiScore background!", "Theme Load")
                            End If
                        Case "hiscore_logo"
                            Dim img_path As String = System.IO.Path.Combine(theme_directory, childNode.InnerText)
                            If File.Exists(img_path) Then
                                Themes.Images.HiScore_Info_Logo = Themes.Convert_To_Image(img_path)
                                log.Log_Data("Found HiScore logo!", "Theme Load")
                            End If
                    End Select
                Next
            End If
        End If

        ' The font section is read after the images section. When both a font/color and an
        ' images/font_color entry exist, the value from this section wins.
        Node = Theme_XML.DocumentElement.SelectSingleNode("font")
        If Not Node Is Nothing Then
            If Node.HasChildNodes Then
                For Each childNode As XmlNode In Node.ChildNodes
                    Select Case childNode.Name.ToLower
                        Case "color"
                            Try
                                ' Same # handling as in the images section, so the tag may be
                                ' written with or without the leading #.
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found font color!", "Theme Load")
                            Catch ex As Exception
                                ' A colour that cannot be parsed falls back to White and is logged
                                ' even outside debug mode.
                                Themes.Font.Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "attract_header_color"
                            Try
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.Attract_Header_Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found attract header font color!", "Theme Load")
                            Catch ex As Exception
                                Themes.Font.Attract_Header_Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process attract header font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "attract_game_color"
                            Try
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.Attract_Game_Name_Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found attract game font color!", "Theme Load")
                            Catch ex As Exception
                                Themes.Font.Attract_Game_Name_Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process attract game font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "attract_info1_color"
                            Try
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.Attract_Info1_Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found attract info line #1 font color!", "Theme Load")
                            Catch ex As Exception
                                Themes.Font.Attract_Info1_Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process attract info line #1 font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "attract_info2_color"
                            Try
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.Attract_Info2_Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found attract info line #2 font color!", "Theme Load")
                            Catch ex As Exception
                                Themes.Font.Attract_Info2_Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process attract info line #2 font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "attract_info3_color"
                            Try
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.Attract_Info3_Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found attract info line #3 font color!", "Theme Load")
                            Catch ex As Exception
                                Themes.Font.Attract_Info3_Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process attract info line #3 font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "attract_info4_color"
                            Try
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.Attract_Info4_Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found attract info line #4 font color!", "Theme Load")
                            Catch ex As Exception
                                Themes.Font.Attract_Info4_Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process attract info line #4 font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "attract_info5_color"
                            Try
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.Attract_Info5_Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found attract info line #5 font color!", "Theme Load")
                            Catch ex As Exception
                                Themes.Font.Attract_Info5_Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process attract info line #5 font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "attract_info6_color"
                            Try
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.Attract_Info6_Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found attract info line #6 font color!", "Theme Load")
                            Catch ex As Exception
                                Themes.Font.Attract_Info6_Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process attract info line #6 font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "gi_info1_color"
                            Try
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.GI_Info1_Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found game info line #1 font color!", "Theme Load")
                            Catch ex As Exception
                                Themes.Font.GI_Info1_Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process game info line #1 font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "gi_info2_color"
                            Try
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.GI_Info2_Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found game info line #2 font color!", "Theme Load")
                            Catch ex As Exception
                                Themes.Font.GI_Info2_Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process game info line #2 font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "gi_info3_color"
                            Try
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.GI_Info3_Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found game info line #3 font color!", "Theme Load")
                            Catch ex As Exception
                                Themes.Font.GI_Info3_Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process game info line #3 font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "gi_info4_color"
                            Try
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.GI_Info4_Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found game info line #4 font color!", "Theme Load")
                            Catch ex As Exception
                                Themes.Font.GI_Info4_Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process game info line #4 font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "gi_info5_color"
                            Try
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.GI_Info5_Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found game info line #5 font color!", "Theme Load")
                            Catch ex As Exception
                                Themes.Font.GI_Info5_Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process game info line #5 font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "gi_time_color"
                            Try
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.GI_Time_Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found game info time font color!", "Theme Load")
                            Catch ex As Exception
                                Themes.Font.GI_Time_Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process game info time font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "juke_info1_color"
                            Try
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.Juke_Info1_Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found jukebox info line #1 font color!", "Theme Load")
                            Catch ex As Exception
                                Themes.Font.Juke_Info1_Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process jukebox info line #1  font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "juke_info2_color"
                            Try
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.Juke_Info2_Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found jukebox info line #2 font color!", "Theme Load")
                            Catch ex As Exception
                                Themes.Font.Juke_Info2_Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process jukebox info line #2  font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "juke_info3_color"
                            Try
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.Juke_Info3_Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found jukebox info line #3 font color!", "Theme Load")
                            Catch ex As Exception
                                Themes.Font.Juke_Info3_Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process jukebox info line #3  font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "juke_info4_color"
                            Try
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.Juke_Info4_Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found jukebox info line #4 font color!", "Theme Load")
                            Catch ex As Exception
                                Themes.Font.Juke_Info4_Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process jukebox info line #4  font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "dialog_info1_color"
                            Try
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.Dialog_Info1_Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found dialog info line #1 font color!", "Theme Load")
                            Catch ex As Exception
                                Themes.Font.Dialog_Info1_Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process dialog info line #1  font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "dialog_info2_color"
                            Try
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.Dialog_Info2_Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found dialog info line #2 font color!", "Theme Load")
                            Catch ex As Exception
                                Themes.Font.Dialog_Info2_Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process dialog info line #2  font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        Case "dialog_info3_color"
                            Try
                                Dim temp_string As String = childNode.InnerText.Replace("#", "")
                                Themes.Font.Dialog_Info3_Font_Color = System.Drawing.ColorTranslator.FromHtml("#" & temp_string)
                                log.Log_Data("Found dialog info line #3 font color!", "Theme Load")
                            Catch ex As Exception
                                Themes.Font.Dialog_Info3_Font_Color = System.Drawing.Color.White
                                log.Log_Error("Unable to process dialog info line #3  font color=" & childNode.InnerText, "Theme Load")
                            End Try
                        ' Only logged. The text of the path element is not read here.
                        Case "path"
                            log.Log_Data("Found font path!", "Theme Load")
                    End Select
                Next
            End If
        End If
    End Sub

End Class
End Namespace
