' Keeps a local high-score XML file in step with a copy on the web, then turns the entries for one
' ROM into tables. Update_HiScore_XML downloads the remote document and compares the text of its
' updated element with the local one. When the two differ, it overwrites the file under the
' plugin's Game Info folder. Load_HiScore_XML parses that file into the HiScore_XML field, and
' Fill_Data_Sets and Is_HiScore trigger that load only while the field is still Nothing. As a
' result, an update saved after the first load is not seen until Load_HiScore_XML runs again.
Imports System.Xml
Imports System.IO

Namespace CydaLor
Public Class HiScore

    Private log As New Logger
    ''' <summary>
    ''' Stays Nothing while the local file is missing, so each call to Fill_Data_Sets or Is_HiScore
    ''' tries the load again.
    ''' </summary>
    Private HiScore_XML As XmlDocument = Nothing
    Private Shared HiScore_DataSet As DataSet = Nothing

#Region " Update HiScore XML "

    ''' <summary>
    ''' Works only on files and never touches HiScore_XML. Callers that already loaded the document
    ''' must call Load_HiScore_XML afterwards to see the new version.
    ''' </summary>
    Public Sub Update_HiScore_XML()
        If Logger.Setup.Debug_Mode Then log.Log_Data("Looking for HiScore.xml on CydaLor...", "HISCORE UPDATE")
        Dim HiScore_Net As New XmlDocument
        HiScore_Net.XmlResolver = Nothing
        Dim HiScore_Drive As String = Path.Combine(GameEx.Paths.Plugin_Path, "Game Info\HiScore.xml")
        ' Only the download is inside the Try. If it fails, the error is logged and the local file
        ' is left as it was.
        Try
            HiScore_Net.Load("http://hiscores.example/hiscore/HiScore.xml")
            If Logger.Setup.Debug_Mode Then log.Log_Data("Found HiScore.xml!", "HISCORE UPDATE")
        Catch ex As Exception
            log.Log_Error("There was an error loading the HiScore XML from CydaLor!", "HiSCORE UPDATE")
            log.Log_Error(ex.Message)
            If Logger.Setup.Debug_Mode Then log.Log_Data(ex.StackTrace)
            Exit Sub
        End Try
        Dim current_version As String = Nothing
        Dim new_version As String = Nothing
        Dim current_xml As XmlNode = Nothing
        Dim new_xml As XmlNode = Nothing
        If File.Exists(HiScore_Drive) Then
            Dim x As New XmlDocument
            x.XmlResolver = Nothing
            ' This load is outside the Try, so a local file that cannot be parsed throws out of
            ' this method.
            x.Load(HiScore_Drive)
            Dim root As XmlElement = x.DocumentElement
            Dim xpath As String
            xpath = "updated"
            current_xml = root.SelectSingleNode(xpath)
            If Not current_xml Is Nothing Then
                current_version = current_xml.InnerText
            End If
            x = Nothing
        Else
            ' With no local file there is nothing to compare against, so the download is saved as
            ' the first local version.
            HiScore_Net.Save(HiScore_Drive)
            log.Log_Data("New HiScore version was created!", "HISCORE UPDATE")
            Exit Sub
        End If
        ' The remote version is read only when a local one was found. If the local file has no
        ' updated element, both values stay Nothing, compare equal below, and the file is not
        ' replaced.
        If current_version <> Nothing Then
            Dim xpath As String
            Dim root As XmlElement = HiScore_Net.DocumentElement
            xpath = "updated"
            new_xml = root.SelectSingleNode(xpath)
            If Not new_xml Is Nothing Then
                new_version = new_xml.InnerText
            End If
        End If
        ' Any difference counts, not only a later value. A local 3 against a remote 2 also
        ' differs, so the remote copy replaces the file. A local value against a remote document
        ' with no updated element also triggers the save.
        If current_version <> new_version Then
            If Logger.Setup.Debug_Mode Then log.Log_Data("New HiScore version detected! Saving XML...", "HISCORE UPDATE")
            If File.Exists(HiScore_Drive) Then File.Delete(HiScore_Drive)
            HiScore_Net.Save(HiScore_Drive)
            log.Log_Data("New HiScore version was created!", "HISCORE UPDATE")
        End If

    End Sub

#End Region

