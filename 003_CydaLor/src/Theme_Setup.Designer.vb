<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Theme_Setup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Theme_Setup))
        Me.Combo_Themes = New System.Windows.Forms.ComboBox
        Me.Label_Theme_Name = New System.Windows.Forms.Label
        Me.Label_Author = New System.Windows.Forms.Label
        Me.Group_Preview = New System.Windows.Forms.GroupBox
        Me.Picture_Preview = New System.Windows.Forms.PictureBox
        Me.Button_Apply = New System.Windows.Forms.Button
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.Label_Desc = New System.Windows.Forms.Label
        Me.Picture_Status = New System.Windows.Forms.PictureBox
        Me.Picture_Theme_Logo = New System.Windows.Forms.PictureBox
        Me.Group_Preview.SuspendLayout()
        CType(Me.Picture_Preview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture_Status, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture_Theme_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Combo_Themes
        '
        Me.Combo_Themes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Themes.FormattingEnabled = True
        Me.Combo_Themes.Location = New System.Drawing.Point(12, 12)
        Me.Combo_Themes.Name = "Combo_Themes"
        Me.Combo_Themes.Size = New System.Drawing.Size(244, 21)
        Me.Combo_Themes.TabIndex = 8
        '
        'Label_Theme_Name
        '
        Me.Label_Theme_Name.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Theme_Name.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label_Theme_Name.Location = New System.Drawing.Point(12, 124)
        Me.Label_Theme_Name.Name = "Label_Theme_Name"
        Me.Label_Theme_Name.Size = New System.Drawing.Size(279, 63)
        Me.Label_Theme_Name.TabIndex = 9
        Me.Label_Theme_Name.Text = "DEFAULT THEME"
        Me.Label_Theme_Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_Theme_Name.UseCompatibleTextRendering = True
        '
        'Label_Author
        '
        Me.Label_Author.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Author.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label_Author.Location = New System.Drawing.Point(12, 187)
        Me.Label_Author.Name = "Label_Author"
        Me.Label_Author.Size = New System.Drawing.Size(279, 26)
        Me.Label_Author.TabIndex = 10
        Me.Label_Author.Text = "Jamie Rowe"
        Me.Label_Author.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_Author.UseCompatibleTextRendering = True
        '
        'Group_Preview
        '
        Me.Group_Preview.Controls.Add(Me.Picture_Preview)
        Me.Group_Preview.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Group_Preview.ForeColor = System.Drawing.Color.DarkRed
        Me.Group_Preview.Location = New System.Drawing.Point(13, 314)
        Me.Group_Preview.Name = "Group_Preview"
        Me.Group_Preview.Size = New System.Drawing.Size(279, 75)
        Me.Group_Preview.TabIndex = 11
        Me.Group_Preview.TabStop = False
        Me.Group_Preview.Text = "PREVIEW"
        Me.Group_Preview.UseCompatibleTextRendering = True
        '
        'Picture_Preview
        '
        Me.Picture_Preview.Image = Global.My.Resources.Resources.def_preview
        Me.Picture_Preview.Location = New System.Drawing.Point(6, 25)
        Me.Picture_Preview.Name = "Picture_Preview"
        Me.Picture_Preview.Size = New System.Drawing.Size(267, 41)
        Me.Picture_Preview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture_Preview.TabIndex = 0
        Me.Picture_Preview.TabStop = False
        '
        'Button_Apply
        '
        Me.Button_Apply.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button_Apply.Enabled = False
        Me.Button_Apply.Location = New System.Drawing.Point(206, 404)
        Me.Button_Apply.Name = "Button_Apply"
        Me.Button_Apply.Size = New System.Drawing.Size(86, 28)
        Me.Button_Apply.TabIndex = 12
        Me.Button_Apply.Text = "APPLY"
        Me.Button_Apply.UseVisualStyleBackColor = True
        '
        'Button_Cancel
        '
        Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancel.Location = New System.Drawing.Point(102, 404)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(86, 28)
        Me.Button_Cancel.TabIndex = 13
        Me.Button_Cancel.Text = "CANCEL"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'Label_Desc
        '
        Me.Label_Desc.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Desc.ForeColor = System.Drawing.Color.Black
        Me.Label_Desc.Location = New System.Drawing.Point(12, 225)
        Me.Label_Desc.Name = "Label_Desc"
        Me.Label_Desc.Size = New System.Drawing.Size(279, 86)
        Me.Label_Desc.TabIndex = 16
        Me.Label_Desc.Text = "This is the theme that is packaged with Game Info."
        Me.Label_Desc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_Desc.UseCompatibleTextRendering = True
        '
        'Picture_Status
        '
        Me.Picture_Status.Image = Global.My.Resources.Resources.check_ok
        Me.Picture_Status.Location = New System.Drawing.Point(266, 9)
        Me.Picture_Status.Name = "Picture_Status"
        Me.Picture_Status.Size = New System.Drawing.Size(25, 25)
        Me.Picture_Status.TabIndex = 17
        Me.Picture_Status.TabStop = False
        '
        'Picture_Theme_Logo
        '
        Me.Picture_Theme_Logo.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture_Theme_Logo.Image = Global.My.Resources.Resources.gi
        Me.Picture_Theme_Logo.Location = New System.Drawing.Point(12, 51)
        Me.Picture_Theme_Logo.Name = "Picture_Theme_Logo"
        Me.Picture_Theme_Logo.Size = New System.Drawing.Size(279, 70)
        Me.Picture_Theme_Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture_Theme_Logo.TabIndex = 7
        Me.Picture_Theme_Logo.TabStop = False
        '
        'Theme_Setup
        '
        Me.AcceptButton = Me.Button_Apply
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button_Cancel
        Me.ClientSize = New System.Drawing.Size(304, 451)
        Me.Controls.Add(Me.Picture_Status)
        Me.Controls.Add(Me.Label_Desc)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_Apply)
        Me.Controls.Add(Me.Group_Preview)
        Me.Controls.Add(Me.Label_Author)
        Me.Controls.Add(Me.Label_Theme_Name)
        Me.Controls.Add(Me.Combo_Themes)
        Me.Controls.Add(Me.Picture_Theme_Logo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Theme_Setup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Theme Selection"
        Me.Group_Preview.ResumeLayout(False)
        CType(Me.Picture_Preview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture_Status, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture_Theme_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Picture_Theme_Logo As System.Windows.Forms.PictureBox
    Friend WithEvents Combo_Themes As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Theme_Name As System.Windows.Forms.Label
    Friend WithEvents Label_Author As System.Windows.Forms.Label
    Friend WithEvents Group_Preview As System.Windows.Forms.GroupBox
    Friend WithEvents Picture_Preview As System.Windows.Forms.PictureBox
    Friend WithEvents Button_Apply As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents Label_Desc As System.Windows.Forms.Label
    Friend WithEvents Picture_Status As System.Windows.Forms.PictureBox
End Class
