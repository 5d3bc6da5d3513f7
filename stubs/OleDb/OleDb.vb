' Stand-in for the System.Data.OleDb members the plug-ins call. Jet (Access .mdb) is Windows-only
' and Mono's OleDb is not implemented, so this source is compiled into the part that uses it and
' takes the place of the framework's classes there. The file that "Data Source" names is read as
' a DataSet XML file (one element a row, named after its table): Fill copies the table that
' "SELECT * FROM <table>" names.
Namespace System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Public Property ConnectionString As String

        ''' <summary>The file that Data Source names; Open fails as Jet does when it is missing.</summary>
        Public Sub Open()
            If Not IO.File.Exists(Data_Source(ConnectionString)) Then Throw New IO.FileNotFoundException("Could not find file", Data_Source(ConnectionString))
        End Sub

        Public Sub Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Friend Shared Function Data_Source(ByVal Connection_String As String) As String
            Dim Found As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(Connection_String, "Data Source\s*=\s*'?([^';]*)'?", Text.RegularExpressions.RegexOptions.IgnoreCase)
            Return Found.Groups(1).Value
        End Function
    End Class

    Public Class OleDbCommand
        Public Sub New(ByVal Command_Text As String, ByVal Connection As OleDbConnection)
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly Select_Text As String
        Private ReadOnly Connection_String As String

        Public Sub New(ByVal Select_Text As String, ByVal Connection_String As String)
            Me.Select_Text = Select_Text
            Me.Connection_String = Connection_String
        End Sub

        ''' <summary>Copies the selected table into Data_Set as Table_Name and returns its row count.</summary>
        Public Function Fill(ByVal Data_Set As DataSet, ByVal Table_Name As String) As Integer
            Dim Source_Table As String = Text.RegularExpressions.Regex.Match(Select_Text, "FROM\s+\[?(\w+)\]?", Text.RegularExpressions.RegexOptions.IgnoreCase).Groups(1).Value
            Dim File_Data As New DataSet
            File_Data.ReadXml(OleDbConnection.Data_Source(Connection_String))
            If Not File_Data.Tables.Contains(Source_Table) Then Throw New DataException("The table " & Source_Table & " does not exist.")
            Dim Copy As DataTable = File_Data.Tables(Source_Table).Copy
            Copy.TableName = Table_Name
            Data_Set.Tables.Add(Copy)
            Return Copy.Rows.Count
        End Function
    End Class

End Namespace
