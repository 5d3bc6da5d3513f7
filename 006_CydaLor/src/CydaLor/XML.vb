' Keeps a launcher's settings in one XML file of the shape
' quicklaunch/emulator[@number]/switch[@name], where each switch holds exepath, command, type and
' lastrun child elements. Load must run first: it records the file path, writes a skeleton file if
' none exists, and parses it into the shared document. Every read and write method then runs XPath
' queries against that in-memory document, and nothing reaches the disk until Save writes it back
' to the path Load recorded. Each Write_ method finds or creates the emulator, the switch and the
' leaf element in that order before setting the leaf's text. Every caller-supplied value placed in
' a query goes through XPath_Literal.
Option Strict On
Option Explicit On

Imports System.Xml
Imports System.IO
Imports System.Text

Namespace CydaLor
Public Class XML

    ''' <summary>
    ''' Shared, so every instance reads and saves the same file. Save writes to the path given to
    ''' the most recent Load.
    ''' </summary>
    Private Shared Launcher_XML_Path As String
    ''' <summary>
    ''' Shared document that every method queries and edits. Edits stay in memory until Save is
    ''' called.
    ''' </summary>
    Private Shared Launcher_XML As New XmlDocument


    Sub Load(ByVal XML_Path As String)
        Launcher_XML_Path = XML_Path
        If File.Exists(XML_Path) = False Then
            Create(XML_Path)
        End If
        ' Loading replaces the whole shared document, so unsaved edits made through any instance
        ' are dropped.
        Launcher_XML.Load(XML_Path)
    End Sub
    Sub Save()
        Launcher_XML.Save(Launcher_XML_Path)
    End Sub

    Public Function Check_For_Emulator(ByVal EmuNumber As String) As Boolean
        Dim EmuNode As XmlNode
        ' Matches only emulators that sit directly under the quicklaunch root and whose number
        ' attribute equals EmuNumber as a string.
        EmuNode = Launcher_XML.SelectSingleNode("quicklaunch/emulator[@number=" & XPath_Literal(EmuNumber) & "]")
        If Not EmuNode Is Nothing Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns one "exepath|command|name" string for each switch child named type, in any letter
    ''' case, whose text exactly equals LaunchType. For example, exepath C:\a.exe, command -x and
    ''' name Fast give "C:\a.exe|-x|Fast".
    ''' </summary>
    Public Function Get_Launch_Items(ByVal EmuNumber As String, ByVal LaunchType As String) As ArrayList
        Dim Items As New ArrayList
        Dim ayrXElements As XmlNodeList = Launcher_XML.SelectNodes("quicklaunch/emulator[@number=" & XPath_Literal(EmuNumber) & "]/switch")
        If Not ayrXElements Is Nothing Then
            For Each xeElement As XmlNode In ayrXElements
                'for each switch node in the xml file do the following
                For Each attXAttribute As XmlNode In xeElement
                    'for each child node of the switch check to see if its name is type
                    If attXAttribute.Name.ToLower = "type" And attXAttribute.InnerText = LaunchType Then
                        Dim Item As String = Nothing
                        Item = attXAttribute.ParentNode.SelectSingleNode("exepath").InnerText
                        Item = Item & "|" & attXAttribute.ParentNode.SelectSingleNode("command").InnerText
                        Item = Item & "|" & attXAttribute.ParentNode.Attributes("name").Value
                        Items.Add(Item)
                    End If
                Next
            Next
        End If
        ' When nothing matches, the result is Nothing rather than an empty list, so callers must
        ' check for Nothing before iterating.
        If Items.Count > 0 Then
            Return Items
        Else
            Return Nothing
        End If
    End Function

    Sub Remove_Switch(ByVal EmuNumber As String, ByVal SwitchName As String)
        ' If several switches share the name, only the first in document order is removed. A
        ' missing switch is a silent no-op.
        Dim Node As XmlNode = Launcher_XML.SelectSingleNode("quicklaunch/emulator[@number=" & XPath_Literal(EmuNumber) & "]/switch[@name=" & XPath_Literal(SwitchName) & "]")
        If Not Node Is Nothing Then
            Node.ParentNode.RemoveChild(Node)
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when the emulator, the switch or its exepath element is absent.
    ''' </summary>
    Function Read_Path(ByVal EmuNumber As String, ByVal SwitchName As String) As String
        Dim node As XmlNode = Launcher_XML.SelectSingleNode("quicklaunch/emulator[@number=" & XPath_Literal(EmuNumber) & "]/switch[@name=" & XPath_Literal(SwitchName) & "]/exepath")
        If Not node Is Nothing Then
            Return node.InnerText
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' The three find-or-create steps run in order: the emulator first, then the switch, then the
    ''' leaf. Each new node is appended before the next query runs, so later lookups either see it
    ''' or fall through to creating a child under it.
    ''' </summary>
    Sub Write_Path(ByVal EmuNumber As String, ByVal SwitchName As String, ByVal Value As String)
        ' New emulators go under the document element, so a document must already be loaded.
        Dim root As XmlElement = Launcher_XML.DocumentElement()
        Dim EmuNode As XmlElement = Nothing
        Dim EmuElement As XmlNode = Launcher_XML.SelectSingleNode("quicklaunch/emulator[@number=" & XPath_Literal(EmuNumber) & "]")
        If EmuElement Is Nothing Then
            EmuNode = Launcher_XML.CreateElement("emulator")
            EmuNode.SetAttribute("number", EmuNumber)
            root.AppendChild(EmuNode)
        Else
            EmuNode = CType(EmuElement, XmlElement)
        End If

        Dim SwitchNode As XmlElement = Nothing
        Dim SwitchElement As XmlNode = Launcher_XML.SelectSingleNode("quicklaunch/emulator[@number=" & XPath_Literal(EmuNumber) & "]/switch[@name=" & XPath_Literal(SwitchName) & "]")
        If SwitchElement Is Nothing Then
            SwitchNode = Launcher_XML.CreateElement("switch")
            SwitchNode.SetAttribute("name", SwitchName)
            EmuNode.AppendChild(SwitchNode)
        Else
            SwitchNode = CType(SwitchElement, XmlElement)
        End If

        Dim PathNode As XmlElement = Nothing
        Dim PathElement As XmlNode = Launcher_XML.SelectSingleNode("quicklaunch/emulator[@number=" & XPath_Literal(EmuNumber) & "]/switch[@name=" & XPath_Literal(SwitchName) & "]/exepath")
        If PathElement Is Nothing Then
            PathNode = Launcher_XML.CreateElement("exepath")
            SwitchNode.AppendChild(PathNode)
        Else
            PathNode = CType(PathElement, XmlElement)
        End If

        ' Replaces any existing text in exepath. Other children of the switch are left untouched.
        PathNode.InnerText = Value
    End Sub

    ''' <summary>
    ''' Returns Nothing when the command element or any of its ancestors is missing.
    ''' </summary>
    Function Read_Command(ByVal EmuNumber As String, ByVal SwitchName As String) As String
        Dim node As XmlNode = Launcher_XML.SelectSingleNode("quicklaunch/emulator[@number=" & XPath_Literal(EmuNumber) & "]/switch[@name=" & XPath_Literal(SwitchName) & "]/command")
        If Not node Is Nothing Then
            Return node.InnerText
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Same find-or-create chain as Write_Path, ending at the command element.
    ''' </summary>
    Sub Write_Command(ByVal EmuNumber As String, ByVal SwitchName As String, ByVal Value As String)
        Dim root As XmlElement = Launcher_XML.DocumentElement()
        Dim EmuNode As XmlElement = Nothing
        Dim EmuElement As XmlNode = Launcher_XML.SelectSingleNode("quicklaunch/emulator[@number=" & XPath_Literal(EmuNumber) & "]")
        If EmuElement Is Nothing Then
            EmuNode = Launcher_XML.CreateElement("emulator")
            EmuNode.SetAttribute("number", EmuNumber)
            root.AppendChild(EmuNode)
        Else
            EmuNode = CType(EmuElement, XmlElement)
        End If

        Dim SwitchNode As XmlElement = Nothing
        Dim SwitchElement As XmlNode = Launcher_XML.SelectSingleNode("quicklaunch/emulator[@number=" & XPath_Literal(EmuNumber) & "]/switch[@name=" & XPath_Literal(SwitchName) & "]")
        If SwitchElement Is Nothing Then
            SwitchNode = Launcher_XML.CreateElement("switch")
            SwitchNode.SetAttribute("name", SwitchName)
            EmuNode.AppendChild(SwitchNode)
        Else
            SwitchNode = CType(SwitchElement, XmlElement)
        End If

        Dim CommandNode As XmlElement = Nothing
        Dim CommandElement As XmlNode = Launcher_XML.SelectSingleNode("quicklaunch/emulator[@number=" & XPath_Literal(EmuNumber) & "]/switch[@name=" & XPath_Literal(SwitchName) & "]/command")
        If CommandElement Is Nothing Then
            CommandNode = Launcher_XML.CreateElement("command")
            SwitchNode.AppendChild(CommandNode)
        Else
            CommandNode = CType(CommandElement, XmlElement)
        End If

        CommandNode.InnerText = Value
    End Sub

    ''' <summary>
    ''' Returns 0 both when the type element is missing and when its text cannot be converted. CInt
    ''' rounds decimal text, so "3.6" gives 4, while "abc" throws, is caught, and yields 0.
    ''' </summary>
    Function Read_Type(ByVal EmuNumber As String, ByVal SwitchName As String) As Integer
        Dim node As XmlNode = Launcher_XML.SelectSingleNode("quicklaunch/emulator[@number=" & XPath_Literal(EmuNumber) & "]/switch[@name=" & XPath_Literal(SwitchName) & "]/type")
        If Not node Is Nothing Then
            Try
                Return CInt(node.InnerText)
            Catch ex As Exception
            End Try
        End If
        Return 0
    End Function
    ''' <summary>
    ''' The value is stored as raw text. Read_Type converts it to a number, but Get_Launch_Items
    ''' compares it as a string.
    ''' </summary>
    Sub Write_Type(ByVal EmuNumber As String, ByVal SwitchName As String, ByVal Value As String)
        Dim root As XmlElement = Launcher_XML.DocumentElement()
        Dim EmuNode As XmlElement = Nothing
        Dim EmuElement As XmlNode = Launcher_XML.SelectSingleNode("quicklaunch/emulator[@number=" & XPath_Literal(EmuNumber) & "]")
        If EmuElement Is Nothing Then
            EmuNode = Launcher_XML.CreateElement("emulator")
            EmuNode.SetAttribute("number", EmuNumber)
            root.AppendChild(EmuNode)
        Else
            EmuNode = CType(EmuElement, XmlElement)
        End If

        Dim SwitchNode As XmlElement = Nothing
        Dim SwitchElement As XmlNode = Launcher_XML.SelectSingleNode("quicklaunch/emulator[@number=" & XPath_Literal(EmuNumber) & "]/switch[@name=" & XPath_Literal(SwitchName) & "]")
        If SwitchElement Is Nothing Then
            SwitchNode = Launcher_XML.CreateElement("switch")
            SwitchNode.SetAttribute("name", SwitchName)
            EmuNode.AppendChild(SwitchNode)
        Else
            SwitchNode = CType(SwitchElement, XmlElement)
        End If

        Dim TypeNode As XmlElement = Nothing
        ' By this point the switch exists because it was created above if needed, so this query
        ' only decides whether the type leaf must be added.
        Dim TypeElement As XmlNode = Launcher_XML.SelectSingleNode("quicklaunch/emulator[@number=" & XPath_Literal(EmuNumber) & "]/switch[@name=" & XPath_Literal(SwitchName) & "]/type")
        If TypeElement Is Nothing Then
            TypeNode = Launcher_XML.CreateElement("type")
            SwitchNode.AppendChild(TypeNode)
        Else
            TypeNode = CType(TypeElement, XmlElement)
        End If

        TypeNode.InnerText = Value
    End Sub

    ''' <summary>
    ''' Returns the stored text unchanged, or Nothing if there is no lastrun element.
    ''' </summary>
    Function Read_Last_Run(ByVal EmuNumber As String, ByVal SwitchName As String) As String
        Dim node As XmlNode = Launcher_XML.SelectSingleNode("quicklaunch/emulator[@number=" & XPath_Literal(EmuNumber) & "]/switch[@name=" & XPath_Literal(SwitchName) & "]/lastrun")
        If Not node Is Nothing Then
            Return node.InnerText
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Same find-or-create chain as the other writers, ending at the lastrun element. The value is
    ''' stored as given, with no format check.
    ''' </summary>
    Sub Write_Last_Run(ByVal EmuNumber As String, ByVal SwitchName As String, ByVal Value As String)
        Dim root As XmlElement = Launcher_XML.DocumentElement()
        Dim EmuNode As XmlElement = Nothing
        Dim EmuElement As XmlNode = Launcher_XML.SelectSingleNode("quicklaunch/emulator[@number=" & XPath_Literal(EmuNumber) & "]")
        If EmuElement Is Nothing Then
            EmuNode = Launcher_XML.CreateElement("emulator")
            EmuNode.SetAttribute("number", EmuNumber)
            root.AppendChild(EmuNode)
        Else
            EmuNode = CType(EmuElement, XmlElement)
        End If

        Dim SwitchNode As XmlElement = Nothing
        Dim SwitchElement As XmlNode = Launcher_XML.SelectSingleNode("quicklaunch/emulator[@number=" & XPath_Literal(EmuNumber) & "]/switch[@name=" & XPath_Literal(SwitchName) & "]")
        If SwitchElement Is Nothing Then
            SwitchNode = Launcher_XML.CreateElement("switch")
            SwitchNode.SetAttribute("name", SwitchName)
            EmuNode.AppendChild(SwitchNode)
        Else
            SwitchNode = CType(SwitchElement, XmlElement)
        End If

        Dim LastRunNode As XmlElement = Nothing
        Dim LastRunElement As XmlNode = Launcher_XML.SelectSingleNode("quicklaunch/emulator[@number=" & XPath_Literal(EmuNumber) & "]/switch[@name=" & XPath_Literal(SwitchName) & "]/lastrun")
        If LastRunElement Is Nothing Then
            LastRunNode = Launcher_XML.CreateElement("lastrun")
            SwitchNode.AppendChild(LastRunNode)
        Else
            LastRunNode = CType(LastRunElement, XmlElement)
        End If

        LastRunNode.InnerText = Value
    End Sub

    ''' <summary>
    ''' Collects the name attribute of each switch under the emulator and sorts the names with the
    ''' default string comparer. Unlike Get_Launch_Items, an emulator with no switches gives an
    ''' empty list.
    ''' </summary>
    Function Compile_Switches(ByVal EmuNumber As String) As ArrayList
        Dim ayrXElements As XmlNodeList = Launcher_XML.SelectNodes("quicklaunch/emulator[@number=" & XPath_Literal(EmuNumber) & "]/switch")
        If Not ayrXElements Is Nothing Then
            Dim Switch_List As New ArrayList
            For Each xeElement As XmlNode In ayrXElements
                ' Specified is true for an attribute that is actually present in the file, as
                ' opposed to one supplied as a default.
                If xeElement.Attributes("name").Specified Then
                    Switch_List.Add(xeElement.Attributes("name").Value)
                End If
            Next
            Switch_List.Sort()
            Return Switch_List
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Wraps the value so it can be placed directly in an XPath predicate. A Nothing value becomes
    ''' ''.
    ''' </summary>
    Private Shared Function XPath_Literal(ByVal Value As String) As String
        'quotes a value so it can be used as a string literal in an XPath query
        If Value Is Nothing Then
            Value = ""
        End If
        ' Single quotes are used unless the value itself contains one. For example, abc becomes
        ' 'abc'.
        If Not Value.Contains("'") Then
            Return "'" & Value & "'"
        ElseIf Not Value.Contains("""") Then
            Return """" & Value & """"
        Else
            ' XPath 1.0 has no escape characters, so a value holding both quote kinds is split at
            ' each single quote and rebuilt with concat. For example, a'b"c becomes
            ' concat('a',"'",'b"c').
            Return "concat('" & Value.Replace("'", "',""'"",'") & "')"
        End If
    End Function

    ''' <summary>
    ''' Writes a skeleton file with only a quicklaunch root and a settings block. Emulator entries
    ''' are added later by the Write_ methods and saved with Save.
    ''' </summary>
    Private Sub Create(ByVal XML_Path As String)
        'creates the xml file
        Using Main_Writer = New XmlTextWriter(XML_Path, Encoding.UTF8)
            ' Passing True writes standalone="yes" in the XML declaration.
            Main_Writer.WriteStartDocument(True)
            Main_Writer.Formatting = Formatting.Indented
            Main_Writer.Indentation = 2

            'start node stuff
            'creates xml header
            Main_Writer.WriteStartElement("quicklaunch")

            Main_Writer.WriteStartElement("settings")
            Main_Writer.WriteElementString("xml_ver", "1.1")
            ' The "F" pattern is the current culture's full date and time, so the text varies
            ' between machines.
            Main_Writer.WriteElementString("created", Date.Now.ToString("F"))
            Main_Writer.WriteElementString("debug", "False")
            Main_Writer.WriteEndElement()

            ' Closes the quicklaunch root, which is what the XPath queries in the other methods
            ' look up.
            Main_Writer.WriteEndElement()

            Main_Writer.WriteEndDocument()
            ' The Using block would also dispose the writer. Either way, the file is complete
            ' before Load parses it.
            Main_Writer.Close()

        End Using
    End Sub
End Class
End Namespace
