Imports System.IO

Public Class Configuration
    Dim gx As New CydaLor.GameEx
    Dim log As New CydaLor.Logger
    Dim xml As New CydaLor.XML
    ''' <summary>
    ''' dv is a field so the combo box, its change handler and Save all use the same sorted view.
    ''' Combo position i is row i of dv.
    ''' </summary>
    Dim dt As New DataTable
    Dim dv As New DataView


    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Set log file to be stored in the plugins folder
        CydaLor.Logger.Setup.Log_File = Path.Combine(CydaLor.GameEx.Paths.Plugin_Path, "DT Loader\dtloader.log")

        ' Setup plugin folder
        Dim myFolder As String = Path.Combine(Application.StartupPath, "PLUGINS\DT Loader")
        ' The folder must exist before Settings.xml is loaded from it below.
        If Not Directory.Exists(myFolder) Then
            Directory.CreateDirectory(myFolder)
        End If

        ' Initialize the log file
        log.Initialize(GameEx.PluginInfo.Name, GameEx.PluginInfo.Version)

        ' Load our current settings from the xml file
        xml.Load(Path.Combine(Application.StartupPath, "PLUGINS\DT Loader\Settings.xml"))

        ' Set title bar to correct version #
        Me.Text = GameEx.PluginInfo.Name & " " & GameEx.PluginInfo.Version

        ' Determine if we have a exe path saved
        Dim strEx As String = xml.Read_EXE_Setting()
        ' In VB a string equals Nothing when it is Nothing or empty, so an empty saved path also
        ' falls through to probing. The first tool found wins: Daemon Tools, then Alcohol, then
        ' Virtual CloneDrive.
        If strEx = Nothing Then
            ' Probe and see if we can find a Daemon Tools Exe
            strEx = CydaLor.Find_Drive.Daemon_Tools.Daemon_Tools_EXE
        End If

        If strEx = Nothing Then
            ' Probe and see if we can find a Alcohol Exe
            strEx = CydaLor.Find_Drive.Alcohol.Alcohol_EXE

        End If

        If strEx = Nothing Then
            ' Probe and see if we can find a CloneDrive Exe
            strEx = CydaLor.Find_Drive.Virtual_CloneDrive.Virtual_Clone_Drive_EXE

        End If

        ' Place saved exe path in the textbox
        Text_DT_EXE.Text = strEx

    End Sub

    Private Sub Configuration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Read in the EmulatorList from GameEx
        log.Log_Data("Building emu list...")
        dt = CydaLor.GameEx.DataTables.Build_Emu_List()

        ' Sort it by Emulator name
        dv = Sort_Data_Table(dt, "EmuName") 'Returning a DataView in the end

        ' Set the debug mode checkbox to the current value in the xml file
        Check_Debug.Checked = xml.Read_Debug_Setting()

        ' Call function to populate the emu list combo box
        Combo_Emulator = GameEx_Emu_ComboBox(Combo_Emulator)

        ' Set combo box to the first emu
        If Combo_Emulator.Items.Count > 0 Then
            ' Setting the index raises SelectedIndexChanged, which fills both command boxes and
            ' enables Save.
            Combo_Emulator.SelectedIndex = 0
            Text_Mount_Cmd.Focus()
        Else
            ' With no emulators, SelectedIndex stays -1 and no commands are loaded.
            Text_Mount_Cmd.Enabled = False
            Text_Unmount_Cmd.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The sort expression is the column name plus a direction, e.g. "EmuName ASC".
    ''' </summary>
    Private Function Sort_Data_Table(ByVal dTable As DataTable, ByVal ColumnName As String, Optional ByVal OrderByAsc As Boolean = True) As DataView
        ' Creates a DataView and sorts the emu list in ascending order by Emu Name
        Dim dv As New DataView(dTable)
        If OrderByAsc = True Then
            dv.Sort = ColumnName & " ASC"
        Else
            dv.Sort = ColumnName & " DESC"
        End If

        Return dv
    End Function

    Private Function GameEx_Emu_ComboBox(ByVal cb As ComboBox) As ComboBox
        Dim dRowView As DataRowView

        ' Clear combo box
        cb.Items.Clear()

        ' Loop through Emulator list in GameEx, adding each item to the combo box
        For Each dRowView In dv
            ' Items are added in view order, so the combo index stays aligned with dv rows.
            ' Sorting dv again afterwards would break that.
            cb.Items.Add(dRowView("EmuName").ToString())
        Next

        Return cb
    End Function

    ''' <summary>
    ''' Loads the commands saved under the selected emulator's EmuNum, not under its list position.
    ''' </summary>
    Private Sub Combo_Emulator_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_Emulator.SelectedIndexChanged
        ' Declare variables
        Dim iEmu As Integer
        Dim i As Integer


        ' Determine selected Emulator index
        i = Combo_Emulator.SelectedIndex

        ' Determine emu # - this should correspond to the index #, but just to be safe
        ' we will query the datview directly
        iEmu = CInt(dv.Item(i)("EmuNum").ToString)

        ' Put command lines in the appropiate textboxes
        Text_Mount_Cmd.Text = xml.Read_Emu_In_Command(iEmu)
        Text_Unmount_Cmd.Text = xml.Read_Emu_Out_Command(iEmu)

        ' Enable the save button
        Button_Save.Enabled = True

    End Sub

    Private Sub Button_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Save.Click
        ' Declare variables
        Dim iEmu As String
        Dim i As Integer

        ' Determine selected Emulator index
        i = Combo_Emulator.SelectedIndex

        ' Determine emu # - this should correspond to the index #, but just to be safe
        ' we will query the datview directly
        iEmu = dv.Item(i)("EmuNum").ToString

        ' An empty path only shows a message. The commands and debug setting below are still
        ' written and saved.
        If Text_DT_EXE.Text <> "" Then
            ' Write our settings to the xml in memory
            log.Log_Data("Saving " & Text_DT_EXE.Text)
            xml.Write_EXE_Setting(Text_DT_EXE.Text)
        Else
            MsgBox("You must specify the Daemons Tools EXE before proceeding!")
        End If

        ' Both commands are needed. If either is empty, the emulator's whole entry is removed,
        ' discarding the other command too.
        If Text_Mount_Cmd.Text <> "" And Text_Unmount_Cmd.Text <> "" Then
            ' Write our settings to the xml in memory
            log.Log_Data("Saving " & Text_Mount_Cmd.Text)
            xml.Write_Emu_In_Command(iEmu, Text_Mount_Cmd.Text)
            log.Log_Data("Saving " & Text_Unmount_Cmd.Text)
            xml.Write_Emu_Out_Command(iEmu, Text_Unmount_Cmd.Text)
        Else
            ' This emulator does not need a virtual drive, so eliminate any command line in the xml
            log.Log_Data("Removing emu # " & iEmu)
            xml.Remove_Command_Line(iEmu)
        End If

        xml.Write_Debug_Setting(Check_Debug.Checked)

        ' Save xml
        xml.Save()

        ' Disable the save button again
        Button_Save.Enabled = False
    End Sub

    Private Sub Setting_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_Mount_Cmd.TextChanged, Text_Unmount_Cmd.TextChanged, Check_Debug.CheckedChanged
        ' Editing a command or the debug setting counts as an unsaved change.
        If Combo_Emulator.SelectedIndex >= 0 Then
            Button_Save.Enabled = True
        End If
    End Sub

    Private Sub Button_Browse_DT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Browse_DT.Click
        ' Declare variables
        Dim r As DialogResult

        ' Show browser window
        r = Browse_DT_EXE.ShowDialog()

        ' Place selected Daemons Tools path in textbox, if a file was selected
        If r = Windows.Forms.DialogResult.OK Then
            Text_DT_EXE.Text = Browse_DT_EXE.FileName
            ' Choosing a file counts as an unsaved change.
            Button_Save.Enabled = True
        End If


    End Sub

    Private Sub Button_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Exit.Click
        Close()
    End Sub
End Class
