<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchFilters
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchFilters))
        Me.Check_ROM_NoClone = New System.Windows.Forms.CheckBox
        Me.Check_ROM_NoBios = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Check_ROM_NoMechanical = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Check_Driver_NoImperfect = New System.Windows.Forms.CheckBox
        Me.Check_Driver_NoPreliminary = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Check_Status_NoImperfect = New System.Windows.Forms.CheckBox
        Me.Check_Status_NoPreliminary = New System.Windows.Forms.CheckBox
        Me.Button_OK = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Check_Only_GameEx = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Check_ROM_NoClone
        '
        Me.Check_ROM_NoClone.AutoSize = True
        Me.Check_ROM_NoClone.Location = New System.Drawing.Point(8, 19)
        Me.Check_ROM_NoClone.Name = "Check_ROM_NoClone"
        Me.Check_ROM_NoClone.Size = New System.Drawing.Size(83, 17)
        Me.Check_ROM_NoClone.TabIndex = 0
        Me.Check_ROM_NoClone.Text = "Filter Clones"
        Me.Check_ROM_NoClone.UseVisualStyleBackColor = True
        '
        'Check_ROM_NoBios
        '
        Me.Check_ROM_NoBios.AutoSize = True
        Me.Check_ROM_NoBios.Location = New System.Drawing.Point(8, 42)
        Me.Check_ROM_NoBios.Name = "Check_ROM_NoBios"
        Me.Check_ROM_NoBios.Size = New System.Drawing.Size(76, 17)
        Me.Check_ROM_NoBios.TabIndex = 1
        Me.Check_ROM_NoBios.Text = "Filter BIOS"
        Me.Check_ROM_NoBios.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Check_ROM_NoMechanical)
        Me.GroupBox1.Controls.Add(Me.Check_ROM_NoClone)
        Me.GroupBox1.Controls.Add(Me.Check_ROM_NoBios)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(189, 88)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ROM Filters"
        '
        'Check_ROM_NoMechanical
        '
        Me.Check_ROM_NoMechanical.AutoSize = True
        Me.Check_ROM_NoMechanical.Location = New System.Drawing.Point(8, 65)
        Me.Check_ROM_NoMechanical.Name = "Check_ROM_NoMechanical"
        Me.Check_ROM_NoMechanical.Size = New System.Drawing.Size(106, 17)
        Me.Check_ROM_NoMechanical.TabIndex = 2
        Me.Check_ROM_NoMechanical.Text = "Filter Mechanical"
        Me.Check_ROM_NoMechanical.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Check_Driver_NoImperfect)
        Me.GroupBox2.Controls.Add(Me.Check_Driver_NoPreliminary)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 107)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(189, 67)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Driver Status Filters"
        '
        'Check_Driver_NoImperfect
        '
        Me.Check_Driver_NoImperfect.AutoSize = True
        Me.Check_Driver_NoImperfect.Location = New System.Drawing.Point(8, 19)
        Me.Check_Driver_NoImperfect.Name = "Check_Driver_NoImperfect"
        Me.Check_Driver_NoImperfect.Size = New System.Drawing.Size(95, 17)
        Me.Check_Driver_NoImperfect.TabIndex = 0
        Me.Check_Driver_NoImperfect.Text = "Filter Imperfect"
        Me.Check_Driver_NoImperfect.UseVisualStyleBackColor = True
        '
        'Check_Driver_NoPreliminary
        '
        Me.Check_Driver_NoPreliminary.AutoSize = True
        Me.Check_Driver_NoPreliminary.Location = New System.Drawing.Point(8, 42)
        Me.Check_Driver_NoPreliminary.Name = "Check_Driver_NoPreliminary"
        Me.Check_Driver_NoPreliminary.Size = New System.Drawing.Size(101, 17)
        Me.Check_Driver_NoPreliminary.TabIndex = 1
        Me.Check_Driver_NoPreliminary.Text = "Filter Preliminary"
        Me.Check_Driver_NoPreliminary.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Check_Status_NoImperfect)
        Me.GroupBox3.Controls.Add(Me.Check_Status_NoPreliminary)
        Me.GroupBox3.Location = New System.Drawing.Point(13, 180)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(189, 67)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Emulation Status Filters"
        '
        'Check_Status_NoImperfect
        '
        Me.Check_Status_NoImperfect.AutoSize = True
        Me.Check_Status_NoImperfect.Location = New System.Drawing.Point(8, 19)
        Me.Check_Status_NoImperfect.Name = "Check_Status_NoImperfect"
        Me.Check_Status_NoImperfect.Size = New System.Drawing.Size(95, 17)
        Me.Check_Status_NoImperfect.TabIndex = 0
        Me.Check_Status_NoImperfect.Text = "Filter Imperfect"
        Me.Check_Status_NoImperfect.UseVisualStyleBackColor = True
        '
        'Check_Status_NoPreliminary
        '
        Me.Check_Status_NoPreliminary.AutoSize = True
        Me.Check_Status_NoPreliminary.Location = New System.Drawing.Point(8, 42)
        Me.Check_Status_NoPreliminary.Name = "Check_Status_NoPreliminary"
        Me.Check_Status_NoPreliminary.Size = New System.Drawing.Size(101, 17)
        Me.Check_Status_NoPreliminary.TabIndex = 1
        Me.Check_Status_NoPreliminary.Text = "Filter Preliminary"
        Me.Check_Status_NoPreliminary.UseVisualStyleBackColor = True
        '
        'Button_OK
        '
        Me.Button_OK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_OK.Location = New System.Drawing.Point(142, 299)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(60, 29)
        Me.Button_OK.TabIndex = 6
        Me.Button_OK.Text = "OK"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Check_Only_GameEx)
        Me.GroupBox4.Location = New System.Drawing.Point(13, 253)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(189, 40)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "GameEx Filters"
        '
        'Check_Only_GameEx
        '
        Me.Check_Only_GameEx.AutoSize = True
        Me.Check_Only_GameEx.Location = New System.Drawing.Point(8, 19)
        Me.Check_Only_GameEx.Name = "Check_Only_GameEx"
        Me.Check_Only_GameEx.Size = New System.Drawing.Size(120, 17)
        Me.Check_Only_GameEx.TabIndex = 0
        Me.Check_Only_GameEx.Text = "Only GameEx Roms"
        Me.Check_Only_GameEx.UseVisualStyleBackColor = True
        '
        'SearchFilters
        '
        Me.AcceptButton = Me.Button_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button_OK
        Me.ClientSize = New System.Drawing.Size(214, 338)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SearchFilters"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Search Filters"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Check_ROM_NoClone As System.Windows.Forms.CheckBox
    Friend WithEvents Check_ROM_NoBios As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Check_ROM_NoMechanical As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Check_Driver_NoImperfect As System.Windows.Forms.CheckBox
    Friend WithEvents Check_Driver_NoPreliminary As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Check_Status_NoImperfect As System.Windows.Forms.CheckBox
    Friend WithEvents Check_Status_NoPreliminary As System.Windows.Forms.CheckBox
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Check_Only_GameEx As System.Windows.Forms.CheckBox
End Class
