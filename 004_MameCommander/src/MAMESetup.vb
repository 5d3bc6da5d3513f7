' Lets the user choose the paths of the MAME executable and four support files (catver.ini,
' nplayers.ini, history.dat, mameinfo.dat). On load, each text box shows the stored XML setting,
' or the matching Configuration path when that setting is Nothing. Each browse button opens a file
' dialog in the folder of the current Configuration path. On OK it updates Configuration, the text
' box and the XML setting, in that order. Except for MameInfo, it then offers to write the path
' into the GameEx INI, and a Yes there sets the form's DialogResult to Yes.
Imports System.IO
Imports MameCommander

Public Class MAMESetup
    ''' <summary>
    ''' Settings store: Load reads from it and every browse handler writes to it, so a choice made
    ''' here is what the next Load shows.
    ''' </summary>
    Private xml As New XML
    Private log As New Logger

    ''' <summary>
    ''' DialogResult starts as No, so only a Yes answer in Settings_Change_Prompt changes what the
    ''' form reports.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        DialogResult = System.Windows.Forms.DialogResult.No
    End Sub
    ''' <summary>
    ''' The same pattern runs for all five paths: any XML value that is not Nothing wins, and only a
    ''' missing setting falls back to Configuration.
    ''' </summary>
    Private Sub MAMESetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'mame.exe
        If Not xml.Read_Setting_Str("mameexe") Is Nothing Then
            ' The setting is read a second time here to get the value that passed the Nothing
            ' check.
            Me.Text_MameEXE.Text = xml.Read_Setting_Str("mameexe")
        Else : Me.Text_MameEXE.Text = Configuration.MAME_Path
        End If

        'catver.ini
        If Not xml.Read_Setting_Str("catver") Is Nothing Then
            Me.Text_CatVer.Text = xml.Read_Setting_Str("catver")
        Else : Me.Text_CatVer.Text = Configuration.Catver_Path
        End If

        'nplayers.ini
        If Not xml.Read_Setting_Str("nplayers") Is Nothing Then
            Me.Text_NPlayers.Text = xml.Read_Setting_Str("nplayers")
        Else : Me.Text_NPlayers.Text = Configuration.NPlayers_Path
        End If

        'history.dat
        If Not xml.Read_Setting_Str("history") Is Nothing Then
            Me.Text_History.Text = xml.Read_Setting_Str("history")
        Else : Me.Text_History.Text = Configuration.History_Path
        End If

        'mameinfo.dat
        If Not xml.Read_Setting_Str("mameinfo") Is Nothing Then
            Me.Text_MameInfo.Text = xml.Read_Setting_Str("mameinfo")
        Else : Me.Text_MameInfo.Text = Configuration.MameInfo_Path
        End If

    End Sub

    Private Sub Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Close.Click
        ' Nothing is saved on close, because each browse handler has already stored its choice.
        Me.Close()
    End Sub

    Private Sub Button_MameEXE_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_MameEXE_Browse.Click

        ' A new dialog is created on every click and released at the end, so no filter or folder
        ' carries over from an earlier browse.
        File_Open = New OpenFileDialog

        'set fielter and initial dir.
        With File_Open
            .DefaultExt = "exe"
            ' Filter entries come as description|pattern pairs, and the first pair is the one
            ' selected when the dialog opens.
            .Filter = "MAME EXE|*.exe|All Files|*.*"
            .Title = "Select your MAME executable:"

            ' For example, "D:\Emu\mame.exe" gives "D:\Emu". If that folder no longer exists, or
            ' no directory part comes back, the dialog starts at C:\.
            If Directory.Exists(Path.GetDirectoryName(Configuration.MAME_Path)) Then
                .InitialDirectory = Path.GetDirectoryName(Configuration.MAME_Path)
            Else : .InitialDirectory = "C:\"
            End If

        End With

        'execute
        If File_Open.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            ' Configuration is updated first so the next browse opens in this folder, and the XML
            ' write keeps the choice for the next Load.
            Configuration.MAME_Path = File_Open.FileName
            Text_MameEXE.Text = File_Open.FileName
            xml.Write_Setting("mameexe", File_Open.FileName)

            ' The display name only has to match one of the cases in Settings_Change_Prompt once
            ' lowercased, so "MAME.EXE" becomes "mame.exe".
            Me.Settings_Change_Prompt("MAME.EXE", File_Open.FileName)

        End If

        'clear reference
        File_Open = Nothing

    End Sub

    Private Sub Button_CatVerIni_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_CatVerIni_Browse.Click

        File_Open = New OpenFileDialog

        'set fielter and initial dir.
        With File_Open
            .DefaultExt = "ini"
            ' The first filter entry matches only a file named exactly catver.ini; the other
            ' entries widen the choice.
            .Filter = "CatVer File|catver.ini|INI Files|*.ini|All Files|*.*"
            .Title = "Select your CatVer.ini file:"

            If Directory.Exists(Path.GetDirectoryName(Configuration.Catver_Path)) Then
                .InitialDirectory = Path.GetDirectoryName(Configuration.Catver_Path)
            Else : .InitialDirectory = "C:\"
            End If

        End With

        'execute
        If File_Open.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            Configuration.Catver_Path = File_Open.FileName
            Text_CatVer.Text = File_Open.FileName
            xml.Write_Setting("catver", File_Open.FileName)

            ' Offers to copy the full CatVer path into the GameEx INI.
            Me.Settings_Change_Prompt("CatVer.ini", File_Open.FileName)

        End If

        'clear reference
        File_Open = Nothing

    End Sub

    Private Sub Button_Nplayers_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Nplayers_Browse.Click

        File_Open = New OpenFileDialog

        'set fielter and initial dir.
        With File_Open
            .DefaultExt = "ini"
            .Filter = "NPlayers File|nplayers.ini|INI Files|*.ini|All Files|*.*"
            .Title = "Select your NPlayers.ini file:"

            If Directory.Exists(Path.GetDirectoryName(Configuration.NPlayers_Path)) Then
                .InitialDirectory = Path.GetDirectoryName(Configuration.NPlayers_Path)
            Else : .InitialDirectory = "C:\"
            End If

        End With

        'execute
        If File_Open.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            Configuration.NPlayers_Path = File_Open.FileName
            Text_NPlayers.Text = File_Open.FileName
            xml.Write_Setting("nplayers", File_Open.FileName)

            ' Same prompt as the other browse handlers, keyed by "NPlayers.ini".
            Me.Settings_Change_Prompt("NPlayers.ini", File_Open.FileName)

        End If

        'clear reference
        File_Open = Nothing

    End Sub

    Private Sub Button_HistoryDat_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_HistoryDat_Browse.Click

        File_Open = New OpenFileDialog

        'set fielter and initial dir.
        With File_Open
            .DefaultExt = "dat"
            .Filter = "History File|history.dat|DAT Files|*.dat|All Files|*.*"
            .Title = "Select your History.dat file:"

            If Directory.Exists(Path.GetDirectoryName(Configuration.History_Path)) Then
                .InitialDirectory = Path.GetDirectoryName(Configuration.History_Path)
            Else : .InitialDirectory = "C:\"
            End If

        End With

        'execute
        If File_Open.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            Configuration.History_Path = File_Open.FileName
            Text_History.Text = File_Open.FileName
            xml.Write_Setting("history", File_Open.FileName)

            ' Same prompt as the other browse handlers, keyed by "History.dat".
            Me.Settings_Change_Prompt("History.dat", File_Open.FileName)

        End If

        'clear reference
        File_Open = Nothing

    End Sub

    ''' <summary>
    ''' Runs only after the local settings are saved. A No leaves the GameEx INI untouched, while a
    ''' Yes loads the INI, sets the key for the given file, saves the INI back to the same path and
    ''' marks the form's result as Yes.
    ''' </summary>
    Private Sub Settings_Change_Prompt(ByVal File_Name As String, ByVal File_Path As String)

        ' show dialog
        Dim response As DialogResult = _
            MessageBox.Show("Settings have been changed for " & File_Name & "!" & vbCrLf & _
                 "Would you like to update GameEx with the new settings?", _
                 "MAME Commander: " & File_Name, _
                 MessageBoxButtons.YesNo, MessageBoxIcon.Information)

        'check response
        If response = DialogResult.Yes Then

            'load ini
            Dim GameEx_INI As New INI_File
            ' The INI is loaded from the same location it is later saved to, so the keys that are
            ' not changed keep their values.
            GameEx_INI.Load(MameCommander.GameEx.INIs.GameEx, False)

            'seperate file name from path
            Dim Path_Name As String

            ' set key value
            Select Case File_Name.ToLower
                ' Names are compared in lower case. A name matching no case still saves the INI
                ' unchanged and still sets DialogResult to Yes.
                Case "mame.exe"

                    'seperate the path into file name and path
                    Path_Name = System.IO.Path.GetFileName(File_Path)
                    GameEx_INI.SetKeyValue("General", "MameExe", Path_Name)

                    Path_Name = System.IO.Path.GetDirectoryName(File_Path)
                    GameEx_INI.SetKeyValue("General", "MamePath", Path_Name)

                Case "catver.ini"
                    ' Unlike MAME, the support files are stored as one full path.
                    GameEx_INI.SetKeyValue("General", "CatVerLocation", File_Path)

                Case "nplayers.ini"
                    GameEx_INI.SetKeyValue("General", "NPlayersLocation", File_Path)

                Case "history.dat"
                    GameEx_INI.SetKeyValue("General", "HistoryLocation", File_Path)

            End Select

            ' The INI is written only after the single key for this file has been set.
            GameEx_INI.Save(MameCommander.GameEx.INIs.GameEx)

            ' This marks that the GameEx INI was rewritten during this session.
            DialogResult = System.Windows.Forms.DialogResult.Yes

        End If

    End Sub

    ''' <summary>
    ''' Unlike the other browse handlers, this one offers no GameEx prompt, so choosing MameInfo
    ''' never changes DialogResult.
    ''' </summary>
    Private Sub Button_MameInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_MameInfo.Click
        File_Open = New OpenFileDialog

        'set fielter and initial dir.
        With File_Open
            .DefaultExt = "dat"
            .Filter = "MameInfo File|mameinfo.dat|DAT Files|*.dat|All Files|*.*"
            .Title = "Select your MameInfo.dat file:"

            If Directory.Exists(Path.GetDirectoryName(Configuration.MameInfo_Path)) Then
                .InitialDirectory = Path.GetDirectoryName(Configuration.MameInfo_Path)
            Else : .InitialDirectory = "C:\"
            End If

        End With

        'execute
        If File_Open.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            ' The same three-step update as the other handlers: Configuration, then the text box,
            ' then the XML setting.
            Configuration.MameInfo_Path = File_Open.FileName
            Text_MameInfo.Text = File_Open.FileName
            xml.Write_Setting("mameinfo", File_Open.FileName)

        End If

        'clear reference
        File_Open = Nothing
    End Sub
End Class
