' Acts as a GameEx emulator plugin that rewrites and wraps MAME launches using per-game settings
' read from Settings.xml. Initialize unmarshals the host info, sets up the log file and loads the
' settings. For emulator 0, Event_GameRun copies the game data into the shared
' MameCommander.GameEx.Game.Info and runs any "launch before" program. Event_CommandLine then
' builds the final command line from that shared ROM name and can start a "launch also" program,
' and Event_GameExit runs any "launch after" program. Most other input and host events accept the
' call and return True without acting.
Imports System.Runtime.InteropServices
Imports System.Threading

Namespace GameEx
Public Class Plugin

#Region " Global variables "

	''' <summary>
	''' Set by Dispose(Boolean) on its first call.
	''' </summary>
	Dim disposed As Boolean = False
    ''' <summary>
    ''' FIFO of pipe-separated command strings: App_RunCommand appends to the end and App_GetEvent
    ''' removes from the front.
    ''' </summary>
    Public GameExEventQueue As New ArrayList
	''' <summary>
	''' Settings store. Every per-game read below depends on Initialize_Plugin having loaded
	''' Settings.xml into it first.
	''' </summary>
	Dim xml As New MameCommander.XML
	' quick log
    Dim log As New MameCommander.Logger
    Dim gx As New MameCommander.GameEx

    Dim XML_Path As String = Nothing

    ''' <summary>
    ''' True only while the most recent Event_GameRun was for emulator 0. Event_CommandLine reads it
    ''' to decide whether to rebuild the command line, so it holds whatever the last game run set.
    ''' </summary>
    Dim Is_MAME As Boolean = False

#End Region

#Region " Enumerators/Structures "

    ''' <summary>
    ''' Filled by Marshal.PtrToStructure from host memory, so the field order and types have to
    ''' match the layout the host writes.
    ''' </summary>
    Public Structure Game_Info
        Dim EmulatorNumber As Integer
        Dim EmulatorName As String
        Dim GameName As String
        Dim ROMPath As String
        Dim ROMName As String
        Dim GameData As Database
        Dim MameInfo As Mame_Info
        Dim RomFilter As String
        Dim SnapPath As String
        Dim TitlePath As String
        Dim CmdLine As String
    End Structure

    Public Structure Database
        Dim Category As String
        Dim Year As String
        Dim Developer As String
        Dim Description As String
    End Structure

    Public Structure Mame_Info
        Dim Players As String
        Dim Control As String
        Dim CloneOf As String
        Dim Orientation As String
        Dim VideoWidth As Integer
        Dim VideoHeight As Integer
        Dim Cocktail As Boolean
    End Structure

    Public Enum GameExControl_Type
        Up
        Down
        Left
        Right
        SelectEnter
        Back
        Home
        PageUp
        PageDown
        AlphaPageUp
        AlphaPageDown
        VolumeUp
        VolumeDown
    End Enum

    Public Enum Favourites_Type
        Add
        Remove
    End Enum

    ''' <summary>
    ''' Compared against the Key argument of Input_MCERemote. The Raw and Command enums are checked
    ''' against separate arguments, so a value shared across enums (such as &amp;H25) does not
    ''' clash.
    ''' </summary>
    Public Enum MCE_Remote_Key As Int32
        MCEButton_OK = &HD
        MCEButton_Clear = &H1B
        MCEButton_MoveLeft = &H25
        MCEButton_MoveUp = &H26
        MCEButton_MoveRight = &H27
        MCEButton_MoveDown = &H28
        MCEButton_Number0 = &H30
        MCEButton_Number1 = &H31
        MCEButton_Number2 = &H32
        MCEButton_Number3 = &H33
        MCEButton_Number4 = &H34
        MCEButton_Number5 = &H35
        MCEButton_Number6 = &H36
        MCEButton_Number7 = &H37
        MCEButton_Number8 = &H38
        MCEButton_Number9 = &H39
        ''' <summary>
        ''' A second code for zero. Input_MCERemote handles it in the same case as
        ''' MCEButton_Number0.
        ''' </summary>
        MCEButton_Number0_2 = &H3A
    End Enum

    Public Enum MCE_Remote_Raw As Int32
        MCEButton_MoreInfo = &H9
        MCEButton_DVDMenu = &H24
        MCEButton_LiveTV = &H25

        MCEButton_MyTV = &H46
        MCEButton_MyMusic = &H47
        MCEButton_RecordedTV = &H48
        MCEButton_MyPictures = &H49
        MCEButton_MyVideos = &H4A
        MCEButton_DVDAngle = &H4B
        MCEButton_DVDAudio = &H4C
        MCEButton_DVDSubtitle = &H4D

        MCEButton_OEM1 = &H80
        MCEButton_OEM2 = &H81
        MCEButton_Guide = &H8D
        MCEButton_Mute = &HE2
        MCEButton_VolumeUp = &HE9
        MCEButton_VolumeDown = &HEA
    End Enum

    Public Enum MCE_Remote_Command As Int32
        MCEButton_Back = &H10000

        MCEButton_Skip = &HB0000
        MCEButton_Replay = &HC0000
        MCEButton_Stop = &HD0000

        MCEButton_Play = &H102E0000
        MCEButton_Pause = &H102F0000
        MCEButton_Record = &H10300000
        MCEButton_Forward = &H10310000
        MCEButton_Rewind = &H10320000

        MCEButton_ChannelUp = &H10330000
        MCEButton_ChannelDown = &H10340000
    End Enum

    Public Enum MenuNumber_Type
        MenuLeft_Item1 = 0
        MenuLeft_Item2 = 1
        MenuLeft_Item3 = 3
        MenuLeft_Item4 = 5
        SelectedGame = 7
        Start = 8
        Jukebox_ByTitle = 10
        Jukebox_ByArtist = 11
        Jukebox_ByAlbum = 12
        Jukebox_ByGenre = 13
        Jukebox_PlayList = 17
        Jukebox_ViewPlayList = 15
        Jukebox_Visualize = 18
        Videos = 40
        CPViewer = 50
        LastMameGame = 60
        Mame = 81
        EmulatedGames = 82
        Media = 83
        GamesAndApps = 84
        Karaoke = 110
        Pictures = 120
        Radio = 130
        DVD = 410
        News = 500
        ThemePicker = 550
        MostPlayed = 800
    End Enum

    ''' <summary>
    ''' The ordinal of each member is the first field of a queued command string: ExitGameEx is 0,
    ''' ShutdownPC 1, RestartPC 2, Minimize 3 and so on.
    ''' </summary>
    Public Enum App_CMD_Type
        ExitGameEx
        ShutdownPC
        RestartPC
        Minimize
        Restore
        ShowPicture
        ShowWebPage
        PlayAudioFile
        LoadSnapImage
        LoadBackgroundImage
        MsgBox
        Log
        RotateTo0
        RotateTo90
        RotateTo270
    End Enum

