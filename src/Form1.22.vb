' Handles spread selection and frame placement in a page-layout editor. The PictureBox2 click
' first removes the current spread's frame layer, which is the layer whose name starts with "6".
' If Label14 holds a pending file path, it then loads that file into the preview and, in the frame
' group, inserts a disabled image layer sized from photo or header dimensions. It records that
' layer's unscaled geometry in rdata and sets loadfr2c. Layer names are comma-separated field
' strings; several handlers split them into the 1-based array hzs to decide which layers to act
' on. Each GSBP handler calls savelf while LabelPageSize still names the old spread, then switches
' spreads, reloads and updates the page labels.
Imports Newtone.ImageKit
Imports Newtone.ImageKit.File
Imports System.Drawing.Image
Imports System.Drawing.Drawing2D
Imports Newtone.ImageKit.Win.ImageKit
Imports Jiun.Windows.Forms
Imports Jiun.Windows.Forms.Layer
Imports System.Math
Imports System
Imports System.ServiceProcess
Imports Microsoft.Win32
Imports C1.C1Pdf
Imports Newtone.ImageKit.Win.Thumbnail

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clicking the preview clears the current spread's frame layer first and only then looks at
    ''' Label14. With Label14 empty the method returns at 61 after the removal, so the click acts as
    ''' a clear-frame action. Label14 is emptied at the end, so a second click without choosing a
    ''' new file removes the frame just added.
    ''' </summary>
    Private Sub PictureBox2_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        Dim cfp As Integer
        CaptionFlag = 0
        LayerControl1.Layer.UnSelect()
        ' The old preview bitmap is disposed before the reference is dropped, so its file and
        ' memory are released at once rather than at garbage collection.
        If PictureBox2.Image IsNot Nothing Then PictureBox2.Image.Dispose()
        PictureBox2.Image = Nothing
        If RefusedForZeroSize() Then Exit Sub
        Try
            ' The loop splits each name into hzs(1), hzs(2) and so on, with cfp as the 1-based
            ' field index. For "6,0,800,350,12345,0,C:\a.png", hzs(1) is "6", hzs(5) is "12345"
            ' and hzs(7) is the path. hzs has slots 0 to 20, so names must stay within 20 fields,
            ' commas inside the path included.
            For Each cflyer As Jiun.Windows.Forms.Layer In LayerControl1.Layer.Items
                ' Unnamed layers have no fields and are skipped by jumping straight to Next.
                If cflyer.Name = "" Then
                    GoTo pichk
                End If
                Dim hzs(20) As String
                Dim cflyerst As String
                Dim lpss As Integer
                cfp = 1
                cflyerst = cflyer.Name
                For lpss = 1 To Len(cflyerst)
                    If "," = Mid(cflyerst, lpss, 1) Then
                        cfp += 1
                    Else
                        hzs(cfp) = hzs(cfp) & Mid(cflyerst, lpss, 1)
                    End If
                Next
                ' "6" in field 1 is the tag written at 127 for frame layers. Only the first match
                ' is removed: the GoTo leaves the loop, so enumeration does not continue over a
                ' collection that has just changed.
                If hzs(1) = "6" Then
                    ' The layer is selected so that SelectedLayerRemove targets it. loadfr2c and
                    ' rdata slot 6 are reset so the page no longer records a frame.
                    cflyer.Selected = True
                    loadfr2c(LabelPageSize) = 0
                    LayerControl1.Layer.SelectedLayerRemove()
                    ' Field 5 holds the ImageKit1.ImageSize stored when the frame was added, so
                    ' subtracting it takes that image's share back out of MemoryCounter, clamped
                    ' at 0. For example, 30000 minus "12345" gives 17655; the string converts
                    ' implicitly.
                    MemoryCounter = MemoryCounter - hzs(5)
                    If MemoryCounter <= 0 Then MemoryCounter = 0
                    rdata(LabelPageSize, 6, 0) = ""
                    ReDim hzs(20)
                    GoTo pichk2
                End If
                ReDim hzs(20)
