' Stand-in for the web services the plug-ins name by host: the update list (updates.example), the
' high-score list (hiscores.example) and the Last.fm web service (www.last.fm). A run here maps
' those names to this machine in /etc/hosts; this program answers on port 80 (or the port given).
' Last.fm's track.getInfo, album.getInfo and artist.getInfo are answered from
' data/lastfm/<method>/<artist>[ - <album or track>].xml; any other request is served from
' data/www/<host>/<path>.
Imports System.IO
Imports System.Net

Module WebServices

    Private ReadOnly Data As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")

    Sub Main(ByVal Args() As String)
        Dim Listener As New HttpListener
        Listener.Prefixes.Add("http://*:" & If(Args.Length > 0, Args(0), "80") & "/")
        Listener.Start()
        Console.WriteLine("listening")
        Do
            Dim Context As HttpListenerContext = Listener.GetContext()
            Try
                Answer(Context)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
            Context.Response.Close()
        Loop
    End Sub

    Private Sub Answer(ByVal Context As HttpListenerContext)
        Dim Request As HttpListenerRequest = Context.Request
        Dim Method As String = Request.QueryString("method")
        Dim File_Path As String
        If Method IsNot Nothing Then
            Dim Name As String = Request.QueryString("artist")
            Dim Other As String = If(Request.QueryString("album"), Request.QueryString("track"))
            If Other IsNot Nothing Then Name &= " - " & Other
            File_Path = Path.Combine(Data, "lastfm", Method.ToLower, Name.ToLower & ".xml")
            If Not File.Exists(File_Path) Then
                Send(Context, 200, "text/xml", Text.Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><lfm status=""failed""><error code=""6"">Not found</error></lfm>"))
                Exit Sub
            End If
        Else
            File_Path = Path.Combine(Data, "www", Request.Url.Host.ToLower, Request.Url.AbsolutePath.TrimStart("/"c))
        End If
        Console.WriteLine(Request.Url.ToString & " -> " & File_Path)
        If File.Exists(File_Path) Then
            Send(Context, 200, If(File_Path.EndsWith(".xml"), "text/xml", "application/octet-stream"), File.ReadAllBytes(File_Path))
        Else
            Send(Context, 404, "text/plain", Text.Encoding.UTF8.GetBytes("not found"))
        End If
    End Sub

    Private Sub Send(ByVal Context As HttpListenerContext, ByVal Status As Integer, ByVal Type As String, ByVal Body() As Byte)
        Context.Response.StatusCode = Status
        Context.Response.ContentType = Type
        Context.Response.ContentLength64 = Body.Length
        Context.Response.OutputStream.Write(Body, 0, Body.Length)
    End Sub

End Module
