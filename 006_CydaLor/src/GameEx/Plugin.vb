' Implements a QuickLaunch plugin for the GameEx front end that starts extra programs alongside
' games, using per-emulator launch items kept in a settings XML file. Initialize loads that file.
' Each game handler then copies the host's Game_Info into the shared CydaLor.GameEx.Game.Info
' through Set_Game_Info before anything reads it. Event_GameRun, Event_CommandLine and
' Event_GameExit fetch launch items of type "0", "2" and "1" for the current emulator, fill their
' placeholders with Replace_Variables, record a last-run time and construct a Launcher for each
' item. Event_App_Exit saves the XML, and App_RunCommand and App_GetEvent form a first-in,
' first-out string queue that the host polls.
Imports System.Runtime.InteropServices
Imports System.IO
Imports CydaLor

Namespace GameEx
''' <summary>
''' The host calls these public members by name, so their signatures, parameter types and return
''' types make up the plugin's contract with GameEx.
''' </summary>
Public Class Plugin

#Region "Plugin Enums/Structs"

    'Command codes used for event based remote control on your themes.
    Enum App_CMD_Type
        ''' <summary>
        ''' Members take the values 0 upward in declaration order, and App_RunCommand sends that
        ''' number. For example, MsgBox is 10. Inserting or reordering members changes the code sent
        ''' for every later member.
        ''' </summary>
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
        'etc...
    End Enum

    'These are the types of the controls sent to you for event handling
    Enum GameExControl_Type
        ''' <summary>
        ''' These implicit values also count from 0 (Up = 0, VolumeDown = 12) and are matched
        ''' against the integer the host passes to Event_GameExControl, so the order must stay as
        ''' declared.
        ''' </summary>
        Up
        Down
        Left
        Right
        SelectEnter
        [Back]
        Home
        PageUp
        PageDown

        AlphaPageUp

        AlphaPageDown

        VolumeUp

        VolumeDown
        'etc...
    End Enum

    'Add more of these just declare the enum value then use it in input_mceremote
    Enum MCE_Remote_Key
        ''' <summary>
        ''' These values are compared against the Key argument of Input_MCERemote. Adding a member
        ''' only has an effect once a matching Case is added there.
        ''' </summary>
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

    'Add more of these just declare the enum value then use it in input_mceremote
    Enum MCE_Remote_Raw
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

    'Add more of these just declare the enum value then use it in input_mceremote
    Enum MCE_Remote_Command
        MCEButton_Back = 65536
        MCEButton_Skip = 720896
        MCEButton_Replay = 786432
        MCEButton_Stop = 851968
        MCEButton_Play = 271450112
        MCEButton_Pause = 271515648
        MCEButton_Record = 271581184
        MCEButton_Forward = 271646720
        MCEButton_Rewind = 271712256
        MCEButton_ChannelUp = 271777792
        MCEButton_ChannelDown = 271843328
    End Enum

    Enum MenuNumber_Type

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
        Radio = 130
        DVD = 410
        News = 500
        YouTube = 503
        ThemePicker = 550
        MostPlayed = 800
        LastPlayed = 801
        Game_ShowNoInfo = 1001
        Game_ShowInfo = 1003
        Search = 2010

    End Enum

    Enum Favourites_Type
        [Add]
        Remove
    End Enum

    'ROM Database
    Structure Database
        ''' <summary>
        ''' Nested inside Game_Info, which is filled by Marshal.PtrToStructure, so field order and
        ''' types must stay as declared for the host's data to land in the right fields.
        ''' </summary>
        Dim Category As String
        Dim Year As String
        Dim Developer As String
        Dim Publisher As String
        Dim Description As String
        Dim SystemBiography As String
    End Structure

    'MAME Information
    Structure Mame_Info
        ''' <summary>
        ''' Also filled by marshaling as part of Game_Info. VideoWidth, VideoHeight and Cocktail are
        ''' value types, so they read as 0 or False when the host leaves them unset.
        ''' </summary>
        Dim Players As String
        Dim Control As String
        Dim CloneOf As String
        Dim Orientation As String
        Dim VideoWidth As Integer
        Dim VideoHeight As Integer
        Dim Cocktail As Boolean
    End Structure

    ''' <summary>
    ''' Each game event reads this from host memory with Marshal.PtrToStructure in declaration
    ''' order, so fields must not be reordered, retyped or inserted. Set_Game_Info is the only place
    ''' that copies it into CydaLor.GameEx.Game.Info.
    ''' </summary>
    Structure Game_Info
        Dim EmulatorNumber As Integer
        Dim EmulatorName As String
        Dim GameName As String
        Dim ROMPath As String
        Dim ROMName As String
        Dim GameData As Database
        Dim MameInfo As Mame_Info
        Dim RomFilter As String
        Dim SnapPath As String
        Dim VideoPath As String
        Dim TitlePath As String
        Dim CmdLine As String
    End Structure

#End Region

    ''' <summary>
    ''' Shared settings store. Initialize_XML loads it, the three launch handlers query it and write
    ''' last-run entries through it, and Event_App_Exit saves it. Initialize must therefore run
    ''' before any game event.
    ''' </summary>
    Dim xml As New CydaLor.XML
    Dim gx As New CydaLor.GameEx
    ''' <summary>
    ''' Set by Dispose(Boolean) so that a repeated Dispose call finds the flag already set.
    ''' </summary>
    Private disposed As Boolean = False

    ''' <summary>
    ''' Pending command strings for the host, oldest first. App_RunCommand appends to the end and
    ''' _App_GetEvent removes from the front.
    ''' </summary>
    Public GameExEventQueue As New ArrayList
    ''' <summary>
    ''' Game name of the last Game_Info seen. Set_Game_Info compares against it to decide whether
    ''' stored details belong to a new game and must be cleared.
    ''' </summary>
    Private Game_Using As String = Nothing

    Sub New()
    End Sub

    Public Sub Plugin_Main()

    End Sub

#Region "Initialize Plugin"

    ''' <summary>
    ''' InfoPtr is marshaled into a GameExInfo, and then the settings file is loaded. Returning True
    ''' tells GameEx the plugin is ready. An exception from Initialize_XML escapes instead of
    ''' returning False.
    ''' </summary>
    Public Function Initialize(ByVal InfoPtr As System.IntPtr) As Boolean

        Dim Info As GameExInfo = CType(System.Runtime.InteropServices.Marshal.PtrToStructure(InfoPtr, GetType(GameExInfo)), GameExInfo)

        Initialize_XML()

        'This is called by GameEx when the plugin is loaded.
        'Add anything you need to do during the init here.
        Return True 'Return True to let GameEx know all is well

    End Function