pichk:
            Next
pichk2:

        Finally
        End Try
        ' No pending path: stop here, after any old frame has already been removed.
        If Label14.Text = "" Then
            Exit Sub
        End If
        With PictureBox2
            .SizeMode = PictureBoxSizeMode.StretchImage
            ' "白" and "白ぼかし" pick Label53 only in the frame group. The test at 75 must stay
            ' identical so the preview and the layer use the same file.
            If GroupBox5.Text = "フレーム" And (ComboBox6.Text = "白" Or ComboBox6.Text = "白ぼかし") Then
                .Image = FromFile(Label53.Text)
            Else
                .Image = FromFile(Label14.Text)
            End If
        End With
        ' Label31 keeps the chosen path after Label14 is cleared at the end.
        Label31.Text = Label14.Text
        Dim lyfn As String
        If GroupBox5.Text = "フレーム" And (ComboBox6.Text = "白" Or ComboBox6.Text = "白ぼかし") Then
            lyfn = Label53.Text
        Else
            lyfn = Label31.Text
        End If
        Dim gimg0 As Image
        ' A second Image is loaded from the same file so the layer owns a bitmap separate from the
        ' preview's. It is disposed only on the error path and in the non-frame branch; otherwise
        ' it stays with the layer.
        gimg0 = Image.FromFile(lyfn)
        ' gmcun is read from ImageKit1.ImageSize before UpdateMemoryCounter runs. A zero value is
        ' treated as a likely memory error, and the preview and pending path are cleared without
        ' inserting anything.
        gmcun = ImageKit1.ImageSize
        UpdateMemoryCounter()
        If gmcun = 0 Then
            MessageBox.Show("メモリエラーが起こる可能性があります、他のファイルを削除して貼り付け下さい。")
            PictureBox2.Image = Nothing
            gimg0.Dispose()
            Label14.Text = ""
            Exit Sub
        End If
        gload()
        Dim cfh, cfw As Integer
        ImageKitThumb1.DeSelectImage(Label25.Text)
        ' Sets the layer's start point in guide pixels. Example with PhotoWidth 200, PhotoHeight
        ' 300 and GuideMargin 2: half-size gives cfw 200 and cfh 300, and ProductKind 4 adds 33*2,
        ' giving cfw 266. Other sizes start at the top edge (cfh 0). The Double results round to
        ' the nearest Integer on assignment.
        If ComboBox5.Text = "ハーフサイズ" Then
            If ProductKind = 4 Then
                cfh = PhotoHeight / 2 * GuideMargin
                cfw = PhotoWidth / 2 * GuideMargin + 33 * GuideMargin
            Else
                cfh = PhotoHeight / 2 * GuideMargin
                cfw = PhotoWidth / 2 * GuideMargin
            End If
        Else
            cfw = PhotoWidth / 2 * GuideMargin
            cfh = 0
        End If
        Dim draglayer As Jiun.Windows.Forms.ImageLayer = New Jiun.Windows.Forms.ImageLayer(New Point(cfw, cfh), gimg0)
        ' LabelPageSize 26 uses header dimensions, full or half width depending on CheckBox8.
        ' Other spreads use the full photo when CheckBox8 is checked, a half-width, half-height
        ' block 2 pixels taller for "ハーフサイズ", and otherwise half width at full height. For
        ' ProductKind 4 the half-size width loses the 66 the start point gained, so the example
        ' width becomes 200 - 66 = 134.
        If LabelPageSize = 26 Then
            If CheckBox8.Checked = True Then
                draglayer.Size = New Size(HeaderWidth * GuideMargin, HeaderHeight * GuideMargin)
            Else
                draglayer.Size = New Size(HeaderWidth / 2 * GuideMargin, HeaderHeight * GuideMargin)
            End If
        Else
            If CheckBox8.Checked = True Then
                draglayer.Size = New Size(PhotoWidth * GuideMargin, PhotoHeight * GuideMargin)
            ElseIf ComboBox5.Text = "ハーフサイズ" Then
                If ProductKind = 4 Then
                    draglayer.Size = New Size(PhotoWidth / 2 * GuideMargin - 33 * GuideMargin, PhotoHeight / 2 * GuideMargin + 2)
                Else
                    draglayer.Size = New Size(PhotoWidth / 2 * GuideMargin, PhotoHeight / 2 * GuideMargin + 2)
                End If
            Else
                draglayer.Size = New Size(PhotoWidth / 2 * GuideMargin, PhotoHeight * GuideMargin)
            End If
        End If
        ' Only the frame group inserts the layer. In other groups the layer is built but not
        ' added, and its image is released at 134.
        If GroupBox5.Text = "フレーム" Then
            ' The name fields are: tag "6", 0, image width, horizontal dpi, image size (read back
            ' at 47), 0, and finally the file path. The path is field 7 only while it contains no
            ' commas.
            draglayer.Name = "6,0," & ImageKit1.ImageWidth & "," & ImageKit1.Xdpi & "," & ImageKit1.ImageSize & ",0," & lyfn
            draglayer.Angle = 0
            draglayer.Enabled = False
            ' The index is counted back from the end of the list. With 20 items and a sum of 3
            ' across the five per-page counters, the layer goes to 20 - (8 + 3) = 9, leaving the
            ' last 11 items after it. The counters must match the layers actually present, or the
            ' index shifts or falls out of range.
            LayerControl1.Layer.Items.Insert(LayerControl1.Layer.Items.Count - (8 + LoadTotalCount(LabelPageSize) + LoadPhotoCount(LabelPageSize) + loadfl1c(LabelPageSize) + loadfl2c(LabelPageSize) + loadfr1c(LabelPageSize)), draglayer)
            loadfr2c(LabelPageSize) = 1
            ' The stored rectangle is divided by GuideMargin, so X 200 with GuideMargin 2 is saved
            ' as 100, followed by the full name. Slot 6 is the same one cleared at 49 when the
            ' frame is removed.
            rdata(LabelPageSize, 6, 0) = (draglayer.ClientRectangle.X / GuideMargin) & "," & (draglayer.ClientRectangle.Y / GuideMargin) & "," & (draglayer.Size.Width / GuideMargin) & "," & (draglayer.Size.Height / GuideMargin) & "," & draglayer.Name
        Else
            gimg0.Dispose()
        End If
        Label14.Text = ""
        ' Forces a garbage collection so the bitmaps released above are reclaimed promptly.
        GC.Collect()
    End Sub
    ''' <summary>
    ''' Moves every named layer whose first two fields are "1" and "2" up by one pixel.
    ''' GcShapeButton13_Click below runs the same loop but moves them down.
    ''' </summary>
    Private Sub GcShapeButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For Each cflyer As Jiun.Windows.Forms.Layer In LayerControl1.Layer.Items
            If cflyer.Name = "" Then
                GoTo llpnext
            End If
            Dim hzs(20) As String
            Dim cflyerst As String
            Dim lpss, cfp As Integer
            cfp = 1
            cflyerst = cflyer.Name
            For lpss = 1 To Len(cflyerst)
                If "," = Mid(cflyerst, lpss, 1) Then
                    cfp += 1
                Else
                    hzs(cfp) = hzs(cfp) & Mid(cflyerst, lpss, 1)
                End If
            Next
            ' Fields are compared as whole strings, so a second field of "20" does not match "2".
            If hzs(1) = "1" And hzs(2) = "2" Then
                cflyer.Location = New Point(cflyer.Location.X, cflyer.Location.Y - 1)
            End If
            ReDim hzs(20)
