' Implements a plugin that the GameEx host drives through its Initialize, Event_* and Input_*
' methods, passing game records as pointers that are unmarshalled into Game_Info. It copies the
' selected game's data into the shared CydaLor.GameEx.Game.Info and, from there, shows pop-up
' dialogs, a jukebox form, attract-mode forms, a high-score viewer and a per-game viewer during
' play. A launch runs Event_GameRun first, which builds the viewer and loads play stats.
' Event_CommandLine then shows the viewer, or drops it when a no-info marker is present, and
' returns the cleaned line. Event_GameExit writes the stats back, closes the viewer and saves
' settings, while Event_Timer polls each tick to open the jukebox or show an update notice that a
' background thread flagged.
Imports System.Management
Imports CydaLor.Objects.Enums
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Xml
Imports System.IO
Imports System.Runtime.InteropServices

Namespace GameEx
Public Class Plugin

    'New declarations for developers...
    Public Const Is_Debug As Boolean = False 'NEVER USE THIS!!!
    ''' <summary>
    ''' MAME-specific details nested inside Game_Info. Because Game_Info is filled by
    ''' Marshal.PtrToStructure from host memory, the order and types of these fields must match the
    ''' host's layout.
    ''' </summary>
    Public Structure Mame_Info
        Public Players As String
        Public Control As String
        Public CloneOf As String
        Public Orientation As String
        Public VideoWidth As Integer
        Public VideoHeight As Integer
        Public Cocktail As Boolean
    End Structure

    ''' <summary>
    ''' Descriptive text nested inside Game_Info and unmarshalled with it, so its field order is
    ''' part of the layout shared with the host. Set_Game_Info copies the non-empty fields, and
    ''' Description also serves as the biography text in Event_GameShowInfo.
    ''' </summary>
    Public Structure Database
        Public Category As String
        Public Year As String
        Public Developer As String
        Public Publisher As String
        Public Description As String
        Public SystemBiography As String
    End Structure

    ''' <summary>
    ''' Command codes the host may pass as the Command argument of Input_MCERemote. The values are
    ''' kept as given, because the host compares them numerically.
    ''' </summary>
    Public Enum MCE_Remote_Command As Integer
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

    'Only works on default switch
    '(User can change switches available though...)
    Public Enum MenuNumber_Type As Integer
        ''' <summary>
        ''' These values are compared directly against the Menu_Number passed to Event_MenuChange
        ''' and against Menu_Using in Show_MenuChange_Event. The gaps in the numbering are
        ''' deliberate, and the numbers must not be renumbered.
        ''' </summary>
        Favorites = 0
        MenuLeft_Item2 = 1
        MenuLeft_Item3 = 3
        MenuLeft_Item4 = 5
        SelectedGame = 7
        Start = 8
        Jukebox_ByTitle = 10
        Jukebox_ByArtist = 11
        Jukebox_ByAlbum = 12
        Jukebox_ByGenre = 13
        Jukebox_ViewPlayList = 15
        Jukebox_PlayList = 17
        Jukebox_Visualize = 18
        Emulator_Selected = 20
        External_Apps = 30
        Videos = 40
        CPViewer = 50
        LastMameGame = 60
        Mame = 81
        EmulatedGames = 82
        Media = 83
        GamesAndApps = 84
        ExitMenu = 85
        Karaoke = 110
        Pictures = 120
        Library = 121
        Radio = 130
        DVD = 410
        News = 500
        YouTube = 503
        ThemePicker = 550
        NetFlix = 570
        Random = 700
        MostPlayed = 800
        LastPlayed = 801
        Game_ShowNoInfo = 1001
        Game_ShowInfo = 1003
        Search = 2010
    End Enum

    ''' <summary>
    ''' The record the host passes by pointer to the game events. PtrToStructure copies it field by
    ''' field in declaration order, so adding, removing or reordering fields here breaks every event
    ''' that reads it.
    ''' </summary>
    Public Structure Game_Info
        Public EmulatorNumber As Integer
        Public EmulatorName As String
        Public GameName As String
        Public ROMPath As String
        Public ROMName As String
        Public GameData As Database
        Public MameInfo As Mame_Info
        Public RomFilter As String
        Public SnapPath As String
        Public VideoPath As String
        Public TitlePath As String
        Public CmdLine As String
    End Structure

    ''' <summary>
    ''' Command kinds whose integer value becomes the first pipe-separated field of an entry that
    ''' App_RunCommand adds to GameExEventQueue.
    ''' </summary>
    Public Enum App_CMD_Type As Integer
        ExitGameEx = 0
        ShutdownPC = 1
        RestartPC = 2
        Minimize = 3
        Restore = 4
        ShowPicture = 5
        ShowWebPage = 6
        PlayAudioFile = 7
        LoadSnapImage = 8
        LoadBackgroundImage = 9
        MsgBox = 10
        Log = 11
        RotateTo0 = 12
        RotateTo90 = 13
        RotateTo270 = 14
    End Enum

    ''' <summary>
    ''' Key codes the host may pass as the Key argument of Input_MCERemote.
    ''' </summary>
    Public Enum MCE_Remote_Key As Integer
        MCEButton_OK = 13
        MCEButton_Clear = 27
        MCEButton_MoveLeft = 37
        MCEButton_MoveUp = 38
        MCEButton_MoveRight = 39
        MCEButton_MoveDown = 40
        MCEButton_Number0 = 48
        MCEButton_Number1 = 49
        MCEButton_Number2 = 50
        MCEButton_Number3 = 51
        MCEButton_Number4 = 52
        MCEButton_Number5 = 53
        MCEButton_Number6 = 54
        MCEButton_Number7 = 55
        MCEButton_Number8 = 56
        MCEButton_Number9 = 57
        MCEButton_Number0_2 = 58
    End Enum

    ''' <summary>
    ''' Raw button codes the host may pass as the Raw argument of Input_MCERemote.
    ''' </summary>
    Public Enum MCE_Remote_Raw As Integer
        MCEButton_MoreInfo = 9
        MCEButton_DVDMenu = 36
        MCEButton_LiveTV = 37
        MCEButton_MyTV = 70
        MCEButton_MyMusic = 71
        MCEButton_RecordedTV = 72
        MCEButton_MyPictures = 73
        MCEButton_MyVideos = 74
        MCEButton_DVDAngle = 75
        MCEButton_DVDAudio = 76
        MCEButton_DVDSubtitle = 77
        MCEButton_OEM1 = 128
        MCEButton_OEM2 = 129
        MCEButton_Guide = 141
        MCEButton_Mute = 226
        MCEButton_VolumeUp = 233
        MCEButton_VolumeDown = 234
    End Enum

    ''' <summary>
    ''' Control codes the host may pass to Event_GameExControl.
    ''' </summary>
    Public Enum GameExControl_Type As Integer
        Up = 0
        Down = 1
        Left = 2
        Right = 3
        SelectEnter = 4
        Back = 5
        Home = 6
        PageUp = 7
        PageDown = 8
        AlphaPageUp = 9
        AlphaPageDown = 10
        VolumeUp = 11
        VolumeDown = 12
    End Enum

    ''' <summary>
    ''' Passed as the Type argument of Event_Favourites to choose the "added" or "removed" wording
    ''' in the dialog.
    ''' </summary>
    Public Enum Favourites_Type As Integer
        Add = 0
        Remove = 1
    End Enum

    ''' <summary>
    ''' All members are Shared, so the version-check thread writes values that the host's timer
    ''' thread then reads. Show_Update is the handshake: Check_Plugin_Version sets it, and
    ''' Event_Timer clears it just before showing the notice.
    ''' </summary>
    Public Structure Updater_Info ' STRUCTURE like that, or suffer access error
        Public Shared Available_Version As String
        Public Shared Download_URL As String
        Public Shared Description As String
        Public Shared Release_Date As String
        Public Shared ChangeLog As String
        Public Shared Show_Update As Boolean = False
    End Structure

    ''' <summary>
    ''' Shared across every Plugin instance.
    ''' </summary>
    Public Shared Screen_Num As Integer = 1
    ''' <summary>
    ''' Set to True when the host enters the attract screensaver and back to False on standby.
    ''' Event_GameRun uses it to divert to the attract info form instead of building the game
    ''' viewer.
    ''' </summary>
    Public Shared Attract_On As Boolean = False
    Private disposed As Boolean = False

    ''' <summary>
    ''' A first-in, first-out queue of strings shaped "type|int|text|text". App_RunCommand appends
    ''' entries, and App_GetEvent removes them one at a time from the front.
    ''' </summary>
    Public GameExEventQueue As New ArrayList()
    ''' <summary>
    ''' True from Initialize until Event_Timer has skipped its start-up ticks.
    ''' </summary>
    Dim GameEx_Start As Boolean = False
    ''' <summary>
    ''' True between Event_GameRun and Event_GameExit. While it is set, the jukebox form and the
    ''' high-score viewer stay closed.
    ''' </summary>
    Dim Game_Start As Boolean = False
    ''' <summary>
    ''' Records whether the GameExtender process was running when attract mode began, so that
    ''' standby can restart it.
    ''' </summary>
    Dim GameExtender_On As Boolean = False
    ''' <summary>
    ''' Counts timer ticks during start-up; see Event_Timer.
    ''' </summary>
    Dim Start_Delay As Integer = 0
    ''' <summary>
    ''' Set when the Last Played or Most Played menu opens. The next Event_GameShowInfo consumes it
    ''' to copy the shown game's data once.
    ''' </summary>
    Dim Most_Last_Played As Boolean = False
    ''' <summary>
    ''' Set when the Random or Favorites menu opens. It makes Event_GameShowInfo refresh the
    ''' biography even in attract mode, and Event_GameRun consumes it.
    ''' </summary>
    Dim Is_Random_Favorite As Boolean = False
    Dim Emulator_Load_Name As String = Nothing
    ''' <summary>
    ''' Read only by Show_MenuChange_Event to pick which menu dialog to show.
    ''' </summary>
    Dim Menu_Using As Integer = 0

    ''' <summary>
    ''' Each form field holds at most one live form, and Nothing means no form is open. The code
    ''' closes the old instance before it assigns a new one, so a stale window is not left behind.
    ''' </summary>
    Dim vis As Form = Nothing
    Dim atr As Form = Nothing
    ''' <summary>
    ''' Doubles as a state flag. While a jukebox form exists, most handlers skip their dialogs so
    ''' they do not cover it.
    ''' </summary>
    Dim juke As Form = Nothing
    Dim diag As Form = Nothing
    Dim atr_info As Form = Nothing
    Dim emu_diag As Form = Nothing
    Dim menu_diag As Form = Nothing
    Dim ud_diag As Form = Nothing
    Dim hs_disp_gx As Form = Nothing

    ''' <summary>
    ''' Helper objects created once per plugin instance and reused by every handler. The settings
    ''' object xml is loaded in Initialize_Plugin and must be loaded before any of its Read_ or
    ''' Write_ calls.
    ''' </summary>
    Dim hs As New CydaLor.HiScore
    Dim gex As New CydaLor.GameEx
    Dim log As New CydaLor.Logger
    Dim str As New CydaLor.Strings
    Dim xml As New CydaLor.XML
    Dim win As New CydaLor.Windows

    ''' <summary>
    ''' Game name of the info currently held in CydaLor.GameEx.Game.Info. A change of name wipes
    ''' the old values in Set_Game_Info.
    ''' </summary>
    Dim Game_Using As String = Nothing
    '#********************************#
    '#  GAME INFO EVENT HANDLERS HERE #
    '#********************************#
    Public Sub Reserved()
    End Sub

    ''' <summary>
    ''' The host calls this first. The pointer is unmarshalled into the host's info record, and the
    ''' helpers read settings only after Initialize_Plugin has loaded them. The network checks then
    ''' run on separate threads so the host is not blocked. It always reports success, even when a
    ''' later step fails.
    ''' </summary>
    Public Function Initialize(ByVal InfoPtr As IntPtr) As Boolean
        GameEx_Start = True

        ' Debug logging starts off and is switched on inside Initialize_Plugin only if the
        ' settings file asks for it. Any log calls before that point therefore run without debug
        ' detail.
        CydaLor.Logger.Setup.Debug_Mode = False

        Initialize_Plugin(CType(Marshal.PtrToStructure(InfoPtr, GetType(GameExInfo)), GameExInfo))

        'Check for Last.FM setting and do if set up...
        If xml.Check_LastFM_Setting Then
            log.Log_Data("Checking for Last.FM connectivity!")
            Dim t1 As New System.Threading.Thread(AddressOf Check_LastFM_Connection)
            t1.Start()
        End If

        'Only check for updates if the setting is enabled...
        If xml.Read_Update_Setting() Then
            log.Log_Data("Checking for updates!", "GAME INFO (INITIALIZE)")
            Dim t1 As New System.Threading.Thread(AddressOf Check_Plugin_Version)
            t1.Start()
        Else
            Dim t1 As New System.Threading.Thread(AddressOf Check_HiScore_Version)
            t1.Start()
        End If

        Return True
    End Function

    ''' <summary>
    ''' Opens the configuration form modally, so the host waits until the user closes it.
    ''' </summary>
    Public Sub Configure()
        Dim Config_Form As New Config
        Config_Form.ShowDialog()
    End Sub

    Public Function Input_Joystick(ByVal Buttons As Boolean()) As Boolean

        Return True
    End Function

    Public Function Input_MCERemote(ByVal Key As Integer, ByVal Command As Integer, ByVal Raw As Integer) As Boolean

        Return True
    End Function

    ''' <summary>
    ''' Only records flags for later handlers and never changes the host's behaviour, because it
    ''' always returns True. Both Last Played and Most Played share one flag, and both Random and
    ''' Favorites share the other.
    ''' </summary>
    Public Function Event_MenuChange(ByVal Menu_Number As Integer) As Boolean

        Select Case Menu_Number

            Case MenuNumber_Type.LastPlayed
                Most_Last_Played = True

            Case MenuNumber_Type.MostPlayed
                Most_Last_Played = True

            Case MenuNumber_Type.Random
                Is_Random_Favorite = True

            Case MenuNumber_Type.Favorites
                Is_Random_Favorite = True

            'Add your own here, or even switches...
        End Select

        Return True
    End Function

    Public Function Event_GameExControl(ByVal Type As Integer) As Boolean

        Return True
    End Function

    Public Function Input_Keyboard(ByVal code As Integer, ByVal usingdirectinput As Boolean) As Boolean

        Return True
    End Function

    ''' <summary>
    ''' Stores the loaded emulator's name. Show_Emulator_Dialog later matches this name against the
    ''' host's INI sections to find the emulator number and logo.
    ''' </summary>
    Public Function Event_EmulatorLoad(ByVal EmuName As String) As Boolean
        CydaLor.GameEx.Emulator.Info.Load_Name = EmuName
        Return True
    End Function

    ''' <summary>
    ''' Settings changed during the session, such as play counts, are written to disk here on host
    ''' exit.
    ''' </summary>
    Public Sub Event_App_Exit()

        log.Log_Data("Saving current settings...")
        xml.Save()

        log.Log_Data("Adios amigo!")
    End Sub

    Public Sub Event_Timer(ByVal InfoPtr As IntPtr)

        ' Skips the first five ticks after start-up. For example, Start_Delay runs 1, 2, 3, 4, 5
        ' and returns each time; on the sixth tick it resets to 0 and clears GameEx_Start. The
        ' rest of the method runs on that tick and on every later one.
        If GameEx_Start Then
            Start_Delay = Start_Delay + 1
            If Start_Delay <= 5 Then Return
            Start_Delay = 0
            GameEx_Start = False
        End If

        'Reset juke object if the juke box isn't active...
        If Not Jukebox.Settings.Juke_Active Then
            ' Only the reference is dropped; the form is not closed. This makes the next check
            ' open a fresh jukebox form as soon as a song is set again.
            Try
                juke = Nothing
            Catch ex As Exception
            End Try
        End If

        'If you aren't playing a game and GameEx actually opens the juke box, load your own form!
        If (Not Jukebox.Settings.Disable_Juke And Not Game_Start) AndAlso (juke Is Nothing And Not CydaLor.GameEx.Jukebox.Song = Nothing) Then
            Check_And_Close_Forms()

            ' The host window handle is taken before the form is shown, so that focus can be
            ' handed back afterwards. This lets the host keep receiving input while the form sits
            ' on top. The same pattern repeats in every handler that opens a form.
            Dim GameEx_Handle As IntPtr = IntPtr.Zero

            Try
                GameEx_Handle = win.Get_Main_Window_Handle("GameEx")
            Catch ex As Exception
                log.Log_Error("Error getting GameEx's window handle!", "Event_Timer")
            End Try

            Show_Juke()

            If Not GameEx_Handle = IntPtr.Zero Then win.Set_Focus_Window(GameEx_Handle)
        End If

        'Show the update dialog (if enabled) if the juke box isn't visible
        If Updater_Info.Show_Update And juke Is Nothing Then
            If xml.Read_Update_Setting() Then
                Check_And_Close_Forms()

                If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Show update dialog was triggered OK!")

                Dim GameEx_Handle As IntPtr = IntPtr.Zero

                Try
                    GameEx_Handle = win.Get_Main_Window_Handle("GameEx")
                Catch ex As Exception
                    log.Log_Error("Error getting GameEx's window handle!", "Event_Timer")
                End Try

                Updater_Info.Show_Update = False
                Show_Update_Dialog()

                If Not GameEx_Handle = IntPtr.Zero Then win.Set_Focus_Window(GameEx_Handle)
            End If
        End If
    End Sub

    Public Sub Event_GameShowInfo(ByVal InfoPtr As IntPtr)
        ' The shown game arrives as a copy unmarshalled from host memory. Changes to Shown_Game do
        ' not reach the host.
        Dim Shown_Game As Game_Info = CType(Marshal.PtrToStructure(InfoPtr, GetType(Game_Info)), Game_Info)

        'Access a game object (AKA structure) here
        If Most_Last_Played Then
            ' This happens only once after the Last Played or Most Played menu opens; the flag is
            ' cleared right after.
            Set_Game_Info(Shown_Game)
            Most_Last_Played = False
        End If

        If juke Is Nothing Then
            Check_And_Close_Forms()

            ' Dialogs are shown only when Read_Dialog_Setting returns False.
            If Not xml.Read_Dialog_Setting() Then
                Dim GameEx_Handle As IntPtr = IntPtr.Zero

                Try
                    GameEx_Handle = win.Get_Main_Window_Handle("GameEx")
                Catch ex As Exception
                    log.Log_Error("Error getting GameEx's window handle!", "Event_Timer")
                End Try

                Show_Game_Dialog()

                If Not GameEx_Handle = IntPtr.Zero Then win.Set_Focus_Window(GameEx_Handle)
            End If
        End If

        ' The test reads the stored CydaLor.GameEx.Game.Info, not Shown_Game. It therefore
        ' reflects the last game copied in by Set_Game_Info. Emulator number 0 is the only one
        ' checked for high scores.
        If (CydaLor.GameEx.Game.Info.Emulator_Number = 0) And Not Game_Start AndAlso hs.Is_HiScore(CydaLor.GameEx.Game.Info.ROM_Name) Then
            Dim GameEx_Handle As IntPtr = IntPtr.Zero

            Try
                GameEx_Handle = win.Get_Main_Window_Handle("GameEx")
            Catch ex As Exception
                log.Log_Error("Error getting GameEx's window handle!", "Event_Timer")
            End Try

            Show_HiScore_Dialog()

            If Not GameEx_Handle = IntPtr.Zero Then win.Set_Focus_Window(GameEx_Handle)
        End If

        ' In attract mode the biography is left alone unless a Random or Favorites menu set the
        ' flag. An empty or missing description clears it, so an old game's biography is never
        ' kept.
        If Not Attract_On Or Is_Random_Favorite Then
            If Not (Shown_Game.GameData.Description = Nothing) And Not Shown_Game.GameData.Description = "" Then
                CydaLor.GameEx.Game.Info.Game_Bio = CydaLor.GameEx.Game.Strip_Bio_Formatting(Shown_Game.GameData.Description)
            Else
                CydaLor.GameEx.Game.Info.Game_Bio = Nothing
            End If
        End If
    End Sub

    Public Sub Event_GameSelect(ByVal InfoPtr As IntPtr)
        Dim Selected_Game As Game_Info = CType(Marshal.PtrToStructure(InfoPtr, GetType(Game_Info)), Game_Info)

        ' Selecting a game copies its data in and closes any high-score viewer left over from
        ' browsing.
        Set_Game_Info(Selected_Game)

        If Not hs_disp_gx Is Nothing Then
            Try
                hs_disp_gx.Close()
                hs_disp_gx = Nothing
            Catch ex As Exception
            End Try
        End If
    End Sub

    Public Function Event_GameRun(ByVal InfoPtr As IntPtr) As Boolean

        ' Runs before Event_CommandLine on each launch. It builds the viewer here without showing
        ' it; Event_CommandLine decides whether to show it. It always returns True.
        Dim Game_Info As Game_Info = CType(Marshal.PtrToStructure(InfoPtr, GetType(Game_Info)), Game_Info)
        Dim CP_Path As String
        Dim CP_Default_Image As String


        ' The high-score viewer is closed first so it does not stay on screen over the game.
        If Not hs_disp_gx Is Nothing Then
            Try
                hs_disp_gx.Close()
                hs_disp_gx = Nothing
            Catch ex As Exception
            End Try
        End If

        ' The description is stored as Rom_With_Ext before Set_Game_Info runs. Set_Game_Info may
        ' then overwrite it or clear it, when the game name differs from Game_Using.
        CydaLor.GameEx.Game.Info.Rom_With_Ext = Game_Info.GameData.Description
        CydaLor.GameEx.MDB.GameExData.Fix_Times_Played()

        ' Game data is copied again only when none is stored, the ROM differs from the stored one,
        ' or attract mode is on.
        If CydaLor.GameEx.Game.Info.ROM_Name Is Nothing Or Not CydaLor.GameEx.Game.Info.ROM_Name = Game_Info.ROMName Or Attract_On Then
            Set_Game_Info(Game_Info)

            ' In attract mode, with attract enabled, the method shows the attract info form and
            ' returns early. The viewer, the controller-image settings and Game_Start are skipped.
            If Attract_On And Not Attract.Settings.Disable Then
                Start_Attract_Info()
                Return True
            End If
        End If

        ' The controller-image folder and default image come from the emulator number stored in
        ' the shared info. A path is kept only if that folder or file exists; otherwise the
        ' setting is set to Nothing, so a stale path is never used.
        CP_Path = xml.Read_CP_Path(CydaLor.GameEx.Game.Info.Emulator_Number.ToString())

        If Not CP_Path = Nothing And Directory.Exists(CP_Path) Then
            Visualizer.Settings.CP_Path = CP_Path
        Else
            Visualizer.Settings.CP_Path = Nothing
        End If

        CP_Default_Image = xml.Read_CP_Default_Img(CydaLor.GameEx.Game.Info.Emulator_Number.ToString())

        If Not CP_Default_Image = Nothing And File.Exists(CP_Default_Image) Then
            Visualizer.Settings.CP_Default = CP_Default_Image
        Else
            Visualizer.Settings.CP_Default = Nothing
        End If

        ' A game started from Random or Favorites gets its data copied again, but with no
        ' biography, and the flag is consumed.
        If Is_Random_Favorite Then
            Set_Game_Info(Game_Info)
            CydaLor.GameEx.Game.Info.Game_Bio = Nothing
            Is_Random_Favorite = False
        End If

        Game_Start = True

        ' Launching a real game closes the jukebox form. In attract mode it stays open.
        If Not juke Is Nothing And Not Attract_On Then
            Try
                juke.Close()
                juke = Nothing
            Catch ex As Exception
            End Try
        End If

        If Not Attract_On Then
            Check_And_Close_Forms()

            ' The viewer is built only when the no-info setting is off and this emulator is not
            ' disabled. Its shared timers are preloaded with the stored play count, total time and
            ' last-played date. Event_GameExit later writes these back.
            If Not xml.Read_NoInfo_Setting() And Not xml.Read_Emu_Disabled(Game_Info.EmulatorNumber.ToString()) Then
                Visualizer.Timers.Play_Count = xml.Read_Times_Played(Game_Info.EmulatorNumber.ToString(), Game_Info.ROMName)
                Visualizer.Timers.Total_Time_Played = xml.Read_Time(Game_Info.EmulatorNumber.ToString(), Game_Info.ROMName)
                Visualizer.Timers.Last_Played_Date = xml.Read_Last_Played(Game_Info.EmulatorNumber.ToString(), Game_Info.ROMName)

                ' This reads the controller path again, now keyed by the launched game's own
                ' emulator number. That number can differ from the stored one used above.
                CP_Path = xml.Read_CP_Path(Game_Info.EmulatorNumber.ToString())
                If Not CP_Path = Nothing And Directory.Exists(CP_Path) Then Visualizer.Settings.CP_Path = CP_Path Else Visualizer.Settings.CP_Path = Nothing
                Visualizer.Settings.Default_Screen = xml.Read_Emu_Screen(Game_Info.EmulatorNumber.ToString())

                ' The viewer is only created here. It stays hidden until Event_CommandLine calls
                ' Show, and Event_GameExit uses the vis reference to decide whether to write
                ' stats.
                vis = New Visualizer
            End If

            If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Finished building the visualizer!", "Event_GameRun")

        ElseIf CydaLor.Logger.Setup.Debug_Mode Then
            log.Log_Data("Attract mode is on, so bypassing the visualizer!", "Event_GameRun")
        End If

        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Loading HiScore Display!", "HiSCORE")

        Return True
    End Function

    Public Function Event_CommandLine(ByVal InfoPtr As IntPtr) As String
        Dim Game_Info As Game_Info = CType(Marshal.PtrToStructure(InfoPtr, GetType(Game_Info)), Game_Info)
        Dim commandLine As String = Game_Info.CmdLine

        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data(commandLine, "CMDLINE IN")

        ' The markers are matched without regard to case. A launch carrying either marker outside
        ' attract mode drops the viewer unshown, so Event_GameExit skips the stats write for this
        ' game.
        If commandLine.ToLower.Contains("[nogameinfo]") Or commandLine.ToLower.Contains("[noinfo]") Then
            If Not Attract_On Then
                If CydaLor.Logger.Setup.Debug_Mode Then
                    log.Log_Data(Game_Info.CmdLine, "CMDLINE")
                    log.Log_Data("Override detected! Closing Info Viewer!", "CMDLINE")
                End If

                log.Log_Data("Command line override found for " & Game_Info.EmulatorName & "! Disabling viewer...")
                vis = Nothing
            End If
        Else
            If Not Attract_On And Not vis Is Nothing Then
                vis.Show()
                log.Log_Data("Opened game info viewer successfully!")
            End If
        End If

        ' The returned command line is fully lower-cased, and each marker is removed only together
        ' with its leading space. For example, "emu.exe Game [NoInfo]" becomes "emu.exe game",
        ' while "game[noinfo]" keeps its marker.
        commandLine = commandLine.ToLower.Replace(" [nogameinfo]", "")
        commandLine = commandLine.ToLower.Replace(" [noinfo]", "")

        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data(commandLine, "CMDLINE OUT")

        Return commandLine
    End Function

    ''' <summary>
    ''' Runs after the game ends. Stats are written only if a viewer was built and not dropped by a
    ''' command-line marker. The settings are then saved, and Game_Start is cleared so the jukebox
    ''' and high-score viewer can open again.
    ''' </summary>
    Public Sub Event_GameExit(ByVal InfoPtr As IntPtr)

        Dim Game_Info As Game_Info = CType(Marshal.PtrToStructure(InfoPtr, GetType(Game_Info)), Game_Info)

        If Not vis Is Nothing Then
            log.Log_Data("Game exited! Updating stats...")

            xml.Write_Times_Played(Game_Info.EmulatorNumber, Game_Info.ROMName, Visualizer.Timers.Play_Count)
            xml.Write_Time(Game_Info.EmulatorNumber, Game_Info.ROMName, Visualizer.Timers.Total_Time_Played)
            ' The date is stored in the short general "g" date and time format of the current
            ' culture. Show_Game_Dialog later shows this text after "Last played:".
            xml.Write_Last_Played(Game_Info.EmulatorNumber, Game_Info.ROMName, DateTime.Now.ToString("g"))

            Try
                vis.Close()
                vis = Nothing
            Catch ex As Exception
                log.Log_Error("Could not close visualizer!", "GameExit")
                log.Log_Error(ex.Message, "GameExit")
            End Try

            log.Log_Data("Game info viewer closed successfully!")
        End If

        Save_XML()

        Game_Start = False
    End Sub

    ''' <summary>
    ''' Shows a progress dialog naming the executable while the host rebuilds its list. Like the
    ''' other dialogs, it is skipped when a jukebox form exists or dialogs are disabled.
    ''' </summary>
    Public Sub Event_MAMEListUpdate(ByVal Type As Integer, ByVal MAMEROMPath As String, ByVal MAMEPath As String, ByVal MAMEExe As String)
        If juke Is Nothing Then
            Check_And_Close_Forms()
            If Not xml.Read_Dialog_Setting() Then
                diag = New Dialog("Updating your MAME game list!", "MAME Version: " & MAMEExe, "Please Wait!", CydaLor.Themes.Images.Dialog_Logo, 30)
                Dim GameEx_Handle As IntPtr = IntPtr.Zero

                Try
                    GameEx_Handle = win.Get_Main_Window_Handle("GameEx")
                Catch ex As Exception
                    log.Log_Error("Error getting GameEx's window handle!", "Event_Timer")
                End Try

                diag.Show()

                If Not GameEx_Handle = IntPtr.Zero Then win.Set_Focus_Window(GameEx_Handle)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles the two screensaver states. Attract records and stops the GameExtender process and
    ''' opens the attract form. Standby closes both attract forms and restarts GameExtender if it
    ''' had been running. Other values only reach the garbage collection, and the method always
    ''' returns True.
    ''' </summary>
    Public Function Event_ScreenSaver(ByVal Type As Integer) As Boolean
        Select Case Type

            Case Screensaver_Type.Attract
                Attract_On = True

                GameExtender_On = win.Check_For_Process("GameExtender")

                If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("GameExtender running=" & GameExtender_On, "Attract Mode")

                Check_And_Close_Forms()

                ' The jukebox form is closed only when no song is playing. With music on, it stays
                ' open and is raised above the attract form further down.
                If CydaLor.GameEx.Jukebox.Song = Nothing Then
                    If Not juke Is Nothing Then
                        Try
                            juke.Close()
                            juke = Nothing
                        Catch ex As Exception
                        End Try
                    End If
                End If

                ' With attract disabled, no form is shown and GameExtender is left running.
                ' Attract_On is still set.
                If Not Attract.Settings.Disable Then
                    If GameExtender_On Then
                        Dim retVal As Boolean = win.Kill_Process_By_Name("GameExtender")

                        If CydaLor.Logger.Setup.Debug_Mode Then
                            Select Case retVal
                                Case True
                                    log.Log_Data("GameExtender was closed OK!", "Attract Mode")
                                Case Else
                                    log.Log_Error("Unable to close GameExtender!", "Attract Mode")
                            End Select
                        End If
                    End If

                    atr = New Attract
                    atr.Show()

                    ' TopMost keeps a playing jukebox visible above the newly shown attract form.
                    If Not juke Is Nothing Then
                        juke.TopMost = True
                    End If
                End If


                log.Log_Data("Entering Attract Mode...")
            Case Screensaver_Type.Standby

                ' Cleanup runs only when attract is enabled. With attract disabled, both forms
                ' were never opened on entry.
                If Not Attract.Settings.Disable Then
                    If Not atr_info Is Nothing Then
                        Try
                            atr_info.Close()
                        Catch ex As Exception
                        End Try

                        log.Log_Data("Closing Attract Mode Info...")
                    End If

                    atr_info = Nothing

                    If Not atr Is Nothing Then
                        Try
                            atr.Close()
                        Catch ex As Exception
                        End Try

                        atr = Nothing
                        log.Log_Data("Closing Attract Mode...")
                    End If

                    ' The process is restarted only if it was running when attract began. The
                    ' jukebox is then asked to raise itself again through its shared setting.
                    If GameExtender_On Then
                        Dim GameExtender As Process = CydaLor.GameEx.Processes.GameExtender
                        GameExtender.Start()
                        If Not juke Is Nothing Then Jukebox.Settings.Make_Me_TopMost = True
                    End If
                End If

                log.Log_Data("Exiting Attract Mode!")
                Attract_On = False
        End Select

        ' Forces a collection after forms are closed or created.
        System.GC.Collect()

        Return True
    End Function

    Public Function Event_Favourites(ByVal Type As GameEx.Plugin.Favourites_Type, ByVal InfoPtr As IntPtr) As Boolean
        Dim Game_Info As Game_Info = CType(Marshal.PtrToStructure(InfoPtr, GetType(Game_Info)), Game_Info)

        If juke Is Nothing Then
            Check_And_Close_Forms()

            Dim Game_Name As String = Nothing
            Dim Favourite_Verb As String = Nothing

            ' An empty game name falls back to the ROM name.
            If Not Game_Info.GameName = Nothing And Not Game_Info.GameName = "" Then
                Game_Name = Game_Info.GameName
            Else
                Game_Name = Game_Info.ROMName
            End If

            ' Any other Type value leaves the verb as Nothing, so the dialog's second line is
            ' empty.
            Select Case Type
                Case Plugin.Favourites_Type.Add
                    Favourite_Verb = "was added to favorites!"
                Case Plugin.Favourites_Type.Remove
                    Favourite_Verb = "was removed from favorites!"
            End Select

            If Not xml.Read_Dialog_Setting() Then
                diag = New Dialog(Game_Name, Favourite_Verb, Nothing, Nothing, 10)
                Dim GameEx_Handle As IntPtr = IntPtr.Zero

                Try
                    GameEx_Handle = win.Get_Main_Window_Handle("GameEx")
                Catch ex As Exception
                    log.Log_Error("Error getting GameEx's window handle!", "Event_Timer")
                End Try

                diag.Show()

                If Not GameEx_Handle = IntPtr.Zero Then win.Set_Focus_Window(GameEx_Handle)
            End If
        End If

        Return True
    End Function

    Private Sub App_RunCommand(ByVal Type As App_CMD_Type, ByVal CMD_int As Integer, ByVal CMD_String As String, ByVal CMD_String2 As String)
        ' Builds one queue entry. For example, Type Log (11) with 0, "hi" and "" gives "11|0|hi|".
        ' Empty strings still produce their separators, so an entry always has four fields.
        GameExEventQueue.Add(Convert.ToString(Convert.ToInt32(Type)) & "|" & Convert.ToString(CMD_int) & "|" & CMD_String & "|" & CMD_String2)
    End Sub

    Public ReadOnly Property App_GetEvent() As String
        Get
            Return _App_GetEvent()
        End Get
    End Property

    Private Function _App_GetEvent() As String
        Dim sQueue As String = ""

        ' Returns the oldest entry and removes it, or an empty string when the queue is empty.
        ' Each read therefore consumes at most one command.
        If GameExEventQueue.Count > 0 Then
            sQueue = Convert.ToString(GameExEventQueue.Item(0))
            GameExEventQueue.RemoveAt(0)
        End If

        Return sQueue
    End Function

    Public Sub Dispose()
        ' The standard dispose pattern: the work runs once, and finalization is suppressed
        ' afterwards.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Private Sub Dispose(ByVal disposing As Boolean)
        ' The disposed flag makes repeated calls do nothing.
        If disposed Then Return
        If disposing Then
            ' Garbage collection is skipped during disposal. The jukebox form and high-score
            ' viewer are closed separately, because Check_And_Close_Forms does not touch them.
            Check_And_Close_Forms(False)

            If Not juke Is Nothing Then
                Try
                    juke.Close()
                    juke = Nothing
                Catch
                End Try
            End If

            If Not hs_disp_gx Is Nothing Then
                Try
                    hs_disp_gx.Close()
                    hs_disp_gx = Nothing
                Catch ex As Exception
                End Try
            End If
        End If
        disposed = True
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return "Game Info Plugin"
        End Get
    End Property

    Public ReadOnly Property Version() As String
        Get
            Return PluginInfo.Version
        End Get
    End Property

    Public ReadOnly Property Author() As String
        Get
            Return "Jane Doe"
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Further extend your GameExperience!"
        End Get
    End Property

    Public ReadOnly Property PluginType() As GameEx.Plugin_Type
        Get
            Return GameEx.Plugin_Type.Emulator
        End Get
    End Property

    Public ReadOnly Property PluginVersion() As String
        Get
            Return PluginInfo.PluginVersion
        End Get
    End Property

    ''' <summary>
    ''' Always creates a new jukebox form. Callers must make sure juke is Nothing first, or the old
    ''' form is left open without a reference.
    ''' </summary>
    Private Sub Show_Juke()
        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data(CydaLor.GameEx.Jukebox.Song, "JUKEBOX UI")

        juke = New Jukebox
        juke.Show()
    End Sub

    Private Sub Clear_Game_Info()
        ' Resets every stored field so the next game starts with no values carried over.
        ' Set_Game_Info calls it only when the game name changes.
        CydaLor.GameEx.Game.Info.Category = Nothing
        CydaLor.GameEx.Game.Info.Year = Nothing
        CydaLor.GameEx.Game.Info.Developer = Nothing
        CydaLor.GameEx.Game.Info.Publisher = Nothing
        CydaLor.GameEx.Game.Info.Rom_With_Ext = Nothing
        CydaLor.GameEx.Game.Info.Players = Nothing
        CydaLor.GameEx.Game.Info.Control = Nothing
        CydaLor.GameEx.Game.Info.Clone_Of = Nothing
        CydaLor.GameEx.Game.Info.Orientation = Nothing
        CydaLor.GameEx.Game.Info.Video_Width = Nothing
        CydaLor.GameEx.Game.Info.Video_Height = Nothing
        CydaLor.GameEx.Game.Info.Is_Cocktail = Nothing
        CydaLor.GameEx.Game.Info.Emulator_Number = Nothing
        CydaLor.GameEx.Game.Info.Emulator_Name = Nothing
        CydaLor.GameEx.Game.Info.Game_Name = Nothing
        CydaLor.GameEx.Game.Info.ROM_Path = Nothing
        CydaLor.GameEx.Game.Info.ROM_Name = Nothing
        CydaLor.GameEx.Game.Info.ROM_Filter = Nothing
        CydaLor.GameEx.Game.Info.Snap_Path = Nothing
        CydaLor.GameEx.Game.Info.Title_Path = Nothing
        CydaLor.GameEx.Game.Info.Video_Path = Nothing
        CydaLor.GameEx.Game.Info.System_Bio = Nothing
    End Sub

    ''' <summary>
    ''' Merges a host record into the shared info. A field is copied only when it has a value, so
    ''' later events for the same game fill gaps without erasing earlier data. A different game name
    ''' wipes everything first.
    ''' </summary>
    Private Sub Set_Game_Info(ByVal Info As Game_Info)
        If Not Info.GameName = Game_Using Then
            Clear_Game_Info()
            Game_Using = Info.GameName
        End If

        ' In Visual Basic, comparing a string with = to Nothing is also true for "", so an empty
        ' text counts as missing.
        If Not (Info.GameData.Category = Nothing) And Not Info.GameData.Category = "" Then CydaLor.GameEx.Game.Info.Category = Info.GameData.Category
        If Not (Info.GameData.Year = Nothing) And Not Info.GameData.Year = "" Then CydaLor.GameEx.Game.Info.Year = Info.GameData.Year
        If Not (Info.GameData.Developer = Nothing) And Not Info.GameData.Developer = "" Then CydaLor.GameEx.Game.Info.Developer = Info.GameData.Developer
        If Not (Info.GameData.Publisher = Nothing) And Not Info.GameData.Publisher = "" Then CydaLor.GameEx.Game.Info.Publisher = Info.GameData.Publisher
        If Not (Info.GameData.Description = Nothing) And Not Info.GameData.Description = "" Then CydaLor.GameEx.Game.Info.Rom_With_Ext = Info.GameData.Description
        If Not (Info.GameData.SystemBiography = Nothing) And Not Info.GameData.SystemBiography = "" Then CydaLor.GameEx.Game.Info.System_Bio = CydaLor.GameEx.Game.Strip_Bio_Formatting(Info.GameData.SystemBiography)
        If Not (Info.MameInfo.Players = Nothing) And Not Info.MameInfo.Players = "" Then CydaLor.GameEx.Game.Info.Players = Info.MameInfo.Players
        If Not (Info.MameInfo.Control = Nothing) And Not Info.MameInfo.Control = "" Then CydaLor.GameEx.Game.Info.Control = Info.MameInfo.Control
        If Not (Info.MameInfo.CloneOf = Nothing) And Not Info.MameInfo.CloneOf = "" Then CydaLor.GameEx.Game.Info.Clone_Of = Info.MameInfo.CloneOf
        If Not (Info.MameInfo.Orientation = Nothing) And Not Info.MameInfo.Orientation = "" Then CydaLor.GameEx.Game.Info.Orientation = Info.MameInfo.Orientation
        ' For an Integer, = Nothing means = 0, so only positive widths and heights are copied.
        If Not Info.MameInfo.VideoWidth = Nothing And Info.MameInfo.VideoWidth > 0 Then CydaLor.GameEx.Game.Info.Video_Width = Info.MameInfo.VideoWidth
        If Not Info.MameInfo.VideoHeight = Nothing And Info.MameInfo.VideoHeight > 0 Then CydaLor.GameEx.Game.Info.Video_Height = Info.MameInfo.VideoHeight
        ' Only True is copied, so a False never clears a True stored earlier for the same game.
        If Info.MameInfo.Cocktail Then CydaLor.GameEx.Game.Info.Is_Cocktail = Info.MameInfo.Cocktail
        ' Only positive emulator numbers are copied, because 0 equals Nothing for an Integer. A
        ' game on emulator 0 keeps whatever value is already stored.
        If Not Info.EmulatorNumber = Nothing And Info.EmulatorNumber > -1 Then CydaLor.GameEx.Game.Info.Emulator_Number = Info.EmulatorNumber
        If Not (Info.EmulatorName = Nothing) And Not Info.EmulatorName = "" Then CydaLor.GameEx.Game.Info.Emulator_Name = Info.EmulatorName
        If Not (Info.GameName = Nothing) And Not Info.GameName = "" Then CydaLor.GameEx.Game.Info.Game_Name = Info.GameName
        If Not (Info.ROMPath = Nothing) And Not Info.ROMPath = "" Then CydaLor.GameEx.Game.Info.ROM_Path = Info.ROMPath
        If Not (Info.ROMName = Nothing) And Not Info.ROMName = "" Then CydaLor.GameEx.Game.Info.ROM_Name = Info.ROMName
        If Not (Info.RomFilter = Nothing) And Not Info.RomFilter = "" Then CydaLor.GameEx.Game.Info.ROM_Filter = Info.RomFilter
        If Not (Info.SnapPath = Nothing) And Not Info.SnapPath = "" Then CydaLor.GameEx.Game.Info.Snap_Path = Info.SnapPath
        If Not (Info.TitlePath = Nothing) And Not Info.TitlePath = "" Then CydaLor.GameEx.Game.Info.Title_Path = Info.TitlePath
        If Not (Info.VideoPath = Nothing) And Not Info.VideoPath = "" Then CydaLor.GameEx.Game.Info.Video_Path = Info.VideoPath
    End Sub

    ''' <summary>
    ''' Builds a three-line pop-up from the stored info. Each line falls back through a fixed order
    ''' of fields. It shows the title image, or else a snapshot, or else the theme logo. If showing
    ''' fails, the form is closed and dropped so the next call starts fresh.
    ''' </summary>
    Private Sub Show_Game_Dialog()
        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Setting up game select dialog...")

        Dim Category_Line_One As String = Nothing
        Dim Category_Line_Two As String = Nothing
        Dim Category_Line_Three As String = Nothing
        Dim Game_Image As Image = Nothing

        Dim Image_Path As String
        Dim Path_Searcher As CydaLor.Searcher

        ' The first line is the game name, else the ROM name, else a fixed text.
        If Not CydaLor.GameEx.Game.Info.Game_Name = Nothing Then
            Category_Line_One = CydaLor.GameEx.Game.Info.Game_Name
        ElseIf Not CydaLor.GameEx.Game.Info.ROM_Name = Nothing Then
            Category_Line_One = CydaLor.GameEx.Game.Info.ROM_Name
        Else
            Category_Line_One = "Game was selected!"
        End If

        ' The second line is "Last played: " plus the stored date. Without a date it is the
        ' category with players in braces, for example "Shooter {2P}". Failing both, it is the
        ' emulator name.
        Category_Line_Two = xml.Read_Last_Played(CydaLor.GameEx.Game.Info.Emulator_Number.ToString(), CydaLor.GameEx.Game.Info.ROM_Name)

        If Not Category_Line_Two = Nothing Then
            Category_Line_Two = "Last played: " + Category_Line_Two
        ElseIf Not CydaLor.GameEx.Game.Info.Category = Nothing Then
            Category_Line_Two = CydaLor.GameEx.Game.Info.Category
            If Not CydaLor.GameEx.Game.Info.Players = Nothing Then Category_Line_Two = Category_Line_Two + " {" + CydaLor.GameEx.Game.Info.Players + "}"
        Else
            Category_Line_Two = CydaLor.GameEx.Game.Info.Emulator_Name
        End If

        ' For emulator 0 games with high-score support, the third line advertises the high score.
        ' Otherwise it is the developer with the year in brackets, for example "Acme [1985]", or
        ' the year alone.
        If CydaLor.GameEx.Game.Info.Emulator_Number = 0 Then
            If hs.Is_HiScore(CydaLor.GameEx.Game.Info.ROM_Name) Then
                Category_Line_Three = "Compete for this game's high score! Visit www.gameex.info for details!"
            End If
        End If

        If Category_Line_Three = Nothing Then
            If Not CydaLor.GameEx.Game.Info.Developer = Nothing Then
                Category_Line_Three = CydaLor.GameEx.Game.Info.Developer + " "
                If Not CydaLor.GameEx.Game.Info.Year = Nothing Then Category_Line_Three = Category_Line_Three + "[" + CydaLor.GameEx.Game.Info.Year + "]"
            ElseIf Not CydaLor.GameEx.Game.Info.Year = Nothing Then
                Category_Line_Three = CydaLor.GameEx.Game.Info.Year
            End If
        End If

        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Getting game select dialog image...")

        Path_Searcher = New CydaLor.Searcher()
        Image_Path = Nothing

        ' The title folder is searched in preference to the snapshot folder. The snapshot folder
        ' is used only when no title folder is set.
        If Not CydaLor.GameEx.Game.Info.Title_Path = Nothing And Not CydaLor.GameEx.Game.Info.Title_Path = "" Then
            Image_Path = Path_Searcher.Image_Search(CydaLor.GameEx.Game.Info.Title_Path, CydaLor.GameEx.Game.Info.ROM_Name)
        ElseIf Not CydaLor.GameEx.Game.Info.Snap_Path = Nothing And Not CydaLor.GameEx.Game.Info.Snap_Path = "" Then
            Image_Path = Path_Searcher.Image_Search(CydaLor.GameEx.Game.Info.Snap_Path, CydaLor.GameEx.Game.Info.ROM_Name)
        End If

        Path_Searcher = Nothing

        Game_Image = Nothing

        If Not Image_Path = Nothing Then
            ' Backslashes are turned into forward slashes before loading, and Image.FromFile
            ' throws if the file cannot be read.
            Game_Image = Image.FromFile(Image_Path.Replace("\", "/"))
            diag = New Dialog(Category_Line_One, Category_Line_Two, Category_Line_Three, Game_Image, 15)

        Else

            diag = New Dialog(Category_Line_One, Category_Line_Two, Category_Line_Three, CydaLor.Themes.Images.Dialog_Logo, 15)
        End If

        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Showing dialog...")

        Try
            diag.Show()
            If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Dialog displayed successfully!")
        Catch ex As Exception
            diag.Close()
            diag = Nothing
            If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Error("Could not display dialog!", "DIALOG DISPLAY", ex.StackTrace, "Show_Game_Dialog", "GameEx.Plugin")
        End Try
    End Sub

    ''' <summary>
    ''' The two-argument form puts the menu name on the middle line, between blank outer lines.
    ''' </summary>
    Private Sub Show_Menu_Dialog(ByVal Menu_Name As String, ByVal Logo_Name As String)
        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Getting menu select dialog image...")

        Dim Category_Line_One As String = " "
        Dim Category_Line_Two As String = Menu_Name
        Dim Category_Line_Three As String = " "
        Dim Game_Image As Image = Nothing
        Dim Image_Path As String
        Dim Path_Searcher As New CydaLor.Searcher()

        Image_Path = Nothing

        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Searching for menu image: " + Menu_Name)

        'Start by searching for a background and logo in the MegaMAME folders if MegaMAME Extreme is loaded...
        If CydaLor.Themes.Info.Theme_Name = "MegaMAME Extreme" AndAlso Directory.Exists(CydaLor.GameEx.Paths.MegaMAME_Path) Then Image_Path = Path_Searcher.Image_Search(CydaLor.GameEx.Paths.MegaMAME_Path, Logo_Name)

        ' If the theme-specific search found nothing, the logo folder of the configured theme is
        ' tried. Only if that folder does not exist is the default logo folder used. An existing
        ' folder that lacks the logo does not fall through to the default.
        If Image_Path = Nothing Then
            If Directory.Exists(CydaLor.GameEx.Paths.Theme_Logo_Path(CydaLor.GameEx.General.Settings.Theme_Name)) Then
                Image_Path = Path_Searcher.Image_Search(CydaLor.GameEx.Paths.Theme_Logo_Path(CydaLor.GameEx.General.Settings.Theme_Name), Logo_Name)
            ElseIf Directory.Exists(CydaLor.GameEx.Paths.Theme_Default_Logo_Path) Then
                If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Using default path: " & CydaLor.GameEx.Paths.Theme_Default_Logo_Path)
                Image_Path = Path_Searcher.Image_Search(CydaLor.GameEx.Paths.Theme_Default_Logo_Path, Logo_Name)
            End If
        End If

        Path_Searcher = Nothing

        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("IMAGE PATH: " + Image_Path)

        Game_Image = Nothing

        If Not Image_Path = Nothing Then
            Game_Image = Image.FromFile(Image_Path.Replace("\", "/"))
            menu_diag = New Dialog(Category_Line_One, Category_Line_Two, Category_Line_Three, Game_Image)

        Else

            menu_diag = New Dialog(Category_Line_One, Category_Line_Two, Category_Line_Three, CydaLor.Themes.Images.Dialog_Logo)
        End If

        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Showing menu dialog...")

        Try
            menu_diag.Show()
            If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Menu dialog displayed successfully!")
        Catch ex As Exception
            menu_diag.Close()
            menu_diag = Nothing
            If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Error("Could not display emulator dialog!", "EMU DIALOG DISPLAY", ex.StackTrace, "Show_Emulator_Dialog", "GameEx.Plugin")
        End Try
    End Sub

    ''' <summary>
    ''' This overload puts the menu name on the first line and the description on the third. It
    ''' searches for the logo in the same order as the two-argument form.
    ''' </summary>
    Private Sub Show_Menu_Dialog(ByVal Menu_Name As String, ByVal Logo_Name As String, ByVal Menu_Description As String)
        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Getting menu select dialog image...")

        Dim Category_Line_One As String = Menu_Name
        Dim Category_Line_Two As String = " "
        Dim Category_Line_Three As String = Menu_Description
        Dim Game_Image As Image = Nothing
        Dim Image_Path As String
        Dim Path_Searcher As New CydaLor.Searcher()

        Image_Path = Nothing

        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Searching for menu image: " + Menu_Name)

        'Start by searching for a background and logo in the MegaMAME folders if MegaMAME Extreme is loaded...
        If CydaLor.Themes.Info.Theme_Name = "MegaMAME Extreme" AndAlso Directory.Exists(CydaLor.GameEx.Paths.MegaMAME_Path) Then Image_Path = Path_Searcher.Image_Search(CydaLor.GameEx.Paths.MegaMAME_Path, Logo_Name)

        If Image_Path = Nothing Then
            If Directory.Exists(CydaLor.GameEx.Paths.Theme_Logo_Path(CydaLor.GameEx.General.Settings.Theme_Name)) Then
                Image_Path = Path_Searcher.Image_Search(CydaLor.GameEx.Paths.Theme_Logo_Path(CydaLor.GameEx.General.Settings.Theme_Name), Logo_Name)
            ElseIf Directory.Exists(CydaLor.GameEx.Paths.Theme_Default_Logo_Path) Then
                If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Using default path: " & CydaLor.GameEx.Paths.Theme_Default_Logo_Path)
                Image_Path = Path_Searcher.Image_Search(CydaLor.GameEx.Paths.Theme_Default_Logo_Path, Logo_Name)
            End If
        End If

        Path_Searcher = Nothing

        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("IMAGE PATH: " + Image_Path)

        Game_Image = Nothing

        If Not Image_Path = Nothing Then
            Game_Image = Image.FromFile(Image_Path.Replace("\", "/"))
            menu_diag = New Dialog(Category_Line_One, Category_Line_Two, Category_Line_Three, Game_Image)

        Else

            menu_diag = New Dialog(Category_Line_One, Category_Line_Two, Category_Line_Three, CydaLor.Themes.Images.Dialog_Logo)
        End If

        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Showing menu dialog...")

        Try
            menu_diag.Show()
            If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Menu dialog displayed successfully!")
        Catch ex As Exception
            menu_diag.Close()
            menu_diag = Nothing
            If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Error("Could not display emulator dialog!", "EMU DIALOG DISPLAY", ex.StackTrace, "Show_Emulator_Dialog", "GameEx.Plugin")
        End Try
    End Sub

    ''' <summary>
    ''' Finds the emulator that Event_EmulatorLoad named and shows its logo dialog. The whole body
    ''' sits in an outer Try, so an INI or image failure only logs and never reaches the host.
    ''' </summary>
    Private Sub Show_Emulator_Dialog()
        Try
            If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Getting emulator select dialog image...")

            Dim Category_Line_One As String = " "
            Dim Category_Line_Two As String
            Dim Category_Line_Three As String = " "
            Dim Game_Image As Image = Nothing
            Dim Image_Path As String
            Dim Path_Searcher As CydaLor.Searcher
            Dim Gex_INI As New CydaLor.INI_File
            Gex_INI.Load(CydaLor.GameEx.INIs.GameEx)

            ' An empty theme name is replaced with the default theme and written back to the
            ' shared settings. Later logo lookups therefore always have a theme.
            If CydaLor.GameEx.General.Settings.Theme_Name = Nothing Or CydaLor.GameEx.General.Settings.Theme_Name = "" Then CydaLor.GameEx.General.Settings.Theme_Name = "Default - Default"

            If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("THEME LOCATION: " + CydaLor.GameEx.General.Settings.Theme_Name)

            ' The special name, or the host's general title text, maps to the fixed number 1000.
            ' Only the name-matched branches below set the title, page name and logo, so this path
            ' keeps their previous values.
            If CydaLor.GameEx.Emulator.Info.Load_Name = "MAME" Or CydaLor.GameEx.Emulator.Info.Load_Name = Gex_INI.GetKeyValue("General", "TitleText") Then
                CydaLor.GameEx.Emulator.Info.Emulator_Number = 1000
            Else
                Dim CurPageName As String
                Dim CurTitleText As String
                Dim Num As Integer

                CydaLor.GameEx.Emulator.Info.Emulator_Number = 0
                ' Sections Emulator_1 through Emulator_255 are scanned in order, matching first on
                ' the start page name. The first match wins and records its number; if nothing
                ' matches, the number stays 0.
                For Num = 1 To 255
                    CurPageName = Gex_INI.GetKeyValue("Emulator_" + Num.ToString, "STARTPAGENAME")

                    If CydaLor.GameEx.Emulator.Info.Load_Name = CurPageName Then
                        CydaLor.GameEx.Emulator.Info.Title_Text_Name = Gex_INI.GetKeyValue("Emulator_" + Num.ToString, "TITLETEXT")
                        CydaLor.GameEx.Emulator.Info.Start_Page_Name = Gex_INI.GetKeyValue("Emulator_" + Num.ToString, "STARTPAGENAME")
                        CydaLor.GameEx.Emulator.Info.Emulator_Logo = Gex_INI.GetKeyValue("Emulator_" + Num.ToString, "STARTPAGELOGO")
                        CydaLor.GameEx.Emulator.Info.Emulator_Number = Num

                        Exit For
                    End If
                Next

                ' Only when no start page name matched is the scan repeated against each section's
                ' title text.
                If CydaLor.GameEx.Emulator.Info.Emulator_Number = 0 Then
                    For Num = 1 To 255
                        CurTitleText = Gex_INI.GetKeyValue("Emulator_" + Num.ToString, "TITLETEXT")

                        If CydaLor.GameEx.Emulator.Info.Load_Name = CurTitleText Then
                            CydaLor.GameEx.Emulator.Info.Title_Text_Name = Gex_INI.GetKeyValue("Emulator_" + Num.ToString, "TITLETEXT")
                            CydaLor.GameEx.Emulator.Info.Start_Page_Name = Gex_INI.GetKeyValue("Emulator_" + Num.ToString, "STARTPAGENAME")
                            CydaLor.GameEx.Emulator.Info.Emulator_Logo = Gex_INI.GetKeyValue("Emulator_" + Num.ToString, "STARTPAGELOGO")
                            CydaLor.GameEx.Emulator.Info.Emulator_Number = Num

                            Exit For
                        End If
                    Next
                End If
            End If

            Gex_INI = Nothing

            If CydaLor.Logger.Setup.Debug_Mode Then
                log.Log_Data("EMU NAME (TT): " + CydaLor.GameEx.Emulator.Info.Title_Text_Name)
                log.Log_Data("EMU NAME (SP): " + CydaLor.GameEx.Emulator.Info.Start_Page_Name)
                log.Log_Data("EMU LOGO: " + CydaLor.GameEx.Emulator.Info.Start_Page_Name)
                log.Log_Data("EMU NUMBER: " + CydaLor.GameEx.Emulator.Info.Emulator_Number.ToString())
                log.Log_Data("Setting up emulator select dialog...")
            End If

            Category_Line_Two = CydaLor.GameEx.Emulator.Info.Title_Text_Name
            Path_Searcher = New CydaLor.Searcher()
            Image_Path = Nothing
            'Start by searching for a background and logo in the MegaMAME folders if MegaMAME Extreme is loaded...
            Select Case CydaLor.GameEx.Emulator.Info.Emulator_Number
                ' Number 1000 looks for a logo named "mame" under the special theme first, then in
                ' the configured theme's logo folder. Number 0, meaning no match, uses no image,
                ' so the theme's default dialog logo appears.
                Case 1000
                    If CydaLor.Themes.Info.Theme_Name = "MegaMAME Extreme" AndAlso Directory.Exists(CydaLor.GameEx.Paths.MegaMAME_Path) Then Image_Path = Path_Searcher.Image_Search(CydaLor.GameEx.Paths.MegaMAME_Path, "mame")
                    If Image_Path = Nothing Then Image_Path = Path_Searcher.Image_Search(CydaLor.GameEx.Paths.Theme_Logo_Path(CydaLor.GameEx.General.Settings.Theme_Name), "mame")
                Case 0
                    Image_Path = Nothing
                Case Else
                    If CydaLor.Logger.Setup.Debug_Mode Then
                        log.Log_Data("Found emulator " + CydaLor.GameEx.Emulator.Info.Emulator_Number.ToString() + " " + CydaLor.GameEx.Emulator.Info.Title_Text_Name)
                        log.Log_Data("Using logo: " + CydaLor.GameEx.Emulator.Info.Emulator_Logo)
                        log.Log_Data("Using path: " + CydaLor.GameEx.Paths.Theme_Logo_Path(CydaLor.GameEx.General.Settings.Theme_Name))
                    End If

                    If CydaLor.Themes.Info.Theme_Name = "MegaMAME Extreme" AndAlso Directory.Exists(CydaLor.GameEx.Paths.MegaMAME_Path) Then Image_Path = Path_Searcher.Image_Search(CydaLor.GameEx.Paths.MegaMAME_Path, CydaLor.GameEx.Emulator.Info.Emulator_Logo)

                    ' Other emulators search for their configured logo name only when one is set.
                    ' They try the configured theme's folder first and the default folder second.
                    If Image_Path = Nothing Then
                        If Directory.Exists(CydaLor.GameEx.Paths.Theme_Logo_Path(CydaLor.GameEx.General.Settings.Theme_Name)) And Not CydaLor.GameEx.Emulator.Info.Emulator_Logo = Nothing And Not CydaLor.GameEx.Emulator.Info.Emulator_Logo = "" Then
                            Image_Path = Path_Searcher.Image_Search(CydaLor.GameEx.Paths.Theme_Logo_Path(CydaLor.GameEx.General.Settings.Theme_Name), CydaLor.GameEx.Emulator.Info.Emulator_Logo)
                        ElseIf Directory.Exists(CydaLor.GameEx.Paths.Theme_Default_Logo_Path) And Not CydaLor.GameEx.Emulator.Info.Emulator_Logo = Nothing And Not CydaLor.GameEx.Emulator.Info.Emulator_Logo = "" Then
                            If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Using default path: " + CydaLor.GameEx.Paths.Theme_Default_Logo_Path)
                            Image_Path = Path_Searcher.Image_Search(CydaLor.GameEx.Paths.Theme_Default_Logo_Path, CydaLor.GameEx.Emulator.Info.Emulator_Logo)
                        Else : Image_Path = Nothing

                        End If
                    End If
            End Select

            Path_Searcher = Nothing

            If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("IMAGE PATH: " + Image_Path)

            Game_Image = Nothing

            If Not Image_Path = Nothing Then
                Game_Image = Image.FromFile(Image_Path.Replace("\", "/"))
                emu_diag = New Dialog(Category_Line_One, Category_Line_Two, Category_Line_Three, Game_Image)

            Else

                emu_diag = New Dialog(Category_Line_One, Category_Line_Two, Category_Line_Three, CydaLor.Themes.Images.Dialog_Logo)
            End If

            If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Showing emulator dialog...")

            Try
                emu_diag.Show()
                If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Emulator dialog displayed successfully!")
            Catch ex As Exception
                emu_diag.Close()
                emu_diag = Nothing
                If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Error("Could not display emulator dialog!", "EMU DIALOG DISPLAY", ex.StackTrace, "Show_Emulator_Dialog", "GameEx.Plugin")
            End Try
        Catch ex As Exception
            ' Any failure above is logged here and swallowed, and no dialog appears.
            log.Log_Error("Could not display emulator dialog!")
        End Try
    End Sub

    ''' <summary>
    ''' Sets up the log, loads the settings file and copies its values into the shared settings of
    ''' the jukebox, attract, viewer and dialog forms. Those forms read these shared settings rather
    ''' than the file, so this must run before any of them is created.
    ''' </summary>
    Private Sub Initialize_Plugin(ByVal Info As GameExInfo)
        CydaLor.Logger.Setup.Log_File = Path.Combine(Application.StartupPath, "PLUGINS\Game Info\GameInfo.log")

        ' The log folder is created if it is missing, so the first log write cannot fail on a
        ' missing path.
        If Not Directory.Exists(Path.GetDirectoryName(CydaLor.Logger.Setup.Log_File)) Then
            Directory.CreateDirectory(Path.GetDirectoryName(CydaLor.Logger.Setup.Log_File))
        End If

        If CydaLor.Logger.Setup.Debug_Mode Then
            log.Initialize("Game Data Plugin", PluginInfo.Version, True)
        Else
            log.Initialize("Game Data Plugin", PluginInfo.Version)
        End If

        log.Log_Data("GameEx", Info.GameExVersion + " initialized OK!")

        If Directory.Exists(Path.Combine(Application.StartupPath, "PLUGINS\Game Info\Resources")) Then log.Log_Data("Resources folder has been depreciated! Please use the theme feature instead!", "NOTICE")

        ' The settings file is loaded before any Read_ call. Every later step in this method and
        ' in the event handlers depends on it.
        xml.Load(Path.Combine(Application.StartupPath, "PLUGINS\Game Info\Settings.xml"))

        If xml.Read_Debug_Setting() Then
            log.Log_Data("Debug Mode initialized!", "PLUGIN DEBUG")
            CydaLor.Logger.Setup.Debug_Mode = True
        End If

        ' The running plugin version is recorded in the settings file on every start.
        xml.Write_Plugin_Version(PluginInfo.Version)

        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Loading settings!", "INIT PLUGIN")

        If xml.Check_For_Custom_Labels() Then
            If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Loading custom labels!", "INIT PLUGIN")
            xml.Load_Custom_Labels()
        End If

        Jukebox.Settings.Disable_Juke = xml.Read_Jukebox_Setting()
        Jukebox.Settings.Default_Screen = xml.Read_Default_Juke_Screen()

        Attract.Settings.Disable = xml.Read_Attract_Setting()
        Attract.Settings.Default_Screen = xml.Read_Default_Attract_Screen()

        Visualizer.Settings.Default_Screen = xml.Read_Default_Game_Screen()
        Visualizer.Settings.CP_Enabled = xml.Read_CPanel_Setting()

        ' The dialog screen is taken from the jukebox screen setting, so dialogs appear on the
        ' same screen as the jukebox.
        Dialog.Settings.Default_Screen = xml.Read_Default_Juke_Screen()

        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Getting theme settings!", "INIT PLUGIN")

        If xml.Check_For_Theme() Then xml.Load_Theme_Images()

        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Importing language settings!", "INIT PLUGIN")
        ' General settings and language text are loaded last. The menu and emulator dialogs read
        ' their labels and theme name from them.
        CydaLor.GameEx.General.Load_General_Settings()
        CydaLor.GameEx.Language.Load_Language_INI()
    End Sub

    ''' <summary>
    ''' Runs on a worker thread started by Initialize. Last.FM use is switched on from the settings
    ''' only if the host answers a ping within 5000 ms. A ping error turns it off, and with no
    ''' network the setting is left untouched.
    ''' </summary>
    Private Sub Check_LastFM_Connection()
        If My.Computer.Network.IsAvailable Then
            Try
                Dim Is_Alive As Boolean = My.Computer.Network.Ping("www.last.fm", 5000)

                If Is_Alive Then Jukebox.Settings.Use_LastFM = xml.Read_LastFM_Setting()
            Catch ex As Exception
                Jukebox.Settings.Use_LastFM = False
                log.Log_Error("Could not find Last.FM, so not using!")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs on a worker thread. It checks the network, waits, downloads the plugin list and stores
    ''' the details of the entry named game_info in Updater_Info. Event_Timer picks up Show_Update
    ''' later on the host's thread. The early returns for no network, a failed ping or a failed
    ''' download skip the high-score refresh.
    ''' </summary>
    Private Sub Check_Plugin_Version()
        Dim Is_Alive As Boolean = False

        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Checking for network connectivity...", "VER CHECK")

        ' A version text containing "u" skips the online check entirely but still refreshes the
        ' high-score data.
        If PluginInfo.Version.Contains("u") Then
            log.Log_Data("Beta build detected, so not updatiung!", "VER CHECK")

            log.Log_Data("Checking HiScore version...", "VER CHECK")
            Check_HiScore_Version()

            log.Log_Data("Update check completed!", "VER CHECK")
            Return
        End If

        If My.Computer.Network.IsAvailable Then
            If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Network available! Pinging CydaLor...", "VER CHECK")
            Try
                ' A ping timeout of 10000 ms. A failed ping returns quietly, and a ping error is
                ' logged before returning.
                Is_Alive = My.Computer.Network.Ping("updates.example", 10000)
                If Not Is_Alive Then
                    If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Could not ping updates.example!", "VER CHECK")
                    log.Log_Data("Update check complete!")
                    Return
                Else
                    If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Ping was successful!", "VER CHECK")
                End If
            Catch ex As Exception
                log.Log_Error("Could not find CydaLor! Exiting updater!")
                Return
            End Try
        Else
            log.Log_Data("Update check complete!")
            Return
        End If

        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Sleeping...", "VER CHECK")
        ' Pauses the worker thread for 15 seconds before the download. The host keeps running,
        ' because this is not its thread.
        System.Threading.Thread.Sleep(15000)

        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Fetching XML...", "VER CHECK")

        Dim Up_Doc As XmlDocument = New XmlDocument()
        Dim Up_Settings As New XmlReaderSettings()
        ' DTD processing is set to Ignore, so any document type declaration in the downloaded list
        ' is skipped rather than processed.
        Up_Settings.DtdProcessing = DtdProcessing.Ignore
        Try
            Using Up_Reader As XmlReader = XmlReader.Create("http://updates.example/downloads/plugins/plugin_list.xml", Up_Settings)
                Up_Doc.Load(Up_Reader)
            End Using
        Catch ex As Exception
            log.Log_Error("Could not load the update list! Exiting updater!")
            Return
        End Try

        If CydaLor.Logger.Setup.Debug_Mode Then
            log.Log_Data("XML loaded!", "VER CHECK")
            log.Log_Data("Parsing...", "VER CHECK")
        End If

        Dim Entry_Node As XmlElement = Up_Doc.DocumentElement
        Dim Query As String = "plugin"
        ' Only direct children of the root named plugin are examined. If several entries are named
        ' game_info, the values of the last one remain.
        Dim Entries As XmlNodeList = Entry_Node.SelectNodes(Query)

        For Each entry As XmlElement In Entries
            If entry.HasAttribute("name") Then
                Dim Name As String = entry.GetAttribute("name")

                If Name = "game_info" Then
                    If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Checking version!", "VER CHECK")
                    For Each Child As XmlNode In entry.ChildNodes
                        Select Case Child.Name.ToLower
                            Case "version"
                                Updater_Info.Available_Version = Child.InnerText
                            Case "dl_url"
                                Updater_Info.Download_URL = Child.InnerText
                            Case "desc"
                                Updater_Info.Description = Child.InnerText
                            Case "changelog"
                                ' The release attribute is copied only when present. Underscores
                                ' are turned into slashes, so "01_02_03" is stored as "01/02/03".
                                If Child.Attributes("release") IsNot Nothing AndAlso Child.Attributes("release").Specified Then Updater_Info.Release_Date = Child.Attributes("release").Value.Replace("_", "/")
                                Updater_Info.ChangeLog = Child.InnerText
                        End Select
                    Next
                    If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Finished parsing update XML!")
                End If
            End If
        Next

        Up_Doc = Nothing

        ' The check runs only when a version was found, the versions differ as text and the current version has no "b".
        If Not Updater_Info.Available_Version = Nothing And Not Updater_Info.Available_Version = PluginInfo.Version And Not PluginInfo.Version.Contains("b") Then
            Try
                ' Dots are removed and each text is converted to an Integer, with "b" also
                ' stripped from the available version. For example, "2.1.0" becomes 210 and
                ' "2.0.9" becomes 209, and since 210 > 209 the notice is flagged.
                Dim Available_Version As Integer = Updater_Info.Available_Version.Replace(".", "").Replace("b", "")
                Dim Current_Version As Integer = PluginInfo.Version.Replace(".", "")

                If Available_Version > Current_Version Then
                    If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Update detected!", "VER CHECK")
                    Updater_Info.Show_Update = True
                End If
            Catch ex As Exception
                ' If either text contains other characters, the conversion throws, and the notice
                ' is flagged regardless.
                If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Could not compare update versions... Updating anyway!", "VER CHECK")
                Updater_Info.Show_Update = True
            End Try
        Else
            log.Log_Data("Plugin is up to date!", "VER CHECK")
        End If

        log.Log_Data("Checking HiScore version...", "VER CHECK")
        Check_HiScore_Version()

        log.Log_Data("Update check completed!", "VER CHECK")
    End Sub

    ''' <summary>
    ''' Builds the update notice from the values the version check stored. It assigns ud_diag, which
    ''' Check_And_Close_Forms closes before any other dialog opens.
    ''' </summary>
    Private Sub Show_Update_Dialog()
        log.Log_Data("New version available! (" + Updater_Info.Available_Version + ")")

        Dim Category_Line_One As String = "An update of Game Info is available!"
        Dim Category_Line_Two As String = "New version: " + Updater_Info.Available_Version + " {Current: 1.2.1}"
        Dim Category_Line_Three As String = "Download the new version at " + Updater_Info.Download_URL
        Dim Update_Icon As Image = My.Resources.update_icon

        ud_diag = New Dialog(Category_Line_One, Category_Line_Two, Category_Line_Three, Update_Icon, 20)

        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Update dialog is ready to show!", "UPDATE DIAG")

        Try
            ud_diag.Show()
        Catch ex As Exception
            log.Log_Error("Could not show update dialog!")
        End Try
    End Sub

    ''' <summary>
    ''' Closes the four short-lived dialogs if open and sets their fields to Nothing, logging close
    ''' errors only in debug mode. The jukebox, viewer, attract and high-score forms are left alone.
    ''' Garbage collection runs afterwards unless the caller passes False, as Dispose does.
    ''' </summary>
    Private Sub Check_And_Close_Forms(Optional ByVal Collect_Garbage As Boolean = True)
        If Not ud_diag Is Nothing Then
            Try
                ud_diag.Close()
            Catch ex As Exception
                If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Error("Could not close the update dialog!")
            End Try

            ud_diag = Nothing
        End If

        If Not emu_diag Is Nothing Then
            Try
                emu_diag.Close()
            Catch ex As Exception
                If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Error("Could not close the emulator dialog!")
            End Try

            emu_diag = Nothing
        End If

        If Not menu_diag Is Nothing Then
            Try
                menu_diag.Close()
            Catch ex As Exception
                If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Error("Could not close the menu dialog!")
            End Try

            menu_diag = Nothing
        End If

        If Not diag Is Nothing Then
            Try
                diag.Close()
            Catch ex As Exception
                If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Error("Could not close the GameEx dialog!")
            End Try

            diag = Nothing
        End If

        If Collect_Garbage Then System.GC.Collect()
    End Sub

    ''' <summary>
    ''' Maps Menu_Using to a localized title and a logo file name, then shows the matching dialog.
    ''' It runs only when no jukebox form exists and dialogs are enabled. Each branch closes the old
    ''' dialog first and hands focus back to the host afterwards.
    ''' </summary>
    Private Sub Show_MenuChange_Event()
        If juke Is Nothing And Not xml.Read_Dialog_Setting() Then
            Select Case Menu_Using

                Case MenuNumber_Type.LastPlayed
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.Last_Played_Start, "last")
                    win.Set_Focus_Window(GameEx_Handle)

                Case MenuNumber_Type.MostPlayed
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.Most_Played_Start, "most")
                    win.Set_Focus_Window(GameEx_Handle)

                Case MenuNumber_Type.Emulator_Selected
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Emulator_Dialog()
                    win.Set_Focus_Window(GameEx_Handle)

                Case MenuNumber_Type.Media
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.Media_Start, "media")
                    win.Set_Focus_Window(GameEx_Handle)

                Case MenuNumber_Type.Search
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.Search_Start, "search")
                    win.Set_Focus_Window(GameEx_Handle)

                Case MenuNumber_Type.YouTube
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.YouTube, "youtube")
                    win.Set_Focus_Window(GameEx_Handle)

                Case MenuNumber_Type.GamesAndApps
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.Apps_Start, "apps")
                    win.Set_Focus_Window(GameEx_Handle)

                Case MenuNumber_Type.CPViewer
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.View_Controls, "control")
                    win.Set_Focus_Window(GameEx_Handle)

                Case MenuNumber_Type.DVD
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.DVD_On_Disk_Start, "dvd")
                    win.Set_Focus_Window(GameEx_Handle)

                Case MenuNumber_Type.ExitMenu
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.Control_Start, "exit")
                    win.Set_Focus_Window(GameEx_Handle)

                Case MenuNumber_Type.Karaoke
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.Karaoke_Start, "karaoke")
                    win.Set_Focus_Window(GameEx_Handle)

                ' The last-game menu reuses the Last Played title but with the "mame" logo.
                Case MenuNumber_Type.LastMameGame
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.Last_Played_Start, "mame")
                    win.Set_Focus_Window(GameEx_Handle)

                Case MenuNumber_Type.News
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.News, "news")
                    win.Set_Focus_Window(GameEx_Handle)

                Case MenuNumber_Type.Pictures
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.Pictures, "pictures")
                    win.Set_Focus_Window(GameEx_Handle)

                Case MenuNumber_Type.Radio
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.Radio, "radio")
                    win.Set_Focus_Window(GameEx_Handle)

                Case MenuNumber_Type.ThemePicker
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.Theme_Picker_Start, "themes")
                    win.Set_Focus_Window(GameEx_Handle)

                Case MenuNumber_Type.Videos
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.Video_Start, "video")
                    win.Set_Focus_Window(GameEx_Handle)

                Case MenuNumber_Type.Favorites
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.Favorites_Start, "mamefavor")
                    win.Set_Focus_Window(GameEx_Handle)

                Case MenuNumber_Type.External_Apps
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.Apps_Start, "apps")
                    win.Set_Focus_Window(GameEx_Handle)

                Case MenuNumber_Type.Library
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.Media_Player_Start, "folder")
                    win.Set_Focus_Window(GameEx_Handle)

                Case MenuNumber_Type.NetFlix
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.NetFlix, "netflix")
                    win.Set_Focus_Window(GameEx_Handle)

                Case MenuNumber_Type.Start
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.Start, "gameextext")
                    win.Set_Focus_Window(GameEx_Handle)

                Case MenuNumber_Type.EmulatedGames
                    Check_And_Close_Forms()
                    Dim GameEx_Handle As IntPtr = win.Get_Main_Window_Handle("GameEx")
                    Show_Menu_Dialog(CydaLor.GameEx.Language.Text.Emu_Start, "emus")
                    win.Set_Focus_Window(GameEx_Handle)

            End Select
        End If
    End Sub

    Private Sub Save_XML()
        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Saving current game settings...", "XML GAME SAVE")

        xml.Save()

        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Game settings were saved successfully!", "XML GAME SAVE")
    End Sub

    ''' <summary>
    ''' Reads the host's attract new-game timer from its INI, using the key name exactly as the host
    ''' writes it. The result is passed to the attract info form. A missing key or non-numeric text
    ''' gives 0; for example, "30" gives 30 and "abc" gives 0.
    ''' </summary>
    Private Function Get_GameEx_Attract_Timer() As Integer
        Dim Num As Integer = 0
        Dim Gex_INI As New CydaLor.INI_File()
        Gex_INI.Load(CydaLor.GameEx.INIs.GameEx)

        Dim Str_Num As String = Gex_INI.GetKeyValue("General", "AtractModeNewGameTimer")

        If Not Str_Num = Nothing Then 'Check if GameEx Stores Timer data
            Try
                Num = CInt(Str_Num)
            Catch ex As Exception
                Num = 0
            End Try
        End If

        Return Num
    End Function

    ''' <summary>
    ''' Replaces any open attract info form with a new one for the current game. Favourite and
    ''' played status come from the host database, and the timer and images come from the helper
    ''' functions below.
    ''' </summary>
    Private Sub Start_Attract_Info()
        If Not atr_info Is Nothing Then
            Try
                atr_info.Close()
                atr_info = Nothing
            Catch ex As Exception
                log.Log_Error("Could not close Attract Mode Info!")
            End Try
        End If

        Dim Is_Favorite As Boolean = CydaLor.GameEx.MDB.GameExData.Is_Favorite
        Dim Has_Been_Played As Boolean = CydaLor.GameEx.MDB.GameExData.Has_Been_Played
        atr_info = New Attract_Info(Get_GameEx_Attract_Timer(), Get_Game_Icon(), Get_Marquee_Image(), Is_Favorite, Has_Been_Played)

        atr_info.Show()

        If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("Showing Attract Mode Info!")
    End Sub

    ''' <summary>
    ''' Only emulator 0 games get an icon, looked up by ROM name under the host's icon path. Every
    ''' other case returns Nothing.
    ''' </summary>
    Private Function Get_Game_Icon() As Image
        Dim game_icon As Image = Nothing
        Dim Gex_INI As New CydaLor.INI_File()
        Gex_INI.Load(CydaLor.GameEx.INIs.GameEx)

        If CydaLor.GameEx.Game.Info.Emulator_Number = 0 Then
            Dim Icon_Rel_Path As String = Gex_INI.GetKeyValue("General", "ICONPath")

            If Not Icon_Rel_Path = Nothing Then
                Dim Path_Searcher As New CydaLor.Searcher()
                Dim Image_Path As String = Path_Searcher.Icon_Search(Icon_Rel_Path, CydaLor.GameEx.Game.Info.ROM_Name)

                If Not Image_Path = Nothing And File.Exists(Image_Path) Then
                    game_icon = Image.FromFile(Image_Path.Replace("\", "/"))
                    Return game_icon
                End If
            End If
        End If

        Return Nothing
    End Function

    Private Function Get_Marquee_Image() As Image
        Dim Resource_Image As Image = Nothing

        ' For emulator 0, the marquee folder from the host INI is searched by ROM name, and
        ' Nothing is returned when it is not found. Other emulators search their snapshot folder
        ' instead and fall back to the built-in placeholder image.
        If CydaLor.GameEx.Game.Info.Emulator_Number = 0 Then
            Dim Gex_INI As New CydaLor.INI_File()
            Gex_INI.Load(CydaLor.GameEx.INIs.GameEx)
            Dim Marquee_Path As String = Gex_INI.GetKeyValue("General", "MarqueePath")

            If Not Marquee_Path = Nothing Then
                Dim Path_Searcher As New CydaLor.Searcher()
                Dim Image_Path As String = Path_Searcher.Image_Search(Marquee_Path, CydaLor.GameEx.Game.Info.ROM_Name)

                If Not Image_Path = Nothing And File.Exists(Image_Path) Then
                    Resource_Image = Image.FromFile(Image_Path.Replace("\", "/"))
                    Return Resource_Image
                End If
            End If
        Else

            Dim Path_Searcher As New CydaLor.Searcher()
            Dim Image_Path As String = Path_Searcher.Image_Search(CydaLor.GameEx.Game.Info.Snap_Path, CydaLor.GameEx.Game.Info.ROM_Name)

            If Not Image_Path = Nothing And File.Exists(Image_Path) Then
                Resource_Image = Image.FromFile(Image_Path.Replace("\", "/"))
                Return Resource_Image
            End If

            Return My.Resources.noimg
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Like the emulator 0 branch of Get_Marquee_Image, but it searches the host's panel folder.
    ''' Every miss returns Nothing.
    ''' </summary>
    Private Function Get_CPanel_Image() As Image
        Dim Resource_Image As Image = Nothing
        If CydaLor.GameEx.Game.Info.Emulator_Number = 0 Then
            Dim Gex_INI As New CydaLor.INI_File()
            Gex_INI.Load(CydaLor.GameEx.INIs.GameEx)
            Dim Panel_Path As String = Gex_INI.GetKeyValue("General", "PanelPath")

            If Not Panel_Path = Nothing Then
                Dim Path_Searcher As New CydaLor.Searcher()
                Dim Image_Path As String = Path_Searcher.Image_Search(Panel_Path, CydaLor.GameEx.Game.Info.ROM_Name)

                If Not Image_Path = Nothing And File.Exists(Image_Path) Then
                    Resource_Image = Image.FromFile(Image_Path.Replace("\", "/"))
                    Return Resource_Image
                End If
            End If
        End If

        Return Nothing
    End Function
    ''' <summary>
    ''' Closes any open viewer and opens a new one on the jukebox screen. If showing fails, the new
    ''' form is closed and the field reset, so the next call starts clean.
    ''' </summary>
    Private Sub Show_HiScore_Dialog()
        If Not hs_disp_gx Is Nothing Then
            Try
                hs_disp_gx.Close()
                hs_disp_gx = Nothing
            Catch ex As Exception
                log.Log_Data(ex.Message, "HiScore Viewer")
            End Try
        End If

        hs_disp_gx = New HiScoreDisplay(xml.Read_Default_Juke_Screen(), 30)

        Try
            hs_disp_gx.Show()

            If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Data("High Score viewer displayed successfully!")
        Catch ex As Exception
            hs_disp_gx.Close()
            hs_disp_gx = Nothing
            If CydaLor.Logger.Setup.Debug_Mode Then log.Log_Error("Could not display High Score Viewer!", "HiSCORE DISPLAY", ex.StackTrace, "Show_Game_Dialog", "GameEx.Plugin")
        End Try
    End Sub

    ''' <summary>
    ''' Updates the high-score data file and then loads it, in that order. This lets hs.Is_HiScore
    ''' answer from the newest data. It runs on a worker thread started from Initialize or
    ''' Check_Plugin_Version.
    ''' </summary>
    Private Sub Check_HiScore_Version()
        hs.Update_HiScore_XML()
        hs.Load_HiScore_XML()
    End Sub
End Class
End Namespace
