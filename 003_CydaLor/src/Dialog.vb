Imports System.Threading
Imports CydaLor
Imports CydaLor.Themes.Images
Imports CydaLor.Themes.Font

''' <summary>
''' Banner pinned to the bottom of a screen with three text lines and a logo. It fades in on Shown,
''' fades out after Settings.Display_Seconds ticks of Show_Timer, and scrolls any line wider than
''' its label.
''' </summary>
Public Class Dialog

    ''' <summary>
    ''' These fields are Shared, so a value set by one instance applies to every Dialog, including
    ''' ones already open.
    ''' </summary>
    Public Class Settings
#Region "SETTINGS"

        'SET DEFAULT SCREEN FOR ON OF DIFFERENT WIDTH/HEIGHT/ETC
        Public Shared Default_Screen As Integer = 1

        'SET SECONDS TO SHOW DIALOG
        Public Shared Display_Seconds As Integer = 8

#End Region
    End Class

#Region "DECLARATIONS"
    Private log As New Logger

    'GLOBAL DECLARATIONS
    Private WithEvents Show_Timer As New System.Windows.Forms.Timer
    Private WithEvents Scroll_Timer As New System.Windows.Forms.Timer
    Private Show_Ticks As Integer = 0
    Private Show_Seconds As Integer = 0
    ''' <summary>
    ''' Pause before each scroll pass: 20 ticks of the 175 ms Scroll_Timer, about 3.5 seconds.
    ''' </summary>
    Private Total_Ticks As Integer = 20

    'SEPERATOR
    Private Seperator As String = " ... "

    'LINE 1
    Private Line_1_Text As String = Nothing
    ''' <summary>
    ''' For each line, Start means pausing, Scroll means the line is too wide and must scroll, Tick
    ''' counts the pause, and Rest counts ticks since the separator reached the front.
    ''' </summary>
    Private Line_1_Start As Boolean = False
    Private Line_1_Scroll As Boolean = False
    Private Line_1_Tick As Integer = 0
    Private Line_1_Rest As Integer = 0

    'LINE 2
    Private Line_2_Text As String = Nothing
    Private Line_2_Start As Boolean = False
    Private Line_2_Scroll As Boolean = False
    Private Line_2_Tick As Integer = 0
    Private Line_2_Rest As Integer = 0

    'LINE 3
    Private Line_3_Text As String = Nothing
    Private Line_3_Start As Boolean = False
    Private Line_3_Scroll As Boolean = False
    Private Line_3_Tick As Integer = 0
    Private Line_3_Rest As Integer = 0

#End Region
    'SET FOCUS TO FALSE
    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            ' The banner does not take focus when shown, so input stays with the window that had
            ' it.
            Return True
        End Get
    End Property

    'SET SCREEN NUMBER
    Public Shared WriteOnly Property Screen_Number() As Integer
        Set(ByVal value As Integer)
            ' Shared, so the chosen screen stays for every later Dialog until it is set again.
            _Scr = value
        End Set
    End Property

    Private Shared _Scr As Integer = 0

    'CLASS ENTRY
    Sub New(ByVal Line_1 As String, ByVal Line_2 As String, ByVal Line_3 As String, ByVal Logo_Image As Image, Optional ByVal Show_Time As Integer = 15)
#Region "INITIALIZE COMPONENT"
        InitializeComponent()
#End Region

#Region "INITIALIZE CONTROLS"
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.BackColor = Color.Black
#End Region


#Region "INITIALIZE SETTINGS"
        ' This Shared value is set for every Dialog; Show_Elapsed_Handler uses this instance's own
        ' copy in Show_Seconds.
        Settings.Display_Seconds = Show_Time
#End Region

#Region "INITIALIZE VARIABLES"
        Line_1_Text = Line_1
        Line_2_Text = Line_2
        Line_3_Text = Line_3
#End Region

#Region "INITIALIZE SCREEN"

#Region "SET SCREEN"
        'SET_SCREEN VAULE FROM VISUALIZER
        If _Scr = 0 Then
            ' Zero means not set, so screen 0 can never be chosen through Screen_Number. The
            ' lookup below falls back to the last screen when the index is past it.
            _Scr = Settings.Default_Screen
        End If
