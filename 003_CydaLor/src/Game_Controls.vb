Imports System.Threading
Imports System.Timers
Imports System.IO
Imports CydaLor
Imports CydaLor.Themes.Images


''' <summary>
''' Controls image shown almost full screen. It closes after Timer seconds, or when Shift is held
''' with the right mouse button or Space.
''' </summary>
Public Class Game_Controls

    Private log As New Logger
    Private ser As New Searcher

    ''' <summary>
    ''' Windows API call. Any nonzero result counts as a match, so both the key-down bit and the
    ''' pressed-since-last-query bit trigger it.
    ''' </summary>
    Public Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Integer) As Integer

#Region "SETTINGS"
    Public Class Settings
        '-----------------------------------------------------------------------------------------------------
        'LOADING SCREEN - CHECK VISUALIZER_SETTINGS - IF DEFAULT IS 0 THEN USE BELOW FOR SECONDARY SCREEN
        '-----------------------------------------------------------------------------------------------------
        'SET SCREEN TO SHOW DIALOG ON IF VERSION RUN IS DIFFERENT THAN DEFAULT
        Public Shared Default_Screen As Integer = 1

    End Class
#End Region

    'DO NOT ACTIVATE AND STEAL FOCUS
    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property

    'GLOBAL VARIABLES
    Private Fading As Boolean = False

    ''' <summary>
    ''' Standard Windows virtual-key codes for Shift, Space and the right mouse button.
    ''' </summary>
    Private Const VK_SHIFT As Integer = 16
    Private Const VK_SPACE As Integer = 32
    Private Const VK_RBUTTON As Integer = 2

    Private CP_Image As Image = Nothing

    'VARIABLES FOR TIMERS
    Private View_Timer As Integer = 0
    Private View_Timer_Tick As Integer = 0
    Private Show_OK As Boolean = False

    'SETUP TIMERS
    Private Show_Timer As New System.Timers.Timer(1000)
    ''' <summary>
    ''' System.Timers timers raise Elapsed on thread-pool threads, not on the UI thread. Keys are
    ''' polled every 350 ms.
    ''' </summary>
    Private Keys_Timer As New System.Timers.Timer(350)


    ''' <summary>
    ''' _Screen is an index into Screen.AllScreens; one past the last screen gives the last one. A
    ''' Timer of 0, the default, never starts Show_Timer, so only the key combination closes the
    ''' form.
    ''' </summary>
    Public Sub New(ByVal CP_Image_Using As String, ByVal _Screen As Integer, Optional ByVal Timer As Integer = 0)

        'INITIALIZE COMPONENT
        Me.InitializeComponent()

        'SETUP STYLES FOR PAINTING IMPROVED DOUBLEBUFFERING
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)

        If Logger.Setup.Debug_Mode Then log.Log_Data("Loading CP images...", "CP VIEWER")
        '---------------------------------------
        'CONFIGURE TIMERS AND HANDLER FUNCTIONS
        '---------------------------------------

        'ADD HANDLER
        AddHandler Show_Timer.Elapsed, AddressOf Show_Elapsed_Handler
        AddHandler Keys_Timer.Elapsed, AddressOf Keys_Timer_Handler

        'SET VIEW TIMER
        'SHOW IMAGE BASED ON SETTINGS AT STARTUP
        View_Timer = Timer


        'SETUP BOUNDS / POSITIION / SETTINGS AND CONTROL IMAGE
        '-----------------------------------------------------
        'SETUP VARIABLES
        '-----------------
        'SETUP CONTROL_SCREEN
        Dim Control_Screen As Screen = Screen.AllScreens(Math.Min(_Screen, Screen.AllScreens.Length - 1))

        'SET BOUNDS / POSITION / HEIGHT / AND WIDTH
        '-----------------------------------------
        Me.StartPosition = FormStartPosition.Manual
        Me.Opacity = 0
        Me.Bounds = Control_Screen.Bounds
        ' Leaves 25 pixels at the left, right and top and 200 at the bottom. A 1920x1080 screen
        ' gives 1870x855 at (25, 25).
        Me.Height = Control_Screen.Bounds.Height - 225
        Me.Width = Control_Screen.Bounds.Width - 50
        Me.Location = New Point((Control_Screen.Bounds.X) + 25, Control_Screen.Bounds.Y + 25)
        Me.TopMost = True

        'SETUP IMAGE AND ADD LOGO IF USED
        '-------------------------------------------------
        If CP_Background IsNot Nothing Then
            Me.BackgroundImage = CP_Background
            Me.BackgroundImageLayout = ImageLayout.Stretch
        End If

        ' In VB, comparing a string with Nothing also matches "", so an empty path skips loading
        ' and only the background shows.
        If Not CP_Image_Using = Nothing And File.Exists(CP_Image_Using) Then
            Me.Picture_CP_Image.Image = Image.FromFile(CP_Image_Using.Replace("\", "/"))
        End If

        If Logger.Setup.Debug_Mode Then log.Log_Data("Finished loading CP images!", "CP VIEWER")
    End Sub

    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint


    End Sub
    '===============================================================================================================================

    Private Sub CP_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        'START TIMER IF SHOW GREATER THAN 0
        If View_Timer > 0 Then Show_Timer.Start()

        'START KEY TIMER
        Keys_Timer.Start()

        'START FADE OF FORM
        If Logger.Setup.Debug_Mode Then log.Log_Data("Starting fade...", "CP VIEWER")
        Dim t As New Thread(AddressOf Fade_In_Form)
        t.Start()
    End Sub

    '===============================================================================================================================


    'CHECK FOR KEYSTROKES
#Region "CHECK KEYS"
    'TIMER HANDLER
    Private Sub Keys_Timer_Handler(ByVal sender As Object, ByVal e As ElapsedEventArgs)
        ' Both timers stop before the fade thread starts, so neither one can start a second
        ' fade-out.
        If Check_Key_State() Then
            Show_Timer.Stop()
            Keys_Timer.Stop()

            Dim t As New Thread(AddressOf Fade_Out_Form)
            t.Start()
        End If
    End Sub
#End Region

    '==============================================================

    'TIMER FOR DIALOG TO SHOW
#Region "SHOW DIALOG TIMER"
    'TICK FOR CLOSE
    Private Sub Show_Elapsed_Handler(ByVal sender As Object, ByVal e As ElapsedEventArgs)
        'ADD 1 TO TIMER
        View_Timer_Tick += 1

        'CHECK IF TIMER REACHED DISPLAY TIME
        If View_Timer_Tick = View_Timer Then

            'RESET TIMER
            View_Timer_Tick = 0

            'STOP SHOW TIMER
            Show_Timer.Stop()

            'STOP KEY TIMER
            Keys_Timer.Stop()

            Dim t As New Thread(AddressOf Fade_Out_Form)
            t.Start()
        End If
    End Sub
#End Region

    'CHECK FOR KEYSTROKE SHIFT + RIGHT MOUSE BUTTON / SPACE
#Region "CHECK KEY STATE"
    Private Function Check_Key_State() As Boolean
        'CHECK FOR ANY INTERFERENCE FROM OTHER FUNCTIONS / HANDLERS
        If Fading Then Return False

        'SETUP CHECK AGAINST OPTIONS AND IF MATCH RETURN TRUE
        If GetAsyncKeyState(VK_SHIFT) <> 0 Then
            ' Shift must be held together with the right mouse button or Space. Neither key alone
            ' triggers the close.
            If GetAsyncKeyState(VK_RBUTTON) <> 0 Then Return True
            If GetAsyncKeyState(VK_SPACE) <> 0 Then Return True
        End If


        'OTHERWISE RETURN FALSE
        Return False
    End Function

#End Region


    'FADE FORM IN / OUT
#Region "FADE IN / OUT"

#Region "FADE IN"
    'FORM FADE IN
    Private Sub Fade_In_Form()
        ' While Fading is set, Check_Key_State ignores keys, so a combination held during fade-in
        ' or fade-out is not acted on.
        Fading = True

        Dim fd As Double = 0.05

        Do
            Set_Opacity(Me, fd)
            Thread.Sleep(50)
            fd += 0.05
        Loop Until fd > 0.9

        If Logger.Setup.Debug_Mode Then log.Log_Data("Fade complete!", "CP VIEWER")
        Fading = False
    End Sub

#End Region

#Region "FADE OUT"
    'FORM FADE OUT AND CLOSE
    Private Sub Fade_Out_Form()
        Fading = True

        ' Falls from 0.85 in 0.05 steps every 50 ms, about 0.85 seconds.
        Dim fd As Double = 0.85

        Do
            Set_Opacity(Me, fd)
            Thread.Sleep(50)
            fd -= 0.05
        Loop Until fd < 0.05

        ' Reset before Close, so the flag is already false when the form goes away.
        Visualizer.CP_Showing = False
        Fading = False
        Run_On_Form_Thread(Me, New MethodInvoker(AddressOf Me.Close))
    End Sub
#End Region

#End Region

End Class
