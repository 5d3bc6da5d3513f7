Public Class Wait

    Public Sub New(ByVal Display_Text As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim data As String = Display_Text + Environment.NewLine + "Please Wait!"
        Label1.Text = data
    End Sub

    Private Sub Form_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' The form has no border, so this draws a black frame around its edge.
        Using p As New Pen(Color.Black, 5) ' thickness of 5.
            e.Graphics.DrawRectangle(p, 0, 0, Me.Width, Me.Height)
        End Using
    End Sub

End Class