#End Region

#Region " Dispose "

    ''' <summary>
    ''' Public entry of the dispose pattern. It suppresses finalization because Dispose(Boolean)
    ''' holds all of the cleanup.
    ''' </summary>
    Public Sub Dispose()
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#Region " Initialization "

    Public Sub Unload()

    End Sub

    '1 GameEx initializes the plugin
 Public Function Initialize(ByVal InfoPtr As IntPtr) As Boolean


        ' Copies the host's unmanaged info block at InfoPtr into a managed GameExInfo value.
        Dim Info As GameExInfo = CType(Marshal.PtrToStructure(InfoPtr, GetType(GameExInfo)), GameExInfo)

        ' Debug_Mode is forced off before Initialize_Plugin runs, so the logger starts without its
        ' debug flag and every debug-only log line in this class stays silent.
        MameCommander.Logger.Setup.Debug_Mode = False

        Initialize_Plugin(Info)

        log.Log_Data("MAME Commander 2 was initialized OK!")

        Return True
    End Function

    '2 GameEx looks for the path to it's plugin folder and add your plugin folder
    Private Sub Initialize_Plugin(ByVal Info As GameExInfo)

        ' All plugin files, the log and Settings.xml, sit in a "MAME Commander 2" subfolder of the
        ' GameEx plugin path.
        Dim Paths_Plugin As String = IO.Path.Combine(MameCommander.GameEx.Paths.Plugin_Path, "MAME Commander 2")

        MameCommander.Logger.Setup.Log_File = IO.Path.Combine(Paths_Plugin, "MameCommander.log")

        ' The folder is created before the logger is initialized, so the log file can be written
        ' on a first run when the subfolder does not exist yet.
        If Not IO.Directory.Exists(IO.Path.GetDirectoryName(MameCommander.Logger.Setup.Log_File)) Then
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(MameCommander.Logger.Setup.Log_File))
        End If

        If MameCommander.Logger.Setup.Debug_Mode Then
            log.Initialize("MAME Commander 2", PluginInfo.Version, True)
        Else
            log.Initialize("MAME Commander 2", PluginInfo.Version)
        End If

        log.Log_Data("[GameEx] v" & Info.GameExVersion & " initialized OK!")

        ' Settings are loaded before the version is written. Write_Plugin_Version therefore acts
        ' on the loaded file.
        xml.Load(IO.Path.Combine(Paths_Plugin, "Settings.xml"))
        xml.Write_Plugin_Version(PluginInfo.Version)

        If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("Loading settings!", "INIT PLUGIN")

    End Sub

