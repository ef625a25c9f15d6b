' Handles the layout editor on Form1: choosing a background color, adding brightness operations,
' loading the image thumbnail list from StartupPath\sfilename\Gdata, copying user images into that
' folder, and resizing selected layers within limits. Each layer keeps its settings as a
' comma-separated record in Layer.Name. The resize buttons and the Paint handler split that record
' by position: field 3 sets how far a bitmap layer may grow, and fields 1 to 9 drive the
' text-editing controls. LayerCreated prepares each new layer, Paint then syncs the side controls
' to the selected layers, and setps turns panels and buttons on or off from Label18, Label32 and
' form-level settings.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports Newtone.ImageKit.File
Imports Newtone.ImageKit.Win


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' With no Handles clause, this runs only once attached with AddHandler. The chosen color goes
    ''' to both the clicked PictureBox and the layer canvas, so the swatch and the canvas background
    ''' stay in step. Cancelling the dialog changes neither.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs)
        Using dlg As New ColorDialog
            If dlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                CType(sender, PictureBox).BackColor = dlg.Color
                LayerControl1.BackColor = dlg.Color
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Appends a new BrightnessDragOperation, built on a filter at 255, to every selected layer.
    ''' The canvas is invalidated inside the loop, so each layer requests a repaint.
    ''' </summary>
    Private Sub Button19_Click(sender As Object, e As EventArgs)

        For Each layer As Jiun.Windows.Forms.Layer In LayerControl1.SelectedLayer

            Dim filter As New Jiun.Drawing.Imaging.BrightnessFilter(255)
            Dim fdo As New Jiun.Windows.Forms.BrightnessDragOperation(filter)
            fdo.Filter.Brightness = 255
            layer.FilterOperations.Add(fdo)

            LayerControl1.Invalidate()

        Next layer

    End Sub


    ''' <summary>
    ''' The existing thumbnail cache is flushed with UpdateThumbnailFile before Clear and before
    ''' ThumbnailFile is blanked, so cached thumbnails are written out before the control lets go of
    ''' that file.
    ''' </summary>
    Private Sub GcShapeButton1_Click(eventsender As Object, eventargs As EventArgs) Handles GcShapeButton1.Click
        If Trim(ImageKitThumb1.ThumbnailFile) <> "" Then ImageKitThumb1.UpdateThumbnailFile()
        ImageKitThumb1.Clear()
        ImageKitThumb1.ThumbnailFile = ""
        ImageKitThumb1.ColCount = 2
        ImageKitThumb1.RowCount = 3
        ImageKitThumb1.Size = New System.Drawing.Size(195, 250)
        ' The four instruction labels are rewritten only when the first tab is active.
        If GcTabControl1.SelectedIndex = 0 Then
            info3.Text = "画像一覧で画像を選択し"
            info4.Text = "貼り付け位置を押すこと"
            info5.Text = "でレイアウトに画像が"
            info6.Text = "張り付きます。"
        End If

        ' Panel5 is placed over Panel2's column, aligned to the tab control's top, and takes
        ' Panel2's height.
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
        ' The last assignment wins, so the combo box ends on the second text. Setting it twice
        ' means a TextChanged event is raised for each value that differs from the current one.
        ComboBox4.Text = "８面"
        ComboBox4.Text = "１面"
        ComboBox4.Enabled = True
        Label35.Visible = False
        ComboBox5.Visible = False
        LabelFrameGap = 3
        Panel5.Visible = True

        Me.Cursor = Cursors.WaitCursor

        Dim fn As String = Application.StartupPath
        ImageKitThumb1.ColCount = 2
        ImageKitThumb1.RowCount = 3
        ImageKitThumb1.Size = New System.Drawing.Size(195, 250)
        If Trim(ImageKitThumb1.ThumbnailFile) <> "" Then ImageKitThumb1.UpdateThumbnailFile()
        Dim s As String
        ' Images live in StartupPath\sfilename\Gdata.
        s = fn & "\" + sfilename + "\Gdata"

        ' FilePath and ThumbnailFile must be set before GetFiles, which reads the folder, and
        ' GetFiles must run before Display shows the result.
        ImageKitThumb1.FilePath = s


        ImageKitThumb1.ThumbnailFile = s & "\thumbnail.dat"
        ' The integer 1 is cast to the control's SortConstants enum to choose the sort order.
        ImageKitThumb1.Sort = CType(1, IMAGEKIT7THUMBLib.SortConstants)
        ImageKitThumb1.GetFiles()
        ImageKitThumb1.Display()
        Label23.Text = "利用可能な画像一覧"


        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Enlarges each selected layer by 5%, but only while the width stays within the limit set by
    ''' field 3 of its name record.
    ''' </summary>
    Private Sub GcShapeButton14_Click(sender As Object, e As EventArgs) Handles GcShapeButton14.Click
        Dim strary() As String
        Dim n As Object
        For Each layer As Jiun.Windows.Forms.Layer In LayerControl1.SelectedLayer
            testdata = layer.Name
            ReDim strary(11)
            n = 1
            Dim ss As String
            Dim lsiz As System.Drawing.Size
            Dim i As Integer
            ss = testdata
            lsiz = layer.Size
            ' The layer name is a comma-separated record. Field k goes into strary(k), starting at
            ' 1. An empty field stays Nothing. strary has indices up to 11, so a name with more
            ' than eleven fields indexes past the array.
            For i = 1 To Len(ss)
                If "," = Mid(ss, i, 1) Then
                    n = n + 1
                Else
                    strary(n) = strary(n) + Mid$(ss, i, 1)
                End If

            Next

            ' Label13 shows field 3 minus width × 3.675 × GuideMargin. Field 3 is a string that is
            ' converted to a number here.
            Label13.Text = strary(3) - ((lsiz.Width * 3.675)) * GuideMargin

            ' Example with GuideMargin = 1 and field 3 = 1000: a width of 200 gives 735, which is
            ' not above 1000, so the layer grows; a width of 300 gives 1102.5, so the warning is
            ' shown instead. The OK/Cancel answer is ignored, and Exit Sub also skips any
            ' remaining selected layers.
            If strary(3) * GuideMargin < lsiz.Width * 3.675 Then

                MsgBox("ご利用の画像のピクセルではこれ以上拡大されますと仕上がりに影響がでます。", MsgBoxStyle.OkCancel, "利用画像について")
                Exit Sub
            End If

            ReDim strary(10)
            ' Size is integer-based, so the scaled value is rounded: 200 becomes 210 and 201 ×
            ' 1.05 = 211.05 becomes 211. Height is scaled by the same factor to keep the aspect
            ' ratio.
            lsiz.Width = lsiz.Width * 1.05
            lsiz.Height = lsiz.Height * 1.05
            layer.Size = lsiz
        Next
    End Sub

    ''' <summary>
    ''' Shrinks each selected layer by 5% unless the new width would drop below 15 × GuideMargin.
    ''' With GuideMargin = 1, a width of 15 is refused (14.25 &lt; 15), while 16 is allowed and
    ''' becomes 15 after 15.2 is rounded.
    ''' </summary>
    Private Sub GcShapeButton15_Click(sender As Object, e As EventArgs) Handles GcShapeButton15.Click

        For Each layer As Jiun.Windows.Forms.Layer In LayerControl1.SelectedLayer
            testdata = layer.Name
            ParseTestData()
            Dim lsiz As System.Drawing.Size

            lsiz = layer.Size

            If lsiz.Width * 0.95 < 15 * GuideMargin Then
                MsgBox("これ以上縮小することができません。", MsgBoxStyle.OkCancel, "利用画像について")
                ' Exit Sub also leaves any remaining selected layers unchanged.
                Exit Sub
            End If

            lsiz.Width = lsiz.Width * 0.95
            lsiz.Height = lsiz.Height * 0.95
            layer.Size = lsiz
        Next

    End Sub


    ''' <summary>
    ''' Runs for every new layer. It sets the canvas's left-button action back to SelectLayer, turns
    ''' on antialiasing and connects the layer's MouseMove to Layer_MouseMove.
    ''' </summary>
    Private Sub LayerControl1_LayerCreated(sender As Object, e As Jiun.Windows.Forms.LayerEventArgs) Handles LayerControl1.LayerCreated


        LayerControl1.MouseOperations.LayerControlOperation.Buttons(MouseButtons.Left).Operation = Jiun.Windows.Forms.LayerControlMouseOperation.SelectLayer

        e.Layer.SmoothingMode = SmoothingMode.AntiAlias


        AddHandler e.Layer.MouseMove, AddressOf Layer_MouseMove


        ' For a text layer, its text is copied into TextBox1 and focus moves there so it can be
        ' edited straight away.
        If TypeOf e.Layer Is Jiun.Windows.Forms.ITextLayer Then
            TextBox1.Text = CType(e.Layer, Jiun.Windows.Forms.ITextLayer).Text

        End If
        If TypeOf e.Layer Is Jiun.Windows.Forms.ITextLayer Then

            TextBox1.Focus()
            CaptionFlag = 0
        End If
        If TypeOf e.Layer Is Jiun.Windows.Forms.IBitmapLayer Then
            ' Bounds mode makes hit-testing on bitmap layers use the layer's bounding rectangle.
            CType(e.Layer, Jiun.Windows.Forms.IBitmapLayer).ContainsMode = Jiun.Windows.Forms.ContainsMode.Bounds
            e.Layer.SmoothingMode = SmoothingMode.AntiAlias
            CaptionFlag = 0
        End If

        ' Every new layer gets a brightness filter at 0 in its Filters list, whatever its type.
        Dim filter As New Jiun.Drawing.Imaging.BrightnessFilter(0)
        e.Layer.Filters.Add(filter)

    End Sub

    ''' <summary>
    ''' Besides drawing outlines, this handler updates the side controls and mouse-drag modes from
    ''' each selected, visible layer that has a non-empty name, so the UI is refreshed on every
    ''' repaint. Bitmap layers can also be resized here.
    ''' </summary>
    Private Sub LayerControl1_Paint(sender As Object, e As PaintEventArgs) Handles LayerControl1.Paint

        gccol = 0
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias


        For Each layer As Jiun.Windows.Forms.Layer In LayerControl1.Layer.Items

            If layer.Selected = True AndAlso layer.Visible = True Then
                If layer.Name = "" Then Continue For

                'テキストレイヤーだった場合
                If TypeOf layer Is Jiun.Windows.Forms.ITextLayer Then

                    ' Splits the name record in the same way as GcShapeButton14. Fields 1 and 2 go
                    ' to Label6, field 3 is an HTML color string, and field 9 sets NumericUpDown2.
                    Dim strary(11) As String
                    Dim n As Object
                    n = 1

                    Dim ss As String
                    ss = layer.Name

                    Dim i As Integer
                    For i = 1 To Len(ss)
                        If "," = Mid(ss, i, 1) Then
                            n = n + 1
                        Else
                            strary(n) = strary(n) + Mid$(ss, i, 1)
                        End If
                    Next

                    GcColorPicker1.SelectedColor = System.Drawing.ColorTranslator.FromHtml(strary(3))
                    Label6.Text = strary(1) & "," & strary(2)
                    Label7.Text = layer.Name

                    NumericUpDown3.Value = layer.Angle
                    GcFontPicker1.Text = CType(layer, Jiun.Windows.Forms.ITextLayer).Font.Name
                    NumericUpDown2.Value = strary(9)
                    Dim bf, it, uln As Object
                    Dim gff As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular
                    '太文字か？
                    If strary(4) = 0 Then
                        CheckBox4.Checked = False
                        bf = 0
                    Else
                        CheckBox4.Checked = True
                        gff = System.Drawing.FontStyle.Bold
                        bf = 1
                    End If
                    If strary(5) = 0 Then
                        CheckBox5.Checked = False
                        it = 0
                    Else
                        CheckBox5.Checked = True
                        gff = System.Drawing.FontStyle.Italic
                        it = 1
                    End If
                    If strary(6) = 0 Then
                        CheckBox6.Checked = False
                        uln = 0
                    Else
                        CheckBox6.Checked = True
                        uln = 1
                        gff = System.Drawing.FontStyle.Underline
                    End If

                    ' Field 7 picks FrameTopFlag: 0 when the field is 0, otherwise 3. In both
                    ' cases TextBox3 receives the layer text with line breaks removed.
                    If strary(7) = 0 Then
                        TextBox3.Text = CType(layer, Jiun.Windows.Forms.ITextLayer).Text
                        TextBox3.Text = Replace(TextBox3.Text, vbNewLine, "")
                        CheckBox2.Checked = False
                        FrameTopFlag = 0
                    Else
                        TextBox3.Text = CType(layer, Jiun.Windows.Forms.ITextLayer).Text
                        TextBox3.Text = Replace(TextBox3.Text, vbNewLine, "")
                        FrameTopFlag = 3
                        CheckBox2.Checked = True
                    End If

                    ReDim strary(11)

                    'Graphics オブジェクトに描画


                    DrawLayerOutline(layer, e.Graphics, _BluePen)
                    CaptionFlag = 0
                    Panel5.Visible = False


                    'レイヤーコントロールのオペレーション設定
                    GcTabControl2.SelectedTab = GcTabPage6
                    ' Selecting a text layer sets both left-button drag axes to Move and marks the
                    ' first menu item as checked.
                    LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragXOperation = Jiun.Windows.Forms.LayerMouseDrag.Move
                    LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragYOperation = Jiun.Windows.Forms.LayerMouseDrag.Move
                    TestToolStripMenuItem.Checked = True
                    Test2ToolStripMenuItem.Checked = False
                    MoveModeLabel.Text = 1
                ElseIf TypeOf layer Is Jiun.Windows.Forms.IBitmapLayer Then
                    CaptionFlag = 0


                    '目標ピクセルに変換
                    testdata = layer.Name
                    Dim lsiz As System.Drawing.Size
                    lsiz = layer.Size
                    Dim strary(10) As String
                    Dim n As Object

                    n = 1


                    Dim ss As String
                    Dim i As Integer
                    ss = testdata
                    For i = 1 To Len(ss)
                        If "," = Mid(ss, i, 1) Then
                            n = n + 1
                        Else
                            strary(n) = strary(n) + Mid$(ss, i, 1)
                        End If

                    Next



                    ' Layers whose field 1 is 4 skip the size limits entirely, and no outline is
                    ' drawn for them.
                    If strary(1) = 4 Then

                    Else

                        ' An oversized layer is clamped rather than refused. Example with field 3
                        ' = 1000 and GuideMargin = 1: 1000 / 3.675 × 0.97 ≈ 263.9, so the width
                        ' becomes 264 and the height is the width times the original
                        ' height-to-width ratio.
                        If strary(3) * GuideMargin < lsiz.Width * 3.675 Then

                            MsgBox("ご利用の画像のピクセルではこれ以上拡大されますと仕上がりに影響がでます。", MsgBoxStyle.OkCancel, "利用画像について")

                            Dim gmc As Single
                            gmc = lsiz.Height / lsiz.Width
                            lsiz.Width = strary(3) / 3.675 * 0.97 * GuideMargin
                            lsiz.Height = lsiz.Width * gmc
                            layer.Size = lsiz
                            DrawLayerOutline(layer, e.Graphics, _BluePen)

                            NumericUpDown1.Value = layer.Angle
                        ElseIf lsiz.Width * 0.95 < 15 * GuideMargin Then

                            MsgBox("これ以上縮小することができません。", MsgBoxStyle.OkCancel, "利用画像について")
                            Dim gmc As Single
                            gmc = lsiz.Height / lsiz.Width
                            lsiz.Width = 18
                            lsiz.Height = lsiz.Width * gmc
                            layer.Size = lsiz
                            DrawLayerOutline(layer, e.Graphics, _BluePen)

                            NumericUpDown1.Value = layer.Angle
                        Else
                            layer.Size = lsiz


                            'Graphics オブジェクトに描画
                            DrawLayerOutline(layer, e.Graphics, _BluePen)

                            NumericUpDown1.Value = layer.Angle
                        End If
                    End If
                    ReDim strary(10)
                    ' When a tab other than the first is showing, Panel5 is hidden and the view
                    ' switches to GcTabPage3.
                    If GcTabControl1.SelectedIndex <> 0 Then

                        Panel5.Visible = False


                        GcTabControl1.SelectedTab = GcTabPage3

                    End If

                ElseIf TypeOf layer Is Jiun.Windows.Forms.IPolygonLayer Then

                    ' Polygon layers have both left-button drag axes set to None, so they cannot
                    ' be dragged.
                    LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragXOperation = Jiun.Windows.Forms.LayerMouseDrag.None
                    LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragYOperation = Jiun.Windows.Forms.LayerMouseDrag.None

                End If
                Panel5.Visible = False
            End If
        Next


        If LastSelectedFrame <> 0 Then
            If LastSelectedFrame = 3 Then
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the images the user picks into StartupPath\sfilename\Gdata, then rebuilds Thumbnail1
    ''' from that folder. Thumbnail1 is a separate control from ImageKitThumb1 and uses its own
    ''' thumbnail.net cache file.
    ''' </summary>
    Private Sub copyg()

        Dim ofd As New OpenFileDialog()   '新しくFileDialogクラス作成

        ofd.FileName = "" 'デフォルトで表示されるファイル名を設定
        ofd.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) '初期ディレクトリ設定
        ofd.Filter = "BMPファイル|*.BMP;*.bmp|JPGファイル|*.JPG;*.jpg|PNGファイル|*.PNG;*.png" 'フィルター　「説明|拡張子」 を「|」で区切って指定
        ' FilterIndex counts from 1, so 2 opens the dialog on the JPG entry.
        ofd.FilterIndex = 2  'フィルター中何番目をデフォルトで表示にするか
        ofd.Title = "追加する画像ファイルを選択してください" 'タイトルを設定
        ofd.RestoreDirectory = True  'ディレクトリ最後の状況を記録する
        ofd.CheckFileExists = True  'ファイルが存在しないときに警告メッセージを表示するするか
        ofd.CheckPathExists = True  'パスが存在しないときに警告メッセージを表示するするか
        ofd.Multiselect = True  'ファイルの複数選択を行う

        If ofd.ShowDialog() = DialogResult.OK Then
            ' The progress form is shown modeless with this form as owner and refreshed at once so
            ' its text appears before the copy loop starts. It is closed after the thumbnails are
            ' displayed.
            progress.Show(Me)
            progress.Text = "しばらくお待ち下さい"
            progress.Label1.Text = "画像データをコピー中です。"
            progress.Label2.Visible = False
            progress.Label3.Visible = False
            progress.Refresh()
            For Each stf As String In ofd.FileNames
                Dim baseDir, fn, fp As String

                baseDir = Application.StartupPath
                fp = ""
                fn = ""


                fp = stf
                fn = Path.GetFileName(fp)

                If fp = "" Then
                Else

                    ' A file that already exists in Gdata is left alone, so the overwrite flag on
                    ' File.Copy only matters if the file appears between the check and the copy.
                    If System.IO.File.Exists(baseDir & "\" + sfilename + "\Gdata\" & fn) = False Then
                        File.Copy(fp, baseDir & "\" + sfilename + "\Gdata\" & fn, True)
                    End If
                End If
            Next stf

            Dim appPath As String
            appPath = Application.StartupPath
            Dim fld As String
            fld = appPath & "\" + sfilename + "\Gdata"

            ' The old cache is written out before FilePath and ThumbnailFile are pointed at the
            ' folder and GetFiles reloads it.
            If Thumbnail1.ThumbnailFile.Length > 0 Then Thumbnail1.UpdateThumbnailFile()


            Dim dc As Cursor = Cursor.Current
            Cursor.Current = Cursors.WaitCursor
            Cursor.Current = Cursors.WaitCursor
            Thumbnail1.FilePath = fld
            Thumbnail1.ThumbnailFile = fld & "\thumbnail.net"
            Thumbnail1.GetFiles()
            Thumbnail1.EnableSelectMultiFiles = False
            Thumbnail1.EnableMouseWheel = True
            Thumbnail1.EnableArrowKeys = True
            Thumbnail1.EnableMouseMoveButton = False
            Thumbnail1.AllowDrag = True
            Thumbnail1.AllowDrop = False
            Cursor.Current = dc
            Thumbnail1.Display()
            Thumbnail1.Refresh()

            progress.Close()

        End If
    End Sub

    ''' <summary>
    ''' Copies Label18 to Label48 and Label32 to Label47, then shows or greys out the related panels
    ''' and picture boxes depending on whether each text is empty. Because of the copy, Panel12
    ''' follows Label18 and Panel11 follows Label32.
    ''' </summary>
    Private Sub setps()
        Label48.Text = Label18.Text
        Label47.Text = Label32.Text

        If Label18.Text = "" Then
            Panel7.Visible = False
            Panel15.Visible = False
            PictureBox5.BackColor = System.Drawing.Color.Gray
            PictureBox5.Enabled = False
            PictureBox3.BackColor = System.Drawing.Color.Gray
            PictureBox3.Enabled = False
        Else
            Panel7.Visible = True
            Panel15.Visible = True
            PictureBox5.BackColor = System.Drawing.Color.Transparent
            PictureBox5.Enabled = True
            PictureBox3.BackColor = System.Drawing.Color.Transparent
            PictureBox3.Enabled = True
        End If
        If Label32.Text = "" Then
            Panel8.Visible = False
            Panel14.Visible = False
            PictureBox4.BackColor = System.Drawing.Color.Gray
            PictureBox4.Enabled = False
            PictureBox2.BackColor = System.Drawing.Color.Gray
            PictureBox2.Enabled = False
        Else
            Panel8.Visible = True
            Panel14.Visible = True
            PictureBox4.BackColor = System.Drawing.Color.Transparent
            PictureBox4.Enabled = True
            PictureBox2.BackColor = System.Drawing.Color.Transparent
            PictureBox2.Enabled = True
        End If
        If Label48.Text = "" Then
            Panel12.Visible = False
        Else
            Panel12.Visible = True
        End If
        If Label47.Text = "" Then
            Panel11.Visible = False
        Else
            Panel11.Visible = True
        End If

        ' Taken together, the two conditions enable GcShapeButton20 only when LabelPageSize is not
        ' 26 and both Label18 and Label32 have text.
        If LabelPageSize = 26 Or Label18.Text = "" Or Label32.Text = "" Then
            GcShapeButton20.Enabled = False
        ElseIf LabelPageSize = 26 And ProductKind = 1 Or LabelPageSize = 26 And ProductKind = 2 Then
            GcShapeButton20.Enabled = False
        Else
            GcShapeButton20.Enabled = True
        End If


        ' A PaperType of 7 disables GcShapeButtons 17 and 18; any other value enables them.
        If PaperType = 7 Then

            GcShapeButton17.Enabled = False
            GcShapeButton18.Enabled = False
        Else

            GcShapeButton17.Enabled = True
            GcShapeButton18.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' With no Handles clause, this runs only once attached. It sets both left-button drag axes to
    ''' LockMove combined with None.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs)

        LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragXOperation = Jiun.Windows.Forms.LayerMouseDrag.LockMove Or Jiun.Windows.Forms.LayerMouseDrag.None
        LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragYOperation = Jiun.Windows.Forms.LayerMouseDrag.LockMove Or Jiun.Windows.Forms.LayerMouseDrag.None

    End Sub

    Private Sub Form1_MouseWheel(sender As Object, e As MouseEventArgs) Handles MyBase.MouseWheel

    End Sub

    Private Sub Form1_ResizeEnd(sender As Object, e As EventArgs) Handles MyBase.ResizeEnd

    End Sub

    Private Sub Form1_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged

    End Sub


    ''' <summary>
    ''' Does nothing but call dlayer. With no Handles clause, it runs only once attached with
    ''' AddHandler.
    ''' </summary>
    Private Sub GcShapeButton4_Click(sender As Object, e As EventArgs)
        dlayer()
    End Sub
End Class
