<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Notice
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Notice))
        Me.Label_Header = New System.Windows.Forms.Label
        Me.Picture_Logo = New System.Windows.Forms.PictureBox
        Me.Label_Message = New System.Windows.Forms.Label
        Me.Button_Exit = New System.Windows.Forms.Button
        Me.Button_Log = New System.Windows.Forms.Button
        CType(Me.Picture_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label_Header
        '
        Me.Label_Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Header.ForeColor = System.Drawing.Color.DarkRed
        Me.Label_Header.Location = New System.Drawing.Point(13, 13)
        Me.Label_Header.Name = "Label_Header"
        Me.Label_Header.Size = New System.Drawing.Size(467, 36)
        Me.Label_Header.TabIndex = 0
        Me.Label_Header.Text = "WE HAVE A PROBLEM!"
        Me.Label_Header.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Picture_Logo
        '
        Me.Picture_Logo.Image = Global.My.Resources.Resources.error_img
        Me.Picture_Logo.Location = New System.Drawing.Point(19, 71)
        Me.Picture_Logo.Name = "Picture_Logo"
        Me.Picture_Logo.Size = New System.Drawing.Size(100, 100)
        Me.Picture_Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picture_Logo.TabIndex = 1
        Me.Picture_Logo.TabStop = False
        '
        'Label_Message
        '
        Me.Label_Message.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Message.Location = New System.Drawing.Point(134, 71)
        Me.Label_Message.Name = "Label_Message"
        Me.Label_Message.Size = New System.Drawing.Size(346, 100)
        Me.Label_Message.TabIndex = 2
        Me.Label_Message.Text = "Something went wrong!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Please make a copy of your log file and visit the GameEx forum for assistance!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Thanks fo" & _
            "r your patience!"
        Me.Label_Message.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button_Exit
        '
        Me.Button_Exit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Exit.Location = New System.Drawing.Point(279, 198)
        Me.Button_Exit.Name = "Button_Exit"
        Me.Button_Exit.Size = New System.Drawing.Size(100, 30)
        Me.Button_Exit.TabIndex = 3
        Me.Button_Exit.Text = "EXIT"
        Me.Button_Exit.UseVisualStyleBackColor = True
        '
        'Button_Log
        '
        Me.Button_Log.Enabled = False
        Me.Button_Log.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Log.Location = New System.Drawing.Point(137, 198)
        Me.Button_Log.Name = "Button_Log"
        Me.Button_Log.Size = New System.Drawing.Size(100, 30)
        Me.Button_Log.TabIndex = 4
        Me.Button_Log.Text = "VIEW LOG"
        Me.Button_Log.UseVisualStyleBackColor = True
        '
        'Notice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 240)
        Me.Controls.Add(Me.Button_Log)
        Me.Controls.Add(Me.Button_Exit)
        Me.Controls.Add(Me.Label_Message)
        Me.Controls.Add(Me.Picture_Logo)
        Me.Controls.Add(Me.Label_Header)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Notice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Notice"
        CType(Me.Picture_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label_Header As System.Windows.Forms.Label
    Friend WithEvents Picture_Logo As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Message As System.Windows.Forms.Label
    Friend WithEvents Button_Exit As System.Windows.Forms.Button
    Friend WithEvents Button_Log As System.Windows.Forms.Button
End Class
