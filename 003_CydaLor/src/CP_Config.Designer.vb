<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CP_Config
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CP_Config))
        Me.Combo_Emulators = New System.Windows.Forms.ComboBox()
        Me.Text_Ctrl_Path = New System.Windows.Forms.TextBox()
        Me.Group_Emulator = New System.Windows.Forms.GroupBox()
        Me.Group_Controller_Dir = New System.Windows.Forms.GroupBox()
        Me.Button_Browse_Dir = New System.Windows.Forms.Button()
        Me.Group_Controller_Img = New System.Windows.Forms.GroupBox()
        Me.Button_Default_CP_Image = New System.Windows.Forms.Button()
        Me.Text_Ctrl_Default = New System.Windows.Forms.TextBox()
        Me.Group_Image_Preview = New System.Windows.Forms.GroupBox()
        Me.Button_Apply = New System.Windows.Forms.Button()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        Me.Folder_Diag = New System.Windows.Forms.FolderBrowserDialog()
        Me.Open_CP_Image = New System.Windows.Forms.OpenFileDialog()
        Me.Button_Remove = New System.Windows.Forms.Button()
        Me.Check_Enable_CP = New System.Windows.Forms.CheckBox()
        Me.Picture_Default_CP = New System.Windows.Forms.PictureBox()
        Me.Check_CP_Always_On = New System.Windows.Forms.CheckBox()
        Me.Group_Emulator.SuspendLayout()
        Me.Group_Controller_Dir.SuspendLayout()
        Me.Group_Controller_Img.SuspendLayout()
        Me.Group_Image_Preview.SuspendLayout()
        CType(Me.Picture_Default_CP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Combo_Emulators
        '
        Me.Combo_Emulators.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Emulators.FormattingEnabled = True
        Me.Combo_Emulators.Location = New System.Drawing.Point(6, 19)
        Me.Combo_Emulators.Name = "Combo_Emulators"
        Me.Combo_Emulators.Size = New System.Drawing.Size(327, 21)
        Me.Combo_Emulators.TabIndex = 0
        '
        'Text_Ctrl_Path
        '
        Me.Text_Ctrl_Path.BackColor = System.Drawing.Color.White
        Me.Text_Ctrl_Path.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text_Ctrl_Path.Location = New System.Drawing.Point(6, 19)
        Me.Text_Ctrl_Path.Name = "Text_Ctrl_Path"
        Me.Text_Ctrl_Path.ReadOnly = True
        Me.Text_Ctrl_Path.Size = New System.Drawing.Size(280, 20)
        Me.Text_Ctrl_Path.TabIndex = 3
        Me.Text_Ctrl_Path.TabStop = False
        '
        'Group_Emulator
        '
        Me.Group_Emulator.Controls.Add(Me.Combo_Emulators)
        Me.Group_Emulator.Enabled = False
        Me.Group_Emulator.Location = New System.Drawing.Point(12, 38)
        Me.Group_Emulator.Name = "Group_Emulator"
        Me.Group_Emulator.Size = New System.Drawing.Size(339, 58)
        Me.Group_Emulator.TabIndex = 4
        Me.Group_Emulator.TabStop = False
        Me.Group_Emulator.Text = "Emulator"
        '
        'Group_Controller_Dir
        '
        Me.Group_Controller_Dir.Controls.Add(Me.Button_Browse_Dir)
        Me.Group_Controller_Dir.Controls.Add(Me.Text_Ctrl_Path)
        Me.Group_Controller_Dir.Enabled = False
        Me.Group_Controller_Dir.Location = New System.Drawing.Point(12, 102)
        Me.Group_Controller_Dir.Name = "Group_Controller_Dir"
        Me.Group_Controller_Dir.Size = New System.Drawing.Size(339, 50)
        Me.Group_Controller_Dir.TabIndex = 5
        Me.Group_Controller_Dir.TabStop = False
        Me.Group_Controller_Dir.Text = "Controller Image Directory"
        '
        'Button_Browse_Dir
        '
        Me.Button_Browse_Dir.Location = New System.Drawing.Point(293, 19)
        Me.Button_Browse_Dir.Name = "Button_Browse_Dir"
        Me.Button_Browse_Dir.Size = New System.Drawing.Size(40, 20)
        Me.Button_Browse_Dir.TabIndex = 1
        Me.Button_Browse_Dir.Text = "..."
        Me.Button_Browse_Dir.UseVisualStyleBackColor = True
        '
        'Group_Controller_Img
        '
        Me.Group_Controller_Img.Controls.Add(Me.Button_Default_CP_Image)
        Me.Group_Controller_Img.Controls.Add(Me.Text_Ctrl_Default)
        Me.Group_Controller_Img.Enabled = False
        Me.Group_Controller_Img.Location = New System.Drawing.Point(12, 158)
        Me.Group_Controller_Img.Name = "Group_Controller_Img"
        Me.Group_Controller_Img.Size = New System.Drawing.Size(339, 49)
        Me.Group_Controller_Img.TabIndex = 6
        Me.Group_Controller_Img.TabStop = False
        Me.Group_Controller_Img.Text = "Default Controller Image"
        '
        'Button_Default_CP_Image
        '
        Me.Button_Default_CP_Image.Location = New System.Drawing.Point(293, 19)
        Me.Button_Default_CP_Image.Name = "Button_Default_CP_Image"
        Me.Button_Default_CP_Image.Size = New System.Drawing.Size(40, 20)
        Me.Button_Default_CP_Image.TabIndex = 2
        Me.Button_Default_CP_Image.Text = "..."
        Me.Button_Default_CP_Image.UseVisualStyleBackColor = True
        '
        'Text_Ctrl_Default
        '
        Me.Text_Ctrl_Default.BackColor = System.Drawing.Color.White
        Me.Text_Ctrl_Default.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text_Ctrl_Default.Location = New System.Drawing.Point(6, 19)
        Me.Text_Ctrl_Default.Name = "Text_Ctrl_Default"
        Me.Text_Ctrl_Default.ReadOnly = True
        Me.Text_Ctrl_Default.Size = New System.Drawing.Size(280, 20)
        Me.Text_Ctrl_Default.TabIndex = 4
        Me.Text_Ctrl_Default.TabStop = False
        '
        'Group_Image_Preview
        '
        Me.Group_Image_Preview.Controls.Add(Me.Picture_Default_CP)
        Me.Group_Image_Preview.Enabled = False
        Me.Group_Image_Preview.Location = New System.Drawing.Point(12, 213)
        Me.Group_Image_Preview.Name = "Group_Image_Preview"
        Me.Group_Image_Preview.Size = New System.Drawing.Size(339, 167)
        Me.Group_Image_Preview.TabIndex = 7
        Me.Group_Image_Preview.TabStop = False
        Me.Group_Image_Preview.Text = "Default Controller Image Preview"
        '
        'Button_Apply
        '
        Me.Button_Apply.Location = New System.Drawing.Point(276, 386)
        Me.Button_Apply.Name = "Button_Apply"
        Me.Button_Apply.Size = New System.Drawing.Size(75, 23)
        Me.Button_Apply.TabIndex = 5
        Me.Button_Apply.Text = "APPLY"
        Me.Button_Apply.UseVisualStyleBackColor = True
        '
        'Button_Cancel
        '
        Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancel.Location = New System.Drawing.Point(114, 386)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Button_Cancel.TabIndex = 3
        Me.Button_Cancel.Text = "CANCEL"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'Folder_Diag
        '
        Me.Folder_Diag.ShowNewFolderButton = False
        '
        'Button_Remove
        '
        Me.Button_Remove.Location = New System.Drawing.Point(195, 386)
        Me.Button_Remove.Name = "Button_Remove"
        Me.Button_Remove.Size = New System.Drawing.Size(75, 23)
        Me.Button_Remove.TabIndex = 4
        Me.Button_Remove.Text = "REMOVE"
        Me.Button_Remove.UseVisualStyleBackColor = True
        '
        'Check_Enable_CP
        '
        Me.Check_Enable_CP.AutoSize = True
        Me.Check_Enable_CP.Location = New System.Drawing.Point(13, 13)
        Me.Check_Enable_CP.Name = "Check_Enable_CP"
        Me.Check_Enable_CP.Size = New System.Drawing.Size(125, 17)
        Me.Check_Enable_CP.TabIndex = 8
        Me.Check_Enable_CP.Text = "Enable Control Panel"
        Me.Check_Enable_CP.UseVisualStyleBackColor = True
        '
        'Picture_Default_CP
        '
        Me.Picture_Default_CP.Image = Global.My.Resources.Resources.GameEx_Logo
        Me.Picture_Default_CP.Location = New System.Drawing.Point(6, 19)
        Me.Picture_Default_CP.Name = "Picture_Default_CP"
        Me.Picture_Default_CP.Size = New System.Drawing.Size(327, 142)
        Me.Picture_Default_CP.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picture_Default_CP.TabIndex = 5
        Me.Picture_Default_CP.TabStop = False
        '
        'Check_CP_Always_On
        '
        Me.Check_CP_Always_On.AutoSize = True
        Me.Check_CP_Always_On.Location = New System.Drawing.Point(196, 13)
        Me.Check_CP_Always_On.Name = "Check_CP_Always_On"
        Me.Check_CP_Always_On.Size = New System.Drawing.Size(155, 17)
        Me.Check_CP_Always_On.TabIndex = 9
        Me.Check_CP_Always_On.Text = "Permanently Show Controls"
        Me.Check_CP_Always_On.UseVisualStyleBackColor = True
        '
        'CP_Config
        '
        Me.AcceptButton = Me.Button_Apply
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button_Cancel
        Me.ClientSize = New System.Drawing.Size(366, 421)
        Me.Controls.Add(Me.Check_CP_Always_On)
        Me.Controls.Add(Me.Check_Enable_CP)
        Me.Controls.Add(Me.Button_Remove)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_Apply)
        Me.Controls.Add(Me.Group_Image_Preview)
        Me.Controls.Add(Me.Group_Controller_Img)
        Me.Controls.Add(Me.Group_Controller_Dir)
        Me.Controls.Add(Me.Group_Emulator)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CP_Config"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Control Panel Configuration"
        Me.Group_Emulator.ResumeLayout(False)
        Me.Group_Controller_Dir.ResumeLayout(False)
        Me.Group_Controller_Dir.PerformLayout()
        Me.Group_Controller_Img.ResumeLayout(False)
        Me.Group_Controller_Img.PerformLayout()
        Me.Group_Image_Preview.ResumeLayout(False)
        CType(Me.Picture_Default_CP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Combo_Emulators As System.Windows.Forms.ComboBox
    Friend WithEvents Text_Ctrl_Path As System.Windows.Forms.TextBox
    Friend WithEvents Group_Emulator As System.Windows.Forms.GroupBox
    Friend WithEvents Group_Controller_Dir As System.Windows.Forms.GroupBox
    Friend WithEvents Group_Controller_Img As System.Windows.Forms.GroupBox
    Friend WithEvents Group_Image_Preview As System.Windows.Forms.GroupBox
    Friend WithEvents Picture_Default_CP As System.Windows.Forms.PictureBox
    Friend WithEvents Text_Ctrl_Default As System.Windows.Forms.TextBox
    Friend WithEvents Button_Apply As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents Button_Browse_Dir As System.Windows.Forms.Button
    Friend WithEvents Button_Default_CP_Image As System.Windows.Forms.Button
    Friend WithEvents Folder_Diag As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Open_CP_Image As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button_Remove As System.Windows.Forms.Button
    Friend WithEvents Check_Enable_CP As System.Windows.Forms.CheckBox
    Friend WithEvents Check_CP_Always_On As System.Windows.Forms.CheckBox
End Class