#End Region

#Region " Configure "

    Public Sub Configure()

        ' Any exception from building or showing the settings dialog is caught here and shown to
        ' the user as a Notice dialog, so it never reaches GameEx.
        Try

            Dim Configuration As New Configuration

            Configuration.ShowDialog()

        Catch ex As Exception

            Dim Info As String = "Something went wrong!" & Environment.NewLine & _
            "Please make a copy of your log file and visit the GameEx forum for assistance!" & Environment.NewLine & Environment.NewLine & _
            "Thanks for your patience!"

            Dim Notice As New Notice("We have a problem!!", Info, "Configuration Error", Nothing)

            Notice.ShowDialog()

        End Try

    End Sub

#End Region

#Region " Input Events "

    Public Function Input_Joystick(ByVal Buttons() As Boolean) As Boolean

        ' Returning True marks the input as consumed, so joystick input never reaches GameEx while
        ' this plugin is loaded.
        Return True 'No More action

        'Return false to allow GameEx to process the input
    End Function

    Public Function Input_MCERemote(ByVal Key As Integer, ByVal Command As Integer, ByVal Raw As Integer) As Boolean

        ' Key, Command and Raw are examined by three independent Select blocks, so one call can
        ' match in more than one. Every branch is empty and the function always returns True.
        Select Case Key

            Case MCE_Remote_Key.MCEButton_OK

            Case MCE_Remote_Key.MCEButton_Clear

            Case MCE_Remote_Key.MCEButton_MoveUp

            Case MCE_Remote_Key.MCEButton_MoveLeft

            Case MCE_Remote_Key.MCEButton_MoveRight

            Case MCE_Remote_Key.MCEButton_MoveDown

            Case MCE_Remote_Key.MCEButton_Number0, _
            MCE_Remote_Key.MCEButton_Number0_2

            Case MCE_Remote_Key.MCEButton_Number1

            Case MCE_Remote_Key.MCEButton_Number2

            Case MCE_Remote_Key.MCEButton_Number3

            Case MCE_Remote_Key.MCEButton_Number4

            Case MCE_Remote_Key.MCEButton_Number5

            Case MCE_Remote_Key.MCEButton_Number6

            Case MCE_Remote_Key.MCEButton_Number7

            Case MCE_Remote_Key.MCEButton_Number8

            Case MCE_Remote_Key.MCEButton_Number9

        End Select

        Select Case Command

            Case MCE_Remote_Command.MCEButton_Back

            Case MCE_Remote_Command.MCEButton_Skip

            Case MCE_Remote_Command.MCEButton_Replay

            Case MCE_Remote_Command.MCEButton_Stop

            Case MCE_Remote_Command.MCEButton_Play

            Case MCE_Remote_Command.MCEButton_Pause

            Case MCE_Remote_Command.MCEButton_Record

            Case MCE_Remote_Command.MCEButton_Forward

            Case MCE_Remote_Command.MCEButton_Rewind

            Case MCE_Remote_Command.MCEButton_ChannelUp

            Case MCE_Remote_Command.MCEButton_ChannelDown

        End Select


        Select Case Raw

            ' All seventeen Raw enum members share this single branch.
            Case MCE_Remote_Raw.MCEButton_Guide _
            , MCE_Remote_Raw.MCEButton_DVDMenu _
            , MCE_Remote_Raw.MCEButton_DVDAngle _
            , MCE_Remote_Raw.MCEButton_DVDAudio _
            , MCE_Remote_Raw.MCEButton_DVDSubtitle _
            , MCE_Remote_Raw.MCEButton_MoreInfo _
            , MCE_Remote_Raw.MCEButton_Mute _
            , MCE_Remote_Raw.MCEButton_VolumeUp _
            , MCE_Remote_Raw.MCEButton_LiveTV _
            , MCE_Remote_Raw.MCEButton_VolumeDown _
            , MCE_Remote_Raw.MCEButton_MyVideos _
            , MCE_Remote_Raw.MCEButton_MyTV _
            , MCE_Remote_Raw.MCEButton_MyPictures _
            , MCE_Remote_Raw.MCEButton_MyMusic _
            , MCE_Remote_Raw.MCEButton_RecordedTV _
            , MCE_Remote_Raw.MCEButton_OEM1 _
            , MCE_Remote_Raw.MCEButton_OEM2

        End Select

        ' As with the joystick, every remote press is reported as handled, whatever matched above.
        Return True 'No More action

    End Function

    Public Function Input_Keyboard(ByVal code As Integer, ByVal usingdirectinput As Boolean) As Boolean


        ' Keyboard input is likewise always reported as handled, whichever code arrives.
        Return True 'No More action

    End Function

