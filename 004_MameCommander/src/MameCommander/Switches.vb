' Loads MAME option switch data from an Access database into one shared DataSet and hands it out
' by option category. Constructing a Switches object sets the database path and fills DS with
' seventeen tables, one per option group. Because DB_Path and DS are Shared, each new instance
' reloads the data for every caller. A form fills a combo box through Build_Switch_Box, whose item
' order matches the Category enum, so the selected index can be passed to Fill_SwitchBox, which
' maps it to a property of the nested Tables structure that reads DS by table name.
Imports System.Data.OleDb
Imports System.Windows.Forms

Namespace MameCommander
Public Class Switches
    ''' <summary>
    ''' Shared and set only by the constructor; Fill_DataSet reads it to build the connection
    ''' string, so the constructor must set it before calling Fill_DataSet.
    ''' </summary>
    Private Shared DB_Path As String = Nothing
    ''' <summary>
    ''' Stays Nothing until the first Switches is constructed, and the Tables properties dereference
    ''' it, so a Switches object must exist before Tables or Fill_SwitchBox is used.
    ''' </summary>
    Private Shared DS As DataSet = Nothing


#Region "Enumerations"
    ''' <summary>
    ''' Members take the implicit values 0 through 16 in declared order, for example Path = 7 and
    ''' WinVideo = 16. Build_Switch_Box and Fill_SwitchBox rely on this order, so a member added or
    ''' moved here must be matched in both.
    ''' </summary>
    Public Enum Category
        Artwork
        Cheat
        Direct3D
        DirectDraw
        FullScreen
        Input
        Misc
        Path
        Performance
        Rotation
        SaveState
        Screen
        Sound
        Vector
        WinSpecific
        WinPerformance
        WinVideo
    End Enum

#End Region

    ''' <summary>
    ''' Every construction rebuilds the shared DataSet, so creating a second instance replaces the
    ''' tables already handed out through Tables for later lookups.
    ''' </summary>
    Public Sub New()
        ' Setup MAME Commander database path.
        DB_Path = IO.Path.Combine(Application.StartupPath, "PLUGINS\MAME Commander 2\Resources\clswitches.mdb")

        ' Fill MAME Commander Dataset.
        Try
            Fill_DataSet()
        Catch ex As Exception
            ' Any load failure is turned into this message and not rethrown, so construction still
            ' succeeds and callers may get an empty or partly filled DS.
            MsgBox("DataSet Error!", MsgBoxStyle.OkOnly, "MAME Commander: SQL Error!")
        End Try
    End Sub


#Region "Functions/Subs"

    ''' <summary>
    ''' Fills the given combo box in place and returns the same instance. Labels follow the Category
    ''' order, so SelectedIndex equals the Category value: "Path Options" sits at index 7, which is
    ''' Category.Path.
    ''' </summary>
    Public Function Build_Switch_Box(ByVal cb As ComboBox) As ComboBox
        ' Clear combo box.
        cb.Items.Clear()

        ' Add Items to combo box.
        cb.Items.Add("Artwork Options")
        cb.Items.Add("Cheat Options")
        cb.Items.Add("Direct3D Options")
        cb.Items.Add("DirectDraw Options")
        cb.Items.Add("Full Screen Options")
        cb.Items.Add("Input Options")
        cb.Items.Add("Misc Options")
        cb.Items.Add("Path Options")
        cb.Items.Add("Performance Options")
        cb.Items.Add("Rotation Options")
        cb.Items.Add("Save State Options")
        cb.Items.Add("Screen Options")
        cb.Items.Add("Sound Options")
        cb.Items.Add("Vector Options")
        cb.Items.Add("Window Specific Options")
        cb.Items.Add("Windows Performance Options")
        cb.Items.Add("Windows Video Options")

        ' The returned box is the argument itself, so the caller may ignore the return value.
        Return cb
    End Function


    ''' <summary>
    ''' Reads each option table in turn into DS under a fixed name. Any exception propagates to the
    ''' constructor after the Finally block runs.
    ''' </summary>
    Private Sub Fill_DataSet()
        ' Define variables.
        Dim sql As String
        ' DS is replaced before the connection opens, so a failure to open leaves an empty DataSet
        ' rather than data from an earlier load.
        DS = New DataSet
        Dim DBCmd As OleDbCommand
        Dim myDataAdapter As OleDb.OleDbDataAdapter

        ' Open database connection.
        Dim myConn As New OleDb.OleDbConnection
        ' Jet 4.0 provider for an .mdb file; the path is wrapped in single quotes so spaces in the
        ' plugin folder path are accepted.
        myConn.ConnectionString = "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source='" & DB_Path & "'"
        Try
            ' Throws if the file is missing or the provider is unavailable; the Finally block
            ' still closes and disposes the connection.
            myConn.Open()

            ' Fill artwork table.
            sql = "SELECT * FROM ArtworkData"
            DBCmd = New OleDbCommand(sql, myConn)
            ' An adapter built from a connection string uses its own connection, which Fill opens
            ' and closes itself.
            myDataAdapter = New OleDb.OleDbDataAdapter(sql, myConn.ConnectionString)
            ' The second argument names the DataTable in DS; each Tables property looks its table
            ' up by this exact name.
            myDataAdapter.Fill(DS, "ArtworkData")

            ' Fill cheat table.
            sql = "SELECT * From CheatData"
            DBCmd = New OleDbCommand(sql, myConn)
            myDataAdapter = New OleDb.OleDbDataAdapter(sql, myConn.ConnectionString)
            myDataAdapter.Fill(DS, "CheatData")

            ' Fill Direct3D table.
            sql = "SELECT * From Direct3DData"
            DBCmd = New OleDbCommand(sql, myConn)
            myDataAdapter = New OleDb.OleDbDataAdapter(sql, myConn.ConnectionString)
            myDataAdapter.Fill(DS, "Direct3DData")

            ' Fill DirectDraw Table.
            sql = "SELECT * From DirectDrawData"
            DBCmd = New OleDbCommand(sql, myConn)
            myDataAdapter = New OleDb.OleDbDataAdapter(sql, myConn.ConnectionString)
            myDataAdapter.Fill(DS, "DirectDrawData")

            ' Fill full screen table.
            sql = "SELECT * From FullScreenData"
            DBCmd = New OleDbCommand(sql, myConn)
            myDataAdapter = New OleDb.OleDbDataAdapter(sql, myConn.ConnectionString)
            myDataAdapter.Fill(DS, "FullScreenData")

            ' Fill input table.
            sql = "SELECT * From InputData"
            DBCmd = New OleDbCommand(sql, myConn)
            myDataAdapter = New OleDb.OleDbDataAdapter(sql, myConn.ConnectionString)
            myDataAdapter.Fill(DS, "InputData")

            ' Fill misc options table.
            sql = "SELECT * From MiscData"
            DBCmd = New OleDbCommand(sql, myConn)
            myDataAdapter = New OleDb.OleDbDataAdapter(sql, myConn.ConnectionString)
            myDataAdapter.Fill(DS, "MiscData")

            ' Fill path options table.
            sql = "SELECT * From PathData"
            DBCmd = New OleDbCommand(sql, myConn)
            myDataAdapter = New OleDb.OleDbDataAdapter(sql, myConn.ConnectionString)
            myDataAdapter.Fill(DS, "PathData")

            ' Fill performance options table.
            sql = "SELECT * From PerformanceData"
            DBCmd = New OleDbCommand(sql, myConn)
            myDataAdapter = New OleDb.OleDbDataAdapter(sql, myConn.ConnectionString)
            myDataAdapter.Fill(DS, "PerformanceData")

            ' Fill rotation options table.
            sql = "SELECT * From RotationData"
            DBCmd = New OleDbCommand(sql, myConn)
            myDataAdapter = New OleDb.OleDbDataAdapter(sql, myConn.ConnectionString)
            myDataAdapter.Fill(DS, "RotationData")

            ' Fill save state options table.
            sql = "SELECT * From SaveStateData"
            DBCmd = New OleDbCommand(sql, myConn)
            myDataAdapter = New OleDb.OleDbDataAdapter(sql, myConn.ConnectionString)
            myDataAdapter.Fill(DS, "SaveStateData")

            ' Fill screen options table.
            sql = "SELECT * From ScreenData"
            DBCmd = New OleDbCommand(sql, myConn)
            myDataAdapter = New OleDb.OleDbDataAdapter(sql, myConn.ConnectionString)
            myDataAdapter.Fill(DS, "ScreenData")

            ' Fill sound options table.
            sql = "SELECT * From SoundData"
            DBCmd = New OleDbCommand(sql, myConn)
            myDataAdapter = New OleDb.OleDbDataAdapter(sql, myConn.ConnectionString)
            myDataAdapter.Fill(DS, "SoundData")

            ' Fill vector table.
            sql = "SELECT * From VectorData"
            DBCmd = New OleDbCommand(sql, myConn)
            myDataAdapter = New OleDb.OleDbDataAdapter(sql, myConn.ConnectionString)
            myDataAdapter.Fill(DS, "VectorData")

            ' Fill window specific options table.
            sql = "SELECT * From WindowSpecificData"
            DBCmd = New OleDbCommand(sql, myConn)
            myDataAdapter = New OleDb.OleDbDataAdapter(sql, myConn.ConnectionString)
            myDataAdapter.Fill(DS, "WindowSpecificData")

            ' Fill window performance options table.
            sql = "SELECT * From WindowsPerformanceData"
            DBCmd = New OleDbCommand(sql, myConn)
            myDataAdapter = New OleDb.OleDbDataAdapter(sql, myConn.ConnectionString)
            myDataAdapter.Fill(DS, "WindowsPerformanceData")

            ' Fill window video options table.
            sql = "SELECT * From WindowsVideoData"
            DBCmd = New OleDbCommand(sql, myConn)
            myDataAdapter = New OleDb.OleDbDataAdapter(sql, myConn.ConnectionString)
            ' The loads run in sequence with no per-table error handling. If, for example,
            ' SoundData is missing, Fill throws there, so the earlier thirteen tables stay loaded
            ' and the last four are never created.
            myDataAdapter.Fill(DS, "WindowsVideoData")

        Finally
            ' Close database connection.
            myConn.Close()
            ' Runs on success and failure alike, so the opened connection is released even when a
            ' Fill throws.
            myConn.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' The type argument is compared with the Category values, so it is normally a combo
    ''' SelectedIndex from Build_Switch_Box. For example, 11 matches Category.Screen and returns the
    ''' ScreenData table.
    ''' </summary>
    Public Function Fill_SwitchBox(ByVal type As Integer) As DataTable
        Select Case type
            Case Category.Artwork : Return Tables.Artwork
            Case Category.Cheat : Return Tables.Cheat
            Case Category.Direct3D : Return Tables.Direct3D
            Case Category.DirectDraw : Return Tables.DirectDraw
            Case Category.FullScreen : Return Tables.FullScreen
            Case Category.Input : Return Tables.Input
            Case Category.Misc : Return Tables.Misc
            Case Category.Path : Return Tables.Path
            Case Category.Performance : Return Tables.Performance
            Case Category.Rotation : Return Tables.Rotation
            Case Category.SaveState : Return Tables.Save_State
            Case Category.Screen : Return Tables.Screen
            Case Category.Sound : Return Tables.Sound
            Case Category.Vector : Return Tables.Vector
            Case Category.WinSpecific : Return Tables.Window_Specific
            Case Category.WinPerformance : Return Tables.Windows_Performance
            Case Category.WinVideo : Return Tables.Windows_Video
            ' Any number outside 0 to 16, including the -1 SelectedIndex of a combo box with no
            ' selection, gives Nothing, so callers must check the result before binding it.
            Case Else : Return Nothing
        End Select

    End Function


#End Region


#Region "Tables"
    ''' <summary>
    ''' Groups one shared read-only accessor per loaded table; all of them read the shared DS field
    ''' of the enclosing class.
    ''' </summary>
    Public Structure Tables
        ''' <summary>
        ''' Visual Basic requires a structure to declare at least one instance field; this member
        ''' meets that rule and is not read anywhere.
        ''' </summary>
        Private Placeholder As Byte

        Public Shared ReadOnly Property Artwork() As DataTable
            Get
                ' DS.Tables(name) gives Nothing when no table of that name was filled, so the
                ' property returns Nothing for a table whose load never ran. IIf evaluates both
                ' branches, and its Object result is converted to DataTable on return.
                Return IIf(Not DS.Tables("ArtworkData") Is Nothing, DS.Tables("ArtworkData"), Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property Cheat() As DataTable
            Get
                Return IIf(Not DS.Tables("CheatData") Is Nothing, DS.Tables("CheatData"), Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property Direct3D() As DataTable
            Get
                Return IIf(Not DS.Tables("Direct3DData") Is Nothing, DS.Tables("Direct3DData"), Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property DirectDraw() As DataTable
            Get
                Return IIf(Not DS.Tables("DirectDrawData") Is Nothing, DS.Tables("DirectDrawData"), Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property FullScreen() As DataTable
            Get
                Return IIf(Not DS.Tables("FullScreenData") Is Nothing, DS.Tables("FullScreenData"), Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property Input() As DataTable
            Get
                Return IIf(Not DS.Tables("InputData") Is Nothing, DS.Tables("InputData"), Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property Misc() As DataTable
            Get
                Return IIf(Not DS.Tables("MiscData") Is Nothing, DS.Tables("MiscData"), Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property Path() As DataTable
            Get
                Return IIf(Not DS.Tables("PathData") Is Nothing, DS.Tables("PathData"), Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property Performance() As DataTable
            Get
                Return IIf(Not DS.Tables("PerformanceData") Is Nothing, DS.Tables("PerformanceData"), Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property Rotation() As DataTable
            Get
                Return IIf(Not DS.Tables("RotationData") Is Nothing, DS.Tables("RotationData"), Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property Save_State() As DataTable
            Get
                Return IIf(Not DS.Tables("SaveStateData") Is Nothing, DS.Tables("SaveStateData"), Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property Screen() As DataTable
            Get
                Return IIf(Not DS.Tables("ScreenData") Is Nothing, DS.Tables("ScreenData"), Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property Sound() As DataTable
            Get
                Return IIf(Not DS.Tables("SoundData") Is Nothing, DS.Tables("SoundData"), Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property Vector() As DataTable
            Get
                Return IIf(Not DS.Tables("VectorData") Is Nothing, DS.Tables("VectorData"), Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property Window_Specific() As DataTable
            Get
                ' The name differs in pattern from the neighbouring "WindowsPerformanceData" and
                ' "WindowsVideoData" entries; it must match the Fill call in Fill_DataSet exactly
                ' or this property returns Nothing.
                Return IIf(Not DS.Tables("WindowSpecificData") Is Nothing, DS.Tables("WindowSpecificData"), Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property Windows_Performance() As DataTable
            Get
                Return IIf(Not DS.Tables("WindowsPerformanceData") Is Nothing, DS.Tables("WindowsPerformanceData"), Nothing)
            End Get
        End Property

        Public Shared ReadOnly Property Windows_Video() As DataTable
            Get
                ' WindowsVideoData is filled last, so after any failed load it is always among the
                ' tables that return Nothing.
                Return IIf(Not DS.Tables("WindowsVideoData") Is Nothing, DS.Tables("WindowsVideoData"), Nothing)
            End Get
        End Property

    End Structure

#End Region

End Class
End Namespace