#End Region

        'SET DIAPLY SECONDS TO SHOW
        Settings.Display_Seconds = Show_Time
        Show_Seconds = Show_Time

        'SET BOUNDS / POSITION / 
        Dim Control_Screen As Screen = Screen.AllScreens(Math.Min(_Scr, Screen.AllScreens.Length - 1))
        Me.StartPosition = FormStartPosition.Manual
        ' Starts fully transparent; Fade_In_Form raises the opacity once the form is shown.
        Me.Opacity = 0
        Me.Bounds = Control_Screen.Bounds
        Me.Height = 180
        Me.Width = Control_Screen.Bounds.Width
        ' Pins the 180 pixel banner to the bottom edge. A 1920x1080 screen at the origin puts it
        ' at (0, 900), 1920 wide.
        Me.Location = New Point(Control_Screen.Bounds.Location.X, Control_Screen.Bounds.Location.Y + Control_Screen.Bounds.Height - Me.Height)
        Me.TopMost = True


        'SET BACKGROUND AND STRETCH
        Me.BackgroundImage = Dialog_Image
        Me.BackgroundImageLayout = ImageLayout.Stretch

        ' Must run after the Line_n_Text fields are set, because it copies them into the labels
        ' and decides scrolling from them.
        Call Setup_Fonts(Control_Screen)

        'SET LOGO IMAGE TO CONTROL OR RESOURCE

        'SET IMAGE
        If Not Logo_Image Is Nothing Then
            Me.Pic_Logo.Image = Logo_Image
        Else
            ' With no logo argument the theme's Dialog_Logo is shown.
            Me.Pic_Logo.Image = Dialog_Logo
        End If

        Me.Pic_Logo.SizeMode = PictureBoxSizeMode.Zoom
        Show_Ticks = 0
