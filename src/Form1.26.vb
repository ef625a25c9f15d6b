' Event handlers for the album layout form. The sgr buttons turn the ComboBox2 choice into a
' GuideFormat number and call loadg. The thumbnail handlers load the picked image into ImageKit1;
' the Thumbnail3 one also resizes it, saves it as the current page's background and reloads it
' into the ImageKit3 editor. The page-count buttons change PhotoCount, rewrite the .np2 settings
' file and go back to page 1. GcShapeButton20 uses its own caption as the copy/paste state. All
' file paths are built from Application.StartupPath, sfilename and LabelPageSize.
Imports GrapeCity.Win.Buttons
Imports Jiun.Windows.Forms
Imports System.Drawing.Text
Imports Newtone.ImageKit.Win
Imports Newtone.ImageKit
Imports IMAGEKIT7Lib
Imports AxIMAGEKIT7Lib
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The choice depends on both the button and ComboBox2: "４面" gives 7 and "８面" gives 11. If the
    ''' text matches none of the three options, GuideFormat keeps its previous value but loadg still
    ''' runs.
    ''' </summary>
    Private Sub sgr3_Click(sender As System.Object, e As System.EventArgs) Handles sgr3.Click
        If ComboBox2.Text = "４面" Then
            GuideFormat = 7
        ElseIf ComboBox2.Text = "６面" Then
            GuideFormat = 9
        ElseIf ComboBox2.Text = "８面" Then
            GuideFormat = 11
        End If
        Call loadg()
    End Sub

    ''' <summary>
    ''' Each option maps one step above sgr3's value: "４面" 8, "６面" 10, "８面" 12.
    ''' </summary>
    Private Sub sgr4_Click(sender As System.Object, e As System.EventArgs) Handles sgr4.Click
        If ComboBox2.Text = "４面" Then
            GuideFormat = 8
        ElseIf ComboBox2.Text = "６面" Then
            GuideFormat = 10
        ElseIf ComboBox2.Text = "８面" Then
            GuideFormat = 12
        End If
        Call loadg()
    End Sub

    ''' <summary>
    ''' Only "６面" gives 11. Any other text, including "４面" or an empty box, falls to 13.
    ''' </summary>
    Private Sub sgr5_Click(sender As System.Object, e As System.EventArgs) Handles sgr5.Click
        If ComboBox2.Text = "６面" Then
            GuideFormat = 11
        Else
            GuideFormat = 13
        End If
        Call loadg()
    End Sub

    ''' <summary>
    ''' As in sgr5: "６面" gives 12, everything else gives 14.
    ''' </summary>
    Private Sub sgr6_Click(sender As System.Object, e As System.EventArgs) Handles sgr6.Click
        If ComboBox2.Text = "６面" Then
            GuideFormat = 12
        Else
            GuideFormat = 14
        End If
        Call loadg()
    End Sub

    ''' <summary>
    ''' sgr7 and sgr8 set a fixed format and ignore ComboBox2.
    ''' </summary>
    Private Sub sgr7_Click(sender As System.Object, e As System.EventArgs) Handles sgr7.Click
        GuideFormat = 15
        Call loadg()

    End Sub

    Private Sub sgr8_Click(sender As System.Object, e As System.EventArgs) Handles sgr8.Click
        GuideFormat = 16
        Call loadg()


    End Sub

    Private Sub Thumbnail2_SelectFile(sender As System.Object, e As Newtone.ImageKit.Win.ThumbnailEventArgs) Handles Thumbnail2.SelectFile

        ' An ImageNumber of -1 returns before the label or ImageKit1 is touched.
        If e.ImageNumber = -1 Then Exit Sub
        ' The full path is the thumbnail folder and the file name joined with a backslash. The
        ' same string is shown in the label and loaded.
        Label54.Text = Thumbnail2.FilePath & "\" & e.FileName
        ImageKit1.File.FileName = Thumbnail2.FilePath & "\" & e.FileName
        ImageKit1.File.LoadFile()

    End Sub

    ''' <summary>
    ''' The picked image becomes the background of the current page. It is loaded, resized, saved as
    ''' a JPEG in np1data, then reloaded into ImageKit3, so the saved file is what the editor shows.
    ''' </summary>
    Private Sub Thumbnail3_SelectFile(sender As System.Object, e As Newtone.ImageKit.Win.ThumbnailEventArgs) Handles Thumbnail3.SelectFile

        If e.ImageNumber = -1 Then Exit Sub

        Label42.Text = Thumbnail3.FilePath & "\" & e.FileName

        ImageKit1.File.FileName = Thumbnail3.FilePath & "\" & e.FileName
        ImageKit1.File.LoadFile()

        Dim slm As String = Application.StartupPath
        Dim selectFileName2 As String = slm & "\Background\Square\背景色\"
        LayerControl1.Visible = False
        ' Page 26 is sized from the Header dimensions and every other page from the Photo
        ' dimensions. The same choice is made again for the resize below.
        If LabelPageSize = 26 Then
            ' ImageKit3 is fitted inside Panel1 at 99% and at the layout's aspect ratio. It first
            ' tries to fill the width and falls back to the height if that overflows. Example:
            ' Panel1 1000x600 with Header 300x200 gives 990x660; 660 > 600, so the result is
            ' 891x594.
            If ImageKit3.Width < Panel1.Height * 0.99 * (HeaderWidth / HeaderHeight) Then
                ImageKit3.Height = Panel1.Width * 0.99 * (HeaderHeight / HeaderWidth)
                ImageKit3.Width = Panel1.Width * 0.99
                If Panel1.Height < ImageKit3.Height Then
                    ImageKit3.Height = Panel1.Height * 0.99
                    ImageKit3.Width = Panel1.Height * 0.99 * (HeaderWidth / HeaderHeight)
                End If
            Else
                ' Height-first branch: fill 99% of the panel height, then fall back to a width fit
                ' if the width overflows.
                ImageKit3.Height = Panel1.Height * 0.99
                ImageKit3.Width = Panel1.Height * 0.99 * (HeaderWidth / HeaderHeight)
                If Panel1.Width < ImageKit3.Width Then
                    ImageKit3.Height = Panel1.Width * 0.99 * (HeaderHeight / HeaderWidth)
                    ImageKit3.Width = Panel1.Width * 0.99
                End If
            End If
        Else
            ' Same fitting as the page-26 branch, using PhotoWidth/PhotoHeight.
            If ImageKit3.Width < Panel1.Height * 0.99 * (PhotoWidth / PhotoHeight) Then
                ImageKit3.Height = Panel1.Width * 0.99 * (PhotoHeight / PhotoWidth)
                ImageKit3.Width = Panel1.Width * 0.99
                If Panel1.Height < ImageKit3.Height Then
                    ImageKit3.Height = Panel1.Height * 0.99
                    ImageKit3.Width = Panel1.Height * 0.99 * (PhotoWidth / PhotoHeight)
                End If
            Else
                ImageKit3.Height = Panel1.Height * 0.99
                ImageKit3.Width = Panel1.Height * 0.99 * (PhotoWidth / PhotoHeight)
                If Panel1.Width < ImageKit3.Width Then
                    ImageKit3.Height = Panel1.Width * 0.99 * (PhotoHeight / PhotoWidth)
                    ImageKit3.Width = Panel1.Width * 0.99
                End If

            End If

        End If

        If LabelPageSize = 26 Then

            ' The background is stored at three times the layout size, e.g. 300x200 becomes
            ' 900x600. Resize runs before SaveFile so the file holds the enlarged image.
            ImageKit1.Effect.Resize(HeaderWidth * 3, HeaderHeight * 3)
        Else

            ImageKit1.Effect.Resize(PhotoWidth * 3, PhotoHeight * 3)
        End If
        ImageKit1.Refresh()
        ' The file is named after the page number, e.g. page 3 gives np1data\3-b.jpg, and is
        ' overwritten each time a background is picked for that page.
        ImageKit1.File.FileName = slm & "\" & sfilename & "\np1data\" & LabelPageSize & "-b.jpg"
        ' Quality is set before SaveFile so the JPEG is written at maximum quality.
        ImageKit1.File.JpegQuality = 100
        ImageKit1.File.SaveFile()

        ' ImageKit3 loads the file just saved, so SaveFile must finish before this line.
        ImageKit3.File.FileName = slm & "\" & sfilename & "\np1data\" & LabelPageSize & "-b.jpg"
        ImageKit3.File.LoadImageFromFile()
        ImageKit3.Display(DisplayMode.FitBestFit)
        ImageKit3.Refresh()
    End Sub


    ''' <summary>
    ''' The action depends on the kind of the selected object: a graphic opens gtool, text opens
    ''' textform, and anything else gets the library's property dialog.
    ''' </summary>
    Private Sub ImageKit3_DoubleClick(sender As Object, e As System.EventArgs) Handles ImageKit3.DoubleClick
        If ImageKit3.Edit.SelectedObjectKind = KindOfEdit.kindOfGraphic Then

            ' GuideToolFactor is set before gtool is shown and reloaded.
            GuideToolFactor = 1
            gtool.Show()
            gtool.Label5.Text = ""
            Dim slms As String = Application.StartupPath
            ' Only the file name of the selected image is kept, so gtool always looks in this
            ' project's Gdata folder. Label5 must be set before reload() is called.
            gtool.Label5.Text = slms & "\" & sfilename & "\Gdata\" & System.IO.Path.GetFileName(ImageKit3.Edit.SelectedObjectImageFileName)
            gtool.reload()
            Dim mslm As String = System.IO.Path.GetExtension(gtool.Label5.Text)
            ' The extension is upper-cased so ".png" and ".PNG" match alike. CheckBox1 is cleared
            ' in both cases but stays enabled only for non-PNG files.
            Select Case mslm.ToUpper
                Case ".PNG"
                    gtool.CheckBox1.Checked = False
                    gtool.CheckBox1.Enabled = False
                Case Else
                    gtool.CheckBox1.Checked = False
                    gtool.CheckBox1.Enabled = True
            End Select

        ElseIf ImageKit3.Edit.SelectedObjectKind = KindOfEdit.kindOfText Then
            textform.Show(Me)
            textform.RichTextBox1.Text = ImageKit3.Edit.SelectedObjectText
            ' AspectRatio is turned on after a text or other object is opened for editing.
            ImageKit3.Edit.AspectRatio = True
        Else
            ImageKit3.Edit.ShowPropertyDialog()
            ImageKit3.Edit.AspectRatio = True
        End If

    End Sub

    Private Sub dsent_Click(sender As Object, e As System.EventArgs) Handles dsent.Click
        ' savelf runs first. CaptionAreaFlag then takes the current page number before cart is
        ' reopened.
        Call savelf()
        CaptionAreaFlag = LabelPageSize
        ' cart is closed and shown again rather than just shown. Its three controls are hidden
        ' only after Show.
        cart.Close()
        cart.Show()
        rsetf = 1

        cart.Button5.Visible = False
        cart.CheckBox1.Visible = False
        cart.CheckBox2.Visible = False

    End Sub

    Private Sub IkToolBar1_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles IkToolBar1.ItemClicked

    End Sub

    Private Sub GcShapeButton4_Click_1(sender As System.Object, e As System.EventArgs) Handles GcShapeButton4.Click
        ' Answering No exits before anything is cleared. The clear cannot be undone.
        If MessageBox.Show("レイアウトをクリアすると元に戻せませんがよろしいですか？", "zaldador２", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
        Else
            Exit Sub
        End If

        ' Every annotation object is removed before the background is reset.
        ImageKit3.Edit.ClearAllObjects() '(すべてのオブジェクトを削除する)

        Dim slm As String = Application.StartupPath
        ' A "1white_s.jpg" background is used when it exists; otherwise "1white.jpg" is loaded.
        If System.IO.File.Exists(slm & "\Background\Square\背景色\" & "\1white_s.jpg") = True Then
            ImageKit1.File.FileName = slm & "\Background\Square\背景色\" & "\1white_s.jpg"

        Else
            ImageKit1.File.FileName = slm & "\Background\Square\背景色\" & "\1white.jpg"

        End If
        Dim selectFileName2 As String = slm & "\Background\Square\背景色\"
        ImageKit1.File.LoadFile()
        LayerControl1.Visible = False
        ' The same fitting as in Thumbnail3_SelectFile: ImageKit3 is sized to 99% of Panel1 at the
        ' Header or Photo aspect ratio.
        If LabelPageSize = 26 Then
            If ImageKit3.Width < Panel1.Height * 0.99 * (HeaderWidth / HeaderHeight) Then
                ImageKit3.Height = Panel1.Width * 0.99 * (HeaderHeight / HeaderWidth)
                ImageKit3.Width = Panel1.Width * 0.99
                If Panel1.Height < ImageKit3.Height Then
                    ImageKit3.Height = Panel1.Height * 0.99
                    ImageKit3.Width = Panel1.Height * 0.99 * (HeaderWidth / HeaderHeight)
                End If
            Else
                ImageKit3.Height = Panel1.Height * 0.99
                ImageKit3.Width = Panel1.Height * 0.99 * (HeaderWidth / HeaderHeight)
                If Panel1.Width < ImageKit3.Width Then
                    ImageKit3.Height = Panel1.Width * 0.99 * (HeaderHeight / HeaderWidth)
                    ImageKit3.Width = Panel1.Width * 0.99
                End If
            End If
        Else
            If ImageKit3.Width < Panel1.Height * 0.99 * (PhotoWidth / PhotoHeight) Then
                ImageKit3.Height = Panel1.Width * 0.99 * (PhotoHeight / PhotoWidth)
                ImageKit3.Width = Panel1.Width * 0.99
                If Panel1.Height < ImageKit3.Height Then
                    ImageKit3.Height = Panel1.Height * 0.99
                    ImageKit3.Width = Panel1.Height * 0.99 * (PhotoWidth / PhotoHeight)
                End If
            Else
                ImageKit3.Height = Panel1.Height * 0.99
                ImageKit3.Width = Panel1.Height * 0.99 * (PhotoWidth / PhotoHeight)
                If Panel1.Width < ImageKit3.Width Then
                    ImageKit3.Height = Panel1.Width * 0.99 * (PhotoHeight / PhotoWidth)
                    ImageKit3.Width = Panel1.Width * 0.99
                End If

            End If

        End If

        ' The white background is enlarged to three times the layout size. It then overwrites the
        ' page's -b.jpg, so the cleared page keeps a plain background on disk.
        If LabelPageSize = 26 Then

            ImageKit1.Effect.Resize(HeaderWidth * 3, HeaderHeight * 3)
        Else

            ImageKit1.Effect.Resize(PhotoWidth * 3, PhotoHeight * 3)
        End If
        ImageKit1.Refresh()
        ImageKit1.File.FileName = slm & "\" & sfilename & "\np1data\" & LabelPageSize & "-b.jpg"
        ImageKit1.File.JpegQuality = 100
        ImageKit1.File.SaveFile()

        ImageKit3.File.FileName = slm & "\" & sfilename & "\np1data\" & LabelPageSize & "-b.jpg"
        ImageKit3.File.LoadImageFromFile()
        ImageKit3.Display(DisplayMode.FitBestFit)



        ' Label14 is emptied as part of the reset.
        Label14.Text = ""

        'サムネール表示
        Dim slms As String = Application.StartupPath
        Dim ByFiles As String = slms & "\" & sfilename & "\" & "Gdata"

        ' UpdateThumbnailFile runs against the thumbnail file set earlier, before FilePath and
        ' ThumbnailFile below are pointed at this project's Gdata folder.
        If Thumbnail1.ThumbnailFile.Length > 0 Then '新しいフォルダにした場合thumbnailファイルを更新
            Thumbnail1.UpdateThumbnailFile()
        End If


        ' The current cursor is saved so it can be restored once the thumbnails are listed.
        Dim myCorsor As Cursor
        myCorsor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor


        Cursor.Current = Cursors.WaitCursor
        ' The folder and the thumbnail.net cache are set before GetFiles. Display is called last,
        ' after the browse options are applied.
        Thumbnail1.FilePath = ByFiles   'データーフォルダ
        Thumbnail1.ThumbnailFile = ByFiles & "\" & "thumbnail.net"
        Thumbnail1.GetFiles()
        Thumbnail1.EnableSelectMultiFiles = False
        Thumbnail1.EnableMouseWheel = True
        Thumbnail1.EnableArrowKeys = True
        Thumbnail1.EnableMouseMoveButton = False
        Thumbnail1.AllowDrag = True
        Thumbnail1.AllowDrop = False
        Thumbnail1.Display()
        Thumbnail1.Refresh()

        ' The cursor saved at the start is put back.
        Cursor.Current = myCorsor

    End Sub

    Private Sub GSBP1_Click(sender As Object, e As System.EventArgs) Handles GSBP1.Click

    End Sub

    Private Sub GcTabPage4_Click(sender As System.Object, e As System.EventArgs) Handles GcTabPage4.Click

    End Sub

    Private Sub Thumbnail1_Click(sender As System.Object, e As System.EventArgs) Handles Thumbnail1.Click

    End Sub

    Private Sub GcShapeButton5_Click_1(sender As System.Object, e As System.EventArgs) Handles GcShapeButton5.Click
        Call copyg()
    End Sub

    ''' <summary>
    ''' PhotoCount grows in steps set by ProductKind. Kind 1 adds 4 up to 32, kind 3 adds 8 up to
    ''' 16, and kind 4 adds 8 up to 32. At the limit a message is shown and nothing is saved.
    ''' </summary>
    Private Sub GcShapeButton17_Click(sender As System.Object, e As System.EventArgs) Handles GcShapeButton17.Click
        If ProductKind = 1 Then
            If PhotoCount = 32 Then
                MessageBox.Show("これ以上増やせません。")
                Exit Sub
            End If
            ' savelf is called after PhotoCount has changed.
            PhotoCount = PhotoCount + 4
            Call savelf()

        ElseIf ProductKind = 2 Then
            ' Kind 2 adds 8, except 28 goes to 32, up to 48: 20, 28, 32, 40, 48.
            If PhotoCount = 48 Then
                MessageBox.Show("これ以上増やせません。")
                Exit Sub
            End If
            If PhotoCount = 28 Then
                PhotoCount = PhotoCount + 4
                Call savelf()

            Else
                PhotoCount = PhotoCount + 8
                Call savelf()

            End If
        ElseIf ProductKind = 3 Then
            If PhotoCount = 16 Then
                MessageBox.Show("これ以上増やせません。")
                Exit Sub
            End If
            PhotoCount = PhotoCount + 8
            Call savelf()

        ElseIf ProductKind = 4 Then
            If PhotoCount = 32 Then
                MessageBox.Show("これ以上増やせません。")
                Exit Sub
            End If
            PhotoCount = PhotoCount + 8
            Call savelf()

        End If

        ' The .np2 file is rewritten for every ProductKind, even one not listed above. In that
        ' case PhotoCount is unchanged and savelf is not called.
        Dim slm As String = Application.StartupPath
        ' False opens the file for overwrite, not append. It is written in Shift_JIS with sixteen
        ' values, one per line, in the fixed order below.
        Dim sw As New System.IO.StreamWriter _
              (slm & "\" & sfilename & ".np2", False, System.Text.Encoding.GetEncoding("shift_jis"))
        sw.WriteLine(PaperType)
        sw.WriteLine(ProductKind)
        sw.WriteLine(PhotoCount) 'アルバムのサイズ(p)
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
        GSBset()
        ' After a count change the view returns to page 1. LabelPageSize and pagesetl are set
        ' before pageset runs.
        LabelPageSize = 1
        pagesetl = GSBP1.Left
        pageset()
        ' ProductKind is checked before PaperType, so kind 3 shows its count even with paper type
        ' 7. Paper type 7 always shows 20 pages, and every other case leaves both total labels
        ' blank.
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

        Call setps()
        Call loaddeta2()


    End Sub

    ''' <summary>
    ''' This is the reverse of GcShapeButton17. Kind 1 removes 4 down to 16, kind 3 removes 8 down
    ''' to 8, and kind 4 removes 8 down to 16.
    ''' </summary>
    Private Sub GcShapeButton18_Click(sender As System.Object, e As System.EventArgs) Handles GcShapeButton18.Click
        If ProductKind = 1 Then
            If PhotoCount = 16 Then
                MessageBox.Show("これ以上減らせません。")
                Exit Sub
            End If
            PhotoCount = PhotoCount - 4
            Call savelf()

        ElseIf ProductKind = 2 Then
            ' Kind 2 steps down 48, 40, 32, 28, 20. Only 32 drops by 4 and the rest drop by 8, the
            ' mirror of the increase.
            If PhotoCount = 20 Then
                MessageBox.Show("これ以上減らせません。")
                Exit Sub
            End If
            If PhotoCount = 32 Then
                PhotoCount = PhotoCount - 4
                Call savelf()

            Else
                PhotoCount = PhotoCount - 8
                Call savelf()

            End If
        ElseIf ProductKind = 3 Then
            If PhotoCount = 8 Then
                MessageBox.Show("これ以上減らせません。")
                Exit Sub
            End If
            PhotoCount = PhotoCount - 8
            Call savelf()

        ElseIf ProductKind = 4 Then
            If PhotoCount = 16 Then
                MessageBox.Show("これ以上減らせません。")
                Exit Sub
            End If
            PhotoCount = PhotoCount - 8
            Call savelf()

        End If

        ' As in the increase handler, the .np2 file is overwritten in Shift_JIS with the same
        ' sixteen lines in the same order.
        Dim slm As String = Application.StartupPath
        Dim sw As New System.IO.StreamWriter _
              (slm & "\" & sfilename & ".np2", False, System.Text.Encoding.GetEncoding("shift_jis"))
        sw.WriteLine(PaperType)
        sw.WriteLine(ProductKind)
        sw.WriteLine(PhotoCount) 'アルバムのサイズ(p)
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
        GSBset()
        LabelPageSize = 1
        pagesetl = GSBP1.Left
        pageset()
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

        Call setps()
        Call loaddeta2()


    End Sub

    ''' <summary>
    ''' The button caption is the state. With the copy caption, the current page is copied and the
    ''' caption switches to paste. With the paste caption, the progress dialog is set up for
    ''' pasting. Any other caption skips both branches.
    ''' </summary>
    Private Sub GcShapeButton20_Click(sender As System.Object, e As System.EventArgs) Handles GcShapeButton20.Click
        Dim slm As String = Application.StartupPath
        If GcShapeButton20.Text = "　　　レイアウトすべてのコピー" Then
            utoolf = 1
            ' The page's annotations are saved as Gdata\<sfilename>.<page>, e.g. ".5" for page 5,
            ' before that file is copied to ".b1".
            ImageKit3.Edit.AnnotationFileName = slm & "\" & sfilename & "\Gdata\" & sfilename & "." & LabelPageSize
            ImageKit3.Edit.SaveAnnotationFile()
            Dim fi As New System.IO.FileInfo(slm & "\" & sfilename & "\Gdata\" & sfilename & "." & LabelPageSize)
            '同名のファイルが存在する時は、上書きする
            fi.CopyTo(slm & "\" & sfilename & "\Gdata\" & sfilename & ".b1", True)

            Dim fj As New System.IO.FileInfo(slm & "\" & sfilename & "\np1data\" & LabelPageSize & "-b.jpg")


            ' The page background is copied to np1data\b1.jpg, overwriting any earlier copy. The
            ' ".b1" annotations and this image together hold the copied layout.
            fj.CopyTo(slm & "\" & sfilename & "\np1data\" & "b1.jpg", True)

            GcShapeButton20.Text = "　　コピーしたレイアウトの貼付"

        ElseIf GcShapeButton20.Text = "　　コピーしたレイアウトの貼付" Then
            ' The caption is not changed in this branch, so the button stays in paste mode.
            utoolf = 0
            progress.Show(Me)
            progress.Text = "レイアウトのコピー"


            progress.Label4.Visible = False
            progress.Label1.Visible = False
            progress.Label2.Visible = False
            progress.Label3.Visible = False

            ' The three progress buttons are stacked at x 60 and y 10, 36 and 62, with the four
            ' labels hidden.
            progress.GcShapeButton1.Location = New System.Drawing.Point(60, 10)
            progress.GcShapeButton2.Location = New System.Drawing.Point(60, 36)
            progress.GcShapeButton20.Location = New System.Drawing.Point(60, 62)
            progress.GcShapeButton1.Visible = True
            progress.GcShapeButton2.Visible = True
            progress.GcShapeButton20.Visible = True
            ' Panel3 and Panel2 are disabled while the progress dialog is open.
            Panel3.Enabled = False
            Panel2.Enabled = False

        End If
        ' CaptionFlag is reset and info1 and info2 are updated after either branch.
        CaptionFlag = 0
        info1.Update()
        info2.Update()

    End Sub

End Class
