Namespace GameEx
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Config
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Config))
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonSave = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Text_Attract_Screen = New System.Windows.Forms.TextBox
        Me.Text_Game_Screen = New System.Windows.Forms.TextBox
        Me.Text_Juke_Screen = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Combo_GX_Emus = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Button_Apply_Emu = New System.Windows.Forms.Button
        Me.Text_Emu_Screen = New System.Windows.Forms.TextBox
        Me.Check_Disable_GI = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Check_Disable_Game_Info_Global = New System.Windows.Forms.CheckBox
        Me.Check_No_Dialog = New System.Windows.Forms.CheckBox
        Me.CheckUpdates = New System.Windows.Forms.CheckBox
        Me.CheckLastFM = New System.Windows.Forms.CheckBox
        Me.CheckDisableAttract = New System.Windows.Forms.CheckBox
        Me.CheckDisableJuke = New System.Windows.Forms.CheckBox
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ToolStrip_Themes = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip_CPanel = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip_FAQ_Viewer = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip_Labels = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip_Custom_Labels = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.GeneralSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AttractModeOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip_Enable_Pulse = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip_Short_Display = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip_Debug = New System.Windows.Forms.ToolStripMenuItem
        Me.PictureLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(123, 351)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 24)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.Text = "EXIT"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonSave
        '
        Me.ButtonSave.Enabled = False
        Me.ButtonSave.Location = New System.Drawing.Point(216, 351)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(75, 24)
        Me.ButtonSave.TabIndex = 4
        Me.ButtonSave.Text = "SAVE"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Text_Attract_Screen)
        Me.GroupBox1.Controls.Add(Me.Text_Game_Screen)
        Me.GroupBox1.Controls.Add(Me.Text_Juke_Screen)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 217)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(103, 118)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Screen Settings"
        '
        'Text_Attract_Screen
        '
        Me.Text_Attract_Screen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text_Attract_Screen.Location = New System.Drawing.Point(62, 84)
        Me.Text_Attract_Screen.Name = "Text_Attract_Screen"
        Me.Text_Attract_Screen.Size = New System.Drawing.Size(28, 20)
        Me.Text_Attract_Screen.TabIndex = 12
        Me.Text_Attract_Screen.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Game_Screen
        '
        Me.Text_Game_Screen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text_Game_Screen.Location = New System.Drawing.Point(62, 54)
        Me.Text_Game_Screen.Name = "Text_Game_Screen"
        Me.Text_Game_Screen.Size = New System.Drawing.Size(28, 20)
        Me.Text_Game_Screen.TabIndex = 11
        Me.Text_Game_Screen.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Juke_Screen
        '
        Me.Text_Juke_Screen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text_Juke_Screen.Location = New System.Drawing.Point(62, 24)
        Me.Text_Juke_Screen.Name = "Text_Juke_Screen"
        Me.Text_Juke_Screen.Size = New System.Drawing.Size(28, 20)
        Me.Text_Juke_Screen.TabIndex = 10
        Me.Text_Juke_Screen.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Attract:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Game:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Jukebox:"
        '
        'Combo_GX_Emus
        '
        Me.Combo_GX_Emus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_GX_Emus.FormattingEnabled = True
        Me.Combo_GX_Emus.Location = New System.Drawing.Point(6, 18)
        Me.Combo_GX_Emus.Name = "Combo_GX_Emus"
        Me.Combo_GX_Emus.Size = New System.Drawing.Size(156, 21)
        Me.Combo_GX_Emus.TabIndex = 13
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button_Apply_Emu)
        Me.GroupBox2.Controls.Add(Me.Text_Emu_Screen)
        Me.GroupBox2.Controls.Add(Me.Check_Disable_GI)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Combo_GX_Emus)
        Me.GroupBox2.Location = New System.Drawing.Point(123, 217)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(168, 118)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Emulator Settings"
        '
        'Button_Apply_Emu
        '
        Me.Button_Apply_Emu.Location = New System.Drawing.Point(87, 89)
        Me.Button_Apply_Emu.Name = "Button_Apply_Emu"
        Me.Button_Apply_Emu.Size = New System.Drawing.Size(75, 23)
        Me.Button_Apply_Emu.TabIndex = 16
        Me.Button_Apply_Emu.Text = "APPLY"
        Me.Button_Apply_Emu.UseVisualStyleBackColor = True
        '
        'Text_Emu_Screen
        '
        Me.Text_Emu_Screen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text_Emu_Screen.Location = New System.Drawing.Point(117, 42)
        Me.Text_Emu_Screen.Name = "Text_Emu_Screen"
        Me.Text_Emu_Screen.Size = New System.Drawing.Size(28, 20)
        Me.Text_Emu_Screen.TabIndex = 13
        Me.Text_Emu_Screen.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Check_Disable_GI
        '
        Me.Check_Disable_GI.AutoSize = True
        Me.Check_Disable_GI.Location = New System.Drawing.Point(16, 68)
        Me.Check_Disable_GI.Name = "Check_Disable_GI"
        Me.Check_Disable_GI.Size = New System.Drawing.Size(113, 17)
        Me.Check_Disable_GI.TabIndex = 15
        Me.Check_Disable_GI.Text = "Disable Game Info"
        Me.Check_Disable_GI.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Display On Screen:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Check_Disable_Game_Info_Global)
        Me.GroupBox3.Controls.Add(Me.Check_No_Dialog)
        Me.GroupBox3.Controls.Add(Me.CheckUpdates)
        Me.GroupBox3.Controls.Add(Me.CheckLastFM)
        Me.GroupBox3.Controls.Add(Me.CheckDisableAttract)
        Me.GroupBox3.Controls.Add(Me.CheckDisableJuke)
        Me.GroupBox3.Location = New System.Drawing.Point(13, 121)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(278, 90)
        Me.GroupBox3.TabIndex = 15
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "General Settings"
        '
        'Check_Disable_Game_Info_Global
        '
        Me.Check_Disable_Game_Info_Global.AutoSize = True
        Me.Check_Disable_Game_Info_Global.Location = New System.Drawing.Point(137, 19)
        Me.Check_Disable_Game_Info_Global.Name = "Check_Disable_Game_Info_Global"
        Me.Check_Disable_Game_Info_Global.Size = New System.Drawing.Size(113, 17)
        Me.Check_Disable_Game_Info_Global.TabIndex = 8
        Me.Check_Disable_Game_Info_Global.Text = "Disable Game Info"
        Me.Check_Disable_Game_Info_Global.UseVisualStyleBackColor = True
        '
        'Check_No_Dialog
        '
        Me.Check_No_Dialog.AutoSize = True
        Me.Check_No_Dialog.Location = New System.Drawing.Point(137, 42)
        Me.Check_No_Dialog.Name = "Check_No_Dialog"
        Me.Check_No_Dialog.Size = New System.Drawing.Size(128, 17)
        Me.Check_No_Dialog.TabIndex = 7
        Me.Check_No_Dialog.Text = "Disable Popup Dialog"
        Me.Check_No_Dialog.UseVisualStyleBackColor = True
        '
        'CheckUpdates
        '
        Me.CheckUpdates.AutoSize = True
        Me.CheckUpdates.Location = New System.Drawing.Point(137, 65)
        Me.CheckUpdates.Name = "CheckUpdates"
        Me.CheckUpdates.Size = New System.Drawing.Size(115, 17)
        Me.CheckUpdates.TabIndex = 6
        Me.CheckUpdates.Text = "Check for Updates"
        Me.CheckUpdates.UseVisualStyleBackColor = True
        '
        'CheckLastFM
        '
        Me.CheckLastFM.AutoSize = True
        Me.CheckLastFM.Enabled = False
        Me.CheckLastFM.Location = New System.Drawing.Point(6, 65)
        Me.CheckLastFM.Name = "CheckLastFM"
        Me.CheckLastFM.Size = New System.Drawing.Size(130, 17)
        Me.CheckLastFM.TabIndex = 5
        Me.CheckLastFM.Text = "Enable Last.FM Mode"
        Me.CheckLastFM.UseVisualStyleBackColor = True
        '
        'CheckDisableAttract
        '
        Me.CheckDisableAttract.AutoSize = True
        Me.CheckDisableAttract.Location = New System.Drawing.Point(6, 42)
        Me.CheckDisableAttract.Name = "CheckDisableAttract"
        Me.CheckDisableAttract.Size = New System.Drawing.Size(125, 17)
        Me.CheckDisableAttract.TabIndex = 4
        Me.CheckDisableAttract.Text = "Disable Attract Mode"
        Me.CheckDisableAttract.UseVisualStyleBackColor = True
        '
        'CheckDisableJuke
        '
        Me.CheckDisableJuke.AutoSize = True
        Me.CheckDisableJuke.Location = New System.Drawing.Point(6, 19)
        Me.CheckDisableJuke.Name = "CheckDisableJuke"
        Me.CheckDisableJuke.Size = New System.Drawing.Size(104, 17)
        Me.CheckDisableJuke.TabIndex = 3
        Me.CheckDisableJuke.Text = "Disable Jukebox"
        Me.CheckDisableJuke.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStrip_Themes, Me.ToolStrip_CPanel, Me.ToolStrip_Labels, Me.ToolStrip_FAQ_Viewer})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(303, 24)
        Me.MenuStrip1.TabIndex = 16
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStrip_Themes
        '
        Me.ToolStrip_Themes.Name = "ToolStrip_Themes"
        Me.ToolStrip_Themes.Size = New System.Drawing.Size(61, 20)
        Me.ToolStrip_Themes.Text = "&Themes"
        '
        'ToolStrip_CPanel
        '
        Me.ToolStrip_CPanel.Name = "ToolStrip_CPanel"
        Me.ToolStrip_CPanel.Size = New System.Drawing.Size(91, 20)
        Me.ToolStrip_CPanel.Text = "&Control Panel"
        '
        'ToolStrip_FAQ_Viewer
        '
        Me.ToolStrip_FAQ_Viewer.Enabled = False
        Me.ToolStrip_FAQ_Viewer.Name = "ToolStrip_FAQ_Viewer"
        Me.ToolStrip_FAQ_Viewer.Size = New System.Drawing.Size(80, 20)
        Me.ToolStrip_FAQ_Viewer.Text = "&FAQ Viewer"
        '
        'ToolStrip_Labels
        '
        Me.ToolStrip_Labels.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStrip_Custom_Labels, Me.ToolStripSeparator1, Me.GeneralSettingsToolStripMenuItem, Me.AttractModeOptionsToolStripMenuItem, Me.ToolStripSeparator2, Me.AboutToolStripMenuItem, Me.ToolStrip_Debug})
        Me.ToolStrip_Labels.Name = "ToolStrip_Labels"
        Me.ToolStrip_Labels.Size = New System.Drawing.Size(56, 20)
        Me.ToolStrip_Labels.Text = "&More..."
        '
        'ToolStrip_Custom_Labels
        '
        Me.ToolStrip_Custom_Labels.Name = "ToolStrip_Custom_Labels"
        Me.ToolStrip_Custom_Labels.Size = New System.Drawing.Size(189, 22)
        Me.ToolStrip_Custom_Labels.Text = "Customize &Labels..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(186, 6)
        '
        'GeneralSettingsToolStripMenuItem
        '
        Me.GeneralSettingsToolStripMenuItem.Enabled = False
        Me.GeneralSettingsToolStripMenuItem.Name = "GeneralSettingsToolStripMenuItem"
        Me.GeneralSettingsToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.GeneralSettingsToolStripMenuItem.Text = "&Plugin Settings"
        '
        'AttractModeOptionsToolStripMenuItem
        '
        Me.AttractModeOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStrip_Enable_Pulse, Me.ToolStrip_Short_Display})
        Me.AttractModeOptionsToolStripMenuItem.Name = "AttractModeOptionsToolStripMenuItem"
        Me.AttractModeOptionsToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.AttractModeOptionsToolStripMenuItem.Text = "&Attract Mode Settings"
        '
        'ToolStrip_Enable_Pulse
        '
        Me.ToolStrip_Enable_Pulse.Name = "ToolStrip_Enable_Pulse"
        Me.ToolStrip_Enable_Pulse.Size = New System.Drawing.Size(152, 22)
        Me.ToolStrip_Enable_Pulse.Text = "&Enable Pulse"
        '
        'ToolStrip_Short_Display
        '
        Me.ToolStrip_Short_Display.Name = "ToolStrip_Short_Display"
        Me.ToolStrip_Short_Display.Size = New System.Drawing.Size(152, 22)
        Me.ToolStrip_Short_Display.Text = "&Short Display"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(186, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Enabled = False
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.AboutToolStripMenuItem.Text = "&About"
        '
        'ToolStrip_Debug
        '
        Me.ToolStrip_Debug.Name = "ToolStrip_Debug"
        Me.ToolStrip_Debug.Size = New System.Drawing.Size(189, 22)
        Me.ToolStrip_Debug.Text = "&Debug Mode"
        '
        'PictureLogo
        '
        Me.PictureLogo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureLogo.Image = Global.My.Resources.Resources.gi
        Me.PictureLogo.Location = New System.Drawing.Point(12, 39)
        Me.PictureLogo.Name = "PictureLogo"
        Me.PictureLogo.Size = New System.Drawing.Size(279, 70)
        Me.PictureLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureLogo.TabIndex = 6
        Me.PictureLogo.TabStop = False
        '
        'Config
        '
        Me.AcceptButton = Me.ButtonSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(303, 389)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureLogo)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Config"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Config"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStrip_Themes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckUpdates As System.Windows.Forms.CheckBox
    Friend WithEvents Check_No_Dialog As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStrip_CPanel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Check_Disable_Game_Info_Global As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStrip_FAQ_Viewer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip_Labels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip_Custom_Labels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GeneralSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AttractModeOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStrip_Enable_Pulse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip_Short_Display As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip_Debug As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Text_Attract_Screen As System.Windows.Forms.TextBox
    Friend WithEvents Text_Game_Screen As System.Windows.Forms.TextBox
    Friend WithEvents Text_Juke_Screen As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Combo_GX_Emus As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Text_Emu_Screen As System.Windows.Forms.TextBox
    Friend WithEvents Check_Disable_GI As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button_Apply_Emu As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckLastFM As System.Windows.Forms.CheckBox
    Friend WithEvents CheckDisableAttract As System.Windows.Forms.CheckBox
    Friend WithEvents CheckDisableJuke As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents PictureLogo As System.Windows.Forms.PictureBox
End Class
End Namespace
