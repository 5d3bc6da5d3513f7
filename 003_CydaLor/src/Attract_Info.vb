' Shows one game's details (name, system, developer, category, release year, last run and total
' play time, plus its icon, marquee and title image) in an 800 by 600 top-most window centred on
' the configured attract monitor. The constructor reads settings and picks images. Load fills the
' pictures and labels and then measures the text. Shown starts a fade-in thread and two timers. A
' one-second System.Timers.Timer counts up to the display time, can dim and restore the window in
' a repeating pulse, and finally fades the window out on a worker thread and closes it, while a
' scroll timer rotates any label whose text was too wide, using per-label state fields that only
' that timer handler and Check_Sizes touch.
Imports System.IO
Imports System.Timers
Imports CydaLor

Public Class Attract_Info

#Region "Properties"
    Dim log As Logger = New Logger

    'Show Time Variables
    Dim Show_Timer As System.Timers.Timer = New System.Timers.Timer(1000)
    ''' <summary>
    ''' Number of one-second Show_Timer ticks before the fade-out starts; set in the constructor as
    ''' minutes times 60 minus 5, so 1 minute gives 55.
    ''' </summary>
    Dim Display_Seconds As Integer = 0
    ''' <summary>
    ''' Seconds elapsed since Shown started Show_Timer; Show_Elapsed_Handler closes the form when it
    ''' equals Display_Seconds.
    ''' </summary>
    Dim Show_Ticks As Integer = 0
    ''' <summary>
    ''' Scroll timer ticks a scrolling label stays still before each pass, shared by every label.
    ''' </summary>
    Dim Total_Ticks As Integer = 16

    ''' <summary>
    ''' Five spaces appended to any overflowing label text; the scroll routine also uses its arrival
    ''' at the front of the text to end a pass.
    ''' </summary>
    Dim Seperator As String = "     "

    'Header Label Variables
    Dim Scroll_Header As Boolean = False
    ''' <summary>
    ''' Start_Scroll_* is True while the label is in its still phase, and Check_Sizes sets it so
    ''' every scroll begins with a pause; *_Tick counts that pause, and *_Rest counts ticks after
    ''' the separator reaches the front. The same four-field pattern repeats for each label below.
    ''' </summary>
    Dim Start_Scroll_Header As Boolean = False
    Dim Header_Tick As Integer = 0
    Dim Header_Rest As Integer = 0

    'Game Name Variables
    Dim Scroll_Game_Name As Boolean = False
    Dim Start_Scroll_Game_Name As Boolean = False
    Dim Game_Tick As Integer = 0
    Dim Game_Rest As Integer = 0

    'System Variables
    Dim Scroll_System_Name As Boolean = False
    Dim Start_Scroll_System_Name As Boolean = False
    Dim System_Tick As Integer = 0
    Dim System_Rest As Integer = 0

    'Developer Variables
    Dim Scroll_Developer_Name As Boolean = False
    Dim Start_Scroll_Developer_Name As Boolean = False
    Dim Developer_Tick As Integer = 0
    Dim Developer_Rest As Integer = 0

    'Category Variables
    Dim Scroll_Category_Name As Boolean = False
    Dim Start_Scroll_Category_Name As Boolean = False
    Dim Category_Tick As Integer = 0
    Dim Category_Rest As Integer = 0

    'Release Year Variables
    Dim Scroll_Release_Year_Name As Boolean = False
    Dim Start_Scroll_Release_Year_Name As Boolean = False
    Dim Release_Year_Tick As Integer = 0
    Dim Release_Year_Rest As Integer = 0

    'Last Played Variables
    Dim Scroll_Last_Played_Name As Boolean = False
    Dim Start_Scroll_Last_Played_Name As Boolean = False
    Dim Last_Played_Tick As Integer = 0
    Dim Last_Played_Rest As Integer = 0

    'Time Played Variables
    Dim Scroll_Time_Played_Name As Boolean = False
    Dim Start_Scroll_Time_Played_Name As Boolean = False
    Dim Time_Played_Tick As Integer = 0
    Dim Time_Played_Rest As Integer = 0

    'Pulse Variables
    Dim Fade_Ticks As Integer = 0
    Dim Fade_Out As Boolean = False

    'Game Icon & Marquee Variables
    Dim Game_Icon_1 As Image
    ''' <summary>
    ''' Images chosen in the constructor, falling back to built-in or theme images, and assigned to
    ''' the picture boxes later in Setup_Pictures.
    ''' </summary>
    Dim Marquee_1 As Image

    'Favorite Variable
    Dim Favorite As Boolean
    ''' <summary>
    ''' Played only matters when Favorite is False; Setup_Pictures gives the favourite icon
    ''' priority.
    ''' </summary>
    Dim Played As Boolean
    ''' <summary>
    ''' When False the window stays at full fade-in opacity for the whole display; it is forced off
    ''' while the jukebox is active.
    ''' </summary>
    Dim Pulsing As Boolean

#End Region

    ''' <summary>
    ''' Returning True lets the window appear without taking focus from whatever is running, even
    ''' though it is top-most.
    ''' </summary>
    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property

#Region "Initialize"
    ''' <summary>
    ''' Show_Time is in minutes. Settings may override it, and because the short-view setting,
    ''' jukebox mode and the zero check each force 1, the result is always at least 1 unless a
    ''' negative value is passed.
    ''' </summary>
    Public Sub New(Optional ByVal Show_Time As Integer = 1, Optional ByVal Game_Icon As Image = Nothing, _
                   Optional ByVal Marquee As Image = Nothing, Optional ByVal IsFavorite As Boolean = False, _
                   Optional ByVal BeenPlayed As Boolean = False)
        Dim Current_Monitor As Integer
        Dim Current_Screen As Screen
        Dim a, b As Integer

        'Get Display Screen Value
        Dim Display = New CydaLor.XML
        ' The short-view setting wins over any caller value; pulsing is read separately so it can
        ' still be cancelled by the jukebox below.
        If Display.Read_Attract_Short_View_Setting = True Then Show_Time = 1
        Pulsing = Display.Read_Attract_Pulse_Setting
        If Jukebox.Settings.Juke_Active = True Then
            Pulsing = False
            Show_Time = 1
        End If
        ' Guards against a zero duration, which would make Display_Seconds negative so Show_Ticks
        ' could never equal it.
        If Show_Time = 0 Then Show_Time = 1
        ' Example: Show_Time 3 gives 3 * 60 - 5 = 175 one-second ticks before the fade-out.
        Display_Seconds = Show_Time * 60 - 5
        Show_Ticks = 0

        Me.Favorite = IsFavorite
        Me.Played = BeenPlayed

        Me.Fade_Out = False
        Me.Fade_Ticks = 0

        InitializeComponent()
        ' Double-buffered user painting, so the opacity changes and frequent label text updates
        ' redraw without flicker.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)

        BackColor = Color.Black

        Current_Monitor = Display.Read_Default_Attract_Screen
        ' The setting is an index into Screen.AllScreens. An index past the last attached monitor
        ' gives the last one.
        Current_Screen = Screen.AllScreens(Math.Min(Current_Monitor, Screen.AllScreens.Length - 1))

        ' Starts invisible; the fade-in thread started in Info_Show raises the opacity.
        Me.Opacity = 0 'set the opacity
        Me.StartPosition = FormStartPosition.Manual 'set position to manual so we can set it right
        ' Bounds is set to the whole screen first and then shrunk to 800 by 600, so the centring
        ' below uses the chosen screen's size and origin.
        Me.Bounds = Current_Screen.Bounds
        Me.Width = 800
        Me.Height = 600
        ' Example: on a 1920 by 1080 screen at X 0 this gives a = 560 and b = 240. For odd
        ' differences Convert.ToInt32 rounds .5 to the nearest even number, so 1365 wide gives
        ' 282.
        a = Convert.ToInt32((Current_Screen.Bounds.Width - Me.Width) / 2)
        b = Convert.ToInt32((Current_Screen.Bounds.Height - Me.Height) / 2)
        Me.Location = New Point((Current_Screen.Bounds.X + a), (Current_Screen.Bounds.Y + b))
        Me.TopMost = True

        ' Nothing means use the default, so callers may omit either image.
        If Game_Icon IsNot Nothing Then Game_Icon_1 = Game_Icon Else Game_Icon_1 = My.Resources.GameEx_Logo_Round
        If Marquee IsNot Nothing Then Marquee_1 = Marquee Else Marquee_1 = Themes.Images.Attract_Info_Marquee

        ' Fonts and heights are set here, before Load, because Check_Sizes later measures text at
        ' these same point sizes.
        Setup_Fonts()
    End Sub

    ''' <summary>
    ''' Order matters: labels must hold their final text before Check_Sizes measures it and appends
    ''' the separator. The timer handler is attached here, but the timer only starts in Info_Show.
    ''' </summary>
    Private Sub Info_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Setup_Pictures()
        Populate_Labels()
        Check_Sizes()
        AddHandler Show_Timer.Elapsed, AddressOf Show_Elapsed_Handler
    End Sub

    ''' <summary>
    ''' The fade-in runs on its own thread so its 50 ms sleeps do not block the UI thread while the
    ''' timers start.
    ''' </summary>
    Private Sub Info_Show(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        'Start the overall display timer
        Dim in_Thread As New Threading.Thread(AddressOf Fade_In_Form)
        in_Thread.Start()
        Show_Timer.Start()
        Timer_Scroll.Start()
    End Sub

    ''' <summary>
    ''' Stopping both timers and clearing every scroll flag means a tick that still arrives during
    ''' closing leaves the labels alone.
    ''' </summary>
    Private Sub Info_Close(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosing
        Show_Timer.Stop()
        Timer_Scroll.Stop()
        Scroll_Category_Name = False
        Scroll_Developer_Name = False
        Scroll_Game_Name = False
        Scroll_Header = False
        Scroll_Last_Played_Name = False
        Scroll_Release_Year_Name = False
        Scroll_System_Name = False
        Scroll_Time_Played_Name = False
    End Sub

#End Region

    ''' <summary>
    ''' Decides per label whether to scroll by comparing the text width, measured at the label's
    ''' font size, with the label width. The comparison uses each label's designer width, because
    ''' only heights are changed in Setup_Fonts.
    ''' </summary>
    Private Sub Check_Sizes()
        Dim SizeF As New SizeF
        'Header check
        SizeF = Fonts.Measure_EmuLogic(Label_Header.Text, 34, FontStyle.Regular)
        If Logger.Setup.Debug_Mode = True Then
            log.Log_Data("HEADER LABEL WIDTH: " & Label_Header.Width, "Attract Info")
            log.Log_Data("HEADER TEXT WIDTH: " & SizeF.Width, "Attract Info")
        End If
        ' Overflowing text gets the separator appended and starts in the paused state. The
        ' separator gives the text at least Seperator.Length characters, which the Substring check
        ' in Timer_Scroll_Tick needs.
        If (SizeF.Width > Label_Header.Width) Then
            Label_Header.Text = String.Concat(Label_Header.Text, Seperator)
            Scroll_Header = True
            Start_Scroll_Header = True
        Else
            ' Both flags are cleared so Timer_Scroll_Tick skips this label entirely.
            Scroll_Header = False
            Start_Scroll_Header = False
        End If

        'Game Name check
        SizeF = Fonts.Measure_EmuLogic(Label_Game_Name.Text, 28, FontStyle.Regular)
        If Logger.Setup.Debug_Mode = True Then
            log.Log_Data("INFO LABEL WIDTH: " & Label_Game_Name.Width, "Attract Info")
            log.Log_Data("INFO TEXT WIDTH: " & SizeF.Width, "Attract Info")
        End If
        If (SizeF.Width > Label_Game_Name.Width) Then
            Label_Game_Name.Text = String.Concat(Label_Game_Name.Text, Seperator)
            Scroll_Game_Name = True
            Start_Scroll_Game_Name = True
        Else
            Scroll_Game_Name = False
            Start_Scroll_Game_Name = False
        End If

        'System Check
        SizeF = Fonts.Measure_EmuLogic(Label_System_Desc.Text, 14, FontStyle.Regular)
        If Logger.Setup.Debug_Mode = True Then
            log.Log_Data("SYSTEM LABEL WIDTH: " & Label_System_Desc.Width, "Attract Info")
            log.Log_Data("SYSTEM TEXT WIDTH: " & SizeF.Width, "Attract Info")
        End If
        If (SizeF.Width > Label_System_Desc.Width) Then
            Label_System_Desc.Text = String.Concat(Label_System_Desc.Text, Seperator)
            Scroll_System_Name = True
            Start_Scroll_System_Name = True
        Else
            Scroll_System_Name = False
            Start_Scroll_System_Name = False
        End If

        'Developer Check
        SizeF = Fonts.Measure_EmuLogic(Label_Developer_Desc.Text, 14, FontStyle.Regular)
        If Logger.Setup.Debug_Mode = True Then
            log.Log_Data("DEVELOPER LABEL WIDTH: " & Label_Developer_Desc.Width, "Attract Info")
            log.Log_Data("DEVELOPER TEXT WIDTH: " & SizeF.Width, "Attract Info")
        End If
        If (SizeF.Width > Label_Developer_Desc.Width) Then
            Label_Developer_Desc.Text = String.Concat(Label_Developer_Desc.Text, Seperator)
            Scroll_Developer_Name = True
            Start_Scroll_Developer_Name = True
        Else
            Scroll_Developer_Name = False
            Start_Scroll_Developer_Name = False
        End If

        'Category Check
        SizeF = Fonts.Measure_EmuLogic(Label_Category_Desc.Text, 14, FontStyle.Regular)
        If Logger.Setup.Debug_Mode = True Then
            log.Log_Data("CATEGORY LABEL WIDTH: " & Label_Category_Desc.Width, "Attract Info")
            log.Log_Data("CATEGORY TEXT WIDTH: " & SizeF.Width, "Attract Info")
        End If
        If (SizeF.Width > Label_Category_Desc.Width) Then
            Label_Category_Desc.Text = String.Concat(Label_Category_Desc.Text, Seperator)
            Scroll_Category_Name = True
            Start_Scroll_Category_Name = True
        Else
            Scroll_Category_Name = False
            Start_Scroll_Category_Name = False
        End If

        'Year Check
        SizeF = Fonts.Measure_EmuLogic(Label_Release_Year_Desc.Text, 14, FontStyle.Regular)
        If Logger.Setup.Debug_Mode = True Then
            log.Log_Data("YEAR LABEL WIDTH: " & Label_Release_Year_Desc.Width, "Attract Info")
            log.Log_Data("YEAR TEXT WIDTH: " & SizeF.Width, "Attract Info")
        End If
        If (SizeF.Width > Label_Release_Year_Desc.Width) Then
            Label_Release_Year_Desc.Text = String.Concat(Label_Release_Year_Desc.Text, Seperator)
            Scroll_Release_Year_Name = True
            Start_Scroll_Release_Year_Name = True
        Else
            Scroll_Release_Year_Name = False
            Start_Scroll_Release_Year_Name = False
        End If

        'Last Played Check
        SizeF = Fonts.Measure_EmuLogic(Label_Last_Played_Desc.Text, 14, FontStyle.Regular)
        If Logger.Setup.Debug_Mode = True Then
            log.Log_Data("LAST LABEL WIDTH: " & Label_Last_Played_Desc.Width, "Attract Info")
            log.Log_Data("LAST TEXT WIDTH: " & SizeF.Width, "Attract Info")
        End If
        If (SizeF.Width > Label_Last_Played_Desc.Width) Then
            Label_Last_Played_Desc.Text = String.Concat(Label_Last_Played_Desc.Text, Seperator)
            Scroll_Last_Played_Name = True
            Start_Scroll_Last_Played_Name = True
        Else
            Scroll_Last_Played_Name = False
            Start_Scroll_Last_Played_Name = False
        End If

        'Played Check
        SizeF = Fonts.Measure_EmuLogic(Label_Time_Played_Desc.Text, 14, FontStyle.Regular)
        If Logger.Setup.Debug_Mode = True Then
            log.Log_Data("LAST LABEL WIDTH: " & Label_Time_Played_Desc.Width, "Attract Info")
            log.Log_Data("LAST TEXT WIDTH: " & SizeF.Width, "Attract Info")
        End If
        If (SizeF.Width > Label_Time_Played_Desc.Width) Then
            Label_Time_Played_Desc.Text = String.Concat(Label_Time_Played_Desc.Text, Seperator)
            Scroll_Time_Played_Name = True
            Start_Scroll_Time_Played_Name = True
        Else
            Scroll_Time_Played_Name = False
            Start_Scroll_Time_Played_Name = False
        End If

    End Sub

#Region "Setup"

    ''' <summary>
    ''' Each label's height is set to the measured height of one "X" at its font size, so every
    ''' label is exactly one text line tall. Colours come from six theme info colours, and each
    ''' title and its description share one colour.
    ''' </summary>
    Private Sub Setup_Fonts()
        Dim Text_Size As SizeF = Fonts.Measure_EmuLogic("X", 34, FontStyle.Regular)
        Dim Text_Size2 As SizeF = Fonts.Measure_EmuLogic("X", 28, FontStyle.Regular)
        Dim Text_Size3 As SizeF = Fonts.Measure_EmuLogic("X", 14, FontStyle.Regular)

        Label_Header.Font = Fonts.EmuLogic(34, FontStyle.Regular)
        Label_Header.ForeColor = Themes.Font.Attract_Header_Font_Color
        Label_Header.Height = Text_Size.Height


        Label_Game_Name.Font = Fonts.EmuLogic(28, FontStyle.Regular)
        Label_Game_Name.ForeColor = Themes.Font.Attract_Game_Name_Font_Color
        Label_Game_Name.Height = Text_Size2.Height

        Label_System_Title.Font = Fonts.EmuLogic(14, FontStyle.Regular)
        Label_System_Title.ForeColor = Themes.Font.Attract_Info1_Font_Color
        Label_System_Title.Height = Text_Size3.Height

        Label_System_Desc.Font = Fonts.EmuLogic(14, FontStyle.Regular)
        Label_System_Desc.ForeColor = Themes.Font.Attract_Info1_Font_Color
        Label_System_Desc.Height = Text_Size3.Height

        Label_Developer_Title.Font = Fonts.EmuLogic(14, FontStyle.Regular)
        Label_Developer_Title.ForeColor = Themes.Font.Attract_Info2_Font_Color
        Label_Developer_Title.Height = Text_Size3.Height

        Label_Developer_Desc.Font = Fonts.EmuLogic(14, FontStyle.Regular)
        Label_Developer_Desc.ForeColor = Themes.Font.Attract_Info2_Font_Color
        Label_Developer_Desc.Height = Text_Size3.Height

        Label_Category_Title.Font = Fonts.EmuLogic(14, FontStyle.Regular)
        Label_Category_Title.ForeColor = Themes.Font.Attract_Info3_Font_Color
        Label_Category_Title.Height = Text_Size3.Height

        Label_Category_Desc.Font = Fonts.EmuLogic(14, FontStyle.Regular)
        Label_Category_Desc.ForeColor = Themes.Font.Attract_Info3_Font_Color
        Label_Category_Desc.Height = Text_Size3.Height

        Label_Release_Year_Title.Font = Fonts.EmuLogic(14, FontStyle.Regular)
        Label_Release_Year_Title.ForeColor = Themes.Font.Attract_Info4_Font_Color
        Label_Release_Year_Title.Height = Text_Size3.Height

        Label_Release_Year_Desc.Font = Fonts.EmuLogic(14, FontStyle.Regular)
        Label_Release_Year_Desc.ForeColor = Themes.Font.Attract_Info4_Font_Color
        Label_Release_Year_Desc.Height = Text_Size3.Height

        Label_Last_Played_Title.Font = Fonts.EmuLogic(14, FontStyle.Regular)
        Label_Last_Played_Title.ForeColor = Themes.Font.Attract_Info5_Font_Color
        Label_Last_Played_Title.Height = Text_Size3.Height

        Label_Last_Played_Desc.Font = Fonts.EmuLogic(14, FontStyle.Regular)
        Label_Last_Played_Desc.ForeColor = Themes.Font.Attract_Info5_Font_Color
        Label_Last_Played_Desc.Height = Text_Size3.Height

        Label_Time_Played_Title.Font = Fonts.EmuLogic(14, FontStyle.Regular)
        Label_Time_Played_Title.ForeColor = Themes.Font.Attract_Info6_Font_Color
        Label_Time_Played_Title.Height = Text_Size3.Height

        Label_Time_Played_Desc.Font = Fonts.EmuLogic(14, FontStyle.Regular)
        Label_Time_Played_Desc.ForeColor = Themes.Font.Attract_Info6_Font_Color
        Label_Time_Played_Desc.Height = Text_Size3.Height
    End Sub

    ''' <summary>
    ''' Must run after the constructor has chosen Game_Icon_1 and Marquee_1, because it only copies
    ''' them into the picture boxes.
    ''' </summary>
    Private Sub Setup_Pictures()
        Dim Title_Path As String
        Dim Snap_Path As String
        Dim Displayed_Game As Searcher


        If Themes.Images.Attract_Info_Background IsNot Nothing Then
            Me.BackgroundImage = Themes.Images.Attract_Info_Background
            Me.BackgroundImageLayout = ImageLayout.Stretch
        End If

        Picture_Marquee.Image = Marquee_1
        ' For a non-zero emulator number the marquee is resized and moved. With the form 800 wide,
        ' its X is 800 - 346 = 454.
        If CydaLor.GameEx.Game.Info.Emulator_Number <> 0 Then
            Picture_Marquee.Size = New Size(271, 200)
            Picture_Marquee.Location = New Point(Me.Bounds.Width - 346, 103)
            Picture_Title.Location = New Point(75, 103)
        End If
        Picture_Icon.Image = Game_Icon_1

        ' Only one status icon is shown: favourite first, then played, otherwise the red cross.
        If Favorite = True Then
            Picture_Fave_Icon.Image = My.Resources.bookmark
        ElseIf Played = True Then
            Picture_Fave_Icon.Image = My.Resources.Coin_Icon
        Else
            Picture_Fave_Icon.Image = My.Resources.red_x
        End If

        Displayed_Game = New Searcher
        Title_Path = Displayed_Game.Image_Search(CydaLor.GameEx.Game.Info.Title_Path, CydaLor.GameEx.Game.Info.ROM_Name)
        Snap_Path = Displayed_Game.Image_Search(CydaLor.GameEx.Game.Info.Snap_Path, CydaLor.GameEx.Game.Info.ROM_Name)

        ' VB treats a Nothing string as empty here, so an empty result fails the first test. And
        ' evaluates both sides, and File.Exists returns False for empty input, so the theme's
        ' no-image picture is used.
        If Title_Path <> Nothing And File.Exists(Title_Path) Then
            Picture_Title.Image = Image.FromFile(Title_Path.Replace("\", "/"))
        Else
            Picture_Title.Image = Themes.Images.Game_No_Image
        End If
    End Sub

    ''' <summary>
    ''' Fills every label from the current game's info and from the XML play records. Any field that
    ''' is empty blanks both its title and its description, so an absent value leaves no stray
    ''' caption. The title texts set first are replaced below whenever a value is present.
    ''' </summary>
    Private Sub Populate_Labels()
        Label_Header.Text = Custom_Labels.Game.Attract_Info_Header
        Label_System_Title.Text = Custom_Labels.Attract_Info.System & ":"
        Label_Developer_Title.Text = Custom_Labels.Attract_Info.Developer & ":"
        Label_Category_Title.Text = Custom_Labels.Attract_Info.Category & ":"
        Label_Release_Year_Title.Text = Custom_Labels.Attract_Info.Released & ":"
        Label_Time_Played_Title.Text = Custom_Labels.Attract_Info.Time_Played & ":"

        Dim Text As String
        Dim Times = New Times

        'Game Name
        If CydaLor.GameEx.Game.Info.Game_Name <> Nothing Then
            ' Falls back from the game name to the ROM name and then to fixed text, so the name
            ' label is never empty and Check_Sizes always has text to measure.
            Label_Game_Name.Text = CydaLor.GameEx.Game.Info.Game_Name
        ElseIf (CydaLor.GameEx.Game.Info.ROM_Name <> Nothing) Then
            Label_Game_Name.Text = CydaLor.GameEx.Game.Info.ROM_Name
        Else
            Label_Game_Name.Text = "Game Name Unavailable!"
        End If

        '--- SYSTEM ---
        If CydaLor.GameEx.Game.Info.Emulator_Name <> Nothing Then
            ' The title switches to the Custom_Labels.Game caption when a value exists; the
            ' Attract_Info caption set above only survives if this branch is skipped.
            Label_System_Title.Text = Custom_Labels.Game.System & ":"
            Label_System_Desc.Text = CydaLor.GameEx.Game.Info.Emulator_Name
        Else
            Label_System_Title.Text = ""
            Label_System_Desc.Text = ""
        End If

        '--- DEVELOPER ---
        If CydaLor.GameEx.Game.Info.Developer <> Nothing Then
            Label_Developer_Title.Text = Custom_Labels.Game.Developer & ":"
            Label_Developer_Desc.Text = CydaLor.GameEx.Game.Info.Developer
        Else
            Label_Developer_Title.Text = ""
            Label_Developer_Desc.Text = ""
        End If

        '--- CATEGORY ---
        If CydaLor.GameEx.Game.Info.Category <> Nothing Then
            Label_Category_Title.Text = Custom_Labels.Game.Category & ":"
            Label_Category_Desc.Text = CydaLor.GameEx.Game.Info.Category
        Else
            Label_Category_Title.Text = ""
            Label_Category_Desc.Text = ""
        End If

        '--- RELEASE YEAR ---
        If CydaLor.GameEx.Game.Info.Year <> Nothing Then
            Label_Release_Year_Title.Text = "RELEASED:"
            Label_Release_Year_Desc.Text = CydaLor.GameEx.Game.Info.Year
        Else
            Label_Release_Year_Title.Text = ""
            Label_Release_Year_Desc.Text = ""
        End If

        Dim XML = New CydaLor.XML

        '---LAST PLAYED---
        Text = XML.Read_Last_Played(CydaLor.GameEx.Game.Info.Emulator_Number.ToString, CydaLor.GameEx.Game.Info.ROM_Name)
        ' Play records are looked up by the emulator number as a string plus the ROM name; an
        ' empty result hides the row.
        If Text <> Nothing Then
            Label_Last_Played_Title.Text = Custom_Labels.Game.Last_Run & ":"
            Label_Last_Played_Desc.Text = Text
        Else
            Label_Last_Played_Title.Text = ""
            Label_Last_Played_Desc.Text = ""
        End If

        '---TIME PLAYED---
        Text = XML.Read_Time(CydaLor.GameEx.Game.Info.Emulator_Number.ToString, CydaLor.GameEx.Game.Info.ROM_Name)
        ' The stored value is passed to Seconds_To_Time for display, so the stored text is a
        ' seconds count.
        If Text <> Nothing Then
            Label_Time_Played_Title.Text = Custom_Labels.Game.Overall & ":"
            Label_Time_Played_Desc.Text = Times.Seconds_To_Time(Text)
        Else
            Label_Time_Played_Title.Text = ""
            Label_Time_Played_Desc.Text = ""
        End If

        ' The play count is appended independently of the time. If a count exists but no time
        ' does, the description shows only "  [n TIMES]" under a blank title.
        Text = XML.Read_Times_Played(CydaLor.GameEx.Game.Info.Emulator_Number.ToString, CydaLor.GameEx.Game.Info.ROM_Name)
        If Text <> Nothing Then
            Label_Time_Played_Desc.Text &= "  [" & Text & " TIMES]"
        End If

    End Sub
#End Region    'All the various set-up functions

#Region "Show Timer"

    ''' <summary>
    ''' Runs once per second on a thread-pool thread, because System.Timers.Timer has no
    ''' synchronising object here. It only counts and starts fade threads, and the opacity changes
    ''' happen on those threads.
    ''' </summary>
    Private Sub Show_Elapsed_Handler(ByVal sender As Object, ByVal e As ElapsedEventArgs)
        'increment total ticks
        Show_Ticks += 1

        ' Equality rather than >= is used, so the stop happens exactly once; the timer is stopped
        ' before the fade-out thread starts, so no later tick can start a second one.
        If Show_Ticks = Display_Seconds Then
            Show_Timer.Stop()
            Dim out_Thread As New Threading.Thread(AddressOf Fade_Out_Form)
            out_Thread.Start()
        Else
            ' Pulse cycle, traced from 0: ticks raise Fade_Ticks to 45. The next tick sees 45 and
            ' starts dimming without counting, the following ticks count 45 up to 90, and the tick
            ' after that restores and resets to 0. One full cycle is therefore 92 seconds.
            If Pulsing = True Then
                If Fade_Out = False And Fade_Ticks = 45 Then
                    Fade_Out = True
                    Dim duration_Thread As New Threading.Thread(AddressOf Fade_Out_Duration)
                    duration_Thread.Start()
                ElseIf Fade_Out = True And Fade_Ticks = 90 Then
                    Fade_Out = False
                    Fade_Ticks = 0
                    Dim duration_Thread As New Threading.Thread(AddressOf Fade_In_Duration)
                    duration_Thread.Start()
                Else
                    Fade_Ticks += 1
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called from a form timer, so the label updates happen on the UI thread. Each overflowing
    ''' label alternates between pausing for Total_Ticks ticks and scrolling one Scroll_Text step
    ''' per tick, and every label keeps its own counters so they run independently.
    ''' </summary>
    Private Sub Timer_Scroll_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer_Scroll.Tick
        'HEADER LABEL ROUTINE
        If Scroll_Header Then
            ' A new Strings helper is created for each scrolling label on every tick, just to call
            ' Scroll_Text.
            Dim Strings As New CydaLor.Strings
            ' Pause phase: after 16 ticks the label switches to scrolling on the following tick.
            If Start_Scroll_Header Then
                Header_Tick += 1
                If Header_Tick = Total_Ticks Then
                    Start_Scroll_Header = False
                    Header_Tick = 0
                End If
            Else
                ' Rest is 0 until the separator has been seen at the front, so it only advances
                ' once the end of a pass has been detected.
                If Header_Rest <> 0 Then Header_Rest += 1
                If Header_Rest = Seperator.Length Then
                    Header_Rest = 0
                    Start_Scroll_Header = True
                End If
                Dim check As String
                ' When the text begins with the full separator, Rest becomes 1. The label then
                ' scrolls on that tick and four more, five Scroll_Text calls in all, equal to
                ' Seperator.Length, before Rest reaches 5 and the pause begins again.
                check = Label_Header.Text.Substring(0, Seperator.Length)
                If check = Seperator Then
                    Header_Rest = 1
                End If
                ' Scrolling still happens on the tick that re-enters the pause, so a pass ends one
                ' step after Rest hits 5.
                Label_Header.Text = Strings.Scroll_Text(Label_Header.Text)
            End If
        End If

        'Game Name Check
        If Scroll_Game_Name Then
            ' The same pause-and-scroll routine as the header, applied to the game name with its
            ' own counters.
            Dim Strings As New CydaLor.Strings
            If Start_Scroll_Game_Name Then
                Game_Tick += 1
                If Game_Tick = Total_Ticks Then
                    Start_Scroll_Game_Name = False
                    Game_Tick = 0
                End If
            Else
                If Game_Rest <> 0 Then Game_Rest += 1
                If Game_Rest = Seperator.Length Then
                    Game_Rest = 0
                    Start_Scroll_Game_Name = True
                End If
                Dim check As String
                check = Label_Game_Name.Text.Substring(0, Seperator.Length)
                If check = Seperator Then
                    Game_Rest = 1
                End If
                Label_Game_Name.Text = Strings.Scroll_Text(Label_Game_Name.Text)
            End If
        End If

        'System Routine
        If Scroll_System_Name Then
            ' The same routine again for the system description. Each remaining block differs only
            ' in its label and counters, so any change to the header logic must be copied to every
            ' block.
            Dim Strings As New CydaLor.Strings
            If Start_Scroll_System_Name Then
                System_Tick += 1
                If System_Tick = Total_Ticks Then
                    Start_Scroll_System_Name = False
                    System_Tick = 0
                End If
            Else
                If System_Rest <> 0 Then System_Rest += 1
                If System_Rest = Seperator.Length Then
                    System_Rest = 0
                    Start_Scroll_System_Name = True
                End If
                Dim check As String
                check = Label_System_Desc.Text.Substring(0, Seperator.Length)
                If check = Seperator Then
                    System_Rest = 1
                End If
                Label_System_Desc.Text = Strings.Scroll_Text(Label_System_Desc.Text)
            End If
        End If

        'Developer Routine
        If Scroll_Developer_Name Then
            Dim Strings As New CydaLor.Strings
            If Start_Scroll_Developer_Name Then
                Developer_Tick += 1
                If Developer_Tick = Total_Ticks Then
                    Start_Scroll_Developer_Name = False
                    Developer_Tick = 0
                End If
            Else
                If Developer_Rest <> 0 Then Developer_Rest += 1
                If Developer_Rest = Seperator.Length Then
                    Developer_Rest = 0
                    Start_Scroll_Developer_Name = True
                End If
                Dim check As String
                check = Label_Developer_Desc.Text.Substring(0, Seperator.Length)
                If check = Seperator Then
                    Developer_Rest = 1
                End If
                Label_Developer_Desc.Text = Strings.Scroll_Text(Label_Developer_Desc.Text)
            End If
        End If

        'Category Routine
        If Scroll_Category_Name Then
            Dim Strings As New CydaLor.Strings
            If Start_Scroll_Category_Name Then
                Category_Tick += 1
                If Category_Tick = Total_Ticks Then
                    Start_Scroll_Category_Name = False
                    Category_Tick = 0
                End If
            Else
                If Category_Rest <> 0 Then Category_Rest += 1
                If Category_Rest = Seperator.Length Then
                    Category_Rest = 0
                    Start_Scroll_Category_Name = True
                End If
                Dim check As String
                check = Label_Category_Desc.Text.Substring(0, Seperator.Length)
                If check = Seperator Then
                    Category_Rest = 1
                End If
                Label_Category_Desc.Text = Strings.Scroll_Text(Label_Category_Desc.Text)
            End If
        End If

        'Release Year Routine
        If Scroll_Release_Year_Name Then
            Dim Strings As New CydaLor.Strings
            If Start_Scroll_Release_Year_Name Then
                Release_Year_Tick += 1
                If Release_Year_Tick = Total_Ticks Then
                    Start_Scroll_Release_Year_Name = False
                    Release_Year_Tick = 0
                End If
            Else
                If Release_Year_Rest <> 0 Then Release_Year_Rest += 1
                If Release_Year_Rest = Seperator.Length Then
                    Release_Year_Rest = 0
                    Start_Scroll_Release_Year_Name = True
                End If
                Dim check As String
                check = Label_Release_Year_Desc.Text.Substring(0, Seperator.Length)
                If check = Seperator Then
                    Release_Year_Rest = 1
                End If
                Label_Release_Year_Desc.Text = Strings.Scroll_Text(Label_Release_Year_Desc.Text)
            End If
        End If

        'Last Played Routine
        If Scroll_Last_Played_Name Then
            Dim Strings As New CydaLor.Strings
            If Start_Scroll_Last_Played_Name Then
                Last_Played_Tick += 1
                If Last_Played_Tick = Total_Ticks Then
                    Start_Scroll_Last_Played_Name = False
                    Last_Played_Tick = 0
                End If
            Else
                If Last_Played_Rest <> 0 Then Last_Played_Rest += 1
                If Last_Played_Rest = Seperator.Length Then
                    Last_Played_Rest = 0
                    Start_Scroll_Last_Played_Name = True
                End If
                Dim check As String
                check = Label_Last_Played_Desc.Text.Substring(0, Seperator.Length)
                If check = Seperator Then
                    Last_Played_Rest = 1
                End If
                Label_Last_Played_Desc.Text = Strings.Scroll_Text(Label_Last_Played_Desc.Text)
            End If
        End If

        'Time Played Routine
        If Scroll_Time_Played_Name Then
            Dim Strings As New CydaLor.Strings
            If Start_Scroll_Time_Played_Name Then
                Time_Played_Tick += 1
                If Time_Played_Tick = Total_Ticks Then
                    Start_Scroll_Time_Played_Name = False
                    Time_Played_Tick = 0
                End If
            Else
                If Time_Played_Rest <> 0 Then Time_Played_Rest += 1
                If Time_Played_Rest = Seperator.Length Then
                    Time_Played_Rest = 0
                    Start_Scroll_Time_Played_Name = True
                End If
                Dim check As String
                check = Label_Time_Played_Desc.Text.Substring(0, Seperator.Length)
                If check = Seperator Then
                    Time_Played_Rest = 1
                End If
                Label_Time_Played_Desc.Text = Strings.Scroll_Text(Label_Time_Played_Desc.Text)
            End If
        End If
    End Sub
#End Region    'Counts down the display duration

#Region "Form Fade"
    ''' <summary>
    ''' Raises the opacity from 0.05 in 0.05 steps every 50 ms until the running total passes 0.9,
    ''' which takes just under a second. Because doubles are accumulated, the final step may stop at
    ''' 0.85 or 0.9.
    ''' </summary>
    Private Sub Fade_In_Form()
        Dim i As Double = 0.05

        Do
            Set_Opacity(Me, i)
            System.Threading.Thread.Sleep(50)
            i = i + 0.05
        Loop While (i <= 0.9)
    End Sub

    ''' <summary>
    ''' Starts dimming from whichever level the window is at: 0.2 if the pulse has it dimmed,
    ''' otherwise 0.85. It then steps down by 0.05 every 50 ms to about 0.05.
    ''' </summary>
    Private Sub Fade_Out_Form()

        If Fade_Out = True Then
            Dim i As Double = 0.2

            Do
                Set_Opacity(Me, i)
                System.Threading.Thread.Sleep(50)
                i = i + -0.05
            Loop While (i >= 0.05)
        Else
            Dim i As Double = 0.85

            Do
                Set_Opacity(Me, i)
                System.Threading.Thread.Sleep(50)
                i = i + -0.05
            Loop While (i >= 0.05)
        End If

        ' Close is passed to Run_On_Form_Thread instead of being called on this worker thread;
        ' closing fires Info_Close, which stops both timers.
        Run_On_Form_Thread(Me, New MethodInvoker(AddressOf Me.Close))
    End Sub

    ''' <summary>
    ''' Pulse restore: rises from 0.2, the level Fade_Out_Duration ends near, toward 0.9 at 100 ms
    ''' per step, taking about one and a half seconds.
    ''' </summary>
    Private Sub Fade_In_Duration()
        Dim i As Double = 0.2

        Do
            Set_Opacity(Me, i)
            System.Threading.Thread.Sleep(100)
            i = i + 0.05
        Loop While (i <= 0.9)

    End Sub

    ''' <summary>
    ''' Pulse dim: lowers from 0.85 to about 0.2 at 100 ms per step. The window never goes fully
    ''' transparent during a pulse, and Fade_Out_Form later starts from that 0.2 level.
    ''' </summary>
    Private Sub Fade_Out_Duration()
        Dim i As Double = 0.85

        Do
            Set_Opacity(Me, i)
            System.Threading.Thread.Sleep(100)
            i = i + -0.05
        Loop While (i >= 0.2)

    End Sub
#End Region    'Controls the form's transparency on open and close
End Class
