<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Jukebox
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Jukebox))
        Me.LabelTitleArtist = New System.Windows.Forms.Label()
        Me.LabelTitleAlbum = New System.Windows.Forms.Label()
        Me.LabelTitleSong = New System.Windows.Forms.Label()
        Me.LabelAlbum = New System.Windows.Forms.Label()
        Me.LabelArtist = New System.Windows.Forms.Label()
        Me.LabelSong = New System.Windows.Forms.Label()
        Me.Picture_Snap = New System.Windows.Forms.PictureBox()
        Me.LabelTitleExtra = New System.Windows.Forms.Label()
        Me.LabelExtra = New System.Windows.Forms.Label()
        CType(Me.Picture_Snap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelTitleArtist
        '
        Me.LabelTitleArtist.BackColor = System.Drawing.Color.Transparent
        Me.LabelTitleArtist.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleArtist.ForeColor = System.Drawing.Color.White
        Me.LabelTitleArtist.Location = New System.Drawing.Point(226, 64)
        Me.LabelTitleArtist.Name = "LabelTitleArtist"
        Me.LabelTitleArtist.Size = New System.Drawing.Size(183, 23)
        Me.LabelTitleArtist.TabIndex = 20
        Me.LabelTitleArtist.Text = "ARTIST:"
        Me.LabelTitleArtist.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelTitleArtist.UseCompatibleTextRendering = True
        '
        'LabelTitleAlbum
        '
        Me.LabelTitleAlbum.BackColor = System.Drawing.Color.Transparent
        Me.LabelTitleAlbum.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleAlbum.ForeColor = System.Drawing.Color.White
        Me.LabelTitleAlbum.Location = New System.Drawing.Point(226, 106)
        Me.LabelTitleAlbum.Name = "LabelTitleAlbum"
        Me.LabelTitleAlbum.Size = New System.Drawing.Size(183, 23)
        Me.LabelTitleAlbum.TabIndex = 19
        Me.LabelTitleAlbum.Text = "ALBUM:"
        Me.LabelTitleAlbum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelTitleAlbum.UseCompatibleTextRendering = True
        '
        'LabelTitleSong
        '
        Me.LabelTitleSong.BackColor = System.Drawing.Color.Transparent
        Me.LabelTitleSong.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleSong.ForeColor = System.Drawing.Color.White
        Me.LabelTitleSong.Location = New System.Drawing.Point(226, 23)
        Me.LabelTitleSong.Name = "LabelTitleSong"
        Me.LabelTitleSong.Size = New System.Drawing.Size(183, 23)
        Me.LabelTitleSong.TabIndex = 18
        Me.LabelTitleSong.Text = "PLAYING:"
        Me.LabelTitleSong.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelTitleSong.UseCompatibleTextRendering = True
        '
        'LabelAlbum
        '
        Me.LabelAlbum.BackColor = System.Drawing.Color.Transparent
        Me.LabelAlbum.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAlbum.ForeColor = System.Drawing.Color.White
        Me.LabelAlbum.Location = New System.Drawing.Point(415, 106)
        Me.LabelAlbum.Name = "LabelAlbum"
        Me.LabelAlbum.Size = New System.Drawing.Size(625, 23)
        Me.LabelAlbum.TabIndex = 17
        Me.LabelAlbum.Text = "Album Name"
        Me.LabelAlbum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelAlbum.UseCompatibleTextRendering = True
        Me.LabelAlbum.UseMnemonic = False
        '
        'LabelArtist
        '
        Me.LabelArtist.BackColor = System.Drawing.Color.Transparent
        Me.LabelArtist.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelArtist.ForeColor = System.Drawing.Color.White
        Me.LabelArtist.Location = New System.Drawing.Point(415, 64)
        Me.LabelArtist.Name = "LabelArtist"
        Me.LabelArtist.Size = New System.Drawing.Size(625, 23)
        Me.LabelArtist.TabIndex = 16
        Me.LabelArtist.Text = "Artist Name"
        Me.LabelArtist.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelArtist.UseCompatibleTextRendering = True
        Me.LabelArtist.UseMnemonic = False
        '
        'LabelSong
        '
        Me.LabelSong.BackColor = System.Drawing.Color.Transparent
        Me.LabelSong.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSong.ForeColor = System.Drawing.Color.White
        Me.LabelSong.Location = New System.Drawing.Point(415, 23)
        Me.LabelSong.Name = "LabelSong"
        Me.LabelSong.Size = New System.Drawing.Size(625, 23)
        Me.LabelSong.TabIndex = 15
        Me.LabelSong.Text = "Song Name"
        Me.LabelSong.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelSong.UseCompatibleTextRendering = True
        Me.LabelSong.UseMnemonic = False
        '
        'Picture_Snap
        '
        Me.Picture_Snap.BackColor = System.Drawing.Color.Transparent
        Me.Picture_Snap.Image = Global.My.Resources.Resources.noimg
        Me.Picture_Snap.Location = New System.Drawing.Point(0, 11)
        Me.Picture_Snap.Name = "Picture_Snap"
        Me.Picture_Snap.Size = New System.Drawing.Size(220, 170)
        Me.Picture_Snap.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture_Snap.TabIndex = 14
        Me.Picture_Snap.TabStop = False
        '
        'LabelTitleExtra
        '
        Me.LabelTitleExtra.BackColor = System.Drawing.Color.Transparent
        Me.LabelTitleExtra.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitleExtra.ForeColor = System.Drawing.Color.White
        Me.LabelTitleExtra.Location = New System.Drawing.Point(226, 145)
        Me.LabelTitleExtra.Name = "LabelTitleExtra"
        Me.LabelTitleExtra.Size = New System.Drawing.Size(183, 23)
        Me.LabelTitleExtra.TabIndex = 21
        Me.LabelTitleExtra.Text = "EXTRA:"
        Me.LabelTitleExtra.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelTitleExtra.UseCompatibleTextRendering = True
        '
        'LabelExtra
        '
        Me.LabelExtra.BackColor = System.Drawing.Color.Transparent
        Me.LabelExtra.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelExtra.ForeColor = System.Drawing.Color.White
        Me.LabelExtra.Location = New System.Drawing.Point(415, 145)
        Me.LabelExtra.Name = "LabelExtra"
        Me.LabelExtra.Size = New System.Drawing.Size(625, 23)
        Me.LabelExtra.TabIndex = 22
        Me.LabelExtra.Text = "Extra Info"
        Me.LabelExtra.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelExtra.UseCompatibleTextRendering = True
        Me.LabelExtra.UseMnemonic = False
        '
        'Jukebox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = Global.My.Resources.Resources.JB_Img
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1112, 185)
        Me.Controls.Add(Me.LabelExtra)
        Me.Controls.Add(Me.LabelTitleExtra)
        Me.Controls.Add(Me.LabelTitleArtist)
        Me.Controls.Add(Me.LabelTitleAlbum)
        Me.Controls.Add(Me.LabelTitleSong)
        Me.Controls.Add(Me.LabelAlbum)
        Me.Controls.Add(Me.LabelArtist)
        Me.Controls.Add(Me.LabelSong)
        Me.Controls.Add(Me.Picture_Snap)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Jukebox"
        Me.Opacity = 0.84
        Me.ShowInTaskbar = False
        Me.Text = "Jukebox Viewer"
        CType(Me.Picture_Snap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelTitleArtist As System.Windows.Forms.Label
    Friend WithEvents LabelTitleAlbum As System.Windows.Forms.Label
    Friend WithEvents LabelTitleSong As System.Windows.Forms.Label
    Friend WithEvents LabelAlbum As System.Windows.Forms.Label
    Friend WithEvents LabelArtist As System.Windows.Forms.Label
    Friend WithEvents LabelSong As System.Windows.Forms.Label
    Friend WithEvents Picture_Snap As System.Windows.Forms.PictureBox
    Friend WithEvents LabelTitleExtra As System.Windows.Forms.Label
    Friend WithEvents LabelExtra As System.Windows.Forms.Label
End Class