#End Region

#Region "Plugin Configuration Screen"

    Public Sub Configure()
        'This is a simple example of a form you can display for users or system
        'admins to configure any settings related to your plugin.
        'It is recommended you create 1 form per config screen you need.

        Dim ConfigWindow As New Global.Config
        ' ShowDialog is modal, so Configure does not return until the user closes the window.
        ConfigWindow.ShowDialog()

    End Sub

#End Region

#Region "Joystick Input"

    Public Function Input_Joystick(ByVal Buttons() As Boolean) As Boolean

        'Raised when any joystick generates an input event.
        'You receive an array of booleans telling you the state of each
        'button. True = Down, False = Up.

        Return True

    End Function

#End Region

#Region "MCE Remote Input"


    ''' <summary>
    ''' Key, Command and Raw are tested in three independent Select blocks, so one button press can
    ''' match a case in more than one block. Every case is empty, and the method always returns
    ''' True.
    ''' </summary>
    Public Function Input_MCERemote(ByVal Key As Integer, ByVal Command As Integer, ByVal Raw As Integer) As Boolean

        'Respond to MCE remote input events
        'key: Converted MCE keys to values which match the ascii code - easier to handle in code
        'Command: Major command value of the button pressed
        'raw: Raw value of the button pressed.
        'Handle any/all of these events below for command/raw/key you want to script to.

        Select Case Key
            Case MCE_Remote_Key.MCEButton_OK
            Case MCE_Remote_Key.MCEButton_Clear
            Case MCE_Remote_Key.MCEButton_MoveLeft
            Case MCE_Remote_Key.MCEButton_MoveUp
            Case MCE_Remote_Key.MCEButton_MoveRight
            Case MCE_Remote_Key.MCEButton_MoveDown
            Case MCE_Remote_Key.MCEButton_Number0
            Case MCE_Remote_Key.MCEButton_Number1
            Case MCE_Remote_Key.MCEButton_Number2
            Case MCE_Remote_Key.MCEButton_Number3
            Case MCE_Remote_Key.MCEButton_Number4
            Case MCE_Remote_Key.MCEButton_Number5
            Case MCE_Remote_Key.MCEButton_Number6
            Case MCE_Remote_Key.MCEButton_Number7
            Case MCE_Remote_Key.MCEButton_Number8
            Case MCE_Remote_Key.MCEButton_Number9
            Case MCE_Remote_Key.MCEButton_Number0_2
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

        ' One Case line lists several raw codes separated by commas, so any of them reaches the
        ' same branch.
        Select Case Raw
            Case MCE_Remote_Raw.MCEButton_MoreInfo
            Case MCE_Remote_Raw.MCEButton_DVDMenu
            Case MCE_Remote_Raw.MCEButton_LiveTV, _
                 MCE_Remote_Raw.MCEButton_MyTV, _
                 MCE_Remote_Raw.MCEButton_MyMusic, _
                 MCE_Remote_Raw.MCEButton_RecordedTV, _
                 MCE_Remote_Raw.MCEButton_MyPictures, _
                 MCE_Remote_Raw.MCEButton_MyVideos, _
                 MCE_Remote_Raw.MCEButton_DVDAngle, _
                 MCE_Remote_Raw.MCEButton_DVDAudio, _
                 MCE_Remote_Raw.MCEButton_DVDSubtitle
            Case MCE_Remote_Raw.MCEButton_OEM1
            Case MCE_Remote_Raw.MCEButton_OEM2
            Case MCE_Remote_Raw.MCEButton_Guide
            Case MCE_Remote_Raw.MCEButton_Mute
            Case MCE_Remote_Raw.MCEButton_VolumeUp
            Case MCE_Remote_Raw.MCEButton_VolumeDown
        End Select

        Return True

    End Function

#End Region

#Region "Event Processing"

#Region "Event - Menu Change"

    Public Function Event_MenuChange(ByVal MenuNumber As Integer) As Boolean


        Return True

    End Function

#End Region

#Region "Event - GameExControl"

    ''' <summary>
    ''' The integer from the host is compared against GameExControl_Type values. Every listed branch
    ''' and Case Else return True, so the result never depends on Type.
    ''' </summary>
    Public Function Event_GameExControl(ByVal Type As Integer) As Boolean

        Select Case Type
            Case GameExControl_Type.Up
                Return True
            Case GameExControl_Type.Down
                Return True
            Case GameExControl_Type.Left
                Return True
            Case GameExControl_Type.Right
                Return True
            Case GameExControl_Type.SelectEnter
                Return True
            Case GameExControl_Type.Back
                Return True
            Case GameExControl_Type.Home
                Return True
            Case GameExControl_Type.PageUp
                Return True
            Case GameExControl_Type.PageDown
                Return True
            Case GameExControl_Type.AlphaPageUp
                Return True
            Case GameExControl_Type.AlphaPageDown
                Return True
            Case GameExControl_Type.VolumeUp
                Return True
            Case GameExControl_Type.VolumeDown
                Return True
            Case Else
                Return True
        End Select

    End Function

#End Region

#Region "Input Processing - Keyboard"

    ''' <summary>
    ''' Returning False would keep the keypress from reaching Windows and other applications, as the
    ''' comment below explains.
    ''' </summary>
    Public Function Input_Keyboard(ByVal code As Integer, ByVal usingdirectinput As Boolean) As Boolean

        'This is called every time a keyboard input is sent and you receive the
        'character codes.

        'Return true to indicate the keypress should be sent to windows and other
        'apps. Returning true (the default) is important to let Windows
        'shortcuts still work (i.e. Alt-F4).

        Return True

    End Function

#End Region

#Region "Event - EmulatorLoad"

    Public Function Event_EmulatorLoad(ByVal EmuName As String) As Boolean
        'Raised when an emulator is loaded
        Return True

    End Function

#End Region

#Region "Event - GameEx Close"

    ''' <summary>
    ''' Saves through the same xml object that Initialize_XML loaded and that the launch handlers
    ''' update with Write_Last_Run.
    ''' </summary>
    Public Sub Event_App_Exit()
        'event is raised when GameEx is closed

        xml.Save()

    End Sub

#End Region

#Region "Event - Timer"

    Public Sub Event_Timer(ByVal InfoPtr As System.IntPtr)
        'This is called every time the timer runs
        'It's a nice way to keep an eye on the front end situation

        Dim GInfo As Plugin.Game_Info = CType(Marshal.PtrToStructure(InfoPtr, GetType(Plugin.Game_Info)), Plugin.Game_Info)

    End Sub

#End Region

#Region "Event - Game Show Info"

    ''' <summary>
    ''' Set_Game_Info runs first so the shared info reflects this game before Game_Bio is set.
    ''' </summary>
    Public Sub Event_GameShowInfo(ByVal InfoPtr As System.IntPtr)
        'This is called as soon as the info screen is displayed

        Dim GInfo As Plugin.Game_Info = CType(Marshal.PtrToStructure(InfoPtr, GetType(Plugin.Game_Info)), Plugin.Game_Info)

        Set_Game_Info(GInfo)

        ' Unlike the fields in Set_Game_Info, Game_Bio is assigned even when Description is empty.
        ' Clear_Game_Info leaves it alone, so it is only refreshed here. Replace_Variables uses it
        ' for the [description] placeholder.
        CydaLor.GameEx.Game.Info.Game_Bio = GInfo.GameData.Description

    End Sub

