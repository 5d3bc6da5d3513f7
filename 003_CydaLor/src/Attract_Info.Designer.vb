<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Attract_Info
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Attract_Info))
        Me.Label_Header = New System.Windows.Forms.Label()
        Me.Label_Developer_Title = New System.Windows.Forms.Label()
        Me.Label_Category_Title = New System.Windows.Forms.Label()
        Me.Label_System_Title = New System.Windows.Forms.Label()
        Me.Label_Game_Name = New System.Windows.Forms.Label()
        Me.Label_Last_Played_Title = New System.Windows.Forms.Label()
        Me.Label_Release_Year_Title = New System.Windows.Forms.Label()
        Me.Label_Time_Played_Title = New System.Windows.Forms.Label()
        Me.Label_Category_Desc = New System.Windows.Forms.Label()
        Me.Label_Developer_Desc = New System.Windows.Forms.Label()
        Me.Label_System_Desc = New System.Windows.Forms.Label()
        Me.Label_Release_Year_Desc = New System.Windows.Forms.Label()
        Me.Label_Last_Played_Desc = New System.Windows.Forms.Label()
        Me.Label_Time_Played_Desc = New System.Windows.Forms.Label()
        Me.Timer_Scroll = New System.Windows.Forms.Timer(Me.components)
        Me.Picture_Marquee = New System.Windows.Forms.PictureBox()
        Me.Picture_Fave_Icon = New System.Windows.Forms.PictureBox()
        Me.Picture_Icon = New System.Windows.Forms.PictureBox()
        Me.Picture_Title = New System.Windows.Forms.PictureBox()
        CType(Me.Picture_Marquee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture_Fave_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture_Title, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label_Header
        '
        Me.Label_Header.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Header.BackColor = System.Drawing.Color.Transparent
        Me.Label_Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Header.ForeColor = System.Drawing.Color.White
        Me.Label_Header.Location = New System.Drawing.Point(98, 20)
        Me.Label_Header.Name = "Label_Header"
        Me.Label_Header.Size = New System.Drawing.Size(607, 68)
        Me.Label_Header.TabIndex = 2
        Me.Label_Header.Text = "NOW PLAYING!"
        Me.Label_Header.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Developer_Title
        '
        Me.Label_Developer_Title.BackColor = System.Drawing.Color.Transparent
        Me.Label_Developer_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Developer_Title.ForeColor = System.Drawing.Color.White
        Me.Label_Developer_Title.Location = New System.Drawing.Point(12, 424)
        Me.Label_Developer_Title.Name = "Label_Developer_Title"
        Me.Label_Developer_Title.Size = New System.Drawing.Size(209, 23)
        Me.Label_Developer_Title.TabIndex = 23
        Me.Label_Developer_Title.Text = "DEVELOPER:"
        Me.Label_Developer_Title.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label_Developer_Title.UseCompatibleTextRendering = True
        '
        'Label_Category_Title
        '
        Me.Label_Category_Title.BackColor = System.Drawing.Color.Transparent
        Me.Label_Category_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Category_Title.ForeColor = System.Drawing.Color.White
        Me.Label_Category_Title.Location = New System.Drawing.Point(12, 458)
        Me.Label_Category_Title.Name = "Label_Category_Title"
        Me.Label_Category_Title.Size = New System.Drawing.Size(209, 23)
        Me.Label_Category_Title.TabIndex = 22
        Me.Label_Category_Title.Text = "CATEGORY:"
        Me.Label_Category_Title.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label_Category_Title.UseCompatibleTextRendering = True
        '
        'Label_System_Title
        '
        Me.Label_System_Title.BackColor = System.Drawing.Color.Transparent
        Me.Label_System_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_System_Title.ForeColor = System.Drawing.Color.White
        Me.Label_System_Title.Location = New System.Drawing.Point(12, 390)
        Me.Label_System_Title.Name = "Label_System_Title"
        Me.Label_System_Title.Size = New System.Drawing.Size(209, 23)
        Me.Label_System_Title.TabIndex = 21
        Me.Label_System_Title.Text = "SYSTEM:"
        Me.Label_System_Title.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label_System_Title.UseCompatibleTextRendering = True
        '
        'Label_Game_Name
        '
        Me.Label_Game_Name.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Game_Name.BackColor = System.Drawing.Color.Transparent
        Me.Label_Game_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Game_Name.ForeColor = System.Drawing.Color.White
        Me.Label_Game_Name.Location = New System.Drawing.Point(12, 327)
        Me.Label_Game_Name.Name = "Label_Game_Name"
        Me.Label_Game_Name.Size = New System.Drawing.Size(776, 52)
        Me.Label_Game_Name.TabIndex = 16
        Me.Label_Game_Name.Text = "GAME NAME GOES HERE!"
        Me.Label_Game_Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_Game_Name.UseCompatibleTextRendering = True
        Me.Label_Game_Name.UseMnemonic = False
        '
        'Label_Last_Played_Title
        '
        Me.Label_Last_Played_Title.BackColor = System.Drawing.Color.Transparent
        Me.Label_Last_Played_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Last_Played_Title.ForeColor = System.Drawing.Color.White
        Me.Label_Last_Played_Title.Location = New System.Drawing.Point(12, 526)
        Me.Label_Last_Played_Title.Name = "Label_Last_Played_Title"
        Me.Label_Last_Played_Title.Size = New System.Drawing.Size(209, 23)
        Me.Label_Last_Played_Title.TabIndex = 29
        Me.Label_Last_Played_Title.Text = "LAST PLAYED:"
        Me.Label_Last_Played_Title.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label_Last_Played_Title.UseCompatibleTextRendering = True
        '
        'Label_Release_Year_Title
        '
        Me.Label_Release_Year_Title.BackColor = System.Drawing.Color.Transparent
        Me.Label_Release_Year_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Release_Year_Title.ForeColor = System.Drawing.Color.White
        Me.Label_Release_Year_Title.Location = New System.Drawing.Point(12, 492)
        Me.Label_Release_Year_Title.Name = "Label_Release_Year_Title"
        Me.Label_Release_Year_Title.Size = New System.Drawing.Size(209, 23)
        Me.Label_Release_Year_Title.TabIndex = 30
        Me.Label_Release_Year_Title.Text = "RELEASED:"
        Me.Label_Release_Year_Title.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label_Release_Year_Title.UseCompatibleTextRendering = True
        '
        'Label_Time_Played_Title
        '
        Me.Label_Time_Played_Title.BackColor = System.Drawing.Color.Transparent
        Me.Label_Time_Played_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Time_Played_Title.ForeColor = System.Drawing.Color.White
        Me.Label_Time_Played_Title.Location = New System.Drawing.Point(12, 560)
        Me.Label_Time_Played_Title.Name = "Label_Time_Played_Title"
        Me.Label_Time_Played_Title.Size = New System.Drawing.Size(209, 23)
        Me.Label_Time_Played_Title.TabIndex = 34
        Me.Label_Time_Played_Title.Text = "TIME PLAYED:"
        Me.Label_Time_Played_Title.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label_Time_Played_Title.UseCompatibleTextRendering = True
        '
        'Label_Category_Desc
        '
        Me.Label_Category_Desc.BackColor = System.Drawing.Color.Transparent
        Me.Label_Category_Desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Category_Desc.ForeColor = System.Drawing.Color.White
        Me.Label_Category_Desc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label_Category_Desc.Location = New System.Drawing.Point(227, 458)
        Me.Label_Category_Desc.Name = "Label_Category_Desc"
        Me.Label_Category_Desc.Size = New System.Drawing.Size(561, 23)
        Me.Label_Category_Desc.TabIndex = 37
        Me.Label_Category_Desc.Text = "Game Type"
        Me.Label_Category_Desc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label_Category_Desc.UseCompatibleTextRendering = True
        '
        'Label_Developer_Desc
        '
        Me.Label_Developer_Desc.BackColor = System.Drawing.Color.Transparent
        Me.Label_Developer_Desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Developer_Desc.ForeColor = System.Drawing.Color.White
        Me.Label_Developer_Desc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label_Developer_Desc.Location = New System.Drawing.Point(227, 424)
        Me.Label_Developer_Desc.Name = "Label_Developer_Desc"
        Me.Label_Developer_Desc.Size = New System.Drawing.Size(561, 23)
        Me.Label_Developer_Desc.TabIndex = 36
        Me.Label_Developer_Desc.Text = "Game Developer"
        Me.Label_Developer_Desc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label_Developer_Desc.UseCompatibleTextRendering = True
        '
        'Label_System_Desc
        '
        Me.Label_System_Desc.BackColor = System.Drawing.Color.Transparent
        Me.Label_System_Desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_System_Desc.ForeColor = System.Drawing.Color.White
        Me.Label_System_Desc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label_System_Desc.Location = New System.Drawing.Point(227, 390)
        Me.Label_System_Desc.Name = "Label_System_Desc"
        Me.Label_System_Desc.Size = New System.Drawing.Size(561, 23)
        Me.Label_System_Desc.TabIndex = 35
        Me.Label_System_Desc.Text = "System Name"
        Me.Label_System_Desc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label_System_Desc.UseCompatibleTextRendering = True
        '
        'Label_Release_Year_Desc
        '
        Me.Label_Release_Year_Desc.BackColor = System.Drawing.Color.Transparent
        Me.Label_Release_Year_Desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Release_Year_Desc.ForeColor = System.Drawing.Color.White
        Me.Label_Release_Year_Desc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label_Release_Year_Desc.Location = New System.Drawing.Point(227, 492)
        Me.Label_Release_Year_Desc.Name = "Label_Release_Year_Desc"
        Me.Label_Release_Year_Desc.Size = New System.Drawing.Size(561, 23)
        Me.Label_Release_Year_Desc.TabIndex = 38
        Me.Label_Release_Year_Desc.Text = "Release Year"
        Me.Label_Release_Year_Desc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label_Release_Year_Desc.UseCompatibleTextRendering = True
        '
        'Label_Last_Played_Desc
        '
        Me.Label_Last_Played_Desc.BackColor = System.Drawing.Color.Transparent
        Me.Label_Last_Played_Desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Last_Played_Desc.ForeColor = System.Drawing.Color.White
        Me.Label_Last_Played_Desc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label_Last_Played_Desc.Location = New System.Drawing.Point(227, 526)
        Me.Label_Last_Played_Desc.Name = "Label_Last_Played_Desc"
        Me.Label_Last_Played_Desc.Size = New System.Drawing.Size(561, 23)
        Me.Label_Last_Played_Desc.TabIndex = 39
        Me.Label_Last_Played_Desc.Text = "Last Played"
        Me.Label_Last_Played_Desc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label_Last_Played_Desc.UseCompatibleTextRendering = True
        '
        'Label_Time_Played_Desc
        '
        Me.Label_Time_Played_Desc.BackColor = System.Drawing.Color.Transparent
        Me.Label_Time_Played_Desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Time_Played_Desc.ForeColor = System.Drawing.Color.White
        Me.Label_Time_Played_Desc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label_Time_Played_Desc.Location = New System.Drawing.Point(227, 560)
        Me.Label_Time_Played_Desc.Name = "Label_Time_Played_Desc"
        Me.Label_Time_Played_Desc.Size = New System.Drawing.Size(561, 23)
        Me.Label_Time_Played_Desc.TabIndex = 40
        Me.Label_Time_Played_Desc.Text = "Time Played"
        Me.Label_Time_Played_Desc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label_Time_Played_Desc.UseCompatibleTextRendering = True
        '
        'Timer_Scroll
        '
        Me.Timer_Scroll.Enabled = True
        Me.Timer_Scroll.Interval = 250
        '
        'Picture_Marquee
        '
        Me.Picture_Marquee.BackColor = System.Drawing.Color.Transparent
        Me.Picture_Marquee.Image = Global.My.Resources.Resources.GameEx_Logo
        Me.Picture_Marquee.Location = New System.Drawing.Point(303, 103)
        Me.Picture_Marquee.Name = "Picture_Marquee"
        Me.Picture_Marquee.Size = New System.Drawing.Size(474, 200)
        Me.Picture_Marquee.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picture_Marquee.TabIndex = 43
        Me.Picture_Marquee.TabStop = False
        '
        'Picture_Fave_Icon
        '
        Me.Picture_Fave_Icon.BackColor = System.Drawing.Color.Transparent
        Me.Picture_Fave_Icon.Location = New System.Drawing.Point(711, 20)
        Me.Picture_Fave_Icon.Name = "Picture_Fave_Icon"
        Me.Picture_Fave_Icon.Size = New System.Drawing.Size(66, 68)
        Me.Picture_Fave_Icon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picture_Fave_Icon.TabIndex = 42
        Me.Picture_Fave_Icon.TabStop = False
        '
        'Picture_Icon
        '
        Me.Picture_Icon.BackColor = System.Drawing.Color.Transparent
        Me.Picture_Icon.Location = New System.Drawing.Point(26, 20)
        Me.Picture_Icon.Name = "Picture_Icon"
        Me.Picture_Icon.Size = New System.Drawing.Size(66, 68)
        Me.Picture_Icon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picture_Icon.TabIndex = 41
        Me.Picture_Icon.TabStop = False
        '
        'Picture_Title
        '
        Me.Picture_Title.BackColor = System.Drawing.Color.Transparent
        Me.Picture_Title.Image = Global.My.Resources.Resources.noimg
        Me.Picture_Title.Location = New System.Drawing.Point(26, 103)
        Me.Picture_Title.Name = "Picture_Title"
        Me.Picture_Title.Size = New System.Drawing.Size(271, 200)
        Me.Picture_Title.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picture_Title.TabIndex = 1
        Me.Picture_Title.TabStop = False
        '
        'Attract_Info
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.Picture_Marquee)
        Me.Controls.Add(Me.Picture_Fave_Icon)
        Me.Controls.Add(Me.Picture_Icon)
        Me.Controls.Add(Me.Label_Time_Played_Desc)
        Me.Controls.Add(Me.Label_Last_Played_Desc)
        Me.Controls.Add(Me.Label_Release_Year_Desc)
        Me.Controls.Add(Me.Label_Category_Desc)
        Me.Controls.Add(Me.Label_Developer_Desc)
        Me.Controls.Add(Me.Label_System_Desc)
        Me.Controls.Add(Me.Label_Time_Played_Title)
        Me.Controls.Add(Me.Label_Release_Year_Title)
        Me.Controls.Add(Me.Label_Last_Played_Title)
        Me.Controls.Add(Me.Label_Developer_Title)
        Me.Controls.Add(Me.Label_Category_Title)
        Me.Controls.Add(Me.Label_System_Title)
        Me.Controls.Add(Me.Label_Game_Name)
        Me.Controls.Add(Me.Label_Header)
        Me.Controls.Add(Me.Picture_Title)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Attract_Info"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Attract Info"
        CType(Me.Picture_Marquee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture_Fave_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture_Title, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Picture_Title As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Header As System.Windows.Forms.Label
    Friend WithEvents Label_Developer_Title As System.Windows.Forms.Label
    Friend WithEvents Label_Category_Title As System.Windows.Forms.Label
    Friend WithEvents Label_System_Title As System.Windows.Forms.Label
    Friend WithEvents Label_Game_Name As System.Windows.Forms.Label
    Friend WithEvents Label_Last_Played_Title As System.Windows.Forms.Label
    Friend WithEvents Label_Release_Year_Title As System.Windows.Forms.Label
    Friend WithEvents Label_Time_Played_Title As System.Windows.Forms.Label
    Friend WithEvents Label_Category_Desc As System.Windows.Forms.Label
    Friend WithEvents Label_Developer_Desc As System.Windows.Forms.Label
    Friend WithEvents Label_System_Desc As System.Windows.Forms.Label
    Friend WithEvents Label_Release_Year_Desc As System.Windows.Forms.Label
    Friend WithEvents Label_Last_Played_Desc As System.Windows.Forms.Label
    Friend WithEvents Label_Time_Played_Desc As System.Windows.Forms.Label
    Friend WithEvents Timer_Scroll As System.Windows.Forms.Timer
    Friend WithEvents Picture_Icon As System.Windows.Forms.PictureBox
    Friend WithEvents Picture_Fave_Icon As System.Windows.Forms.PictureBox
    Friend WithEvents Picture_Marquee As System.Windows.Forms.PictureBox
End Class
