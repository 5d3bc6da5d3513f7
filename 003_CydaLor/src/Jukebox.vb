' Shows a 180-pixel-high, screen-wide form along the bottom of a chosen screen with the current
' song, artist and album read from CydaLor.GameEx.Jukebox, plus an extra row and cover art that
' can be filled from Last.fm. A one-second timer polls for a new song and rebuilds the rows
' through Build_Labels. It also fades the form out after five ticks without a song. A 175 ms timer
' scrolls any row whose text is wider than its label and watches for Shift+Tab and Shift+Space.
' Build_Labels either fills the rows itself or hands them to Load_LastFM_Info on a worker thread,
' and Label_Updating keeps the scroller away from rows being rebuilt. The fade routines,
' Check_Key_State and the closing handler share the Fading flag.
Imports CydaLor

Public Class Jukebox

    ''' <summary>
    ''' Win32 call whose result is nonzero when the key is down or was pressed since the previous
    ''' call; Check_Key_State only tests for nonzero.
    ''' </summary>
    Public Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Integer) As Integer

    ''' <summary>
    ''' Shared switches, so every Jukebox instance and any other code sees the same values.
    ''' </summary>
    Public Class Settings

        Public Shared Disable_Juke As Boolean = False
        Public Shared Use_LastFM As Boolean = False
        ''' <summary>
        ''' Index into Screen.AllScreens, used by the constructor only when _Scr is still 0.
        ''' </summary>
        Public Shared Default_Screen As Integer = 1
        ''' <summary>
        ''' True from Jukebox_Load until Fade_Out_Form finishes fading out.
        ''' </summary>
        Public Shared Juke_Active As Boolean = False
        ''' <summary>
        ''' One-shot request: Check_For_TopMost counts four one-second ticks, sets TopMost and then
        ''' clears this flag.
        ''' </summary>
        Public Shared Make_Me_TopMost As Boolean = False

    End Class

    ''' <summary>
    ''' Song_Name also holds the last song seen, which Check_For_Juke_Update compares against GameEx
    ''' to detect a change.
    ''' </summary>
    Public Shared Song_Name As String = Nothing
    Public Shared Artist_Name As String = Nothing
    Public Shared Album_Name As String = Nothing

    Private Shared Song_Playing As String = Nothing

    ''' <summary>
    ''' Screen index set through Screen_Number; the constructor treats 0 as unset and replaces it
    ''' with Settings.Default_Screen.
    ''' </summary>
    Private Shared _Scr As Integer = 0

    ''' <summary>
    ''' The form's timers raise Tick on the form's thread. Scroll_Timer moves the marquee every 175
    ''' ms, and Tick_Timer polls the track every second.
    ''' </summary>
    Private WithEvents Scroll_Timer As New Timer
    Private WithEvents Tick_Timer As New Timer

    Private log As New Logger

    ''' <summary>
    ''' Used to start lookups; Load_LastFM_Info reads the results back through the shared
    ''' LastFM.Track.Info, LastFM.Album.Info and LastFM.Artist.Info.
    ''' </summary>
    Private track As New LastFM.Track
    Private album As New LastFM.Album
    Private artist As New LastFM.Artist

    ''' <summary>
    ''' Counts consecutive one-second ticks with no song; the form fades out when it reaches 5.
    ''' </summary>
    Private Delay_Tick As Integer = 0
    ''' <summary>
    ''' Counts ticks while Settings.Make_Me_TopMost is raised.
    ''' </summary>
    Private Check_Me_Tick As Integer = 0

    ''' <summary>
    ''' True while the rows are being rebuilt, and Scroll_Elapsed_Handler skips all scrolling
    ''' meanwhile so it never rotates half-built text.
    ''' </summary>
    Private Label_Updating As Boolean = False

    ''' <summary>
    ''' Last.fm lookups run one at a time. Each new track counts LastFM_Lookup up, and a lookup that
    ''' a newer track has superseded while it waited is dropped.
    ''' </summary>
    Private LastFM_Lock As New Object
    Private LastFM_Lookup As Integer = 0

    ''' <summary>
    ''' True for the whole length of any fade. Check_Key_State ignores Shift+Tab while it is set,
    ''' and Jukebox_Close waits for it to clear.
    ''' </summary>
    Private Fading As Boolean = False

    ''' <summary>
    ''' Pause at the start of each scroll cycle: 20 ticks of 175 ms hold the text still for about
    ''' 3.5 seconds.
    ''' </summary>
    Private Const Total_Ticks As Integer = 20
    ''' <summary>
    ''' Six spaces appended to any text that overflows its label, giving a gap before the text
    ''' repeats; its length also sets how many ticks pass after it reaches the front.
    ''' </summary>
    Private Const Seperator As String = "      "

    ''' <summary>
    ''' True while the user has hidden the form with Shift+Tab; Tick_Elapsed_Handler then skips its
    ''' show and auto-close steps.
    ''' </summary>
    Private Display_Hiding As Boolean = False

    ''' <summary>
    ''' Marquee state for each row, repeated for artist, album and extra: Scroll marks a row that
    ''' overflows, Start holds it still, Tick counts that pause, and Rest counts ticks once the
    ''' separator reaches the front.
    ''' </summary>
    Private Song_Start As Boolean = False
    Private Song_Scroll As Boolean = False
    Private Song_Tick As Integer = 0
    Private Song_Rest As Integer = 0

    Private Artist_Start As Boolean = False
    Private Artist_Scroll As Boolean = False
    Private Artist_Tick As Integer = 0
    Private Artist_Rest As Integer = 0

    Private Album_Start As Boolean = False
    Private Album_Scroll As Boolean = False
    Private Album_Tick As Integer = 0
    Private Album_Rest As Integer = 0

    Private Extra_Start As Boolean = False
    Private Extra_Scroll As Boolean = False
    Private Extra_Tick As Integer = 0
    Private Extra_Rest As Integer = 0

    ''' <summary>
    ''' Windows virtual-key codes read by Check_Key_State.
    ''' </summary>
    Private Const VK_TAB As Integer = &H9
    Private Const VK_SHIFT As Integer = &H10
    Private Const VK_SPACE As Integer = &H20

    ''' <summary>
    ''' Returning True lets the form appear without taking focus from the window that has it.
    ''' </summary>
    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Must be set before the constructor runs, since New reads _Scr once to choose the display.
    ''' </summary>
    Public Shared WriteOnly Property Screen_Number() As Integer
        Set(ByVal value As Integer)
            _Scr = value
        End Set
    End Property

    Public Sub New()

        Me.InitializeComponent()

        ' Double-buffered user painting avoids redrawing artifacts when the labels change on every
        ' scroll tick.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)

        Me.BackColor = Color.Black

        ' Both timers stay off until Jukebox_Load starts them, so no tick fires before the rows
        ' are first built.
        Scroll_Timer.Interval = 175
        Scroll_Timer.Enabled = False
        Tick_Timer.Interval = 1000
        Tick_Timer.Enabled = False

        If _Scr = 0 Then
            _Scr = Settings.Default_Screen
        End If

        ' Screen.AllScreens is zero-based, and an index at or past its count gives the last screen.
        Dim Display As Screen = Screen.AllScreens(Math.Min(_Scr, Screen.AllScreens.Length - 1))

        Me.StartPosition = FormStartPosition.Manual
        ' Starts fully transparent; Fade_In_Form raises the opacity once the Shown event fires.
        Me.Opacity = 0
        ' Bounds first covers the whole screen, then the height is cut to 180 and the form is
        ' moved to the bottom edge; a 1920x1080 screen at (0,0) gives a 1920-wide strip at
        ' (0,900).
        Me.Bounds = Display.Bounds

        Me.Height = 180
        Me.Width = Display.Bounds.Width
        Me.Location = New Point(Display.Bounds.Location.X, Display.Bounds.Location.Y + Display.Bounds.Height - Me.Height)
        Me.TopMost = True

        ' Runs after Width is set, because the value labels are sized from the screen width.
        Setup_Fonts(Display)

        Me.LabelSong.Text = ""
        Me.LabelArtist.Text = ""
        Me.LabelAlbum.Text = ""
        Me.LabelTitleExtra.Text = ""
        Me.LabelExtra.Text = ""

        ' With Last.fm on, the four rows sit about 40 pixels apart to fit the extra row. Without
        ' it, three rows are spaced 55 pixels apart and the extra row is moved to the top edge.
        If Settings.Use_LastFM = True Then
            Me.LabelTitleSong.Location = New Point(226, 23)
            Me.LabelSong.Location = New Point(415, 23)
            Me.LabelTitleArtist.Location = New Point(226, 64)
            Me.LabelArtist.Location = New Point(415, 64)
            Me.LabelTitleAlbum.Location = New Point(226, 106)
            Me.LabelAlbum.Location = New Point(415, 106)
            Me.LabelTitleExtra.Location = New Point(226, 145)
            Me.LabelExtra.Location = New Point(415, 145)
        Else
            Me.LabelTitleSong.Location = New Point(226, 35)
            Me.LabelSong.Location = New Point(415, 35)
            Me.LabelTitleArtist.Location = New Point(226, 90)
            Me.LabelArtist.Location = New Point(415, 90)
            Me.LabelTitleAlbum.Location = New Point(226, 145)
            Me.LabelAlbum.Location = New Point(415, 145)
            Me.LabelTitleExtra.Location = New Point(226, 0)
            Me.LabelExtra.Location = New Point(415, 0)
        End If

        If Settings.Use_LastFM Then
            Me.BackgroundImage = Themes.Images.Jukebox_LFM_BG_Image
        Else
            Me.BackgroundImage = Themes.Images.Jukebox_BG_Image
        End If

        Me.BackgroundImageLayout = ImageLayout.Stretch
        Me.Picture_Snap.SizeMode = PictureBoxSizeMode.Zoom

    End Sub

    ''' <summary>
    ''' Gives all eight labels the same 14-point EmuLogic font and the height of one measured "X",
    ''' so each row is a single line. The value labels start at x 415 and are screen width minus 417
    ''' wide, which ends them 2 pixels short of the right edge.
    ''' </summary>
    Private Sub Setup_Fonts(ByVal s As Screen)
        Dim Font As Font = Fonts.EmuLogic(14, FontStyle.Regular)
        Dim Font_Size As SizeF = Fonts.Measure_EmuLogic("X", 14, FontStyle.Regular)
        With LabelTitleSong
            .Font = Font
            .ForeColor = Themes.Font.Juke_Info1_Font_Color
            .Height = Font_Size.Height
        End With
        With LabelTitleArtist
            .Font = Font
            .ForeColor = Themes.Font.Juke_Info2_Font_Color
            .Height = Font_Size.Height
        End With
        With LabelTitleAlbum
            .Font = Font
            .ForeColor = Themes.Font.Juke_Info3_Font_Color
            .Height = Font_Size.Height
        End With
        With LabelTitleExtra
            .Font = Font
            .ForeColor = Themes.Font.Juke_Info4_Font_Color
            .Height = Font_Size.Height
        End With
        With LabelSong
            .Font = Font
            .ForeColor = Themes.Font.Juke_Info1_Font_Color
            .Width = s.Bounds.Width - 417
            .Height = Font_Size.Height
        End With
        With LabelArtist
            .Font = Font
            .ForeColor = Themes.Font.Juke_Info2_Font_Color
            .Width = s.Bounds.Width - 417
            .Height = Font_Size.Height
        End With
        With LabelAlbum
            .Font = Font
            .ForeColor = Themes.Font.Juke_Info3_Font_Color
            .Width = s.Bounds.Width - 417
            .Height = Font_Size.Height
        End With
        With LabelExtra
            .Font = Font
            .ForeColor = Themes.Font.Juke_Info4_Font_Color
            .Width = s.Bounds.Width - 417
            .Height = Font_Size.Height
        End With
    End Sub

    ''' <summary>
    ''' Clears the shared names and Song_Playing left from any earlier instance before Build_Labels
    ''' reads the current track. It then starts both timers and marks the jukebox active.
    ''' </summary>
    Private Sub Jukebox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Song_Name = Nothing
        Album_Name = Nothing
        Artist_Name = Nothing
        Song_Playing = Nothing

        Build_Labels()

        Tick_Timer.Enabled = True
        Scroll_Timer.Enabled = True

        Tick_Timer.Start()
        Scroll_Timer.Start()

        Settings.Juke_Active = True

    End Sub

    ''' <summary>
    ''' Fades in on its own thread, so the form's thread is not held while the loop sleeps between
    ''' 50 ms steps.
    ''' </summary>
    Private Sub Jukebox_Show(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        Dim Form_Fader As New Threading.Thread(AddressOf Fade_In_Form)

        Form_Fader.Start()

    End Sub

    ''' <summary>
    ''' The close finishes later, because Fade_Out_Form ends by asking the form's thread to run
    ''' Close.
    ''' </summary>
    Private Sub Close_Juke_Form()

        Dim Form_Fader As New Threading.Thread(AddressOf Fade_Out_Form)

        Form_Fader.Start()

    End Sub

    ''' <summary>
    ''' Stops both timers so no rebuild or scroll starts while closing, then blocks until any
    ''' running fade clears Fading.
    ''' </summary>
    Private Sub Jukebox_Close(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Tick_Timer.Stop()
        Scroll_Timer.Stop()

        Do While Fading = True
            Threading.Thread.Sleep(250)
        Loop

        GC.Collect()

    End Sub

    ''' <summary>
    ''' Runs on the worker thread started by Build_Labels while holding LastFM_Lock, so only one
    ''' lookup fills the rows at a time.
    ''' </summary>
    Private Sub Load_LastFM_Info()

        Dim s As String
        Dim a As String
        Dim b As String

        Dim Strings As New CydaLor.Strings

        ' Set again because this runs after Build_Labels has returned; every exit path below
        ' clears it.
        Label_Updating = True

        ' Works on local copies, so the cleanup below changes only what is shown; the Last.fm
        ' queries further down still pass the raw shared names.
        s = Song_Name
        a = Album_Name
        b = Artist_Name

        If s IsNot Nothing Then

            ' Contains is checked on the lowercased text, so "EXPLICIT" matches too; only marked
            ' titles lose their bracketed parts and leftover parentheses, and are then trimmed.
            If s.ToLower.Contains("explicit") Or s.ToLower.Contains("edited") Or s.ToLower.Contains("bonus tracks") Then

                s = Strings.Remove_Bracketed_Text(s)
                s = s.Replace(")", "")
                s = s.Replace("(", "")
                s = s.Trim

            End If

            ' Collapses runs of two or more whitespace characters into one space, so "A   B"
            ' becomes "A B".
            s = System.Text.RegularExpressions.Regex.Replace(s, "\s{2,}", " ")

            Me.LabelTitleSong.Text = "PLAYING:"
            Me.LabelSong.Text = s

            ' Measured with the same font and size Setup_Fonts gave the label, so the comparison
            ' with the label width is in the same pixels.
            Dim SongSize As SizeF = Fonts.Measure_EmuLogic(Me.LabelSong.Text, 14, FontStyle.Regular)

            If Logger.Setup.Debug_Mode = True Then
                log.Log_Data(SongSize.Width, "SONG TW")
                log.Log_Data(Me.LabelSong.Width, "SONG LW")
                log.Log_Data(Me.LabelSong.Text, "SONG")
            End If

            ' Only text wider than its label scrolls. The separator is appended once here and then
            ' rotates along with the text.
            If SongSize.Width > Me.LabelSong.Width Then
                Me.LabelSong.Text += Seperator
                Me.Song_Start = True
                Me.Song_Scroll = True
            End If

        Else

            Me.LabelTitleSong.Text = ""
            Me.LabelSong.Text = "Song was unavailable!"

        End If

        If b IsNot Nothing Then

            b = System.Text.RegularExpressions.Regex.Replace(b, "\s{2,}", " ")

            Me.LabelTitleArtist.Text = "ARTIST:"
            Me.LabelArtist.Text = b

            Dim ArtistSize As SizeF = Fonts.Measure_EmuLogic(Me.LabelArtist.Text, 14, FontStyle.Regular)

            If Logger.Setup.Debug_Mode = True Then
                log.Log_Data(ArtistSize.Width, "ARTIST TW")
                log.Log_Data(Me.LabelArtist.Width, "ARTIST LW")
                log.Log_Data(Me.LabelArtist.Text, "ARTIST")
            End If

            If ArtistSize.Width > Me.LabelArtist.Width Then
                Me.LabelArtist.Text += Seperator
                Me.Artist_Start = True
                Me.Artist_Scroll = True
            End If

        Else

            Me.LabelTitleArtist.Text = ""
            Me.LabelArtist.Text = ""

        End If

        If a IsNot Nothing Then

            If a.ToLower.Contains("explicit") Or Album_Name.ToLower.Contains("edited") Or a.ToLower.Contains("bonus tracks") Then

                a = Strings.Remove_Bracketed_Text(a)
                a = a.Replace(")", "")
                a = a.Replace("(", "")
                a = a.Trim

            End If

            a = System.Text.RegularExpressions.Regex.Replace(a, "\s{2,}", " ")

            Me.LabelTitleAlbum.Text = "ALBUM:"
            Me.LabelAlbum.Text = a

            Dim AlbumSize As SizeF = Fonts.Measure_EmuLogic(Me.LabelAlbum.Text, 14, FontStyle.Regular)

            If Logger.Setup.Debug_Mode = True Then
                log.Log_Data(AlbumSize.Width, "ALBUM TW")
                log.Log_Data(Me.LabelAlbum.Width, "ALBUM LW")
                log.Log_Data(Me.LabelAlbum.Text, "ALBUM")
            End If

            If AlbumSize.Width > Me.LabelAlbum.Width Then
                Me.LabelAlbum.Text += Seperator
                Me.Album_Start = True
                Me.Album_Scroll = True
            End If

        Else

            Me.LabelTitleAlbum.Text = ""
            Me.LabelAlbum.Text = ""

        End If

        ' With no artist there is nothing to query, so the row shows Unavailable, the extra row
        ' shows a metadata notice, and local art is tried before leaving.
        If Artist_Name Is Nothing Then

            Me.LabelTitleArtist.Text = "Artist:"
            Me.LabelArtist.Text = "Unavailable"

            Me.LabelTitleExtra.Text = ""
            Me.LabelExtra.Text = "-GameEx could not retrieve your track informaition! Please update your meta data!-"

            Dim ExtraSize As SizeF = Fonts.Measure_EmuLogic(Me.LabelExtra.Text, 14, FontStyle.Regular)

            If ExtraSize.Width > Me.LabelExtra.Width Then
                Me.LabelExtra.Text += Seperator
                Me.Extra_Start = True
                Me.Extra_Scroll = True
            End If

            Setup_Album_Image()

            Label_Updating = False

            Exit Sub

        Else

            ' Stays on screen while the network checks and lookups below run.
            Me.LabelTitleExtra.Text = "SEARCHING"
            Me.LabelExtra.Text = "FOR LAST.FM DATA..."

        End If

        ' IsAvailable only reports that some network is up; the ping, with a 10-second timeout,
        ' checks the host. Either failure clears the extra row and falls back to local art.
        If My.Computer.Network.IsAvailable Then

            If My.Computer.Network.Ping("www.lastfm.com", 10000) = False Then

                log.Log_Error("Connection to Last.FM could not be established!", "Last.FM")
                Me.LabelTitleExtra.Text = ""
                Me.LabelExtra.Text = ""

                Setup_Album_Image()

                Label_Updating = False

                Exit Sub

            End If

        Else

            log.Log_Error("No internet connection available!", "Last.FM")
            Me.LabelTitleExtra.Text = ""
            Me.LabelExtra.Text = ""

            Setup_Album_Image()

            Label_Updating = False

            Exit Sub

        End If

        LastFM.Clear_All()

        Dim AC As String = Nothing ' Artist Cleaned
        Dim Alc As String = Nothing ' Album Cleaned
        Dim SC As String = Nothing ' Song Cleaned

        ' Any exception from Remove_Bracketed_Text leaves the cleaned name Nothing, which skips
        ' the query that depends on it.
        Try
            AC = Strings.Remove_Bracketed_Text(Artist_Name)
        Catch ex As Exception
            AC = Nothing
        End Try

        ' Without a usable artist no query is made, and the picture shows the no-image art.
        If AC = Nothing Then

            Me.Picture_Snap.Image = Themes.Images.Jukebox_No_Image
            Me.Picture_Snap.SizeMode = PictureBoxSizeMode.Zoom

            Label_Updating = False

            Exit Sub

        End If

        Try
            Alc = Strings.Remove_Bracketed_Text(Album_Name)
        Catch ex As Exception
            Alc = Nothing
        End Try

        Try
            SC = Strings.Remove_Bracketed_Text(Song_Name)
        Catch ex As Exception
            SC = Nothing
        End Try

        ' If LastFM.Workers.Check_Connection returns False, only local art is tried and the extra
        ' row keeps its searching text.
        If LastFM.Workers.Check_Connection = False Then

            Setup_Album_Image()
            Label_Updating = False

            Exit Sub

        Else

            ' Artist info is always requested here, and album and track info only when their
            ' cleaned names exist. The cleaned names decide which queries run, but the queries get
            ' the raw names.
            If AC <> Nothing Then

                Me.artist.Get_Artist_Info(Artist_Name, True)

                If AC <> Nothing And Alc <> Nothing Then
                    Me.album.Get_Album_Info(Artist_Name, Album_Name, True)
                End If

                If AC <> Nothing And SC <> Nothing Then
                    Me.track.Get_Track_Info(Artist_Name, Song_Name, True)
                End If

            Else

                AC = "Unavailable"

            End If

            ' The extra row uses the first text found, in this order: track wiki, album wiki, then
            ' artist bio. Like the other rows, it scrolls when wider than its label.
            If LastFM.Track.Info.Wiki_Summary <> Nothing Then

                Me.LabelTitleExtra.Text = "SONG BIO:"
                Me.LabelExtra.Text = ""
                Me.LabelExtra.Text = LastFM.Track.Info.Wiki_Summary

                Dim ExtraSize As SizeF = Fonts.Measure_EmuLogic(Me.LabelExtra.Text, 14, FontStyle.Regular)

                If Logger.Setup.Debug_Mode = True Then
                    log.Log_Data(ExtraSize.Width, "EXTRA TW")
                    log.Log_Data(Me.LabelExtra.Width, "EXTRA LW")
                    log.Log_Data(Me.LabelExtra.Text, "EXTRA")
                End If

                If ExtraSize.Width > Me.LabelExtra.Width Then
                    Me.LabelExtra.Text += Seperator
                    Me.Extra_Start = True
                    Me.Extra_Scroll = True
                End If

            ElseIf LastFM.Album.Info.Wiki_Summary <> Nothing Then

                Me.LabelTitleExtra.Text = "ALBM BIO:"
                Me.LabelExtra.Text = ""
                Me.LabelExtra.Text = LastFM.Album.Info.Wiki_Summary

                Dim ExtraSize As SizeF = Fonts.Measure_EmuLogic(Me.LabelExtra.Text, 14, FontStyle.Regular)

                If Logger.Setup.Debug_Mode = True Then
                    log.Log_Data(ExtraSize.Width, "EXTRA TW")
                    log.Log_Data(Me.LabelExtra.Width, "EXTRA LW")
                    log.Log_Data(Me.LabelExtra.Text, "EXTRA")
                End If

                If ExtraSize.Width > Me.LabelExtra.Width Then
                    Me.LabelExtra.Text += Seperator
                    Me.Extra_Start = True
                    Me.Extra_Scroll = True
                End If

            ElseIf LastFM.Artist.Info.Bio_Summary <> Nothing Then

                Me.LabelTitleExtra.Text = "BAND BIO:"
                Me.LabelExtra.Text = ""
                Me.LabelExtra.Text = LastFM.Artist.Info.Bio_Summary

                Dim ExtraSize As SizeF = Fonts.Measure_EmuLogic(Me.LabelExtra.Text, 14, FontStyle.Regular)

                If Logger.Setup.Debug_Mode = True Then
                    log.Log_Data(ExtraSize.Width, "EXTRA TW")
                    log.Log_Data(Me.LabelExtra.Width, "EXTRA LW")
                    log.Log_Data(Me.LabelExtra.Text, "EXTRA")
                End If

                If ExtraSize.Width > Me.LabelExtra.Width Then
                    Me.LabelExtra.Text += Seperator
                    Me.Extra_Start = True
                    Me.Extra_Scroll = True
                End If

            Else

                Me.LabelTitleExtra.Text = ""
                Me.LabelExtra.Text = ""

            End If

        End If

        ' Cleared before the image download, so scrolling resumes while the cover art loads.
        Label_Updating = False

        Setup_LastFM_Album_Image()

    End Sub

    ''' <summary>
    ''' Resets all four rows and their scroll flags, then reads the current track from
    ''' CydaLor.GameEx.Jukebox. The timer handlers set Label_Updating before calling this. The local path
    ''' clears it at the end, while the Last.fm path leaves that to Load_LastFM_Info and returns at
    ''' once.
    ''' </summary>
    Private Sub Build_Labels()

        Dim Strings As New CydaLor.Strings

        Me.LabelTitleSong.Text = ""
        Me.LabelSong.Text = ""
        Me.Song_Start = False
        Me.Song_Scroll = False

        Me.LabelTitleArtist.Text = ""
        Me.LabelArtist.Text = ""
        Me.Artist_Start = False
        Me.Artist_Scroll = False

        Me.LabelTitleAlbum.Text = ""
        Me.LabelAlbum.Text = ""
        Me.Album_Start = False
        Me.Album_Scroll = False

        Me.LabelTitleExtra.Text = ""
        Me.LabelExtra.Text = ""
        Me.Extra_Start = False
        Me.Extra_Scroll = False

        Song_Name = CydaLor.GameEx.Jukebox.Song
        Artist_Name = CydaLor.GameEx.Jukebox.Artist
        Album_Name = CydaLor.GameEx.Jukebox.Album

        ' With Last.fm on, the rows stay cleared and the picture shows the loading image until the
        ' worker fills them.
        If Settings.Use_LastFM = True Then

            Me.Picture_Snap.Image = Themes.Images.Jukebox_Loading_Image
            Me.Picture_Snap.SizeMode = PictureBoxSizeMode.Zoom

            ' Each call bumps the counter and the thread keeps its own copy in Lookup. A thread
            ' that gets the lock after a newer call has bumped it again skips its lookup, so among
            ' several waiting threads only the newest does the work.
            LastFM_Lookup += 1
            Dim Lookup As Integer = LastFM_Lookup
            Dim LastFM_Thread As New Threading.Thread(Sub()
                                                          SyncLock LastFM_Lock
                                                              If Lookup = LastFM_Lookup Then Load_LastFM_Info()
                                                          End SyncLock
                                                      End Sub)

            LastFM_Thread.Start()

            Exit Sub

        End If

        ' Fills the rows like Load_LastFM_Info, but without removing bracketed text.
        If Song_Name IsNot Nothing Then

            Dim s As String = Song_Name
            s = System.Text.RegularExpressions.Regex.Replace(s, "\s{2,}", " ")

            Me.LabelTitleSong.Text = "PLAYING:"
            Me.LabelSong.Text = s

            Dim SongSize As SizeF = Fonts.Measure_EmuLogic(Me.LabelSong.Text, 14, FontStyle.Regular)

            If Logger.Setup.Debug_Mode = True Then
                log.Log_Data(SongSize.Width, "SONG TW")
                log.Log_Data(Me.LabelSong.Width, "SONG LW")
                log.Log_Data(Me.LabelSong.Text, "SONG")
            End If

            If SongSize.Width > Me.LabelSong.Width Then
                Me.LabelSong.Text += Seperator
                Me.Song_Start = True
                Me.Song_Scroll = True
            End If

        Else

            Me.LabelTitleSong.Text = ""
            Me.LabelSong.Text = "Song was unavailable!"

        End If

        If Artist_Name IsNot Nothing Then

            Dim a As String = Artist_Name
            a = System.Text.RegularExpressions.Regex.Replace(a, "\s{2,}", " ")

            Me.LabelTitleArtist.Text = "ARTIST:"
            Me.LabelArtist.Text = a

            Dim ArtistSize As SizeF = Fonts.Measure_EmuLogic(Me.LabelArtist.Text, 14, FontStyle.Regular)

            If Logger.Setup.Debug_Mode = True Then
                log.Log_Data(ArtistSize.Width, "ARTIST TW")
                log.Log_Data(Me.LabelArtist.Width, "ARTIST LW")
                log.Log_Data(Me.LabelArtist.Text, "ARTIST")
            End If

            If ArtistSize.Width > Me.LabelArtist.Width Then
                Me.LabelArtist.Text += Seperator
                Me.Artist_Start = True
                Me.Artist_Scroll = True
            End If

        Else

            Me.LabelTitleArtist.Text = ""
            Me.LabelArtist.Text = ""

        End If

        If Album_Name IsNot Nothing Then

            Dim a As String = Album_Name
            a = System.Text.RegularExpressions.Regex.Replace(a, "\s{2,}", " ")

            Me.LabelTitleAlbum.Text = "ALBUM:"
            Me.LabelAlbum.Text = a

            Dim AlbumSize As SizeF = Fonts.Measure_EmuLogic(Me.LabelAlbum.Text, 14, FontStyle.Regular)

            If Logger.Setup.Debug_Mode = True Then
                log.Log_Data(AlbumSize.Width, "ALBUM TW")
                log.Log_Data(Me.LabelAlbum.Width, "ALBUM LW")
                log.Log_Data(Me.LabelAlbum.Text, "ALBUM")
            End If

            If AlbumSize.Width > Me.LabelAlbum.Width Then
                Me.LabelAlbum.Text += Seperator
                Me.Album_Start = True
                Me.Album_Scroll = True
            End If

        Else

            Me.LabelTitleAlbum.Text = ""
            Me.LabelAlbum.Text = ""

        End If

        ' Local cover art is searched only when both artist and album are known; otherwise the
        ' no-image picture is stretched to fill the box.
        If Artist_Name <> Nothing And Album_Name <> Nothing Then

            Setup_Album_Image()

        Else

            Me.Picture_Snap.Image = Themes.Images.Jukebox_No_Image
            Me.Picture_Snap.SizeMode = PictureBoxSizeMode.StretchImage

        End If

        ' The local path clears the flag itself, since no worker thread will run.
        Label_Updating = False

    End Sub

    ''' <summary>
    ''' Checks six Last.fm image URLs in a fixed order (album, then the track's album, then the
    ''' artist, each extra large before large) and downloads only the first non-empty one. If that
    ''' download gives no image, it uses local art without trying the remaining URLs.
    ''' </summary>
    Private Sub Setup_LastFM_Album_Image()

        Dim img As Image = Nothing

        If LastFM.Album.Info.Image_Extra_Large_URL <> Nothing Then
            img = LastFM.Workers.Download_Image(LastFM.Album.Info.Image_Extra_Large_URL)
        ElseIf LastFM.Album.Info.Image_Large_URL <> Nothing Then
            img = LastFM.Workers.Download_Image(LastFM.Album.Info.Image_Large_URL)
        ElseIf LastFM.Track.Info.Album_Image_Extra_Large_URL <> Nothing Then
            img = LastFM.Workers.Download_Image(LastFM.Track.Info.Album_Image_Extra_Large_URL)
        ElseIf LastFM.Track.Info.Album_Image_Large_URL <> Nothing Then
            img = LastFM.Workers.Download_Image(LastFM.Track.Info.Album_Image_Large_URL)
        ElseIf LastFM.Artist.Info.Image_Extra_Large_URL <> Nothing Then
            img = LastFM.Workers.Download_Image(LastFM.Artist.Info.Image_Extra_Large_URL)
        ElseIf LastFM.Artist.Info.Image_Large_URL <> Nothing Then
            img = LastFM.Workers.Download_Image(LastFM.Artist.Info.Image_Large_URL)
        End If

        If img IsNot Nothing Then
            Me.Picture_Snap.Image = img
        Else
            Setup_Album_Image()
        End If

    End Sub

    ''' <summary>
    ''' Searches MEDIA\ALBUMS under the application folder for "Artist_Album" first, then for the
    ''' artist alone; artist "X" with album "Y" tries "X_Y" and then "X". The names come from
    ''' CydaLor.GameEx.Jukebox, not from the shared fields.
    ''' </summary>
    Private Sub Setup_Album_Image()

        Dim Strings As New CydaLor.Strings
        Dim Searcher As New Searcher

        ' Checks the shared Artist_Name, though the search below is built from the GameEx values.
        If Artist_Name = Nothing Then
            Me.Picture_Snap.Image = Themes.Images.Jukebox_No_Image
        Else
            Dim img As Image = Nothing
            Dim dir As String = IO.Path.Combine(Application.StartupPath, "MEDIA\ALBUMS")
            Dim g As New CydaLor.GameEx.Jukebox
            Dim Ar As String = Strings.Strip_GameEx_Media_String(CydaLor.GameEx.Jukebox.Artist)
            Dim Al As String = Strings.Strip_GameEx_Media_String(CydaLor.GameEx.Jukebox.Album)
            ' The artist and album are joined with an underscore, and the search falls back to the
            ' artist alone when no combined match is found.
            Dim i As String = Searcher.Image_Search(dir, Ar & "_" & Al)
            If i = Nothing Then i = Searcher.Image_Search(dir, Ar)
            ' The file must still exist when checked, and its backslashes are changed to forward
            ' slashes before loading.
            If i <> Nothing And IO.File.Exists(i) Then img = Image.FromFile(i.Replace("\", "/"))
            If img Is Nothing Then img = Themes.Images.Jukebox_No_Image
            Me.Picture_Snap.Image = img
        End If

        Me.Picture_Snap.SizeMode = PictureBoxSizeMode.Zoom

    End Sub

    ''' <summary>
    ''' Returns True only when GameEx reports a song different from Song_Name, and stores it so the
    ''' same change is not reported twice. A song that turns to Nothing returns False and leaves
    ''' Song_Name as it was.
    ''' </summary>
    Private Function Check_For_Juke_Update() As Boolean

        If CydaLor.GameEx.Jukebox.Song <> Nothing Then

            If CydaLor.GameEx.Jukebox.Song <> Song_Name Then

                If Logger.Setup.Debug_Mode = True Then
                    log.Log_Data(CydaLor.GameEx.Jukebox.Song, "JUKEBOX UD REG")
                    log.Log_Data(Song_Name, "JUKEBOX CURRENT")
                End If

                Song_Name = CydaLor.GameEx.Jukebox.Song

                Return True

            Else

                Return False

            End If

        Else

            Return False

        End If

    End Function

    Private Sub Tick_Elapsed_Handler(ByVal sender As Object, ByVal e As EventArgs) Handles Tick_Timer.Tick

        Check_For_TopMost()

        ' While hidden with Shift+Tab, the show and auto-close steps are skipped, but song changes
        ' still rebuild the rows.
        If Display_Hiding = False Then

            If CydaLor.GameEx.Jukebox.Song <> Nothing Then

                Delay_Tick = 0
                Me.Show()

            Else

                ' Five ticks in a row without a song, about five seconds, fade the form out and
                ' close it; any tick with a song resets the count and shows the form.
                Delay_Tick += 1

                If Delay_Tick = 5 Then

                    Delay_Tick = 0

                    Close_Juke_Form()

                    Exit Sub

                End If

            End If

        End If

        If Check_For_Juke_Update() = True Then
            ' Set before Build_Labels so that no scroll tick can run between the row reset and the
            ' new text.
            Label_Updating = True
            Build_Labels()
        End If

    End Sub

    Private Sub Scroll_Elapsed_Handler(ByVal sender As Object, ByVal e As EventArgs) Handles Scroll_Timer.Tick

        ' Each tick polls the keys first. Shift+Space rebuilds all rows from the current track and
        ' skips scrolling for this tick.
        If Check_Key_State() = True Then

            Label_Updating = True
            Build_Labels()

            Exit Sub

        End If

        Dim Strings As New CydaLor.Strings

        If Label_Updating = False Then

            ' Cycle for each row: hold still for Total_Ticks ticks, then call Scroll_Text every
            ' tick. When the text begins with the separator, Rest goes to 1 and rises by one per
            ' tick. On the tick it reaches 6 the row returns to the pause, so it scrolls on that
            ' tick and five more before stopping.
            If Me.Song_Scroll = True Then

                If Me.Song_Start = True Then

                    Song_Tick += 1

                    If Song_Tick = Total_Ticks Then
                        Me.Song_Start = False
                        Song_Tick = 0
                    End If

                Else

                    If Song_Rest <> 0 Then
                        Song_Rest += 1
                    End If

                    If Song_Rest = Seperator.Length Then
                        Song_Rest = 0
                        Me.Song_Start = True
                    End If

                    ' Substring needs at least six characters, and the separator appended to every
                    ' scrolling row provides them.
                    Dim s As String = Me.LabelSong.Text.Substring(0, Seperator.Length)

                    If s = Seperator Then Song_Rest = 1

                    Me.LabelSong.Text = Strings.Scroll_Text(Me.LabelSong.Text)

                End If

            End If

            If Me.Artist_Scroll = True Then

                If Me.Artist_Start = True Then

                    Artist_Tick += 1

                    If Artist_Tick = Total_Ticks Then
                        Me.Artist_Start = False
                        Artist_Tick = 0
                    End If

                Else

                    If Artist_Rest <> 0 Then
                        Artist_Rest += 1
                    End If

                    If Artist_Rest = Seperator.Length Then
                        Artist_Rest = 0
                        Me.Artist_Start = True
                    End If

                    Dim a As String = Me.LabelArtist.Text.Substring(0, Seperator.Length)

                    If a = Seperator Then Artist_Rest = 1

                    Me.LabelArtist.Text = Strings.Scroll_Text(Me.LabelArtist.Text)

                End If

            End If

            If Me.Album_Scroll = True Then

                If Me.Album_Start = True Then

                    Album_Tick += 1

                    If Album_Tick = Total_Ticks Then
                        Me.Album_Start = False
                        Album_Tick = 0
                    End If

                Else

                    If Album_Rest <> 0 Then
                        Album_Rest += 1
                    End If

                    If Me.Album_Rest = Seperator.Length Then
                        Album_Rest = 0
                        Me.Album_Start = True
                    End If

                    Dim a As String = Me.LabelAlbum.Text.Substring(0, Seperator.Length)

                    If a = Seperator Then Album_Rest = 1

                    Me.LabelAlbum.Text = Strings.Scroll_Text(Me.LabelAlbum.Text)

                End If

            End If

            ' The extra row scrolls only with Last.fm on, since only Load_LastFM_Info fills it.
            If Settings.Use_LastFM = True Then

                If Me.Extra_Scroll = True Then

                    If Me.Extra_Start = True Then

                        Extra_Tick += 1

                        If Extra_Tick = Total_Ticks Then
                            Me.Extra_Start = False
                            Extra_Tick = 0
                        End If

                    Else

                        If Extra_Rest <> 0 Then
                            Extra_Rest += 1
                        End If

                        If Extra_Rest = Seperator.Length Then
                            Extra_Rest = 0
                            Me.Extra_Start = True
                        End If

                        Dim a As String = Me.LabelExtra.Text.Substring(0, Seperator.Length)

                        If a = Seperator Then Extra_Rest = 1

                        Me.LabelExtra.Text = Strings.Scroll_Text(Me.LabelExtra.Text)

                    End If

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Called once per second. While the flag is raised, the fourth call sets TopMost, lowers the
    ''' flag and resets the count for the next request.
    ''' </summary>
    Private Sub Check_For_TopMost()
        If Settings.Make_Me_TopMost = True Then
            Check_Me_Tick += 1
            If Check_Me_Tick = 4 Then
                Check_Me_Tick = 0
                Settings.Make_Me_TopMost = False
                Me.TopMost = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True only for Shift+Space. Shift+Tab fades the form out or in, depending on whether
    ''' it is visible, and returns False. While any fade runs, Tab is not checked but Space still
    ''' is.
    ''' </summary>
    Private Function Check_Key_State() As Boolean

        If GetAsyncKeyState(VK_SHIFT) <> 0 Then

            If Fading = False Then

                If GetAsyncKeyState(VK_TAB) <> 0 Then

                    If Me.Visible = True Then
                        Display_Hiding = True
                        Fade_Out_KeyPress()
                    Else
                        Display_Hiding = False
                        Fade_In_KeyPress()
                    End If

                    Return False

                End If

            End If

            If GetAsyncKeyState(VK_SPACE) <> 0 Then
                Return True
            End If

        End If

        Return False

    End Function

    ''' <summary>
    ''' Called from the scroll timer, so it runs on the form's thread. It raises opacity in 0.05
    ''' steps every 30 ms up to about 0.9 and holds that thread until the loop ends.
    ''' </summary>
    Private Sub Fade_In_KeyPress()

        Fading = True

        Me.Show()

        Dim i As Double = 0.05

        Do While i <= 0.9

            Me.Opacity = i
            Threading.Thread.Sleep(30)
            i += 0.05

        Loop

        Fading = False

    End Sub

    ''' <summary>
    ''' Steps opacity down from 0.85 every 30 ms, then hides the form, which Check_Key_State later
    ''' reads through Visible.
    ''' </summary>
    Private Sub Fade_Out_KeyPress()

        Fading = True

        Dim i As Double = 0.85

        Do While i >= 0.05

            Me.Opacity = i
            Threading.Thread.Sleep(30)
            i -= 0.05

        Loop

        Me.Hide()

        Fading = False

    End Sub

    ''' <summary>
    ''' Runs on the thread started by Jukebox_Show and changes opacity through Set_Opacity instead
    ''' of setting it directly.
    ''' </summary>
    Private Sub Fade_In_Form()

        Fading = True

        Dim i As Double = 0.05

        Do While i <= 0.9

            Set_Opacity(Me, i)
            Threading.Thread.Sleep(50)
            i += 0.05

        Loop

        Fading = False

    End Sub

    Private Sub Fade_Out_Form()

        Fading = True

        Dim i As Double = 0.85

        Do While i >= 0.05

            Set_Opacity(Me, i)
            Threading.Thread.Sleep(50)
            i -= 0.05

        Loop

        ' Juke_Active and Fading are cleared before the form's thread is asked to Close, so
        ' Jukebox_Close finds no fade running and does not wait.
        Settings.Juke_Active = False

        Fading = False

        Run_On_Form_Thread(Me, New MethodInvoker(AddressOf Me.Close))

    End Sub

End Class
