Imports System.Xml.Linq

<Collection("program")>
Public Class StampTests
    <Fact>
    Public Sub StampPickedAndPlacedInASlotIsCopiedIntoGdataAndSavedWithTheSpread()
        Dim form = Editor.NewBook("stampbook")
        Editor.Tab(form.GcTabPage5)
        Assert.Contains("blank", form.ComboBox8.Items.Cast(Of String)())
        Editor.ClickThumbnail(form.Thumbnail2, 0)
        form.ComboBox2.Text = "４面"
        form.sgr1.PerformClick()

        Assert.True(File.Exists(Editor.BookFile("stampbook", "Gdata", "blank.png")))
        Assert.Equal(1, form.ImageKit3.Edit.NumberOfObjects)
        Editor.Turn(form.GSBP2)
        Dim placed = Editor.Annotations("stampbook", "Gdata", "stampbook.1").Element("Image")
        Assert.Equal("blank.png", Path.GetFileName(placed.Element("image_filename").Value))
    End Sub
End Class

<Collection("program")>
Public Class TextTests
    ''' <summary>Puts a new text object in the right page's slot of the one-up layout, which opens textform.</summary>
    Private Shared Function PlaceText(book As String) As taldalor.Form1
        Dim form = Editor.NewBook(book)
        Editor.Tab(form.GcTabPage6)
        form.ComboBox3.Text = "１面"
        form.tr1.PerformClick()
        Return form
    End Function

    <Fact>
    Public Sub TextSetThroughTextformIsSavedWithItsFontDrawnInThePageAndOpensAgainOnADoubleClick()
        Dim form = PlaceText("textbook")
        Assert.Equal("ここにテキストを入力して下さい", Forms.textform.RichTextBox1.Text)
        ' Too wide for the page at 24 points: textform shrinks the font to fit.
        Dim text = New String("あ"c, 60)
        Forms.textform.RichTextBox1.Text = text
        Forms.textform.Button1.PerformClick()
        Assert.False(Forms.textform.Visible)

        ' A double click on the text opens textform on it again.
        Dim topLeft = form.ImageKit3.Edit.SelectedObjectDrawPoints(0)
        Dim scale = form.ImageKit3.Height / form.ImageKit3.Image.Height
        Dim click As New MouseEventArgs(MouseButtons.Left, 2, CInt(topLeft.X * scale) + 5, CInt(topLeft.Y * scale) + 5, 0)
        Editor.Raise(form.ImageKit3, "OnMouseDown", click)
        Editor.Raise(form.ImageKit3, "OnMouseUp", click)
        Editor.Raise(form.ImageKit3, "OnDoubleClick", click)
        Assert.True(Forms.textform.Visible)
        Assert.Equal(text, Forms.textform.RichTextBox1.Text)
        Forms.textform.Close()

        Editor.Turn(form.GSBP2)
        Dim saved = Editor.Annotations("textbook", "Gdata", "textbook.1").Element("Text")
        Assert.Equal(text, saved.Element("text").Value)
        ' The font that textform made from the object's ＭＳ 明朝, as this machine has it, smaller than 24 points.
        Using asked As New Font(form.Label16.Text, 10)
            Assert.Equal(asked.Name, saved.Element("fontname").Value)
        End Using
        Assert.InRange(CSng(saved.Element("fontsize").Value), 4, 23)
        Assert.True(Editor.Pixels(Editor.BookFile("textbook", "np1data", "1.jpg"), Function(c) c.GetBrightness() < 0.5) > 100)
    End Sub

    <Fact>
    Public Sub TextformRefusesAnEmptyTextAndOneTooLongOrTooHighToFit()
        Dim form = PlaceText("refusebook")
        Dim textform = Forms.textform
        Dialogs.Answer("OK")
        textform.RichTextBox1.Text = ""
        textform.Button1.PerformClick()
        Assert.Equal("削除", textform.RichTextBox1.Text)

        Dialogs.Answer("OK")
        textform.RichTextBox1.Text = New String("あ"c, 400)
        textform.Button1.PerformClick()
        Dialogs.Answer("OK")
        textform.RichTextBox1.Text = String.Join(vbCrLf, Enumerable.Repeat("あ", 300))
        textform.Button1.PerformClick()

        Assert.Equal(3, Dialogs.Messages.Count)
        Assert.Contains("貼り付けができません", Dialogs.Messages(1))
        Assert.Contains("貼り付けができません", Dialogs.Messages(2))
        Assert.True(textform.Visible)
        Assert.Equal("ここにテキストを入力して下さい", form.ImageKit3.Edit.SelectedObjectText)
        textform.Close()
    End Sub
End Class

<Collection("program")>
Public Class LineTests
    <Fact>
    Public Sub LineAndRectangleDrawnWithTheToolbarAreSavedWithThePen()
        Dim form = Editor.NewBook("linebook")
        Editor.Tab(form.GcTabPage8)
        Dim tools = form.IkToolBar2.Items.Cast(Of ToolStripItem)().Where(Function(item) item.Available).ToList()
        Dim width = form.ImageKit3.Width
        Dim height = form.ImageKit3.Height
        ' Both on the right page: spread 1 has no left page.
        tools.Single(Function(item) item.Text = "直線").PerformClick()
        Editor.Drag(form.ImageKit3, New Point(width * 6 \ 10, height \ 4), New Point(width * 9 \ 10, height \ 4))
        tools.Single(Function(item) item.Text = "四角形").PerformClick()
        Editor.Drag(form.ImageKit3, New Point(width * 6 \ 10, height \ 2), New Point(width * 8 \ 10, height * 3 \ 4))

        Editor.Turn(form.GSBP2)
        Dim saved = Editor.Annotations("linebook", "Gdata", "linebook.1")
        For Each kind In {"Line", "Rectangle"}
            Dim shape = saved.Element(kind)
            Assert.Equal(form.Label56.Text, shape.Element("penwidth").Value)
            Assert.Equal("0", shape.Element("pencolor_r").Value)
        Next
        Dim line = Editor.Rect(saved.Element("Line"))
        Assert.Equal(0, line.Height)
        Assert.True(line.Width > 0)
    End Sub
End Class
