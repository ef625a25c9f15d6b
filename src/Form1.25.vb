' Lays out guide frames on a page split into a left and a right half, and lets the user pick one
' frame. When ComboBox2 changes, the handler positions and shows the matching sgl and sgr
' thumbnail controls for the chosen frame count. It then fills GuideHeight, GuideWidth and the
' slot arrays GuideXCoords and GuideYCoords, from the Header dimensions or the Photo dimensions,
' and calls setps. Slots are numbered from 1, with the left half's slots first and the right
' half's after them in the same order. The click handlers turn a thumbnail into a slot number in
' GuideFormat and call loadg, so they rely on the combo handler having already filled the arrays
' for the current layout.
Imports System.IO.Ports
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Imaging   'ImageFormatを使用するのに必要
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the guide layout on each selection change. It picks a default margin and frame
    ''' size, then for the chosen frame count sets thumbnail bounds and visibility, sizes, and the
    ''' coordinates of every slot that layout uses. Slots with higher numbers than the layout writes
    ''' keep the values left by an earlier layout. The Graphics from LayerControl1 and the pen are
    ''' created here and disposed just before the method returns.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        Dim g As Graphics = LayerControl1.CreateGraphics
        Dim pn As New Pen(Color.Black, 1)    '黒

        ' These values stay in effect only when ComboBox2's text matches none of the five choices
        ' below, because every matching branch overwrites GuideHeight and GuideWidth.
        ' GuideXPreview and GuideYPreview are set only here.
        If LabelPageSize = 26 Then
            ' A header-based page (LabelPageSize 26) gets a 100-unit border, while any other page
            ' uses the photo size with a 20-unit border. The width is halved because the page is
            ' split into two halves.
            GuideXPreview = 100 : GuideYPreview = 100     '枠内の余白
            GuideHeight = HeaderHeight - 200    '枠の大きさ
            GuideWidth = HeaderWidth / 2 - 200

        Else
            GuideXPreview = 20 : GuideYPreview = 20     '枠内の余白
            GuideHeight = PhotoHeight - 40
            GuideWidth = PhotoWidth / 2 - 40

        End If
        ' One frame per half. Here and in every later branch, each sgl control and its sgr
        ' counterpart get the same rectangle, so the two thumbnail sets mirror each other.
        If ComboBox2.Text = "１面" Then
            sgl1.Bounds = New Rectangle(13, 17, 55, 65)
            sgr1.Bounds = New Rectangle(13, 17, 55, 65)
            sgl1.Visible = True : sgl2.Visible = False : sgl3.Visible = False : sgl4.Visible = False
            sgl5.Visible = False : sgl6.Visible = False : sgl7.Visible = False : sgl8.Visible = False
            sgr1.Visible = True : sgr2.Visible = False : sgr3.Visible = False : sgr4.Visible = False
            sgr5.Visible = False : sgr6.Visible = False : sgr7.Visible = False : sgr8.Visible = False


            GuideHeight = cline2.Top - 15 - (cline1.Top + 15)
            GuideWidth = cline4.Left - 15 - (cline6.Left + 15)

            ' The branches are tried in order: the header case wins over PaperType 7, PaperType 7
            ' wins over ProductKind 4, and the final Else takes everything else.
            If LabelPageSize = 26 And ProductKind = 2 Then
                GuideHeight = HeaderHeight - 200
                GuideWidth = HeaderWidth / 2 - 200

                GuideXCoords(1) = 100 : GuideYCoords(1) = 100
                ' The right frame starts exactly HeaderWidth / 2 further right than the left one.
                ' Example: HeaderWidth 1000 and HeaderHeight 800 give a 300 by 600 frame at
                ' (100,100) and another at (600,100), each 100 from its half's edges.
                GuideXCoords(2) = 100 + HeaderWidth / 2 : GuideYCoords(2) = 100
            ElseIf PaperType = 7 Then
                ' Here the frames overhang the photo. With PhotoWidth 800 and PhotoHeight 600,
                ' each frame is 367 wide and 610 tall from y -5. The left one spans x -5 to 362
                ' and the right one 433 to 800, leaving a 71-unit gap in the middle.
                GuideHeight = PhotoHeight + 10
                GuideWidth = PhotoWidth / 2 - 33

                GuideXCoords(1) = -5 : GuideYCoords(1) = -5
                GuideXCoords(2) = PhotoWidth / 2 + 33 : GuideYCoords(2) = -5
            ElseIf ProductKind = 4 Then
                ' Narrower frames with a 35-unit inset. With PhotoWidth 800 each frame is 327
                ' wide, the left one spanning 35 to 362 and the right one 435 to 762.
                GuideHeight = PhotoHeight - 40
                GuideWidth = PhotoWidth / 2 - 73

                GuideXCoords(1) = 35 : GuideYCoords(1) = 20
                GuideXCoords(2) = PhotoWidth / 2 + 35 : GuideYCoords(2) = 20
            Else
                ' The plain photo case matches the defaults computed before the frame-count test:
                ' a 20-unit border inside each half.
                GuideHeight = PhotoHeight - 40
                GuideWidth = PhotoWidth / 2 - 40

                GuideXCoords(1) = 20 : GuideYCoords(1) = 20
                GuideXCoords(2) = 20 + PhotoWidth / 2 : GuideYCoords(2) = 20
            End If

        ElseIf ComboBox2.Text = "２面" Then
            ' Two frames stacked in each half; the 55-wide thumbnails are split into two 32-tall
            ' rows at y 17 and 57.
            sgl1.Bounds = New Rectangle(13, 17, 55, 32)
            sgr1.Bounds = New Rectangle(13, 17, 55, 32)
            sgl2.Bounds = New Rectangle(13, 57, 55, 32)
            sgr2.Bounds = New Rectangle(13, 57, 55, 32)


            sgl1.Visible = True : sgl2.Visible = True : sgl3.Visible = False : sgl4.Visible = False
            sgl5.Visible = False : sgl6.Visible = False : sgl7.Visible = False : sgl8.Visible = False
            sgr1.Visible = True : sgr2.Visible = True : sgr3.Visible = False : sgr4.Visible = False
            sgr5.Visible = False : sgr6.Visible = False : sgr7.Visible = False : sgr8.Visible = False

            If LabelPageSize = 26 And ProductKind = 2 Then
                ' A 105 margin plus a 10-unit gap between the stacked frames. Example:
                ' HeaderHeight 800 and HeaderWidth 1000 give 290 by 290 frames at y 105 and 405,
                ' with the right half's frames shifted right by 500.
                GuideHeight = (HeaderHeight - 200 - 20) / 2
                GuideWidth = HeaderWidth / 2 - 200 - 10

                GuideXCoords(1) = 105 : GuideYCoords(1) = 105
                GuideXCoords(2) = 105 : GuideYCoords(2) = 115 + GuideHeight
                GuideXCoords(3) = 105 + HeaderWidth / 2 : GuideYCoords(3) = 105
                GuideXCoords(4) = 105 + HeaderWidth / 2 : GuideYCoords(4) = 115 + GuideHeight
            Else
                ' Example: PhotoHeight 600 and PhotoWidth 800 give 350 by 270 frames. Slots 1 and
                ' 2 sit at (25,25) and (25,305), and slots 3 and 4 at (425,25) and (425,305), so
                ' each frame keeps 25 from its half's edges and 10 from its neighbour.
                GuideHeight = (PhotoHeight - 40 - 20) / 2
                GuideWidth = PhotoWidth / 2 - 40 - 10

                GuideXCoords(1) = 25 : GuideYCoords(1) = 25
                GuideXCoords(2) = 25 : GuideYCoords(2) = 35 + GuideHeight
                GuideXCoords(3) = 25 + PhotoWidth / 2 : GuideYCoords(3) = 25
                GuideXCoords(4) = 25 + PhotoWidth / 2 : GuideYCoords(4) = 35 + GuideHeight
            End If

        ElseIf ComboBox2.Text = "４面" Then
            ' A two-by-two grid in each half. Thumbnails sit in columns at x 13 and 43 and rows at
            ' y 17 and 57. They are numbered left to right, then top to bottom, the same order the
            ' slot coordinates use below.
            sgl1.Bounds = New Rectangle(13, 17, 28, 25)
            sgr1.Bounds = New Rectangle(13, 17, 28, 25)
            sgl3.Bounds = New Rectangle(13, 57, 28, 25)
            sgr3.Bounds = New Rectangle(13, 57, 28, 25)

            sgl2.Bounds = New Rectangle(43, 17, 28, 25)
            sgr2.Bounds = New Rectangle(43, 17, 28, 25)
            sgl4.Bounds = New Rectangle(43, 57, 28, 25)
            sgr4.Bounds = New Rectangle(43, 57, 28, 25)

            sgl1.Visible = True : sgl2.Visible = True : sgl3.Visible = True : sgl4.Visible = True
            sgl5.Visible = False : sgl6.Visible = False : sgl7.Visible = False : sgl8.Visible = False
            sgr1.Visible = True : sgr2.Visible = True : sgr3.Visible = True : sgr4.Visible = True
            sgr5.Visible = False : sgr6.Visible = False : sgr7.Visible = False : sgr8.Visible = False

            ' When Label24 shows スタンプ, the frames fill both rows. Otherwise each frame is a
            ' quarter of the usable height but keeps the same two row tops, leaving empty space
            ' below it.
            If Label24.Text = "スタンプ" Then
                If LabelPageSize = 26 And ProductKind = 2 Then
                    GuideHeight = (HeaderHeight - 200 - 20) / 2
                    GuideWidth = (HeaderWidth / 2 - 200 - 20) / 2

                    GuideXCoords(1) = 105 : GuideYCoords(1) = 105
                    GuideXCoords(2) = 115 + GuideWidth : GuideYCoords(2) = 105
                    GuideXCoords(3) = 105 : GuideYCoords(3) = 115 + GuideHeight
                    GuideXCoords(4) = 115 + GuideWidth : GuideYCoords(4) = 115 + GuideHeight

                    GuideXCoords(5) = 105 + HeaderWidth / 2 : GuideYCoords(5) = 105
                    GuideXCoords(6) = 115 + GuideWidth + HeaderWidth / 2 : GuideYCoords(6) = 105
                    GuideXCoords(7) = 105 + HeaderWidth / 2 : GuideYCoords(7) = 115 + GuideHeight
                    GuideXCoords(8) = 115 + GuideWidth + HeaderWidth / 2 : GuideYCoords(8) = 115 + GuideHeight
                Else
                    ' Example with PhotoWidth 800 and PhotoHeight 600: width (400 - 60) / 2 = 170
                    ' and height 270. The left half's columns start at x 25 and 205, and the right
                    ' half's at 425 and 605.
                    GuideHeight = (PhotoHeight - 40 - 20) / 2
                    GuideWidth = (PhotoWidth / 2 - 40 - 20) / 2

                    GuideXCoords(1) = 25 : GuideYCoords(1) = 25
                    GuideXCoords(2) = 35 + GuideWidth : GuideYCoords(2) = 25
                    GuideXCoords(3) = 25 : GuideYCoords(3) = 35 + GuideHeight
                    GuideXCoords(4) = 35 + GuideWidth : GuideYCoords(4) = 35 + GuideHeight

                    GuideXCoords(5) = 25 + PhotoWidth / 2 : GuideYCoords(5) = 25
                    GuideXCoords(6) = 35 + GuideWidth + PhotoWidth / 2 : GuideYCoords(6) = 25
                    GuideXCoords(7) = 25 + PhotoWidth / 2 : GuideYCoords(7) = 35 + GuideHeight
                    GuideXCoords(8) = 35 + GuideWidth + PhotoWidth / 2 : GuideYCoords(8) = 35 + GuideHeight
                End If

            Else
                If LabelPageSize = 26 And ProductKind = 2 Then
                    ' Header version of the quarter-height layout: HeaderHeight 800 gives (800 -
                    ' 240) / 4 = 140, with rows at y 105 and 125 + 280 = 405.
                    GuideHeight = (HeaderHeight - 200 - 40) / 4
                    GuideWidth = (HeaderWidth / 2 - 200 - 20) / 2

                    GuideXCoords(1) = 105 : GuideYCoords(1) = 105
                    GuideXCoords(2) = 115 + GuideWidth : GuideYCoords(2) = 105
                    GuideXCoords(3) = 105 : GuideYCoords(3) = 125 + GuideHeight * 2
                    GuideXCoords(4) = 115 + GuideWidth : GuideYCoords(4) = 125 + GuideHeight * 2

                    GuideXCoords(5) = 105 + HeaderWidth / 2 : GuideYCoords(5) = 105
                    GuideXCoords(6) = 115 + GuideWidth + HeaderWidth / 2 : GuideYCoords(6) = 105
                    GuideXCoords(7) = 105 + HeaderWidth / 2 : GuideYCoords(7) = 125 + GuideHeight * 2
                    GuideXCoords(8) = 115 + GuideWidth + HeaderWidth / 2 : GuideYCoords(8) = 125 + GuideHeight * 2
                Else
                    ' The height is a quarter of the space left after the margins and three
                    ' 10-unit gaps, the same as one row of the eight-frame layout. The second
                    ' row's top, 45 + 2 × GuideHeight, is where the eight-frame layout puts its
                    ' third row. Example: PhotoHeight 600 gives height 130 and rows at 25 and 305.
                    GuideHeight = (PhotoHeight - 40 - 40) / 4
                    GuideWidth = (PhotoWidth / 2 - 40 - 20) / 2

                    GuideXCoords(1) = 25 : GuideYCoords(1) = 25
                    GuideXCoords(2) = 35 + GuideWidth : GuideYCoords(2) = 25
                    GuideXCoords(3) = 25 : GuideYCoords(3) = 45 + GuideHeight * 2
                    GuideXCoords(4) = 35 + GuideWidth : GuideYCoords(4) = 45 + GuideHeight * 2

                    GuideXCoords(5) = 25 + PhotoWidth / 2 : GuideYCoords(5) = 25
                    GuideXCoords(6) = 35 + GuideWidth + PhotoWidth / 2 : GuideYCoords(6) = 25
                    GuideXCoords(7) = 25 + PhotoWidth / 2 : GuideYCoords(7) = 45 + GuideHeight * 2
                    GuideXCoords(8) = 35 + GuideWidth + PhotoWidth / 2 : GuideYCoords(8) = 45 + GuideHeight * 2
                End If

            End If

        ElseIf ComboBox2.Text = "６面" Then
            ' Two columns by three rows in each half, with thumbnails at y 9, 39 and 69.
            sgl1.Bounds = New Rectangle(13, 9, 28, 25)
            sgr1.Bounds = New Rectangle(13, 9, 28, 25)
            sgl3.Bounds = New Rectangle(13, 39, 28, 25)
            sgr3.Bounds = New Rectangle(13, 39, 28, 25)
            sgl5.Bounds = New Rectangle(13, 69, 28, 25)
            sgr5.Bounds = New Rectangle(13, 69, 28, 25)

            sgl2.Bounds = New Rectangle(43, 9, 28, 25)
            sgr2.Bounds = New Rectangle(43, 9, 28, 25)
            sgl4.Bounds = New Rectangle(43, 39, 28, 25)
            sgr4.Bounds = New Rectangle(43, 39, 28, 25)
            sgl6.Bounds = New Rectangle(43, 69, 28, 25)
            sgr6.Bounds = New Rectangle(43, 69, 28, 25)

            sgl1.Visible = True : sgl2.Visible = True : sgl3.Visible = True
            sgl4.Visible = True : sgl5.Visible = True : sgl6.Visible = True
            sgl7.Visible = False : sgl8.Visible = False
            sgr1.Visible = True : sgr2.Visible = True : sgr3.Visible = True
            sgr4.Visible = True : sgr5.Visible = True : sgr6.Visible = True
            sgr7.Visible = False : sgr8.Visible = False

            If LabelPageSize = 26 And ProductKind = 2 Then
                ' Three rows separated by 10-unit gaps. HeaderHeight 800 gives (800 - 230) / 3 =
                ' 190, with rows at y 105, 305 and 505, ending 105 above the bottom.
                GuideHeight = (HeaderHeight - 200 - 30) / 3
                GuideWidth = (HeaderWidth / 2 - 200 - 20) / 2

                GuideXCoords(1) = 105 : GuideYCoords(1) = 105
                GuideXCoords(2) = 115 + GuideWidth : GuideYCoords(2) = 105
                GuideXCoords(3) = 105 : GuideYCoords(3) = 115 + GuideHeight
                GuideXCoords(4) = 115 + GuideWidth : GuideYCoords(4) = 115 + GuideHeight
                GuideXCoords(5) = 105 : GuideYCoords(5) = 125 + GuideHeight * 2
                GuideXCoords(6) = 115 + GuideWidth : GuideYCoords(6) = 125 + GuideHeight * 2

                GuideXCoords(7) = 105 + HeaderWidth / 2 : GuideYCoords(7) = 105
                GuideXCoords(8) = 115 + GuideWidth + HeaderWidth / 2 : GuideYCoords(8) = 105
                GuideXCoords(9) = 105 + HeaderWidth / 2 : GuideYCoords(9) = 115 + GuideHeight
                GuideXCoords(10) = 115 + GuideWidth + HeaderWidth / 2 : GuideYCoords(10) = 115 + GuideHeight
                GuideXCoords(11) = 105 + HeaderWidth / 2 : GuideYCoords(11) = 125 + GuideHeight * 2
                GuideXCoords(12) = 115 + GuideWidth + HeaderWidth / 2 : GuideYCoords(12) = 125 + GuideHeight * 2
            Else
                ' Slots run down each half in row pairs, odd numbers in the left column and even
                ' numbers in the right. Slots 7 to 12 repeat slots 1 to 6 shifted right by
                ' PhotoWidth / 2. The height need not come out whole: PhotoHeight 600 gives 530 /
                ' 3.
                GuideHeight = (PhotoHeight - 40 - 30) / 3
                GuideWidth = (PhotoWidth / 2 - 40 - 20) / 2

                GuideXCoords(1) = 25 : GuideYCoords(1) = 25
                GuideXCoords(2) = 35 + GuideWidth : GuideYCoords(2) = 25
                GuideXCoords(3) = 25 : GuideYCoords(3) = 35 + GuideHeight
                GuideXCoords(4) = 35 + GuideWidth : GuideYCoords(4) = 35 + GuideHeight
                GuideXCoords(5) = 25 : GuideYCoords(5) = 45 + GuideHeight * 2
                GuideXCoords(6) = 35 + GuideWidth : GuideYCoords(6) = 45 + GuideHeight * 2

                GuideXCoords(7) = 25 + PhotoWidth / 2 : GuideYCoords(7) = 25
                GuideXCoords(8) = 35 + GuideWidth + PhotoWidth / 2 : GuideYCoords(8) = 25
                GuideXCoords(9) = 25 + PhotoWidth / 2 : GuideYCoords(9) = 35 + GuideHeight
                GuideXCoords(10) = 35 + GuideWidth + PhotoWidth / 2 : GuideYCoords(10) = 35 + GuideHeight
                GuideXCoords(11) = 25 + PhotoWidth / 2 : GuideYCoords(11) = 45 + GuideHeight * 2
                GuideXCoords(12) = 35 + GuideWidth + PhotoWidth / 2 : GuideYCoords(12) = 45 + GuideHeight * 2
            End If
        ElseIf ComboBox2.Text = "８面" Then
            ' Two columns by four rows. Thumbnails shrink to 26 by 23, with columns at x 9 and 45
            ' and row tops at 4, 29, 53 and 76.
            sgl1.Bounds = New Rectangle(9, 4, 26, 23)
            sgr1.Bounds = New Rectangle(9, 4, 26, 23)
            sgl3.Bounds = New Rectangle(9, 29, 26, 23)
            sgr3.Bounds = New Rectangle(9, 29, 26, 23)
            sgl5.Bounds = New Rectangle(9, 53, 26, 23)
            sgr5.Bounds = New Rectangle(9, 53, 26, 23)
            sgl7.Bounds = New Rectangle(9, 76, 26, 23)
            sgr7.Bounds = New Rectangle(9, 76, 26, 23)

            sgl2.Bounds = New Rectangle(45, 4, 26, 23)
            sgr2.Bounds = New Rectangle(45, 4, 26, 23)
            sgl4.Bounds = New Rectangle(45, 29, 26, 23)
            sgr4.Bounds = New Rectangle(45, 29, 26, 23)
            sgl6.Bounds = New Rectangle(45, 53, 26, 23)
            sgr6.Bounds = New Rectangle(45, 53, 26, 23)
            sgl8.Bounds = New Rectangle(45, 76, 26, 23)
            sgr8.Bounds = New Rectangle(45, 76, 26, 23)

            sgl1.Visible = True : sgl2.Visible = True : sgl3.Visible = True
            sgl4.Visible = True : sgl5.Visible = True : sgl6.Visible = True
            sgl7.Visible = True : sgl8.Visible = True
            sgr1.Visible = True : sgr2.Visible = True : sgr3.Visible = True
            sgr4.Visible = True : sgr5.Visible = True : sgr6.Visible = True
            sgr7.Visible = True : sgr8.Visible = True
            If LabelPageSize = 26 And ProductKind = 2 Then
                GuideHeight = (HeaderHeight - 200 - 40) / 4
                GuideWidth = (HeaderWidth / 2 - 200 - 20) / 2

                GuideXCoords(1) = 105 : GuideYCoords(1) = 105
                GuideXCoords(2) = 115 + GuideWidth : GuideYCoords(2) = 105
                GuideXCoords(3) = 105 : GuideYCoords(3) = 115 + GuideHeight
                GuideXCoords(4) = 115 + GuideWidth : GuideYCoords(4) = 115 + GuideHeight
                GuideXCoords(5) = 105 : GuideYCoords(5) = 125 + GuideHeight * 2
                GuideXCoords(6) = 115 + GuideWidth : GuideYCoords(6) = 125 + GuideHeight * 2
                GuideXCoords(7) = 105 : GuideYCoords(7) = 135 + GuideHeight * 3
                GuideXCoords(8) = 115 + GuideWidth : GuideYCoords(8) = 135 + GuideHeight * 3
                GuideXCoords(9) = 105 + HeaderWidth / 2 : GuideYCoords(9) = 105
                GuideXCoords(10) = 115 + GuideWidth + HeaderWidth / 2 : GuideYCoords(10) = 105
                GuideXCoords(11) = 105 + HeaderWidth / 2 : GuideYCoords(11) = 115 + GuideHeight
                GuideXCoords(12) = 115 + GuideWidth + HeaderWidth / 2 : GuideYCoords(12) = 115 + GuideHeight
                GuideXCoords(13) = 105 + HeaderWidth / 2 : GuideYCoords(13) = 125 + GuideHeight * 2
                GuideXCoords(14) = 115 + GuideWidth + HeaderWidth / 2 : GuideYCoords(14) = 125 + GuideHeight * 2
                GuideXCoords(15) = 105 + HeaderWidth / 2 : GuideYCoords(15) = 135 + GuideHeight * 3
                GuideXCoords(16) = 115 + GuideWidth + HeaderWidth / 2 : GuideYCoords(16) = 135 + GuideHeight * 3
            Else
                ' Example: PhotoHeight 600 and PhotoWidth 800 give height (600 - 80) / 4 = 130 and
                ' width 170. The left half's rows start at y 25, 165, 305 and 445, and slots 9 to
                ' 16 repeat slots 1 to 8 shifted right by 400.
                GuideHeight = (PhotoHeight - 40 - 40) / 4
                GuideWidth = (PhotoWidth / 2 - 40 - 20) / 2

                GuideXCoords(1) = 25 : GuideYCoords(1) = 25
                GuideXCoords(2) = 35 + GuideWidth : GuideYCoords(2) = 25
                GuideXCoords(3) = 25 : GuideYCoords(3) = 35 + GuideHeight
                GuideXCoords(4) = 35 + GuideWidth : GuideYCoords(4) = 35 + GuideHeight
                GuideXCoords(5) = 25 : GuideYCoords(5) = 45 + GuideHeight * 2
                GuideXCoords(6) = 35 + GuideWidth : GuideYCoords(6) = 45 + GuideHeight * 2
                GuideXCoords(7) = 25 : GuideYCoords(7) = 55 + GuideHeight * 3
                GuideXCoords(8) = 35 + GuideWidth : GuideYCoords(8) = 55 + GuideHeight * 3
                GuideXCoords(9) = 25 + PhotoWidth / 2 : GuideYCoords(9) = 25
                GuideXCoords(10) = 35 + GuideWidth + PhotoWidth / 2 : GuideYCoords(10) = 25
                GuideXCoords(11) = 25 + PhotoWidth / 2 : GuideYCoords(11) = 35 + GuideHeight
                GuideXCoords(12) = 35 + GuideWidth + PhotoWidth / 2 : GuideYCoords(12) = 35 + GuideHeight
                GuideXCoords(13) = 25 + PhotoWidth / 2 : GuideYCoords(13) = 45 + GuideHeight * 2
                GuideXCoords(14) = 35 + GuideWidth + PhotoWidth / 2 : GuideYCoords(14) = 45 + GuideHeight * 2
                GuideXCoords(15) = 25 + PhotoWidth / 2 : GuideYCoords(15) = 55 + GuideHeight * 3
                GuideXCoords(16) = 35 + GuideWidth + PhotoWidth / 2 : GuideYCoords(16) = 55 + GuideHeight * 3
            End If
        End If

        ' setps runs only after every size and slot coordinate is assigned, so it sees the layout
        ' just chosen.
        Call setps()
        pn.Dispose() : g.Dispose()
    End Sub

    ''' <summary>
    ''' sgl n selects slot n in every layout, because the left half's slots come first and are
    ''' numbered in the same order as the left thumbnails.
    ''' </summary>
    Private Sub sgl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sgl1.Click
        GuideFormat = 1
        Call loadg()
    End Sub

    Private Sub sgl2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sgl2.Click
        GuideFormat = 2
        Call loadg()
    End Sub

    Private Sub sgl3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sgl3.Click
        GuideFormat = 3
        Call loadg()
    End Sub

    Private Sub sgl4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sgl4.Click
        GuideFormat = 4
        Call loadg()
    End Sub

    Private Sub sgl5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sgl5.Click
        GuideFormat = 5
        Call loadg()
    End Sub

    Private Sub sgl6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sgl6.Click
        GuideFormat = 6
        Call loadg()
    End Sub

    Private Sub sgl7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sgl7.Click
        GuideFormat = 7
        Call loadg()
    End Sub

    Private Sub sgl8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sgl8.Click
        GuideFormat = 8
        Call loadg()
    End Sub

    ''' <summary>
    ''' The right half's first slot comes right after the left half's slots, so the value is the
    ''' left-half frame count plus one: 1, 2, 4, 6 or 8 frames give 2, 3, 5, 7 or 9. If ComboBox2
    ''' shows none of these texts, GuideFormat keeps its previous value and loadg still runs.
    ''' </summary>
    Private Sub sgr1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sgr1.Click
        If ComboBox2.Text = "１面" Then
            GuideFormat = 2
        ElseIf ComboBox2.Text = "２面" Then
            GuideFormat = 3
        ElseIf ComboBox2.Text = "４面" Then
            GuideFormat = 5
        ElseIf ComboBox2.Text = "６面" Then
            GuideFormat = 7
        ElseIf ComboBox2.Text = "８面" Then
            GuideFormat = 9
        End If
        Call loadg()
    End Sub

    ''' <summary>
    ''' This is the second right-half slot, which is the left-half count plus two. sgr2 is hidden in
    ''' the one-frame layout, so that layout has no entry here.
    ''' </summary>
    Private Sub sgr2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sgr2.Click
        If ComboBox2.Text = "２面" Then
            GuideFormat = 4
        ElseIf ComboBox2.Text = "４面" Then
            GuideFormat = 6
        ElseIf ComboBox2.Text = "６面" Then
            GuideFormat = 8
        ElseIf ComboBox2.Text = "８面" Then
            GuideFormat = 10
        End If
        Call loadg()
    End Sub

End Class
