' Mounts a game's disc image in a virtual drive before the game runs and unmounts it when the game
' exits, as a plugin called by a front-end host. The host calls the public entry points, often
' passing pointers to marshalled structures, and the game events copy that data into the shared
' CydaLor.GameEx.Game.Info store through Set_Game_Info. Event_CommandLine reads the stored command
' line and picks a mount tool, either from a bracketed tag or from per-emulator commands in the
' settings file. It launches that tool and sets a flag, and Event_GameExit checks those flags to
' run the matching unmount. Initialize must run first, because it loads the settings and resolves
' the tool paths that the later events read.
Imports System.Runtime.InteropServices
Imports CydaLor

Namespace GameEx
Public Class Plugin
#Region "Module Variables"
  Dim disposed As Boolean = False
  ''' <summary>
  ''' Public FIFO of outgoing command strings: App_RunCommand appends to it and App_GetEvent removes
  ''' from the front.
  ''' </summary>
  Public GameExEventQueue As New ArrayList
  Dim log As New Logger
  Dim settingsXml As New XML
  Dim gx As New CydaLor.GameEx
  ''' <summary>
  ''' Tool paths resolved once by Get_Drive during Initialize; Event_CommandLine falls back to the
  ''' settings file for the three tag tools if a path is still Nothing.
  ''' </summary>
  Dim LOADER_EXE As String = Nothing
  Dim DT_EXE As String = Nothing
  Dim ALC_EXE As String = Nothing
  Dim VCD_EXE As String = Nothing
  ''' <summary>
  ''' Each flag is set only after its tool was launched to mount, and Event_GameExit clears it and
  ''' runs the matching unmount, so each mount gets at most one unmount.
  ''' </summary>
  Dim LOADER_RUN As Boolean = False
  Dim DT_CL As Boolean = False
  Dim DT_CL_SCSI As Boolean = False
  Dim ALC_CL As Boolean = False
  Dim VCD_CL As Boolean = False
  ''' <summary>
  ''' Name of the game whose details are currently held in the shared info store; a different name
  ''' makes Set_Game_Info clear the store first.
  ''' </summary>
  Dim Game_Using As String = Nothing
#End Region

