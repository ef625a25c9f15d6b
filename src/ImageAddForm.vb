''' <summary>
''' Lets the user browse a folder of images in a thumbnail grid, check a picked image's pixel size
''' against limits that depend on PaperType, and bring it into the Gdata folder under the startup
''' path and sfilename. Picking a thumbnail raises SelectFile, which loads the file into ImageKit1.
''' An oversized image can be scaled down and saved as JPEG straight away. An image within the
''' limits is only recorded in Label4 and Label7, so that GcShapeButton2 can copy it unchanged. The
''' wait cursor also serves as a busy flag: GcShapeButton2, 3 and 4 return early while it is shown.
''' Closing through GcShapeButton4 reloads Form1's thumbnail list from the same Gdata folder when
''' Form1.Panel5 is visible.
''' </summary>
Public Class ImageAddForm
    Private gImageNumber As Integer

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Closes with an OK result, then shows the form referred to as data.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
        data.Show()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub Command1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.WaitCursor
        Dim str As String
        str = Application.StartupPath()
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub ImageAddForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs as an MDI child of Mmain, flips the control box from its designer setting and pins
        ' the window near the top-left corner, with a fixed 4x4 thumbnail grid.
        Me.MdiParent = Mmain
        Me.ControlBox = Not Me.ControlBox
        Me.Location = New Point(10, 10)
        Me.Top = 10
        Me.Left = 10
        ImageKitThumb2.ColCount = 4
        ImageKitThumb2.RowCount = 4

        ' Label5 holds the folder being browsed and Label4 the accepted source path. Both start
        ' empty, so GcShapeButton3 first opens at C:\ and GcShapeButton2 does nothing until a
        ' valid pick.
        Label5.Text = ""
        Label4.Text = ""

        Form1.Top = 0
        Form1.Left = 0

        Mmain.VerticalScroll.Visible = False
        Mmain.HorizontalScroll.Visible = False
    End Sub

    Private Sub ImageKitThumb2_EndLoadFile(ByVal sender As Object, ByVal e As AxIMAGEKIT7THUMBLib._IImageKitThumbEvents_EndLoadFileEvent) Handles ImageKitThumb2.EndLoadFile
        ' Loading Message
        Me.Cursor = Cursors.WaitCursor
        ' Shows a running count such as 3 / 20 from e.imageNumber and e.maxImage. DoEvents
        ' repaints the label while loading continues. GcShapeButton3_Click resets the wait cursor
        ' set here once Display returns.
        Label1.Text = "読み込みファイル：" & e.imageNumber & " / " & e.maxImage
        Application.DoEvents()
    End Sub

    Private Sub GcShapeButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton4.Click
        ' Ignored while a load or resize is in progress, which the wait cursor signals.
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        Me.Close()
        ' Form1's list is rebuilt only when its Panel5 is showing.
        If Form1.Panel5.Visible = True Then
            Me.Cursor = Cursors.WaitCursor
            ' Detaches and empties Form1's thumbnail list before it is pointed at the Gdata
            ' folder.
            Form1.ImageKitThumb1.ThumbnailFile = ""
            Form1.ImageKitThumb1.Clear()
            If Trim(Form1.ImageKitThumb1.ThumbnailFile) <> "" Then
                Form1.ImageKitThumb1.UpdateThumbnailFile()
            End If

            Form1.ComboBox4.Text = "１面"
            Form1.ComboBox4.Enabled = True
            LabelFrameGap = 3
            Dim aplus_path As String
            aplus_path = Application.StartupPath()


            ' The main list reloads from the job's Gdata folder, so files saved or copied here
            ' appear.
            Form1.ImageKitThumb1.FilePath = aplus_path & "\" & sfilename & "\Gdata"
            ' The thumbnail cache for the main list is kept inside Gdata itself.
            Form1.ImageKitThumb1.ThumbnailFile = aplus_path & "\" & sfilename & "\Gdata\thumbnail.dat"
            ' GetFiles lists the folder using this sort, so it has to be set before that call.
            Form1.ImageKitThumb1.Sort = IMAGEKIT7THUMBLib.SortConstants.ikSortModifiedTime
            Form1.ImageKitThumb1.GetFiles()

            Form1.Label24.Text = "スタンプ"
            ' Display runs after GetFiles so that the grid shows the newly listed files.
            Form1.ImageKitThumb1.Display()

            Form1.Cursor = Cursors.Default
            Form1.Label23.Text = "利用可能な画像一覧"
            Form1.GcShapeButton7.Visible = False
            Form1.GcShapeButton12.Visible = True
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub ImageKitThumb2_SelectFile(ByVal sender As Object, ByVal e As AxIMAGEKIT7THUMBLib._IImageKitThumbEvents_SelectFileEvent) Handles ImageKitThumb2.SelectFile
        Dim ans As DialogResult
        Dim imagemessege As String
        Dim imagechk As String
        Dim imgD As Single
        Dim imgD2 As Single
        ' Label4 is cleared before the size checks and gets the full source path only once the
        ' image passes them. GcShapeButton2_Click treats a non-empty Label4 as a selection.
        Label4.Text = ""

        ' The source path is plain concatenation of e.pathName and e.fileName, the same form
        ' stored in Label4 at the end.
        ImageKit1.File.FileName = e.pathName & e.fileName

        Me.Cursor = Cursors.WaitCursor
        ImageKit1.File.LoadFile()
        Me.Cursor = Cursors.Default

        ' PaperType 1, 2 and 4 allow up to 4300x3000 pixels, and every other value uses 2816x2112.
        ' Both branches share the 250x100 minimum.
        If PaperType = 1 Or PaperType = 2 Or PaperType = 4 Then

            ' Either side over its limit counts as too large, so 4400x2000 fails on width alone.
            ' The dialog defaults to Cancel, which deselects the thumbnail and leaves Label4
            ' empty.
            If ImageKit1.ImageWidth > 4300 Or ImageKit1.ImageHeight > 3000 Then
                imagemessege = " 選択された画像が大き過ぎます。4300pix×3000pix以下に調整してコピーする場合はOKボタンを押してください。"
                ans = MessageBox.Show(imagemessege, "zaldador", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                ''キャンセルボタンが押されたら戻る
                If ans = System.Windows.Forms.DialogResult.Cancel Then
                    ImageKitThumb2.DeSelectImage(e.imageNumber)

                    Exit Sub
                ElseIf ans = System.Windows.Forms.DialogResult.OK Then
                    ''横長さの比率が上限の比率より大きい場合
                    If ImageKit1.ImageWidth / 4300 > ImageKit1.ImageHeight / 3000 Then
                        Me.Cursor = Cursors.WaitCursor
                        ' An image wider than the 4300:3000 ratio is scaled by width. For example,
                        ' 6000x4000 gives imgD ≈ 0.7167, which yields 4300x2867.
                        imgD = 4300 / ImageKit1.ImageWidth
                        ImageKit1.Effect.Resize(CInt(ImageKit1.ImageWidth * imgD), CInt(ImageKit1.ImageHeight * imgD), True)
                        ImageKit1.Refresh()

                        Me.Cursor = Cursors.Default
                    Else
                        Me.Cursor = Cursors.WaitCursor

                        ' Any other image is scaled by height. For example, 3000x4500
                        ' gives imgD2 ≈ 0.6667, which yields 2000x3000.
                        imgD2 = 3000 / ImageKit1.ImageHeight
                        ImageKit1.Effect.Resize(CInt(ImageKit1.ImageWidth * imgD2), CInt(ImageKit1.ImageHeight * imgD2), True)
                        ImageKit1.Refresh()

                        Me.Cursor = Cursors.Default
                    End If

                    ' The scaled image is written under the source's file name into the job's
                    ' Gdata folder. The source file itself is not written.
                    ImageKit1.File.FileName = Application.StartupPath() & "\" & sfilename & "\Gdata\" & e.fileName

                    ' Only 24-bit colour and 8-bit grayscale are saved, both as JPEG at quality
                    ' 100. Any other depth shows an error and returns without saving or
                    ' deselecting.
                    If ImageKit1.BitCount = 24 Then 'カラーの場合
                        ImageKit1.File.JpegQuality = 100
                        Call ImageKit1.File.SaveFile(IMAGEKIT7Lib.SaveFileConstants.ikSaveAsJpeg)
                    ElseIf ImageKit1.BitCount = 8 And ImageKit1.Gray = True Then ''''グレー
                        ImageKit1.File.JpegQuality = 100
                        Call ImageKit1.File.SaveFile(IMAGEKIT7Lib.SaveFileConstants.ikSaveAsJpeg)
                    Else
                        MsgBox("Jpegイメージは24ビットカラーまたは8ビットグレースケールでなければなりません")
                        Exit Sub
                    End If
                    MessageBox.Show("保存が完了しました。")

                    ' After a resize and save, the pick is deselected and Label4 stays empty, so
                    ' GcShapeButton2 has nothing to copy. The file is already in Gdata.
                    ImageKitThumb2.DeSelectImage(e.imageNumber)
                    Exit Sub
                End If
            ElseIf ImageKit1.ImageWidth < 250 Or ImageKit1.ImageHeight < 100 Then
                imagechk = " 選択された画像の大きさ、解像度が足りません。" & vbLf & "印刷品質に問題が発生する場合があります。"
                ans = MessageBox.Show(imagechk, "zaldador", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

                ImageKitThumb2.DeSelectImage(e.imageNumber)

                Exit Sub
            End If
        Else
            ' Same flow as the branch above, with the 2816x2112 limit.
            If ImageKit1.ImageWidth > 2816 Or ImageKit1.ImageHeight > 2112 Then
                imagemessege = " 選択された画像が大き過ぎます。2816pix×2112pix以下に調整してコピーする場合はOKボタンを押してください。"
                ans = MessageBox.Show(imagemessege, "zaldador", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                ''キャンセルボタンが押されたら戻る
                If ans = System.Windows.Forms.DialogResult.Cancel Then
                    ImageKitThumb2.DeSelectImage(e.imageNumber)

                    Exit Sub
                ElseIf ans = System.Windows.Forms.DialogResult.OK Then
                    ''横長さの比率が上限の比率より大きい場合
                    If ImageKit1.ImageWidth / 2816 > ImageKit1.ImageHeight / 2112 Then
                        Me.Cursor = Cursors.WaitCursor
                        ' For example, 5632x2112 gives ratios of 2.0 against 1.0, so imgD = 0.5
                        ' and the result is 2816x1056.
                        imgD = 2816 / ImageKit1.ImageWidth
                        ImageKit1.Effect.Resize(CInt(ImageKit1.ImageWidth * imgD), CInt(ImageKit1.ImageHeight * imgD), True)
                        ImageKit1.Refresh()

                        Me.Cursor = Cursors.Default
                    Else
                        Me.Cursor = Cursors.WaitCursor

                        ' For example, 2000x4224 gives imgD2 = 0.5, which yields 1000x2112.
                        imgD2 = 2112 / ImageKit1.ImageHeight
                        ImageKit1.Effect.Resize(CInt(ImageKit1.ImageWidth * imgD2), CInt(ImageKit1.ImageHeight * imgD2), True)
                        ImageKit1.Refresh()

                        Me.Cursor = Cursors.Default
                    End If

                    ImageKit1.File.FileName = Application.StartupPath() & "\" & sfilename & "\Gdata\" & e.fileName

                    If ImageKit1.BitCount = 24 Then 'カラーの場合
                        ImageKit1.File.JpegQuality = 100
                        Call ImageKit1.File.SaveFile(IMAGEKIT7Lib.SaveFileConstants.ikSaveAsJpeg)
                    ElseIf ImageKit1.BitCount = 8 And ImageKit1.Gray = True Then ''''グレー
                        ImageKit1.File.JpegQuality = 100
                        Call ImageKit1.File.SaveFile(IMAGEKIT7Lib.SaveFileConstants.ikSaveAsJpeg)
                    Else
                        MsgBox("Jpegイメージは24ビットカラーまたは8ビットグレースケールでなければなりません")
                        Exit Sub
                    End If
                    MessageBox.Show("保存が完了しました。")

                    ImageKitThumb2.DeSelectImage(e.imageNumber)
                    Exit Sub
                End If
            ElseIf ImageKit1.ImageWidth < 250 Or ImageKit1.ImageHeight < 100 Then
                imagechk = " 選択された画像の大きさ、解像度が足りません。" & vbLf & "印刷品質に問題が発生する場合があります。"
                ans = MessageBox.Show(imagechk, "zaldador", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

                ImageKitThumb2.DeSelectImage(e.imageNumber)

                Exit Sub
            End If
        End If
        ' Reached only for images within the limits. Label7 keeps the bare name for the copy
        ' target, and Label4 the full source path.
        Label7.Text = e.fileName
        Label4.Text = e.pathName & e.fileName
    End Sub

    Private Sub GcShapeButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton3.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        Dim myFBD As New System.Windows.Forms.FolderBrowserDialog

        myFBD.Description = "フォルダを指定してください。"

        myFBD.RootFolder = System.Environment.SpecialFolder.Desktop

        ' Reopens at the last chosen folder, or at C:\ on first use.
        If Label5.Text = "" Then
            myFBD.SelectedPath = "C:\"
        Else
            myFBD.SelectedPath = Label5.Text
        End If

        myFBD.ShowNewFolderButton = False
        If myFBD.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            Label5.Text = myFBD.SelectedPath

            ' The grid is emptied and set to 760x450 with 4x4 cells before the new folder loads.
            ImageKitThumb2.Clear()

            ImageKitThumb2.Size = New Size(760, 450)
            ImageKitThumb2.ColCount = 4
            ImageKitThumb2.RowCount = 4

            ' Writes the previous folder's cache while ThumbnailFile still names it, before it is
            ' switched below.
            If (Trim(ImageKitThumb2.ThumbnailFile) <> "") Then
                ImageKitThumb2.UpdateThumbnailFile()
            End If 'サムネールファイルの更新


            ImageKitThumb2.FilePath = Label5.Text
            ' Each browsed folder keeps its own thumbnail.dat cache inside it.
            ImageKitThumb2.ThumbnailFile = Label5.Text & "\thumbnail.dat"

            ImageKitThumb2.Sort = IMAGEKIT7THUMBLib.SortConstants.ikSortModifiedTime
            ImageKitThumb2.GetFiles()
            ImageKitThumb2.Display()
            ' Set after loading, so it replaces any progress count written by EndLoadFile.
            Label1.Text = "利用可能な画像一覧"
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub GcShapeButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton2.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        Dim kk As String
        kk = Application.StartupPath()

        ' An empty Label4 means no pick has passed the size checks.
        If Label4.Text = "" Then
            Exit Sub
        Else
            ' Copies the original bytes unchanged into Gdata under the name in Label7. The True
            ' flag overwrites a file of that name. Any failed copy raises out of this handler
            ' before the message is shown.
            System.IO.File.Copy(Label4.Text, kk & "\" & sfilename & "\Gdata\" & Label7.Text, True)
            MessageBox.Show("コピーが完了しました。")
        End If


    End Sub

    ''' <summary>
    ''' Nothing is done when loading starts. Progress is reported only from EndLoadFile.
    ''' </summary>
    Private Sub ImageKitThumb2_StartLoadFile(ByVal sender As Object, ByVal e As AxIMAGEKIT7THUMBLib._IImageKitThumbEvents_StartLoadFileEvent) Handles ImageKitThumb2.StartLoadFile

    End Sub
    Private Sub Label8_Click(sender As Object, e As EventArgs) Handles Label8.Click

    End Sub
End Class
