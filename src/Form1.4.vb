' Saves the edited page in the ImageKit3 viewer as 300 dpi, quality-100 JPEG files in the
' project's np1data folder, and keeps layout state around that save. savelf writes the annotation
' layout file, draws the edit objects into the image, and then calls saveg. saveg either writes
' the whole image as the back cover or cuts it into a left and a right page named from Label18 and
' Label32. Before each write, CheckFileUsing test-renames the target, so a locked file shows a
' warning and nothing is saved. backup dumps layer geometry to a text file, loadt resets caption
' and guide state, and sizecht swaps the photo and header rectangles for the current paper type.
Imports System.Text
Imports System.IO
Imports Newtone.ImageKit.Win
Imports Newtone.ImageKit.File
Imports System.Drawing.Drawing2D
Imports Newtone.ImageKit.File.Formats
Imports Newtone.ImageKit.Win.Common
Imports IMAGEKIT7Lib
Imports IMAGEKIT7THUMBLib
Imports Jiun.Windows.Forms
Imports Jiun.Drawing
Imports System.Drawing.Printing
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "ファイルが使用中かを返す"
    ''' <summary>
    ''' ファイルが使用中かを返す
    ''' </summary>
    ''' <param name="vstrFilePath">対象のファイル</param>
    ''' <returns>使用中：True 未使用：False</returns>
    ''' <remarks></remarks>
    Private Function CheckFileUsing(ByVal vstrFilePath As String) As Boolean
        ' The original name is kept before any rename because MoveTo repoints this FileInfo at the
        ' new path, so vobjFileInfo.Name would end in .BK afterwards.
        Dim vobjFileInfo As New System.IO.FileInfo(vstrFilePath)
        Dim strName As String = vobjFileInfo.Name

        ' A missing file counts as not in use, so callers go on and create it.
        If vobjFileInfo.Exists = False Then Return False

        ' The rename to name.BK and straight back succeeds only if nothing blocks the move. Any
        ' exception is reported as in use, including one raised because a .BK file already exists.
        Try
            'リネームを行う（リネームが成功すれば未使用）
            vobjFileInfo.MoveTo(System.IO.Path.Combine( _
                vobjFileInfo.DirectoryName, vobjFileInfo.Name & ".BK"))
            vobjFileInfo.MoveTo(System.IO.Path.Combine( _
                vobjFileInfo.DirectoryName, strName))
            Return False
        Catch ex As Exception
            'リネーム失敗したらエラー
            Return True
        End Try
    End Function
