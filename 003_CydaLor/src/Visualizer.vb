' Shows a strip at the bottom of one screen with the running game's name, system, extra details, a
' clock and play timers. It can also open a control-panel window and a high-score window. The
' constructor reads Visualizer.Settings and Game.Info, so both must be filled first. Load then
' fills the labels and marks any text too wide for its label to scroll. After that, three WinForms
' timers drive everything: Show_Timer (1 s) updates the clock, swaps between the info view and the
' bio view, and shows a ready control panel; Scroll_Timer (175 ms) moves the scrolling labels and
' polls the keyboard; Time_Timer (1 s) advances the play counters. Worker threads handle fades and
' building the panel on a hotkey, and they coordinate with the timers through the shared
' CP_Showing and CP_Ready flags and the Fading field.
Imports CydaLor
Imports CydaLor.GameEx
Imports System.IO
Imports System.Threading

''' <summary>
''' A form that appears without taking focus (see ShowWithoutActivation) and stays above other
''' windows. Its shared fields and the Timers structure let other code seed and read the play
''' counters and see whether a control panel is up.
''' </summary>
Public Class Visualizer

    'Keyboard Interface
    Public Declare Function GetAsyncKeyState Lib "user32" Alias "GetAsyncKeyState" _
                    (ByVal vKey As Integer) As Int32

    'ControlPanel Variables
    Public Shared CP_Showing As Boolean = False
    ''' <summary>
    ''' CP_Showing marks a panel as requested or visible; it is set before any build starts so
    ''' repeated hotkey polls or Launch_CP don't build a second one. CP_Ready is set by Show_CP once
    ''' game_ctrls exists, and the next Show_Timer tick clears it and calls Show, so a panel built
    ''' from a hotkey worker thread is shown from the timer.
    ''' </summary>
    Public Shared CP_Ready As Boolean = False

    'Setup Class
    Public Class Settings
        ''' <summary>
        ''' Zero-based index into Screen.AllScreens, read by the constructor. An index past the last
        ''' screen gives the last one. 1 is the second screen.
        ''' </summary>
        Public Shared Default_Screen As Integer = 1
        ''' <summary>
        ''' Show_CP searches this folder by ROM name for a per-game panel image; when it is Nothing
        ''' or the folder is missing, CP_Default is used instead.
        ''' </summary>
        Public Shared CP_Path As String = Nothing
        ''' <summary>
        ''' Fallback panel image. The hotkeys in Check_Key_State open a panel only if this file
        ''' exists, even when a per-game image in CP_Path would have been found.
        ''' </summary>
        Public Shared CP_Default As String = Nothing
        ''' <summary>
        ''' Gates only the hotkeys; Launch_CP's always-on path does not read it.
        ''' </summary>
        Public Shared CP_Enabled As Boolean = False
    End Class

    'Setup Logging
    Private log As New Logger

    'Control Panel
    Private game_ctrls As Form = Nothing
    ''' <summary>
    ''' Built in Load only for emulator number 0 when a high score exists for the ROM; shown in
    ''' On_Show and closed when this form closes.
    ''' </summary>
    Private hs_disp As Form = Nothing

    'Form Fading
    Private Fading As Boolean = False

    'Keyboard Interface
    Const VK_TAB = &H9
    ''' <summary>
    ''' Win32 virtual-key codes for Tab, Shift, Space and the right mouse button, passed to
    ''' GetAsyncKeyState.
    ''' </summary>
    Const VK_SHIFT = &H10
    Const VK_SPACE = &H20
    Const VK_RBUTTON = &H2

    'Scroll Settings
    Const Total_Ticks As Integer = 20
    ''' <summary>
    ''' Six spaces appended to any text wider than its label, giving a gap where the text wraps. Its
    ''' length is also the number of scroll steps taken after the gap reaches the front before a
    ''' pause starts. The pause lasts Total_Ticks scroll ticks: 20 × 175 ms = 3.5 s.
    ''' </summary>
    Const Seperator As String = "      "

    'Source Info
    Private Shared GameImage As Image = Nothing

    'Label Updating
    Private WithEvents Scroll_Timer As New System.Windows.Forms.Timer()
    ''' <summary>
    ''' Windows Forms timers raise Tick on the form's own thread, so the handlers can set label text
    ''' directly; a tick can't run until Load has returned.
    ''' </summary>
    Private WithEvents Show_Timer As New System.Windows.Forms.Timer()

    'GameName/EmuName/Info Scroll
    Private Game_Start As Boolean = False
    ''' <summary>
    ''' Each of the four scrolling labels has the same four fields. _Scroll means the label is
    ''' scrolling at all. _Start means it is in its pause. _Tick counts pause ticks up to
    ''' Total_Ticks. _Rest counts steps since the separator reached the front of the text, with 0
    ''' meaning not counting.
    ''' </summary>
    Private Game_Scroll As Boolean = False
    Private Game_Tick As Integer = 0
    Private Game_Rest As Integer = 0
    Private Emu_Start As Boolean = False
    Private Emu_Scroll As Boolean = False
    Private Emu_Tick As Integer = 0
    Private Emu_Rest As Integer = 0
    Private Info1_Start As Boolean = False
    Private Info1_Scroll As Boolean = False
    Private Info1_Tick As Integer = 0
    Private Info1_Rest As Integer = 0
    Private Info2_Start As Boolean = False
    Private Info2_Scroll As Boolean = False
    Private Info2_Tick As Integer = 0
    Private Info2_Rest As Integer = 0

    'Label Updates
    Private WithEvents Time_Timer As New System.Windows.Forms.Timer()
    ''' <summary>
    ''' Counts Show_Timer ticks toward the 300 that trigger Update_Me. Like the counters below it,
    ''' it is Shared, so values outlive an instance; Load resets only Timer_Total and Time_Passed.
    ''' </summary>
    Private Shared Timer_Total As Integer = 0
    ''' <summary>
    ''' Time_Passed is seconds in this session. Time_Overall is seeded through
    ''' Timers.Total_Time_Played and then grows by one each second.
    ''' </summary>
    Private Shared Time_Passed As Integer = 0
    Private Shared Time_Overall As Integer = 0
    Private Shared Times_Played As Integer = 0
    Private Shared Start_Time As String = Nothing
    ''' <summary>
    ''' Set through Timers.Last_Played_Date; Build_Bio_Label shows the last-run line only when this
    ''' is not Nothing.
    ''' </summary>
    Private Shared Last_Played As String = Nothing
    ''' <summary>
    ''' 0 means the title image and info labels are up, 1 the snap image and bio labels; Update_Me
    ''' flips it on each call.
    ''' </summary>
    Private Label_Mode As Integer = 0
    ''' <summary>
    ''' Timer_Mode 0 shows the session time and 1 the overall time; Timer_Timer counts seconds
    ''' toward the 60 that flip it.
    ''' </summary>
    Private Timer_Mode As Integer = 0
    Private Timer_Timer As Integer = 0

    'Structure Class
    Public Structure Timers

        ''' <summary>
        ''' Shared properties here give outside code a string view of the Visualizer's shared
        ''' counters; this field exists because a VB structure must hold at least one instance
        ''' member.
        ''' </summary>
        Private Reserved As Integer

        Public Shared Property Total_Time_Played() As String
            Get
                ' The Integer comes back as a string by implicit conversion; the setter parses
                ' with CInt, so a non-numeric value throws InvalidCastException.
                Return Time_Overall
            End Get
            Set(ByVal value As String)
                Time_Overall = CInt(value)
            End Set
        End Property

        Public Shared Property Last_Played_Date() As String
            Get
                Return Last_Played
            End Get
            Set(ByVal value As String)
                ' A Nothing value is replaced by the current local time in the "g" pattern (short
                ' date plus short time).
                If value = Nothing Then
                    value = DateTime.Now.ToString("g")
                End If
                Last_Played = value
            End Set
        End Property

        Public Shared Property Play_Count() As String
            Get
                Return Times_Played
            End Get
            Set(ByVal value As String)
                ' The stored count is one more than the value given, so setting "4" stores 5:
                ' callers pass the count before this run.
                Dim pc = CInt(value) + 1
                Times_Played = pc
            End Set
        End Property

    End Structure