#End Region

#Region "Event - Game Select (EXPERIMENTAL)"

    ''' <summary>
    ''' Only refreshes the shared game info. No launch items are run on selection.
    ''' </summary>
    Public Sub Event_GameSelect(ByVal InfoPtr As System.IntPtr)

        Dim GInfo As Plugin.Game_Info = CType(Marshal.PtrToStructure(InfoPtr, GetType(Plugin.Game_Info)), Plugin.Game_Info)

        Set_Game_Info(GInfo)

    End Sub

#End Region

#Region "Event - Game Run"

    ''' <summary>
    ''' Always returns True, whether or not launch items exist or run.
    ''' </summary>
    Public Function Event_GameRun(ByVal InfoPtr As System.IntPtr) As Boolean

        Dim GInfo As Plugin.Game_Info = CType(Marshal.PtrToStructure(InfoPtr, GetType(Plugin.Game_Info)), Plugin.Game_Info)

        Set_Game_Info(GInfo)

        ' The emulator number is converted to a string because the XML store is queried by text.
        ' Launch items only run when settings exist for that emulator.
        If xml.Check_For_Emulator(CydaLor.GameEx.Game.Info.Emulator_Number.ToString) = True Then

            Dim Cmd_Lines As ArrayList = Nothing
            ' "0" selects the launch items for game run. Event_GameExit uses "1" and
            ' Event_CommandLine uses "2". A Nothing result skips the loop.
            Cmd_Lines = xml.Get_Launch_Items(CydaLor.GameEx.Game.Info.Emulator_Number.ToString, "0")

            If Not Cmd_Lines Is Nothing Then

                For Each cmdline As String In Cmd_Lines
                    ' Each launch item must have at least three "|"-separated fields. Fields 0 and
                    ' 1 go to the Launcher after substitution, and field 2 identifies the item in
                    ' the last-run record. With fewer fields, CommandLine(2) throws
                    ' IndexOutOfRangeException. For example,
                    ' "notepad.exe|[rompath]\[romfile]|Notes" gives three fields.
                    Dim CommandLine() As String = cmdline.Split("|"c)
                    ' Replace_Variables takes its argument ByRef, so the array element is updated
                    ' both by the assignment and by the call itself.
                    CommandLine(0) = Replace_Variables(CommandLine(0))
                    CommandLine(1) = Replace_Variables(CommandLine(1))
                    ' "G" is the general date and short time pattern of the current culture, so
                    ' the stored text varies with regional settings. Here the last-run entry is
                    ' written before the Launcher is constructed. The other two handlers construct
                    ' the Launcher first.
                    xml.Write_Last_Run(CydaLor.GameEx.Game.Info.Emulator_Number.ToString, CommandLine(2), Date.Now.ToString("G"))
                    ' The Launcher is constructed for each item, and the instance is not kept
                    ' after the loop.
                    Dim launch As New Launcher(CommandLine(0), CommandLine(1))
                Next

            End If

        End If

        Return True

    End Function

