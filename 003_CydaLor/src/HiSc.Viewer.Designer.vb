<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HiScoreDisplay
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HiScoreDisplay))
        Me.Label_Announcement = New System.Windows.Forms.Label
        Me.Label_1st_Header = New System.Windows.Forms.Label
        Me.Label_2nd_Header = New System.Windows.Forms.Label
        Me.Label_3rd_Header = New System.Windows.Forms.Label
        Me.Panel_HiScores = New System.Windows.Forms.Panel
        Me.Picture_3rd_A = New System.Windows.Forms.PictureBox
        Me.Picture_2nd_A = New System.Windows.Forms.PictureBox
        Me.Picture_1st_A = New System.Windows.Forms.PictureBox
        Me.Picture_3rd_B = New System.Windows.Forms.PictureBox
        Me.Picture_2nd_B = New System.Windows.Forms.PictureBox
        Me.Picture_1st_B = New System.Windows.Forms.PictureBox
        Me.Label_10th_UserName = New System.Windows.Forms.Label
        Me.Label_9th_UserName = New System.Windows.Forms.Label
        Me.Label_8th_UserName = New System.Windows.Forms.Label
        Me.Label_7th_UserName = New System.Windows.Forms.Label
        Me.Label_6th_UserName = New System.Windows.Forms.Label
        Me.Label_5th_UserName = New System.Windows.Forms.Label
        Me.Label_10th_Score = New System.Windows.Forms.Label
        Me.Label_9th_Score = New System.Windows.Forms.Label
        Me.Label_8th_Score = New System.Windows.Forms.Label
        Me.Label_7th_Score = New System.Windows.Forms.Label
        Me.Label_6th_Score = New System.Windows.Forms.Label
        Me.Label_5th_Score = New System.Windows.Forms.Label
        Me.Label_4th_UserName = New System.Windows.Forms.Label
        Me.Label_4th_Score = New System.Windows.Forms.Label
        Me.Label_3rd_UserName = New System.Windows.Forms.Label
        Me.Label_2nd_UserName = New System.Windows.Forms.Label
        Me.Label_3rd_Score = New System.Windows.Forms.Label
        Me.Label_2nd_Score = New System.Windows.Forms.Label
        Me.Label_1st_UserName = New System.Windows.Forms.Label
        Me.Label_1st_Score = New System.Windows.Forms.Label
        Me.Label_10th_Header = New System.Windows.Forms.Label
        Me.Label_9th_Header = New System.Windows.Forms.Label
        Me.Label_8th_Header = New System.Windows.Forms.Label
        Me.Label_7th_Header = New System.Windows.Forms.Label
        Me.Label_6th_Header = New System.Windows.Forms.Label
        Me.Label_5th_Header = New System.Windows.Forms.Label
        Me.Label_4th_Header = New System.Windows.Forms.Label
        Me.Label_Standings_Header = New System.Windows.Forms.Label
        Me.Picture_Logo = New System.Windows.Forms.PictureBox
        Me.Panel_HiScores.SuspendLayout()
        CType(Me.Picture_3rd_A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture_2nd_A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture_1st_A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture_3rd_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture_2nd_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture_1st_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label_Announcement
        '
        Me.Label_Announcement.BackColor = System.Drawing.Color.Transparent
        Me.Label_Announcement.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Announcement.ForeColor = System.Drawing.Color.White
        Me.Label_Announcement.Location = New System.Drawing.Point(13, 144)
        Me.Label_Announcement.Name = "Label_Announcement"
        Me.Label_Announcement.Size = New System.Drawing.Size(610, 36)
        Me.Label_Announcement.TabIndex = 0
        Me.Label_Announcement.Text = "This is where the announcements will be scrolling."
        Me.Label_Announcement.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_Announcement.Visible = False
        '
        'Label_1st_Header
        '
        Me.Label_1st_Header.BackColor = System.Drawing.Color.Transparent
        Me.Label_1st_Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_1st_Header.ForeColor = System.Drawing.Color.Gold
        Me.Label_1st_Header.Location = New System.Drawing.Point(42, 60)
        Me.Label_1st_Header.Name = "Label_1st_Header"
        Me.Label_1st_Header.Size = New System.Drawing.Size(62, 23)
        Me.Label_1st_Header.TabIndex = 2
        Me.Label_1st_Header.Text = "1st:"
        Me.Label_1st_Header.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_1st_Header.Visible = False
        '
        'Label_2nd_Header
        '
        Me.Label_2nd_Header.BackColor = System.Drawing.Color.Transparent
        Me.Label_2nd_Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_2nd_Header.ForeColor = System.Drawing.Color.Silver
        Me.Label_2nd_Header.Location = New System.Drawing.Point(42, 83)
        Me.Label_2nd_Header.Name = "Label_2nd_Header"
        Me.Label_2nd_Header.Size = New System.Drawing.Size(62, 23)
        Me.Label_2nd_Header.TabIndex = 3
        Me.Label_2nd_Header.Text = "2nd:"
        Me.Label_2nd_Header.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_2nd_Header.Visible = False
        '
        'Label_3rd_Header
        '
        Me.Label_3rd_Header.BackColor = System.Drawing.Color.Transparent
        Me.Label_3rd_Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_3rd_Header.ForeColor = System.Drawing.Color.DarkOrange
        Me.Label_3rd_Header.Location = New System.Drawing.Point(42, 106)
        Me.Label_3rd_Header.Name = "Label_3rd_Header"
        Me.Label_3rd_Header.Size = New System.Drawing.Size(62, 23)
        Me.Label_3rd_Header.TabIndex = 4
        Me.Label_3rd_Header.Text = "3rd:"
        Me.Label_3rd_Header.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_3rd_Header.Visible = False
        '
        'Panel_HiScores
        '
        Me.Panel_HiScores.BackColor = System.Drawing.Color.Transparent
        Me.Panel_HiScores.Controls.Add(Me.Picture_3rd_A)
        Me.Panel_HiScores.Controls.Add(Me.Picture_2nd_A)
        Me.Panel_HiScores.Controls.Add(Me.Picture_1st_A)
        Me.Panel_HiScores.Controls.Add(Me.Picture_3rd_B)
        Me.Panel_HiScores.Controls.Add(Me.Picture_2nd_B)
        Me.Panel_HiScores.Controls.Add(Me.Picture_1st_B)
        Me.Panel_HiScores.Controls.Add(Me.Label_10th_UserName)
        Me.Panel_HiScores.Controls.Add(Me.Label_9th_UserName)
        Me.Panel_HiScores.Controls.Add(Me.Label_8th_UserName)
        Me.Panel_HiScores.Controls.Add(Me.Label_7th_UserName)
        Me.Panel_HiScores.Controls.Add(Me.Label_6th_UserName)
        Me.Panel_HiScores.Controls.Add(Me.Label_5th_UserName)
        Me.Panel_HiScores.Controls.Add(Me.Label_10th_Score)
        Me.Panel_HiScores.Controls.Add(Me.Label_9th_Score)
        Me.Panel_HiScores.Controls.Add(Me.Label_8th_Score)
        Me.Panel_HiScores.Controls.Add(Me.Label_7th_Score)
        Me.Panel_HiScores.Controls.Add(Me.Label_6th_Score)
        Me.Panel_HiScores.Controls.Add(Me.Label_5th_Score)
        Me.Panel_HiScores.Controls.Add(Me.Label_4th_UserName)
        Me.Panel_HiScores.Controls.Add(Me.Label_4th_Score)
        Me.Panel_HiScores.Controls.Add(Me.Label_3rd_UserName)
        Me.Panel_HiScores.Controls.Add(Me.Label_2nd_UserName)
        Me.Panel_HiScores.Controls.Add(Me.Label_3rd_Score)
        Me.Panel_HiScores.Controls.Add(Me.Label_2nd_Score)
        Me.Panel_HiScores.Controls.Add(Me.Label_1st_UserName)
        Me.Panel_HiScores.Controls.Add(Me.Label_1st_Score)
        Me.Panel_HiScores.Controls.Add(Me.Label_10th_Header)
        Me.Panel_HiScores.Controls.Add(Me.Label_9th_Header)
        Me.Panel_HiScores.Controls.Add(Me.Label_8th_Header)
        Me.Panel_HiScores.Controls.Add(Me.Label_7th_Header)
        Me.Panel_HiScores.Controls.Add(Me.Label_6th_Header)
        Me.Panel_HiScores.Controls.Add(Me.Label_5th_Header)
        Me.Panel_HiScores.Controls.Add(Me.Label_4th_Header)
        Me.Panel_HiScores.Controls.Add(Me.Label_Standings_Header)
        Me.Panel_HiScores.Controls.Add(Me.Label_1st_Header)
        Me.Panel_HiScores.Controls.Add(Me.Label_3rd_Header)
        Me.Panel_HiScores.Controls.Add(Me.Label_2nd_Header)
        Me.Panel_HiScores.Location = New System.Drawing.Point(13, 183)
        Me.Panel_HiScores.Name = "Panel_HiScores"
        Me.Panel_HiScores.Size = New System.Drawing.Size(610, 296)
        Me.Panel_HiScores.TabIndex = 5
        '
        'Picture_3rd_A
        '
        Me.Picture_3rd_A.Image = Global.My.Resources.Resources.star_3rd
        Me.Picture_3rd_A.Location = New System.Drawing.Point(3, 106)
        Me.Picture_3rd_A.Name = "Picture_3rd_A"
        Me.Picture_3rd_A.Size = New System.Drawing.Size(23, 23)
        Me.Picture_3rd_A.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture_3rd_A.TabIndex = 38
        Me.Picture_3rd_A.TabStop = False
        Me.Picture_3rd_A.Visible = False
        '
        'Picture_2nd_A
        '
        Me.Picture_2nd_A.Image = Global.My.Resources.Resources.star_2nd
        Me.Picture_2nd_A.Location = New System.Drawing.Point(3, 83)
        Me.Picture_2nd_A.Name = "Picture_2nd_A"
        Me.Picture_2nd_A.Size = New System.Drawing.Size(23, 23)
        Me.Picture_2nd_A.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture_2nd_A.TabIndex = 37
        Me.Picture_2nd_A.TabStop = False
        Me.Picture_2nd_A.Visible = False
        '
        'Picture_1st_A
        '
        Me.Picture_1st_A.Image = Global.My.Resources.Resources.star_1st
        Me.Picture_1st_A.Location = New System.Drawing.Point(3, 60)
        Me.Picture_1st_A.Name = "Picture_1st_A"
        Me.Picture_1st_A.Size = New System.Drawing.Size(23, 23)
        Me.Picture_1st_A.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture_1st_A.TabIndex = 36
        Me.Picture_1st_A.TabStop = False
        Me.Picture_1st_A.Visible = False
        '
        'Picture_3rd_B
        '
        Me.Picture_3rd_B.Image = Global.My.Resources.Resources.star_3rd
        Me.Picture_3rd_B.Location = New System.Drawing.Point(584, 106)
        Me.Picture_3rd_B.Name = "Picture_3rd_B"
        Me.Picture_3rd_B.Size = New System.Drawing.Size(23, 23)
        Me.Picture_3rd_B.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture_3rd_B.TabIndex = 35
        Me.Picture_3rd_B.TabStop = False
        Me.Picture_3rd_B.Visible = False
        '
        'Picture_2nd_B
        '
        Me.Picture_2nd_B.Image = Global.My.Resources.Resources.star_2nd
        Me.Picture_2nd_B.Location = New System.Drawing.Point(584, 83)
        Me.Picture_2nd_B.Name = "Picture_2nd_B"
        Me.Picture_2nd_B.Size = New System.Drawing.Size(23, 23)
        Me.Picture_2nd_B.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture_2nd_B.TabIndex = 34
        Me.Picture_2nd_B.TabStop = False
        Me.Picture_2nd_B.Visible = False
        '
        'Picture_1st_B
        '
        Me.Picture_1st_B.Image = Global.My.Resources.Resources.star_1st
        Me.Picture_1st_B.Location = New System.Drawing.Point(584, 60)
        Me.Picture_1st_B.Name = "Picture_1st_B"
        Me.Picture_1st_B.Size = New System.Drawing.Size(23, 23)
        Me.Picture_1st_B.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture_1st_B.TabIndex = 33
        Me.Picture_1st_B.TabStop = False
        Me.Picture_1st_B.Visible = False
        '
        'Label_10th_UserName
        '
        Me.Label_10th_UserName.BackColor = System.Drawing.Color.Transparent
        Me.Label_10th_UserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_10th_UserName.ForeColor = System.Drawing.Color.White
        Me.Label_10th_UserName.Location = New System.Drawing.Point(313, 265)
        Me.Label_10th_UserName.Name = "Label_10th_UserName"
        Me.Label_10th_UserName.Size = New System.Drawing.Size(294, 20)
        Me.Label_10th_UserName.TabIndex = 32
        Me.Label_10th_UserName.Text = "USERNAME"
        Me.Label_10th_UserName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_10th_UserName.Visible = False
        '
        'Label_9th_UserName
        '
        Me.Label_9th_UserName.BackColor = System.Drawing.Color.Transparent
        Me.Label_9th_UserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_9th_UserName.ForeColor = System.Drawing.Color.White
        Me.Label_9th_UserName.Location = New System.Drawing.Point(313, 245)
        Me.Label_9th_UserName.Name = "Label_9th_UserName"
        Me.Label_9th_UserName.Size = New System.Drawing.Size(294, 20)
        Me.Label_9th_UserName.TabIndex = 31
        Me.Label_9th_UserName.Text = "USERNAME"
        Me.Label_9th_UserName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_9th_UserName.Visible = False
        '
        'Label_8th_UserName
        '
        Me.Label_8th_UserName.BackColor = System.Drawing.Color.Transparent
        Me.Label_8th_UserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_8th_UserName.ForeColor = System.Drawing.Color.White
        Me.Label_8th_UserName.Location = New System.Drawing.Point(313, 225)
        Me.Label_8th_UserName.Name = "Label_8th_UserName"
        Me.Label_8th_UserName.Size = New System.Drawing.Size(294, 20)
        Me.Label_8th_UserName.TabIndex = 30
        Me.Label_8th_UserName.Text = "USERNAME"
        Me.Label_8th_UserName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_8th_UserName.Visible = False
        '
        'Label_7th_UserName
        '
        Me.Label_7th_UserName.BackColor = System.Drawing.Color.Transparent
        Me.Label_7th_UserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_7th_UserName.ForeColor = System.Drawing.Color.White
        Me.Label_7th_UserName.Location = New System.Drawing.Point(313, 205)
        Me.Label_7th_UserName.Name = "Label_7th_UserName"
        Me.Label_7th_UserName.Size = New System.Drawing.Size(294, 20)
        Me.Label_7th_UserName.TabIndex = 29
        Me.Label_7th_UserName.Text = "USERNAME"
        Me.Label_7th_UserName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_7th_UserName.Visible = False
        '
        'Label_6th_UserName
        '
        Me.Label_6th_UserName.BackColor = System.Drawing.Color.Transparent
        Me.Label_6th_UserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_6th_UserName.ForeColor = System.Drawing.Color.White
        Me.Label_6th_UserName.Location = New System.Drawing.Point(313, 185)
        Me.Label_6th_UserName.Name = "Label_6th_UserName"
        Me.Label_6th_UserName.Size = New System.Drawing.Size(294, 20)
        Me.Label_6th_UserName.TabIndex = 28
        Me.Label_6th_UserName.Text = "USERNAME"
        Me.Label_6th_UserName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_6th_UserName.Visible = False
        '
        'Label_5th_UserName
        '
        Me.Label_5th_UserName.BackColor = System.Drawing.Color.Transparent
        Me.Label_5th_UserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_5th_UserName.ForeColor = System.Drawing.Color.White
        Me.Label_5th_UserName.Location = New System.Drawing.Point(313, 165)
        Me.Label_5th_UserName.Name = "Label_5th_UserName"
        Me.Label_5th_UserName.Size = New System.Drawing.Size(294, 20)
        Me.Label_5th_UserName.TabIndex = 27
        Me.Label_5th_UserName.Text = "USERNAME"
        Me.Label_5th_UserName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_5th_UserName.Visible = False
        '
        'Label_10th_Score
        '
        Me.Label_10th_Score.BackColor = System.Drawing.Color.Transparent
        Me.Label_10th_Score.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_10th_Score.ForeColor = System.Drawing.Color.White
        Me.Label_10th_Score.Location = New System.Drawing.Point(110, 265)
        Me.Label_10th_Score.Name = "Label_10th_Score"
        Me.Label_10th_Score.Size = New System.Drawing.Size(197, 20)
        Me.Label_10th_Score.TabIndex = 26
        Me.Label_10th_Score.Text = "SCORE"
        Me.Label_10th_Score.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_10th_Score.Visible = False
        '
        'Label_9th_Score
        '
        Me.Label_9th_Score.BackColor = System.Drawing.Color.Transparent
        Me.Label_9th_Score.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_9th_Score.ForeColor = System.Drawing.Color.White
        Me.Label_9th_Score.Location = New System.Drawing.Point(110, 245)
        Me.Label_9th_Score.Name = "Label_9th_Score"
        Me.Label_9th_Score.Size = New System.Drawing.Size(197, 20)
        Me.Label_9th_Score.TabIndex = 25
        Me.Label_9th_Score.Text = "SCORE"
        Me.Label_9th_Score.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_9th_Score.Visible = False
        '
        'Label_8th_Score
        '
        Me.Label_8th_Score.BackColor = System.Drawing.Color.Transparent
        Me.Label_8th_Score.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_8th_Score.ForeColor = System.Drawing.Color.White
        Me.Label_8th_Score.Location = New System.Drawing.Point(110, 225)
        Me.Label_8th_Score.Name = "Label_8th_Score"
        Me.Label_8th_Score.Size = New System.Drawing.Size(197, 20)
        Me.Label_8th_Score.TabIndex = 24
        Me.Label_8th_Score.Text = "SCORE"
        Me.Label_8th_Score.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_8th_Score.Visible = False
        '
        'Label_7th_Score
        '
        Me.Label_7th_Score.BackColor = System.Drawing.Color.Transparent
        Me.Label_7th_Score.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_7th_Score.ForeColor = System.Drawing.Color.White
        Me.Label_7th_Score.Location = New System.Drawing.Point(110, 205)
        Me.Label_7th_Score.Name = "Label_7th_Score"
        Me.Label_7th_Score.Size = New System.Drawing.Size(197, 20)
        Me.Label_7th_Score.TabIndex = 23
        Me.Label_7th_Score.Text = "SCORE"
        Me.Label_7th_Score.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_7th_Score.Visible = False
        '
        'Label_6th_Score
        '
        Me.Label_6th_Score.BackColor = System.Drawing.Color.Transparent
        Me.Label_6th_Score.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_6th_Score.ForeColor = System.Drawing.Color.White
        Me.Label_6th_Score.Location = New System.Drawing.Point(110, 185)
        Me.Label_6th_Score.Name = "Label_6th_Score"
        Me.Label_6th_Score.Size = New System.Drawing.Size(197, 20)
        Me.Label_6th_Score.TabIndex = 22
        Me.Label_6th_Score.Text = "SCORE"
        Me.Label_6th_Score.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_6th_Score.Visible = False
        '
        'Label_5th_Score
        '
        Me.Label_5th_Score.BackColor = System.Drawing.Color.Transparent
        Me.Label_5th_Score.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_5th_Score.ForeColor = System.Drawing.Color.White
        Me.Label_5th_Score.Location = New System.Drawing.Point(110, 165)
        Me.Label_5th_Score.Name = "Label_5th_Score"
        Me.Label_5th_Score.Size = New System.Drawing.Size(197, 20)
        Me.Label_5th_Score.TabIndex = 21
        Me.Label_5th_Score.Text = "SCORE"
        Me.Label_5th_Score.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_5th_Score.Visible = False
        '
        'Label_4th_UserName
        '
        Me.Label_4th_UserName.BackColor = System.Drawing.Color.Transparent
        Me.Label_4th_UserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_4th_UserName.ForeColor = System.Drawing.Color.White
        Me.Label_4th_UserName.Location = New System.Drawing.Point(313, 145)
        Me.Label_4th_UserName.Name = "Label_4th_UserName"
        Me.Label_4th_UserName.Size = New System.Drawing.Size(294, 20)
        Me.Label_4th_UserName.TabIndex = 20
        Me.Label_4th_UserName.Text = "USERNAME"
        Me.Label_4th_UserName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_4th_UserName.Visible = False
        '
        'Label_4th_Score
        '
        Me.Label_4th_Score.BackColor = System.Drawing.Color.Transparent
        Me.Label_4th_Score.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_4th_Score.ForeColor = System.Drawing.Color.White
        Me.Label_4th_Score.Location = New System.Drawing.Point(110, 145)
        Me.Label_4th_Score.Name = "Label_4th_Score"
        Me.Label_4th_Score.Size = New System.Drawing.Size(197, 20)
        Me.Label_4th_Score.TabIndex = 19
        Me.Label_4th_Score.Text = "SCORE"
        Me.Label_4th_Score.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_4th_Score.Visible = False
        '
        'Label_3rd_UserName
        '
        Me.Label_3rd_UserName.BackColor = System.Drawing.Color.Transparent
        Me.Label_3rd_UserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_3rd_UserName.ForeColor = System.Drawing.Color.DarkOrange
        Me.Label_3rd_UserName.Location = New System.Drawing.Point(313, 106)
        Me.Label_3rd_UserName.Name = "Label_3rd_UserName"
        Me.Label_3rd_UserName.Size = New System.Drawing.Size(265, 23)
        Me.Label_3rd_UserName.TabIndex = 18
        Me.Label_3rd_UserName.Text = "USERNAME"
        Me.Label_3rd_UserName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_3rd_UserName.Visible = False
        '
        'Label_2nd_UserName
        '
        Me.Label_2nd_UserName.BackColor = System.Drawing.Color.Transparent
        Me.Label_2nd_UserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_2nd_UserName.ForeColor = System.Drawing.Color.Silver
        Me.Label_2nd_UserName.Location = New System.Drawing.Point(313, 83)
        Me.Label_2nd_UserName.Name = "Label_2nd_UserName"
        Me.Label_2nd_UserName.Size = New System.Drawing.Size(265, 23)
        Me.Label_2nd_UserName.TabIndex = 17
        Me.Label_2nd_UserName.Text = "USERNAME"
        Me.Label_2nd_UserName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_2nd_UserName.Visible = False
        '
        'Label_3rd_Score
        '
        Me.Label_3rd_Score.BackColor = System.Drawing.Color.Transparent
        Me.Label_3rd_Score.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_3rd_Score.ForeColor = System.Drawing.Color.DarkOrange
        Me.Label_3rd_Score.Location = New System.Drawing.Point(110, 106)
        Me.Label_3rd_Score.Name = "Label_3rd_Score"
        Me.Label_3rd_Score.Size = New System.Drawing.Size(197, 23)
        Me.Label_3rd_Score.TabIndex = 16
        Me.Label_3rd_Score.Text = "SCORE"
        Me.Label_3rd_Score.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_3rd_Score.Visible = False
        '
        'Label_2nd_Score
        '
        Me.Label_2nd_Score.BackColor = System.Drawing.Color.Transparent
        Me.Label_2nd_Score.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_2nd_Score.ForeColor = System.Drawing.Color.Silver
        Me.Label_2nd_Score.Location = New System.Drawing.Point(110, 83)
        Me.Label_2nd_Score.Name = "Label_2nd_Score"
        Me.Label_2nd_Score.Size = New System.Drawing.Size(197, 23)
        Me.Label_2nd_Score.TabIndex = 15
        Me.Label_2nd_Score.Text = "SCORE"
        Me.Label_2nd_Score.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_2nd_Score.Visible = False
        '
        'Label_1st_UserName
        '
        Me.Label_1st_UserName.BackColor = System.Drawing.Color.Transparent
        Me.Label_1st_UserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_1st_UserName.ForeColor = System.Drawing.Color.Gold
        Me.Label_1st_UserName.Location = New System.Drawing.Point(313, 60)
        Me.Label_1st_UserName.Name = "Label_1st_UserName"
        Me.Label_1st_UserName.Size = New System.Drawing.Size(265, 23)
        Me.Label_1st_UserName.TabIndex = 14
        Me.Label_1st_UserName.Text = "USERNAME"
        Me.Label_1st_UserName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_1st_UserName.Visible = False
        '
        'Label_1st_Score
        '
        Me.Label_1st_Score.BackColor = System.Drawing.Color.Transparent
        Me.Label_1st_Score.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_1st_Score.ForeColor = System.Drawing.Color.Gold
        Me.Label_1st_Score.Location = New System.Drawing.Point(110, 60)
        Me.Label_1st_Score.Name = "Label_1st_Score"
        Me.Label_1st_Score.Size = New System.Drawing.Size(197, 23)
        Me.Label_1st_Score.TabIndex = 13
        Me.Label_1st_Score.Text = "SCORE"
        Me.Label_1st_Score.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_1st_Score.Visible = False
        '
        'Label_10th_Header
        '
        Me.Label_10th_Header.BackColor = System.Drawing.Color.Transparent
        Me.Label_10th_Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_10th_Header.ForeColor = System.Drawing.Color.White
        Me.Label_10th_Header.Location = New System.Drawing.Point(3, 265)
        Me.Label_10th_Header.Name = "Label_10th_Header"
        Me.Label_10th_Header.Size = New System.Drawing.Size(101, 20)
        Me.Label_10th_Header.TabIndex = 12
        Me.Label_10th_Header.Text = "10th:"
        Me.Label_10th_Header.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_10th_Header.Visible = False
        '
        'Label_9th_Header
        '
        Me.Label_9th_Header.BackColor = System.Drawing.Color.Transparent
        Me.Label_9th_Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_9th_Header.ForeColor = System.Drawing.Color.White
        Me.Label_9th_Header.Location = New System.Drawing.Point(4, 245)
        Me.Label_9th_Header.Name = "Label_9th_Header"
        Me.Label_9th_Header.Size = New System.Drawing.Size(100, 20)
        Me.Label_9th_Header.TabIndex = 11
        Me.Label_9th_Header.Text = "9th:"
        Me.Label_9th_Header.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_9th_Header.Visible = False
        '
        'Label_8th_Header
        '
        Me.Label_8th_Header.BackColor = System.Drawing.Color.Transparent
        Me.Label_8th_Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_8th_Header.ForeColor = System.Drawing.Color.White
        Me.Label_8th_Header.Location = New System.Drawing.Point(4, 225)
        Me.Label_8th_Header.Name = "Label_8th_Header"
        Me.Label_8th_Header.Size = New System.Drawing.Size(100, 20)
        Me.Label_8th_Header.TabIndex = 10
        Me.Label_8th_Header.Text = "8th:"
        Me.Label_8th_Header.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_8th_Header.Visible = False
        '
        'Label_7th_Header
        '
        Me.Label_7th_Header.BackColor = System.Drawing.Color.Transparent
        Me.Label_7th_Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_7th_Header.ForeColor = System.Drawing.Color.White
        Me.Label_7th_Header.Location = New System.Drawing.Point(3, 205)
        Me.Label_7th_Header.Name = "Label_7th_Header"
        Me.Label_7th_Header.Size = New System.Drawing.Size(101, 20)
        Me.Label_7th_Header.TabIndex = 9
        Me.Label_7th_Header.Text = "7th:"
        Me.Label_7th_Header.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_7th_Header.Visible = False
        '
        'Label_6th_Header
        '
        Me.Label_6th_Header.BackColor = System.Drawing.Color.Transparent
        Me.Label_6th_Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_6th_Header.ForeColor = System.Drawing.Color.White
        Me.Label_6th_Header.Location = New System.Drawing.Point(3, 185)
        Me.Label_6th_Header.Name = "Label_6th_Header"
        Me.Label_6th_Header.Size = New System.Drawing.Size(101, 20)
        Me.Label_6th_Header.TabIndex = 8
        Me.Label_6th_Header.Text = "6th:"
        Me.Label_6th_Header.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_6th_Header.Visible = False
        '
        'Label_5th_Header
        '
        Me.Label_5th_Header.BackColor = System.Drawing.Color.Transparent
        Me.Label_5th_Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_5th_Header.ForeColor = System.Drawing.Color.White
        Me.Label_5th_Header.Location = New System.Drawing.Point(3, 165)
        Me.Label_5th_Header.Name = "Label_5th_Header"
        Me.Label_5th_Header.Size = New System.Drawing.Size(101, 20)
        Me.Label_5th_Header.TabIndex = 7
        Me.Label_5th_Header.Text = "5th:"
        Me.Label_5th_Header.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_5th_Header.Visible = False
        '
        'Label_4th_Header
        '
        Me.Label_4th_Header.BackColor = System.Drawing.Color.Transparent
        Me.Label_4th_Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_4th_Header.ForeColor = System.Drawing.Color.White
        Me.Label_4th_Header.Location = New System.Drawing.Point(3, 145)
        Me.Label_4th_Header.Name = "Label_4th_Header"
        Me.Label_4th_Header.Size = New System.Drawing.Size(101, 20)
        Me.Label_4th_Header.TabIndex = 6
        Me.Label_4th_Header.Text = "4th:"
        Me.Label_4th_Header.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_4th_Header.Visible = False
        '
        'Label_Standings_Header
        '
        Me.Label_Standings_Header.BackColor = System.Drawing.Color.Transparent
        Me.Label_Standings_Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Standings_Header.ForeColor = System.Drawing.Color.Lime
        Me.Label_Standings_Header.Location = New System.Drawing.Point(3, 3)
        Me.Label_Standings_Header.Name = "Label_Standings_Header"
        Me.Label_Standings_Header.Size = New System.Drawing.Size(604, 51)
        Me.Label_Standings_Header.TabIndex = 5
        Me.Label_Standings_Header.Text = "CURRENT STANDINGS"
        Me.Label_Standings_Header.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Picture_Logo
        '
        Me.Picture_Logo.BackColor = System.Drawing.Color.Transparent
        Me.Picture_Logo.Image = Global.My.Resources.Resources.Leaderboard_logo_v2
        Me.Picture_Logo.Location = New System.Drawing.Point(13, 13)
        Me.Picture_Logo.Name = "Picture_Logo"
        Me.Picture_Logo.Size = New System.Drawing.Size(610, 128)
        Me.Picture_Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picture_Logo.TabIndex = 1
        Me.Picture_Logo.TabStop = False
        '
        'HiScoreDisplay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImage = Global.My.Resources.Resources.hs_bg
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(637, 498)
        Me.Controls.Add(Me.Panel_HiScores)
        Me.Controls.Add(Me.Picture_Logo)
        Me.Controls.Add(Me.Label_Announcement)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "HiScoreDisplay"
        Me.ShowInTaskbar = False
        Me.Text = "Hi-Score Display"
        Me.Panel_HiScores.ResumeLayout(False)
        CType(Me.Picture_3rd_A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture_2nd_A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture_1st_A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture_3rd_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture_2nd_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture_1st_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label_Announcement As System.Windows.Forms.Label
    Friend WithEvents Picture_Logo As System.Windows.Forms.PictureBox
    Friend WithEvents Label_1st_Header As System.Windows.Forms.Label
    Friend WithEvents Label_2nd_Header As System.Windows.Forms.Label
    Friend WithEvents Label_3rd_Header As System.Windows.Forms.Label
    Friend WithEvents Panel_HiScores As System.Windows.Forms.Panel
    Friend WithEvents Label_10th_UserName As System.Windows.Forms.Label
    Friend WithEvents Label_9th_UserName As System.Windows.Forms.Label
    Friend WithEvents Label_8th_UserName As System.Windows.Forms.Label
    Friend WithEvents Label_7th_UserName As System.Windows.Forms.Label
    Friend WithEvents Label_6th_UserName As System.Windows.Forms.Label
    Friend WithEvents Label_5th_UserName As System.Windows.Forms.Label
    Friend WithEvents Label_10th_Score As System.Windows.Forms.Label
    Friend WithEvents Label_9th_Score As System.Windows.Forms.Label
    Friend WithEvents Label_8th_Score As System.Windows.Forms.Label
    Friend WithEvents Label_7th_Score As System.Windows.Forms.Label
    Friend WithEvents Label_6th_Score As System.Windows.Forms.Label
    Friend WithEvents Label_5th_Score As System.Windows.Forms.Label
    Friend WithEvents Label_4th_UserName As System.Windows.Forms.Label
    Friend WithEvents Label_4th_Score As System.Windows.Forms.Label
    Friend WithEvents Label_3rd_UserName As System.Windows.Forms.Label
    Friend WithEvents Label_2nd_UserName As System.Windows.Forms.Label
    Friend WithEvents Label_3rd_Score As System.Windows.Forms.Label
    Friend WithEvents Label_2nd_Score As System.Windows.Forms.Label
    Friend WithEvents Label_1st_UserName As System.Windows.Forms.Label
    Friend WithEvents Label_1st_Score As System.Windows.Forms.Label
    Friend WithEvents Label_10th_Header As System.Windows.Forms.Label
    Friend WithEvents Label_9th_Header As System.Windows.Forms.Label
    Friend WithEvents Label_8th_Header As System.Windows.Forms.Label
    Friend WithEvents Label_7th_Header As System.Windows.Forms.Label
    Friend WithEvents Label_6th_Header As System.Windows.Forms.Label
    Friend WithEvents Label_5th_Header As System.Windows.Forms.Label
    Friend WithEvents Label_4th_Header As System.Windows.Forms.Label
    Friend WithEvents Label_Standings_Header As System.Windows.Forms.Label
    Friend WithEvents Picture_3rd_B As System.Windows.Forms.PictureBox
    Friend WithEvents Picture_2nd_B As System.Windows.Forms.PictureBox
    Friend WithEvents Picture_1st_B As System.Windows.Forms.PictureBox
    Friend WithEvents Picture_3rd_A As System.Windows.Forms.PictureBox
    Friend WithEvents Picture_2nd_A As System.Windows.Forms.PictureBox
    Friend WithEvents Picture_1st_A As System.Windows.Forms.PictureBox
End Class