#Region " Form Properties "

    'Attributes
    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            ' True lets the bar appear without stealing focus from whatever window is active.
            Return True
        End Get
    End Property

#End Region


#Region " Form Setup "

    ''' <summary>
    ''' Builds the strip on the screen at Settings.Default_Screen, clamped to the last screen (index
    ''' 1 with one screen gives index 0), and loads the title image from Game.Info, so both must be
    ''' set before New.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

        'Setup Form
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)

        'Cool Colors Bro!
        Me.BackColor = Color.Black

        'Set Screen, the last one when the index is past it
        Dim scr = Screen.AllScreens(Math.Min(Settings.Default_Screen, Screen.AllScreens.Length - 1))

        'Set Screen Position
        Me.Opacity = 0
        ' Opacity starts at 0 because On_Show fades the form in.
        Me.StartPosition = FormStartPosition.Manual
        ' Bounds first moves the form onto the chosen screen; height and location then shrink it
        ' to a 180-pixel strip at the bottom. For a 1920×1080 screen at X=1920, Y=0 the form sits
        ' at (1920, 900) and is 1920 wide.
        Me.Bounds = scr.Bounds
        Me.Height = 180
        Me.Width = scr.Bounds.Width
        Me.Location = New Point(scr.Bounds.X, scr.Bounds.Y + scr.Bounds.Height - Me.Height)

        'Always on Top
        Me.TopMost = True

        'Setup Background Image
        Me.BackgroundImage = Themes.Images.Game_BG_Image
        Me.BackgroundImageLayout = ImageLayout.Stretch

        'Load Title Image
        Me.Picture_Snap.Image = Get_Title_Image()
        ' Zoom fits the image inside the box and keeps its aspect ratio.
        Me.Picture_Snap.SizeMode = PictureBoxSizeMode.Zoom

        'Set Form/Label Colors/Fonts
        Setup_Fonts(scr)

    End Sub

    ''' <summary>
    ''' Applies one 14-point font to every label, with each label's height taken from measuring "X".
    ''' Value labels are the screen width minus 417 and the timer result minus 613; on a 1920-wide
    ''' screen that is 1503 and 1307 pixels. Load and the Build_ methods compare measured text
    ''' against these widths to decide scrolling, so changing them changes which texts scroll.
    ''' </summary>
    Private Sub Setup_Fonts(ByVal s As Screen)

        'Setup Fonts
        Dim f As Font = Fonts.EmuLogic(14, FontStyle.Regular)
        Dim t As SizeF = Fonts.Measure_EmuLogic("X", 14, FontStyle.Regular)

        'Setup Form Colors
        LabelTitleGame.Font = f
        LabelTitleGame.ForeColor = Themes.Font.GI_Info1_Font_Color
        LabelTitleGame.Height = t.Height
        LabelTitleSys.Font = f
        LabelTitleSys.ForeColor = Themes.Font.GI_Info2_Font_Color
        LabelTitleSys.Height = t.Height
        LabelTitleInfo1.Font = f
        LabelTitleInfo1.ForeColor = Themes.Font.GI_Info3_Font_Color
        LabelTitleInfo1.Height = t.Height
        LabelTitleInfo2.Font = f
        LabelTitleInfo2.ForeColor = Themes.Font.GI_Info4_Font_Color
        LabelTitleInfo2.Height = t.Height
        LabelTitleTimer.Font = f
        LabelTitleTimer.ForeColor = Themes.Font.GI_Info5_Font_Color
        LabelTitleTimer.Height = t.Height
        LabelTimeNow.Font = f
        LabelTimeNow.ForeColor = Themes.Font.GI_Time_Font_Color
        LabelTimeNow.Height = t.Height

        'Setup Label Colors
        LabelGameName.Font = f
        LabelGameName.ForeColor = Themes.Font.GI_Info1_Font_Color
        LabelGameName.Width = s.Bounds.Width - 417
        LabelGameName.Height = t.Height
        LabelEmuName.Font = f
        LabelEmuName.ForeColor = Themes.Font.GI_Info2_Font_Color
        LabelEmuName.Width = s.Bounds.Width - 417
        LabelEmuName.Height = t.Height
        LabelInfo1.Font = f
        LabelInfo1.ForeColor = Themes.Font.GI_Info3_Font_Color
        LabelInfo1.Width = s.Bounds.Width - 417
        LabelInfo1.Height = t.Height
        LabelInfo2.Font = f
        LabelInfo2.ForeColor = Themes.Font.GI_Info4_Font_Color
        LabelInfo2.Width = s.Bounds.Width - 417
        LabelInfo2.Height = t.Height

        LabelTimerResult.Font = f
        LabelTimerResult.ForeColor = Themes.Font.GI_Info5_Font_Color
        LabelTimerResult.Width = s.Bounds.Width - 613
        LabelTimerResult.Height = t.Height

    End Sub


