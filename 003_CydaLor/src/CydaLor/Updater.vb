Imports System.Xml
Imports System.Net.Cache

Namespace CydaLor
    Public Class Updater

        Public Structure App_Data

            Private Reserved As Byte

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
#Region " Settings "

        Private xmlpath As String = "http://updates.example/downloads/software/applist.xml"
        Private name As String = Nothing
        Private log As Logger = New Logger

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

                ' Format Changelog Correctly
                value = value.Replace("[-LF-]", vbCr)
                value = value.Replace("[*]", vbCr)

                ' Set Value
                App_Data.Changelog = value
            End Set
        End Property
        Public Property Extension() As String
            Get
                Return App_Data.Extension
            End Get
            Set(ByVal value As String)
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
        Public Property Required() As String
            Get
                Return App_Data.Require_Update
            End Get
            Set(ByVal value As String)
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

#End Region

        Public Function Check_XML() As Boolean
            Dim Document As New XmlDocument
            Document.XmlResolver = Nothing

            Try
                ' Load The XML
                Document.Load(XML_Path)
                ' Retrieve The XML Status
                Dim Status As XmlNode = Document.SelectSingleNode("applist[@status='ok']")

                If Status Is Nothing Then
                    log.Log_Error("Could not load XML!") : Return False
                End If
            Catch e As Exception
                log.Log_Error("Could not find XML!") : Return False
            End Try

            Return True
        End Function

        Public Function Gather_XML_Data(ByVal Application_Name As String) As Boolean
            ' Initialize WebClient
            Dim RequestClient As New Net.WebClient

            ' Use No Caching When Connecting
            RequestClient.CachePolicy = New RequestCachePolicy(RequestCacheLevel.NoCacheNoStore)

            ' Create New XML Document
            Dim XML As New XmlDocument
            XML.XmlResolver = Nothing
            Dim Content As String = RequestClient.DownloadString(XML_Path)

            ' Declare The App Name
            Me.App_Name = Application_Name

            ' Attempt To Load The XML
            Try
                ' Load The XML
                XML.LoadXml(Content)

                ' Declare The XML Node List
                Dim NodeList As XmlNodeList
                ' Get All Versions
                NodeList = XML.DocumentElement.SelectNodes("app[@name='" & Me.App_Name & "']")

                ' Loop The List
                For Each Element As XmlElement In NodeList

                    ' Ensure Child Nodes Are Present
                    If Element.HasChildNodes = True Then
                        ' Retrieve Information From XML
                        Set_Variables(Element.ChildNodes)
                    End If
                Next
            Catch e As Exception
                log.Log_Error("Could not retrieve data!")
                Return False
            End Try

            ' Return Success
            Return True
        End Function

        Public Sub Set_Variables(ByVal List As XmlNodeList)
            ' Declare The Element Variable
            Dim Element As XmlElement

            ' Loop All Elements
            For Each Element In List

                Select Case Element.Name
                    Case "version" : Version = Element.InnerText
                    Case "description" : Description = Element.InnerText
                    Case "author" : Author = Element.InnerText
                    Case "website" : Website = Element.InnerText
                    Case "changelog" : Changelog = Element.InnerText
                    Case "extension" : Extension = Element.InnerText
                    Case "compressed" : Compression = Element.InnerText
                    Case "update_url" : Update_URL = Element.InnerText
                End Select

            Next

        End Sub

        Public Function Download_Update(ByVal File_Name As String) As Boolean
            ' Return False If No URL Was Specified
            If Update_URL = Nothing Then : log.Log_Error("No update URL was specified!", "UPDATER") : Return False

            Else
                ' Proceed Otherwise
                Try
                    ' Begin Downloading The File
                    ' The URI Should Be The Path Of The File Plus The File Name
                    ' The New File Should Point To The Current Folder And Its FileName
                    Using client As New System.Net.WebClient
                        Dim URI As String = Update_URL & "/" & File_Name
                        Dim New_File As String = System.IO.Path.Combine(System.IO.Directory.GetCurrentDirectory, File_Name)

                        ' Download The File
                        client.DownloadFile(URI, New_File)
                    End Using
                Catch e As Exception
                    ' Show A Message On Error
                    log.Log_Error("Could not download update!", "UPDATER")
                End Try

                ' Replace The App Name And Extension In The New File
                ' The File Can Be Located At The Current Directory As The New File File Name
                Dim Update_File As String = System.IO.Path.Combine(System.IO.Directory.GetCurrentDirectory, File_Name)
                Dim NewApp_File As String = System.IO.Path.Combine(System.IO.Directory.GetCurrentDirectory, App_Name & Extension)

                ' Check For The Update File
                If System.IO.File.Exists(Update_File) Then : System.IO.File.Delete(NewApp_File)
                    ' Move The File
                    System.IO.File.Move(Update_File, NewApp_File)
                    ' Delete The File
                    System.IO.File.Delete(Update_File)
                End If

                ' Return Success
                Return True
            End If
        End Function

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

        Public Function Fix_Argument_String_In(ByVal value As String) As String
            ' Fix All Spaces
            value = value.Replace("&spc&", " ")
            ' Fix All Dashes
            value = value.Replace("&dsh&", "-")
            ' Fix All Equals Signs
            value = value.Replace("&eql&", "=")
            ' Fix All Question Marks
            value = value.Replace("&qst&", "?")
            ' Fix All Exclamation Marks
            value = value.Replace("&exc&", "!")
            ' Fix All Commas
            value = value.Replace("&cma&", ",")
            ' Fix All Colons
            value = value.Replace("&cln&", ":")
            ' Fix All Semi-Colons
            value = value.Replace("&scl&", ";")
            ' Fix All Plus Signs
            value = value.Replace("&pls&", "+")
            ' Fix All Hash Symbols
            value = value.Replace("&hsh&", "#")
            ' Fix All Dolar Symbols
            value = value.Replace("&dlr&", "$")
            ' Fix All Percent Symbols
            value = value.Replace("&prc&", "%")
            ' Fix All Asterisk Symbols
            value = value.Replace("&ast&", "*")

            ' Return The Value
            Return value
        End Function

        Public Function Fix_Argument_String_Out(ByVal value As String) As String
            ' Fix All Spaces
            value = value.Replace(" ", "&spc&")
            ' Fix All Dashes
            value = value.Replace("-", "&dsh&")
            ' Fix All Equals Signs
            value = value.Replace("=", "&eql&")
            ' Fix All Question Marks
            value = value.Replace("?", "&qst&")
            ' Fix All Exclamation Marks
            value = value.Replace("!", "&exc&")
            ' Fix All Commas
            value = value.Replace(",", "&cma&")
            ' Fix All Colons
            value = value.Replace(":", "&cln&")
            ' Fix All Semi-Colons
            value = value.Replace(";", "&scl&")
            ' Fix All Plus Signs
            value = value.Replace("+", "&pls&")
            ' Fix All Hash Symbols
            value = value.Replace("#", "&hsh&")
            ' Fix All Dolar Symbols
            value = value.Replace("$", "&dlr&")
            ' Fix All Percent Symbols
            value = value.Replace("%", "&prc&")
            ' Fix All Asterisk Symbols
            value = value.Replace("*", "&ast&")

            ' Return The Value
            Return value
        End Function

    End Class
End Namespace
