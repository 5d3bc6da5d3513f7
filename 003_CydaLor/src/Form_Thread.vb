''' <summary>
''' The overlays fade on worker threads and hand each change to the form to the form's own thread
''' through here.
''' </summary>
Module Form_Thread

    ''' <summary>
    ''' Queues Work on the form's thread and returns at once. A form closed in the meantime has
    ''' nothing left to fade or close, so Work is dropped.
    ''' </summary>
    Public Sub Run_On_Form_Thread(ByVal Target As Form, ByVal Work As [Delegate], ByVal ParamArray Args() As Object)
        Try
            Target.BeginInvoke(Work, Args)
        Catch ex As InvalidOperationException
        End Try
    End Sub

    ''' <summary>
    ''' Sets the form's opacity on the form's thread; a fade thread calls this for each step.
    ''' </summary>
    Public Sub Set_Opacity(ByVal Target As Form, ByVal Value As Double)
        If Target.InvokeRequired Then
            Run_On_Form_Thread(Target, New Action(Of Form, Double)(AddressOf Set_Opacity), Target, Value)
        Else
            Target.Opacity = Value
        End If
    End Sub

End Module
