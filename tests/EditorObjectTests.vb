Imports System.Xml.Linq

''' <summary>
''' Tests in one xUnit collection never run in parallel with each other, so all tests in "program"
''' take turns driving the one running program.
''' </summary>
<Collection("program")>
Public Class StampTests
    <Fact>
    Public Sub StampPickedAndPlacedInASlotIsCopiedIntoGdataAndSavedWithTheSpread()
        ' Each test makes its own book, and BookFile and Annotations later find that book's files
        ' by this name.
        Dim form = Editor.NewBook("stampbook")
        Editor.Tab(form.GcTabPage5)
        Assert.Contains("blank", form.ComboBox8.Items.Cast(Of String)())
        ' The file checked below is blank.png, so the test relies on the first thumbnail being the
        ' "blank" stamp listed in ComboBox8.
        Editor.ClickThumbnail(form.Thumbnail2, 0)
        form.ComboBox2.Text = "４面"
        form.sgr1.PerformClick()

        ' The stamp's image is already in the book's Gdata folder here, before the page turn
        ' below.
        Assert.True(File.Exists(Editor.BookFile("stampbook", "Gdata", "blank.png")))
        Assert.Equal(1, form.ImageKit3.Edit.NumberOfObjects)
        ' The annotations are read only after this turn, which the test relies on to save spread 1
        ' as "stampbook.1".
        Editor.Turn(form.GSBP2)
        Dim placed = Editor.Annotations("stampbook", "Gdata", "stampbook.1").Element("Image")
        ' Path.GetFileName drops any folder part, so only the file's own name is compared.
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
        ' Clicking tr1 after choosing the one-up layout places the text object and opens textform,
        ' which callers then reach through Forms.textform.
        form.tr1.PerformClick()
        Return form
    End Function

    <Fact>
    Public Sub TextSetThroughTextformIsSavedWithItsFontDrawnInThePageAndOpensAgainOnADoubleClick()
        Dim form = PlaceText("textbook")
        ' A new text object opens with this placeholder.
        Assert.Equal("ここにテキストを入力して下さい", Forms.textform.RichTextBox1.Text)
        ' Too wide for the page at 24 points: textform shrinks the font to fit.
        Dim text = New String("あ"c, 60)
        Forms.textform.RichTextBox1.Text = text
        Forms.textform.Button1.PerformClick()
        Assert.False(Forms.textform.Visible)

        ' A double click on the text opens textform on it again.
        Dim topLeft = form.ImageKit3.Edit.SelectedObjectDrawPoints(0)
        ' The page is drawn scaled to the control's height, so image-pixel draw points are
        ' multiplied by this ratio. For example, a control 600 high showing a 3000-pixel-high
        ' image gives 0.2, so the point (1000, 500) is clicked at (205, 105).
        Dim scale = form.ImageKit3.Height / form.ImageKit3.Image.Height
        ' A click count of 2 and the 5-pixel offset put a double click just inside the text's
        ' top-left corner.
        Dim click As New MouseEventArgs(MouseButtons.Left, 2, CInt(topLeft.X * scale) + 5, CInt(topLeft.Y * scale) + 5, 0)
        ' Press, release and double click are raised in the order a real double click delivers
        ' them.
        Editor.Raise(form.ImageKit3, "OnMouseDown", click)
        Editor.Raise(form.ImageKit3, "OnMouseUp", click)
        Editor.Raise(form.ImageKit3, "OnDoubleClick", click)
        Assert.True(Forms.textform.Visible)
        Assert.Equal(text, Forms.textform.RichTextBox1.Text)
        ' textform is closed without Button1, so the text accepted earlier stays as it was.
        Forms.textform.Close()

        Editor.Turn(form.GSBP2)
        Dim saved = Editor.Annotations("textbook", "Gdata", "textbook.1").Element("Text")
        Assert.Equal(text, saved.Element("text").Value)
        ' The font that textform made from the object's ＭＳ 明朝, as this machine has it, smaller than 24 points.
        Using asked As New Font(form.Label16.Text, 10)
            Assert.Equal(asked.Name, saved.Element("fontname").Value)
        End Using
        ' The bounds 4 to 23 show the size was shrunk below the 24 points the object started with.
        Assert.InRange(CSng(saved.Element("fontsize").Value), 4, 23)
        ' More than 100 dark pixels in the rendered page show the text was drawn into it.
        Assert.True(Editor.Pixels(Editor.BookFile("textbook", "np1data", "1.jpg"), Function(c) c.GetBrightness() < 0.5) > 100)
    End Sub

    <Fact>
    Public Sub TextformRefusesAnEmptyTextAndOneTooLongOrTooHighToFit()
        Dim form = PlaceText("refusebook")
        Dim textform = Forms.textform
        ' Each Answer queues an OK for the message box that the next click opens, and the Dialogs
        ' timer records that box's text in Messages.
        Dialogs.Answer("OK")
        textform.RichTextBox1.Text = ""
        textform.Button1.PerformClick()
        ' An empty text is refused, and the box is refilled with 削除.
        Assert.Equal("削除", textform.RichTextBox1.Text)

        Dialogs.Answer("OK")
        textform.RichTextBox1.Text = New String("あ"c, 400)
        textform.Button1.PerformClick()
        Dialogs.Answer("OK")
        ' 300 one-character lines make a text too high rather than too wide.
        textform.RichTextBox1.Text = String.Join(vbCrLf, Enumerable.Repeat("あ", 300))
        textform.Button1.PerformClick()

        ' Each of the three refusals shows one message; only the second and third, the fit
        ' refusals, are checked for their wording.
        Assert.Equal(3, Dialogs.Messages.Count)
        Assert.Contains("貼り付けができません", Dialogs.Messages(1))
        Assert.Contains("貼り付けができません", Dialogs.Messages(2))
        Assert.True(textform.Visible)
        Assert.Equal("ここにテキストを入力して下さい", form.ImageKit3.Edit.SelectedObjectText)
        textform.Close()
    End Sub
