<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GameInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GameInfo))
        Me.Label_Game_Name = New System.Windows.Forms.Label()
        Me.Button_Close = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Picture_Title = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Picture_Snap = New System.Windows.Forms.PictureBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Picture_CP = New System.Windows.Forms.PictureBox()
        Me.Picture_Marquee = New System.Windows.Forms.PictureBox()
        Me.Tab_MameInfo = New System.Windows.Forms.TabPage()
        Me.Text_MameInfo = New System.Windows.Forms.RichTextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Text_Switch_Values = New System.Windows.Forms.RichTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Combo_Dip_Switches = New System.Windows.Forms.ComboBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Text_History = New System.Windows.Forms.RichTextBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label_Status_3 = New System.Windows.Forms.Label()
        Me.Label_Status_2 = New System.Windows.Forms.Label()
        Me.Label_Category = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label_Release = New System.Windows.Forms.Label()
        Me.Label_Developer = New System.Windows.Forms.Label()
        Me.Label_Players = New System.Windows.Forms.Label()
        Me.Label_Clone_Of = New System.Windows.Forms.Label()
        Me.Label_Rom_Name = New System.Windows.Forms.Label()
        Me.Label_Status_1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Tab_Mame_Info = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Text_Rom_List = New System.Windows.Forms.RichTextBox()
        Me.Combo_Req_Rom_Name = New System.Windows.Forms.ComboBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Picture_Title, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Picture_Snap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.Picture_CP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture_Marquee, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_MameInfo.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Tab_Mame_Info.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label_Game_Name
        '
        Me.Label_Game_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Game_Name.Location = New System.Drawing.Point(13, 110)
        Me.Label_Game_Name.Name = "Label_Game_Name"
        Me.Label_Game_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_Game_Name.Size = New System.Drawing.Size(498, 103)
        Me.Label_Game_Name.TabIndex = 5
        Me.Label_Game_Name.Text = "GAME NAME"
        Me.Label_Game_Name.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button_Close
        '
        Me.Button_Close.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Close.Location = New System.Drawing.Point(423, 626)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.Size = New System.Drawing.Size(89, 32)
        Me.Button_Close.TabIndex = 7
        Me.Button_Close.Text = "OK"
        Me.Button_Close.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Picture_Title)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(13, 487)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(162, 130)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "TITLE SNAP"
        '
        'Picture_Title
        '
        Me.Picture_Title.Image = Global.My.Resources.Resources.snapdefault
        Me.Picture_Title.Location = New System.Drawing.Point(6, 19)
        Me.Picture_Title.Name = "Picture_Title"
        Me.Picture_Title.Size = New System.Drawing.Size(150, 100)
        Me.Picture_Title.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture_Title.TabIndex = 8
        Me.Picture_Title.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Picture_Snap)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(181, 487)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(162, 130)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "IN-GAME SNAP"
        '
        'Picture_Snap
        '
        Me.Picture_Snap.Image = Global.My.Resources.Resources.snapdefault
        Me.Picture_Snap.Location = New System.Drawing.Point(6, 19)
        Me.Picture_Snap.Name = "Picture_Snap"
        Me.Picture_Snap.Size = New System.Drawing.Size(150, 100)
        Me.Picture_Snap.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture_Snap.TabIndex = 9
        Me.Picture_Snap.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Picture_CP)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(349, 487)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(162, 130)
        Me.GroupBox3.TabIndex = 12
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "CONTROL PANEL"
        '
        'Picture_CP
        '
        Me.Picture_CP.Image = Global.My.Resources.Resources.snapdefault
        Me.Picture_CP.Location = New System.Drawing.Point(6, 19)
        Me.Picture_CP.Name = "Picture_CP"
        Me.Picture_CP.Size = New System.Drawing.Size(150, 100)
        Me.Picture_CP.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture_CP.TabIndex = 10
        Me.Picture_CP.TabStop = False
        '
        'Picture_Marquee
        '
        Me.Picture_Marquee.Image = Global.My.Resources.Resources.mclogo
        Me.Picture_Marquee.Location = New System.Drawing.Point(13, 13)
        Me.Picture_Marquee.Name = "Picture_Marquee"
        Me.Picture_Marquee.Size = New System.Drawing.Size(498, 94)
        Me.Picture_Marquee.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picture_Marquee.TabIndex = 0
        Me.Picture_Marquee.TabStop = False
        '
        'Tab_MameInfo
        '
        Me.Tab_MameInfo.Controls.Add(Me.Text_MameInfo)
        Me.Tab_MameInfo.Location = New System.Drawing.Point(4, 22)
        Me.Tab_MameInfo.Name = "Tab_MameInfo"
        Me.Tab_MameInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_MameInfo.Size = New System.Drawing.Size(490, 239)
        Me.Tab_MameInfo.TabIndex = 4
        Me.Tab_MameInfo.Text = "MameInfo"
        Me.Tab_MameInfo.UseVisualStyleBackColor = True
        '
        'Text_MameInfo
        '
        Me.Text_MameInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Text_MameInfo.Location = New System.Drawing.Point(7, 6)
        Me.Text_MameInfo.Name = "Text_MameInfo"
        Me.Text_MameInfo.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.Text_MameInfo.Size = New System.Drawing.Size(477, 226)
        Me.Text_MameInfo.TabIndex = 1
        Me.Text_MameInfo.Text = ""
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Text_Switch_Values)
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Controls.Add(Me.Combo_Dip_Switches)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(490, 239)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Dip Switches"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Text_Switch_Values
        '
        Me.Text_Switch_Values.BackColor = System.Drawing.Color.White
        Me.Text_Switch_Values.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Text_Switch_Values.Location = New System.Drawing.Point(131, 42)
        Me.Text_Switch_Values.Name = "Text_Switch_Values"
        Me.Text_Switch_Values.ReadOnly = True
        Me.Text_Switch_Values.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.Text_Switch_Values.Size = New System.Drawing.Size(353, 191)
        Me.Text_Switch_Values.TabIndex = 3
        Me.Text_Switch_Values.Text = ""
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(119, 21)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "VALUES:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(119, 21)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "SWITCH NAME:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Combo_Dip_Switches
        '
        Me.Combo_Dip_Switches.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Dip_Switches.FormattingEnabled = True
        Me.Combo_Dip_Switches.Location = New System.Drawing.Point(131, 6)
        Me.Combo_Dip_Switches.Name = "Combo_Dip_Switches"
        Me.Combo_Dip_Switches.Size = New System.Drawing.Size(353, 21)
        Me.Combo_Dip_Switches.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Text_History)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(490, 239)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "History"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Text_History
        '
        Me.Text_History.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Text_History.Location = New System.Drawing.Point(7, 7)
        Me.Text_History.Name = "Text_History"
        Me.Text_History.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.Text_History.Size = New System.Drawing.Size(477, 226)
        Me.Text_History.TabIndex = 0
        Me.Text_History.Text = ""
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label_Status_3)
        Me.TabPage1.Controls.Add(Me.Label_Status_2)
        Me.TabPage1.Controls.Add(Me.Label_Category)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label_Release)
        Me.TabPage1.Controls.Add(Me.Label_Developer)
        Me.TabPage1.Controls.Add(Me.Label_Players)
        Me.TabPage1.Controls.Add(Me.Label_Clone_Of)
        Me.TabPage1.Controls.Add(Me.Label_Rom_Name)
        Me.TabPage1.Controls.Add(Me.Label_Status_1)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(490, 239)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General Info"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label_Status_3
        '
        Me.Label_Status_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Status_3.Location = New System.Drawing.Point(130, 203)
        Me.Label_Status_3.Name = "Label_Status_3"
        Me.Label_Status_3.Size = New System.Drawing.Size(354, 25)
        Me.Label_Status_3.TabIndex = 37
        Me.Label_Status_3.Text = "Status Info 3"
        Me.Label_Status_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Status_2
        '
        Me.Label_Status_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Status_2.Location = New System.Drawing.Point(130, 178)
        Me.Label_Status_2.Name = "Label_Status_2"
        Me.Label_Status_2.Size = New System.Drawing.Size(354, 25)
        Me.Label_Status_2.TabIndex = 36
        Me.Label_Status_2.Text = "Status Info 2"
        Me.Label_Status_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Category
        '
        Me.Label_Category.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Category.Location = New System.Drawing.Point(130, 128)
        Me.Label_Category.Name = "Label_Category"
        Me.Label_Category.Size = New System.Drawing.Size(341, 25)
        Me.Label_Category.TabIndex = 35
        Me.Label_Category.Text = "Category Info"
        Me.Label_Category.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 128)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(118, 25)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "CATEGORY:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_Release
        '
        Me.Label_Release.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Release.Location = New System.Drawing.Point(130, 103)
        Me.Label_Release.Name = "Label_Release"
        Me.Label_Release.Size = New System.Drawing.Size(341, 25)
        Me.Label_Release.TabIndex = 33
        Me.Label_Release.Text = "Release Year"
        Me.Label_Release.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Developer
        '
        Me.Label_Developer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Developer.Location = New System.Drawing.Point(130, 78)
        Me.Label_Developer.Name = "Label_Developer"
        Me.Label_Developer.Size = New System.Drawing.Size(341, 25)
        Me.Label_Developer.TabIndex = 32
        Me.Label_Developer.Text = "Developer Name"
        Me.Label_Developer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Players
        '
        Me.Label_Players.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Players.Location = New System.Drawing.Point(130, 53)
        Me.Label_Players.Name = "Label_Players"
        Me.Label_Players.Size = New System.Drawing.Size(341, 25)
        Me.Label_Players.TabIndex = 31
        Me.Label_Players.Text = "Number of Players"
        Me.Label_Players.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Clone_Of
        '
        Me.Label_Clone_Of.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Clone_Of.Location = New System.Drawing.Point(130, 28)
        Me.Label_Clone_Of.Name = "Label_Clone_Of"
        Me.Label_Clone_Of.Size = New System.Drawing.Size(341, 25)
        Me.Label_Clone_Of.TabIndex = 30
        Me.Label_Clone_Of.Text = "Clone Of Data"
        Me.Label_Clone_Of.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Rom_Name
        '
        Me.Label_Rom_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Rom_Name.Location = New System.Drawing.Point(130, 3)
        Me.Label_Rom_Name.Name = "Label_Rom_Name"
        Me.Label_Rom_Name.Size = New System.Drawing.Size(341, 25)
        Me.Label_Rom_Name.TabIndex = 29
        Me.Label_Rom_Name.Text = "Rom Name"
        Me.Label_Rom_Name.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Status_1
        '
        Me.Label_Status_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Status_1.Location = New System.Drawing.Point(130, 153)
        Me.Label_Status_1.Name = "Label_Status_1"
        Me.Label_Status_1.Size = New System.Drawing.Size(354, 25)
        Me.Label_Status_1.TabIndex = 28
        Me.Label_Status_1.Text = "Status Info 1"
        Me.Label_Status_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(9, 153)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(115, 25)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "STATUS:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 103)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(118, 25)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "RELEASED:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 78)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(118, 25)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "DEVELOPER:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(118, 25)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "PLAYERS:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(118, 25)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "CLONE OF:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(118, 25)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "ROM NAME:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Tab_Mame_Info
        '
        Me.Tab_Mame_Info.Controls.Add(Me.TabPage1)
        Me.Tab_Mame_Info.Controls.Add(Me.TabPage2)
        Me.Tab_Mame_Info.Controls.Add(Me.TabPage3)
        Me.Tab_Mame_Info.Controls.Add(Me.Tab_MameInfo)
        Me.Tab_Mame_Info.Controls.Add(Me.TabPage4)
        Me.Tab_Mame_Info.Location = New System.Drawing.Point(13, 216)
        Me.Tab_Mame_Info.Name = "Tab_Mame_Info"
        Me.Tab_Mame_Info.SelectedIndex = 0
        Me.Tab_Mame_Info.Size = New System.Drawing.Size(498, 265)
        Me.Tab_Mame_Info.TabIndex = 6
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Combo_Req_Rom_Name)
        Me.TabPage4.Controls.Add(Me.Text_Rom_List)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(490, 239)
        Me.TabPage4.TabIndex = 5
        Me.TabPage4.Text = "Required ROMs"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Text_Rom_List
        '
        Me.Text_Rom_List.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Text_Rom_List.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text_Rom_List.Location = New System.Drawing.Point(7, 33)
        Me.Text_Rom_List.Name = "Text_Rom_List"
        Me.Text_Rom_List.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.Text_Rom_List.Size = New System.Drawing.Size(477, 199)
        Me.Text_Rom_List.TabIndex = 1
        Me.Text_Rom_List.Text = ""
        '
        'Combo_Req_Rom_Name
        '
        Me.Combo_Req_Rom_Name.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Req_Rom_Name.FormattingEnabled = True
        Me.Combo_Req_Rom_Name.Location = New System.Drawing.Point(6, 6)
        Me.Combo_Req_Rom_Name.Name = "Combo_Req_Rom_Name"
        Me.Combo_Req_Rom_Name.Size = New System.Drawing.Size(478, 21)
        Me.Combo_Req_Rom_Name.TabIndex = 2
        '
        'GameInfo
        '
        Me.AcceptButton = Me.Button_Close
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(524, 670)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button_Close)
        Me.Controls.Add(Me.Tab_Mame_Info)
        Me.Controls.Add(Me.Label_Game_Name)
        Me.Controls.Add(Me.Picture_Marquee)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GameInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Game Info"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.Picture_Title, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.Picture_Snap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.Picture_CP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture_Marquee, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_MameInfo.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Tab_Mame_Info.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Picture_Marquee As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Game_Name As System.Windows.Forms.Label
    Friend WithEvents Button_Close As System.Windows.Forms.Button
    Friend WithEvents Picture_CP As System.Windows.Forms.PictureBox
    Friend WithEvents Picture_Snap As System.Windows.Forms.PictureBox
    Friend WithEvents Picture_Title As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Tab_MameInfo As System.Windows.Forms.TabPage
    Friend WithEvents Text_MameInfo As System.Windows.Forms.RichTextBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Text_Switch_Values As System.Windows.Forms.RichTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Combo_Dip_Switches As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Text_History As System.Windows.Forms.RichTextBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label_Status_3 As System.Windows.Forms.Label
    Friend WithEvents Label_Status_2 As System.Windows.Forms.Label
    Friend WithEvents Label_Category As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label_Release As System.Windows.Forms.Label
    Friend WithEvents Label_Developer As System.Windows.Forms.Label
    Friend WithEvents Label_Players As System.Windows.Forms.Label
    Friend WithEvents Label_Clone_Of As System.Windows.Forms.Label
    Friend WithEvents Label_Rom_Name As System.Windows.Forms.Label
    Friend WithEvents Label_Status_1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Tab_Mame_Info As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Text_Rom_List As System.Windows.Forms.RichTextBox
    Friend WithEvents Combo_Req_Rom_Name As System.Windows.Forms.ComboBox
End Class
