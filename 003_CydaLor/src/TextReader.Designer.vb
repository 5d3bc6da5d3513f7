<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TextReader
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
        Me.Text_ReadMe = New System.Windows.Forms.RichTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Text_ReadMe
        '
        Me.Text_ReadMe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Text_ReadMe.BackColor = System.Drawing.Color.White
        Me.Text_ReadMe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text_ReadMe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text_ReadMe.Location = New System.Drawing.Point(13, 62)
        Me.Text_ReadMe.Name = "Text_ReadMe"
        Me.Text_ReadMe.Size = New System.Drawing.Size(730, 333)
        Me.Text_ReadMe.TabIndex = 0
        Me.Text_ReadMe.Text = ""
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(13, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(730, 35)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "GAME NAME GOES HERE"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextReader
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(755, 411)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Text_ReadMe)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "TextReader"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "TextReader"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Text_ReadMe As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
