' Prepares Form1's page-layout editing view. loaddeta2 fits ImageKit3 inside Panel1, keeping the
' page's aspect ratio. It then loads the cached blank background from np1data, or has setbc build
' it, and finally calls loadlf. loadlf loads the saved annotations for the current LabelPageSize
' and places guide lines and overlay labels over ImageKit3, converting page units to pixels with
' scdz. settoollbar re-anchors the toolbar controls and thumbnail grids to GcTabPage4's width, and
' loadplf reads 26 numbered layout files into per-page arrays and rdata.
Imports Newtone.ImageKit.Win
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub loadlf()
        LayoutEdgeLabel.Visible = False
        dl2.Visible = False
        DetailLabelThree.Visible = False
        ' The progress dialog is shown modeless with Me as owner and Panel3 is disabled; the last
        ' two steps of this method re-enable Panel3 and close the dialog.
        progress.Show(Me)
        progress.Text = "しばらくお待ち下さい"
        progress.Label1.Text = "レイアウトを呼び出し中です。"
        progress.Label2.Visible = False
        progress.Label3.Visible = False
        Panel3.Enabled = False
        ' Refresh makes the dialog paint its text before the loading work below runs on the same
        ' thread.
        progress.Refresh()
        Me.GcTabControl2.SelectedTab = GcTabPage4
        CaptionFlag = 0
        Dim gyotai As String = Application.StartupPath
        ' ImageKit3 stays hidden while annotations load and the overlays move, and is shown again
        ' only after all overlay controls are placed.
        ImageKit3.Visible = False
        ImageKit3.Edit.UndoMax = 99
        ImageKit3.Edit.ClearAllObjects()
        ' The annotation path is StartupPath\sfilename\Gdata\sfilename.LabelPageSize, so page size
        ' 26 reads a file ending in ".26".
        ImageKit3.Edit.AnnotationFileName = gyotai & "\" & sfilename & "\Gdata\" & sfilename & "." & LabelPageSize
        ImageKit3.Edit.LoadAnnotationFile()
        Dim scdz As Single
        Dim imh As Integer
        Dim imw As Integer
        Dim k As Integer
        Dim l As Integer
        ' Each branch picks the page size in page units (imw, imh) and two offsets k and l in the
        ' same units. scdz converts page units to pixels, e.g. ImageKit3.Width 600 and imw 300
        ' give scdz 2, so k = 10 becomes 20 pixels. PaperType 7 is tested first, so it wins over
        ' ProductKind 4.
        If PaperType = 7 Then
            imw = PhotoWidth
            imh = PhotoHeight
            k = 10
            l = 33
            scdz = ImageKit3.Width / imw
        ElseIf LabelPageSize = 26 And ProductKind = 1 Then
            imw = HeaderWidth
            imh = HeaderHeight
            k = 10
            l = 15
            scdz = ImageKit3.Width / imw
        ElseIf LabelPageSize = 26 And ProductKind = 2 Then
            imw = HeaderWidth
            imh = HeaderHeight
            k = 45
            l = 25
            scdz = ImageKit3.Width / imw
        ElseIf ProductKind = 4 Then
            imw = PhotoWidth
            imh = PhotoHeight
            k = 10
            l = 33
            scdz = ImageKit3.Width / imw
        Else
            imw = PhotoWidth
            imh = PhotoHeight
            k = 10
            l = 15
            scdz = ImageKit3.Width / imw
        End If
        cline1.Visible = True
        ' cline1 is a 6-pixel band centred k units below the top edge: with k 10 and scdz 2, Top =
        ' 20 - 3 = 17.
        cline1.Top = k * scdz - 3
        cline1.Left = 0
        cline1.Width = ImageKit3.Width
        cline1.Height = 6
        cline2.Visible = True
        ' For page size 26 with product kind 2, cline2 (and cline4 below) is not shifted back by 3
        ' pixels, so the band starts exactly k units from the far edge instead of being centred on
        ' that line.
        If LabelPageSize = 26 And ProductKind = 2 Then
            cline2.Top = ImageKit3.Height - (k * scdz)
        Else
            cline2.Top = ImageKit3.Height - 3 - (k * scdz)
        End If
        cline2.Left = 0
        cline2.Width = ImageKit3.Width
        cline2.Height = 6
        ' cline3 is a 6-pixel vertical band centred k units from the left edge, full image height.
        cline3.Visible = True
        cline3.Top = 0
        If LabelPageSize = 26 And ProductKind = 2 Then
            cline3.Left = k * scdz - 3
            cline3.Width = 6
            cline3.Height = ImageKit3.Height
        Else
            cline3.Left = k * scdz - 3
            cline3.Width = 6
            cline3.Height = ImageKit3.Height
        End If
        cline4.Visible = True
        cline4.Top = 0
        If LabelPageSize = 26 And ProductKind = 2 Then
            cline4.Left = ImageKit3.Width - (k * scdz)
            cline4.Width = 6
            cline4.Height = ImageKit3.Height
        Else
            cline4.Left = ImageKit3.Width - 3 - (k * scdz)
            cline4.Width = 6
            cline4.Height = ImageKit3.Height
        End If
        cline5.Visible = True
        cline5.Top = 0
        ' cline5 and cline6 mark the centre gutter. For PaperType 7 or ProductKind 4 they are
        ' 3-pixel lines: with width 600, l 33 and scdz 2, cline5.Left = 300 - 66 = 234 and
        ' cline6.Left = 300 + 60 = 360. For size 26 kind 2 they are l-unit bands leaving a 0.6 l
        ' gap around the centre. Otherwise they are k-unit bands that touch at the centre.
        If PaperType = 7 Then
            cline5.Left = ImageKit3.Width / 2 - l * scdz
            cline5.Width = 3
        ElseIf ProductKind = 4 Then
            cline5.Left = ImageKit3.Width / 2 - l * scdz
            cline5.Width = 3
        ElseIf LabelPageSize = 26 And ProductKind = 2 Then
            ' With l 25 and scdz 2, cline5 spans 235 to 285 and cline6 (below) spans 315 to 365, a
            ' 30-pixel gap centred on 300.
            cline5.Left = ImageKit3.Width / 2 - l * 1.3 * scdz
            cline5.Width = l * scdz
        Else
            cline5.Left = ImageKit3.Width / 2 - (k * scdz)
            cline5.Width = k * scdz
        End If
        cline5.Height = ImageKit3.Height
        cline6.Visible = True
        cline6.Top = 0
        If PaperType = 7 Then
            cline6.Left = ImageKit3.Width / 2 + (l - 3) * scdz
            cline6.Width = 3
        ElseIf ProductKind = 4 Then
            cline6.Left = ImageKit3.Width / 2 + (l - 3) * scdz
            cline6.Width = 3
        ElseIf LabelPageSize = 26 And ProductKind = 2 Then
            cline6.Left = ImageKit3.Width / 2 + l * 0.3 * scdz
            cline6.Width = l * scdz
        Else
            cline6.Left = ImageKit3.Width / 2
            cline6.Width = k * scdz
        End If
        cline6.Height = ImageKit3.Height
        ' DetailLabelThree is a 25-unit square at fixed page-unit offsets for the listed layouts.
        ' In the ProductKind 4 branch it sits at 90% of the height and 1/40 of the width.
        If LabelPageSize = 26 And ProductKind = 1 Then
            DetailLabelThree.Visible = True
            DetailLabelThree.Top = (imh - 46) * scdz
            DetailLabelThree.Left = 21 * scdz
            DetailLabelThree.Width = 25 * scdz
            DetailLabelThree.Height = 25 * scdz
        ElseIf LabelPageSize = 26 And ProductKind = 2 Then
            DetailLabelThree.Visible = True
            DetailLabelThree.Top = (imh - 99) * scdz
            DetailLabelThree.Left = 74 * scdz
            DetailLabelThree.Width = 25 * scdz
            DetailLabelThree.Height = 25 * scdz
        ElseIf PaperType = 7 And LabelPageSize = 1 Then
            DetailLabelThree.Visible = True
            DetailLabelThree.Top = (imh - 46) * scdz
            DetailLabelThree.Left = 21 * scdz
            DetailLabelThree.Width = 25 * scdz
            DetailLabelThree.Height = 25 * scdz
        ElseIf ProductKind = 4 And LabelPageSize = 26 Then
            DetailLabelThree.Visible = True
            DetailLabelThree.Top = imh / 10 * 9 * scdz
            DetailLabelThree.Left = imw / 40 * 1 * scdz
            DetailLabelThree.Width = 25 * scdz
            DetailLabelThree.Height = 25 * scdz
        Else
            ' In the remaining layouts the label covers the left half when Label18 has no text,
            ' otherwise the right half when Label32 has no text, and stays hidden when both have
            ' text.
            DetailLabelThree.Visible = False
            If Label18.Text = "" Then
                DetailLabelThree.Visible = True
                DetailLabelThree.Top = 0
                DetailLabelThree.Left = 0
                DetailLabelThree.Width = ImageKit3.Width / 2
                DetailLabelThree.Height = ImageKit3.Height
            ElseIf Label32.Text = "" Then
                DetailLabelThree.Visible = True
                DetailLabelThree.Top = 0
                DetailLabelThree.Left = ImageKit3.Width / 2
                DetailLabelThree.Width = ImageKit3.Width / 2
                DetailLabelThree.Height = ImageKit3.Height
            End If
        End If
        ' LayoutEdgeLabel and dl2 are 1-pixel ticks at the horizontal centre, (k + 5) units long,
        ' from the top and bottom edges; k 10 and scdz 2 give 30 pixels.
        LayoutEdgeLabel.Visible = True
        LayoutEdgeLabel.Top = 0
        LayoutEdgeLabel.Left = ImageKit3.Width / 2 - 1
        LayoutEdgeLabel.Width = 1
        LayoutEdgeLabel.Height = (k + 5) * scdz
        dl2.Visible = True
        dl2.Top = ImageKit3.Height - ((k + 5) * scdz)
        dl2.Left = ImageKit3.Width / 2 - 1
        dl2.Width = 1
        dl2.Height = (k + 5) * scdz
        ImageKit3.Visible = True
        ' The binding-switch button appears only for paper types 2, 3, 4 or 6, product kind 1 or
        ' 2, and photo counts 20, 28 or 32. Its text offers the other binding. Other kind 1 or 2
        ' layouts show Label58 instead.
        If (PaperType = 2 Or PaperType = 3 Or PaperType = 4 Or PaperType = 6) And (ProductKind = 1 Or ProductKind = 2) And (PhotoCount = 20 Or PhotoCount = 28 Or PhotoCount = 32) Then
            If ProductKind = 1 Then
                GcShapeButton19.Text = "　　製本方法をハードカバーへ"
            ElseIf ProductKind = 2 Then
                GcShapeButton19.Text = "　　製本方法をソフトカバーへ"
            End If
            GcShapeButton19.Visible = True
            Label58.Visible = False
        ElseIf ProductKind = 1 Or ProductKind = 2 Then
            GcShapeButton19.Visible = False
            Label58.Visible = True
        Else
            GcShapeButton19.Visible = False
            Label58.Visible = False
        End If
        ' Paper types 8 and 9 hide both controls, overriding whatever the block above chose.
        If PaperType = 8 Or PaperType = 9 Then
            GcShapeButton19.Visible = False
            Label58.Visible = False
        End If
        Panel3.Enabled = True
        progress.Close()
    End Sub
    Public Sub settoollbar()
        ' GroupBox4 and GroupBox2 get the same Left, 204 pixels left of 98% of the tab width, and
        ' their companion controls sit 90 pixels further left. With a tab width of 1000,
        ' GroupBox4.Left is 776.
        GroupBox4.Left = GcTabPage4.Width * 0.98 - 204
        GcShapeButton5.Left = GroupBox4.Left - 90
        GcShapeButton16.Left = GroupBox4.Left - 90
        Label57.Left = GroupBox4.Left - 90
        Label22.Left = GroupBox4.Left - 90
        CheckBox3.Left = GroupBox4.Left - 90
        ' Each thumbnail grid is 100 pixels narrower than GroupBox4.Left, and its column count is
        ' that width over 115, converted to an integer. A width of 676 gives 5.88, which becomes 6
        ' columns.
        Thumbnail1.Width = GroupBox4.Left - 100
        Thumbnail1.ColumnNumber = Thumbnail1.Width / 115
        GroupBox2.Left = GcTabPage4.Width * 0.98 - 204
        Label76.Left = GroupBox2.Left - 90
        ComboBox8.Left = GroupBox2.Left - 90
        Thumbnail2.Width = GroupBox4.Left - 100
        Thumbnail2.ColumnNumber = Thumbnail2.Width / 115
        Label39.Left = GroupBox2.Left - 90
        ComboBox7.Left = GroupBox2.Left - 90
        Thumbnail3.Width = GroupBox4.Left - 100
        Thumbnail3.ColumnNumber = Thumbnail3.Width / 115
        ' GroupBox7 and GroupBox11 are placed relative to Panel13 and half the tab width, and
        ' Label21 stays 192 pixels right of GroupBox7.
        GroupBox7.Left = Panel13.Left + GcTabPage4.Width * 0.5 - 100
        Label21.Left = GroupBox7.Left + 192
        GroupBox11.Left = Panel13.Left + GcTabPage4.Width * 0.5 - 242
    End Sub
    ''' <summary>
    ''' Builds a blank page background from a white image scaled to three times the page size, using
    ''' the header size when LabelPageSize is 26. It is saved as np1data\LabelPageSize-b.jpg, the
    ''' file loaddeta2 checks for, so later calls load it instead of rebuilding it.
    ''' </summary>
    Public Sub setbc()
        Dim gyotai As String = Application.StartupPath
        Dim hgdir As String = gyotai & "\Background\Square\背景色\"
        LayerControl1.Visible = False
        ' These editor settings match the ones in loaddeta2, so the view behaves the same whether
        ' the background was cached or built here. PenWidth takes Label56's text, which must
        ' convert to a number.
        ImageKit3.Edit.EditEnable = True
        ImageKit3.Edit.ForeColor = PictureBox6.BackColor
        ImageKit3.Edit.BackColor = PictureBox7.BackColor
        ImageKit3.Edit.PenWidth = Label56.Text
        ImageKit3.Edit.FontSize = 50
        ImageKit3.Edit.EditKind = KindOfEdit.CANNOTEDIT
        ImageKit3.Edit.AspectRatio = True
        ImageKit3.Edit.Fill = False
        ImageKit3.ToolBar = IkToolBar1
        ImageKit3.ToolBar = IkToolBar2
        IkToolBar1.TargetImageKit = ImageKit3
        IkToolBar1.SettingsForEachImageKit = True
        ImageKit1.File.FileName = hgdir & "\1white_s.jpg"
        ImageKit1.File.LoadFile()
        If LabelPageSize = 26 Then
            ImageKit1.Effect.Resize(HeaderWidth * 3, HeaderHeight * 3, True)
        Else
            ImageKit1.Effect.Resize(PhotoWidth * 3, PhotoHeight * 3, True)
        End If
        ImageKit1.Refresh()
        ImageKit1.File.FileName = gyotai & "\" & sfilename & "\np1data\" & LabelPageSize & "-b.jpg"
        ' Quality 100 keeps JPEG compression loss low on the saved background, which is reused on
        ' later loads.
        ImageKit1.File.JpegQuality = 100
        ImageKit1.File.SaveFile()
        ImageKit3.File.FileName = gyotai & "\" & sfilename & "\np1data\" & LabelPageSize & "-b.jpg"
        ImageKit3.File.LoadImageFromFile()
        ImageKit3.Display()
    End Sub

    Public Sub loadplf()
        Dim gyotai As String = Application.StartupPath
        Dim nn, kmax As Integer
        Dim fname As String
        Dim s1 As String
        Dim mozi2() As String
        Dim ii As Object
        ' mozi2 holds indices 0 to 20, and fields are stored from index 1. A line with more than
        ' 19 commas would index past the end.
        ReDim mozi2(20)
        nn = 1
        ' Reads sfilename.1 through sfilename.26 from StartupPath\sfilename in order. StreamReader
        ' throws if any of these files is missing.
        Do
            fname = gyotai & "\" & sfilename & "\" & sfilename & "." & nn
            ' Encoding.Default is the system's default code page on .NET Framework, so the files
            ' are read in that encoding.
            Dim myStream As New System.IO.StreamReader(fname, System.Text.Encoding.Default)
            kmax = 1
            Do While myStream.Peek() >= 0
                'ファイルを 1 行ずつ読み込む
                s1 = myStream.ReadLine()
                ' The first line of each file holds the counts for page nn. Fields 2 to 12 go into
                ' the per-page arrays, and field 1 is not used.
                If kmax = 1 Then
                    'カンマで区切る
                    Dim kanma_toru As String = s1
                    'カンマごとに項目に分ける
                    Dim toru As Integer
                    ii = 1
                    ' The split is done by hand: each comma advances ii, and every other character
                    ' is appended to the current field. "a,,b" gives field 1 "a", an empty field 2
                    ' and field 3 "b".
                    For toru = 1 To Len(kanma_toru)
                        If Mid(kanma_toru, toru, 1) = "," Then
                            ii = ii + 1
                        Else
                            mozi2(ii) = mozi2(ii) & Mid(kanma_toru, toru, 1)
                        End If
                    Next
                    LoadTotalCount(nn) = mozi2(2)
                    LoadPhotoCount(nn) = mozi2(3)
                    loadfl1c(nn) = mozi2(4)
                    loadfl2c(nn) = mozi2(5)
                    loadfr1c(nn) = mozi2(6)
                    loadfr2c(nn) = mozi2(7)
                    LoadGuideCount(nn) = mozi2(8)
                    LoadBorderLeftCount(nn) = mozi2(9)
                    LoadBorderRightCount(nn) = mozi2(10)
                    LoadBorderGuideLeftCount(nn) = mozi2(11)
                    LoadBorderGuideRightCount(nn) = mozi2(12)
                    ' ReDim clears every field so the next line's characters are not appended to
                    ' this line's values.
                    ReDim mozi2(20)
                Else
                    'カンマで区切る
                    Dim kanma_toru As String = s1
                    'カンマごとに項目に分ける
                    Dim toru As Integer
                    ii = 1
                    For toru = 1 To Len(kanma_toru)
                        If Mid(kanma_toru, toru, 1) = "," Then
                            ii = ii + 1
                        Else
                            mozi2(ii) = mozi2(ii) & Mid(kanma_toru, toru, 1)
                        End If
                    Next
                    ' Each later line is stored unsplit in rdata for page nn, indexed by its
                    ' fields 5 and 6. A later line with the same two fields overwrites the earlier
                    ' one.
                    rdata(nn, mozi2(5), mozi2(6)) = s1
                    ReDim mozi2(20)
                End If
                ' kmax only separates the first line from the rest, and restarts at 1 for each
                ' file.
                kmax = kmax + 1
            Loop
            myStream.Close()
            nn = nn + 1
        Loop Until nn > 26
    End Sub

    Public Sub loaddeta2()
        Dim gyotai As String = Application.StartupPath
        Dim dir202 As String
        dir202 = gyotai & "\" & sfilename & "\np1data\" & LabelPageSize & "-b.jpg"
        ' Fits ImageKit3 to 99% of Panel1 at the page's aspect ratio. Either branch ends with the
        ' largest fit, and the test on the current width only picks which side is tried first.
        ' Example: panel 1000x600 with a ratio of 2 gives width 990 and height 495.
        If LabelPageSize = 26 Then
            If ImageKit3.Width < Panel1.Height * 0.99 * (HeaderWidth / HeaderHeight) Then
                ImageKit3.Height = Panel1.Width * 0.99 * (HeaderHeight / HeaderWidth)
                ImageKit3.Width = Panel1.Width * 0.99
                If Panel1.Height < ImageKit3.Height Then
                    ImageKit3.Height = Panel1.Height * 0.99
                    ImageKit3.Width = Panel1.Height * 0.99 * (HeaderWidth / HeaderHeight)
                End If
            Else
                ImageKit3.Height = Panel1.Height * 0.99
                ImageKit3.Width = Panel1.Height * 0.99 * (HeaderWidth / HeaderHeight)
                If Panel1.Width < ImageKit3.Width Then
                    ImageKit3.Height = Panel1.Width * 0.99 * (HeaderHeight / HeaderWidth)
                    ImageKit3.Width = Panel1.Width * 0.99
                End If
            End If
        Else
            If ImageKit3.Width < Panel1.Height * 0.99 * (PhotoWidth / PhotoHeight) Then
                ImageKit3.Height = Panel1.Width * 0.99 * (PhotoHeight / PhotoWidth)
                ImageKit3.Width = Panel1.Width * 0.99
                If Panel1.Height < ImageKit3.Height Then
                    ImageKit3.Height = Panel1.Height * 0.99
                    ImageKit3.Width = Panel1.Height * 0.99 * (PhotoWidth / PhotoHeight)
                End If
            Else
                ImageKit3.Height = Panel1.Height * 0.99
                ImageKit3.Width = Panel1.Height * 0.99 * (PhotoWidth / PhotoHeight)
                If Panel1.Width < ImageKit3.Width Then
                    ImageKit3.Height = Panel1.Width * 0.99 * (PhotoHeight / PhotoWidth)
                    ImageKit3.Width = Panel1.Width * 0.99
                End If
            End If
        End If
        ' A cached background is loaded directly; otherwise setbc builds and saves it, so the next
        ' call finds the file.
        If IO.File.Exists(dir202) = True Then
            ImageKit3.Edit.EditEnable = True
            ImageKit3.Edit.ForeColor = PictureBox6.BackColor
            ImageKit3.Edit.BackColor = PictureBox7.BackColor
            ImageKit3.Edit.PenWidth = Label56.Text
            ImageKit3.Edit.FontSize = 50
            ImageKit3.Edit.EditKind = KindOfEdit.CANNOTEDIT
            ImageKit3.Edit.AspectRatio = True
            ImageKit3.Edit.Fill = False
            ImageKit3.ToolBar = IkToolBar1
            ImageKit3.ToolBar = IkToolBar2
            IkToolBar1.TargetImageKit = ImageKit3
            IkToolBar1.SettingsForEachImageKit = True
            ImageKit3.File.FileName = gyotai & "\" & sfilename & "\np1data\" & LabelPageSize & "-b.jpg"
            ImageKit3.File.LoadImageFromFile()
            ImageKit3.Display()
        Else
            setbc()
        End If
        ' loadlf runs last because its guide positions read the ImageKit3 size set above.
        loadlf()
    End Sub

End Class
