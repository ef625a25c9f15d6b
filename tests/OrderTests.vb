Imports System.Drawing.Imaging
Imports System.Linq
Imports UglyToad.PdfPig

''' <summary>
''' The preview and the order (cart, createpdf) on a book laid out as the wizard and Form1 leave it:
''' the globals of its .np2 and the finished pages that savelf writes to np1data.
''' </summary>
<Collection("program")>
Public Class OrderTests
    Implements IDisposable

    Private Const Book As String = "orderbook"
    Private ReadOnly Parent As String = Path.GetDirectoryName(Application.StartupPath)

    ''' <summary>A book's globals as the wizard's sizeset sets them.</summary>
    Private Sub LayOut(paper As Integer, kind As Integer, pages As Integer, perSheet As Integer, photo As Integer(), header As Integer())
        sfilename = Book : PaperType = paper : ProductKind = kind : PhotoCount = pages : PhotosPerSheet = perSheet
        PhotoX = photo(0) : PhotoY = photo(1) : PhotoWidth = photo(2) : PhotoHeight = photo(3)
        HeaderX = header(0) : HeaderY = header(1) : HeaderWidth = header(2) : HeaderHeight = header(3)
        WritePages()
    End Sub

    ''' <summary>
    ''' The finished pages as savelf writes them while the user turns through the spreads: page n is
    ''' 40 + n pixels wide, the cover h.jpg 200.
    ''' </summary>
    Private Sub WritePages()
        Dim np1data = Path.Combine(Application.StartupPath, Book, "np1data")
        Directory.CreateDirectory(np1data)
        For n = 0 To PhotoCount
            Using page As New Bitmap(If(n = 0, 200, 40 + n), 100)
                page.Save(Path.Combine(np1data, If(n = 0, "h", CStr(n)) & ".jpg"), ImageFormat.Jpeg)
            End Using
        Next
    End Sub

    Private Function PdfPages() As List(Of SizeF)
        Using document = PdfDocument.Open(booksn4.Replace("\", "/"))
            Return document.GetPages().Select(Function(p) New SizeF(CSng(p.Width), CSng(p.Height))).ToList()
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Forms.cart = Nothing
        Program.DeleteBook(Book)
        For Each pdf In Directory.GetFiles(Parent, "*.pdf")
            File.Delete(pdf)
        Next
    End Sub

    <Fact>
    Public Sub PreviewShowsTheSpreadsFinishedPagesWithoutTheOrderControls()
        Editor.NewBook(Book)
        WritePages()
        Forms.Form1.dsent.PerformClick()

        Dim cart = Forms.cart
        Assert.True(cart.Visible)
        Assert.False(cart.Button5.Visible Or cart.CheckBox1.Visible Or cart.CheckBox2.Visible)
        ' The first spread: no left page, page 1 on the right.
        Assert.Null(cart.PictureBox1.Image)
        Using page As New Bitmap(Path.Combine(Application.StartupPath, Book, "np1data", "1.jpg"))
            Assert.Equal(page.Size, cart.PictureBox2.Image.Size)
        End Using
    End Sub

    <Fact>
    Public Sub OrderWritesTheUploadPdfBesideTheProgramFolderInPlaceOfTheOldOnes()
        Editor.NewBook(Book)
        WritePages()
        File.WriteAllText(Path.Combine(Parent, "old.pdf"), "")
        ' Ordered while the preview is still open: the cart turns to the cover and its order controls.
        Forms.Form1.dsent.PerformClick()
        Forms.Form1.GcShapeButton21.PerformClick()
        Assert.True(Forms.cart.Button5.Visible And Forms.cart.CheckBox1.Visible And Forms.cart.CheckBox2.Visible)
        Assert.Equal(New Size(200, 100), Forms.cart.PictureBox1.Image.Size)
        Forms.cart.Button5.PerformClick()

        ' The wizard's first choice: small square (SS), hard cover, 20 pages, two spreads a sheet.
        Dim pdf = Path.Combine(Parent, Book & "SSHC20.pdf")
        Assert.Equal(pdf, Forms.cart.Label10.Text.Replace("\", "/"))
        Assert.Equal({pdf}, Directory.GetFiles(Parent, "*.pdf"))
        ' Two cover pages, then 20 / 4 + 1 sheets.
        Assert.Equal(Enumerable.Repeat(New SizeF(1329, 901), 2).Concat(Enumerable.Repeat(New SizeF(901, 1329), 6)), PdfPages())
        Using document = PdfDocument.Open(pdf)
            Assert.Single(document.GetPage(1).GetImages())
            Assert.Equal(4, document.GetPage(3).GetImages().Count())
        End Using
        ' A second preview turns the cart back to the spread.
        Forms.Form1.dsent.PerformClick()
        Assert.False(Forms.cart.Button5.Visible)
        Assert.Null(Forms.cart.PictureBox1.Image)
    End Sub

    ''' <summary>
    ''' createpdf's sheet count: two pages a sheet at one spread a sheet, four at two (20 and 28 take
    ''' one more, above), the memo pad's two sheets; covers for soft, hard and ring binding but not for
    ''' saddle stitch or the memo pad; portrait sheets from A5 to the memo pad.
    ''' </summary>
    <Theory>
    <InlineData(2, 2, 20, 1, 10, 2, False)>
    <InlineData(6, 3, 16, 2, 4, 0, True)>
    <InlineData(7, 4, 20, 5, 2, 0, True)>
    Public Sub CreatepdfCountsTheSheetsOfTheBooksBinding(paper As Integer, kind As Integer, pages As Integer, perSheet As Integer, sheets As Integer, covers As Integer, portrait As Boolean)
        LayOut(paper, kind, pages, perSheet, {143, 80, 1044, 741}, {79, 35, 1172, 831})
        booksn3 = ""
        createpdf()

        Assert.Equal(sheets, PageCount)
        Assert.Equal(Enumerable.Repeat(New SizeF(1329, 901), covers).Concat(
                     Enumerable.Repeat(If(portrait, New SizeF(901, 1329), New SizeF(1329, 901)), sheets)), PdfPages())
    End Sub
End Class