#Region "GameEx Internal Structures/Variables"
  ''' <summary>
  ''' Filled by Marshal.PtrToStructure from a host pointer, so field order and types must stay
  ''' matched to the host's layout. Reordering, adding or removing fields would shift every later
  ''' field.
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
    Dim VideoPath As String
    Dim TitlePath As String
    Dim CmdLine As String
  End Structure

  ''' <summary>
  ''' Nested inside Game_Info and marshalled with it, so its layout is bound by the same rule.
  ''' </summary>
  Public Structure Mame_Info
    Dim Players As String
    Dim Control As String
    Dim CloneOf As String
    Dim Orientation As String
    Dim VideoWidth As Integer
    Dim VideoHeight As Integer
    Dim Cocktail As Boolean
  End Structure

  ''' <summary>
  ''' Also nested in Game_Info; Description is copied to Rom_With_Ext, not to a description field.
  ''' </summary>
  Public Structure Database
    Dim Category As String
    Dim Year As String
    Dim Developer As String
    Dim Publisher As String
    Dim Description As String
    Dim SystemBiography As String
  End Structure

  ''' <summary>
  ''' Values are not contiguous, so code must compare against these names rather than assume
  ''' consecutive numbers.
  ''' </summary>
  Public Enum MenuNumber_Type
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

  Public Enum MCE_Remote_Raw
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

  Public Enum MCE_Remote_Command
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

  Public Enum MCE_Remote_Key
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

  Public Enum GameExControl_Type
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

  Public Enum Favourites_Type
    Add = 0
    Remove = 1
  End Enum

  Public Enum App_CMD_Type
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

  Public Sub b()

  End Sub

  ''' <summary>
  ''' Reads the host's GameExInfo from the pointer, sets up logging, settings and tool paths, then
  ''' returns True in every case. An exception inside Initialize_Plugin propagates instead of
  ''' returning False.
  ''' </summary>
  Public Function Initialize(ByVal InfoPtr As IntPtr) As Boolean
    Dim Info As GameExInfo = Marshal.PtrToStructure(InfoPtr, GetType(GameExInfo))
    Initialize_Plugin(Info)
    Initialize = True
  End Function

  Public Sub Configure()
    Dim config As New Configuration
    config.ShowDialog()
  End Sub

  ''' <summary>
  ''' Returns True for every call; the button states are not read.
  ''' </summary>
  Public Function Input_Joystick(ByVal Buttons() As Boolean) As Boolean
    Input_Joystick = True
  End Function

  Public Function Input_MCERemote(ByVal Key As Integer, ByVal Command As Integer, ByVal Raw As Integer) As Boolean
    Input_MCERemote = True
  End Function

  Public Function Event_MenuChange(ByVal MenuNumber As Integer) As Boolean
    Event_MenuChange = True
  End Function

  Public Function Event_GameExControl(ByVal Type As Integer) As Boolean
    Event_GameExControl = True
  End Function

  Public Function Input_Keyboard(ByVal code As Integer, ByVal usingdirectinput As Boolean) As Boolean
    Input_Keyboard = True
  End Function

  Public Function Event_EmulatorLoad(ByVal Emu_Name As String) As Boolean
    Event_EmulatorLoad = True
  End Function

  Public Sub Event_App_Exit()
    log.Log_Data("Exiting GameEx...")
    log.Log_Data("Later!")
  End Sub

  Public Sub Event_Timer(ByVal InfoPtr As IntPtr)

  End Sub

  ''' <summary>
  ''' Refreshes the shared game info each time the host shows a game's details.
  ''' </summary>
  Public Sub Event_GameShowInfo(ByVal InfoPtr As IntPtr)
    Dim data As Game_Info = Marshal.PtrToStructure(InfoPtr, GetType(Game_Info))
    Set_Game_Info(data)
  End Sub

  Public Sub Event_GameSelect(ByVal InfoPtr As IntPtr)
    Dim data As Game_Info = Marshal.PtrToStructure(InfoPtr, GetType(Game_Info))
    Set_Game_Info(data)
  End Sub

  ''' <summary>
  ''' Stores the game data and returns True for every call, without launching anything itself.
  ''' </summary>
  Public Function Event_GameRun(ByVal InfoPtr As IntPtr) As Boolean
    Dim data As Game_Info = Marshal.PtrToStructure(InfoPtr, GetType(Game_Info))
    Set_Game_Info(data)
    Event_GameRun = True
  End Function

  ''' <summary>
  ''' Stores the game data, then returns the command line with any recognised tag removed. Only the
  ''' first matching tag is handled, in the order "[dtloader]", "[dtloader-scsi]", "[alcohol]",
  ''' "[clonedrive]". With no tag, the per-emulator mount command from the settings file is used.
  ''' </summary>
  Public Function Event_CommandLine(ByVal InfoPtr As IntPtr) As String
    Dim data As Game_Info = Marshal.PtrToStructure(InfoPtr, GetType(Game_Info))
    Set_Game_Info(data)

    ' The command line is lowercased here, so the returned string is lowercase too. For example,
    ' "Emu.exe [DTLoader]" becomes "emu.exe [dtloader]" and is returned as "emu.exe".
    Dim CL As String = CydaLor.GameEx.Game.Info.Cmd_Line.ToLower

    ' "[dtloader-scsi]" does not contain "[dtloader]" because of the closing bracket, so this test
    ' never catches the SCSI tag.
    If CL.Contains("[dtloader]") Then
      log.Log_Data("Command switch detected! Launching!")
      ' The "[rompath]" and "[romfile]" placeholders are passed to Launcher as literal text.
      Dim DT_ARG As String = "-mount 0, """ + "[rompath]" + "\" + "[romfile]" + """"
      ' Only " [dtloader]" with a leading space is removed, so a tag at the very start of the line
      ' stays in the returned string.
      CL = CL.Replace(" [dtloader]", "")
      If DT_EXE = Nothing Then
        DT_EXE = settingsXml.Read_EXE_Setting
      End If
      If Logger.Setup.Debug_Mode = True Then
        log.Log_Data("EXE IN: " + DT_EXE, "DT MOUNT (CL)")
        log.Log_Data("ARG IN: " + DT_ARG, "DT MOUNT (CL)")
        log.Log_Data("CL: " + CL, "DT MOUNT (CL)")
      End If
      ' Both sides of And are always evaluated, so IO.File.Exists also runs on a Nothing path,
      ' where it returns False.
      If DT_EXE <> Nothing And IO.File.Exists(DT_EXE) = True Then
        ' The 7z check runs before every launch so that ROM_Path_7z matches the current emulator
        ' at launch time.
        Check_For_7z()
        Dim LAUNCH_RIGHT_NOW As New Launcher(DT_EXE, DT_ARG, False)
        ' Set only on this success path, so Event_GameExit issues no unmount when the tool was
        ' missing.
        DT_CL = True
        log.Log_Data("Loader was launched successfully!", "DT MOUNT (CL)")
      Else
        log.Log_Error("Could not find the DT EXE!", "DT MOUNT (CL)")
      End If
    ElseIf CL.Contains("[dtloader-scsi]") Then
      Dim DT_ARG As String = "-mount scsi, 0, """ + "[rompath]" + "\" + "[romfile]" + """"
      CL = CL.Replace(" [dtloader-scsi]", "")
      If DT_EXE = Nothing Then
        DT_EXE = settingsXml.Read_EXE_Setting
      End If
      If Logger.Setup.Debug_Mode = True Then
        log.Log_Data("EXE IN: " + DT_EXE, "DT MOUNT (CL-SCSI)")
        log.Log_Data("ARG IN: " + DT_ARG, "DT MOUNT (CL-SCSI)")
        log.Log_Data("CL: " + CL, "DT MOUNT (CL-SCSI)")
      End If
      If DT_EXE <> Nothing And IO.File.Exists(DT_EXE) = True Then
        Check_For_7z()
        Dim LAUNCH_RIGHT_NOW As New Launcher(DT_EXE, DT_ARG, False)
        DT_CL_SCSI = True
        log.Log_Data("Loader was launched successfully!", "DT MOUNT (CL-SCSI)")
      Else
        log.Log_Error("Could not find the DT EXE!", "DT MOUNT (CL-SCSI)")
      End If
    ElseIf CL.Contains("[alcohol]") Then
      ' The argument names drive 0 with a /M: image path; Event_GameExit later sends "0: /U" to
      ' the same tool.
      Dim ALC_ARG As String = "0: /M:""" + "[rompath]" + "\" + "[romfile]" + """"
      CL = CL.Replace(" [alcohol]", "")
      If ALC_EXE = Nothing Then
        ALC_EXE = settingsXml.Read_EXE_Setting
      End If
      If Logger.Setup.Debug_Mode = True Then
        log.Log_Data("EXE IN: " + ALC_EXE, "ALC MOUNT (CL)")
        log.Log_Data("ARG IN: " + ALC_ARG, "ALC MOUNT (CL)")
        log.Log_Data("CL: " + CL, "ALC MOUNT (CL)")
      End If
      If ALC_EXE <> Nothing And IO.File.Exists(ALC_EXE) = True Then
        Check_For_7z()
        Dim LAUNCH_RIGHT_NOW As New Launcher(ALC_EXE, ALC_ARG, False)
        ALC_CL = True
        log.Log_Data("Loader was launched successfully!", "ALC MOUNT (CL)")
      Else
        log.Log_Error("Could not find the Alcohol EXE!", "ALC MOUNT (CL)")
      End If

    ElseIf CL.Contains("[clonedrive]") Then
      ' This tool gets only the quoted image path; its unmount in Event_GameExit sends "/u".
      Dim CDVD_ARG As String = """" + "[rompath]" + "\" + "[romfile]" + """"
      CL = CL.Replace(" [clonedrive]", "")
      If VCD_EXE = Nothing Then
        VCD_EXE = settingsXml.Read_EXE_Setting
      End If
      If Logger.Setup.Debug_Mode = True Then
        log.Log_Data("EXE IN: " + VCD_EXE, "VCD MOUNT (CL)")
        log.Log_Data("ARG IN: " + CDVD_ARG, "VCD MOUNT (CL)")
        log.Log_Data("CL: " + CL, "VCD MOUNT (CL)")
      End If
      If VCD_EXE <> Nothing And IO.File.Exists(VCD_EXE) = True Then
        Check_For_7z()
        Dim LAUNCH_RIGHT_NOW As New Launcher(VCD_EXE, CDVD_ARG, False)
        VCD_CL = True
        log.Log_Data("Loader was launched successfully!", "VCD MOUNT (CL)")
      Else
        log.Log_Error("Could not find the Virtual Clone Drive EXE!", "VCD MOUNT (CL)")
      End If
    Else
      'Mount DT
      Dim ROM As String = settingsXml.Read_Emu_In_Command(CydaLor.GameEx.Game.Info.Emulator_Number)
      ' Needs a non-empty mount command for the current emulator number and an existing loader
      ' file. If either is missing, nothing launches and LOADER_RUN stays False.
      If ROM <> Nothing And LOADER_EXE <> Nothing And IO.File.Exists(LOADER_EXE) = True Then
        Check_For_7z()
        If Logger.Setup.Debug_Mode = True Then log.Log_Data("Launching...", "LOAD DT")
        Dim DT As New Launcher(LOADER_EXE, ROM, False)
        If Logger.Setup.Debug_Mode = True Then log.Log_Data("Loader launched successfully!", "LOAD VD")
        LOADER_RUN = True
      End If
    End If

    If Logger.Setup.Debug_Mode Then log.Log_Data("Returning rebuilt Command Line...", "CMD OUT")
    ' When no tag matched, CL is only the lowercased stored command line.
    Return CL
  End Function

  ''' <summary>
  ''' Each block clears its flag before launching, so a failed unmount is not retried on the next
  ''' exit. The loader and the DT blocks re-check the file exists; the ALC and VCD blocks launch
  ''' without checking.
  ''' </summary>
  Public Sub Event_GameExit(ByVal InfoPtr As IntPtr)
    If LOADER_RUN = True Then
      LOADER_RUN = False
      ' Uses the emulator number stored at launch time; if a different game's info was set in
      ' between, the out-command of that emulator is read instead.
      Dim ROM As String = settingsXml.Read_Emu_Out_Command(CydaLor.GameEx.Game.Info.Emulator_Number)
      If ROM <> Nothing And IO.File.Exists(LOADER_EXE) = True Then
        If Logger.Setup.Debug_Mode = True Then log.Log_Data("Unmounting...", "LOADER UNMOUNT")
        Dim unmount_loader As New Launcher(LOADER_EXE, ROM, True)
        If Logger.Setup.Debug_Mode = True Then log.Log_Data("Drive unmounted successfully!", "LOADER UNMOUNT")
      End If
    End If

    If DT_CL = True Then
      DT_CL = False
      If Logger.Setup.Debug_Mode = True Then log.Log_Data("Unmounting...", "DT UNMOUNT (CL)")
      If IO.File.Exists(DT_EXE) = True Then
        ' Unmounts device 0, the same device the "[dtloader]" mount targeted.
        Dim LAUNCH_RIGHT_NOW As New Launcher(DT_EXE, "-unmount 0", True)
        If Logger.Setup.Debug_Mode = True Then log.Log_Data("Drive unmounted successfully!", "DT UNMOUNT (CL)")
      End If
    End If

    If DT_CL_SCSI = True Then
      DT_CL_SCSI = False
      If Logger.Setup.Debug_Mode = True Then log.Log_Data("Terminating...", "DT UNMOUNT (CL-SCSI)")
      If IO.File.Exists(DT_EXE) = True Then
        ' Mirrors the "scsi, 0" device used by the "[dtloader-scsi]" mount.
        Dim LAUNCH_RIGHT_NOW As New Launcher(DT_EXE, "-unmount scsi, 0", True)
        If Logger.Setup.Debug_Mode = True Then log.Log_Data("Drive unmounted successfully!", "DT UNMOUNT (CL-SCSI)")
      End If
    End If

    If ALC_CL = True Then
      ALC_CL = False
      If Logger.Setup.Debug_Mode = True Then log.Log_Data("Unmounting...", "ALC UNMOUNT (CL)")
      Dim LAUNCH_RIGHT_NOW As New Launcher(ALC_EXE, "0: /U", True)
      If Logger.Setup.Debug_Mode = True Then log.Log_Data("Drive unmounted successfully!", "ALC UNMOUNT (CL)")
    End If

    If VCD_CL = True Then
      VCD_CL = False
      If Logger.Setup.Debug_Mode = True Then log.Log_Data("Unmounting...", "VCD UNMOUNT (CL)")
      Dim LAUNCH_RIGHT_NOW As New Launcher(VCD_EXE, "/u", True)
      If Logger.Setup.Debug_Mode = True Then log.Log_Data("Drive unmounted successfully!", "VCD UNMOUNT (CL)")
    End If
  End Sub

  Public Sub Event_MAMEListUpdate(ByVal Type As Integer, ByVal MAMEROMPath As String, ByVal MAMEPath As String, ByVal MAMEExe As String)

  End Sub

  Public Function Event_ScreenSaver(ByVal Type As Integer) As Boolean
    Event_ScreenSaver = True
  End Function

  ''' <summary>
  ''' Returns True for every call; the game info passed in is not read.
  ''' </summary>
  Public Function Event_Favourites(ByVal Type As Favourites_Type, ByVal Info As Game_Info) As Boolean
    Event_Favourites = True
  End Function

#End Region

#Region "Commands for GameEx"
  ''' <summary>
  ''' Joins the fields with "|" in a fixed order. For example, Type Log (11), 0, "hi", "" gives
  ''' "11|0|hi|". Pipe characters inside the strings are not escaped, so a reader splitting on "|"
  ''' would see extra fields.
  ''' </summary>
  Private Sub App_RunCommand(ByVal Type As App_CMD_Type, ByVal CMD_int As Integer, ByVal CMD_String As String, ByVal CMD_String2 As String)
    GameExEventQueue.Add(Convert.ToString(Convert.ToInt32(Type)) + "|" + Convert.ToString(CMD_int) + "|" + CMD_String + "|" + CMD_String2)
  End Sub
  ReadOnly Property App_GetEvent() As String
    Get
      Return _App_GetEvent()
    End Get
  End Property
  ''' <summary>
  ''' Removes and returns the oldest queued entry, or "" when the queue is empty; each read consumes
  ''' the entry.
  ''' </summary>
  Private Function _App_GetEvent() As String
    Dim RetStr As String = ""
    If GameExEventQueue.Count > 0 Then
      RetStr = Convert.ToString(GameExEventQueue.Item(0))
      GameExEventQueue.RemoveAt(0)
    End If
    Return RetStr
  End Function
