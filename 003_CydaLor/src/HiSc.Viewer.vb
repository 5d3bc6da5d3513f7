' Shows a top-ten high-score table and an announcement line for the current game on a chosen
' screen as a topmost form that fades in when loaded and, after a set number of seconds, fades out
' and closes. The constructor places the form, loads a DataSet keyed by the current ROM name,
' fills the labels with Populate_Labels and then lets Setup_Fonts decide whether the announcement
' is too wide and must scroll. The Load handler starts three timers and a fade thread: a
' one-second countdown to auto-close, a 100 ms Shift+Tab poll that toggles hiding, and a 175 ms
' announcement scroll step. Every fade thread sets the shared Fading flag while it runs, and both
' the key poll and the countdown test that flag before starting another fade.
Imports System.Threading
Imports CydaLor

Public Class HiScoreDisplay
    ''' <summary>
    ''' Set by each fade thread for its whole run; Check_Key_State and Show_Elapsed_Handler test it
    ''' so no second fade starts on top of a running one.
    ''' </summary>
    Private Fading As Boolean = False
    ''' <summary>
    ''' Records which way the last Shift+Tab toggle went; it is flipped before the fade thread
    ''' starts, so the next press goes the other way.
    ''' </summary>
    Private Hiding As Boolean = False
    ''' <summary>
    ''' Virtual-key codes passed to GetAsyncKeyState in Check_Key_State.
    ''' </summary>
    Private Const VK_TAB As Integer = &H9 ' TAB key
    Private Const VK_SHIFT As Integer = &H10 ' SHIFT key

    Private HiScore_Set As DataSet = Nothing
    ''' <summary>
    ''' Seconds before the automatic fade-out, since Show_Timer ticks once a second; 0 turns
    ''' auto-close off, and View_Timer_Tick counts the ticks so far.
    ''' </summary>
    Private View_Timer As Integer = 0
    Private View_Timer_Tick As Integer = 0

    Private Show_OK As Boolean = False
    ''' <summary>
    ''' Intervals are in milliseconds: a 1 s countdown, a 100 ms key poll and a 175 ms scroll step.
    ''' </summary>
    Private Show_Timer As New Timers.Timer(1000)
    Private Keys_Timer As New Timers.Timer(100)
    Private Scroll_Timer As New Timers.Timer(175)

    ''' <summary>
    ''' Placed between announcement parts and appended to scrolling text so the wrap-around shows a
    ''' gap; its length also sets how many scroll steps follow it before the next pause.
    ''' </summary>
    Private Seperator As String = " [-] "
    ''' <summary>
    ''' Announce_Start marks the pause phase, which lasts Total_Ticks scroll ticks (20 × 175 ms =
    ''' 3.5 s). Announce_Scroll enables scrolling at all, and Announce_Rest counts steps after the
    ''' separator reaches the front.
    ''' </summary>
    Private Total_Ticks As Integer = 20
    Private Announce_Start As Boolean = False
    Private Announce_Scroll As Boolean = False
    Private Announce_Tick As Integer = 0
    Private Announce_Rest As Integer = 0

    Private log As New Logger

    ''' <summary>
    ''' Returning True lets the form appear without taking focus from the window that has it.
    ''' </summary>
    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Nonzero when the key is down or was pressed since the last call, so a brief press between
    ''' polls can still count.
    ''' </summary>
    Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Integer) As Integer

    ''' <summary>
    ''' _Screen is a zero-based index into Screen.AllScreens; Timer is the auto-close delay in
    ''' seconds, where 0 keeps the form until something else closes it.
    ''' </summary>
    Public Sub New(Optional ByVal _Screen As Integer = 1, Optional ByVal Timer As Integer = 15)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Double-buffered user painting cuts flicker while opacity changes and the announcement
        ' text changes every 175 ms.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)

        If Logger.Setup.Debug_Mode Then log.Log_Data("Loading HiScore Data...", "HiSCORE DISPLAY")

        View_Timer = Timer
        AddHandler Show_Timer.Elapsed, AddressOf Show_Elapsed_Handler
        AddHandler Keys_Timer.Elapsed, AddressOf Keys_Timer_Handler
        AddHandler Scroll_Timer.Elapsed, AddressOf Scroll_Timer_Handler
        ' Only the scroll timer raises Elapsed on the form's thread, which lets its handler edit
        ' Label_Announcement directly; the other two handlers run on pool threads and only stop
        ' timers or start threads.
        Scroll_Timer.SynchronizingObject = Me

        If Logger.Setup.Debug_Mode Then log.Log_Data("Setting up viewer...", "HiSCORE DISPLAY")
        ' AllScreens is zero-based, so the default of 1 is the second screen. An index past the
        ' last attached screen falls back to the last one.
        Dim doScreen As Screen = Screen.AllScreens(Math.Min(_Screen, Screen.AllScreens.Length - 1))
        ' Centres horizontally on the chosen screen: for a screen at X=1920 that is 1920 wide and
        ' a form 640 wide, 1920 + 960 − 320 = 2560.
        Dim doLocX As Integer = (doScreen.Bounds.X + CInt((doScreen.Bounds.Width / 2) - (Me.Bounds.Width / 2)))
        Dim doLocY As Integer = (doScreen.Bounds.Y + 30)

        Me.StartPosition = FormStartPosition.Manual
        ' Starts fully transparent so nothing shows until Fade_In_Form raises the opacity.
        Me.Opacity = 0

        With Me
            ' Filling the screen bounds first is overridden by the size and location that follow,
            ' leaving a 640×500 form at the computed point.
            .Bounds = doScreen.Bounds
            .Height = 500
            .Width = 640
            .Location = New Point(doLocX, doLocY)
            .BackgroundImage = Themes.Images.HiScore_Info_BG
            .BackgroundImageLayout = ImageLayout.Stretch
            .Picture_Logo.Image = Themes.Images.HiScore_Info_Logo
            .Picture_Logo.SizeMode = PictureBoxSizeMode.StretchImage
            .TopMost = True

            If Logger.Setup.Debug_Mode Then log.Log_Data("Viewer is set up! Building data...", "HiSCORE DISPLAY")

            ' If loading fails the constructor returns here, so the labels keep their designer
            ' values and Setup_Fonts never runs (scrolling stays off), yet the form still loads,
            ' fades in and counts down.
            Try
                Dim doData As New HiScore
                HiScore_Set = New DataSet
                HiScore_Set = doData.Fill_Data_Sets(CydaLor.GameEx.Game.Info.ROM_Name)
            Catch ex As Exception
                If Logger.Setup.Debug_Mode Then log.Log_Error(ex.Message, "HiSCORE DISPLAY", ex.StackTrace, "New", "HiScoreDisplay")
                Exit Sub
            End Try

            If Logger.Setup.Debug_Mode Then log.Log_Data("Data retrieved OK! Populating labels...", "HiSCORE DISPLAY")
            ' Must run before Setup_Fonts, which measures the announcement text this call builds.
            Call Populate_Labels()

            If Logger.Setup.Debug_Mode Then log.Log_Data("Setting up fonts...", "HiSCORE DISPLAY")
            Call Setup_Fonts()
            If Logger.Setup.Debug_Mode Then log.Log_Data("Loading was completed successfully!", "HiSCORE DISPLAY")
        End With
    End Sub

    Private Sub HiScoreDisplay_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Show_Timer.Start()
        Keys_Timer.Start()
        Scroll_Timer.Start()
        ' Fading runs on its own thread so its Sleep calls do not block the form's message loop.
        Dim Faded_In As New Thread(AddressOf Fade_In_Form)
        Faded_In.Start()
    End Sub

    ''' <summary>
    ''' Stopping the timers here keeps Elapsed handlers from firing against a closing form.
    ''' </summary>
    Private Sub HiScoreDisplay_Close(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosing
        Show_Timer.Stop()
        Keys_Timer.Stop()
        Scroll_Timer.Stop()
        Announce_Scroll = False
    End Sub

    Private Sub Setup_Fonts()
        ' Places 1–3 get the 12-point font and places 4–10 the 8-point font.
        Dim doBig_Font As Font = Fonts.EmuLogic(18)
        Dim doMedium_Font As Font = Fonts.EmuLogic(14)
        Dim doSmaller_Font As Font = Fonts.EmuLogic(12)
        Dim doSmall_Font As Font = Fonts.EmuLogic(8)

        Label_Announcement.Font = doBig_Font
        Label_Standings_Header.Font = doMedium_Font

        Label_1st_Header.Font = doSmaller_Font
        Label_1st_Score.Font = doSmaller_Font
        Label_1st_UserName.Font = doSmaller_Font

        Label_2nd_Header.Font = doSmaller_Font
        Label_2nd_Score.Font = doSmaller_Font
        Label_2nd_UserName.Font = doSmaller_Font

        Label_3rd_Header.Font = doSmaller_Font
        Label_3rd_Score.Font = doSmaller_Font
        Label_3rd_UserName.Font = doSmaller_Font

        Label_4th_Header.Font = doSmall_Font
        Label_4th_Score.Font = doSmall_Font
        Label_4th_UserName.Font = doSmall_Font

        Label_5th_Header.Font = doSmall_Font
        Label_5th_Score.Font = doSmall_Font
        Label_5th_UserName.Font = doSmall_Font

        Label_6th_Header.Font = doSmall_Font
        Label_6th_Score.Font = doSmall_Font
        Label_6th_UserName.Font = doSmall_Font

        Label_7th_Header.Font = doSmall_Font
        Label_7th_Score.Font = doSmall_Font
        Label_7th_UserName.Font = doSmall_Font

        Label_8th_Header.Font = doSmall_Font
        Label_8th_Score.Font = doSmall_Font
        Label_8th_UserName.Font = doSmall_Font

        Label_9th_Header.Font = doSmall_Font
        Label_9th_Score.Font = doSmall_Font
        Label_9th_UserName.Font = doSmall_Font

        Label_10th_Header.Font = doSmall_Font
        Label_10th_Score.Font = doSmall_Font
        Label_10th_UserName.Font = doSmall_Font


        ' Measured at 18 points to match the announcement font. For example, 900 px of text in a
        ' 600 px label gets the separator appended and starts scrolling with a pause, while 400 px
        ' stays still.
        Dim dzSize As SizeF = Fonts.Measure_EmuLogic(Label_Announcement.Text, 18, FontStyle.Regular)

        If Logger.Setup.Debug_Mode Then
            log.Log_Data(dzSize.Width, "ANNC TW")
            log.Log_Data(Label_Announcement.Width, "ANNC LW")
            log.Log_Data(Label_Announcement.Text, "ANNC")
        End If

        If dzSize.Width > Label_Announcement.Width Then
            Label_Announcement.Text &= Seperator
            Announce_Start = True
            Announce_Scroll = True
        Else
            Announce_Start = False
            Announce_Scroll = False
        End If
    End Sub

    Private Sub Populate_Labels()
        If Logger.Setup.Debug_Mode Then log.Log_Data("Building announcements...", "HiSCORE DISPLAY")
        Label_Standings_Header.Text = Custom_Labels.HiScore.Standings
        ' Reads only row 0 of Notes. Rules come first and Comment is joined with the separator, so
        ' Rules "X" and Comment "Y" give "SPECIAL RULES: X [-] NOTES : Y"; Headline is used only
        ' when neither is present.
        If HiScore_Set.Tables("Notes").Rows(0)("Rules") IsNot DBNull.Value Then Label_Announcement.Text = "SPECIAL RULES: " & HiScore_Set.Tables("Notes").Rows(0)("Rules").ToString
        If HiScore_Set.Tables("Notes").Rows(0)("Comment") IsNot DBNull.Value Then
            If Label_Announcement.Text = "" Then
                Label_Announcement.Text = "NOTES : " & HiScore_Set.Tables("Notes").Rows(0)("Comment").ToString
            Else
                Label_Announcement.Text &= Seperator & "NOTES : " & HiScore_Set.Tables("Notes").Rows(0)("Comment").ToString
            End If
        End If

        If Label_Announcement.Text = "" And HiScore_Set.Tables("Notes").Rows(0)("Headline") IsNot DBNull.Value Then Label_Announcement.Text = HiScore_Set.Tables("Notes").Rows(0)("Headline").ToString

        Label_Announcement.Visible = True

        If Logger.Setup.Debug_Mode Then log.Log_Data("Populating High Scores...", "HiSCORE DISPLAY")
        ' Position is compared as text "1" to "10"; any other value is skipped, and a later row
        ' with the same position overwrites the earlier one's labels. Places 1–3 also show two
        ' picture boxes each.
        If HiScore_Set.Tables("HighScores").Rows.Count > 0 Then
            For Each High_Score As DataRow In HiScore_Set.Tables("HighScores").Rows
                If High_Score("Position") IsNot DBNull.Value Then
                    Dim SC As String = High_Score("Position").ToString
                    Select Case SC
                        Case "1"
                            If Logger.Setup.Debug_Mode Then log.Log_Data("1st Place=" & High_Score("UserName").ToString & " Score=" & High_Score("Score").ToString, "HiSCORE TABLE")
                            Label_1st_Score.Text = High_Score("Score").ToString
                            Label_1st_UserName.Text = High_Score("UserName").ToString
                            Label_1st_Header.Visible = True
                            Label_1st_Score.Visible = True
                            Label_1st_UserName.Visible = True
                            Picture_1st_A.Visible = True
                            Picture_1st_B.Visible = True
                        Case "2"
                            If Logger.Setup.Debug_Mode Then log.Log_Data("2nd Place=" & High_Score("UserName").ToString & " Score=" & High_Score("Score").ToString, "HiSCORE TABLE")
                            Label_2nd_Score.Text = High_Score("Score").ToString
                            Label_2nd_UserName.Text = High_Score("UserName").ToString
                            Label_2nd_Header.Visible = True
                            Label_2nd_Score.Visible = True
                            Label_2nd_UserName.Visible = True
                            Picture_2nd_A.Visible = True
                            Picture_2nd_B.Visible = True
                        Case "3"
                            If Logger.Setup.Debug_Mode Then log.Log_Data("3rd Place=" & High_Score("UserName").ToString & " Score=" & High_Score("Score").ToString, "HiSCORE TABLE")
                            Label_3rd_Score.Text = High_Score("Score").ToString
                            Label_3rd_UserName.Text = High_Score("UserName").ToString
                            Label_3rd_Header.Visible = True
                            Label_3rd_Score.Visible = True
                            Label_3rd_UserName.Visible = True
                            Picture_3rd_A.Visible = True
                            Picture_3rd_B.Visible = True
                        Case "4"
                            If Logger.Setup.Debug_Mode Then log.Log_Data("4th Place=" & High_Score("UserName").ToString & " Score=" & High_Score("Score").ToString, "HiSCORE TABLE")
                            Label_4th_Score.Text = High_Score("Score").ToString
                            Label_4th_UserName.Text = High_Score("UserName").ToString
                            Label_4th_Header.Visible = True
                            Label_4th_Score.Visible = True
                            Label_4th_UserName.Visible = True
                        Case "5"
                            If Logger.Setup.Debug_Mode Then log.Log_Data("5th Place=" & High_Score("UserName").ToString & " Score=" & High_Score("Score").ToString, "HiSCORE TABLE")
                            Label_5th_Score.Text = High_Score("Score").ToString
                            Label_5th_UserName.Text = High_Score("UserName").ToString
                            Label_5th_Header.Visible = True
                            Label_5th_Score.Visible = True
                            Label_5th_UserName.Visible = True
                        Case "6"
                            If Logger.Setup.Debug_Mode Then log.Log_Data("6th Place=" & High_Score("UserName").ToString & " Score=" & High_Score("Score").ToString, "HiSCORE TABLE")
                            Label_6th_Score.Text = High_Score("Score").ToString
                            Label_6th_UserName.Text = High_Score("UserName").ToString
                            Label_6th_Header.Visible = True
                            Label_6th_Score.Visible = True
                            Label_6th_UserName.Visible = True
                        Case "7"
                            If Logger.Setup.Debug_Mode Then log.Log_Data("7th Place=" & High_Score("UserName").ToString & " Score=" & High_Score("Score").ToString, "HiSCORE TABLE")
                            Label_7th_Score.Text = High_Score("Score").ToString
                            Label_7th_UserName.Text = High_Score("UserName").ToString
                            Label_7th_Header.Visible = True
                            Label_7th_Score.Visible = True
                            Label_7th_UserName.Visible = True
                        Case "8"
                            If Logger.Setup.Debug_Mode Then log.Log_Data("8th Place=" & High_Score("UserName").ToString & " Score=" & High_Score("Score").ToString, "HiSCORE TABLE")
                            Label_8th_Score.Text = High_Score("Score").ToString
                            Label_8th_UserName.Text = High_Score("UserName").ToString
                            Label_8th_Header.Visible = True
                            Label_8th_Score.Visible = True
                            Label_8th_UserName.Visible = True
                        Case "9"
                            If Logger.Setup.Debug_Mode Then log.Log_Data("9th Place=" & High_Score("UserName").ToString & " Score=" & High_Score("Score").ToString, "HiSCORE TABLE")
                            Label_9th_Score.Text = High_Score("Score").ToString
                            Label_9th_UserName.Text = High_Score("UserName").ToString
                            Label_9th_Header.Visible = True
                            Label_9th_Score.Visible = True
                            Label_9th_UserName.Visible = True
                        Case "10"
                            If Logger.Setup.Debug_Mode Then log.Log_Data("10th Place=" & High_Score("UserName").ToString & " Score=" & High_Score("Score").ToString, "HiSCORE TABLE")
                            Label_10th_Score.Text = High_Score("Score").ToString
                            Label_10th_UserName.Text = High_Score("UserName").ToString
                            Label_10th_Header.Visible = True
                            Label_10th_Score.Visible = True
                            Label_10th_UserName.Visible = True
                    End Select
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' On Shift+Tab this fades the form out (then hides it) or shows it and fades it in. While the
    ''' key is held, Check_Key_State returns False once the new thread has set Fading.
    ''' </summary>
    Private Sub Keys_Timer_Handler(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        If Check_Key_State() = True Then
            Select Case Hiding
                Case True
                    Hiding = False
                    Dim FadeIn_Hide As New Thread(AddressOf Fade_In_Form_Hide)
                    FadeIn_Hide.Start()
                Case False
                    Hiding = True
                    Dim FadeOut_Hide As New Thread(AddressOf Fade_Out_Form_Hide)
                    FadeOut_Hide.Start()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The countdown keeps running while the form is hidden. If a fade is in progress when the
    ''' limit is reached, the check uses &gt;= so the next tick after the fade ends triggers the
    ''' close.
    ''' </summary>
    Private Sub Show_Elapsed_Handler(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        If View_Timer = 0 Then Exit Sub
        View_Timer_Tick += 1
        ' For View_Timer = 15, the 15th tick, about 15 s after load, stops all three timers and
        ' starts the fade-out that closes the form.
        If View_Timer_Tick >= View_Timer AndAlso Not Fading Then
            View_Timer_Tick = 0
            Show_Timer.Stop()
            Keys_Timer.Stop()
            Scroll_Timer.Stop()
            Dim Faded_Out As New Thread(AddressOf Fade_Out_Form)
            Faded_Out.Start()
        End If
    End Sub

    ''' <summary>
    ''' Runs on the form's thread. It pauses for Total_Ticks ticks, then passes the text through
    ''' Scroll_Text on each tick until the separator comes to the front, and pauses again after a
    ''' short run of further steps.
    ''' </summary>
    Private Sub Scroll_Timer_Handler(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        Dim Sa As New CydaLor.Strings
        If Announce_Scroll Then
            If Announce_Start Then
                Announce_Tick += 1
                If Announce_Tick = Total_Ticks Then
                    Announce_Start = False
                    Announce_Tick = 0
                End If
            Else
                ' Announce_Rest is set to 1 on the tick the text starts with the separator, then
                ' goes 2, 3, 4, 5 on the next ticks. At 5 (the separator's length) it resets and
                ' the pause resumes, giving five scroll steps counting the first one.
                If Announce_Rest <> 0 Then
                    Announce_Rest += 1
                End If
                If Announce_Rest = Seperator.Length Then
                    Announce_Rest = 0
                    Announce_Start = True
                End If
                Dim gSep As String
                With Label_Announcement
                    gSep = .Text.Substring(0, Seperator.Length)
                    If gSep = Seperator Then Announce_Rest = 1
                    .Text = Sa.Scroll_Text(.Text)
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False during any fade; otherwise True only when both Shift and Tab report nonzero.
    ''' </summary>
    Private Function Check_Key_State() As Boolean
        If Fading Then Return False
        If GetAsyncKeyState(VK_SHIFT) <> 0 AndAlso GetAsyncKeyState(VK_TAB) <> 0 Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Raises opacity by 0.05 every 50 ms from 0.05 until it passes 0.9, about 18 steps or roughly
    ''' 0.9 s.
    ''' </summary>
    Private Sub Fade_In_Form()
        Fading = True
        Dim Fade_Count As Double = 0.05
        Do Until Fade_Count > 0.9
            Set_Opacity(Me, Fade_Count)
            Thread.Sleep(50)
            Fade_Count += 0.05
        Loop
        If Logger.Setup.Debug_Mode Then log.Log_Data("Fade complete!", "HiSCORE VIEWER")
        Fading = False
    End Sub

    ''' <summary>
    ''' Lowers opacity from 0.85 by 0.05 every 50 ms until below 0.05, then clears Fading and closes
    ''' the form through Run_On_Form_Thread.
    ''' </summary>
    Private Sub Fade_Out_Form()
        Fading = True
        Dim Fade_Count As Double = 0.85
        Do Until Fade_Count < 0.05
            Set_Opacity(Me, Fade_Count)
            Thread.Sleep(50)
            Fade_Count -= 0.05
        Loop
        Fading = False
        Run_On_Form_Thread(Me, New MethodInvoker(AddressOf Me.Close))
    End Sub

    ''' <summary>
    ''' Opacity is set low before Show so the form comes back nearly transparent and then rises as
    ''' in Fade_In_Form.
    ''' </summary>
    Private Sub Fade_In_Form_Hide()
        Fading = True
        Set_Opacity(Me, 0.05)
        Run_On_Form_Thread(Me, New MethodInvoker(AddressOf Me.Show))
        Dim Fade_Count As Double = 0.05
        Do Until Fade_Count > 0.9
            Set_Opacity(Me, Fade_Count)
            Thread.Sleep(50)
            Fade_Count += 0.05
        Loop
        If Logger.Setup.Debug_Mode Then log.Log_Data("Fade complete!", "HiSCORE VIEWER")
        Fading = False
    End Sub

    ''' <summary>
    ''' Same fade as Fade_Out_Form, but it ends in Hide rather than Close, so the timers keep
    ''' running and a later Shift+Tab can bring the form back.
    ''' </summary>
    Private Sub Fade_Out_Form_Hide()
        Fading = True
        Dim Fade_Count As Double = 0.85
        Do Until Fade_Count < 0.05
            Set_Opacity(Me, Fade_Count)
            Thread.Sleep(50)
            Fade_Count -= 0.05
        Loop
        Fading = False
        Run_On_Form_Thread(Me, New MethodInvoker(AddressOf Me.Hide))
    End Sub

End Class