#End Region

#Region " GameEx Events "

#Region " Menu Change "

    Public Function Event_MenuChange(ByVal MenuNumber As Integer) As Boolean

        Return True 'No More action

    End Function

#End Region

#Region " GameEx Control "

    Public Function Event_GameExControl(ByVal Type As Integer) As Boolean

        ' An integer that matches no GameExControl_Type member falls to Case Else. All branches,
        ' including that one, do nothing.
        Select Case Type

            Case GameExControl_Type.AlphaPageDown

            Case GameExControl_Type.AlphaPageUp

            Case GameExControl_Type.Back

            Case GameExControl_Type.Down

            Case GameExControl_Type.Home

            Case GameExControl_Type.Left

            Case GameExControl_Type.PageDown

            Case GameExControl_Type.PageUp

            Case GameExControl_Type.Right

            Case GameExControl_Type.SelectEnter

            Case GameExControl_Type.Up

            Case GameExControl_Type.VolumeDown

            Case GameExControl_Type.VolumeUp

            Case Else


        End Select

        Return True 'No More action

    End Function

#End Region

#Region " GameEx Player "

 Public Function Event_EmulatorLoad(ByVal EmuName As String) As Boolean

        Return True 'No More action


    End Function

#End Region

#Region " GameEx Quit "

Public Sub Event_App_Exit()

        log.Log_Data("Disposing MAME Commander 2...")

        log.Log_Data("MAME Commander 2 out! 5K!")


    End Sub

#End Region

#Region " Timer "

    Public Sub Event_Timer(ByVal InfoPtr As IntPtr)

        ' Copies the host's Game_Info into a local and does nothing further with it. The same
        ' holds for Event_GameShowInfo and Event_GameSelect below.
        Dim Info As Game_Info = CType(Marshal.PtrToStructure(InfoPtr, GetType(Game_Info)), Game_Info)

    End Sub

#End Region

#Region " Game Start Menu "

    Public Sub Event_GameShowInfo(ByVal InfoPtr As IntPtr)

        Dim Info As Game_Info = CType(Marshal.PtrToStructure(InfoPtr, GetType(Game_Info)), Game_Info)

    End Sub

#End Region

#Region " Game Selected "

    Public Sub Event_GameSelect(ByVal InfoPtr As IntPtr)

        Dim Info As Game_Info = CType(Marshal.PtrToStructure(InfoPtr, GetType(Game_Info)), Game_Info)

    End Sub

#End Region

#Region " Game Start "

 Public Function Event_GameRun(ByVal InfoPtr As IntPtr) As Boolean

        Dim Info As Game_Info = CType(Marshal.PtrToStructure(InfoPtr, GetType(Game_Info)), Game_Info)

        ' Emulator number 0 is treated as MAME. Only in this branch is the shared game info
        ' refreshed, so for other emulators it keeps the previous MAME game's values.
        If Info.EmulatorNumber = 0 Then

            log.Log_Data("MAME selected...")

            ' Must be set before Event_CommandLine runs for the same game, since that method reads
            ' this flag and not the host info.
            Is_MAME = True

            ' Fills MameCommander.GameEx.Game.Info. The ROM_Name lookups just below, and later in
            ' Event_CommandLine and Event_GameExit, read that shared value.
            Set_Game_Info(Info)

            ' The "launch before" program runs only when the per-game override is enabled and a
            ' launch string is stored. It is started with True as the second argument, unlike the
            ' "launch also" program.
            If xml.Read_Emu_Override_Setting(MameCommander.GameEx.Game.Info.ROM_Name) = True Then

                Dim String_Launch As String = xml.Read_Emu_Launch_Before_Setting(MameCommander.GameEx.Game.Info.ROM_Name)

                If String_Launch <> Nothing Then

                    Dim utility As New MameCommander.Utility

                    log.Log_Data("Launch Before detected, so launching...")

                    utility.Run_Application(String_Launch, True)

                    log.Log_Data("Launch Before was successful!")


                End If

            End If

            log.Log_Data("Plugin Initialized OK!")

        Else

            ' Cleared so that a later Event_CommandLine passes the host's command line through
            ' unchanged for non-MAME games.
            Is_MAME = False

        End If

        Return True 'No More action

    End Function