#End Region

#Region "Event - Command Line"

    ''' <summary>
    ''' Returns the host's command line unchanged. The launch items of type "2" only run as a side
    ''' effect before the host gets the string back.
    ''' </summary>
    Public Function Event_CommandLine(ByVal InfoPtr As System.IntPtr) As String

        Dim GInfo As Plugin.Game_Info = CType(Marshal.PtrToStructure(InfoPtr, GetType(Plugin.Game_Info)), Plugin.Game_Info)

        Set_Game_Info(GInfo)
        ' Captured immediately after Set_Game_Info, so the returned value is this event's CmdLine,
        ' which Set_Game_Info copies even when it is empty.
        Dim CMD_LINE As String = CydaLor.GameEx.Game.Info.Cmd_Line

        If xml.Check_For_Emulator(CydaLor.GameEx.Game.Info.Emulator_Number.ToString) = True Then

            Dim Cmd_Lines As ArrayList = Nothing
            Cmd_Lines = xml.Get_Launch_Items(CydaLor.GameEx.Game.Info.Emulator_Number.ToString, "2")

            If Not Cmd_Lines Is Nothing Then

                For Each launchItem As String In Cmd_Lines
                    Dim CommandLine() As String = launchItem.Split("|"c)
                    CommandLine(0) = Replace_Variables(CommandLine(0))
                    CommandLine(1) = Replace_Variables(CommandLine(1))
                    ' If constructing the Launcher throws, the last-run entry for this item is not
                    ' written, because Write_Last_Run comes after it here.
                    Dim launch As New Launcher(CommandLine(0), CommandLine(1))
                    xml.Write_Last_Run(CydaLor.GameEx.Game.Info.Emulator_Number.ToString, CommandLine(2), Date.Now.ToString("G"))
                Next

            End If

        End If

        Return CMD_LINE

    End Function