llpnext:
        Next

    End Sub

    ''' <summary>
    ''' Mirror of the handler above: Y grows by one, moving matching layers one pixel down.
    ''' </summary>
    Private Sub GcShapeButton13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For Each cflyer As Jiun.Windows.Forms.Layer In LayerControl1.Layer.Items
            If cflyer.Name = "" Then
                GoTo llpnext
            End If
            Dim hzs(20) As String
            Dim cflyerst As String
            Dim lpss, cfp As Integer
            cfp = 1
            cflyerst = cflyer.Name
            For lpss = 1 To Len(cflyerst)
                If "," = Mid(cflyerst, lpss, 1) Then
                    cfp += 1
                Else
                    hzs(cfp) = hzs(cfp) & Mid(cflyerst, lpss, 1)
                End If
            Next
            If hzs(1) = "1" And hzs(2) = "2" Then
                cflyer.Location = New Point(cflyer.Location.X, cflyer.Location.Y + 1)
            End If
            ReDim hzs(20)
llpnext:
        Next

    End Sub
    ''' <summary>
    ''' This handler and the six below only set the shared flag gccol to 1, whether the picker or
    ''' checkbox is entered or clicked. None of them clears it.
    ''' </summary>
    Private Sub GcColorPicker1_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        gccol = 1
    End Sub

    Private Sub GcColorPicker1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        gccol = 1
    End Sub

    Private Sub CheckBox4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        gccol = 1
    End Sub

    Private Sub CheckBox5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        gccol = 1
    End Sub

    Private Sub CheckBox6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        gccol = 1
    End Sub
    Private Sub GcFontPicker1_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        gccol = 1
    End Sub

    Private Sub GcFontPicker1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        gccol = 1
    End Sub

    Private Sub Splitter1_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs)

    End Sub

    ''' <summary>
    ''' Ends text editing: deselects layers first, resets the text box, the number box and three
    ''' checkboxes, hides Panel5, shows the tab control again and clears the main status label.
    ''' </summary>
    Private Sub kakutei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kakutei.Click
        LayerControl1.Layer.UnSelect()
        TextBox3.Text = ""
        NumericUpDown3.Value = 0
        CheckBox4.Checked = False
        CheckBox5.Checked = False
        CheckBox6.Checked = False
        Panel5.Visible = False
        GcTabControl1.Visible = True
        Mmain.ToolStripStatusLabel.Text = ""
    End Sub

    ''' <summary>
    ''' The delete menu item delegates entirely to dlayer.
    ''' </summary>
    Private Sub sakujyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteMenuItem.Click
        dlayer()
    End Sub
    ''' <summary>
    ''' savelf must run before LabelPageSize is assigned, because it sees the previous spread's
    ''' number. pageset then uses the new number and the button's Left through pagesetl, followed by
    ''' setps and loaddeta2. Spread n labels pages 2n-2 and 2n-1; GSBP5, for instance, shows 8 and
    ''' 9.
    ''' </summary>
    Private Sub GSBP1_MouseDown(sender As Object, e As MouseEventArgs) Handles GSBP1.MouseDown
        savelf()
        LabelPageSize = 1
        pagesetl = GSBP1.Left
        pageset()
        ' Spread 1 has page 1 only, on the second label pair. The first pair shows PhotoCount when
        ' ProductKind is 3, a fixed "20ページ" when PaperType is 7, and is blank otherwise;
        ' ProductKind is tested first.
        If ProductKind = 3 Then
            Label18.Text = PhotoCount & "ページ"
            Label32.Text = "1ページ"
            Label46.Text = PhotoCount & "ページ"
            Label45.Text = "1ページ"
        ElseIf PaperType = 7 Then
            Label18.Text = "20ページ"
            Label32.Text = "1ページ"
            Label46.Text = "20ページ"
            Label45.Text = "1ページ"
        Else
            Label18.Text = ""
            Label32.Text = "1ページ"
            Label46.Text = ""
            Label45.Text = "1ページ"
        End If
        setps()
        loaddeta2()
        ' A right click also sets CaptionAreaFlag to this spread's number and calls setutools,
        ' after the spread has been loaded.
        If e.Button = MouseButtons.Right Then
            CaptionAreaFlag = 1
            setutools()
        End If
    End Sub
    ''' <summary>
    ''' Both ProductKind branches set identical texts here and in the handlers through GSBP8, so the
    ''' labels do not depend on ProductKind.
    ''' </summary>
    Private Sub GSBP2_MouseDown(sender As Object, e As MouseEventArgs) Handles GSBP2.MouseDown
        savelf()
        LabelPageSize = 2
        pagesetl = GSBP2.Left
        pageset()
        If ProductKind = 3 Then
            Label18.Text = "2ページ"
            Label32.Text = "3ページ"
            Label46.Text = "2ページ"
            Label45.Text = "3ページ"
        Else
            Label18.Text = "2ページ"
            Label32.Text = "3ページ"
            Label46.Text = "2ページ"
            Label45.Text = "3ページ"
        End If
        setps()
        loaddeta2()
        If e.Button = MouseButtons.Right Then
            CaptionAreaFlag = 2
            setutools()
        End If
    End Sub
    Private Sub GSBP3_MouseDown(sender As Object, e As MouseEventArgs) Handles GSBP3.MouseDown
        savelf()
        LabelPageSize = 3
        pagesetl = GSBP3.Left
        pageset()
        If ProductKind = 3 Then
            Label18.Text = "4ページ"
            Label32.Text = "5ページ"
            Label46.Text = "4ページ"
            Label45.Text = "5ページ"
        Else
            Label18.Text = "4ページ"
            Label32.Text = "5ページ"
            Label46.Text = "4ページ"
            Label45.Text = "5ページ"
        End If
        setps()
        loaddeta2()
        If e.Button = MouseButtons.Right Then
            CaptionAreaFlag = 3
            setutools()
        End If
    End Sub
    Private Sub GSBP4_MouseDown(sender As Object, e As MouseEventArgs) Handles GSBP4.MouseDown
        savelf()
        LabelPageSize = 4
        pagesetl = GSBP4.Left
        pageset()
        If ProductKind = 3 Then
            Label18.Text = "6ページ"
            Label32.Text = "7ページ"
            Label46.Text = "6ページ"
            Label45.Text = "7ページ"
        Else
            Label18.Text = "6ページ"
            Label32.Text = "7ページ"
            Label46.Text = "6ページ"
            Label45.Text = "7ページ"
        End If
        setps()
        loaddeta2()
        If e.Button = MouseButtons.Right Then
            CaptionAreaFlag = 4
            setutools()
        End If
    End Sub
    Private Sub GSBP5_MouseDown(sender As Object, e As MouseEventArgs) Handles GSBP5.MouseDown
        savelf()
        LabelPageSize = 5
        pagesetl = GSBP5.Left
        pageset()
        If ProductKind = 3 Then
            Label18.Text = "8ページ"
            Label32.Text = "9ページ"
            Label46.Text = "8ページ"
            Label45.Text = "9ページ"
        Else
            Label18.Text = "8ページ"
            Label32.Text = "9ページ"
            Label46.Text = "8ページ"
            Label45.Text = "9ページ"
        End If
        setps()
        loaddeta2()
        If e.Button = MouseButtons.Right Then
            CaptionAreaFlag = 5
            setutools()
        End If
    End Sub
    Private Sub GSBP6_MouseDown(sender As Object, e As MouseEventArgs) Handles GSBP6.MouseDown
        savelf()
        LabelPageSize = 6
        pagesetl = GSBP6.Left
        pageset()
        If ProductKind = 3 Then
            Label18.Text = "10ページ"
            Label32.Text = "11ページ"
            Label46.Text = "10ページ"
            Label45.Text = "11ページ"
        Else
            Label18.Text = "10ページ"
            Label32.Text = "11ページ"
            Label46.Text = "10ページ"
            Label45.Text = "11ページ"
        End If
        setps()
        loaddeta2()
        If e.Button = MouseButtons.Right Then
            CaptionAreaFlag = 6
            setutools()
        End If
    End Sub

    Private Sub GSBP7_MouseDown(sender As Object, e As MouseEventArgs) Handles GSBP7.MouseDown
        savelf()
        LabelPageSize = 7
        pagesetl = GSBP7.Left
        pageset()
        If ProductKind = 3 Then
            Label18.Text = "12ページ"
            Label32.Text = "13ページ"
            Label46.Text = "12ページ"
            Label45.Text = "13ページ"
        Else
            Label18.Text = "12ページ"
            Label32.Text = "13ページ"
            Label46.Text = "12ページ"
            Label45.Text = "13ページ"
        End If
        setps()
        loaddeta2()
        If e.Button = MouseButtons.Right Then
            CaptionAreaFlag = 7
            setutools()
        End If
    End Sub

    Private Sub GSBP8_MouseDown(sender As Object, e As MouseEventArgs) Handles GSBP8.MouseDown
        savelf()
        LabelPageSize = 8
        pagesetl = GSBP8.Left
        pageset()
        If ProductKind = 3 Then
            Label18.Text = "14ページ"
            Label32.Text = "15ページ"
            Label46.Text = "14ページ"
            Label45.Text = "15ページ"
        Else
            Label18.Text = "14ページ"
            Label32.Text = "15ページ"
            Label46.Text = "14ページ"
            Label45.Text = "15ページ"
        End If
        setps()
        loaddeta2()
        If e.Button = MouseButtons.Right Then
            CaptionAreaFlag = 8
            setutools()
        End If
    End Sub

    ''' <summary>
    ''' From spread 9 on, the spread's first page is the last one when PhotoCount equals its number,
    ''' and the second label pair is then blanked. With PhotoCount 16, spread 9 shows "16ページ" with
    ''' an empty partner.
    ''' </summary>
    Private Sub GSBP9_MouseDown(sender As Object, e As MouseEventArgs) Handles GSBP9.MouseDown
        savelf()
        LabelPageSize = 9
        pagesetl = GSBP9.Left
        pageset()
        If PhotoCount = 16 Then
            Label18.Text = "16ページ"
            Label32.Text = ""
            Label46.Text = "16ページ"
            Label45.Text = ""
        Else
            Label18.Text = "16ページ"
            Label32.Text = "17ページ"
            Label46.Text = "16ページ"
            Label45.Text = "17ページ"
        End If
        setps()
        loaddeta2()
        If e.Button = MouseButtons.Right Then
            CaptionAreaFlag = 9
            setutools()
        End If
    End Sub

    ''' <summary>
    ''' Same last-page rule, here tested against a PhotoCount of 18.
    ''' </summary>
    Private Sub GSBP10_MouseDown(sender As Object, e As MouseEventArgs) Handles GSBP10.MouseDown
        savelf()
        LabelPageSize = 10
        pagesetl = GSBP10.Left
        pageset()
        If PhotoCount = 18 Then
            Label18.Text = "18ページ"
            Label32.Text = ""
            Label46.Text = "18ページ"
            Label45.Text = ""
        Else
            Label18.Text = "18ページ"
            Label32.Text = "19ページ"
            Label46.Text = "18ページ"
            Label45.Text = "19ページ"
        End If
        setps()
        loaddeta2()
        If e.Button = MouseButtons.Right Then
            CaptionAreaFlag = 10
            setutools()
        End If
    End Sub
    Private Sub GSBP11_MouseDown(sender As Object, e As MouseEventArgs) Handles GSBP11.MouseDown
        savelf()
        LabelPageSize = 11
        pagesetl = GSBP11.Left
        pageset()
        If PhotoCount = 20 Then
            Label18.Text = "20ページ"
            Label32.Text = ""
            Label46.Text = "20ページ"
            Label45.Text = ""
        Else
            Label18.Text = "20ページ"
            Label32.Text = "21ページ"
            Label46.Text = "20ページ"
            Label45.Text = "21ページ"
        End If
        setps()
        loaddeta2()
        If e.Button = MouseButtons.Right Then
            CaptionAreaFlag = 11
            setutools()
        End If
    End Sub

    Private Sub GSBP12_MouseDown(sender As Object, e As MouseEventArgs) Handles GSBP12.MouseDown
        savelf()
        LabelPageSize = 12
        pagesetl = GSBP12.Left
        pageset()
        If PhotoCount = 22 Then
            Label18.Text = "22ページ"
            Label32.Text = ""
            Label46.Text = "22ページ"
            Label45.Text = ""
        Else
            Label18.Text = "22ページ"
            Label32.Text = "23ページ"
            Label46.Text = "22ページ"
            Label45.Text = "23ページ"
        End If
        setps()
        loaddeta2()
        If e.Button = MouseButtons.Right Then
            CaptionAreaFlag = 12
            setutools()
        End If
    End Sub

    Private Sub GSBP13_MouseDown(sender As Object, e As MouseEventArgs) Handles GSBP13.MouseDown
        savelf()
        LabelPageSize = 13
        pagesetl = GSBP13.Left
        pageset()
        If PhotoCount = 24 Then
            Label18.Text = "24ページ"
            Label32.Text = ""
            Label46.Text = "24ページ"
            Label45.Text = ""
        Else
            Label18.Text = "24ページ"
            Label32.Text = "25ページ"
            Label46.Text = "24ページ"
            Label45.Text = "25ページ"
        End If
        setps()
        loaddeta2()
        If e.Button = MouseButtons.Right Then
            CaptionAreaFlag = 13
            setutools()
        End If
    End Sub
    Private Sub GSBP14_MouseDown(sender As Object, e As MouseEventArgs) Handles GSBP14.MouseDown
        savelf()
        LabelPageSize = 14
        pagesetl = GSBP14.Left
        pageset()
        If PhotoCount = 26 Then
            Label18.Text = "26ページ"
            Label32.Text = ""
            Label46.Text = "26ページ"
            Label45.Text = ""
        Else
            Label18.Text = "26ページ"
            Label32.Text = "27ページ"
            Label46.Text = "26ページ"
            Label45.Text = "27ページ"
        End If
        setps()
        loaddeta2()
        If e.Button = MouseButtons.Right Then
            CaptionAreaFlag = 14
            setutools()
        End If
    End Sub
    Private Sub GSBP15_MouseDown(sender As Object, e As MouseEventArgs) Handles GSBP15.MouseDown
        savelf()
        LabelPageSize = 15
        pagesetl = GSBP15.Left
        pageset()
        If PhotoCount = 28 Then
            Label18.Text = "28ページ"
            Label32.Text = ""
            Label46.Text = "28ページ"
            Label45.Text = ""
        Else
            Label18.Text = "28ページ"
            Label32.Text = "29ページ"
            Label46.Text = "28ページ"
            Label45.Text = "29ページ"
        End If
        setps()
        loaddeta2()
        If e.Button = MouseButtons.Right Then
            CaptionAreaFlag = 15
            setutools()
        End If
    End Sub
    ''' <summary>
    ''' Spread 16 covers pages 30 and 31; a PhotoCount of 30 blanks the second pair.
    ''' </summary>
    Private Sub GSBP16_MouseDown(sender As Object, e As MouseEventArgs) Handles GSBP16.MouseDown
        savelf()
        LabelPageSize = 16
        pagesetl = GSBP16.Left
        pageset()
        If PhotoCount = 30 Then
            Label18.Text = "30ページ"
            Label32.Text = ""
            Label46.Text = "30ページ"
            Label45.Text = ""
        Else
            Label18.Text = "30ページ"
            Label32.Text = "31ページ"
            Label46.Text = "30ページ"
            Label45.Text = "31ページ"
        End If
        setps()
        loaddeta2()
        If e.Button = MouseButtons.Right Then
            CaptionAreaFlag = 16
            setutools()
        End If
    End Sub
    Private Sub GSBP17_MouseDown(sender As Object, e As MouseEventArgs) Handles GSBP17.MouseDown
        savelf()
        LabelPageSize = 17
        pagesetl = GSBP17.Left
        pageset()
        If PhotoCount = 32 Then
            Label18.Text = "32ページ"
            Label32.Text = ""
            Label46.Text = "32ページ"
            Label45.Text = ""
        Else
            Label18.Text = "32ページ"
            Label32.Text = "33ページ"
            Label46.Text = "32ページ"
            Label45.Text = "33ページ"
        End If
        setps()
        loaddeta2()
        If e.Button = MouseButtons.Right Then
            CaptionAreaFlag = 17
            setutools()
        End If
    End Sub
    Private Sub GSBP18_MouseDown(sender As Object, e As MouseEventArgs) Handles GSBP18.MouseDown
        savelf()
        LabelPageSize = 18
        pagesetl = GSBP18.Left
        pageset()
        If PhotoCount = 34 Then
            Label18.Text = "34ページ"
            Label32.Text = ""
            Label46.Text = "34ページ"
            Label45.Text = ""
        Else
            Label18.Text = "34ページ"
            Label32.Text = "35ページ"
            Label46.Text = "34ページ"
            Label45.Text = "35ページ"
        End If
        setps()
        loaddeta2()
        If e.Button = MouseButtons.Right Then
            CaptionAreaFlag = 18
            setutools()
        End If
    End Sub
    Private Sub GSBP19_MouseDown(sender As Object, e As MouseEventArgs) Handles GSBP19.MouseDown
        savelf()
        LabelPageSize = 19
        pagesetl = GSBP19.Left
        pageset()
        If PhotoCount = 36 Then
            Label18.Text = "36ページ"
            Label32.Text = ""
            Label46.Text = "36ページ"
            Label45.Text = ""
        Else
            Label18.Text = "36ページ"
            Label32.Text = "37ページ"
            Label46.Text = "36ページ"
            Label45.Text = "37ページ"
        End If
        setps()
        loaddeta2()
        If e.Button = MouseButtons.Right Then
            CaptionAreaFlag = 19
            setutools()
        End If
    End Sub
    Private Sub GSBP20_MouseDown(sender As Object, e As MouseEventArgs) Handles GSBP20.MouseDown
        savelf()
        LabelPageSize = 20
        pagesetl = GSBP20.Left
        pageset()
        If PhotoCount = 38 Then
            Label18.Text = "38ページ"
            Label32.Text = ""
            Label46.Text = "38ページ"
            Label45.Text = ""
        Else
            Label18.Text = "38ページ"
            Label32.Text = "39ページ"
            Label46.Text = "38ページ"
            Label45.Text = "39ページ"
        End If
        setps()
        loaddeta2()
        If e.Button = MouseButtons.Right Then
            CaptionAreaFlag = 20
            setutools()
        End If
    End Sub
    ''' <summary>
    ''' Spread 21 covers pages 40 and 41; a PhotoCount of 40 makes page 40 the final one, and
    ''' CaptionAreaFlag becomes 21 on a right click.
    ''' </summary>
    Private Sub GSBP21_MouseDown(sender As Object, e As MouseEventArgs) Handles GSBP21.MouseDown
        savelf()
        LabelPageSize = 21
        pagesetl = GSBP21.Left
        pageset()
        If PhotoCount = 40 Then
            Label18.Text = "40ページ"
            Label32.Text = ""
            Label46.Text = "40ページ"
            Label45.Text = ""
        Else
            Label18.Text = "40ページ"
            Label32.Text = "41ページ"
            Label46.Text = "40ページ"
            Label45.Text = "41ページ"
        End If
        setps()
        loaddeta2()
        If e.Button = MouseButtons.Right Then
            CaptionAreaFlag = 21
            setutools()
        End If
    End Sub
End Class