#End Region

    End Sub

    'SETUP FONTS
    Private Sub Setup_Fonts(ByVal s As Screen)
        Dim fnt As Font = Fonts.EmuLogic(18, FontStyle.Regular)
        ' The height of "X" at the same size sets every label height, so all three lines share one
        ' height.
        Dim xSize As SizeF = Fonts.Measure_EmuLogic("X", 18, FontStyle.Regular)


        'SETUP LINE 1
        Label_Info_1.Font = fnt
        Label_Info_1.ForeColor = Dialog_Info1_Font_Color
        ' Labels begin at x 230, so this leaves 5 pixels on the right. A 1920 pixel screen gives
        ' 1685 pixel labels.
        Label_Info_1.Width = s.Bounds.Width - 235
        Label_Info_1.Height = CInt(xSize.Height)
        Label_Info_1.Text = Line_1_Text
        Label_Info_1.Location = New Point(230, 30)

        'SETUP LINE 2
        Label_Info_2.Font = fnt
        Label_Info_2.ForeColor = Dialog_Info2_Font_Color
        Label_Info_2.Width = s.Bounds.Width - 235
        Label_Info_2.Height = CInt(xSize.Height)
        Label_Info_2.Location = New Point(230, 80)
        Label_Info_2.Text = Line_2_Text

        'SETUP LINE 3
        Label_Info_3.Font = fnt
        Label_Info_3.ForeColor = Dialog_Info3_Font_Color
        Label_Info_3.Width = s.Bounds.Width - 235
        Label_Info_3.Height = CInt(xSize.Height)
        Label_Info_3.Text = Line_3_Text
        Label_Info_3.Location = New Point(230, 130)

        'CHECK LENGTH
        Call Check_Text_Length()
    End Sub

    'CHECK FOR SCROLL
    Private Sub Check_Text_Length()
        ' Measures with the same font and size as the labels. A line wider than its label gets the
        ' separator appended and starts in the paused state.
        Dim s As SizeF
        'CHECK FONT LENGTH LINE 1
        s = Fonts.Measure_EmuLogic(Label_Info_1.Text, 18, FontStyle.Regular)
        If Logger.Setup.Debug_Mode Then
            log.Log_Data(CStr(s.Width), "INFO 1 TW")
            log.Log_Data(CStr(Label_Info_1.Width), "INFO 1 LW")
            log.Log_Data(Label_Info_1.Text, "INFO 1")
        End If
        'SETUP FOR SCROLL
        If s.Width > Label_Info_1.Width Then
            ' Appending the separator makes the text at least Seperator.Length long, which the
            ' Substring in Scroll_Handler relies on.
            Label_Info_1.Text += Seperator
            Line_1_Start = True
            Line_1_Scroll = True
        Else
            Line_1_Start = False
            Line_1_Scroll = False
        End If

        'CHECK FONT LENGTH LINE 2
        s = Fonts.Measure_EmuLogic(Label_Info_2.Text, 18, FontStyle.Regular)
        If Logger.Setup.Debug_Mode Then
            log.Log_Data(CStr(s.Width), "INFO 2 TW")
            log.Log_Data(CStr(Label_Info_2.Width), "INFO 2 LW")
            log.Log_Data(Label_Info_2.Text, "INFO 2")
        End If

        'SETUP FOR SCROLL
        If s.Width > Label_Info_2.Width Then
            Label_Info_2.Text += Seperator
            Line_2_Start = True
            Line_2_Scroll = True
        Else
            Line_2_Start = False
            Line_2_Scroll = False
        End If

        'CHECK FONT LENGTH LINE 3
        s = Fonts.Measure_EmuLogic(Label_Info_3.Text, 18, FontStyle.Regular)
        If Logger.Setup.Debug_Mode Then
            log.Log_Data(CStr(s.Width), "INFO 3 TW")
            log.Log_Data(CStr(Label_Info_3.Width), "INFO 3 LW")
            log.Log_Data(Label_Info_3.Text, "INFO 3")
        End If

        'SETUP FOR SCROLL
        If s.Width > Label_Info_3.Width Then
            Label_Info_3.Text += Seperator
            Line_3_Start = True
            Line_3_Scroll = True
        Else
            Line_3_Start = False
            Line_3_Scroll = False
        End If

    End Sub

    'LOADING DIALOG
    Private Sub Dialog_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        'SETUP TIMERS
        Me.Show_Timer.Interval = 1000
        Me.Show_Timer.Enabled = False
        ' 175 ms per scroll step. Show_Timer's 1000 ms tick makes Display_Seconds count in
        ' seconds.
        Me.Scroll_Timer.Interval = 175
        Me.Scroll_Timer.Enabled = False

        ' Windows Forms timers tick on the UI thread, so both handlers can update the labels
        ' directly.
        Me.Show_Timer.Start()
        Me.Scroll_Timer.Start()
    End Sub

    'SHOWING DIALOG BOX
    Private Sub Dialog_Show(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' Runs off the UI thread so the 50 ms sleeps do not hold up message handling.
        Dim t As New Thread(AddressOf Fade_In_Form)
        t.Start()
    End Sub

    'CLOSING DIALOG
    Private Sub Dialog_Close(ByVal sender As Object, ByVal e As EventArgs) Handles Me.FormClosing
        'CLOSE DIALOG BOX
        Me.Show_Timer.Stop()
        ' Stopping both timers keeps any later tick from touching the labels or starting another
        ' close.
        Me.Scroll_Timer.Stop()
        Me.Line_1_Scroll = False
        Me.Line_2_Scroll = False
        Me.Line_3_Scroll = False

        'OPTIMIZED BUT AFFECTS PERFORMANCE-ITS A GAMBLE
        GC.Collect()
    End Sub

    'FADE IN FORM
    Private Sub Fade_In_Form()
        ' Rises by 0.05 every 50 ms for about 18 steps, roughly 0.9 seconds, and stops near 0.9
        ' opacity rather than fully opaque.
        Dim fd As Double = 0.05

        Do
            Set_Opacity(Me, fd)
            Thread.Sleep(50)
            fd += 0.05
        Loop Until fd > 0.9
    End Sub

    'TIMER FOR DIALOG TO SHOW
#Region "SHOW DIALOG TIMER"
    'TICK FOR SHOW
    Private Sub Show_Elapsed_Handler(ByVal sender As Object, ByVal e As EventArgs) Handles Show_Timer.Tick

        Show_Ticks += 1

        ' This is an equality test, so a Show_Seconds of 0 or less never matches and the banner
        ' stays open. With 15, the fade-out begins about 15 seconds after Load.
        If Show_Ticks = Show_Seconds Then
            ' Stopped first so no second closer thread can start.
            Me.Show_Timer.Stop()
            Dim Closer As New Thread(AddressOf Close_Dialog)
            Closer.Start()
        End If

    End Sub
#End Region

    'TICK FOR SCROLL
#Region "SCROLLING DIALOG"
    ''' <summary>
    ''' Each scrolling line alternates between a pause of Total_Ticks ticks and calls to
    ''' Scroll_Text, until the separator has led the text for Seperator.Length ticks.
    ''' </summary>
    Private Sub Scroll_Handler(ByVal sender As Object, ByVal e As EventArgs) Handles Scroll_Timer.Tick

        Dim Str As New CydaLor.Strings

        'SCROLL LINE 1 IF REQUIRED
        If Line_1_Scroll Then
            'SCROLL LINE1 BEGINNING
            If Line_1_Start Then
                Line_1_Tick += 1
                If Line_1_Tick = Total_Ticks Then
                    Line_1_Start = False
                    Line_1_Tick = 0
                End If
            Else
                'SCROLL LINE 1 REST 
                If Line_1_Rest <> 0 Then
                    ' Rest is nonzero only after the separator reached the front, so from then on
                    ' it counts every tick.
                    Line_1_Rest += 1
                End If

                'SCROLL LINE 1 END
                If Line_1_Rest = Seperator.Length Then
                    ' With the 5-character separator, Scroll_Text runs five times from the tick
                    ' the separator first leads, this one included, before the pause begins.
                    Line_1_Rest = 0
                    Line_1_Start = True
                End If

                'SCROLL LINE 1 START
                Dim LineStart As String
                ' The text is never shorter than Seperator.Length here, because scrolling is only
                ' enabled after the separator was appended.
                LineStart = Label_Info_1.Text.Substring(0, Seperator.Length)
                If LineStart = Seperator Then
                    Line_1_Rest = 1
                End If

                ' Runs on every tick that is not paused, including the one that ends the cycle.
                Label_Info_1.Text = Str.Scroll_Text(Label_Info_1.Text)
            End If

        End If

        'SCROLL LINE 2 IF REQUIRED
        If Line_2_Scroll Then
            'SCROLL LINE2 BEGINNING
            If Line_2_Start Then
                Line_2_Tick += 1
                If Line_2_Tick = Total_Ticks Then
                    Line_2_Start = False
                    Line_2_Tick = 0
                End If
            Else
                'SCROLL LINE 2 REST 
                If Line_2_Rest <> 0 Then
                    Line_2_Rest += 1
                End If

                'SCROLL LINE 2 END
                If Line_2_Rest = Seperator.Length Then
                    Line_2_Rest = 0
                    Line_2_Start = True
                End If

                'SCROLL LINE 2 START
                Dim LineStart As String
                LineStart = Label_Info_2.Text.Substring(0, Seperator.Length)
                If LineStart = Seperator Then
                    Line_2_Rest = 1
                End If

                Label_Info_2.Text = Str.Scroll_Text(Label_Info_2.Text)
            End If
        End If

        'SCROLL LINE 3 IF REQUIRED
        If Line_3_Scroll Then
            'SCROLL LINE3 BEGINNING
            If Line_3_Start Then
                Line_3_Tick += 1
                If Line_3_Tick = Total_Ticks Then
                    Line_3_Start = False
                    Line_3_Tick = 0
                End If
            Else
                'SCROLL LINE 3 REST 
                If Line_3_Rest <> 0 Then
                    Line_3_Rest += 1
                End If

                'SCROLL LINE 3 END
                If Line_3_Rest = Seperator.Length Then
                    Line_3_Rest = 0
                    Line_3_Start = True
                End If

                'SCROLL LINE 3 START
                Dim LineStart As String
                LineStart = Label_Info_3.Text.Substring(0, Seperator.Length)
                If LineStart = Seperator Then
                    Line_3_Rest = 1
                End If

                Label_Info_3.Text = Str.Scroll_Text(Label_Info_3.Text)
            End If
        End If

    End Sub
#End Region

    'CLOSE DIALOG
    Private Sub Close_Dialog()
        ' Starts at 0.85 so there is no visible jump from the fade-in level. About 17 steps of 50
        ' ms, roughly 0.85 seconds.
        Dim fd As Double = 0.85

        Do
            Set_Opacity(Me, fd)
            Thread.Sleep(50)
            fd -= 0.05
        Loop Until fd < 0.05

        ' Closing raises FormClosing, which stops both timers.
        Run_On_Form_Thread(Me, New MethodInvoker(AddressOf Me.Close))
    End Sub

End Class
