' Handles the page-spread buttons, the image tools and the side-panel controls of the layout form.
' Each GSBP page button calls savelf, stores its spread index in LabelPageSize and its left edge
' in pagesetl, then calls pageset, relabels the spread and calls setps and loaddeta2; a
' right-click also records CaptionAreaFlag and calls setutools. The image tools act on the full
' path held in Label14. Thumbnail1_SelectFile fills that path and the rotate tools clear it, and
' the tools first search the project's Gdata files for the image's file name. The page-count tools
' change PhotoCount, rewrite the .NP1 settings file and return the view to spread 1. The gccol
' flag links the font and size controls' interaction events to their change events.
Imports System.Text
Imports Jiun.Windows.Forms
Imports Newtone.ImageKit.Win
Imports GrapeCity.Win.PlusPak
Imports System.Runtime.InteropServices
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects spread 22. savelf runs before LabelPageSize is overwritten, so it still sees the
    ''' previous spread. The left page number is 2×22−2 = 42, and the following spreads keep this
    ''' pattern (23 gives 44, 24 gives 46, 25 gives 48).
    ''' </summary>
    Private Sub GSBP22_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GSBP22.MouseDown
        savelf()
        LabelPageSize = 22
        pagesetl = GSBP22.Left
        pageset()

        ' When PhotoCount is exactly 42, there is no page 43, so the right-hand labels Label32 and
        ' Label45 are blanked.
        If PhotoCount = 42 Then
            Label18.Text = "42ページ"
            Label32.Text = ""
            Label46.Text = "42ページ"
            Label45.Text = ""
        Else
            Label18.Text = "42ページ"
            Label32.Text = "43ページ"
            Label46.Text = "42ページ"
            Label45.Text = "43ページ"
        End If

        ' setps and loaddeta2 are called after LabelPageSize, pagesetl and the labels are set, so
        ' they run with the new spread's values.
        setps()
        loaddeta2()
        ' Only a right-click records CaptionAreaFlag, set to this spread's index before setutools
        ' runs; a left-click only changes the spread.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            CaptionAreaFlag = 22
            setutools()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as GSBP22_MouseDown for spread 23: pages 44 and 45, with the right side blank when
    ''' PhotoCount is 44.
    ''' </summary>
    Private Sub GSBP23_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GSBP23.MouseDown
        savelf()
        LabelPageSize = 23
        pagesetl = GSBP23.Left
        pageset()

        If PhotoCount = 44 Then
            Label18.Text = "44ページ"
            Label32.Text = ""
            Label46.Text = "44ページ"
            Label45.Text = ""
        Else
            Label18.Text = "44ページ"
            Label32.Text = "45ページ"
            Label46.Text = "44ページ"
            Label45.Text = "45ページ"
        End If

        setps()
        loaddeta2()
        If e.Button = Windows.Forms.MouseButtons.Right Then
            CaptionAreaFlag = 23
            setutools()
        End If
    End Sub

    ''' <summary>
    ''' Same flow for spread 24: pages 46 and 47, with the right side blank when PhotoCount is 46.
    ''' </summary>
    Private Sub GSBP24_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GSBP24.MouseDown
        savelf()
        LabelPageSize = 24
        pagesetl = GSBP24.Left
        pageset()

        If PhotoCount = 46 Then
            Label18.Text = "46ページ"
            Label32.Text = ""
            Label46.Text = "46ページ"
            Label45.Text = ""
        Else
            Label18.Text = "46ページ"
            Label32.Text = "47ページ"
            Label46.Text = "46ページ"
            Label45.Text = "47ページ"
        End If

        setps()
        loaddeta2()
        If e.Button = Windows.Forms.MouseButtons.Right Then
            CaptionAreaFlag = 24
            setutools()
        End If
    End Sub

    ''' <summary>
    ''' Spread 25 is labelled only when PhotoCount is 48, and then only with page 48. For any other
    ''' count, all four labels are cleared.
    ''' </summary>
    Private Sub GSBP25_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GSBP25.MouseDown
        savelf()
        LabelPageSize = 25
        pagesetl = GSBP25.Left
        pageset()

        If PhotoCount = 48 Then
            Label18.Text = "48ページ"
            Label32.Text = ""
            Label46.Text = "48ページ"
            Label45.Text = ""

        Else
            Label18.Text = ""
            Label32.Text = ""
            Label46.Text = ""
            Label45.Text = ""
        End If

        setps()
        loaddeta2()
        If e.Button = Windows.Forms.MouseButtons.Right Then
            CaptionAreaFlag = 25
            setutools()
        End If
    End Sub

    ''' <summary>
    ''' Spread 26 is the cover spread. The left side is labelled as the back cover and the right
    ''' side as the front cover, whatever PhotoCount is.
    ''' </summary>
    Private Sub GSBP26_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GSBP26.MouseDown
        savelf()
        LabelPageSize = 26
        pagesetl = GSBP26.Left
        pageset()

        Label18.Text = "裏表紙"
        Label32.Text = "表紙"
        Label46.Text = "裏表紙"
        Label45.Text = "表紙"
        setps()
        loaddeta2()
        If e.Button = Windows.Forms.MouseButtons.Right Then
            CaptionAreaFlag = 26
            setutools()
        End If
    End Sub

    Private Sub utool1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles utool1.Click

    End Sub

    ''' <summary>
    ''' Reports whether the image whose path is in Label14 is named in any layout file. It does
    ''' nothing when no image is selected.
    ''' </summary>
    Private Sub utool2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles utool2.Click
        If Label14.Text = "" Then
            Exit Sub
        End If
        Dim stpati, stcpath, stfile, f As String

        stpati = Application.StartupPath

        ' The current spread's annotations are saved first to Gdata\<sfilename>.<LabelPageSize>,
        ' so the search below sees edits not yet written to disk.
        ImageKit3.Edit.AnnotationFileName = stpati & "\" & sfilename & "\Gdata\" & sfilename & "." & LabelPageSize

        ImageKit3.Edit.SaveAnnotationFile()

        Dim k As Integer
        ' k starts at 1 and is set to 0 once the search returns at least one file, so 0 means the
        ' image is in use.
        k = 1

        stcpath = stpati & "\" & sfilename & "\" & "Gdata"
        stfile = Path.GetFileName(Label14.Text)
        ' Only files named <sfilename>.<any extension> are searched, and only for the bare file
        ' name, matched case-sensitively because ignoreCase is False.
        f = sfilename & ".*"

        ' The .b1 and .b2 files are deleted before the search, so they never count as a use.
        ' File.Delete raises no error when a file is already absent.
        System.IO.File.Delete(stcpath & "\" & sfilename & ".b1")

        System.IO.File.Delete(stcpath & "\" & sfilename & ".b2")

        ' FindInFiles returns every matching file under Gdata whose text contains stfile,
        ' including files in subfolders.
        Dim afiles As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.FindInFiles(stcpath, _
   stfile, False, FileIO.SearchOption.SearchAllSubDirectories, f)

        Dim sfile As String
        For Each sfile In afiles
            k = 0
        Next

        ' The message says "used in the layout" when k is 0 and "not used in the layout"
        ' otherwise.
        If k = 0 Then
            MessageBox.Show("レイアウトに使用されています。", "zaldador２")
        Else
            MessageBox.Show("レイアウトに使用されていません。", "zaldador２")
        End If

    End Sub

    ''' <summary>
    ''' Rotates the selected image and writes it back over its own file, but only when no layout
    ''' file names it. utool32_Click follows the same steps with a different first Rotation
    ''' argument.
    ''' </summary>
    Private Sub utool31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles utool31.Click
        If Label14.Text = "" Then
            Exit Sub
        End If
        Dim stpati, stcpath, stfile, f, sfull, ext, uext As String

        stpati = Application.StartupPath

        ImageKit3.Edit.AnnotationFileName = stpati & "\" & sfilename & "\Gdata\" & sfilename & "." & LabelPageSize

        ' Annotations are saved and the image is loaded into ImageKit1 before the usage check. If
        ' the check refuses, the image stays loaded in ImageKit1 without being rotated.
        ImageKit3.Edit.SaveAnnotationFile()
        ImageKit1.File.FileName = Label14.Text
        ImageKit1.File.LoadFile()

        Dim k As Integer
        k = 1

        stcpath = stpati & "\" & sfilename & "\" & "Gdata"
        stfile = Path.GetFileName(Label14.Text)
        f = sfilename & ".*"

        Dim afiles As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.FindInFiles(stcpath, _
   stfile, False, FileIO.SearchOption.SearchAllSubDirectories, f)

        Dim sfile As String
        For Each sfile In afiles
            k = 0
        Next

        ' A match stops the tool with a message that the image may be used in the layout and
        ' cannot be rotated.
        If k = 0 Then
            MessageBox.Show("レイアウトに使用されている可能性がありますので、回転することができません。", "zaldador２")
            Exit Sub
        End If

        ' Rotation changes only ImageKit1's in-memory image; nothing on disk changes until
        ' SaveFile below.
        ImageKit1.Effect.Rotation(-9000, False, False, False, 255, 255, 255, False)

        ' FileName is set again to Label14's path, so SaveFile writes over the source file.
        ImageKit1.File.FileName = Label14.Text
        ext = System.IO.Path.GetExtension(Label14.Text)
        uext = ext.ToUpper

        ' The extension is compared in upper case, so ".jpg" and ".JPG" both match. PNG shows a
        ' refusal and leaves the file unchanged, JPG is saved at quality 100 and BMP as a bitmap.
        ' Any other extension, ".jpeg" included, is not saved.
        If uext = ".PNG" Then
            MessageBox.Show("この画像形式は、回転することができません。", "zaldador２")
        ElseIf uext = ".JPG" Then
            ImageKit1.File.JpegQuality = 100
            ImageKit1.File.SaveFile(IMAGEKIT7Lib.SaveFileConstants.SaveFileJpeg, 0)
        ElseIf uext = ".BMP" Then
            ImageKit1.File.SaveFile(IMAGEKIT7Lib.SaveFileConstants.SaveFileBmp, 0)
        End If

        sfull = stpati & "\" & sfilename & "\" & "Gdata"

        ' The current thumbnail cache is updated before FilePath changes. Thumbnail1 is then
        ' reloaded from Gdata, with its cache in thumbnail.net.
        If Thumbnail1.ThumbnailFile.Length > 0 Then
            Thumbnail1.UpdateThumbnailFile()
        End If
        ' The wait cursor covers GetFiles and the option settings, and the previous cursor is
        ' restored before Display.
        Dim sCurrentCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Thumbnail1.FilePath = sfull
        Thumbnail1.ThumbnailFile = sfull & "\thumbnail.net"
        Thumbnail1.GetFiles()
        Thumbnail1.EnableSelectMultiFiles = False
        Thumbnail1.EnableMouseWheel = True
        Thumbnail1.EnableArrowKeys = True
        Thumbnail1.EnableMouseMoveButton = False
        Thumbnail1.AllowDrag = True
        Thumbnail1.AllowDrop = False
        Cursor.Current = sCurrentCursor
        Thumbnail1.Display()

        ' Clearing Label14 means an image must be selected again before the next tool action,
        ' because each tool exits on an empty Label14.
        Label14.Text = ""
    End Sub

    ''' <summary>
    ''' Same sequence as utool31_Click, including the usage check and the extension rules, with a
    ''' different first Rotation argument.
    ''' </summary>
    Private Sub utool32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles utool32.Click
        If Label14.Text = "" Then
            Exit Sub
        End If
        Dim stpati, stcpath, stfile, f, sfull, ext, uext As String

        stpati = Application.StartupPath

        ImageKit3.Edit.AnnotationFileName = stpati & "\" & sfilename & "\Gdata\" & sfilename & "." & LabelPageSize

        ImageKit3.Edit.SaveAnnotationFile()
        ImageKit1.File.FileName = Label14.Text
        ImageKit1.File.LoadFile()

        Dim k As Integer
        k = 1

        stcpath = stpati & "\" & sfilename & "\" & "Gdata"
        stfile = Path.GetFileName(Label14.Text)
        f = sfilename & ".*"

        Dim afiles As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.FindInFiles(stcpath, _
   stfile, False, FileIO.SearchOption.SearchAllSubDirectories, f)

        Dim sfile As String
        For Each sfile In afiles
            k = 0
        Next

        If k = 0 Then
            MessageBox.Show("レイアウトに使用されている可能性がありますので、回転することができません。", "zaldador２")
            Exit Sub
        End If

        ImageKit1.Effect.Rotation(-18000, False, False, False, 255, 255, 255, False)

        ImageKit1.File.FileName = Label14.Text
        ext = System.IO.Path.GetExtension(Label14.Text)
        uext = ext.ToUpper

        If uext = ".PNG" Then
            MessageBox.Show("この画像形式は、回転することができません。", "zaldador２")
        ElseIf uext = ".JPG" Then
            ImageKit1.File.JpegQuality = 100
            ImageKit1.File.SaveFile(IMAGEKIT7Lib.SaveFileConstants.SaveFileJpeg, 0)
        ElseIf uext = ".BMP" Then
            ImageKit1.File.SaveFile(IMAGEKIT7Lib.SaveFileConstants.SaveFileBmp, 0)
        End If

        sfull = stpati & "\" & sfilename & "\" & "Gdata"

        If Thumbnail1.ThumbnailFile.Length > 0 Then
            Thumbnail1.UpdateThumbnailFile()
        End If
        Dim sCurrentCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Thumbnail1.FilePath = sfull
        Thumbnail1.ThumbnailFile = sfull & "\thumbnail.net"
        Thumbnail1.GetFiles()
        Thumbnail1.EnableSelectMultiFiles = False
        Thumbnail1.EnableMouseWheel = True
        Thumbnail1.EnableArrowKeys = True
        Thumbnail1.EnableMouseMoveButton = False
        Thumbnail1.AllowDrag = True
        Thumbnail1.AllowDrop = False
        Cursor.Current = sCurrentCursor
        Thumbnail1.Display()

        Label14.Text = ""
    End Sub

    ''' <summary>
    ''' Adds pages, with a step and an upper limit that depend on ProductKind. Kind 1 steps by 4 up
    ''' to 32, and kinds 3 and 4 step by 8 up to 16 and 32. Kind 2 steps by 8 except at 28, where it
    ''' steps by 4, giving 20, 28, 32, 40, 48. Any other ProductKind leaves PhotoCount unchanged but
    ''' still rewrites the file.
    ''' </summary>
    Private Sub utool41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles utool41.Click
        Dim spath, stpati As String

        If ProductKind = 1 Then
            If PhotoCount = 32 Then
                MessageBox.Show("これ以上増やせません。")
                Exit Sub
            End If
            PhotoCount = PhotoCount + 4
        ElseIf ProductKind = 2 Then
            If PhotoCount = 48 Then
                MessageBox.Show("これ以上増やせません。")
                Exit Sub
            End If
            If PhotoCount = 28 Then
                PhotoCount = PhotoCount + 4
            Else
                PhotoCount = PhotoCount + 8
            End If
        ElseIf ProductKind = 3 Then
            If PhotoCount = 16 Then
                MessageBox.Show("これ以上増やせません。")
                Exit Sub
            End If
            PhotoCount = PhotoCount + 8
        ElseIf ProductKind = 4 Then
            If PhotoCount = 32 Then
                MessageBox.Show("これ以上増やせません。")
                Exit Sub
            End If
            PhotoCount = PhotoCount + 8
        End If

        stpati = Application.StartupPath
        ' The settings go to <StartupPath>\<sfilename>.NP1. The file is overwritten rather than
        ' appended to (False) and is encoded as Shift_JIS.
        spath = stpati & "\" & sfilename & ".NP1"

        Dim varWriter As New System.IO.StreamWriter(spath, False, System.Text.Encoding.GetEncoding("shift_jis"))

        ' Sixteen values are written one per line in a fixed order. A value is identified only by
        ' its line position, so this order must stay identical to the one in utool42_Click.
        varWriter.WriteLine(PaperType)
        varWriter.WriteLine(ProductKind)
        varWriter.WriteLine(PhotoCount)
        varWriter.WriteLine(PhotoX)
        varWriter.WriteLine(PhotoY)
        varWriter.WriteLine(PhotoWidth)
        varWriter.WriteLine(PhotoHeight)
        varWriter.WriteLine(HeaderX)
        varWriter.WriteLine(HeaderY)
        varWriter.WriteLine(HeaderWidth)
        varWriter.WriteLine(HeaderHeight)
        varWriter.WriteLine(LabelFrameWidth)
        varWriter.WriteLine(LabelFrameHeight)
        varWriter.WriteLine(PageCount)
        varWriter.WriteLine(PhotosPerSheet)
        varWriter.WriteLine(sfilename)
        varWriter.Close()
        ' After saving, GSBset runs and the view returns to spread 1: LabelPageSize becomes 1 and
        ' pagesetl comes from GSBP1, with Deria and pageset called before setps and loaddeta2.
        GSBset()

        LabelPageSize = 1
        Deria()
        pagesetl = GSBP1.Left
        pageset()

        ' Spread 1 labels: for ProductKind 3 the left side shows PhotoCount as a page number (16
        ' gives "16ページ") beside "1ページ". PaperType 7 always shows 20, and otherwise the left side
        ' is blank.
        If ProductKind = 3 Then
            Label18.Text = PhotoCount & "ページ"
            Label32.Text = "1ページ"
            Label34.Text = PhotoCount & "ページ"
            Label33.Text = "1ページ"
        ElseIf PaperType = 7 Then
            Label18.Text = "20ページ"
            Label32.Text = "1ページ"
            Label34.Text = "20ページ"
            Label33.Text = "1ページ"
        Else
            Label18.Text = ""
            Label32.Text = "1ページ"
            Label34.Text = ""
            Label33.Text = "1ページ"
        End If

        setps()
        loaddeta2()

    End Sub

    ''' <summary>
    ''' Mirror of utool41_Click: removes pages with the same steps down to lower limits of 16 (kind
    ''' 1), 20 (kind 2), 8 (kind 3) and 16 (kind 4). Kind 2 steps by 4 only from 32 to 28, so 48,
    ''' 40, 32, 28, 20 retraces the increase.
    ''' </summary>
    Private Sub utool42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles utool42.Click
        Dim spath, stpati As String

        If ProductKind = 1 Then
            If PhotoCount = 16 Then
                MessageBox.Show("これ以上減らせません。")
                Exit Sub
            End If
            PhotoCount = PhotoCount - 4
        ElseIf ProductKind = 2 Then
            If PhotoCount = 20 Then
                MessageBox.Show("これ以上減らせません。")
                Exit Sub
            End If
            If PhotoCount = 32 Then
                PhotoCount = PhotoCount - 4
            Else
                PhotoCount = PhotoCount - 8
            End If
        ElseIf ProductKind = 3 Then
            If PhotoCount = 8 Then
                MessageBox.Show("これ以上減らせません。")
                Exit Sub
            End If
            PhotoCount = PhotoCount - 8
        ElseIf ProductKind = 4 Then
            If PhotoCount = 16 Then
                MessageBox.Show("これ以上減らせません。")
                Exit Sub
            End If
            PhotoCount = PhotoCount - 8
        End If

        stpati = Application.StartupPath
        spath = stpati & "\" & sfilename & ".NP1"

        ' Writes the same sixteen lines, in the same order and encoding, as utool41_Click.
        Dim varWriter As New System.IO.StreamWriter(spath, False, System.Text.Encoding.GetEncoding("shift_jis"))

        varWriter.WriteLine(PaperType)
        varWriter.WriteLine(ProductKind)
        varWriter.WriteLine(PhotoCount)
        varWriter.WriteLine(PhotoX)
        varWriter.WriteLine(PhotoY)
        varWriter.WriteLine(PhotoWidth)
        varWriter.WriteLine(PhotoHeight)
        varWriter.WriteLine(HeaderX)
        varWriter.WriteLine(HeaderY)
        varWriter.WriteLine(HeaderWidth)
        varWriter.WriteLine(HeaderHeight)
        varWriter.WriteLine(LabelFrameWidth)
        varWriter.WriteLine(LabelFrameHeight)
        varWriter.WriteLine(PageCount)
        varWriter.WriteLine(PhotosPerSheet)
        varWriter.WriteLine(sfilename)
        varWriter.Close()
        GSBset()

        LabelPageSize = 1
        Deria()
        pagesetl = GSBP1.Left
        pageset()
        ' Spread 1 is labelled with the same rules as after adding pages.
        If ProductKind = 3 Then
            Label18.Text = PhotoCount & "ページ"
            Label32.Text = "1ページ"
            Label34.Text = PhotoCount & "ページ"
            Label33.Text = "1ページ"
        ElseIf PaperType = 7 Then
            Label18.Text = "20ページ"
            Label32.Text = "1ページ"
            Label34.Text = "20ページ"
            Label33.Text = "1ページ"
        Else
            Label18.Text = ""
            Label32.Text = "1ページ"
            Label34.Text = ""
            Label33.Text = "1ページ"
        End If

        setps()
        loaddeta2()

    End Sub

    Private Sub GSBP16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GSBP16.Click

    End Sub

    ''' <summary>
    ''' The panel buttons return at once while Me.Cursor is the wait cursor, which
    ''' GcShapeButton13_Click_1 sets while loading.
    ''' </summary>
    Private Sub GcShapeButton11_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles GcShapeButton11.Click
        If Me.Cursor = Cursors.WaitCursor Then
            Exit Sub
        End If
        gazouD.Show()
    End Sub

    Private Sub ImageKitThumb1_StartLoadFile(ByVal sender As Object, ByVal e As AxIMAGEKIT7THUMBLib._IImageKitThumbEvents_StartLoadFileEvent) Handles ImageKitThumb1.StartLoadFile

    End Sub

    ''' <summary>
    ''' Opens Panel5 over the tab area as a stamp picker. It lists the subfolders of
    ''' &lt;StartupPath&gt;\stamp in ComboBox5 and fills ImageKitThumb1 from the stamp folder,
    ''' sorted by file name, in a 2-by-3 grid.
    ''' </summary>
    Private Sub GcShapeButton13_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton13.Click
        If Me.Cursor = Cursors.WaitCursor Then
            Exit Sub
        End If
        ' On tab 0 the help text tells the user to select an image in the list and press a paste
        ' position to place it in the layout.
        If GcTabControl1.SelectedIndex = 0 Then
            info3.Text = "画像一覧で画像を選択し"
            info4.Text = "貼り付け位置を押すこと"
            info5.Text = "でレイアウトに画像が"
            info6.Text = "張り付きます。"
        End If

        Panel5.Top = GcTabControl1.Top
        Panel5.Left = Panel2.Left
        Panel5.Width = 214
        Panel5.Height = Panel2.Height
        GcShapeButton6.Visible = True
        GcShapeButton8.Visible = True
        GcShapeButton12.Visible = True
        Label15.Visible = True
        Label20.Visible = True
        Label24.Visible = True
        GroupBox4.Visible = True

        Label52.Visible = False
        ComboBox6.Visible = False
        Label40.Visible = False
        ComboBox1.Visible = False

        GroupBox5.Visible = False
        GroupBox5.Top = 5
        GroupBox5.Left = 6
        Label23.Top = 256
        ImageKitThumb1.Top = 271
        Label35.Top = 237

        ComboBox5.Top = 232
        ComboBox4.Text = "８面"
        ComboBox4.Text = "１面"
        ComboBox4.Enabled = True
        Label35.Visible = False
        ComboBox5.Visible = False
        ImageKitThumb1.Clear()

        ImageKitThumb1.ColCount = 2
        ImageKitThumb1.RowCount = 3
        ImageKitThumb1.Size = New System.Drawing.Size(195, 250)

        Panel5.Top = GcTabControl1.Top
        Panel5.Left = Panel2.Left
        Panel5.Width = 214
        Panel5.Height = Panel2.Height
        Panel5.Visible = True

        ' The wait cursor set here also blocks the other panel buttons until Me.Cursor is reset to
        ' Default after Display.
        Me.Cursor = Cursors.WaitCursor

        Dim spati As String
        Dim obj As String
        Dim pathd As String

        spati = Application.StartupPath

        Label24.Text = "画像一覧"
        ComboBox4.Text = "４面"
        ComboBox4.Enabled = False

        ' LabelFrameGap is set to 2 here; the background tab sets it to 8.
        LabelFrameGap = 2

        Label35.Visible = True
        Label35.Text = "ﾌｫﾙﾀﾞｰ選択："

        ComboBox5.Items.Clear()
        pathd = Application.StartupPath & "\stamp"
        ' GetDirectories returns full paths, and Right keeps only the text after "<pathd>\", so
        ' "...\stamp\flowers" becomes "flowers". At least one subfolder must exist, because
        ' SelectedIndex is then set to 0.
        Dim strArray() As String = Directory.GetDirectories(pathd)
        For Each obj In strArray
            obj = Microsoft.VisualBasic.Right(obj, Len(obj) - Len(pathd) - 1)
            ComboBox5.Items.Add(obj)
        Next obj
        ComboBox5.Visible = True
        ComboBox5.SelectedIndex = 0

        Me.Cursor = Cursors.WaitCursor

        ImageKitThumb1.ThumbnailFile = ""
        ImageKitThumb1.FilePath = spati & "\stamp"
        If Trim(ImageKitThumb1.ThumbnailFile) <> "" Then
            ImageKitThumb1.UpdateThumbnailFile()
        End If

        ' Thumbnails for the stamp folder are cached in thumbnail.dat inside that folder.
        ImageKitThumb1.ThumbnailFile = spati & "\stamp\thumbnail.dat"
        ImageKitThumb1.Sort = IMAGEKIT7THUMBLib.SortConstants.SortFileName

        ImageKitThumb1.GetFiles()

        ImageKitThumb1.Display()
        Label23.Text = "利用可能な画像一覧"

        Me.Cursor = Cursors.Default

        ' GcShapeButton7 takes GcShapeButton12's position, and GcShapeButton12 is hidden.
        GcShapeButton7.Top = GcShapeButton12.Top
        GcShapeButton7.Left = GcShapeButton12.Left
        GcShapeButton7.Visible = True
        GcShapeButton12.Visible = False

        ' The 2-by-3 grid and the size are applied again after Display.
        ImageKitThumb1.ColCount = 2
        ImageKitThumb1.RowCount = 3
        ImageKitThumb1.Size = New System.Drawing.Size(195, 250)

    End Sub

    Private Sub Thumbnail1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Thumbnail1.KeyDown

    End Sub

    ''' <summary>
    ''' ImageNumber −1 carries no file, so it is ignored. Otherwise Label14 receives the full path
    ''' used by utool2, utool31 and utool32, and the image is loaded into ImageKit1.
    ''' </summary>
    Private Sub Thumbnail1_SelectFile(ByVal sender As System.Object, ByVal e As Newtone.ImageKit.Win.ThumbnailEventArgs) Handles Thumbnail1.SelectFile
        If e.ImageNumber = -1 Then Exit Sub

        Label14.Text = Thumbnail1.FilePath & "\" & e.FileName
        ImageKit1.File.FileName = Thumbnail1.FilePath & "\" & e.FileName
        ImageKit1.File.LoadFile()
        Label25.Text = e.ImageNumber

    End Sub

    ''' <summary>
    ''' GuideToolFactor is reset to 0 before gtool is shown.
    ''' </summary>
    Private Sub GcShapeButton16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton16.Click
        If Me.Cursor = Cursors.WaitCursor Then
            Exit Sub
        End If

        GuideToolFactor = 0
        gtool.Show()
    End Sub

    ''' <summary>
    ''' Each tab click first turns off annotation editing in ImageKit3. This happens even on tab 0,
    ''' where nothing else is done.
    ''' </summary>
    Private Sub GcTabControl2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcTabControl2.Click
        If Me.Cursor = Cursors.WaitCursor Then
            Exit Sub
        End If

        ImageKit3.Edit.EditKind = Newtone.ImageKit.Win.KindOfEdit.NoneEdit

        If GcTabControl2.SelectedIndex = 0 Then Exit Sub

        ' While GcTabControl1 is on tab 2, only the prompt to press the button for the wanted
        ' operation is shown, and the selected image in Label14 is cleared.
        If GcTabControl1.SelectedIndex = 2 Then
            info3.Text = "希望する操作のボタンを"
            info4.Text = "押して下さい。"
            info5.Text = ""
            info6.Text = ""
            Label14.Text = ""

            Exit Sub
        End If
        ' Tabs are told apart by their caption text, so a renamed tab no longer matches. "ライン、囲線"
        ' (lines, frames) shows IkToolBar2's drawing buttons, and "背景" (background) fills
        ' ComboBox7.
        If GcTabControl2.SelectedTab.Text = "ライン、囲線" Then
            IkToolBar2.ButtonBackColorVisible = True
            IkToolBar2.ButtonEllipseVisible = True
            IkToolBar2.ButtonFillVisible = True
            IkToolBar2.ButtonForeColorVisible = True
            IkToolBar2.ButtonLineVisible = True
            IkToolBar2.ButtonRectangleVisible = True
            IkToolBar2.PenWidthBoxVisible = True
            IkToolBar2.ButtonSelectVisible = True
            IkToolBar2.ButtonMultiSelectVisible = True
            IkToolBar2.ButtonPropertiesVisible = True
        ElseIf GcTabControl2.SelectedTab.Text = "背景" Then
            Dim fstr As String

            ComboBox7.Items.Clear()

            LabelFrameGap = 8

            If PaperType = 3 Or PaperType = 6 Or PaperType = 9 Then
                fstr = Application.StartupPath & "\Background\Square"
            Else
                fstr = Application.StartupPath & "\Background\Rectangular"
            End If

            ' PaperType 7 offers only background colour, spread 26 (the cover spread) offers
            ' colour or cover, and other spreads offer colour or pattern. "背景色" (background
            ' colour) is always selected at the end.
            If PaperType = 7 Then
                ComboBox7.Items.Add("背景色")
                ComboBox7.Text = "背景色"
            ElseIf LabelPageSize = 26 Then
                ComboBox7.Items.Add("背景色")
                ComboBox7.Items.Add("表紙")
            Else
                ComboBox7.Items.Add("背景色")
                ComboBox7.Items.Add("背景模様")
            End If
            ComboBox7.Text = "背景色"
        End If

    End Sub

    ''' <summary>
    ''' Shows the thumbnails of the stamp subfolder named by ComboBox8's text in Thumbnail2, with
    ''' its cache in thumbnail.net inside that subfolder. Unlike Thumbnail1, Thumbnail2 allows drop.
    ''' </summary>
    Private Sub ComboBox8_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox8.SelectedIndexChanged
        Dim spati As String
        spati = Application.StartupPath

        Dim preCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        Dim sfullpath As String = spati & "\stamp\" & ComboBox8.Text

        ' Reload thumbnails
        If Thumbnail2.ThumbnailFile.Length > 0 Then
            ' The previous folder's cache file is updated before FilePath moves to the new folder.
            Thumbnail2.UpdateThumbnailFile()
        End If
        Thumbnail2.FilePath = sfullpath
        Thumbnail2.ThumbnailFile = sfullpath & "\thumbnail.net"
        Thumbnail2.GetFiles()
        Thumbnail2.EnableSelectMultiFiles = False
        Thumbnail2.EnableMouseWheel = True
        Thumbnail2.EnableArrowKeys = True
        Thumbnail2.EnableMouseMoveButton = False
        Thumbnail2.AllowDrag = True
        Thumbnail2.AllowDrop = True
        Cursor.Current = preCursor
        Thumbnail2.Display()

    End Sub

    ''' <summary>
    ''' gccol is set to 1 by the font picker's click and enter events and by NumericUpDown2's focus
    ''' and mouse events. The change handlers act only while gccol is 1 and reset it to 0, so a
    ''' change raised without such an event does not call texth.
    ''' </summary>
    Private Sub GcFontPicker1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcFontPicker1.Click
        gccol = 1
    End Sub

    Private Sub GcFontPicker1_Enter1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcFontPicker1.Enter
        gccol = 1
    End Sub

    Private Sub GcFontPicker1_SelectedFontChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcFontPicker1.SelectedFontChanged
        ' A change made after such an event unchecks CheckBox2 before texth runs, then clears
        ' gccol, so the next change needs another interaction.
        If gccol = 1 Then
            If CheckBox2.Checked = True Then
                CheckBox2.Checked = False
            End If
            texth()
            gccol = 0
        End If
    End Sub

    Private Sub NumericUpDown2_GotFocus1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown2.GotFocus
        gccol = 1
    End Sub

    Private Sub NumericUpDown2_MouseClick1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NumericUpDown2.MouseClick
        gccol = 1
    End Sub
    Private Sub NumericUpDown2_MouseDown1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NumericUpDown2.MouseDown
        gccol = 1
    End Sub
    Private Sub NumericUpDown2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown2.ValueChanged
        ' Same rule as GcFontPicker1_SelectedFontChanged, applied to NumericUpDown2's value.
        If gccol = 1 Then
            If CheckBox2.Checked = True Then
                CheckBox2.Checked = False
            End If
            texth()
            gccol = 0
        End If
    End Sub

    ''' <summary>
    ''' NumericUpDown3's focus and click events set gccol to 1 in the same way.
    ''' </summary>
    Private Sub NumericUpDown3_GotFocus1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown3.GotFocus
        gccol = 1
    End Sub

    Private Sub NumericUpDown3_MouseClick1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NumericUpDown3.MouseClick
        gccol = 1
    End Sub

End Class
