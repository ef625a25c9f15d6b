' Event handlers on Form1 that paste a frame, background pattern or background color image into
' the current page's layer list, open the stamp image browser, switch the preview boxes between
' half and full width, and pick guide formats. PictureBox4_Click first removes any existing layer
' of the kind being pasted, then builds an ImageLayer from the path in Label14 and sizes and
' places it. It inserts the layer at an index counted back from the end of the list using per-page
' counters indexed by LabelPageSize, and records its geometry in rdata. The counters,
' MemoryCounter and rdata are shared with other parts of Form1, so each insert sets its counter to
' 1 and each removal resets it to 0. GcShapeButton12_Click and GcTabControl1_Click open and close
' the browser panel and swap their two buttons.
Imports System.IO
Imports Jiun.Windows.Forms
Imports Jiun.Drawing
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        ' py stays 0 on every path, so each pasted layer starts at the top edge; px is an Integer,
        ' so each Double expression assigned to it is rounded to the nearest whole number, with
        ' halves going to even.
        Dim px, py As Integer

        CaptionFlag = 0

        ' Clears any earlier selection, because the loop below marks only the matched layer
        ' Selected before calling SelectedLayerRemove.
        LayerControl1.Layer.UnSelect()
        If PictureBox4.Image IsNot Nothing Then PictureBox4.Image.Dispose()
        PictureBox4.Image = Nothing
        If RefusedForZeroSize() Then Exit Sub

        For Each lay As Layer In LayerControl1.Layer.Items

            ' Layers with an empty name carry no kind field and are passed over.
            If lay.Name = "" Then
            Else
                ' Fields are numbered from 1, so data(0) stays unused; data is re-dimensioned
                ' after each layer so characters from one name never carry into the next.
                Dim data(20) As String

                Dim n As Object = 1
                Dim s As String = lay.Name
                Dim Str As String
                Dim i As Integer
                ' １）データを1個の文字列として取得

                ' 2) カンマで区切られた文字列を1文字ずつ取り出し、
                '    カンマが出てきたら単語の区切りとみなす。
                For i = 1 To Len(s)
                    ' For a name "5,0,800,350,1234,0,C:\a.png" this gives data(1)="5",
                    ' data(3)="800", data(5)="1234" and data(7) the path; a comma inside the path
                    ' would spill the rest of the path into data(8).
                    Str = Mid(s, i, 1)
                    If "," = Str Then
                        ' もし、Strがカンマならば
                        n += 1
                    Else
                        ' カンマ以外なら単語を一文字ずつ格納
                        data(n) = data(n) & Mid(s, i, 1)
                    End If
                Next i

                ' Only layers of the kind being pasted are removed, so each page keeps at most one
                ' frame layer that this handler added.
                If GroupBox5.Text = "フレーム" Then


                    If data(1) = "5" Then
                        lay.Selected = True
                        loadfr1c(LabelPageSize) = 0
                        LayerControl1.Layer.SelectedLayerRemove()
                        ' data(5) is the size field written into the name below; the string is
                        ' converted to a number for the subtraction, and the result is clamped so
                        ' the counter never goes negative.
                        MemoryCounter = MemoryCounter - data(5)
                        If MemoryCounter <= 0 Then MemoryCounter = 0
                        rdata(LabelPageSize, 5, 0) = ""

                        ReDim data(20)

                        ' Leaving the loop right after the removal stops the enumeration from
                        ' going on over the changed collection.
                        GoTo me1
                    End If
                ElseIf GroupBox5.Text = "背景模様" Or GroupBox5.Text = "背景色" Then
                    ' The pattern and color branches share one test, so pasting either one removes
                    ' an existing pattern (kind 11) and an existing color (kind 9).
                    If data(1) = "11" Then
                        lay.Selected = True
                        LoadBorderGuideRightCount(LabelPageSize) = 0
                        LayerControl1.Layer.SelectedLayerRemove()
                        MemoryCounter = MemoryCounter - data(5)
                        If MemoryCounter <= 0 Then MemoryCounter = 0
                        rdata(LabelPageSize, 11, 0) = ""

                        ReDim data(20)
                        ' After a pattern is removed, scanning goes on only while a color layer is
                        ' still counted, so a color layer further down the list is removed too.
                        If LoadBorderRightCount(LabelPageSize) = 0 Then GoTo me1
                    End If
                    ' Because data was just re-dimensioned, a layer removed as kind 11 has an
                    ' empty data(1) here and cannot also match kind 9.
                    If data(1) = "9" Then
                        lay.Selected = True
                        LoadBorderRightCount(LabelPageSize) = 0
                        LayerControl1.Layer.SelectedLayerRemove()
                        MemoryCounter = MemoryCounter - data(5)
                        If MemoryCounter <= 0 Then MemoryCounter = 0
                        rdata(LabelPageSize, 9, 0) = ""

                        ReDim data(20)
                        GoTo me1
                    End If


                End If
                ReDim data(20)
            End If

        Next