#End Region

#Region "Event - Game Exit"

    ''' <summary>
    ''' Runs the launch items of type "1" when the host reports that a game has exited. Placeholders
    ''' are filled from the shared info as refreshed by this event's Game_Info.
    ''' </summary>
    Public Sub Event_GameExit(ByVal InfoPtr As System.IntPtr)

        Dim GInfo As Plugin.Game_Info = CType(Marshal.PtrToStructure(InfoPtr, GetType(Plugin.Game_Info)), Plugin.Game_Info)

        Set_Game_Info(GInfo)

        If xml.Check_For_Emulator(CydaLor.GameEx.Game.Info.Emulator_Number.ToString) = True Then

            Dim GameExit_Cmd_Lines As ArrayList = Nothing
            ' Same rules as in Event_GameRun: each item needs at least three "|"-separated fields,
            ' and field 2 names the last-run entry.
            GameExit_Cmd_Lines = xml.Get_Launch_Items(CydaLor.GameEx.Game.Info.Emulator_Number.ToString, "1")

            If Not GameExit_Cmd_Lines Is Nothing Then

                For Each cmdline As String In GameExit_Cmd_Lines
                    Dim CommandLine() As String = cmdline.Split("|"c)
                    CommandLine(0) = Replace_Variables(CommandLine(0))
                    CommandLine(1) = Replace_Variables(CommandLine(1))
                    Dim gamey As New Launcher(CommandLine(0), CommandLine(1))
                    xml.Write_Last_Run(CydaLor.GameEx.Game.Info.Emulator_Number.ToString, CommandLine(2), Date.Now.ToString("G"))
                Next

            End If

        End If

    End Sub

#End Region

#Region "Event - MAME List Update"

    ''' <summary>
    ''' Type 0 arrives before the MAME list update, and 1 during or after generation. Other values
    ''' match no case and are ignored.
    ''' </summary>
    Public Sub Event_MAMEListUpdate(ByVal Type As Integer, ByVal MAMEROMPath As String, ByVal MAMEPath As String, ByVal MAMEExe As String)
        'Notification of MAME list updates.

        Select Case Type
            Case 0
                'Before update

            Case 1
                'during/after MAME list generation

        End Select

    End Sub

#End Region

#Region "Event - ScreenSaver"

    ''' <summary>
    ''' Type 0 activates, 1 deactivates and 2 checks for a missed event. The method always returns
    ''' True.
    ''' </summary>
    Public Function Event_ScreenSaver(ByVal Type As Integer) As Boolean
        'Notification of screensaver activation/deactivation and missed timeouts.

        Select Case Type
            Case 0
                'screensaver activate
            Case 1
                'screensaver deactivate
            Case 2
                'check if event missed
        End Select

        Return True

    End Function

#End Region

#Region "Event - Favourites"

    ''' <summary>
    ''' Receives Game_Info by value rather than as a pointer, and it does not pass through
    ''' Set_Game_Info, so the shared info is not refreshed here.
    ''' </summary>
    Public Function Event_Favourites(ByVal Type As Plugin.Favourites_Type, ByVal Info As Plugin.Game_Info) As Boolean
        'Add/remove games from favs.
        'Type represents the operation.
        'Return true if the operation succeeded, false if it didn't.

        Select Case Type
            Case Favourites_Type.Add

            Case Favourites_Type.Remove

        End Select

        Return True

    End Function

#End Region

#End Region

