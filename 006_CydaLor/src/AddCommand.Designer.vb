<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddCommand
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddCommand))
        Me.Radio_Launch_Before = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Radio_Also_Launch = New System.Windows.Forms.RadioButton
        Me.Radio_Launch_After = New System.Windows.Forms.RadioButton
        Me.Label_Process_Name = New System.Windows.Forms.Label
        Me.Label_Process_EXE = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Text_Process_Name = New System.Windows.Forms.TextBox
        Me.Label_Process_Args = New System.Windows.Forms.Label
        Me.Button_EXE_Path = New System.Windows.Forms.Button
        Me.Text_Process_Arguments = New System.Windows.Forms.TextBox
        Me.Text_Process_Path = New System.Windows.Forms.TextBox
        Me.Button_Save = New System.Windows.Forms.Button
        Me.Process_EXE = New System.Windows.Forms.OpenFileDialog
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.Label_Required_Warning = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Radio_Launch_Before
        '
        Me.Radio_Launch_Before.AutoSize = True
        Me.Radio_Launch_Before.Checked = True
        Me.Radio_Launch_Before.Location = New System.Drawing.Point(16, 19)
        Me.Radio_Launch_Before.Name = "Radio_Launch_Before"
        Me.Radio_Launch_Before.Size = New System.Drawing.Size(115, 17)
        Me.Radio_Launch_Before.TabIndex = 3
        Me.Radio_Launch_Before.TabStop = True
        Me.Radio_Launch_Before.Text = "LAUNCH BEFORE"
        Me.Radio_Launch_Before.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Radio_Also_Launch)
        Me.GroupBox1.Controls.Add(Me.Radio_Launch_After)
        Me.GroupBox1.Controls.Add(Me.Radio_Launch_Before)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 110)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(451, 50)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "PROCESS TYPE"
        '
        'Radio_Also_Launch
        '
        Me.Radio_Also_Launch.AutoSize = True
        Me.Radio_Also_Launch.Location = New System.Drawing.Point(337, 19)
        Me.Radio_Also_Launch.Name = "Radio_Also_Launch"
        Me.Radio_Also_Launch.Size = New System.Drawing.Size(100, 17)
        Me.Radio_Also_Launch.TabIndex = 5
        Me.Radio_Also_Launch.Text = "ALSO LAUNCH"
        Me.Radio_Also_Launch.UseVisualStyleBackColor = True
        '
        'Radio_Launch_After
        '
        Me.Radio_Launch_After.AutoSize = True
        Me.Radio_Launch_After.Location = New System.Drawing.Point(178, 19)
        Me.Radio_Launch_After.Name = "Radio_Launch_After"
        Me.Radio_Launch_After.Size = New System.Drawing.Size(107, 17)
        Me.Radio_Launch_After.TabIndex = 4
        Me.Radio_Launch_After.Text = "LAUNCH AFTER"
        Me.Radio_Launch_After.UseVisualStyleBackColor = True
        '
        'Label_Process_Name
        '
        Me.Label_Process_Name.Location = New System.Drawing.Point(6, 17)
        Me.Label_Process_Name.Name = "Label_Process_Name"
        Me.Label_Process_Name.Size = New System.Drawing.Size(106, 21)
        Me.Label_Process_Name.TabIndex = 5
        Me.Label_Process_Name.Text = "PROCESS NAME:"
        Me.Label_Process_Name.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_Process_EXE
        '
        Me.Label_Process_EXE.Location = New System.Drawing.Point(6, 40)
        Me.Label_Process_EXE.Name = "Label_Process_EXE"
        Me.Label_Process_EXE.Size = New System.Drawing.Size(106, 21)
        Me.Label_Process_EXE.TabIndex = 6
        Me.Label_Process_EXE.Text = "PROCESS EXE:"
        Me.Label_Process_EXE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Text_Process_Name)
        Me.GroupBox2.Controls.Add(Me.Label_Process_Args)
        Me.GroupBox2.Controls.Add(Me.Button_EXE_Path)
        Me.GroupBox2.Controls.Add(Me.Text_Process_Arguments)
        Me.GroupBox2.Controls.Add(Me.Text_Process_Path)
        Me.GroupBox2.Controls.Add(Me.Label_Process_Name)
        Me.GroupBox2.Controls.Add(Me.Label_Process_EXE)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(453, 95)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "PROCESS DETAILS"
        '
        'Text_Process_Name
        '
        Me.Text_Process_Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text_Process_Name.Location = New System.Drawing.Point(118, 18)
        Me.Text_Process_Name.Name = "Text_Process_Name"
        Me.Text_Process_Name.Size = New System.Drawing.Size(328, 20)
        Me.Text_Process_Name.TabIndex = 0
        '
        'Label_Process_Args
        '
        Me.Label_Process_Args.Location = New System.Drawing.Point(6, 63)
        Me.Label_Process_Args.Name = "Label_Process_Args"
        Me.Label_Process_Args.Size = New System.Drawing.Size(106, 21)
        Me.Label_Process_Args.TabIndex = 10
        Me.Label_Process_Args.Text = "ARGUMENTS:"
        Me.Label_Process_Args.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button_EXE_Path
        '
        Me.Button_EXE_Path.Location = New System.Drawing.Point(414, 41)
        Me.Button_EXE_Path.Name = "Button_EXE_Path"
        Me.Button_EXE_Path.Size = New System.Drawing.Size(32, 20)
        Me.Button_EXE_Path.TabIndex = 1
        Me.Button_EXE_Path.Text = "..."
        Me.Button_EXE_Path.UseVisualStyleBackColor = True
        '
        'Text_Process_Arguments
        '
        Me.Text_Process_Arguments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text_Process_Arguments.Location = New System.Drawing.Point(118, 64)
        Me.Text_Process_Arguments.Name = "Text_Process_Arguments"
        Me.Text_Process_Arguments.Size = New System.Drawing.Size(328, 20)
        Me.Text_Process_Arguments.TabIndex = 2
        '
        'Text_Process_Path
        '
        Me.Text_Process_Path.BackColor = System.Drawing.Color.White
        Me.Text_Process_Path.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text_Process_Path.Location = New System.Drawing.Point(118, 41)
        Me.Text_Process_Path.Name = "Text_Process_Path"
        Me.Text_Process_Path.ReadOnly = True
        Me.Text_Process_Path.Size = New System.Drawing.Size(290, 20)
        Me.Text_Process_Path.TabIndex = 7
        Me.Text_Process_Path.TabStop = False
        '
        'Button_Save
        '
        Me.Button_Save.Location = New System.Drawing.Point(391, 174)
        Me.Button_Save.Name = "Button_Save"
        Me.Button_Save.Size = New System.Drawing.Size(75, 23)
        Me.Button_Save.TabIndex = 7
        Me.Button_Save.Text = "SAVE"
        Me.Button_Save.UseVisualStyleBackColor = True
        '
        'Process_EXE
        '
        Me.Process_EXE.Filter = "EXE Files|*.exe|BAT Files|*.bat|All Files|*.*"
        Me.Process_EXE.RestoreDirectory = True
        Me.Process_EXE.Title = "Select the process you want to launch..."
        '
        'Button_Cancel
        '
        Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancel.Location = New System.Drawing.Point(310, 174)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Button_Cancel.TabIndex = 6
        Me.Button_Cancel.Text = "CANCEL"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'Label_Required_Warning
        '
        Me.Label_Required_Warning.ForeColor = System.Drawing.Color.DarkRed
        Me.Label_Required_Warning.Location = New System.Drawing.Point(12, 174)
        Me.Label_Required_Warning.Name = "Label_Required_Warning"
        Me.Label_Required_Warning.Size = New System.Drawing.Size(288, 23)
        Me.Label_Required_Warning.TabIndex = 12
        Me.Label_Required_Warning.Text = "ERROR! REQUIRED FIELD MISSING!"
        Me.Label_Required_Warning.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label_Required_Warning.Visible = False
        '
        'AddCommand
        '
        Me.AcceptButton = Me.Button_Save
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button_Cancel
        Me.ClientSize = New System.Drawing.Size(480, 209)
        Me.Controls.Add(Me.Label_Required_Warning)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_Save)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddCommand"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add A Command..."
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Radio_Launch_Before As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Radio_Also_Launch As System.Windows.Forms.RadioButton
    Friend WithEvents Radio_Launch_After As System.Windows.Forms.RadioButton
    Friend WithEvents Label_Process_Name As System.Windows.Forms.Label
    Friend WithEvents Label_Process_EXE As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button_EXE_Path As System.Windows.Forms.Button
    Friend WithEvents Text_Process_Arguments As System.Windows.Forms.TextBox
    Friend WithEvents Text_Process_Path As System.Windows.Forms.TextBox
    Friend WithEvents Text_Process_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label_Process_Args As System.Windows.Forms.Label
    Friend WithEvents Button_Save As System.Windows.Forms.Button
    Friend WithEvents Process_EXE As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents Label_Required_Warning As System.Windows.Forms.Label
End Class
