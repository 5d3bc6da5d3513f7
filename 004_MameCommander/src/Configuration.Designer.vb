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
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Button_MoreInfo = New System.Windows.Forms.Button
        Me.Label_Image_Type = New System.Windows.Forms.Label
        Me.Button_Image_Forward = New System.Windows.Forms.Button
        Me.Button_Image_Back = New System.Windows.Forms.Button
        Me.Label_Category = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Picture_Icon = New System.Windows.Forms.PictureBox
        Me.Label_Release = New System.Windows.Forms.Label
        Me.Label_Developer = New System.Windows.Forms.Label
        Me.Label_Players = New System.Windows.Forms.Label
        Me.Label_Clone_Of = New System.Windows.Forms.Label
        Me.Label_Rom_Name = New System.Windows.Forms.Label
        Me.Label_Status = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Combo_Game_List = New System.Windows.Forms.ComboBox
        Me.Picture_Game = New System.Windows.Forms.PictureBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Text_Switch = New System.Windows.Forms.TextBox
        Me.Text_Value = New System.Windows.Forms.TextBox
        Me.Button_AddToGlobal = New System.Windows.Forms.Button
        Me.Button_AddToGame = New System.Windows.Forms.Button
        Me.Label_SwitchName = New System.Windows.Forms.Label
        Me.Label_SwitchCat = New System.Windows.Forms.Label
        Me.Combo_SwitchName = New System.Windows.Forms.ComboBox
        Me.Label_SwitchEx = New System.Windows.Forms.Label
        Me.Label_SwitchDesc = New System.Windows.Forms.TextBox
        Me.Combo_SwitchCat = New System.Windows.Forms.ComboBox
        Me.Menu_Strip = New System.Windows.Forms.MenuStrip
        Me.MAMESettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip_MAME_EXE = New System.Windows.Forms.ToolStripMenuItem
        Me.GameExSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FilterListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SearchOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip_Filters = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Combo_Search_Type = New System.Windows.Forms.ComboBox
        Me.Text_Search = New System.Windows.Forms.TextBox
        Me.Button_Search = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Text_GX_Switches = New System.Windows.Forms.TextBox
        Me.Text_Game_Switches = New System.Windows.Forms.TextBox
        Me.Button_Global_Apply = New System.Windows.Forms.Button
        Me.Button_Game_Apply = New System.Windows.Forms.Button
        Me.Button_Exit = New System.Windows.Forms.Button
        Me.Status_Strip = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStrip_MameVer = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStrip_XMLVer = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStrip_GameTotal = New System.Windows.Forms.ToolStripStatusLabel
        Me.Status_Result = New System.Windows.Forms.ToolStripStatusLabel
        Me.Status_Result_Total = New System.Windows.Forms.ToolStripStatusLabel
        Me.Label_Loading = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Button_Add_No_Filter_List = New System.Windows.Forms.Button
        Me.Button_Add_Filter_List = New System.Windows.Forms.Button
        Me.Group_Emu_Advanced = New System.Windows.Forms.GroupBox
        Me.Combo_Emu_Launch = New System.Windows.Forms.ComboBox
        Me.Text_Emu_Launch_Command = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Check_Enable_Emu_Override = New System.Windows.Forms.CheckBox
        Me.Button_Browse_Emu_Using = New System.Windows.Forms.Button
        Me.Text_Emu_Command = New System.Windows.Forms.TextBox
        Me.Text_Emu_Using = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.File_Open = New System.Windows.Forms.OpenFileDialog
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.Picture_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture_Game, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.Menu_Strip.SuspendLayout()
        Me.Status_Strip.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Group_Emu_Advanced.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(14, 159)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(498, 242)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Button_MoreInfo)
        Me.TabPage1.Controls.Add(Me.Label_Image_Type)
        Me.TabPage1.Controls.Add(Me.Button_Image_Forward)
        Me.TabPage1.Controls.Add(Me.Button_Image_Back)
        Me.TabPage1.Controls.Add(Me.Label_Category)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Picture_Icon)
        Me.TabPage1.Controls.Add(Me.Label_Release)
        Me.TabPage1.Controls.Add(Me.Label_Developer)
        Me.TabPage1.Controls.Add(Me.Label_Players)
        Me.TabPage1.Controls.Add(Me.Label_Clone_Of)
        Me.TabPage1.Controls.Add(Me.Label_Rom_Name)
        Me.TabPage1.Controls.Add(Me.Label_Status)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Combo_Game_List)
        Me.TabPage1.Controls.Add(Me.Picture_Game)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(490, 216)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Search Results"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Button_MoreInfo
        '
        Me.Button_MoreInfo.Enabled = False
        Me.Button_MoreInfo.Location = New System.Drawing.Point(388, 187)
        Me.Button_MoreInfo.Name = "Button_MoreInfo"
        Me.Button_MoreInfo.Size = New System.Drawing.Size(96, 23)
        Me.Button_MoreInfo.TabIndex = 25
        Me.Button_MoreInfo.Text = "More Info..."
        Me.Button_MoreInfo.UseVisualStyleBackColor = True
        '
        'Label_Image_Type
        '
        Me.Label_Image_Type.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label_Image_Type.Location = New System.Drawing.Point(40, 187)
        Me.Label_Image_Type.Name = "Label_Image_Type"
        Me.Label_Image_Type.Size = New System.Drawing.Size(58, 22)
        Me.Label_Image_Type.TabIndex = 24
        Me.Label_Image_Type.Text = "CABINET"
        Me.Label_Image_Type.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button_Image_Forward
        '
        Me.Button_Image_Forward.Enabled = False
        Me.Button_Image_Forward.Location = New System.Drawing.Point(104, 187)
        Me.Button_Image_Forward.Name = "Button_Image_Forward"
        Me.Button_Image_Forward.Size = New System.Drawing.Size(27, 22)
        Me.Button_Image_Forward.TabIndex = 23
        Me.Button_Image_Forward.Text = ">>"
        Me.Button_Image_Forward.UseVisualStyleBackColor = True
        '
        'Button_Image_Back
        '
        Me.Button_Image_Back.Enabled = False
        Me.Button_Image_Back.Location = New System.Drawing.Point(7, 187)
        Me.Button_Image_Back.Name = "Button_Image_Back"
        Me.Button_Image_Back.Size = New System.Drawing.Size(27, 22)
        Me.Button_Image_Back.TabIndex = 22
        Me.Button_Image_Back.Text = "<<"
        Me.Button_Image_Back.UseVisualStyleBackColor = True
        '
        'Label_Category
        '
        Me.Label_Category.Location = New System.Drawing.Point(231, 140)
        Me.Label_Category.Name = "Label_Category"
        Me.Label_Category.Size = New System.Drawing.Size(253, 14)
        Me.Label_Category.TabIndex = 21
        Me.Label_Category.Text = "Category Info"
        Me.Label_Category.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(136, 140)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(89, 14)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "CATEGORY:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Picture_Icon
        '
        Me.Picture_Icon.Image = Global.My.Resources.Resources.defmameico
        Me.Picture_Icon.Location = New System.Drawing.Point(136, 3)
        Me.Picture_Icon.Name = "Picture_Icon"
        Me.Picture_Icon.Size = New System.Drawing.Size(32, 32)
        Me.Picture_Icon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picture_Icon.TabIndex = 19
        Me.Picture_Icon.TabStop = False
        '
        'Label_Release
        '
        Me.Label_Release.Location = New System.Drawing.Point(231, 120)
        Me.Label_Release.Name = "Label_Release"
        Me.Label_Release.Size = New System.Drawing.Size(253, 14)
        Me.Label_Release.TabIndex = 18
        Me.Label_Release.Text = "Release Year"
        Me.Label_Release.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Developer
        '
        Me.Label_Developer.Location = New System.Drawing.Point(231, 101)
        Me.Label_Developer.Name = "Label_Developer"
        Me.Label_Developer.Size = New System.Drawing.Size(253, 14)
        Me.Label_Developer.TabIndex = 17
        Me.Label_Developer.Text = "Developer Name"
        '
        'Label_Players
        '
        Me.Label_Players.Location = New System.Drawing.Point(231, 80)
        Me.Label_Players.Name = "Label_Players"
        Me.Label_Players.Size = New System.Drawing.Size(253, 14)
        Me.Label_Players.TabIndex = 16
        Me.Label_Players.Text = "Number of Players"
        Me.Label_Players.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Clone_Of
        '
        Me.Label_Clone_Of.Location = New System.Drawing.Point(231, 60)
        Me.Label_Clone_Of.Name = "Label_Clone_Of"
        Me.Label_Clone_Of.Size = New System.Drawing.Size(253, 14)
        Me.Label_Clone_Of.TabIndex = 15
        Me.Label_Clone_Of.Text = "Clone Of Data"
        Me.Label_Clone_Of.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Rom_Name
        '
        Me.Label_Rom_Name.Location = New System.Drawing.Point(231, 40)
        Me.Label_Rom_Name.Name = "Label_Rom_Name"
        Me.Label_Rom_Name.Size = New System.Drawing.Size(253, 14)
        Me.Label_Rom_Name.TabIndex = 14
        Me.Label_Rom_Name.Text = "Rom Name"
        Me.Label_Rom_Name.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Status
        '
        Me.Label_Status.Location = New System.Drawing.Point(231, 160)
        Me.Label_Status.Name = "Label_Status"
        Me.Label_Status.Size = New System.Drawing.Size(253, 14)
        Me.Label_Status.TabIndex = 13
        Me.Label_Status.Text = "Status Info"
        Me.Label_Status.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(136, 160)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(89, 14)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "STATUS:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(136, 120)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(89, 14)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "RELEASED:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(136, 100)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 14)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "DEVELOPER:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(136, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 14)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "PLAYERS:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(136, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 14)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "CLONE OF:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(136, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 14)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "ROM NAME:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Combo_Game_List
        '
        Me.Combo_Game_List.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Game_List.Enabled = False
        Me.Combo_Game_List.FormattingEnabled = True
        Me.Combo_Game_List.Location = New System.Drawing.Point(174, 9)
        Me.Combo_Game_List.Name = "Combo_Game_List"
        Me.Combo_Game_List.Size = New System.Drawing.Size(310, 21)
        Me.Combo_Game_List.TabIndex = 1
        '
        'Picture_Game
        '
        Me.Picture_Game.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Picture_Game.Image = Global.My.Resources.Resources.cabdefault
        Me.Picture_Game.Location = New System.Drawing.Point(7, 7)
        Me.Picture_Game.Name = "Picture_Game"
        Me.Picture_Game.Size = New System.Drawing.Size(123, 174)
        Me.Picture_Game.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture_Game.TabIndex = 0
        Me.Picture_Game.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Text_Switch)
        Me.TabPage2.Controls.Add(Me.Text_Value)
        Me.TabPage2.Controls.Add(Me.Button_AddToGlobal)
        Me.TabPage2.Controls.Add(Me.Button_AddToGame)
        Me.TabPage2.Controls.Add(Me.Label_SwitchName)
        Me.TabPage2.Controls.Add(Me.Label_SwitchCat)
        Me.TabPage2.Controls.Add(Me.Combo_SwitchName)
        Me.TabPage2.Controls.Add(Me.Label_SwitchEx)
        Me.TabPage2.Controls.Add(Me.Label_SwitchDesc)
        Me.TabPage2.Controls.Add(Me.Combo_SwitchCat)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(490, 216)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "MAME Switches"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Text_Switch
        '
        Me.Text_Switch.BackColor = System.Drawing.Color.White
        Me.Text_Switch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text_Switch.Location = New System.Drawing.Point(6, 163)
        Me.Text_Switch.Name = "Text_Switch"
        Me.Text_Switch.ReadOnly = True
        Me.Text_Switch.Size = New System.Drawing.Size(172, 20)
        Me.Text_Switch.TabIndex = 21
        Me.Text_Switch.Text = "SWITCH"
        Me.Text_Switch.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Text_Switch.Visible = False
        '
        'Text_Value
        '
        Me.Text_Value.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text_Value.Enabled = False
        Me.Text_Value.Location = New System.Drawing.Point(184, 163)
        Me.Text_Value.Name = "Text_Value"
        Me.Text_Value.Size = New System.Drawing.Size(76, 20)
        Me.Text_Value.TabIndex = 20
        Me.Text_Value.Text = "[VALUE]"
        Me.Text_Value.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Text_Value.Visible = False
        '
        'Button_AddToGlobal
        '
        Me.Button_AddToGlobal.Enabled = False
        Me.Button_AddToGlobal.Location = New System.Drawing.Point(378, 161)
        Me.Button_AddToGlobal.Name = "Button_AddToGlobal"
        Me.Button_AddToGlobal.Size = New System.Drawing.Size(106, 22)
        Me.Button_AddToGlobal.TabIndex = 19
        Me.Button_AddToGlobal.Text = "ADD TO GLOBAL"
        Me.Button_AddToGlobal.UseVisualStyleBackColor = True
        '
        'Button_AddToGame
        '
        Me.Button_AddToGame.Enabled = False
        Me.Button_AddToGame.Location = New System.Drawing.Point(266, 161)
        Me.Button_AddToGame.Name = "Button_AddToGame"
        Me.Button_AddToGame.Size = New System.Drawing.Size(106, 22)
        Me.Button_AddToGame.TabIndex = 18
        Me.Button_AddToGame.Text = "ADD TO GAME"
        Me.Button_AddToGame.UseVisualStyleBackColor = True
        '
        'Label_SwitchName
        '
        Me.Label_SwitchName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_SwitchName.ForeColor = System.Drawing.Color.DarkRed
        Me.Label_SwitchName.Location = New System.Drawing.Point(6, 32)
        Me.Label_SwitchName.Name = "Label_SwitchName"
        Me.Label_SwitchName.Size = New System.Drawing.Size(103, 22)
        Me.Label_SwitchName.TabIndex = 16
        Me.Label_SwitchName.Text = "SWITCH:"
        Me.Label_SwitchName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_SwitchCat
        '
        Me.Label_SwitchCat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_SwitchCat.ForeColor = System.Drawing.Color.DarkRed
        Me.Label_SwitchCat.Location = New System.Drawing.Point(6, 7)
        Me.Label_SwitchCat.Name = "Label_SwitchCat"
        Me.Label_SwitchCat.Size = New System.Drawing.Size(103, 22)
        Me.Label_SwitchCat.TabIndex = 15
        Me.Label_SwitchCat.Text = "CATEGORY:"
        Me.Label_SwitchCat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Combo_SwitchName
        '
        Me.Combo_SwitchName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_SwitchName.Enabled = False
        Me.Combo_SwitchName.FormattingEnabled = True
        Me.Combo_SwitchName.Location = New System.Drawing.Point(115, 32)
        Me.Combo_SwitchName.Name = "Combo_SwitchName"
        Me.Combo_SwitchName.Size = New System.Drawing.Size(369, 21)
        Me.Combo_SwitchName.TabIndex = 14
        '
        'Label_SwitchEx
        '
        Me.Label_SwitchEx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_SwitchEx.ForeColor = System.Drawing.Color.Navy
        Me.Label_SwitchEx.Location = New System.Drawing.Point(6, 57)
        Me.Label_SwitchEx.Name = "Label_SwitchEx"
        Me.Label_SwitchEx.Size = New System.Drawing.Size(478, 22)
        Me.Label_SwitchEx.TabIndex = 12
        Me.Label_SwitchEx.Text = "SWITCH EXAMPLE"
        Me.Label_SwitchEx.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_SwitchEx.Visible = False
        '
        'Label_SwitchDesc
        '
        Me.Label_SwitchDesc.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label_SwitchDesc.Location = New System.Drawing.Point(6, 82)
        Me.Label_SwitchDesc.Multiline = True
        Me.Label_SwitchDesc.Name = "Label_SwitchDesc"
        Me.Label_SwitchDesc.ReadOnly = True
        Me.Label_SwitchDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Label_SwitchDesc.Size = New System.Drawing.Size(478, 74)
        Me.Label_SwitchDesc.TabIndex = 9
        Me.Label_SwitchDesc.Text = "Switch description goes here!"
        Me.Label_SwitchDesc.Visible = False
        '
        'Combo_SwitchCat
        '
        Me.Combo_SwitchCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_SwitchCat.FormattingEnabled = True
        Me.Combo_SwitchCat.Location = New System.Drawing.Point(115, 6)
        Me.Combo_SwitchCat.Name = "Combo_SwitchCat"
        Me.Combo_SwitchCat.Size = New System.Drawing.Size(369, 21)
        Me.Combo_SwitchCat.TabIndex = 7
        '
        'Menu_Strip
        '
        Me.Menu_Strip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MAMESettingsToolStripMenuItem, Me.GameExSettingsToolStripMenuItem, Me.SearchOptionsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.Menu_Strip.Location = New System.Drawing.Point(0, 0)
        Me.Menu_Strip.Name = "Menu_Strip"
        Me.Menu_Strip.Size = New System.Drawing.Size(524, 24)
        Me.Menu_Strip.TabIndex = 2
        Me.Menu_Strip.Text = "MenuStrip1"
        '
        'MAMESettingsToolStripMenuItem
        '
        Me.MAMESettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStrip_MAME_EXE})
        Me.MAMESettingsToolStripMenuItem.Name = "MAMESettingsToolStripMenuItem"
        Me.MAMESettingsToolStripMenuItem.Size = New System.Drawing.Size(100, 20)
        Me.MAMESettingsToolStripMenuItem.Text = "&MAME Settings"
        '
        'ToolStrip_MAME_EXE
        '
        Me.ToolStrip_MAME_EXE.Name = "ToolStrip_MAME_EXE"
        Me.ToolStrip_MAME_EXE.Size = New System.Drawing.Size(140, 22)
        Me.ToolStrip_MAME_EXE.Text = "&Path Setup..."
        '
        'GameExSettingsToolStripMenuItem
        '
        Me.GameExSettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FilterListToolStripMenuItem})
        Me.GameExSettingsToolStripMenuItem.Name = "GameExSettingsToolStripMenuItem"
        Me.GameExSettingsToolStripMenuItem.Size = New System.Drawing.Size(106, 20)
        Me.GameExSettingsToolStripMenuItem.Text = "&GameEx Settings"
        '
        'FilterListToolStripMenuItem
        '
        Me.FilterListToolStripMenuItem.Enabled = False
        Me.FilterListToolStripMenuItem.Name = "FilterListToolStripMenuItem"
        Me.FilterListToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.FilterListToolStripMenuItem.Text = "&Filter List Options..."
        '
        'SearchOptionsToolStripMenuItem
        '
        Me.SearchOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStrip_Filters})
        Me.SearchOptionsToolStripMenuItem.Name = "SearchOptionsToolStripMenuItem"
        Me.SearchOptionsToolStripMenuItem.Size = New System.Drawing.Size(99, 20)
        Me.SearchOptionsToolStripMenuItem.Text = "&Search Options"
        '
        'ToolStrip_Filters
        '
        Me.ToolStrip_Filters.Name = "ToolStrip_Filters"
        Me.ToolStrip_Filters.Size = New System.Drawing.Size(114, 22)
        Me.ToolStrip_Filters.Text = "&Filters..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Enabled = False
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.AboutToolStripMenuItem.Text = "&About..."
        '
        'Combo_Search_Type
        '
        Me.Combo_Search_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Search_Type.FormattingEnabled = True
        Me.Combo_Search_Type.Location = New System.Drawing.Point(13, 132)
        Me.Combo_Search_Type.Name = "Combo_Search_Type"
        Me.Combo_Search_Type.Size = New System.Drawing.Size(114, 21)
        Me.Combo_Search_Type.TabIndex = 3
        '
        'Text_Search
        '
        Me.Text_Search.Location = New System.Drawing.Point(133, 133)
        Me.Text_Search.Name = "Text_Search"
        Me.Text_Search.Size = New System.Drawing.Size(299, 20)
        Me.Text_Search.TabIndex = 4
        Me.Text_Search.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button_Search
        '
        Me.Button_Search.Enabled = False
        Me.Button_Search.Location = New System.Drawing.Point(438, 133)
        Me.Button_Search.Name = "Button_Search"
        Me.Button_Search.Size = New System.Drawing.Size(69, 20)
        Me.Button_Search.TabIndex = 5
        Me.Button_Search.Text = "GO!"
        Me.Button_Search.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 432)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(135, 23)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "GLOBAL SWITCHES:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 455)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(135, 23)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "GAME SWITCHES:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Text_GX_Switches
        '
        Me.Text_GX_Switches.Location = New System.Drawing.Point(156, 432)
        Me.Text_GX_Switches.Name = "Text_GX_Switches"
        Me.Text_GX_Switches.Size = New System.Drawing.Size(278, 20)
        Me.Text_GX_Switches.TabIndex = 8
        '
        'Text_Game_Switches
        '
        Me.Text_Game_Switches.Location = New System.Drawing.Point(156, 458)
        Me.Text_Game_Switches.Name = "Text_Game_Switches"
        Me.Text_Game_Switches.Size = New System.Drawing.Size(278, 20)
        Me.Text_Game_Switches.TabIndex = 9
        '
        'Button_Global_Apply
        '
        Me.Button_Global_Apply.Enabled = False
        Me.Button_Global_Apply.Location = New System.Drawing.Point(444, 432)
        Me.Button_Global_Apply.Name = "Button_Global_Apply"
        Me.Button_Global_Apply.Size = New System.Drawing.Size(69, 20)
        Me.Button_Global_Apply.TabIndex = 10
        Me.Button_Global_Apply.Text = "APPLY"
        Me.Button_Global_Apply.UseVisualStyleBackColor = True
        '
        'Button_Game_Apply
        '
        Me.Button_Game_Apply.Enabled = False
        Me.Button_Game_Apply.Location = New System.Drawing.Point(443, 458)
        Me.Button_Game_Apply.Name = "Button_Game_Apply"
        Me.Button_Game_Apply.Size = New System.Drawing.Size(69, 20)
        Me.Button_Game_Apply.TabIndex = 11
        Me.Button_Game_Apply.Text = "APPLY"
        Me.Button_Game_Apply.UseVisualStyleBackColor = True
        '
        'Button_Exit
        '
        Me.Button_Exit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Exit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Exit.ForeColor = System.Drawing.Color.DarkRed
        Me.Button_Exit.Location = New System.Drawing.Point(418, 614)
        Me.Button_Exit.Name = "Button_Exit"
        Me.Button_Exit.Size = New System.Drawing.Size(94, 26)
        Me.Button_Exit.TabIndex = 12
        Me.Button_Exit.Text = "EXIT"
        Me.Button_Exit.UseVisualStyleBackColor = True
        '
        'Status_Strip
        '
        Me.Status_Strip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStrip_MameVer, Me.ToolStripStatusLabel2, Me.ToolStrip_XMLVer, Me.ToolStripStatusLabel3, Me.ToolStrip_GameTotal, Me.Status_Result, Me.Status_Result_Total})
        Me.Status_Strip.Location = New System.Drawing.Point(0, 650)
        Me.Status_Strip.Name = "Status_Strip"
        Me.Status_Strip.Size = New System.Drawing.Size(524, 22)
        Me.Status_Strip.TabIndex = 13
        Me.Status_Strip.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.Color.DarkRed
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(46, 17)
        Me.ToolStripStatusLabel1.Text = "MAME:"
        '
        'ToolStrip_MameVer
        '
        Me.ToolStrip_MameVer.Name = "ToolStrip_MameVer"
        Me.ToolStrip_MameVer.Size = New System.Drawing.Size(46, 17)
        Me.ToolStrip_MameVer.Text = "Version"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.ForeColor = System.Drawing.Color.DarkRed
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(34, 17)
        Me.ToolStripStatusLabel2.Text = "XML:"
        '
        'ToolStrip_XMLVer
        '
        Me.ToolStrip_XMLVer.Name = "ToolStrip_XMLVer"
        Me.ToolStrip_XMLVer.Size = New System.Drawing.Size(46, 17)
        Me.ToolStrip_XMLVer.Text = "Version"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.ForeColor = System.Drawing.Color.DarkRed
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(89, 17)
        Me.ToolStripStatusLabel3.Text = "TOTAL GAMES:"
        '
        'ToolStrip_GameTotal
        '
        Me.ToolStrip_GameTotal.Name = "ToolStrip_GameTotal"
        Me.ToolStrip_GameTotal.Size = New System.Drawing.Size(68, 17)
        Me.ToolStrip_GameTotal.Text = "Game Total"
        '
        'Status_Result
        '
        Me.Status_Result.ForeColor = System.Drawing.Color.DarkRed
        Me.Status_Result.Name = "Status_Result"
        Me.Status_Result.Size = New System.Drawing.Size(97, 17)
        Me.Status_Result.Text = "SEARCH RESULT:"
        Me.Status_Result.Visible = False
        '
        'Status_Result_Total
        '
        Me.Status_Result_Total.Name = "Status_Result_Total"
        Me.Status_Result_Total.Size = New System.Drawing.Size(54, 17)
        Me.Status_Result_Total.Text = "0 games!"
        Me.Status_Result_Total.Visible = False
        '
        'Label_Loading
        '
        Me.Label_Loading.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Loading.ForeColor = System.Drawing.Color.DarkRed
        Me.Label_Loading.Location = New System.Drawing.Point(9, 614)
        Me.Label_Loading.Name = "Label_Loading"
        Me.Label_Loading.Size = New System.Drawing.Size(401, 26)
        Me.Label_Loading.TabIndex = 14
        Me.Label_Loading.Text = "Please Wait..."
        Me.Label_Loading.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.My.Resources.Resources.mclogo
        Me.PictureBox1.Location = New System.Drawing.Point(13, 33)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(498, 92)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Button_Add_No_Filter_List
        '
        Me.Button_Add_No_Filter_List.Enabled = False
        Me.Button_Add_No_Filter_List.Location = New System.Drawing.Point(282, 403)
        Me.Button_Add_No_Filter_List.Name = "Button_Add_No_Filter_List"
        Me.Button_Add_No_Filter_List.Size = New System.Drawing.Size(230, 23)
        Me.Button_Add_No_Filter_List.TabIndex = 26
        Me.Button_Add_No_Filter_List.Text = "Add ROM To Do Not Filter List"
        Me.Button_Add_No_Filter_List.UseVisualStyleBackColor = True
        '
        'Button_Add_Filter_List
        '
        Me.Button_Add_Filter_List.Enabled = False
        Me.Button_Add_Filter_List.Location = New System.Drawing.Point(14, 403)
        Me.Button_Add_Filter_List.Name = "Button_Add_Filter_List"
        Me.Button_Add_Filter_List.Size = New System.Drawing.Size(230, 23)
        Me.Button_Add_Filter_List.TabIndex = 27
        Me.Button_Add_Filter_List.Text = "Add ROM To Filter List"
        Me.Button_Add_Filter_List.UseVisualStyleBackColor = True
        '
        'Group_Emu_Advanced
        '
        Me.Group_Emu_Advanced.Controls.Add(Me.Combo_Emu_Launch)
        Me.Group_Emu_Advanced.Controls.Add(Me.Text_Emu_Launch_Command)
        Me.Group_Emu_Advanced.Controls.Add(Me.Label11)
        Me.Group_Emu_Advanced.Controls.Add(Me.Check_Enable_Emu_Override)
        Me.Group_Emu_Advanced.Controls.Add(Me.Button_Browse_Emu_Using)
        Me.Group_Emu_Advanced.Controls.Add(Me.Text_Emu_Command)
        Me.Group_Emu_Advanced.Controls.Add(Me.Text_Emu_Using)
        Me.Group_Emu_Advanced.Controls.Add(Me.Label9)
        Me.Group_Emu_Advanced.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Group_Emu_Advanced.ForeColor = System.Drawing.Color.DarkBlue
        Me.Group_Emu_Advanced.Location = New System.Drawing.Point(13, 484)
        Me.Group_Emu_Advanced.Name = "Group_Emu_Advanced"
        Me.Group_Emu_Advanced.Size = New System.Drawing.Size(500, 124)
        Me.Group_Emu_Advanced.TabIndex = 28
        Me.Group_Emu_Advanced.TabStop = False
        Me.Group_Emu_Advanced.Text = "ADVANCED EMULATOR OPTIONS"
        '
        'Combo_Emu_Launch
        '
        Me.Combo_Emu_Launch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Emu_Launch.Enabled = False
        Me.Combo_Emu_Launch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Combo_Emu_Launch.FormattingEnabled = True
        Me.Combo_Emu_Launch.Location = New System.Drawing.Point(9, 90)
        Me.Combo_Emu_Launch.Name = "Combo_Emu_Launch"
        Me.Combo_Emu_Launch.Size = New System.Drawing.Size(119, 21)
        Me.Combo_Emu_Launch.TabIndex = 35
        '
        'Text_Emu_Launch_Command
        '
        Me.Text_Emu_Launch_Command.Enabled = False
        Me.Text_Emu_Launch_Command.Location = New System.Drawing.Point(134, 91)
        Me.Text_Emu_Launch_Command.Name = "Text_Emu_Launch_Command"
        Me.Text_Emu_Launch_Command.Size = New System.Drawing.Size(355, 20)
        Me.Text_Emu_Launch_Command.TabIndex = 34
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(6, 62)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(122, 23)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "COMMAND LINE:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Check_Enable_Emu_Override
        '
        Me.Check_Enable_Emu_Override.AutoSize = True
        Me.Check_Enable_Emu_Override.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check_Enable_Emu_Override.ForeColor = System.Drawing.Color.DarkRed
        Me.Check_Enable_Emu_Override.Location = New System.Drawing.Point(12, 19)
        Me.Check_Enable_Emu_Override.Name = "Check_Enable_Emu_Override"
        Me.Check_Enable_Emu_Override.Size = New System.Drawing.Size(190, 17)
        Me.Check_Enable_Emu_Override.TabIndex = 32
        Me.Check_Enable_Emu_Override.Text = "ENABLE EMULATOR OVERRIDE"
        Me.Check_Enable_Emu_Override.UseVisualStyleBackColor = True
        '
        'Button_Browse_Emu_Using
        '
        Me.Button_Browse_Emu_Using.Enabled = False
        Me.Button_Browse_Emu_Using.ForeColor = System.Drawing.Color.Black
        Me.Button_Browse_Emu_Using.Location = New System.Drawing.Point(448, 39)
        Me.Button_Browse_Emu_Using.Name = "Button_Browse_Emu_Using"
        Me.Button_Browse_Emu_Using.Size = New System.Drawing.Size(41, 20)
        Me.Button_Browse_Emu_Using.TabIndex = 29
        Me.Button_Browse_Emu_Using.Text = "..."
        Me.Button_Browse_Emu_Using.UseVisualStyleBackColor = True
        '
        'Text_Emu_Command
        '
        Me.Text_Emu_Command.Enabled = False
        Me.Text_Emu_Command.Location = New System.Drawing.Point(134, 65)
        Me.Text_Emu_Command.Name = "Text_Emu_Command"
        Me.Text_Emu_Command.Size = New System.Drawing.Size(355, 20)
        Me.Text_Emu_Command.TabIndex = 31
        '
        'Text_Emu_Using
        '
        Me.Text_Emu_Using.Enabled = False
        Me.Text_Emu_Using.Location = New System.Drawing.Point(134, 39)
        Me.Text_Emu_Using.Name = "Text_Emu_Using"
        Me.Text_Emu_Using.Size = New System.Drawing.Size(308, 20)
        Me.Text_Emu_Using.TabIndex = 29
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(6, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(122, 23)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "USE EMULATOR:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'File_Open
        '
        Me.File_Open.InitialDirectory = "C:\"
        '
        'Configuration
        '
        Me.AcceptButton = Me.Button_Search
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button_Exit
        Me.ClientSize = New System.Drawing.Size(524, 672)
        Me.Controls.Add(Me.Group_Emu_Advanced)
        Me.Controls.Add(Me.Button_Add_Filter_List)
        Me.Controls.Add(Me.Button_Add_No_Filter_List)
        Me.Controls.Add(Me.Label_Loading)
        Me.Controls.Add(Me.Status_Strip)
        Me.Controls.Add(Me.Button_Exit)
        Me.Controls.Add(Me.Button_Game_Apply)
        Me.Controls.Add(Me.Button_Global_Apply)
        Me.Controls.Add(Me.Text_Game_Switches)
        Me.Controls.Add(Me.Text_GX_Switches)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button_Search)
        Me.Controls.Add(Me.Text_Search)
        Me.Controls.Add(Me.Combo_Search_Type)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Menu_Strip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.Menu_Strip
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Configuration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "MAME Commander"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.Picture_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture_Game, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.Menu_Strip.ResumeLayout(False)
        Me.Menu_Strip.PerformLayout()
        Me.Status_Strip.ResumeLayout(False)
        Me.Status_Strip.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Group_Emu_Advanced.ResumeLayout(False)
        Me.Group_Emu_Advanced.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Menu_Strip As System.Windows.Forms.MenuStrip
    Friend WithEvents MAMESettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip_MAME_EXE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GameExSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Combo_Search_Type As System.Windows.Forms.ComboBox
    Friend WithEvents Text_Search As System.Windows.Forms.TextBox
    Friend WithEvents Button_Search As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Text_GX_Switches As System.Windows.Forms.TextBox
    Friend WithEvents Text_Game_Switches As System.Windows.Forms.TextBox
    Friend WithEvents Button_Global_Apply As System.Windows.Forms.Button
    Friend WithEvents Button_Game_Apply As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Combo_Game_List As System.Windows.Forms.ComboBox
    Friend WithEvents Picture_Game As System.Windows.Forms.PictureBox
    Friend WithEvents Button_Exit As System.Windows.Forms.Button
    Friend WithEvents FilterListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label_Release As System.Windows.Forms.Label
    Friend WithEvents Label_Developer As System.Windows.Forms.Label
    Friend WithEvents Label_Players As System.Windows.Forms.Label
    Friend WithEvents Label_Clone_Of As System.Windows.Forms.Label
    Friend WithEvents Label_Rom_Name As System.Windows.Forms.Label
    Friend WithEvents Label_Status As System.Windows.Forms.Label
    Friend WithEvents Picture_Icon As System.Windows.Forms.PictureBox
    Friend WithEvents Status_Strip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStrip_MameVer As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStrip_XMLVer As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStrip_GameTotal As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SearchOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label_SwitchName As System.Windows.Forms.Label
    Friend WithEvents Label_SwitchCat As System.Windows.Forms.Label
    Friend WithEvents Combo_SwitchName As System.Windows.Forms.ComboBox
    Friend WithEvents Label_SwitchEx As System.Windows.Forms.Label
    Friend WithEvents Label_SwitchDesc As System.Windows.Forms.TextBox
    Friend WithEvents Combo_SwitchCat As System.Windows.Forms.ComboBox
    Friend WithEvents Text_Switch As System.Windows.Forms.TextBox
    Friend WithEvents Text_Value As System.Windows.Forms.TextBox
    Friend WithEvents Button_AddToGlobal As System.Windows.Forms.Button
    Friend WithEvents Button_AddToGame As System.Windows.Forms.Button
    Friend WithEvents Label_Loading As System.Windows.Forms.Label
    Friend WithEvents ToolStrip_Filters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Status_Result As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Status_Result_Total As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label_Category As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label_Image_Type As System.Windows.Forms.Label
    Friend WithEvents Button_Image_Forward As System.Windows.Forms.Button
    Friend WithEvents Button_Image_Back As System.Windows.Forms.Button
    Friend WithEvents Button_MoreInfo As System.Windows.Forms.Button
    Friend WithEvents Button_Add_No_Filter_List As System.Windows.Forms.Button
    Friend WithEvents Button_Add_Filter_List As System.Windows.Forms.Button
    Friend WithEvents Group_Emu_Advanced As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Check_Enable_Emu_Override As System.Windows.Forms.CheckBox
    Friend WithEvents Button_Browse_Emu_Using As System.Windows.Forms.Button
    Friend WithEvents Text_Emu_Command As System.Windows.Forms.TextBox
    Friend WithEvents Text_Emu_Using As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents File_Open As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Text_Emu_Launch_Command As System.Windows.Forms.TextBox
    Friend WithEvents Combo_Emu_Launch As System.Windows.Forms.ComboBox
End Class