#Region "Communicating with GameEx"

    ''' <summary>
    ''' Builds "type|int|string|string2" using the enum's numeric value. For example, MsgBox with 0,
    ''' "Hello" and "" queues "10|0|Hello|". A "|" inside either string adds extra fields to the
    ''' message.
    ''' </summary>
    Private Sub App_RunCommand(ByVal Type As Plugin.App_CMD_Type, ByVal CMD_int As Integer, ByVal CMD_String As String, ByVal CMD_String2 As String)

        'Add a message to our queue
        'We can't directly communicate with GameEx from an external plugin
        'So we're going to queue up events GameEx responds to using a userdefined
        'protocol.

        GameExEventQueue.Add(Convert.ToString(Convert.ToInt32(Type)) & "|" & Convert.ToString(CMD_int) & "|" & CMD_String & "|" & CMD_String2)

    End Sub

#End Region

#Region "Other Plugin Methods"

    ''' <summary>
    ''' Reading this property dequeues an event, so each read consumes one entry. Two reads in a row
    ''' return two different events, or an empty string once the queue is empty.
    ''' </summary>
    Public ReadOnly Property App_GetEvent() As String
        Get
            Return _App_GetEvent()
        End Get
    End Property

    'Our Function to let GameEx.exe check for new events to run
    Private Function _App_GetEvent() As String

        ' An empty string means no event is pending.
        Dim CurrentEvent As String = ""

        ' The front entry is read before it is removed, so events come out in the order
        ' App_RunCommand added them.
        If GameExEventQueue.Count > 0 Then
            CurrentEvent = Convert.ToString(GameExEventQueue(0))
            GameExEventQueue.RemoveAt(0)
        End If

        Return CurrentEvent

    End Function

#End Region

#Region "Unload Plugin"

    ''' <summary>
    ''' Calls the disposing overload and then suppresses finalization of this instance.
    ''' </summary>
    Overloads Sub Dispose()
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Nothing is released inside the guard. Only the disposed flag changes.
    ''' </summary>
    Private Overloads Sub Dispose(ByVal disposing As Boolean)

        If Not disposed Then

        End If
        ' Set outside the If, so the flag is True after any call.
        disposed = True
    End Sub

#End Region

#Region "Plugin Info"

    ''' <summary>
    ''' Initialize_XML hardcodes the same "QuickLaunch" folder name, so changing this value does not
    ''' move the settings file.
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            Return "QuickLaunch"
        End Get
    End Property

    Public ReadOnly Property Version() As String
        Get
            Return "1.0.2"
        End Get
    End Property

    Public ReadOnly Property Author() As String
        Get
            Return "Sample Author"
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Launch multiple programs with your games!"
        End Get
    End Property

    Public ReadOnly Property PluginType() As Plugin_Type
        Get
            Return Plugin_Type.Emulator
        End Get
    End Property

    Public ReadOnly Property PluginVersion() As String
        Get
            Return "1.41"
        End Get
    End Property

#End Region

