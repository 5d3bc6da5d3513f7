<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Preview_Img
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
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Picture_NoImage = New System.Windows.Forms.PictureBox()
        Me.Label_Theme = New System.Windows.Forms.Label()
        Me.Label_Author = New System.Windows.Forms.Label()
        Me.Label_Info = New System.Windows.Forms.Label()
        Me.Label_Theme_Name = New System.Windows.Forms.Label()
        Me.Label_Author_Name = New System.Windows.Forms.Label()
        Me.Label_Info_Desc = New System.Windows.Forms.Label()
        Me.Timer_Scroll = New System.Windows.Forms.Timer(Me.components)
        CType(Me.Picture_NoImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Red
        Me.Button1.FlatAppearance.BorderSize = 2
        Me.Button1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(686, 13)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(107, 34)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "CLOSE"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Picture_NoImage
        '
        Me.Picture_NoImage.BackColor = System.Drawing.Color.Transparent
        Me.Picture_NoImage.Location = New System.Drawing.Point(1, 12)
        Me.Picture_NoImage.Name = "Picture_NoImage"
        Me.Picture_NoImage.Size = New System.Drawing.Size(193, 137)
        Me.Picture_NoImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture_NoImage.TabIndex = 1
        Me.Picture_NoImage.TabStop = False
        '
        'Label_Theme
        '
        Me.Label_Theme.BackColor = System.Drawing.Color.Transparent
        Me.Label_Theme.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Theme.ForeColor = System.Drawing.Color.White
        Me.Label_Theme.Location = New System.Drawing.Point(200, 13)
        Me.Label_Theme.Name = "Label_Theme"
        Me.Label_Theme.Size = New System.Drawing.Size(163, 34)
        Me.Label_Theme.TabIndex = 2
        Me.Label_Theme.Text = "THEME:"
        Me.Label_Theme.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_Author
        '
        Me.Label_Author.BackColor = System.Drawing.Color.Transparent
        Me.Label_Author.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Author.ForeColor = System.Drawing.Color.White
        Me.Label_Author.Location = New System.Drawing.Point(200, 66)
        Me.Label_Author.Name = "Label_Author"
        Me.Label_Author.Size = New System.Drawing.Size(163, 34)
        Me.Label_Author.TabIndex = 3
        Me.Label_Author.Text = "AUTHOR:"
        Me.Label_Author.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_Info
        '
        Me.Label_Info.BackColor = System.Drawing.Color.Transparent
        Me.Label_Info.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Info.ForeColor = System.Drawing.Color.White
        Me.Label_Info.Location = New System.Drawing.Point(200, 115)
        Me.Label_Info.Name = "Label_Info"
        Me.Label_Info.Size = New System.Drawing.Size(163, 34)
        Me.Label_Info.TabIndex = 4
        Me.Label_Info.Text = "INFO:"
        Me.Label_Info.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_Theme_Name
        '
        Me.Label_Theme_Name.BackColor = System.Drawing.Color.Transparent
        Me.Label_Theme_Name.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Theme_Name.ForeColor = System.Drawing.Color.White
        Me.Label_Theme_Name.Location = New System.Drawing.Point(375, 13)
        Me.Label_Theme_Name.Name = "Label_Theme_Name"
        Me.Label_Theme_Name.Size = New System.Drawing.Size(308, 34)
        Me.Label_Theme_Name.TabIndex = 5
        Me.Label_Theme_Name.Text = "Theme Name"
        Me.Label_Theme_Name.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Author_Name
        '
        Me.Label_Author_Name.BackColor = System.Drawing.Color.Transparent
        Me.Label_Author_Name.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Author_Name.ForeColor = System.Drawing.Color.White
        Me.Label_Author_Name.Location = New System.Drawing.Point(375, 66)
        Me.Label_Author_Name.Name = "Label_Author_Name"
        Me.Label_Author_Name.Size = New System.Drawing.Size(415, 34)
        Me.Label_Author_Name.TabIndex = 6
        Me.Label_Author_Name.Text = "Theme Author"
        Me.Label_Author_Name.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Info_Desc
        '
        Me.Label_Info_Desc.BackColor = System.Drawing.Color.Transparent
        Me.Label_Info_Desc.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Info_Desc.ForeColor = System.Drawing.Color.White
        Me.Label_Info_Desc.Location = New System.Drawing.Point(375, 115)
        Me.Label_Info_Desc.Name = "Label_Info_Desc"
        Me.Label_Info_Desc.Size = New System.Drawing.Size(415, 34)
        Me.Label_Info_Desc.TabIndex = 7
        Me.Label_Info_Desc.Text = "Theme Description"
        Me.Label_Info_Desc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Timer_Scroll
        '
        Me.Timer_Scroll.Interval = 300
        '
        'Preview_Img
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(805, 161)
        Me.Controls.Add(Me.Label_Info_Desc)
        Me.Controls.Add(Me.Label_Author_Name)
        Me.Controls.Add(Me.Label_Theme_Name)
        Me.Controls.Add(Me.Label_Info)
        Me.Controls.Add(Me.Label_Author)
        Me.Controls.Add(Me.Label_Theme)
        Me.Controls.Add(Me.Picture_NoImage)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Preview_Img"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Preview_Img"
        CType(Me.Picture_NoImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Picture_NoImage As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Theme As System.Windows.Forms.Label
    Friend WithEvents Label_Author As System.Windows.Forms.Label
    Friend WithEvents Label_Info As System.Windows.Forms.Label
    Friend WithEvents Label_Theme_Name As System.Windows.Forms.Label
    Friend WithEvents Label_Author_Name As System.Windows.Forms.Label
    Friend WithEvents Label_Info_Desc As System.Windows.Forms.Label
    Friend WithEvents Timer_Scroll As System.Windows.Forms.Timer
End Class
