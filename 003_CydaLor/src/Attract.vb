' Runs a borderless, topmost attract-mode form on one chosen screen. It shows the theme background
' and moves a logo picture box to a random spot every few timer ticks. While the jukebox is
' active, the logo box is reused to show artwork for the current song, taken either from Last.FM
' image URLs or from image files found under MEDIA\ALBUMS beside the program. Three timers work
' together: Pic_Timer drives the moves, and Watch_Timer polls until the jukebox becomes active,
' then hands over to Album_Timer, which watches for song changes and hands back when the jukebox
' stops. Artwork is fetched on a new thread, Album_Updating allows only one fetch at a time, and
' Screen_Number must be set before the form is constructed.
Imports System.Threading
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports System.Timers

Public Class Attract

    ''' <summary>
    ''' Default_Screen is the zero-based index into Screen.AllScreens that the constructor uses when
    ''' Screen_Number was left at 0.
    ''' </summary>
    Public Class Settings
        Public Shared Disable As Boolean = False
        Public Shared Default_Screen As Integer = 1
        Public Shared Label_Needs_Update As Boolean = False
    End Class

    ''' <summary>
    ''' Last song seen by Album_Elapsed_Handler; artwork is fetched only when the jukebox's current
    ''' song differs from this value.
    ''' </summary>
    Private Song_Playing As String = Nothing
    ''' <summary>
    ''' Set before a fetch thread starts and cleared when that fetch ends, either in Get_Album_Art's
    ''' Finally or at the end of Show_LFM_Album_Art. While it is set, a further song change starts
    ''' no second thread.
    ''' </summary>
    Private Album_Updating As Boolean = False
    ''' <summary>
    ''' With Total_Ticks at 3, these 4000 ms ticks move the logo every 12 seconds. Elapsed is raised
    ''' on the form's thread through SynchronizingObject.
    ''' </summary>
    Private Pic_Timer As New System.Timers.Timer(4000)
    Private Watch_Timer As New System.Timers.Timer(1000)  'Check if the juke is playing
    ''' <summary>
    ''' Only one of Watch_Timer and Album_Timer is meant to run at a time; their handlers start one
    ''' and stop the other as the jukebox turns on and off.
    ''' </summary>
    Private Album_Timer As New System.Timers.Timer(500) 'Check if the juke is playing
    Private Juke_Image_URL As String = Nothing
    ''' <summary>
    ''' Captured once in the constructor and assigned to PicLogo in Attract_Load.
    ''' </summary>
    Private Theme_Logo_Image As Image = Nothing
    Private Demo_Label_On As Boolean = True


    ''' <summary>
    ''' Counts Pic_Timer ticks since the last move, from 0 up to Total_Ticks.
    ''' </summary>
    Private Tick_Count As Integer = 0
    Private Const Total_Ticks As Integer = 3 ' How many times should we tick before moving logo?

    'Set up our logger
    Dim log As New CydaLor.Logger

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()


        'Handy trick found at http://www.vbforums.com/showthread.php?t=407701
        Pic_Timer.Enabled = False
        ' All timers start disabled. Pic_Timer and Watch_Timer are started in Attract_Load, once
        ' the logo size is known.
        Watch_Timer.Enabled = False
        Album_Timer.Enabled = False
        Pic_Timer.SynchronizingObject = Me
        Album_Timer.SynchronizingObject = Me


        Theme_Logo_Image = CydaLor.Themes.Images.Attract_Logo_Image

        AddHandler Pic_Timer.Elapsed, New ElapsedEventHandler(AddressOf Pic_Elapsed_Handler)
        AddHandler Watch_Timer.Elapsed, New ElapsedEventHandler(AddressOf Watch_Elapsed_Handler)
        AddHandler Album_Timer.Elapsed, New ElapsedEventHandler(AddressOf Album_Elapsed_Handler)

        ' A screen number of 0 means none was set, so Default_Screen is used. Screen.AllScreens is
        ' zero-based, so an index past the last screen falls back to the last one.
        If _Scr = 0 Then _Scr = Settings.Default_Screen
        ' Example: with two screens and _Scr = 3, the index is Min(3, 1) = 1. With one screen, the
        ' default of 1 becomes Min(1, 0) = 0.
        Dim Screen_Area As Screen = Screen.AllScreens(Math.Min(_Scr, Screen.AllScreens.Length - 1))

        ' Initialize form
        Me.StartPosition = FormStartPosition.Manual
        ' Manual start position keeps Windows from placing the form itself, so it covers exactly
        ' the chosen screen's full bounds.
        Me.Bounds = Screen_Area.Bounds
        Me.Height = Screen_Area.Bounds.Height
        Me.Width = Screen_Area.Bounds.Width

        Me.Location = New System.Drawing.Point(Screen_Area.Bounds.Location.X, Screen_Area.Bounds.Location.Y)

        Me.BackColor = Color.Black
        Me.FormBorderStyle = FormBorderStyle.None
        Me.ShowInTaskbar = False
        ' With ShowWithoutActivation returning True, the form sits over everything on its screen
        ' without taking keyboard focus.
        Me.TopMost = True

        ' Set background image
        Me.BackgroundImage = CydaLor.Themes.Images.Attract_BG_Image
        Me.BackgroundImageLayout = ImageLayout.Stretch
    End Sub
    '$$$$$$$$$$$$$$$$$$$$$$$$$
    Private Sub Attract_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If CydaLor.Logger.Setup.Debug_Mode = True Then log.Log_Data("Attract Mode is loading!", "ATTRACT LOAD")


        'Set up logo image and title label
        Try
            'Scale the logo down
            If CydaLor.Themes.Images.Attract_Logo_Image.Width <= 600 And CydaLor.Themes.Images.Attract_Logo_Image.Height <= 400 Then
                PicLogo.Width = CydaLor.Themes.Images.Attract_Logo_Image.Width
                PicLogo.Height = CydaLor.Themes.Images.Attract_Logo_Image.Height
            Else
                If CydaLor.Themes.Images.Attract_Logo_Image.Width <= 600 Then
                    PicLogo.Width = CydaLor.Themes.Images.Attract_Logo_Image.Width
                Else
                    PicLogo.Width = 600
                End If

                If CydaLor.Themes.Images.Attract_Logo_Image.Height <= 400 Then
                    PicLogo.Height = CydaLor.Themes.Images.Attract_Logo_Image.Height
                Else
                    PicLogo.Height = 400
                End If
            End If

            If CydaLor.Logger.Setup.Debug_Mode = True Then log.Log_Data(("Logo image size set to " & PicLogo.Width.ToString & "x" & PicLogo.Height.ToString), "ATTRACT LOAD")
        Catch ex As Exception
            ' Used when the theme logo's size cannot be read, for example when no logo image is
            ' loaded.
            PicLogo.Height = 400
            PicLogo.Width = 600
            If CydaLor.Logger.Setup.Debug_Mode = True Then log.Log_Error(("Using default logo image size!"), "ATTRACT LOAD")
        End Try

        PicLogo.Image = Theme_Logo_Image
        PicLogo.SizeMode = PictureBoxSizeMode.CenterImage

        ' Starting from zero means the first move after the initial placement waits for a full
        ' Total_Ticks ticks.
        Tick_Count = 0
        Randomize_Pic_Location()


        Pic_Timer.Start()
        Watch_Timer.Start()

        If CydaLor.Logger.Setup.Debug_Mode = True Then log.Log_Data(("Attract Mode loaded successfully!"), "ATTRACT LOAD")
    End Sub
    '$$$$$$$$$$$$$$$$$$$$$$$$$
    Private Sub Attract_Show(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If CydaLor.Logger.Setup.Debug_Mode = True Then log.Log_Data(("Attract Mode showing!"), "ATTRACT SHOW")
    End Sub
    '$$$$$$$$$$$$$$$$$$$$$$$$$
    Private Sub Attract_Close(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If CydaLor.Logger.Setup.Debug_Mode = True Then log.Log_Data(("Attract Mode is closing!"), "ATTRACT CLOSE")

        ' Stopping all three timers ends the moving and polling cycles when the form closes.
        Pic_Timer.Stop()
        Watch_Timer.Stop()
        Album_Timer.Stop()
        GC.Collect()
    End Sub

    '$$$$$$$$$$$$$$$$$$$$$$$$$
    Private Sub Randomize_Pic_Location()
        If CydaLor.Logger.Setup.Debug_Mode = True Then log.Log_Data(("Randomizing picture location!"), "ATTRACT RANDOMIZE")
        Dim _x, _y, Area_Width, Area_Height As Integer
        Area_Width = Me.Bounds.Width
        Area_Height = Me.Bounds.Height
        ' Working with the logo size less 10 lets the box run up to 10 px past the right or bottom
        ' edge. On a 1920x1080 form with a 600x400 box, x falls in 0 to 1329 and y in 0 to 689.
        Dim Width As Integer = PicLogo.Width - 10
        Dim Height As Integer = PicLogo.Height - 10
        Dim Random_Pic As Object

        Try
            ' hide the image while it is moving
            PicLogo.Visible = False

            ' assign a new random position to the image
            Random_Pic = New Random
            ' Random.Next(n) returns 0 to n-1 and throws when n is negative, for instance when the
            ' logo is larger than the form. The Catch block then uses the fixed position.
            _x = Random_Pic.Next(Area_Width - Width)
            _y = Random_Pic.Next(Area_Height - Height)


            'make sure the logo has room if album art is not being used.. 
            If Not (CydaLor.GameEx.Jukebox.Song = Nothing) Then
                If CydaLor.Logger.Setup.Debug_Mode = True Then log.Log_Data(("Using album art for logo!"), "ATTRACT RANDOMIZE")
                ' This narrows the y range by 175, so the logo sits at least 175 px higher than the
                ' full logo height alone would need.
                Dim Small_Height As Integer = Height + 175
                _y = Random_Pic.Next(Area_Height - Small_Height)
            End If

            PicLogo.Location = New Point(_x, _y)

            'show the image after we move it
            PicLogo.Visible = True
            If CydaLor.Logger.Setup.Debug_Mode = True Then log.Log_Data(("X: " & _x.ToString & " Y: " & _y.ToString), "ATTRACT RANDOMIZE")
        Catch ex As Exception
            ' Fallback position: 75 px right of and below the origin of the form's bounds.
            PicLogo.Location = New Point(Me.Bounds.Location.X + 75, Me.Bounds.Location.Y + 75)
            PicLogo.Visible = True
            If CydaLor.Logger.Setup.Debug_Mode = True Then log.Log_Error(("Could not randomize pic location! Using default!"), "ATTRACT RANDOMIZE")
        End Try


        If CydaLor.Logger.Setup.Debug_Mode = True Then log.Log_Data(("Picture location randomized OK!"), "ATTRACT RANDOMIZE")
        ' Restarted here because Pic_Elapsed_Handler stops the timer before calling this method.
        Pic_Timer.Start()

    End Sub
    '$$$$$$$$$$$$$$$$$$$$$$$$$
    Private Sub Pic_Elapsed_Handler(ByVal sender As Object, ByVal e As ElapsedEventArgs)
        Tick_Count = Tick_Count + 1
        If Tick_Count = Total_Ticks Then
            Tick_Count = 0
            GC.Collect()
            ' The timer is stopped during the move so no tick is counted mid-move;
            ' Randomize_Pic_Location starts it again at its end.
            Pic_Timer.Stop()
            Randomize_Pic_Location()
        End If
    End Sub

    '$$$$$$$$$$$$$$$$$$$$$$$$$
    Private Sub Watch_Elapsed_Handler(ByVal sender As Object, ByVal e As ElapsedEventArgs)
        'Look for Jukebox
        If Jukebox.Settings.Juke_Active = True Then
            ' Once the jukebox is active, polling hands over to Album_Timer; Watch_Timer is
            ' restarted only when Album_Elapsed_Handler sees the jukebox stop.
            Album_Timer.Start()
            Watch_Timer.Stop()
        Else
            Album_Timer.Stop()
        End If
    End Sub
    '$$$$$$$$$$$$$$$$$$$$$$$$$
    Private Sub Album_Elapsed_Handler(ByVal sender As Object, ByVal e As ElapsedEventArgs)
        'Look for Jukebox
        If Jukebox.Settings.Juke_Active = True Then

            ' Song_Playing is updated even while a fetch is running. A song that changes during a
            ' fetch is therefore marked as seen and gets no fetch of its own.
            If Not (CydaLor.GameEx.Jukebox.Song = Nothing) And Not (CydaLor.GameEx.Jukebox.Song = Song_Playing) Then
                Song_Playing = CydaLor.GameEx.Jukebox.Song

                'use lastFM ALBUM Art!
                If Not Album_Updating Then
                    Album_Updating = True
                    ' Each branch runs its fetch on a new thread, and that thread is responsible
                    ' for clearing Album_Updating.
                    If Jukebox.Settings.Use_LastFM = True Then
                        Dim Get_Album_Thread As Thread = New Thread(AddressOf Get_LFM_Album_Art)
                        Get_Album_Thread.Start()
                    Else
                        Dim Get_Album_Thread As Thread = New Thread(AddressOf Get_Album_Art)
                        Get_Album_Thread.Start()
                    End If

                End If

            End If
        Else
            ' When the jukebox stops, the theme logo is restored and polling returns to
            ' Watch_Timer.
            PicLogo.Image = CydaLor.Themes.Images.Attract_Logo_Image
            Album_Timer.Stop()
            Watch_Timer.Start()
        End If
    End Sub

    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            ' Lets the form be shown without becoming the active window.
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Write-only and read once in the constructor, so a value set after the form is created has no
    ''' effect on that form.
    ''' </summary>
    Public Shared WriteOnly Property Screen_Number() As Integer
        Set(ByVal value As Integer)
            _Scr = value
        End Set
    End Property
    Shared _Scr As Integer = 0

    Private Sub Get_Album_Art()
        ' When called on a fetch thread, the method hands itself to Run_On_Form_Thread and returns
        ' before the Try block. The Finally that clears Album_Updating therefore belongs to the
        ' form-thread run.
        If Me.InvokeRequired Then
            Run_On_Form_Thread(Me, New MethodInvoker(AddressOf Get_Album_Art))
            Return
        End If

        Try
            Dim _searcher As New CydaLor.Searcher
            Dim _strings As New CydaLor.Strings

            If CydaLor.Logger.Setup.Debug_Mode = True Then log.Log_Data(("Getting album art for logo!"), "ATTRACT ALBUM ART")
            ' The logo stays hidden after this method; the next Randomize_Pic_Location call makes
            ' it visible again.
            PicLogo.Visible = False  ' hide the image while it is moving

            Dim imgx As Image = Nothing

            ' Artist and song give an album search, artist alone gives an artist-only search, and
            ' anything else leaves imgx empty for the default logo.
            If Not (CydaLor.GameEx.Jukebox.Artist = Nothing) And Not (CydaLor.GameEx.Jukebox.Song = Nothing) Then
                Dim Album_Path As String = IO.Path.Combine(Application.StartupPath, "MEDIA\ALBUMS")
                Dim _jukebox As New CydaLor.GameEx.Jukebox
                Dim Gameex_Artist As String = _strings.Strip_GameEx_Media_String(CydaLor.GameEx.Jukebox.Artist)
                Dim Gameex_Album As String = _strings.Strip_GameEx_Media_String(CydaLor.GameEx.Jukebox.Album)

                ' Looks first for an image named after Artist_Album and then for one named after
                ' the artist alone. Both names are passed through Strip_GameEx_Media_String first.
                Dim Image_Path = _searcher.Image_Search(Album_Path, (Gameex_Artist & "_" & Gameex_Album))
                If Image_Path = Nothing Then
                    'We didnt find album art, so look for Artist image
                    Image_Path = _searcher.Image_Search(Album_Path, Gameex_Artist)
                End If

                If Not (Image_Path = Nothing) And IO.File.Exists(Image_Path) Then
                    imgx = Image.FromFile(Image_Path.Replace("\", "/"))
                End If

                If CydaLor.Logger.Setup.Debug_Mode = True Then log.Log_Data(("Searching album art..."), "ATTRACT ALBUM ART")
                ' Album art gets a 350x350 box, even when the match came from the artist-only
                ' fallback.
                PicLogo.Width = 350
                PicLogo.Height = 350
                PicLogo.SizeMode = PictureBoxSizeMode.Zoom
            ElseIf Not (CydaLor.GameEx.Jukebox.Artist = Nothing) Then
                'no album found

                'Check for Artist pic
                Dim Artist_Path As String = IO.Path.Combine(Application.StartupPath, "MEDIA\ALBUMS")
                Dim _jukebox As New CydaLor.GameEx.Jukebox
                Dim Gameex_Artist As String = _strings.Strip_GameEx_Media_String(CydaLor.GameEx.Jukebox.Artist)

                Dim Image_Path = _searcher.Image_Search(Artist_Path, Gameex_Artist)
                If Not (Image_Path = Nothing) And IO.File.Exists(Image_Path) Then
                    imgx = Image.FromFile(Image_Path.Replace("\", "/"))
                End If
                If CydaLor.Logger.Setup.Debug_Mode = True Then log.Log_Data(("Searching artist art..."), "ATTRACT ALBUM ART")
                ' The artist-only case uses a wider 450x400 box.
                PicLogo.Width = 450
                PicLogo.Height = 400
                PicLogo.SizeMode = PictureBoxSizeMode.Zoom
            End If

            'See if we have an image loaded yet, if not use default image
            If imgx Is Nothing Then
                If CydaLor.Logger.Setup.Debug_Mode = True Then log.Log_Data(("No artwork found! Using default image!"), "ATTRACT ALBUM ART")
                imgx = CydaLor.Themes.Images.Attract_Logo_Image
                'Scale the logo down
                If CydaLor.Themes.Images.Attract_Logo_Image.Width <= 600 And CydaLor.Themes.Images.Attract_Logo_Image.Height <= 400 Then
                    PicLogo.Width = imgx.Width
                    PicLogo.Height = imgx.Height
                Else
                    If CydaLor.Themes.Images.Attract_Logo_Image.Width <= 600 Then
                        PicLogo.Width = CydaLor.Themes.Images.Attract_Logo_Image.Width
                    Else
                        PicLogo.Width = 600
                    End If

                    If CydaLor.Themes.Images.Attract_Logo_Image.Height <= 400 Then
                        PicLogo.Height = CydaLor.Themes.Images.Attract_Logo_Image.Height
                    Else
                        PicLogo.Height = 400
                    End If
                End If
            End If

            PicLogo.Image = imgx
            ' Unlike Attract_Load's CenterImage, Zoom scales any image to fit the box and keeps
            ' its aspect ratio.
            PicLogo.SizeMode = PictureBoxSizeMode.Zoom

            If CydaLor.Logger.Setup.Debug_Mode = True Then log.Log_Data(("Album art search completed!"), "ATTRACT ALBUM ART")
        Catch ex As Exception
            If CydaLor.Logger.Setup.Debug_Mode = True Then log.Log_Error(("Could not load album art!"), "ATTRACT ALBUM ART")
        Finally
            ' Clearing the flag in Finally lets the next song change start a fetch, even if this
            ' search threw.
            Album_Updating = False
        End Try
    End Sub
    Private Sub Get_LFM_Album_Art()

        If CydaLor.Logger.Setup.Debug_Mode = True Then log.Log_Data(("Getting Last.FM album art for logo!"), "ATTRACT LFM ALBUM ART")

        ' This sleep runs on the fetch thread, so the form keeps responding while the Last.FM data
        ' fills in.
        Threading.Thread.Sleep(8000) 'give up to 8 seconds to find them images!
        If Me.InvokeRequired Then Run_On_Form_Thread(Me, New MethodInvoker(Sub() PicLogo.Visible = False)) 'hide album image 

        Dim ImagX As Image = Nothing

        ' Makes up to four download attempts and stops after the first one that returns an image.
        ' Each attempt uses the first non-empty URL from album large, album medium, track-album
        ' large and track-album medium, in that order.
        For counter = 0 To 3

            If Not ImagX Is Nothing Then
                Exit For 'we found it!
            End If

            If Not CydaLor.LastFM.Album.Info.Image_Large_URL = Nothing Then
                ImagX = CydaLor.LastFM.Workers.Download_Image(CydaLor.LastFM.Album.Info.Image_Large_URL)
            ElseIf Not CydaLor.LastFM.Album.Info.Image_Medium_URL = Nothing Then
                ImagX = CydaLor.LastFM.Workers.Download_Image(CydaLor.LastFM.Album.Info.Image_Medium_URL)
            ElseIf Not CydaLor.LastFM.Track.Info.Album_Image_Large_URL = Nothing Then
                ImagX = CydaLor.LastFM.Workers.Download_Image(CydaLor.LastFM.Track.Info.Album_Image_Large_URL)
            ElseIf Not CydaLor.LastFM.Track.Info.Album_Image_Medium_URL = Nothing Then
                ImagX = CydaLor.LastFM.Workers.Download_Image(CydaLor.LastFM.Track.Info.Album_Image_Medium_URL)
            End If

        Next

        ' When no download succeeds, the search falls back to local files. Get_Album_Art then
        ' clears Album_Updating.
        If Not ImagX Is Nothing Then
            Show_LFM_Album_Art(ImagX)
        Else
            'no Last.FM album found!  Do regular search just for kicks
            Get_Album_Art()
        End If

    End Sub

    Private Sub Show_LFM_Album_Art(ByVal ImagX As Image)
        If Me.InvokeRequired Then
            ' The image is passed along, so the form-thread run shows the same downloaded image.
            Run_On_Form_Thread(Me, New Action(Of Image)(AddressOf Show_LFM_Album_Art), ImagX)
            Return
        End If

        ' Last.FM art gets a fixed 250x250 box with Zoom scaling.
        PicLogo.Width = 250
        PicLogo.Height = 250

        PicLogo.Image = ImagX
        PicLogo.SizeMode = PictureBoxSizeMode.Zoom

        PicLogo.Visible = True
        If CydaLor.Logger.Setup.Debug_Mode = True Then log.Log_Data(("Last.FM Album Art search completed successfully!"), "ATTRACT LFM ALBUM ART")
        ' Clears the flag set by Album_Elapsed_Handler, ending this Last.FM fetch.
        Album_Updating = False
    End Sub
End Class
