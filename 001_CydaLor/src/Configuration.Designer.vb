<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Configuration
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Configuration))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button_Browse_DT = New System.Windows.Forms.Button
        Me.Text_DT_EXE = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Text_Mount_Cmd = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Text_Unmount_Cmd = New System.Windows.Forms.TextBox
        Me.Button_Exit = New System.Windows.Forms.Button
        Me.Button_Save = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Combo_Emulator = New System.Windows.Forms.ComboBox
        Me.Browse_DT_EXE = New System.Windows.Forms.OpenFileDialog
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Check_Debug = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button_Browse_DT)
        Me.GroupBox1.Controls.Add(Me.Text_DT_EXE)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 84)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(463, 58)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "LOADER EXE"
        '
        'Button_Browse_DT
        '
        Me.Button_Browse_DT.Location = New System.Drawing.Point(409, 20)
        Me.Button_Browse_DT.Name = "Button_Browse_DT"
        Me.Button_Browse_DT.Size = New System.Drawing.Size(42, 20)
        Me.Button_Browse_DT.TabIndex = 1
        Me.Button_Browse_DT.Text = "..."
        Me.Button_Browse_DT.UseVisualStyleBackColor = True
        '
        'Text_DT_EXE
        '
        Me.Text_DT_EXE.BackColor = System.Drawing.Color.White
        Me.Text_DT_EXE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text_DT_EXE.Location = New System.Drawing.Point(7, 20)
        Me.Text_DT_EXE.Name = "Text_DT_EXE"
        Me.Text_DT_EXE.ReadOnly = True
        Me.Text_DT_EXE.Size = New System.Drawing.Size(395, 20)
        Me.Text_DT_EXE.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Text_Mount_Cmd)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 208)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(463, 85)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "MOUNT COMMAND"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkRed
        Me.Label1.Location = New System.Drawing.Point(6, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(451, 37)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "NOTE: To specify your ROM file variables in the command line, use ""[ROMPATH]\[RO" & _
            "MFILE]"""
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Text_Mount_Cmd
        '
        Me.Text_Mount_Cmd.BackColor = System.Drawing.Color.White
        Me.Text_Mount_Cmd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text_Mount_Cmd.Location = New System.Drawing.Point(7, 20)
        Me.Text_Mount_Cmd.Name = "Text_Mount_Cmd"
        Me.Text_Mount_Cmd.Size = New System.Drawing.Size(443, 20)
        Me.Text_Mount_Cmd.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Text_Unmount_Cmd)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 299)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(463, 58)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "UNMOUNT COMMAND"
        '
        'Text_Unmount_Cmd
        '
        Me.Text_Unmount_Cmd.BackColor = System.Drawing.Color.White
        Me.Text_Unmount_Cmd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text_Unmount_Cmd.Location = New System.Drawing.Point(7, 20)
        Me.Text_Unmount_Cmd.Name = "Text_Unmount_Cmd"
        Me.Text_Unmount_Cmd.Size = New System.Drawing.Size(444, 20)
        Me.Text_Unmount_Cmd.TabIndex = 0
        '
        'Button_Exit
        '
        Me.Button_Exit.Location = New System.Drawing.Point(400, 372)
        Me.Button_Exit.Name = "Button_Exit"
        Me.Button_Exit.Size = New System.Drawing.Size(75, 29)
        Me.Button_Exit.TabIndex = 5
        Me.Button_Exit.Text = "EXIT"
        Me.Button_Exit.UseVisualStyleBackColor = True
        '
        'Button_Save
        '
        Me.Button_Save.Enabled = False
        Me.Button_Save.Location = New System.Drawing.Point(310, 372)
        Me.Button_Save.Name = "Button_Save"
        Me.Button_Save.Size = New System.Drawing.Size(75, 29)
        Me.Button_Save.TabIndex = 6
        Me.Button_Save.Text = "SAVE"
        Me.Button_Save.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Combo_Emulator)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 149)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(463, 53)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "EMULATOR SELECT"
        '
        'Combo_Emulator
        '
        Me.Combo_Emulator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Emulator.FormattingEnabled = True
        Me.Combo_Emulator.Location = New System.Drawing.Point(9, 19)
        Me.Combo_Emulator.Name = "Combo_Emulator"
        Me.Combo_Emulator.Size = New System.Drawing.Size(442, 21)
        Me.Combo_Emulator.TabIndex = 0
        '
        'Browse_DT_EXE
        '
        Me.Browse_DT_EXE.Filter = "Alcohol|AxCmd.exe|DAEMON Tools Lite|DTLite.exe|VCD|VCDMount.exe|Other Loader|*.ex" & _
            "e|All Files|*.*"
        Me.Browse_DT_EXE.Title = "Locate your Daemons Tools executable:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.My.Resources.Resources.DT_Loader_Logo
        Me.PictureBox1.Location = New System.Drawing.Point(12, 13)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(463, 65)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'Check_Debug
        '
        Me.Check_Debug.AutoSize = True
        Me.Check_Debug.Location = New System.Drawing.Point(12, 379)
        Me.Check_Debug.Name = "Check_Debug"
        Me.Check_Debug.Size = New System.Drawing.Size(88, 17)
        Me.Check_Debug.TabIndex = 8
        Me.Check_Debug.Text = "Debug Mode"
        Me.Check_Debug.UseVisualStyleBackColor = True
        '
        'Configuration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(489, 416)
        Me.Controls.Add(Me.Check_Debug)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Button_Save)
        Me.Controls.Add(Me.Button_Exit)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Configuration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Plugin Template"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button_Browse_DT As System.Windows.Forms.Button
    Friend WithEvents Text_DT_EXE As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Text_Mount_Cmd As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Text_Unmount_Cmd As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button_Exit As System.Windows.Forms.Button
    Friend WithEvents Button_Save As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Combo_Emulator As System.Windows.Forms.ComboBox
    Friend WithEvents Browse_DT_EXE As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Check_Debug As System.Windows.Forms.CheckBox
End Class
