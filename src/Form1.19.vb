' Form1 handlers that reset and lay out the background-selection panel, show a right-click menu
' for canvas layers, switch the left-drag mode, rotate the selected layers, and re-save an image
' file as JPEG. Several handlers share one convention: a layer's Name or an rdata record is a
' comma-separated string, split by hand into a 1-based array, where field 1 chooses which menu
' items appear and field 6 holds the rotation angle. The panel reset reads PaperType and
' LabelPageSize, which are set elsewhere on the form. SaveImage relies on GetEncoderInfo to find
' the JPEG encoder.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears the thumbnails and previews, hides unrelated controls, and fits Panel5 over Panel2's
    ''' area. Panel5 is only made visible at the very end, after the layout is finished.
    ''' </summary>
    Private Sub GcShapeButton10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GcShapeButton10.Click
        ImageKitThumb1.Clear()

        If GcTabControl1.SelectedIndex = 2 Then
            info3.Text = "希望する画像を選択し"
            info4.Text = "プレビューのページを"
            info5.Text = "クリックして下さい。"
            info6.Text = ""
        End If
        Label14.Text = ""
        ' Each old image is disposed before being set to Nothing. Image.FromFile keeps its source
        ' file locked until disposal, and PictureBox4 and PictureBox5 are reloaded from files
        ' below.
        If PictureBox5.Image IsNot Nothing Then PictureBox5.Image.Dispose()
        PictureBox5.Image = Nothing
        If PictureBox4.Image IsNot Nothing Then PictureBox4.Image.Dispose()
        PictureBox4.Image = Nothing
        If PictureBox3.Image IsNot Nothing Then PictureBox3.Image.Dispose()
        PictureBox3.Image = Nothing
        If PictureBox2.Image IsNot Nothing Then PictureBox2.Image.Dispose()
        PictureBox2.Image = Nothing
        Panel5.Top = GcTabControl1.Top
        Panel5.Left = Panel2.Left
        Panel5.Width = 214
        Panel5.Height = Panel2.Height
        GcShapeButton6.Visible = False
        GcShapeButton8.Visible = False
        GcShapeButton12.Visible = False

        GcShapeButton7.Visible = False
        CheckBox8.Visible = False
        Label15.Visible = False
        Label20.Visible = False
        Label24.Visible = False
        GroupBox4.Visible = False

        Label35.Visible = True
        Label35.Text = "選択："
        ComboBox5.Visible = True

        Label52.Visible = False
        ComboBox6.Visible = False
        Label40.Visible = False
        ComboBox1.Visible = False

        PictureBox4.Height = Panel6.Height
        PictureBox5.Height = Panel6.Height
        PictureBox4.Top = 0
        PictureBox5.Top = 0

        PictureBox2.Visible = False
        PictureBox3.Visible = False

        ' PaperType 7 shrinks Panel6 to 40. The side boxes were sized from the old Panel6 height
        ' just above, so their height and top are set again here.
        If PaperType = 7 Then

            Panel6.Height = 40
            PictureBox4.Height = Panel6.Height
            PictureBox5.Height = Panel6.Height
            PictureBox4.Top = 0
            PictureBox5.Top = 0

            PictureBox2.Visible = False
            PictureBox3.Visible = False

        End If

        GroupBox5.Visible = True
        ComboBox5.Items.Clear()

        LabelFrameGap = 8


        Dim noin As String

        ' Paper types 3, 6 and 9 take the Square background folder; every other type takes
        ' Rectangular.
        If PaperType = 3 Or PaperType = 6 Or PaperType = 9 Then
            noin = Application.StartupPath & "\Background\Square"
        Else
            noin = Application.StartupPath & "\Background\Rectangular"
        End If

        ' Choices offered: PaperType 7 gets only 背景色; otherwise page size 26 adds 表紙, and any
        ' other size adds 背景模様.
        If PaperType = 7 Then

            ComboBox5.Items.Add("背景色")
            ComboBox5.Text = "背景色"

        Else

            If LabelPageSize = 26 Then
                ComboBox5.Items.Add("背景色")
                ComboBox5.Items.Add("表紙")
            Else
                ComboBox5.Items.Add("背景色")
                ComboBox5.Items.Add("背景模様")
            End If

        End If
        ' 背景色 is always the starting selection, whichever list was built.
        ComboBox5.Text = "背景色"


        ' rdata(LabelPageSize, 8, 0) is split on commas. gnl1 starts at 1 and advances at each
        ' comma, and every other character is appended to dib(gnl1). For "a,b,c,d,e,f,g,h,i,j,k",
        ' dib(11) is "k", which is loaded as the left border image. The record may hold at most
        ' eleven fields, since dib only reaches index 11.
        If LoadBorderLeftCount(LabelPageSize) = 1 Then

            Dim dib(11) As String
            Dim gnl1 As Object = 1
            Dim aj As String = rdata(LabelPageSize, 8, 0)
            Dim k As Integer
            For k = 1 To Len(aj)
                If "," = Mid(aj, k, 1) Then
                    gnl1 += 1
                Else
                    dib(gnl1) = dib(gnl1) & Mid(aj, k, 1)
                End If
            Next
            With PictureBox5
                .SizeMode = PictureBoxSizeMode.StretchImage
                .Image = Image.FromFile(dib(11))
            End With

            ReDim dib(11)

        End If
        ' Same parsing for the right border, using rdata column 9 and loading field 11 into
        ' PictureBox4.
        If LoadBorderRightCount(LabelPageSize) = 1 Then

            Dim dib(11) As String
            Dim gnl1 As Object = 1
            Dim aj As String = rdata(LabelPageSize, 9, 0)
            Dim k As Integer
            For k = 1 To Len(aj)
                If "," = Mid(aj, k, 1) Then
                    gnl1 += 1
                Else
                    dib(gnl1) = dib(gnl1) & Mid(aj, k, 1)
                End If
            Next

            With PictureBox4
                .SizeMode = PictureBoxSizeMode.StretchImage
                .Image = Image.FromFile(dib(11))
            End With

            ReDim dib(11)

        End If


        CheckBox8.Visible = False

        GroupBox5.Top = 5
        GroupBox5.Left = 6

        ' Page size 26 forces CheckBox8 on and locks it; other sizes clear it and let the user
        ' change it.
        If LabelPageSize = 26 Then
            CheckBox8.Checked = True
            CheckBox8.Enabled = False
        Else
            CheckBox8.Checked = False
            CheckBox8.Enabled = True
        End If

        ' Fixed pixel positions place a 2-column by 3-row thumbnail grid below the selection
        ' combo.
        Label23.Top = 189
        ImageKitThumb1.Top = 204
        ImageKitThumb1.ColCount = 2
        ImageKitThumb1.RowCount = 3

        ImageKitThumb1.Size = New Size(195, 250)


        Label35.Top = 170
        ComboBox5.Top = 165

        Panel5.Visible = True
    End Sub

    ''' <summary>
    ''' Each of these three handlers sets the shared gccol flag to 1.
    ''' </summary>
    Private Sub NumericUpDown3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        gccol = 1
    End Sub

    Private Sub NumericUpDown3_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        gccol = 1
    End Sub

    Private Sub NumericUpDown3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        gccol = 1
    End Sub

    ''' <summary>
    ''' On a right-click, the menu is built from each selected layer in turn, and the last layer
    ''' that matches decides the final item visibility. Focus moves to ComboBox3 first.
    ''' </summary>
    Private Sub LayerControl1_MouseClick1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LayerControl1.MouseClick
        ComboBox3.Focus()

        If e.Button = System.Windows.Forms.MouseButtons.Right Then

            For Each g As Jiun.Windows.Forms.Layer In LayerControl1.SelectedLayer

                If TypeOf g Is Jiun.Windows.Forms.ITextLayer Then


                    ' Text layers get only the confirm and delete items, with no drag-mode
                    ' choices.
                    MenuStrip.Show()

                    TestToolStripMenuItem.Visible = False
                    Test2ToolStripMenuItem.Visible = False
                    gMenuItem.Visible = False

                    kakutei.Visible = True
                    DeleteMenuItem.Visible = True

                    utool1.Visible = False
                    utool2.Visible = False
                    utool3.Visible = False
                    utool4.Visible = False

                    glistd.Visible = False
                    gpre1.Visible = False


                    ' MousePosition is in screen coordinates, so the menu opens at the cursor.
                    MenuStrip.Left = MousePosition.X
                    MenuStrip.Top = MousePosition.Y

                Else

                    ' Non-text layers are recognised by field 1 of their comma-separated Name. For
                    ' a Name of "7,..." dib(1) is "7", so the move, negative and g items appear.
                    ' "2" shows the same menu without gMenuItem, and any other value shows no
                    ' menu.
                    testdata = g.Name

                    Dim dib(11) As String
                    Dim gnl1 As Object = 1
                    Dim aj As String = testdata
                    Dim k As Integer
                    For k = 1 To Len(aj)
                        If "," = Mid(aj, k, 1) Then
                            gnl1 += 1
                        Else
                            dib(gnl1) = dib(gnl1) & Mid(aj, k, 1)
                        End If
                    Next

                    If dib(1) = 7 Then

                        MenuStrip.Show()

                        TestToolStripMenuItem.Visible = True
                        Test2ToolStripMenuItem.Visible = True
                        gMenuItem.Visible = True

                        kakutei.Visible = True
                        DeleteMenuItem.Visible = True


                        utool1.Visible = False
                        utool2.Visible = False
                        utool3.Visible = False
                        utool4.Visible = False

                        glistd.Visible = False
                        gpre1.Visible = False
                        MenuStrip.Left = MousePosition.X
                        MenuStrip.Top = MousePosition.Y
                    ElseIf dib(1) = 2 Then
                        MenuStrip.Show()

                        TestToolStripMenuItem.Visible = True
                        Test2ToolStripMenuItem.Visible = True
                        gMenuItem.Visible = False

                        kakutei.Visible = True
                        DeleteMenuItem.Visible = True


                        utool1.Visible = False
                        utool2.Visible = False
                        utool3.Visible = False
                        utool4.Visible = False

                        glistd.Visible = False
                        gpre1.Visible = False
                        MenuStrip.Left = MousePosition.X
                        MenuStrip.Top = MousePosition.Y

                    End If

                    ReDim dib(11)

                End If


            Next


        End If
    End Sub

    ''' <summary>
    ''' Sets left-drag to Move on both axes. Only one of the two mode items is checked at a time,
    ''' and MoveModeLabel records the mode as 1.
    ''' </summary>
    Private Sub TestToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TestToolStripMenuItem.Click
        LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragXOperation = Jiun.Windows.Forms.LayerMouseDrag.Move
        LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragYOperation = Jiun.Windows.Forms.LayerMouseDrag.Move
        TestToolStripMenuItem.Checked = True
        Test2ToolStripMenuItem.Checked = False
        MoveModeLabel.Text = 1

    End Sub

    ''' <summary>
    ''' Sets left-drag to Negative on both axes, checks only this item, and records the mode as 2 in
    ''' MoveModeLabel.
    ''' </summary>
    Private Sub Test2ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Test2ToolStripMenuItem.Click
        LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragXOperation = Jiun.Windows.Forms.LayerMouseDrag.Negative
        LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragYOperation = Jiun.Windows.Forms.LayerMouseDrag.Negative
        TestToolStripMenuItem.Checked = False
        Test2ToolStripMenuItem.Checked = True
        MoveModeLabel.Text = 2
    End Sub

    ''' <summary>
    ''' Applies the spinner value as the angle of every selected layer, then rebuilds each Name with
    ''' field 6 replaced. For "2,a,b,c,d,0,e" and a value of 45, the Name becomes "2,a,b,c,d,45,e".
    ''' Fields past the seventh are not written back, and a Name may hold at most ten fields.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        For Each o As Jiun.Windows.Forms.Layer In LayerControl1.SelectedLayer

            testdata = o.Name

            Dim dib(10) As String
            Dim gnl1 As Object = 1
            Dim aj As String = testdata
            Dim k As Integer

            Dim u As Size = o.Size


            o.Angle = NumericUpDown1.Value
            For k = 1 To Len(aj)
                If "," = Mid(aj, k, 1) Then
                    gnl1 += 1
                Else
                    dib(gnl1) = dib(gnl1) & Mid(aj, k, 1)
                End If
            Next
            o.Name = dib(1) & "," & dib(2) & "," & dib(3) & "," & dib(4) & "," & dib(5) & "," & o.Angle & "," & dib(7)

            ReDim dib(10)

        Next
    End Sub

    Private Sub LayerControl2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LayerControl2.Click

    End Sub

    Private Sub Panel3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint


    End Sub

    Private Sub lot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LotLabel.Click

    End Sub

    ''' <summary>
    ''' Reads the whole file into memory first, so the Bitmap does not lock the source and the
    ''' output may overwrite it. Saves a JPEG at the given quality beside the source, for example
    ''' photo.png becomes photo.jpg.
    ''' </summary>
    Public Shared Sub SaveImage(ByVal fileName As String, ByVal quality As Integer)

        Using bitmap As New Bitmap(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(fileName)))

        '画質パラメータ設定
        Dim encParams As New System.Drawing.Imaging.EncoderParameters(1)
        ' The JPEG quality value is expected to fall between 0 and 100.
        Dim encParam As New System.Drawing.Imaging.EncoderParameter(Drawing.Imaging.Encoder.Quality, quality)
        encParams.Param(0) = encParam

        'イメージエンコーダー情報取得
        Dim encInfo As Drawing.Imaging.ImageCodecInfo = GetEncoderInfo("image/jpeg")

        'イメージファイル拡張子決定
        Dim ext As String = encInfo.FilenameExtension.Split(";")(0)
        ' The JPEG encoder lists extensions like "*.JPG;*.JPEG;...". The first entry becomes
        ' ".jpg" after GetExtension and lowercasing.
        ext = System.IO.Path.GetExtension(ext).ToLower()

        '拡張子を置換
        Dim outputFileName As String = System.IO.Path.ChangeExtension(fileName, ext)

        '保存処理実行
        bitmap.Save(outputFileName, encInfo, encParams)
        End Using
    End Sub

    ''' <summary>
    ''' Scans the installed GDI+ encoders for an exact MIME type match and returns the first one
    ''' found, or Nothing when none matches.
    ''' </summary>
    Private Shared Function GetEncoderInfo(ByVal mineType As String) As System.Drawing.Imaging.ImageCodecInfo

        For Each encInfo As System.Drawing.Imaging.ImageCodecInfo In System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders()
            If encInfo.MimeType = mineType Then

                Return encInfo
            End If

        Next

        Return Nothing

    End Function


End Class
