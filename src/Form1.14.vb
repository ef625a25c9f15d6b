' Edits a layered label page: it moves selected image layers forward or back in the stack,
' switches the mouse drag mode, copies text-box input into selected text layers, picks colors and
' fills a thumbnail browser from an image folder. Layer names are comma-separated records whose
' first field is a kind code and whose second is an ordinal. After every reorder the handlers
' rescan all layers, renumber that ordinal and rewrite both the name and the matching rdata entry
' for LabelPageSize, so names and rdata stay in step. A wait cursor doubles as a busy flag that
' two button handlers check before starting work.
Imports Newtone.ImageKit.Win
Imports Newtone
Imports C1.C1Pdf
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports Newtone.ImageKit
Imports IMAGEKIT7THUMBLib
Imports GrapeCity.Win
Imports Jiun.Windows.Forms


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '前に移動'
    Private Sub GcShapeButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton2.Click

        ' Selected layers are handled in the reverse of the order SelectedLayer returns. Each one
        ' moves one index lower, and each move is followed by a full renumbering pass over every
        ' layer.
        Dim selectedLayers() As Layer = LayerControl1.SelectedLayer
        Array.Reverse(selectedLayers)
        For Each LayerS As Layer In selectedLayers

            Dim index As Integer = LayerControl1.Layer.Items.IndexOf(LayerS)
            ' Splits the layer name on commas into slots starting at 1, with slot 0 unused. For
            ' example, "2,4,A" gives cutmsg(1)="2", cutmsg(2)="4" and cutmsg(3)="A". The array
            ' only has slots up to 10, so a name may contain at most ten commas.
            Dim cutmsg() As String = New String(10) {}
            Dim spos As Object = 1
            Dim cCmd1 As String = LayerS.Name
            For I As Integer = 1 To Len(cCmd1)
                If "," = Mid(cCmd1, I, 1) Then
                    spos = spos + 1
                Else
                    cutmsg(spos) = cutmsg(spos) & Mid(cCmd1, I, 1)
                End If
            Next
            ' Only the first character of the kind field is tested here, while the renumbering
            ' pass below compares the whole field numerically with 2 or 7.
            If Mid(cutmsg(1), 1, 1) = "2" Then
                ' The sum of these per-page counts is the lowest index a kind-2 layer may reach,
                ' and a layer already there stays where it is. Each count goes through Val, so a
                ' non-numeric value counts as 0.
                If index = (Val(loadfl1c(LabelPageSize)) + Val(loadfl2c(LabelPageSize)) + Val(loadfr1c(LabelPageSize)) + _
                            Val(loadfr2c(LabelPageSize)) + Val(LoadGuideCount(LabelPageSize)) + Val(LoadBorderLeftCount(LabelPageSize)) + _
                            Val(LoadBorderRightCount(LabelPageSize)) + Val(LoadBorderGuideLeftCount(LabelPageSize)) + Val(LoadBorderGuideRightCount(LabelPageSize))) Then

                Else
                    ' Moves the layer from index to index - 1 and shifts the layer that was there
                    ' to make room.
                    LayerControl1.Layer.Items.IndexChange(index, index - 1)
                    Dim ii As Integer = 0
                    ' Walks every layer in its new order. ii counts only kind-2 bitmap layers, so
                    ' the first one met gets ordinal 0, the next gets 1, and so on.
                    For Each LayerBK As Layer In LayerControl1.Layer.Items

                        Dim cutfn() As String = New String(20) {}


                        Dim spos1 As Object = 1
                        Dim cCmdfn As String = LayerBK.Name
                        For I As Integer = 1 To Len(cCmdfn)
                            If "," = Mid(cCmdfn, I, 1) Then
                                spos1 = spos1 + 1
                            Else
                                cutfn(spos1) = cutfn(spos1) & Mid(cCmdfn, I, 1)
                            End If
                        Next
                        If TypeOf LayerBK Is IBitmapLayer Then
                            If cutfn(1) = 2 Then
                                ' Stores the geometry divided by GuideMargin, followed by fields 1
                                ' and 3–7 with the new ordinal in field 2. For example, X=30,
                                ' Y=60, width 90, height 120, GuideMargin 3, name "2,4,A,B,C,D,E"
                                ' and ii 0 give "10,20,30,40,2,0,A,B,C,D,E". Any fields after 7
                                ' are dropped.
                                rdata(LabelPageSize, 2, ii) = (LayerBK.ClientRectangle.X / GuideMargin) & "," & (LayerBK.ClientRectangle.Y / GuideMargin) & "," & (LayerBK.Size.Width / GuideMargin) & "," & (LayerBK.Size.Height / GuideMargin) & "," & _
                                                    cutfn(1) & "," & ii & "," & cutfn(3) & "," & _
                                                    cutfn(4) & "," & cutfn(5) & "," & _
                                                    cutfn(6) & "," & cutfn(7)
                                ' Rewrites the name with the same ordinal so that later passes
                                ' parse values that agree with the rdata slot just written.
                                LayerBK.Name = cutfn(1) & "," & ii & "," & cutfn(3) & "," & _
                                                   cutfn(4) & "," & cutfn(5) & "," & _
                                                   cutfn(6) & "," & cutfn(7)
                                ii = ii + 1
                            End If

                        End If
                        ReDim cutfn(20)
                    Next
                    GC.Collect()
                End If
            ElseIf Mid(cutmsg(1), 1, 1) = "7" Then
                ' Kind-7 layers have a lower limit equal to the combined border and border-guide
                ' counts alone.
                If index = (Val(LoadBorderLeftCount(LabelPageSize)) + Val(LoadBorderRightCount(LabelPageSize)) + Val(LoadBorderGuideLeftCount(LabelPageSize)) + Val(LoadBorderGuideRightCount(LabelPageSize))) Then

                Else
                    LayerControl1.Layer.Items.IndexChange(index, index - 1)
                    Dim ii As Integer = 0
                    ' Same renumbering as for kind 2, but matching layers whose kind field equals
                    ' 7 and writing into rdata category 7.
                    For Each LayerBK As Layer In LayerControl1.Layer.Items

                        Dim cutfn() As String = New String(20) {}

                        Dim spos1 As Object = 1
                        Dim cCmdfn As String = LayerBK.Name
                        For I As Integer = 1 To Len(cCmdfn)
                            If "," = Mid(cCmdfn, I, 1) Then
                                spos1 = spos1 + 1
                            Else
                                cutfn(spos1) = cutfn(spos1) & Mid(cCmdfn, I, 1)
                            End If
                        Next
                        If TypeOf LayerBK Is IBitmapLayer Then
                            If cutfn(1) = 7 Then
                                rdata(LabelPageSize, 7, ii) = (LayerBK.ClientRectangle.X / GuideMargin) & "," & (LayerBK.ClientRectangle.Y / GuideMargin) & "," & (LayerBK.Size.Width / GuideMargin) & "," & (LayerBK.Size.Height / GuideMargin) & "," & _
                                                    cutfn(1) & "," & ii & "," & cutfn(3) & "," & _
                                                    cutfn(4) & "," & cutfn(5) & "," & _
                                                    cutfn(6) & "," & cutfn(7)
                                LayerBK.Name = cutfn(1) & "," & ii & "," & cutfn(3) & "," & _
                                                   cutfn(4) & "," & cutfn(5) & "," & _
                                                   cutfn(6) & "," & cutfn(7)
                                ii = ii + 1
                            End If

                        End If
                        ReDim cutfn(20)
                    Next
                    GC.Collect()
                End If
            End If

            ReDim cutmsg(10)
        Next
    End Sub
    '後ろに移動'
    Private Sub GcShapeButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton3.Click

        ' Mirrors the forward move: each selected layer moves one index higher, in the same
        ' reversed order.
        Dim selectedLayers() As Layer = LayerControl1.SelectedLayer
        Array.Reverse(selectedLayers)
        For Each LayerS As Layer In selectedLayers
            Dim index As Integer = LayerControl1.Layer.Items.IndexOf(LayerS)
            Dim cutmsg() As String = New String(10) {}
            Dim spos As Object = 1
            Dim cCmd1 As String = LayerS.Name
            For I As Integer = 1 To Len(cCmd1)
                If "," = Mid(cCmd1, I, 1) Then
                    spos = spos + 1
                Else
                    cutmsg(spos) = cutmsg(spos) & Mid(cCmd1, I, 1)
                End If
            Next
            If Mid(cutmsg(1), 1, 1) = "2" Then
                ' The upper limit for kind 2 is Count minus (9 plus the page's total count). For
                ' example, with 30 layers and a total of 5 the layer stops at index 16.
                If index = (LayerControl1.Layer.Items.Count - (9 + Val(LoadTotalCount(LabelPageSize)))) Then

                Else
                    LayerControl1.Layer.Items.IndexChange(index, index + 1)
                    Dim ii As Integer = 0
                    ' This renumbering pass is identical to the one in the forward move, so
                    ' ordinals again follow the new stack order.
                    For Each LayerBK As Layer In LayerControl1.Layer.Items
                        Dim cutfn() As String = New String(20) {}

                        Dim spos1 As Object = 1
                        Dim cCmdfn As String = LayerBK.Name
                        For I As Integer = 1 To Len(cCmdfn)
                            If "," = Mid(cCmdfn, I, 1) Then
                                spos1 = spos1 + 1
                            Else
                                cutfn(spos1) = cutfn(spos1) & Mid(cCmdfn, I, 1)
                            End If
                        Next
                        If TypeOf LayerBK Is IBitmapLayer Then
                            If cutfn(1) = 2 Then
                                rdata(LabelPageSize, 2, ii) = (LayerBK.ClientRectangle.X / GuideMargin) & "," & (LayerBK.ClientRectangle.Y / GuideMargin) & "," & (LayerBK.Size.Width / GuideMargin) & "," & (LayerBK.Size.Height / GuideMargin) & "," & _
                                                    cutfn(1) & "," & ii & "," & cutfn(3) & "," & _
                                                    cutfn(4) & "," & cutfn(5) & "," & _
                                                    cutfn(6) & "," & cutfn(7)
                                LayerBK.Name = cutfn(1) & "," & ii & "," & cutfn(3) & "," & _
                                                   cutfn(4) & "," & cutfn(5) & "," & _
                                                   cutfn(6) & "," & cutfn(7)
                                ii = ii + 1
                            End If
                        End If
                        ReDim cutfn(20)
                    Next
                    GC.Collect()
                End If
            ElseIf Mid(cutmsg(1), 1, 1) = "7" Then
                ' For kind 7 the photo count and the four fl/fr counts are also subtracted, so its
                ' limit sits below the kind-2 limit for the same page.
                If index = (LayerControl1.Layer.Items.Count - (9 + Val(LoadTotalCount(LabelPageSize)) + Val(LoadPhotoCount(LabelPageSize)) + Val(loadfl1c(LabelPageSize)) + Val(loadfl2c(LabelPageSize)) + Val(loadfr1c(LabelPageSize)) + Val(loadfr2c(LabelPageSize)))) Then

                Else
                    LayerControl1.Layer.Items.IndexChange(index, index + 1)
                    Dim ii As Integer = 0
                    For Each LayerBK As Layer In LayerControl1.Layer.Items

                        Dim cutfn() As String = New String(20) {}

                        Dim spos1 As Object = 1
                        Dim cCmdfn As String = LayerBK.Name
                        For I As Integer = 1 To Len(cCmdfn)
                            If "," = Mid(cCmdfn, I, 1) Then
                                spos1 = spos1 + 1
                            Else
                                cutfn(spos1) = cutfn(spos1) & Mid(cCmdfn, I, 1)
                            End If
                        Next
                        If TypeOf LayerBK Is IBitmapLayer Then
                            If cutfn(1) = 7 Then
                                rdata(LabelPageSize, 7, ii) = (LayerBK.ClientRectangle.X / GuideMargin) & "," & (LayerBK.ClientRectangle.Y / GuideMargin) & "," & (LayerBK.Size.Width / GuideMargin) & "," & (LayerBK.Size.Height / GuideMargin) & "," & _
                                                    cutfn(1) & "," & ii & "," & cutfn(3) & "," & _
                                                    cutfn(4) & "," & cutfn(5) & "," & _
                                                    cutfn(6) & "," & cutfn(7)
                                LayerBK.Name = cutfn(1) & "," & ii & "," & cutfn(3) & "," & _
                                                   cutfn(4) & "," & cutfn(5) & "," & _
                                                   cutfn(6) & "," & cutfn(7)
                                ii = ii + 1
                            End If
                        End If
                        ReDim cutfn(20)
                    Next
                    GC.Collect()
                End If
            End If
            ReDim cutmsg(10)
        Next
    End Sub

    Private Sub PictureBox2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The picked color goes to both the clicked picture box and the layer control background.
        ' Cancelling the dialog leaves both unchanged.
        Using ColorDialog1 As New ColorDialog()
            If ColorDialog1.ShowDialog() = DialogResult.OK Then
                CType(sender, PictureBox).BackColor = ColorDialog1.Color
                LayerControl1.BackColor = ColorDialog1.Color
            End If
        End Using

    End Sub

    Private Sub LayerControl1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub


    '終了'
    Private Sub GcShapeButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '=== 選択レイヤを未選択状態にする ===
        LayerControl1.Layer.UnSelect()
        ' Empties the text panel's inputs so that the next selection starts from blank values.
        TextBox3.Text = "" : NumericUpDown3.Value = 0 : CheckBox4.Checked = False : CheckBox5.Checked = False : CheckBox6.Checked = False
        Panel5.Visible = False
        GcTabControl1.Visible = True
        Mmain.ToolStripStatusLabel.Text = ""
    End Sub
    Private Sub GcShapeButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton6.Click
        ' 処理中確認します
        If Me.Cursor = Cursors.WaitCursor Then
            ' A wait cursor means another handler is still loading, so the click is ignored.
            Exit Sub
            ' 処理中の場合何もしないでリターン
        End If
        gazouD.Show()
    End Sub

    '----フレーム'

    Private Sub GcShapeButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton7.Click



        ' 処理中確認します
        If Me.Cursor = Cursors.WaitCursor Then
            Exit Sub
            ' 処理中の場合何もしないでリターン
        End If
        ' Resets the thumbnail view to a 2-column by 3-row grid in a 195×250 area, which fits
        ' inside the 214-wide Panel5.
        ImageKitThumb1.Clear()
        ImageKitThumb1.ColCount = 2
        ImageKitThumb1.RowCount = 3
        ImageKitThumb1.Size = New Size(195, 250)
        Panel5.Width = 214
        Panel5.Height = Panel2.Height
        Panel5.Visible = True
        '処理中にします
        Me.Cursor = Cursors.WaitCursor
        Dim Dir As String
        Dir = Application.StartupPath
        Label35.Visible = False
        ComboBox5.Visible = False

        '処理中にします
        Me.Cursor = Cursors.WaitCursor

        ImageKitThumb1.ThumbnailFile = ""

        If Trim(ImageKitThumb1.ThumbnailFile) <> "" Then
            ImageKitThumb1.UpdateThumbnailFile()

        End If


        ' Resets the face selection and LabelFrameGap before loading.
        ComboBox4.Text = "１面"
        ComboBox4.Enabled = True
        LabelFrameGap = 3

        ' Images are read from the Gdata subfolder of the startup folder named by sfilename. The
        ' thumbnail cache file sits in that same folder, and the list is sorted by modification
        ' time.
        ImageKitThumb1.FilePath = Dir & "\" & sfilename & "\Gdata"
        ImageKitThumb1.ThumbnailFile = Dir & "\" & sfilename & "\Gdata\thumbnail.dat"
        ImageKitThumb1.Sort = SortConstants.SortModifiedTime


        ' GetFiles collects the list and Display shows it. EndLoadFile fires as each file is
        ' loaded and updates Label23, which is then set to its final text below.
        ImageKitThumb1.GetFiles()
        Label24.Text = "スタンプ"

        ImageKitThumb1.Display()
        Label23.Text = "利用可能な画像一覧"
        ' Hides button 7 and shows button 12 in its place.
        GcShapeButton7.Visible = False
        GcShapeButton12.Visible = True
        '処理中を解除します
        Me.Cursor = Cursors.Default

    End Sub

    '----モード'

    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' RadioButton4 and RadioButton5 both set left-drag on both axes to resize from the
        ' top-left, while RadioButton6 restores plain moving.
        LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragXOperation = LayerMouseDrag.SizeTopLeftIn
        LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragYOperation = LayerMouseDrag.SizeTopLeftIn

    End Sub

    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragXOperation = LayerMouseDrag.SizeTopLeftIn
        LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragYOperation = LayerMouseDrag.SizeTopLeftIn
    End Sub

    Private Sub RadioButton6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragXOperation = LayerMouseDrag.MoveX
        LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragYOperation = LayerMouseDrag.MoveY
    End Sub

    'テキスト処理'
    Private Sub Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

    End Sub



    Private Sub TextBox3_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Focusing the text box unchecks CheckBox2.
        If CheckBox2.Checked = True Then
            CheckBox2.Checked = False
        End If
    End Sub

    Private Sub TextBox3_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Runs on every key release, so selected text layers follow the box as the user types.
        ' Layers that are not text layers are skipped.
        For Each LayerS As Layer In LayerControl1.SelectedLayer
            If TypeOf LayerS Is ITextLayer Then
                Dim cutmsg() As String = New String(20) {}
                Dim spos As Object = 1
                Dim cCmd1 As String = LayerS.Name
                For I As Integer = 1 To Len(cCmd1)
                    If "," = Mid(cCmd1, I, 1) Then
                        spos = spos + 1
                    Else
                        cutmsg(spos) = cutmsg(spos) & Mid(cCmd1, I, 1)
                    End If
                Next

                ' A field-7 value of 1, compared numerically, selects one-character-per-line text.
                If cutmsg(7) = 1 Then
                    Dim nstr() As String = New String(20) {}
                    spos = 1
                    Dim ct As String = TextBox3.Text
                    ' Prefixes each character with CrLf, so "AB" becomes CrLf A CrLf B, and the
                    ' resulting text starts with an empty line.
                    For I As Integer = 1 To Len(ct)
                        Select Case Mid(ct, I, 1)
                            Case ""
                            Case Else
                                nstr(1) = nstr(1) & vbCrLf & Mid(ct, I, 1)
                        End Select
                    Next

                    CType(LayerS, ITextLayer).Text = nstr(1)
                    ReDim nstr(20)
                Else
                    ' Otherwise the text is copied unchanged, including any line breaks the user
                    ' typed.
                    CType(LayerS, ITextLayer).Text = TextBox3.Text
                End If

                ReDim cutmsg(20)
            End If
        Next
        ' Return also calls texth, after the text has already been applied to the layers.
        If e.KeyCode = Keys.Return Then
            texth()
        End If

    End Sub

    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Unchecks CheckBox2 before opening the color dialog, the same as entering the text box
        ' does.
        If CheckBox2.Checked = True Then
            CheckBox2.Checked = False
        End If
        Using ColorDialog1 As New ColorDialog()
            If ColorDialog1.ShowDialog() = DialogResult.OK Then
                CType(sender, PictureBox).BackColor = ColorDialog1.Color
                ' texth runs only when a color is confirmed.
                texth()
            End If
        End Using

    End Sub

    '選択へ'

    Private Sub GcShapeButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Switches to a 2×6 grid, and Panel5 takes Panel2's bounds and replaces it on screen.
        ImageKitThumb1.ColCount = 2
        ImageKitThumb1.RowCount = 6

        Panel5.Top = Panel2.Top
        Panel5.Left = Panel2.Left
        Panel5.Width = Panel2.Width
        Panel5.Height = Panel2.Height
        Panel2.Visible = False
        Panel5.Visible = True
        '処理中にします
        Me.Cursor = Cursors.WaitCursor
        Dim Dir As String
        Dir = Application.StartupPath
        ' If a thumbnail file is already set, UpdateThumbnailFile runs on it before FilePath and
        ' ThumbnailFile switch to the folder named in Mmain.Label1.
        If Trim(ImageKitThumb1.ThumbnailFile) <> "" Then
            ImageKitThumb1.UpdateThumbnailFile()

        End If
        ImageKitThumb1.FilePath = Mmain.Label1.Text
        ImageKitThumb1.ThumbnailFile = Mmain.Label1.Text & "\thumbnail.dat"
        ImageKitThumb1.GetFiles()
        ImageKitThumb1.Display()
        '処理中を解除します
        Me.Cursor = Cursors.Default

    End Sub
    ' ページのレイアウト矩形を取り出します
    Private Function GetPageRect() As RectangleF
        ' Inflate(-6, -6) moves each edge inward by 6. For example, a page of 0,0,612×792 becomes
        ' 6,6,600×780.
        Dim r As RectangleF = Me._C1Pdf.PageRectangle
        r.Inflate(-6, -6)
        Return r
    End Function

    Private Sub ImageKitThumb1_DblClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImageKitThumb1.DblClick


        'レビュー'
        System.Diagnostics.Process.Start(Label14.Text)

    End Sub

    Private Sub ImageKitThumb1_EndLoadFile(ByVal sender As System.Object, ByVal e As AxIMAGEKIT7THUMBLib._IImageKitThumbEvents_EndLoadFileEvent) Handles ImageKitThumb1.EndLoadFile
        ' Shows progress as "current / total" using the event's image number and maximum.
        Label23.Text = "読み込みファイル：" & e.imageNumber & " / " & e.maxImage
        ' DoEvents lets the label repaint during the load, but it also runs other queued clicks,
        ' which is what the cursor checks in the button handlers guard against.
        Application.DoEvents()
        ' Re-applies the wait cursor after each file, so handlers that check the cursor see a load
        ' in progress.
        Me.Cursor = Cursors.WaitCursor
    End Sub

End Class