#Region "Private Methods"
    Private Sub Initialize_XML()

        ' The settings file sits in a QuickLaunch subfolder under the host's plugin path.
        Dim configpath As String = System.IO.Path.Combine(CydaLor.GameEx.Paths.Plugin_Path, "QuickLaunch\Settings.xml")
        Dim directoryName As String = Path.GetDirectoryName(configpath)

        ' Directory.CreateDirectory also creates any missing parent folders, and it is skipped
        ' when the folder already exists.
        If Not Directory.Exists(directoryName) Then
            Directory.CreateDirectory(directoryName)
        End If

        ' Whether a missing Settings.xml is created or raises an error depends on the xml object's
        ' Load method. Only the folder is guaranteed to exist here.
        xml.Load(configpath)

    End Sub
    ''' <summary>
    ''' Resets every field Set_Game_Info writes. Game_Bio is not touched.
    ''' </summary>
    Private Sub Clear_Game_Info()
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
        CydaLor.GameEx.Game.Info.Cmd_Line = Nothing
    End Sub

    ''' <summary>
    ''' Copies the host's game details into CydaLor.GameEx.Game.Info. Within one game, fields are
    ''' only overwritten by non-empty values. A later event with a blank field keeps what an earlier
    ''' event stored.
    ''' </summary>
    Private Sub Set_Game_Info(ByVal Info As Plugin.Game_Info)

        ' In Visual Basic, string "=" treats Nothing and "" as equal. Before any game has been
        ' seen, an empty GameName therefore matches and no clear happens. A new non-empty name
        ' clears everything first.
        If Not Info.GameName = Game_Using Then
            Clear_Game_Info()
            Game_Using = Info.GameName
        End If

        'Set Database Info
        If (Not Info.GameData.Category = Nothing) And (Not Info.GameData.Category = "") Then
            ' Each string field is copied only when it is non-empty, since both checks in each
            ' condition test the same thing. The two operands are joined with And, which is not
            ' short-circuited, so both are always evaluated.
            CydaLor.GameEx.Game.Info.Category = Info.GameData.Category
        End If
        If (Not Info.GameData.Year = Nothing) And (Not Info.GameData.Year = "") Then
            CydaLor.GameEx.Game.Info.Year = Info.GameData.Year
        End If
        If (Not Info.GameData.Developer = Nothing) And (Not Info.GameData.Developer = "") Then
            CydaLor.GameEx.Game.Info.Developer = Info.GameData.Developer
        End If
        If (Not Info.GameData.Publisher = Nothing) And (Not Info.GameData.Publisher = "") Then
            CydaLor.GameEx.Game.Info.Publisher = Info.GameData.Publisher
        End If
        If (Not Info.GameData.Description = Nothing) And (Not Info.GameData.Description = "") Then
            ' The description is stored in Rom_With_Ext, which Replace_Variables uses for
            ' [romfile], including the combined [rompath]\[romfile] form.
            CydaLor.GameEx.Game.Info.Rom_With_Ext = Info.GameData.Description
        End If
        If (Not Info.GameData.SystemBiography = Nothing) And (Not Info.GameData.SystemBiography = "") Then
            ' The system biography is passed through Strip_Bio_Formatting before storage. The raw
            ' text is not kept.
            CydaLor.GameEx.Game.Info.System_Bio = CydaLor.GameEx.Game.Strip_Bio_Formatting(Info.GameData.SystemBiography)
        End If


        'Set any MAME Related Info
        If (Not Info.MameInfo.Players = Nothing) And (Not Info.MameInfo.Players = "") Then
            CydaLor.GameEx.Game.Info.Players = Info.MameInfo.Players
        End If
        If (Not Info.MameInfo.Control = Nothing) And (Not Info.MameInfo.Control = "") Then
            CydaLor.GameEx.Game.Info.Control = Info.MameInfo.Control
        End If
        If (Not Info.MameInfo.CloneOf = Nothing) And (Not Info.MameInfo.CloneOf = "") Then
            CydaLor.GameEx.Game.Info.Clone_Of = Info.MameInfo.CloneOf
        End If
        If (Not Info.MameInfo.Orientation = Nothing) And (Not Info.MameInfo.Orientation = "") Then
            CydaLor.GameEx.Game.Info.Orientation = Info.MameInfo.Orientation
        End If
        ' For an Integer, comparing with Nothing compares with 0, so only positive widths and
        ' heights are copied. A 0 or negative value keeps the earlier value for the same game.
        If (Not Info.MameInfo.VideoWidth = Nothing) And (Info.MameInfo.VideoWidth > 0) Then
            CydaLor.GameEx.Game.Info.Video_Width = Info.MameInfo.VideoWidth
        End If
        If (Not Info.MameInfo.VideoHeight = Nothing) And (Info.MameInfo.VideoHeight > 0) Then
            CydaLor.GameEx.Game.Info.Video_Height = Info.MameInfo.VideoHeight
        End If
        ' Only True is copied. Within one game, a later False therefore never resets a stored
        ' True. Only a game change resets it, through Clear_Game_Info.
        If (Info.MameInfo.Cocktail = True) Then
            CydaLor.GameEx.Game.Info.Is_Cocktail = Info.MameInfo.Cocktail
        End If

        'Set General Info
        If (Not Info.EmulatorNumber = Nothing) And (Info.EmulatorNumber > -1) Then
            CydaLor.GameEx.Game.Info.Emulator_Number = Info.EmulatorNumber
        End If
        If (Not Info.EmulatorName = Nothing) And (Not Info.EmulatorName = "") Then
            CydaLor.GameEx.Game.Info.Emulator_Name = Info.EmulatorName
        End If
        If (Not Info.GameName = Nothing) And (Not Info.GameName = "") Then
            CydaLor.GameEx.Game.Info.Game_Name = Info.GameName
        End If
        If (Not Info.ROMPath = Nothing) And (Not Info.ROMPath = "") Then
            CydaLor.GameEx.Game.Info.ROM_Path = Info.ROMPath
        End If
        If (Not Info.ROMName = Nothing) And (Not Info.ROMName = "") Then
            CydaLor.GameEx.Game.Info.ROM_Name = Info.ROMName
        End If
        ' Copied without the emptiness check, so an empty CmdLine replaces a previously stored
        ' command line.
        CydaLor.GameEx.Game.Info.Cmd_Line = Info.CmdLine
        If (Not Info.RomFilter = Nothing) And (Not Info.RomFilter = "") Then
            CydaLor.GameEx.Game.Info.ROM_Filter = Info.RomFilter
        End If
        If (Not Info.SnapPath = Nothing) And (Not Info.SnapPath = "") Then
            CydaLor.GameEx.Game.Info.Snap_Path = Info.SnapPath
        End If
        If (Not Info.TitlePath = Nothing) And (Not Info.TitlePath = "") Then
            CydaLor.GameEx.Game.Info.Title_Path = Info.TitlePath
        End If
        If (Not Info.VideoPath = Nothing) And (Not Info.VideoPath = "") Then
            CydaLor.GameEx.Game.Info.Video_Path = Info.VideoPath
        End If

    End Sub

    ''' <summary>
    ''' Fills the placeholders of a launch-item field from CydaLor.GameEx.Game.Info. The argument
    ''' is ByRef, so the caller's variable is changed as well as returned.
    ''' </summary>
    Private Function Replace_Variables(ByRef cmdLine As String) As String

        ' Lowercasing first makes placeholder matching case-insensitive. It also lowercases all
        ' literal text in the field, such as paths and switches. Values substituted afterwards
        ' keep their own case.
        cmdLine = cmdLine.ToLower
        ' The combined form is replaced before [romfile] and [rompath] alone. For example,
        ' "[RomPath]\[RomFile] -x" with ROM_Path "C:\Roms" and Rom_With_Ext "pac.zip" becomes
        ' "C:\Roms\pac.zip -x".
        cmdLine = cmdLine.Replace("[rompath]\[romfile]", CydaLor.GameEx.Game.Info.ROM_Path & "\" & CydaLor.GameEx.Game.Info.Rom_With_Ext)
        cmdLine = cmdLine.Replace("[romfile]", CydaLor.GameEx.Game.Info.Rom_With_Ext)
        ' String.Replace with a Nothing value removes the placeholder, so fields left empty by
        ' Clear_Game_Info drop out of the result.
        cmdLine = cmdLine.Replace("[category]", CydaLor.GameEx.Game.Info.Category)
        cmdLine = cmdLine.Replace("[year]", CydaLor.GameEx.Game.Info.Year)
        cmdLine = cmdLine.Replace("[developer]", CydaLor.GameEx.Game.Info.Developer)
        cmdLine = cmdLine.Replace("[publisher]", CydaLor.GameEx.Game.Info.Publisher)
        ' Game_Bio is only set by Event_GameShowInfo, so [description] may still hold text from an
        ' earlier game when no info screen was shown.
        cmdLine = cmdLine.Replace("[description]", CydaLor.GameEx.Game.Info.Game_Bio)
        cmdLine = cmdLine.Replace("[sysbio]", CydaLor.GameEx.Game.Info.System_Bio)
        cmdLine = cmdLine.Replace("[players]", CydaLor.GameEx.Game.Info.Players)
        cmdLine = cmdLine.Replace("[control]", CydaLor.GameEx.Game.Info.Control)
        cmdLine = cmdLine.Replace("[cloneof]", CydaLor.GameEx.Game.Info.Clone_Of)
        cmdLine = cmdLine.Replace("[orientation]", CydaLor.GameEx.Game.Info.Orientation)
        ' These numeric and Boolean values are converted with ToString. For example, a cocktail
        ' flag gives "True" or "False".
        cmdLine = cmdLine.Replace("[videowidth]", CydaLor.GameEx.Game.Info.Video_Width.ToString)
        cmdLine = cmdLine.Replace("[videoheight]", CydaLor.GameEx.Game.Info.Video_Height.ToString)
        cmdLine = cmdLine.Replace("[cocktail]", CydaLor.GameEx.Game.Info.Is_Cocktail.ToString)
        cmdLine = cmdLine.Replace("[emunum]", CydaLor.GameEx.Game.Info.Emulator_Number.ToString)
        cmdLine = cmdLine.Replace("[emuname]", CydaLor.GameEx.Game.Info.Emulator_Name)
        cmdLine = cmdLine.Replace("[gamename]", CydaLor.GameEx.Game.Info.Game_Name)
        cmdLine = cmdLine.Replace("[rompath]", CydaLor.GameEx.Game.Info.ROM_Path)
        cmdLine = cmdLine.Replace("[romname]", CydaLor.GameEx.Game.Info.ROM_Name)
        ' [romname] and [rom] both expand to ROM_Name. The shorter token cannot match inside
        ' "[romname]", because it requires "]" right after "rom".
        cmdLine = cmdLine.Replace("[rom]", CydaLor.GameEx.Game.Info.ROM_Name)
        cmdLine = cmdLine.Replace("[romfilter]", CydaLor.GameEx.Game.Info.ROM_Filter)
        cmdLine = cmdLine.Replace("[snappath]", CydaLor.GameEx.Game.Info.Snap_Path)
        cmdLine = cmdLine.Replace("[titlepath]", CydaLor.GameEx.Game.Info.Title_Path)
        cmdLine = cmdLine.Replace("[videopath]", CydaLor.GameEx.Game.Info.Video_Path)
        ' Cmd_Line is set by Set_Game_Info and reset by Clear_Game_Info.
        cmdLine = cmdLine.Replace("[cmdline]", CydaLor.GameEx.Game.Info.Cmd_Line)

        ' Returns the same text that was written back through the ByRef argument.
        Return cmdLine

    End Function

#End Region

End Class
End Namespace