#End Region

    '保存処理
    Sub saveg()

        ' Shows the busy message in info1/info2 and hides info3 to info6. The Update calls repaint
        ' them now, because the save below runs without returning to the message loop.
        info1.Visible = True
        info3.Visible = False
        info4.Visible = False
        info5.Visible = False
        info6.Visible = False
        info2.Text = "現在、保存作業中です。"
        info2.Visible = True
        info1.Update()
        info2.Update()

        Dim tmppath As String = Application.StartupPath
        Cursor = System.Windows.Forms.Cursors.WaitCursor
        LotLabel.Text = 0
        loga1.Text = 0
        loga2.Text = 0

        ' A page labelled 裏表紙 is saved whole. Any other page is treated as a two-page spread and
        ' split in half.
        If Label18.Text = "裏表紙" Then
            '裏表紙 保存
            Using bmp As Image = ImageKit3.Image
                ' The viewer image is copied into a new 32bpp ARGB bitmap stamped at 300 dpi, so
                ' the JPEG is written from that bitmap at that resolution.
                Using hB As New Bitmap(bmp.Size.Width, bmp.Size.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
                    hB.SetResolution(300.0F, 300.0F)

                    Using hG As Graphics = Graphics.FromImage(hB)

                        hG.DrawImage(bmp, New Rectangle(Point.Empty, bmp.Size))
                        ' Quality 100 is passed in a one-entry EncoderParameters set, and
                        ' GetEncoderInfo supplies the image/jpeg codec.
                        Dim quality As Integer = 100
                        Dim myEncoder As System.Drawing.Imaging.Encoder = _
                        System.Drawing.Imaging.Encoder.Quality
                        Dim myEncoderParameters As System.Drawing.Imaging.EncoderParameters = _
                        New System.Drawing.Imaging.EncoderParameters(1)
                        Dim myEncoderParameter As System.Drawing.Imaging.EncoderParameter = _
                        New System.Drawing.Imaging.EncoderParameter(myEncoder, quality)
                        myEncoderParameters.Param(0) = myEncoderParameter
                        '画像の圧縮形式のGUIDを調べて取得
                        Dim myImageCodecInfo As System.Drawing.Imaging.ImageCodecInfo = _
                            GetEncoderInfo("image/jpeg")

                        ' PaperType 7 names the back cover after Label32 when it has at least three
                        ' characters. Otherwise the fixed file h.jpg is overwritten.
                        If Module1.PaperType = 7 AndAlso Len(Me.Label32.Text) >= 3 Then
                            Dim strE As String = ""
                            Dim str1 As String = ""
                            strE = Me.Label32.Text
                            ' The file name is the label with its last three characters removed.
                            ' For example, a five-character label keeps its first two characters.
                            str1 = strE.Substring(0, Len(Me.Label32.Text) - 3)

                            If CheckFileUsing(tmppath & "\" & Module1.sfilename & "\np1data\" & str1 & ".jpg") = True Then
                                ' When the target is locked, nothing is written. The user is told
                                ' to restart or lighten the layout, and answering Yes opens the
                                ' Q&A page in the default browser.
                                If MessageBox.Show("メモリが不足しているため、保存ができません。ソフトを再起動して" & ControlChars.CrLf & _
                                                   "レイアウトしている画像枚数を減らすか、画像データの容量を小さくしてください。" & ControlChars.CrLf & _
                                                   "Q&Aを参照する場合か「はい」を押して下さい。", "zaldador２", _
                                                   MessageBoxButtons.YesNo) = DialogResult.Yes _
                                Then
                                    System.Diagnostics.Process.Start("http://www.photolab.example/qa2.html#soft_q12")
                                End If
                            Else
                                ' The check above uses backslashes and this save uses forward
                                ' slashes. Windows accepts both as separators, so both name the
                                ' same file.
                                hB.Save(tmppath & "/" & Module1.sfilename & "/np1data/" & str1 & ".jpg", _
                                        myImageCodecInfo, myEncoderParameters)
                            End If
                        Else
                            If CheckFileUsing(tmppath & "\" & Module1.sfilename & "\np1data\h.jpg") = True Then
                                If MessageBox.Show("メモリが不足しているため、保存ができません。ソフトを再起動して" & ControlChars.CrLf & _
                                                   "レイアウトしている画像枚数を減らすか、画像データの容量を小さくしてください。" & ControlChars.CrLf & _
                                                   "Q&Aを参照する場合か「はい」を押して下さい。", "zaldador２", _
                                                   MessageBoxButtons.YesNo) = DialogResult.Yes _
                                Then
                                    System.Diagnostics.Process.Start("http://www.photolab.example/qa2.html#soft_q12")
                                End If
                            Else
                                hB.Save(tmppath & "/" & Module1.sfilename & "/np1data/h.jpg", myImageCodecInfo, myEncoderParameters)
                            End If
                        End If
                    End Using
                End Using

            End Using

        Else
            'フルページ画像の２分割
            Using bmp As Image = ImageKit3.Image
                ' Each half is half the source width less 60 and the full height less 60, which
                ' trims 30 pixels from every side of each page. For example, a 2400x1700 spread
                ' gives 1140x1640 halves. The division yields a Double that is converted
                ' implicitly to Integer.
                Using hB As New Bitmap(bmp.Size.Width / 2 - 60, bmp.Size.Height - 60, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
                    hB.SetResolution(300.0F, 300.0F)

                    Using hG As Graphics = Graphics.FromImage(hB)

                        ' Drawing the full spread at (-30,-30) leaves source columns 30 to 1169
                        ' and rows 30 to 1669 in the bitmap (for the 2400x1700 example), which is
                        ' the left page.
                        Dim ppb3 As New Point(-30, -30)
                        Dim bmpsize As New Size
                        bmpsize.Width = bmp.Size.Width
                        bmpsize.Height = bmp.Size.Height
                        hG.DrawImage(bmp, New Rectangle(ppb3, bmpsize))

                        Dim quality As Integer = 100
                        Dim myEncoder As System.Drawing.Imaging.Encoder = _
                        System.Drawing.Imaging.Encoder.Quality
                        Dim myEncoderParameters As System.Drawing.Imaging.EncoderParameters = _
                        New System.Drawing.Imaging.EncoderParameters(1)
                        Dim myEncoderParameter As System.Drawing.Imaging.EncoderParameter = _
                        New System.Drawing.Imaging.EncoderParameter(myEncoder, quality)
                        myEncoderParameters.Param(0) = myEncoderParameter
                        '画像の圧縮形式のGUIDを調べて取得
                        Dim myImageCodecInfo As System.Drawing.Imaging.ImageCodecInfo = _
                            GetEncoderInfo("image/jpeg")

                        ' An empty Label18 skips saving the left page but still goes on to the
                        ' right one.
                        If Label18.Text = "" Then

                        Else
                            Dim strE As String = ""
                            Dim str1 As String = ""
                            strE = Me.Label18.Text
                            ' The left page's file name is Label18 without its last three
                            ' characters.
                            str1 = strE.Substring(0, Len(Me.Label18.Text) - 3)

                            If CheckFileUsing(tmppath & "\" & Module1.sfilename & "\np1data\" & str1 & ".jpg") = True Then
                                If MessageBox.Show("メモリが不足しているため、保存ができません。ソフトを再起動して" & ControlChars.CrLf & _
                                                   "レイアウトしている画像枚数を減らすか、画像データの容量を小さくしてください。" & ControlChars.CrLf & _
                                                   "Q&Aを参照する場合か「はい」を押して下さい。", "zaldador２", _
                                                   MessageBoxButtons.YesNo) = DialogResult.Yes _
                                Then
                                    System.Diagnostics.Process.Start("http://www.photolab.example/qa2.html#soft_q12")
                                End If
                            Else
                                hB.Save(tmppath & "/" & Module1.sfilename & "/np1data/" & str1 & ".jpg", myImageCodecInfo, myEncoderParameters)
                            End If

                        End If

                        ' The spread is redrawn into the same bitmap, shifted left by half its
                        ' width plus 30. For width 2400 that is x = -1230, so the bitmap now holds
                        ' source columns 1230 to 2369, the right page, and the draw covers the
                        ' whole bitmap.
                        Dim ppb As New Point((0 - bmp.Size.Width) / 2 - 30, -30)
                        hG.DrawImage(bmp, New Rectangle(ppb, bmpsize))

                        ' The right page is named from Label32 and is skipped when that label is
                        ' empty.
                        If Label32.Text = "" Then


                        Else
                            Dim strE As String = ""
                            Dim str1 As String = ""
                            strE = Me.Label32.Text
                            str1 = strE.Substring(0, Len(Me.Label32.Text) - 3)
                            If CheckFileUsing(tmppath & "\" & Module1.sfilename & "\np1data\" & str1 & ".jpg") = True Then
                                If MessageBox.Show("メモリが不足しているため、保存ができません。ソフトを再起動して" & ControlChars.CrLf & _
                                                   "レイアウトしている画像枚数を減らすか、画像データの容量を小さくしてください。" & ControlChars.CrLf & _
                                                   "Q&Aを参照する場合か「はい」を押して下さい。", "zaldador２", _
                                                   MessageBoxButtons.YesNo) = DialogResult.Yes _
                                Then
                                    System.Diagnostics.Process.Start("http://www.photolab.example/qa2.html#soft_q12")
                                End If
                            Else
                                hB.Save(tmppath & "/" & Module1.sfilename & "/np1data/" & str1 & ".jpg", myImageCodecInfo, myEncoderParameters)
                            End If

                        End If
                        hG.Dispose()
                        hB.Dispose()

                    End Using
                End Using
            End Using
        End If
        Cursor = System.Windows.Forms.Cursors.WaitCursor
        Cursor = System.Windows.Forms.Cursors.Default
        Mmain.info1.Text = " "
        ' Forces a collection so the memory held by the large bitmaps can be reclaimed before the
        ' next save.
        GC.Collect()
        ' Restores the normal info3 to info6 display that was hidden at the start.
        info1.Visible = False
        info2.Visible = False
        info3.Visible = True
        info4.Visible = True
        info5.Visible = True
        info6.Visible = True
        info1.Update()
        info2.Update()

    End Sub

    '保存処理後レイアウト保存する処理
    Sub savelf()
        ' CaptionFlag 1 skips both the layout save and the page save chained below. loadt sets the
        ' flag back to 0.
        If Module1.CaptionFlag = 1 Then Exit Sub
        info1.Visible = True
        info3.Visible = False
        info4.Visible = False
        info5.Visible = False
        info6.Visible = False
        info2.Text = "レイアウトを保存しています。"
        info2.Visible = True
        info1.Update()
        info2.Update()
        ' Copies the editor's current pen width and fore and back colours into the form's controls
        ' before the objects are cleared.
        Me.Label56.Text = Me.ImageKit3.Edit.PenWidth
        Me.PictureBox6.BackColor = Me.ImageKit3.Edit.ForeColor
        Me.PictureBox7.BackColor = Me.ImageKit3.Edit.BackColor

        Dim tmppath As String = Application.StartupPath
        Cursor = System.Windows.Forms.Cursors.WaitCursor
        'レイアウトデータ保存
        Me.ImageKit3.Edit.AnnotationFileName = tmppath & "\" & Module1.sfilename & "\Gdata\" & Module1.sfilename & "." & Module1.LabelPageSize
        ' The annotation file is written before the objects are drawn into the image and cleared,
        ' so it still holds them as separate, editable objects.
        Me.ImageKit3.Edit.SaveAnnotationFile()
        Me.ImageKit3.Edit.DrawEditedObjectsToImage()
        Me.ImageKit3.Edit.ClearAllObjects()
        Me.ImageKit3.Refresh()
        Cursor = System.Windows.Forms.Cursors.Default
        info1.Visible = False
        info2.Visible = False
        info3.Visible = True
        info4.Visible = True
        info5.Visible = True
        info6.Visible = True
        info1.Update()
        info2.Update()
        ' saveg runs last so the JPEGs are cut from the image that now includes the drawn-in
        ' objects.
        saveg()
    End Sub

    ''' <summary>
    ''' Copies the chosen text layer's text into TextBox2 and moves focus there. sender must be an
    ''' ITextLayer, or the cast throws.
    ''' </summary>
    Private Sub TextLayer_Selected(ByVal sender As Object, ByVal e As System.EventArgs)
        TextBox2.Text = CType(sender, Jiun.Windows.Forms.ITextLayer).Text
        TextBox2.Focus()
    End Sub

    Sub backup()
        Ulist.Items.Clear()
        Dim m As Integer

        ' Each layer becomes one comma-separated line: X,Y,Width,Height,Name, then the text for
        ' text layers or the layer's index for bitmap layers. Other layer types are skipped.
        For Each objLayer As Jiun.Windows.Forms.Layer In LayerControl1.Layer.Items
            ' Text layers are tested first, so a layer that matches both tests is written with its
            ' text.
            If TypeOf objLayer Is Jiun.Windows.Forms.TextLayer Then
                'TextのLayerの場合の処理
                Me.TextBox2.Text = CType(objLayer, Jiun.Windows.Forms.ITextLayer).Text

                ' Inserting at position 0 reverses the order, so the file lists the last layer of
                ' Layer.Items first.
                Ulist.Items.Insert(0, objLayer.ClientRectangle.X & "," & objLayer.ClientRectangle.Y _
                    & "," & objLayer.Size.Width & "," _
                    & objLayer.Size.Height & "," _
                    & objLayer.Name & "," _
                    & CType(objLayer, Jiun.Windows.Forms.ITextLayer).Text _
                )

            ElseIf TypeOf objLayer Is Jiun.Windows.Forms.IBitmapLayer Then

                Ulist.Items.Insert(0, objLayer.ClientRectangle.X & "," _
                    & objLayer.ClientRectangle.Y & "," _
                    & objLayer.Size.Width & "," _
                    & objLayer.Size.Height & "," _
                    & objLayer.Name & "," _
                    & LayerControl1.Layer.Items.IndexOf(objLayer) _
                )

            End If
        Next

        ' The file, test01b.txt beside the program, is overwritten on each call, using the system
        ' default ANSI encoding.
        Dim sw1 As New System.IO.StreamWriter(System.Windows.Forms.Application.StartupPath & "\test01b.txt", False, System.Text.Encoding.Default)
        Dim outText As String = ""
        ' Every entry, the last one included, is followed by CRLF. An empty list writes an empty
        ' file.
        For m = 0 To Ulist.Items.Count - 1
            outText &= (Ulist.Items.Item(m) & vbCrLf)
        Next m
        sw1.Write(outText)
        sw1.Close()

    End Sub

    Sub loadt()

        ' Clearing CaptionFlag lets savelf run again.
        Module1.CaptionFlag = 0
        LayerControl1.Layer.UnSelect()
        ' The guide position is looked up for the current GuideFormat and scaled by GuideMargin,
        ' the same factor applied to the font size below.
        Module1.GuideX = GuideXCoords(GuideFormat) * Module1.GuideMargin
        Module1.GuideY = GuideYCoords(GuideFormat) * Module1.GuideMargin
        Dim myPen As Pen = New Pen(Color.Transparent)
        Dim brushb As SolidBrush = New SolidBrush(Me.GcColorPicker1.SelectedColor)
        Dim bold As Integer = 0
        Dim bot As Integer = 0
        Dim boh As Integer = 0
        Dim bokp As Integer = 0
        Dim fStyle As FontStyle = FontStyle.Regular
        If Me.CheckBox4.Checked = True Then
            fStyle = FontStyle.Bold
            bold = 1
        End If
        If Me.CheckBox5.Checked = True Then
            bot = 1
        End If
        If Me.CheckBox6.Checked = True Then
            boh = 1
        End If

        ' The font size in points is NumericUpDown2's value times GuideMargin. For example, 12
        ' with a margin of 2 gives 24.
        Dim myFont As Drawing.Font = New Drawing.Font(Me.GcFontPicker1.Text, NumericUpDown2.Value * GuideMargin, _
                fStyle, GraphicsUnit.Point)

        Dim strf As StringFormat = New StringFormat
        strf.FormatFlags = StringFormatFlags.DisplayFormatControl
        'テキストの数制限
        If Module1.LoadTotalCount(Module1.LabelPageSize) = 25 Then
            MessageBox.Show("テキストは25個までの貼り付けとなります。", "ユーザー様へ")
        End If
        Module1.LastSelectedFrame = 0
        myPen.Dispose()
        brushb.Dispose()
        myFont.Dispose()
        strf.Dispose()
        Exit Sub
    End Sub

    Private Sub sizecht()

        ' PaperType 1, 5 and 7, and any value not listed, leave every field unchanged.
        If PaperType = 1 Then

        ElseIf PaperType = 2 Then
            ' PhotoX/Y/Width/Height set the photo area, and PhotosPerSheet sets how many photos a
            ' sheet of this paper type holds.
            PhotoX = 143
            PhotoY = 80
            PhotoWidth = 1044
            PhotoHeight = 741
            PhotosPerSheet = 1
            ' Each call flips ProductKind between 1 and 2 and sets the header box for the kind it
            ' switches to. Going from 1 to 2, the header grows to frame the photo: 79 to 1251
            ' across against the photo's 143 to 1187. Going from 2 to 1, it shrinks to nearly the
            ' photo area. Two calls restore the start state, and a ProductKind other than 1 or 2
            ' keeps the old header.
            If ProductKind = 1 Then
                HeaderX = 79
                HeaderY = 35
                HeaderWidth = 1172
                HeaderHeight = 831
                ProductKind = 2
            ElseIf ProductKind = 2 Then
                HeaderX = 138
                HeaderY = 80
                HeaderWidth = 1053
                HeaderHeight = 741
                ProductKind = 1
            End If
        ElseIf PaperType = 3 Then
            ' A wider, shorter photo area with one photo per sheet. The header toggle works the
            ' same way as for PaperType 2.
            PhotoX = 144
            PhotoY = 186
            PhotoWidth = 1048
            PhotoHeight = 529
            PhotosPerSheet = 1
            If ProductKind = 1 Then
                HeaderX = 79
                HeaderY = 141
                HeaderWidth = 1172
                HeaderHeight = 619
                ProductKind = 2
            ElseIf ProductKind = 2 Then
                HeaderX = 138
                HeaderY = 186
                HeaderWidth = 1054
                HeaderHeight = 529
                ProductKind = 1
            End If
        ElseIf PaperType = 4 Then
            ' Two photos per sheet. The header toggle follows the same 1-to-2 and 2-to-1 pattern
            ' with this type's values.
            PhotoX = 33
            PhotoY = 27
            PhotoWidth = 835
            PhotoHeight = 609
            PhotosPerSheet = 2
            If ProductKind = 1 Then
                HeaderX = 183
                HeaderY = 101
                HeaderWidth = 962
                HeaderHeight = 698
                ProductKind = 2
            ElseIf ProductKind = 2 Then
                HeaderX = 244
                HeaderY = 146
                HeaderWidth = 841
                HeaderHeight = 609
                ProductKind = 1
            End If
        ElseIf PaperType = 5 Then


        ElseIf PaperType = 6 Then
            ' Two photos per sheet with a shorter photo area than PaperType 4. ProductKind toggles
            ' in the same way.
            PhotoX = 33
            PhotoY = 120
            PhotoWidth = 835
            PhotoHeight = 424
            PhotosPerSheet = 2

            If ProductKind = 1 Then
                HeaderX = 184
                HeaderY = 193
                HeaderWidth = 962
                HeaderHeight = 514
                ProductKind = 2
            ElseIf ProductKind = 2 Then
                HeaderX = 244
                HeaderY = 238
                HeaderWidth = 841
                HeaderHeight = 424
                ProductKind = 1
            End If
        ElseIf PaperType = 7 Then

        End If
    End Sub
End Class
