' Handles the main form's frame-picking controls and places a chosen frame image on the page as a
' layer. PaperType, ComboBox5 and ComboBox6 together pick one colour folder under frame. Changing
' ComboBox6 lists that folder's subfolders in ComboBox1, and changing ComboBox1 fills the
' thumbnail viewer from the chosen subfolder. Clicking PictureBox3 removes the first layer tagged
' "4", then, if Label14 names a file, previews it, checks memory and inserts a new ImageLayer
' described by a comma-separated Name and an rdata record. gMenuItem_Click reads the file path
' back out of a selected layer's Name and passes it to gtool.
Imports Jiun.Drawing
Imports System.IO
Imports Jiun.Windows.Forms
Imports IMAGEKIT7Lib
Imports IMAGEKIT7THUMBLib
Imports Newtone.ImageKit.File
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub GcShapeButton8_Click(sender As System.Object, e As System.EventArgs) Handles GcShapeButton8.Click
        ' ComboBox1_SelectedIndexChanged1 shows the wait cursor while it rebuilds thumbnails, so
        ' clicks made during that work are ignored here.
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        ' The button opens gtool with factor 0 and no file name, unlike gMenuItem_Click, which
        ' sets factor 1 and passes a name.
        GuideToolFactor = 0
        gtool.Show()
    End Sub
    Private Sub gMenuItem_Click(sender As Object, e As EventArgs) Handles gMenuItem.Click
        'SelectedLayerを変数に格納
        Dim TempARRY1() As Layer = LayerControl1.SelectedLayer

        '上下を反転
        Array.Reverse(TempARRY1)

        'レイヤーでループ
        Dim liSelectedIndex As Integer
        For Each layer As Layer In TempARRY1
            liSelectedIndex = LayerControl1.Layer.Items.IndexOf(layer)
            Dim ababc(10) As String
            Dim li2 As Object 'カウント用
            Dim str1 As String
            Dim li3 As Integer
            li2 = 1
            str1 = layer.Name
            ' Splits the Name on commas into 1-based fields, leaving index 0 empty. For example,
            ' "4,0,800" gives field 1 "4", field 2 "0" and field 3 "800".
            For li3 = 1 To Len(str1)
                If "," = Mid$(str1, li3, 1) Then
                    li2 = li2 + 1
                Else
                    ababc(li2) = ababc(li2) + Mid$(str1, li3, 1)
                End If
            Next li3
            ' Field 7 is where PictureBox3_Click stores the image file path when it builds a frame
            ' layer's Name.
            GuideHalfFileName = ababc(7)
            ReDim ababc(10)
        Next
        ' The comparison ignores case and only looks at the last three characters, so both "a.png"
        ' and "a.PNG" stop here.
        If String.Compare(Strings.Right(GuideHalfFileName, 3), "png", True) = 0 Then
            MessageBox.Show("申し訳ありませんが、PNG形式の画像の編集は出来ません。")
            Exit Sub
        End If
        GuideToolFactor = 1
        gtool.Show()
        gtool.Label5.Text = ""
        gtool.Label5.Text = GuideHalfFileName
        ' The label is filled before gloadlayer runs, and dlayer and a collection happen in
        ' between.
        dlayer()
        GC.Collect() '新設
        gtool.gloadlayer()
    End Sub
    Private Sub ComboBox1_SelectedIndexChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor
        Dim buf1 As String
        Dim strPath As String = Application.StartupPath
        Me.Cursor = Cursors.WaitCursor
        ImageKitThumb1.Clear()
        ImageKitThumb1.ThumbnailFile = ""
        If Trim(ImageKitThumb1.ThumbnailFile) <> "" Then
            ' サムネイルファイル更新
            ImageKitThumb1.UpdateThumbnailFile()
        End If

        CheckBox8.Visible = False
        ' The folder name is built from three choices: PaperType 3, 6 or 9 gives an "s" variant
        ' and any other value an "r" variant, フルサイズ gives prefix "f" and anything else "h", and
        ' the colour gives the suffix. An unknown colour falls back to the 黒 folder.
        If PaperType = 3 Or PaperType = 6 Or PaperType = 9 Then
            If ComboBox5.Text = "フルサイズ" Then
                If ComboBox6.Text = "黒" Then
                    buf1 = Application.StartupPath & "\frame\fsb"
                ElseIf ComboBox6.Text = "白" Then
                    buf1 = Application.StartupPath & "\frame\fswp"
                ElseIf ComboBox6.Text = "黒ぼかし" Then
                    buf1 = Application.StartupPath & "\frame\fsy"
                ElseIf ComboBox6.Text = "白ぼかし" Then
                    buf1 = Application.StartupPath & "\frame\fszp"
                Else
                    buf1 = Application.StartupPath & "\frame\fsb"
                End If
            Else
                If ComboBox6.Text = "黒" Then
                    buf1 = Application.StartupPath & "\frame\hsb"
                ElseIf ComboBox6.Text = "白" Then
                    buf1 = Application.StartupPath & "\frame\hswp"
                ElseIf ComboBox6.Text = "黒ぼかし" Then
                    buf1 = Application.StartupPath & "\frame\hsy"
                ElseIf ComboBox6.Text = "白ぼかし" Then
                    buf1 = Application.StartupPath & "\frame\hszp"
                Else
                    buf1 = Application.StartupPath & "\frame\hsb"
                End If
            End If
        Else
            If ComboBox5.Text = "フルサイズ" Then
                If ComboBox6.Text = "黒" Then
                    buf1 = Application.StartupPath & "\frame\frb"
                ElseIf ComboBox6.Text = "白" Then
                    buf1 = Application.StartupPath & "\frame\frwp"
                ElseIf ComboBox6.Text = "黒ぼかし" Then
                    buf1 = Application.StartupPath & "\frame\fry"
                ElseIf ComboBox6.Text = "白ぼかし" Then
                    buf1 = Application.StartupPath & "\frame\frzp"
                Else
                    buf1 = Application.StartupPath & "\frame\frb"
                End If
            Else
                If ComboBox6.Text = "黒" Then
                    buf1 = Application.StartupPath & "\frame\hrb"
                ElseIf ComboBox6.Text = "白" Then
                    buf1 = Application.StartupPath & "\frame\hrwp"
                ElseIf ComboBox6.Text = "黒ぼかし" Then
                    buf1 = Application.StartupPath & "\frame\hry"
                ElseIf ComboBox6.Text = "白ぼかし" Then
                    buf1 = Application.StartupPath & "\frame\hrzp"
                Else
                    buf1 = Application.StartupPath & "\frame\hrb"
                End If
            End If
        End If

        ' ComboBox1.Text is the subfolder name that ComboBox6_SelectedIndexChanged added, so the
        ' path resolves to that folder.
        ImageKitThumb1.FilePath = buf1 & "\" & ComboBox1.Text
        'サムネールファイルの場所と名前を指定
        ImageKitThumb1.ThumbnailFile = buf1 & "\" & ComboBox1.Text & "\thumbnail.dat"
        '名前順に並べる
        ImageKitThumb1.Sort = 1
        ' Files must be gathered after FilePath and Sort are set, and then displayed.
        ImageKitThumb1.GetFiles()
        ImageKitThumb1.Display()
        Label23.Text = "利用可能な画像一覧"
        If Trim(ImageKitThumb1.ThumbnailFile) <> "" Then
            ' サムネイルファイル更新
            ImageKitThumb1.UpdateThumbnailFile()
        End If
        ' Restoring the default cursor lets GcShapeButton8 respond again.
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub ComboBox6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox6.SelectedIndexChanged
        Dim tmpPath As String
        Dim buf1, buf3 As String

        ' This is the same folder mapping as in ComboBox1_SelectedIndexChanged1; the two copies
        ' must be changed together.
        If PaperType = 3 Or PaperType = 6 Or PaperType = 9 Then
            If ComboBox5.Text = "フルサイズ" Then
                If ComboBox6.Text = "黒" Then
                    buf1 = Application.StartupPath & "\frame\fsb"
                ElseIf ComboBox6.Text = "白" Then
                    buf1 = Application.StartupPath & "\frame\fswp"
                ElseIf ComboBox6.Text = "黒ぼかし" Then
                    buf1 = Application.StartupPath & "\frame\fsy"
                ElseIf ComboBox6.Text = "白ぼかし" Then
                    buf1 = Application.StartupPath & "\frame\fszp"
                Else
                    buf1 = Application.StartupPath & "\frame\fsb"
                End If
            Else
                If ComboBox6.Text = "黒" Then
                    buf1 = Application.StartupPath & "\frame\hsb"
                ElseIf ComboBox6.Text = "白" Then
                    buf1 = Application.StartupPath & "\frame\hswp"
                ElseIf ComboBox6.Text = "黒ぼかし" Then
                    buf1 = Application.StartupPath & "\frame\hsy"
                ElseIf ComboBox6.Text = "白ぼかし" Then
                    buf1 = Application.StartupPath & "\frame\hszp"
                Else
                    buf1 = Application.StartupPath & "\frame\hsb"
                End If
            End If
        Else
            If ComboBox5.Text = "フルサイズ" Then
                If ComboBox6.Text = "黒" Then
                    buf1 = Application.StartupPath & "\frame\frb"
                ElseIf ComboBox6.Text = "白" Then
                    buf1 = Application.StartupPath & "\frame\frwp"
                ElseIf ComboBox6.Text = "黒ぼかし" Then
                    buf1 = Application.StartupPath & "\frame\fry"
                ElseIf ComboBox6.Text = "白ぼかし" Then
                    buf1 = Application.StartupPath & "\frame\frzp"
                Else
                    buf1 = Application.StartupPath & "\frame\frb"
                End If
            Else
                If ComboBox6.Text = "黒" Then
                    buf1 = Application.StartupPath & "\frame\hrb"
                ElseIf ComboBox6.Text = "白" Then
                    buf1 = Application.StartupPath & "\frame\hrwp"
                ElseIf ComboBox6.Text = "黒ぼかし" Then
                    buf1 = Application.StartupPath & "\frame\hry"
                ElseIf ComboBox6.Text = "白ぼかし" Then
                    buf1 = Application.StartupPath & "\frame\hrzp"
                Else
                    buf1 = Application.StartupPath & "\frame\hrb"
                End If
            End If
        End If
        ' The old list and thumbnails are cleared so that no subfolder of the previous colour
        ' stays selectable.
        ComboBox1.Items.Clear()
        ComboBox1.Text = ""
        ImageKitThumb1.Clear()
        ' Directory.GetDirectories throws if the colour folder does not exist under frame.
        For Each tmpPath In Directory.GetDirectories(buf1)
            ' Removes the parent path and its separator from each full path. For example, parent
            ' "C:\app\frame\frb" (16 chars) and path "C:\app\frame\frb\spring" (23 chars) give
            ' Right(…, 23-16-1=6) = "spring".
            buf3 = Strings.Right(tmpPath, Len(tmpPath) - Len(buf1) - 1)
            ComboBox1.Items.Add(buf3)
        Next

    End Sub
    Private Sub PictureBox3_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox3.Click
        Dim imyflame As Integer
        CaptionFlag = 0
        LayerControl1.Layer.UnSelect()
        ' Disposing the old preview releases the file that Image.FromFile keeps open.
        If PictureBox3.Image IsNot Nothing Then PictureBox3.Image.Dispose()
        PictureBox3.Image = Nothing
        If RefusedForZeroSize() Then Exit Sub
        Dim li2 As Object 'カウント用
        Dim str1 As String
        Dim li3 As Integer
        ' Only the first frame layer on the page is removed before a new one is placed. Its size
        ' field is given back to MemoryCounter, floored at 0, and the page record and frame
        ' flag are cleared.
        For Each layer As Layer In LayerControl1.Layer.Items
            ' Unnamed layers carry no fields and are skipped.
            If layer.Name = "" Then Continue For
            Dim itemabc(20) As String
            li2 = 1
            str1 = layer.Name
            For li3 = 1 To Len(str1)
                If "," = Mid$(str1, li3, 1) Then
                    li2 = li2 + 1
                Else
                    itemabc(li2) = itemabc(li2) + Mid$(str1, li3, 1)
                End If
            Next li3
            If itemabc(1) = "4" Then
                layer.Selected = True
                loadfl2c(LabelPageSize) = 0
                LayerControl1.Layer.SelectedLayerRemove()
                MemoryCounter = MemoryCounter - itemabc(5)
                If MemoryCounter <= 0 Then MemoryCounter = 0
                rdata(LabelPageSize, 4, 0) = ""
                ReDim itemabc(20)
                Exit For
            End If
            ReDim itemabc(20)
        Next
        ' This check comes after the removal, so a click with no file pending only takes the
        ' current frame off the page.
        If Label14.Text = "" Then Exit Sub
        With PictureBox3
            .SizeMode = PictureBoxSizeMode.StretchImage
            ' 白 and 白ぼかし take Label53 only under フレーム.
            If GroupBox5.Text = "フレーム" And (ComboBox6.Text = "白" Or ComboBox6.Text = "白ぼかし") Then
                .Image = Image.FromFile(Label53.Text)
            Else
                .Image = Image.FromFile(Label14.Text)
            End If
        End With
        Label30.Text = Label14.Text
        Label50.Text += ImageKit1.ImageSize
        Dim filenamekk As String
        If GroupBox5.Text = "フレーム" And (ComboBox6.Text = "白" Or ComboBox6.Text = "白ぼかし") Then
            filenamekk = Label53.Text
        Else
            filenamekk = Label30.Text
        End If
        'イメージに入れる
        Dim img As Image = Image.FromFile(filenamekk)
        '1個はるため
        gmcun = ImageKit1.ImageSize
        UpdateMemoryCounter()
        ' A zero gmcun after UpdateMemoryCounter aborts the placement. Label14 is emptied so the
        ' same pick is not retried by the next click.
        If gmcun = 0 Then
            MessageBox.Show("メモリエラーが起こる可能性があります、他のファイルを削除して貼り付け下さい。")
            img.Dispose()
            PictureBox3.Image = Nothing
            Label14.Text = ""
            Exit Sub
        End If
        gload()
        ImageKitThumb1.DeSelectImage(Label25.Text)
        ' Half-size frames start halfway down the photo. For example, PhotoHeight 1000 and
        ' GuideMargin 0.5 give Y = 1000/2*0.5 = 250, while full size leaves Y at 0.
        If ComboBox5.Text = "ハーフサイズ" Then
            imyflame = PhotoHeight / 2 * GuideMargin
        End If
        Dim layer1 As New ImageLayer(New Point(0, imyflame), img)
        ' Page 26 uses header dimensions, either full width when CheckBox8 is checked or half
        ' width otherwise. Other pages use photo dimensions, and a full-size frame without
        ' CheckBox8 keeps the image's own size.
        If LabelPageSize = 26 Then
            If CheckBox8.Checked Then
                layer1.Size = New Size(HeaderWidth * GuideMargin, HeaderHeight * GuideMargin)
            Else
                layer1.Size = New Size(HeaderWidth / 2 * GuideMargin, HeaderHeight * GuideMargin)
            End If
        Else
            If CheckBox8.Checked Then
                layer1.Size = New Size(PhotoWidth * GuideMargin, PhotoHeight * GuideMargin)
            ElseIf ProductKind = 4 Then
                If ComboBox5.Text = "ハーフサイズ" Then
                    ' For ProductKind 4 the width is narrowed by 33 scaled units. For example,
                    ' PhotoWidth 1200 and GuideMargin 0.5 give 300-16.5 = 283.5, which rounds to
                    ' 284, and the height is 1000/2*0.5+2 = 252.
                    layer1.Size = New Size(PhotoWidth / 2 * GuideMargin - 33 * GuideMargin, PhotoHeight / 2 * GuideMargin + 2)
                End If
            Else
                If ComboBox5.Text = "ハーフサイズ" Then
                    layer1.Size = New Size(PhotoWidth / 2 * GuideMargin, PhotoHeight / 2 * GuideMargin + 2)
                End If
            End If
        End If
        If GroupBox5.Text = "フレーム" Then
            ' The fields are: 1 the tag "4" that the removal loop looks for, 3 the width, 4 the
            ' Xdpi, 5 the size that is subtracted from MemoryCounter on removal, and 7 the file
            ' path.
            layer1.Name = "4,0," & ImageKit1.ImageWidth & "," & ImageKit1.Xdpi & "," & ImageKit1.ImageSize & ",0," & filenamekk
            layer1.Angle = 0
            layer1.Enabled = False
            ' The index counts back from the end past 8 entries plus the page's counted layers.
            ' For example, Count 20 with counts 2, 3 and 1 gives 20 - 14 = index 6.
            LayerControl1.Layer.Items.Insert(LayerControl1.Layer.Items.Count - (8 + LoadTotalCount(LabelPageSize) + LoadPhotoCount(LabelPageSize) + loadfl1c(LabelPageSize)), layer1)
            ' This sets the same per-page flag that the removal loop clears.
            loadfl2c(LabelPageSize) = 1
            ' Position and size are divided by GuideMargin so the record holds unscaled values.
            ' For example, Y 250 at margin 0.5 is stored as 500.
            rdata(LabelPageSize, 4, 0) = layer1.ClientRectangle.X / GuideMargin & "," & _
                                layer1.ClientRectangle.Y / GuideMargin & "," & _
                                layer1.Size.Width / GuideMargin & "," & _
                                layer1.Size.Height / GuideMargin & "," & _
                                layer1.Name
        End If
        ' Clearing Label14 uses up the pick, so the next click only removes this frame unless a
        ' new file is chosen.
        Label14.Text = ""
        GC.Collect()
    End Sub
End Class
