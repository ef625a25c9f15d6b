' Event handlers for an image-layout form, driven by the ImageKit and LayerControl components.
' Picking a thumbnail loads that image into ImageKit1 and, for two of the ComboBox6 choices,
' points ImageKit2 at a file with the same name in a sibling folder. Mouse moves over
' LayerControl1 set what a left-button drag does. CheckBox7 turns a millimetre grid on or off.
' Changing the panel count in ComboBox4 fills GuideXCoords, GuideYCoords, GuideWidth and
' GuideHeight and lays out the slot buttons, then calls setps(); the Left buttons set GuideFormat
' and call loadg().
Option Strict Off
Option Explicit On

Imports Newtone.ImageKit.Win
Imports Jiun.Windows.Forms

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The full path is pathName &amp; fileName joined with no separator, so pathName is used as a
    ''' folder path that already ends in a backslash. The same string is shown in Label14 and given
    ''' to ImageKit1.
    ''' </summary>
    Private Sub ImageKitThumb1_SelectFile(ByVal sender As Object, ByVal e As AxIMAGEKIT7THUMBLib._IImageKitThumbEvents_SelectFileEvent) Handles ImageKitThumb1.SelectFile
        Label14.Text = e.pathName & e.fileName
        ImageKit1.File.FileName = e.pathName & e.fileName
        ' For "白" or "白ぼかし", the companion path drops the last five characters of pathName and
        ' appends ComboBox1.Text as a folder. Example: pathName "D:\img\src\" has 11 characters,
        ' Left keeps 6 to give "D:\img", and with ComboBox1.Text "X" and file "p.jpg" the result
        ' is "D:\img\X\p.jpg". For other choices, ImageKit2 keeps whatever file name it had
        ' before.
        If ComboBox6.Text = "白" Or ComboBox6.Text = "白ぼかし" Then
            Label53.Text = Strings.Left(e.pathName, Len(e.pathName) - 5) & "\" & ComboBox1.Text & "\" & e.fileName
            ImageKit2.File.FileName = Strings.Left(e.pathName, Len(e.pathName) - 5) & "\" & ComboBox1.Text & "\" & e.fileName
        End If
        ' Only ImageKit1 is loaded here. ImageKit2 gets a file name but is not loaded in this
        ' handler.
        ImageKit1.File.LoadFile()
        ' The image number goes into a Text property through an implicit conversion, which Option
        ' Strict Off permits.
        Label25.Text = e.imageNumber
    End Sub


    ''' <summary>
    ''' The left-button drag behaviour is re-applied on every mouse move, so a change to
    ''' MoveModeLabel takes effect on the next movement without any other call.
    ''' </summary>
    Private Sub LayerControl1_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles LayerControl1.MouseMove
        ' The label text is compared with numbers. "1" makes horizontal and vertical drags resize
        ' from the left and top edges, and "2" makes both drags move the layer. Any other value
        ' leaves the drag operations from the last matching move in place.
        If MoveModeLabel.Text = 1 Then
            LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragXOperation = LayerMouseDrag.ResizeLeft
            LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragYOperation = LayerMouseDrag.ResizeTop
        ElseIf MoveModeLabel.Text = 2 Then
            LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragXOperation = LayerMouseDrag.MoveLayer
            LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragYOperation = LayerMouseDrag.MoveLayer
        End If

        ' "Is Nothing = False" is a not-nothing test. A hovered layer is forgotten and the control
        ' is repainted only when one was set, so ordinary moves do not trigger a repaint each
        ' time.
        If _HoverLayer Is Nothing = False Then
            _HoverLayer = Nothing
            LayerControl1.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Checking the box sets an 8-unit spacing and switches the grid to millimetres. Unchecking
    ''' only sets the unit to None and leaves GridSpace alone, so checking again brings back the
    ''' same 8 mm grid.
    ''' </summary>
    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        If CheckBox7.Checked = True Then
            ImageKit3.GridSpace = System.Convert.ToDouble(8)
            ImageKit3.Grid = LengthUnit.Millimeter
        ElseIf CheckBox7.Checked = False Then
            ImageKit3.Grid = LengthUnit.None
        End If
    End Sub


    ''' <summary>
    ''' Builds the guide slot layout for the panel count chosen in ComboBox4. Slots are numbered
    ''' from 1, row by row within a half: the left half comes first and the matching right half
    ''' follows, offset by half the page width. Two panels per side therefore give slots 1–2 on the
    ''' left and 3–4 on the right. The page is the header size when LabelPageSize is 26 (with
    ''' ProductKind 2 inside the branches) and the photo size otherwise. setps() runs once every
    ''' value is assigned.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        Dim grp As System.Drawing.Graphics = LayerControl1.CreateGraphics
        Dim myPen As New System.Drawing.Pen(System.Drawing.Color.Black, 1.0!)
        ' These are defaults for the preview offset and the guide size. Every matching panel
        ' branch below overwrites GuideHeight and GuideWidth, so these values last only when
        ' ComboBox4 holds none of the listed texts. GuideXPreview and GuideYPreview are set only
        ' here.
        If LabelPageSize = 26 Then
            GuideXPreview = 100
            GuideYPreview = 100
            GuideHeight = HeaderHeight - 200
            GuideWidth = HeaderWidth / 2 - 200
        Else
            GuideXPreview = 20
            GuideYPreview = 20
            GuideHeight = PhotoHeight - 40
            GuideWidth = PhotoWidth / 2 - 40
        End If
        ' With one panel, one large button per side fills the button area, and only two slots are
        ' defined: one per half of the page.
        If ComboBox4.Text = "１面" Then
            LeftButton1.Bounds = New System.Drawing.Rectangle(13, 17, 55, 65)
            RightButton1.Bounds = New System.Drawing.Rectangle(13, 17, 55, 65)

            LeftButton1.Visible = True
            LeftButton2.Visible = False
            LeftButton3.Visible = False
            LeftButton4.Visible = False
            LeftButton5.Visible = False
            LeftButton6.Visible = False
            LeftButton7.Visible = False
            LeftButton8.Visible = False
            RightButton1.Visible = True
            RightButton2.Visible = False
            RightButton3.Visible = False
            RightButton4.Visible = False
            RightButton5.Visible = False
            RightButton6.Visible = False
            RightButton7.Visible = False
            RightButton8.Visible = False

            ' The conditions are tested in order, so the header case wins over PaperType 7, and
            ' PaperType 7 wins over ProductKind 4. A 100-unit margin is used on the header page,
            ' compared with 20 on the photo page.
            If LabelPageSize = 26 And ProductKind = 2 Then
                GuideHeight = HeaderHeight - 200
                GuideWidth = HeaderWidth / 2 - 200
                GuideXCoords(1) = 100
                GuideYCoords(1) = 100
                GuideXCoords(2) = 100 + HeaderWidth / 2
                GuideYCoords(2) = 100
            ElseIf PaperType = 7 Then
                GuideHeight = PhotoHeight + 10
                GuideWidth = PhotoWidth / 2 - 33
                GuideXCoords(1) = -5
                GuideYCoords(1) = -5
                GuideXCoords(2) = PhotoWidth / 2 + 33
                GuideYCoords(2) = -5
            ElseIf ProductKind = 4 Then
                GuideHeight = PhotoHeight - 40
                GuideWidth = PhotoWidth / 2 - 73
                GuideXCoords(1) = 35
                GuideYCoords(1) = 20
                GuideXCoords(2) = PhotoWidth / 2 + 35
                GuideYCoords(2) = 20
            Else
                ' In the plain photo case there is a 20-unit margin on every side of each half.
                ' With PhotoWidth 1000 and PhotoHeight 700 this gives two 460×660 slots at x 20
                ' and 520.
                GuideHeight = PhotoHeight - 40
                GuideWidth = PhotoWidth / 2 - 40
                GuideXCoords(1) = 20
                GuideYCoords(1) = 20
                GuideXCoords(2) = 20 + PhotoWidth / 2
                GuideYCoords(2) = 20
            End If

        ElseIf ComboBox4.Text = "２面" Then
            ' Two buttons per side are stacked vertically, each half the height of the one-panel
            ' button.
            LeftButton1.Bounds = New System.Drawing.Rectangle(13, 17, 55, 32)
            RightButton1.Bounds = New System.Drawing.Rectangle(13, 17, 55, 32)
            LeftButton2.Bounds = New System.Drawing.Rectangle(13, 57, 55, 32)
            RightButton2.Bounds = New System.Drawing.Rectangle(13, 57, 55, 32)

            LeftButton1.Visible = True
            LeftButton2.Visible = True
            LeftButton3.Visible = False
            LeftButton4.Visible = False
            LeftButton5.Visible = False
            LeftButton6.Visible = False
            LeftButton7.Visible = False
            LeftButton8.Visible = False
            RightButton1.Visible = True
            RightButton2.Visible = True
            RightButton3.Visible = False
            RightButton4.Visible = False
            RightButton5.Visible = False
            RightButton6.Visible = False
            RightButton7.Visible = False
            RightButton8.Visible = False

            If LabelPageSize = 26 And ProductKind = 2 Then
                GuideHeight = (HeaderHeight - 200 - 20) / 2
                GuideWidth = HeaderWidth / 2 - 200 - 10
                GuideXCoords(1) = 105
                GuideYCoords(1) = 105
                GuideXCoords(2) = 105
                GuideYCoords(2) = 115 + GuideHeight
                GuideXCoords(3) = 105 + HeaderWidth / 2
                GuideYCoords(3) = 105
                GuideXCoords(4) = 105 + HeaderWidth / 2
                GuideYCoords(4) = 115 + GuideHeight
            Else
                ' Two stacked slots per half leave a 25-unit margin and a 10-unit gap. With
                ' PhotoWidth 1000 and PhotoHeight 700, GuideHeight is (700−60)/2 = 320 and
                ' GuideWidth is 500−50 = 450. The slots are then (25,25), (25,355), (525,25) and
                ' (525,355).
                GuideHeight = (PhotoHeight - 40 - 20) / 2
                GuideWidth = PhotoWidth / 2 - 40 - 10
                GuideXCoords(1) = 25
                GuideYCoords(1) = 25
                GuideXCoords(2) = 25
                GuideYCoords(2) = 35 + GuideHeight
                GuideXCoords(3) = 25 + PhotoWidth / 2
                GuideYCoords(3) = 25
                GuideXCoords(4) = 25 + PhotoWidth / 2
                GuideYCoords(4) = 35 + GuideHeight
            End If

        ElseIf ComboBox4.Text = "４面" Then
            ' The four buttons form a 2×2 grid. Odd numbers sit in the left column and even
            ' numbers in the right, matching the slot numbering: 1 and 2 are the top row, 3 and 4
            ' the second row.
            LeftButton1.Bounds = New System.Drawing.Rectangle(13, 17, 28, 25)
            RightButton1.Bounds = New System.Drawing.Rectangle(13, 17, 28, 25)
            LeftButton3.Bounds = New System.Drawing.Rectangle(13, 57, 28, 25)
            RightButton3.Bounds = New System.Drawing.Rectangle(13, 57, 28, 25)
            LeftButton2.Bounds = New System.Drawing.Rectangle(43, 17, 28, 25)
            RightButton2.Bounds = New System.Drawing.Rectangle(43, 17, 28, 25)
            LeftButton4.Bounds = New System.Drawing.Rectangle(43, 57, 28, 25)
            RightButton4.Bounds = New System.Drawing.Rectangle(43, 57, 28, 25)

            LeftButton1.Visible = True
            LeftButton2.Visible = True
            LeftButton3.Visible = True
            LeftButton4.Visible = True
            LeftButton5.Visible = False
            LeftButton6.Visible = False
            LeftButton7.Visible = False
            LeftButton8.Visible = False
            RightButton1.Visible = True
            RightButton2.Visible = True
            RightButton3.Visible = True
            RightButton4.Visible = True
            RightButton5.Visible = False
            RightButton6.Visible = False
            RightButton7.Visible = False
            RightButton8.Visible = False
            ''2018/05/23暫定修正
            If Label24.Text = "スタンプ" Then
                If LabelPageSize = 26 And ProductKind = 2 Then
                    GuideHeight = (HeaderHeight - 200 - 20) / 2
                    GuideWidth = (HeaderWidth / 2 - 200 - 20) / 2
                    GuideXCoords(1) = 105
                    GuideYCoords(1) = 105
                    GuideXCoords(2) = 115 + GuideWidth
                    GuideYCoords(2) = 105
                    GuideXCoords(3) = 105
                    GuideYCoords(3) = 115 + GuideHeight
                    GuideXCoords(4) = 115 + GuideWidth
                    GuideYCoords(4) = 115 + GuideHeight
                    GuideXCoords(5) = 105 + HeaderWidth / 2
                    GuideYCoords(5) = 105
                    GuideXCoords(6) = 115 + GuideWidth + HeaderWidth / 2
                    GuideYCoords(6) = 105
                    GuideXCoords(7) = 105 + HeaderWidth / 2
                    GuideYCoords(7) = 115 + GuideHeight
                    GuideXCoords(8) = 115 + GuideWidth + HeaderWidth / 2
                    GuideYCoords(8) = 115 + GuideHeight
                Else
                    ' Example with PhotoWidth 1000 and PhotoHeight 700: GuideHeight is (700−60)/2
                    ' = 320 and GuideWidth is (500−60)/2 = 220. Left-half cells sit at x 25 and
                    ' 255 and y 25 and 355, and the right half repeats them at x 525 and 755.
                    GuideHeight = (PhotoHeight - 40 - 20) / 2
                    GuideWidth = (PhotoWidth / 2 - 40 - 20) / 2
                    GuideXCoords(1) = 25
                    GuideYCoords(1) = 25
                    GuideXCoords(2) = 35 + GuideWidth
                    GuideYCoords(2) = 25
                    GuideXCoords(3) = 25
                    GuideYCoords(3) = 35 + GuideHeight
                    GuideXCoords(4) = 35 + GuideWidth
                    GuideYCoords(4) = 35 + GuideHeight
                    GuideXCoords(5) = 25 + PhotoWidth / 2
                    GuideYCoords(5) = 25
                    GuideXCoords(6) = 35 + GuideWidth + PhotoWidth / 2
                    GuideYCoords(6) = 25
                    GuideXCoords(7) = 25 + PhotoWidth / 2
                    GuideYCoords(7) = 35 + GuideHeight
                    GuideXCoords(8) = 35 + GuideWidth + PhotoWidth / 2
                    GuideYCoords(8) = 35 + GuideHeight
                End If


            ElseIf LabelPageSize = 26 And ProductKind = 2 Then
                ' Outside stamp mode, the four-panel slots use the quarter-height cell of the
                ' eight-panel layout. The second row starts at 125 + 2×GuideHeight, so the slots
                ' fall on rows 1 and 3 of a four-row grid instead of filling the page.
                GuideHeight = (HeaderHeight - 200 - 40) / 4
                GuideWidth = (HeaderWidth / 2 - 200 - 20) / 2
                GuideXCoords(1) = 105
                GuideYCoords(1) = 105
                GuideXCoords(2) = 115 + GuideWidth
                GuideYCoords(2) = 105
                GuideXCoords(3) = 105
                GuideYCoords(3) = 125 + GuideHeight * 2
                GuideXCoords(4) = 115 + GuideWidth
                GuideYCoords(4) = 125 + GuideHeight * 2
                GuideXCoords(5) = 105 + HeaderWidth / 2
                GuideYCoords(5) = 105
                GuideXCoords(6) = 115 + GuideWidth + HeaderWidth / 2
                GuideYCoords(6) = 105
                GuideXCoords(7) = 105 + HeaderWidth / 2
                GuideYCoords(7) = 125 + GuideHeight * 2
                GuideXCoords(8) = 115 + GuideWidth + HeaderWidth / 2
                GuideYCoords(8) = 125 + GuideHeight * 2
            Else
                ' This is the photo-page version of the row-1-and-row-3 placement. The row offset
                ' is 45 + 2×GuideHeight, the same y that the eight-panel layout gives to its slots
                ' 5 and 6.
                GuideHeight = (PhotoHeight - 40 - 40) / 4
                GuideWidth = (PhotoWidth / 2 - 40 - 20) / 2
                GuideXCoords(1) = 25
                GuideYCoords(1) = 25
                GuideXCoords(2) = 35 + GuideWidth
                GuideYCoords(2) = 25
                GuideXCoords(3) = 25
                GuideYCoords(3) = 45 + GuideHeight * 2
                GuideXCoords(4) = 35 + GuideWidth
                GuideYCoords(4) = 45 + GuideHeight * 2
                GuideXCoords(5) = 25 + PhotoWidth / 2
                GuideYCoords(5) = 25
                GuideXCoords(6) = 35 + GuideWidth + PhotoWidth / 2
                GuideYCoords(6) = 25
                GuideXCoords(7) = 25 + PhotoWidth / 2
                GuideYCoords(7) = 45 + GuideHeight * 2
                GuideXCoords(8) = 35 + GuideWidth + PhotoWidth / 2
                GuideYCoords(8) = 45 + GuideHeight * 2
            End If

        ElseIf ComboBox4.Text = "６面" Then
            ' Six buttons per side form two columns of three. The top is moved up to 9 and the
            ' rows are 30 apart so the third row fits.
            LeftButton1.Bounds = New System.Drawing.Rectangle(13, 9, 28, 25)
            RightButton1.Bounds = New System.Drawing.Rectangle(13, 9, 28, 25)
            LeftButton3.Bounds = New System.Drawing.Rectangle(13, 39, 28, 25)
            RightButton3.Bounds = New System.Drawing.Rectangle(13, 39, 28, 25)
            LeftButton5.Bounds = New System.Drawing.Rectangle(13, 69, 28, 25)
            RightButton5.Bounds = New System.Drawing.Rectangle(13, 69, 28, 25)
            LeftButton2.Bounds = New System.Drawing.Rectangle(43, 9, 28, 25)
            RightButton2.Bounds = New System.Drawing.Rectangle(43, 9, 28, 25)
            LeftButton4.Bounds = New System.Drawing.Rectangle(43, 39, 28, 25)
            RightButton4.Bounds = New System.Drawing.Rectangle(43, 39, 28, 25)
            LeftButton6.Bounds = New System.Drawing.Rectangle(43, 69, 28, 25)
            RightButton6.Bounds = New System.Drawing.Rectangle(43, 69, 28, 25)

            LeftButton1.Visible = True
            LeftButton2.Visible = True
            LeftButton3.Visible = True
            LeftButton4.Visible = True
            LeftButton5.Visible = True
            LeftButton6.Visible = True
            LeftButton7.Visible = False
            LeftButton8.Visible = False
            RightButton1.Visible = True
            RightButton2.Visible = True
            RightButton3.Visible = True
            RightButton4.Visible = True
            RightButton5.Visible = True
            RightButton6.Visible = True
            RightButton7.Visible = False
            RightButton8.Visible = False
            ' Three rows per half: 105 top margin, two 10-unit gaps and 105 bottom margin, so
            ' 3×GuideHeight + 230 equals HeaderHeight. Slots 7–12 repeat slots 1–6 shifted by
            ' HeaderWidth/2.
            If LabelPageSize = 26 And ProductKind = 2 Then
                GuideHeight = (HeaderHeight - 200 - 30) / 3
                GuideWidth = (HeaderWidth / 2 - 200 - 20) / 2
                GuideXCoords(1) = 105
                GuideYCoords(1) = 105
                GuideXCoords(2) = 115 + GuideWidth
                GuideYCoords(2) = 105
                GuideXCoords(3) = 105
                GuideYCoords(3) = 115 + GuideHeight
                GuideXCoords(4) = 115 + GuideWidth
                GuideYCoords(4) = 115 + GuideHeight
                GuideXCoords(5) = 105
                GuideYCoords(5) = 125 + GuideHeight * 2
                GuideXCoords(6) = 115 + GuideWidth
                GuideYCoords(6) = 125 + GuideHeight * 2
                GuideXCoords(7) = 105 + HeaderWidth / 2
                GuideYCoords(7) = 105
                GuideXCoords(8) = 115 + GuideWidth + HeaderWidth / 2
                GuideYCoords(8) = 105
                GuideXCoords(9) = 105 + HeaderWidth / 2
                GuideYCoords(9) = 115 + GuideHeight
                GuideXCoords(10) = 115 + GuideWidth + HeaderWidth / 2
                GuideYCoords(10) = 115 + GuideHeight
                GuideXCoords(11) = 105 + HeaderWidth / 2
                GuideYCoords(11) = 125 + GuideHeight * 2
                GuideXCoords(12) = 115 + GuideWidth + HeaderWidth / 2
                GuideYCoords(12) = 125 + GuideHeight * 2
            Else
                GuideHeight = (PhotoHeight - 40 - 30) / 3
                GuideWidth = (PhotoWidth / 2 - 40 - 20) / 2
                GuideXCoords(1) = 25
                GuideYCoords(1) = 25
                GuideXCoords(2) = 35 + GuideWidth
                GuideYCoords(2) = 25
                GuideXCoords(3) = 25
                GuideYCoords(3) = 35 + GuideHeight
                GuideXCoords(4) = 35 + GuideWidth
                GuideYCoords(4) = 35 + GuideHeight
                GuideXCoords(5) = 25
                GuideYCoords(5) = 45 + GuideHeight * 2
                GuideXCoords(6) = 35 + GuideWidth
                GuideYCoords(6) = 45 + GuideHeight * 2
                GuideXCoords(7) = 25 + PhotoWidth / 2
                GuideYCoords(7) = 25
                GuideXCoords(8) = 35 + GuideWidth + PhotoWidth / 2
                GuideYCoords(8) = 25
                GuideXCoords(9) = 25 + PhotoWidth / 2
                GuideYCoords(9) = 35 + GuideHeight
                GuideXCoords(10) = 35 + GuideWidth + PhotoWidth / 2
                GuideYCoords(10) = 35 + GuideHeight
                GuideXCoords(11) = 25 + PhotoWidth / 2
                GuideYCoords(11) = 45 + GuideHeight * 2
                GuideXCoords(12) = 35 + GuideWidth + PhotoWidth / 2
                GuideYCoords(12) = 45 + GuideHeight * 2
            End If

        ElseIf ComboBox4.Text = "８面" Then
            ' Eight buttons per side form two columns of four, with smaller 26×23 buttons so that
            ' four rows fit.
            LeftButton1.Bounds = New System.Drawing.Rectangle(9, 4, 26, 23)
            RightButton1.Bounds = New System.Drawing.Rectangle(9, 4, 26, 23)
            LeftButton3.Bounds = New System.Drawing.Rectangle(9, 29, 26, 23)
            RightButton3.Bounds = New System.Drawing.Rectangle(9, 29, 26, 23)
            LeftButton5.Bounds = New System.Drawing.Rectangle(9, 53, 26, 23)
            RightButton5.Bounds = New System.Drawing.Rectangle(9, 53, 26, 23)
            LeftButton7.Bounds = New System.Drawing.Rectangle(9, 76, 26, 23)
            RightButton7.Bounds = New System.Drawing.Rectangle(9, 76, 26, 23)
            LeftButton2.Bounds = New System.Drawing.Rectangle(45, 4, 26, 23)
            RightButton2.Bounds = New System.Drawing.Rectangle(45, 4, 26, 23)
            LeftButton4.Bounds = New System.Drawing.Rectangle(45, 29, 26, 23)
            RightButton4.Bounds = New System.Drawing.Rectangle(45, 29, 26, 23)
            LeftButton6.Bounds = New System.Drawing.Rectangle(45, 53, 26, 23)
            RightButton6.Bounds = New System.Drawing.Rectangle(45, 53, 26, 23)
            LeftButton8.Bounds = New System.Drawing.Rectangle(45, 76, 26, 23)
            RightButton8.Bounds = New System.Drawing.Rectangle(45, 76, 26, 23)

            LeftButton1.Visible = True
            LeftButton2.Visible = True
            LeftButton3.Visible = True
            LeftButton4.Visible = True
            LeftButton5.Visible = True
            LeftButton6.Visible = True
            LeftButton7.Visible = True
            LeftButton8.Visible = True
            RightButton1.Visible = True
            RightButton2.Visible = True
            RightButton3.Visible = True
            RightButton4.Visible = True
            RightButton5.Visible = True
            RightButton6.Visible = True
            RightButton7.Visible = True
            RightButton8.Visible = True
            If LabelPageSize = 26 And ProductKind = 2 Then
                GuideHeight = (HeaderHeight - 200 - 40) / 4
                GuideWidth = (HeaderWidth / 2 - 200 - 20) / 2
                GuideXCoords(1) = 105
                GuideYCoords(1) = 105
                GuideXCoords(2) = 115 + GuideWidth
                GuideYCoords(2) = 105
                GuideXCoords(3) = 105
                GuideYCoords(3) = 115 + GuideHeight
                GuideXCoords(4) = 115 + GuideWidth
                GuideYCoords(4) = 115 + GuideHeight
                GuideXCoords(5) = 105
                GuideYCoords(5) = 125 + GuideHeight * 2
                GuideXCoords(6) = 115 + GuideWidth
                GuideYCoords(6) = 125 + GuideHeight * 2
                GuideXCoords(7) = 105
                GuideYCoords(7) = 135 + GuideHeight * 3
                GuideXCoords(8) = 115 + GuideWidth
                GuideYCoords(8) = 135 + GuideHeight * 3
                GuideXCoords(9) = 105 + HeaderWidth / 2
                GuideYCoords(9) = 105
                GuideXCoords(10) = 115 + GuideWidth + HeaderWidth / 2
                GuideYCoords(10) = 105
                GuideXCoords(11) = 105 + HeaderWidth / 2
                GuideYCoords(11) = 115 + GuideHeight
                GuideXCoords(12) = 115 + GuideWidth + HeaderWidth / 2
                GuideYCoords(12) = 115 + GuideHeight
                GuideXCoords(13) = 105 + HeaderWidth / 2
                GuideYCoords(13) = 125 + GuideHeight * 2
                GuideXCoords(14) = 115 + GuideWidth + HeaderWidth / 2
                GuideYCoords(14) = 125 + GuideHeight * 2
                GuideXCoords(15) = 105 + HeaderWidth / 2
                GuideYCoords(15) = 135 + GuideHeight * 3
                GuideXCoords(16) = 115 + GuideWidth + HeaderWidth / 2
                GuideYCoords(16) = 135 + GuideHeight * 3
            Else
                ' Worked example with PhotoWidth 1000 and PhotoHeight 700: GuideHeight is
                ' (700−80)/4 = 155, so row tops are 25, 190, 355 and 520 and the last row ends at
                ' 675, leaving a 25 margin. GuideWidth is (500−60)/2 = 220, so the columns are x
                ' 25 and 255 on the left and 525 and 755 on the right, ending at 975.
                GuideHeight = (PhotoHeight - 40 - 40) / 4
                GuideWidth = (PhotoWidth / 2 - 40 - 20) / 2
                GuideXCoords(1) = 25
                GuideYCoords(1) = 25
                GuideXCoords(2) = 35 + GuideWidth
                GuideYCoords(2) = 25
                GuideXCoords(3) = 25
                GuideYCoords(3) = 35 + GuideHeight
                GuideXCoords(4) = 35 + GuideWidth
                GuideYCoords(4) = 35 + GuideHeight
                GuideXCoords(5) = 25
                GuideYCoords(5) = 45 + GuideHeight * 2
                GuideXCoords(6) = 35 + GuideWidth
                GuideYCoords(6) = 45 + GuideHeight * 2
                GuideXCoords(7) = 25
                GuideYCoords(7) = 55 + GuideHeight * 3
                GuideXCoords(8) = 35 + GuideWidth
                GuideYCoords(8) = 55 + GuideHeight * 3
                GuideXCoords(9) = 25 + PhotoWidth / 2
                GuideYCoords(9) = 25
                GuideXCoords(10) = 35 + GuideWidth + PhotoWidth / 2
                GuideYCoords(10) = 25
                GuideXCoords(11) = 25 + PhotoWidth / 2
                GuideYCoords(11) = 35 + GuideHeight
                GuideXCoords(12) = 35 + GuideWidth + PhotoWidth / 2
                GuideYCoords(12) = 35 + GuideHeight
                GuideXCoords(13) = 25 + PhotoWidth / 2
                GuideYCoords(13) = 45 + GuideHeight * 2
                GuideXCoords(14) = 35 + GuideWidth + PhotoWidth / 2
                GuideYCoords(14) = 45 + GuideHeight * 2
                GuideXCoords(15) = 25 + PhotoWidth / 2
                GuideYCoords(15) = 55 + GuideHeight * 3
                GuideXCoords(16) = 35 + GuideWidth + PhotoWidth / 2
                GuideYCoords(16) = 55 + GuideHeight * 3
            End If

        End If

        ' Called after every branch, including when no panel text matched, so it always runs with
        ' the guide values as they stand after this method.
        setps()

        myPen.Dispose()
        grp.Dispose()
    End Sub

    ''' <summary>
    ''' GuideFormat is given the button's number before loadg() is called.
    ''' </summary>
    Private Sub gl1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LeftButton1.Click
        GuideFormat = 1
        loadg()
    End Sub
    ''' <summary>
    ''' Same pattern for the second slot button: the value 2 is assigned first, then loadg() runs.
    ''' </summary>
    Private Sub gl2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LeftButton2.Click
        GuideFormat = 2
        loadg()
    End Sub

End Class
