''' <summary>
''' The main window: the MDI parent of every other window and the start form of the application.
''' </summary>
Public Class Mmain

    ''' <summary>
    ''' Loads the prices, notes whether the screen is scaled (StartForm warns of it when checkdpif is
    ''' "1") and shows the start menu inside this window.
    ''' </summary>
    Private Sub Mmain_Load(sender As Object, e As EventArgs) Handles Me.Load
        setprice()
        Using g As Graphics = CreateGraphics()
            If g.DpiX <> 96 Then
                checkdpif = "1"
            Else
                checkdpif = "0"
            End If
        End Using
        StartForm.MdiParent = Me
        StartForm.Show()
    End Sub

    ''' <summary>
    ''' Closes the editor and the windows it opened, then opens the copy that GcShapeButton19 saved
    ''' as StartForm's 編集 does (loadlffile proposes rsfilename).
    ''' </summary>
    Public Sub reopen()
        For Each child As Form In MdiChildren
            child.Close()
        Next
        StartForm.MdiParent = Me
        StartForm.Show()
        StartForm.GcShapeButton2.PerformClick()
    End Sub
End Class
