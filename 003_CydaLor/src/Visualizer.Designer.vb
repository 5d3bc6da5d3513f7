Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Visualizer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Visualizer))
        Me.Picture_Snap = New System.Windows.Forms.PictureBox
        Me.LabelGameName = New System.Windows.Forms.Label
        Me.LabelEmuName = New System.Windows.Forms.Label
        Me.LabelInfo1 = New System.Windows.Forms.Label
        Me.LabelInfo2 = New System.Windows.Forms.Label
        Me.LabelTitleGame = New System.Windows.Forms.Label
        Me.LabelTitleSys = New System.Windows.Forms.Label
        Me.LabelTitleInfo2 = New System.Windows.Forms.Label
        Me.LabelTitleInfo1 = New System.Windows.Forms.Label
        Me.LabelTitleTimer = New System.Windows.Forms.Label
        Me.LabelTimerResult = New System.Windows.Forms.Label
        Me.LabelTimeNow = New System.Windows.Forms.Label
        CType(Me.Picture_Snap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Picture_Snap
        '
        Me.Picture_Snap.BackColor = System.Drawing.Color.Transparent
        Me.Picture_Snap.Image = My.Resources.Resources.noimg
        Me.Picture_Snap.Location = New System.Drawing.Point(0, 11)
        Me.Picture_Snap.Name = "Picture_Snap"
        Me.Picture_Snap.Size = New System.Drawing.Size(220, 170)
        Me.Picture_Snap.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture_Snap.TabIndex = 0
        Me.Picture_Snap.TabStop = False
        '
        'LabelGameName
        '
        Me.LabelGameName.BackColor = System.Drawing.Color.Transparent
        Me.LabelGameName.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGameName.ForeColor = System.Drawing.Color.White
        Me.LabelGameName.Location = New System.Drawing.Point(415, 18)
        Me.LabelGameName.Name = "LabelGameName"
        Me.LabelGameName.Size = New System.Drawing.Size(688, 23)
        Me.LabelGameName.TabIndex = 5
        Me.LabelGameName.Text = "Game Name"
        Me.LabelGameName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelGameName.UseCompatibleTextRendering = True
        Me.LabelGameName.UseMnemonic = False
        '
        'LabelEmuName
        '
        Me.LabelEmuName.BackColor = System.Drawing.Color.Transparent
        Me.LabelEmuName.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelEmuName.ForeColor = System.Drawing.Color.White
        Me.LabelEmuName.Location = New System.Drawing.Point(415, 50)
        Me.LabelEmuName.Name = "LabelEmuName"
        Me.LabelEmuName.Size = New System.Drawing.Size(685, 23)
        Me.LabelEmuName.TabIndex = 7
        Me.LabelEmuName.Text = "Emulator Name"
        Me.LabelEmuName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelEmuName.UseCompatibleTextRendering = True
        Me.LabelEmuName.UseMnemonic = False
        '
        'LabelInfo1
        '
        Me.LabelInfo1.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInfo1.ForeColor = System.Drawing.Color.White
        Me.LabelInfo1.Location = New System.Drawing.Point(415, 82)
        Me.LabelInfo1.Name = "LabelInfo1"
        Me.LabelInfo1.Size = New System.Drawing.Size(688, 23)
        Me.LabelInfo1.TabIndex = 8
        Me.LabelInfo1.Text = "Release Info 1"
        Me.LabelInfo1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelInfo1.UseCompatibleTextRendering = True
        Me.LabelInfo1.UseMnemonic = False
        '
        'LabelInfo2
        '
        Me.LabelInfo2.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInfo2.ForeColor = System.Drawing.Color.White
        Me.LabelInfo2.Location = New System.Drawing.Point(415, 114)
        Me.LabelInfo2.Name = "LabelInfo2"
        Me.LabelInfo2.Size = New System.Drawing.Size(688, 23)
        Me.LabelInfo2.TabIndex = 9
        Me.LabelInfo2.Text = "Release Info 2"
        Me.LabelInfo2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelInfo2.UseCompatibleTextRendering = True
        Me.LabelInfo2.UseMnemonic = False
        '
        'LabelTitleGame
        '
        Me.LabelTitleGame.BackColor = System.Drawing.Color.Transparent
        Me.LabelTitleGame.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleGame.ForeColor = System.Drawing.Color.White
        Me.LabelTitleGame.Location = New System.Drawing.Point(228, 18)
        Me.LabelTitleGame.Name = "LabelTitleGame"
        Me.LabelTitleGame.Size = New System.Drawing.Size(181, 23)
        Me.LabelTitleGame.TabIndex = 10
        Me.LabelTitleGame.Text = "PLAYING:"
        Me.LabelTitleGame.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelTitleGame.UseCompatibleTextRendering = True
        '
        'LabelTitleSys
        '
        Me.LabelTitleSys.BackColor = System.Drawing.Color.Transparent
        Me.LabelTitleSys.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleSys.ForeColor = System.Drawing.Color.White
        Me.LabelTitleSys.Location = New System.Drawing.Point(228, 50)
        Me.LabelTitleSys.Name = "LabelTitleSys"
        Me.LabelTitleSys.Size = New System.Drawing.Size(181, 23)
        Me.LabelTitleSys.TabIndex = 11
        Me.LabelTitleSys.Text = "SYSTEM:"
        Me.LabelTitleSys.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelTitleSys.UseCompatibleTextRendering = True
        '
        'LabelTitleInfo2
        '
        Me.LabelTitleInfo2.BackColor = System.Drawing.Color.Transparent
        Me.LabelTitleInfo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleInfo2.ForeColor = System.Drawing.Color.White
        Me.LabelTitleInfo2.Location = New System.Drawing.Point(228, 114)
        Me.LabelTitleInfo2.Name = "LabelTitleInfo2"
        Me.LabelTitleInfo2.Size = New System.Drawing.Size(181, 23)
        Me.LabelTitleInfo2.TabIndex = 12
        Me.LabelTitleInfo2.Text = "INFO 2:"
        Me.LabelTitleInfo2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelTitleInfo2.UseCompatibleTextRendering = True
        '
        'LabelTitleInfo1
        '
        Me.LabelTitleInfo1.BackColor = System.Drawing.Color.Transparent
        Me.LabelTitleInfo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleInfo1.ForeColor = System.Drawing.Color.White
        Me.LabelTitleInfo1.Location = New System.Drawing.Point(228, 82)
        Me.LabelTitleInfo1.Name = "LabelTitleInfo1"
        Me.LabelTitleInfo1.Size = New System.Drawing.Size(181, 23)
        Me.LabelTitleInfo1.TabIndex = 13
        Me.LabelTitleInfo1.Text = "INFO 1:"
        Me.LabelTitleInfo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelTitleInfo1.UseCompatibleTextRendering = True
        '
        'LabelTitleTimer
        '
        Me.LabelTitleTimer.BackColor = System.Drawing.Color.Transparent
        Me.LabelTitleTimer.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleTimer.ForeColor = System.Drawing.Color.White
        Me.LabelTitleTimer.Location = New System.Drawing.Point(228, 147)
        Me.LabelTitleTimer.Name = "LabelTitleTimer"
        Me.LabelTitleTimer.Size = New System.Drawing.Size(181, 23)
        Me.LabelTitleTimer.TabIndex = 14
        Me.LabelTitleTimer.Text = "CURRENT:"
        Me.LabelTitleTimer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelTitleTimer.UseCompatibleTextRendering = True
        '
        'LabelTimerResult
        '
        Me.LabelTimerResult.AutoEllipsis = True
        Me.LabelTimerResult.BackColor = System.Drawing.Color.Transparent
        Me.LabelTimerResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTimerResult.ForeColor = System.Drawing.Color.White
        Me.LabelTimerResult.Location = New System.Drawing.Point(415, 147)
        Me.LabelTimerResult.Name = "LabelTimerResult"
        Me.LabelTimerResult.Size = New System.Drawing.Size(482, 23)
        Me.LabelTimerResult.TabIndex = 15
        Me.LabelTimerResult.Text = "XX:XX:XX"
        Me.LabelTimerResult.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelTimerResult.UseCompatibleTextRendering = True
        '
        'LabelTimeNow
        '
        Me.LabelTimeNow.AutoEllipsis = True
        Me.LabelTimeNow.BackColor = System.Drawing.Color.Transparent
        Me.LabelTimeNow.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTimeNow.ForeColor = System.Drawing.Color.White
        Me.LabelTimeNow.Location = New System.Drawing.Point(919, 147)
        Me.LabelTimeNow.Name = "LabelTimeNow"
        Me.LabelTimeNow.Size = New System.Drawing.Size(170, 23)
        Me.LabelTimeNow.TabIndex = 17
        Me.LabelTimeNow.Text = "XX:XX PM"
        Me.LabelTimeNow.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelTimeNow.UseCompatibleTextRendering = True
        '
        'Visualizer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.BG_Img
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1112, 185)
        Me.Controls.Add(Me.LabelTimeNow)
        Me.Controls.Add(Me.LabelTimerResult)
        Me.Controls.Add(Me.LabelTitleTimer)
        Me.Controls.Add(Me.LabelTitleInfo1)
        Me.Controls.Add(Me.LabelTitleInfo2)
        Me.Controls.Add(Me.LabelTitleSys)
        Me.Controls.Add(Me.LabelTitleGame)
        Me.Controls.Add(Me.LabelInfo2)
        Me.Controls.Add(Me.LabelInfo1)
        Me.Controls.Add(Me.LabelEmuName)
        Me.Controls.Add(Me.LabelGameName)
        Me.Controls.Add(Me.Picture_Snap)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Visualizer"
        Me.Opacity = 0.88
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Game Info"
        CType(Me.Picture_Snap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Picture_Snap As System.Windows.Forms.PictureBox
    Friend WithEvents LabelGameName As System.Windows.Forms.Label
    Friend WithEvents LabelEmuName As System.Windows.Forms.Label
    Friend WithEvents LabelInfo1 As System.Windows.Forms.Label
    Friend WithEvents LabelInfo2 As System.Windows.Forms.Label
    Friend WithEvents LabelTitleGame As System.Windows.Forms.Label
    Friend WithEvents LabelTitleSys As System.Windows.Forms.Label
    Friend WithEvents LabelTitleInfo2 As System.Windows.Forms.Label
    Friend WithEvents LabelTitleInfo1 As System.Windows.Forms.Label
    Friend WithEvents LabelTitleTimer As System.Windows.Forms.Label
    Friend WithEvents LabelTimerResult As System.Windows.Forms.Label
    Friend WithEvents LabelTimeNow As System.Windows.Forms.Label

End Class
