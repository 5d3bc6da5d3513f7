Imports System.IO
Imports Xunit

' Each test starts ExtThemes.exe as its users do, on archives made with 7za. Under Mono the
' Program Files folder is empty, so the archives it looks for lie at the root of the file system.
Public Class ExtThemesTests
    Private ReadOnly Dir As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)

    Private Sub Run(arg As String, Optional configHome As String = Nothing)
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(Dir, "ExtThemes.exe") & """ " & arg) With {.UseShellExecute = False}
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        If configHome IsNot Nothing Then info.EnvironmentVariables("XDG_CONFIG_HOME") = configHome
        Using p = Process.Start(info)
            Assert.True(p.WaitForExit(120000))
            Assert.Equal(0, p.ExitCode)
        End Using
    End Sub

    ' Packs name/content pairs into archive.
    Private Sub Pack(archive As String, ParamArray files() As String)
        Dim src = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        For i = 0 To files.Length - 1 Step 2
            Dim f = Path.Combine(src, files(i))
            Directory.CreateDirectory(Path.GetDirectoryName(f))
            File.WriteAllText(f, files(i + 1))
        Next
        Using p = Process.Start(New ProcessStartInfo("7za", "a -bd """ & archive & """ .") With {.WorkingDirectory = src, .UseShellExecute = False, .RedirectStandardOutput = True})
            p.StandardOutput.ReadToEnd()
            p.WaitForExit()
        End Using
        Directory.Delete(src, True)
    End Sub

    ' Removes folders and archives a test uses, which a failed run may have left.
    Private Sub Fresh(ParamArray paths() As String)
        For Each f In paths
            If Directory.Exists(f) Then Directory.Delete(f, True)
            If File.Exists(f) Then File.Delete(f)
        Next
    End Sub

    <Fact>
    Public Sub Themes_ClearsThemesXAndExtractsIntoThemes()
        Fresh(Dir & "/Themes", Dir & "/ThemesX", "/themes.7z")
        Directory.CreateDirectory(Dir & "/ThemesX/a/b")
        File.WriteAllText(Dir & "/ThemesX/a/b/old.xml", "old")
        Pack("/themes.7z", "Neon/theme.xml", "<theme/>")
        Run("")
        Assert.True(File.Exists(Dir & "/Themes/Neon/theme.xml"))
        Assert.Empty(Directory.GetFileSystemEntries(Dir & "/ThemesX"))
        Assert.False(File.Exists("/themes.7z"))
    End Sub

    <Fact>
    Public Sub Manual_ExtractsIntoGs_AndMissingArchiveDoesNothing()
        Fresh("/gs", "/GameManualViewer.7z")
        Run("MANUAL")
        Assert.False(Directory.Exists("/gs"))
        Pack("/GameManualViewer.7z", "viewer.txt", "v")
        Try
            Run("manual")
            Assert.Equal("v", File.ReadAllText("/gs/viewer.txt"))
            Assert.False(File.Exists("/GameManualViewer.7z"))
        Finally
            Fresh("/gs")
        End Try
    End Sub

    <Fact>
    Public Sub Database_ExtractsIntoDataEmulators()
        Fresh(Dir & "/DATA", "/databases.7z")
        Pack("/databases.7z", "MAME.xml", "<menu/>")
        Run("database")
        Assert.True(File.Exists(Dir & "/DATA/EMULATORS/MAME.xml"))
        Assert.False(File.Exists("/databases.7z"))
    End Sub

    <Fact>
    Public Sub Demo_MergesImportIni_OrIsSkippedWhenConfigured()
        Fresh(Dir & "/demo", Dir & "/data", Dir & "/config", "/demo.7z")
        Directory.CreateDirectory(Dir & "/data")
        Directory.CreateDirectory(Dir & "/config")
        File.WriteAllText(Dir & "/config/gameex.ini", "[General]" & vbCrLf & "Theme=Default" & vbCrLf & "[EMULATOR_1]" & vbCrLf & "Language=French" & vbCrLf & "[EMULATOR_2]")
        Pack("/demo.7z", "gamelist.txt", "pacman", "gameex-import.ini", "[General]" & vbCrLf & "Language=English" & vbCrLf & "[EMULATOR_1]" & vbCrLf & "ROMPATH=[APPPATH]\ROMS" & vbCrLf & "Enabled=True" & vbCrLf & "[EMULATOR_2]" & vbCrLf & "Name=MAME" & vbCrLf & "[INTERNAL]" & vbCrLf & "X=1" & vbCrLf)
        Run("demo")
        Assert.Equal("pacman", File.ReadAllText(Dir & "/data/gamelist.txt"))
        Dim ini = File.ReadAllText(Dir & "/config/gameex.ini")
        Assert.Contains("rompath=" & Dir & "\ROMS", ini)
        ' A key goes into its own section only, not into the next one.
        Assert.Contains("[General]" & vbCrLf & "Theme=Default" & vbCrLf & "language=English" & vbCrLf & "[EMULATOR_1]" & vbCrLf & "Language=French", ini)
        ' A section whose header is the file's last line gets its key too.
        Assert.Contains("[EMULATOR_2]" & vbCrLf & "name=MAME", ini)
        Assert.DoesNotContain("X=1", ini)
        Assert.False(File.Exists("/demo.7z"))

        ' The file written above now reads as configured (Enabled=True), so the next demo is dropped.
        Fresh(Dir & "/demo", Dir & "/data")
        Directory.CreateDirectory(Dir & "/data")
        Pack("/demo.7z", "gamelist.txt", "pacman")
        Run("demo")
        Assert.False(Directory.Exists(Dir & "/demo"))
        Assert.False(File.Exists(Dir & "/data/gamelist.txt"))
        Assert.False(File.Exists("/demo.7z"))
    End Sub

    <Fact>
    Public Sub Steam_ExtractsIntoMediaSteam()
        Fresh(Dir & "/MEDIA", "/steam.7z")
        Pack("/steam.7z", "WRAPPERS/portal.bat", "run")
        Run("steam")
        Assert.True(File.Exists(Dir & "/MEDIA/STEAM/WRAPPERS/portal.bat"))
        Assert.True(Directory.Exists(Dir & "/MEDIA/STEAM/CONFIGS"))
        Assert.False(File.Exists("/steam.7z"))
    End Sub

    <Fact>
    Public Sub Xbmc_ExtractsAddonAndRewritesItsPath()
        Dim config = Path.Combine(Dir, "xdg")
        Fresh(config, Dir & "/plugin.program.gameex.7z")
        Directory.CreateDirectory(config & "/xbmc/addons")
        Pack(Dir & "/plugin.program.gameex.7z", "plugin.program.gameex/resources/lib/gameex_plugin.py", "path = 'c:\\gameex\\data'")
        Run("xbmc", config)
        Assert.Equal("path = '" & Dir & "\\data'", File.ReadAllText(config & "/xbmc/addons/plugin.program.gameex/resources/lib/gameex_plugin.py"))
    End Sub
End Class
