' Runs the layer-editing screen of Form1. On load it fills three thumbnail browsers and a
' stamp-folder list, lays out the panels from the parent's client size, and calls the setup
' routines in a fixed order. Keyboard and mouse handlers on LayerControl1 handle hover
' highlighting, one-pixel arrow-key nudging and Shift-constrained layer creation, and
' DrawLayerOutline draws the outline of a layer. texth applies the picker settings to each
' selected text layer and writes them back into the layer's comma-separated Name. GetStringFormat
' and texth share FrameTopFlag, so the flag must be set before the format is built.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports Jiun.Windows.Forms
Imports C1.C1Pdf
Imports GrapeCity.Win.PlusPak
Imports Newtone.ImageKit

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Sub kumips()

        ' Fills kumip from index 1 upward; index 0 is never written, and any other PaperType
        ' leaves the array as it was. For types 1 to 3, twelve blocks of four fill kumip(1..48),
        ' each block holding 4,1,2,3 shifted by 4k; for k=1, kumip(5..8) becomes 8,5,6,7.
        If PaperType = 1 Or PaperType = 2 Or PaperType = 3 Then
            Dim i As Integer = 0
            For k = 0 To 11
                kumip(i + 1) = 4 + k * 4
                kumip(i + 2) = 1 + k * 4
                kumip(i + 3) = 2 + k * 4
                kumip(i + 4) = 3 + k * 4
                i = i + 4
            Next
        ElseIf PaperType = 4 Then
            Dim i As Integer = 0
            ' Fifty-four blocks of eight fill kumip(1..432) with the pattern 4,1,8,5,2,3,6,7
            ' shifted by 8k; for k=1, kumip(9..16) becomes 12,9,16,13,10,11,14,15.
            For k = 0 To 53
                kumip(i + 1) = 4 + k * 8
                kumip(i + 2) = 1 + k * 8
                kumip(i + 3) = 8 + k * 8
                kumip(i + 4) = 5 + k * 8
                kumip(i + 5) = 2 + k * 8
                kumip(i + 6) = 3 + k * 8
                kumip(i + 7) = 6 + k * 8
                kumip(i + 8) = 7 + k * 8
                i = i + 8
            Next

        ElseIf PaperType = 5 Then
            ' Types 5 and 6 use one fixed block. Each value from 1 to 8 (or 1 to 16) appears
            ' exactly once.
            kumip(1) = 8
            kumip(2) = 1
            kumip(3) = 6
            kumip(4) = 3
            kumip(5) = 2
            kumip(6) = 7
            kumip(7) = 4
            kumip(8) = 5
        ElseIf PaperType = 6 Then
            kumip(1) = 16
            kumip(2) = 1
            kumip(3) = 14
            kumip(4) = 3
            kumip(5) = 2
            kumip(6) = 15
            kumip(7) = 4
            kumip(8) = 13
            kumip(9) = 12
            kumip(10) = 5
            kumip(11) = 10
            kumip(12) = 7
            kumip(13) = 6
            kumip(14) = 11
            kumip(15) = 8
            kumip(16) = 9

        End If


    End Sub

    Private Sub LayerControl1_KeyDown(sender As Object, e As KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.ShiftKey
                ' Pressing Shift only constrains the mouse while the left button creates layers
                ' and a create designer exists. LayerControl1_KeyUp clears the flag again when
                ' Shift is released.
                If LayerControl1.MouseOperations.LayerControlOperation(MouseButtons.Left).Operation = LayerControlMouseOperation.CreateLayer Then
                    If LayerControl1.CreateLayerDesigner IsNot Nothing Then
                        LayerControl1.CreateLayerDesigner.MouseConstrained = True
                    End If
                End If
        End Select
    End Sub


    Private Sub DrawLayerOutline(ByVal outlineLayer As Layer, ByVal g As System.Drawing.Graphics, ByVal outlinePen As Pen)
        Dim outlineRect As Rectangle
        Dim twoPointsLayer As IVectorTwoPointsLayer
        Dim center As PointF
        Dim rotation As Matrix
        ' Every outline draw also refreshes ListBox1 and the status bar with the layer's X, Y,
        ' width, height and angle.
        LastSelectedFrame = 1

        Using outlinePath As New GraphicsPath()
            outlineRect = outlineLayer.ClientRectangle
            ListBox1.Items.Clear()
            ListBox1.Items.Add(outlineLayer.ClientRectangle.X & "," & outlineLayer.ClientRectangle.Y & "," &
                               outlineLayer.ClientRectangle.Width & "," & outlineLayer.ClientRectangle.Height & "," &
                              outlineLayer.Angle)
            Mmain.ToolStripStatusLabel.Text =
                "選択レイヤの座標： 横　" & outlineLayer.ClientRectangle.X & "　縦　" & outlineLayer.ClientRectangle.Y

            ' Shrinking by one pixel keeps the outline inside the layer, because GDI+ draws a
            ' rectangle of width W across W+1 pixels.
            outlineRect.Width -= 1
            outlineRect.Height -= 1

            ' Arrow layers reuse their own path, other two-point layers get a plain start-to-end
            ' line, ellipses get the ellipse, and everything else gets the rectangle.
            If TypeOf outlineLayer Is IVectorTwoPointsLayer Then
                If TypeOf outlineLayer Is ArrowLayer Then
                    outlinePath.AddPath(DirectCast(DirectCast(outlineLayer, ArrowLayer).GetPath, GraphicsPath), False)
                Else
                    twoPointsLayer = DirectCast(outlineLayer, IVectorTwoPointsLayer)
                    outlinePath.AddLine(twoPointsLayer.StartPoint, twoPointsLayer.EndPoint)
                End If
            Else
                If TypeOf outlineLayer Is EllipseLayer Then
                    outlinePath.AddEllipse(outlineRect)
                Else
                    outlinePath.AddRectangle(outlineRect)
                End If

            End If
            ' The rotation centre comes from the unshrunk client rectangle. For X=10, Width=100
            ' the centre X is 60, so the shape turns about the layer's own middle.
            If outlineLayer.Angle <> 0 Then
                center.X = CSng(outlineLayer.ClientRectangle.X + outlineLayer.ClientRectangle.Width / 2)
                center.Y = CSng(outlineLayer.ClientRectangle.Y + outlineLayer.ClientRectangle.Height / 2)
                rotation = New Matrix()
                Try
                    rotation.RotateAt(outlineLayer.Angle, center, MatrixOrder.Append)
                    outlinePath.Transform(rotation)
                Finally
                    If rotation IsNot Nothing Then
                        rotation.Dispose()
                    End If
                End Try
            End If

            g.DrawPath(outlinePen, outlinePath)
        End Using
    End Sub
    Private Function GetNormalSize(ByVal img As Image) As Size
        ' The scaled size is truncated by ToSize. An image 200x101 at _NowSize 0.5 gives
        ' 100.0x50.5, which becomes 100x50.
        Dim r As New System.Drawing.SizeF(img.Width * _NowSize, img.Height * _NowSize)
        Return r.ToSize
    End Function
    Private Sub Layer_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Tracks which unselected layer the mouse is over. Moving within the current hover layer
        ' does nothing. Moving onto a selected layer clears the hover only when another layer was
        ' hovered. Each change invalidates LayerControl1 so the highlight is redrawn.
        If _HoverLayer Is Nothing Then
            If Not DirectCast(sender, Layer).Selected Then
                _HoverLayer = DirectCast(sender, Layer)
                LayerControl1.Invalidate()

            End If
        ElseIf _HoverLayer IsNot sender Then
            If Not DirectCast(sender, Layer).Selected Then
                _HoverLayer = DirectCast(sender, Layer)
                LayerControl1.Invalidate()
            Else
                _HoverLayer = Nothing
                LayerControl1.Invalidate()

            End If
        End If
    End Sub
    Private Sub LayerControl1_KeyUp(sender As Object, e As KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.Left, Keys.Right, Keys.Up, Keys.Down
                ' Nudging happens on key release, one pixel per release, and only when the
                ' move-mode label reads 1. Every selected layer moves by the same offset.
                If MoveModeLabel.Text = 1 Then
                    For Each movingLayer As Jiun.Windows.Forms.Layer In Me.LayerControl1.SelectedLayer
                        Dim p As Point = movingLayer.Location
                        Select Case e.KeyCode
                            Case Keys.Up
                                p.Y -= 1
                            Case Keys.Down
                                p.Y += 1
                            Case Keys.Left
                                p.X -= 1
                            Case Keys.Right
                                p.X += 1
                        End Select
                        movingLayer.Location = p
                    Next
                End If
            Case Keys.ShiftKey
                If LayerControl1.MouseOperations.LayerControlOperation(MouseButtons.Left).Operation = LayerControlMouseOperation.CreateLayer Then
                    If LayerControl1.CreateLayerDesigner IsNot Nothing Then
                        LayerControl1.CreateLayerDesigner.MouseConstrained = False
                    End If
                End If

        End Select
    End Sub


    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' ControlBox is toggled rather than set, so its final value depends on the designer
        ' setting.
        ControlBox = Not ControlBox
        Top = 0
        Left = 0
        Dim thumbnailFilePath As String = Application.StartupPath & "\" & sfilename & "\Gdata"
        ' When a cache file is already assigned, it is updated before FilePath and ThumbnailFile
        ' are switched to the new folder.
        If Thumbnail1.ThumbnailFile.Length > 0 Then
            Thumbnail1.UpdateThumbnailFile()
        End If

        Dim c As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        '表示するパスを指定する
        Thumbnail1.FilePath = thumbnailFilePath
        'サムネイルをキャッシュするファイルを指定する
        Thumbnail1.ThumbnailFile = thumbnailFilePath & "\thumbnail.net"
        'ファイルを取得する
        Thumbnail1.GetFiles()

        Thumbnail1.EnableSelectMultiFiles = False
        'マウスホイールを有効にする
        Thumbnail1.EnableMouseWheel = True
        '矢印キーによるカーソル移動を有効にする
        Thumbnail1.EnableArrowKeys = True
        'マウスボタンによるドラッグ移動を無効にする
        Thumbnail1.EnableMouseMoveButton = False
        'マウスドラッグの許可
        Thumbnail1.AllowDrag = True
        Thumbnail1.AllowDrop = False
        Cursor.Current = c
        Thumbnail1.Display()


        'スタンプ

        Dim dirName As String
        Dim stmpt As String = Application.StartupPath & "\stamp"
        ' Each subfolder of the stamp folder becomes a combo entry named after the folder. For
        ' "C:\App\stamp\Flowers", Right keeps 20-12-1=7 characters, giving "Flowers".
        For Each strDirName In System.IO.Directory.GetDirectories(stmpt)

            dirName = strDirName
            dirName = Strings.Right(dirName, Len(dirName) - Len(stmpt) - 1)

            ComboBox8.Items.Add(dirName)
        Next
        ComboBox8.Visible = True
        ' The stamp folder must exist and hold at least one subfolder. Otherwise GetDirectories or
        ' setting index 0 throws.
        ComboBox8.SelectedIndex = 0


        ' ComboBox8.Text is the first folder selected just above, so Thumbnail2 opens that stamp
        ' set.
        Dim thumbnailFilePath2 As String = Application.StartupPath & "\stamp\" & ComboBox8.Text
        If Thumbnail2.ThumbnailFile.Length > 0 Then
            Thumbnail2.UpdateThumbnailFile()
        End If

        '表示するパスを指定する
        Thumbnail2.FilePath = thumbnailFilePath2
        'サムネイルをキャッシュするファイルを指定する
        Thumbnail2.ThumbnailFile = thumbnailFilePath2 & "\thumbnail.net"
        'ファイルを取得する
        Thumbnail2.GetFiles()

        Thumbnail2.EnableSelectMultiFiles = False
        'マウスホイールを有効にする
        Thumbnail2.EnableMouseWheel = True
        '矢印キーによるカーソル移動を有効にする
        Thumbnail2.EnableArrowKeys = True
        'マウスボタンによるドラッグ移動を無効にする
        Thumbnail2.EnableMouseMoveButton = False
        'マウスドラッグの許可
        Thumbnail2.AllowDrag = True
        Thumbnail2.AllowDrop = False
        Cursor.Current = c

        Thumbnail2.Display()


        Dim stmp As String = Application.StartupPath & "\Background\Square\背景色\"


        If Thumbnail3.ThumbnailFile.Length > 0 Then
            Thumbnail3.UpdateThumbnailFile()
        End If

        Cursor.Current = Cursors.WaitCursor
        '表示するパスを指定する
        Thumbnail3.FilePath = stmp
        'サムネイルをキャッシュするファイルを指定する
        Thumbnail3.ThumbnailFile = stmp & "\thumbnail.net"
        'ファイルを取得する
        Thumbnail3.GetFiles()

        Thumbnail3.EnableSelectMultiFiles = False
        'マウスホイールを有効にする
        Thumbnail3.EnableMouseWheel = True
        '矢印キーによるカーソル移動を有効にする
        Thumbnail3.EnableArrowKeys = True
        'マウスボタンによるドラッグ移動を無効にする
        Thumbnail3.EnableMouseMoveButton = False
        'マウスドラッグの許可
        Thumbnail3.AllowDrag = False
        Thumbnail3.AllowDrop = False
        Cursor.Current = c

        Thumbnail3.Display()


        Size = Mmain.ClientSize

        ' ClientSize is read after Size is copied from Mmain. A 1600x900 client area gives a
        ' 1300x580 label frame.
        LabelFrameWidth = ClientSize.Width - 300
        LabelFrameHeight = ClientSize.Height - 320
        Panel13.Width = ClientSize.Width - 45
        Panel13.Left = IkToolBar1.Width
        Panel13.Top = 0

        GcTabControl2.Width = Panel13.Width * 0.96


        Panel1.Size = New Size(LabelFrameWidth, LabelFrameHeight)
        ' Panel1 sits under Panel13 and right of the toolbar, and Panel3 forms a 78-pixel strip
        ' directly under Panel1 at the same width.
        Panel1.Top = Panel13.Top + Panel13.Height
        Panel1.Left = IkToolBar1.Width
        Panel3.Left = Panel1.Left
        Panel3.Top = Panel1.Top + Panel1.Height
        Panel3.Width = Panel1.Width
        Panel3.Height = 78
        Panel4.Top = Panel1.Height + Panel3.Height + 10
        Panel2.Left = Panel1.Width + 60


        ' The toolbar and GSBset run after the panels are placed, before the label data is loaded.
        settoollbar()

        GSBset()


        If ProductKind = 3 Then
            LabelPageSize = 2
        Else
            LabelPageSize = 1
        End If
        ' loaddatef is 0 only while loaddeta2 runs and is 1 afterwards.
        loaddatef = 0

        loaddeta2()

        loaddatef = 1

        ' Paper types 3, 6 and 9 get 71-pixel strips; all others get 100.
        If PaperType = 3 Or PaperType = 6 Or PaperType = 9 Then
            Panel6.Height = 71
            PictureBox5.Height = 71
            PictureBox4.Height = 71
        Else
            Panel6.Height = 100
            PictureBox5.Height = 100
            PictureBox4.Height = 100
        End If

        Panel9.Top = GcTabControl1.Top
        Panel9.Left = GcTabControl1.Left


        Label14.Text = ""
        Label54.Text = ""
        gccol = 0
        utoolf = 0
        ' The guide files are copied at most once per request, because the flag is reset straight
        ' after copyg.
        If CopyGuideFile = 1 Then
            copyg()
            CopyGuideFile = 0
        End If

        If PaperType = 1 Or PaperType = 2 Or PaperType = 4 Or PaperType = 5 Or PaperType = 8 Then
            CheckBox9.Visible = True
        Else
            CheckBox9.Visible = False
        End If

    End Sub

    '文字グラフィック編集
    Sub texth()


        Dim bj As String
        Dim fobj As Object
        Dim fonsize As Object
        Dim newFontStyle As FontStyle

        For Each targetLayer As Jiun.Windows.Forms.Layer In Me.LayerControl1.SelectedLayer
            If TypeOf targetLayer Is ITextLayer Then

                ' Only layers of type ITextLayer are changed. Each one gets a new fill brush from
                ' the picker colour.
                Dim myBrush As New SolidBrush(ColorTranslator.FromHtml(GcColorPicker1.SelectedColor.ToArgb))

                DirectCast(targetLayer, TextLayer).FillBrush = myBrush

                Dim Sf As New StringFormat(StringFormatFlags.MeasureTrailingSpaces)
                Dim attr(11) As String
                Dim data(11) As String
                Dim i As Object = 1
                Dim j As Object = 1

                ' Splits the layer Name at commas into attr(1), attr(2) and so on. A field that is
                ' never reached stays Nothing. "a,b,c" gives attr(1)="a", attr(2)="b",
                ' attr(3)="c".
                Dim lbname = targetLayer.Name
                For k = 1 To Len(lbname)

                    If "," = Mid(lbname, k, 1) Then
                        i = i + 1
                    Else
                        attr(i) = attr(i) & Mid(lbname, k, 1)
                    End If

                Next

                ' The style flags come from Label7.Text, not from the layer's own name, split the
                ' same way into data(1), data(2) and so on.
                Dim lbname2 = Label7.Text
                For k = 1 To Len(lbname2)

                    If "," = Mid(lbname2, k, 1) Then
                        j = j + 1
                    Else
                        data(j) = data(j) & Mid(lbname2, k, 1)
                    End If

                Next

                Label6.Text = attr(1) & "," & attr(2)

                ' FrameTopFlag is set before GetStringFormat runs, because that function reads the
                ' flag to pick near or centred alignment.
                If data(7) = 0 Then
                    FrameTopFlag = 0
                    DirectCast(targetLayer, ITextLayer).StringFormat = GetStringFormat()
                    Dim valtext = DirectCast(targetLayer, ITextLayer).Text
                    Dim oj = Replace(valtext, vbCrLf, "")
                    DirectCast(targetLayer, ITextLayer).Text = oj
                    CheckBox2.Checked = False
                Else
                    FrameTopFlag = 1
                    DirectCast(targetLayer, ITextLayer).StringFormat = GetStringFormat()
                    Dim valtext2(20) As String
                    Dim yuka(2)
                    Dim st = DirectCast(targetLayer, ITextLayer).Text
                    ' Every existing CR and LF is skipped, and a CRLF is put before each remaining
                    ' character, so the text stacks one character per line. "AB" becomes CRLF A
                    ' CRLF B.
                    For k = 1 To Len(st)
                        yuka(0) = Mid(st, k, 1)
                        Dim yj As Object = yuka(0)

                        If yj = vbCr Or yj = vbLf Then
                            GoTo hgf
                        End If
                        valtext2(1) = valtext2(1) & vbCrLf & Mid(st, k, 1)
hgf:
                    Next
                    DirectCast(targetLayer, ITextLayer).Text = valtext2(1)
                    ReDim valtext2(20)
                    CheckBox2.Checked = True
                End If

                ' Only data(4) changes newFontStyle, to Bold. A zero there just records 0 in fobj.
                If data(4) = 0 Then
                    CheckBox4.Checked = False
                    fobj = 0
                Else
                    CheckBox4.Checked = True
                    newFontStyle = FontStyle.Bold
                    fobj = 1
                End If

                If data(5) = 0 Then
                    CheckBox5.Checked = False
                    fonsize = 0
                Else
                    CheckBox5.Checked = True
                    fonsize = 1
                End If

                If data(6) = 0 Then
                    CheckBox6.Checked = False
                    bj = 0
                Else
                    CheckBox6.Checked = True
                    bj = 1
                End If


                ' Rebuilds Name from the two kept attributes, then the ARGB colour, the bold, size
                ' and bj flags, FrameTopFlag, the font name, the size value and the angle, so
                ' texth can split it again later.
                DirectCast(targetLayer, TextLayer).Name =
                  Label6.Text & "," & GcColorPicker1.SelectedColor.ToArgb & "," & fobj & "," & fonsize & "," & bj & "," & FrameTopFlag & "," & GcFontPicker1.Text & "," &
                  NumericUpDown2.Value & "," & targetLayer.Angle

                ' The point size is scaled by GuideMargin. A value of 12 with GuideMargin 1.5
                ' gives 18 pt.
                Dim fontNew As New Font(GcFontPicker1.Text, CSng(NumericUpDown2.Value) * GuideMargin, newFontStyle, GraphicsUnit.Point)

                DirectCast(targetLayer, ITextLayer).Font = fontNew
                ReDim attr(11)
                ReDim data(11)
            End If
        Next
    End Sub

    Private Function GetStringFormat() As StringFormat

        ' A new format is built on every call, and MeasureTrailingSpaces counts trailing spaces in
        ' text measurement.
        Dim sf As New StringFormat(StringFormatFlags.MeasureTrailingSpaces)
        'テキスト中央

        If FrameTopFlag = 1 Then
            sf.Alignment = StringAlignment.Center


        Else
            sf.Alignment = StringAlignment.Near
        End If

        Return sf

    End Function

End Class
