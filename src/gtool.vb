''' <summary>
''' Edits one picture in ImageKit1: colour and filter effects inside a dragged frame, rectangle cuts
''' or white-to-transparent cut-outs, and a frame picture laid over it as layer 1 and then merged.
''' The result is saved under a free numbered name in the Gdata folder of the current work folder.
''' Label5 holds the loaded picture's path and gates reloading, saving and the frame tab. Label7
''' holds a comma-separated layout entry that the save path turns into a new rdata item. The effect
''' buttons take an undo copy into Handle first, which GcShapeButton2 restores, while gsavef and
''' gsavef2 choose PNG with white made transparent instead of JPG. While the window is open, Form1's
''' four panels stay disabled, and both closing buttons enable them again.
''' </summary>
Public Class gtool
    ''' <summary>
    ''' Handle of the undo image. TakeUndoCopy replaces it before each effect, and the load paths
    ''' set it. GcShapeButton2 only copies from it, so pressing undo again shows the same saved
    ''' state.
    ''' </summary>
    Dim Handle As Integer
    ''' <summary>
    ''' Result of the last effect call. A value of 0 is treated as failure: the cursor is reset and
    ''' the handler leaves without redrawing.
    ''' </summary>
    Dim ret As Integer
    ' Variable to save the last scroll bar value
    Dim LastScrollValue As Double


    ''' <summary>
    ''' Corner points of the dragged frame. They are passed to the effect methods by their first
    ''' elements together with a count of 4, so the control reads all four points from each array.
    ''' </summary>
    Dim x(3) As Integer
    Dim y(3) As Integer

    Dim ShowMode As IMAGEKIT7Lib.DispModeConstants
    ''' <summary>
    ''' Save-format flag: 1 makes the save paths write PNG with white transparent and enforce the
    ''' 5000-pixel limit, 0 writes JPG. White cut-out, frame selection, frame merging and a .PNG
    ''' source set it to 1. Reload, a rectangle cut and a non-PNG source set it back to 0.
    ''' </summary>
    Dim gsavef As Integer
    ''' <summary>
    ''' Set to 1 when Button5 merges a frame. GcShapeButton9 then saves as PNG even if gsavef was
    ''' reset to 0 afterwards.
    ''' </summary>
    Dim gsavef2 As Integer
    Dim LayerNo As Integer
    ''' <summary>
    ''' Position offsets per layer. Entries 0 and 1 are zeroed on load, and the four arrow buttons
    ''' subtract entry 1 from every new layer 1 position.
    ''' </summary>
    Dim RasterImageOffsetX(7) As Integer
    Dim RasterImageOffsetY(7) As Integer


    Private Sub gtool_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '変数に代入していく
        Me.MdiParent = Mmain
        Me.ControlBox = Not (ControlBox)

        ' Panel2 starts beside the narrow tab control. TabControl1_Click, Button5 and Button12
        ' switch between this layout and the wide frame layout by setting the same widths and
        ' positions.
        Panel2.Top = Panel1.Top
        Panel2.Left = 377
        Panel2.Visible = True
        TabControl1.Width = 285
        Panel2.Width = 291
        ' Form1's panels stay disabled while this window is open. GcShapeButton4 and
        ' GcShapeButton9 enable them again, so any new way of closing the window must do the same.
        Form1.Panel13.Enabled = False
        Form1.Panel1.Enabled = False
        Form1.Panel2.Enabled = False
        Form1.Panel3.Enabled = False

        ' 表示イニシェート
        Me.Top = 10000
        Me.Left = 0
        Me.Width = 790

        Label5.Text = ""
        Label7.Text = ""
        Label17.Text = ""
        ' Clears the base image and layers 0 and 1 and zeroes their offsets, so no picture or
        ' frame from an earlier session shows through.
        ImageKit1.ImageHandle = 0
        For i As Short = 0 To 1
            ImageKit1.Layer(i).ImageHandle = 0
            RasterImageOffsetX(i) = 0
            RasterImageOffsetY(i) = 0

        Next
        ' With GuideToolFactor = 1 the file-open button and its label are hidden, so a picture can
        ' only come in through the public reload or gloadlayer, which read Label5. The save button
        ' GcShapeButton8 stays hidden in both branches.
        If GuideToolFactor = 1 Then
            GcShapeButton3.Visible = False
            Label2.Visible = False
            GcShapeButton9.Visible = True
            Label12.Visible = True
            GcShapeButton8.Visible = False
            GcShapeButton4.Visible = True
            Label6.Visible = True
        Else
            GcShapeButton3.Visible = True
            Label2.Visible = True
            GcShapeButton8.Visible = False
            Label12.Visible = True
            GcShapeButton4.Visible = True
            Label6.Visible = True
            GcShapeButton9.Visible = True
        End If


        Form1.Top = 0
        Form1.Left = 0
        Mmain.VerticalScroll.Visible = False
        Mmain.HorizontalScroll.Visible = False
        CaptionFlag = 0
    End Sub

    Private Sub GcShapeButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton3.Click

        ' Ignores the click while the window shows the wait cursor.
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub


        ' Detaches any layer so that the file and display calls below act on the base image.
        ImageKit1.LayerNo = -1

        Dim stmp As String
        stmp = Application.StartupPath
        ' The dialog starts in the Gdata folder of the work folder sfilename under the program
        ' folder, which is the same folder the save paths write to.
        ImageKit1.File.FilePath = stmp & "\" & sfilename & "\Gdata"

        ImageKit1.File.FileExt = "*;JPG;BMP;PNG;"

        ' ファイルオープンダイアログ
        If ImageKit1.File.OpenFileDialog() = False Then Exit Sub

        ' ファイルの取込
        ImageKit1.File.LoadFile(IMAGEKIT7Lib.LoadFileConstants.LOAD_FILE_NORMAL)
        ImageKit1.File.GetImageFileType() ' ファイルタイプフィールドにタイプを入れる                
        ' The OK/Cancel answer is not read, so a 32-bit file is still loaded and shown after the
        ' warning.
        If ImageKit1.File.FileBitCount = 32 Then
            MsgBox("32ビット画像は正常に表示できない場合があります" & Chr(13) & "24ビットに変更しての読み込みをお願いします。", MsgBoxStyle.OkCancel, "利用画像について")
        End If
        ' Label5 keeps the loaded path for reload, gloadlayer, both save buttons, the frame tab
        ' and Label15_TextChanged. An empty Label5 is how all of them recognise that no picture is
        ' loaded.
        Label5.Text = ImageKit1.File.FileName   ' ファイル名を抽出
        ' Image表示
        ImageKit1.RefineColorImage = True
        ImageKit1.Display(IMAGEKIT7Lib.DispModeConstants.DISP_MODE_EXPAND)

        ' Checking this radio button also runs RadioButton2_CheckedChanged when it was not already
        ' checked, which draws the picture in expand mode once more.
        RadioButton2.Checked = True ' 枠内に納める
        ImageKit1.Grad = IMAGEKIT7Lib.UnitConstants.UNIT_GRAD
        ' Undoイメージを設定
        Handle = ImageKit1.CopyImage(0)

        ImageKit1.RefineColorImage = True

        ImageKit1.Grad = IMAGEKIT7Lib.UnitConstants.UNIT_GRAD
    End Sub

    Private Sub Command12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command12.Click
        ' Detaches any layer so that the undo copy and the effect both act on the base image.
        ImageKit1.LayerNo = -1
        ' The undo copy is taken before the no-image check, so it also runs when nothing is
        ' loaded.
        TakeUndoCopy()

        If ImageKit1.ImageHandle = 0 Then Exit Sub
        'マウスで選択した領域の座標を設定（左上、右上、右下、左下）

        x(0) = ImageKit1.RectLeft
        y(0) = ImageKit1.RectTop
        x(1) = ImageKit1.RectRight
        y(1) = ImageKit1.RectTop
        x(2) = ImageKit1.RectRight
        y(2) = ImageKit1.RectBottom
        x(3) = ImageKit1.RectLeft
        y(3) = ImageKit1.RectBottom

        Dim cnt As Short = 4 ' 座標の数
        Me.Cursor = Cursors.WaitCursor
        ' セレクト座標の範囲指定
        ImageKit1.Effect.InOut = IMAGEKIT7Lib.InOutSelectModeConstants.INOUTSELECT_INSIDE ' 座標の内側領域処理 
        ' When no frame is dragged, all four edges are zero, as they are after a cut or a
        ' frame-mode change. In that case area selection is switched off instead of passing a
        ' zero-size polygon.
        ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_MULTI ' 選択領域軽量処理
        If ImageKit1.RectLeft = 0 And ImageKit1.RectTop = 0 And ImageKit1.RectRight = 0 _
                   And ImageKit1.RectBottom = 0 Then
            ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_NONE ' 選択領域処理                    
        End If
        ret = ImageKit1.Effect.Chroma(x(0), y(0), cnt, -100) ' 座標指定エフェクト
        ' On failure the cursor is reset here, because the next line leaves before the reset at
        ' the end of the handler.
        If ret = 0 Then Me.Cursor = Cursors.Default



        If ret = 0 Then Exit Sub
        ImageKit1.Refresh()
        ' マウスカーソル回復
        Me.Cursor = Cursors.Default

    End Sub
    Private Sub Command4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command4.Click
        ' Same sequence as Command12: detach layer, take undo copy, collect frame corners, set up
        ' selection, apply effect, redraw.
        ImageKit1.LayerNo = -1
        TakeUndoCopy()

        If ImageKit1.ImageHandle = 0 Then Exit Sub
        'マウスで選択した領域の座標を設定（左上、右上、右下、左下）

        x(0) = ImageKit1.RectLeft
        y(0) = ImageKit1.RectTop
        x(1) = ImageKit1.RectRight
        y(1) = ImageKit1.RectTop
        x(2) = ImageKit1.RectRight
        y(2) = ImageKit1.RectBottom
        x(3) = ImageKit1.RectLeft
        y(3) = ImageKit1.RectBottom

        Dim cnt As Short = 4 ' 座標の数
        Me.Cursor = Cursors.WaitCursor
        ' セレクト座標の範囲指定
        ImageKit1.Effect.InOut = IMAGEKIT7Lib.InOutSelectModeConstants.INOUTSELECT_INSIDE ' 座標の内側領域処理 
        ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_MULTI ' 選択領域軽量処理
        If ImageKit1.RectLeft = 0 And ImageKit1.RectTop = 0 And ImageKit1.RectRight = 0 _
                   And ImageKit1.RectBottom = 0 Then
            ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_NONE ' 選択領域処理                    
        End If
        ' Sharp with argument 3 over the four frame points. As in the other effect buttons, a
        ' result of 0 skips the redraw.
        ret = ImageKit1.Effect.Sharp(x(0), y(0), cnt, 3) ' 座標指定エフェクト
        If ret = 0 Then Me.Cursor = Cursors.Default

        If ret = 0 Then Exit Sub
        ImageKit1.Refresh()
        ' マウスカーソル回復
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Command9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command9.Click
        ' Same frame-and-selection setup as Command12 and Command4.
        ImageKit1.LayerNo = -1
        TakeUndoCopy()
        If ImageKit1.ImageHandle = 0 Then Exit Sub
        'マウスで選択した領域の座標を設定（左上、右上、右下、左下）

        x(0) = ImageKit1.RectLeft
        y(0) = ImageKit1.RectTop
        x(1) = ImageKit1.RectRight
        y(1) = ImageKit1.RectTop
        x(2) = ImageKit1.RectRight
        y(2) = ImageKit1.RectBottom
        x(3) = ImageKit1.RectLeft
        y(3) = ImageKit1.RectBottom

        Dim cnt As Short = 4 ' 座標の数
        Me.Cursor = Cursors.WaitCursor
        ' セレクト座標の範囲指定
        ImageKit1.Effect.InOut = IMAGEKIT7Lib.InOutSelectModeConstants.INOUTSELECT_INSIDE ' 座標の内側領域処理 
        ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_MULTI ' 選択領域軽量処理
        If ImageKit1.RectLeft = 0 And ImageKit1.RectTop = 0 And ImageKit1.RectRight = 0 _
                   And ImageKit1.RectBottom = 0 Then
            ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_NONE ' 選択領域処理                    
        End If
        ' Blur with argument 5 over the four frame points.
        ret = ImageKit1.Effect.Blur(x(0), y(0), cnt, 5) ' 座標指定エフェクト
        If ret = 0 Then Me.Cursor = Cursors.Default
        If ret = 0 Then Exit Sub
        ImageKit1.Refresh()
        ' マウスカーソル回復
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub GcShapeButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton4.Click

        Dim stmp As String
        stmp = Application.StartupPath
        ' Cursor をビジー状態のものに変更
        Me.Cursor = Cursors.WaitCursor

        ' When Form1's Panel5 is visible, its thumbnail list is rebuilt from the Gdata folder in
        ' ascending order, so it lists the folder's current files. GcShapeButton9 repeats this
        ' block on both of its exits.
        If Form1.Panel5.Visible = True Then
            Form1.ImageKitThumb1.ThumbnailFile = ""
            Form1.ImageKitThumb1.Clear()

            If Trim(Form1.ImageKitThumb1.ThumbnailFile) <> "" Then
                Form1.ImageKitThumb1.UpdateThumbnailFile()
            End If

            Form1.ComboBox4.Text = "１面"
            Form1.ComboBox4.Enabled = True
            ' フォルダパスにthumbnail.datファイルがある場合、サムネイル情報ファイルを設定します．               
            Form1.ImageKit1.File.FilePath = stmp & "\" & sfilename & "\Gdata"
            Form1.ImageKitThumb1.FilePath = stmp & "\" & sfilename & "\Gdata"
            Form1.ImageKitThumb1.ThumbnailFile = stmp & "\" & sfilename & "\Gdata\thumbnail.dat"
            Form1.ImageKitThumb1.Sort = IMAGEKIT7THUMBLib.SortConstants.SORT_ASCEND
            Form1.ImageKitThumb1.GetFiles()
            Form1.Label24.Text = "スタンプ"
            ' ベースフォルダのファイル情報を取得します．
            Form1.ImageKitThumb1.Display()
            Form1.Label23.Text = "利用可能な画像一覧"
            ' マウスカーソル回復
            Me.Cursor = Cursors.Default

            Form1.GcShapeButton7.Visible = False
            Form1.GcShapeButton12.Visible = True
        End If

        Me.Cursor = Cursors.Default
        Form1.Cursor = Cursors.Default
        ' Closing without saving. Re-enabling Form1's panels undoes what gtool_Load disabled.
        Form1.Panel13.Enabled = True
        Form1.Panel1.Enabled = True
        Form1.Panel2.Enabled = True
        Form1.Panel3.Enabled = True

        Me.Close()

    End Sub

    Private Sub GcShapeButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton2.Click
        ImageKit1.LayerNo = -1 ' 一旦レイヤー外してハンドル等をメインで取得後
        ' Shows a fresh copy of the undo image but keeps Handle itself, so the restore point stays
        ' until the next TakeUndoCopy replaces it.
        ImageKit1.ImageHandle = ImageKit1.CopyImage(Handle)
        ImageKit1.Refresh()

    End Sub
    ''' <summary>Frees the last undo copy and keeps a copy of the image as it is now.</summary>
    Private Sub TakeUndoCopy()
        ' Freeing the previous copy first keeps a single undo image alive. A Handle of 0 means
        ' there is no copy yet.
        If Handle <> 0 Then ImageKit1.FreeMemory(Handle)
        Handle = ImageKit1.CopyImage(0)
    End Sub

    Public Sub reload()
        ' Without a loaded path there is nothing to reload.
        If Label5.Text = "" Then Exit Sub
        ImageKit1.LayerNo = -1 ' 一旦レイヤー外してハンドル等をメインで取得後
        ' Reloading from disk discards any cut-out, so GcShapeButton8 goes back to JPG.
        ' GcShapeButton9 decides by the file's extension.
        gsavef = 0

        ImageKit1.File.FileName = Label5.Text

        ImageKit1.File.LoadFile(IMAGEKIT7Lib.LoadFileConstants.LOAD_FILE_NORMAL)
        ' ファイルに合わせてイメージを表示
        ImageKit1.Display(IMAGEKIT7Lib.DispModeConstants.DISP_MODE_EXPAND)

        ' Undoイメージを設定

        Handle = ImageKit1.CopyImage(0)
        ImageKit1.Refresh()
    End Sub
    Private Sub GcShapeButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton1.Click

        reload()
    End Sub

    ''' <summary>
    ''' Three steps run in order on the same frame: Chroma -100, then a -30 change on each level,
    ''' then fixed level values.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ImageKit1.LayerNo = -1
        TakeUndoCopy()
        If ImageKit1.ImageHandle = 0 Then Exit Sub
        'マウスで選択した領域の座標を設定（左上、右上、右下、左下）

        x(0) = ImageKit1.RectLeft
        y(0) = ImageKit1.RectTop
        x(1) = ImageKit1.RectRight
        y(1) = ImageKit1.RectTop
        x(2) = ImageKit1.RectRight
        y(2) = ImageKit1.RectBottom
        x(3) = ImageKit1.RectLeft
        y(3) = ImageKit1.RectBottom

        Dim cnt As Short = 4 ' 座標の数
        Me.Cursor = Cursors.WaitCursor
        ' セレクト座標の範囲指定
        ImageKit1.Effect.InOut = IMAGEKIT7Lib.InOutSelectModeConstants.INOUTSELECT_INSIDE ' 座標の内側領域処理 
        ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_MULTI ' 選択領域軽量処理
        If ImageKit1.RectLeft = 0 And ImageKit1.RectTop = 0 And ImageKit1.RectRight = 0 _
                   And ImageKit1.RectBottom = 0 Then
            ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_NONE ' 選択領域処理                    
        End If
        ' First step, as in Command12. If it fails, neither level change runs.
        ret = ImageKit1.Effect.Chroma(x(0), y(0), cnt, -100) ' 座標指定エフェクト
        If ret = 0 Then Me.Cursor = Cursors.Default
        If ret = 0 Then Exit Sub

        ' Both level changes run with area selection switched off. Their results overwrite ret and
        ' are not checked before the redraw.
        ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_NONE ' 選択領域処理                    
        ret = ImageKit1.Effect.RGBLevel(x(0), y(0), cnt, -30, -30, -30) ' 座標指定エフェクト
        ' The fixed levels are passed with no points and a count of 0, not with the frame corners.
        ret = ImageKit1.Effect.RGBLevel(0, 0, 0, 107, 74, 43) ' 座標指定エフェクト
        ImageKit1.Refresh()
        ' マウスカーソル回復
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ImageKit1.LayerNo = -1
        TakeUndoCopy()
        If ImageKit1.ImageHandle = 0 Then Exit Sub
        'マウスで選択した領域の座標を設定（左上、右上、右下、左下）

        x(0) = ImageKit1.RectLeft
        y(0) = ImageKit1.RectTop
        x(1) = ImageKit1.RectRight
        y(1) = ImageKit1.RectTop
        x(2) = ImageKit1.RectRight
        y(2) = ImageKit1.RectBottom
        x(3) = ImageKit1.RectLeft
        y(3) = ImageKit1.RectBottom

        Dim cnt As Short = 4 ' 座標の数
        Me.Cursor = Cursors.WaitCursor
        ' セレクト座標の範囲指定
        ImageKit1.Effect.InOut = IMAGEKIT7Lib.InOutSelectModeConstants.INOUTSELECT_INSIDE ' 座標の内側領域処理 
        ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_MULTI ' 選択領域軽量処理
        If ImageKit1.RectLeft = 0 And ImageKit1.RectTop = 0 And ImageKit1.RectRight = 0 _
                   And ImageKit1.RectBottom = 0 Then
            ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_NONE ' 選択領域処理                    
        End If

        ' +10 on each level over the frame points. Button3 applies -10 the same way.
        ret = ImageKit1.Effect.RGBLevel(x(0), y(0), cnt, 10, 10, 10) ' 座標指定エフェクト
        If ret = 0 Then Me.Cursor = Cursors.Default
        If ret = 0 Then Exit Sub
        ImageKit1.Refresh()
        ' マウスカーソル回復
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ImageKit1.LayerNo = -1
        TakeUndoCopy()
        If ImageKit1.ImageHandle = 0 Then Exit Sub
        'マウスで選択した領域の座標を設定（左上、右上、右下、左下）


        x(0) = ImageKit1.RectLeft
        y(0) = ImageKit1.RectTop
        x(1) = ImageKit1.RectRight
        y(1) = ImageKit1.RectTop
        x(2) = ImageKit1.RectRight
        y(2) = ImageKit1.RectBottom
        x(3) = ImageKit1.RectLeft
        y(3) = ImageKit1.RectBottom
        Dim cnt As Short = 4 ' 座標の数
        Me.Cursor = Cursors.WaitCursor
        ' セレクト座標の範囲指定
        ImageKit1.Effect.InOut = IMAGEKIT7Lib.InOutSelectModeConstants.INOUTSELECT_INSIDE ' 座標の内側領域処理 
        ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_MULTI ' 選択領域軽量処理
        If ImageKit1.RectLeft = 0 And ImageKit1.RectTop = 0 And ImageKit1.RectRight = 0 _
            And ImageKit1.RectBottom = 0 Then
            ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_NONE ' 選択領域処理                    
        End If
        ret = ImageKit1.Effect.RGBLevel(x(0), y(0), cnt, -10, -10, -10) ' 座標指定エフェクト
        If ret = 0 Then Me.Cursor = Cursors.Default
        If ret = 0 Then Exit Sub
        ImageKit1.Refresh()
        ' マウスカーソル回復
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        ImageKit1.Display(IMAGEKIT7Lib.DispModeConstants.DISP_MODE_TRUE)

    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged

        ImageKit1.Display(IMAGEKIT7Lib.DispModeConstants.DISP_MODE_EXPAND)
    End Sub
    Public Sub gloadlayer()
        ' Public load path driven by Label5: it loads the file, fits it, sets the undo point and
        ' redraws. Unlike reload, it leaves gsavef and the layer number as they are.
        If Label5.Text = "" Then Exit Sub

        ImageKit1.File.FileName = Label5.Text
        ImageKit1.File.LoadFile(IMAGEKIT7Lib.LoadFileConstants.LOAD_FILE_NORMAL)
        ' ファイルに合わせてイメージを表示
        ImageKit1.Display(IMAGEKIT7Lib.DispModeConstants.DISP_MODE_EXPAND)
        RadioButton2.Checked = True ' 枠内に納める
        ImageKit1.Grad = IMAGEKIT7Lib.UnitConstants.UNIT_GRAD
        ' Undoイメージを設定
        Handle = ImageKit1.CopyImage(0)
        ImageKit1.RefineColorImage = True
        ImageKit1.Grad = IMAGEKIT7Lib.UnitConstants.UNIT_GRAD
        ImageKit1.Refresh()

    End Sub
    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click

    End Sub

    Private Sub GcShapeButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton5.Click
        '前回のエフェクト後ImagwkitにCopyしたものを利用
        TakeUndoCopy()
        ' TakeUndoCopy above runs even when this check then leaves.
        If ImageKit1.ImageHandle = 0 Then Exit Sub

        ' A RectRight of 0 is taken to mean no frame is dragged, since every frame-mode change and
        ' every cut reset the frame edges to zero.
        If ImageKit1.RectRight = 0 Then
            MessageBox.Show("マウスで領域を選択してください")
            Exit Sub
        End If
        ' Copies the dragged frame onto the effect object, which CutRectImage works from.
        ImageKit1.Effect.RectLeft = ImageKit1.RectLeft
        ImageKit1.Effect.RectTop = ImageKit1.RectTop
        ImageKit1.Effect.RectRight = ImageKit1.RectRight
        ImageKit1.Effect.RectBottom = ImageKit1.RectBottom
        ' 座標クリップによる領域切出
        Dim f As Boolean
        ' With CheckBox1 unchecked, the picture is cropped to the rectangle and kept as JPG. With
        ' it checked, white becomes transparent inside an ellipse and saving switches to PNG.
        If CheckBox1.Checked = False Then
            f = ImageKit1.Effect.CutRectImage() ' 枠内処理
            ImageKit1.Display(IMAGEKIT7Lib.DispModeConstants.DISP_MODE_EXPAND)
            ' A plain crop has no transparency, so saving goes back to JPG.
            gsavef = 0
        Else
            MessageBox.Show("白色を透明にしております、データによっては下のデータが見える場合があります、ご注意下さい。")

            x(0) = ImageKit1.RectLeft
            y(0) = ImageKit1.RectTop
            x(1) = ImageKit1.RectRight
            y(1) = ImageKit1.RectTop
            x(2) = ImageKit1.RectRight
            y(2) = ImageKit1.RectBottom
            x(3) = ImageKit1.RectLeft
            y(3) = ImageKit1.RectBottom
            Dim cnt As Short = 4 ' 座標の数
            ImageKit1.Effect.InOut = IMAGEKIT7Lib.InOutSelectModeConstants.INOUTSELECT_INSIDE ' 座標の内側領域処理 
            ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_MULTI ' 選択領域軽量処理
            If ImageKit1.RectLeft = 0 And ImageKit1.RectTop = 0 And ImageKit1.RectRight = 0 _
                       And ImageKit1.RectBottom = 0 Then
                ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_NONE ' 選択領域処理    
            End If
            ' A -1 level change over the four frame points runs before the white selection. Its
            ' result in f is overwritten by SelectImage.
            f = ImageKit1.Effect.RGBLevel(x(0), y(0), cnt, -1, -1, -1)

            ImageKit1.Refresh()
            ImageKit1.ImageHandle = ImageKit1.CopyImage(ImageKit1.ImageHandle)

            ImageKit1.Effect.InOut = IMAGEKIT7Lib.InOutSelectModeConstants.INOUTSELECT_INSIDE   ' 座標の内側領域処理 
            ' The ellipse fitted to the same frame is the area in which SelectImage is run with
            ' colour 255,255,255. selX, selY and cnt1 are passed in empty.
            ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_CIRCLE     ' 選択領域楕円指定
            ImageKit1.Effect.RectLeft = ImageKit1.RectLeft ' 楕円左上
            ImageKit1.Effect.RectTop = ImageKit1.RectTop ' 楕円右下
            ImageKit1.Effect.RectRight = ImageKit1.RectRight ' 矩形指定の場合の右
            ImageKit1.Effect.RectBottom = ImageKit1.RectBottom '矩形指定の場合の下

            Dim selX(32) As Integer
            Dim selY(32) As Integer
            Dim cnt1 As Integer
            f = ImageKit1.Effect.SelectImage(selX(0), selY(0), cnt1, 255, 255, 255) ' 選択実行

            ' If the selection fails, the picture is drawn in normal mode, and gsavef, the caption
            ' and the frame are left unchanged.
            If f = False Then
                ImageKit1.Display(IMAGEKIT7Lib.DispModeConstants.DISP_MODE_NORMAL)
                Exit Sub
            End If
            ImageKit1.Display(IMAGEKIT7Lib.DispModeConstants.DISP_MODE_EXPAND)

            ' The PNG save writes palette colour 255,255,255 as transparent, which keeps this
            ' cut-out.
            gsavef = 1
        End If
        GroupBox3.Text = "イメージのカット"

        GroupBox3.Update()

        ' Zeroing the frame makes the next effect see no selection, and makes the next cut ask for
        ' a new frame.
        ImageKit1.RectLeft = 0
        ImageKit1.RectTop = 0
        ImageKit1.RectRight = 0
        ImageKit1.RectBottom = 0

        ImageKit1.Refresh() ' 再描画
    End Sub


    Private Sub ImageKit1_MouseDownSelectLayerImage(ByVal sender As Object, ByVal e As AxIMAGEKIT7Lib._IImageKitEvents_MouseDownSelectLayerImageEvent) Handles ImageKit1.MouseDownSelectLayerImage
        If CheckBox2.Checked = True AndAlso e.index < 0 Then
            Exit Sub
        End If

    End Sub

    Private Sub ImageKit1_MouseMoveImage(ByVal sender As Object, ByVal e As AxIMAGEKIT7Lib._IImageKitEvents_MouseMoveImageEvent) Handles ImageKit1.MouseMoveImage
        ' Undoでのキャンセルの静止画への対応
        If CheckBox3.Checked = False Then
            If CheckBox2.Checked = True Then
                If LayerNo < 0 Then Exit Sub
            End If
        End If

    End Sub

    Private Sub ImageKit1_MouseUpEvent(sender As Object, e As AxIMAGEKIT7Lib._IImageKitEvents_MouseUpEvent) Handles ImageKit1.MouseUpEvent

        ' Warns when the frame reaches outside the image. Label9 gets the same size text in both
        ' branches.
        If ImageKit1.RectTop < 0 Or ImageKit1.RectLeft < 0 Or ImageKit1.RectBottom > ImageKit1.ImageHeight _
                     Or ImageKit1.RectRight > ImageKit1.ImageWidth Then
            MessageBox.Show("選択枠が画像の外に出ておりますこのままではきれいに切り抜きができない場合があります。")

            ' Label9 shows height then width as absolute edge differences. For example, top 10,
            ' bottom 110, left 20, right 220 gives "100   200".
            Label9.Text = Math.Abs(ImageKit1.RectTop - ImageKit1.RectBottom) & "   " & Math.Abs(ImageKit1.RectLeft - ImageKit1.RectRight)
        Else
            Label9.Text = Math.Abs(ImageKit1.RectTop - ImageKit1.RectBottom) & "   " & Math.Abs(ImageKit1.RectLeft - ImageKit1.RectRight)
        End If

        ' CheckBox2 flips on every mouse-up. The two other mouse handlers read it.
        If CheckBox2.Checked = False Then
            CheckBox2.Checked = True
        Else
            CheckBox2.Checked = False
        End If

    End Sub

    Private Sub ImageKit1_StartDispImage(ByVal sender As Object, ByVal e As AxIMAGEKIT7Lib._IImageKitEvents_StartDispImageEvent) Handles ImageKit1.StartDispImage
    End Sub

    Private Sub GcShapeButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton7.Click
        ImageKit1.LayerNo = -1
        ' Unchecking CheckBox5 runs CheckBox5_CheckedChanged when it was checked, which sets up a
        ' free frame. The lines below then override its ratio and caption.
        CheckBox5.Checked = False
        ' イメージの種別を取得し、ボタンを再設定
        Dim f As Boolean = ImageKit1.GetImageType()
        If f = False Then
            Exit Sub
        End If
        ' 枠内ドラッグ形状指定（0:自由枠，1:枠表示，2:正方形，その他:縦横比）
        ImageKit1.RectDrawRatio = ImageKit1.ImageHeight / ImageKit1.ImageWidth
        ' 枠をドラッグする
        ImageKit1.RectDraw = True
        ' The ratio set above is height over width, so an 800x600 picture gives 0.75 and the
        ' dragged frame keeps that shape. A checked CheckBox1 (transparent cut) makes the effect
        ' area an ellipse.
        If Me.CheckBox1.Checked = True Then
            ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_CIRCLE  ' 選択領域楕円指定
        Else
            ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_NONE
        End If


        GroupBox3.Text = "イメージのカット　比率固定"

        GroupBox3.Update()

        ' The frame edges are zeroed so a frame from an earlier mode is not reused by the next cut
        ' or effect.
        ImageKit1.RectLeft = 0
        ImageKit1.RectTop = 0
        ImageKit1.RectRight = 0
        ImageKit1.RectBottom = 0

        ImageKit1.Refresh() ' 再描画
    End Sub

    Private Sub GcShapeButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton6.Click
        ImageKit1.LayerNo = -1

        ' イメージの種別を取得し、ボタンを再設定
        Dim f As Boolean = ImageKit1.GetImageType()
        If f = False Then
            Exit Sub
        End If
        ' 枠内ドラッグ形状指定（0:自由枠，1:枠表示，2:正方形，その他:縦横比）
        If CheckBox5.Checked = True Then
            ImageKit1.RectDrawRatio = 1
        Else
            ImageKit1.RectDrawRatio = 0
        End If
        ' 枠をドラッグする
        ImageKit1.RectDraw = True

        ' Same ellipse-or-none choice as GcShapeButton7. Only the ratio and the caption differ.
        If Me.CheckBox1.Checked = True Then
            ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_CIRCLE  ' 選択領域楕円指定
        Else
            ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_NONE
        End If

        GroupBox3.Text = "イメージのカット　フリー"

        GroupBox3.Update()

        ImageKit1.RectLeft = 0
        ImageKit1.RectTop = 0
        ImageKit1.RectRight = 0
        ImageKit1.RectBottom = 0

        ImageKit1.Refresh() ' 再描画
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Each change swaps the icons of the two frame buttons, takes an undo copy, and applies a
        ' small level change inside the frame. Checking applies +1,+2,+3 and unchecking applies
        ' -1,-2,-3, so checking and then unchecking applies both changes one after the other.
        If CheckBox1.Checked = True Then
            GcShapeButton7.Image = ImageList1.Images(3)
            GcShapeButton6.Image = ImageList1.Images(2)
            TakeUndoCopy()
            If ImageKit1.ImageHandle = 0 Then Exit Sub
            'マウスで選択した領域の座標を設定（左上、右上、右下、左下）

            x(0) = ImageKit1.RectLeft
            y(0) = ImageKit1.RectTop
            x(1) = ImageKit1.RectRight
            y(1) = ImageKit1.RectTop
            x(2) = ImageKit1.RectRight
            y(2) = ImageKit1.RectBottom
            x(3) = ImageKit1.RectLeft
            y(3) = ImageKit1.RectBottom

            Dim cnt As Short = 4 ' 座標の数
            Me.Cursor = Cursors.WaitCursor
            ' セレクト座標の範囲指定
            ImageKit1.Effect.InOut = IMAGEKIT7Lib.InOutSelectModeConstants.INOUTSELECT_INSIDE ' 座標の内側領域処理 
            ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_MULTI ' 選択領域軽量処理
            If ImageKit1.RectLeft = 0 And ImageKit1.RectTop = 0 And ImageKit1.RectRight = 0 _
                       And ImageKit1.RectBottom = 0 Then
                ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_NONE ' 選択領域処理                    
            End If
            ret = ImageKit1.Effect.RGBLevel(x(0), y(0), cnt, 1, 2, 3) ' 座標指定エフェクト
            If ret = 0 Then Me.Cursor = Cursors.Default

            If ret = 0 Then Exit Sub
            ImageKit1.Refresh()
            ' マウスカーソル回復
            Me.Cursor = Cursors.Default
        Else
            ' Images 0 and 1 are the unchecked icons, the same ones Button5 restores.
            GcShapeButton7.Image = ImageList1.Images(0)
            GcShapeButton6.Image = ImageList1.Images(1)
            TakeUndoCopy()
            If ImageKit1.ImageHandle = 0 Then Exit Sub
            'マウスで選択した領域の座標を設定（左上、右上、右下、左下）

            x(0) = ImageKit1.RectLeft
            y(0) = ImageKit1.RectTop
            x(1) = ImageKit1.RectRight
            y(1) = ImageKit1.RectTop
            x(2) = ImageKit1.RectRight
            y(2) = ImageKit1.RectBottom
            x(3) = ImageKit1.RectLeft
            y(3) = ImageKit1.RectBottom

            Dim cnt As Short = 4 ' 座標の数
            Me.Cursor = Cursors.WaitCursor
            ' セレクト座標の範囲指定
            ImageKit1.Effect.InOut = IMAGEKIT7Lib.InOutSelectModeConstants.INOUTSELECT_INSIDE ' 座標の内側領域処理 
            ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_MULTI ' 選択領域軽量処理
            If ImageKit1.RectLeft = 0 And ImageKit1.RectTop = 0 And ImageKit1.RectRight = 0 _
                       And ImageKit1.RectBottom = 0 Then
                ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_NONE ' 選択領域処理                    
            End If
            ret = ImageKit1.Effect.RGBLevel(x(0), y(0), cnt, -1, -2, -3) ' 座標指定エフェクト
            If ret = 0 Then Me.Cursor = Cursors.Default

            If ret = 0 Then Exit Sub
            ImageKit1.Refresh()
            ' マウスカーソル回復
            Me.Cursor = Cursors.Default
        End If
    End Sub


    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ImageKit1.LayerNo = -1

        ' Undoイメージを設定
        TakeUndoCopy()
        If ImageKit1.ImageHandle = 0 Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Dim hnb As Single
        ' Percentage from NumericUpDown1. For example, 50 gives 0.5, and an 800x600 picture
        ' becomes 400x300 with both sides scaled alike.
        hnb = NumericUpDown1.Value / 100

        ImageKit1.Effect.Resize(ImageKit1.ImageWidth * hnb, ImageKit1.ImageHeight * hnb, True)


        ImageKit1.Refresh()

        ' マウスカーソル回復
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub GcShapeButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton8.Click
        ImageKit1.LayerNo = -1

        '★とりあえず
        sfilename = "test"
        Dim stmp As String
        stmp = Application.StartupPath


        ' sfilename was just set to a fixed folder name. This save, and every later use of the
        ' shared sfilename, therefore point at that folder's Gdata.
        If ImageKit1.ImageHandle = 0 Then Exit Sub
        ' PNG output (gsavef = 1) is refused above 5000 pixels in either direction. The JPG path
        ' has no such check.
        If gsavef = 1 AndAlso (ImageKit1.ImageHeight > 5000 Or ImageKit1.ImageWidth > 5000) Then
            MessageBox.Show(" PNGは5000pix以下でないと保存できません。 ", "zaldador", MessageBoxButtons.OK, MessageBoxIcon.Warning _
                                    , MessageBoxDefaultButton.Button2)
            Exit Sub

        Else

            MessageBox.Show(" すでにレイアウトされている画像に上書きで保存されますと" & vbLf & "比率が変更される場合があります。", "zaldador", MessageBoxButtons.OK, MessageBoxIcon.Warning _
                                    , MessageBoxDefaultButton.Button2)

            ' The save dialog's filter follows gsavef.
            If gsavef = 1 Then
                ImageKit1.File.FileExt = "*;PNG"
            Else
                ImageKit1.File.FileExt = "*;JPG"
            End If

            ImageKit1.File.FilePath = stmp & "\" & sfilename & "\Gdata"

            Dim kihanm As String

            Dim nokori As String
            Dim kihanm1 As String
            Dim sendm2 As String

            kihanm = ""
            kihanm1 = ""
            sendm2 = ""

            ' Dir returns only the file name of Label5 when that file exists, and an empty string
            ' when it does not, in which case the base name is empty too.
            kihanm = Dir(Label5.Text, FileAttribute.Normal) ' ファイル名のみを取り出す
            If (InStr(1, kihanm, ".") > 0) Then
                kihanm = Microsoft.VisualBasic.Left(kihanm, InStrRev(kihanm, ".", , CompareMethod.Binary) - 1) ' 最後の"."より前を取り出す
            End If

            ' The part after the last hyphen is dropped, so photo-2.jpg and photo.jpg both number
            ' as photo-n.
            nokori = kihanm
            If (InStr(1, nokori, "-") > 0) Then
                nokori = Microsoft.VisualBasic.Left(nokori, InStrRev(nokori, "-", , CompareMethod.Binary) - 1) ' 最後の"-"より前を取り出す
            End If

            Dim cnt As Long
            ' The GoTo loop tries photo-1, photo-2 and so on, stopping at the first number whose
            ' file is not in Gdata. With photo-1 and photo-2 present it proposes photo-3. sendm2
            ' and kihanm1 hold the same path, and kihanm1 is only used for the existence check.
            If gsavef = 1 Then
                cnt = 1
                sendm2 = stmp & "\" & sfilename & "\Gdata\" & nokori & "-" & cnt & ".PNG"
                GoTo a2
