' Unpacks one bundled 7-Zip archive chosen by the first command-line argument, then closes the
' form. Main records that argument in shared flags before starting the form. Form1_Load checks the
' flags in a fixed order (xbmc, steam, demo, database, manual) and falls back to the theme archive
' when none is set. Each branch checks that its archive exists, runs 7za.exe through Extract7ZIP,
' which blocks until extraction ends, and usually deletes the archive afterwards. The demo branch
' also merges an import INI into config\gameex.ini, and the theme branch first empties ThemesX
' using GetAllFileSystemInfos.
Imports System.Runtime.InteropServices
Imports System.IO

Public Class Form1

    ' Set by Main from the first argument and read in Form1_Load.
    Public Shared ExtractManual, Extractdatabase, Extractdemo, Extractsteam, Extractxbmc As Boolean

    <STAThread()> _
    Public Shared Sub Main(ByVal CmdArgs() As String)
        ' Only the first argument counts, compared case-insensitively; with no argument or an
        ' unrecognised one every flag stays False and Form1_Load takes the theme branch.
        If CmdArgs.Length > 0 Then
            If LCase(CmdArgs(0)) = "manual" Then ExtractManual = True
            If LCase(CmdArgs(0)) = "database" Then Extractdatabase = True
            If LCase(CmdArgs(0)) = "demo" Then Extractdemo = True
            If LCase(CmdArgs(0)) = "steam" Then Extractsteam = True
            If LCase(CmdArgs(0)) = "xbmc" Then Extractxbmc = True
        End If
        Application.Run(New Form1)
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ProgFiles As String
        ProgFiles = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        Dim fileName As String
        ' Removes every *.exe.config file beside the executable before any branch runs; a file
        ' that cannot be deleted is silently skipped.
        For Each fileName In Directory.GetFiles(Application.StartupPath, "*.exe.config")
            Try
                File.Delete(fileName)
            Catch ex As Exception
            End Try
        Next
        If Extractxbmc Then
            ' Both the archive beside the executable and the addons folder under the roaming
            ' ApplicationData folder must exist, otherwise nothing is done.
            If Not File.Exists(Application.StartupPath & "\plugin.program.gameex.7z") OrElse Not Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\xbmc\addons") Then Me.Close() : Exit Sub
            Extract7ZIP(Application.StartupPath & "\plugin.program.gameex.7z", Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\xbmc\addons")
            If File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\xbmc\addons\plugin.program.gameex\resources\lib\gameex_plugin.py") Then
                Dim oldfile As StreamReader
                oldfile = File.OpenText(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\xbmc\addons\plugin.program.gameex\resources\lib\gameex_plugin.py")
                Dim line As String
                line = oldfile.ReadToEnd
                oldfile.Close()
                ' Swaps the literal c:\\gameex (case-sensitive) for the startup path with each
                ' backslash doubled, so D:\GameEx becomes D:\\GameEx, the escaped form the Python
                ' source already uses.
                line = Replace(line, "c:\\gameex", Replace(Application.StartupPath, "\", "\\"))
                Dim newfile As StreamWriter
                newfile = File.CreateText(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\xbmc\addons\plugin.program.gameex\resources\lib\gameex_plugin.py")
                newfile.Write(line)
                newfile.Close()
            End If
            ' Unlike the other branches, this one leaves its archive in place.
            Close() : Exit Sub
        End If
        If Extractsteam Then
            If Not File.Exists(ProgFiles & "\steam.7z") Then Me.Close() : Exit Sub
            Dim Path As String
            Path = Application.StartupPath & "\MEDIA\STEAM"
            ' The WRAPPERS and CONFIGS subfolders are created even when the archive does not
            ' supply them.
            If Not Directory.Exists(Path) Then Directory.CreateDirectory(Path)
            If Not Directory.Exists(Path & "\WRAPPERS") Then Directory.CreateDirectory(Path & "\WRAPPERS")
            If Not Directory.Exists(Path & "\CONFIGS") Then Directory.CreateDirectory(Path & "\CONFIGS")
            Extract7ZIP(ProgFiles & "\steam.7z", Path)
            Try
                File.Delete(ProgFiles & "\steam.7z")
            Catch ex As Exception
            End Try
            Me.Close() : Exit Sub
        End If
        If Extractdemo Then
            If Not File.Exists(ProgFiles & "\demo.7z") Then Me.Close() : Exit Sub
            Dim d As New inireadernet(Application.StartupPath & "\config\gameex.ini")
            ' The demo is skipped when any section from EMULATOR_1 to EMULATOR_260 in gameex.ini
            ' has ENABLED set to true or false in any case; the archive is still deleted.
            For i As Integer = 1 To 260
                If LCase(d.ReadString("EMULATOR_" & i.ToString, "ENABLED", "")) = "true" OrElse LCase(d.ReadString("EMULATOR_" & i.ToString, "ENABLED", "")) = "false" Then
                    Try
                        File.Delete(ProgFiles & "\demo.7z")
                    Catch ex As Exception
                    End Try
                    Me.Close() : Exit Sub
                End If
            Next
            ' An existing data\gamelist.txt also skips the demo, which keeps the later File.Copy
            ' from meeting an existing target.
            If File.Exists(Application.StartupPath & "\data\gamelist.txt") Then
                Try
                    File.Delete(ProgFiles & "\demo.7z")
                Catch ex As Exception
                End Try
                Me.Close() : Exit Sub
            End If
            If Not Directory.Exists(Application.StartupPath & "\demo") Then Directory.CreateDirectory(Application.StartupPath & "\demo")
            Directory.SetCurrentDirectory(Application.StartupPath & "\demo")
            Extract7ZIP(ProgFiles & "\demo.7z", Application.StartupPath & "\demo")
            ' The extracted archive must provide both gamelist.txt and gameex-import.ini; if
            ' either is missing the archive is deleted and nothing is imported.
            If Not File.Exists(Application.StartupPath & "\demo\gamelist.txt") Then
                Try
                    File.Delete(ProgFiles & "\demo.7z")
                Catch ex As Exception
                End Try
                Me.Close() : Exit Sub
            End If
            If Not File.Exists(Application.StartupPath & "\demo\gameex-import.ini") Then
                Try
                    File.Delete(ProgFiles & "\demo.7z")
                Catch ex As Exception
                End Try
                Me.Close() : Exit Sub
            End If
            File.Copy(Application.StartupPath & "\demo\gamelist.txt", Application.StartupPath & "\data\gamelist.txt")
            Try
                File.Delete(ProgFiles & "\demo.7z")
            Catch ex As Exception
            End Try
            Dim reader As System.IO.StreamReader = File.OpenText(Application.StartupPath & "\demo\gameex-import.ini")
            ' Lines are split only on CR LF pairs.
            Dim s() As String = Split(reader.ReadToEnd, vbCrLf)
            Dim lastSectionName As String
            reader.Close()
            lastSectionName = ""
            For Each line As String In s
                Dim k As String
                k = line
                ' Each line is trimmed and every [APPPATH] (case-sensitive) becomes the startup
                ' path; lines holding only spaces, tabs, CR or LF are then skipped.
                k = Replace((k & " ").Trim, "[APPPATH]", Application.StartupPath)
                If Replace(Replace(Replace(Replace(k, " ", ""), vbTab, ""), vbLf, ""), vbCr, "") = "" Then Continue For
                ' A line starting with [ and ending with ] opens a section named by the trimmed
                ' text between them; "[]" yields an empty name, so following lines are ignored
                ' until the next header, as are lines before the first header and lines in a
                ' section named internal in any case.
                If (Mid(k, 1, 1) = "[") And (Strings.Right(k, 1) = "]") Then
                    lastSectionName = (" " & Mid(k, 2, Len(k) - 2)).Trim()
                ElseIf lastSectionName = " " Then
                    Continue For
                ElseIf lastSectionName = "" Then
                    Continue For
                ElseIf LCase(lastSectionName) = "internal" Then
                    Continue For
                ElseIf InStr(k, "=") > 1 Then
                    Dim key As String = (" " & Mid(k, 1, InStr(k, "=") - 1)).Trim
                    Dim value As String = (" " & Mid(k & " ", InStr(k, "=") + 1)).Trim
                    If value = " " Then value = ""
                    If key = " " Then key = ""
                    If key <> "" Then d.Write(lastSectionName, key, value)
                End If
            Next
            ' The writes collected in d are flushed once, after the whole import file is
            ' processed.
            d.Flush()

            Me.Close() : Exit Sub
        End If
        If Extractdatabase Then
            If Not File.Exists(ProgFiles & "\databases.7z") Then Me.Close() : Exit Sub
            ' The target folder is created and made current before extraction, as in the manual
            ' and theme branches.
            If Not Directory.Exists(Application.StartupPath & "\DATA\EMULATORS") Then Directory.CreateDirectory(Application.StartupPath & "\DATA\EMULATORS")
            Directory.SetCurrentDirectory(Application.StartupPath & "\DATA\EMULATORS")
            Extract7ZIP(ProgFiles & "\databases.7z", Application.StartupPath & "\DATA\EMULATORS")
            Try
                File.Delete(ProgFiles & "\databases.7z")
            Catch ex As Exception
            End Try
            Me.Close() : Exit Sub
        End If
        If ExtractManual Then
            If Not File.Exists(ProgFiles & "\GameManualViewer.7z") Then Me.Close() : Exit Sub
            ' This archive goes to a gs folder under Program Files rather than under the startup
            ' path.
            If Not Directory.Exists(ProgFiles & "\gs") Then Directory.CreateDirectory(ProgFiles & "\gs")
            Directory.SetCurrentDirectory(ProgFiles & "\gs")
            Extract7ZIP(ProgFiles & "\GameManualViewer.7z", ProgFiles & "\gs")
            Try
                File.Delete(ProgFiles & "\GameManualViewer.7z")
            Catch ex As Exception
            End Try
            Me.Close() : Exit Sub
        End If

        ' Default branch, taken when no flag is set.
        If Not File.Exists(ProgFiles & "\themes.7z") Then Me.Close() : Exit Sub
        Try
            ' Clears ThemesX in stages: first every file at any depth, then five passes over the
            ' folders. Directory.Delete here fails on a folder that still holds anything, and the
            ' list puts each parent before its children, so a pass removes only folders already
            ' empty; a chain A\B\C loses C, then B, then A. Five passes thus clear up to five
            ' levels of nesting. ThemesX itself is kept and every failure is ignored.
            If Directory.Exists(Application.StartupPath & "\ThemesX") Then
                For Each f As FileSystemInfo In GetAllFileSystemInfos(Application.StartupPath & "\ThemesX", "*.*", "*.*", True)
                    If TypeOf f Is DirectoryInfo Then Continue For
                    Try
                        File.Delete(f.FullName)
                    Catch
                    End Try
                Next
                For Each f As FileSystemInfo In GetAllFileSystemInfos(Application.StartupPath & "\ThemesX", "*.*", "*.*", True)
                    If TypeOf f Is DirectoryInfo Then
                        Try
                            Directory.Delete(f.FullName)
                        Catch
                        End Try
                    End If
                Next
                For Each f As FileSystemInfo In GetAllFileSystemInfos(Application.StartupPath & "\ThemesX", "*.*", "*.*", True)
                    If TypeOf f Is DirectoryInfo Then
                        Try
                            Directory.Delete(f.FullName)
                        Catch
                        End Try
                    End If
                Next
                For Each f As FileSystemInfo In GetAllFileSystemInfos(Application.StartupPath & "\ThemesX", "*.*", "*.*", True)
                    If TypeOf f Is DirectoryInfo Then
                        Try
                            Directory.Delete(f.FullName)
                        Catch
                        End Try
                    End If
                Next
                For Each f As FileSystemInfo In GetAllFileSystemInfos(Application.StartupPath & "\ThemesX", "*.*", "*.*", True)
                    If TypeOf f Is DirectoryInfo Then
                        Try
                            Directory.Delete(f.FullName)
                        Catch
                        End Try
                    End If
                Next
                For Each f As FileSystemInfo In GetAllFileSystemInfos(Application.StartupPath & "\ThemesX", "*.*", "*.*", True)
                    If TypeOf f Is DirectoryInfo Then
                        Try
                            Directory.Delete(f.FullName)
                        Catch
                        End Try
                    End If
                Next
            End If
        Catch
        End Try
        If Not Directory.Exists(Application.StartupPath & "\Themes") Then Directory.CreateDirectory(Application.StartupPath & "\Themes")
        ' If starting or waiting on the extractor throws, the form closes and themes.7z is kept;
        ' otherwise the archive is deleted afterwards.
        Try
            Directory.SetCurrentDirectory(Application.StartupPath & "\Themes")
            Extract7ZIP(ProgFiles & "\themes.7z", Application.StartupPath & "\Themes")
        Catch ex As Exception
            Me.Close() : Exit Sub
        End Try
        Try
            File.Delete(ProgFiles & "\themes.7z")
        Catch ex As Exception
        End Try
        Me.Close() : Exit Sub
    End Sub

    ''' <summary>
    ''' Runs 7za.exe from the startup folder with x (extract keeping folder paths), -bd (no progress
    ''' indicator) and -y (yes to every prompt, so existing files are overwritten). The output
    ''' folder is given only as WorkingDirectory. The call blocks until the process exits, and
    ''' callers learn nothing beyond that it ended.
    ''' </summary>
    Public Sub Extract7ZIP(ByVal SrcFile As String, ByVal ExtractFolder As String)
        Dim processStartInfo As System.Diagnostics.Process = New System.Diagnostics.Process
        processStartInfo.StartInfo.WorkingDirectory = ExtractFolder
        processStartInfo.StartInfo.Arguments = ("x -bd -y " & Chr(34) & SrcFile & Chr(34))
        processStartInfo.StartInfo.FileName = Application.StartupPath & "\7za.exe"
        processStartInfo.StartInfo.CreateNoWindow = True
        processStartInfo.StartInfo.UseShellExecute = True
        processStartInfo.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Hidden
        processStartInfo.Start()
        processStartInfo.WaitForExit()
    End Sub

    ''' <summary>
    ''' Lists the files matching filePattern and the folders matching folderPattern below folder,
    ''' each folder before what it holds; recurse also descends into the subfolders.
    ''' </summary>
    Function GetAllFileSystemInfos(ByVal folder As String, ByVal filePattern As String, ByVal folderPattern As String, ByVal recurse As Boolean) As List(Of FileSystemInfo)
        Dim list As New List(Of FileSystemInfo)
        Dim dir As New DirectoryInfo(folder)
        ' Files of this folder come first, then each matching subfolder followed by its own
        ' contents when recurse is True; a root holding a.txt and folder A with b.txt gives a.txt,
        ' A, A\b.txt.
        list.AddRange(dir.GetFiles(filePattern))
        For Each d As DirectoryInfo In dir.GetDirectories(folderPattern)
            list.Add(d)
            If recurse Then list.AddRange(GetAllFileSystemInfos(d.FullName, filePattern, folderPattern, True))
        Next
        Return list
    End Function

    ''' <summary>
    ''' Case-insensitive replace: each pass finds the first match ignoring case, takes that text
    ''' with its actual casing, and replaces every occurrence of that exact casing. "GameEx and
    ''' GAMEEX" with find "gameex" and rep "X" takes two passes and gives "X and X". The loop stops
    ''' after 5001 passes, which ends it when rep itself contains find.
    ''' </summary>
    Function ReplaceAllCase(ByVal s As String, ByVal find As String, ByVal rep As String) As String
        Dim counts, index As Integer, sfind As String
        Do While InStr(LCase(s), LCase(find)) > 0
            counts += 1
            index = InStr(LCase(s), LCase(find))
            sfind = Mid(s, index, Len(find))
            s = Replace(s, sfind, rep)
            If counts > 5000 Then Exit Do
        Loop
        ReplaceAllCase = s
    End Function

End Class
