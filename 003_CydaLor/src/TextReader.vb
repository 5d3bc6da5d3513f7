''' <summary>
''' The designer builds the title label and read-me box.
''' </summary>
Public Class TextReader

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class