a:
                sendm2 = ""
                cnt = cnt + 1
                sendm2 = stmp & "\" & sfilename & "\Gdata\" & nokori & "-" & cnt & ".PNG"
a2:
                kihanm1 = stmp & "\" & sfilename & "\Gdata\" & nokori & "-" & cnt & ".PNG"
                If (System.IO.File.Exists(kihanm1)) Then
                    GoTo a
                End If
            Else
                cnt = 1
                sendm2 = stmp & "\" & sfilename & "\Gdata\" & nokori & "-" & cnt & ".JPG"
                GoTo b2
b:
                sendm2 = ""
                cnt = cnt + 1
                sendm2 = stmp & "\" & sfilename & "\Gdata\" & nokori & "-" & cnt & ".JPG"
b2:
                kihanm1 = stmp & "\" & sfilename & "\Gdata\" & nokori & "-" & cnt & ".JPG"
                If (System.IO.File.Exists(kihanm1)) Then
                    GoTo b
                End If
            End If

            ' The proposed name becomes the dialog's default, which the user may change.
            ImageKit1.File.FileName = sendm2

            ' 保存処理
            If ImageKit1.File.SaveFileDialog() = False Then Exit Sub

            ' PNG: palette colour 255,255,255 is written as transparent.
            If gsavef = 1 Then
                ImageKit1.File.PalBlue = 255
                ImageKit1.File.PalGreen = 255
                ImageKit1.File.PalRed = 255
                ImageKit1.File.Transparent = True
                ImageKit1.File.SaveFile(IMAGEKIT7Lib.SaveFileConstants.SAVE_FILE_PNGN, 0)
            Else
                ' JPG is written at quality 100, but only for 24-bit colour or 8-bit grey. Any
                ' other depth stops with a message and nothing is written.
                If ImageKit1.BitCount = 24 Then
                    ImageKit1.File.JpegQuality = 100
                    ImageKit1.File.SaveFile(IMAGEKIT7Lib.SaveFileConstants.SAVE_FILE_JPG, 0)
                Else
                    If ImageKit1.BitCount = 8 And ImageKit1.Gray = True Then

                        ImageKit1.File.JpegQuality = 100
                        ImageKit1.File.SaveFile(IMAGEKIT7Lib.SaveFileConstants.SAVE_FILE_JPG, 0)

                    Else
                        MessageBox.Show("Jpegイメージは24ビットカラーまたは8ビットグレースケールでなければなりません")
                        Return
                    End If

                End If

            End If
        End If

    End Sub

    Private Sub GcShapeButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton9.Click

        Dim stmp As String
        stmp = Application.StartupPath

        ' The panels are re-enabled before anything else. Even the early exits below (PNG too
        ' large, no image) therefore leave Form1 usable while this window stays open.
        Form1.Panel13.Enabled = True
        Form1.Panel1.Enabled = True
        Form1.Panel2.Enabled = True
        Form1.Panel3.Enabled = True
        ' With no picture and no layout entry the window just closes. Close does not end the
        ' method, so the Form1.Thumbnail1 refresh at the end still runs.
        If Label5.Text = "" And Label7.Text = "" Then
            Me.Close()
        Else
            'avDirで開いた場合（レイアウトでない)
            ImageKit1.LayerNo = -1


            ' The PNG limit applies when either flag asks for PNG.
            If (gsavef2 = 1 Or gsavef = 1) AndAlso (ImageKit1.ImageHeight > 5000 Or ImageKit1.ImageWidth > 5000) Then
                MessageBox.Show(" PNGは5000pix以下でないと保存できません。 ", "taldalor", MessageBoxButtons.OK, MessageBoxIcon.Warning _
                                        , MessageBoxDefaultButton.Button2)
                Exit Sub

            Else

                Dim str As String
                str = " すでにレイアウトされている画像に上書きで保存されますと" & vbLf & "比率が変更される場合があります。" & vbLf & "別名保存された画像は画像一覧の最後に追加されますので" & vbLf & "そちらを選択してレイアウトにご使用下さい。"
                Dim myDialog As DialogResult
                myDialog = MessageBox.Show( _
                    str, "taldalor", MessageBoxButtons.OK, MessageBoxIcon.Warning _
                                        , MessageBoxDefaultButton.Button2)

                ' With no image the method leaves after the warning, and the window stays open.
                If ImageKit1.ImageHandle = 0 Then Exit Sub

                Dim haba As String
                Dim Hoshange As String
                Dim kihanm1 As String
                Dim kihanm As String
                kihanm = ""
                kihanm1 = ""

                ' The first match wins: a .PNG source, gsavef = 1, or a merged frame (gsavef2,
                ' which also sets gsavef) give PNG. Otherwise the output is JPG.
                kihanm = System.IO.Path.GetExtension(Label5.Text)
                Dim extension As String = kihanm.ToUpper()
                If extension = ".PNG" Then
                    ImageKit1.File.FileExt = "*;PNG"
                    gsavef = 1
                ElseIf gsavef = 1 Then   '項目どおりに保存できるように改良
                    ImageKit1.File.FileExt = "*;PNG"
                ElseIf gsavef2 = 1 Then
                    ImageKit1.File.FileExt = "*;PNG"
                    gsavef = 1
                ElseIf gsavef = 0 Then
                    ImageKit1.File.FileExt = "*;JPG"
                End If

                ImageKit1.File.FilePath = stmp & "\" & sfilename & "\Gdata"


                haba = ""
                Hoshange = ""
                kihanm1 = ""

                ' Same base-name rule as GcShapeButton8: Label5's file name without its extension
                ' and without the part after the last hyphen.
                haba = Dir(Label5.Text, FileAttribute.Normal) ' ファイル名のみを取り出す
                If (InStr(1, haba, ".") > 0) Then
                    haba = Microsoft.VisualBasic.Left(haba, InStrRev(haba, ".", , CompareMethod.Binary) - 1) ' 最後の"."より前を取り出す
                End If

                Hoshange = haba
                If (InStr(1, Hoshange, "-") > 0) Then
                    Hoshange = Microsoft.VisualBasic.Left(Hoshange, InStrRev(Hoshange, "-", , CompareMethod.Binary) - 1) ' 最後の"-"より前を取り出す
                End If

                Dim cnt As Long
                ' First free numbered name, as in GcShapeButton8. Here the existence test rebuilds
                ' the path instead of reading kihanm1.
                If gsavef = 1 Then
                    cnt = 1
                    kihanm1 = stmp & "\" & sfilename & "\Gdata\" & Hoshange & "-" & cnt & ".PNG"
                    GoTo a2
