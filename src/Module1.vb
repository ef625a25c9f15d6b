' Holds the shared layout state for a photo page product and turns it into files. setprice fills a
' price table from price.ini, while loadlffile and savefiles read and write the sixteen-line .np2
' layout. createpdf and createpdf2 draw pages into wzd1._C1Pdf and save them in the parent of the
' startup folder. The routines share state through the public fields rather than parameters, so a
' layout must be loaded or set before a PDF is built, and wzd1.kumips runs before the kumip table
' is read. DeleteOldPdfs empties that output folder of PDFs, and shellopen hands a file or address
' to the system's handler.
Imports System.IO
Imports System.ServiceProcess
Imports System.Text
Imports C1.C1Pdf
Imports Newtone.ImageKit.File
Imports System.Runtime.InteropServices

Module Module1


    Declare Function IsWindowVisible Lib "USER32" (ByVal hWnd As Long) As Long

    ''' <summary>
    ''' Base name of the layout. It names the .np2 file, the folder under the startup path whose
    ''' np1data subfolder holds the images, and the start of the PDF file name.
    ''' </summary>
    Public sfilename As String
    ''' <summary>
    ''' When not empty, loadlffile's dialog opens with this name plus .np2 already entered.
    ''' </summary>
    Public rsfilename As String
    Public rsetf As String
    Public checkdpif As String
    ''' <summary>
    ''' PaperType picks the page size, and for 4 to 7 the fixed photo slots in the PDF routines.
    ''' ProductKind decides whether header pages are made and where the barcode goes. PhotoCount is
    ''' the highest photo number that gets drawn.
    ''' </summary>
    Public PaperType, ProductKind, PhotoCount As Integer
    ''' <summary>
    ''' Rectangle of one photo slot in PDF units. The PDF routines overwrite these for paper types 4
    ''' to 7, so after a build they hold the last slot drawn (R = 1), and a later savefiles writes
    ''' those values rather than the loaded ones.
    ''' </summary>
    Public PhotoX, PhotoY, PhotoWidth, PhotoHeight As Integer
    ''' <summary>
    ''' Header rectangle for the first header page. Crop marks sit 3 to 20 units outside it, and the
    ''' barcode is placed from its bottom edge.
    ''' </summary>
    Public HeaderX, HeaderY, HeaderWidth, HeaderHeight As Integer
    Public LabelFrameWidth, LabelFrameHeight As Integer
    ''' <summary>
    ''' The PDF routines recompute PageCount from PhotoCount before use, so a loaded value only
    ''' lasts until then. PhotosPerSheet is how many slots each content page gets; 0 leaves content
    ''' pages empty.
    ''' </summary>
    Public PageCount, PhotosPerSheet As Integer

    ''' <summary>
    ''' Seventy string entries, filled line by line from price.ini by setprice and read at
    ''' SelectedPriceIndex.
    ''' </summary>
    Public price(69) As String
    Public testdata As String

    Public GuideX, GuideY, GuideHeight, GuideWidth As Integer
    Public GuideXPreview, GuideYPreview, GuideHeightPreview, GuideWidthPreview As Integer
    Public gswith, gshigt As Integer
    Public GuideFormat, pagesetl As Integer

    Public GuideXCoords(16), GuideYCoords(16) As Integer
    Public GuideX1Coords(16), GuideY1Coords(16) As Integer
    Public GuideX2Coords(16), GuideY2Coords(16) As Integer

    Public LabelPageSize As Integer

    ''' <summary>
    ''' Set by setprice to price.ini in the startup folder.
    ''' </summary>
    Public pricefn As String
    Public setfname As String
    Public SelectedPriceIndex, LabelFrameGap As Integer

    Public FrameTopFlag, TitleFlag, FooterFlag, CaptionFlag, CaptionAreaFlag As Integer
    Public utoolf, utoolfc As Integer
    Public utoolfc1, utoolfc2 As String
    Public loaddatef As String
    Public CopyGuideFile As String
    Public prev As String
    Public MemoryCounter, gmcun As Integer
    Public GuideHalfFileName As String
    Public SheetAspect, GuideMargin, GuideToolFactor As Single
    ''' <summary>
    ''' booksn3 is appended to sfilename to form the PDF name and printed after the timestamp.
    ''' booksn4 receives the full PDF path the PDF routines build.
    ''' </summary>
    Public booksn3, booksn4 As String
    Public gccol As Integer

    Public rdata(26, 11, 25) As String
    Public LastSelectedFrame As Integer

    ''' <summary>
    ''' Photo numbers by drawing position. The PDF routines read them from index 1 upward, two per
    ''' slot, and each value serves as both the image file name and the printed number. Values above
    ''' PhotoCount are not drawn.
    ''' </summary>
    Public kumip(49) As Integer

    Public LoadTotalCount(26), LoadPhotoCount(26), loadfl1c(26), loadfl2c(26), loadfr1c(26), loadfr2c(26), LoadGuideCount(26), LoadBorderLeftCount(26), LoadBorderRightCount(26), LoadBorderGuideLeftCount(26), LoadBorderGuideRightCount(26) As Integer

    ''' <summary>
    ''' Each line of price.ini becomes one price entry in file order, read with the system default
    ''' encoding. Without the file, entries 0 to 58 are set to 0, which price stores as the string
    ''' "0"; entries 59 to 69 keep whatever they held.
    ''' </summary>
    Sub setprice()
        Dim I As Integer

        pricefn = Application.StartupPath & "\price.ini"
        If System.IO.File.Exists(pricefn) Then
            Dim sr As New System.IO.StreamReader(pricefn, System.Text.Encoding.Default)
            I = 0
            ' Peek returns -1 at end of file, so an empty price.ini leaves every entry as it was.
            While sr.Peek <> -1
                price(I) = sr.ReadLine()
                I = I + 1
            End While
            sr.Close()
        Else
            For I = 0 To 58
                price(I) = 0
            Next
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick an .np2 file and assigns its lines by position to the sixteen layout
    ''' fields, in the order savefiles writes them. Numeric fields take the line text through VB's
    ''' implicit conversion, so a line that is not a number throws. Lines past the sixteenth are
    ''' ignored, and a shorter file leaves the remaining fields unchanged. Nothing is read if the
    ''' dialog is cancelled.
    ''' </summary>
    Sub loadlffile()
        Dim R As Integer

        Dim appPath As String = Application.StartupPath
        Dim ofDlg As New OpenFileDialog()   'OpenFileDialog オブジェクトの作成
        ofDlg.InitialDirectory = appPath
        ofDlg.Filter = "taldalorファイル(*.np2)|*.np2"   'ファイル名にフィルタをかける
        ' With a remembered name, the dialog opens with that file entered; an empty name leaves
        ' the name box blank.
        If rsfilename = "" Then
        Else
            ofDlg.FileName = rsfilename & ".np2"
        End If
        ofDlg.FilterIndex = 1   '「ファイルの種類」にはじめから設定しておく項目を指定する
        ofDlg.Title = "開くファイルを選択してください"    'タイトルを設定する
        ofDlg.RestoreDirectory = True   'ダイアログボックスを閉じる前に現在のディレクトリを復元する
        ofDlg.CheckFileExists = True    '存在しないファイルの名前が指定されたとき警告を表示する
        ofDlg.CheckPathExists = True    '存在しないパスが指定されたとき警告を表示する

        If ofDlg.ShowDialog() = DialogResult.OK Then
            Dim sr As New System.IO.StreamReader(ofDlg.FileName, System.Text.Encoding.Default)
            R = 1
            While sr.Peek >= 0
                Dim data As String

                data = sr.ReadLine()

                If R = 1 Then
                    PaperType = data
                ElseIf R = 2 Then
                    ProductKind = data
                ElseIf R = 3 Then
                    PhotoCount = data
                ElseIf R = 4 Then
                    PhotoX = data
                ElseIf R = 5 Then
                    PhotoY = data
                ElseIf R = 6 Then
                    PhotoWidth = data
                ElseIf R = 7 Then
                    PhotoHeight = data
                ElseIf R = 8 Then
                    HeaderX = data
                ElseIf R = 9 Then
                    HeaderY = data
                ElseIf R = 10 Then
                    HeaderWidth = data
                ElseIf R = 11 Then
                    HeaderHeight = data
                ElseIf R = 12 Then
                    LabelFrameWidth = data
                ElseIf R = 13 Then
                    LabelFrameHeight = data
                ElseIf R = 14 Then
                    PageCount = data
                ElseIf R = 15 Then
                    PhotosPerSheet = data
                ElseIf R = 16 Then
                    ' Loading replaces sfilename, which then decides the image folder and the PDF
                    ' name for the next build.
                    sfilename = data
                End If
                R = R + 1
            End While
            sr.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes the layout to StartupPath\sfilename.np2, replacing any existing file. The line order
    ''' must stay in step with loadlffile, which assigns by line number.
    ''' </summary>
    Sub savefiles()
        Dim appPath As String = Application.StartupPath
        ' An empty sfilename gives a file named just .np2.
        Dim sw As New System.IO.StreamWriter(appPath & "\" & sfilename & ".np2", False, System.Text.Encoding.GetEncoding("shift_jis"))

        ' Integers are written as their decimal text, which loadlffile turns back into Integer on
        ' assignment.
        sw.WriteLine(PaperType)
        sw.WriteLine(ProductKind)
        sw.WriteLine(PhotoCount)
        sw.WriteLine(PhotoX)
        sw.WriteLine(PhotoY)
        sw.WriteLine(PhotoWidth)
        sw.WriteLine(PhotoHeight)
        sw.WriteLine(HeaderX)
        sw.WriteLine(HeaderY)
        sw.WriteLine(HeaderWidth)
        sw.WriteLine(HeaderHeight)
        sw.WriteLine(LabelFrameWidth)
        sw.WriteLine(LabelFrameHeight)
        sw.WriteLine(PageCount)
        sw.WriteLine(PhotosPerSheet)
        sw.WriteLine(sfilename)

        sw.Close()
    End Sub

    ''' <summary>
    ''' Deletes every .pdf file directly inside the parent of the startup folder, the same folder
    ''' the PDF routines save into; subfolders are not searched.
    ''' </summary>
    Sub DeleteOldPdfs()
        Dim appPath As String = Application.StartupPath
        Dim filePath As String
        Dim oFile As String

        filePath = ""
        ' Forward slashes become backslashes so the parent can be cut at the last backslash;
        ' C:\App\bin gives C:\App. A path with no backslash is used as it stands.
        filePath = appPath.Replace("/", "\")

        If InStr(1, filePath, "\") > 0 Then
            filePath = Left(filePath, InStrRev(filePath, "\") - 1)
        End If

        Dim files As String() = System.IO.Directory.GetFiles(filePath, "*.pdf")
        For Each oFile In files
            My.Computer.FileSystem.DeleteFile(oFile)
        Next
    End Sub

    ''' <summary>
    ''' Opens target, a web address or a file, in the program that the system has for it. Mono on
    ''' Linux throws in Process.Start instead of handing target to xdg-open, so xdg-open gets it there.
    ''' </summary>
    Sub shellopen(ByVal target As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' The quotes keep a path with spaces as one argument, and backslashes become slashes
            ' to suit Linux paths.
            System.Diagnostics.Process.Start("xdg-open", """" & target.Replace("\", "/") & """")
        Else
            System.Diagnostics.Process.Start(target)
        End If
    End Sub

    ''' <summary>
    ''' Builds the upload PDF in wzd1._C1Pdf and saves it, showing progress on cart's labels. For
    ''' paper types other than 7 with product kind 1, 2 or 4, it first adds two header pages, of
    ''' which only the first gets drawing. It then adds PageCount content pages, each with up to
    ''' PhotosPerSheet slots. Images come from the np1data folder under the startup path and
    ''' sfilename, joined with forward slashes.
    ''' </summary>
    Sub createpdf()
        Dim appPath As String = Application.StartupPath

        Dim oFile As String
        Dim kpr As Boolean
        Dim kumiR, R, P As Integer

        ' Shows the wait cursor and the message "Creating the file to upload, please wait." Update
        ' repaints the labels at once, before the long drawing loop keeps the UI thread busy.
        cart.Cursor = Cursors.WaitCursor
        cart.Label14.Visible = True
        cart.Label13.Visible = True
        cart.Label13.Text = "アップロードするファイルを作成中です、しばらくお待ち下さい。"
        cart.Label14.Update()
        cart.Label13.Update()

        ' PDFクリア
        Mmain._C1Pdf.Clear()
        ' These calls go to Mmain._C1Pdf; all drawing, saving and clearing below go to
        ' wzd1._C1Pdf.
        Mmain._C1Pdf.Clear()
        Mmain._C1Pdf.ImageQuality = ImageQualityEnum.High
        GC.Collect()

        ' Runs before kumip is read below, where it is indexed by kumiR from 1.
        wzd1.kumips()

        kumiR = 1

        ' The / operator gives a Double, and VB rounds it to the nearest even integer when storing
        ' it in PageCount. With one slot per sheet, 24 photos give 12 pages, and 25 also give 12
        ' (12.5 goes to even). Otherwise 24 give 6 and 22 give 6 (5.5 rounds up). 20 and 28 get an
        ' extra page, giving 6 and 8. Paper type 7 gets 2 pages whenever slots per sheet is not 1.
        If PhotosPerSheet = 1 Then
            PageCount = PhotoCount / 2
        Else
            If PhotoCount = 20 Or PhotoCount = 28 Then
                PageCount = PhotoCount / 4 + 1
            Else
                PageCount = PhotoCount / 4
            End If

            If PaperType = 7 Then
                PageCount = 2
            End If
        End If


        ' True until a page has been started: the first page is used without NewPage, and every
        ' later page calls NewPage first.
        kpr = True

        'ヘッダー
        If PaperType <> 7 Then

            ' Header pages exist only for product kinds 1, 2 and 4, never for paper type 7. Two
            ' pages are added, but every draw call is guarded by P = 1, so the second page stays
            ' blank.
            If ProductKind = 1 Or ProductKind = 2 Or ProductKind = 4 Then
                For P = 1 To 2
                    If kpr Then
                    Else
                        wzd1._C1Pdf.NewPage()
                    End If

                    kpr = False

                    ' All header pages are landscape 1329 by 901 whatever the paper type. A
                    ' PaperType outside 1 to 6, 8 and 9 leaves the size as it was.
                    If PaperType = 1 Then
                        wzd1._C1Pdf.PageSize = New SizeF(1329, 901)
                    ElseIf PaperType = 2 Or PaperType = 8 Or PaperType = 9 Then
                        wzd1._C1Pdf.PageSize = New SizeF(1329, 901)
                    ElseIf PaperType = 3 Then
                        wzd1._C1Pdf.PageSize = New SizeF(1329, 901)
                    ElseIf PaperType = 4 Then
                        wzd1._C1Pdf.PageSize = New SizeF(1329, 901)
                    ElseIf PaperType = 5 Then
                        wzd1._C1Pdf.PageSize = New SizeF(1329, 901)
                    ElseIf PaperType = 6 Then
                        wzd1._C1Pdf.PageSize = New SizeF(1329, 901)
                    End If

                    Dim pkpen1 As New Pen(Color.Black, 0.1)
                    Dim pkpen As New Pen(Color.Red, 0.1)
                    Dim f As Font
                    Dim rf As RectangleF
                    Dim sf As StringFormat

                    ' The 4-point font is embedded in the PDF, so the small labels print the same
                    ' where the font is not installed.
                    wzd1._C1Pdf.FontType = FontTypeEnum.Embedded
                    f = New Font("Roman", 4)
                    sf = New StringFormat()

                    ' rf keeps the page's width and height; only X and Y move below to each
                    ' label's spot.
                    rf = wzd1.GetPageRect()

                    ' Six mark groups of four lines each around the header rectangle: 0 top-left
                    ' corner, 1 left and right middles, 2 top and bottom centres, 3 bottom-left
                    ' corner, 4 top-right corner, 5 bottom-right corner. Group 0 also draws the
                    ' label, header image and barcode, and group 3 draws the timestamp.
                    For R = 0 To 5
                        Dim printX, printY, printX1, printY1, printX2, printY2, printX3, printY3, printX4, printY4, printX5, printY5, printX6, printY6, printX7, printY7 As Integer

                        ' With HeaderX = 100 and HeaderY = 50, the lines run (100,44)-(100,56),
                        ' (106,44)-(106,50), (94,50)-(106,50) and (94,56)-(100,56), a cluster of
                        ' 6-unit strokes at the corner.
                        If R = 0 Then
                            printX = HeaderX
                            printY = HeaderY - 6
                            printX1 = HeaderX
                            printY1 = HeaderY + 6
                            printX2 = HeaderX + 6
                            printY2 = printY

                            printX3 = printX2
                            printY3 = HeaderY

                            printX4 = HeaderX - 6
                            printY4 = printY3

                            printX5 = printX2
                            printY5 = printY3

                            printX6 = printX4
                            printY6 = printY1

                            printX7 = printX
                            printY7 = printY1

                            sf.Alignment = StringAlignment.Near
                            sf.LineAlignment = StringAlignment.Near

                            Dim printstr As String

                            printstr = String.Format("    " + "hyousi")
                            ' kumiR is set back to 1 before the content pages, so this increment
                            ' does not change which photos they use.
                            kumiR = kumiR + 1

                            rf.X = printX2
                            rf.Y = printY2

                            If P = 1 Then
                                wzd1._C1Pdf.DrawString(printstr, f, Brushes.Black, rf)
                                wzd1._C1Pdf.Dispose()
                            End If


                            Dim fpath As String
                            Dim fImg As Bitmap

                            ' h.jpg is stretched over the whole header rectangle. If the file is
                            ' missing, the header has only marks and text.
                            fpath = appPath & "/" & sfilename & "/np1data/" & "h.jpg"
                            If System.IO.File.Exists(fpath) Then
                                fImg = New Bitmap(fpath)
                                If P = 1 Then
                                    wzd1._C1Pdf.DrawImage(fImg, New Rectangle(HeaderX, HeaderY, HeaderWidth, HeaderHeight), ContentAlignment.MiddleCenter, ImageSizeModeEnum.Stretch)
                                    wzd1._C1Pdf.Dispose()
                                End If
                            End If

                            fpath = appPath & "/" & sfilename & "/np1data/" & "barcode.wmf"
                            ' The barcode is a 25 by 25 square near the header's bottom-left.
                            ' Kinds 1 and 4 put it 21 right of HeaderX and 46 up from the bottom
                            ' edge; kind 2 puts it 74 right and 99 up. With HeaderY = 50 and
                            ' HeaderHeight = 400, kind 1 places its top at y = 404. It is drawn
                            ' only if barcode.wmf exists.
                            If System.IO.File.Exists(fpath) Then
                                fImg = New Bitmap(fpath)
                                If P = 1 Then

                                    If ProductKind = 1 Then
                                        wzd1._C1Pdf.DrawImage(fImg, New Rectangle(HeaderX + 21, (HeaderY + (HeaderHeight - 46)), 25, 25), ContentAlignment.MiddleCenter, ImageSizeModeEnum.Stretch)
                                    ElseIf ProductKind = 2 Then
                                        wzd1._C1Pdf.DrawImage(fImg, New Rectangle(HeaderX + 74, (HeaderY + (HeaderHeight - 99)), 25, 25), ContentAlignment.MiddleCenter, ImageSizeModeEnum.Stretch)
                                    ElseIf ProductKind = 4 Then
                                        wzd1._C1Pdf.DrawImage(fImg, New Rectangle(HeaderX + 21, (HeaderY + (HeaderHeight - 46)), 25, 25), ContentAlignment.MiddleCenter, ImageSizeModeEnum.Stretch)
                                    End If
                                    wzd1._C1Pdf.Dispose()
                                End If
                            End If

                        ElseIf R = 1 Then
                            printX = HeaderX - 6
                            ' HeaderHeight / 2 is a Double, and the sum is rounded into the
                            ' Integer. A height of 401 with HeaderY 50 gives 250.5, stored as 250.
                            printY = (HeaderHeight / 2) + HeaderY

                            printX1 = HeaderX
                            printY1 = printY

                            printX2 = HeaderX - 3
                            printY2 = printY - 20
                            printX3 = printX2
                            printY3 = printY + 20

                            printX4 = HeaderX + HeaderWidth
                            printY4 = printY

                            printX5 = printX4 + 6
                            printY5 = printY

                            printX6 = printX4 + 3
                            printY6 = printY2
                            printX7 = printX6
                            printY7 = printY3

                        ElseIf R = 2 Then
                            ' A 40-unit line centred on the header's middle, 3 above its top and
                            ' again 3 below its bottom, each crossed by a 6-unit tick at the
                            ' centre.
                            printX = (HeaderWidth / 2) + HeaderX - 20
                            printY = HeaderY - 3

                            printX1 = (HeaderWidth / 2) + HeaderX + 20
                            printY1 = printY


                            printX2 = (HeaderWidth / 2) + HeaderX
                            printY2 = HeaderY - 6

                            printX3 = printX2
                            printY3 = HeaderY

                            printX4 = printX
                            printY4 = HeaderY + HeaderHeight + 3
                            printX5 = printX1
                            printY5 = printY4

                            printX6 = printX2
                            printY6 = HeaderY + HeaderHeight + 6

                            printX7 = printX2
                            printY7 = HeaderY + HeaderHeight

                        ElseIf R = 3 Then
                            printX = HeaderX
                            printY = HeaderY + HeaderHeight - 6
                            printX1 = HeaderX
                            printY1 = printY + 12
                            printX2 = HeaderX + 6
                            printY2 = HeaderY + HeaderHeight

                            printX3 = printX2
                            printY3 = printY1
                            printX4 = HeaderX - 6
                            printY4 = printY2

                            printX5 = printX2
                            printY5 = printY2

                            printX6 = printX4
                            printY6 = printY

                            printX7 = printX
                            printY7 = printY

                            sf.Alignment = StringAlignment.Near
                            sf.LineAlignment = StringAlignment.Near

                            Dim printstr As String

                            ' Both branches print the current date and time, then booksn3, in
                            ' blue, 6 units right of the bottom-left corner at the header's bottom
                            ' edge.
                            If ProductKind = 3 Then
                                printstr = String.Format("    " & DateTime.Now & " " & booksn3)
                                rf.X = printX2
                                rf.Y = printY2
                                If P = 1 Then
                                    wzd1._C1Pdf.DrawString(printstr, f, Brushes.Blue, rf, sf)
                                    wzd1._C1Pdf.Dispose()
                                End If
                            Else
                                printstr = String.Format("    " & DateTime.Now & " " & booksn3)
                                rf.X = printX2
                                rf.Y = printY2
                                If P = 1 Then
                                    wzd1._C1Pdf.DrawString(printstr, f, Brushes.Blue, rf, sf)
                                    wzd1._C1Pdf.Dispose()
                                End If
                            End If

                        ElseIf R = 4 Then
                            ' Top-right corner with HeaderX + HeaderWidth = 900 and HeaderY = 50:
                            ' the lines are (900,44)-(900,56), (895,44)-(895,50),
                            ' (895,50)-(907,50) and (900,56)-(906,56).
                            printX = HeaderX + HeaderWidth
                            printY = HeaderY - 6
                            printX1 = printX
                            printY1 = HeaderY + 6
                            printX2 = printX - 5
                            printY2 = printY

                            printX3 = printX2
                            printY3 = HeaderY

                            printX4 = printX2
                            printY4 = HeaderY

                            printX5 = printX2 + 12
                            printY5 = printY3
                            printX6 = printX
                            printY6 = printY1
                            printX7 = printX + 6
                            printY7 = printY1

                        ElseIf R = 5 Then
                            printX = HeaderX + HeaderWidth
                            printY = HeaderY + HeaderHeight - 6
                            printX1 = printX
                            printY1 = printY + 12
                            printX2 = printX - 5
                            printY2 = HeaderY + HeaderHeight

                            printX3 = printX2
                            printY3 = printY1
                            printX4 = printX2
                            printY4 = HeaderY + HeaderHeight

                            printX5 = printX2 + 12
                            printY5 = printY2
                            printX6 = printX
                            printY6 = printY
                            printX7 = printX + 6
                            printY7 = printY

                        End If

                        ' The group's four lines use the thin black pen, on the first header page
                        ' only.
                        If P = 1 Then
                            wzd1._C1Pdf.DrawLine(pkpen1, printX, printY, printX1, printY1)
                            wzd1._C1Pdf.DrawLine(pkpen1, printX2, printY2, printX3, printY3)
                            wzd1._C1Pdf.DrawLine(pkpen1, printX4, printY4, printX5, printY5)
                            wzd1._C1Pdf.DrawLine(pkpen1, printX6, printY6, printX7, printY7)
                            wzd1._C1Pdf.Dispose()
                        End If


                    Next

                    Dim pkpen2 As New Pen(Color.White, 0.1)

                    If ProductKind = 2 Then
                    End If

                Next

            End If

            GC.Collect()

        End If

        'contents
        kumiR = 1

        ' Content pages. kumiR is not reset per page, so photos continue from page to page: with
        ' two slots per sheet, page 2 starts at kumip(5). PageCount of 0 adds no content pages.
        For P = 1 To PageCount

            If kpr Then
            Else
                wzd1._C1Pdf.NewPage()
            End If

            kpr = False

            ' Paper types 1 to 3, 8 and 9 are landscape 1329 by 901; types 4 to 7 are portrait 901
            ' by 1329.
            If PaperType = 1 Then
                wzd1._C1Pdf.PageSize = New SizeF(1329, 901)
            ElseIf PaperType = 2 Or PaperType = 8 Or PaperType = 9 Then
                wzd1._C1Pdf.PageSize = New SizeF(1329, 901)
            ElseIf PaperType = 3 Then
                wzd1._C1Pdf.PageSize = New SizeF(1329, 901)
            ElseIf PaperType = 4 Then
                wzd1._C1Pdf.PageSize = New SizeF(901, 1329)
            ElseIf PaperType = 5 Then
                wzd1._C1Pdf.PageSize = New SizeF(901, 1329)
            ElseIf PaperType = 6 Then
                wzd1._C1Pdf.PageSize = New SizeF(901, 1329)
            ElseIf PaperType = 7 Then
                wzd1._C1Pdf.PageSize = New SizeF(901, 1329)
            End If

            Dim pkpen1 As New Pen(Color.Black, 0.1)
            Dim pkpen As New Pen(Color.Red, 0.1)

            ' Slots run from the highest R down, and for paper types 4 to 7 each R picks a fixed
            ' rectangle, so the top slot takes the lower kumip positions. For type 4 on the first
            ' page, R = 2 at y 50 takes kumip(1) and kumip(2), then R = 1 at y 671 takes kumip(3)
            ' and kumip(4). Other paper types keep the loaded PhotoX to PhotoHeight, so every slot
            ' on the page shares one rectangle.
            For R = PhotosPerSheet To 1 Step -1
                If R = 2 And PaperType = 4 Then
                    PhotoX = 33
                    PhotoY = 50
                    PhotoWidth = 835
                    PhotoHeight = 609
                ElseIf R = 1 And PaperType = 4 Then
                    PhotoX = 33
                    PhotoY = 671
                    PhotoWidth = 835
                    PhotoHeight = 609
                ElseIf R = 2 And PaperType = 5 Then
                    PhotoX = 84
                    PhotoY = 131
                    PhotoWidth = 733
                    PhotoHeight = 518
                ElseIf R = 1 And PaperType = 5 Then
                    PhotoX = 84
                    PhotoY = 679
                    PhotoWidth = 733
                    PhotoHeight = 518
                ElseIf R = 2 And PaperType = 6 Then
                    PhotoX = 33
                    PhotoY = 225
                    PhotoWidth = 835
                    PhotoHeight = 424
                ElseIf R = 1 And PaperType = 6 Then
                    PhotoX = 33
                    PhotoY = 679
                    PhotoWidth = 835
                    PhotoHeight = 424
                ElseIf R = 5 And PaperType = 7 Then
                    PhotoX = 104
                    PhotoY = 41
                    PhotoWidth = 694
                    PhotoHeight = 216
                ElseIf R = 4 And PaperType = 7 Then
                    PhotoX = 104
                    PhotoY = 298
                    PhotoWidth = 694
                    PhotoHeight = 216
                ElseIf R = 3 And PaperType = 7 Then
                    PhotoX = 104
                    PhotoY = 555
                    PhotoWidth = 694
                    PhotoHeight = 216
                ElseIf R = 2 And PaperType = 7 Then
                    PhotoX = 104
                    PhotoY = 812
                    PhotoWidth = 694
                    PhotoHeight = 216
                ElseIf R = 1 And PaperType = 7 Then
                    PhotoX = 104
                    PhotoY = 1069
                    PhotoWidth = 694
                    PhotoHeight = 216
                End If

                Dim pkpen2 As New Pen(Color.White, 0.1)

                Dim f As Font
                Dim rf As RectangleF
                Dim sf As StringFormat

                wzd1._C1Pdf.FontType = FontTypeEnum.Embedded
                f = New Font("Roman", 4)
                sf = New StringFormat()

                rf = wzd1.GetPageRect()


                ' Seven mark groups per slot. Groups 0 to 5 match the header's positions, and
                ' groups 0 and 2 also draw the left and right photo halves. Group 6 adds centre
                ' ticks on paper type 7 only.
                For V = 0 To 6
                    Dim printX, printY, printX1, printY1, printX2, printY2, printX3, printY3, printX4, printY4, printX5, printY5, printX6, printY6, printX7, printY7 As Integer

                    If V = 0 Then
                        printX = PhotoX
                        printY = PhotoY - 6
                        printX1 = PhotoX
                        printY1 = PhotoY + 6
                        printX2 = PhotoX + 6
                        printY2 = printY

                        printX3 = printX2
                        printY3 = PhotoY

                        printX4 = PhotoX - 6
                        printY4 = printY3

                        printX5 = printX2
                        printY5 = printY3

                        printX6 = printX4
                        printY6 = printY1

                        printX7 = printX
                        printY7 = printY1

                        sf.Alignment = StringAlignment.Near
                        sf.LineAlignment = StringAlignment.Near

                        Dim newFileName, fpath2 As String
                        Dim aryUTF8 As String()

                        ' The path is the startup folder, sfilename, np1data, then the kumip value
                        ' with .jpg. The Integer becomes its decimal text in the string array, so
                        ' photo 7 reads 7.jpg.
                        aryUTF8 = New String(5) {}
                        aryUTF8(0) = appPath
                        aryUTF8(1) = "/"
                        aryUTF8(2) = sfilename
                        aryUTF8(3) = "/np1data/"
                        aryUTF8(4) = kumip(kumiR)
                        aryUTF8(5) = ".jpg"

                        newFileName = String.Concat(aryUTF8)
                        fpath2 = newFileName
                        ' The left half is drawn only if the file exists and its number is within
                        ' PhotoCount, so kumip entries past the album leave the half blank. It is
                        ' stretched into PhotoWidth / 2 by PhotoHeight; for type 7 that is 347 by
                        ' 216 at x 104.
                        If System.IO.File.Exists(fpath2) Then

                            If kumip(kumiR) <= PhotoCount Then
                                wzd1._C1Pdf.DrawImage(New Bitmap(newFileName), New Rectangle(PhotoX, PhotoY, PhotoWidth / 2, PhotoHeight), ContentAlignment.MiddleCenter, ImageSizeModeEnum.Stretch)
                                wzd1._C1Pdf.Dispose()
                            End If

                        End If

                        ' The barcode goes on the slot holding the last photo, for product kind 3
                        ' or paper type 7, 21 right and 46 above the slot's bottom edge. Only the
                        ' left-half number is tested here, so the barcode appears only when the
                        ' last photo falls in a left half.
                        If kumip(kumiR) = PhotoCount And ProductKind = 3 Then
                            Dim fpath3 As String
                            Dim fImg As Bitmap

                            fpath3 = appPath & "/" & sfilename & "/np1data/" & "barcode.wmf"
                            If System.IO.File.Exists(fpath3) Then
                                fImg = New Bitmap(fpath3)
                                wzd1._C1Pdf.DrawImage(fImg, New Rectangle(PhotoX + 21, (PhotoY + (PhotoHeight - 46)), 25, 25), ContentAlignment.MiddleCenter, ImageSizeModeEnum.Stretch)
                                wzd1._C1Pdf.Dispose()
                            End If
                        ElseIf kumip(kumiR) = PhotoCount And PaperType = 7 Then
                            Dim fpath3 As String
                            Dim fImg As Bitmap

                            fpath3 = appPath & "/" & sfilename & "/np1data/" & "barcode.wmf"
                            If System.IO.File.Exists(fpath3) Then
                                fImg = New Bitmap(fpath3)
                                wzd1._C1Pdf.DrawImage(fImg, New Rectangle(PhotoX + 21, (PhotoY + (PhotoHeight - 46)), 25, 25), ContentAlignment.MiddleCenter, ImageSizeModeEnum.Stretch)
                                wzd1._C1Pdf.Dispose()
                            End If
                        End If

                        Dim printstr2 As String
                        ' The number is printed above the top-left corner at (PhotoX + 6, PhotoY -
                        ' 6). kumiR then advances so the right half takes the next entry, and the
                        ' test after the increment uses kumiR - 1 to check the number just
                        ' printed.
                        printstr2 = String.Format("    " & kumip(kumiR))
                        kumiR = kumiR + 1

                        rf.X = printX2
                        rf.Y = printY2

                        If kumip(kumiR - 1) <= PhotoCount Then
                            wzd1._C1Pdf.DrawString(printstr2, f, Brushes.Black, rf, sf)
                            wzd1._C1Pdf.Dispose()
                        End If

                        GC.Collect()

                    ElseIf V = 1 Then
                        printX = PhotoX - 6
                        printY = (PhotoHeight / 2) + PhotoY

                        printX1 = PhotoX
                        printY1 = printY

                        printX2 = PhotoX - 3
                        printY2 = printY - 20
                        printX3 = printX2
                        printY3 = printY + 20

                        printX4 = PhotoX + PhotoWidth
                        printY4 = printY

                        printX5 = printX4 + 6
                        printY5 = printY

                        printX6 = printX4 + 3
                        printY6 = printY2
                        printX7 = printX6
                        printY7 = printY3

                    ElseIf V = 2 Then
                        ' With PhotoWidth 694 and PhotoX 104, the centre is 451. The 40-unit lines
                        ' run from 431 to 471, 3 above the top and 3 below the bottom, and the
                        ' ticks sit at x 451.
                        printX = (PhotoWidth / 2) + PhotoX - 20
                        printY = PhotoY - 3

                        printX1 = (PhotoWidth / 2) + PhotoX + 20
                        printY1 = printY


                        printX2 = (PhotoWidth / 2) + PhotoX
                        printY2 = PhotoY - 6

                        printX3 = printX2
                        printY3 = PhotoY

                        printX4 = printX
                        printY4 = PhotoY + PhotoHeight + 3
                        printX5 = printX1
                        printY5 = printY4

                        printX6 = printX2
                        printY6 = PhotoY + PhotoHeight + 6

                        printX7 = printX2
                        printY7 = PhotoY + PhotoHeight

                        sf.Alignment = StringAlignment.Near
                        sf.LineAlignment = StringAlignment.Near

                        ' The right half uses the same path rule with the next kumip entry, drawn
                        ' from PhotoX + PhotoWidth / 2. For type 7 the halves span 104 to 451 and
                        ' 451 to 798.
                        Dim newFileName, fpath2 As String
                        Dim aryUTF8 As String()

                        aryUTF8 = New String(5) {}
                        aryUTF8(0) = appPath
                        aryUTF8(1) = "/"
                        aryUTF8(2) = sfilename
                        aryUTF8(3) = "/np1data/"
                        aryUTF8(4) = kumip(kumiR)
                        aryUTF8(5) = ".jpg"

                        newFileName = String.Concat(aryUTF8)

                        fpath2 = newFileName
                        If System.IO.File.Exists(fpath2) Then
                            If kumip(kumiR) <= PhotoCount Then
                                wzd1._C1Pdf.DrawImage(New Bitmap(newFileName), New Rectangle(PhotoX + (PhotoWidth / 2), PhotoY, PhotoWidth / 2, PhotoHeight), ContentAlignment.MiddleCenter, ImageSizeModeEnum.Stretch)
                                wzd1._C1Pdf.Dispose()
                            End If
                        End If

                        Dim printstr2 As String
                        printstr2 = String.Format("    " & kumip(kumiR))
                        kumiR = kumiR + 1

                        ' The right-half number sits 20 units right of the centre and 6 above the
                        ' slot's top, since rf.X takes printX1 from this group.
                        rf.X = printX1
                        rf.Y = printY2

                        If kumip(kumiR - 1) <= PhotoCount Then
                            wzd1._C1Pdf.DrawString(printstr2, f, Brushes.Black, rf, sf)
                            wzd1._C1Pdf.Dispose()
                        End If
                        GC.Collect()

                    ElseIf V = 3 Then
                        printX = PhotoX
                        printY = PhotoY + PhotoHeight - 6
                        printX1 = PhotoX
                        printY1 = printY + 12
                        printX2 = PhotoX + 6
                        printY2 = PhotoY + PhotoHeight

                        printX3 = printX2
                        printY3 = printY1
                        printX4 = PhotoX - 6
                        printY4 = printY2

                        printX5 = printX2
                        printY5 = printY2

                        printX6 = printX4
                        printY6 = printY

                        printX7 = printX
                        printY7 = printY

                        sf.Alignment = StringAlignment.Near
                        sf.LineAlignment = StringAlignment.Near

                        Dim printstr As String

                        ' Both branches print the same timestamp and booksn3 at the bottom-left.
                        ' They draw only when the right-half number just used is within
                        ' PhotoCount.
                        If ProductKind = 3 Then
                            printstr = String.Format("    " & DateTime.Now & " " & booksn3)

                            rf.X = printX2
                            rf.Y = printY2

                            If kumip(kumiR - 1) <= PhotoCount Then
                                wzd1._C1Pdf.DrawString(printstr, f, Brushes.Blue, rf, sf)
                            End If
                        Else
                            printstr = String.Format("    " & DateTime.Now & " " & booksn3)

                            rf.X = printX2
                            rf.Y = printY2

                            If kumip(kumiR - 1) <= PhotoCount Then
                                wzd1._C1Pdf.DrawString(printstr, f, Brushes.Blue, rf, sf)
                                wzd1._C1Pdf.Dispose()
                            End If
                        End If

                    ElseIf V = 4 Then
                        printX = PhotoX + PhotoWidth
                        printY = PhotoY - 6
                        printX1 = printX
                        printY1 = PhotoY + 6
                        printX2 = printX - 5
                        printY2 = printY

                        printX3 = printX2
                        printY3 = PhotoY

                        printX4 = printX2
                        printY4 = PhotoY

                        printX5 = printX2 + 12
                        printY5 = printY3
                        printX6 = printX
                        printY6 = printY1
                        printX7 = printX + 6
                        printY7 = printY1

                    ElseIf V = 5 Then
                        printX = PhotoX + PhotoWidth
                        printY = PhotoY + PhotoHeight - 6
                        printX1 = printX
                        printY1 = printY + 12
                        printX2 = printX - 5
                        printY2 = PhotoY + PhotoHeight

                        printX3 = printX2
                        printY3 = printY1
                        printX4 = printX2
                        printY4 = PhotoY + PhotoHeight

                        printX5 = printX2 + 12
                        printY5 = printY2
                        printX6 = printX
                        printY6 = printY
                        printX7 = printX + 6
                        printY7 = printY

                    ElseIf V = 6 AndAlso PaperType = 7 Then
                        printX = (PhotoWidth / 2) + PhotoX - 6
                        printY = PhotoY - 6
                        printX1 = printX
                        printY1 = PhotoY
                        printX2 = (PhotoWidth / 2) + PhotoX + 6
                        printY2 = PhotoY - 6

                        printX3 = printX2
                        printY3 = PhotoY

                        printX4 = printX
                        printY4 = PhotoY + PhotoHeight + 6
                        printX5 = printX
                        printY5 = PhotoY + PhotoHeight

                        printX6 = printX2
                        printY6 = PhotoY + PhotoHeight + 6

                        printX7 = printX2
                        printY7 = PhotoY + PhotoHeight

                    End If

                    ' Each group ends by drawing its four lines with the thin black pen, on every
                    ' content page.
                    wzd1._C1Pdf.DrawLine(pkpen1, printX, printY, printX1, printY1)
                    wzd1._C1Pdf.DrawLine(pkpen1, printX2, printY2, printX3, printY3)
                    wzd1._C1Pdf.DrawLine(pkpen1, printX4, printY4, printX5, printY5)
                    wzd1._C1Pdf.DrawLine(pkpen1, printX6, printY6, printX7, printY7)
                    wzd1._C1Pdf.Dispose()

                Next

            Next

        Next

        ' The output goes beside the startup folder, not inside it. With C:\App\bin, the file is
        ' C:\App\ followed by sfilename, booksn3 and .pdf. The path is kept in booksn4 and shown
        ' on cart.Label10.
        booksn4 = ""

        Dim filePath As String

        filePath = ""

        filePath = appPath.Replace("/", "\")

        If InStr(1, filePath, "\") > 0 Then
            filePath = Left(filePath, InStrRev(filePath, "\") - 1)
        End If

        Dim pathParts(4) As String

        pathParts(0) = filePath
        pathParts(1) = "\"
        pathParts(2) = sfilename
        pathParts(3) = booksn3
        pathParts(4) = ".pdf"

        booksn4 = String.Concat(pathParts)

        oFile = booksn4

        cart.Label10.Text = booksn4

        If price(SelectedPriceIndex) = "" Then


        End If

        'PDFファイルの保存
        wzd1._C1Pdf.Save(oFile)

        ' Clears the document after saving so the next build starts from an empty document.
        wzd1._C1Pdf.Dispose()
        wzd1._C1Pdf.Clear()


        ' Restores the normal cursor and hides Label14; Label13 stays visible with the message set
        ' at the start.
        cart.Cursor = Cursors.Default
        cart.Label14.Visible = False
        cart.Label13.Visible = True
        cart.Label14.Update()
        cart.Label13.Update()
        GC.Collect()

    End Sub


    ''' <summary>
    ''' Builds the same PDF as createpdf with three differences. Image and barcode paths use
    ''' backslashes. The timestamp text runs sfilename straight after the date, before a space and
    ''' booksn3. The output folder is cut from the startup path without turning forward slashes into
    ''' backslashes. Page counts, slot rectangles and kumip order follow the same steps, so a change
    ''' to one layout rule needs making in both routines.
    ''' </summary>
    Sub createpdf2()
        Dim appPath As String = Application.StartupPath

        Dim oFile As String
        Dim kpr As Boolean
        Dim kumiR, R, P As Integer

        ' Same progress display as createpdf, repainted before drawing starts.
        cart.Cursor = Cursors.WaitCursor
        cart.Label14.Visible = True
        cart.Label13.Visible = True
        cart.Label13.Text = "アップロードするファイルを作成中です、しばらくお待ち下さい。"
        cart.Label14.Update()
        cart.Label13.Update()

        ' PDFクリア
        Mmain._C1Pdf.Clear()
        ' As in createpdf, these calls go to Mmain._C1Pdf, while the pages are drawn in
        ' wzd1._C1Pdf.
        Mmain._C1Pdf.Clear()
        Mmain._C1Pdf.ImageQuality = ImageQualityEnum.High
        GC.Collect()

        wzd1.kumips()

        kumiR = 1

        ' Halves round to the even integer. With several slots per sheet, 30 photos give 7.5,
        ' stored as 8, and 18 give 4.5, stored as 4.
        If PhotosPerSheet = 1 Then
            PageCount = PhotoCount / 2
        Else
            If PhotoCount = 20 Or PhotoCount = 28 Then
                PageCount = PhotoCount / 4 + 1
            Else
                PageCount = PhotoCount / 4
            End If

            If PaperType = 7 Then
                PageCount = 2
            End If
        End If


        ' The first page is used as it is; NewPage is called only once kpr is False.
        kpr = True

        'ヘッダー
        If PaperType <> 7 Then

            If ProductKind = 1 Or ProductKind = 2 Or ProductKind = 4 Then
                ' Two header pages are started, and only P = 1 gets drawing.
                For P = 1 To 2
                    If kpr Then
                    Else
                        wzd1._C1Pdf.NewPage()
                    End If

                    kpr = False

                    If PaperType = 1 Then
                        wzd1._C1Pdf.PageSize = New SizeF(1329, 901)
                    ElseIf PaperType = 2 Or PaperType = 8 Or PaperType = 9 Then
                        wzd1._C1Pdf.PageSize = New SizeF(1329, 901)
                    ElseIf PaperType = 3 Then
                        wzd1._C1Pdf.PageSize = New SizeF(1329, 901)
                    ElseIf PaperType = 4 Then
                        wzd1._C1Pdf.PageSize = New SizeF(1329, 901)
                    ElseIf PaperType = 5 Then
                        wzd1._C1Pdf.PageSize = New SizeF(1329, 901)
                    ElseIf PaperType = 6 Then
                        wzd1._C1Pdf.PageSize = New SizeF(1329, 901)
                    End If

                    Dim pkpen1 As New Pen(Color.Black, 0.1)
                    Dim pkpen As New Pen(Color.Red, 0.1)
                    Dim f As Font
                    Dim rf As RectangleF
                    Dim sf As StringFormat

                    wzd1._C1Pdf.FontType = FontTypeEnum.Embedded
                    f = New Font("Roman", 4)
                    sf = New StringFormat()

                    rf = wzd1.GetPageRect()

                    For R = 0 To 5
                        Dim printX, printY, printX1, printY1, printX2, printY2, printX3, printY3, printX4, printY4, printX5, printY5, printX6, printY6, printX7, printY7 As Integer

                        If R = 0 Then
                            printX = HeaderX
                            printY = HeaderY - 6
                            printX1 = HeaderX
                            printY1 = HeaderY + 6
                            printX2 = HeaderX + 6
                            printY2 = printY

                            printX3 = printX2
                            printY3 = HeaderY

                            printX4 = HeaderX - 6
                            printY4 = printY3

                            printX5 = printX2
                            printY5 = printY3

                            printX6 = printX4
                            printY6 = printY1

                            printX7 = printX
                            printY7 = printY1

                            sf.Alignment = StringAlignment.Near
                            sf.LineAlignment = StringAlignment.Near

                            Dim printstr As String

                            printstr = String.Format("    " + "hyousi")
                            kumiR = kumiR + 1

                            rf.X = printX2
                            rf.Y = printY2

                            If P = 1 Then
                                wzd1._C1Pdf.DrawString(printstr, f, Brushes.Black, rf)
                                wzd1._C1Pdf.Dispose()
                            End If


                            Dim fpath As String
                            Dim fImg As Bitmap

                            ' Backslash separators here, where createpdf uses forward slashes; the
                            ' file read is the same h.jpg under np1data.
                            fpath = appPath & "\" & sfilename & "\np1data\" & "h.jpg"
                            If System.IO.File.Exists(fpath) Then
                                fImg = New Bitmap(fpath)
                                If P = 1 Then
                                    wzd1._C1Pdf.DrawImage(fImg, New Rectangle(HeaderX, HeaderY, HeaderWidth, HeaderHeight), ContentAlignment.MiddleCenter, ImageSizeModeEnum.Stretch)
                                    wzd1._C1Pdf.Dispose()
                                End If
                            End If

                            fpath = appPath & "\" & sfilename & "\np1data\" & "barcode.wmf"
                            If System.IO.File.Exists(fpath) Then
                                fImg = New Bitmap(fpath)
                                If P = 1 Then

                                    If ProductKind = 1 Then
                                        wzd1._C1Pdf.DrawImage(fImg, New Rectangle(HeaderX + 21, (HeaderY + (HeaderHeight - 46)), 25, 25), ContentAlignment.MiddleCenter, ImageSizeModeEnum.Stretch)
                                    ElseIf ProductKind = 2 Then
                                        wzd1._C1Pdf.DrawImage(fImg, New Rectangle(HeaderX + 74, (HeaderY + (HeaderHeight - 99)), 25, 25), ContentAlignment.MiddleCenter, ImageSizeModeEnum.Stretch)
                                    ElseIf ProductKind = 4 Then
                                        wzd1._C1Pdf.DrawImage(fImg, New Rectangle(HeaderX + 21, (HeaderY + (HeaderHeight - 46)), 25, 25), ContentAlignment.MiddleCenter, ImageSizeModeEnum.Stretch)
                                    End If
                                    wzd1._C1Pdf.Dispose()
                                End If
                            End If

                        ElseIf R = 1 Then
                            ' Left and right middles with HeaderX 100, HeaderWidth 800 and middle
                            ' y 250: a tick (94,250)-(100,250) and a bar (97,230)-(97,270) on the
                            ' left, and (900,250)-(906,250) with (903,230)-(903,270) on the right.
                            printX = HeaderX - 6
                            printY = (HeaderHeight / 2) + HeaderY

                            printX1 = HeaderX
                            printY1 = printY

                            printX2 = HeaderX - 3
                            printY2 = printY - 20
                            printX3 = printX2
                            printY3 = printY + 20

                            printX4 = HeaderX + HeaderWidth
                            printY4 = printY

                            printX5 = printX4 + 6
                            printY5 = printY

                            printX6 = printX4 + 3
                            printY6 = printY2
                            printX7 = printX6
                            printY7 = printY3

                        ElseIf R = 2 Then
                            printX = (HeaderWidth / 2) + HeaderX - 20
                            printY = HeaderY - 3

                            printX1 = (HeaderWidth / 2) + HeaderX + 20
                            printY1 = printY


                            printX2 = (HeaderWidth / 2) + HeaderX
                            printY2 = HeaderY - 6

                            printX3 = printX2
                            printY3 = HeaderY

                            printX4 = printX
                            printY4 = HeaderY + HeaderHeight + 3
                            printX5 = printX1
                            printY5 = printY4

                            printX6 = printX2
                            printY6 = HeaderY + HeaderHeight + 6

                            printX7 = printX2
                            printY7 = HeaderY + HeaderHeight

                        ElseIf R = 3 Then
                            ' Bottom-left corner with HeaderX 100 and bottom edge 450: the lines
                            ' are (100,444)-(100,456), (106,450)-(106,456), (94,450)-(106,450) and
                            ' (94,444)-(100,444).
                            printX = HeaderX
                            printY = HeaderY + HeaderHeight - 6
                            printX1 = HeaderX
                            printY1 = printY + 12
                            printX2 = HeaderX + 6
                            printY2 = HeaderY + HeaderHeight

                            printX3 = printX2
                            printY3 = printY1
                            printX4 = HeaderX - 6
                            printY4 = printY2

                            printX5 = printX2
                            printY5 = printY2

                            printX6 = printX4
                            printY6 = printY

                            printX7 = printX
                            printY7 = printY

                            sf.Alignment = StringAlignment.Near
                            sf.LineAlignment = StringAlignment.Near

                            Dim printstr As String

                            If ProductKind = 3 Then
                                ' The date and time run straight into sfilename with no space,
                                ' then a space and booksn3.
                                printstr = String.Format("    " & DateTime.Now & sfilename & " " & booksn3)
                                rf.X = printX2
                                rf.Y = printY2
                                If P = 1 Then
                                    wzd1._C1Pdf.DrawString(printstr, f, Brushes.Blue, rf, sf)
                                    wzd1._C1Pdf.Dispose()
                                End If
                            Else
                                printstr = String.Format("    " & DateTime.Now & sfilename & " " & booksn3)
                                rf.X = printX2
                                rf.Y = printY2
                                If P = 1 Then
                                    wzd1._C1Pdf.DrawString(printstr, f, Brushes.Blue, rf, sf)
                                    wzd1._C1Pdf.Dispose()
                                End If
                            End If

                        ElseIf R = 4 Then
                            printX = HeaderX + HeaderWidth
                            printY = HeaderY - 6
                            printX1 = printX
                            printY1 = HeaderY + 6
                            printX2 = printX - 5
                            printY2 = printY

                            printX3 = printX2
                            printY3 = HeaderY

                            printX4 = printX2
                            printY4 = HeaderY

                            printX5 = printX2 + 12
                            printY5 = printY3
                            printX6 = printX
                            printY6 = printY1
                            printX7 = printX + 6
                            printY7 = printY1

                        ElseIf R = 5 Then
                            ' Bottom-right corner with right edge 900 and bottom edge 450: the
                            ' lines are (900,444)-(900,456), (895,450)-(895,456),
                            ' (895,450)-(907,450) and (900,444)-(906,444).
                            printX = HeaderX + HeaderWidth
                            printY = HeaderY + HeaderHeight - 6
                            printX1 = printX
                            printY1 = printY + 12
                            printX2 = printX - 5
                            printY2 = HeaderY + HeaderHeight

                            printX3 = printX2
                            printY3 = printY1
                            printX4 = printX2
                            printY4 = HeaderY + HeaderHeight

                            printX5 = printX2 + 12
                            printY5 = printY2
                            printX6 = printX
                            printY6 = printY
                            printX7 = printX + 6
                            printY7 = printY

                        End If

                        If P = 1 Then
                            wzd1._C1Pdf.DrawLine(pkpen1, printX, printY, printX1, printY1)
                            wzd1._C1Pdf.DrawLine(pkpen1, printX2, printY2, printX3, printY3)
                            wzd1._C1Pdf.DrawLine(pkpen1, printX4, printY4, printX5, printY5)
                            wzd1._C1Pdf.DrawLine(pkpen1, printX6, printY6, printX7, printY7)
                            wzd1._C1Pdf.Dispose()
                        End If


                    Next

                    Dim pkpen2 As New Pen(Color.White, 0.1)

                    If ProductKind = 2 Then
                    End If

                Next

            End If

            GC.Collect()

        End If

        'contents
        kumiR = 1

        ' kumiR restarts at 1 and then runs on across all content pages, two entries per slot.
        For P = 1 To PageCount

            If kpr Then
            Else
                wzd1._C1Pdf.NewPage()
            End If

            kpr = False

            ' Landscape for types 1 to 3, 8 and 9, portrait for types 4 to 7, as in createpdf.
            If PaperType = 1 Then
                wzd1._C1Pdf.PageSize = New SizeF(1329, 901)
            ElseIf PaperType = 2 Or PaperType = 8 Or PaperType = 9 Then
                wzd1._C1Pdf.PageSize = New SizeF(1329, 901)
            ElseIf PaperType = 3 Then
                wzd1._C1Pdf.PageSize = New SizeF(1329, 901)
            ElseIf PaperType = 4 Then
                wzd1._C1Pdf.PageSize = New SizeF(901, 1329)
            ElseIf PaperType = 5 Then
                wzd1._C1Pdf.PageSize = New SizeF(901, 1329)
            ElseIf PaperType = 6 Then
                wzd1._C1Pdf.PageSize = New SizeF(901, 1329)
            ElseIf PaperType = 7 Then
                wzd1._C1Pdf.PageSize = New SizeF(901, 1329)
            End If

            Dim pkpen1 As New Pen(Color.Black, 0.1)
            Dim pkpen As New Pen(Color.Red, 0.1)

            ' Type 5 slots are 733 by 518 at x 84, and type 6 slots are 835 by 424 at x 33. In
            ' both, the upper slot ends at y 649 and the lower starts at y 679, leaving 30 units
            ' between them.
            For R = PhotosPerSheet To 1 Step -1
                If R = 2 And PaperType = 4 Then
                    PhotoX = 33
                    PhotoY = 50
                    PhotoWidth = 835
                    PhotoHeight = 609
                ElseIf R = 1 And PaperType = 4 Then
                    PhotoX = 33
                    PhotoY = 671
                    PhotoWidth = 835
                    PhotoHeight = 609
                ElseIf R = 2 And PaperType = 5 Then
                    PhotoX = 84
                    PhotoY = 131
                    PhotoWidth = 733
                    PhotoHeight = 518
                ElseIf R = 1 And PaperType = 5 Then
                    PhotoX = 84
                    PhotoY = 679
                    PhotoWidth = 733
                    PhotoHeight = 518
                ElseIf R = 2 And PaperType = 6 Then
                    PhotoX = 33
                    PhotoY = 225
                    PhotoWidth = 835
                    PhotoHeight = 424
                ElseIf R = 1 And PaperType = 6 Then
                    PhotoX = 33
                    PhotoY = 679
                    PhotoWidth = 835
                    PhotoHeight = 424
                ElseIf R = 5 And PaperType = 7 Then
                    PhotoX = 104
                    PhotoY = 41
                    PhotoWidth = 694
                    PhotoHeight = 216
                ElseIf R = 4 And PaperType = 7 Then
                    PhotoX = 104
                    PhotoY = 298
                    PhotoWidth = 694
                    PhotoHeight = 216
                ElseIf R = 3 And PaperType = 7 Then
                    PhotoX = 104
                    PhotoY = 555
                    PhotoWidth = 694
                    PhotoHeight = 216
                ElseIf R = 2 And PaperType = 7 Then
                    PhotoX = 104
                    PhotoY = 812
                    PhotoWidth = 694
                    PhotoHeight = 216
                ElseIf R = 1 And PaperType = 7 Then
                    PhotoX = 104
                    PhotoY = 1069
                    PhotoWidth = 694
                    PhotoHeight = 216
                End If

                Dim pkpen2 As New Pen(Color.White, 0.1)

                Dim f As Font
                Dim rf As RectangleF
                Dim sf As StringFormat

                wzd1._C1Pdf.FontType = FontTypeEnum.Embedded
                f = New Font("Roman", 4)
                sf = New StringFormat()

                rf = wzd1.GetPageRect()


                ' Seven mark groups per slot, with the photo halves drawn in groups 0 and 2.
                For V = 0 To 6
                    Dim printX, printY, printX1, printY1, printX2, printY2, printX3, printY3, printX4, printY4, printX5, printY5, printX6, printY6, printX7, printY7 As Integer

                    If V = 0 Then
                        printX = PhotoX
                        printY = PhotoY - 6
                        printX1 = PhotoX
                        printY1 = PhotoY + 6
                        printX2 = PhotoX + 6
                        printY2 = printY

                        printX3 = printX2
                        printY3 = PhotoY

                        printX4 = PhotoX - 6
                        printY4 = printY3

                        printX5 = printX2
                        printY5 = printY3

                        printX6 = printX4
                        printY6 = printY1

                        printX7 = printX
                        printY7 = printY1

                        sf.Alignment = StringAlignment.Near
                        sf.LineAlignment = StringAlignment.Near

                        Dim newFileName, fpath2 As String
                        Dim aryUTF8 As String()

                        ' Backslash path: the startup folder, sfilename, np1data, then the photo
                        ' number with .jpg.
                        aryUTF8 = New String(5) {}
                        aryUTF8(0) = appPath
                        aryUTF8(1) = "\"
                        aryUTF8(2) = sfilename
                        aryUTF8(3) = "\np1data\"
                        aryUTF8(4) = kumip(kumiR)
                        aryUTF8(5) = ".jpg"

                        newFileName = String.Concat(aryUTF8)
                        fpath2 = newFileName
                        If System.IO.File.Exists(fpath2) Then

                            ' For type 6, 835 / 2 = 417.5, stored as a width of 418 after rounding
                            ' to even, starting at x 33.
                            If kumip(kumiR) <= PhotoCount Then
                                wzd1._C1Pdf.DrawImage(New Bitmap(newFileName), New Rectangle(PhotoX, PhotoY, PhotoWidth / 2, PhotoHeight), ContentAlignment.MiddleCenter, ImageSizeModeEnum.Stretch)
                                wzd1._C1Pdf.Dispose()
                            End If

                        End If

                        ' For the bottom type 7 slot at y 1069 with height 216, the barcode's top
                        ' is at 1069 + 170 = 1239, at x 125.
                        If kumip(kumiR) = PhotoCount And ProductKind = 3 Then
                            Dim fpath3 As String
                            Dim fImg As Bitmap

                            fpath3 = appPath & "\" & sfilename & "\np1data\" & "barcode.wmf"
                            If System.IO.File.Exists(fpath3) Then
                                fImg = New Bitmap(fpath3)
                                wzd1._C1Pdf.DrawImage(fImg, New Rectangle(PhotoX + 21, (PhotoY + (PhotoHeight - 46)), 25, 25), ContentAlignment.MiddleCenter, ImageSizeModeEnum.Stretch)
                                wzd1._C1Pdf.Dispose()
                            End If
                        ElseIf kumip(kumiR) = PhotoCount And PaperType = 7 Then
                            Dim fpath3 As String
                            Dim fImg As Bitmap

                            fpath3 = appPath & "\" & sfilename & "\np1data\" & "barcode.wmf"
                            If System.IO.File.Exists(fpath3) Then
                                fImg = New Bitmap(fpath3)
                                wzd1._C1Pdf.DrawImage(fImg, New Rectangle(PhotoX + 21, (PhotoY + (PhotoHeight - 46)), 25, 25), ContentAlignment.MiddleCenter, ImageSizeModeEnum.Stretch)
                                wzd1._C1Pdf.Dispose()
                            End If
                        End If

                        Dim printstr2 As String
                        printstr2 = String.Format("    " & kumip(kumiR))
                        ' kumiR advances here so group 2 draws the next photo in the right half.
                        kumiR = kumiR + 1

                        rf.X = printX2
                        rf.Y = printY2

                        If kumip(kumiR - 1) <= PhotoCount Then
                            wzd1._C1Pdf.DrawString(printstr2, f, Brushes.Black, rf, sf)
                            wzd1._C1Pdf.Dispose()
                        End If

                        GC.Collect()

                    ElseIf V = 1 Then
                        printX = PhotoX - 6
                        printY = (PhotoHeight / 2) + PhotoY

                        printX1 = PhotoX
                        printY1 = printY

                        printX2 = PhotoX - 3
                        printY2 = printY - 20
                        printX3 = printX2
                        printY3 = printY + 20

                        printX4 = PhotoX + PhotoWidth
                        printY4 = printY

                        printX5 = printX4 + 6
                        printY5 = printY

                        printX6 = printX4 + 3
                        printY6 = printY2
                        printX7 = printX6
                        printY7 = printY3

                    ElseIf V = 2 Then
                        printX = (PhotoWidth / 2) + PhotoX - 20
                        printY = PhotoY - 3

                        printX1 = (PhotoWidth / 2) + PhotoX + 20
                        printY1 = printY


                        printX2 = (PhotoWidth / 2) + PhotoX
                        printY2 = PhotoY - 6

                        printX3 = printX2
                        printY3 = PhotoY

                        printX4 = printX
                        printY4 = PhotoY + PhotoHeight + 3
                        printX5 = printX1
                        printY5 = printY4

                        printX6 = printX2
                        printY6 = PhotoY + PhotoHeight + 6

                        printX7 = printX2
                        printY7 = PhotoY + PhotoHeight

                        sf.Alignment = StringAlignment.Near
                        sf.LineAlignment = StringAlignment.Near

                        Dim newFileName, fpath2 As String
                        Dim aryUTF8 As String()

                        aryUTF8 = New String(5) {}
                        aryUTF8(0) = appPath
                        aryUTF8(1) = "\"
                        aryUTF8(2) = sfilename
                        aryUTF8(3) = "\np1data\"
                        aryUTF8(4) = kumip(kumiR)
                        aryUTF8(5) = ".jpg"

                        newFileName = String.Concat(aryUTF8)

                        fpath2 = newFileName
                        If System.IO.File.Exists(fpath2) Then
                            If kumip(kumiR) <= PhotoCount Then
                                ' For type 6, the right half starts at 33 + 417.5 = 450.5, stored
                                ' as 450, and is 418 wide, so it reaches 868, the slot's right
                                ' edge.
                                wzd1._C1Pdf.DrawImage(New Bitmap(newFileName), New Rectangle(PhotoX + (PhotoWidth / 2), PhotoY, PhotoWidth / 2, PhotoHeight), ContentAlignment.MiddleCenter, ImageSizeModeEnum.Stretch)
                                wzd1._C1Pdf.Dispose()
                            End If
                        End If

                        Dim printstr2 As String
                        printstr2 = String.Format("    " & kumip(kumiR))
                        kumiR = kumiR + 1

                        ' The right-half number goes 20 right of the slot's centre and 6 above its
                        ' top.
                        rf.X = printX1
                        rf.Y = printY2

                        If kumip(kumiR - 1) <= PhotoCount Then
                            wzd1._C1Pdf.DrawString(printstr2, f, Brushes.Black, rf, sf)
                            wzd1._C1Pdf.Dispose()
                        End If
                        GC.Collect()

                    ElseIf V = 3 Then
                        printX = PhotoX
                        printY = PhotoY + PhotoHeight - 6
                        printX1 = PhotoX
                        printY1 = printY + 12
                        printX2 = PhotoX + 6
                        printY2 = PhotoY + PhotoHeight

                        printX3 = printX2
                        printY3 = printY1
                        printX4 = PhotoX - 6
                        printY4 = printY2

                        printX5 = printX2
                        printY5 = printY2

                        printX6 = printX4
                        printY6 = printY

                        printX7 = printX
                        printY7 = printY

                        sf.Alignment = StringAlignment.Near
                        sf.LineAlignment = StringAlignment.Near

                        Dim printstr As String

                        ' Printed only when the right-half photo of this slot is within
                        ' PhotoCount; the text carries sfilename, as in the header.
                        If ProductKind = 3 Then
                            printstr = String.Format("    " & DateTime.Now & sfilename & " " & booksn3)

                            rf.X = printX2
                            rf.Y = printY2

                            If kumip(kumiR - 1) <= PhotoCount Then
                                wzd1._C1Pdf.DrawString(printstr, f, Brushes.Blue, rf, sf)
                            End If
                        Else
                            printstr = String.Format("    " & DateTime.Now & sfilename & " " & booksn3)

                            rf.X = printX2
                            rf.Y = printY2

                            If kumip(kumiR - 1) <= PhotoCount Then
                                wzd1._C1Pdf.DrawString(printstr, f, Brushes.Blue, rf, sf)
                                wzd1._C1Pdf.Dispose()
                            End If
                        End If

                    ElseIf V = 4 Then
                        ' Top-right corner for a type 7 slot with right edge 798 and top 41: the
                        ' lines are (798,35)-(798,47), (793,35)-(793,41), (793,41)-(805,41) and
                        ' (798,47)-(804,47).
                        printX = PhotoX + PhotoWidth
                        printY = PhotoY - 6
                        printX1 = printX
                        printY1 = PhotoY + 6
                        printX2 = printX - 5
                        printY2 = printY

                        printX3 = printX2
                        printY3 = PhotoY

                        printX4 = printX2
                        printY4 = PhotoY

                        printX5 = printX2 + 12
                        printY5 = printY3
                        printX6 = printX
                        printY6 = printY1
                        printX7 = printX + 6
                        printY7 = printY1

                    ElseIf V = 5 Then
                        printX = PhotoX + PhotoWidth
                        printY = PhotoY + PhotoHeight - 6
                        printX1 = printX
                        printY1 = printY + 12
                        printX2 = printX - 5
                        printY2 = PhotoY + PhotoHeight

                        printX3 = printX2
                        printY3 = printY1
                        printX4 = printX2
                        printY4 = PhotoY + PhotoHeight

                        printX5 = printX2 + 12
                        printY5 = printY2
                        printX6 = printX
                        printY6 = printY
                        printX7 = printX + 6
                        printY7 = printY

                    ElseIf V = 6 AndAlso PaperType = 7 Then
                        ' For the top type 7 slot, the centre ticks sit at x 445 and 457, from y
                        ' 35 to 41 above the slot and from 257 to 263 below it.
                        printX = (PhotoWidth / 2) + PhotoX - 6
                        printY = PhotoY - 6
                        printX1 = printX
                        printY1 = PhotoY
                        printX2 = (PhotoWidth / 2) + PhotoX + 6
                        printY2 = PhotoY - 6

                        printX3 = printX2
                        printY3 = PhotoY

                        printX4 = printX
                        printY4 = PhotoY + PhotoHeight + 6
                        printX5 = printX
                        printY5 = PhotoY + PhotoHeight

                        printX6 = printX2
                        printY6 = PhotoY + PhotoHeight + 6

                        printX7 = printX2
                        printY7 = PhotoY + PhotoHeight

                    End If

                    wzd1._C1Pdf.DrawLine(pkpen1, printX, printY, printX1, printY1)
                    wzd1._C1Pdf.DrawLine(pkpen1, printX2, printY2, printX3, printY3)
                    wzd1._C1Pdf.DrawLine(pkpen1, printX4, printY4, printX5, printY5)
                    wzd1._C1Pdf.DrawLine(pkpen1, printX6, printY6, printX7, printY7)
                    wzd1._C1Pdf.Dispose()

                Next

            Next

        Next

        booksn4 = ""

        Dim filePath As String

        filePath = ""

        ' Forward slashes are kept here, so the parent is found only by the last backslash. With
        ' no backslash, the whole startup path becomes the folder and a backslash is appended.
        filePath = appPath

        If InStr(1, filePath, "\") > 0 Then
            filePath = Left(filePath, InStrRev(filePath, "\") - 1)
        End If

        Dim pathParts(4) As String

        pathParts(0) = filePath
        pathParts(1) = "\"
        pathParts(2) = sfilename
        pathParts(3) = booksn3
        pathParts(4) = ".pdf"

        booksn4 = String.Concat(pathParts)

        oFile = booksn4

        ' The full path goes into booksn4 and is shown on cart.Label10 before saving.
        cart.Label10.Text = booksn4

        If price(SelectedPriceIndex) = "" Then


        End If

        'PDFファイルの保存
        wzd1._C1Pdf.Save(oFile)

        ' The document is cleared after saving so the next build starts empty.
        wzd1._C1Pdf.Dispose()
        wzd1._C1Pdf.Clear()


        ' Restores the cursor and hides Label14; Label13 keeps its message.
        cart.Cursor = Cursors.Default
        cart.Label14.Visible = False
        cart.Label13.Visible = True
        cart.Label14.Update()
        cart.Label13.Update()
        GC.Collect()

    End Sub
End Module
