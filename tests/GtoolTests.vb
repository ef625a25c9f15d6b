Imports System.Drawing.Imaging
Imports System.Reflection
Imports AxIMAGEKIT7Lib

''' <summary>The image tool gtool, opened from the editor of a new book as its 画像編集 button does.</summary>
<Collection("program")>
Public Class GtoolTests
    Private Const Book = "gtoolbook"

    Private Shared ReadOnly Property Gdata As String
        Get
            ' Images of the book lie in its Gdata folder, beside the folder that the editor writes
            ' pages to.
            Return Path.Combine(Application.StartupPath, Book, "Gdata")
        End Get
    End Property

    Private Shared ReadOnly Warm As Color = Color.FromArgb(200, 120, 60)
    ''' <summary>
    ''' The two colours differ by 160 in red, which leaves room for the ±40 bounds of the blur test.
    ''' </summary>
    Private Shared ReadOnly Cool As Color = Color.FromArgb(40, 90, 200)

    ''' <summary>A 200 x 100 photo in the book's Gdata: the left half warm, the right half cool.</summary>
    Private Shared Function WritePhoto(name As String) As String
        Dim file = Path.Combine(Gdata, name)
        ' Columns 0 to 99 are warm and 100 to 199 are cool, so column 99 is the last warm column
        ' at the edge. The three Using resources are disposed in reverse order.
        Using photo As New Bitmap(200, 100), g = Graphics.FromImage(photo), coolBrush As New SolidBrush(Cool)
            g.Clear(Warm)
            g.FillRectangle(coolBrush, 100, 0, 100, 100)
            ' The EndsWith test is case-sensitive, so only a lower-case .png gives PNG. Every
            ' other name is saved as JPEG.
            photo.Save(file, If(name.EndsWith(".png"), ImageFormat.Png, ImageFormat.Jpeg))
        End Using
        Return file
    End Function

    ''' <summary>Makes a new book, opens its editor and there the image tool, and loads photo into it.</summary>
    Private Shared Function OpenTool(photo As String) As gtool
        Editor.NewBook(Book)
        ' This button opens the image tool, which Forms.gtool then returns.
        Forms.Form1.GcShapeButton16.PerformClick()
        Dim tool = Forms.gtool
        Dialogs.Answer("Open", WritePhoto(photo))
        ' Answers are queued in the order the dialogs appear: first the Open dialog, then the
        ' warning for PNG.
        If photo.EndsWith(".png") Then Dialogs.Answer("OK") ' the warning on 32-bit images
        tool.GcShapeButton3.PerformClick()
        Return tool
    End Function

    ''' <summary>The image that the tool's ImageKit1 holds, as a PNG keeps it.</summary>
    Private Shared Function Held(tool As gtool) As Bitmap
        Dim copy = Path.GetTempFileName()
        tool.ImageKit1.File.FileName = copy
        ' Transparency is turned off before saving, so the copy keeps the pixels as the tool holds
        ' them.
        tool.ImageKit1.File.Transparent = False
        tool.ImageKit1.File.SaveFile(IMAGEKIT7Lib.SaveFileConstants.SAVE_FILE_PNGN)
        ' The bytes are read first, so the Bitmap does not keep the temporary file locked.
        Return New Bitmap(New MemoryStream(File.ReadAllBytes(copy)))
    End Function

    ''' <summary>Saves through the tool's save button, accepting its warning and the offered name.</summary>
    Private Shared Sub SaveBack(tool As gtool)
        ' The warning comes before the save dialog, so OK is queued ahead of Save.
        Dialogs.Answer("OK")
        Dialogs.Answer("Save")
        tool.GcShapeButton9.PerformClick()
    End Sub

    Private Shared Function Saved(name As String) As Bitmap
        ' Reading the bytes first leaves the saved file unlocked, so the book can be deleted
        ' later.
        Return New Bitmap(New MemoryStream(File.ReadAllBytes(Path.Combine(Gdata, name))))
    End Function

    <Fact>
    Public Sub LoadsFromTheBookThenUndoesOneStepStartsOverAndGoesBack()
        Dim tool = OpenTool("photo.jpg")
        Assert.Equal(Path.Combine(Gdata, "photo.jpg"), tool.Label5.Text)
        ' (10, 10) lies in the warm half.
        Dim loaded = Held(tool).GetPixel(10, 10)
        tool.Button3.PerformClick() ' darker
        tool.Button3.PerformClick()
        ' Each darker step lowers red by 10, as these asserts expect. For example, R 200 becomes
        ' 180 after two steps, 190 after one undo, and 200 after start over.
        Assert.Equal(loaded.R - 20, Held(tool).GetPixel(10, 10).R)
        tool.GcShapeButton2.PerformClick() ' undo one step
        Assert.Equal(loaded.R - 10, Held(tool).GetPixel(10, 10).R)
        tool.GcShapeButton1.PerformClick() ' start over
        Assert.Equal(loaded, Held(tool).GetPixel(10, 10))
        ' Opened runs the click and returns what the help button tried to open.
        Assert.Equal("http://www.photolab-help.example/photolab/help/manual3-1-1.html", Program.Opened(Sub() tool.GcShapeButton10.PerformClick()))

        tool.GcShapeButton4.PerformClick() ' back without saving
        Assert.False(tool.Visible)
        Assert.True(Forms.Form1.Panel1.Enabled)
        ' Files starting with thumbnail are left out. Apart from them, only the loaded photo may
        ' remain, so going back must not write anything.
        Assert.Equal({"photo.jpg"}, Directory.GetFiles(Gdata).Select(Function(f) Path.GetFileName(f)).Where(Function(f) Not f.StartsWith("thumbnail")))
    End Sub

    <Fact>
    Public Sub EffectsChangeThePixelsAsTheirNamesSay()
        Dim tool = OpenTool("photo.jpg")
        Dim before = Held(tool)
        ' (10, 50) is warm, (150, 50) is cool, and (99, 50) is the last warm column beside the
        ' edge.
        Dim warmBefore = before.GetPixel(10, 50), coolBefore = before.GetPixel(150, 50), edgeBefore = before.GetPixel(99, 50)
        Dim after = Function(button As Button)
                        button.PerformClick()
                        Dim result = Held(tool)
                        ' Undo after each capture makes every effect start from the loaded image.
                        tool.GcShapeButton2.PerformClick()
                        Return result
                    End Function

        Dim grey = after(tool.Command12).GetPixel(150, 50)
        Assert.True(grey.R = grey.G AndAlso grey.G = grey.B, "grey " & grey.ToString())
        Dim sepia = after(tool.Button1).GetPixel(150, 50)
        Assert.True(sepia.R > sepia.G AndAlso sepia.G > sepia.B, "sepia " & sepia.ToString())
        Dim brighter = after(tool.Button2).GetPixel(10, 50)
        ' CInt makes the array Integer, which widens the Byte G and B. Each channel is expected to
        ' rise by exactly 10.
        Assert.Equal({warmBefore.R + 10, warmBefore.G + 10, warmBefore.B + 10}, {CInt(brighter.R), brighter.G, brighter.B})
        Dim blurred = after(tool.Command9).GetPixel(99, 50)
        ' Blur pulls the edge column toward the cool side. With cool R 40 and edge R 200, red must
        ' lie between 80 and 160.
        Assert.InRange(blurred.R, coolBefore.R + 40, edgeBefore.R - 40)
        Dim sharpened = after(tool.Command4).GetPixel(99, 50)
        Assert.True(sharpened.R > edgeBefore.R + 20, "sharpened " & sharpened.ToString())
        Dim shrunk = after(tool.Button4)
        ' The shrink button is expected to give 80 percent: 200 x 100 becomes 160 x 80.
        Assert.Equal(New Size(160, 80), shrunk.Size)

        ' With a selection drawn, an effect keeps to it.
        tool.ImageKit1.RectRight = 50
        tool.ImageKit1.RectBottom = 50
        Dim part = after(tool.Command12)
        ' (10, 10) lies inside the selection, so it turns grey and R equals B. (150, 50) lies far
        ' outside it and must keep its colour.
        Assert.Equal(part.GetPixel(10, 10).R, part.GetPixel(10, 10).B)
        Assert.Equal(coolBefore, part.GetPixel(150, 50))
    End Sub

    <Fact>
    Public Sub DisplayShowsTheImageFittedOrAtActualSize()
        Dim tool = OpenTool("photo.jpg")
        Dim shown = Function()
                        Dim view As New Bitmap(tool.ImageKit1.Width, tool.ImageKit1.Height)
                        tool.ImageKit1.DrawToBitmap(view, New Rectangle(Point.Empty, view.Size))
                        ' (500, 50) is in view coordinates, so the control must be more than 500
                        ' pixels wide.
                        Return view.GetPixel(500, 50)
                    End Function
        Assert.InRange(shown().B, Cool.B - 8, Cool.B + 8) ' fitted, the cool half reaches x = 500
        tool.RadioButton1.Checked = True
        ' At actual size the 200-pixel photo ends well before x 500, so the view shows the
        ' background colour there.
        Assert.Equal(tool.ImageKit1.BackColor.ToArgb(), shown().ToArgb())
    End Sub

    <Fact>
    Public Sub RectangleCutKeepsTheSelection()
        Dim tool = OpenTool("photo.jpg")
        tool.GcShapeButton6.PerformClick() ' free frame
        tool.ImageKit1.RectLeft = 20
        tool.ImageKit1.RectTop = 10
        tool.ImageKit1.RectRight = 120
        tool.ImageKit1.RectBottom = 70
        tool.GcShapeButton5.PerformClick()
        ' The cut keeps the selection: 120 − 20 gives a width of 100 and 70 − 10 a height of 60.
        Assert.Equal(New Size(100, 60), Held(tool).Size)
    End Sub

    <Fact>
    Public Sub CircleCutSavesAPngTransparentOutsideTheCircle()
        Dim tool = OpenTool("photo.jpg")
        tool.CheckBox1.Checked = True
        ' With the circle box checked, the frame from x 50 to 150 with bottom 100 bounds a 100 x
        ' 100 square around the circle.
        tool.GcShapeButton6.PerformClick()
        tool.ImageKit1.RectLeft = 50
        tool.ImageKit1.RectRight = 150
        tool.ImageKit1.RectBottom = 100
        Dialogs.Answer("OK") ' white becomes transparent
        tool.GcShapeButton5.PerformClick()
        SaveBack(tool)
        ' The cut is saved as PNG, so the upper-case PNG extension replaces the source's .jpg.
        Dim png = Saved("photo-1.PNG")
        Assert.Equal(New Size(100, 100), png.Size)
        Assert.Equal(0, png.GetPixel(2, 2).A)
        Assert.Equal(255, png.GetPixel(50, 50).A)
    End Sub

    <Fact>
    Public Sub MergedFrameIsInTheSavedImage()
        Dim tool = OpenTool("photo.jpg")
        tool.TabControl1.SelectedIndex = 1
        ' OnClick is looked up on Control, because the method is protected there. Raising it after
        ' the index change makes the tab show the frame list in ComboBox1.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tool.TabControl1, {EventArgs.Empty})
        Assert.Contains("plain", tool.ComboBox1.Items.Cast(Of String)())
        tool.ComboBox1.SelectedItem = "plain"
        ' The handler is called directly with frame1.png at index 0, as a click on its thumbnail
        ' would call it.
        GetType(gtool).GetMethod("Thumbnail1_SelectFile", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(tool, {tool.Thumbnail1, New Newtone.ImageKit.Win.ThumbnailEventArgs("frame1.png", 0)})
        tool.Button8.PerformClick() ' the frame 10 px to the right
        tool.Button5.PerformClick() ' merge
        SaveBack(tool)
        Dim png = Saved("photo-1.PNG")
        Assert.InRange(png.GetPixel(5, 50).R, Warm.R - 4, Warm.R + 4)
        ' x 5 lies left of the shifted frame and keeps the warm red. x 13 must show red between
        ' 124 and 132, and x 50 again the warm red.
        Assert.InRange(png.GetPixel(13, 50).R, 124, 132)
        Assert.InRange(png.GetPixel(50, 50).R, Warm.R - 4, Warm.R + 4)
    End Sub

    <Fact>
    Public Sub SaveFromAPlacedPhotoPutsTheSavedImageInItsPlace()
        Dim form = Editor.NewBook(Book)
        ' 1600 x 1200 is large enough that no size question comes up while placing.
        Editor.PlacePhoto("red.jpg", Color.Red, 1600, 1200)
        form.ImageKit3.Edit.SelectObject(1)
        ' These draw points are taken before the tool opens, so the saved image can be checked
        ' against the place it started from.
        Dim placed = form.ImageKit3.Edit.SelectedObjectDrawPoints
        Editor.Raise(form.ImageKit3, "OnDoubleClick", EventArgs.Empty)
        Dim tool = Forms.gtool
        Assert.Equal(Path.Combine(Gdata, "red.jpg"), tool.Label5.Text.Replace("\", "/"))
        tool.GcShapeButton6.PerformClick() ' free frame
        tool.ImageKit1.RectRight = 800
        tool.ImageKit1.RectBottom = 1200
        ' The left half of 1600 x 1200 is 800 x 1200, which gives the 0.67 aspect checked below.
        tool.GcShapeButton5.PerformClick() ' cut: the left half
        tool.Command12.PerformClick() ' grey
        ' The count for the page size must rise by one on save.
        Dim entry = LoadGuideCount(LabelPageSize)
        SaveBack(tool)
        Assert.Equal(entry + 1, LoadGuideCount(LabelPageSize))
        Assert.False(tool.Visible)

        ' Turning away writes spread 1, whose file must now hold one Image named red-1.JPG.
        Editor.Turn(form.GSBP2)
        Dim saved = Editor.Annotations(Book, "Gdata", Book & ".1").Elements("Image").Single()
        Assert.Equal(Path.Combine(Gdata, "red-1.JPG"), saved.Element("image_filename").Value.Replace("\", "/"))
        Dim box = Editor.Rect(saved)
        Assert.InRange(box.Left, placed(0).X - 1, placed(0).X + 1)
        Assert.Equal(0.67, box.Width / box.Height, 2)
        ' The greyed photo leaves no red samples in page 1.
        Assert.Equal(0, Editor.Pixels(Editor.BookFile(Book, "np1data", "1.jpg"), AddressOf Editor.Red))
    End Sub

    <Theory>
    <InlineData("photo.jpg", "photo-1.JPG", "photo-2.JPG")>
    <InlineData("my-trip.jpg", "", "my-1.JPG")>
    <InlineData("shot.png", "", "shot-1.PNG")>
    Public Sub SaveWritesTheFirstFreeNameOfTheImagesBase(photo As String, taken As String, expected As String)
        Dim tool = OpenTool(photo)
        ' The taken file is written only after OpenTool, once the new book's Gdata exists.
        If taken <> "" Then WritePhoto(taken)
        SaveBack(tool)
        Assert.True(File.Exists(Path.Combine(Gdata, expected)), expected)
        Assert.False(tool.Visible)
    End Sub
End Class
