Imports System.IO
Imports System.Net
Imports System.Net.Cache
Imports System.Xml

Namespace MameCommander
''' <summary>
''' Fetches an XML application list from a URL, picks the app element whose name attribute matches a
''' given name, and copies its child element texts into shared fields. Download_Update then fetches
''' a file from the stored update URL and renames it to the app name plus the stored extension.
''' Gather_XML_Data must therefore run before Download_Update. Flush clears the gathered values
''' between apps. Check_XML only tests that the list loads with an ok status.
''' Fix_Argument_String_Out and Fix_Argument_String_In swap a set of punctuation characters for
''' letter tokens and back.
''' </summary>
Public Class Updater
    Private xmlpath As String = "http://updates.example/downloads/software/applist.xml"
    Private name As String = Nothing
    Private log As New Logger
    ''' <summary>
    ''' These fields are Shared, so every Updater instance in the process reads and writes the same
    ''' values.
    ''' </summary>
    Structure App_Data
        Public Shared Version As String = Nothing
        Public Shared Description As String = Nothing
        Public Shared Author As String = Nothing
        Public Shared Website As String = Nothing
        Public Shared Changelog As String = Nothing
        Public Shared Extension As String = Nothing
        Public Shared Compression As String = Nothing
        Public Shared Update_URL As String = Nothing
        Public Shared Require_Update As String = Nothing
    End Structure
    Public Property App_Name() As String
        Get
            Return name
        End Get
        Set(ByVal value As String)
            name = value
        End Set
    End Property
    Public Property XML_Path() As String
        Get
            Return xmlpath
        End Get
        Set(ByVal value As String)
            xmlpath = value
        End Set
    End Property
    Public Property Version() As String
        Get
            Return App_Data.Version
        End Get
        Set(ByVal value As String)
            App_Data.Version = value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return App_Data.Description
        End Get
        Set(ByVal value As String)
            App_Data.Description = value
        End Set
    End Property
    Public Property Author() As String
        Get
            Return App_Data.Author
        End Get
        Set(ByVal value As String)
            App_Data.Author = value
        End Set
    End Property
    Public Property Website() As String
        Get
            Return App_Data.Website
        End Get
        Set(ByVal value As String)
            App_Data.Website = value
        End Set
    End Property
    Public Property Changelog() As String
        Get
            Return App_Data.Changelog
        End Get
        Set(ByVal value As String)
            ' Both the "[-LF-]" and "[*]" markers become a carriage return, so "a[-LF-]b" is
            ' stored as "a", vbCr, "b". Passing Nothing throws, because Replace is called on it.
            value = value.Replace("[-LF-]", vbCr)
            value = value.Replace("[*]", vbCr)
            App_Data.Changelog = value
        End Set
    End Property
    Public Property Extension() As String
        Get
            Return App_Data.Extension
        End Get
        Set(ByVal value As String)
            ' A dot is prepended, so the XML should hold "exe" to get ".exe". A value of ".exe"
            ' would become "..exe".
            App_Data.Extension = "." & value
        End Set
    End Property
    Public Property Compression() As String
        Get
            Return App_Data.Compression
        End Get
        Set(ByVal value As String)
            App_Data.Compression = value
        End Set
    End Property
    ''' <summary>
    ''' The setter discards its value, so this returns Nothing unless App_Data.Require_Update is
    ''' assigned directly.
    ''' </summary>
    Public Property Required() As String
        Get
            Return App_Data.Require_Update
        End Get
        Set(ByVal value As String)
            ' Required to stop errors
        End Set
    End Property
    Public Property Update_URL() As String
        Get
            Return App_Data.Update_URL
        End Get
        Set(ByVal value As String)
            App_Data.Update_URL = value
        End Set
    End Property
    ''' <summary>
    ''' Both failure paths return False and differ only in the logged message. One is a load error,
    ''' such as no network or bad XML. The other is a root element that lacks status='ok'.
    ''' </summary>
    Public Function Check_XML() As Boolean
        Dim xml As XmlDocument = New XmlDocument
        Try
            xml.Load(XML_Path)
            ' The path is relative to the document node, so it matches only a root element named
            ' applist whose status attribute is exactly "ok".
            Dim root As XmlNode = xml.SelectSingleNode("applist[@status='ok']")
            If root Is Nothing Then
                log.Log_Error("Could not load XML!")
                Return False
            End If
        Catch ex As Exception
            log.Log_Error("Could not find XML!")
            Return False
        End Try
        Return True
    End Function
    Public Function Gather_XML_Data(ByVal Application_Name As String) As Boolean
        Dim WebCommand As New WebClient
        ' NoCacheNoStore forces a fresh download each call, so a newly published list is seen
        ' instead of a cached copy.
        Dim NoCache As RequestCachePolicy = New RequestCachePolicy(RequestCacheLevel.NoCacheNoStore)
        WebCommand.CachePolicy = NoCache
        Dim xmlList As XmlDocument = New XmlDocument
        xmlList.XmlResolver = Nothing
        Dim mystring As String = Nothing
        ' App_Name is set before the Try, so it stays set even if the download or parse fails.
        App_Name = Application_Name
        Try
            mystring = WebCommand.DownloadString(XML_Path)
            xmlList.LoadXml(mystring)

            'Get The Application Information
            For Each application As XmlElement In xmlList.DocumentElement.SelectNodes("app[@name='" + App_Name + "']")
                ' If several app elements share the name, each one's values overwrite the previous
                ' ones. Fields absent from the chosen entry keep whatever earlier calls stored,
                ' unless Flush ran first.
                If application.HasChildNodes Then
                    Set_Variables(application.ChildNodes)
                End If
            Next
        Catch ex As Exception
            ' Any failure, whether network, parse or a cast inside Set_Variables, returns False.
            ' Fields set before the failure are kept.
            log.Log_Error("Could not retrieve data!")
            Return False
        Finally
            ' Finally disposes the client on every path, including both Return statements.
            WebCommand.Dispose()
        End Try
        Return True
    End Function
    Public Sub Set_Variables(ByVal List As XmlNodeList)
        ' Element names are matched case-sensitively, and unlisted names are ignored. Each setter
        ' runs, so changelog and extension are transformed as stored.
        For Each nodes As XmlElement In List
            Select Case nodes.Name
                Case "version"
                    Version = nodes.InnerText
                Case "description"
                    Description = nodes.InnerText
                Case "author"
                    Author = nodes.InnerText
                Case "website"
                    Website = nodes.InnerText
                Case "changelog"
                    Changelog = nodes.InnerText
                Case "extension"
                    Extension = nodes.InnerText
                Case "compressed"
                    Compression = nodes.InnerText
                Case "update_url"
                    Update_URL = nodes.InnerText
            End Select
        Next
    End Sub
    Public Function Download_Update(ByVal File_Name As String) As Boolean
        ' In Visual Basic, a String compared with = Nothing is also true for "", so an empty URL
        ' is rejected too.
        If Update_URL = Nothing Then
            log.Log_Error("No update URL was specified!", "UPDATER")
            Return False
        End If

        Try
            Using Command = New WebClient
                ' The source is Update_URL, a slash, then the file name. For example, base "U" and
                ' "a.zip" give "U/a.zip". The file is saved under the same name in the current
                ' directory.
                Command.DownloadFile(Update_URL + "/" + File_Name, Path.Combine(Directory.GetCurrentDirectory(), File_Name))
            End Using
        Catch ex As Exception
            log.Log_Error("Could not download update!", "UPDATER")
            Return False
        End Try

        Dim old_extension As String = Path.Combine(Directory.GetCurrentDirectory(), File_Name)
        ' The final name is App_Name plus Extension, e.g. "Tool" and ".exe" give Tool.exe in the
        ' current directory.
        Dim new_extension As String = Path.Combine(Directory.GetCurrentDirectory, App_Name + Extension)

        ' The target is deleted first because File.Move fails when the destination exists.
        ' Deleting a missing file does not throw. Errors here are outside the Try and reach the
        ' caller.
        If File.Exists(old_extension) Then
            File.Delete(new_extension)
            File.Move(old_extension, new_extension)
            File.Delete(old_extension)
        End If
        Return True
    End Function
    ''' <summary>
    ''' XML_Path is left untouched, so the same list can be queried again for another app.
    ''' </summary>
    Public Sub Flush()
        App_Name = Nothing
        App_Data.Version = Nothing
        App_Data.Description = Nothing
        App_Data.Author = Nothing
        App_Data.Website = Nothing
        App_Data.Changelog = Nothing
        App_Data.Extension = Nothing
        App_Data.Compression = Nothing
        App_Data.Update_URL = Nothing
        App_Data.Require_Update = Nothing
    End Sub
    ''' <summary>
    ''' This reverses Fix_Argument_String_Out, so "a&amp;spc&amp;b&amp;dsh&amp;c" becomes "a b-c".
    ''' </summary>
    Public Function Fix_Argument_String_In(ByVal value As String) As String
        value = value.Replace("&spc&", " ")
        value = value.Replace("&dsh&", "-")
        value = value.Replace("&eql&", "=")
        value = value.Replace("&qst&", "?")
        value = value.Replace("&exc&", "!")
        value = value.Replace("&cma&", ",")
        value = value.Replace("&cln&", ":")
        value = value.Replace("&scl&", ";")
        value = value.Replace("&pls&", "+")
        value = value.Replace("&hsh&", "#")
        value = value.Replace("&dlr&", "$")
        value = value.Replace("&prc&", "%")
        value = value.Replace("&ast&", "*")
        Return value
    End Function
    ''' <summary>
    ''' Each token contains only letters and "&amp;", and "&amp;" is never replaced. So later
    ''' replacements cannot alter tokens inserted earlier, and the order of steps does not matter.
    ''' </summary>
    Public Function Fix_Argument_String_Out(ByVal value As String) As String
        value = value.Replace(" ", "&spc&")
        value = value.Replace("-", "&dsh&")
        value = value.Replace("=", "&eql&")
        value = value.Replace("?", "&qst&")
        value = value.Replace("!", "&exc&")
        value = value.Replace(",", "&cma&")
        value = value.Replace(":", "&cln&")
        value = value.Replace(";", "&scl&")
        value = value.Replace("+", "&pls&")
        value = value.Replace("#", "&hsh&")
        value = value.Replace("$", "&dlr&")
        value = value.Replace("%", "&prc&")
        value = value.Replace("*", "&ast&")
        Return value
    End Function
End Class
End Namespace