#End Region


#Region " Form Events "

    'Load Event
    Private Sub Visualizer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Load Strings Library
        Dim s As New CydaLor.Strings

        'Setup SHOW Timer
        Me.Show_Timer.Interval = 1000
        ' Load sets the timers' intervals, fills the labels from Game.Info, decides per label
        ' whether to scroll, builds the optional high-score window and always-on control panel,
        ' then enables the timers.
        Me.Show_Timer.Enabled = False

        'Setup SCROLL Timer
        Me.Scroll_Timer.Interval = 175
        Me.Scroll_Timer.Enabled = False

        'Setup TIME Timer
        Me.Time_Timer.Interval = 1000
        Me.Time_Timer.Enabled = False

        'Start Timers
        Me.Show_Timer.Start()
        Me.Scroll_Timer.Start()
        Me.Time_Timer.Start()

        'Reset Time Counter
        Time_Passed = 0
        ' Only session counters reset here; Time_Overall, Times_Played and Last_Played keep what
        ' was set through Timers.
        Timer_Total = 0
        Label_Mode = 0

        'Reset Image
        GameImage = Nothing

        'Reset Timer Screen
        LabelTimerResult.Text = ""

        'Show GAME Info
        If Game.Info.Game_Name IsNot Nothing Then

            'Set Label
            LabelTitleGame.Text = Custom_Labels.Game.Playing & ":"
            ' Game_Name takes priority over ROM_Name, and both pass through Remove_Bracketed_Text;
            ' a ROM name is wrapped in braces so it reads differently from a real title.
            LabelGameName.Text = s.Remove_Bracketed_Text(Game.Info.Game_Name)

            'Measure Text
            Dim w As SizeF = Fonts.Measure_EmuLogic(LabelGameName.Text, 14, FontStyle.Regular)

            'Debug Info
            If Logger.Setup.Debug_Mode Then
                log.Log_Data(w.Width, "GAME TW")
                log.Log_Data(LabelGameName.Width, "GAME LW")
                log.Log_Data(LabelGameName.Text, "GAME")
            End If

            'If Wider than Label, Scroll Text
            If w.Width > LabelGameName.Width Then
                ' Overflowing text gets the separator, and both flags are set so scrolling begins
                ' with a 3.5 s pause showing the start of the text.
                LabelGameName.Text &= Seperator
                Game_Start = True
                Game_Scroll = True
            Else
                Game_Start = False
                Game_Scroll = False
            End If

        ElseIf Game.Info.ROM_Name IsNot Nothing Then

            'Set Label
            LabelTitleGame.Text = Custom_Labels.Game.Playing & ":"
            LabelGameName.Text = "{" & s.Remove_Bracketed_Text(Game.Info.ROM_Name) & "}"

            'Measure Text
            Dim w As SizeF = Fonts.Measure_EmuLogic(LabelGameName.Text, 14, FontStyle.Regular)

            'Debug Info
            If Logger.Setup.Debug_Mode Then
                log.Log_Data(w.Width, "ROM TW")
                log.Log_Data(LabelGameName.Width, "GAME LW")
                log.Log_Data(LabelGameName.Text, "GAME")
            End If

            'If Wider than Label, Scroll Text
            If w.Width > LabelGameName.Width Then
                LabelGameName.Text &= Seperator
                Game_Start = True
                Game_Scroll = True
            Else
                Game_Start = False
                Game_Scroll = False
            End If

        Else

            'Hide Label Info
            LabelTitleGame.Text = ""
            ' Neither a game name nor a ROM name is known, so the title is blanked and a fixed
            ' message fills the value label.
            LabelGameName.Text = "-GAME INFORMATION IS UNAVAILABLE-"

        End If

        'Show SYSTEM Info
        If Game.Info.Emulator_Name IsNot Nothing Then

            'Set Label
            LabelTitleSys.Text = Custom_Labels.Game.System & ":"
            LabelEmuName.Text = Game.Info.Emulator_Name

            'Measure Text
            Dim w As SizeF = Fonts.Measure_EmuLogic(LabelEmuName.Text, 14, FontStyle.Regular)

            'Debug Info
            If Logger.Setup.Debug_Mode Then
                log.Log_Data(w.Width, "EMU TW")
                log.Log_Data(LabelEmuName.Width, "EMU LW")
                log.Log_Data(LabelEmuName.Text, "EMU")
            End If

            'If Wider than Label, Scroll Text
            If w.Width > LabelEmuName.Width Then
                LabelEmuName.Text &= Seperator
                Emu_Start = True
                Emu_Scroll = True
            Else
                Emu_Start = False
                Emu_Scroll = False
            End If

        Else

            'Hide Label Info
            LabelTitleSys.Text = " "
            LabelEmuName.Text = " "

        End If

        'BUILD INFO LABEL
        Build_Info_Label()

        'Move Time Label
        LabelTimeNow.Location = New Point(Me.Width - 180, 151)

        'Clear Current Timer
        LabelTitleTimer.Text = " "
        LabelTimerResult.Text = " "
        LabelTimeNow.Text = ""

        'Load HighScore if exists
        Dim l As New HiScore
        Dim x As New XML
        ' High scores are looked up only for emulator number 0 and only when Is_HiScore reports
        ' one for the ROM. Any exception from building the display is swallowed, leaving hs_disp
        ' Nothing so On_Show skips it.
        If Game.Info.Emulator_Number = 0 Then
            If l.Is_HiScore(Game.Info.ROM_Name) Then
                Try
                    hs_disp = New HiScoreDisplay(x.Read_Emu_Screen("0"), 0)
                Catch ex As Exception
                End Try
            End If
        End If

        'Launch Control Panel
        Launch_CP()

        'Start Timers
        Me.Show_Timer.Enabled = True
        ' Timers are re-enabled only after all labels, images and child windows are prepared.
        Me.Show_Timer.Start()
        Me.Scroll_Timer.Enabled = True
        Me.Scroll_Timer.Start()
        Me.Time_Timer.Enabled = True
        Me.Time_Timer.Start()

    End Sub

    'Show Event
    Private Sub On_Show(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Runs once the form is first shown. The high-score window appears, and the fade runs on
        ' its own thread so Shown returns at once while opacity climbs to about 0.9 in 50 ms
        ' steps.
        If hs_disp IsNot Nothing Then
            hs_disp.Show()
        End If
        Dim f As New Thread(AddressOf Fade_In_Form)
        f.Start()
    End Sub

    'Paint Event
    Private Sub On_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

    End Sub

    'Close Event
    Private Sub Visualizer_Close(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FormClosing

        'Stop The Timers
        Show_Timer.Stop()
        ' Timers stop first so no tick touches labels during teardown. Child windows are then
        ' closed with any error ignored and their references dropped.
        Scroll_Timer.Stop()
        Time_Timer.Stop()

        'Clear Scroll Loops
        Game_Scroll = False
        Emu_Scroll = False
        Info1_Scroll = False
        Info2_Scroll = False

        'Dispose Forms
        If hs_disp IsNot Nothing Then
            Try
                hs_disp.Close()
            Catch ex As Exception
            End Try
            hs_disp = Nothing
        End If
        If game_ctrls IsNot Nothing Then
            Try
                game_ctrls.Close()
            Catch ex As Exception
            End Try
            game_ctrls = Nothing
        End If
        ' The next game's viewer can show its own control panel.
        CP_Showing = False

    End Sub

#End Region


#Region " Form Timers "


    'Timer Tick
    Private Sub Time_Handler(ByVal sender As Object, ByVal e As System.EventArgs) Handles Time_Timer.Tick

        'AutoRefresh Timer
        Time_Overall += 1
        ' Each second adds one to the session time, the overall time and the display-mode counter,
        ' then redraws the timer labels.
        Time_Passed += 1
        Timer_Timer += 1
        Timer_Ops()

    End Sub

    'Timer Tick
    Private Sub Show_Handler(ByVal sender As Object, ByVal e As System.EventArgs) Handles Show_Timer.Tick

        'Update Time
        Dim t As New Times
        LabelTimeNow.Text = t.Time_Now("t")

        'Check if Ready to Setup Data
        If Timer_Total = 300 Then
            ' Timer_Total climbs from 0 to 300 over 300 ticks, and the tick that finds 300 resets
            ' it and swaps the view, so the swap happens about every 301 seconds.
            Timer_Total = 0
            Update_Me()
        Else
            Timer_Total += 1
        End If

        'Check CP
        If CP_Ready Then
            ' CP_Ready is cleared before Show so the panel is shown once per ready signal. If Show
            ' throws, for example with game_ctrls still Nothing, the reference is dropped.
            CP_Ready = False
            Try
                game_ctrls.Show()
            Catch ex As Exception
                game_ctrls = Nothing
            End Try
        End If

    End Sub


    'Scroll
    Private Sub Scroll_Handler(ByVal sender As Object, ByVal e As System.EventArgs) Handles Scroll_Timer.Tick

        'Activate Interface
        Dim i As New Strings

        'Check Keyboard State
        Check_Key_State()

        'GAME SCROLL
        If Game_Scroll Then
            ' Each 175 ms tick first polls the hotkeys, then advances each scrolling label. While
            ' _Start is set the label holds still, counting 20 ticks. Otherwise the text is
            ' replaced by Scroll_Text's result. Once the text begins with the separator, _Rest
            ' counts the steps, and when it reaches 6 the next pause begins.
            If Game_Start Then
                Game_Tick += 1
                If Game_Tick = Total_Ticks Then
                    Game_Start = False
                    Game_Tick = 0
                End If
            Else

                ' Trace: on the tick the text starts with the separator, _Rest goes 0→1. The next
                ' five ticks take it to 6, which resets it to 0 and sets _Start. That tick still
                ' scrolls, and the following 20 ticks pause.
                If Game_Rest <> 0 Then Game_Rest += 1
                If Game_Rest = Seperator.Length Then
                    Game_Rest = 0
                    Game_Start = True
                End If

                Dim compare As String
                Dim ch As String = LabelGameName.Text
                ' Substring(0, 6) needs at least six characters. That holds because _Scroll is
                ' only set after the separator has been appended.
                compare = ch.Substring(0, Seperator.Length)
                If compare = Seperator Then
                    Game_Rest = 1
                End If

                ' The text is replaced on every non-paused tick, including the one that sets
                ' _Start.
                LabelGameName.Text = i.Scroll_Text(ch)
            End If
        End If

        'EMU SCROLL
        If Emu_Scroll Then
            ' Same pause-scroll-rest cycle as the game label, using the Emu_ fields.
            If Emu_Start Then
                Emu_Tick += 1
                If Emu_Tick = Total_Ticks Then
                    Emu_Start = False
                    Emu_Tick = 0
                End If
            Else
                If Emu_Rest <> 0 Then Emu_Rest += 1
                If Emu_Rest = Seperator.Length Then
                    Emu_Rest = 0
                    Emu_Start = True
                End If

                Dim compare As String
                Dim ch As String = LabelEmuName.Text
                compare = ch.Substring(0, Seperator.Length)
                If compare = Seperator Then
                    Emu_Rest = 1
                End If

                LabelEmuName.Text = i.Scroll_Text(ch)
            End If
        End If

        'INFO 1 SCROLL
        If Info1_Scroll Then
            ' Same cycle for the first info line, whose text Build_Info_Label and Build_Bio_Label
            ' replace on each view swap.
            If Info1_Start Then
                Info1_Tick += 1
                If Info1_Tick = Total_Ticks Then
                    Info1_Start = False
                    Info1_Tick = 0
                End If
            Else
                If Info1_Rest <> 0 Then Info1_Rest += 1
                If Info1_Rest = Seperator.Length Then
                    Info1_Rest = 0
                    Info1_Start = True
                End If

                Dim compare As String
                Dim ch As String = LabelInfo1.Text
                compare = ch.Substring(0, Seperator.Length)
                If compare = Seperator Then
                    Info1_Rest = 1
                End If

                LabelInfo1.Text = i.Scroll_Text(ch)
            End If
        End If

        'INFO 2 SCROLL
        If Info2_Scroll Then
            ' Same cycle for the second info line.
            If Info2_Start Then
                Info2_Tick += 1
                If Info2_Tick = Total_Ticks Then
                    Info2_Start = False
                    Info2_Tick = 0
                End If
            Else
                If Info2_Rest <> 0 Then Info2_Rest += 1
                If Info2_Rest = Seperator.Length Then
                    Info2_Rest = 0
                    Info2_Start = True
                End If

                Dim compare As String
                Dim ch As String = LabelInfo2.Text
                compare = ch.Substring(0, Seperator.Length)
                If compare = Seperator Then
                    Info2_Rest = 1
                End If

                LabelInfo2.Text = i.Scroll_Text(ch)
            End If
        End If


    End Sub

#End Region


#Region " Label Updates "

#Region " Timer Info "

    ''' <summary>
    ''' Picks which counter the timer labels show. Timer_Timer reaches 60 on the 60th second, which
    ''' resets it and flips the mode before drawing. The first 59 seconds therefore show CURRENT,
    ''' the next 60 OVERALL, and so on alternately.
    ''' </summary>
    Private Sub Timer_Ops()

        'Load Times Library
        Dim t As New Times

        If Timer_Timer = 60 Then
            Timer_Timer = 0
            Select Case Timer_Mode
                Case 0
                    Timer_Mode = 1
                Case 1
                    Timer_Mode = 0
            End Select
        End If

        Select Case Timer_Mode
            Case 0
                LabelTitleTimer.Text = "CURRENT:"
                ' Seconds_To_Time formats the raw seconds counted by Time_Handler.
                LabelTimerResult.Text = t.Seconds_To_Time(Time_Passed)
            Case 1
                LabelTitleTimer.Text = "OVERALL:"
                LabelTimerResult.Text = t.Seconds_To_Time(Time_Overall)
        End Select

    End Sub

    Private Sub Update_Me()

        ' The old image is kept so it can be disposed after the swap. Images from Image.FromFile
        ' hold their file open until disposed. The shared no-image theme picture and a reused
        ' object are skipped, because they must stay usable for later swaps.
        Dim old As Image = Picture_Snap.Image
        Select Case Label_Mode
            Case 0
                Label_Mode = 1
                Picture_Snap.Image = Get_Snap_Image()
                Build_Bio_Label()
            Case 1
                Label_Mode = 0
                Picture_Snap.Image = Get_Title_Image()
                Build_Info_Label()
        End Select
        If old IsNot Nothing AndAlso old IsNot Picture_Snap.Image AndAlso old IsNot Themes.Images.Game_No_Image Then old.Dispose()

    End Sub

    Private Sub Build_Bio_Label()

        'Keep Track of Screen
        Dim s As New Strings

        'Check for Info 1: LastPlayed
        If Not Last_Played = Nothing Then
            LabelTitleInfo1.Text = "LAST RUN:"
            ' One play reads "{PLAYED 1 TIME}" and three read "{PLAYED 3 TIMES}".
            If Times_Played = 1 Then
                LabelInfo1.Text = Last_Played & " {PLAYED " & Times_Played & " TIME}"
            Else
                LabelInfo1.Text = Last_Played & " {PLAYED " & Times_Played & " TIMES}"
            End If

            'Measure Text
            Dim w As SizeF = Fonts.Measure_EmuLogic(LabelInfo1.Text, 14, FontStyle.Regular)

            'Debug Info
            If Logger.Setup.Debug_Mode Then
                log.Log_Data(w.Width, "LST TW")
                log.Log_Data(LabelInfo1.Width, "INF1 LW")
                log.Log_Data(LabelInfo1.Text, "LAST")
            End If

            'If Wider than Label, Scroll Text
            If w.Width > LabelInfo1.Width Then
                LabelInfo1.Text &= Seperator
                Info1_Start = True
                Info1_Scroll = True
            Else
                Info1_Start = False
                Info1_Scroll = False
            End If

        Else

            'Clear Info Fields 1
            LabelTitleInfo1.Text = " "
            LabelInfo1.Text = " "
            ' Turning scrolling off matters here: the cleared text is one character, and
            ' Scroll_Handler's six-character Substring would throw on it.
            Info1_Scroll = False

        End If

        'Check for Info 2: Bio
        If Not Game.Info.Game_Bio = Nothing Then
            LabelTitleInfo2.Text = "BIO:"
            LabelInfo2.Text = Game.Info.Game_Bio

            'Measure Text
            Dim w As SizeF = Fonts.Measure_EmuLogic(LabelInfo2.Text, 14, FontStyle.Regular)

            'Debug Info
            If Logger.Setup.Debug_Mode Then
                log.Log_Data(w.Width, "DSC TW")
                log.Log_Data(LabelInfo2.Width, "INF2 LW")
                log.Log_Data(LabelInfo2.Text, "BIO")
            End If

            'If Wider than Label, Scroll Text
            If w.Width > LabelInfo2.Width Then
                LabelInfo2.Text &= Seperator
                Info2_Start = True
                Info2_Scroll = True
            Else
                Info2_Start = False
                Info2_Scroll = False
            End If

            'If Debuging Enabled
            If Logger.Setup.Debug_Mode Then
                ' Logs the final text after any separator has been appended.
                log.Log_Data(LabelInfo2.Text, "BIO")
            End If

        Else

            'Clear Info Fields 2
            LabelTitleInfo2.Text = " "
            LabelInfo2.Text = " "

        End If

    End Sub

    Private Sub Build_Info_Label()

        'Load Strings Library
        Dim i As New Strings

        '//////////////////////////////////
        '//===========DEVELOPER===========
        '//================================
        'IF DEVELOPER
        If Game.Info.Developer IsNot Nothing Then
            Dim g As String = Nothing

            'Set Label
            LabelTitleInfo1.Text = Custom_Labels.Game.Developer & ":"

            'Set DEVELOPER name
            g = Game.Info.Developer

            'Add Year
            If Game.Info.Year IsNot Nothing Then
                ' A developer "X" with year "Y" becomes "X [Y]"; without a year only the developer
                ' is shown.
                g &= " [" & Game.Info.Year & "]"
            End If
            LabelInfo1.Text = g

            'Measure Text
            Dim f As SizeF = Fonts.Measure_EmuLogic(LabelInfo1.Text, 14, FontStyle.Regular)

            'Debug Info
            If Logger.Setup.Debug_Mode Then
                log.Log_Data(f.Width, "DEV TW")
                log.Log_Data(LabelInfo1.Width, "INF1 LW")
                log.Log_Data(LabelInfo1.Text, "DEV")
            End If

            'Scroll Text for DEVELOPER
            If f.Width > LabelInfo1.Width Then
                LabelInfo1.Text &= Seperator
                Info1_Start = True
                Info1_Scroll = True
            Else
                Info1_Start = False
                Info1_Scroll = False
            End If

            'Clear Variable
            g = Nothing

            '//////////////////////////////////
            '//===========CATEGORY============
            '//================================
            'IF CATEGORY
        ElseIf Game.Info.Category IsNot Nothing And Not Game.Info.Emulator_Name = Game.Info.Category Then
            ' A category equal to the emulator name is skipped here, so the chain falls through to
            ' players.
            LabelTitleInfo1.Text = Custom_Labels.Game.Category & ":"
            LabelInfo1.Text = Game.Info.Category

            'Measure Text
            Dim f As SizeF = Fonts.Measure_EmuLogic(LabelInfo1.Text, 14, FontStyle.Regular)

            'Debug Info
            If Logger.Setup.Debug_Mode Then
                log.Log_Data(f.Width, "CAT TW")
                log.Log_Data(LabelInfo1.Width, "INF1 LW")
                log.Log_Data(LabelInfo1.Text, "CAT")
            End If

            'Scroll Text for CATEGORY
            If f.Width > LabelInfo1.Width Then
                LabelInfo1.Text &= Seperator
                Info1_Start = True
                Info1_Scroll = True
            Else
                Info1_Start = False
                Info1_Scroll = False
            End If

            '///////////////////////////////////
            '//=============PLAYERS==============
            '//================================
            'IF PLAYERS
        ElseIf Game.Info.Players IsNot Nothing Then
            LabelTitleInfo1.Text = Custom_Labels.Game.Players & ":"
            LabelInfo1.Text = Game.Info.Players

            'Measure Text
            Dim f As SizeF = Fonts.Measure_EmuLogic(LabelInfo1.Text, 14, FontStyle.Regular)

            'Debug Info
            If Logger.Setup.Debug_Mode Then
                log.Log_Data(f.Width, "NMPL TW")
                log.Log_Data(LabelInfo1.Width, "INF1 LW")
                log.Log_Data(LabelInfo1.Text, "PLAY")
            End If

            'Scroll Text for PLAYERS
            If f.Width > LabelInfo1.Width Then
                LabelInfo1.Text &= Seperator
                Info1_Start = True
                Info1_Scroll = True
            Else
                Info1_Start = False
                Info1_Scroll = False
            End If

            '//////////////////////////////
            '//========NO GAME INFO=========
            '//=============================
            'NO INFO
        Else
            LabelTitleInfo1.Text = " "
            LabelInfo1.Text = "-GAME INFORMATION WAS UNAVAILABLE-"

            'Measure Text
            Dim f As SizeF = Fonts.Measure_EmuLogic(LabelInfo1.Text, 14, FontStyle.Regular)

            'Debug Info
            If Logger.Setup.Debug_Mode Then
                log.Log_Data(f.Width, "NOIN TW")
                log.Log_Data(LabelInfo1.Width, "INF1 LW")
                log.Log_Data(LabelInfo1.Text, "NOIN")
            End If

            'Scroll Text for NO INFO AVAILABLE
            If f.Width > LabelInfo1.Width Then
                LabelInfo1.Text &= Seperator
                Info1_Start = True
                Info1_Scroll = True
            Else
                Info1_Start = False
                Info1_Scroll = False
            End If

        End If

        '//FILL IN THE BLANKS 
        If Not LabelTitleInfo1.Text = " " Then
            'load category into 2 of changed
            If LabelTitleInfo1.Text = Custom_Labels.Game.Developer & ":" Then
                If Not Game.Info.Category Is Nothing And Not Game.Info.Emulator_Name = Game.Info.Category Then
                    LabelTitleInfo2.Text = Custom_Labels.Game.Category & ":"
                    LabelInfo2.Text = Game.Info.Category

                    'Measure Text
                    Dim f As SizeF = Fonts.Measure_EmuLogic(LabelInfo2.Text, 14, FontStyle.Regular)

                    'Debug Info
                    If Logger.Setup.Debug_Mode Then
                        log.Log_Data(f.Width, "CAT TW")
                        log.Log_Data(LabelInfo2.Width, "INF2 LW")
                        log.Log_Data(LabelInfo2.Text, "CAT")
                    End If

                    'Scroll Text for CATEGORY
                    If f.Width > LabelInfo2.Width Then
                        LabelInfo2.Text &= Seperator
                        Info2_Start = True
                        Info2_Scroll = True
                    Else
                        Info2_Start = False
                        Info2_Scroll = False
                    End If

                ElseIf Not Game.Info.Players Is Nothing Then
                    LabelTitleInfo2.Text = Custom_Labels.Game.Players & ":"
                    LabelInfo2.Text = Game.Info.Players

                    'Measure Text
                    Dim f As SizeF = Fonts.Measure_EmuLogic(LabelInfo2.Text, 14, FontStyle.Regular)

                    'Debug Info
                    If Logger.Setup.Debug_Mode Then
                        log.Log_Data(f.Width, "NMPL TW")
                        log.Log_Data(LabelInfo2.Width, "INF2 LW")
                        log.Log_Data(LabelInfo2.Text, "PLAY")
                    End If

                    'Scroll Text for PLAYERS
                    If f.Width > LabelInfo2.Width Then
                        LabelInfo2.Text &= Seperator
                        Info2_Start = True
                        Info2_Scroll = True
                    Else
                        Info2_Start = False
                        Info2_Scroll = False
                    End If

                Else
                    LabelTitleInfo2.Text = " "
                    LabelInfo2.Text = " "
                    Info2_Scroll = False
                End If
            ElseIf LabelTitleInfo1.Text = Custom_Labels.Game.Category & ":" Then
                LabelTitleInfo2.Text = Custom_Labels.Game.Players & ":"
                LabelInfo2.Text = Game.Info.Players

                'Measure Text
                Dim f As SizeF = Fonts.Measure_EmuLogic(LabelInfo2.Text, 14, FontStyle.Regular)

                'Debug Info
                If Logger.Setup.Debug_Mode Then
                    log.Log_Data(f.Width, "NMPL TW")
                    log.Log_Data(LabelInfo2.Width, "INF2 LW")
                    log.Log_Data(LabelInfo2.Text, "PLAY")
                End If

                'Scroll Text for PLAYERS
                If f.Width > LabelInfo2.Width Then
                    LabelInfo2.Text &= Seperator
                    Info2_Start = True
                    Info2_Scroll = True
                Else
                    Info2_Start = False
                    Info2_Scroll = False
                End If

            Else
                LabelTitleInfo2.Text = " "
                LabelInfo2.Text = " "
                Info2_Scroll = False
            End If
        Else
            LabelTitleInfo2.Text = " "
            LabelInfo2.Text = " "
            Info2_Scroll = False
        End If

    End Sub

#End Region

#Region " Images "

    'Get Game Snap
    Private Function Get_Snap_Image() As Image

        ' Looks for a snap image in the snap folder first, then the title folder, and returns the
        ' theme's no-image picture otherwise. Backslashes become forward slashes before
        ' Image.FromFile. Images loaded from files are disposed later by Update_Me.
        Dim s As New Searcher
        Dim im As Image = Nothing

        If Game.Info.Snap_Path IsNot Nothing Then
            Dim p As String = s.Image_Search(Game.Info.Snap_Path, Game.Info.ROM_Name)
            If p IsNot Nothing Then
                im = Image.FromFile(p.Replace("\", "/"))
                Return im
            End If
        End If

        'Check Other Folder
        If Game.Info.Title_Path IsNot Nothing Then

            'Try to get Image from folder
            Dim p As String = s.Image_Search(Game.Info.Title_Path, Game.Info.ROM_Name)
            If p IsNot Nothing Then
                im = Image.FromFile(p.Replace("\", "/"))
                Return im
            End If

        End If

        'DEFAULT IMAGE
        Return Themes.Images.Game_No_Image
    End Function

    'Get Game Title
    Private Function Get_Title_Image() As Image

        ' Same search as Get_Snap_Image in the opposite order: title folder first, then snap
        ' folder, then the theme's no-image picture. The constructor and Update_Me both use it.
        Dim s As New Searcher
        Dim im As Image = Nothing

        If Game.Info.Title_Path IsNot Nothing Then

            'Setup Path
            Dim p As String = s.Image_Search(Game.Info.Title_Path, Game.Info.ROM_Name)
            If p IsNot Nothing Then
                im = Image.FromFile(p.Replace("\", "/"))
                Return im
            End If

        End If

        'Check Other Folder
        If Game.Info.Snap_Path IsNot Nothing Then

            'Build Path
            Dim p As String = s.Image_Search(Game.Info.Snap_Path, Game.Info.ROM_Name)
            If p IsNot Nothing Then
                im = Image.FromFile(p.Replace("\", "/"))
                Return im
            End If

        End If

        'If Nothing Found, Use Default Image
        Return Themes.Images.Game_No_Image
    End Function

#End Region

#End Region


#Region " Key-Press / Fading  Interface "

    'Keyboard Interface
    Private Sub Check_Key_State()

        'Don't check if FADING
        If Fading Then Exit Sub

        'Maintains Toggle
        If CInt(GetAsyncKeyState(VK_SHIFT)) Then

            'Code here if key is pressed (Activate CPM)
            If Not CP_Showing And Settings.CP_Enabled Then
                ' GetAsyncKeyState is nonzero if the key is down or was pressed since the last
                ' call, and CInt treats nonzero as True. With Shift plus the right button or
                ' Space, the panel enabled, none showing and the default image present, CP_Showing
                ' is set before the worker starts. That stops the next 175 ms poll from starting a
                ' second build.
                If CInt(GetAsyncKeyState(VK_RBUTTON)) Then
                    If File.Exists(Settings.CP_Default) Then
                        CP_Showing = True
                        Dim p As New Thread(AddressOf Show_CP)
                        p.Start()
                    End If
                ElseIf CInt(GetAsyncKeyState(VK_SPACE)) Then
                    If File.Exists(Settings.CP_Default) Then
                        CP_Showing = True
                        Dim p As New Thread(AddressOf Show_CP)
                        p.Start()
                    End If
                End If
            End If

            'Maintains Toggle
            If CInt(GetAsyncKeyState(VK_TAB)) Then

                'Code here if key is pressed (Shows / Hides CPM)

                'Hide Window
                If Me.Visible Then
                    ' Shift+Tab toggles the bar. Fading is set before the fade thread starts, so
                    ' Check_Key_State returns early until that thread clears it, and a held key
                    ' can't start overlapping fades.
                    Fading = True
                    Dim p As New Thread(AddressOf Fade_Out_KeyPress)
                    p.Start()
                Else
                    Fading = True
                    Dim p As New Thread(AddressOf Fade_In_KeyPress)
                    p.Start()
                End If
            End If

        End If

    End Sub

#Region " Key-Press "

    'Fade In From Taskbar
    Private Sub Fade_In_KeyPress()

        'Restore Forms
        Run_On_Form_Thread(Me, New MethodInvoker(AddressOf Me.Show))

        'Set Fade
        For y = 0.05 To 0.9 Step 0.05

            'Set Opacity
            Set_Opacity(Me, y)

            'Wait
            Thread.Sleep(30)

        Next

        'If CP Enabled
        If CP_Showing Then
            ' After fading back in, a panel marked as showing is shown again through BeginInvoke
            ' on the form's thread; any error, such as game_ctrls being Nothing, is ignored.
            Try
                Me.BeginInvoke(New MethodInvoker(AddressOf game_ctrls.Show))
            Catch ex As Exception
            End Try
        End If

        'We are done FADING
        Fading = False

    End Sub

    'Fade Out To Taskbar
    Private Sub Fade_Out_KeyPress()

        'If CP Enabled
        If CP_Showing Then
            ' The panel hides first, before the bar starts to fade.
            Try
                Me.BeginInvoke(New MethodInvoker(AddressOf game_ctrls.Hide))
            Catch ex As Exception
            End Try
        End If

        'Set Fade
        For y = 0.85 To 0.05 Step -0.05

            'Set Opacity
            Set_Opacity(Me, y)

            'Wait
            Thread.Sleep(30)

        Next

        'Minimize / Hide From View
        Run_On_Form_Thread(Me, New MethodInvoker(AddressOf Me.Hide))

        'We are done FADING
        Fading = False

    End Sub

#End Region

#Region " Form Fading "

    'Fade In From Taskbar
    Private Sub Fade_In_Form()

        'Set Fade
        For y = 0.05 To 0.9 Step 0.05

            'Set Opacity
            Set_Opacity(Me, y)

            'Wait
            Thread.Sleep(50)

        Next

    End Sub

    'Fade Out To Taskbar
    Private Sub Fade_Out_Form()

        'Set Fade
        For y = 0.85 To 0.05 Step -0.05

            'Set Opacity
            Me.Opacity = y

            'Wait
            Thread.Sleep(50)

        Next

    End Sub

#End Region

#End Region


#Region " Control Panel "

    'Launch Control Panel
    Private Sub Show_CP(Optional ByVal Always_On As Boolean = False)

        'Get CP Image and Show CP
        Dim s As New Searcher
        ' Picks the ROM's own panel image from CP_Path or falls back to CP_Default. It then builds
        ' Game_Controls on the Default_Screen index, passing 0 as the last argument when Always_On
        ' and 15 otherwise. It runs on a worker thread from the hotkey path and on the form's
        ' thread from Launch_CP; either way Show_Handler shows the result once CP_Ready is set.
        Dim img_path As String = Nothing

        If Not Settings.CP_Path = Nothing And Directory.Exists(Settings.CP_Path) Then
            img_path = s.Image_Search(Settings.CP_Path, Game.Info.ROM_Name)

            'Image not Found
            If img_path = Nothing Then
                ' The folder exists but has no image for this ROM, so the default image is used.
                img_path = Settings.CP_Default

                'Debug Info
                If Logger.Setup.Debug_Mode Then log.Log_Data("No CP image found for " & Game.Info.ROM_Name, "SHOW CP")

            Else

                If Logger.Setup.Debug_Mode Then
                    log.Log_Data("CP image was found for " & Game.Info.ROM_Name, "SHOW CP")
                    log.Log_Data("IMG PATH: " & img_path, "SHOW CP")
                End If

            End If
        Else
            ' CP_Path is unset or missing, so the search is skipped and the default image is used.
            img_path = Settings.CP_Default
            'Debug Info
            If Logger.Setup.Debug_Mode Then log.Log_Data("No CP image found for " & Game.Info.ROM_Name & "! Using default!", "SHOW CP")

        End If

        If Not img_path = Nothing Then

            'Debug Info
            If Logger.Setup.Debug_Mode Then log.Log_Data("Using image from " & img_path, "SHOW CP")

            Try
                'Debug Info
                If Logger.Setup.Debug_Mode Then log.Log_Data("Building game controls display...", "SHOW CP")
                If Always_On Then
                    game_ctrls = New Game_Controls(img_path, Settings.Default_Screen, 0)
                Else
                    game_ctrls = New Game_Controls(img_path, Settings.Default_Screen, 15)
                End If

                ' Signals Show_Handler that game_ctrls is built and can be shown.
                CP_Ready = True
            Catch ex As Exception

                'Debug Info
                If Logger.Setup.Debug_Mode Then log.Log_Data("Could not show CP display!", "SHOW CP")
                ' Clearing CP_Showing after a failed build lets the hotkey try again on a later
                ' poll.
                CP_Showing = False
            End Try
        End If

        'Debug Info
        If Logger.Setup.Debug_Mode Then log.Log_Data("Display was successfully processed!", "SHOW CP")

    End Sub

    ''' <summary>
    ''' Reads the always-on setting stored for this emulator number. When it is set, the panel is
    ''' marked as showing and built during Load, skipping the CP_Enabled and default-file checks the
    ''' hotkeys apply.
    ''' </summary>
    Private Sub Launch_CP()

        'Get CP ALWAYS ON bool
        Dim e As New XML
        Dim bool As Boolean = e.Read_CP_Always_On(Game.Info.Emulator_Number.ToString)

        'Always On?
        If bool Then
            ' Marked before the build so a hotkey during Load's aftermath won't start a second
            ' panel.
            CP_Showing = True
            Show_CP(True)
        End If

    End Sub

#End Region


End Class
