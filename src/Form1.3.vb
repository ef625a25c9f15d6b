Partial Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The body is empty, so invoking this handler changes nothing.
    ''' </summary>
    Private Sub LayerControl1_TabStopChanged(sender As System.Object, e As System.EventArgs)

    End Sub

End Class
