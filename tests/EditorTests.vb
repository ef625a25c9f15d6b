Imports System.Reflection
Imports System.Xml.Linq

''' <summary>Works the editor (Form1) as a user does: a new book from the start menu, clicks, drags.</summary>
Friend Module Editor
    ''' <summary>
    ''' Makes a book through the wizard, in the size named as the wizard lists it and with the binding of
    ''' the wizard's radio button named, and opens the editor on it.
    ''' </summary>
    Friend Function NewBook(name As String, Optional size As String = Nothing, Optional binding As String = Nothing) As taldalor.Form1
        ' The book of this name is deleted before the start menu's button is pressed, so the
        ' wizard always builds it anew rather than meeting a folder left by an earlier test.
        Program.Start()
        Program.DeleteBook(name)
        Forms.StartForm.GcShapeButton1.PerformClick()
        If size IsNot Nothing Then Forms.IntroductionForm.ComboBox1.Text = size
        ' Controls.Find with True searches nested containers as well. Taking element 0 throws
        ' IndexOutOfRangeException when no control has the given name, so a misspelt binding fails
        ' here and not later.
        If binding IsNot Nothing Then CType(Forms.IntroductionForm.Controls.Find(binding, True)(0), RadioButton).Checked = True
        Forms.IntroductionForm.TextBox1.Text = name
        ' The answer is set before the click that shows the dialog, because the dialog opens
        ' inside PerformClick and the test gets no chance to answer it afterwards.
        Dialogs.Answer("Cancel")
        Forms.IntroductionForm.GcShapeButton1.PerformClick()
        Return Forms.Form1
    End Function

    ''' <summary>Raises a control's event as the mouse or the window system does, through its On... method.</summary>
    Friend Sub Raise(control As Control, onEvent As String, e As EventArgs)
        ' GetMethod with Instance and NonPublic finds the protected On... method by its exact
        ' name. A wrong name gives Nothing, and Invoke then throws NullReferenceException.
        control.GetType().GetMethod(onEvent, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {e})
    End Sub

    ''' <summary>
    ''' A spread button turns the spread on mouse-down, so a single left press at (5, 5) is enough;
    ''' no mouse-up or click follows.
    ''' </summary>
    Friend Sub Turn(spreadButton As Control)
        Raise(spreadButton, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
    End Sub

    ''' <summary>Picks a tab of the editor's lower tab control, as a click on it does.</summary>
    Friend Sub Tab(page As TabPage)
        ' Setting SelectedTab alone does not raise Click, so OnClick is raised after it. A handler
        ' that reads SelectedTab then sees the new page.
        Forms.Form1.GcTabControl2.SelectedTab = page
        Raise(Forms.Form1.GcTabControl2, "OnClick", EventArgs.Empty)
    End Sub

    Friend Sub ClickThumbnail(list As Newtone.ImageKit.Win.Thumbnail, index As Integer)
        ' The cell is the column width under integer division, and x is the middle of column
        ' index. For example, Width 600 and ColumnNumber 4 give cell 150, so index 1 clicks at x
        ' 225. y stays at 20, so only the first row can be reached, and an index of ColumnNumber
        ' or more falls past the right edge.
        Dim cell = list.Width \ list.ColumnNumber
        Dim click As New MouseEventArgs(MouseButtons.Left, 1, index * cell + cell \ 2, 20, 0)
        ' A down and an up at the same point make one click on the thumbnail list.
        Raise(list, "OnMouseDown", click)
        Raise(list, "OnMouseUp", click)
    End Sub

    ''' <summary>A left drag over a control, between two points of it.</summary>
    Friend Sub Drag(target As Control, start As Point, finish As Point)
        Raise(target, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, start.X, start.Y, 0))
        ' The move carries the left button with a click count of 0 and jumps straight to the
        ' finish point. No intermediate points are sent.
        Raise(target, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, finish.X, finish.Y, 0))
        Raise(target, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, finish.X, finish.Y, 0))
    End Sub

    ''' <summary>A JPEG of one colour in the temporary folder.</summary>
    Friend Function Photo(name As String, colour As Color, width As Integer, height As Integer) As String
        ' A second photo with the same name overwrites the first one in the temporary folder.
        Dim file = Path.Combine(Path.GetTempPath(), name)
        Using picture As New Bitmap(width, height)
            Using g = Graphics.FromImage(picture)
                g.Clear(colour)
            End Using
            ' JPEG shifts colours slightly, which is why the checks on these files use thresholds
            ' such as Red rather than exact colours.
            picture.Save(file, Imaging.ImageFormat.Jpeg)
        End Using
        Return file
    End Function

    ''' <summary>Adds an image to the book with the add button's file dialog.</summary>
    Friend Sub AddImage(file As String)
        ' The file name answers the Open dialog that the add button shows.
        Dialogs.Answer("Open", file)
        Forms.Form1.GcShapeButton5.PerformClick()
    End Sub

    ''' <summary>Adds a photo of one colour to the book and places it in the right page's slot of the one-up layout.</summary>
    Friend Sub PlacePhoto(name As String, colour As Color, width As Integer, height As Integer)
        AddImage(Photo(name, colour, width, height))
        ' Thumbnail 0 is the photo just added, since every caller adds only this one photo to a
        ' new book.
        ClickThumbnail(Forms.Form1.Thumbnail1, 0)
        Forms.Form1.RightButton1.PerformClick()
    End Sub

    Friend Function BookFile(ParamArray parts As String()) As String
        ' StartupPath is put before the parts, so BookFile("turnbook", "np1data", "1.jpg") becomes
        ' StartupPath\turnbook\np1data\1.jpg.
        Return Path.Combine({Application.StartupPath}.Concat(parts).ToArray())
    End Function

    ''' <summary>The objects of a spread's annotation file, or of gloadt / tloadte beside the program.</summary>
    Friend Function Annotations(ParamArray parts As String()) As XElement
        ' Callers take Element("Image") on this root, which is the first Image child and Nothing
        ' when there is none.
        Return XDocument.Load(BookFile(parts)).Root
    End Function

    Friend Function Rect(element As XElement) As Rectangle
        ' A missing child element gives Nothing, and its Value then throws. FromLTRB makes the
        ' width right minus left and the height bottom minus top.
        Return Rectangle.FromLTRB(CInt(element.Element("rect_left").Value), CInt(element.Element("rect_top").Value),
                                  CInt(element.Element("rect_right").Value), CInt(element.Element("rect_bottom").Value))
    End Function

    ''' <summary>How many pixels of an image file, every fourth in each direction, match a test.</summary>
    Friend Function Pixels(file As String, test As Func(Of Color, Boolean)) As Integer
        Using picture As New Bitmap(file)
            ' Only every fourth pixel on each axis is sampled, so a 400 x 300 image gives 100 x 75
            ' = 7500 samples. Integer division drops a trailing strip narrower than four pixels.
            Return (From x In Enumerable.Range(0, picture.Width \ 4) From y In Enumerable.Range(0, picture.Height \ 4)
                    Where test(picture.GetPixel(x * 4, y * 4))).Count()
        End Using
    End Function

    Friend Function Red(c As Color) As Boolean
        ' The bounds allow for JPEG error. Pure red (255, 0, 0) passes, and so does a value such
        ' as (230, 40, 30).
        Return c.R > 200 AndAlso c.G < 80 AndAlso c.B < 80
    End Function
End Module

<Collection("program")>
Public Class SpreadTests
    <Fact>
    Public Sub ObjectsPlacedOnASpreadAreInItsFileAndPagesAfterATurnAndBackOnReturn()
        Dim form = Editor.NewBook("turnbook")
        Editor.PlacePhoto("red.jpg", Color.Red, 400, 300)

        ' Turning to spread 2 makes the editor write spread 1: its annotation file turnbook.1 and
        ' its finished page 1.jpg.
        Editor.Turn(form.GSBP2)
        Dim placed = Editor.Annotations("turnbook", "Gdata", "turnbook.1").Element("Image")
        Assert.EndsWith("red.jpg", placed.Element("image_filename").Value)
        ' Spread 1 holds page 1 on its right: its JPEG has the photo drawn in.
        Assert.True(Editor.Pixels(Editor.BookFile("turnbook", "np1data", "1.jpg"), AddressOf Editor.Red) > 1000)
        ' Spread 2 starts empty, so the object count shows the view has really changed.
        Assert.Equal(0, form.ImageKit3.Edit.NumberOfObjects)

        ' On the way back, the one object is loaded again from spread 1's file.
        Editor.Turn(form.GSBP1)
        Assert.Equal(1, form.ImageKit3.Edit.NumberOfObjects)
    End Sub
End Class

<Collection("program")>
Public Class AddImageTests
    <Fact>
    Public Sub ImagesAddedWithTheButtonOrDroppedOnItAreCopiedIntoGdataAndListed()
        Dim form = Editor.NewBook("addbook")
        Editor.AddImage(Editor.Photo("first.jpg", Color.Red, 400, 300))
        Dim second = Editor.Photo("second.jpg", Color.Blue, 400, 300)
        ' The drop goes straight to the add button's OnDragDrop with a FileDrop of one path. The
        ' key state and the point are 0, and Copy is both allowed and chosen.
        Editor.Raise(form.GcShapeButton5, "OnDragDrop",
                     New DragEventArgs(New DataObject(DataFormats.FileDrop, {second}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))

        Assert.True(File.Exists(Editor.BookFile("addbook", "Gdata", "first.jpg")))
        Assert.True(File.Exists(Editor.BookFile("addbook", "Gdata", "second.jpg")))
        ' Index 1 is the second thumbnail, which lists in the order the files were added. Label14
        ' then holds the picked file's path.
        Editor.ClickThumbnail(form.Thumbnail1, 1)
        Assert.Equal("second.jpg", Path.GetFileName(form.Label14.Text))
    End Sub
End Class

<Collection("program")>
Public Class PlacePhotoTests
    <Fact>
    Public Sub PhotoPickedInTheListIsPlacedInTheSlotKeepingItsShape()
        Dim form = Editor.NewBook("slotbook")
        ' 800 x 400 gives an aspect of 2. The & in the name must come through the annotation XML
        ' unchanged, since Value returns it unescaped.
        Editor.PlacePhoto("wide&low.jpg", Color.Red, 800, 400)

        Dim placed = Editor.Annotations("gloadt").Element("Image")
        Assert.EndsWith("wide&low.jpg", placed.Element("image_filename").Value)
        Dim box = Editor.Rect(placed)
        ' A precision of 1 compares after rounding to one decimal place, so a ratio between 1.95
        ' and 2.05 passes.
        Assert.Equal(2.0, box.Width / box.Height, 1)
        ' Slot 2 of the one-up layout is the right page.
        Assert.True(box.Left > form.ImageKit3.Image.Width \ 2)
        Assert.Equal(1, form.ImageKit3.Edit.NumberOfObjects)
    End Sub

    <Fact>
    Public Sub SmallPhotoIsRefusedOnTheCoverAndPlacedElsewhereOnlyWhenConfirmed()
        Dim form = Editor.NewBook("smallbook")
        Editor.AddImage(Editor.Photo("small.jpg", Color.Red, 200, 150))
        Editor.ClickThumbnail(form.Thumbnail1, 0)

        Dialogs.Answer("No")
        form.RightButton1.PerformClick()
        Assert.Equal(0, form.ImageKit3.Edit.NumberOfObjects)
        Dialogs.Answer("Yes")
        form.RightButton1.PerformClick()
        Assert.Equal(1, form.ImageKit3.Edit.NumberOfObjects)

        Editor.Turn(form.GSBP26)
        Dialogs.Answer("OK")
        form.RightButton1.PerformClick()
        Assert.Equal(0, form.ImageKit3.Edit.NumberOfObjects)
        ' Messages builds up over the whole test: the two questions on spread 1 and then the
        ' refusal on spread 26.
        Assert.Equal(3, Dialogs.Messages.Count)
        Assert.Contains("利用できません", Dialogs.Messages.Last())
    End Sub

    <Fact>
    Public Sub PhotoDroppedOnThePageIsPlacedAtTheDropPoint()
        Dim form = Editor.NewBook("dropbook")
        Dim file = Editor.Photo("red&white.jpg", Color.Red, 400, 300)
        Editor.AddImage(file)
        Editor.ClickThumbnail(form.Thumbnail1, 0)
        ' The event's X and Y stay 0, so the test moves the real cursor to the drop point. The
        ' program is expected to read the place from the cursor.
        Dim dropAt As New Point(form.ImageKit3.Width * 3 \ 4, form.ImageKit3.Height \ 3)
        Cursor.Position = form.ImageKit3.PointToScreen(dropAt)
        Editor.Raise(form.ImageKit3, "OnDragDrop",
                     New DragEventArgs(New DataObject(DataFormats.FileDrop, {file}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))

        ' This is image pixels per view pixel. For example, an image 1800 high shown at 600 gives
        ' 3, so dropAt (450, 200) must put the top-left corner at (1350, 600).
        Dim scale = form.ImageKit3.Image.Height / form.ImageKit3.Height
        Dim box = Editor.Rect(Editor.Annotations("gloadt").Element("Image"))
        Assert.Equal(New Point(CInt(dropAt.X * scale), CInt(dropAt.Y * scale)), box.Location)
        Assert.Equal(1, form.ImageKit3.Edit.NumberOfObjects)
    End Sub

    <Fact>
    Public Sub PlacedPhotoMovesWithTheMouseAndIsPutBackWhenMovedOffThePage()
        Dim form = Editor.NewBook("movebook")
        Editor.PlacePhoto("red.jpg", Color.Red, 400, 300)
        ' This is view pixels per image pixel, the inverse of the drop test. The grip is 20 image
        ' pixels inside the photo's top-left corner, converted to view coordinates.
        Dim scale = form.ImageKit3.Height / form.ImageKit3.Image.Height
        Dim placed = Editor.Rect(Editor.Annotations("gloadt").Element("Image")).Location
        Dim grip As New Point(CInt((placed.X + 20) * scale), CInt((placed.Y + 20) * scale))

        Editor.Drag(form.ImageKit3, grip, grip + New Size(10, 10))
        Dim moved = form.ImageKit3.Edit.SelectedObjectDrawPoints(0)
        ' A drag of 10 view pixels should move the photo by 10 / scale image pixels, give or take
        ' 2 for rounding. For example, at scale 0.5 that is 20, so 18 to 22 passes.
        Assert.InRange(moved.X - placed.X, 10 / scale - 2, 10 / scale + 2)
        Assert.InRange(moved.Y - placed.Y, 10 / scale - 2, 10 / scale + 2)
        ' Spread 1 has no left page: a move there is taken back.
        Dialogs.Answer("OK")
        ' x 20 lies at the view's left edge, over the missing left page. The one OK answers the
        ' message that comes with the move being taken back.
        Editor.Drag(form.ImageKit3, grip + New Size(10, 10), New Point(20, grip.Y))
        Assert.Single(Dialogs.Messages)
        Assert.Equal(moved, form.ImageKit3.Edit.SelectedObjectDrawPoints(0))
    End Sub

    ''' <summary>
    ''' Every slot of every layout, on the photo and the stamp tab, lies inside the guide lines on its
    ''' own page, apart from the others, and holds the photo centred in it.
    ''' </summary>
    <Fact>
    Public Sub SlotsOfEachLayoutLieApartInsideTheirPageAndCentreThePhoto()
        Dim form = Editor.NewBook("geometrybook")
        Editor.AddImage(Editor.Photo("wide.jpg", Color.Red, 800, 400))
        Editor.ClickThumbnail(form.Thumbnail1, 0)
        ' Each entry gives the tab, the layout text as the combo lists it, and the slots per page.
        ' Slots 1 to n lie on the left page and n + 1 to 2n on the right.
        Dim layouts = {("画像", "１面", 1), ("画像", "２面", 2), ("画像", "４面", 4), ("画像", "６面", 6), ("画像", "８面", 8),
                       ("スタンプ", "４面", 4), ("スタンプ", "６面", 6), ("スタンプ", "８面", 8)}
        For Each choice In layouts
            Editor.Tab(If(choice.Item1 = "画像", form.GcTabPage4, form.GcTabPage5))
            form.ComboBox4.Text = choice.Item2
            ' Both combos get the same text, so the chosen layout applies whichever tab's combo is
            ' read.
            form.ComboBox2.Text = choice.Item2
            Dim slots As New List(Of Rectangle)
            For slot = 1 To 2 * choice.Item3
                GuideFormat = slot
                ' GuideFormat picks the slot, and gload2 then sets the Guide... globals for it.
                ' That is why it must run before they are read below.
                form.gload2()
                Dim box As New Rectangle(GuideXCoords(slot), GuideYCoords(slot), GuideWidth, GuideHeight)
                Dim margin = GuideMargin
                ' The left page lies between cline3 and cline5 and the right page between cline6
                ' and cline4. cline1 and cline2 bound both pages vertically. The line positions
                ' are multiplied by GuideMargin to match the slot coordinates.
                Dim page = If(slot <= choice.Item3,
                              Rectangle.FromLTRB(CInt(form.cline3.Right * margin), CInt(form.cline1.Bottom * margin), CInt(form.cline5.Left * margin), CInt(form.cline2.Top * margin)),
                              Rectangle.FromLTRB(CInt(form.cline6.Right * margin), CInt(form.cline1.Bottom * margin), CInt(form.cline4.Left * margin), CInt(form.cline2.Top * margin)))
                Dim name = choice.ToString() & " slot " & slot & " " & box.ToString() & " in " & page.ToString()
                Assert.True(page.Contains(box), name)
                ' The slot is checked only against earlier slots of the same layout, since the
                ' list is new for each layout. Rectangles that only share an edge do not
                ' intersect.
                Assert.False(slots.Any(Function(other) other.IntersectsWith(box)), name)
                slots.Add(box)
                ' Centring means equal margins on both sides. For example, slot width 300 and
                ' preview width 200 need GuideXPreview 50, within 1 pixel for rounding.
                Assert.InRange(GuideXPreview * 2 + GuideWidthPreview, GuideWidth - 1, GuideWidth + 1)
                Assert.InRange(GuideYPreview * 2 + GuideHeightPreview, GuideHeight - 1, GuideHeight + 1)
            Next
        Next
    End Sub
End Class

<Collection("program")>
Public Class BackgroundTests
    <Fact>
    Public Sub PickedBackgroundOrCoverIsWrittenAtThreeTimesThePageSizeAndObjectsStay()
        Dim form = Editor.NewBook("backbook")
        Editor.PlacePhoto("red.jpg", Color.Red, 400, 300)
        Dim background = Editor.BookFile("backbook", "np1data", "1-b.jpg")
        ' The write time is set well in the past, so the later year check shows that the
        ' background was written again.
        File.SetLastWriteTime(background, New Date(2000, 1, 1))

        Editor.Tab(form.GcTabPage7)
        ' ComboBox7 chooses the list that Thumbnail3 shows, and the first entry of that list is
        ' picked.
        form.ComboBox7.Text = "背景模様"
        Editor.ClickThumbnail(form.Thumbnail3, 0)
        Assert.True(File.GetLastWriteTime(background).Year > 2000)
        Using page As New Bitmap(background)
            ' The page background is written at three times PhotoWidth by PhotoHeight.
            Assert.Equal(New Size(PhotoWidth * 3, PhotoHeight * 3), page.Size)
        End Using
        Assert.Equal(1, form.ImageKit3.Edit.NumberOfObjects)

        Editor.Turn(form.GSBP26)
        Editor.Tab(form.GcTabPage7)
        form.ComboBox7.Text = "表紙"
        Editor.ClickThumbnail(form.Thumbnail3, 0)
        ' On spread 26 the cover is written to 26-b.jpg, sized from the header globals instead of
        ' the photo ones.
        Using cover As New Bitmap(Editor.BookFile("backbook", "np1data", "26-b.jpg"))
            Assert.Equal(New Size(HeaderWidth * 3, HeaderHeight * 3), cover.Size)
        End Using
    End Sub
End Class

<Collection("program")>
Public Class ViewTests
    <Fact>
    Public Sub ZoomGivesThePageTheWholeFrameAndBackKeepingItsObjects()
        Dim form = Editor.NewBook("viewbook", "A4 (210x294 mm)")
        Editor.PlacePhoto("red.jpg", Color.Red, 400, 300)
        Dim height = form.ImageKit3.Height
        ' The zoom box must be offered for the A4 size chosen in the wizard.
        Assert.True(form.CheckBox9.Visible)

        form.CheckBox9.Checked = True
        Assert.False(form.Panel13.Visible)
        Assert.True(form.ImageKit3.Height > height)
        Assert.Equal(1, form.ImageKit3.Edit.NumberOfObjects)
        form.CheckBox9.Checked = False
        Assert.True(form.Panel13.Visible)
        ' Unchecking must bring back the exact earlier height, not just a smaller one.
        Assert.Equal(height, form.ImageKit3.Height)
        Assert.Equal(1, form.ImageKit3.Edit.NumberOfObjects)
    End Sub

    <Fact>
    Public Sub GridShowsOnThePageOnlyWhileItsBoxIsChecked()
        Dim form = Editor.NewBook("gridbook")
        Dim gridLines = Function()
                            Using view As New Bitmap(form.ImageKit3.Width, form.ImageKit3.Height)
                                form.ImageKit3.DrawToBitmap(view, New Rectangle(Point.Empty, view.Size))
                                ' Colours are compared with ToArgb, because Color equality also
                                ' compares names and a pixel read with GetPixel never equals the
                                ' named Color.Silver.
                                Return Enumerable.Range(0, view.Width).Count(Function(x) view.GetPixel(x, view.Height \ 2).ToArgb() = Color.Silver.ToArgb())
                            End Using
                        End Function
        form.CheckBox7.Checked = True
        Assert.True(gridLines() > 5)
        Assert.Equal(8.0, form.ImageKit3.GridSpace)
        form.CheckBox7.Checked = False
        ' No silver may remain anywhere on the middle row once the grid is off.
        Assert.Equal(0, gridLines())
    End Sub
End Class
