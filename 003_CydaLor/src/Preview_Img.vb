''' <summary>
''' Shows a borderless, always-on-top strip 180 pixels tall along the bottom of a chosen screen,
''' previewing a theme's name, author and description over a stretched background image, with a
''' fallback image on the left. The theme text comes from shared fields that callers set through the
''' nested Labels structure before the form loads, so every instance shows whatever was set last.
''' The constructor lays out the controls and colours, and the Load handlers start a fade-in thread
''' and fill the labels. Any label whose text is wider than the label is scrolled by Timer_Scroll.
''' The close button fades the form out on another thread and then closes it.
''' </summary>
Public Class Preview_Img

#Region " Import Info "
    ''' <summary>
    ''' Shared across all instances and written only through the Labels structure, so they must be
    ''' set before Load reads them into the labels.
    ''' </summary>
    Private Shared _name As String = "Default Theme"
    Private Shared _author As String = "Sample Author"
    Private Shared _desc As String = "The default Game Info theme"
#End Region

    ''' <summary>
    ''' Returning True lets the preview appear without taking focus from the window that is
    ''' currently active.
    ''' </summary>
    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Sub New(ByVal BG_Img As Image, ByVal No_Img As Image, ByVal Preview_Screen As Integer, Optional ByVal Font_Color As String = Nothing)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        BackColor = Color.Black
        Dim NewColor As Color
        Try
            ' Any leading "#" is stripped and then added back, so "FF8800" and "#FF8800" parse the
            ' same; a null, empty or unparsable value falls back to white through the Else branch
            ' or the Catch.
            If Font_Color <> Nothing And Font_Color <> "" Then
                Font_Color = Font_Color.Replace("#", "")
                NewColor = System.Drawing.ColorTranslator.FromHtml("#" & Font_Color)
            Else
                NewColor = Color.White
            End If

        Catch ex As Exception
            NewColor = Color.White
        End Try

        Dim Preview_Screen_Settings As Screen

        ' Preview_Screen is an index into Screen.AllScreens; one past the last screen falls back
        ' to the last one.
        Preview_Screen_Settings = Screen.AllScreens(Math.Min(Preview_Screen, Screen.AllScreens.Length - 1))

        ' Starts fully transparent so that Fade_In_Form can raise the opacity step by step after
        ' Load.
        Me.Opacity = 0
        Me.StartPosition = FormStartPosition.Manual
        Me.Bounds = Preview_Screen_Settings.Bounds
        Me.Height = 180
        Me.Width = Preview_Screen_Settings.Bounds.Width
        ' Pins the strip to the bottom edge of the chosen screen, for example a 1920x1080 screen
        ' at (0,0) gives a 1920x180 form at (0,900).
        Me.Location = New System.Drawing.Point(Preview_Screen_Settings.Bounds.X, Preview_Screen_Settings.Bounds.Y + Preview_Screen_Settings.Bounds.Height - Me.Height)
        Me.TopMost = True

        'Set data
        Dim X_Size As SizeF
        ' Measures one "X" in the 14-point font, and every label height below is that height plus
        ' 2.
        X_Size = Fonts.Measure_EmuLogic("X", 14, FontStyle.Regular)

        'Set close button
        Button1.Location = New Point((Width - Button1.Width - 20), 20)
        Button1.ForeColor = NewColor

        'Set Bg
        Me.BackgroundImage = BG_Img
        Me.BackgroundImageLayout = ImageLayout.Stretch

        'Set NoImg
        Me.Picture_NoImage.Size = New Size(215, 155)
        Me.Picture_NoImage.Location = New Point(0, 15)
        Me.Picture_NoImage.SizeMode = PictureBoxSizeMode.Zoom
        Me.Picture_NoImage.Image = No_Img

        'Set labels
        Me.Label_Theme.Location = New Point(215, 25)
        Me.Label_Theme.Font = Fonts.EmuLogic(14, FontStyle.Regular)
        Me.Label_Theme.ForeColor = NewColor
        Me.Label_Theme.Height = CInt(X_Size.Height + 2)

        Me.Label_Theme_Name.Location = New Point(375, 25)
        ' Unlike the two rows below it, this row stops short of the close button, keeping 30
        ' pixels plus the button width clear on the right.
        Me.Label_Theme_Name.Width = Me.Width - Me.Label_Theme_Name.Location.X - 30 - Button1.Width
        Me.Label_Theme_Name.Height = CInt(X_Size.Height + 2)
        Me.Label_Theme_Name.Font = Fonts.EmuLogic(14, FontStyle.Regular)
        Me.Label_Theme_Name.ForeColor = NewColor

        '--Author
        Me.Label_Author.Location = New Point(215, 75)
        Me.Label_Author.Font = Fonts.EmuLogic(14, FontStyle.Regular)
        Me.Label_Author.ForeColor = NewColor
        Me.Label_Author.Height = CInt(X_Size.Height + 2)

        Me.Label_Author_Name.Location = New Point(375, 75)
        Me.Label_Author_Name.Width = Me.Width - Me.Label_Author_Name.Location.X - 10
        Me.Label_Author_Name.Height = CInt(X_Size.Height + 2)
        Me.Label_Author_Name.Font = Fonts.EmuLogic(14, FontStyle.Regular)
        Me.Label_Author_Name.ForeColor = NewColor

        Me.Label_Info.Location = New Point(215, 125)
        Me.Label_Info.Font = Fonts.EmuLogic(14, FontStyle.Regular)
        Me.Label_Info.ForeColor = NewColor
        Me.Label_Info.Height = CInt(X_Size.Height + 2)

        Me.Label_Info_Desc.Location = New Point(375, 125)
        Me.Label_Info_Desc.Width = Me.Width - Me.Label_Info_Desc.Location.X - 10
        Me.Label_Info_Desc.Height = CInt(X_Size.Height + 2)
        Me.Label_Info_Desc.Font = Fonts.EmuLogic(14, FontStyle.Regular)
        Me.Label_Info_Desc.ForeColor = NewColor

    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyClass.Load
        ' Runs on a separate thread so that its 50 ms sleeps do not block the UI thread while the
        ' opacity rises.
        Dim fadein As New System.Threading.Thread(AddressOf Fade_In_Form)
        fadein.Start()
    End Sub

    Private Sub Form_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyClass.Paint
        Using myPen As Pen = New Pen(Drawing.Color.CadetBlue, 4)
            ' Draws a 4-pixel CadetBlue frame around the form on every repaint.
            e.Graphics.DrawRectangle(myPen, 0, 0, Me.Width, Me.Height)
        End Using
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Fades out on a worker thread, and Fade_Out_Form closes the form itself once the fade has
        ' finished.
        Dim fadeout As New System.Threading.Thread(AddressOf Fade_Out_Form)
        fadeout.Start()
    End Sub

#Region " Scroll Code for Labels "

    ''' <summary>
    ''' Each label has its own group of four fields. Scroll marks a label that overflows, Start
    ''' marks that it is pausing, Tick counts the pause ticks, and Rest counts ticks once the
    ''' separator reaches the front of the text.
    ''' </summary>
    Private Label_1_Start As Boolean = False
    Private Label_1_Scroll As Boolean = False
    Private Label_1_Tick As Integer = 0
    Private Label_1_Rest As Integer = 0
    Private Label_2_Start As Boolean = False
    Private Label_2_Scroll As Boolean = False
    Private Label_2_Tick As Integer = 0
    Private Label_2_Rest As Integer = 0
    Private Label_3_Start As Boolean = False
    Private Label_3_Scroll As Boolean = False
    Private Label_3_Tick As Integer = 0
    Private Label_3_Rest As Integer = 0

    Private str As New CydaLor.Strings
    ''' <summary>
    ''' Appended to overflowing text as a gap between the end of one pass and the start of the next,
    ''' and its length also sets the Rest count.
    ''' </summary>
    Private Seperator As String = "     "

    ''' <summary>
    ''' The number of timer ticks a label stays still before each scroll pass.
    ''' </summary>
    Private Const Total_Ticks As Integer = 20
    ''' <summary>
    ''' Relies on the label widths the constructor set. Each text is measured in the same font, and
    ''' a text wider than its label gets the separator appended and starts in the paused state.
    ''' </summary>
    Private Sub Preview_Img_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Check Theme Name
        Me.Label_Theme_Name.Text = _name
        If Fonts.Measure_EmuLogic(Me.Label_Theme_Name.Text, 14, FontStyle.Regular).Width > Me.Label_Theme_Name.Width Then
            Me.Label_Theme_Name.Text += Seperator
            Me.Label_1_Start = True
            Me.Label_1_Scroll = True
        Else
            Me.Label_1_Start = False
            Me.Label_1_Scroll = False
        End If
        'Check Theme Author
        Me.Label_Author_Name.Text = _author
        If Fonts.Measure_EmuLogic(Me.Label_Author_Name.Text, 14, FontStyle.Regular).Width > Me.Label_Author_Name.Width Then
            Me.Label_Author_Name.Text += Seperator
            Me.Label_2_Start = True
            Me.Label_2_Scroll = True
        Else
            Me.Label_2_Start = False
            Me.Label_2_Scroll = False
        End If
        'Check Theme Info
        Me.Label_Info_Desc.Text = _desc
        If Fonts.Measure_EmuLogic(Me.Label_Info_Desc.Text, 14, FontStyle.Regular).Width > Me.Label_Info_Desc.Width Then
            Me.Label_Info_Desc.Text += Seperator
            Me.Label_3_Start = True
            Me.Label_3_Scroll = True
        Else
            Me.Label_3_Start = False
            Me.Label_3_Scroll = False
        End If

        ' The timer only runs when at least one label overflows, so labels that fit stay static.
        If Me.Label_1_Scroll Or Me.Label_2_Scroll Or Me.Label_3_Scroll Then
            Me.Timer_Scroll.Start()
        End If
    End Sub

#End Region

    Private Sub Fade_In_Form()
        Dim StepX As Double = 0.05
        ' Raises opacity from 0.05 by steps of 0.05 with a 50 ms sleep each, reaching about 0.9
        ' after roughly 18 steps.
        While StepX <= 0.9
            Set_Opacity(Me, StepX)
            System.Threading.Thread.Sleep(50)
            StepX += 0.05
        End While
    End Sub

    Private Sub Fade_Out_Form()
        Dim StepX As Double = 0.85
        While StepX >= 0.05
            Set_Opacity(Me, StepX)
            System.Threading.Thread.Sleep(50)
            StepX += -0.05
        End While
        ' The close goes through Run_On_Form_Thread rather than calling Close directly from this
        ' worker thread.
        Run_On_Form_Thread(Me, New MethodInvoker(AddressOf Me.Close))
    End Sub

    ''' <summary>
    ''' All three labels go through the same state machine. While Start is set, a label only counts
    ''' ticks until Total_Ticks (20) and then begins scrolling. Otherwise each tick passes its text
    ''' through Scroll_Text.
    ''' </summary>
    Private Sub Timer_Scroll_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Scroll.Tick
        'Label 1
        If Me.Label_1_Scroll = True Then
            If Me.Label_1_Start = True Then
                Me.Label_1_Tick += 1
                If Me.Label_1_Tick = Total_Ticks Then
                    Me.Label_1_Start = False
                    Me.Label_1_Tick = 0
                End If
            Else
                ' Rest becomes 1 on the tick the text starts with the separator, then grows by one
                ' per tick. When it reaches 5 (the separator length) it resets to 0 and Start
                ' begins another 20-tick pause.
                If Me.Label_1_Rest <> 0 Then
                    Me.Label_1_Rest += 1
                End If
                If Me.Label_1_Rest = Seperator.Length Then
                    Me.Label_1_Rest = 0
                    Me.Label_1_Start = True
                End If
                Dim Check_Text As String
                Dim Label_Text As String = Me.Label_Theme_Name.Text
                ' Only labels that overflowed reach this point, and those had the five-character
                ' separator appended, so the text is assumed to be at least that long.
                Check_Text = Label_Text.Substring(0, Seperator.Length)
                If Check_Text = Seperator Then Me.Label_1_Rest = 1
                Me.Label_Theme_Name.Text = Me.str.Scroll_Text(Label_Text)
            End If
        End If
        'Label 2
        If Me.Label_2_Scroll = True Then
            If Me.Label_2_Start = True Then
                Me.Label_2_Tick += 1
                If Me.Label_2_Tick = Total_Ticks Then
                    Me.Label_2_Start = False
                    Me.Label_2_Tick = 0
                End If
            Else
                If Me.Label_2_Rest <> 0 Then
                    Me.Label_2_Rest += 1
                End If
                If Me.Label_2_Rest = Seperator.Length Then
                    Me.Label_2_Rest = 0
                    Me.Label_2_Start = True
                End If
                Dim Check_Text As String
                Dim Label_Text As String = Me.Label_Author_Name.Text
                Check_Text = Label_Text.Substring(0, Seperator.Length)
                If Check_Text = Seperator Then Me.Label_2_Rest = 1
                Me.Label_Author_Name.Text = Me.str.Scroll_Text(Label_Text)
            End If
        End If
        'Label 3
        If Me.Label_3_Scroll = True Then
            If Me.Label_3_Start = True Then
                Me.Label_3_Tick += 1
                If Me.Label_3_Tick = Total_Ticks Then
                    Me.Label_3_Start = False
                    Me.Label_3_Tick = 0
                End If
            Else
                If Me.Label_3_Rest <> 0 Then
                    Me.Label_3_Rest += 1
                End If
                If Me.Label_3_Rest = Seperator.Length Then
                    Me.Label_3_Rest = 0
                    Me.Label_3_Start = True
                End If
                Dim Check_Text As String
                Dim Label_Text As String = Me.Label_Info_Desc.Text
                Check_Text = Label_Text.Substring(0, Seperator.Length)
                If Check_Text = Seperator Then Me.Label_3_Rest = 1
                Me.Label_Info_Desc.Text = Me.str.Scroll_Text(Label_Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gives write-only, shared access to the private theme fields, for example
    ''' Preview_Img.Labels.Name = "..." before showing a new preview.
    ''' </summary>
    Public Structure Labels
        ''' <summary>
        ''' A Visual Basic structure must declare at least one instance member, and this field fills
        ''' that role for a type that otherwise has only shared properties.
        ''' </summary>
        Private _placeholder As Boolean
        Public Shared WriteOnly Property Name As String
            Set(ByVal value As String)
                Preview_Img._name = value
            End Set
        End Property
        Public Shared WriteOnly Property Author As String
            Set(ByVal value As String)
                Preview_Img._author = value
            End Set
        End Property
        Public Shared WriteOnly Property Description As String
            Set(ByVal value As String)
                Preview_Img._desc = value
            End Set
        End Property
    End Structure


End Class
