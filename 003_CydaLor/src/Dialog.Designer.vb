<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dialog))
        Me.Label_Info_3 = New System.Windows.Forms.Label()
        Me.Label_Info_2 = New System.Windows.Forms.Label()
        Me.Pic_Logo = New System.Windows.Forms.PictureBox()
        Me.Label_Info_1 = New System.Windows.Forms.Label()
        CType(Me.Pic_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label_Info_3
        '
        Me.Label_Info_3.BackColor = System.Drawing.Color.Transparent
        Me.Label_Info_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Info_3.ForeColor = System.Drawing.Color.White
        Me.Label_Info_3.Location = New System.Drawing.Point(230, 130)
        Me.Label_Info_3.Name = "Label_Info_3"
        Me.Label_Info_3.Size = New System.Drawing.Size(625, 30)
        Me.Label_Info_3.TabIndex = 25
        Me.Label_Info_3.Text = "INFO LINE #3"
        Me.Label_Info_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_Info_3.UseCompatibleTextRendering = True
        Me.Label_Info_3.UseMnemonic = False
        '
        'Label_Info_2
        '
        Me.Label_Info_2.BackColor = System.Drawing.Color.Transparent
        Me.Label_Info_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Info_2.ForeColor = System.Drawing.Color.White
        Me.Label_Info_2.Location = New System.Drawing.Point(230, 80)
        Me.Label_Info_2.Name = "Label_Info_2"
        Me.Label_Info_2.Size = New System.Drawing.Size(625, 30)
        Me.Label_Info_2.TabIndex = 24
        Me.Label_Info_2.Text = "INFO LINE #2"
        Me.Label_Info_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_Info_2.UseCompatibleTextRendering = True
        Me.Label_Info_2.UseMnemonic = False
        '
        'Pic_Logo
        '
        Me.Pic_Logo.BackColor = System.Drawing.Color.Transparent
        Me.Pic_Logo.Location = New System.Drawing.Point(0, 11)
        Me.Pic_Logo.Name = "Pic_Logo"
        Me.Pic_Logo.Size = New System.Drawing.Size(220, 170)
        Me.Pic_Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Pic_Logo.TabIndex = 26
        Me.Pic_Logo.TabStop = False
        '
        'Label_Info_1
        '
        Me.Label_Info_1.BackColor = System.Drawing.Color.Transparent
        Me.Label_Info_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Info_1.ForeColor = System.Drawing.Color.White
        Me.Label_Info_1.Location = New System.Drawing.Point(230, 30)
        Me.Label_Info_1.Name = "Label_Info_1"
        Me.Label_Info_1.Size = New System.Drawing.Size(625, 30)
        Me.Label_Info_1.TabIndex = 27
        Me.Label_Info_1.Text = "INFO LINE #1"
        Me.Label_Info_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_Info_1.UseCompatibleTextRendering = True
        Me.Label_Info_1.UseMnemonic = False
        '
        'Dialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1112, 185)
        Me.Controls.Add(Me.Label_Info_1)
        Me.Controls.Add(Me.Pic_Logo)
        Me.Controls.Add(Me.Label_Info_3)
        Me.Controls.Add(Me.Label_Info_2)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Dialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Game Info Dialog"
        Me.TopMost = True
        CType(Me.Pic_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label_Info_3 As System.Windows.Forms.Label
    Friend WithEvents Label_Info_2 As System.Windows.Forms.Label
    Friend WithEvents Pic_Logo As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Info_1 As System.Windows.Forms.Label
End Class