me1:
        ' With no pending path in Label14 the click only removes the old layer and adds nothing.
        If Label14.Text = "" Then
        Else

            PictureBox4.SizeMode = PictureBoxSizeMode.StretchImage
            ' White and white-blur frames take their image from Label53 rather than from the path
            ' in Label14.
            If GroupBox5.Text = "フレーム" And (ComboBox6.Text = "白" Or ComboBox6.Text = "白ぼかし") Then
                PictureBox4.Image = Image.FromFile(Label53.Text)
            Else
                PictureBox4.Image = Image.FromFile(Label14.Text)
            End If
            Label31.Text = Label14.Text
            Dim img As String
            If GroupBox5.Text = "フレーム" And (ComboBox6.Text = "白" Or ComboBox6.Text = "白ぼかし") Then
                img = Label53.Text
            Else
                img = Label31.Text
            End If

            ' stamp is a second image loaded from the same file; it goes into the layer, while
            ' PictureBox4 keeps its own copy as the preview.
            Dim stamp As Image = Image.FromFile(img)

            ' This size is written into field 5 of the layer name, which is the amount a later
            ' removal subtracts from MemoryCounter.
            gmcun = ImageKit1.ImageSize

            Call UpdateMemoryCounter()
            ' The same size test also runs before the old layer is removed, so a zero size keeps the
            ' old layer.
            If gmcun = 0 Then
                MessageBox.Show("メモリエラーが起こる可能性があります、他のファイルを削除して貼り付け下さい。")
                PictureBox4.Image = Nothing
                Label14.Text = ""
                stamp.Dispose()
                Exit Sub
            End If

            Call gload()

            ImageKitThumb1.DeSelectImage(CShort(Label25.Text))

            ' The layer starts at the middle of the photo width. With PhotoWidth 100 and
            ' GuideMargin 2, px is 100, or 166 when the 33-unit offset applies (half size with
            ' ProductKind 4, a frame on PaperType 7, or a frame with ProductKind 4).
            If ComboBox5.Text = "ハーフサイズ" Then
                py = 0
                If ProductKind = 4 Then
                    px = PhotoWidth / 2 * GuideMargin + 33 * GuideMargin
                Else
                    px = PhotoWidth / 2 * GuideMargin
                End If

            Else
                If PaperType = 7 Then
                    If GroupBox5.Text = "フレーム" Then
                        px = PhotoWidth / 2 * GuideMargin + 33 * GuideMargin
                    Else
                        px = PhotoWidth / 2 * GuideMargin
                    End If


                Else
                    If GroupBox5.Text = "フレーム" Then
                        If ProductKind = 4 Then
                            px = PhotoWidth / 2 * GuideMargin + 33 * GuideMargin
                        Else
                            px = PhotoWidth / 2 * GuideMargin
                        End If
                    Else
                        px = PhotoWidth / 2 * GuideMargin
                    End If
                End If
            End If

            Dim Pt As New System.Drawing.Point(px, py)

            Dim LayerA As New ImageLayer(Pt, stamp)

            ' Page size 26 is sized from the header dimensions instead of the photo dimensions;
            ' CheckBox8 chooses full width over half width.
            If LabelPageSize = 26 Then
                If CheckBox8.Checked = True Then
                    LayerA.Size = New System.Drawing.Size(HeaderWidth * GuideMargin, HeaderHeight * GuideMargin)
                Else
                    LayerA.Size = New System.Drawing.Size(HeaderWidth / 2 * GuideMargin, HeaderHeight * GuideMargin)
                End If
            Else
                If CheckBox8.Checked = True Then
                    LayerA.Size = New System.Drawing.Size(PhotoWidth * GuideMargin, PhotoHeight * GuideMargin)
                Else
                    If PaperType = 7 Then
                        If GroupBox5.Text = "フレーム" Then
                            ' Where px carries the 33-unit offset, the width is cut by the same
                            ' amount so the right edge stays at the full width: with the numbers
                            ' above, x 166 plus width 34 ends at 200.
                            LayerA.Size = New System.Drawing.Size(PhotoWidth / 2 * GuideMargin - 33 * GuideMargin, PhotoHeight * GuideMargin)

                        Else
                            LayerA.Size = New System.Drawing.Size(PhotoWidth / 2 * GuideMargin, PhotoHeight * GuideMargin)

                        End If
                    Else
                        If ProductKind = 4 Then
                            If ComboBox5.Text = "ハーフサイズ" Then
                                ' Half size also halves the height, plus 2 pixels.
                                LayerA.Size = New System.Drawing.Size(PhotoWidth / 2 * GuideMargin - 33 * GuideMargin, PhotoHeight / 2 * GuideMargin + 2)
                            ElseIf ComboBox5.Text = "フルサイズ" Then
                                LayerA.Size = New System.Drawing.Size(PhotoWidth / 2 * GuideMargin - 33 * GuideMargin, PhotoHeight * GuideMargin)
                            Else
                                LayerA.Size = New System.Drawing.Size(PhotoWidth / 2 * GuideMargin, PhotoHeight * GuideMargin)
                            End If
                        Else
                            If ComboBox5.Text = "ハーフサイズ" Then
                                LayerA.Size = New System.Drawing.Size(PhotoWidth / 2 * GuideMargin, PhotoHeight / 2 * GuideMargin + 2)
                            Else
                                LayerA.Size = New System.Drawing.Size(PhotoWidth / 2 * GuideMargin, PhotoHeight * GuideMargin)
                            End If

                        End If
                    End If
                End If
            End If


            If GroupBox5.Text = "フレーム" Then
                ' The name follows the same comma layout that the loop above parses: kind, 0,
                ' width, dpi, size, 0, path.
                LayerA.Name = "5,0," & ImageKit1.ImageWidth & "," & ImageKit1.Xdpi & "," & ImageKit1.ImageSize & ",0," & img
                LayerA.Angle = 0
                LayerA.Enabled = False
                ' The frame goes in before the last 8 layers and the per-page total, photo and two
                ' frame-left groups; for example, with 20 items and counts 2, 3, 1, 0, the index
                ' is 6.
                LayerControl1.Layer.Items.Insert(LayerControl1.Layer.Items.Count() - 8 - LoadTotalCount(LabelPageSize) - LoadPhotoCount(LabelPageSize) - loadfl1c(LabelPageSize) - loadfl2c(LabelPageSize), LayerA)

                ' Setting the counter keeps later insert indexes and the removal path in step with
                ' this layer.
                loadfr1c(LabelPageSize) = 1
                ' Geometry is stored in guide units by dividing by GuideMargin, so x 166 with
                ' GuideMargin 2 is stored as 83.
                rdata(LabelPageSize, 5, 0) = LayerA.ClientRectangle.X / GuideMargin & "," & LayerA.ClientRectangle.Y / GuideMargin & "," & LayerA.Size.Width / GuideMargin & "," & LayerA.Size.Height / GuideMargin & "," & LayerA.Name
            ElseIf GroupBox5.Text = "背景模様" Then
                LayerA.Name = "11,0," & ImageKit1.ImageWidth & "," & ImageKit1.Xdpi & "," & ImageKit1.ImageSize & ",0," & img
                LayerA.Angle = 0
                LayerA.Enabled = False
                ' The pattern index subtracts every group the color index subtracts, plus the
                ' border-right and border-guide-left counts, so the pattern lands before any
                ' background color layer.
                LayerControl1.Layer.Items.Insert(LayerControl1.Layer.Items.Count() - 8 - LoadTotalCount(LabelPageSize) - LoadPhotoCount(LabelPageSize) - loadfl1c(LabelPageSize) - loadfl2c(LabelPageSize) - loadfr1c(LabelPageSize) - loadfr2c(LabelPageSize) - LoadGuideCount(LabelPageSize) - LoadBorderLeftCount(LabelPageSize) - LoadBorderRightCount(LabelPageSize) - LoadBorderGuideLeftCount(LabelPageSize), LayerA)

                LoadBorderGuideRightCount(LabelPageSize) = 1
                rdata(LabelPageSize, 11, 0) = LayerA.ClientRectangle.X / GuideMargin & "," & LayerA.ClientRectangle.Y / GuideMargin & "," & LayerA.Size.Width / GuideMargin & "," & LayerA.Size.Height / GuideMargin & "," & LayerA.Name
            ElseIf GroupBox5.Text = "背景色" Then
                LayerA.Name = "9,0," & ImageKit1.ImageWidth & "," & ImageKit1.Xdpi & "," & ImageKit1.ImageSize & ",0," & img
                LayerA.Angle = 0
                LayerA.Enabled = False
                LayerControl1.Layer.Items.Insert(LayerControl1.Layer.Items.Count() - 8 - LoadTotalCount(LabelPageSize) - LoadPhotoCount(LabelPageSize) - loadfl1c(LabelPageSize) - loadfl2c(LabelPageSize) - loadfr1c(LabelPageSize) - loadfr2c(LabelPageSize) - LoadGuideCount(LabelPageSize) - LoadBorderLeftCount(LabelPageSize), LayerA)

                LoadBorderRightCount(LabelPageSize) = 1
                rdata(LabelPageSize, 9, 0) = LayerA.ClientRectangle.X / GuideMargin & "," & LayerA.ClientRectangle.Y / GuideMargin & "," & LayerA.Size.Width / GuideMargin & "," & LayerA.Size.Height / GuideMargin & "," & LayerA.Name
            End If

            ' Clearing the path means a second click only removes the layer again instead of
            ' pasting it twice.
            Label14.Text = ""
            GC.Collect()
        End If
    End Sub

    Private Sub GroupBox5_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox5.Enter

    End Sub

    Private Sub GcShapeButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton12.Click
        ' The wait cursor is used as a busy flag, so clicks during loading are ignored.
        If Cursor = Cursors.WaitCursor Then Exit Sub

        Dim filepath As String
        Dim fname As String
        Dim fpath0 As String
        ImageKitThumb1.Clear()
        ImageKitThumb1.ColCount = 2
        ImageKitThumb1.RowCount = 3
        ImageKitThumb1.Size = New Size(195, 250)
        ' Panel5 is laid over the area of Panel2, from the top of the tab control.
        Panel5.Top = GcTabControl1.Top
        Panel5.Left = Panel2.Left
        Panel5.Width = 214
        Panel5.Height = Panel2.Height
        Panel5.Visible = True
        Cursor = Cursors.WaitCursor
        fpath0 = Application.StartupPath
        Label24.Text = "画像一覧"
        ComboBox4.Text = "４面"
        ComboBox4.Enabled = False
        LabelFrameGap = 2
        Label35.Visible = True
        Label35.Text = "ﾌｫﾙﾀﾞｰ選択："
        ' ComboBox5 is refilled here with folder names, though PictureBox4_Click compares its text
        ' against the half-size and full-size labels.
        ComboBox5.Items.Clear()
        filepath = Application.StartupPath & "\stamp"
        For Each fname1 As String In System.IO.Directory.GetDirectories(filepath)
            fname = fname1
            ' Strips the stamp folder prefix and its backslash: "C:\App\stamp\animals" against
            ' "C:\App\stamp" leaves "animals".
            fname = Microsoft.VisualBasic.Right(fname, Len(fname) - Len(filepath) - 1)
            ComboBox5.Items.Add(fname)
        Next fname1
        ComboBox5.Visible = True
        ' At least one subfolder must exist, since index 0 is out of range on an empty list.
        ComboBox5.SelectedIndex = 0

        Cursor = Cursors.WaitCursor

        ' The thumbnail file is blanked while FilePath changes and is then set to thumbnail.dat
        ' inside the same stamp folder the listing read.
        ImageKitThumb1.ThumbnailFile = ""
        ImageKitThumb1.FilePath = fpath0 & "\stamp"

        If Trim(ImageKitThumb1.ThumbnailFile) <> "" Then
            ImageKitThumb1.UpdateThumbnailFile()
        End If
        ImageKitThumb1.ThumbnailFile = fpath0 & "\stamp\thumbnail.dat"

        ImageKitThumb1.Sort = IMAGEKIT7THUMBLib.SortConstants.imageKitThumbSortByFilename
        ImageKitThumb1.GetFiles()

        ImageKitThumb1.Display()
        Label23.Text = "利用可能な画像一覧"
        Cursor = Cursors.Default
        ' Button 7 takes button 12's place; GcTabControl1_Click swaps them back.
        GcShapeButton7.Top = GcShapeButton12.Top
        GcShapeButton7.Left = GcShapeButton12.Left
        GcShapeButton7.Visible = True
        GcShapeButton12.Visible = False
        If Trim(ImageKitThumb1.ThumbnailFile) <> "" Then
            ImageKitThumb1.UpdateThumbnailFile()
        End If
    End Sub

    Private Sub CheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged
        ' Unchecked, the boxes sit side by side at 71 pixels each; checked, one box grows to 142
        ' pixels and the other is hidden, PictureBox4 on PaperType 7 and PictureBox5 otherwise.
        PictureBox4.Left = 71
        If CheckBox8.Checked = True Then
            If PaperType = 7 Then
                PictureBox5.Visible = False
                PictureBox4.Width = 142
                PictureBox4.Left = 0
            Else
                PictureBox5.Width = 142
                PictureBox4.Visible = False
            End If
        Else
            PictureBox5.Width = 71
            PictureBox5.Visible = True
            PictureBox4.Width = 71
            PictureBox4.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Each of these handlers only stores a GuideFormat code and then calls loadt.
    ''' </summary>
    Private Sub tl3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GuideFormat = 3
        Call loadt()
    End Sub
    Private Sub tl4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GuideFormat = 4
        Call loadt()
    End Sub
    Private Sub tl5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GuideFormat = 5
        Call loadt()
    End Sub
    Private Sub tl6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GuideFormat = 6
        Call loadt()
    End Sub
    Private Sub tl7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GuideFormat = 7
        Call loadt()
    End Sub
    Private Sub tl8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GuideFormat = 8
        Call loadt()
    End Sub

    Private Sub tr5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The six-face setting chooses code 11 here and 12 in tr6; any other setting gives 13 and
        ' 14.
        If ComboBox3.Text = "６面" Then
            GuideFormat = 11
        Else
            GuideFormat = 13
        End If
        Call loadt()
    End Sub
    Private Sub tr6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If ComboBox3.Text = "６面" Then
            GuideFormat = 12
        Else
            GuideFormat = 14
        End If
        Call loadt()
    End Sub
    Private Sub tr7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GuideFormat = 15
        Call loadt()
    End Sub
    Private Sub tr8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GuideFormat = 16
        Call loadt()
    End Sub
    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub GroupBox4_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox4.Enter

    End Sub

    Private Sub Label35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label35.Click

    End Sub

    Private Sub Label44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub GcTabControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcTabControl1.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub

        ' Every listed tab clears Label14, so a pending image is dropped on a tab change; an index
        ' outside 0 to 2 leaves it as it is.
        If GcTabControl1.SelectedIndex = 0 Then
            info3.Text = "画像の追加は、画像の"
            info4.Text = "追加を押し、フォルダを"
            info5.Text = "選択し追加して下さい。"
            info6.Text = ""
            Label14.Text = ""
        ElseIf GcTabControl1.SelectedIndex = 1 Then
            info3.Text = "文字を入力し、貼り付け"
            info4.Text = "位置を押すことで"
            info5.Text = "レイアウトに文字が"
            info6.Text = "貼り付きます。"
            Label14.Text = ""
        ElseIf GcTabControl1.SelectedIndex = 2 Then
            info3.Text = "希望する操作のボタンを"
            info4.Text = "押して下さい。"
            info5.Text = ""
            info6.Text = ""
            Label14.Text = ""
        End If
        LayerControl1.Layer.UnSelect()
        Panel5.Visible = False
        GcTabControl1.Visible = True
        ' Setting eight first makes the change to one a real change of text even when one was
        ' already shown; ComboBox3 gets the same treatment.
        ComboBox4.Text = "８面"
        ComboBox4.Text = "１面"
        ComboBox3.Text = "８面"
        ComboBox3.Text = "１面"
        TextBox3.Text = ""
        NumericUpDown3.Value = 0
        CheckBox4.Checked = False
        CheckBox5.Checked = False
        CheckBox6.Checked = False
        Label24.Text = "スタンプ"
        GcShapeButton7.Visible = False
        GcShapeButton12.Visible = True
    End Sub
End Class
