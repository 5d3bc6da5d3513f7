<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MAMESetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MAMESetup))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Text_MameEXE = New System.Windows.Forms.TextBox
        Me.Button_MameEXE_Browse = New System.Windows.Forms.Button
        Me.Button_Close = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Text_CatVer = New System.Windows.Forms.TextBox
        Me.Text_NPlayers = New System.Windows.Forms.TextBox
        Me.Text_History = New System.Windows.Forms.TextBox
        Me.Button_CatVerIni_Browse = New System.Windows.Forms.Button
        Me.Button_Nplayers_Browse = New System.Windows.Forms.Button
        Me.Button_HistoryDat_Browse = New System.Windows.Forms.Button
        Me.File_Open = New System.Windows.Forms.OpenFileDialog
        Me.Button_MameInfo = New System.Windows.Forms.Button
        Me.Text_MameInfo = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "MAME.EXE:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Text_MameEXE
        '
        Me.Text_MameEXE.Location = New System.Drawing.Point(118, 10)
        Me.Text_MameEXE.Name = "Text_MameEXE"
        Me.Text_MameEXE.Size = New System.Drawing.Size(266, 20)
        Me.Text_MameEXE.TabIndex = 1
        '
        'Button_MameEXE_Browse
        '
        Me.Button_MameEXE_Browse.Location = New System.Drawing.Point(390, 10)
        Me.Button_MameEXE_Browse.Name = "Button_MameEXE_Browse"
        Me.Button_MameEXE_Browse.Size = New System.Drawing.Size(55, 20)
        Me.Button_MameEXE_Browse.TabIndex = 2
        Me.Button_MameEXE_Browse.Text = "..."
        Me.Button_MameEXE_Browse.UseVisualStyleBackColor = True
        '
        'Button_Close
        '
        Me.Button_Close.Location = New System.Drawing.Point(369, 166)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.Size = New System.Drawing.Size(75, 23)
        Me.Button_Close.TabIndex = 3
        Me.Button_Close.Text = "CLOSE"
        Me.Button_Close.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "CATVER.INI:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "NPLAYERS.INI:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 20)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "HISTORY.DAT:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Text_CatVer
        '
        Me.Text_CatVer.Location = New System.Drawing.Point(118, 40)
        Me.Text_CatVer.Name = "Text_CatVer"
        Me.Text_CatVer.Size = New System.Drawing.Size(266, 20)
        Me.Text_CatVer.TabIndex = 8
        '
        'Text_NPlayers
        '
        Me.Text_NPlayers.Location = New System.Drawing.Point(118, 70)
        Me.Text_NPlayers.Name = "Text_NPlayers"
        Me.Text_NPlayers.Size = New System.Drawing.Size(266, 20)
        Me.Text_NPlayers.TabIndex = 9
        '
        'Text_History
        '
        Me.Text_History.Location = New System.Drawing.Point(118, 100)
        Me.Text_History.Name = "Text_History"
        Me.Text_History.Size = New System.Drawing.Size(266, 20)
        Me.Text_History.TabIndex = 10
        '
        'Button_CatVerIni_Browse
        '
        Me.Button_CatVerIni_Browse.Location = New System.Drawing.Point(390, 39)
        Me.Button_CatVerIni_Browse.Name = "Button_CatVerIni_Browse"
        Me.Button_CatVerIni_Browse.Size = New System.Drawing.Size(55, 20)
        Me.Button_CatVerIni_Browse.TabIndex = 12
        Me.Button_CatVerIni_Browse.Text = "..."
        Me.Button_CatVerIni_Browse.UseVisualStyleBackColor = True
        '
        'Button_Nplayers_Browse
        '
        Me.Button_Nplayers_Browse.Location = New System.Drawing.Point(390, 68)
        Me.Button_Nplayers_Browse.Name = "Button_Nplayers_Browse"
        Me.Button_Nplayers_Browse.Size = New System.Drawing.Size(55, 20)
        Me.Button_Nplayers_Browse.TabIndex = 13
        Me.Button_Nplayers_Browse.Text = "..."
        Me.Button_Nplayers_Browse.UseVisualStyleBackColor = True
        '
        'Button_HistoryDat_Browse
        '
        Me.Button_HistoryDat_Browse.Location = New System.Drawing.Point(390, 97)
        Me.Button_HistoryDat_Browse.Name = "Button_HistoryDat_Browse"
        Me.Button_HistoryDat_Browse.Size = New System.Drawing.Size(55, 20)
        Me.Button_HistoryDat_Browse.TabIndex = 14
        Me.Button_HistoryDat_Browse.Text = "..."
        Me.Button_HistoryDat_Browse.UseVisualStyleBackColor = True
        '
        'File_Open
        '
        Me.File_Open.InitialDirectory = "C:\"
        '
        'Button_MameInfo
        '
        Me.Button_MameInfo.Location = New System.Drawing.Point(390, 130)
        Me.Button_MameInfo.Name = "Button_MameInfo"
        Me.Button_MameInfo.Size = New System.Drawing.Size(55, 20)
        Me.Button_MameInfo.TabIndex = 18
        Me.Button_MameInfo.Text = "..."
        Me.Button_MameInfo.UseVisualStyleBackColor = True
        '
        'Text_MameInfo
        '
        Me.Text_MameInfo.Location = New System.Drawing.Point(118, 130)
        Me.Text_MameInfo.Name = "Text_MameInfo"
        Me.Text_MameInfo.Size = New System.Drawing.Size(265, 20)
        Me.Text_MameInfo.TabIndex = 17
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 130)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 20)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "MAMEINFO.DAT:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MAMESetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(456, 202)
        Me.Controls.Add(Me.Button_MameInfo)
        Me.Controls.Add(Me.Text_MameInfo)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Button_HistoryDat_Browse)
        Me.Controls.Add(Me.Button_Nplayers_Browse)
        Me.Controls.Add(Me.Button_CatVerIni_Browse)
        Me.Controls.Add(Me.Text_History)
        Me.Controls.Add(Me.Text_NPlayers)
        Me.Controls.Add(Me.Text_CatVer)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button_Close)
        Me.Controls.Add(Me.Button_MameEXE_Browse)
        Me.Controls.Add(Me.Text_MameEXE)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MAMESetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "MAME Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Text_MameEXE As System.Windows.Forms.TextBox
    Friend WithEvents Button_MameEXE_Browse As System.Windows.Forms.Button
    Friend WithEvents Button_Close As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Text_CatVer As System.Windows.Forms.TextBox
    Friend WithEvents Text_NPlayers As System.Windows.Forms.TextBox
    Friend WithEvents Text_History As System.Windows.Forms.TextBox
    Friend WithEvents Button_CatVerIni_Browse As System.Windows.Forms.Button
    Friend WithEvents Button_Nplayers_Browse As System.Windows.Forms.Button
    Friend WithEvents Button_HistoryDat_Browse As System.Windows.Forms.Button
    Friend WithEvents File_Open As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button_MameInfo As System.Windows.Forms.Button
    Friend WithEvents Text_MameInfo As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
