' Stand-in for the GameEx front-end, which loads plug-in DLLs and calls their GameEx.Plugin class.
' It plays the host's part and no more: registers its own folder as the install location, loads
' one plug-in, calls Initialize, runs a message loop with Event_Timer on a timer, and makes one
' host call for each command read from standard input (see README.md), printing what each call
' returns and every event the plug-in queues.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Module Host

    Private Plugin As Object
    Private Plugin_Type As Type
    Private UI As Control
    Private Game As ValueType
    Private Game_Pointer As IntPtr

    Sub Main(ByVal Args() As String)
        Registry.SetValue("HKEY_LOCAL_MACHINE\Software\GameEx", "InstallLocation", Application.StartupPath)
        Dim Assembly_In As Assembly = Assembly.LoadFrom(Path.GetFullPath(Args(0)))
        Plugin_Type = Assembly_In.GetType("GameEx.Plugin", True)
        Plugin = Activator.CreateInstance(Plugin_Type)
        Set_Game(Activator.CreateInstance(Plugin_Type.GetNestedType("Game_Info")))
        UI = New Control
        UI.CreateControl()
        Dim Info As ValueType = Activator.CreateInstance(Find_Type(Assembly_In, "GameEx.GameExInfo"))
        Info.GetType.GetField("GameExVersion").SetValue(Info, "11.0")
        Print("Initialize", Call_Plugin("Initialize", To_Pointer(Info)))
        Dim Timer As New Timer With {.Interval = 250, .Enabled = True}
        AddHandler Timer.Tick, Sub() Call_Plugin("Event_Timer", Game_Pointer)
        Dim Reader As New Threading.Thread(AddressOf Read_Commands) With {.IsBackground = True}
        Reader.Start()
        Application.Run()
    End Sub

    ' GameExInfo lives in the plug-in or in an assembly it references.
    Private Function Find_Type(ByVal Assembly_In As Assembly, ByVal Name As String) As Type
        Dim Found As Type = Assembly_In.GetType(Name)
        If Found IsNot Nothing Then Return Found
        For Each Reference As AssemblyName In Assembly_In.GetReferencedAssemblies()
            Try
                Found = Assembly.Load(Reference).GetType(Name)
            Catch
            End Try
            If Found IsNot Nothing Then Return Found
        Next
        Throw New TypeLoadException(Name)
    End Function

    Private Function To_Pointer(ByVal Value As Object) As IntPtr
        Dim Pointer As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(Value.GetType))
        Marshal.StructureToPtr(Value, Pointer, False)
        Return Pointer
    End Function

    ' Makes Value the current game and marshals it once for the host's calls, freeing the last one.
    Private Function Set_Game(ByVal Value As ValueType) As IntPtr
        If Game_Pointer <> IntPtr.Zero Then
            Marshal.DestroyStructure(Game_Pointer, Game.GetType)
            Marshal.FreeHGlobal(Game_Pointer)
        End If
        Game = Value
        Game_Pointer = To_Pointer(Value)
        Return Game_Pointer
    End Function

    Private Sub Print(ByVal Name As String, ByVal Result As Object)
        Console.WriteLine(Name & " -> " & If(Result Is Nothing, "Nothing", Result.ToString))
    End Sub

    ' Calls the plug-in, then prints each event it queued. A missing method is skipped.
    Private Function Call_Plugin(ByVal Name As String, ParamArray Args() As Object) As Object
        Dim Method As MethodInfo = Plugin_Type.GetMethod(Name)
        If Method Is Nothing Then Return Nothing
        Dim Result As Object = Nothing
        Try
            Result = Method.Invoke(Plugin, Args)
        Catch ex As TargetInvocationException
            Console.WriteLine(Name & " threw " & ex.InnerException.ToString)
        End Try
        If Plugin_Type.GetProperty("App_GetEvent") IsNot Nothing Then
            Do
                Dim Queued As String = CStr(Plugin_Type.GetProperty("App_GetEvent").GetValue(Plugin))
                If String.IsNullOrEmpty(Queued) Then Exit Do
                Console.WriteLine("event: " & Queued)
            Loop
        End If
        Console.Out.Flush()
        Return Result
    End Function

    ' Builds a Game_Info from name=value words; nested fields as GameData.Description.
    Private Function Game_From(ByVal Words() As String) As ValueType
        Dim Info As ValueType = Activator.CreateInstance(Plugin_Type.GetNestedType("Game_Info"))
        For Each Word As String In Words
            Dim Parts() As String = Word.Split(New Char() {"="c}, 2)
            If Parts.Length < 2 Then Continue For
            Dim Names() As String = Parts(0).Split("."c)
            Dim Outer As FieldInfo = Info.GetType.GetField(Names(0))
            If Names.Length = 1 Then
                Outer.SetValue(Info, Convert.ChangeType(Parts(1), Outer.FieldType))
            Else
                Dim Inner_Value As ValueType = Outer.GetValue(Info)
                Dim Inner As FieldInfo = Outer.FieldType.GetField(Names(1))
                Inner.SetValue(Inner_Value, Convert.ChangeType(Parts(1), Inner.FieldType))
                Outer.SetValue(Info, Inner_Value)
            End If
        Next
        Return Info
    End Function

    ' Words are split on spaces; "quoted text" stays one word.
    Private Function Split_Words(ByVal Line As String) As String()
        Return Text.RegularExpressions.Regex.Matches(Line, "[^\s""]*""[^""]*""|[^\s]+").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Value.Replace("""", "")).ToArray
    End Function

    Private Sub Read_Commands()
        Dim Line As String = Console.ReadLine()
        Do While Line IsNot Nothing
            Dim Words() As String = Split_Words(Line)
            If Words.Length > 0 AndAlso Words(0) = "wait" Then
                Threading.Thread.Sleep(CInt(Double.Parse(Words(1), Globalization.CultureInfo.InvariantCulture) * 1000))
            ElseIf Words.Length > 0 Then
                Console.WriteLine("> " & Line)
                UI.Invoke(Sub() Run_Command(Words))
                If Words(0) = "quit" Then Exit Sub
            End If
            Line = Console.ReadLine()
        Loop
        UI.Invoke(Sub() Run_Command(New String() {"quit"}))
    End Sub

    Private Sub Run_Command(ByVal Words() As String)
        Dim Rest() As String = Words.Skip(1).ToArray
        Select Case Words(0)
            Case "configure" : Call_Plugin("Configure")
            Case "select" : Call_Plugin("Event_GameSelect", Set_Game(Game_From(Rest)))
            Case "show" : Call_Plugin("Event_GameShowInfo", Set_Game(Game_From(Rest)))
            Case "run" : Print("Event_GameRun", Call_Plugin("Event_GameRun", Set_Game(Game_From(Rest))))
            Case "cmdline" : Print("Event_CommandLine", Call_Plugin("Event_CommandLine", Set_Game(Game_From(Rest))))
            Case "exit" : Call_Plugin("Event_GameExit", Set_Game(Game_From(Rest)))
            Case "play" : Play(Rest)
            Case "favourite"
                Set_Game(Game_From(Rest.Skip(1).ToArray))
                Dim Method As MethodInfo = Plugin_Type.GetMethod("Event_Favourites")
                Dim Kind As Object = [Enum].ToObject(Method.GetParameters(0).ParameterType, If(Rest(0) = "remove", 1, 0))
                Print("Event_Favourites", Call_Plugin("Event_Favourites", Kind, If(Method.GetParameters(1).ParameterType Is GetType(IntPtr), Game_Pointer, Game)))
            Case "menu" : Print("Event_MenuChange", Call_Plugin("Event_MenuChange", CInt(Rest(0))))
            Case "control" : Print("Event_GameExControl", Call_Plugin("Event_GameExControl", CInt(Rest(0))))
            Case "key" : Print("Input_Keyboard", Call_Plugin("Input_Keyboard", CInt(Rest(0)), False))
            Case "joystick" : Print("Input_Joystick", Call_Plugin("Input_Joystick", New Boolean(31) {}))
            Case "mce" : Print("Input_MCERemote", Call_Plugin("Input_MCERemote", CInt(Rest(0)), CInt(Rest(1)), CInt(Rest(2))))
            Case "emulator" : Print("Event_EmulatorLoad", Call_Plugin("Event_EmulatorLoad", String.Join(" ", Rest)))
            Case "screensaver" : Print("Event_ScreenSaver", Call_Plugin("Event_ScreenSaver", CInt(Rest(0))))
            Case "mamelist" : Call_Plugin("Event_MAMEListUpdate", CInt(Rest(0)), Rest(1), Rest(2), Rest(3))
            Case "song" : Song(String.Join(" ", Rest))
            Case "quit"
                Call_Plugin("Event_App_Exit")
                Call_Plugin("Dispose")
                Console.WriteLine("quit")
                Application.Exit()
            Case Else : Console.WriteLine("unknown command: " & Words(0))
        End Select
    End Sub

    ' As the host launches a game: run, the command line, the program itself, then exit.
    Private Sub Play(ByVal Fields() As String)
        Print("Event_GameRun", Call_Plugin("Event_GameRun", Set_Game(Game_From(Fields))))
        Dim Command_Line As String = CStr(Call_Plugin("Event_CommandLine", Game_Pointer))
        Print("Event_CommandLine", Command_Line)
        If Not String.IsNullOrEmpty(Command_Line) Then
            Dim Words() As String = Split_Words(Command_Line.Replace("\", "/"))
            Try
                Using Game_Process As Process = Process.Start(New ProcessStartInfo(Words(0), String.Join(" ", Words.Skip(1).Select(Function(w) """" & w & """"))) With {.UseShellExecute = False})
                    ' The host's loop runs on while the game plays, so the timer still reaches the plug-in.
                    Do Until Game_Process.WaitForExit(50)
                        Application.DoEvents()
                    Loop
                    Print("game exit code", Game_Process.ExitCode)
                End Using
            Catch ex As Exception
                Console.WriteLine("could not start " & Words(0) & ": " & ex.Message)
            End Try
        End If
        Call_Plugin("Event_GameExit", Game_Pointer)
    End Sub

    ' The host writes the playing song under its LCD key; no argument clears it.
    Private Sub Song(ByVal Value As String)
        Dim Parts() As String = Value.Split("|"c)
        Using Key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\GameEx\LCD")
            Key.SetValue("Artist", If(Parts.Length = 3, Parts(0), ""))
            Key.SetValue("Album", If(Parts.Length = 3, Parts(1), ""))
            Key.SetValue("SongMovie", If(Parts.Length = 3, Parts(2), ""))
        End Using
    End Sub

End Module
