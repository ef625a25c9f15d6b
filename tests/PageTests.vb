Imports System.Linq

''' <summary>The editor's page jobs: clear a page, copy and paste it, the page count, the binding copy, the image menu.</summary>
<Collection("program")>
Public Class PageTests
    ''' <summary>
    ''' The first click on GcShapeButton20 copies spread 2 and switches the button to its paste
    ''' caption. A click on another spread then asks through the progress form, where GcShapeButton1
    ''' pastes. After that the caption returns to the copy caption and Panel3 is enabled.
    ''' </summary>
    <Fact>
    Public Sub PasteCopiesThePagesObjectsAndBackgroundToAnotherSpread()
        Dim form = Editor.NewBook("pastebook")
        Editor.Turn(form.GSBP2)
        Editor.PlacePhoto("red.jpg", Color.Red, 400, 300)
        form.GcShapeButton20.PerformClick()
        Assert.Equal("　　コピーしたレイアウトの貼付", form.GcShapeButton20.Text)

        Editor.Turn(form.GSBP3)
        form.GcShapeButton20.PerformClick()
        Assert.True(Forms.progress.GcShapeButton1.Visible)
        Forms.progress.GcShapeButton1.PerformClick()

        Assert.Equal(1, form.ImageKit3.Edit.NumberOfObjects)
        ' The image is looked up in spread 3's annotation file, so the paste must reach the saved
        ' data and not only ImageKit3's objects.
        Assert.EndsWith("red.jpg", Editor.Annotations("pastebook", "Gdata", "pastebook.3").Element("Image").Element("image_filename").Value)
        Assert.True(form.Panel3.Enabled)
        Assert.Equal("　　　レイアウトすべてのコピー", form.GcShapeButton20.Text)
    End Sub

    <Fact>
    Public Sub ClearRemovesThePagesObjectsAndRewritesItsBackgroundWhite()
        Dim form = Editor.NewBook("clearbook")
        Editor.PlacePhoto("red.jpg", Color.Red, 400, 300)
        Dim background = Editor.BookFile("clearbook", "np1data", "1-b.jpg")
        ' The background is backdated so that the later check of its write-time year can prove
        ' clearing rewrote the file.
        File.SetLastWriteTime(background, New Date(2000, 1, 1))

        ' Answering No first shows that clearing asks for confirmation and that refusing keeps the
        ' object. Only the Yes answer clears.
        Dialogs.Answer("No")
        form.GcShapeButton4.PerformClick()
        Assert.Equal(1, form.ImageKit3.Edit.NumberOfObjects)
        Dialogs.Answer("Yes")
        form.GcShapeButton4.PerformClick()
        Assert.Equal(0, form.ImageKit3.Edit.NumberOfObjects)
        Assert.True(File.GetLastWriteTime(background).Year > 2000)
        Using page As New Bitmap(background)
            ' The rewritten background is three times the photo area each way. For example, a
            ' PhotoWidth of 100 would give a page 300 pixels wide.
            Assert.Equal(New Size(PhotoWidth * 3, PhotoHeight * 3), page.Size)
        End Using
        ' No pixel with brightness below 0.9 may remain, so the whole page must come out white.
        Assert.Equal(0, Editor.Pixels(background, Function(c) c.GetBrightness() < 0.9))
    End Sub

    <Fact>
    Public Sub MorePagesRewriteTheNp2AndTheSpreadButtonsAndGoToTheFirstSpread()
        Dim form = Editor.NewBook("countbook")
        Editor.Turn(form.GSBP3)
        ' One click of GcShapeButton17 on spread 3 must set PhotoCount to 28 and write it on the
        ' third line of the .np2. It must also show 28 in GSBP15 and the main title, hide GSBP16,
        ' and go back to spread 1 (LabelPageSize 1).
        form.GcShapeButton17.PerformClick()

        Assert.Equal(28, PhotoCount)
        Assert.Equal("28", File.ReadAllLines(Editor.BookFile("countbook.np2"))(2))
        Assert.True(form.GSBP15.Visible)
        Assert.Equal(" 28   ×  ", form.GSBP15.Text)
        Assert.False(form.GSBP16.Visible)
        Assert.Contains("28ページ", Forms.Mmain.Text)
        Assert.Equal(1, LabelPageSize)
    End Sub

    ''' <summary>The page counts that 増 steps through from the wizard's first one up to the cap, and 減 back down.</summary>
    <Theory>
    <InlineData("GcRadioButton1", New Integer() {20, 28, 32, 40, 48})>
    <InlineData("GcRadioButton2", New Integer() {16, 20, 24, 28, 32})>
    <InlineData("GcRadioButton3", New Integer() {8, 16})>
    <InlineData("GcRadioButton4", New Integer() {16, 24, 32})>
    Public Sub PageCountStepsAsTheBindingAllowsBetweenItsFloorAndCap(binding As String, counts As Integer())
        Dim form = Editor.NewBook("stepbook", binding:=binding)
        ' seen starts with the count the wizard chose, then gains each count reached by a click
        ' that was not refused.
        Dim seen As New List(Of Integer) From {PhotoCount}
        For Each button In {form.GcShapeButton17, form.GcShapeButton18}
            ' A refusal is recognised by a new message appearing. Each click has OK queued so that
            ' its message box can return.
            Dim refusals = Dialogs.Messages.Count
            Do
                Dialogs.Answer("OK")
                button.PerformClick()
                If Dialogs.Messages.Count > refusals Then Exit Do
                seen.Add(PhotoCount)
            Loop
        Next
        ' Expected: the counts going up, then back down without repeating the cap. For
        ' GcRadioButton3, {8,16} gives 8, 16, then 8 again.
        Assert.Equal(counts.Concat(counts.Reverse().Skip(1)), seen)
        ' There are exactly two refusals, in order: the cap reached with GcShapeButton17, then the
        ' floor reached with GcShapeButton18.
        Assert.Equal({"これ以上増やせません。", "これ以上減らせません。"}, Dialogs.Messages)
    End Sub

    <Fact>
    Public Sub BindingCopyMakesABookWithTheOtherBindingAndOpensIt()
        Dim form = Editor.NewBook("bindbook")
        ' The target book is removed first, so saving as bindbook-c.np2 creates it fresh.
        Program.DeleteBook("bindbook-c")
        Editor.Turn(form.GSBP2)
        Editor.PlacePhoto("red.jpg", Color.Red, 400, 300)
        ' ProductKind is 2 here and 1 in the copy, whose .np2 second line also reads 1, so the
        ' copy has the other binding.
        Assert.Equal(2, ProductKind)

        ' The save dialog receives the new .np2 name, and the next prompt is answered Open, so the
        ' copy is opened at once.
        Dialogs.Answer("Save", "bindbook-c.np2")
        Dialogs.Answer("Open")
        form.GcShapeButton19.PerformClick()

        Assert.Empty(Dialogs.Messages)
        ' Only Mmain and a new Form1 remain open. The old editor has been replaced, which NotSame
        ' confirms below.
        Assert.Equal({"Mmain", "Form1"}, Application.OpenForms.Cast(Of Form)().Select(Function(f) f.Name))
        Assert.Equal("bindbook-c", sfilename)
        Assert.Equal("1", File.ReadAllLines(Editor.BookFile("bindbook-c.np2"))(1))
        Assert.Equal(1, ProductKind)
        Assert.True(File.Exists(Editor.BookFile("bindbook-c", "Gdata", "bindbook-c.2")))
        Assert.True(Forms.Form1.Visible)
        Assert.NotSame(form, Forms.Form1)
        Editor.Turn(Forms.Form1.GSBP2)
        ' The photo placed on spread 2 carries over into the copy.
        Assert.Equal(1, Forms.Form1.ImageKit3.Edit.NumberOfObjects)
        Assert.Contains("ソフトカバー", Forms.Mmain.Text)
    End Sub

    <Fact>
    Public Sub ImageMenuRotatesAnUnusedImageAndRefusesAUsedOne()
        Dim form = Editor.NewBook("menubook")
        Editor.AddImage(Editor.Photo("free.jpg", Color.Blue, 400, 300))
        Editor.AddImage(Editor.Photo("used.jpg", Color.Red, 400, 300))
        ' rotate selects a thumbnail, right-clicks it to open the menu, chooses utool31 and closes
        ' the menu.
        Dim rotate = Sub(index As Integer)
                         Editor.ClickThumbnail(form.Thumbnail1, index)
                         Editor.Raise(form.Thumbnail1, "OnMouseClick", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
                         form.utool31.PerformClick()
                         form.MenuStrip.Close()
                     End Sub
        ' Selecting image 1 and pressing RightButton1 puts used.jpg into the layout, so the menu
        ' must refuse to rotate it.
        Editor.ClickThumbnail(form.Thumbnail1, 1)
        form.RightButton1.PerformClick()

        Dialogs.Answer("OK")
        rotate(1)
        rotate(0)
        ' Only one message is expected: index 1 is refused, while index 0 rotates without a
        ' prompt.
        Assert.Equal({"レイアウトに使用されている可能性がありますので、回転することができません。"}, Dialogs.Messages)
        Using used As New Bitmap(Editor.BookFile("menubook", "Gdata", "used.jpg")), free As New Bitmap(Editor.BookFile("menubook", "Gdata", "free.jpg"))
            Assert.Equal(New Size(400, 300), used.Size)
            ' A quarter turn swaps width and height, so 400x300 becomes 300x400.
            Assert.Equal(New Size(300, 400), free.Size)
        End Using
        Editor.ClickThumbnail(form.Thumbnail1, 0)
        ' gpre1 passes the selected image's file to the system opener, which is read back through
        ' Program.Opened.
        Assert.Equal(Editor.BookFile("menubook", "Gdata", "free.jpg"), Program.Opened(Sub() form.gpre1.PerformClick()))
    End Sub

    <Fact>
    Public Sub SwapPastesTheCopyAndKeepsThisPageForTheNextPaste()
        Dim form = Editor.NewBook("swapbook")
        Editor.Turn(form.GSBP2)
        Editor.PlacePhoto("red.jpg", Color.Red, 400, 300)
        form.GcShapeButton20.PerformClick()

        Editor.Turn(form.GSBP3)
        form.GcShapeButton20.PerformClick()
        ' GcShapeButton2 on the progress form pastes the copy but keeps this page for the next
        ' paste, so the caption stays on paste.
        Forms.progress.GcShapeButton2.PerformClick()

        Assert.Equal(1, form.ImageKit3.Edit.NumberOfObjects)
        ' The .b1 annotation file has no Image element, which matches the empty spread 3 being the
        ' page that is kept.
        Assert.Null(Editor.Annotations("swapbook", "Gdata", "swapbook.b1").Element("Image"))
        Assert.Equal("　　コピーしたレイアウトの貼付", form.GcShapeButton20.Text)
    End Sub

    <Fact>
    Public Sub BackupWritesThePagesLayerListBesideTheProgram()
        Dim form = Editor.NewBook("backupbook")
        ' The list is deleted first, so its existence afterwards can only come from backup.
        Dim list = Path.Combine(Application.StartupPath, "test01b.txt")
        File.Delete(list)
        form.backup()
        Assert.True(File.Exists(list))
        ' The file's lines match Ulist's items one for one and in the same order.
        Assert.Equal(form.Ulist.Items.Cast(Of String)(), File.ReadAllLines(list))
    End Sub
End Class
