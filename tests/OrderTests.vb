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
    Private ReadOnly Forms As taldalor.My.MyProject.MyForms = taldalor.My.MyProject.Forms

    ''' <summary>
    ''' Sets the book's globals as the wizard's sizeset does, and writes its finished pages: page n is
    ''' 40 + n pixels wide, the cover h.jpg 200.
    ''' </summary>
    Private Sub LayOut(paper As Integer, kind As Integer, pages As Integer, perSheet As Integer, photo As Integer(), header As Integer())
        sfilename = Book : PaperType = paper : ProductKind = kind : PhotoCount = pages : PhotosPerSheet = perSheet
        PhotoX = photo(0) : PhotoY = photo(1) : PhotoWidth = photo(2) : PhotoHeight = photo(3)
        HeaderX = header(0) : HeaderY = header(1) : HeaderWidth = header(2) : HeaderHeight = header(3)
        Dim np1data = Path.Combine(Application.StartupPath, Book, "np1data")
        Directory.CreateDirectory(np1data)
        For n = 0 To pages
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
        Forms.IntroductionForm = Nothing
        Directory.Delete(Path.Combine(Application.StartupPath, Book), True)
        For Each pdf In Directory.GetFiles(Parent, "*.pdf")
            File.Delete(pdf)
        Next
    End Sub

    <Fact>
    Public Sub PreviewShowsTheSpreadsFinishedPagesWithoutTheOrderControls()
        LayOut(2, 2, 20, 1, {143, 80, 1044, 741}, {79, 35, 1172, 831})
        LabelPageSize = 3
        CaptionAreaFlag = LabelPageSize
        Forms.cart.Show()
        rsetf = 1
        Forms.cart.Button5.Visible = False

        Assert.Equal(44, Forms.cart.PictureBox1.Image.Width)
        Assert.Equal(45, Forms.cart.PictureBox2.Image.Width)
        Assert.False(Forms.cart.Button5.Visible)
    End Sub

    <Fact>
    Public Sub OrderWritesTheUploadPdfBesideTheProgramFolderInPlaceOfTheOldOnes()
        LayOut(2, 2, 20, 1, {143, 80, 1044, 741}, {79, 35, 1172, 831})
        File.WriteAllText(Path.Combine(Parent, "old.pdf"), "")
        rsetf = 0
        CaptionAreaFlag = 26
        Forms.cart.Show()
        Forms.cart.Button5.PerformClick()

        Dim pdf = Path.Combine(Parent, Book & "B5HC20.pdf")
        Assert.Equal(pdf, Forms.cart.Label10.Text.Replace("\", "/"))
        Assert.Equal({pdf}, Directory.GetFiles(Parent, "*.pdf"))
        ' Two cover pages, then 20 pages at one spread a sheet.
        Assert.Equal(Enumerable.Repeat(New SizeF(1329, 901), 12), PdfPages())
        Using document = PdfDocument.Open(pdf)
            Assert.Single(document.GetPage(1).GetImages())
            Assert.Equal(2, document.GetPage(3).GetImages().Count())
        End Using
    End Sub

    <Fact>
    Public Sub TheWizardsPdfButtonDrawsTheQrCodeOfTheBookOnTheCover()
        LayOut(2, 2, 20, 1, {143, 80, 1044, 741}, {79, 35, 1172, 831})
        Forms.IntroductionForm.Show()
        Forms.IntroductionForm.Button2.PerformClick()

        Using code As New Bitmap(Path.Combine(Application.StartupPath, Book, "np1data", "barcode.wmf"))
            Assert.Equal(Forms.IntroductionForm.GcBarCode1.Value, New ZXing.BarcodeReader().Decode(code).Text)
        End Using
        Using document = PdfDocument.Open(booksn4.Replace("\", "/"))
            Assert.Equal(2, document.GetPage(1).GetImages().Count())
        End Using
    End Sub

    ''' <summary>
    ''' createpdf's sheet count: four pages a sheet (20 and 28 take one more), the memo pad's two
    ''' sheets; covers only for soft, hard and ring binding; portrait sheets for A5 to the memo pad.
    ''' </summary>
    <Theory>
    <InlineData(4, 1, 20, 2, 6, 2)>
    <InlineData(6, 3, 16, 2, 4, 0)>
    <InlineData(7, 4, 20, 5, 2, 0)>
    Public Sub CreatepdfCountsTheSheetsOfTheBooksBinding(paper As Integer, kind As Integer, pages As Integer, perSheet As Integer, sheets As Integer, covers As Integer)
        LayOut(paper, kind, pages, perSheet, {33, 120, 835, 424}, {244, 146, 841, 609})
        booksn3 = ""
        createpdf()

        Assert.Equal(sheets, PageCount)
        Assert.Equal(Enumerable.Repeat(New SizeF(1329, 901), covers).Concat(Enumerable.Repeat(New SizeF(901, 1329), sheets)), PdfPages())
    End Sub
End Class
