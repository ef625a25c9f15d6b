' Works out where one guide slot sits on a preview image and how large a picture placed in it
' should be. The image-to-control scale and the bounds of the guide controls give a usable area.
' The layout text and the selected tab then divide that area into a grid, and the coordinates of
' the slot numbered GuideFormat are written. The loaded image is fitted into the slot with its
' aspect ratio kept, shrunk until it fits the usable area, and centred. gload2 only reads the
' form's controls and fields, so ComboBox4 or ComboBox2, GcTabControl2, GuideFormat and both
' ImageKit images must already hold current values when it runs.
Partial Public Class Form1
    Inherits Form


#Region "画像読み込み２"

    ''' <summary>
    ''' Runs in four steps: pick an inset, measure the usable area in image pixels, cut it into
    ''' equal slots and position the slot GuideFormat, then size and centre the preview. Only
    ''' GuideXCoords(GuideFormat) and GuideYCoords(GuideFormat) change, so filling every slot takes
    ''' one call per index. GuideWidth, GuideHeight and the preview fields are overwritten on each
    ''' call.
    ''' </summary>
    Public Sub gload2()
        ' Extra inset in control pixels, added to every slot origin below. It stays 0 when
        ' ComboBox4.Text matches none of the cases, so origins then sit only 15 to 60 control
        ' pixels inside the guide lines.
        Dim cline As Integer
        ' ComboBox4 sets the inset for both tabs, even the stamp tab, whose slot count comes from
        ' ComboBox2 instead.
        Select Case ComboBox4.Text
            Case "１面"
                cline = 9
            Case "２面", "４面"
                cline = 20
            Case "６面"
                ' For six slots, PaperType 3, 6 and 9 take an inset of 28 and every other type
                ' takes 35.
                If PaperType = 3 Or PaperType = 6 Or PaperType = 9 Then
                    cline = 28
                Else
                    cline = 35
                End If
            Case "８面"
                ' Same PaperType split for eight slots, giving 30 for types 3, 6 and 9 and 35
                ' otherwise.
                If PaperType = 3 Or PaperType = 6 Or PaperType = 9 Then
                    cline = 30
                Else
                    cline = 35
                End If
        End Select
        ' Ratio of the image's pixel height to the control's on-screen height, used to turn
        ' control coordinates into image pixels. Example: a 2000-pixel image in a 500-pixel
        ' control gives 4.
        GuideMargin = ImageKit3.Image.Height / ImageKit3.Height
        ' This case widens the inset from 25 to 55 on each side of the area. It also replaces
        ' whatever cline the Select above chose with 22, for every slot count.
        If LabelPageSize = 26 And ProductKind = 2 Then
            ' Each edge is converted and rounded separately before subtracting. Example with
            ' margin 4, cline1.Top 10 and cline2.Top 400: round(345*4) - round(65*4) = 1380 - 260
            ' = 1120.
            GuideHeight = CInt(Math.Round((cline2.Top - 55) * GuideMargin) - Math.Round((cline1.Top + 55) * GuideMargin))
            GuideWidth = CInt(Math.Round((cline4.Left - 55) * GuideMargin) - Math.Round((cline6.Left + 55) * GuideMargin))
            cline = 22
        Else
            ' Usable area is the space between cline1 and cline2 vertically and between cline6 and
            ' cline4 horizontally, minus 25 control pixels on each side. Example with margin 4,
            ' cline1.Top 10 and cline2.Top 400: round(375*4) - round(35*4) = 1500 - 140 = 1360.
            GuideHeight = CInt(Math.Round((cline2.Top - 25) * GuideMargin) - Math.Round((cline1.Top + 25) * GuideMargin))
            GuideWidth = CInt(Math.Round((cline4.Left - 25) * GuideMargin) - Math.Round((cline6.Left + 25) * GuideMargin))
        End If

        ' When neither tab text matches, GuideWidth and GuideHeight keep the full area and no
        ' coordinate is written, but the preview steps below still run.
        If GcTabControl2.SelectedTab.Text = "画像" Then
            ' One slot per side at full area size. Slot 1 starts at cline3.Left and slot 2 at the
            ' right edge of cline6; both share the same top.
            If ComboBox4.Text = "１面" Then
                If GuideFormat = 1 Then
                    ' X and Y are control coordinates (guide edge + 15 + cline), scaled by
                    ' GuideMargin and rounded to whole image pixels.
                    GuideXCoords(1) = CInt(Math.Round((cline3.Left + 15 + cline) * GuideMargin))
                    GuideYCoords(1) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))

                ElseIf GuideFormat = 2 Then
                    GuideXCoords(2) = CInt(Math.Round((cline6.Left + cline6.Width + 15 + cline) * GuideMargin))
                    GuideYCoords(2) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))
                End If
            ElseIf ComboBox4.Text = "２面" Then
                ' One column of two rows. The height is halved and both sides lose 5 percent to
                ' leave gaps. Example: 1360 gives CInt(680*0.95) = 646.
                GuideHeight = CInt(GuideHeight / 2 * 0.95)
                GuideWidth = CInt(GuideWidth * 0.95)
                ' Slots 1 and 2 stack under cline3, and slots 3 and 4 stack under cline6's right
                ' edge.
                If GuideFormat = 1 Then
                    GuideXCoords(1) = CInt(Math.Round((cline3.Left + 15 + cline) * GuideMargin))
                    GuideYCoords(1) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))

                ElseIf GuideFormat = 2 Then
                    GuideXCoords(2) = CInt(Math.Round((cline3.Left + 15 + cline) * GuideMargin))
                    ' The second row starts 20 rather than 15 control pixels down, a 5-pixel gap,
                    ' plus one slot height. GuideHeight is already in image pixels, so it is added
                    ' after rounding, not scaled again.
                    GuideYCoords(2) = CInt(Math.Round((cline1.Top + 20 + cline) * GuideMargin) + GuideHeight)
                ElseIf GuideFormat = 3 Then
                    GuideXCoords(3) = CInt(Math.Round((cline6.Left + cline6.Width + 15 + cline) * GuideMargin))
                    GuideYCoords(3) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))
                ElseIf GuideFormat = 4 Then
                    GuideXCoords(4) = CInt(Math.Round((cline6.Left + cline6.Width + 15 + cline) * GuideMargin))
                    GuideYCoords(4) = CInt(Math.Round((cline1.Top + 20 + cline) * GuideMargin) + GuideHeight)
                End If
            ElseIf ComboBox4.Text = "４面" Then
                ' Two columns by two rows per side, each dimension halved then cut by 5 percent.
                ' Slots 1 to 4 belong to the cline3 side and slots 5 to 8 to the cline6 side.
                GuideHeight = CInt(GuideHeight / 2 * 0.95)
                GuideWidth = CInt(GuideWidth / 2 * 0.95)
                If GuideFormat = 1 Then
                    GuideXCoords(1) = CInt(Math.Round((cline3.Left + 15 + cline) * GuideMargin))
                    GuideYCoords(1) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))

                ElseIf GuideFormat = 2 Then
                    ' The second column starts 5 control pixels further right than the first (20
                    ' against 15), then moves one slot width in image pixels.
                    GuideXCoords(2) = CInt(Math.Round((cline3.Left + 20 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(2) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))

                ElseIf GuideFormat = 3 Then
                    GuideXCoords(3) = CInt(Math.Round((cline3.Left + 15 + cline) * GuideMargin))
                    ' The second row uses a 25 offset against 15 for the first, a 10 control-pixel
                    ' gap between rows.
                    GuideYCoords(3) = CInt(Math.Round((cline1.Top + 25 + cline) * GuideMargin) + GuideHeight)

                ElseIf GuideFormat = 4 Then
                    GuideXCoords(4) = CInt(Math.Round((cline3.Left + 20 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(4) = CInt(Math.Round((cline1.Top + 25 + cline) * GuideMargin) + GuideHeight)
                End If
                ' This If begins a separate chain from the one above. GuideFormat holds one value,
                ' so at most one branch across both chains runs.
                If GuideFormat = 5 Then
                    GuideXCoords(5) = CInt(Math.Round((cline6.Left + cline6.Width + 15 + cline) * GuideMargin))
                    GuideYCoords(5) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))

                ElseIf GuideFormat = 6 Then
                    ' Right-side slots repeat the left-side pattern with cline6.Left +
                    ' cline6.Width as the base edge in place of cline3.Left.
                    GuideXCoords(6) = CInt(Math.Round((cline6.Left + cline6.Width + 20 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(6) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))

                ElseIf GuideFormat = 7 Then
                    GuideXCoords(7) = CInt(Math.Round((cline6.Left + cline6.Width + 15 + cline) * GuideMargin))
                    GuideYCoords(7) = CInt(Math.Round((cline1.Top + 25 + cline) * GuideMargin) + GuideHeight)

                ElseIf GuideFormat = 8 Then
                    GuideXCoords(8) = CInt(Math.Round((cline6.Left + cline6.Width + 20 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(8) = CInt(Math.Round((cline1.Top + 25 + cline) * GuideMargin) + GuideHeight)

                End If
            ElseIf ComboBox4.Text = "６面" Then
                ' Three rows by two columns per side, with 10 percent removed for gaps. Example:
                ' height 1360 gives CInt(453.33*0.9) = 408, and width 1000 gives CInt(500*0.9) =
                ' 450.
                GuideHeight = CInt(GuideHeight / 3 * 0.9)
                GuideWidth = CInt(GuideWidth / 2 * 0.9)
                If GuideFormat = 1 Then
                    GuideXCoords(1) = CInt(Math.Round((cline3.Left + 15 + cline) * GuideMargin))
                    GuideYCoords(1) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))

                ElseIf GuideFormat = 2 Then
                    ' The second column starts 25 rather than 15 control pixels in, plus one slot
                    ' width.
                    GuideXCoords(2) = CInt(Math.Round((cline3.Left + 25 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(2) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))
                ElseIf GuideFormat = 3 Then
                    GuideXCoords(3) = CInt(Math.Round((cline3.Left + 15 + cline) * GuideMargin))
                    GuideYCoords(3) = CInt(Math.Round((cline1.Top + 25 + cline) * GuideMargin) + GuideHeight)
                ElseIf GuideFormat = 4 Then
                    GuideXCoords(4) = CInt(Math.Round((cline3.Left + 25 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(4) = CInt(Math.Round((cline1.Top + 25 + cline) * GuideMargin) + GuideHeight)
                ElseIf GuideFormat = 5 Then
                    GuideXCoords(5) = CInt(Math.Round((cline3.Left + 15 + cline) * GuideMargin))
                    ' Row offsets grow by 10 control pixels per row (15, 25, 35), and the third
                    ' row also adds two slot heights.
                    GuideYCoords(5) = CInt(Math.Round((cline1.Top + 35 + cline) * GuideMargin) + GuideHeight * 2)
                ElseIf GuideFormat = 6 Then
                    GuideXCoords(6) = CInt(Math.Round((cline3.Left + 25 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(6) = CInt(Math.Round((cline1.Top + 35 + cline) * GuideMargin) + GuideHeight * 2)
                End If
                ' Slots 7 to 12 mirror slots 1 to 6 on the cline6 side.
                If GuideFormat = 7 Then
                    GuideXCoords(7) = CInt(Math.Round((cline6.Left + cline6.Width + 15 + cline) * GuideMargin))
                    GuideYCoords(7) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))

                ElseIf GuideFormat = 8 Then
                    GuideXCoords(8) = CInt(Math.Round((cline6.Left + cline6.Width + 20 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(8) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))
                ElseIf GuideFormat = 9 Then
                    GuideXCoords(9) = CInt(Math.Round((cline6.Left + cline6.Width + 15 + cline) * GuideMargin))
                    GuideYCoords(9) = CInt(Math.Round((cline1.Top + 25 + cline) * GuideMargin) + GuideHeight)
                ElseIf GuideFormat = 10 Then
                    GuideXCoords(10) = CInt(Math.Round((cline6.Left + cline6.Width + 20 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(10) = CInt(Math.Round((cline1.Top + 25 + cline) * GuideMargin) + GuideHeight)
                ElseIf GuideFormat = 11 Then
                    GuideXCoords(11) = CInt(Math.Round((cline6.Left + cline6.Width + 15 + cline) * GuideMargin))
                    GuideYCoords(11) = CInt(Math.Round((cline1.Top + 35 + cline) * GuideMargin) + GuideHeight * 2)
                ElseIf GuideFormat = 12 Then
                    GuideXCoords(12) = CInt(Math.Round((cline6.Left + cline6.Width + 20 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(12) = CInt(Math.Round((cline1.Top + 35 + cline) * GuideMargin) + GuideHeight * 2)

                End If
            ElseIf ComboBox4.Text = "８面" Then
                ' Four rows by two columns per side, with 15 percent removed for gaps. Columns are
                ' spaced wider here: the second column starts 50 control pixels in.
                GuideHeight = CInt(GuideHeight / 4 * 0.85)
                GuideWidth = CInt(GuideWidth / 2 * 0.85)
                If GuideFormat = 1 Then
                    GuideXCoords(1) = CInt(Math.Round((cline3.Left + 15 + cline) * GuideMargin))
                    GuideYCoords(1) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))

                ElseIf GuideFormat = 2 Then
                    GuideXCoords(2) = CInt(Math.Round((cline3.Left + 50 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(2) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))
                ElseIf GuideFormat = 3 Then
                    GuideXCoords(3) = CInt(Math.Round((cline3.Left + 15 + cline) * GuideMargin))
                    ' Rows step by 15 control pixels each (15, 30, 45, 60), plus one slot height
                    ' per row above.
                    GuideYCoords(3) = CInt(Math.Round((cline1.Top + 30 + cline) * GuideMargin) + GuideHeight)
                ElseIf GuideFormat = 4 Then
                    GuideXCoords(4) = CInt(Math.Round((cline3.Left + 50 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(4) = CInt(Math.Round((cline1.Top + 30 + cline) * GuideMargin) + GuideHeight)
                ElseIf GuideFormat = 5 Then
                    GuideXCoords(5) = CInt(Math.Round((cline3.Left + 15 + cline) * GuideMargin))
                    GuideYCoords(5) = CInt(Math.Round((cline1.Top + 45 + cline) * GuideMargin) + GuideHeight * 2)
                ElseIf GuideFormat = 6 Then
                    GuideXCoords(6) = CInt(Math.Round((cline3.Left + 50 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(6) = CInt(Math.Round((cline1.Top + 45 + cline) * GuideMargin) + GuideHeight * 2)
                ElseIf GuideFormat = 7 Then
                    GuideXCoords(7) = CInt(Math.Round((cline3.Left + 15 + cline) * GuideMargin))
                    ' Fourth row: 60 control pixels of offset plus three slot heights. Example
                    ' with margin 4, cline1.Top 10, cline 35 and GuideHeight 245: round(105*4) +
                    ' 735 = 1155.
                    GuideYCoords(7) = CInt(Math.Round((cline1.Top + 60 + cline) * GuideMargin) + GuideHeight * 3)
                ElseIf GuideFormat = 8 Then
                    GuideXCoords(8) = CInt(Math.Round((cline3.Left + 50 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(8) = CInt(Math.Round((cline1.Top + 60 + cline) * GuideMargin) + GuideHeight * 3)
                End If
                ' Slots 9 to 16 repeat the layout of slots 1 to 8 from the right edge of cline6.
                If GuideFormat = 9 Then
                    GuideXCoords(9) = CInt(Math.Round((cline6.Left + cline6.Width + 15 + cline) * GuideMargin))
                    GuideYCoords(9) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))

                ElseIf GuideFormat = 10 Then
                    GuideXCoords(10) = CInt(Math.Round((cline6.Left + cline6.Width + 50 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(10) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))
                ElseIf GuideFormat = 11 Then
                    GuideXCoords(11) = CInt(Math.Round((cline6.Left + cline6.Width + 15 + cline) * GuideMargin))
                    GuideYCoords(11) = CInt(Math.Round((cline1.Top + 30 + cline) * GuideMargin) + GuideHeight)
                ElseIf GuideFormat = 12 Then
                    GuideXCoords(12) = CInt(Math.Round((cline6.Left + cline6.Width + 50 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(12) = CInt(Math.Round((cline1.Top + 30 + cline) * GuideMargin) + GuideHeight)
                ElseIf GuideFormat = 13 Then
                    GuideXCoords(13) = CInt(Math.Round((cline6.Left + cline6.Width + 15 + cline) * GuideMargin))
                    GuideYCoords(13) = CInt(Math.Round((cline1.Top + 45 + cline) * GuideMargin) + GuideHeight * 2)
                ElseIf GuideFormat = 14 Then
                    GuideXCoords(14) = CInt(Math.Round((cline6.Left + cline6.Width + 50 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(14) = CInt(Math.Round((cline1.Top + 45 + cline) * GuideMargin) + GuideHeight * 2)
                ElseIf GuideFormat = 15 Then
                    GuideXCoords(15) = CInt(Math.Round((cline6.Left + cline6.Width + 15 + cline) * GuideMargin))
                    GuideYCoords(15) = CInt(Math.Round((cline1.Top + 60 + cline) * GuideMargin) + GuideHeight * 3)
                ElseIf GuideFormat = 16 Then
                    GuideXCoords(16) = CInt(Math.Round((cline6.Left + cline6.Width + 50 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(16) = CInt(Math.Round((cline1.Top + 60 + cline) * GuideMargin) + GuideHeight * 3)
                End If
            End If
        ElseIf GcTabControl2.SelectedTab.Text = "スタンプ" Then
            ' The stamp tab reads its slot count from ComboBox2 and has no one- or two-slot
            ' layout. Any other text leaves the full area and writes no coordinate.
            If ComboBox2.Text = "４面" Then
                ' The four-slot stamp layout uses the same sizes and offsets as the four-slot
                ' image layout above.
                GuideHeight = CInt(GuideHeight / 2 * 0.95)
                GuideWidth = CInt(GuideWidth / 2 * 0.95)
                If GuideFormat = 1 Then
                    GuideXCoords(1) = CInt(Math.Round((cline3.Left + 15 + cline) * GuideMargin))
                    GuideYCoords(1) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))
                ElseIf GuideFormat = 2 Then
                    GuideXCoords(2) = CInt(Math.Round((cline3.Left + 20 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(2) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))
                ElseIf GuideFormat = 3 Then
                    GuideXCoords(3) = CInt(Math.Round((cline3.Left + 15 + cline) * GuideMargin))
                    GuideYCoords(3) = CInt(Math.Round((cline1.Top + 25 + cline) * GuideMargin) + GuideHeight)
                ElseIf GuideFormat = 4 Then
                    GuideXCoords(4) = CInt(Math.Round((cline3.Left + 20 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(4) = CInt(Math.Round((cline1.Top + 25 + cline) * GuideMargin) + GuideHeight)
                End If
                If GuideFormat = 5 Then
                    GuideXCoords(5) = CInt(Math.Round((cline6.Left + cline6.Width + 15 + cline) * GuideMargin))
                    GuideYCoords(5) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))
                ElseIf GuideFormat = 6 Then
                    GuideXCoords(6) = CInt(Math.Round((cline6.Left + cline6.Width + 20 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(6) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))
                ElseIf GuideFormat = 7 Then
                    GuideXCoords(7) = CInt(Math.Round((cline6.Left + cline6.Width + 15 + cline) * GuideMargin))
                    GuideYCoords(7) = CInt(Math.Round((cline1.Top + 25 + cline) * GuideMargin) + GuideHeight)
                ElseIf GuideFormat = 8 Then
                    GuideXCoords(8) = CInt(Math.Round((cline6.Left + cline6.Width + 20 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(8) = CInt(Math.Round((cline1.Top + 25 + cline) * GuideMargin) + GuideHeight)
                End If
            ElseIf ComboBox2.Text = "６面" Then
                ' The six-slot stamp layout matches the six-slot image layout: 3 rows, 2 columns,
                ' 0.9 shrink, and column offsets of 15 and 25.
                GuideHeight = CInt(GuideHeight / 3 * 0.9)
                GuideWidth = CInt(GuideWidth / 2 * 0.9)
                If GuideFormat = 1 Then
                    GuideXCoords(1) = CInt(Math.Round((cline3.Left + 15 + cline) * GuideMargin))
                    GuideYCoords(1) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))

                ElseIf GuideFormat = 2 Then
                    GuideXCoords(2) = CInt(Math.Round((cline3.Left + 25 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(2) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))
                ElseIf GuideFormat = 3 Then
                    GuideXCoords(3) = CInt(Math.Round((cline3.Left + 15 + cline) * GuideMargin))
                    GuideYCoords(3) = CInt(Math.Round((cline1.Top + 25 + cline) * GuideMargin) + GuideHeight)
                ElseIf GuideFormat = 4 Then
                    GuideXCoords(4) = CInt(Math.Round((cline3.Left + 25 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(4) = CInt(Math.Round((cline1.Top + 25 + cline) * GuideMargin) + GuideHeight)
                ElseIf GuideFormat = 5 Then
                    GuideXCoords(5) = CInt(Math.Round((cline3.Left + 15 + cline) * GuideMargin))
                    GuideYCoords(5) = CInt(Math.Round((cline1.Top + 35 + cline) * GuideMargin) + GuideHeight * 2)
                ElseIf GuideFormat = 6 Then
                    GuideXCoords(6) = CInt(Math.Round((cline3.Left + 25 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(6) = CInt(Math.Round((cline1.Top + 35 + cline) * GuideMargin) + GuideHeight * 2)
                End If
                ' Stamp slots 7 to 12 sit on the cline6 side, as in the image layout.
                If GuideFormat = 7 Then
                    GuideXCoords(7) = CInt(Math.Round((cline6.Left + cline6.Width + 15 + cline) * GuideMargin))
                    GuideYCoords(7) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))

                ElseIf GuideFormat = 8 Then
                    GuideXCoords(8) = CInt(Math.Round((cline6.Left + cline6.Width + 20 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(8) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))
                ElseIf GuideFormat = 9 Then
                    GuideXCoords(9) = CInt(Math.Round((cline6.Left + cline6.Width + 15 + cline) * GuideMargin))
                    GuideYCoords(9) = CInt(Math.Round((cline1.Top + 25 + cline) * GuideMargin) + GuideHeight)
                ElseIf GuideFormat = 10 Then
                    GuideXCoords(10) = CInt(Math.Round((cline6.Left + cline6.Width + 20 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(10) = CInt(Math.Round((cline1.Top + 25 + cline) * GuideMargin) + GuideHeight)
                ElseIf GuideFormat = 11 Then
                    GuideXCoords(11) = CInt(Math.Round((cline6.Left + cline6.Width + 15 + cline) * GuideMargin))
                    GuideYCoords(11) = CInt(Math.Round((cline1.Top + 35 + cline) * GuideMargin) + GuideHeight * 2)
                ElseIf GuideFormat = 12 Then
                    GuideXCoords(12) = CInt(Math.Round((cline6.Left + cline6.Width + 20 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(12) = CInt(Math.Round((cline1.Top + 35 + cline) * GuideMargin) + GuideHeight * 2)
                End If
            ElseIf ComboBox2.Text = "８面" Then
                ' The eight-slot stamp layout matches the eight-slot image layout: 4 rows, 2
                ' columns, 0.85 shrink, and a second column starting 50 control pixels in.
                GuideHeight = CInt(GuideHeight / 4 * 0.85)
                GuideWidth = CInt(GuideWidth / 2 * 0.85)
                If GuideFormat = 1 Then
                    GuideXCoords(1) = CInt(Math.Round((cline3.Left + 15 + cline) * GuideMargin))
                    GuideYCoords(1) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))
                ElseIf GuideFormat = 2 Then
                    GuideXCoords(2) = CInt(Math.Round((cline3.Left + 50 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(2) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))
                ElseIf GuideFormat = 3 Then
                    GuideXCoords(3) = CInt(Math.Round((cline3.Left + 15 + cline) * GuideMargin))
                    GuideYCoords(3) = CInt(Math.Round((cline1.Top + 30 + cline) * GuideMargin) + GuideHeight)
                ElseIf GuideFormat = 4 Then
                    GuideXCoords(4) = CInt(Math.Round((cline3.Left + 50 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(4) = CInt(Math.Round((cline1.Top + 30 + cline) * GuideMargin) + GuideHeight)
                ElseIf GuideFormat = 5 Then
                    GuideXCoords(5) = CInt(Math.Round((cline3.Left + 15 + cline) * GuideMargin))
                    GuideYCoords(5) = CInt(Math.Round((cline1.Top + 45 + cline) * GuideMargin) + GuideHeight * 2)
                ElseIf GuideFormat = 6 Then
                    GuideXCoords(6) = CInt(Math.Round((cline3.Left + 50 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(6) = CInt(Math.Round((cline1.Top + 45 + cline) * GuideMargin) + GuideHeight * 2)
                ElseIf GuideFormat = 7 Then
                    GuideXCoords(7) = CInt(Math.Round((cline3.Left + 15 + cline) * GuideMargin))
                    GuideYCoords(7) = CInt(Math.Round((cline1.Top + 60 + cline) * GuideMargin) + GuideHeight * 3)
                ElseIf GuideFormat = 8 Then
                    GuideXCoords(8) = CInt(Math.Round((cline3.Left + 50 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(8) = CInt(Math.Round((cline1.Top + 60 + cline) * GuideMargin) + GuideHeight * 3)
                End If
                ' Stamp slots 9 to 16 repeat slots 1 to 8 from the right edge of cline6.
                If GuideFormat = 9 Then
                    GuideXCoords(9) = CInt(Math.Round((cline6.Left + cline6.Width + 15 + cline) * GuideMargin))
                    GuideYCoords(9) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))
                ElseIf GuideFormat = 10 Then
                    GuideXCoords(10) = CInt(Math.Round((cline6.Left + cline6.Width + 50 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(10) = CInt(Math.Round((cline1.Top + 15 + cline) * GuideMargin))
                ElseIf GuideFormat = 11 Then
                    GuideXCoords(11) = CInt(Math.Round((cline6.Left + cline6.Width + 15 + cline) * GuideMargin))
                    GuideYCoords(11) = CInt(Math.Round((cline1.Top + 30 + cline) * GuideMargin) + GuideHeight)
                ElseIf GuideFormat = 12 Then
                    GuideXCoords(12) = CInt(Math.Round((cline6.Left + cline6.Width + 50 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(12) = CInt(Math.Round((cline1.Top + 30 + cline) * GuideMargin) + GuideHeight)
                ElseIf GuideFormat = 13 Then
                    GuideXCoords(13) = CInt(Math.Round((cline6.Left + cline6.Width + 15 + cline) * GuideMargin))
                    GuideYCoords(13) = CInt(Math.Round((cline1.Top + 45 + cline) * GuideMargin) + GuideHeight * 2)
                ElseIf GuideFormat = 14 Then
                    GuideXCoords(14) = CInt(Math.Round((cline6.Left + cline6.Width + 50 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(14) = CInt(Math.Round((cline1.Top + 45 + cline) * GuideMargin) + GuideHeight * 2)
                ElseIf GuideFormat = 15 Then
                    GuideXCoords(15) = CInt(Math.Round((cline6.Left + cline6.Width + 15 + cline) * GuideMargin))
                    GuideYCoords(15) = CInt(Math.Round((cline1.Top + 60 + cline) * GuideMargin) + GuideHeight * 3)
                ElseIf GuideFormat = 16 Then
                    GuideXCoords(16) = CInt(Math.Round((cline6.Left + cline6.Width + 50 + cline) * GuideMargin) + GuideWidth)
                    GuideYCoords(16) = CInt(Math.Round((cline1.Top + 60 + cline) * GuideMargin) + GuideHeight * 3)
                End If
            End If
        End If
        ' Fits the loaded image into the slot with its aspect ratio kept. If the slot is wider
        ' than the image's shape allows, height is the limit; otherwise width is. The four
        ' branches apply the same test. Example: a 900x600 slot and a 400x300 image give 600*4/3 =
        ' 800 < 900, so the preview is 800x600.
        If ImageKit1.ImageWidth >= ImageKit1.ImageHeight Then
            If GuideWidth >= GuideHeight Then
                If GuideWidth > GuideHeight * (ImageKit1.ImageWidth / ImageKit1.ImageHeight) Then
                    GuideWidthPreview = CInt(GuideHeight * (ImageKit1.ImageWidth / ImageKit1.ImageHeight))
                    GuideHeightPreview = GuideHeight
                Else
                    GuideWidthPreview = GuideWidth
                    GuideHeightPreview = CInt(GuideWidth * (ImageKit1.ImageHeight / ImageKit1.ImageWidth))
                End If
            ElseIf GuideWidth < GuideHeight Then
                ' For a tall slot, the height test decides instead. Example: a 400x700 slot and a
                ' 300x400 image give 400*4/3 = 533 < 700, so the preview is 400x533.
                If GuideHeight > GuideWidth * ImageKit1.ImageHeight / ImageKit1.ImageWidth Then
                    GuideWidthPreview = GuideWidth
                    GuideHeightPreview = CInt(GuideWidth * (ImageKit1.ImageHeight / ImageKit1.ImageWidth))
                Else
                    GuideWidthPreview = CInt(GuideHeight * (ImageKit1.ImageWidth / ImageKit1.ImageHeight))
                    GuideHeightPreview = GuideHeight
                End If
            End If
        ElseIf ImageKit1.ImageWidth < ImageKit1.ImageHeight Then
            ' A portrait image uses the same comparisons. Example: an 800x500 slot and a 300x600
            ' image give 500*0.5 = 250 < 800, so the preview is 250x500.
            If GuideWidth >= GuideHeight Then
                If GuideWidth > GuideHeight * (ImageKit1.ImageWidth / ImageKit1.ImageHeight) Then
                    GuideWidthPreview = CInt(GuideHeight * (ImageKit1.ImageWidth / ImageKit1.ImageHeight))
                    GuideHeightPreview = GuideHeight
                Else
                    GuideWidthPreview = GuideWidth
                    GuideHeightPreview = CInt(GuideWidth * (ImageKit1.ImageHeight / ImageKit1.ImageWidth))
                End If
            ElseIf GuideWidth < GuideHeight Then
                If GuideHeight > GuideWidth * (ImageKit1.ImageHeight / ImageKit1.ImageWidth) Then
                    GuideWidthPreview = GuideWidth
                    GuideHeightPreview = CInt(GuideWidth * (ImageKit1.ImageHeight / ImageKit1.ImageWidth))
                Else
                    GuideWidthPreview = CInt(GuideHeight * (ImageKit1.ImageWidth / ImageKit1.ImageHeight))
                    GuideHeightPreview = GuideHeight
                End If
            End If
        End If
        ' Shrinks the preview until it fits strictly inside the whole area between cline6 and
        ' cline4 horizontally and cline1 and cline2 vertically, each edge inset 15 control pixels.
        ' It does not test the slot, whose size the preview already respects.
        Do Until Math.Round((cline6.Left + 15) * GuideMargin) + GuideWidthPreview < Math.Round((cline4.Left - 15) * GuideMargin) And Math.Round((cline1.Top + 15) * GuideMargin) + GuideHeightPreview < Math.Round((cline2.Top - 15) * GuideMargin)
            Dim lastWidthPreview As Integer = GuideWidthPreview
            Dim lastHeightPreview As Integer = GuideHeightPreview
            ' Each pass cuts both sides by 10 percent, rounded, so the aspect ratio drifts
            ' slightly over several passes.
            GuideWidthPreview = CInt(GuideWidthPreview * 0.9)
            GuideHeightPreview = CInt(GuideHeightPreview * 0.9)
            ' Stops when rounding no longer reduces either side, which keeps the loop from running
            ' forever when the area is too small. Example: 4*0.9 = 3.6 rounds back to 4, while
            ' 5*0.9 = 4.5 rounds to even 4, so sizes stall at 4 or less.
            If GuideWidthPreview = lastWidthPreview And GuideHeightPreview = lastHeightPreview Then Exit Do
        Loop
        ' Centres the preview within the slot. GuideXPreview takes half the spare width and
        ' GuideYPreview half the spare height. Example: a 600-wide preview in a 900-wide
        ' slot gives 150. CInt rounds halves to even, so a spare of 5 gives 2.
        GuideXPreview = CInt((GuideWidth - GuideWidthPreview) / 2)
        GuideYPreview = CInt((GuideHeight - GuideHeightPreview) / 2)
    End Sub
#End Region


End Class
