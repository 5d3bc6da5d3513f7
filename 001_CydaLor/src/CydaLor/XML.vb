Imports System.IO
Imports System.Xml


Namespace CydaLor

''' <summary>
''' The document and its path are Shared, so every XML instance edits the same settings. Load must
''' run before any Read or Write call. Writes change only the in-memory document until Save is
''' called.
''' </summary>
Public Class XML
    Private log As New CydaLor.Logger()
    Private str As New CydaLor.Strings()

    Private Shared Settings_XML_Path As String = Nothing
    Private Shared Settings_XML_File As XmlDocument = New XmlDocument()

    ''' <summary>
    ''' Load the XML settings file.
    ''' </summary>
    ''' <remarks>If XML file doesn't exist then call Create method.</remarks>
    Public Sub Load(ByVal XML_Path As String)
        Settings_XML_Path = XML_Path

        Dim xml_dir As String = Path.GetDirectoryName(Settings_XML_Path)

        ' The folder must exist before Create, because the writer cannot open a file in a missing
        ' directory.
        If String.IsNullOrEmpty(xml_dir) = False AndAlso Directory.Exists(xml_dir) = False Then
            Directory.CreateDirectory(xml_dir)
        End If

        ' A freshly created default file is then loaded from disk exactly like an existing one.
        If File.Exists(Settings_XML_Path) = False Then
            Create()
        End If

        ' With no resolver, external DTDs and entities referenced by the file are not fetched
        ' while loading.
        Settings_XML_File.XmlResolver = Nothing
        Settings_XML_File.Load(Settings_XML_Path)

        ' The debug flag is taken from the file before any debug logging in this method.
        ' Read_Debug_Setting itself still logs according to the previous flag value.
        Logger.Setup.Debug_Mode = Read_Debug_Setting()

        If Logger.Setup.Debug_Mode = True Then
            log.Log_Data(Settings_XML_Path, "LOAD XML")
        End If

        log.Log_Data("XML file was loaded OK!", "XML")

    End Sub

    ''' <summary>
    ''' Save the XML settings file.
    ''' </summary>
    Public Sub Save()
        Settings_XML_File.Save(Settings_XML_Path)

        If Logger.Setup.Debug_Mode = True Then
            log.Log_Data(Settings_XML_Path, "SAVE XML")
        End If

        log.Log_Data("XML file was saved OK!", "XML")
    End Sub

    ''' <summary>
    ''' Create the XML settings file.
    ''' </summary>
    Private Sub Create()
        Using XML_File As New XmlTextWriter(Settings_XML_Path, System.Text.Encoding.UTF8)
            ' Use automatic indentation for more human-readable output.'
            XML_File.WriteStartDocument(True)
            XML_File.Formatting = Formatting.Indented
            XML_File.Indentation = 2    ' Can be Any desired value'

            XML_File.WriteStartElement("dt_mount")                                 'Start Root Element
            XML_File.WriteStartElement("settings")                                 'Start Settings Element
            XML_File.WriteElementString("xml_ver", "1.1")
            ' "F" is the current culture's full date/time pattern, so this text differs between
            ' locales.
            XML_File.WriteElementString("created", DateTime.Now.ToString("F"))
            ' "False" is a string that CBool in Read_Debug_Setting can read back.
            XML_File.WriteElementString("debug", "False")
            XML_File.WriteEndElement()                                             'End Settings Element'
            XML_File.WriteEndElement()                                             'End Root Element'
            XML_File.WriteEndDocument()                                            'End Document'

            XML_File.Close()
        End Using

        If Logger.Setup.Debug_Mode = True Then
            log.Log_Data(Settings_XML_Path, "CREATE XML")
        End If

        log.Log_Data("XML file was created OK!", "XML")
    End Sub

    ''' <summary>
    ''' Read the "exepath" value from the "settings" element in the "dt_mount" XML file.
    ''' </summary>
    ''' <returns>Value as a string.</returns>
    Public Function Read_EXE_Setting() As String
        ' The default file has no exepath element, so this returns Nothing until a path has been
        ' written.
        Dim exe_node As XmlNode = Settings_XML_File.SelectSingleNode("dt_mount/settings/exepath")

        If exe_node IsNot Nothing Then
            If Logger.Setup.Debug_Mode = True Then
                log.Log_Data(exe_node.InnerText, "RESULT", "EXE_PATH", "XML")
            End If

            Return exe_node.InnerText

        Else
            If Logger.Setup.Debug_Mode = True Then
                log.Log_Data("Nothing here!", "RESULT", "READ_EXE", "XML")
            End If

            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Write a value to the "exepath" value in the "settings" element of the "dt_mount" XML file.
    ''' </summary>
    Public Sub Write_EXE_Setting(ByVal value As String)
        Dim settings_node As XmlElement = Nothing

        Dim settings_value As XmlNode = Settings_XML_File.SelectSingleNode("dt_mount/settings")

        If settings_value Is Nothing Then
            settings_node = Settings_XML_File.CreateElement("settings")
            ' This requires the root element to exist. A missing settings element is created under
            ' it.
            Settings_XML_File.DocumentElement.AppendChild(settings_node)
        Else
            settings_node = CType(settings_value, XmlElement)
        End If

        Dim exe_node As XmlElement = Nothing

        Dim exe_value As XmlNode = Settings_XML_File.SelectSingleNode("dt_mount/settings/exepath")

        If exe_value Is Nothing Then
            exe_node = Settings_XML_File.CreateElement("exepath")
            settings_node.AppendChild(exe_node)
        Else
            exe_node = CType(exe_value, XmlElement)
        End If

        If Logger.Setup.Debug_Mode = True Then
            log.Log_Data(value, "RESULT", "WRITE_EXE", "XML")
        End If

        exe_node.InnerText = value

    End Sub

    ''' <summary>
    ''' Read the "debug" value from the "settings" element in the "dt_mount" XML file.
    ''' </summary>
    ''' <returns>Value as a boolean.</returns>
    Public Function Read_Debug_Setting() As Boolean
        Dim debug_node As XmlNode = Settings_XML_File.SelectSingleNode("dt_mount/settings/debug")

        If debug_node IsNot Nothing Then
            If Logger.Setup.Debug_Mode = True Then
                log.Log_Data(debug_node.InnerText, "RESULT", "READ_DEBUG", "XML")
            End If

            ' CBool accepts "True" or "False" in any case and numeric text (non-zero is True). Any
            ' other text throws InvalidCastException.
            Return CBool(debug_node.InnerText)

        Else
            If Logger.Setup.Debug_Mode = True Then
                log.Log_Data("Nothing here!", "RESULT", "READ_DEBUG", "XML")
            End If

            Return False
        End If
    End Function

    ''' <summary>
    ''' Write a value to the "debug" value in the "settings" element of the "dt_mount" XML file.
    ''' </summary>
    Public Sub Write_Debug_Setting(ByVal value As Boolean)
        Dim settings_node As XmlElement = Nothing

        Dim settings_value As XmlNode = Settings_XML_File.SelectSingleNode("dt_mount/settings")

        If settings_value Is Nothing Then
            settings_node = Settings_XML_File.CreateElement("settings")
            Settings_XML_File.DocumentElement.AppendChild(settings_node)
        Else
            settings_node = CType(settings_value, XmlElement)
        End If

        Dim debug_node As XmlElement = Nothing

        Dim debug_value As XmlNode = Settings_XML_File.SelectSingleNode("dt_mount/settings/debug")

        If debug_value Is Nothing Then
            debug_node = Settings_XML_File.CreateElement("debug")
            settings_node.AppendChild(debug_node)
        Else
            debug_node = CType(debug_value, XmlElement)
        End If

        If Logger.Setup.Debug_Mode = True Then
            log.Log_Data(CStr(value), "RESULT", "WRITE_DEBUG", "XML")
        End If

        ' CStr on a Boolean yields "True" or "False", which Read_Debug_Setting parses back.
        debug_node.InnerText = CStr(value)
    End Sub

    ''' <summary>
    ''' Read the "cl_in" value from the "emulator" element in the "dt_mount" XML file.
    ''' </summary>
    ''' <returns>Value as a string.</returns>
    Public Function Read_Emu_In_Command(ByVal emulator As Integer) As String
        ' The number is compared as attribute text. An Integer 5 matches number="5" but not
        ' number="05", so writers must store the plain decimal form.
        Dim cl_in_node As XmlNode = Settings_XML_File.SelectSingleNode("dt_mount/emulator[@number='" & emulator & "']/cl_in")

        If cl_in_node IsNot Nothing Then
            If Logger.Setup.Debug_Mode = True Then
                log.Log_Data(cl_in_node.InnerText, "RESULT", "READ_EMU_IN", "XML")
            End If

            Return cl_in_node.InnerText

        Else
            If Logger.Setup.Debug_Mode = True Then
                log.Log_Data("Nothing here!", "RESULT", "READ_EMU_IN", "XML")
            End If

            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Write a value to the "cl_in" value in the "emulator" element of the "dt_mount" XML file.
    ''' </summary>
    Public Sub Write_Emu_In_Command(ByVal emulator As String, ByVal value As String)
        Dim settings_node As XmlElement = Nothing

        Dim settings_value As XmlNode = Settings_XML_File.SelectSingleNode("dt_mount/emulator[@number='" & emulator & "']")

        ' The element is created only when missing, so repeated writes for the same number reuse
        ' one emulator element. cl_in and cl_out share it.
        If settings_value Is Nothing Then
            settings_node = Settings_XML_File.CreateElement("emulator")
            settings_node.SetAttribute("number", emulator)
            Settings_XML_File.DocumentElement.AppendChild(settings_node)
        Else
            settings_node = CType(settings_value, XmlElement)
        End If

        Dim cl_in_node As XmlElement = Nothing

        Dim cl_in_value As XmlNode = Settings_XML_File.SelectSingleNode("dt_mount/emulator[@number='" & emulator & "']/cl_in")

        If cl_in_value Is Nothing Then
            cl_in_node = Settings_XML_File.CreateElement("cl_in")
            settings_node.AppendChild(cl_in_node)
        Else
            cl_in_node = CType(cl_in_value, XmlElement)
        End If

        If Logger.Setup.Debug_Mode = True Then
            log.Log_Data(value, "RESULT", "WRITE_EMU_IN", "XML")
        End If

        cl_in_node.InnerText = value

    End Sub

    ''' <summary>
    ''' Remove the "emulator" element with the given number from the "dt_mount" XML file.
    ''' </summary>
    Public Sub Remove_Command_Line(ByVal emulator As String)
        ' Removing the element drops both cl_in and cl_out for that emulator. An unknown number is
        ' ignored, and the change persists only after Save.
        Dim emulator_node As XmlNode = Settings_XML_File.SelectSingleNode("dt_mount/emulator[@number='" & emulator & "']")

        If emulator_node IsNot Nothing Then
            emulator_node.ParentNode.RemoveChild(emulator_node)

            If Logger.Setup.Debug_Mode = True Then
                log.Log_Data("Emulator " & emulator & "removed!", "Disable DT")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Read the "cl_out" value from the "emulator" element in the "dt_mount" XML file.
    ''' </summary>
    ''' <returns>Value as a string.</returns>
    Public Function Read_Emu_Out_Command(ByVal emulator As Integer) As String
        ' This returns Nothing when the emulator or its cl_out element is missing, just as the
        ' cl_in read does.
        Dim cl_out_node As XmlNode = Settings_XML_File.SelectSingleNode("dt_mount/emulator[@number='" & emulator & "']/cl_out")

        If cl_out_node IsNot Nothing Then
            If Logger.Setup.Debug_Mode = True Then
                log.Log_Data(cl_out_node.InnerText, "RESULT", "READ_EMU_OUT", "XML")
            End If

            Return cl_out_node.InnerText

        Else
            If Logger.Setup.Debug_Mode = True Then
                log.Log_Data("Nothing here!", "RESULT", "READ_EMU_OUT", "XML")
            End If

            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Write a value to the "cl_out" value in the "emulator" element of the "dt_mount" XML file.
    ''' </summary>
    Public Sub Write_Emu_Out_Command(ByVal emulator As String, ByVal value As String)
        Dim settings_node As XmlElement = Nothing

        Dim settings_value As XmlNode = Settings_XML_File.SelectSingleNode("dt_mount/emulator[@number='" & emulator & "']")

        If settings_value Is Nothing Then
            settings_node = Settings_XML_File.CreateElement("emulator")
            settings_node.SetAttribute("number", emulator)
            Settings_XML_File.DocumentElement.AppendChild(settings_node)
        Else
            settings_node = CType(settings_value, XmlElement)
        End If

        Dim cl_out_node As XmlElement = Nothing

        Dim cl_out_value As XmlNode = Settings_XML_File.SelectSingleNode("dt_mount/emulator[@number='" & emulator & "']/cl_out")

        If cl_out_value Is Nothing Then
            cl_out_node = Settings_XML_File.CreateElement("cl_out")
            settings_node.AppendChild(cl_out_node)
        Else
            cl_out_node = CType(cl_out_value, XmlElement)
        End If

        If Logger.Setup.Debug_Mode = True Then
            log.Log_Data(value, "RESULT", "WRITE_EMU_OUT", "XML")
        End If

        cl_out_node.InnerText = value

    End Sub
End Class

End Namespace