#End Region

#Region " Game Command Line "

    Public Function Event_CommandLine(ByVal InfoPtr As IntPtr) As String

        Dim Info As Game_Info = CType(Marshal.PtrToStructure(InfoPtr, GetType(Game_Info)), Game_Info)

        ' The host's command line is the fallback result. It is returned as-is when Is_MAME is
        ' False.
        Dim Command_Line As String = Info.CmdLine

        If Is_MAME = True Then

            Command_Line = Build_Command_Line(Command_Line)


            ' The "launch also" program runs after the command line has been built and before it
            ' is returned to the host. It is started with False as the second argument.
            If xml.Read_Emu_Override_Setting(MameCommander.GameEx.Game.Info.ROM_Name) = True Then

                Dim String_Launch As String = xml.Read_Emu_Launch_Also_Setting(MameCommander.GameEx.Game.Info.ROM_Name)

                If String_Launch <> Nothing Then

                    Dim utility As New MameCommander.Utility

                    log.Log_Data("Launch Also detected, so launching...")

                    utility.Run_Application(String_Launch, False)

                    log.Log_Data("Launch Also was successful!")


                End If

            End If

        End If

        Return Command_Line

    End Function

    ''' <summary>
    ''' The first match wins: a full emulator override returns immediately. Otherwise a global
    ''' switch set may replace the host line, and then per-game switches are appended. With no ROM
    ''' name the input comes back unchanged.
    ''' </summary>
    Private Function Build_Command_Line(ByVal Command_Line As String) As String

        Dim GameEx_Command As New MameCommander.GameEx.Commands

        log.Log_Data("Building command line...")

        Dim ROMName As String = MameCommander.GameEx.Game.Info.ROM_Name

        If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("CMD IN (" & ROMName & "): " & Command_Line, "GameEx CL")

        ' A string compares equal to Nothing when it is empty, so an empty ROM name also skips
        ' every setting lookup.
        If ROMName <> Nothing Then

            If xml.Read_Emu_Override_Setting(ROMName) = True Then

                If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("Override was detected!", "GameEx CL")

                Dim EmulatorPath As String = xml.Read_Emu_Override_Path(ROMName)

                Dim EmulatorCommand As String = xml.Read_Emu_Override_Command(ROMName)

                ' GameEx argument variables are expanded only in a non-empty command; an empty one
                ' is left as is.
                If EmulatorCommand <> Nothing Then EmulatorCommand = GameEx_Command.Set_GameEx_Argument_Variables(EmulatorCommand)

                If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("EMU PATH: " & EmulatorPath, "GameEx CL")

                If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("CMD FIXED OUT: " & EmulatorCommand, "GameEx CL")

                ' The override needs both a path and a command. If either is missing, processing
                ' falls through to the switch handling below.
                If EmulatorPath <> Nothing And EmulatorCommand <> Nothing Then

                    ' Example: path C:\emu\x.exe and command -a give "C:\emu\x.exe" -a, with the
                    ' path quoted. The host line and all switches are discarded.
                    Dim Command_Line_Override As String = """" & EmulatorPath & """ " & EmulatorCommand

                    If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("OVERRIDE CL OUT (" & ROMName & "): " & Command_Line_Override, "GameEx CL")


                    Return Command_Line_Override

                End If

            End If


            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("Checking for global switches...", "GameEx CL")

            Dim Global_Switches As String = xml.Read_Global_Switches(ROMName)

            If Global_Switches <> Nothing Then

                Global_Switches = GameEx_Command.Set_GameEx_Argument_Variables(Global_Switches)

                If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("GLOBAL CMD (" & ROMName & "): " & Global_Switches, "GameEx CL")

                ' Global switches need the MAME executable named in the "mameexe" setting to exist
                ' on disk. Otherwise an error is logged and the incoming line is kept.
                Dim Mame_Path As String = xml.Read_Setting_Str("mameexe")

                If Mame_Path <> Nothing And IO.File.Exists(Mame_Path) Then

                    Dim MameExe As String = IO.Path.GetFileName(Mame_Path)

                    ' Example: mameexe C:\mame\mame.exe, ROM pacman and switches -w give
                    ' "mame.exe" pacman -w. Only the file name is used, and the host's original
                    ' arguments are dropped.
                    Command_Line = """" & MameExe & """" & " " & ROMName & " " & Global_Switches

                    If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("NEW GLOBAL CMD (" & ROMName & "): " & Command_Line, "GameEx CL")

                Else

                    log.Log_Error("Mame path is not valid!", "GameEx CL")

                End If

            End If

            If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("Searching for additional switches...", "GameEx CL")

            ' Per-game switches are appended to whatever line results above, whether rebuilt or
            ' original. Example: "mame.exe" pacman -w plus -x gives "mame.exe" pacman -w -x.
            Dim Game_Switches As String = xml.Read_Switches(ROMName)

            If Game_Switches <> Nothing Then

                Game_Switches = GameEx_Command.Set_GameEx_Argument_Variables(Game_Switches)

                If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("GAME CMD (" & ROMName & "): " & Game_Switches, "GameEx CL")

                Command_Line = Command_Line & " " & Game_Switches

            End If

        End If


        If MameCommander.Logger.Setup.Debug_Mode Then log.Log_Data("CMD OUT (" & ROMName & "): " & Command_Line, "GameEx CL")

        Return Command_Line

    End Function

#End Region

#Region " Game Exit "

    Public Sub Event_GameExit(ByVal InfoPtr As IntPtr)

        Dim Info As Game_Info = CType(Marshal.PtrToStructure(InfoPtr, GetType(Game_Info)), Game_Info)


        ' The emulator test uses the exit info, but the ROM name comes from the shared game info
        ' set during Event_GameRun.
        If Info.EmulatorNumber = 0 Then

            If xml.Read_Emu_Override_Setting(MameCommander.GameEx.Game.Info.ROM_Name) = True Then

                Dim String_Launch As String = xml.Read_Emu_Launch_After_Setting(MameCommander.GameEx.Game.Info.ROM_Name)

                If String_Launch <> Nothing Then

                    Dim utility As New MameCommander.Utility

                    log.Log_Data("Launch After detected, so launching...")

                    ' The "launch after" program is started with True as the second argument, the
                    ' same flag as the "launch before" program.
                    utility.Run_Application(String_Launch, True)

                    log.Log_Data("Launch After was successful!")


                End If

            End If

        End If

    End Sub

#End Region

#End Region

#Region " GameEx MAME Input Events "

#Region " MAME List Update "

    ''' <summary>
    ''' List-update types 0 and 1 are recognized but trigger no action; other values fall through
    ''' silently.
    ''' </summary>
    Public Sub Event_MAMEListUpdate(ByVal Type As Integer, ByVal MAMEROMPath As String, ByVal MAMEPath As String, ByVal MAMEExe As String)

        Select Case Type
            Case 0

            Case 1

        End Select

    End Sub

#End Region

#Region " ScreenSaver "

    ''' <summary>
    ''' Screensaver types 0, 1 and 2 are recognized but do nothing, and the call is always reported
    ''' as handled.
    ''' </summary>
    Public Function Event_ScreenSaver(ByVal Type As Integer) As Boolean

        Select Case Type

            Case 0

            Case 1

            Case 2

        End Select

        Return True 'No More action

    End Function

#End Region

#Region " Favourites "

    ''' <summary>
    ''' Unlike the other game events, this one receives Game_Info by value rather than through a
    ''' pointer.
    ''' </summary>
    Public Function Event_Favourites(ByVal Type As Favourites_Type, ByVal Info As Game_Info) As Boolean

        Select Case Type

            Case Favourites_Type.Add

            Case Favourites_Type.Remove

        End Select

        Return True 'No More action

    End Function

#End Region

#End Region

#Region " Private Functions"

    ''' <summary>
    ''' Builds one queue entry as type|int|string|string2. Example: Minimize (3), 0, "a", "b" gives
    ''' "3|0|a|b".
    ''' </summary>
    Private Sub App_RunCommand(ByVal Type As App_CMD_Type, ByVal CMD_int As Integer, ByVal CMD_String As String, ByVal CMD_String2 As String)

        GameExEventQueue.Add(Convert.ToString(Convert.ToInt32(Type)) & "|" & Convert.ToString(CMD_int) & "|" & CMD_String & "|" & CMD_String2)

    End Sub

    ''' <summary>
    ''' Each read dequeues one entry, so reading the property twice returns two different entries.
    ''' </summary>
    Public ReadOnly Property App_GetEvent() As String
        Get

            Return _App_GetEvent()

        End Get

    End Property


    Private Function _App_GetEvent() As String

        Dim Return_String As String = ""

        ' An empty queue yields an empty string rather than Nothing.
        If GameExEventQueue.Count > 0 Then

            Return_String = Convert.ToString(GameExEventQueue.Item(0))

            GameExEventQueue.RemoveAt(0)

        End If

        Return Return_String

    End Function



