Imports taldalor.My

<Collection("program")>
Public Class StartTests
    <Fact>
    Public Sub StartShowsTheStartMenuInsideTheMainWindow()
        Dim main = MyProject.Forms.Mmain
        main.Show()
        Application.DoEvents()
        Assert.Contains(MyProject.Forms.StartForm, main.MdiChildren)
        Assert.True(MyProject.Forms.StartForm.Visible)
    End Sub
End Class

