' Form1 builds the page-spread button strip, the window title and the price for the current paper,
' binding and page count (GSBset), and resets the editing canvas and its guide layers (DeriaH).
' Both methods read shared form state such as ProductKind, PaperType, PhotoCount, HeaderWidth,
' HeaderHeight and GuideMargin. GSBset also writes SelectedPriceIndex, and that value persists
' between calls. The constructor fills in default combo-box selections once the designer controls
' exist.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "GSBset"
    ''' <summary>
    ''' Lays out the spread buttons in Panel3 for the current product, moves the pagesetp marker
    ''' onto the starting button, then writes the product description and, where known, the price
    ''' into the Mmain title.
    ''' </summary>
    Sub GSBset()
        LayerControl1.BackColor = Color.White
        ' Child Location values are affected by the panel's current scroll offset. Scrolling back
        ' to the origin first makes the absolute coordinates set below, such as (10,10), land
        ' where intended.
        Panel3.AutoScrollPosition = New Point(0, 0)
        ' GSBP1 to GSBP25 are hidden here by name, and GSBP26 directly; GSBP26 is placed only in
        ' the last branch. Lookup is by control name, so a renamed button returns Nothing and the
        ' next line throws.
        For i As Object = 1 To 25
            Dim daics As String = "GSBP" & i
            Panel3.Controls.Item(daics).Visible = False
        Next
        GSBP26.Visible = False

        ' ProductKind 3 is the binding titled as saddle-stitched further down. Each button stands
        ' for one spread, so there are half as many buttons as pages.
        If ProductKind = 3 Then    '製本１なら
            ' PhotoCount / 2 is a Double. For example, 16 pages give buttons 1 to 8 at x = 10, 70,
            ' …, 430. An odd count such as 15 gives a bound of 7.5, so only 7 buttons are used.
            ' The bound must not exceed the number of GSBP buttons in Panel3.
            For i As Object = 1 To PhotoCount / 2
                Dim daicss As String = "GSBP" & i
                Panel3.Controls.Item(daicss).Location = New Point(10 + (60 * (i - 1)), 10)
                If i = 1 Then
                    ' The first button pairs the last page with page 1; for 16 pages it shows back
                    ' 16 and front 1.
                    Panel3.Controls.Item(daicss).Text = "裏" & PhotoCount & " 表1"
                End If
                Panel3.Controls.Item(daicss).Visible = True
            Next
            ' These label texts are fixed and do not depend on PhotoCount.
            Label18.Text = "2ページ"
            Label32.Text = "3ページ"
            Label34.Text = "2ページ"
            Label33.Text = "3ページ"
            Label48.Text = "2ページ"
            Label47.Text = "3ページ"
            ' setps runs before the marker is shown. The marker is aligned to button 2, the spread
            ' after the cover button.
            setps()
            pagesetp.Left = GSBP2.Left
            pagesetp.Visible = True
        ElseIf PaperType = 7 And ProductKind = 4 Then
            For i As Object = 1 To PhotoCount / 2
                Dim daicss As String = "GSBP" & i
                Panel3.Controls.Item(daicss).Location = New Point(10 + (60 * (i - 1)), 10)
                If i = 1 Then
                    ' The first button shows the page count and then 1, e.g. "20     1". The
                    ' labels inside this block are set only once, on the first pass, to fixed
                    ' values of 20 and 1.
                    Panel3.Controls.Item(daicss).Text = PhotoCount & "     1"

                    Label18.Text = "20ページ"
                    Label32.Text = "1ページ"
                    Label34.Text = "20ページ"
                    Label33.Text = "1ページ"

                    Label48.Text = "20ページ"
                    Label47.Text = "1ページ"

                End If
                Panel3.Controls.Item(daicss).Visible = True
            Next
            setps()
            ' Unlike the branch above, the marker starts on the first button here.
            pagesetp.Left = GSBP1.Left
            pagesetp.Visible = True
        Else
            ' For other bindings GSBP26 takes the first slot at x = 10, and the numbered buttons
            ' shift one 60-pixel slot right to start at x = 70.
            GSBP26.Location = New Point(10, 10)
            GSBP26.Visible = True
            ' One more button than spreads. For example, 20 pages give buttons 1 to 11, and the
            ' last sits at x = 70 + 600 = 670.
            For i As Object = 1 To PhotoCount / 2 + 1
                Dim daicss As String = "GSBP" & i
                Panel3.Controls.Item(daicss).Location = New Point(70 + (60 * (i - 1)), 10)

                ' The final button pairs the last page with nothing, e.g. " 20   ×  " for 20
                ' pages. A middle button such as i = 5 reads " 8    9  ". With an odd PhotoCount
                ' the bound is fractional, so this equality never holds.
                If PhotoCount / 2 + 1 = i Then
                    Panel3.Controls.Item(daicss).Text = " " & ((i * 2) - 2) & "   ×  "
                Else
                    Panel3.Controls.Item(daicss).Text = " " & ((i * 2) - 2) & "    " & (i * 2 - 1) & "  "
                End If


                Panel3.Controls.Item(daicss).Visible = True
            Next
            ' The loop gave button 1 the text " 0    1  ". That text is replaced so page 0 shows
            ' as ×.
            GSBP1.Text = " ×    1  "

            ' setps is not called in this branch; only the marker position and visibility change.
            pagesetp.Left = GSBP1.Left
            pagesetp.Visible = True
        End If
        Dim dststr As String = ""
        Dim dststr2 As String = ""


        ' A PaperType outside 1–9 leaves dststr empty, so the title then starts with the binding
        ' text.
        If PaperType = 1 Then
            dststr = "zaldador　－　A4サイズ　210ｘ297"
        ElseIf PaperType = 2 Then
            dststr = "zaldador　－　B5サイズ　182ｘ257"
        ElseIf PaperType = 3 Then
            dststr = "zaldador　－　正方大サイズ　182ｘ182"
        ElseIf PaperType = 4 Then
            dststr = "zaldador　－　A5サイズ　145ｘ210"
        ElseIf PaperType = 5 Then
            dststr = "zaldador　－　２L判サイズ　127ｘ178"
        ElseIf PaperType = 6 Then
            dststr = "zaldador　－　正方小サイズ　145ｘ145"
        ElseIf PaperType = 7 Then
            dststr = "zaldador　－　メモ帳　118ｘ72"
        ElseIf PaperType = 8 Then
            dststr = "zaldador　－　長方大サイズ 200ｘ280"
        ElseIf PaperType = 9 Then
            dststr = "zaldador　－　正方特大サイズ 200ｘ200"
        End If

        ' A ProductKind outside 1–4 leaves dststr2 empty, and the title begins directly with the
        ' file-name phrase.
        If ProductKind = 1 Then
            dststr2 = dststr & " ソフトカバータイプ " & PhotoCount & "ページ"
        ElseIf ProductKind = 2 Then
            dststr2 = dststr & " ハードカバータイプ " & PhotoCount & "ページ"
        ElseIf ProductKind = 3 Then
            dststr2 = dststr & " 中綴じ製本 " & PhotoCount & "ページ"
        ElseIf ProductKind = 4 Then
            dststr2 = dststr & " リング製本 " & PhotoCount & "ページ"
        End If

        ' Only the listed combinations set SelectedPriceIndex; any other paper, binding and page
        ' count keeps the value from the previous call. PaperType 1, 8 and 9 ignore ProductKind,
        ' and PaperType 7 (the memo pad, ring only) has one price, as in the wizard.
        If PaperType = 1 Then
            If PhotoCount = 16 Then
                SelectedPriceIndex = 1
            ElseIf PhotoCount = 20 Then
                SelectedPriceIndex = 2
            ElseIf PhotoCount = 24 Then
                SelectedPriceIndex = 3
            ElseIf PhotoCount = 28 Then
                SelectedPriceIndex = 4
            ElseIf PhotoCount = 32 Then
                SelectedPriceIndex = 5
            End If
        ElseIf PaperType = 2 Then
            ' Within each size, indices run in the order of the page counts. Soft cover uses 16–32
            ' in steps of 4, hard cover uses 20, 28, 32, 40 and 48, ring uses 16, 24 and 32, and
            ' saddle-stitch uses 8 and 16. For example, B5 hard cover with 28 pages gives 12.
            If ProductKind = 1 Then
                If PhotoCount = 16 Then
                    SelectedPriceIndex = 6
                ElseIf PhotoCount = 20 Then
                    SelectedPriceIndex = 7
                ElseIf PhotoCount = 24 Then
                    SelectedPriceIndex = 8
                ElseIf PhotoCount = 28 Then
                    SelectedPriceIndex = 9
                ElseIf PhotoCount = 32 Then
                    SelectedPriceIndex = 10
                End If
            ElseIf ProductKind = 2 Then
                If PhotoCount = 20 Then
                    SelectedPriceIndex = 11
                ElseIf PhotoCount = 28 Then
                    SelectedPriceIndex = 12
                ElseIf PhotoCount = 32 Then
                    SelectedPriceIndex = 13
                ElseIf PhotoCount = 40 Then
                    SelectedPriceIndex = 14
                ElseIf PhotoCount = 48 Then
                    SelectedPriceIndex = 15
                End If
            End If
        ElseIf PaperType = 3 Then
            If ProductKind = 1 Then
                If PhotoCount = 16 Then
                    SelectedPriceIndex = 16
                ElseIf PhotoCount = 20 Then
                    SelectedPriceIndex = 17
                ElseIf PhotoCount = 24 Then
                    SelectedPriceIndex = 18
                ElseIf PhotoCount = 28 Then
                    SelectedPriceIndex = 19
                ElseIf PhotoCount = 32 Then
                    SelectedPriceIndex = 20
                End If
            ElseIf ProductKind = 2 Then
                If PhotoCount = 20 Then
                    SelectedPriceIndex = 21
                ElseIf PhotoCount = 28 Then
                    SelectedPriceIndex = 22
                ElseIf PhotoCount = 32 Then
                    SelectedPriceIndex = 23
                ElseIf PhotoCount = 40 Then
                    SelectedPriceIndex = 24
                ElseIf PhotoCount = 48 Then
                    SelectedPriceIndex = 25
                End If
            ElseIf ProductKind = 4 Then
                If PhotoCount = 16 Then
                    SelectedPriceIndex = 26
                ElseIf PhotoCount = 24 Then
                    SelectedPriceIndex = 27
                ElseIf PhotoCount = 32 Then
                    SelectedPriceIndex = 28
                End If
            End If
        ElseIf PaperType = 4 Then
            If ProductKind = 1 Then
                If PhotoCount = 16 Then
                    SelectedPriceIndex = 29
                ElseIf PhotoCount = 20 Then
                    SelectedPriceIndex = 30
                ElseIf PhotoCount = 24 Then
                    SelectedPriceIndex = 31
                ElseIf PhotoCount = 28 Then
                    SelectedPriceIndex = 32
                ElseIf PhotoCount = 32 Then
                    SelectedPriceIndex = 33
                End If
            ElseIf ProductKind = 2 Then
                If PhotoCount = 20 Then
                    SelectedPriceIndex = 34
                ElseIf PhotoCount = 28 Then
                    SelectedPriceIndex = 35
                ElseIf PhotoCount = 32 Then
                    SelectedPriceIndex = 36
                ElseIf PhotoCount = 40 Then
                    SelectedPriceIndex = 37
                ElseIf PhotoCount = 48 Then
                    SelectedPriceIndex = 38
                End If
            End If
        ElseIf PaperType = 6 Then
            If ProductKind = 1 Then
                If PhotoCount = 16 Then
                    SelectedPriceIndex = 39
                ElseIf PhotoCount = 20 Then
                    SelectedPriceIndex = 40
                ElseIf PhotoCount = 24 Then
                    SelectedPriceIndex = 41
                ElseIf PhotoCount = 28 Then
                    SelectedPriceIndex = 42
                ElseIf PhotoCount = 32 Then
                    SelectedPriceIndex = 43
                End If
            ElseIf ProductKind = 2 Then
                If PhotoCount = 20 Then
                    SelectedPriceIndex = 44
                ElseIf PhotoCount = 28 Then
                    SelectedPriceIndex = 45
                ElseIf PhotoCount = 32 Then
                    SelectedPriceIndex = 46
                ElseIf PhotoCount = 40 Then
                    SelectedPriceIndex = 47
                ElseIf PhotoCount = 48 Then
                    SelectedPriceIndex = 48
                End If
            ElseIf ProductKind = 4 Then
                If PhotoCount = 16 Then
                    SelectedPriceIndex = 49
                ElseIf PhotoCount = 24 Then
                    SelectedPriceIndex = 50
                ElseIf PhotoCount = 32 Then
                    SelectedPriceIndex = 51
                End If
            ElseIf ProductKind = 3 Then
                If PhotoCount = 8 Then
                    SelectedPriceIndex = 52
                ElseIf PhotoCount = 16 Then
                    SelectedPriceIndex = 53
                End If
            End If
        ElseIf PaperType = 5 Then
            If ProductKind = 4 Then
                If PhotoCount = 16 Then
                    SelectedPriceIndex = 54
                ElseIf PhotoCount = 24 Then
                    SelectedPriceIndex = 55
                ElseIf PhotoCount = 32 Then
                    SelectedPriceIndex = 56
                End If
            ElseIf ProductKind = 3 Then
                If PhotoCount = 8 Then
                    SelectedPriceIndex = 57
                ElseIf PhotoCount = 16 Then
                    SelectedPriceIndex = 58
                End If
            End If
        ElseIf PaperType = 7 Then
            SelectedPriceIndex = 59
        ElseIf PaperType = 8 Then
            If PhotoCount = 20 Then
                SelectedPriceIndex = 60
            ElseIf PhotoCount = 28 Then
                SelectedPriceIndex = 61
            ElseIf PhotoCount = 32 Then
                SelectedPriceIndex = 62
            ElseIf PhotoCount = 40 Then
                SelectedPriceIndex = 63
            ElseIf PhotoCount = 48 Then
                SelectedPriceIndex = 64
            End If
        ElseIf PaperType = 9 Then
            If PhotoCount = 20 Then
                SelectedPriceIndex = 65
            ElseIf PhotoCount = 28 Then
                SelectedPriceIndex = 66
            ElseIf PhotoCount = 32 Then
                SelectedPriceIndex = 67
            ElseIf PhotoCount = 40 Then
                SelectedPriceIndex = 68
            ElseIf PhotoCount = 48 Then
                SelectedPriceIndex = 69
            End If
        End If

        ' price is indexed by SelectedPriceIndex. An empty entry means the title is shown without
        ' a price segment.
        If price(SelectedPriceIndex) = "" Then
            Mmain.Text = dststr2 & " ファイル名「 " & sfilename & " 」を編集中です"
        Else
            ' The price string is inserted after the backslash character and before the file-name
            ' phrase.
            Mmain.Text = dststr2 & " 価格は\" & price(SelectedPriceIndex) & " ファイル名「 " & sfilename & " 」を編集中です"
        End If
    End Sub
#End Region

#Region "DeriaH"
    ''' <summary>
    ''' Clears the current selection and the editing inputs, resizes the canvas to HeaderWidth ×
    ''' HeaderHeight scaled by GuideMargin, and repositions each named guide layer for the current
    ''' binding. The grid layer is hidden.
    ''' </summary>
    Sub DeriaH()
        ' Unselecting first means no layer stays selected while the layers are moved and resized
        ' below.
        LayerControl1.Layer.UnSelect()
        TextBox3.Text = ""
        Mmain.ToolStripStatusLabel.Text = ""
        NumericUpDown3.Value = 0
        CheckBox4.Checked = False
        CheckBox5.Checked = False
        CheckBox6.Checked = False
        DetailLabelThree.Visible = False
        LayerControl1.Size = New Size(HeaderWidth * GuideMargin, HeaderHeight * GuideMargin)
        Panel1.AutoScrollPosition = New Point(0, 0)
        Panel5.Visible = False
        GcTabControl1.Visible = True

        ' ProductKind 1 uses 10-unit guide margins; every other kind uses 56-unit margins. All
        ' values are multiplied by GuideMargin to convert to canvas pixels.
        If ProductKind = 1 Then
            For Each d As Jiun.Windows.Forms.Layer In LayerControl1.Layer.Items
                ' l1, l3, l4 and l5 form the left, right, top and bottom strips. The side strips
                ' stop 10 units short of the top and bottom edges, so they do not overlap l4 and
                ' l5.
                If d.Name = "l1" Then
                    d.Location = New Point(0, 10 * GuideMargin)
                    d.Size = New Size(10 * GuideMargin, (HeaderHeight - 20) * GuideMargin)
                ElseIf d.Name = "l2" Then
                    ' Inside this branch ProductKind is always 1, so the first case applies and l2
                    ' is collapsed to 0×0.
                    If ProductKind = 1 Or ProductKind = 4 Then
                        d.Location = New Point(((HeaderWidth / 2) - 10) * GuideMargin, 10 * GuideMargin)
                        d.Size = New Size(0, 0)
                    Else
                        d.Location = New Point(((HeaderWidth / 2) - 10) * GuideMargin, 10 * GuideMargin)
                        d.Size = New Size(10 * GuideMargin, (HeaderHeight - 20) * GuideMargin)
                    End If
                ElseIf d.Name = "l3" Then
                    d.Location = New Point((HeaderWidth - 10) * GuideMargin, 10 * GuideMargin)
                    d.Size = New Size(10 * GuideMargin, (HeaderHeight - 20) * GuideMargin)

                ElseIf d.Name = "l4" Then
                    d.Location = New Point(0, 0)
                    d.Size = New Size(HeaderWidth * GuideMargin, 10 * GuideMargin)
                ElseIf d.Name = "l5" Then
                    d.Location = New Point(0, (HeaderHeight - 10) * GuideMargin)
                    d.Size = New Size(HeaderWidth * GuideMargin, 10 * GuideMargin)
                ElseIf d.Name = "l6" Then
                    ' l6 is a one-pixel vertical line at the horizontal centre, spanning the full
                    ' height.
                    d.Location = New Point((HeaderWidth / 2) * GuideMargin, 0)
                    d.Size = New Size(1, HeaderHeight * GuideMargin)
                ElseIf d.Name = "l7" Then
                    ' l7 is a 25×25 square placed 21 units from the left and 46 units above the
                    ' bottom edge.
                    d.Location = New Point(21 * GuideMargin, (HeaderHeight - 46) * GuideMargin)
                    d.Size = New Size(25 * GuideMargin, 25 * GuideMargin)
                ElseIf d.Name = "grid" Then
                    d.Visible = False
                    d.Location = New Point(0, 0)
                    d.Size = New Size(HeaderWidth * GuideMargin, HeaderHeight * GuideMargin)
                End If
            Next
        Else
            For Each d As Jiun.Windows.Forms.Layer In LayerControl1.Layer.Items
                If d.Name = "l1" Then
                    d.Location = New Point(0, 56 * GuideMargin)
                    d.Size = New Size(56 * GuideMargin, (HeaderHeight - 112) * GuideMargin)
                ElseIf d.Name = "l2" Then
                    ' ProductKind 4 collapses l2 to 0×0, at y = 37 rather than 56. Other kinds use
                    ' l2 as a 34-unit strip left of centre.
                    If ProductKind = 1 Or ProductKind = 4 Then
                        d.Location = New Point(((HeaderWidth / 2) - 42) * GuideMargin, 37 * GuideMargin)
                        d.Size = New Size(0, 0)
                    Else
                        ' l2 spans from centre − 42 to centre − 8, and l6 spans from centre + 8 to
                        ' centre + 42, leaving a 16-unit gap around the middle. For HeaderWidth
                        ' 420, l2 covers 168–202 and l6 covers 218–252, before scaling.
                        d.Location = New Point(((HeaderWidth / 2) - 42) * GuideMargin, 56 * GuideMargin)
                        d.Size = New Size(34 * GuideMargin, (HeaderHeight - 112) * GuideMargin)
                    End If
                ElseIf d.Name = "l3" Then
                    d.Location = New Point((HeaderWidth - 56) * GuideMargin, 56 * GuideMargin)
                    d.Size = New Size(56 * GuideMargin, (HeaderHeight - 112) * GuideMargin)

                ElseIf d.Name = "l4" Then
                    d.Location = New Point(0, 0)
                    d.Size = New Size(HeaderWidth * GuideMargin, 56 * GuideMargin)
                ElseIf d.Name = "l5" Then
                    d.Location = New Point(0, (HeaderHeight - 56) * GuideMargin)
                    d.Size = New Size(HeaderWidth * GuideMargin, 56 * GuideMargin)
                ElseIf d.Name = "l6" Then
                    d.Location = New Point(((HeaderWidth / 2) + 8) * GuideMargin, 56 * GuideMargin)
                    d.Size = New Size(34 * GuideMargin, (HeaderHeight - 112) * GuideMargin)
                ElseIf d.Name = "l7" Then
                    ' In this layout l7 moves to 74 units from the left and 99 units above the
                    ' bottom edge.
                    d.Location = New Point(74 * GuideMargin, (HeaderHeight - 99) * GuideMargin)
                    d.Size = New Size(25 * GuideMargin, 25 * GuideMargin)
                ElseIf d.Name = "grid" Then
                    d.Visible = False
                    d.Location = New Point(0, 0)
                    d.Size = New Size(HeaderWidth * GuideMargin, HeaderHeight * GuideMargin)
                End If
            Next

        End If

        ' Forces a blocking garbage collection after the layout pass; it does not affect the
        ' positions set above.
        GC.Collect()
    End Sub
#End Region

#Region "Member Declarations"
    Private _BluePen As New Pen(Color.Blue, 1)
    Private _RedPen As New Pen(Color.Red, 1)
    Private _HitIndex As Integer = -1
    Private _NowSize As Single = 0.3
#End Region

#Region "Public Methods"

    ''' <summary>
    ''' InitializeComponent must run first, because the combo boxes are created there.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Each combo's text is set to its first list item. A combo with an empty Items list would
        ' throw here.
        ComboBox4.Text = ComboBox4.Items.Item(0)
        ComboBox2.Text = ComboBox2.Items.Item(0)
        ComboBox3.Text = ComboBox3.Items.Item(0)
    End Sub

#End Region

End Class