#Region " Fill DataSet"

    ''' <summary>
    ''' Returns a DataSet named after rom with the tables HighScores, DipSwitches and Notes. With no
    ''' matching game, or no local copy, the tables come back empty, and Notes still has its one row.
    ''' </summary>
    Public Function Fill_Data_Sets(ByVal rom As String) As DataSet
        If HiScore_XML Is Nothing Then Load_HiScore_XML()

        Dim out_dataset As New DataSet(rom)
        Dim HiScore_DataTable As New DataTable("HighScores")
        Dim DipSwitches_DataTable As New DataTable("DipSwitches")
        Dim Notes_DataTable As New DataTable("Notes")
        Dim GOTM_DataTable As New DataTable("GOTM")
        ' Each counter is the row index that the next leaderboard or dipswitch element writes
        ' into. It advances only after that element is read without an exception.
        Dim count1 As Integer 'High Scores
        Dim count2 As Integer 'Dip Switches

        If Logger.Setup.Debug_Mode Then log.Log_Data("Building DataSet=" & rom, "HiScore")
        HiScore_DataTable.Columns.Add("Position")
        HiScore_DataTable.Columns.Add("UserName")
        HiScore_DataTable.Columns.Add("Score")
        HiScore_DataTable.Columns.Add("Submitted")

        DipSwitches_DataTable.Columns.Add("Name")
        DipSwitches_DataTable.Columns.Add("Value")

        Notes_DataTable.Columns.Add("Headline")
        Notes_DataTable.Columns.Add("TopicURL")
        Notes_DataTable.Columns.Add("Rules")
        Notes_DataTable.Columns.Add("Comment")

        ' Notes gets its single row up front, so the headline, topic, rules and comment can all be
        ' written into Rows(0) whenever they appear. A later value overwrites an earlier one.
        Notes_DataTable.Rows.Add()

        GOTM_DataTable.Columns.Add("Winner")
        GOTM_DataTable.Columns.Add("Date")
        GOTM_DataTable.Columns.Add("Score")
        GOTM_DataTable.Rows.Add()

        If Logger.Setup.Debug_Mode Then log.Log_Data("Finished building DataSet! Filling...", "HiScore")

        count1 = 0
        count2 = 0
        ' With no local copy an empty root stands in.
        Dim xroot As XmlElement = If(HiScore_XML Is Nothing, New XmlDocument().CreateElement("hiscores"), HiScore_XML.DocumentElement)
        Dim xpath As String
        Dim xnode As XmlNode
        ' The announcement is read from the root, not from a game element, so every rom receives
        ' the same Headline.
        xpath = "annc"
        xnode = xroot.SelectSingleNode(xpath)
        If Not xnode Is Nothing Then
            If Logger.Setup.Debug_Mode Then log.Log_Data("Found announcement=" & xnode.InnerText, "HiScore")
            Notes_DataTable.Rows(0).Item("Headline") = xnode.InnerText
        End If

        xpath = "game"
        Dim xnodelist As XmlNodeList = xroot.SelectNodes(xpath)
        If Logger.Setup.Debug_Mode Then log.Log_Data("Found " & xnodelist.Count & " sub nodes in HiScore XML for " & rom & "!", "HiScore")
        If Not xnodelist Is Nothing Then
            For Each x As XmlNode In xnodelist
                If Logger.Setup.Debug_Mode Then log.Log_Data("Looking at " & x.Name & " : " & x.Attributes("rom").Value, "HiScore")
                ' Every game element needs a rom attribute. Its Value is read here and in the log
                ' line above with no check and no Try, so a missing attribute throws out of this
                ' function. All game elements whose rom matches are merged: their leaderboard and
                ' dipswitch rows add up, while topic, notes and gotm from a later match overwrite
                ' earlier ones.
                If x.Attributes("rom").Value = rom And x.HasChildNodes Then
                    For Each y As XmlNode In x.ChildNodes
                        If Logger.Setup.Debug_Mode Then log.Log_Data("Looking at " & y.Name, "HiScore")
                        ' Child names are lowered before matching, so Leaderboard and LEADERBOARD
                        ' are treated alike. Unknown children are skipped.
                        Select Case y.Name.ToLower
                            Case "topic"
                                Notes_DataTable.Rows(0).Item("TopicURL") = y.InnerText
                            Case "leaderboard"
                                Try
                                    ' The row is added first, and Rows(count1) then points at it.
                                    ' With two leaderboard elements read cleanly, rows 0 and 1 are
                                    ' filled and count1 ends at 2. If a leaderboard has no pos
                                    ' attribute, the .Specified access throws and the catch logs
                                    ' it in debug mode. The empty row that was added stays, and
                                    ' count1 does not advance.
                                    HiScore_DataTable.Rows.Add()
                                    If y.Attributes("pos").Specified Then HiScore_DataTable.Rows(count1).Item("Position") = y.Attributes("pos").Value
                                    If y.HasChildNodes Then
                                        For Each t As XmlNode In y.ChildNodes
                                            Select Case t.Name.ToLower
                                                Case "name"
                                                    HiScore_DataTable.Rows(count1).Item("UserName") = t.InnerText
                                                Case "score"
                                                    HiScore_DataTable.Rows(count1).Item("Score") = t.InnerText
                                                Case "submitted"
                                                    HiScore_DataTable.Rows(count1).Item("Submitted") = t.InnerText
                                            End Select
                                        Next
                                    End If
                                    count1 += 1
                                Catch ex As Exception
                                    If Logger.Setup.Debug_Mode Then log.Log_Data(ex.Message, "HiScore")
                                End Try
                            Case "dipswitch"
                                Try
                                    ' Follows the leaderboard pattern with count2. A missing name
                                    ' attribute throws, is logged in debug mode, and leaves the
                                    ' added row empty.
                                    DipSwitches_DataTable.Rows.Add()
                                    If y.Attributes("name").Specified Then DipSwitches_DataTable.Rows(count2).Item("Name") = y.Attributes("name").Value
                                    If y.HasChildNodes Then
                                        For Each t As XmlNode In y.ChildNodes
                                            Select Case t.Name.ToLower
                                                Case "value"
                                                    DipSwitches_DataTable.Rows(count2).Item("Value") = t.InnerText
                                            End Select
                                        Next
                                    End If
                                    count2 += 1
                                Catch ex As Exception
                                    If Logger.Setup.Debug_Mode Then log.Log_Data(ex.Message, "HiScore")
                                End Try
                            Case "notes"
                                If y.HasChildNodes Then
                                    For Each t As XmlNode In y.ChildNodes
                                        Select Case t.Name.ToLower
                                            Case "rules"
                                                Notes_DataTable.Rows(0).Item("Rules") = t.InnerText
                                            Case "comment"
                                                Notes_DataTable.Rows(0).Item("Comment") = t.InnerText
                                        End Select
                                    Next
                                End If

                            Case "gotm"
                                If y.HasChildNodes Then
                                    For Each t As XmlNode In y.ChildNodes
                                        Select Case t.Name.ToLower
                                            Case "winner"
                                                GOTM_DataTable.Rows(0).Item("Winner") = t.InnerText
                                            Case "date"
                                                GOTM_DataTable.Rows(0).Item("Date") = t.InnerText
                                            Case "score"
                                                GOTM_DataTable.Rows(0).Item("Score") = t.InnerText
                                        End Select
                                    Next
                                End If
                        End Select
                    Next
                End If
            Next
        Else
            If Logger.Setup.Debug_Mode Then log.Log_Error("Could not find nodes for " & rom & "! Please check the HiScore XML!", "HiScore")
            Return Nothing
        End If

        out_dataset.Tables.Add(HiScore_DataTable)
        out_dataset.Tables.Add(DipSwitches_DataTable)
        out_dataset.Tables.Add(Notes_DataTable)

        Return out_dataset

    End Function