#End Region

#Region "Dispose"
  ''' <summary>
  ''' Marks the instance disposed and suppresses finalization; no resources are released.
  ''' </summary>
  Public Sub Dispose()
    Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub

  ''' <summary>
  ''' Later calls only set disposed to True again.
  ''' </summary>
  Private Sub Dispose(ByVal disposing As Boolean)
    If Not disposed Then
    End If
    disposed = True
  End Sub
#End Region

#Region "Required Properties"
  ReadOnly Property Name() As String
    Get
      Return "Virtual Drive Loader"
    End Get
  End Property

  ReadOnly Property Version() As String
    Get
      Return "1.0.6"
    End Get
  End Property

  ReadOnly Property Author() As String
    Get
      Return "Sam Rivers"
    End Get
  End Property

  ReadOnly Property Description() As String
    Get
      Return "A Virtual Drive plugin for GameEx"
    End Get
  End Property

  ReadOnly Property PluginType() As Plugin_Type
    Get
      Return Plugin_Type.Emulator
    End Get
  End Property
  ReadOnly Property PluginVersion() As String
    Get
      Return PluginInfo.PluginVersion
    End Get
  End Property

#End Region

#Region "Private Subs"
  ''' <summary>
  ''' Resets ROM_Path_7z to Nothing, then sets it to the unzip folder only when the current
  ''' emulator's INI section enables games in 7z archives. Emulator number 0 equals Nothing for an
  ''' Integer, so emulator 0 skips the check, as does any number of 1000 or more.
  ''' </summary>
  Private Sub Check_For_7z()
    CydaLor.GameEx.Game.Info.ROM_Path_7z = Nothing

    Dim CurrentEmu As Integer = CydaLor.GameEx.Game.Info.Emulator_Number

    If CurrentEmu <> Nothing And CurrentEmu < 1000 Then
      If Logger.Setup.Debug_Mode Then log.Log_Data("Checking for 7-zip...", "7-ZIP")
      'Check for 7-zip
      Dim ini As New INI_File
      ini.Load(CydaLor.GameEx.INIs.GameEx, False)
      'Check if 7-zip is enabled in config
      Dim check_7z As String = ini.GetKeyValue("Emulator_" + CurrentEmu.ToString, "GamesIn7zips")
      If check_7z <> Nothing And check_7z = "True" Then
        If Logger.Setup.Debug_Mode Then log.Log_Data("7-zip setting found! Changing ROM path...", "7-ZIP")
        'Change ROM Path
        Dim new_rom_path As String = CydaLor.GameEx.Paths.Unzipped_7z_Path
        CydaLor.GameEx.Game.Info.ROM_Path_7z = new_rom_path
        If Logger.Setup.Debug_Mode Then log.Log_Data("path=" + CydaLor.GameEx.Game.Info.ROM_Path_7z, "7-ZIP")
      End If
      If Logger.Setup.Debug_Mode Then log.Log_Data("7-zip check completed successfully!", "7-ZIP")
    Else
      If Logger.Setup.Debug_Mode Then log.Log_Data("7-zip is not enabled!", "7-ZIP")
    End If
  End Sub

  ''' <summary>
  ''' Order matters: the log folder is created before logging starts, and Settings.xml is loaded
  ''' before Get_Drive reads the loader path from it.
  ''' </summary>
  Private Sub Initialize_Plugin(ByVal Info As GameExInfo)
    Logger.Setup.Log_File = IO.Path.Combine(CydaLor.GameEx.Paths.Plugin_Path, "DT Loader\dtloader.log")
    If IO.Directory.Exists(IO.Path.GetDirectoryName(Logger.Setup.Log_File)) = False Then
      IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Logger.Setup.Log_File))
    End If

    log.Initialize("Virtual Drive Loader", "1.0.6")
    log.Log_Data("GameEx", Info.GameExVersion + " initialized OK!")

    'Load XML File
    settingsXml.Load(IO.Path.Combine(CydaLor.GameEx.Paths.Plugin_Path, "DT Loader\Settings.xml"))
    Get_Drive()

    log.Log_Data("Initialization completed!", "INIT PLUGIN")
  End Sub

  ''' <summary>
  ''' Resets every shared game field except Cmd_Line and ROM_Path_7z, which are set elsewhere on
  ''' each use.
  ''' </summary>
  Private Sub Clear_Game_Info()
    'Clear All Info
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
  ''' Clears the store only when the game name changes, then copies only non-empty values. A second
  ''' event for the same game with an empty Year keeps the earlier Year, while switching to another
  ''' game clears it first. Cmd_Line is always copied, even when empty.
  ''' </summary>
  Private Sub Set_Game_Info(ByVal Info As Game_Info)
    ' A Nothing or empty GameName compares equal to an empty Game_Using in VB string comparison,
    ' so no clear happens then.
    If Info.GameName <> Game_Using Then
      Clear_Game_Info()
      Game_Using = Info.GameName
    End If

    'Database
    If Info.GameData.Category <> Nothing And Info.GameData.Category <> "" Then
      CydaLor.GameEx.Game.Info.Category = Info.GameData.Category
    End If
    If Info.GameData.Year <> Nothing And Info.GameData.Year <> "" Then
      CydaLor.GameEx.Game.Info.Year = Info.GameData.Year
    End If
    If Info.GameData.Developer <> Nothing And Info.GameData.Developer <> "" Then
      CydaLor.GameEx.Game.Info.Developer = Info.GameData.Developer
    End If
    If Info.GameData.Publisher <> Nothing And Info.GameData.Publisher <> "" Then
      CydaLor.GameEx.Game.Info.Publisher = Info.GameData.Publisher
    End If
    If Info.GameData.Description <> Nothing And Info.GameData.Description <> "" Then
      CydaLor.GameEx.Game.Info.Rom_With_Ext = Info.GameData.Description
    End If
    If Info.GameData.SystemBiography <> Nothing And Info.GameData.SystemBiography <> "" Then
      CydaLor.GameEx.Game.Info.System_Bio = CydaLor.GameEx.Game.Strip_Bio_Formatting(Info.GameData.SystemBiography)
    End If

    'MAME
    If Info.MameInfo.Players <> Nothing And Info.MameInfo.Players <> "" Then
      CydaLor.GameEx.Game.Info.Players = Info.MameInfo.Players
    End If
    If Info.MameInfo.Control <> Nothing And Info.MameInfo.Control <> "" Then
      CydaLor.GameEx.Game.Info.Control = Info.MameInfo.Control
    End If
    If Info.MameInfo.CloneOf <> Nothing And Info.MameInfo.CloneOf <> "" Then
      CydaLor.GameEx.Game.Info.Clone_Of = Info.MameInfo.CloneOf
    End If
    If Info.MameInfo.Orientation <> Nothing And Info.MameInfo.Orientation <> "" Then
      CydaLor.GameEx.Game.Info.Orientation = Info.MameInfo.Orientation
    End If
    ' Only positive sizes are copied; zero equals Nothing and is skipped.
    If Info.MameInfo.VideoWidth <> Nothing And Info.MameInfo.VideoWidth > 0 Then
      CydaLor.GameEx.Game.Info.Video_Width = Info.MameInfo.VideoWidth
    End If
    If Info.MameInfo.VideoHeight <> Nothing And Info.MameInfo.VideoHeight > 0 Then
      CydaLor.GameEx.Game.Info.Video_Height = Info.MameInfo.VideoHeight
    End If
    ' Only True is copied, so after a clear a later False leaves Is_Cocktail at its cleared value.
    If Info.MameInfo.Cocktail = True Then
      CydaLor.GameEx.Game.Info.Is_Cocktail = Info.MameInfo.Cocktail
    End If

    'Others
    If Info.EmulatorNumber <> Nothing And Info.EmulatorNumber > -1 Then
      CydaLor.GameEx.Game.Info.Emulator_Number = Info.EmulatorNumber
    End If
    If Info.EmulatorName <> Nothing And Info.EmulatorName <> "" Then
      CydaLor.GameEx.Game.Info.Emulator_Name = Info.EmulatorName
    End If
    If Info.GameName <> Nothing And Info.GameName <> "" Then
      CydaLor.GameEx.Game.Info.Game_Name = Info.GameName
    End If
    If Info.ROMPath <> Nothing And Info.ROMPath <> "" Then
      CydaLor.GameEx.Game.Info.ROM_Path = Info.ROMPath
    End If
    If Info.ROMName <> Nothing And Info.ROMName <> "" Then
      CydaLor.GameEx.Game.Info.ROM_Name = Info.ROMName
    End If
    CydaLor.GameEx.Game.Info.Cmd_Line = Info.CmdLine
    If Info.RomFilter <> Nothing And Info.RomFilter <> "" Then
      CydaLor.GameEx.Game.Info.ROM_Filter = Info.RomFilter
    End If
    If Info.SnapPath <> Nothing And Info.SnapPath <> "" Then
      CydaLor.GameEx.Game.Info.Snap_Path = Info.SnapPath
    End If
    If Info.TitlePath <> Nothing And Info.TitlePath <> "" Then
      CydaLor.GameEx.Game.Info.Title_Path = Info.TitlePath
    End If
    If Info.VideoPath <> Nothing And Info.VideoPath <> "" Then
      CydaLor.GameEx.Game.Info.Video_Path = Info.VideoPath
    End If

  End Sub

  ''' <summary>
  ''' The loader path comes from the settings file, and the three tag tool paths come from
  ''' Find_Drive lookups; any of them may be Nothing.
  ''' </summary>
  Private Sub Get_Drive()
    LOADER_EXE = settingsXml.Read_EXE_Setting()
    DT_EXE = Find_Drive.Daemon_Tools.Daemon_Tools_EXE
    ALC_EXE = Find_Drive.Alcohol.Alcohol_EXE
    VCD_EXE = Find_Drive.Virtual_CloneDrive.Virtual_Clone_Drive_EXE
  End Sub
#End Region
End Class
End Namespace