#End Region

#Region " Dispose Plugin "

    ''' <summary>
    ''' Releases no resources. The only effect is that the disposed flag ends up True.
    ''' </summary>
    Private Sub Dispose(ByVal disposing As Boolean)

        If Not Me.disposed Then

            If disposing Then

            End If

        End If

            Me.disposed = True

    End Sub

#End Region

#Region " Game Data "

    ''' <summary>
    ''' Copies each host field into the shared game info. A string counts as present only when
    ''' non-empty, and an absent one is stored as Nothing, so later readers test against Nothing
    ''' rather than against an empty string.
    ''' </summary>
    Private Sub Set_Game_Info(ByVal Info As Game_Info)

        log.Log_Data("Setting up game info...")

        If Info.GameData.Category <> Nothing AndAlso Info.GameData.Category <> "" Then

            MameCommander.GameEx.Game.Info.Category = Info.GameData.Category

        Else

            MameCommander.GameEx.Game.Info.Category = Nothing

        End If

        If Info.GameData.Year <> Nothing AndAlso Info.GameData.Year <> "" Then

            MameCommander.GameEx.Game.Info.Year = Info.GameData.Year

        Else

            MameCommander.GameEx.Game.Info.Year = Nothing

        End If

        If Info.GameData.Developer <> Nothing AndAlso Info.GameData.Developer <> "" Then

            MameCommander.GameEx.Game.Info.Developer = Info.GameData.Developer

        Else

            MameCommander.GameEx.Game.Info.Developer = Nothing

        End If

        If Info.GameData.Description <> Nothing AndAlso Info.GameData.Description <> "" Then

            MameCommander.GameEx.Game.Info.Game_Bio = Info.GameData.Description

        Else

            MameCommander.GameEx.Game.Info.Game_Bio = Nothing

        End If


        If Info.MameInfo.Players <> Nothing AndAlso Info.MameInfo.Players <> "" Then

            MameCommander.GameEx.Game.Info.Players = Info.MameInfo.Players

        Else

            MameCommander.GameEx.Game.Info.Players = Nothing

        End If

        If Info.MameInfo.Control <> Nothing AndAlso Info.MameInfo.Control <> "" Then

            MameCommander.GameEx.Game.Info.Control = Info.MameInfo.Control

        Else

            MameCommander.GameEx.Game.Info.Control = Nothing

        End If

        If Info.MameInfo.CloneOf <> Nothing AndAlso Info.MameInfo.CloneOf <> "" Then

            MameCommander.GameEx.Game.Info.Clone_Of = Info.MameInfo.CloneOf

        Else

            MameCommander.GameEx.Game.Info.Clone_Of = Nothing

        End If

        If Info.MameInfo.Orientation <> Nothing AndAlso Info.MameInfo.Orientation <> "" Then

            MameCommander.GameEx.Game.Info.Orientation = Info.MameInfo.Orientation

        Else

            MameCommander.GameEx.Game.Info.Orientation = Nothing

        End If


        ' For Integer values, Nothing compares as 0. The width and height are therefore stored
        ' only when greater than zero.
        If Info.MameInfo.VideoWidth <> Nothing AndAlso Info.MameInfo.VideoWidth > 0 Then

            MameCommander.GameEx.Game.Info.Video_Width = Info.MameInfo.VideoWidth

        Else

            MameCommander.GameEx.Game.Info.Video_Width = Nothing

        End If

        If Info.MameInfo.VideoHeight <> Nothing AndAlso Info.MameInfo.VideoHeight > 0 Then

            MameCommander.GameEx.Game.Info.Video_Height = Info.MameInfo.VideoHeight

        Else

            MameCommander.GameEx.Game.Info.Video_Height = Nothing

        End If


        ' A False cocktail flag is assigned Nothing rather than False.
        If Info.MameInfo.Cocktail = True Then

            MameCommander.GameEx.Game.Info.Is_Cocktail = Info.MameInfo.Cocktail

        Else

            MameCommander.GameEx.Game.Info.Is_Cocktail = Nothing

        End If

        ' The `<> Nothing` test compares EmulatorNumber with 0, so MAME's number 0 takes the Else
        ' branch. The ROM-path step below reads Info.EmulatorNumber directly rather than this
        ' stored value.
        If Info.EmulatorNumber <> Nothing AndAlso Info.EmulatorNumber > -1 Then

            MameCommander.GameEx.Game.Info.Emulator_Number = Info.EmulatorNumber

        Else

            MameCommander.GameEx.Game.Info.Emulator_Number = Nothing

        End If

        If Info.EmulatorName <> Nothing AndAlso Info.EmulatorName <> "" Then

            MameCommander.GameEx.Game.Info.Emulator_Name = Info.EmulatorName

        Else

            MameCommander.GameEx.Game.Info.Emulator_Name = Nothing

        End If

        If Info.GameName <> Nothing AndAlso Info.GameName <> "" Then

            MameCommander.GameEx.Game.Info.Game_Name = Info.GameName

        Else

            MameCommander.GameEx.Game.Info.Game_Name = Nothing

        End If

        If Info.ROMPath <> Nothing AndAlso Info.ROMPath <> "" Then

            MameCommander.GameEx.Game.Info.ROM_Path = Info.ROMPath

        Else

            MameCommander.GameEx.Game.Info.ROM_Path = Nothing

        End If

        If Info.ROMName <> Nothing AndAlso Info.ROMName <> "" Then

            MameCommander.GameEx.Game.Info.ROM_Name = Info.ROMName

        Else

            MameCommander.GameEx.Game.Info.ROM_Name = Nothing

        End If

        If Info.RomFilter <> Nothing AndAlso Info.RomFilter <> "" Then

            MameCommander.GameEx.Game.Info.ROM_Filter = Info.RomFilter

        Else

            MameCommander.GameEx.Game.Info.ROM_Filter = Nothing

        End If


        If Info.SnapPath <> Nothing AndAlso Info.SnapPath <> "" Then

            MameCommander.GameEx.Game.Info.Snap_Path = Info.SnapPath

        Else

            MameCommander.GameEx.Game.Info.Snap_Path = Nothing

        End If

        If Info.TitlePath <> Nothing AndAlso Info.TitlePath <> "" Then

            MameCommander.GameEx.Game.Info.Title_Path = Info.TitlePath

        Else

            MameCommander.GameEx.Game.Info.Title_Path = Nothing

        End If

        ' MAME ROMs are looked up as ROM_Name plus .zip, for example pacman becomes pacman.zip.
        If Info.EmulatorNumber = 0 Then

            MameCommander.GameEx.Game.Info.Rom_With_Ext = MameCommander.GameEx.Game.Info.ROM_Name & ".zip"

            ' A semicolon-separated ROM path is narrowed to the first folder holding the zip.
            ' Example: D:\roms;E:\roms checks D:\roms\pacman.zip and then E:\roms\pacman.zip. If
            ' none exists, the full list is left in ROM_Path.
            If MameCommander.GameEx.Game.Info.ROM_Path.Contains(";") Then


                Dim Path As String

                For Each Path In MameCommander.GameEx.Game.Info.ROM_Path.Split(";"c)

                    Dim RomPath As String = IO.Path.Combine(Path, MameCommander.GameEx.Game.Info.Rom_With_Ext)

                    If IO.File.Exists(RomPath) = True Then

                        MameCommander.GameEx.Game.Info.ROM_Path = Path

                        Exit For

                    End If

                Next

            End If

        End If

        log.Log_Data("Game Data was set up successfully!")

    End Sub

#End Region

#Region " Plugin Details "

    Public ReadOnly Property Name() As String
        Get
            Return "MAME Commander 2"
        End Get

    End Property

    Public ReadOnly Property Version() As String
        Get
            ' Shares PluginInfo.Version with the value the logger and Settings.xml receive during
            ' initialization.
            Return PluginInfo.Version
        End Get

    End Property

    Public ReadOnly Property Author() As String
        Get
            Return "J. Doe"
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Take control of your MAME games!"
        End Get
    End Property

    ''' <summary>
    ''' Reports the plugin as an emulator plugin to GameEx.
    ''' </summary>
    Public ReadOnly Property PluginType() As Plugin_Type
        Get
            Return Plugin_Type.Emulator
        End Get
    End Property

    Public ReadOnly Property PluginVersion() As String
        Get
            Return PluginInfo.PluginVersion
        End Get
    End Property

#End Region

End Class
End Namespace
