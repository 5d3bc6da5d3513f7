<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Label_Config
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Label_Config))
        Me.Group_Game = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Text_Game_Attract_Header = New System.Windows.Forms.TextBox
        Me.Text_Game_Category = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Text_Game_Overall = New System.Windows.Forms.TextBox
        Me.Text_Game_Last_Run = New System.Windows.Forms.TextBox
        Me.Text_Game_Players = New System.Windows.Forms.TextBox
        Me.Text_Game_Developer = New System.Windows.Forms.TextBox
        Me.Text_Game_System = New System.Windows.Forms.TextBox
        Me.Text_Game_Playing = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Group_Jukebox = New System.Windows.Forms.GroupBox
        Me.Text_Jukebox_Artist_Bio = New System.Windows.Forms.TextBox
        Me.Text_Jukebox_Album_Bio = New System.Windows.Forms.TextBox
        Me.Text_Jukebox_Song_Bio = New System.Windows.Forms.TextBox
        Me.Text_Jukebox_Album = New System.Windows.Forms.TextBox
        Me.Text_Jukebox_Artist = New System.Windows.Forms.TextBox
        Me.Text_Jukebox_Playing = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Button_Apply = New System.Windows.Forms.Button
        Me.Check_Use_Custom_Labels = New System.Windows.Forms.CheckBox
        Me.Group_Attract_Info = New System.Windows.Forms.GroupBox
        Me.Text_Attract_Overall = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Text_Attract_Last_Run = New System.Windows.Forms.TextBox
        Me.Text_Attract_Released = New System.Windows.Forms.TextBox
        Me.Text_Attract_Category = New System.Windows.Forms.TextBox
        Me.Text_Attract_Developer = New System.Windows.Forms.TextBox
        Me.Text_Attract_System = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Group_HiScore_Display = New System.Windows.Forms.GroupBox
        Me.Text_HiScore_Standings = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Group_Game.SuspendLayout()
        Me.Group_Jukebox.SuspendLayout()
        Me.Group_Attract_Info.SuspendLayout()
        Me.Group_HiScore_Display.SuspendLayout()
        Me.SuspendLayout()
        '
        'Group_Game
        '
        Me.Group_Game.Controls.Add(Me.Label14)
        Me.Group_Game.Controls.Add(Me.Text_Game_Attract_Header)
        Me.Group_Game.Controls.Add(Me.Text_Game_Category)
        Me.Group_Game.Controls.Add(Me.Label13)
        Me.Group_Game.Controls.Add(Me.Text_Game_Overall)
        Me.Group_Game.Controls.Add(Me.Text_Game_Last_Run)
        Me.Group_Game.Controls.Add(Me.Text_Game_Players)
        Me.Group_Game.Controls.Add(Me.Text_Game_Developer)
        Me.Group_Game.Controls.Add(Me.Text_Game_System)
        Me.Group_Game.Controls.Add(Me.Text_Game_Playing)
        Me.Group_Game.Controls.Add(Me.Label6)
        Me.Group_Game.Controls.Add(Me.Label5)
        Me.Group_Game.Controls.Add(Me.Label4)
        Me.Group_Game.Controls.Add(Me.Label3)
        Me.Group_Game.Controls.Add(Me.Label2)
        Me.Group_Game.Controls.Add(Me.Label1)
        Me.Group_Game.Enabled = False
        Me.Group_Game.Location = New System.Drawing.Point(12, 40)
        Me.Group_Game.Name = "Group_Game"
        Me.Group_Game.Size = New System.Drawing.Size(191, 219)
        Me.Group_Game.TabIndex = 0
        Me.Group_Game.TabStop = False
        Me.Group_Game.Text = "GAME LABELS"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(7, 180)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(79, 23)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "ATTRACT:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Text_Game_Attract_Header
        '
        Me.Text_Game_Attract_Header.Location = New System.Drawing.Point(92, 182)
        Me.Text_Game_Attract_Header.MaxLength = 500
        Me.Text_Game_Attract_Header.Name = "Text_Game_Attract_Header"
        Me.Text_Game_Attract_Header.Size = New System.Drawing.Size(84, 20)
        Me.Text_Game_Attract_Header.TabIndex = 14
        Me.Text_Game_Attract_Header.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Game_Category
        '
        Me.Text_Game_Category.Location = New System.Drawing.Point(92, 91)
        Me.Text_Game_Category.MaxLength = 8
        Me.Text_Game_Category.Name = "Text_Game_Category"
        Me.Text_Game_Category.Size = New System.Drawing.Size(84, 20)
        Me.Text_Game_Category.TabIndex = 13
        Me.Text_Game_Category.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(7, 89)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(79, 23)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "CATEGORY:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Text_Game_Overall
        '
        Me.Text_Game_Overall.Location = New System.Drawing.Point(92, 160)
        Me.Text_Game_Overall.MaxLength = 8
        Me.Text_Game_Overall.Name = "Text_Game_Overall"
        Me.Text_Game_Overall.Size = New System.Drawing.Size(84, 20)
        Me.Text_Game_Overall.TabIndex = 11
        Me.Text_Game_Overall.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Game_Last_Run
        '
        Me.Text_Game_Last_Run.Location = New System.Drawing.Point(92, 138)
        Me.Text_Game_Last_Run.MaxLength = 8
        Me.Text_Game_Last_Run.Name = "Text_Game_Last_Run"
        Me.Text_Game_Last_Run.Size = New System.Drawing.Size(84, 20)
        Me.Text_Game_Last_Run.TabIndex = 10
        Me.Text_Game_Last_Run.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Game_Players
        '
        Me.Text_Game_Players.Location = New System.Drawing.Point(92, 115)
        Me.Text_Game_Players.MaxLength = 8
        Me.Text_Game_Players.Name = "Text_Game_Players"
        Me.Text_Game_Players.Size = New System.Drawing.Size(84, 20)
        Me.Text_Game_Players.TabIndex = 9
        Me.Text_Game_Players.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Game_Developer
        '
        Me.Text_Game_Developer.Location = New System.Drawing.Point(92, 68)
        Me.Text_Game_Developer.MaxLength = 8
        Me.Text_Game_Developer.Name = "Text_Game_Developer"
        Me.Text_Game_Developer.Size = New System.Drawing.Size(84, 20)
        Me.Text_Game_Developer.TabIndex = 8
        Me.Text_Game_Developer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Game_System
        '
        Me.Text_Game_System.Location = New System.Drawing.Point(92, 45)
        Me.Text_Game_System.MaxLength = 8
        Me.Text_Game_System.Name = "Text_Game_System"
        Me.Text_Game_System.Size = New System.Drawing.Size(84, 20)
        Me.Text_Game_System.TabIndex = 7
        Me.Text_Game_System.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Game_Playing
        '
        Me.Text_Game_Playing.Location = New System.Drawing.Point(92, 22)
        Me.Text_Game_Playing.MaxLength = 8
        Me.Text_Game_Playing.Name = "Text_Game_Playing"
        Me.Text_Game_Playing.Size = New System.Drawing.Size(84, 20)
        Me.Text_Game_Playing.TabIndex = 6
        Me.Text_Game_Playing.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(7, 158)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 23)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "OVERALL:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(7, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 23)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "LAST RUN:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(7, 113)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 23)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "PLAYERS:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(7, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 23)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "DEVELOPER:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(7, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "SYSTEM:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "PLAYING:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Group_Jukebox
        '
        Me.Group_Jukebox.Controls.Add(Me.Text_Jukebox_Artist_Bio)
        Me.Group_Jukebox.Controls.Add(Me.Text_Jukebox_Album_Bio)
        Me.Group_Jukebox.Controls.Add(Me.Text_Jukebox_Song_Bio)
        Me.Group_Jukebox.Controls.Add(Me.Text_Jukebox_Album)
        Me.Group_Jukebox.Controls.Add(Me.Text_Jukebox_Artist)
        Me.Group_Jukebox.Controls.Add(Me.Text_Jukebox_Playing)
        Me.Group_Jukebox.Controls.Add(Me.Label7)
        Me.Group_Jukebox.Controls.Add(Me.Label8)
        Me.Group_Jukebox.Controls.Add(Me.Label9)
        Me.Group_Jukebox.Controls.Add(Me.Label10)
        Me.Group_Jukebox.Controls.Add(Me.Label11)
        Me.Group_Jukebox.Controls.Add(Me.Label12)
        Me.Group_Jukebox.Enabled = False
        Me.Group_Jukebox.Location = New System.Drawing.Point(209, 40)
        Me.Group_Jukebox.Name = "Group_Jukebox"
        Me.Group_Jukebox.Size = New System.Drawing.Size(191, 168)
        Me.Group_Jukebox.TabIndex = 12
        Me.Group_Jukebox.TabStop = False
        Me.Group_Jukebox.Text = "JUKEBOX LABELS"
        '
        'Text_Jukebox_Artist_Bio
        '
        Me.Text_Jukebox_Artist_Bio.Location = New System.Drawing.Point(92, 137)
        Me.Text_Jukebox_Artist_Bio.MaxLength = 8
        Me.Text_Jukebox_Artist_Bio.Name = "Text_Jukebox_Artist_Bio"
        Me.Text_Jukebox_Artist_Bio.Size = New System.Drawing.Size(84, 20)
        Me.Text_Jukebox_Artist_Bio.TabIndex = 11
        Me.Text_Jukebox_Artist_Bio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Jukebox_Album_Bio
        '
        Me.Text_Jukebox_Album_Bio.Location = New System.Drawing.Point(92, 114)
        Me.Text_Jukebox_Album_Bio.MaxLength = 8
        Me.Text_Jukebox_Album_Bio.Name = "Text_Jukebox_Album_Bio"
        Me.Text_Jukebox_Album_Bio.Size = New System.Drawing.Size(84, 20)
        Me.Text_Jukebox_Album_Bio.TabIndex = 10
        Me.Text_Jukebox_Album_Bio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Jukebox_Song_Bio
        '
        Me.Text_Jukebox_Song_Bio.Location = New System.Drawing.Point(92, 91)
        Me.Text_Jukebox_Song_Bio.MaxLength = 8
        Me.Text_Jukebox_Song_Bio.Name = "Text_Jukebox_Song_Bio"
        Me.Text_Jukebox_Song_Bio.Size = New System.Drawing.Size(84, 20)
        Me.Text_Jukebox_Song_Bio.TabIndex = 9
        Me.Text_Jukebox_Song_Bio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Jukebox_Album
        '
        Me.Text_Jukebox_Album.Location = New System.Drawing.Point(92, 68)
        Me.Text_Jukebox_Album.MaxLength = 8
        Me.Text_Jukebox_Album.Name = "Text_Jukebox_Album"
        Me.Text_Jukebox_Album.Size = New System.Drawing.Size(84, 20)
        Me.Text_Jukebox_Album.TabIndex = 8
        Me.Text_Jukebox_Album.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Jukebox_Artist
        '
        Me.Text_Jukebox_Artist.Location = New System.Drawing.Point(92, 45)
        Me.Text_Jukebox_Artist.MaxLength = 8
        Me.Text_Jukebox_Artist.Name = "Text_Jukebox_Artist"
        Me.Text_Jukebox_Artist.Size = New System.Drawing.Size(84, 20)
        Me.Text_Jukebox_Artist.TabIndex = 7
        Me.Text_Jukebox_Artist.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Jukebox_Playing
        '
        Me.Text_Jukebox_Playing.Location = New System.Drawing.Point(92, 22)
        Me.Text_Jukebox_Playing.MaxLength = 8
        Me.Text_Jukebox_Playing.Name = "Text_Jukebox_Playing"
        Me.Text_Jukebox_Playing.Size = New System.Drawing.Size(84, 20)
        Me.Text_Jukebox_Playing.TabIndex = 6
        Me.Text_Jukebox_Playing.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(7, 135)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 23)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "ARTIST BIO:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(7, 112)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 23)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "ALBUM BIO:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(7, 89)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(79, 23)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "SONG BIO:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(7, 66)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(79, 23)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "ALBUM:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(7, 43)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(79, 23)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "ARTIST:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(7, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(79, 23)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "PLAYING:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button_Apply
        '
        Me.Button_Apply.Location = New System.Drawing.Point(507, 230)
        Me.Button_Apply.Name = "Button_Apply"
        Me.Button_Apply.Size = New System.Drawing.Size(90, 29)
        Me.Button_Apply.TabIndex = 13
        Me.Button_Apply.Text = "APPLY"
        Me.Button_Apply.UseVisualStyleBackColor = True
        '
        'Check_Use_Custom_Labels
        '
        Me.Check_Use_Custom_Labels.AutoSize = True
        Me.Check_Use_Custom_Labels.Location = New System.Drawing.Point(13, 13)
        Me.Check_Use_Custom_Labels.Name = "Check_Use_Custom_Labels"
        Me.Check_Use_Custom_Labels.Size = New System.Drawing.Size(136, 17)
        Me.Check_Use_Custom_Labels.TabIndex = 15
        Me.Check_Use_Custom_Labels.Text = "Use Customized Labels"
        Me.Check_Use_Custom_Labels.UseVisualStyleBackColor = True
        '
        'Group_Attract_Info
        '
        Me.Group_Attract_Info.Controls.Add(Me.Text_Attract_Overall)
        Me.Group_Attract_Info.Controls.Add(Me.Label21)
        Me.Group_Attract_Info.Controls.Add(Me.Text_Attract_Last_Run)
        Me.Group_Attract_Info.Controls.Add(Me.Text_Attract_Released)
        Me.Group_Attract_Info.Controls.Add(Me.Text_Attract_Category)
        Me.Group_Attract_Info.Controls.Add(Me.Text_Attract_Developer)
        Me.Group_Attract_Info.Controls.Add(Me.Text_Attract_System)
        Me.Group_Attract_Info.Controls.Add(Me.Label15)
        Me.Group_Attract_Info.Controls.Add(Me.Label16)
        Me.Group_Attract_Info.Controls.Add(Me.Label17)
        Me.Group_Attract_Info.Controls.Add(Me.Label18)
        Me.Group_Attract_Info.Controls.Add(Me.Label19)
        Me.Group_Attract_Info.Enabled = False
        Me.Group_Attract_Info.Location = New System.Drawing.Point(406, 40)
        Me.Group_Attract_Info.Name = "Group_Attract_Info"
        Me.Group_Attract_Info.Size = New System.Drawing.Size(191, 168)
        Me.Group_Attract_Info.TabIndex = 16
        Me.Group_Attract_Info.TabStop = False
        Me.Group_Attract_Info.Text = "ATTRACT INFO LABELS"
        '
        'Text_Attract_Overall
        '
        Me.Text_Attract_Overall.Location = New System.Drawing.Point(91, 139)
        Me.Text_Attract_Overall.MaxLength = 12
        Me.Text_Attract_Overall.Name = "Text_Attract_Overall"
        Me.Text_Attract_Overall.Size = New System.Drawing.Size(84, 20)
        Me.Text_Attract_Overall.TabIndex = 13
        Me.Text_Attract_Overall.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(6, 137)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(79, 23)
        Me.Label21.TabIndex = 12
        Me.Label21.Text = "OVERALL:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Text_Attract_Last_Run
        '
        Me.Text_Attract_Last_Run.Location = New System.Drawing.Point(91, 116)
        Me.Text_Attract_Last_Run.MaxLength = 12
        Me.Text_Attract_Last_Run.Name = "Text_Attract_Last_Run"
        Me.Text_Attract_Last_Run.Size = New System.Drawing.Size(84, 20)
        Me.Text_Attract_Last_Run.TabIndex = 11
        Me.Text_Attract_Last_Run.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Attract_Released
        '
        Me.Text_Attract_Released.Location = New System.Drawing.Point(91, 93)
        Me.Text_Attract_Released.MaxLength = 12
        Me.Text_Attract_Released.Name = "Text_Attract_Released"
        Me.Text_Attract_Released.Size = New System.Drawing.Size(84, 20)
        Me.Text_Attract_Released.TabIndex = 10
        Me.Text_Attract_Released.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Attract_Category
        '
        Me.Text_Attract_Category.Location = New System.Drawing.Point(91, 70)
        Me.Text_Attract_Category.MaxLength = 12
        Me.Text_Attract_Category.Name = "Text_Attract_Category"
        Me.Text_Attract_Category.Size = New System.Drawing.Size(84, 20)
        Me.Text_Attract_Category.TabIndex = 9
        Me.Text_Attract_Category.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Attract_Developer
        '
        Me.Text_Attract_Developer.Location = New System.Drawing.Point(91, 47)
        Me.Text_Attract_Developer.MaxLength = 12
        Me.Text_Attract_Developer.Name = "Text_Attract_Developer"
        Me.Text_Attract_Developer.Size = New System.Drawing.Size(84, 20)
        Me.Text_Attract_Developer.TabIndex = 8
        Me.Text_Attract_Developer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Attract_System
        '
        Me.Text_Attract_System.Location = New System.Drawing.Point(91, 24)
        Me.Text_Attract_System.MaxLength = 12
        Me.Text_Attract_System.Name = "Text_Attract_System"
        Me.Text_Attract_System.Size = New System.Drawing.Size(84, 20)
        Me.Text_Attract_System.TabIndex = 7
        Me.Text_Attract_System.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(6, 114)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(79, 23)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "LAST RUN:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(6, 91)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(79, 23)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "RELEASED:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(6, 68)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(79, 23)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "CATEGORY:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(6, 45)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(79, 23)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "DEVELOPER:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(6, 22)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(79, 23)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "SYSTEM:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Group_HiScore_Display
        '
        Me.Group_HiScore_Display.Controls.Add(Me.Text_HiScore_Standings)
        Me.Group_HiScore_Display.Controls.Add(Me.Label22)
        Me.Group_HiScore_Display.Enabled = False
        Me.Group_HiScore_Display.Location = New System.Drawing.Point(209, 214)
        Me.Group_HiScore_Display.Name = "Group_HiScore_Display"
        Me.Group_HiScore_Display.Size = New System.Drawing.Size(191, 45)
        Me.Group_HiScore_Display.TabIndex = 17
        Me.Group_HiScore_Display.TabStop = False
        Me.Group_HiScore_Display.Text = "HISCORE DISPLAY"
        '
        'Text_HiScore_Standings
        '
        Me.Text_HiScore_Standings.Location = New System.Drawing.Point(92, 18)
        Me.Text_HiScore_Standings.MaxLength = 25
        Me.Text_HiScore_Standings.Name = "Text_HiScore_Standings"
        Me.Text_HiScore_Standings.Size = New System.Drawing.Size(84, 20)
        Me.Text_HiScore_Standings.TabIndex = 15
        Me.Text_HiScore_Standings.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(7, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(79, 23)
        Me.Label22.TabIndex = 14
        Me.Label22.Text = "STANDINGS:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_Config
        '
        Me.AcceptButton = Me.Button_Apply
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(612, 270)
        Me.Controls.Add(Me.Group_HiScore_Display)
        Me.Controls.Add(Me.Group_Attract_Info)
        Me.Controls.Add(Me.Check_Use_Custom_Labels)
        Me.Controls.Add(Me.Button_Apply)
        Me.Controls.Add(Me.Group_Jukebox)
        Me.Controls.Add(Me.Group_Game)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Label_Config"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Customize Labels"
        Me.Group_Game.ResumeLayout(False)
        Me.Group_Game.PerformLayout()
        Me.Group_Jukebox.ResumeLayout(False)
        Me.Group_Jukebox.PerformLayout()
        Me.Group_Attract_Info.ResumeLayout(False)
        Me.Group_Attract_Info.PerformLayout()
        Me.Group_HiScore_Display.ResumeLayout(False)
        Me.Group_HiScore_Display.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Group_Game As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Text_Game_Overall As System.Windows.Forms.TextBox
    Friend WithEvents Text_Game_Last_Run As System.Windows.Forms.TextBox
    Friend WithEvents Text_Game_Players As System.Windows.Forms.TextBox
    Friend WithEvents Text_Game_Developer As System.Windows.Forms.TextBox
    Friend WithEvents Text_Game_System As System.Windows.Forms.TextBox
    Friend WithEvents Text_Game_Playing As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Group_Jukebox As System.Windows.Forms.GroupBox
    Friend WithEvents Text_Jukebox_Artist_Bio As System.Windows.Forms.TextBox
    Friend WithEvents Text_Jukebox_Album_Bio As System.Windows.Forms.TextBox
    Friend WithEvents Text_Jukebox_Song_Bio As System.Windows.Forms.TextBox
    Friend WithEvents Text_Jukebox_Album As System.Windows.Forms.TextBox
    Friend WithEvents Text_Jukebox_Artist As System.Windows.Forms.TextBox
    Friend WithEvents Text_Jukebox_Playing As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Button_Apply As System.Windows.Forms.Button
    Friend WithEvents Check_Use_Custom_Labels As System.Windows.Forms.CheckBox
    Friend WithEvents Text_Game_Category As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Text_Game_Attract_Header As System.Windows.Forms.TextBox
    Friend WithEvents Group_Attract_Info As System.Windows.Forms.GroupBox
    Friend WithEvents Text_Attract_Last_Run As System.Windows.Forms.TextBox
    Friend WithEvents Text_Attract_Released As System.Windows.Forms.TextBox
    Friend WithEvents Text_Attract_Category As System.Windows.Forms.TextBox
    Friend WithEvents Text_Attract_Developer As System.Windows.Forms.TextBox
    Friend WithEvents Text_Attract_System As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Text_Attract_Overall As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Group_HiScore_Display As System.Windows.Forms.GroupBox
    Friend WithEvents Text_HiScore_Standings As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
End Class
