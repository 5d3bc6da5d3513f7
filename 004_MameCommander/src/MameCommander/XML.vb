' Keeps the program's global settings and per-game launch options in one XML document on disk,
' held in memory between a Load and a Save. Load creates the folder and a skeleton file when they
' are missing, then parses the file into a shared XmlDocument that every other method reads and
' edits through XPath lookups. Global values live under mame_commander/settings, and per-game
' values live under a game element keyed by its romname attribute. Writers create any missing
' parent or child element before setting its text. Edits stay in memory until Save writes the
' whole document back to the path given to Load, so Load must run before any read, write or Save.
Namespace MameCommander
Public Class XML
    ''' <summary>
    ''' Per-instance logger, used only when Logger.Setup.Debug_Mode is on; every branch checks that
    ''' flag first, so nothing is logged otherwise.
    ''' </summary>
    Dim log As New Logger
    ''' <summary>
    ''' Path and document are Shared, so every XML instance works on the same loaded file, and the
    ''' most recent Load call decides which file that is for all of them.
    ''' </summary>
    Private Shared xmlpath As String = Nothing
    Private Shared xmlfile As System.Xml.XmlDocument = Nothing

    ''' <summary>
    ''' Replaces the shared document with a fresh one and fills it from XML_Path. If the file does
    ''' not exist yet, a skeleton file is written there first, so XmlDocument.Load always has a file
    ''' to read.
    ''' </summary>
    Public Sub Load(ByVal XML_Path As String)
        xmlfile = New System.Xml.XmlDocument
        ' The path must be stored before Create runs, because Create writes to the shared xmlpath
        ' rather than taking a parameter.
        xmlpath = XML_Path
        Dim xmlpath_dir_name As String = System.IO.Path.GetDirectoryName(xmlpath)
        ' The folder has to exist before Create's XmlTextWriter can open a file inside it.
        If Not System.IO.Directory.Exists(xmlpath_dir_name) Then System.IO.Directory.CreateDirectory(xmlpath_dir_name)
        ' Without this step, XmlDocument.Load would throw on a first run when no file exists yet.
        If Not System.IO.File.Exists(xmlpath) Then Call Create()
        xmlfile.Load(xmlpath)
        If MameCommander.Logger.Setup.Debug_Mode Then
            log.Log_Data(xmlpath, "XML PATH")
            log.Log_Data("XML file was loaded OK!", "XML")
        End If
    End Sub

    ''' <summary>
    ''' Writes the whole in-memory document over the file from the last Load. Every Write_ and
    ''' Remove_ call only edits memory, so their changes are lost unless this runs afterwards.
    ''' </summary>
    Public Sub Save()
        xmlfile.Save(xmlpath)
        If MameCommander.Logger.Setup.Debug_Mode Then
            log.Log_Data(xmlpath, "XML PATH")
            log.Log_Data("XML file was saved OK!", "XML")
        End If
    End Sub

    ''' <summary>
    ''' Writes a minimal document: a mame_commander root holding a settings element with xml_ver and
    ''' a creation timestamp. The per-game elements are added later by the writer methods.
    ''' </summary>
    Private Sub Create()
        Using xmlwriter As New System.Xml.XmlTextWriter(xmlpath, System.Text.Encoding.UTF8)
            ' Passing True writes the XML declaration with standalone="yes".
            xmlwriter.WriteStartDocument(True)
            ' Formatting is set before any element is written, so the whole file comes out
            ' indented by two spaces.
            xmlwriter.Formatting = System.Xml.Formatting.Indented
            xmlwriter.Indentation = 2
            xmlwriter.WriteStartElement("mame_commander")
            xmlwriter.WriteStartElement("settings")
            xmlwriter.WriteElementString("xml_ver", "1.1")
            ' The "F" pattern is the current culture's full date and time, so this text depends on
            ' the machine's locale; nothing in this class reads it back.
            xmlwriter.WriteElementString("created", Date.Now.ToString("F"))
            xmlwriter.WriteEndElement()
            xmlwriter.WriteEndElement()
            xmlwriter.WriteEndDocument()
            ' Closing flushes the writer and releases the file before Load opens it again straight
            ' after this method returns.
            xmlwriter.Close()
        End Using
        If MameCommander.Logger.Setup.Debug_Mode Then
            log.Log_Data(xmlpath, "XML PATH")
            log.Log_Data("XML file was created OK!", "XML")
        End If
    End Sub

    Public Sub Remove_Setting(ByVal Game As String, ByVal Setting As String)
        If MameCommander.Logger.Setup.Debug_Mode Then
            log.Log_Data(Game, "GAME IN:", "Remove_Setting", "XML")
            log.Log_Data(Setting, "SETTING IN:", "Remove_Setting", "XML")
        End If
        ' SelectSingleNode returns only the first match, so if duplicates exist only one is
        ' removed per call.
        Dim setting_node As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & Game & "']/" & Setting)
        If setting_node IsNot Nothing Then
            ' Only the setting is removed; the game element stays in the document even when it is
            ' left empty.
            setting_node.ParentNode.RemoveChild(setting_node)
            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("Setting removed!", "Remove Setting Node", "Remove_Setting", "XML")
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other string readers, this one returns "0.0" rather than Nothing when no version
    ''' has been stored, so callers always get a version-shaped string.
    ''' </summary>
    Public Function Read_MAME_XML_Version() As String
        Dim ver_node As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/settings/mame_xml")
        If ver_node IsNot Nothing Then
            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(ver_node.InnerText, "RESULT", "Read_MAME_XML_Version", "XML")
            Return ver_node.InnerText
        Else
            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("Nothing here!", "RESULT", "Read_MAME_XML_Version", "XML")
            Return "0.0"
        End If
    End Function

    ''' <summary>
    ''' Upserts settings/mame_xml: it creates the settings element if needed, then creates or reuses
    ''' mame_xml and overwrites its text. The value is stored as given, without trimming.
    ''' </summary>
    Public Sub Write_MAME_XML_Version(ByVal Setting As String)
        Dim sNodeSettings As System.Xml.XmlElement = Nothing
        Dim settings As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/settings")
        ' If the settings element is gone, for example after a hand edit, it is rebuilt under the
        ' root. This relies on DocumentElement existing, which the skeleton from Create provides.
        If settings Is Nothing Then
            sNodeSettings = xmlfile.CreateElement("settings")
            xmlfile.DocumentElement.AppendChild(sNodeSettings)
        Else
            sNodeSettings = settings
        End If
        Dim sNode As System.Xml.XmlElement = Nothing
        Dim eNode As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/settings/mame_xml")
        If eNode Is Nothing Then
            sNode = xmlfile.CreateElement("mame_xml")
            ' A new element is appended only when it has just been created, so an existing
            ' mame_xml keeps its place in the file.
            sNodeSettings.AppendChild(sNode)
        Else
            sNode = eNode
        End If
        sNode.InnerText = Setting
    End Sub

    ''' <summary>
    ''' Returns Nothing, not an empty string, when plugin_version has never been written, so callers
    ''' can tell "unset" from "blank".
    ''' </summary>
    Public Function Read_Plugin_Version() As String
        Dim Setting_Node As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/settings/plugin_version")
        If Setting_Node IsNot Nothing Then
            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(Setting_Node.InnerText, "RESULT", "Read_Plugin_Version", "XML")
            Return Setting_Node.InnerText
        Else
            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("Nothing here!", "RESULT", "Read_Plugin_Version", "XML")
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Same upsert as Write_MAME_XML_Version, applied to settings/plugin_version; the text is not
    ''' trimmed.
    ''' </summary>
    Public Sub Write_Plugin_Version(ByVal Setting As String)
        Dim sNodeSettings As System.Xml.XmlElement = Nothing
        Dim settings As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/settings")
        If settings Is Nothing Then
            sNodeSettings = xmlfile.CreateElement("settings")
            xmlfile.DocumentElement.AppendChild(sNodeSettings)
        Else
            sNodeSettings = settings
        End If
        Dim sNode As System.Xml.XmlElement = Nothing
        Dim eNode As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/settings/plugin_version")
        If eNode Is Nothing Then
            sNode = xmlfile.CreateElement("plugin_version")
            sNodeSettings.AppendChild(sNode)
        Else
            sNode = eNode
        End If
        sNode.InnerText = Setting
    End Sub

    ''' <summary>
    ''' Stores a game's switch text. The game element is looked up by romname and created on first
    ''' use, then its switch child is created or reused. For example, Write_Switches("pacman", " -x
    ''' ") leaves &lt;game romname="pacman"&gt;&lt;switch&gt;-x&lt;/switch&gt;&lt;/game&gt;.
    ''' </summary>
    Public Sub Write_Switches(ByVal game As String, ByVal value As String)
        If MameCommander.Logger.Setup.Debug_Mode Then
            log.Log_Data(game, "GAME IN:", "Write_Switches", "XML")
            log.Log_Data(value, "VALUE IN:", "Write_Switches", "XML")
        End If
        Dim sNodeSettings As System.Xml.XmlElement = Nothing
        ' The romname match is exact and case-sensitive, so "PacMan" and "pacman" end up as
        ' separate game elements.
        Dim settings As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']")
        If settings Is Nothing Then
            sNodeSettings = xmlfile.CreateElement("game")
            sNodeSettings.SetAttribute("romname", game)
            ' A new game element is attached to the root straight away, so the child lookup below
            ' can already find it by path.
            xmlfile.DocumentElement.AppendChild(sNodeSettings)
        Else
            sNodeSettings = settings
        End If
        Dim sNode As System.Xml.XmlElement = Nothing
        Dim eNode As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']/switch")
        If eNode Is Nothing Then
            sNode = xmlfile.CreateElement("switch")
        Else
            sNode = eNode
        End If
        ' Surrounding whitespace is trimmed before storing, so Read_Switches returns the trimmed
        ' text.
        sNode.InnerText = value.Trim
        ' This runs even when the switch element already exists. Appending a node that is already
        ' a child moves it to the end of the game element instead of duplicating it, so each game
        ' keeps a single switch.
        sNodeSettings.AppendChild(sNode)
    End Sub

    ''' <summary>
    ''' Stores a per-game Boolean under the override element, which Read_Emu_Override_Setting reads
    ''' back. The parent game is created if it is missing, just as in Write_Switches.
    ''' </summary>
    Public Sub Write_Emu_Override_Setting(ByVal game As String, ByVal value As Boolean)
        If MameCommander.Logger.Setup.Debug_Mode Then
            log.Log_Data(game, "GAME IN:", "Write_Switches", "XML")
            log.Log_Data(value.ToString, "VALUE IN:", "Write_Switches", "XML")
        End If
        Dim sNodeSettings As System.Xml.XmlElement = Nothing
        Dim settings As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']")
        If settings Is Nothing Then
            sNodeSettings = xmlfile.CreateElement("game")
            sNodeSettings.SetAttribute("romname", game)
            xmlfile.DocumentElement.AppendChild(sNodeSettings)
        Else
            sNodeSettings = settings
        End If
        Dim sNode As System.Xml.XmlElement = Nothing
        Dim eNode As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']/override")
        If eNode Is Nothing Then
            sNode = xmlfile.CreateElement("override")
        Else
            sNode = eNode
        End If
        ' Boolean.ToString gives "True" or "False", which CBool in Read_Emu_Override_Setting turns
        ' back into the same value.
        sNode.InnerText = value.ToString
        sNodeSettings.AppendChild(sNode)
    End Sub

    ''' <summary>
    ''' Stores a trimmed per-game emupath value, creating the game element and the child element on
    ''' first use; reusing an existing child moves it to the end of the game.
    ''' </summary>
    Public Sub Write_Emu_Override_Path(ByVal game As String, ByVal value As String)
        If MameCommander.Logger.Setup.Debug_Mode Then
            log.Log_Data(game, "GAME IN:", "Write_Emu_Override_Path", "XML")
            log.Log_Data(value, "VALUE IN:", "Write_Emu_Override_Path", "XML")
        End If
        Dim sNodeSettings As System.Xml.XmlElement = Nothing
        Dim settings As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']")
        If settings Is Nothing Then
            sNodeSettings = xmlfile.CreateElement("game")
            sNodeSettings.SetAttribute("romname", game)
            xmlfile.DocumentElement.AppendChild(sNodeSettings)
        Else
            sNodeSettings = settings
        End If
        Dim sNode As System.Xml.XmlElement = Nothing
        Dim eNode As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']/emupath")
        If eNode Is Nothing Then
            sNode = xmlfile.CreateElement("emupath")
        Else
            sNode = eNode
        End If
        sNode.InnerText = value.Trim
        sNodeSettings.AppendChild(sNode)
    End Sub

    ''' <summary>
    ''' Stores a trimmed per-game emucmd value, using the same create-or-reuse steps as the other
    ''' per-game writers.
    ''' </summary>
    Public Sub Write_Emu_Override_Command(ByVal game As String, ByVal value As String)
        If MameCommander.Logger.Setup.Debug_Mode Then
            log.Log_Data(game, "GAME IN:", "Write_Emu_Override_Command", "XML")
            log.Log_Data(value, "VALUE IN:", "Write_Emu_Override_Command", "XML")
        End If
        Dim sNodeSettings As System.Xml.XmlElement = Nothing
        Dim settings As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']")
        If settings Is Nothing Then
            sNodeSettings = xmlfile.CreateElement("game")
            sNodeSettings.SetAttribute("romname", game)
            xmlfile.DocumentElement.AppendChild(sNodeSettings)
        Else
            sNodeSettings = settings
        End If
        Dim sNode As System.Xml.XmlElement = Nothing
        Dim eNode As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']/emucmd")
        If eNode Is Nothing Then
            sNode = xmlfile.CreateElement("emucmd")
        Else
            sNode = eNode
        End If
        sNode.InnerText = value.Trim
        sNodeSettings.AppendChild(sNode)
    End Sub

    ''' <summary>
    ''' Stores a trimmed per-game launchbefore value, which Read_Emu_Launch_Before_Setting returns.
    ''' </summary>
    Public Sub Write_Emu_Launch_Before_Command(ByVal game As String, ByVal value As String)
        If MameCommander.Logger.Setup.Debug_Mode Then
            log.Log_Data(game, "GAME IN:", "Write_Emu_Launch_Before_Command", "XML")
            log.Log_Data(value, "VALUE IN:", "Write_Emu_Launch_Before_Command", "XML")
        End If
        Dim sNodeSettings As System.Xml.XmlElement = Nothing
        Dim settings As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']")
        If settings Is Nothing Then
            sNodeSettings = xmlfile.CreateElement("game")
            sNodeSettings.SetAttribute("romname", game)
            xmlfile.DocumentElement.AppendChild(sNodeSettings)
        Else
            sNodeSettings = settings
        End If
        Dim sNode As System.Xml.XmlElement = Nothing
        Dim eNode As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']/launchbefore")
        If eNode Is Nothing Then
            sNode = xmlfile.CreateElement("launchbefore")
        Else
            sNode = eNode
        End If
        sNode.InnerText = value.Trim
        sNodeSettings.AppendChild(sNode)
    End Sub

    ''' <summary>
    ''' Stores a trimmed per-game launchafter value, which Read_Emu_Launch_After_Setting returns.
    ''' </summary>
    Public Sub Write_Emu_Launch_After_Command(ByVal game As String, ByVal value As String)
        If MameCommander.Logger.Setup.Debug_Mode Then
            log.Log_Data(game, "GAME IN:", "Write_Emu_Launch_After_Command", "XML")
            log.Log_Data(value, "VALUE IN:", "Write_Emu_Launch_After_Command", "XML")
        End If
        Dim sNodeSettings As System.Xml.XmlElement = Nothing
        Dim settings As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']")
        If settings Is Nothing Then
            sNodeSettings = xmlfile.CreateElement("game")
            sNodeSettings.SetAttribute("romname", game)
            xmlfile.DocumentElement.AppendChild(sNodeSettings)
        Else
            sNodeSettings = settings
        End If
        Dim sNode As System.Xml.XmlElement = Nothing
        Dim eNode As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']/launchafter")
        If eNode Is Nothing Then
            sNode = xmlfile.CreateElement("launchafter")
        Else
            sNode = eNode
        End If
        sNode.InnerText = value.Trim
        sNodeSettings.AppendChild(sNode)
    End Sub

    ''' <summary>
    ''' Stores a trimmed per-game launchalso value, which Read_Emu_Launch_Also_Setting returns.
    ''' </summary>
    Public Sub Write_Emu_Launch_Also_Command(ByVal game As String, ByVal value As String)
        If MameCommander.Logger.Setup.Debug_Mode Then
            log.Log_Data(game, "GAME IN:", "Write_Emu_Launch_Also_Command", "XML")
            log.Log_Data(value, "VALUE IN:", "Write_Emu_Launch_Also_Command", "XML")
        End If
        Dim sNodeSettings As System.Xml.XmlElement = Nothing
        Dim settings As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']")
        If settings Is Nothing Then
            sNodeSettings = xmlfile.CreateElement("game")
            sNodeSettings.SetAttribute("romname", game)
            xmlfile.DocumentElement.AppendChild(sNodeSettings)
        Else
            sNodeSettings = settings
        End If
        Dim sNode As System.Xml.XmlElement = Nothing
        Dim eNode As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']/launchalso")
        If eNode Is Nothing Then
            sNode = xmlfile.CreateElement("launchalso")
        Else
            sNode = eNode
        End If
        sNode.InnerText = value.Trim
        sNodeSettings.AppendChild(sNode)
    End Sub

    ''' <summary>
    ''' Stores a trimmed per-game global value, which Read_Global_Switches returns. It is kept
    ''' separate from the switch element written by Write_Switches.
    ''' </summary>
    Public Sub Write_Global_Switches(ByVal game As String, ByVal value As String)
        If MameCommander.Logger.Setup.Debug_Mode Then
            log.Log_Data(game, "GAME IN:", "Write_Switches", "XML")
            log.Log_Data(value, "VALUE IN:", "Write_Switches", "XML")
        End If
        Dim sNodeSettings As System.Xml.XmlElement = Nothing
        Dim settings As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']")
        If settings Is Nothing Then
            sNodeSettings = xmlfile.CreateElement("game")
            sNodeSettings.SetAttribute("romname", game)
            xmlfile.DocumentElement.AppendChild(sNodeSettings)
        Else
            sNodeSettings = settings
        End If
        Dim sNode As System.Xml.XmlElement = Nothing
        Dim eNode As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']/global")
        If eNode Is Nothing Then
            sNode = xmlfile.CreateElement("global")
        Else
            sNode = eNode
        End If
        sNode.InnerText = value.Trim
        sNodeSettings.AppendChild(sNode)
    End Sub

    ''' <summary>
    ''' Returns the switch text for the game, or Nothing when either the game element or its switch
    ''' child is missing; the two cases are not told apart.
    ''' </summary>
    Public Function Read_Switches(ByVal game As String) As String
        If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(game, "GAME IN:", "Read_Switches", "XML")
        Dim Setting_Node As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']/switch")
        If Setting_Node IsNot Nothing Then
            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(Setting_Node.InnerText, "RESULT", "Read_Switches", "XML")
            Return Setting_Node.InnerText
        Else
            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("Nothing here!", "RESULT", "Read_Switches", "XML")
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns False when nothing is stored. Stored text is converted with CBool, so "True" and
    ''' "False" round-trip, numeric text converts by zero versus non-zero, and any other text throws
    ''' InvalidCastException.
    ''' </summary>
    Public Function Read_Emu_Override_Setting(ByVal game As String) As Boolean
        If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(game, "GAME IN:", "Read_Emu_Override_Setting", "XML")
        Dim Setting_Node As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']/override")
        If Setting_Node IsNot Nothing Then
            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(Setting_Node.InnerText, "RESULT", "Read_Emu_Override_Setting", "XML")
            Return CBool(Setting_Node.InnerText)
        Else
            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("Nothing here!", "RESULT", "Read_Emu_Override_Setting", "XML")
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the emupath text for the game, or Nothing when the game element or its emupath child
    ''' is absent.
    ''' </summary>
    Public Function Read_Emu_Override_Path(ByVal game As String) As String
        If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(game, "GAME IN:", "Read_Emu_Override_Path", "XML")
        Dim Setting_Node As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']/emupath")
        If Setting_Node IsNot Nothing Then
            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(Setting_Node.InnerText, "RESULT", "Read_Emu_Override_Path", "XML")
            Return Setting_Node.InnerText
        Else
            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("Nothing here!", "RESULT", "Read_Emu_Override_Path", "XML")
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns the emucmd text for the game, or Nothing when it has never been written.
    ''' </summary>
    Public Function Read_Emu_Override_Command(ByVal game As String) As String
        If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(game, "GAME IN:", "Read_Emu_Override_Command", "XML")
        Dim Setting_Node As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']/emucmd")
        If Setting_Node IsNot Nothing Then
            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(Setting_Node.InnerText, "RESULT", "Read_Emu_Override_Command", "XML")
            Return Setting_Node.InnerText
        Else
            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("Nothing here!", "RESULT", "Read_Emu_Override_Command", "XML")
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns the launchbefore text for the game, or Nothing when it has never been written.
    ''' </summary>
    Public Function Read_Emu_Launch_Before_Setting(ByVal game As String) As String
        If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(game, "GAME IN:", "Read_Emu_Launch_Before_Setting", "XML")
        Dim Setting_Node As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']/launchbefore")
        If Setting_Node IsNot Nothing Then
            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(Setting_Node.InnerText, "RESULT", "Read_Emu_Launch_Before_Setting", "XML")
            Return Setting_Node.InnerText
        Else
            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("Nothing here!", "RESULT", "Read_Emu_Launch_Before_Setting", "XML")
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns the launchafter text for the game, or Nothing when it has never been written.
    ''' </summary>
    Public Function Read_Emu_Launch_After_Setting(ByVal game As String) As String
        If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(game, "GAME IN:", "Read_Emu_Launch_After_Setting", "XML")
        Dim Setting_Node As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']/launchafter")
        If Setting_Node IsNot Nothing Then
            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(Setting_Node.InnerText, "RESULT", "Read_Emu_Launch_After_Setting", "XML")
            Return Setting_Node.InnerText
        Else
            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("Nothing here!", "RESULT", "Read_Emu_Launch_After_Setting", "XML")
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns the launchalso text for the game, or Nothing when it has never been written.
    ''' </summary>
    Public Function Read_Emu_Launch_Also_Setting(ByVal game As String) As String
        If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(game, "GAME IN:", "Read_Emu_Launch_Also_Setting", "XML")
        Dim Setting_Node As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']/launchalso")
        If Setting_Node IsNot Nothing Then
            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(Setting_Node.InnerText, "RESULT", "Read_Emu_Launch_Also_Setting", "XML")
            Return Setting_Node.InnerText
        Else
            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("Nothing here!", "RESULT", "Read_Emu_Launch_Also_Setting", "XML")
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Reads the global element, not the switch element, so it returns what Write_Global_Switches
    ''' stored, or Nothing when it is absent.
    ''' </summary>
    Public Function Read_Global_Switches(ByVal game As String) As String
        If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(game, "GAME IN:", "Read_Switches", "XML")
        Dim Setting_Node As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/game[@romname='" & game & "']/global")
        If Setting_Node IsNot Nothing Then
            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(Setting_Node.InnerText, "RESULT", "Read_Global_Switches", "XML")
            Return Setting_Node.InnerText
        Else
            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("Nothing here!", "RESULT", "Read_Global_Switches", "XML")
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Boolean overload of the settings upsert. Assigning Value to InnerText converts it implicitly
    ''' to "True" or "False", the form that Read_Setting_Bool parses back.
    ''' </summary>
    Public Sub Write_Setting(ByVal Setting_Name As String, ByVal Value As Boolean)
        If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(Setting_Name & "=" & Value, "SETTING IN", "Write_Setting", "XML")
        Dim sNodeSettings As System.Xml.XmlElement = Nothing
        Dim settings As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/settings")
        If settings Is Nothing Then
            sNodeSettings = xmlfile.CreateElement("settings")
            xmlfile.DocumentElement.AppendChild(sNodeSettings)
        Else
            sNodeSettings = settings
        End If
        Dim sNode As System.Xml.XmlElement = Nothing
        ' Setting_Name is used both as an XPath step and as an element name, so it must be a valid
        ' XML name; otherwise CreateElement throws XmlException when the element is first created.
        Dim eNode As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/settings/" & Setting_Name)
        If eNode Is Nothing Then
            sNode = xmlfile.CreateElement(Setting_Name)
            sNodeSettings.AppendChild(sNode)
        Else
            sNode = eNode
        End If
        sNode.InnerText = Value
    End Sub

    ''' <summary>
    ''' String overload of the same upsert. Unlike the per-game writers, the value is stored exactly
    ''' as given, without trimming.
    ''' </summary>
    Public Sub Write_Setting(ByVal Setting_Name As String, ByVal Value As String)
        If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(Setting_Name & "=" & Value, "SETTING IN", "Write_Setting", "XML")
        Dim sNodeSettings As System.Xml.XmlElement = Nothing
        Dim settings As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/settings")
        If settings Is Nothing Then
            sNodeSettings = xmlfile.CreateElement("settings")
            xmlfile.DocumentElement.AppendChild(sNodeSettings)
        Else
            sNodeSettings = settings
        End If
        Dim sNode As System.Xml.XmlElement = Nothing
        Dim eNode As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/settings/" & Setting_Name)
        If eNode Is Nothing Then
            sNode = xmlfile.CreateElement(Setting_Name)
            sNodeSettings.AppendChild(sNode)
        Else
            sNode = eNode
        End If
        sNode.InnerText = Value
    End Sub

    ''' <summary>
    ''' Returns False for a missing setting and the CBool conversion otherwise. Only the requested
    ''' name is logged, never the result.
    ''' </summary>
    Public Function Read_Setting_Bool(ByVal Setting_Name As String) As Boolean
        If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(Setting_Name, "SETTING OUT", "Read_Setting_Bool", "XML")
        Dim Setting_Node As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/settings/" & Setting_Name)
        If Setting_Node IsNot Nothing Then
            Return CBool(Setting_Node.InnerText)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the setting's raw text, or Nothing when the element under settings does not exist.
    ''' </summary>
    Public Function Read_Setting_Str(ByVal Setting_Name As String) As String
        If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data(Setting_Name, "SETTING OUT", "Read_Setting_Str", "XML")
        Dim Setting_Node As System.Xml.XmlNode = xmlfile.SelectSingleNode("mame_commander/settings/" & Setting_Name)
        If Setting_Node IsNot Nothing Then
            Return Setting_Node.InnerText
        Else
            Return Nothing
        End If
    End Function
End Class
End Namespace
