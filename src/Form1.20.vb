' Handles a change of the ComboBox5 selection by rebuilding the editing panel for the current
' mode, which is held in the form-level value LabelFrameGap. The first part sets that mode from
' the combo text and reloads the side images in PictureBox5 and PictureBox4 from comma-separated
' paths stored in rdata. The second part reads the mode back to decide which folder ImageKitThumb1
' lists as thumbnails, or, for mode 4, which frame folder feeds ComboBox1. Shared form state
' (LabelPageSize, PaperType, ProductKind, FooterFlag, rdata and the load counters) steers every
' branch, so those values must be set before the selection changes.
Imports System.IO
Imports Jiun.Windows.Forms.Layer
Imports Jiun.Drawing
Imports System.Drawing.Printing
Imports C1.C1Pdf
Imports Newtone.ImageKit

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The text is checked first and the mode second: a "背景模様", "表紙" or "背景色" choice overwrites
    ''' LabelFrameGap before the dispatch below reads it. Any other text leaves LabelFrameGap at its
    ''' earlier value, so the same handler can refresh the stamp (2) or frame (4) lists.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        If ComboBox5.Text = "背景模様" Or ComboBox5.Text = "表紙" Then
            ' Mode 8 sends the dispatch below into its "表紙"/"背景模様" branch.
            LabelFrameGap = 8
            CheckBox8.Visible = False

            ' Both side images are cleared first, so a side whose count is not 1 shows nothing
            ' rather than the image from the last mode.
            PictureBox5.Image = Nothing
            PictureBox4.Image = Nothing

            ' The left image is reloaded only when this page's counter for it is exactly 1. Any
            ' other count, zero included, leaves the box empty.
            If LoadBorderGuideLeftCount(LabelPageSize) = 1 Then
                Dim pth(11) As String    'パス格納用の配列
                ' Numbering starts at 1, so pth(0) is never filled and field n of the string lands
                ' in pth(n).
                Dim fn As Object = 1     'ファイル番号の初期化
                Dim tmp As String


                '' ファイルパスの分割と要素数のカウント
                tmp = rdata(LabelPageSize, 10, 0)
                Dim i As Integer

                ' Splits the stored string on commas one character at a time. For example, "a,b,c"
                ' gives pth(1)="a", pth(2)="b" and pth(3)="c", and two commas in a row leave one
                ' entry as Nothing.
                For i = 1 To Len(tmp)
                    '文字が","だったら
                    If "," = Mid(tmp, i, 1) Then
                        'ファイル番号を1つ加算
                        fn = fn + 1
                    Else
                        'ファイル番号に対するパスの連結
                        pth(fn) = pth(fn) & Mid(tmp, i, 1)
                    End If
                Next
                PictureBox5.SizeMode = (PictureBoxSizeMode.StretchImage)
                ' Field 11 of column 10 is used as the image file. It is the text after the tenth
                ' comma, and StretchImage fits it to the box.
                PictureBox5.Image = Image.FromFile(pth(11))
                pth = New String(11) {}
            End If

            ' Same split as above, but it reads column 11 of rdata for the right-hand box.
            If LoadBorderGuideRightCount(LabelPageSize) = 1 Then
                Dim pth(11) As String    'パス格納用の配列
                Dim fn As Object = 1     'ファイル番号の初期化
                Dim tmp As String
                ' ファイルパスの分割と要素数のカウント
                tmp = rdata(LabelPageSize, 11, 0)
                Dim i As Integer

                For i = 1 To Len(tmp)
                    '文字が","だったら
                    If "," = Mid(tmp, i, 1) Then
                        'ファイル番号を1つ加算
                        fn = fn + 1
                    Else
                        'ファイル番号に対するパスの連結
                        pth(fn) = pth(fn) & Mid(tmp, i, 1)
                    End If
                Next
                PictureBox4.SizeMode = (PictureBoxSizeMode.StretchImage)
                PictureBox4.Image = Image.FromFile(pth(11))
                pth = New String(11) {}

            End If
        ElseIf ComboBox5.Text = "背景色" Then
            ' Mode 6 sends the dispatch below into its "背景色" branch. The side images then come
            ' from rdata columns 8 and 9 instead of 10 and 11.
            LabelFrameGap = 6
            CheckBox8.Visible = False
            PictureBox5.Image = Nothing
            PictureBox4.Image = Nothing
            ' The image is loaded only when this page's left counter equals 1, and field 11 of
            ' column 8 is the file that is shown.
            If LoadBorderLeftCount(LabelPageSize) = 1 Then
                Dim pth(11) As String    'パス格納用の配列
                Dim fn As Object = 1     'ファイル番号の初期化
                Dim tmp As String
                ' ファイルパスの分割と要素数のカウント
                tmp = rdata(LabelPageSize, 8, 0)
                Dim i As Integer

                For i = 1 To Len(tmp)
                    '文字が","だったら
                    If "," = Mid(tmp, i, 1) Then
                        'ファイル番号を1つ加算
                        fn = fn + 1
                    Else
                        'ファイル番号に対するパスの連結
                        pth(fn) = pth(fn) & Mid(tmp, i, 1)
                    End If
                Next
                PictureBox5.SizeMode = (PictureBoxSizeMode.StretchImage)
                PictureBox5.Image = Image.FromFile(pth(11))
                pth = New String(11) {}
            End If

            ' The right-hand box follows the same rule, using its own counter and column 9.
            If LoadBorderRightCount(LabelPageSize) = 1 Then
                Dim pth(11) As String ' パス格納用の配列
                Dim fn As Object = 1 ' ファイル番号の初期化
                Dim tmp As String
                ' ファイルパスの分割と要素数のカウント
                tmp = rdata(LabelPageSize, 9, 0)
                Dim i As Integer

                For i = 1 To Len(tmp)
                    '文字が","だったら
                    If "," = Mid(tmp, i, 1) Then
                        'ファイル番号を1つ加算
                        fn = fn + 1
                    Else
                        'ファイル番号に対するパスの連結
                        pth(fn) = pth(fn) & Mid(tmp, i, 1)
                    End If
                Next
                PictureBox4.SizeMode = (PictureBoxSizeMode.StretchImage)
                PictureBox4.Image = Image.FromFile(pth(11))
                pth = New String(11) {}
            End If
        End If
        ' From here on, the work depends only on LabelFrameGap. Values 6 to 9 list background
        ' images, 2 lists stamps, 4 lists frames, and any other value does nothing further.
        If LabelFrameGap = 6 Or LabelFrameGap = 7 Or LabelFrameGap = 8 Or LabelFrameGap = 9 Then

            ' Modes 6 and 7 share one layout, and LabelFrameGap is reset to 6 further down, so a 7
            ' becomes 6 after this handler runs.
            If LabelFrameGap = 6 Or LabelFrameGap = 7 Then
                GcShapeButton6.Visible = False
                GcShapeButton8.Visible = False
                GcShapeButton12.Visible = False
                GcShapeButton7.Visible = False
                ' The caption is changed while the label is hidden. It shows only if other code
                ' makes Label20 visible again.
                Label20.Text = "画像修正"
                Label15.Visible = False
                Label20.Visible = False
                Label24.Visible = False
                GroupBox4.Visible = False
                GroupBox5.Visible = True
                GroupBox5.Text = "背景色"

                ' These fixed coordinates stack GroupBox5, then ComboBox5 and its label, then the
                ' thumbnail list and its caption, from top to bottom. The "表紙" and "背景模様" branches
                ' repeat them.
                GroupBox5.Top = 5
                GroupBox5.Left = 6
                Label23.Top = 189
                Me.ImageKitThumb1.Top = 204
                Label35.Top = 172
                ComboBox5.Top = 165
                Panel5.Visible = True
                LabelFrameGap = 6

                ' PaperType 3, 6 or 9 reads from the "Square" image tree, and every other
                ' PaperType reads from the "Rectangular" tree. The same split recurs in each
                ' background branch below.
                If PaperType = 3 Or PaperType = 6 Or PaperType = 9 Then
                    Me.Cursor = Cursors.WaitCursor      '- マウスカーソル変更

                    Dim background As String

                    background = System.Windows.Forms.Application.StartupPath

                    Me.Cursor = Cursors.WaitCursor                       '- マウスカーソル変更
                    'Clearプロパティ
                    ImageKitThumb1.Clear()
                    ImageKitThumb1.ThumbnailFile = ""
                    'サムネイル再描画
                    'UpdateThumbnailFileメソッド
                    If (Trim(ImageKitThumb1.ThumbnailFile) <> "") Then
                        ImageKitThumb1.UpdateThumbnailFile()
                    End If


                    ' The folder is named after the combo text. For example, "背景色" lists
                    ' StartupPath\Background\Square\背景色, and the thumbnail cache is thumbnail.dat
                    ' inside that folder.
                    ImageKitThumb1.FilePath = background & "\Background\Square\" & ComboBox5.Text
                    ImageKitThumb1.ThumbnailFile = background & "\Background\Square\" & ComboBox5.Text & "\" & "thumbnail.dat"
                    ' Each listing in this handler calls Sort = 1, then GetFiles, then Display, in
                    ' that order.
                    ImageKitThumb1.Sort = 1
                    'ファイル名取得メソッド
                    ImageKitThumb1.GetFiles()

                    'サムネイル表示メソッド
                    ImageKitThumb1.Display()
                    Label23.Text = "利用可能な画像一覧"

                    'サムネイル再描画
                    'UpdateThumbnailFileメソッド
                    If (Trim(ImageKitThumb1.ThumbnailFile) <> "") Then
                        ' After the display, the thumbnail data file is updated for the folder
                        ' that is now showing.
                        ImageKitThumb1.UpdateThumbnailFile()
                    End If
                    Me.Cursor = Cursors.Default         '- マウスカーソル戻す

                Else
                    Me.Cursor = Cursors.WaitCursor      '- マウスカーソル変更

                    Dim background As String

                    background = System.Windows.Forms.Application.StartupPath

                    Me.Cursor = Cursors.WaitCursor                       '- マウスカーソル変更
                    'Clearプロパティ
                    ImageKitThumb1.Clear()
                    ImageKitThumb1.ThumbnailFile = ""
                    'サムネイル再描画
                    'UpdateThumbnailFileメソッド
                    If (Trim(ImageKitThumb1.ThumbnailFile) <> "") Then
                        ImageKitThumb1.UpdateThumbnailFile()
                    End If


                    ' This is the same listing as the Square case, but taken from the
                    ' "Rectangular" tree.
                    ImageKitThumb1.FilePath = background & "\Background\Rectangular\" & ComboBox5.Text
                    ImageKitThumb1.ThumbnailFile = background & "\Background\Rectangular\" & ComboBox5.Text & "\" & "thumbnail.dat"
                    ImageKitThumb1.Sort = 1
                    'ファイル名取得メソッド
                    ImageKitThumb1.GetFiles()

                    ' The cursor goes back to normal before Display here, unlike the Square case,
                    ' and it is set back again at the end.
                    Me.Cursor = Cursors.Default         '- マウスカーソル戻す

                    'サムネイル表示メソッド
                    ImageKitThumb1.Display()
                    Label23.Text = "利用可能な画像一覧"

                    'サムネイル再描画
                    'UpdateThumbnailFileメソッド
                    If (Trim(ImageKitThumb1.ThumbnailFile) <> "") Then
                        ImageKitThumb1.UpdateThumbnailFile()
                    End If
                    Me.Cursor = Cursors.Default         '- マウスカーソル戻す
                End If
            ElseIf LabelFrameGap = 8 Or LabelFrameGap = 9 Then
                ' LabelPageSize 26 is the one page that gets the "表紙" list. Every other page in
                ' modes 8 and 9 gets "背景模様" from the Else branch.
                If LabelPageSize = 26 Then
                    GcShapeButton6.Visible = False
                    GcShapeButton8.Visible = False
                    GcShapeButton12.Visible = False
                    Label15.Visible = False
                    Label20.Visible = False
                    Label24.Visible = False
                    GroupBox5.Text = "表紙"
                    GroupBox5.Update()
                    GroupBox5.Top = 5
                    GroupBox5.Left = 6
                    Label23.Top = 189
                    Me.ImageKitThumb1.Top = 204
                    Label35.Top = 172
                    ComboBox5.Top = 165
                    ' Mode 9 is reset to 8 in this branch and in the "背景模様" branch.
                    LabelFrameGap = 8
                    If PaperType = 3 Or PaperType = 6 Or PaperType = 9 Then
                        Me.Cursor = Cursors.WaitCursor      '- マウスカーソル変更

                        Dim background As String

                        background = System.Windows.Forms.Application.StartupPath

                        Me.Cursor = Cursors.WaitCursor                       '- マウスカーソル変更
                        'Clearプロパティ
                        ImageKitThumb1.Clear()
                        ImageKitThumb1.ThumbnailFile = ""
                        'サムネイル再描画
                        'UpdateThumbnailFileメソッド
                        If (Trim(ImageKitThumb1.ThumbnailFile) <> "") Then
                            ImageKitThumb1.UpdateThumbnailFile()
                        End If


                        ' ProductKind 2 picks the 表紙H folder, and any other ProductKind picks 表紙S.
                        ' Both use the Square tree here.
                        If ProductKind = 2 Then
                            ImageKitThumb1.FilePath = background & "\Background\Square\表紙H"
                            ImageKitThumb1.ThumbnailFile = background & "\Background\Square\表紙H\thumbnail.dat"
                            ImageKitThumb1.Sort = 1
                        Else
                            ImageKitThumb1.FilePath = background & "\Background\Square\表紙S"
                            ImageKitThumb1.ThumbnailFile = background & "\Background\Square\表紙S\thumbnail.dat"
                            ImageKitThumb1.Sort = 1
                        End If

                        'ファイル名取得メソッド
                        ImageKitThumb1.GetFiles()

                        'サムネイル表示メソッド
                        ImageKitThumb1.Display()
                        Label23.Text = "利用可能な画像一覧"

                        'サムネイル再描画
                        'UpdateThumbnailFileメソッド
                        If (Trim(ImageKitThumb1.ThumbnailFile) <> "") Then
                            ImageKitThumb1.UpdateThumbnailFile()
                        End If
                        Me.Cursor = Cursors.Default         '- マウスカーソル戻す
                    Else
                        Me.Cursor = Cursors.WaitCursor      '- マウスカーソル変更

                        Dim background As String

                        background = System.Windows.Forms.Application.StartupPath

                        Me.Cursor = Cursors.WaitCursor                       '- マウスカーソル変更
                        'Clearプロパティ
                        ImageKitThumb1.Clear()
                        ImageKitThumb1.ThumbnailFile = ""
                        'サムネイル再描画
                        'UpdateThumbnailFileメソッド
                        If (Trim(ImageKitThumb1.ThumbnailFile) <> "") Then
                            ImageKitThumb1.UpdateThumbnailFile()
                        End If
                        ' The same ProductKind choice of 表紙H or 表紙S is made, but under the
                        ' Rectangular tree.
                        If ProductKind = 2 Then
                            ImageKitThumb1.FilePath = background & "\Background\Rectangular\表紙H"
                            ImageKitThumb1.ThumbnailFile = background & "\Background\Rectangular\表紙H\thumbnail.dat"
                            ImageKitThumb1.Sort = 1
                        Else
                            ImageKitThumb1.FilePath = background & "\Background\Rectangular\表紙S"
                            ImageKitThumb1.ThumbnailFile = background & "\Background\Rectangular\表紙S\thumbnail.dat"
                            ImageKitThumb1.Sort = 1
                        End If

                        'ファイル名取得メソッド
                        ImageKitThumb1.GetFiles()

                        'サムネイル表示メソッド
                        ImageKitThumb1.Display()
                        Label23.Text = "利用可能な画像一覧"

                        'サムネイル再描画
                        'UpdateThumbnailFileメソッド
                        If (Trim(ImageKitThumb1.ThumbnailFile) <> "") Then
                            ImageKitThumb1.UpdateThumbnailFile()
                        End If
                        Me.Cursor = Cursors.Default         '- マウスカーソル戻す
                    End If
                Else
                    ' Unlike the 6/7 layout, this branch does not hide GcShapeButton7 or change
                    ' the visibility of GroupBox4, GroupBox5 or Panel5.
                    GcShapeButton6.Visible = False
                    GcShapeButton8.Visible = False
                    GcShapeButton12.Visible = False

                    Label15.Visible = False
                    Label20.Text = "画像編集"
                    Label20.Visible = False
                    Label24.Visible = False
                    GroupBox5.Text = "背景模様"
                    GroupBox5.Update()

                    GroupBox5.Top = 5
                    GroupBox5.Left = 6
                    Label23.Top = 189
                    Me.ImageKitThumb1.Top = 204
                    Label35.Top = 172
                    ComboBox5.Top = 165
                    LabelFrameGap = 8
                    If PaperType = 3 Or PaperType = 6 Or PaperType = 9 Then
                        Me.Cursor = Cursors.WaitCursor      '- マウスカーソル変更

                        Dim background As String

                        background = System.Windows.Forms.Application.StartupPath

                        Me.Cursor = Cursors.WaitCursor                       '- マウスカーソル変更
                        'Clearプロパティ
                        ImageKitThumb1.Clear()
                        ImageKitThumb1.ThumbnailFile = ""
                        'サムネイル再描画
                        'UpdateThumbnailFileメソッド
                        If (Trim(ImageKitThumb1.ThumbnailFile) <> "") Then
                            ImageKitThumb1.UpdateThumbnailFile()
                        End If

                        ' The folder name is fixed at 背景 and does not depend on the combo text, so
                        ' "表紙" chosen on a page other than 26 still lists 背景.
                        ImageKitThumb1.FilePath = background & "\Background\Square\背景"
                        ImageKitThumb1.ThumbnailFile = background & "\Background\Square\背景\thumbnail.dat"
                        ImageKitThumb1.Sort = 1

                        'ファイル名取得メソッド
                        ImageKitThumb1.GetFiles()

                        'サムネイル表示メソッド
                        ImageKitThumb1.Display()
                        Label23.Text = "利用可能な画像一覧"

                        'サムネイル再描画
                        'UpdateThumbnailFileメソッド
                        If (Trim(ImageKitThumb1.ThumbnailFile) <> "") Then
                            ImageKitThumb1.UpdateThumbnailFile()
                        End If
                        Me.Cursor = Cursors.Default         '- マウスカーソル戻す

                    Else
                        Me.Cursor = Cursors.WaitCursor      '- マウスカーソル変更

                        Dim background As String

                        background = System.Windows.Forms.Application.StartupPath

                        Me.Cursor = Cursors.WaitCursor                       '- マウスカーソル変更
                        'Clearプロパティ
                        ImageKitThumb1.Clear()
                        ImageKitThumb1.ThumbnailFile = ""
                        'サムネイル再描画
                        'UpdateThumbnailFileメソッド
                        If (Trim(ImageKitThumb1.ThumbnailFile) <> "") Then
                            ImageKitThumb1.UpdateThumbnailFile()
                        End If


                        ' The same fixed 背景 folder is used, taken from the Rectangular tree.
                        ImageKitThumb1.FilePath = background & "\Background\Rectangular\背景"
                        ImageKitThumb1.ThumbnailFile = background & "\Background\Rectangular\背景\thumbnail.dat"
                        ImageKitThumb1.Sort = 1

                        'ファイル名取得メソッド
                        ImageKitThumb1.GetFiles()

                        'サムネイル表示メソッド
                        ImageKitThumb1.Display()
                        Label23.Text = "利用可能な画像一覧"

                        'サムネイル再描画
                        'UpdateThumbnailFileメソッド
                        If (Trim(ImageKitThumb1.ThumbnailFile) <> "") Then
                            ImageKitThumb1.UpdateThumbnailFile()
                        End If
                        Me.Cursor = Cursors.Default         '- マウスカーソル戻す
                    End If
                End If
            End If
        ElseIf LabelFrameGap = 2 Then
            Dim stamp As String
            Me.Cursor = Cursors.WaitCursor      '- マウスカーソル変更

            stamp = System.Windows.Forms.Application.StartupPath

            Me.Cursor = Cursors.WaitCursor                       '- マウスカーソル変更
            'Clearプロパティ
            ImageKitThumb1.Clear()
            ImageKitThumb1.ThumbnailFile = ""
            'サムネイル再描画
            'UpdateThumbnailFileメソッド
            If (Trim(ImageKitThumb1.ThumbnailFile) <> "") Then
                ImageKitThumb1.UpdateThumbnailFile()
            End If


            ' For example, an entry "X" lists StartupPath\stamp\X and keeps its cache in
            ' StartupPath\stamp\X\thumbnail.dat.
            ImageKitThumb1.FilePath = stamp & "\stamp\" & ComboBox5.Text
            ImageKitThumb1.ThumbnailFile = stamp & "\stamp\" & ComboBox5.Text & "\" & "thumbnail.dat"
            ImageKitThumb1.Sort = 1
            'ファイル名取得メソッド
            ImageKitThumb1.GetFiles()

            'サムネイル表示メソッド
            ImageKitThumb1.Display()
            Label23.Text = "利用可能な画像一覧"

            'サムネイル再描画
            'UpdateThumbnailFileメソッド
            If (Trim(ImageKitThumb1.ThumbnailFile) <> "") Then
                ImageKitThumb1.UpdateThumbnailFile()
            End If
            Me.Cursor = Cursors.Default         '- マウスカーソル戻す

        ElseIf LabelFrameGap = 4 Then
            ' Mode 4 treats ComboBox5 as a frame size, where "フルサイズ" means full size and anything
            ' else means half size. It sets tmp to the frame folder that fills ComboBox1 at the
            ' end.
            ImageKitThumb1.Clear()
            Me.Cursor = Cursors.WaitCursor      '- マウスカーソル変更
            GroupBox5.Text = "フレーム"
            GroupBox5.Update()
            Dim tmp As String
            ' When FooterFlag is 1 and PaperType is not 7, the frame layers already placed are
            ' removed before a new frame is offered.
            If FooterFlag = 1 Then
                If PaperType <> 7 Then
                    ' Each layer name holds comma-separated fields, and the first field marks what
                    ' kind of layer it is.
                    For Each lr As Jiun.Windows.Forms.Layer In LayerControl1.Layer.Items
                        ' Layers with an empty name are skipped and are never selected.
                        If lr.Name = "" Then
                            Continue For
                        End If
                        Dim pth(20) As String    'パス格納用の配列
                        Dim fn1 As Object = 1     'ファイル番号の初期化

                        Dim tmp1 As String
                        ' ファイルパスの分割と要素数のカウント
                        tmp1 = lr.Name
                        Dim i1 As Integer

                        ' This uses the same comma split as above. A name like "3,..." puts "3" in
                        ' pth(1).
                        For i1 = 1 To Len(tmp1)
                            '文字が","だったら
                            If "," = Mid(tmp1, i1, 1) Then
                                'ファイル番号を1つ加算
                                fn1 = fn1 + 1
                            Else
                                'ファイル番号に対するパスの連結
                                pth(fn1) = pth(fn1) & Mid(tmp1, i1, 1)
                            End If
                        Next
                        ' Only layers whose first field is 3, 4, 5 or 6 are marked as selected, so
                        ' the single remove call below deletes exactly those.
                        If pth(1) = "3" Then
                            lr.Selected = True
                        ElseIf pth(1) = "4" Then
                            lr.Selected = True
                        ElseIf pth(1) = "5" Then
                            lr.Selected = True
                        ElseIf pth(1) = "6" Then
                            lr.Selected = True
                        End If
                        pth = New String(20) {}
                    Next
                    ' Selection comes before removal. Other layers stay unless they were already
                    ' selected.
                    LayerControl1.Layer.SelectedLayerRemove()
                    ' The four per-page counters go to 0, so later code sees no frame parts loaded
                    ' for this page.
                    loadfl1c(LabelPageSize) = 0
                    loadfl2c(LabelPageSize) = 0
                    loadfr1c(LabelPageSize) = 0
                    loadfr2c(LabelPageSize) = 0
                    ' The stored paths in rdata columns 3 to 6 for this page are cleared to match
                    ' the removed layers.
                    rdata(LabelPageSize, 3, 0) = ""
                    rdata(LabelPageSize, 4, 0) = ""
                    rdata(LabelPageSize, 5, 0) = ""
                    rdata(LabelPageSize, 6, 0) = ""
                End If
            End If
            ' PaperType 3, 6 or 9 uses the fs/hs frame folders, 7 uses memo, and all other values
            ' use fr/hr.
            If PaperType = 3 Or PaperType = 6 Or PaperType = 9 Then
                If ComboBox5.Text = "フルサイズ" Then
                    PictureBox2.Image = Nothing
                    PictureBox3.Image = Nothing
                    PictureBox4.Image = Nothing
                    PictureBox5.Image = Nothing
                    ' The ComboBox6 colour picks the folder suffix: "黒" gives b, "白" gives wp,
                    ' "黒ぼかし" gives y and "白ぼかし" gives zp. Any other text falls back to b.
                    If ComboBox6.Text = "黒" Then
                        tmp = System.Windows.Forms.Application.StartupPath & "\frame\fsb"
                    ElseIf ComboBox6.Text = "白" Then
                        tmp = System.Windows.Forms.Application.StartupPath & "\frame\fswp"
                    ElseIf ComboBox6.Text = "黒ぼかし" Then
                        tmp = System.Windows.Forms.Application.StartupPath & "\frame\fsy"
                    ElseIf ComboBox6.Text = "白ぼかし" Then
                        tmp = System.Windows.Forms.Application.StartupPath & "\frame\fszp"
                    Else
                        tmp = System.Windows.Forms.Application.StartupPath & "\frame\fsb"
                    End If
                    ' Full size uses one pair of boxes, 4 and 5, each as tall as Panel6 and
                    ' starting at the top. Boxes 2 and 3 are hidden.
                    PictureBox4.Height = Panel6.Height
                    PictureBox5.Height = Panel6.Height
                    PictureBox4.Top = 0
                    PictureBox5.Top = 0
                    PictureBox2.Visible = False
                    PictureBox3.Visible = False
                Else
                    PictureBox2.Image = Nothing
                    PictureBox3.Image = Nothing
                    PictureBox4.Image = Nothing
                    PictureBox5.Image = Nothing
                    If ComboBox6.Text = "黒" Then
                        tmp = System.Windows.Forms.Application.StartupPath & "\frame\hsb"
                    ElseIf ComboBox6.Text = "白" Then
                        tmp = System.Windows.Forms.Application.StartupPath & "\frame\hswp"
                    ElseIf ComboBox6.Text = "黒ぼかし" Then
                        tmp = System.Windows.Forms.Application.StartupPath & "\frame\hsy"
                    ElseIf ComboBox6.Text = "白ぼかし" Then
                        tmp = System.Windows.Forms.Application.StartupPath & "\frame\hszp"
                    Else
                        tmp = System.Windows.Forms.Application.StartupPath & "\frame\hsb"
                    End If
                    ' Half size splits Panel6 into two rows. The division gives a Double that is
                    ' rounded to an Integer, so a height of 301 gives 150.5, which rounds to 150.
                    PictureBox4.Height = Panel6.Height / 2
                    PictureBox5.Height = Panel6.Height / 2
                    PictureBox4.Top = 0
                    PictureBox5.Top = 0
                    PictureBox2.Visible = True
                    PictureBox3.Visible = True
                    PictureBox2.Height = Panel6.Height / 2
                    PictureBox3.Height = Panel6.Height / 2
                    ' The lower pair starts at the same value used for the upper height, so the
                    ' rows meet with no gap or overlap.
                    PictureBox2.Top = Panel6.Height / 2
                    PictureBox3.Top = Panel6.Height / 2
                End If
            ElseIf PaperType = 7 Then
                ' PaperType 7 ignores the size and colour choices. It shows the memo frames as
                ' thumbnails and also uses the memo folder for the ComboBox1 list.
                tmp = System.Windows.Forms.Application.StartupPath & "\frame\memo"
                ImageKitThumb1.FilePath = tmp
                ImageKitThumb1.ThumbnailFile = tmp & "\" & "thumbnail.dat"
                ImageKitThumb1.Sort = 1
                'ファイル名取得メソッド
                ImageKitThumb1.GetFiles()

                'サムネイル表示メソッド
                ImageKitThumb1.Display()
                Label23.Text = "利用可能な画像一覧"

                'サムネイル再描画
                'UpdateThumbnailFileメソッド
                If (Trim(ImageKitThumb1.ThumbnailFile) <> "") Then
                    ImageKitThumb1.UpdateThumbnailFile()
                End If
                ' PaperType 7 always uses the full-height single-row layout.
                Me.Cursor = Cursors.Default         '- マウスカーソル戻す
                PictureBox4.Height = Panel6.Height
                PictureBox5.Height = Panel6.Height
                PictureBox4.Top = 0
                PictureBox5.Top = 0
                PictureBox2.Visible = False
                PictureBox3.Visible = False
            Else
                PictureBox2.Image = Nothing
                PictureBox3.Image = Nothing
                PictureBox4.Image = Nothing
                PictureBox5.Image = Nothing
                ' This is the same size and colour mapping, but into the fr (full) and hr (half)
                ' folders.
                If ComboBox5.Text = "フルサイズ" Then
                    If ComboBox6.Text = "黒" Then
                        tmp = System.Windows.Forms.Application.StartupPath & "\frame\frb"
                    ElseIf ComboBox6.Text = "白" Then
                        tmp = System.Windows.Forms.Application.StartupPath & "\frame\frwp"
                    ElseIf ComboBox6.Text = "黒ぼかし" Then
                        tmp = System.Windows.Forms.Application.StartupPath & "\frame\fry"
                    ElseIf ComboBox6.Text = "白ぼかし" Then
                        tmp = System.Windows.Forms.Application.StartupPath & "\frame\frzp"
                    Else
                        tmp = System.Windows.Forms.Application.StartupPath & "\frame\frb"
                    End If
                    PictureBox4.Height = Panel6.Height
                    PictureBox5.Height = Panel6.Height
                    PictureBox4.Top = 0
                    PictureBox5.Top = 0
                    PictureBox2.Visible = False
                    PictureBox3.Visible = False
                Else
                    PictureBox2.Image = Nothing
                    PictureBox3.Image = Nothing
                    PictureBox4.Image = Nothing
                    PictureBox5.Image = Nothing
                    If ComboBox6.Text = "黒" Then
                        tmp = System.Windows.Forms.Application.StartupPath & "\frame\hrb"
                    ElseIf ComboBox6.Text = "白" Then
                        tmp = System.Windows.Forms.Application.StartupPath & "\frame\hrwp"
                    ElseIf ComboBox6.Text = "黒ぼかし" Then
                        tmp = System.Windows.Forms.Application.StartupPath & "\frame\hry"
                    ElseIf ComboBox6.Text = "白ぼかし" Then
                        tmp = System.Windows.Forms.Application.StartupPath & "\frame\hrzp"
                    Else
                        tmp = System.Windows.Forms.Application.StartupPath & "\frame\hrb"
                    End If
                    ' This half-size layout is the same as the one used for the fs/hs case above.
                    PictureBox4.Height = Panel6.Height / 2
                    PictureBox5.Height = Panel6.Height / 2
                    PictureBox4.Top = 0
                    PictureBox5.Top = 0

                    PictureBox2.Visible = True
                    PictureBox3.Visible = True

                    PictureBox2.Height = Panel6.Height / 2
                    PictureBox3.Height = Panel6.Height / 2
                    PictureBox2.Top = Panel6.Height / 2
                    PictureBox3.Top = Panel6.Height / 2

                End If
            End If
            ' ComboBox6 is cleared only after its text has been used to pick tmp, so this order
            ' must stay. The next change of this selection falls back to the black folders unless
            ' a colour is chosen again.
            ComboBox1.Items.Clear()
            ComboBox1.Text = ""
            ComboBox6.Text = ""
            ' For PaperType 7, the memo thumbnails just shown are kept. For other types, the
            ' thumbnail list is emptied.
            If PaperType <> 7 Then
                ImageKitThumb1.Clear()
            End If
            ' ファイル一覧の表示
            For Each dr As String In IO.Directory.GetDirectories(tmp)
                'フォルダを表示
                dr = Microsoft.VisualBasic.Right(dr, Len(dr) - Len(tmp) - 1)
                ' Each subfolder path is cut down to its own name by removing tmp and the
                ' following backslash, so tmp\Blue becomes "Blue". Directory.GetDirectories throws
                ' if tmp does not exist.
                ComboBox1.Items.Add(dr)

            Next
            ' The cursor goes back to normal once ComboBox1 holds the frame folder names.
            Me.Cursor = Cursors.Default         '- マウスカーソル戻す

        End If
    End Sub

End Class
