Imports System.Xml

Namespace CydaLor
    ''' <summary>
    ''' The Jukebox's and Attract's Last.fm client: asks the web service's track.getInfo,
    ''' album.getInfo and artist.getInfo and keeps what the overlays show in shared Info fields.
    ''' The service address and API key are the lfm_url and lfm_key settings in the plug-in's
    ''' Settings.xml (game_info/settings).
    ''' </summary>
    Public Class LastFM

        ''' <summary>Forgets the last answers, before a new song is looked up.</summary>
        Public Shared Sub Clear_All()
            Track.Info = New Track.Track_Info
            Album.Info = New Album.Album_Info
            Artist.Info = New Artist.Artist_Info
        End Sub

        ''' <summary>Asks the service for one method; Nothing when it can't be reached or says no.</summary>
        Private Shared Function Ask(ByVal Method As String, ByVal ParamArray Arguments() As String) As XmlElement
            Dim Answer As XmlDocument = Request(Method, Arguments)
            If Answer Is Nothing OrElse Answer.DocumentElement.GetAttribute("status") <> "ok" Then Return Nothing
            Return CType(Answer.DocumentElement.FirstChild, XmlElement)
        End Function

        ''' <summary>The service's answer to one method, whatever its status; Nothing when it can't be reached.</summary>
        Private Shared Function Request(ByVal Method As String, ByVal Arguments() As String) As XmlDocument
            Try
                Dim Settings As New XmlDocument
                Settings.Load(IO.Path.Combine(Application.StartupPath, "PLUGINS\Game Info\Settings.xml"))
                Dim Service As XmlNode = Settings.SelectSingleNode("game_info/settings/lfm_url")
                Dim Key As XmlNode = Settings.SelectSingleNode("game_info/settings/lfm_key")
                If Service Is Nothing OrElse Key Is Nothing Then Return Nothing
                Dim Query As String = Service.InnerText & "?method=" & Method & "&api_key=" & Uri.EscapeDataString(Key.InnerText)
                For i As Integer = 0 To Arguments.Length - 1 Step 2
                    Query &= "&" & Arguments(i) & "=" & Uri.EscapeDataString(Arguments(i + 1))
                Next
                Dim Answer As New XmlDocument
                Answer.Load(Query)
                Return Answer
            Catch
                Return Nothing
            End Try
        End Function

        Private Shared Function Text_Of(ByVal Node As XmlNode, ByVal Path As String) As String
            If Node Is Nothing Then Return Nothing
            Dim Found As XmlNode = Node.SelectSingleNode(Path)
            If Found Is Nothing OrElse Found.InnerText = "" Then Return Nothing
            Return Found.InnerText
        End Function

        Public Class Track
            Public Structure Track_Info
                Public Wiki_Summary As String
                Public Album_Image_Medium_URL As String
                Public Album_Image_Large_URL As String
                Public Album_Image_Extra_Large_URL As String
            End Structure
            Public Shared Info As Track_Info

            Public Sub Get_Track_Info(ByVal Artist_Name As String, ByVal Track_Name As String, ByVal Autocorrect As Boolean)
                Dim Answer As XmlElement = Ask("track.getInfo", "artist", Artist_Name, "track", Track_Name, "autocorrect", If(Autocorrect, "1", "0"))
                Info.Wiki_Summary = Text_Of(Answer, "wiki/summary")
                Info.Album_Image_Medium_URL = Text_Of(Answer, "album/image[@size='medium']")
                Info.Album_Image_Large_URL = Text_Of(Answer, "album/image[@size='large']")
                Info.Album_Image_Extra_Large_URL = Text_Of(Answer, "album/image[@size='extralarge']")
            End Sub
        End Class

        Public Class Album
            Public Structure Album_Info
                Public Wiki_Summary As String
                Public Image_Medium_URL As String
                Public Image_Large_URL As String
                Public Image_Extra_Large_URL As String
            End Structure
            Public Shared Info As Album_Info

            Public Sub Get_Album_Info(ByVal Artist_Name As String, ByVal Album_Name As String, ByVal Autocorrect As Boolean)
                Dim Answer As XmlElement = Ask("album.getInfo", "artist", Artist_Name, "album", Album_Name, "autocorrect", If(Autocorrect, "1", "0"))
                Info.Wiki_Summary = Text_Of(Answer, "wiki/summary")
                Info.Image_Medium_URL = Text_Of(Answer, "image[@size='medium']")
                Info.Image_Large_URL = Text_Of(Answer, "image[@size='large']")
                Info.Image_Extra_Large_URL = Text_Of(Answer, "image[@size='extralarge']")
            End Sub
        End Class

        Public Class Artist
            Public Structure Artist_Info
                Public Bio_Summary As String
                Public Image_Large_URL As String
                Public Image_Extra_Large_URL As String
            End Structure
            Public Shared Info As Artist_Info

            Public Sub Get_Artist_Info(ByVal Artist_Name As String, ByVal Autocorrect As Boolean)
                Dim Answer As XmlElement = Ask("artist.getInfo", "artist", Artist_Name, "autocorrect", If(Autocorrect, "1", "0"))
                Info.Bio_Summary = Text_Of(Answer, "bio/summary")
                Info.Image_Large_URL = Text_Of(Answer, "image[@size='large']")
                Info.Image_Extra_Large_URL = Text_Of(Answer, "image[@size='extralarge']")
            End Sub
        End Class

        Public Class Workers
            ''' <summary>True when the service answers at all.</summary>
            Public Shared Function Check_Connection() As Boolean
                Return Request("artist.getInfo", {"artist", "Cher"}) IsNot Nothing
            End Function

            ''' <summary>The image at Url, or Nothing when it can't be had.</summary>
            Public Shared Function Download_Image(ByVal Url As String) As Image
                Try
                    Using Client As New Net.WebClient
                        Return Image.FromStream(New IO.MemoryStream(Client.DownloadData(Url)))
                    End Using
                Catch
                    Return Nothing
                End Try
            End Function
        End Class

    End Class
End Namespace