a:
                    kihanm1 = ""
                    cnt = cnt + 1
                    kihanm1 = stmp & "\" & sfilename & "\Gdata\" & Hoshange & "-" & cnt & ".PNG"
a2:
                    If (System.IO.File.Exists(stmp & "\" & sfilename & "\Gdata\" & Hoshange & "-" & cnt & ".PNG")) Then
                        GoTo a
                    End If
                Else
                    cnt = 1
                    kihanm1 = stmp & "\" & sfilename & "\Gdata\" & Hoshange & "-" & cnt & ".JPG"
                    GoTo b2
b:
                    kihanm1 = ""
                    cnt = cnt + 1
                    kihanm1 = stmp & "\" & sfilename & "\Gdata\" & Hoshange & "-" & cnt & ".JPG"
b2:
                    If (System.IO.File.Exists(stmp & "\" & sfilename & "\Gdata\" & Hoshange & "-" & cnt & ".JPG")) Then
                        GoTo b
                    End If
                End If


                ImageKit1.File.FileName = kihanm1
                ' 保存処理
                If ImageKit1.File.SaveFileDialog() = False Then

                    'SaveFileDialogでキャンセル場合レイアウトがある場合も対応
                    Me.Cursor = Cursors.WaitCursor

                    ' Cancelling the dialog still closes the window. If Label7 holds a layout
                    ' entry, that entry is added back to rdata as a new item so the picture it
                    ' names stays in the layout, and then Form1 saves and reloads its data.
                    If Label7.Text <> "" Then

                        Dim LoadTempLayoutArray(20) As String
                        Dim cutv1 As Object
                        Dim TempLine As String
                        Dim cnsn As Integer
                        ' Splits Label7 on commas into slots 1 onward. For example,
                        ' "a.jpg,C:\g,100,80" gives slot 1 "a.jpg" and slot 4 "80". Empty fields
                        ' leave empty slots, and at most 20 fields fit.
                        cutv1 = 1

                        TempLine = Label7.Text

                        For cnsn = 1 To Len(TempLine)
                            If "," = Mid$(TempLine, cnsn, 1) Then
                                cutv1 = cutv1 + 1
                            Else
                                LoadTempLayoutArray(cutv1) = LoadTempLayoutArray(cutv1) + Mid$(TempLine, cnsn, 1)
                            End If
                        Next cnsn
                        'メモ
                        'ファイル名,ファイルパス,X幅,Y幅,:；,トリミング(0:トリミングなし,1:トリミングあり:;),スムージング(0:トリミングあり,1:トリミングなし:;),
                        '表示画像パス(トリミング前),表示画像幅(トリミング前),表示画像高さ(トリミング前),表示画像ファイルのサイズ(トリミング前),表示画像ファイルのサイズ(トリミング前)

                        rdata(LabelPageSize, 7, LoadGuideCount(LabelPageSize)) = LoadTempLayoutArray(1) & "," & LoadTempLayoutArray(2) & "," & LoadTempLayoutArray(3) & "," _
                                                                           & LoadTempLayoutArray(4) & "," & LoadTempLayoutArray(5) & "," _
                                                                           & LoadGuideCount(LabelPageSize) & "," & LoadTempLayoutArray(7) & "," _
                                                                           & LoadTempLayoutArray(8) & "," & LoadTempLayoutArray(9) & "," _
                                                                           & LoadTempLayoutArray(10) & "," & LoadTempLayoutArray(11)


                        ' The entry above is stored at index LoadGuideCount, with fields 1 to 5
                        ' and 7 to 11 from Label7 and field 6 replaced by that index. The count
                        ' then grows by one for the next item.
                        LoadGuideCount(LabelPageSize) = LoadGuideCount(LabelPageSize) + 1 'データの数を一つ足す
                        '2015/08/04
                        'キャンセルしたら今表示している画像ファイルが消えてしまう
                        '消えてしまった分をLabel7に戻しているが描画処理をいれない場合
                        'レイアウト反映が行われない。

                        ReDim LoadTempLayoutArray(20)
                        ' Form1 saves and then reloads through loaddeta. The GuideToolFactor
                        ' branch below uses loaddeta2 instead.
                        Form1.savelf()
                        'データの再読込
                        Form1.loaddeta()

                        CaptionFlag = 0
                    End If

                    Me.Cursor = Cursors.WaitCursor
                    ' Same thumbnail rebuild as GcShapeButton4.
                    If Form1.Panel5.Visible = True Then
                        Form1.ImageKitThumb1.ThumbnailFile = ""
                        Form1.ImageKitThumb1.Clear()

                        If Trim(Form1.ImageKitThumb1.ThumbnailFile) <> "" Then
                            Form1.ImageKitThumb1.UpdateThumbnailFile()
                        End If

                        Form1.ComboBox4.Text = "１面"
                        Form1.ComboBox4.Enabled = True
                        ' フォルダパスにthumbnail.datファイルがある場合、サムネイル情報ファイルを設定します．               
                        Form1.ImageKit1.File.FilePath = stmp & "\" & sfilename & "\Gdata"
                        Form1.ImageKitThumb1.FilePath = stmp & "\" & sfilename & "\Gdata"
                        Form1.ImageKitThumb1.ThumbnailFile = stmp & "\" & sfilename & "\Gdata\thumbnail.dat"
                        Form1.ImageKitThumb1.Sort = IMAGEKIT7THUMBLib.SortConstants.SORT_ASCEND
                        Form1.ImageKitThumb1.GetFiles()
                        Form1.Label24.Text = "スタンプ"
                        ' ベースフォルダのファイル情報を取得します．
                        Form1.ImageKitThumb1.Display()
                        Form1.Label23.Text = "利用可能な画像一覧"
                        ' マウスカーソル回復
                        Me.Cursor = Cursors.Default

                        Form1.GcShapeButton7.Visible = False
                        Form1.GcShapeButton12.Visible = True
                    End If

                    Me.Cursor = Cursors.Default
                    Form1.Cursor = Cursors.Default

                    Me.Close()
                    ' Exit Sub here skips the Form1.Thumbnail1 refresh at the end of the method.
                    Exit Sub
                End If


                ' Writes the chosen format to the name from the dialog, with the same transparency
                ' and bit-depth rules as GcShapeButton8. The unsupported-depth exit leaves the
                ' window open and Label7 untouched.
                If gsavef = 1 Then
                    ImageKit1.File.PalBlue = 255
                    ImageKit1.File.PalGreen = 255
                    ImageKit1.File.PalRed = 255
                    ImageKit1.File.Transparent = True
                    ImageKit1.File.SaveFile(IMAGEKIT7Lib.SaveFileConstants.SAVE_FILE_PNGN, 0)
                Else
                    If ImageKit1.BitCount = 24 Then
                        ImageKit1.File.JpegQuality = 100
                        ImageKit1.File.SaveFile(IMAGEKIT7Lib.SaveFileConstants.SAVE_FILE_JPG, 0)
                    Else
                        If ImageKit1.BitCount = 8 And ImageKit1.Gray = True Then

                            ImageKit1.File.JpegQuality = 100
                            ImageKit1.File.SaveFile(IMAGEKIT7Lib.SaveFileConstants.SAVE_FILE_JPG, 0)

                        Else
                            MessageBox.Show("Jpegイメージは24ビットカラーまたは8ビットグレースケールでなければなりません")
                            Return
                        End If

                    End If

                End If


                ' With GuideToolFactor = 1, the saved picture becomes a new layout entry in rdata,
                ' sized from Label7 or from the graphic selected on Form1.ImageKit3.
                If GuideToolFactor = 1 Then
                    Me.Cursor = Cursors.WaitCursor
                    ' Opened on a photo of the page, not on a layer: the photo's box gives Label7's
                    ' fields as a layer's entry gives them.
                    Dim onPage As Boolean = Label7.Text = "" And Form1.ImageKit3.Edit.SelectedObjectKind = Newtone.ImageKit.Win.KindOfEdit.kindOfGraphic
                    If onPage Then
                        ' GuideMargin is image height over control height, for example 2000 / 500
                        ' = 4. The selected box points (40,80) and (240,230) then become
                        ' "10,20,50,37.5" in Label7: left, top, width and height, each divided by
                        ' it.
                        GuideMargin = Form1.ImageKit3.Image.Height / Form1.ImageKit3.Height
                        Dim box As Point() = Form1.ImageKit3.Edit.SelectedObjectDrawPoints
                        Label7.Text = (box(0).X / GuideMargin) & "," & (box(0).Y / GuideMargin) & "," & ((box(1).X - box(0).X) / GuideMargin) & "," & ((box(1).Y - box(0).Y) / GuideMargin)
                    End If

                    Dim LoadTempImageArray(20) As String
                    Dim cutv As Object

                    ' Label7 is split the same way as in the cancel path, into slots starting at
                    ' 1.
                    cutv = 1

                    Dim Line3 As String
                    Line3 = Label7.Text
                    Dim cnsn1 As Integer
                    For cnsn1 = 1 To Len(Line3)
                        If "," = Mid$(Line3, cnsn1, 1) Then
                            cutv = cutv + 1

                        Else
                            LoadTempImageArray(cutv) = LoadTempImageArray(cutv) + Mid$(Line3, cnsn1, 1)

                        End If
                    Next cnsn1
                    'メモ
                    'ファイル名,ファイルパス,X幅,Y幅,:；,トリミング(0:トリミングなし,1:トリミングあり:;),スムージング(0:トリミングあり,1:トリミングなし:;),
                    '表示画像パス(トリミング前),表示画像幅(トリミング前),表示画像高さ(トリミング前),表示画像ファイルのサイズ(トリミング前),表示画像ファイルのサイズ(トリミング前)

                    LoadTempImageArray(11) = ImageKit1.File.FileName
                    ' Slots 7 to 10, like slot 11 above, are refilled from the saved picture
                    ' (width, horizontal dpi, ImageSize, 0), replacing whatever Label7 held there.
                    LoadTempImageArray(7) = ImageKit1.ImageWidth
                    LoadTempImageArray(8) = ImageKit1.Xdpi      ' DPI取得
                    LoadTempImageArray(9) = ImageKit1.ImageSize
                    LoadTempImageArray(10) = 0 'スキャン


                    ' The larger of width (slot 3) and height (slot 4) is kept, and the other is
                    ' recomputed from the picture's aspect ratio; both are then multiplied by
                    ' GuideMargin. For example, 50 and 37.5 with a 1200x900 picture and
                    ' GuideMargin 4 give 200 and 150.
                    If Val(LoadTempImageArray(3)) >= Val(LoadTempImageArray(4)) Then

                        LoadTempImageArray(4) = LoadTempImageArray(3) * (ImageKit1.ImageHeight / ImageKit1.ImageWidth) * GuideMargin
                        LoadTempImageArray(3) = LoadTempImageArray(3) * GuideMargin

                    Else

                        LoadTempImageArray(3) = LoadTempImageArray(4) * (ImageKit1.ImageWidth / ImageKit1.ImageHeight) * GuideMargin
                        LoadTempImageArray(4) = LoadTempImageArray(4) * GuideMargin

                    End If
                    '　スマホナナ参照　
                    If LoadTempImageArray(3) / GuideMargin * 3.675 > ImageKit1.ImageWidth Then
                        ' The cap above applies when width / GuideMargin * 3.675 exceeds the
                        ' picture's pixel width. The larger side then becomes 0.99 of the
                        ' picture's matching side divided by 3.675, times GuideMargin, and the
                        ' other side follows the aspect ratio. For example, with width 200, height
                        ' 150, GuideMargin 4 and a 120x90 picture, 183.75 > 120, so the width
                        ' becomes about 129.3 and the height about 97.0.
                        If Val(LoadTempImageArray(3)) > Val(LoadTempImageArray(4)) Then
                            LoadTempImageArray(3) = (ImageKit1.ImageWidth / 3.675) * 0.99 * GuideMargin
                            LoadTempImageArray(4) = (ImageKit1.ImageWidth / 3.675) * 0.99 * (ImageKit1.ImageHeight / ImageKit1.ImageWidth) * GuideMargin
                        Else
                            LoadTempImageArray(4) = (ImageKit1.ImageHeight / 3.675) * 0.99 * GuideMargin
                            LoadTempImageArray(3) = (ImageKit1.ImageHeight / 3.675) * 0.99 * (ImageKit1.ImageWidth / ImageKit1.ImageHeight) * GuideMargin

                        End If
                    End If
                    ' Written as in the cancel path: the item goes at index LoadGuideCount, and
                    ' slot 6 is replaced by that index.
                    rdata(LabelPageSize, 7, LoadGuideCount(LabelPageSize)) = LoadTempImageArray(1) & "," & LoadTempImageArray(2) & "," & LoadTempImageArray(3) & "," _
                                                                       & LoadTempImageArray(4) & "," & LoadTempImageArray(5) & "," _
                                                                       & LoadGuideCount(LabelPageSize) & "," & LoadTempImageArray(7) & "," _
                                                                       & LoadTempImageArray(8) & "," & LoadTempImageArray(9) & "," _
                                                                       & LoadTempImageArray(10) & "," & LoadTempImageArray(11)

                    LoadGuideCount(LabelPageSize) = LoadGuideCount(LabelPageSize) + 1 'データの数を一つ足す

                    ' On the page, the saved image takes the place of the photo that was double-clicked.
                    If onPage Then
                        Form1.ImageKit3.Edit.DeleteSelectedObjects()
                        ' The selected graphic is deleted, then a one-image annotation file gloadt
                        ' in the program folder is written and loaded. Left and top are slots 1
                        ' and 2 times GuideMargin, and right and bottom add the already scaled
                        ' slots 3 and 4; for example, left 10*4 = 40 and right 40 + 129.3, rounded
                        ' to 169. The file name is XML-escaped.
                        Dim sr As New IO.StreamWriter(stmp & "\gloadt", False, System.Text.Encoding.UTF8)
                        sr.WriteLine("<?xml version='1.0' encoding='utf-8' standalone='yes'?>")
                        sr.WriteLine("<EditObjects><Image><bymethod>False</bymethod>")
                        sr.WriteLine("<rect_left>" & Math.Round(LoadTempImageArray(1) * GuideMargin) & "</rect_left><rect_top>" & Math.Round(LoadTempImageArray(2) * GuideMargin) & "</rect_top>")
                        sr.WriteLine("<rect_right>" & Math.Round(LoadTempImageArray(1) * GuideMargin + LoadTempImageArray(3)) & "</rect_right><rect_bottom>" & Math.Round(LoadTempImageArray(2) * GuideMargin + LoadTempImageArray(4)) & "</rect_bottom>")
                        sr.WriteLine("<penwidth>1</penwidth><angle>0</angle><image_filename>" & System.Security.SecurityElement.Escape(LoadTempImageArray(11)) & "</image_filename></Image></EditObjects>")
                        sr.Close()
                        Form1.ImageKit3.Edit.AnnotationFileName = stmp & "\gloadt"
                        Form1.ImageKit3.Edit.LoadAnnotationFile()
                    End If

                    ReDim LoadTempImageArray(20)
                    ' Form1 then saves and reloads its layout through loaddeta2.
                    Form1.savelf()
                    'データの再読込
                    Form1.loaddeta2()
                    CaptionFlag = 0
                End If

                '保存後レイアウト作成中の場合画像一覧の表示を変更
                Me.Cursor = Cursors.WaitCursor
                ' Same thumbnail rebuild as the cancel path. After Close, execution continues to
                ' the Thumbnail1 refresh below.
                If Form1.Panel5.Visible = True Then
                    Form1.ImageKitThumb1.ThumbnailFile = ""
                    Form1.ImageKitThumb1.Clear()

                    If Trim(Form1.ImageKitThumb1.ThumbnailFile) <> "" Then
                        Form1.ImageKitThumb1.UpdateThumbnailFile()
                    End If

                    Form1.ComboBox4.Text = "１面"
                    Form1.ComboBox4.Enabled = True
                    ' フォルダパスにthumbnail.datファイルがある場合、サムネイル情報ファイルを設定します．               
                    Form1.ImageKit1.File.FilePath = stmp & "\" & sfilename & "\Gdata"
                    Form1.ImageKitThumb1.FilePath = stmp & "\" & sfilename & "\Gdata"
                    Form1.ImageKitThumb1.ThumbnailFile = stmp & "\" & sfilename & "\Gdata\thumbnail.dat"
                    Form1.ImageKitThumb1.Sort = IMAGEKIT7THUMBLib.SortConstants.SORT_ASCEND
                    Form1.ImageKitThumb1.GetFiles()
                    Form1.Label24.Text = "スタンプ"
                    ' ベースフォルダのファイル情報を取得します．
                    Form1.ImageKitThumb1.Display()
                    Form1.Label23.Text = "利用可能な画像一覧"
                    ' マウスカーソル回復
                    Me.Cursor = Cursors.Default

                    Form1.GcShapeButton7.Visible = False
                    Form1.GcShapeButton12.Visible = True
                End If

                Me.Cursor = Cursors.Default

                Form1.Cursor = Cursors.Default

                Me.Close()

            End If
        End If
        ' Reached after either Close above, but not after any Exit Sub. The previous thumbnail
        ' file is updated, then Form1.Thumbnail1 is pointed at Gdata with thumbnail.net, so newly
        ' saved files appear in its list.
        Dim sFolderPath As String
        sFolderPath = stmp & "\" & sfilename & "\Gdata"
        If Form1.Thumbnail1.ThumbnailFile.Length > 0 Then Form1.Thumbnail1.UpdateThumbnailFile()

        '現在のカーソルを保存
        Dim current As Cursor = Cursor.Current

        ' カーソルをビジー状態のものに変更
        Cursor.Current = Cursors.WaitCursor
        Form1.Thumbnail1.FilePath = sFolderPath
        Form1.Thumbnail1.ThumbnailFile = sFolderPath & "\thumbnail.net"
        Form1.Thumbnail1.GetFiles()
        Form1.Thumbnail1.EnableSelectMultiFiles = True
        Form1.Thumbnail1.EnableMouseWheel = True
        Form1.Thumbnail1.EnableArrowKeys = True
        Form1.Thumbnail1.EnableMouseMoveButton = False
        Form1.Thumbnail1.AllowDrag = True
        Form1.Thumbnail1.AllowDrop = False
        ' カーソルを保存していた状態に戻す
        Cursor.Current = current

        ' Display runs after the cursor is restored, with the new folder's files already gathered
        ' by GetFiles.
        Form1.Thumbnail1.Display()
        Form1.Thumbnail1.Refresh()
    End Sub


    Private Sub GcShapeButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton10.Click
        shellopen("http://www.photolab-help.example/photolab/help/manual3-1-1.html")

    End Sub

    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' gsavef2 is set first, so even the early exit for a non-raster picture makes
        ' GcShapeButton9 save as PNG.
        gsavef2 = 1
        Me.Cursor = Cursors.WaitCursor

        ImageKit1.LayerNo = -1

        TakeUndoCopy()

        Dim Handle1 As Integer

        ' Handle1 is a separate copy of the base image that LayerImage works from. It is freed
        ' right after the merge, and also on the non-raster exit.
        Handle1 = ImageKit1.CopyImage(ImageKit1.ImageHandle)
        Dim r As Short
        Dim G As Short
        Dim b As Short

        Dim red As Short
        Dim green As Short
        Dim blue As Short

        Dim radeone As Boolean

        Dim iRtnCd As Boolean ' 関数戻り値

        Dim hei As Integer
        Dim wid As Integer
        Dim selectf As Boolean
        Dim redone As Short

        ' Constant arguments for LayerImage: 255, selection on, colour range 0,0,0 to 255,255,255,
        ' and a final flag of True.
        redone = Val(255)
        selectf = True
        r = Val(0)
        G = Val(0)
        b = Val(0)
        red = Val(255)
        green = Val(255)
        blue = Val(255)

        ImageKit1.LayerNo = -1
        ' The merge offset is layer 1's current position, so moves made with the arrow buttons
        ' carry into the result.
        wid = ImageKit1.Layer(1).StartX
        hei = ImageKit1.Layer(1).StartY

        radeone = True
        '合成先のレイヤーの読込

        AxImageKit2.ImageHandle = ImageKit1.Layer(1).ImageHandle

        ' A non-raster image is discarded entirely: the displayed image is freed and cleared
        ' before the message.
        If ImageKit1.ImageKind <> IMAGEKIT7Lib.ImageKindConstants.ImageKind_Raster Then ' ラスタイメージか判定
            ImageKit1.FreeMemory(ImageKit1.ImageHandle) ' イメージの解放
            ImageKit1.ImageHandle = 0
            If Handle1 <> 0 Then ImageKit1.FreeMemory(Handle1)
            Me.Cursor = Cursors.Default

            MsgBox("ラスタイメージを読み込んでください")
            Exit Sub
        End If


        ' The result in iRtnCd is not checked, so the display is refreshed whether or not the
        ' merge succeeded.
        iRtnCd = ImageKit1.Effect.LayerImage(Handle1, AxImageKit2.ImageHandle, redone, selectf, r, G, b, red, green, blue, wid, hei, radeone)

        If Handle1 <> 0 Then
            ImageKit1.FreeMemory(Handle1)
            Handle1 = 0
        End If


        ImageKit1.Display(IMAGEKIT7Lib.DispModeConstants.DISP_MODE_EXPAND)

        ' Clearing layer 1's handle stops the overlay from drawing over the merged picture.
        ImageKit1.Layer(1).ImageHandle = 0

        TabControl1.SelectedIndex = 0
        TabControl1.Width = 285
        Panel2.Left = 377
        Panel2.Width = 291
        gsavef = 1
        ' The handler is detached while CheckBox1 is unchecked, so CheckBox1_CheckedChanged
        ' neither takes a new undo copy nor applies its -1,-2,-3 level change to the merged
        ' picture. CheckBox1 then stays disabled.
        RemoveHandler CheckBox1.CheckedChanged, AddressOf CheckBox1_CheckedChanged
        CheckBox1.Checked = False
        AddHandler CheckBox1.CheckedChanged, AddressOf CheckBox1_CheckedChanged
        GcShapeButton7.Image = ImageList1.Images(0)
        GcShapeButton6.Image = ImageList1.Images(1)
        CheckBox1.Enabled = False
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        Me.Cursor = Cursors.Default


    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Handle = ImageKit1.CopyImage(0)
        If ImageKit1.ImageHandle = 0 Then Exit Sub
        MessageBox.Show("白色を透明にしております、データによっては下のデータが見える場合があります、ご注意下さい。")
        x(0) = ImageKit1.RectLeft
        y(0) = 0
        x(1) = ImageKit1.RectRight
        y(1) = ImageKit1.RectTop
        x(2) = ImageKit1.RectRight
        y(2) = ImageKit1.RectBottom
        x(3) = ImageKit1.RectLeft
        y(3) = ImageKit1.RectBottom
        Dim cnt As Short = 4 ' 座標の数
        ImageKit1.Effect.InOut = IMAGEKIT7Lib.InOutSelectModeConstants.INOUTSELECT_INSIDE ' 座標の内側領域処理 
        ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_MULTI ' 選択領域軽量処理
        If ImageKit1.RectLeft = 0 And ImageKit1.RectTop = 0 And ImageKit1.RectRight = 0 _
                   And ImageKit1.RectBottom = 0 Then
            ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_NONE ' 選択領域処理                    
        End If

        Dim f As Boolean = ImageKit1.Effect.RGBLevel(x(0), y(0), cnt, -1, -1, -1)
        ImageKit1.Refresh()
        ImageKit1.ImageHandle = ImageKit1.CopyImage(ImageKit1.ImageHandle)

        ImageKit1.Effect.InOut = IMAGEKIT7Lib.InOutSelectModeConstants.INOUTSELECT_INSIDE   ' 座標の内側領域処理 
        ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_CIRCLE     ' 選択領域楕円指定
        ImageKit1.Effect.RectLeft = ImageKit1.RectLeft ' 楕円左上
        ImageKit1.Effect.RectTop = ImageKit1.RectTop ' 楕円右下
        ImageKit1.Effect.RectRight = ImageKit1.RectRight ' 矩形指定の場合の右
        ImageKit1.Effect.RectBottom = ImageKit1.RectBottom '矩形指定の場合の下

        Dim selX(32) As Integer
        Dim selY(32) As Integer
        Dim cnt1 As Integer
        f = ImageKit1.Effect.SelectImage(selX(0), selY(0), cnt1, 255, 255, 255) ' 選択実行

        If f = False Then
            ImageKit1.Display(IMAGEKIT7Lib.DispModeConstants.DISP_MODE_NORMAL)
            Exit Sub
        End If
        ImageKit1.Display(IMAGEKIT7Lib.DispModeConstants.DISP_MODE_EXPAND)

        gsavef = 1

        GroupBox3.Text = "イメージのカット"

        GroupBox3.Update()

        ImageKit1.RectLeft = 0
        ImageKit1.RectTop = 0
        ImageKit1.RectRight = 0
        ImageKit1.RectBottom = 0

        ImageKit1.Refresh()

    End Sub

    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click

        Dim sFolder As String

        ' Tab 0 is the narrow edit layout. Other tabs need a loaded picture; without one the
        ' selection snaps back to 0.
        If TabControl1.SelectedIndex = 0 Then
            TabControl1.Width = 285
            Panel2.Left = 377
            Panel2.Width = 291
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
        Else
            If Label5.Text = "" Then
                TabControl1.SelectedIndex = 0
                MessageBox.Show("編集する画像ファイルを読み込んでください。")
            Else
                ' Frame tab: the tab control widens and Panel2 moves left. The edit group boxes
                ' stay disabled until Button12, Button5 or a return to tab 0 enables them again.
                TabControl1.Width = 745
                Panel2.Left = 9
                Panel2.Width = 770

                Dim stmp As String
                Dim Kihanm As String

                stmp = Application.StartupPath
                '現在のカーソルを保存
                Dim current As Cursor = Cursor.Current

                ' カーソルをビジー状態のものに変更
                Cursor.Current = Cursors.WaitCursor

                ComboBox1.Items.Clear()

                ' Each subfolder of frame2 becomes one entry in ComboBox1.
                Kihanm = Application.StartupPath & "\frame2"   '★縦横統一されたフレームを追加★
                Dim foldername As String
                ' フォルダ内のすべてのフォルダをコンボボックスに表示
                For Each foldername In System.IO.Directory.GetDirectories(Kihanm)
                    sFolder = foldername
                    'フォルダ名を取り出す
                    sFolder = Microsoft.VisualBasic.Right(sFolder, Len(sFolder) - Len(Kihanm) - 1)

                    ' The folder name is the path minus the frame2 path and its backslash. For
                    ' example, C:\app\frame2\wood has 18 characters, and removing 13 + 1 leaves
                    ' the last 4, "wood".
                    ComboBox1.Items.Add(sFolder)
                Next
                ComboBox1.Visible = True
                ' Selecting index 0 runs ComboBox1_SelectedIndexChanged and fills Thumbnail1, so
                ' frame2 needs at least one subfolder. ComboBox2 index 1 sets the default step for
                ' the arrow buttons.
                ComboBox1.SelectedIndex = 0
                ComboBox2.SelectedIndex = 1
                GroupBox1.Enabled = False
                GroupBox2.Enabled = False
                TabPage1.Visible = False
            End If
        End If

    End Sub

    Private Sub GroupBox4_Enter(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub MenuStrip1_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs)

    End Sub

    Private Sub GcShapeButton24_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub GcShapeButton23_Click(sender As System.Object, e As System.EventArgs)

    End Sub


    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor

        Dim stmp As String

        stmp = Application.StartupPath

        Me.Cursor = Cursors.WaitCursor

        ' サムネイルコントロールをクリア
        Thumbnail1.Clear()

        ' フォルダ選択
        Dim sFolderPath As String
        sFolderPath = stmp & "\frame2\" & ComboBox1.Text
        ' The previous folder's thumbnail file is updated before FilePath and ThumbnailFile switch
        ' to the chosen frame2 subfolder.
        If Thumbnail1.ThumbnailFile.Length > 0 Then Thumbnail1.UpdateThumbnailFile()

        ' Thumbnailコントロールを再設定
        Thumbnail1.FilePath = sFolderPath
        Thumbnail1.ThumbnailFile = sFolderPath & "\thumbnail.net"
        Thumbnail1.GetFiles()
        Thumbnail1.EnableSelectMultiFiles = True
        Thumbnail1.EnableMouseWheel = True
        Thumbnail1.EnableArrowKeys = True
        Thumbnail1.EnableMouseMoveButton = False
        Thumbnail1.AllowDrag = True
        Thumbnail1.AllowDrop = False

        Thumbnail1.Display()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Thumbnail1_SelectFile(ByVal sender As Object, ByVal e As Newtone.ImageKit.Win.ThumbnailEventArgs) Handles Thumbnail1.SelectFile
        ' An ImageNumber of -1 is treated as no file picked.
        If e.ImageNumber = -1 Then
            Exit Sub
        End If

        ' The frame picture goes into AxImageKit1, which holds the working copy of the frame.
        ' Label17 keeps its path for CheckBox4_Click.
        AxImageKit1.File.FileName = Thumbnail1.FilePath & "\" & e.FileName
        AxImageKit1.File.LoadFile()
        Label17.Text = Thumbnail1.FilePath & "\" & e.FileName

        Dim w As Integer
        Dim h As Integer
        ' Frames are laid over as a layer, so saving switches to PNG.
        gsavef = 1
        Me.Cursor = Cursors.WaitCursor

        ' A checked CheckBox4 shrinks the frame in 10% steps, keeping its proportions, until it is
        ' smaller than the picture both ways; unchecked stretches it to the picture's exact size.
        ' For example, a 1000x800 frame over an 800x600 picture goes 900, 810, 729 in width (720,
        ' 648, 583 in height); 583 < 600 already, so the result is 729x583.
        If CheckBox4.Checked = True Then
            h = AxImageKit1.ImageHeight
            w = AxImageKit1.ImageWidth
            Do Until ImageKit1.ImageWidth > w
                h = h * 0.9
                w = w * 0.9
            Loop

            Do Until ImageKit1.ImageHeight > h
                h = h * 0.9
                w = w * 0.9
            Loop

            AxImageKit1.Effect.Resize(w, h, True)
            AxImageKit1.Refresh()
        Else
            AxImageKit1.Effect.Resize(ImageKit1.ImageWidth, ImageKit1.ImageHeight, True)
            AxImageKit1.Refresh()
        End If
        ' Layer 1 shows a copy of the fitted frame at 0,0, with 0,0,0 set as its transparent
        ' colour.
        ImageKit1.LayerNo = 1
        ImageKit1.Layer(1).TransRed = 0
        ImageKit1.Layer(1).TransGreen = 0
        ImageKit1.Layer(1).TransBlue = 0

        ImageKit1.Layer(1).ImageHandle = AxImageKit1.CopyImage(AxImageKit1.ImageHandle)
        ImageKit1.Layer(1).StartX = 0
        ImageKit1.Layer(1).StartY = 0
        ImageKit1.Layer(1).ShowInDisp = True
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub Thumbnail1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Thumbnail1.Click

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim lx As Integer
        Dim ly As Integer

        ' Moves layer 1 up by the step chosen in ComboBox2, for example step 5 takes StartY 20 to
        ' 15. ComboBox2.Text is converted to a number, and layer 1's offsets are subtracted on
        ' both axes.
        lx = ImageKit1.Layer(1).StartX
        ly = ImageKit1.Layer(1).StartY
        ImageKit1.Layer(1).StartX = lx - RasterImageOffsetX(1)
        ImageKit1.Layer(1).StartY = ly - ComboBox2.Text - RasterImageOffsetY(1)
        ImageKit1.Display()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim lx As Integer
        Dim ly As Integer

        ' Moves layer 1 down by the ComboBox2 step, for example StartY 20 to 25 with step 5.
        lx = ImageKit1.Layer(1).StartX
        ly = ImageKit1.Layer(1).StartY
        ImageKit1.Layer(1).StartX = lx - RasterImageOffsetX(1)
        ImageKit1.Layer(1).StartY = ly + ComboBox2.Text - RasterImageOffsetY(1)
        ImageKit1.Display()
    End Sub

    Private Sub Button7_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim lx As Integer
        Dim ly As Integer

        ' Moves layer 1 left by the ComboBox2 step.
        lx = ImageKit1.Layer(1).StartX
        ly = ImageKit1.Layer(1).StartY
        ImageKit1.Layer(1).StartX = lx - ComboBox2.Text - RasterImageOffsetX(1)
        ImageKit1.Layer(1).StartY = ly - RasterImageOffsetY(1)

        ImageKit1.Display()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim lx As Integer
        Dim ly As Integer

        ' Moves layer 1 right by the ComboBox2 step.
        lx = ImageKit1.Layer(1).StartX
        ly = ImageKit1.Layer(1).StartY
        ImageKit1.Layer(1).StartX = lx + ComboBox2.Text - RasterImageOffsetX(1)
        ImageKit1.Layer(1).StartY = ly - RasterImageOffsetY(1)

        ImageKit1.Display()
    End Sub

    Private Sub CheckBox3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox3.CheckedChanged

    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ImageKit1.LayerNo = -1

        '★とりあえず
        gsavef = 1
        Me.Cursor = Cursors.WaitCursor


        ' Grows the frame by 5% of its current size, so repeated clicks compound: 800x600 becomes
        ' 840x630, then about 882x662. Layer 1 gets a new copy but keeps its position.
        AxImageKit1.Effect.Resize(AxImageKit1.ImageWidth * 1.05, AxImageKit1.ImageHeight * 1.05, True)

        AxImageKit1.Refresh()

        ImageKit1.LayerNo = 1
        ImageKit1.Layer(1).TransRed = 0
        ImageKit1.Layer(1).TransGreen = 0
        ImageKit1.Layer(1).TransBlue = 0

        ImageKit1.Layer(1).ImageHandle = AxImageKit1.CopyImage(AxImageKit1.ImageHandle)

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ImageKit1.LayerNo = -1

        '★とりあえず
        gsavef = 1
        Me.Cursor = Cursors.WaitCursor


        ' Shrinks the frame by 5% of its current size, for example 800x600 to 760x570. A grow
        ' followed by a shrink does not return to the start size (800, 840, 798).
        AxImageKit1.Effect.Resize(AxImageKit1.ImageWidth * 0.95, AxImageKit1.ImageHeight * 0.95, True)

        AxImageKit1.Refresh()

        ImageKit1.LayerNo = 1
        ImageKit1.Layer(1).TransRed = 0
        ImageKit1.Layer(1).TransGreen = 0
        ImageKit1.Layer(1).TransBlue = 0

        ImageKit1.Layer(1).ImageHandle = AxImageKit1.CopyImage(AxImageKit1.ImageHandle)

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' Leaves the frame tab without merging: it restores the narrow layout, forgets the frame
        ' path and hides layer 1.
        TabControl1.SelectedIndex = 0
        TabControl1.Width = 285
        Panel2.Left = 377
        Panel2.Width = 291
        Label17.Text = ""
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        ImageKit1.LayerNo = -1

        ImageKit1.LayerNo = 1
        ImageKit1.Layer(1).ShowInDisp = False

    End Sub

    Private Sub CheckBox4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox4.Click

        ' Click runs after Checked has already changed, so the branch below sees the new state.
        ' The frame is reloaded from Label17 so fitting always starts from the file's own size
        ' rather than from an earlier resized copy; with no frame chosen, nothing happens.
        If Label17.Text = "" Then
            Exit Sub
        Else

            AxImageKit1.File.FileName = Label17.Text
            AxImageKit1.File.LoadFile()


            Dim w As Integer
            Dim h As Integer
            gsavef = 1
            Me.Cursor = Cursors.WaitCursor

            ' Same fitting as Thumbnail1_SelectFile. The frame goes back to 0,0, so earlier moves
            ' are lost.
            If CheckBox4.Checked = True Then
                h = AxImageKit1.ImageHeight
                w = AxImageKit1.ImageWidth
                Do Until ImageKit1.ImageWidth > w
                    h = h * 0.9
                    w = w * 0.9
                Loop

                Do Until ImageKit1.ImageHeight > h
                    h = h * 0.9
                    w = w * 0.9
                Loop

                AxImageKit1.Effect.Resize(w, h, True)
                AxImageKit1.Refresh()
            Else
                AxImageKit1.Effect.Resize(ImageKit1.ImageWidth, ImageKit1.ImageHeight, True)
                AxImageKit1.Refresh()
            End If
            ImageKit1.LayerNo = 1
            ImageKit1.Layer(1).TransRed = 0
            ImageKit1.Layer(1).TransGreen = 0
            ImageKit1.Layer(1).TransBlue = 0

            ImageKit1.Layer(1).ImageHandle = AxImageKit1.CopyImage(AxImageKit1.ImageHandle)
            ImageKit1.Layer(1).StartX = 0
            ImageKit1.Layer(1).StartY = 0
            ImageKit1.Layer(1).ShowInDisp = True
            Me.Cursor = Cursors.Default
        End If

    End Sub

    Private Sub CheckBox4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox4.CheckedChanged

    End Sub

    Private Sub CheckBox5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox5.CheckedChanged
        ' Restarts free-frame dragging whenever CheckBox5 changes: ratio 1 when checked, 0 when
        ' not, with the same selection-shape choice and frame reset as GcShapeButton6.
        ImageKit1.LayerNo = -1

        ' イメージの種別を取得し、ボタンを再設定
        Dim f As Boolean = ImageKit1.GetImageType()
        If f = False Then
            Exit Sub
        End If
        ' 枠内ドラッグ形状指定（0:自由枠，1:枠表示，2:正方形，その他:縦横比）
        If CheckBox5.Checked = True Then
            ImageKit1.RectDrawRatio = 1
        Else
            ImageKit1.RectDrawRatio = 0
        End If
        ' 枠をドラッグする
        ImageKit1.RectDraw = True
        If Me.CheckBox1.Checked = True Then
            ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_CIRCLE  ' 選択領域楕円指定
        Else
            ImageKit1.Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_NONE
        End If

        GroupBox3.Text = "イメージのカット　フリー"

        GroupBox3.Update()

        ImageKit1.RectLeft = 0
        ImageKit1.RectTop = 0
        ImageKit1.RectRight = 0
        ImageKit1.RectBottom = 0

        ImageKit1.Refresh() ' 再描画
    End Sub

    Private Sub Panel1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub Label15_TextChanged(sender As Object, e As System.EventArgs) Handles Label15.TextChanged
        ' Each time Label15's text changes, the save format follows Label5's extension. .PNG in
        ' any case means PNG with CheckBox1 locked off; anything else means JPG with CheckBox1
        ' available. Unchecking CheckBox1 also runs CheckBox1_CheckedChanged if it was checked.
        Dim ext As String = System.IO.Path.GetExtension(Label5.Text)
        Dim extension As String = ext.ToUpper()
        If extension = ".PNG" Then
            gsavef = 1
            CheckBox1.Checked = False
            CheckBox1.Enabled = False
        Else
            gsavef = 0
            CheckBox1.Checked = False
            CheckBox1.Enabled = True
        End If
    End Sub


End Class