End Class

<Collection("program")>
Public Class ToolBarTests
    ''' <summary>
    ''' Single with Available skips hidden items and throws unless exactly one visible item has the
    ''' caption.
    ''' </summary>
    Private Shared Function Tool(bar As ToolStrip, caption As String) As ToolStripItem
        Return bar.Items.Cast(Of ToolStripItem)().Single(Function(item) item.Available AndAlso item.Text = caption)
    End Function

    <Fact>
    Public Sub ShapesDrawnWithTheToolbarAreSavedWithItsPenAndDrawnInThePage()
        Dim form = Editor.NewBook("linebook")
        Dim pen = form.Label56.Text
        Editor.Tab(form.GcTabPage8)
        Dim bar = form.IkToolBar2
        ' The last visible item's caption must equal Label56's text, read before the tab switch;
        ' the line's saved penwidth is compared with the same text.
        Assert.Equal({"選択", "複数", "設定", "直線", "四角", "楕円", "塗り", "線色", "塗色", "ペン太さ", pen},
                     bar.Items.Cast(Of ToolStripItem)().Where(Function(item) item.Available).Select(Function(item) item.Text))
        Dim width = form.ImageKit3.Width
        Dim height = form.ImageKit3.Height
        ' All on the right page: spread 1 has no left page.
        Tool(bar, "直線").PerformClick()
        ' Points are fractions of the control's size; going from 6/10 to 9/10 of the width at one
        ' height keeps the line horizontal and on the right page.
        Editor.Drag(form.ImageKit3, New Point(width * 6 \ 10, height \ 4), New Point(width * 9 \ 10, height \ 4))
        Tool(bar, "四角").PerformClick()
        Editor.Drag(form.ImageKit3, New Point(width * 6 \ 10, height \ 2), New Point(width * 8 \ 10, height * 3 \ 4))
        ' The pen set on the toolbar, red on blue and filled, is the selected rectangle's and the ellipse's;
        ' the ellipse's double click opens the dialog that widens it.
        DirectCast(bar.Items.OfType(Of ToolStripControlHost)().Single().Control, NumericUpDown).Value = 12
        ' The answer is queued before the click because the colour dialog is modal, and the timer
        ' picks red among the base colours before pressing OK.
        Dialogs.Answer("OK", fill:=Dialogs.Swatch(Color.Red))
        Tool(bar, "線色").PerformClick()
        Dialogs.Answer("OK", fill:=Dialogs.Swatch(Color.Blue))
        Tool(bar, "塗色").PerformClick()
        Tool(bar, "塗り").PerformClick()
        Tool(bar, "楕円").PerformClick()
        Editor.Drag(form.ImageKit3, New Point(width * 6 \ 10, height * 8 \ 10), New Point(width * 8 \ 10, height * 9 \ 10))
        Dialogs.Answer("OK", fill:=Sub(dialog) Dialogs.AllControls(dialog).OfType(Of NumericUpDown)().Single().Value = 20)
        ' The double click carries no point, so it acts on the selection, the ellipse just drawn;
        ' the queued answer sets its dialog's spinner to 20.
        Editor.Raise(form.ImageKit3, "OnDoubleClick", EventArgs.Empty)

        Editor.Turn(form.GSBP2)
        Dim saved = Editor.Annotations("linebook", "Gdata", "linebook.1")
        Dim line = Editor.Rect(saved.Element("Line"))
        Assert.Equal(0, line.Height)
        Assert.True(line.Width > 0)
        Dim penOf = Function(kind As String) {"penwidth", "pencolor_r", "pencolor_g", "pencolor_b", "brushcolor_r", "brushcolor_g", "brushcolor_b", "fill"}.
                                                 Select(Function(name) saved.Element(kind).Element(name).Value)
        ' The line was drawn before the pen changed, so it keeps the starting width, black, a
        ' white brush and no fill.
        Assert.Equal({pen, "0", "0", "0", "255", "255", "255", "False"}, penOf("Line"))
        Assert.Equal({"12", "255", "0", "0", "0", "0", "255", "True"}, penOf("Rectangle"))
        Assert.Equal({"20", "255", "0", "0", "0", "0", "255", "True"}, penOf("Ellipse"))
        Dim page = Editor.BookFile("linebook", "np1data", "1.jpg")
        Assert.True(Editor.Pixels(page, AddressOf Editor.Red) > 10)
        ' Both the red pen and the blue fill must show in the rendered page.
        Assert.True(Editor.Pixels(page, Function(c) c.B > 200 AndAlso c.R < 80 AndAlso c.G < 80) > 100)
    End Sub

    <Fact>
    Public Sub ObjectToolsReorderMoveTogetherDeleteUndoAndRedo()
        Dim form = Editor.NewBook("toolbook")
        Dim bar = form.IkToolBar1
        Assert.Equal({"選択", "複数", "全て", "削除", "戻す", "進む", "最前", "最後", "前へ", "後へ", "設定"},
                     bar.Items.Cast(Of ToolStripItem)().Where(Function(item) item.Available).Select(Function(item) item.Text))
        ' The photo is placed before the line is drawn, so the line is the frontmost object.
        Editor.PlacePhoto("red.jpg", Color.Red, 400, 300)
        Editor.Tab(form.GcTabPage8)
        Tool(form.IkToolBar2, "直線").PerformClick()
        Dim width = form.ImageKit3.Width
        Dim height = form.ImageKit3.Height
        Editor.Drag(form.ImageKit3, New Point(width * 6 \ 10, height \ 8), New Point(width * 9 \ 10, height \ 8))
        Dim edit = form.ImageKit3.Edit
        ' kindAt selects as a side effect, so the most recent call decides which object the
        ' toolbar actions below act on.
        Dim kindAt = Function(index As Integer)
                         edit.SelectObject(index)
                         Return edit.SelectedObjectKind
                     End Function

        ' The line, drawn last, goes to the back, then one place forward again.
        Tool(bar, "最後").PerformClick()
        ' Index 1 is the back: after 最後 the line is at 1, and after 前へ it moves to 2.
        Assert.Equal(Newtone.ImageKit.Win.KindOfEdit.kindOfLine, kindAt(1))
        Tool(bar, "前へ").PerformClick()
        Assert.Equal(Newtone.ImageKit.Win.KindOfEdit.kindOfLine, kindAt(2))

        ' With multi-select, a drag on the photo adds it to the selected line and moves both.
        kindAt(1)
        Dim photoBefore = edit.SelectedObjectDrawPoints(0)
        kindAt(2)
        Dim lineBefore = edit.SelectedObjectDrawPoints(0)
        Dim scale = form.ImageKit3.Height / form.ImageKit3.Image.Height
        ' The grip is 20 and 60 control pixels inside the photo's top-left corner, so the drag
        ' starts on the photo.
        Dim grip As New Point(CInt(photoBefore.X * scale) + 20, CInt(photoBefore.Y * scale) + 60)
        Tool(bar, "複数").PerformClick()
        Editor.Drag(form.ImageKit3, grip, grip + New Size(30, 20))
        ' The offset is measured in image pixels, so it is not the 30 by 20 control-pixel drag;
        ' only its direction is checked.
        Dim moved = New Size(edit.SelectedObjectDrawPoints(0) - New Size(photoBefore))
        Assert.True(moved.Width > 0 AndAlso moved.Height > 0, moved.ToString())
        kindAt(2)
        ' The line must have moved by exactly the photo's offset.
        Assert.Equal(lineBefore + moved, edit.SelectedObjectDrawPoints(0))

        ' The photo deleted, brought back and deleted again; all deleted, then brought back.
        kindAt(1)
        Tool(bar, "削除").PerformClick()
        Assert.Equal(1, edit.NumberOfObjects)
        ' Undo restores the deleted photo, and redo deletes it again.
        Tool(bar, "戻す").PerformClick()
        Assert.Equal(2, edit.NumberOfObjects)
        Tool(bar, "進む").PerformClick()
        Assert.Equal(1, edit.NumberOfObjects)
        Tool(bar, "全て").PerformClick()
        Tool(bar, "削除").PerformClick()
        Assert.Equal(0, edit.NumberOfObjects)
        Tool(bar, "戻す").PerformClick()
        ' With only the line left, select-all and delete remove one object, and one undo restores
        ' it.
        Assert.Equal(1, edit.NumberOfObjects)

        Editor.Turn(form.GSBP2)
        Dim saved = Editor.Annotations("toolbook", "Gdata", "toolbook.1")
        Assert.Equal({"Line"}, saved.Elements().Select(Function(element) element.Name.LocalName))
        ' No red pixels means the deleted photo was left out of the rendered page.
        Assert.Equal(0, Editor.Pixels(Editor.BookFile("toolbook", "np1data", "1.jpg"), AddressOf Editor.Red))
    End Sub
End Class
