''' <summary>
''' The preview and order window. Form1 opens it on the spread that CaptionAreaFlag names: the
''' current one for the preview (rsetf 1, where Form1 hides the order controls), the cover (26) for
''' the order (rsetf 0).
''' </summary>
Public Class cart

    ''' <summary>
    ''' Shows the finished pages that Form1's savelf wrote to np1data: h.jpg for the cover, else the
    ''' spread's left and right pages (spread n holds pages 2n-2 and 2n-1). A page with no file stays
    ''' empty.
    ''' </summary>
    Private Sub cart_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim np1data As String = Application.StartupPath & "\" & sfilename & "\np1data\"
        Dim leftpage As Integer = CaptionAreaFlag * 2 - 2

        If CaptionAreaFlag = 26 Then
            PictureBox1.Width = PictureBox2.Right - PictureBox1.Left
            PictureBox1.Image = loadpage(np1data & "h.jpg")
            Exit Sub
        End If
        ' As on Form1's first spread: the memo pad has page 20 on the left, saddle stitch its last page.
        If CaptionAreaFlag = 1 And PaperType = 7 Then leftpage = 20
        If CaptionAreaFlag = 1 And ProductKind = 3 Then leftpage = PhotoCount
        PictureBox1.Image = loadpage(np1data & leftpage & ".jpg")
        PictureBox2.Image = loadpage(np1data & CaptionAreaFlag * 2 - 1 & ".jpg")
    End Sub

    ''' <summary>
    ''' Reads the page through memory, so that the file stays free for savelf to write again.
    ''' </summary>
    Private Function loadpage(path As String) As Image
        If Not IO.File.Exists(path) Then Return Nothing
        Return Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(path)))
    End Function

    ''' <summary>
    ''' Writes the upload PDF in place of the old ones; createpdf shows its path in Label10. booksn3,
    ''' which follows the book's name in the file name and the date stamps, is the product code as the
    ''' wizard makes it: size, binding and pages (B5 hard cover of 20 pages: B5HC20).
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        DeleteOldPdfs()
        booksn3 = Mid("A4B5SBA52LSSLB", PaperType * 2 - 1, 2) & Mid("SCHCSSRN", ProductKind * 2 - 1, 2) & Format(PhotoCount, "00")
        createpdf()
    End Sub
End Class
