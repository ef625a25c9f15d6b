' Handles the guide layout buttons, and placing an image layer on the current page in the mode
' shown by GroupBox5. Each left or right button stores a GuideFormat number and calls loadg(). The
' right-hand numbers depend on the face count chosen in ComboBox4. Clicking PictureBox5 first
' removes the page's existing layer of the kind the mode uses, then previews the pending file and
' inserts it as a new layer. Layer names carry comma-separated fields that the removal loop reads
' back, and per-page counters indexed by LabelPageSize must track those layers for insertion
' positions to come out right.
Imports Jiun.Windows.Forms


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each left button N sets GuideFormat to N directly (3 through 8 here) before loadg() runs
    ''' with it.
    ''' </summary>
    Private Sub gl3_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles LeftButton3.Click
        GuideFormat = 3
        loadg()
    End Sub

    Private Sub gl4_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles LeftButton4.Click
        GuideFormat = 4
        loadg()
    End Sub

    Private Sub gl5_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles LeftButton5.Click
        GuideFormat = 5
        loadg()
    End Sub

    Private Sub gl6_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles LeftButton6.Click
        GuideFormat = 6
        loadg()
    End Sub

    Private Sub gl7_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles LeftButton7.Click
        GuideFormat = 7
        loadg()
    End Sub

    Private Sub gl8_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles LeftButton8.Click
        GuideFormat = 8
        loadg()
    End Sub

    ''' <summary>
    ''' The right buttons set GuideFormat to the ComboBox4 face count plus the button number: with
    ''' "４面", RightButton3 gives 4 + 3 = 7. If ComboBox4 shows none of the listed texts, GuideFormat
    ''' keeps its previous value but loadg() still runs.
    ''' </summary>
    Private Sub gr1_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles RightButton1.Click
        If ComboBox4.Text = "１面" Then
            GuideFormat = 2
        ElseIf ComboBox4.Text = "２面" Then
            GuideFormat = 3
        ElseIf ComboBox4.Text = "４面" Then
            GuideFormat = 5
        ElseIf ComboBox4.Text = "６面" Then
            GuideFormat = 7
        ElseIf ComboBox4.Text = "８面" Then
            GuideFormat = 9
        End If
        loadg()
    End Sub


    ''' <summary>
    ''' There is no "１面" branch, so with that face count this button leaves GuideFormat unchanged.
    ''' </summary>
    Private Sub gr2_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles RightButton2.Click
        If ComboBox4.Text = "２面" Then
            GuideFormat = 4
        ElseIf ComboBox4.Text = "４面" Then
            GuideFormat = 6
        ElseIf ComboBox4.Text = "６面" Then
            GuideFormat = 8
        ElseIf ComboBox4.Text = "８面" Then
            GuideFormat = 10
        End If
        loadg()
    End Sub

    Private Sub gr3_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles RightButton3.Click
        If ComboBox4.Text = "４面" Then
            GuideFormat = 7
        ElseIf ComboBox4.Text = "６面" Then
            GuideFormat = 9
        ElseIf ComboBox4.Text = "８面" Then
            GuideFormat = 11
        End If
        loadg()
    End Sub

    Private Sub gr4_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles RightButton4.Click
        If ComboBox4.Text = "４面" Then
            GuideFormat = 8
        ElseIf ComboBox4.Text = "６面" Then
            GuideFormat = 10
        ElseIf ComboBox4.Text = "８面" Then
            GuideFormat = 12
        End If
        loadg()
    End Sub

    ''' <summary>
    ''' Any text other than "６面", including fewer faces, falls through to the eight-face value 8 + 5
    ''' = 13.
    ''' </summary>
    Private Sub gr5_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles RightButton5.Click
        If ComboBox4.Text = "６面" Then
            GuideFormat = 11
        Else
            GuideFormat = 13
        End If

        loadg()
    End Sub

    Private Sub gr6_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles RightButton6.Click
        If ComboBox4.Text = "６面" Then
            GuideFormat = 12
        Else
            GuideFormat = 14
        End If
        loadg()
    End Sub

    ''' <summary>
    ''' Fixed at the eight-face value 8 + 7, whatever ComboBox4 shows; RightButton8 likewise gives 8
    ''' + 8.
    ''' </summary>
    Private Sub gr7_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles RightButton7.Click
        GuideFormat = 15
        loadg()
    End Sub

    Private Sub gr8_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles RightButton8.Click
        GuideFormat = 16
        loadg()
    End Sub

    Private Sub PictureBox5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        Dim pwi As Integer
        Dim myLayer As Layer

        CaptionFlag = 0
        LayerControl1.Layer.UnSelect() '全てのレイヤを選択解除
        ' Disposing before clearing releases the previous preview image, which Image.FromFile
        ' keeps tied to its file.
        If PictureBox5.Image IsNot Nothing Then PictureBox5.Image.Dispose()
        PictureBox5.Image = Nothing
        ' If refused here, no layer has been removed yet.
        If RefusedForZeroSize() Then Exit Sub
        For Each myLayer In LayerControl1.Layer.Items
            Dim loadf(20) As String
            Dim I As Object
            Dim t As Integer
            Dim layerName As String
            ' Splits the layer name on commas into loadf(1), loadf(2) and so on, leaving loadf(0)
            ' empty. The array ends at index 20, so a name may hold at most 20 commas. Field 1 is
            ' the layer kind and field 5 the image size, as written by the Name assignments below.
            I = 1
            layerName = myLayer.Name
            For t = 1 To Len(layerName)
                If "," = Mid(layerName, t, 1) Then
                    I = I + 1
                Else
                    loadf(I) = loadf(I) & Mid(layerName, t, 1)
                End If
            Next t
            If GroupBox5.Text = "フレーム" Then
                If loadf(1) = "3" Then
                    myLayer.Selected = True
                    LayerControl1.Layer.SelectedLayerRemove()
                    loadfl1c(LabelPageSize) = 0
                    ' loadf(5) is converted implicitly from string to number. MemoryCounter is
                    ' clamped at zero so removals never leave it negative.
                    MemoryCounter = MemoryCounter - loadf(5)
                    If 0 >= MemoryCounter Then
                        MemoryCounter = 0
                    End If
                    rdata(LabelPageSize, 3, 0) = ""
                    loadf = New String(20) {}
                    ' Only the first kind-3 layer is removed. loadfl1c is reset so the insertion
                    ' offset used below stays consistent.
                    Exit For
                End If
            ElseIf GroupBox5.Text = "背景模様" Or GroupBox5.Text = "表紙" Or GroupBox5.Text = "背景色" Then
                ' In these three modes both a kind-10 and a kind-8 layer can be removed in the
                ' same pass, so the new background replaces either kind.
                If loadf(1) = "10" Then
                    myLayer.Selected = True
                    LayerControl1.Layer.SelectedLayerRemove()
                    LoadBorderGuideLeftCount(LabelPageSize) = 0
                    MemoryCounter = MemoryCounter - loadf(5)
                    If 0 >= MemoryCounter Then
                        MemoryCounter = 0
                    End If
                    rdata(LabelPageSize, 10, 0) = ""
                    loadf = New String(20) {}
                    ' After loadf is cleared, the kind-8 test below cannot match this same layer.
                    ' The loop goes on to later layers only while a kind-8 layer is still counted
                    ' for the page.
                    If LoadBorderLeftCount(LabelPageSize) = 0 Then
                        Exit For
                    End If
                End If
                If loadf(1) = "8" Then
                    myLayer.Selected = True
                    LayerControl1.Layer.SelectedLayerRemove()
                    LoadBorderLeftCount(LabelPageSize) = 0
                    MemoryCounter = MemoryCounter - loadf(5)
                    If 0 >= MemoryCounter Then
                        MemoryCounter = 0
                    End If
                    rdata(LabelPageSize, 8, 0) = ""
                    loadf = New String(20) {}
                    Exit For
                End If
            End If
            loadf = New String(20) {}

        Next

        ' With no pending file, the click only removes the existing layer and clears the preview.
        If Label14.Text = "" Then
            Exit Sub
        End If

        With PictureBox5
            .SizeMode = PictureBoxSizeMode.StretchImage
            ' Both "白" and "白ぼかし" take the Label53 file only in フレーム mode. The test at 217 must
            ' stay identical so the preview and the placed layer use the same file.
            If GroupBox5.Text = "フレーム" And (ComboBox6.Text = "白" Or ComboBox6.Text = "白ぼかし") Then
                .Image = Image.FromFile(Label53.Text)
            Else
                .Image = Image.FromFile(Label14.Text)
            End If
        End With
        Label30.Text = Label14.Text
        Dim yfn As String

        ' yfn repeats the preview's file choice, so the layer is built from the same file shown in
        ' PictureBox5. Label30 keeps the Label14 path.
        If GroupBox5.Text = "フレーム" And (ComboBox6.Text = "白" Or ComboBox6.Text = "白ぼかし") Then
            yfn = Label53.Text
        Else
            yfn = Label30.Text
        End If
        Dim HKBMP As Image
        ' This is a separate Image from the preview's, so disposing the preview on a later click
        ' leaves the layer's image intact.
        HKBMP = Image.FromFile(yfn)

        ' The same size test also runs before the old layer is removed, so a zero size keeps the
        ' old layer.
        gmcun = ImageKit1.ImageSize
        UpdateMemoryCounter()
        ' By this point the loop above has already removed the matching old layer, so exiting here
        ' leaves the page without one of that kind.
        If gmcun = 0 Then
            MessageBox.Show("メモリエラーが起こる可能性があります、他のファイルを削除して貼り付け下さい。")
            PictureBox5.Image = Nothing
            Label14.Text = ""
            Exit Sub
        End If

        gload()
        ' Label25 must hold a number within Short range, or CShort throws.
        ImageKitThumb1.DeSelectImage(CShort(Label25.Text)) 'サムネイルのレイヤ選択を解除

        ' pwi is 0 in every case, so the layer always starts at the page origin.
        If ComboBox5.Text = "ハーフサイズ" Then
            pwi = CInt(0)
        End If

        Dim ImageLayer1 As New ImageLayer(New Point(0, pwi), CType(HKBMP, Image))
        ' Sizes are page units scaled by GuideMargin, and the Integer conversion rounds .5 to the
        ' nearest even number. Example: PhotoWidth 600 and GuideMargin 0.5 give a half width of
        ' 150; with the 33-unit deduction, 150 - 16.5 = 133.5, which becomes 134. LabelPageSize 26
        ' uses the header dimensions instead, and CheckBox8 selects full width.
        If LabelPageSize = 26 Then
            If CheckBox8.Checked = True Then
                ImageLayer1.Size = New Size(CType(HeaderWidth * GuideMargin, Integer), CType(HeaderHeight * GuideMargin, Integer))
            Else
                ImageLayer1.Size = New Size(CType(HeaderWidth / 2 * GuideMargin, Integer), CType(HeaderHeight * GuideMargin, Integer))
            End If
        Else
            If CheckBox8.Checked = True Then
                ImageLayer1.Size = New Size(CType(PhotoWidth * GuideMargin, Integer), CType(PhotoHeight * GuideMargin, Integer))
            ElseIf PaperType = 7 Then
                If GroupBox5.Text = "フレーム" Then
                    ImageLayer1.Size = New Size(CType(PhotoWidth / 2 * GuideMargin - 33 * GuideMargin, Integer), CType(PhotoHeight * GuideMargin, Integer))
                Else
                    ImageLayer1.Size = New Size(CType(PhotoWidth / 2 * GuideMargin, Integer), CType(PhotoHeight * GuideMargin, Integer))
                End If
            ElseIf ProductKind = 4 Then
                If ComboBox5.Text = "ハーフサイズ" Then
                    ' Half height adds 2 after scaling: PhotoHeight 400 at GuideMargin 0.5 gives
                    ' 100 + 2 = 102.
                    ImageLayer1.Size = New Size(CType(PhotoWidth / 2 * GuideMargin - 33 * GuideMargin, Integer), CType(PhotoHeight / 2 * GuideMargin + 2, Integer))
                ElseIf ComboBox5.Text = "フルサイズ" Then
                    ImageLayer1.Size = New Size(CType(PhotoWidth / 2 * GuideMargin - 33 * GuideMargin, Integer), CType(PhotoHeight * GuideMargin, Integer))
                Else
                    ImageLayer1.Size = New Size(CType(PhotoWidth / 2 * GuideMargin, Integer), CType(PhotoHeight * GuideMargin, Integer))

                End If
            Else
                If ComboBox5.Text = "ハーフサイズ" Then
                    ImageLayer1.Size = New Size(CType(PhotoWidth / 2 * GuideMargin, Integer), CType(PhotoHeight / 2 * GuideMargin + 2, Integer))
                Else
                    ImageLayer1.Size = New Size(CType(PhotoWidth / 2 * GuideMargin, Integer), CType(PhotoHeight * GuideMargin, Integer))
                End If
            End If
        End If

        If GroupBox5.Text = "フレーム" Then
            ' The name fields are kind, 0, image width, x dpi, image size, 0 and file path, and
            ' the removal loop reads fields 1 and 5 from this layout. A comma inside the path only
            ' splits the trailing fields.
            ImageLayer1.Name = "3," & "0," & ImageKit1.ImageWidth & "," & ImageKit1.Xdpi & "," & ImageKit1.ImageSize & "," & "0," & yfn
            ImageLayer1.Angle = 0
            ImageLayer1.Enabled = False
            ' The insertion index is counted back from the end of the list by a fixed 8 plus this
            ' page's counters. Each counter must therefore equal the number of such layers
            ' present, or the layer lands at a different depth or the index goes out of range.
            LayerControl1.Layer.Items.Insert(LayerControl1.Layer.Items.Count - (8 + LoadTotalCount(LabelPageSize) + LoadPhotoCount(LabelPageSize)), ImageLayer1)
            ' Setting the counter to 1 pairs with its reset to 0 in the removal loop, keeping at
            ' most one such layer per page.
            loadfl1c(LabelPageSize) = 1
            ' rdata stores position and size divided by GuideMargin, which returns them to
            ' unscaled units. A width of 150 at GuideMargin 0.5 is stored as 300, followed by the
            ' full layer name.
            rdata(LabelPageSize, 3, 0) = (ImageLayer1.ClientRectangle.X / GuideMargin) & "," & (ImageLayer1.ClientRectangle.Y / GuideMargin) & "," & (ImageLayer1.Size.Width / GuideMargin) & "," & (ImageLayer1.Size.Height / GuideMargin) & "," & ImageLayer1.Name
        ElseIf GroupBox5.Text = "背景模様" Or GroupBox5.Text = "表紙" Then
            ImageLayer1.Name = "10," & "0," & ImageKit1.ImageWidth & "," & ImageKit1.Xdpi & "," & ImageKit1.ImageSize & "," & "0," & yfn
            ImageLayer1.Angle = 0
            ImageLayer1.Enabled = False
            ' Kind 10 is offset further from the end than kind 8, because its offset also
            ' subtracts both border counters.
            LayerControl1.Layer.Items.Insert(LayerControl1.Layer.Items.Count - (8 + LoadTotalCount(LabelPageSize) + LoadPhotoCount(LabelPageSize) + loadfl1c(LabelPageSize) + loadfl2c(LabelPageSize) + loadfr1c(LabelPageSize) + loadfr2c(LabelPageSize) + LoadGuideCount(LabelPageSize) + LoadBorderLeftCount(LabelPageSize) + LoadBorderRightCount(LabelPageSize)), ImageLayer1)
            LoadBorderGuideLeftCount(LabelPageSize) = 1
            rdata(LabelPageSize, 10, 0) = (ImageLayer1.ClientRectangle.X / GuideMargin) & "," & (ImageLayer1.ClientRectangle.Y / GuideMargin) & "," & (ImageLayer1.Size.Width / GuideMargin) & "," & (ImageLayer1.Size.Height / GuideMargin) & "," & ImageLayer1.Name
        ElseIf GroupBox5.Text = "背景色" Then
            ImageLayer1.Name = "8," & "0," & ImageKit1.ImageWidth & "," & ImageKit1.Xdpi & "," & ImageKit1.ImageSize & "," & "0," & yfn
            ImageLayer1.Angle = 0
            ImageLayer1.Enabled = False
            LayerControl1.Layer.Items.Insert(LayerControl1.Layer.Items.Count - (8 + LoadTotalCount(LabelPageSize) + LoadPhotoCount(LabelPageSize) + loadfl1c(LabelPageSize) + loadfl2c(LabelPageSize) + loadfr1c(LabelPageSize) + loadfr2c(LabelPageSize) + LoadGuideCount(LabelPageSize)), ImageLayer1)
            LoadBorderLeftCount(LabelPageSize) = 1
            rdata(LabelPageSize, 8, 0) = (ImageLayer1.ClientRectangle.X / GuideMargin) & "," & (ImageLayer1.ClientRectangle.Y / GuideMargin) & "," & (ImageLayer1.Size.Width / GuideMargin) & "," & (ImageLayer1.Size.Height / GuideMargin) & "," & ImageLayer1.Name
        End If

        ' Clearing Label14 means a later click places nothing until a new file is chosen.
        Label14.Text = ""

        ' Forces a collection after the image loads above.
        GC.Collect()
    End Sub

    Private Sub GroupBox3_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        GroupBox3.Enter

    End Sub
End Class
