' Edits the captions the program shows for game, jukebox, high-score and attract-info displays,
' and whether those custom captions are used at all. On load, the text boxes are filled from the
' shared Custom_Labels values, and the check box is set from the stored "enabled" flag. Toggling
' the check box enables or disables the four groups and stores the flag at once. Apply copies each
' non-empty text box both into storage, through the XML helper, and into Custom_Labels, then saves
' and closes with an OK result.
Imports CydaLor

Public Class Label_Config

    ''' <summary>
    ''' One XML helper per form instance; the check-box handler and Apply both write through it, and
    ''' each then calls Save on this same object.
    ''' </summary>
    Private xml As New CydaLor.XML()

    ''' <summary>
    ''' The four groups follow the check box directly, so while custom labels are off none of their
    ''' text boxes can be edited. The flag is stored as the string "True" or "False" to match the
    ''' exact comparison made when the form loads.
    ''' </summary>
    Private Sub Check_Use_Custom_Labels_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_Use_Custom_Labels.CheckedChanged
        If Check_Use_Custom_Labels.Checked = True Then
            Group_Game.Enabled = True
            Group_Jukebox.Enabled = True
            Group_HiScore_Display.Enabled = True
            Group_Attract_Info.Enabled = True
            xml.Write_Custom_Label("enabled", "True")
        Else
            Group_Game.Enabled = False
            Group_Jukebox.Enabled = False
            Group_HiScore_Display.Enabled = False
            Group_Attract_Info.Enabled = False
            xml.Write_Custom_Label("enabled", "False")
        End If
        ' Saving here, rather than waiting for Apply, keeps the on/off choice even if the form is
        ' closed without pressing Apply.
        xml.Save()
    End Sub

    ''' <summary>
    ''' The text boxes show the labels currently held in Custom_Labels rather than values reread
    ''' from storage, so they reflect any change Apply made earlier in the session.
    ''' </summary>
    Private Sub Label_Config_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text_Game_Playing.Text = Custom_Labels.Game.Playing
        Text_Game_System.Text = Custom_Labels.Game.System
        Text_Game_Developer.Text = Custom_Labels.Game.Developer
        Text_Game_Category.Text = Custom_Labels.Game.Category
        Text_Game_Players.Text = Custom_Labels.Game.Players
        Text_Game_Last_Run.Text = Custom_Labels.Game.Last_Run
        Text_Game_Overall.Text = Custom_Labels.Game.Overall
        Text_Game_Attract_Header.Text = Custom_Labels.Game.Attract_Info_Header

        Text_Jukebox_Playing.Text = Custom_Labels.Jukebox.Playing
        Text_Jukebox_Artist.Text = Custom_Labels.Jukebox.Artist
        Text_Jukebox_Album.Text = Custom_Labels.Jukebox.Album
        Text_Jukebox_Song_Bio.Text = Custom_Labels.Jukebox.Song_Bio
        Text_Jukebox_Album_Bio.Text = Custom_Labels.Jukebox.Album_Bio
        Text_Jukebox_Artist_Bio.Text = Custom_Labels.Jukebox.Artist_Bio

        Text_HiScore_Standings.Text = Custom_Labels.HiScore.Standings

        Text_Attract_System.Text = Custom_Labels.Attract_Info.System
        Text_Attract_Developer.Text = Custom_Labels.Attract_Info.Developer
        Text_Attract_Category.Text = Custom_Labels.Attract_Info.Category
        Text_Attract_Released.Text = Custom_Labels.Attract_Info.Released
        Text_Attract_Last_Run.Text = Custom_Labels.Attract_Info.Last_Played
        Text_Attract_Overall.Text = Custom_Labels.Attract_Info.Time_Played

        ' Only the exact string "True" counts as enabled; any other stored value leaves the box
        ' unchecked. Setting Checked raises CheckedChanged only when the value actually changes,
        ' and that handler then writes and saves the same flag again.
        If xml.Read_Custom_Label("enabled") = "True" Then
            Check_Use_Custom_Labels.Checked = True
        Else
            Check_Use_Custom_Labels.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Each field goes to storage and to Custom_Labels together, so the rest of the program uses
    ''' the new caption without reloading settings.
    ''' </summary>
    Private Sub Button_Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Apply.Click
        ' An empty box is skipped entirely, so clearing a field keeps its previous caption instead
        ' of storing a blank one. For example, clearing Text_Game_System leaves both the
        ' "gamesystem" entry and Custom_Labels.Game.System unchanged.
        If Not Text_Game_Playing.Text = "" Then
            xml.Write_Custom_Label("gameplaying", Text_Game_Playing.Text)
            Custom_Labels.Game.Playing = Text_Game_Playing.Text
        End If
        If Not Text_Game_System.Text = "" Then
            xml.Write_Custom_Label("gamesystem", Text_Game_System.Text)
            Custom_Labels.Game.System = Text_Game_System.Text
        End If
        If Not Text_Game_Developer.Text = "" Then
            xml.Write_Custom_Label("gamedeveloper", Text_Game_Developer.Text)
            Custom_Labels.Game.Developer = Text_Game_Developer.Text
        End If
        If Not Text_Game_Category.Text = "" Then
            xml.Write_Custom_Label("gamecategory", Text_Game_Category.Text)
            Custom_Labels.Game.Category = Text_Game_Category.Text
        End If
        If Not Text_Game_Players.Text = "" Then
            xml.Write_Custom_Label("gameplayers", Text_Game_Players.Text)
            Custom_Labels.Game.Players = Text_Game_Players.Text
        End If
        If Not Text_Game_Last_Run.Text = "" Then
            xml.Write_Custom_Label("gamelastrun", Text_Game_Last_Run.Text)
            Custom_Labels.Game.Last_Run = Text_Game_Last_Run.Text
        End If
        If Not Text_Game_Overall.Text = "" Then
            xml.Write_Custom_Label("gameoverall", Text_Game_Overall.Text)
            Custom_Labels.Game.Overall = Text_Game_Overall.Text
        End If
        If Not Text_Game_Attract_Header.Text = "" Then
            xml.Write_Custom_Label("gameattractinfo", Text_Game_Attract_Header.Text)
            Custom_Labels.Game.Attract_Info_Header = Text_Game_Attract_Header.Text
        End If

        If Not Text_Jukebox_Playing.Text = "" Then
            xml.Write_Custom_Label("jukeplaying", Text_Jukebox_Playing.Text)
            Custom_Labels.Jukebox.Playing = Text_Jukebox_Playing.Text
        End If
        If Not Text_Jukebox_Artist.Text = "" Then
            xml.Write_Custom_Label("jukeartist", Text_Jukebox_Artist.Text)
            Custom_Labels.Jukebox.Artist = Text_Jukebox_Artist.Text
        End If
        If Not Text_Jukebox_Album.Text = "" Then
            xml.Write_Custom_Label("jukealbum", Text_Jukebox_Album.Text)
            Custom_Labels.Jukebox.Album = Text_Jukebox_Album.Text
        End If
        If Not Text_Jukebox_Song_Bio.Text = "" Then
            xml.Write_Custom_Label("jukesongbio", Text_Jukebox_Song_Bio.Text)
            Custom_Labels.Jukebox.Song_Bio = Text_Jukebox_Song_Bio.Text
        End If
        If Not Text_Jukebox_Album_Bio.Text = "" Then
            xml.Write_Custom_Label("jukealbumbio", Text_Jukebox_Album_Bio.Text)
            Custom_Labels.Jukebox.Album_Bio = Text_Jukebox_Album_Bio.Text
        End If
        If Not Text_Jukebox_Artist_Bio.Text = "" Then
            xml.Write_Custom_Label("jukeartistbio", Text_Jukebox_Artist_Bio.Text)
            Custom_Labels.Jukebox.Artist_Bio = Text_Jukebox_Artist_Bio.Text
        End If

        If Not Text_HiScore_Standings.Text = "" Then
            xml.Write_Custom_Label("hiscorestandings", Text_HiScore_Standings.Text)
            Custom_Labels.HiScore.Standings = Text_HiScore_Standings.Text
        End If

        If Not Text_Attract_System.Text = "" Then
            xml.Write_Custom_Label("attinfosystem", Text_Attract_System.Text)
            Custom_Labels.Attract_Info.System = Text_Attract_System.Text
        End If
        If Not Text_Attract_Developer.Text = "" Then
            xml.Write_Custom_Label("attinfodeveloper", Text_Attract_Developer.Text)
            Custom_Labels.Attract_Info.Developer = Text_Attract_Developer.Text
        End If
        If Not Text_Attract_Category.Text = "" Then
            xml.Write_Custom_Label("attinfocategory", Text_Attract_Category.Text)
            Custom_Labels.Attract_Info.Category = Text_Attract_Category.Text
        End If
        If Not Text_Attract_Released.Text = "" Then
            xml.Write_Custom_Label("attinforeleased", Text_Attract_Released.Text)
            Custom_Labels.Attract_Info.Released = Text_Attract_Released.Text
        End If
        ' Here the key and member names differ from the text box names. The Last_Run box maps to
        ' key "attinfolastrun" and member Last_Played, and the Overall box below maps to
        ' "attinfooverall" and Time_Played.
        If Not Text_Attract_Last_Run.Text = "" Then
            xml.Write_Custom_Label("attinfolastrun", Text_Attract_Last_Run.Text)
            Custom_Labels.Attract_Info.Last_Played = Text_Attract_Last_Run.Text
        End If
        If Not Text_Attract_Overall.Text = "" Then
            xml.Write_Custom_Label("attinfooverall", Text_Attract_Overall.Text)
            Custom_Labels.Attract_Info.Time_Played = Text_Attract_Overall.Text
        End If

        ' One Save after all the writes persists every changed caption together.
        xml.Save()
        ' The OK result lets a caller that showed this form modally tell Apply apart from simply
        ' closing the window.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
