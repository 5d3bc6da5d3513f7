' The plug-ins' log, shared by Game Info (CydaLor) and MAME Commander (MameCommander, which
' compiles this file with MAMECOMMANDER set). Appends time-stamped lines to Setup.Log_File.
#If MAMECOMMANDER Then
Namespace MameCommander
#Else
Namespace CydaLor
#End If
    Public Class Logger

        Public Class Setup
            Public Shared Debug_Mode As Boolean
            Public Shared Log_File As String
        End Class

        Private Shared ReadOnly Lock As New Object

        ''' <summary>Starts a run in the log: the plug-in's name and version, and the debug mode when set.</summary>
        Public Sub Initialize(ByVal Name As String, ByVal Version As String, Optional ByVal Debug As Boolean = False)
            Write("INIT", Name & " v" & Version & " started" & If(Debug, " (debug mode)", ""))
        End Sub

        Public Sub Log_Data(ByVal Data As Object, Optional ByVal Header As String = "", Optional ByVal Method As String = "", Optional ByVal Class_Name As String = "")
            Write("DATA", Join_Parts(Convert.ToString(Data), Header, Method, Class_Name))
        End Sub

        ''' <summary>Errors are written whatever the debug mode.</summary>
        Public Sub Log_Error(ByVal Message As String, Optional ByVal Header As String = "", Optional ByVal Detail As String = "", Optional ByVal Method As String = "", Optional ByVal Class_Name As String = "")
            Write("ERROR", Join_Parts(Message, Header, Method, Class_Name) & If(String.IsNullOrEmpty(Detail), "", Environment.NewLine & Detail))
        End Sub

        Private Shared Function Join_Parts(ByVal Text As String, ByVal Header As String, ByVal Method As String, ByVal Class_Name As String) As String
            Dim Where As String = String.Join(".", New String() {Class_Name, Method}.Where(Function(s) Not String.IsNullOrEmpty(s)))
            Return If(String.IsNullOrEmpty(Header), "", "[" & Header & "] ") & If(Where = "", "", "(" & Where & ") ") & Text
        End Function

        Private Shared Sub Write(ByVal Kind As String, ByVal Text As String)
            Try
                If String.IsNullOrEmpty(Setup.Log_File) Then Exit Sub
                SyncLock Lock
                    IO.File.AppendAllText(Setup.Log_File, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & Kind & " " & Text & Environment.NewLine)
                End SyncLock
            Catch
            End Try
        End Sub

    End Class
End Namespace