#End Region

#Region " Load HiScore XML "

    ''' <summary>
    ''' Parses the file again on every call that finds it. When the file is absent, the field is
    ''' left untouched, so a document loaded earlier stays in use. A parse error is not caught here
    ''' and reaches the caller.
    ''' </summary>
    Public Sub Load_HiScore_XML()
        Dim HiScore_Drive As String = Path.Combine(GameEx.Paths.Plugin_Path, "Game Info\HiScore.xml")
        If File.Exists(HiScore_Drive) Then
            If Logger.Setup.Debug_Mode Then log.Log_Data("Found HiScore XML! Loading!", "HiScore")
            HiScore_XML = New XmlDocument
            HiScore_XML.XmlResolver = Nothing
            HiScore_XML.Load(HiScore_Drive)
        Else
            If Logger.Setup.Debug_Mode Then log.Log_Data("Could not find HiScore XML!", "HiScore")
        End If
    End Sub

#End Region

#Region " Search HiScore XML "

    ''' <summary>
    ''' Returns True at the first game element whose rom attribute equals rom, loading the file
    ''' first if needed. With no local file it returns False. Every node examined before a match is
    ''' logged, whether or not debug mode is on.
    ''' </summary>
    Public Function Is_HiScore(ByVal rom As String) As Boolean
        If HiScore_XML Is Nothing Then
            If Logger.Setup.Debug_Mode Then log.Log_Data("HiScore XML not loaded! Now loading!", "HiScore")
            Load_HiScore_XML()
            If HiScore_XML Is Nothing Then
                Return False
            End If
        End If
        Dim xroot As XmlElement = HiScore_XML.DocumentElement
        Dim xpath As String
        xpath = "game"
        Dim xnodelist As XmlNodeList = xroot.SelectNodes(xpath)
        For Each xnode As XmlNode In xnodelist
            log.Log_Data("node=" & xnode.Name & " rom=" & xnode.Attributes("rom").Value)
            If CType(xnode.Attributes("rom").Value, String) = rom Then
                Return True
            End If
        Next
        Return False
    End Function

#End Region

End Class
End Namespace
