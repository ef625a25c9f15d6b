' Rebuilds the layer canvas from the string records held in rdata for the current LabelPageSize.
' loaddeta first removes every layer except eight fixed named ones. It then splits each
' comma-separated record into the nntuika field buffer and turns it into a TextLayer (record kind
' 1) or an ImageLayer (kinds 2 to 11). Kinds 1, 2 and 7 are lists, walked until their count runs
' out or an empty record appears; each other kind is a single record at index 0, loaded only when
' its per-page flag is 1, and its layer is disabled. GuideMargin scales every coordinate and size,
' gmcun with UpdateMemoryCounter tracks image load, and the info panels and cursor show the load
' while it runs.
Option Explicit On
Imports System
Imports Microsoft.Win32
Imports System.Runtime.InteropServices

Imports C1.C1Pdf
Imports System.IO
Imports System.Threading.Thread
Imports System.Drawing.Printing

Imports Jiun.Windows.Forms
Imports Jiun.Drawing.Imaging
Imports Jiun.Windows.Forms.Layer
Imports Jiun.Windows.Forms.DragOperation

Imports System.ServiceProcess

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' No exception is caught here. A non-numeric field, content after the 20th comma, or an image
    ''' file that cannot be decoded stops the load part way, and the layers added up to that point
    ''' stay on the control.
    ''' </summary>
    Public Sub loaddeta()

        Dim si As Integer

        ' Field buffer for one record: slot n collects the text between the (n-1)th and nth comma.
        ' Slot 0 is never written because parsing starts at 1, and the bound of 20 means a record
        ' with content after its 20th comma overflows the array.
        Dim nntuika() As String
        Dim aka As String
        Dim ol As Object

        Dim sapa As String
        ' Base folder for the fallback background image used whenever a record's file path does
        ' not exist.
        sapa = Application.StartupPath

        ' Cleared before the load, ahead of the UpdateMemoryCounter call made for each image
        ' record below.
        MemoryCounter = 0

        Label41.Text = CStr(0)


        CaptionFlag = 1
        Me.Cursor = Cursors.WaitCursor

        '-----------------------------------------
        info1.Visible = True
        ' Loading state: info1 and info2 show the loading text and info3 to info6 are hidden; the
        ' end of the method reverses this.
        info3.Visible = False
        info4.Visible = False
        info5.Visible = False
        info6.Visible = False
        info2.Text = "データのロード中です。"
        info2.Visible = True
        ' Forces an immediate repaint, because the method blocks the message loop until it returns
        ' and the text would otherwise not appear.
        info1.Update()
        info2.Update()
        '-------------------------------------------

        For Each lay As Layer In LayerControl1.Layer.Items
            ' The seven l layers and grid are kept. Every other layer is only marked Selected here
            ' and then removed in one call after the loop, so the collection is not changed while
            ' For Each walks it.
            If lay.Name = "l1" Or
  lay.Name = "l2" Or
  lay.Name = "l3" Or
  lay.Name = "l4" Or
  lay.Name = "l5" Or
  lay.Name = "l6" Or
  lay.Name = "l7" Or
  lay.Name = "grid" Then
            Else

                lay.Selected = True

            End If
        Next
        LayerControl1.Layer.SelectedLayerRemove()

        ' Starts the buffer empty; parsing appends characters, so every slot must begin as an
        ' empty string.
        ReDim nntuika(20)

        '###############################################
        '###############################################
        '###############################################

        For si = 0 To LoadTotalCount(LabelPageSize) - 1
            ' Each record is parsed from field 1 again.
            ol = 1
            ' Text records end at the first empty entry, even if LoadTotalCount is larger.
            If rdata(LabelPageSize, 1, si) = "" Then
                Exit For
            End If
            aka = rdata(LabelPageSize, 1, si)
            ' Character-by-character split: "12,34,,,,,#FF0000" gives nntuika(1)="12",
            ' nntuika(2)="34", slots 3 to 6 empty and nntuika(7)="#FF0000". Commas are dropped,
            ' and consecutive commas leave an empty field.
            For i = 1 To Len(aka)

                If "," = Mid(aka, i, 1) Then
                    ol = ol + 1
                Else
                    nntuika(ol) = nntuika(ol) & Mid(aka, i, 1)
                End If

            Next

            ' Fields are strings converted implicitly to numbers. For example, "12" with a
            ' GuideMargin of 2 gives a GuideX of 24; an empty or non-numeric field fails the
            ' conversion.
            GuideX = nntuika(1) * GuideMargin
            GuideY = nntuika(2) * GuideMargin

            ' A transparent pen means the text layer draws no visible outline, only the brush
            ' fill.
            Dim thin As New Pen(System.Drawing.Color.Transparent)

            ' Field 7 goes through ColorTranslator.FromHtml, so it takes HTML forms such as
            ' "#RRGGBB" or a named colour.
            Dim brush As New System.Drawing.SolidBrush(ColorTranslator.FromHtml(nntuika(7)))

            Dim Fntst As System.Drawing.FontStyle = FontStyle.Regular

            ' Field 8 equal to 1 selects bold. Bold is the only style this record sets on the
            ' font.
            If nntuika(8) = 1 Then
                Fntst = FontStyle.Bold
            End If
            If nntuika(9) = 1 Then
            End If
            If nntuika(10) = 1 Then
            End If

            ' Checks whether the font named in field 12 is installed before building the Font.
            Dim fontk As New System.Drawing.Text.InstalledFontCollection()
            Dim fam() As FontFamily
            Dim fonty As Integer
            fonty = 0

            fam = fontk.Families
            Dim odo As Integer

            For odo = 0 To fam.Length - 1
                Dim fo As FontFamily = fam(odo)
                ' Families without a Regular style are skipped even if their name matches, so such
                ' a font takes the fallback name below.
                If fo.IsStyleAvailable(FontStyle.Regular) = True Then
                    ' The name comparison ignores case. The loop exits on the first match, so
                    ' fonty ends at 1 only when some family matched.
                    If StrComp(fo.Name, nntuika(12), vbTextCompare) = 0 Then

                        fonty = 1
                        Exit For '一致した場合
                    Else
                        fonty = 0
                    End If
                End If
            Next

            If fonty <> 1 Then
                ' Unmatched font names are overwritten with a fixed fallback family before the
                ' Font is created.
                nntuika(12) = "ＭＳ ゴシック"
            End If

            ' Field 13 is a size in points scaled by GuideMargin; for example, 10 with a
            ' GuideMargin of 1.5 gives a 15 pt font.
            Dim font2 As New System.Drawing.Font(nntuika(12), nntuika(13) * GuideMargin, Fntst, GraphicsUnit.Point)

            Dim st As New StringFormat()
            st.FormatFlags = StringFormatFlags.DisplayFormatControl

            Dim st4 As String

            ' Field 11 equal to 1 selects vertical layout: the text is centred, FrameTopFlag is
            ' raised, and each character is put on its own line.
            If nntuika(11) = 1 Then
                st.Alignment = StringAlignment.Center

                FrameTopFlag = 1

                Dim f1() As String
                ReDim f1(20)
                st4 = nntuika(15)

                ' Builds the vertical text by placing a line break before every character: "AB"
                ' becomes vbCrLf & "A" & vbCrLf & "B". The result therefore starts with an empty
                ' line.
                For i = 1 To Len(st4)
                    Dim cell As Object = Mid(st4, i, 1)
                    Select Case cell
                        Case ""

                        Case Else
                            f1(1) = f1(1) & vbCrLf & Mid(st4, i, 1)

                    End Select
                Next

                st4 = f1(1)

            Else
                ' Horizontal layout: near alignment, FrameTopFlag cleared, and field 15 used as
                ' the text unchanged.
                st.Alignment = StringAlignment.Near
                FrameTopFlag = 0


                st4 = nntuika(15)

            End If

            Dim p1 As Point = New Point(GuideX, GuideY)
            ' The layer is created with a fixed 10 by 10 starting size at the scaled position from
            ' fields 1 and 2.
            Dim tl = New TextLayer(p1, New Size(10, 10), font2, thin, brush, st4, st)

            tl.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

            ' Field 14 is the rotation angle.
            tl.Angle = nntuika(14)

            ' Fields 5 to 14 are stored comma-joined in Name, so the record's style settings stay
            ' with the layer. Position and text are not in the name; the layer holds them
            ' directly.
            tl.Name = nntuika(5) & "," & nntuika(6) & "," & nntuika(7) & "," & nntuika(8) & "," & nntuika(9) & "," & nntuika(10) & "," & nntuika(11) & "," & nntuika(12) & "," & nntuika(13) & "," & nntuika(14)
            ' Inserts eight slots before the end of the list, so the eight last items remain last
            ' and text records stack in load order ahead of them.
            LayerControl1.Layer.Items.Insert(LayerControl1.Layer.Items.Count - 8, tl)
            AddHandler tl.MouseClick, AddressOf LayerControl1_MouseClick1
            ' These mouse settings apply to the whole control. They are assigned again with the
            ' same values on every record.
            LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DownOperation = LayerMouseDownUp.MouseupSelect
            LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragXOperation = LayerMouseDrag.DragLayerX
            LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragYOperation = LayerMouseDrag.DragLayerY


            ' Clears the buffer; without this the next record's characters would be appended to
            ' this record's fields.
            ReDim nntuika(20)
        Next

        '###############################################
        '###############################################
        '###############################################


        si = LoadPhotoCount(LabelPageSize)
        ' Photo records (kind 2) are read backwards from LoadPhotoCount to 1, using index si - 1,
        ' and the loop stops at the first empty entry met from the end.
        Do While si <> 0

            ol = 1
            If rdata(LabelPageSize, 2, si - 1) = "" Then
                Exit Do
            End If
            aka = rdata(LabelPageSize, 2, si - 1)
            For i = 1 To Len(aka)

                If "," = Mid(aka, i, 1) Then
                    ol = ol + 1
                Else
                    nntuika(ol) = nntuika(ol) & Mid(aka, i, 1)
                End If

            Next


            '------------------------------------------
            Dim fpath As String
            ' Field 11 is the image file path. A missing file is replaced by the fallback
            ' background under the startup folder.
            fpath = nntuika(11)

            If System.IO.File.Exists(fpath) = True Then
            Else

                fpath = sapa & "\Background\Square\背景色\2silver_s.jpg"
            End If


            ' Field 9 goes into gmcun before UpdateMemoryCounter runs. A value of 0, when
            ' loaddatef is also 0, shows a warning that a memory error may occur and asks the user
            ' to reduce the number of images; the load still continues.
            gmcun = nntuika(9)
            UpdateMemoryCounter()

            If gmcun = 0 Then
                If loaddatef = 0 Then
                    MessageBox.Show("メモリエラーが起こる可能性があります、画像を減らして下さい。")
                End If

            End If

            Dim img As Image
            ' Bitmap.FromFile keeps the file open for as long as the image is alive, so the source
            ' file stays locked while the layer exists.
            img = Bitmap.FromFile(fpath)

            ' Fields 1 and 2 give the position and fields 3 and 4 the size, all scaled by
            ' GuideMargin.
            Dim p1 As Point = New Point(nntuika(1) * GuideMargin, nntuika(2) * GuideMargin)
            Dim pm As New ImageLayer(p1, img)
            pm.Size = New Size(nntuika(3) * GuideMargin, nntuika(4) * GuideMargin)
            ' Name keeps fields 5 to 10 plus the resolved path, so a fallback replacement is what
            ' gets stored, not the original missing path.
            pm.Name = nntuika(5) & "," & nntuika(6) & "," & nntuika(7) & "," & nntuika(8) & "," & nntuika(9) & "," & nntuika(10) & "," & fpath

            Dim bright As New BrightnessFilter(0)
            ' Field 10 is the rotation angle. The same field is also copied into the name.
            pm.Angle = nntuika(10)

            pm.Filters.Add(bright) 'フィルタの追加です。
            Dim brightDOp As New BrightnessDragOperation(bright)
            ' A left-button press with no drag, or a horizontal drag, adjusts contrast and
            ' brightness through the filter, which starts at 0.
            brightDOp.DragChangeProperty(MouseButtons.Left, DragType.None) = BrightnessProperty.ContrastAndBrightness
            brightDOp.DragChangeProperty(MouseButtons.Left, DragType.DragLayerX) = BrightnessProperty.ContrastAndBrightness
            pm.FilterOperations.Add(brightDOp) 'フィルタの追加です。

            ' Inserting at 0 while reading backwards restores stored order. With three records: r2
            ' gives [r2], then r1 gives [r1, r2], then r0 gives [r0, r1, r2].
            LayerControl1.Layer.Items.Insert(0, pm)

            AddHandler pm.MouseClick, AddressOf LayerControl1_MouseClick1
            LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DownOperation = LayerMouseDownUp.MouseupSelect
            LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragXOperation = LayerMouseDrag.DragLayerX
            LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragYOperation = LayerMouseDrag.DragLayerY

            '------------------------------------------


            ReDim nntuika(20)
            ' Moves to the previous record; the loop ends once si reaches 0.
            si = si - 1

        Loop


        '###############################################
        '###############################################
        '###############################################
        If loadfl1c(LabelPageSize) = 1 Then


            ' Single record of kind 3 at index 0. When it is empty, the flag is cleared so later
            ' loads of this page skip it too, and GoTo jumps past the block.
            If rdata(LabelPageSize, 3, 0) = "" Then

                loadfl1c(LabelPageSize) = 0
                GoTo goto1

            End If


            aka = rdata(LabelPageSize, 3, 0)
            ol = 1


            For i = 1 To Len(aka)

                If "," = Mid(aka, i, 1) Then
                    ol = ol + 1
                Else
                    nntuika(ol) = nntuika(ol) & Mid(aka, i, 1)
                End If

            Next


            '------------------------------------------
            Dim fpath As String
            ' The path fallback and the memory check match the photo records.
            fpath = nntuika(11)

            If System.IO.File.Exists(fpath) = True Then
            Else

                fpath = sapa & "\Background\Square\背景色\2silver_s.jpg"
            End If


            gmcun = nntuika(9)
            UpdateMemoryCounter()


            If gmcun = 0 Then

                If loaddatef = 0 Then
                    MessageBox.Show("メモリエラーが起こる可能性があります、画像を減らして下さい。")

                End If
            End If

            '------------------------------------------
            Dim img As Image
            img = Bitmap.FromFile(fpath)

            Dim p1 As Point = New Point(nntuika(1) * GuideMargin, nntuika(2) * GuideMargin)
            Dim pm As New ImageLayer(p1, img)
            pm.Size = New Size(nntuika(3) * GuideMargin, nntuika(4) * GuideMargin)
            pm.Name = nntuika(5) & "," & nntuika(6) & "," & nntuika(7) & "," & nntuika(8) & "," & nntuika(9) & "," & nntuika(10) & "," & fpath

            Dim bright As New BrightnessFilter(0)
            pm.Angle = nntuika(10)

            pm.Filters.Add(bright) 'フィルタの追加です。
            Dim brightDOp As New BrightnessDragOperation(bright)

            ' This layer is disabled and gets no click handler or drag properties, unlike photo
            ' and guide layers.
            pm.Enabled = False

            pm.FilterOperations.Add(brightDOp) 'フィルタの追加です。

            ' Inserted at index 0, so it sits in front of every photo layer added above.
            LayerControl1.Layer.Items.Insert(0, pm)
            '------------------------------------------


            ReDim nntuika(20)

        End If


goto1:
        '###############################################
        '###############################################
        '###############################################
        If loadfl2c(LabelPageSize) = 1 Then


            ' Kind 4 at index 0 uses the same single-record handling as kind 3, guarded by
            ' loadfl2c.
            If rdata(LabelPageSize, 4, 0) = "" Then
                loadfl2c(LabelPageSize) = 0
                GoTo goto2

            End If


            aka = rdata(LabelPageSize, 4, 0)
            ol = 1

            For i = 1 To Len(aka)

                If "," = Mid(aka, i, 1) Then
                    ol = ol + 1
                Else
                    nntuika(ol) = nntuika(ol) & Mid(aka, i, 1)
                End If

            Next


            '------------------------------------------
            Dim fpath As String
            ' Field 11 path, with the same fallback as before.
            fpath = nntuika(11)

            If System.IO.File.Exists(fpath) = True Then
            Else

                fpath = sapa & "\Background\Square\背景色\2silver_s.jpg"
            End If


            gmcun = nntuika(9)
            UpdateMemoryCounter()


            If gmcun = 0 Then

                If loaddatef = 0 Then
                    MessageBox.Show("メモリエラーが起こる可能性があります、画像を減らして下さい。")

                End If
            End If

            '------------------------------------------
            Dim img As Image
            img = Bitmap.FromFile(fpath)

            Dim p1 As Point = New Point(nntuika(1) * GuideMargin, nntuika(2) * GuideMargin)
            Dim pm As New ImageLayer(p1, img)
            pm.Size = New Size(nntuika(3) * GuideMargin, nntuika(4) * GuideMargin)
            pm.Name = nntuika(5) & "," & nntuika(6) & "," & nntuika(7) & "," & nntuika(8) & "," & nntuika(9) & "," & nntuika(10) & "," & fpath

            Dim bright As New BrightnessFilter(0)
            pm.Angle = nntuika(10)

            pm.Filters.Add(bright) 'フィルタの追加です。
            Dim brightDOp As New BrightnessDragOperation(bright)

            ' Disabled like the kind 3 layer.
            pm.Enabled = False

            pm.FilterOperations.Add(brightDOp) 'フィルタの追加です。

            ' Goes in front of the kind 3 layer.
            LayerControl1.Layer.Items.Insert(0, pm)
            '------------------------------------------


            ReDim nntuika(20)

        End If


goto2:
        '###############################################
        '###############################################
        '###############################################



        If loadfr1c(LabelPageSize) = 1 Then


            ' Kind 5 at index 0, guarded by loadfr1c; an empty record clears the flag and jumps to
            ' goto3.
            If rdata(LabelPageSize, 5, 0) = "" Then
                loadfr1c(LabelPageSize) = 0
                GoTo goto3

            End If


            ol = 1
            aka = rdata(LabelPageSize, 5, 0)

            For i = 1 To Len(aka)

                If "," = Mid(aka, i, 1) Then
                    ol = ol + 1
                Else
                    nntuika(ol) = nntuika(ol) & Mid(aka, i, 1)
                End If

            Next


            '------------------------------------------
            Dim fpath As String
            fpath = nntuika(11)


            fpath = nntuika(11)

            If System.IO.File.Exists(fpath) = True Then
            Else

                fpath = sapa & "\Background\Square\背景色\2silver_s.jpg"
            End If


            gmcun = nntuika(9)
            UpdateMemoryCounter()


            If gmcun = 0 Then

                If loaddatef = 0 Then
                    MessageBox.Show("メモリエラーが起こる可能性があります、画像を減らして下さい。")

                End If
            End If

            '------------------------------------------
            Dim img As Image
            img = Bitmap.FromFile(fpath)

            ' Same position and size scaling as the other image records.
            Dim p1 As Point = New Point(nntuika(1) * GuideMargin, nntuika(2) * GuideMargin)
            Dim pm As New ImageLayer(p1, img)
            pm.Size = New Size(nntuika(3) * GuideMargin, nntuika(4) * GuideMargin)
            pm.Name = nntuika(5) & "," & nntuika(6) & "," & nntuika(7) & "," & nntuika(8) & "," & nntuika(9) & "," & nntuika(10) & "," & fpath

            Dim bright As New BrightnessFilter(0)
            pm.Angle = nntuika(10)

            pm.Filters.Add(bright) 'フィルタの追加です。
            Dim brightDOp As New BrightnessDragOperation(bright)

            ' Disabled, with no click handler.
            pm.Enabled = False

            pm.FilterOperations.Add(brightDOp) 'フィルタの追加です。

            LayerControl1.Layer.Items.Insert(0, pm)
            '------------------------------------------


            ReDim nntuika(20)

        End If




goto3:
        '###############################################
        '###############################################
        '###############################################



        If loadfr2c(LabelPageSize) = 1 Then


            ' Kind 6 at index 0, guarded by loadfr2c; an empty record clears the flag and jumps to
            ' goto4.
            If rdata(LabelPageSize, 6, 0) = "" Then
                loadfr2c(LabelPageSize) = 0
                GoTo goto4

            End If


            ol = 1
            aka = rdata(LabelPageSize, 6, 0)

            For i = 1 To Len(aka)

                If "," = Mid(aka, i, 1) Then
                    ol = ol + 1
                Else
                    nntuika(ol) = nntuika(ol) & Mid(aka, i, 1)
                End If

            Next


            '------------------------------------------
            Dim fpath As String
            fpath = nntuika(11)

            If System.IO.File.Exists(fpath) = True Then
            Else

                fpath = sapa & "\Background\Square\背景色\2silver_s.jpg"
            End If


            gmcun = nntuika(9)
            UpdateMemoryCounter()


            If gmcun = 0 Then

                If loaddatef = 0 Then
                    MessageBox.Show("メモリエラーが起こる可能性があります、画像を減らして下さい。")

                End If
            End If

            '------------------------------------------
            Dim img As Image
            img = Bitmap.FromFile(fpath)

            Dim p1 As Point = New Point(nntuika(1) * GuideMargin, nntuika(2) * GuideMargin)
            Dim pm As New ImageLayer(p1, img)
            pm.Size = New Size(nntuika(3) * GuideMargin, nntuika(4) * GuideMargin)
            pm.Name = nntuika(5) & "," & nntuika(6) & "," & nntuika(7) & "," & nntuika(8) & "," & nntuika(9) & "," & nntuika(10) & "," & fpath

            Dim bright As New BrightnessFilter(0)
            pm.Angle = nntuika(10)

            pm.Filters.Add(bright) 'フィルタの追加です。
            Dim brightDOp As New BrightnessDragOperation(bright)

            ' Disabled, with no click handler.
            pm.Enabled = False

            pm.FilterOperations.Add(brightDOp) 'フィルタの追加です。

            LayerControl1.Layer.Items.Insert(0, pm)
            '------------------------------------------


            ReDim nntuika(20)

        End If
goto4:
        '###############################################
        '###############################################
        '###############################################

        si = LoadGuideCount(LabelPageSize)
        ' Guide records (kind 7) use the same backward walk, insert-at-0 ordering and interactive
        ' setup as photo records, so they end up in stored order ahead of all earlier layers.
        Do While si <> 0

            ol = 1
            If rdata(LabelPageSize, 7, si - 1) = "" Then
                Exit Do
            End If
            aka = rdata(LabelPageSize, 7, si - 1)
            For i = 1 To Len(aka)

                If "," = Mid(aka, i, 1) Then
                    ol = ol + 1
                Else
                    nntuika(ol) = nntuika(ol) & Mid(aka, i, 1)
                End If

            Next


            '------------------------------------------
            Dim fpath As String
            fpath = nntuika(11)

            If System.IO.File.Exists(fpath) = True Then
            Else

                fpath = sapa & "\Background\Square\背景色\2silver_s.jpg"
            End If

            ' Same memory bookkeeping as the photo records.
            gmcun = nntuika(9)
            UpdateMemoryCounter()
            If gmcun = 0 Then
                If loaddatef = 0 Then
                    MessageBox.Show("メモリエラーが起こる可能性があります、画像を減らして下さい。")
                End If
            End If

            Dim img As Image
            img = Bitmap.FromFile(fpath)
            Dim p1 As Point = New Point(nntuika(1) * GuideMargin, nntuika(2) * GuideMargin)
            Dim pm As New ImageLayer(p1, img)
            pm.Size = New Size(nntuika(3) * GuideMargin, nntuika(4) * GuideMargin)
            pm.Name = nntuika(5) & "," & nntuika(6) & "," & nntuika(7) & "," & nntuika(8) & "," & nntuika(9) & "," & nntuika(10) & "," & fpath

            Dim bright As New BrightnessFilter(0)


            pm.Angle = nntuika(10)


            pm.Filters.Add(bright) 'フィルタの追加です。
            Dim brightDOp As New BrightnessDragOperation(bright)
            ' These layers get the same contrast and brightness drag behaviour as photos.
            brightDOp.DragChangeProperty(MouseButtons.Left, DragType.None) = BrightnessProperty.ContrastAndBrightness
            brightDOp.DragChangeProperty(MouseButtons.Left, DragType.DragLayerX) = BrightnessProperty.ContrastAndBrightness
            pm.FilterOperations.Add(brightDOp) 'フィルタの追加です。

            ' Placed at index 0, ahead of the disabled single-record layers loaded above.
            LayerControl1.Layer.Items.Insert(0, pm)

            AddHandler pm.MouseClick, AddressOf LayerControl1_MouseClick1
            LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DownOperation = LayerMouseDownUp.MouseupSelect
            LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragXOperation = LayerMouseDrag.DragLayerX
            LayerControl1.MouseOperations.LayerOperation.Buttons(MouseButtons.Left).DragYOperation = LayerMouseDrag.DragLayerY

            ReDim nntuika(20)
            si = si - 1

        Loop

        '###############################################
        '###############################################
        '###############################################
        If LoadBorderLeftCount(LabelPageSize) = 1 Then


            ' Kind 8 at index 0, guarded by LoadBorderLeftCount, which is cleared when the record
            ' is empty.
            If rdata(LabelPageSize, 8, 0) = "" Then

                LoadBorderLeftCount(LabelPageSize) = 0
                GoTo goto6

            End If


            ol = 1
            aka = rdata(LabelPageSize, 8, 0)

            For i = 1 To Len(aka)

                If "," = Mid(aka, i, 1) Then
                    ol = ol + 1
                Else
                    nntuika(ol) = nntuika(ol) & Mid(aka, i, 1)
                End If

            Next


            '------------------------------------------
            Dim fpath As String
            fpath = nntuika(11)

            If System.IO.File.Exists(fpath) = True Then
            Else

                fpath = sapa & "\Background\Square\背景色\2silver_s.jpg"
            End If


            gmcun = nntuika(9)
            UpdateMemoryCounter()

            If gmcun = 0 Then
                If loaddatef = 0 Then
                    MessageBox.Show("メモリエラーが起こる可能性があります、画像を減らして下さい。")
                End If
            End If
            '------------------------------------------

            Dim img As Image
            img = Bitmap.FromFile(fpath)

            Dim p1 As Point = New Point(nntuika(1) * GuideMargin, nntuika(2) * GuideMargin)

            Dim pm As New ImageLayer(p1, img)
            pm.Size = New Size(nntuika(3) * GuideMargin, nntuika(4) * GuideMargin)
            pm.Name = nntuika(5) & "," & nntuika(6) & "," & nntuika(7) & "," & nntuika(8) & "," & nntuika(9) & "," & nntuika(10) & "," & fpath

            Dim bright As New BrightnessFilter(0)

            pm.Angle = nntuika(10)

            pm.Filters.Add(bright) 'フィルタの追加です。
            Dim brightDOp As New BrightnessDragOperation(bright)

            ' Disabled, with no click handler.
            pm.Enabled = False


            pm.FilterOperations.Add(brightDOp) 'フィルタの追加です。

            LayerControl1.Layer.Items.Insert(0, pm)
            '------------------------------------------


            ReDim nntuika(20)

        End If
goto6:
        '###############################################
        '###############################################
        '###############################################





        If LoadBorderRightCount(LabelPageSize) = 1 Then


            ' Kind 9 at index 0, guarded by LoadBorderRightCount.
            If rdata(LabelPageSize, 9, 0) = "" Then
                LoadBorderRightCount(LabelPageSize) = 0
                GoTo goto7

            End If

            ol = 1
            aka = rdata(LabelPageSize, 9, 0)

            For i = 1 To Len(aka)

                If "," = Mid(aka, i, 1) Then
                    ol = ol + 1
                Else
                    nntuika(ol) = nntuika(ol) & Mid(aka, i, 1)
                End If

            Next


            '------------------------------------------
            Dim fpath As String
            fpath = nntuika(11)

            If System.IO.File.Exists(fpath) = True Then
            Else

                fpath = sapa & "\Background\Square\背景色\2silver_s.jpg"
            End If


            gmcun = nntuika(9)
            UpdateMemoryCounter()

            If gmcun = 0 Then
                If loaddatef = 0 Then
                    MessageBox.Show("メモリエラーが起こる可能性があります、画像を減らして下さい。")
                End If
            End If

            Dim img As Image
            img = Bitmap.FromFile(fpath)

            Dim p1 As Point = New Point(nntuika(1) * GuideMargin, nntuika(2) * GuideMargin)
            Dim pm As New ImageLayer(p1, img)
            pm.Size = New Size(nntuika(3) * GuideMargin, nntuika(4) * GuideMargin)
            pm.Name = nntuika(5) & "," & nntuika(6) & "," & nntuika(7) & "," & nntuika(8) & "," & nntuika(9) & "," & nntuika(10) & "," & fpath

            Dim bright As New BrightnessFilter(0)
            pm.Angle = nntuika(10)

            pm.Filters.Add(bright) 'フィルタの追加です。
            Dim brightDOp As New BrightnessDragOperation(bright)

            ' Disabled, with no click handler.
            pm.Enabled = False

            pm.FilterOperations.Add(brightDOp) 'フィルタの追加です。

            LayerControl1.Layer.Items.Insert(0, pm)
            '------------------------------------------


            ReDim nntuika(20)

        End If

goto7:
        '###############################################
        '###############################################
        '###############################################

        If LoadBorderGuideLeftCount(LabelPageSize) = 1 Then


            ' Kind 10 at index 0, guarded by LoadBorderGuideLeftCount.
            If rdata(LabelPageSize, 10, 0) = "" Then
                LoadBorderGuideLeftCount(LabelPageSize) = 0
                GoTo goto8

            End If

            ol = 1
            aka = rdata(LabelPageSize, 10, 0)

            For i = 1 To Len(aka)

                If "," = Mid(aka, i, 1) Then
                    ol = ol + 1
                Else
                    nntuika(ol) = nntuika(ol) & Mid(aka, i, 1)
                End If

            Next


            '------------------------------------------
            Dim fpath As String
            fpath = nntuika(11)

            If System.IO.File.Exists(fpath) = True Then
            Else

                fpath = sapa & "\Background\Square\背景色\2silver_s.jpg"
            End If

            gmcun = nntuika(9)
            UpdateMemoryCounter()
            If gmcun = 0 Then
                If loaddatef = 0 Then
                    MessageBox.Show("メモリエラーが起こる可能性があります、画像を減らして下さい。")
                End If
            End If
            '------------------------------------------
            Dim img As Image
            img = Bitmap.FromFile(fpath)

            Dim p1 As Point = New Point(nntuika(1) * GuideMargin, nntuika(2) * GuideMargin)
            Dim pm As New ImageLayer(p1, img)
            pm.Size = New Size(nntuika(3) * GuideMargin, nntuika(4) * GuideMargin)
            pm.Name = nntuika(5) & "," & nntuika(6) & "," & nntuika(7) & "," & nntuika(8) & "," & nntuika(9) & "," & nntuika(10) & "," & fpath

            Dim bright As New BrightnessFilter(0)
            pm.Angle = nntuika(10)

            pm.Filters.Add(bright) 'フィルタの追加です。
            Dim brightDOp As New BrightnessDragOperation(bright)

            ' Disabled, with no click handler.
            pm.Enabled = False

            pm.FilterOperations.Add(brightDOp) 'フィルタの追加です。

            LayerControl1.Layer.Items.Insert(0, pm)
            '------------------------------------------


            ReDim nntuika(20)

        End If

goto8:
        '###############################################
        '###############################################
        '###############################################



        If LoadBorderGuideRightCount(LabelPageSize) = 1 Then


            ' Kind 11 at index 0, guarded by LoadBorderGuideRightCount. Being inserted last, it
            ' ends up at the very front of the list.
            If rdata(LabelPageSize, 11, 0) = "" Then
                LoadBorderGuideRightCount(LabelPageSize) = 0

                GoTo goto9

            End If

            ol = 1
            aka = rdata(LabelPageSize, 11, 0)

            For i = 1 To Len(aka)

                If "," = Mid(aka, i, 1) Then
                    ol = ol + 1
                Else
                    nntuika(ol) = nntuika(ol) & Mid(aka, i, 1)
                End If

            Next


            '------------------------------------------
            Dim fpath As String
            fpath = nntuika(11)

            If System.IO.File.Exists(fpath) = True Then
            Else

                fpath = sapa & "\Background\Square\背景色\2silver_s.jpg"
            End If


            gmcun = nntuika(9)
            UpdateMemoryCounter()

            If gmcun = 0 Then
                If loaddatef = 0 Then
                    MessageBox.Show("メモリエラーが起こる可能性があります、画像を減らして下さい。")
                End If
            End If

            Dim img As Image
            img = Bitmap.FromFile(fpath)

            Dim p1 As Point = New Point(nntuika(1) * GuideMargin, nntuika(2) * GuideMargin)
            Dim pm As New ImageLayer(p1, img)
            pm.Size = New Size(nntuika(3) * GuideMargin, nntuika(4) * GuideMargin)
            pm.Name = nntuika(5) & "," & nntuika(6) & "," & nntuika(7) & "," & nntuika(8) & "," & nntuika(9) & "," & nntuika(10) & "," & fpath

            Dim bright As New BrightnessFilter(0)
            pm.Angle = nntuika(10)

            pm.Filters.Add(bright) 'フィルタの追加です。
            Dim brightDOp As New BrightnessDragOperation(bright)

            ' Disabled, with no click handler.
            pm.Enabled = False

            pm.FilterOperations.Add(brightDOp) 'フィルタの追加です。

            LayerControl1.Layer.Items.Insert(0, pm)
            '------------------------------------------


            ReDim nntuika(20)

        End If

goto9:
        '###############################################
        '###############################################
        '###############################################
        GC.Collect()

        '-----------------------------------------
        info1.Visible = False
        ' Restores the normal panels: the loading text is hidden and info3 to info6 are shown
        ' again.
        info2.Visible = False
        info3.Visible = True
        info4.Visible = True
        info5.Visible = True
        info6.Visible = True
        info1.Update()
        info2.Update()
        '-----------------------------------------

        If CheckBox7.Checked Then
            ' The grid layer's visibility follows CheckBox7. Only layers named "grid" are touched.
            For Each lay As Layer In LayerControl1.Layer.Items
                If lay.Name = "grid" Then
                    lay.Visible = True
                End If
            Next
        ElseIf Not CheckBox7.Checked Then
            For Each lay As Layer In LayerControl1.Layer.Items
                If lay.Name = "grid" Then
                    lay.Visible = False
                End If
            Next
        End If
        ' The default cursor is restored only when the method reaches this point. If any earlier
        ' step throws, the wait cursor and the loading panels stay on screen.
        Me.Cursor = Cursors.Default

    End Sub

End Class
