' Adds objects to the ImageKit3 editing canvas by writing a small XML annotation file in the
' startup folder and having ImageKit3 load it. loadg places the picked image or stamp in the guide
' slot chosen by GuideFormat. loadte first computes that slot's origin and size from the cline
' guide controls and the layout in ComboBox3, then places a placeholder text box and opens
' textform on it. Both read and write the shared GuideFormat, GuideXCoords and GuideYCoords
' fields, so the slot computed by loadte is what loadg later uses. UpdateMemoryCounter accepts or
' drops a pending memory amount, and setutools sets which menu items are visible.
Imports System.IO
Imports System.Text.Encoding
Imports System.Drawing.Image
Imports System.Drawing
Imports System.Drawing.Imaging
Imports Microsoft.Win32
Imports System.Drawing.Text
Imports System.Text
Imports Newtone.ImageKit.File.Collection
Imports System.Runtime.InteropServices.Marshal
Imports Newtone.ImageKit
Imports Newtone.ImageKit.Win
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On the image tab the file comes from Label14, on the stamp tab from Label54. Any other tab,
    ''' or an empty label, leaves gfile empty, and the method exits at avf1 without touching
    ''' ImageKit3.
    ''' </summary>
    Public Sub loadg() '画像、スタンプの読込み処理
        Dim gfile As String
        Dim gstc As String
        Dim sr As StreamWriter
        Dim sname12 As String
        Dim bpath As String
        Dim gskx1 As String
        Dim gsky1 As String
        Dim gskx2 As String
        Dim gsky2 As String
        bpath = Application.StartupPath
        gfile = ""
        If GcTabControl2.SelectedTab.Text = "画像" Then '画像
            If Label14.Text = "" Then
                GoTo avf1
            End If
            ' The image is refused only when both sides are under 300, because And joins the two
            ' tests. A 200 x 400 image passes straight through, while a 200 x 250 image reaches
            ' the prompt below, or is rejected outright when LabelPageSize is 26.
            If ImageKit1.ImageHeight < 300 And ImageKit1.ImageWidth < 300 Then
                If LabelPageSize = 26 Then
                    MessageBox.Show("選択されている画像の元サイズが小さいため、利用できません。", "zaldador２")
                    Exit Sub
                Else
                    If MessageBox.Show("選択されている画像の元サイズが小さいため、印刷の品質が保てない可能性があります。" & vbCrLf & "大きさに注意をして使用する場合は「はい」を" & vbCrLf & _
                                    "この画像を利用しない（推奨）場合は「いいえ」を押して下さい。", "zaldador２", _
                                    MessageBoxButtons.YesNo) <> System.Windows.Forms.DialogResult.Yes Then
                        ' Any answer other than Yes skips to avf2 at the very end, so no
                        ' annotation file is written.
                        GoTo avf2
                    End If
                    gfile = Label14.Text
                End If
            Else
                gfile = Label14.Text
            End If
        ElseIf GcTabControl2.SelectedTab.Text = "スタンプ" Then
            gfile = Label54.Text
            If Label54.Text = "" Then
                GoTo avf1
            End If
            Dim ts As String
            Dim s2 As String
            s2 = bpath & "\" & sfilename & "\Gdata"
            ts = ""
            gstc = ""
            ts = gfile
            gstc = System.IO.Path.GetFileName(ts)
            If ts = "" Then
            Else
                ' A file with the same name already in Gdata is kept and not replaced. gfile still
                ' holds the source path, so the annotation written below points at Label54's file,
                ' not at the copy.
                If File.Exists(bpath & "\" & sfilename & "\Gdata\" & gstc) = True Then
                Else
                    File.Copy(ts, bpath & "\" & sfilename & "\Gdata\" & gstc, True)
                End If
            End If
            Dim crse As Cursor = Cursor.Current
            Cursor.Current = Cursors.WaitCursor
            ' s2 names the same Gdata folder, so the thumbnail list is
            ' rebuilt to include the copied stamp.
            Thumbnail1.FilePath = s2
            Thumbnail1.GetFiles()
            Thumbnail1.EnableSelectMultiFiles = False
            Thumbnail1.EnableMouseWheel = True
            Thumbnail1.EnableArrowKeys = True
            Thumbnail1.EnableMouseMoveButton = False
            Thumbnail1.AllowDrag = True
            Thumbnail1.AllowDrop = False
            Thumbnail1.Display()
            Thumbnail1.Refresh()
        End If
avf1:
        If gfile = "" Then
            Exit Sub
        End If
        gload2()
        ' Each corner is the slot origin plus the preview offset and size. For example, an origin
        ' of 100 with GuideXPreview 20 and GuideWidthPreview 300 gives left 120 and right 420.
        gskx1 = GuideXCoords(GuideFormat) + GuideXPreview
        gsky1 = GuideYCoords(GuideFormat) + GuideYPreview
        ' gskx1 is a String, so the + here adds numerically after converting it back to a number
        ' rather than joining text.
        gskx2 = gskx1 + GuideWidthPreview
        gsky2 = gsky1 + GuideHeightPreview
        sname12 = bpath & "\" & "gloadt"
        ' Append is False, so each call overwrites gloadt and the file holds only this one Image
        ' object.
        sr = New StreamWriter(sname12, False, System.Text.Encoding.UTF8)
        sr.WriteLine("<?xml version='1.0' encoding='utf-8' standalone='yes'?>")
        sr.WriteLine("<EditObjects>")
        sr.WriteLine(" <Image>")
        sr.WriteLine("  <bymethod>False</bymethod>")
        sr.WriteLine("   <rect_left>" & gskx1 & "</rect_left>")
        sr.WriteLine("   <rect_top>" & gsky1 & "</rect_top>")
        sr.WriteLine("   <rect_right>" & gskx2 & "</rect_right>")
        sr.WriteLine("   <rect_bottom>" & gsky2 & "</rect_bottom>")
        sr.WriteLine("   <penwidth>1</penwidth>")
        sr.WriteLine("   <angle>0</angle>")
        ' Escape turns characters such as & and < in the path into XML entities so the file stays
        ' well-formed.
        sr.WriteLine("   <image_filename>" & System.Security.SecurityElement.Escape(gfile) & "</image_filename>")
        sr.WriteLine(" </Image>")
        sr.WriteLine("</EditObjects>")
        sr.Close()
        Me.Cursor = Cursors.WaitCursor
        ImageKit3.Edit.AnnotationFileName = bpath & "\" & "gloadt"
        ImageKit3.Edit.LoadAnnotationFile()
        Me.Cursor = Cursors.Default
avf2:
    End Sub
    ''' <summary>
    ''' Only the slot selected by GuideFormat is recalculated here; the other entries of
    ''' GuideXCoords and GuideYCoords keep their earlier values.
    ''' </summary>
    Public Sub loadte()
        Dim gskx1 As String
        Dim gsky1 As String
        Dim gskx2 As String
        Dim gsky2 As String

        Dim path As String
        ' GuideMargin scales positions on the on-screen control to pixels of its image. For
        ' example, a 2000-pixel-high image in a 500-pixel-high control gives 4.
        GuideMargin = ImageKit3.Image.Height / ImageKit3.Height
        If LabelPageSize = 26 And ProductKind = 2 Then
            ' The usable area lies between the guide lines, inset by 55 screen pixels for this
            ' size and kind and by 15 otherwise. With GuideMargin 4, cline1.Top 100 and cline2.Top
            ' 400, the height is round(385*4) - round(115*4) = 1540 - 460 = 1080.
            GuideHeight = (Math.Round((cline2.Top - 55) * GuideMargin) - Math.Round((cline1.Top + 55) * GuideMargin))
            GuideWidth = (Math.Round((cline4.Left - 55) * GuideMargin) - Math.Round((cline6.Left + 55) * GuideMargin))
        Else
            GuideHeight = (Math.Round((cline2.Top - 15) * GuideMargin) - Math.Round((cline1.Top + 15) * GuideMargin))
            GuideWidth = (Math.Round((cline4.Left - 15) * GuideMargin) - Math.Round((cline6.Left + 15) * GuideMargin))
        End If
        If ComboBox3.Text = "１面" Then
            If GuideFormat = 1 Then
                GuideXCoords(1) = (Math.Round((cline3.Left + 15) * GuideMargin))
                GuideYCoords(1) = (Math.Round((cline1.Top + 15) * GuideMargin))
            ElseIf GuideFormat = 2 Then
                GuideXCoords(2) = (Math.Round((cline6.Left + cline6.Width + 15) * GuideMargin))
                GuideYCoords(2) = (Math.Round((cline1.Top + 15) * GuideMargin))
            End If
        ElseIf ComboBox3.Text = "２面" Then
            ' Two faces stack in one column, each taking half the height shrunk to 95 %. For
            ' example, 1080 / 2 * 0.95 = 513, and the width keeps 95 %.
            GuideHeight = GuideHeight / 2 * 0.95
            GuideWidth = GuideWidth * 0.95
            ' Slots 1 and 2 sit in the column starting at cline3, and slots 3 and 4 in the column
            ' starting at cline6's right edge. In each column the second slot starts one
            ' slot-height lower, using a 20 inset instead of 15.
            If GuideFormat = 1 Then
                GuideXCoords(1) = (Math.Round((cline3.Left + 15) * GuideMargin))
                GuideYCoords(1) = (Math.Round((cline1.Top + 15) * GuideMargin))
            ElseIf GuideFormat = 2 Then
                GuideXCoords(2) = (Math.Round((cline3.Left + 15) * GuideMargin))
                GuideYCoords(2) = (Math.Round((cline1.Top + 20) * GuideMargin) + GuideHeight)
            ElseIf GuideFormat = 3 Then
                GuideXCoords(3) = (Math.Round((cline6.Left + cline6.Width + 15) * GuideMargin))
                GuideYCoords(3) = (Math.Round((cline1.Top + 15) * GuideMargin))
            ElseIf GuideFormat = 4 Then
                GuideXCoords(4) = (Math.Round((cline6.Left + cline6.Width + 15) * GuideMargin))
                GuideYCoords(4) = (Math.Round((cline1.Top + 20) * GuideMargin) + GuideHeight)
            End If
        ElseIf ComboBox3.Text = "４面" Then
            ' Four faces halve both sides at 95 % to form a 2 x 2 grid. Slots 1-4 fill the grid
            ' starting at cline3 and slots 5-8 the grid starting at cline6's right edge, each in
            ' the order top-left, top-right, bottom-left, bottom-right.
            GuideHeight = GuideHeight / 2 * 0.95
            GuideWidth = GuideWidth / 2 * 0.95
            If GuideFormat = 1 Then
                GuideXCoords(1) = (Math.Round((cline3.Left + 15) * GuideMargin))
                GuideYCoords(1) = (Math.Round((cline1.Top + 15) * GuideMargin))
            ElseIf GuideFormat = 2 Then
                GuideXCoords(2) = (Math.Round((cline3.Left + 20) * GuideMargin) + GuideWidth)
                GuideYCoords(2) = (Math.Round((cline1.Top + 15) * GuideMargin))
            ElseIf GuideFormat = 3 Then
                GuideXCoords(3) = (Math.Round((cline3.Left + 15) * GuideMargin))
                GuideYCoords(3) = (Math.Round((cline1.Top + 25) * GuideMargin) + GuideHeight)
            ElseIf GuideFormat = 4 Then
                GuideXCoords(4) = (Math.Round((cline3.Left + 20) * GuideMargin) + GuideWidth)
                GuideYCoords(4) = (Math.Round((cline1.Top + 25) * GuideMargin) + GuideHeight)
            End If
            ' This is a separate If, so it is tested for every GuideFormat, but it only matches
            ' values 5 to 8.
            If GuideFormat = 5 Then
                GuideXCoords(5) = (Math.Round((cline6.Left + cline6.Width + 15) * GuideMargin))
                GuideYCoords(5) = (Math.Round((cline1.Top + 15) * GuideMargin))
            ElseIf GuideFormat = 6 Then
                GuideXCoords(6) = (Math.Round((cline6.Left + cline6.Width + 20) * GuideMargin) + GuideWidth)
                GuideYCoords(6) = (Math.Round((cline1.Top + 15) * GuideMargin))
            ElseIf GuideFormat = 7 Then
                GuideXCoords(7) = (Math.Round((cline6.Left + cline6.Width + 15) * GuideMargin))
                GuideYCoords(7) = (Math.Round((cline1.Top + 25) * GuideMargin) + GuideHeight)
            ElseIf GuideFormat = 8 Then
                GuideXCoords(8) = (Math.Round((cline6.Left + cline6.Width + 20) * GuideMargin) + GuideWidth)
                GuideYCoords(8) = (Math.Round((cline1.Top + 25) * GuideMargin) + GuideHeight)
            End If
        End If
        gskx1 = GuideXCoords(GuideFormat)
        gsky1 = GuideYCoords(GuideFormat)
        ' The text box is a fixed 347 by 80 in image pixels; it is not scaled by GuideMargin or by
        ' the slot size.
        gskx2 = GuideXCoords(GuideFormat) + 347
        gsky2 = GuideYCoords(GuideFormat) + 80
        path = Application.StartupPath
        Dim sd As New StreamWriter(path & "\" & "tloadte", False, System.Text.Encoding.UTF8)
        sd.WriteLine("<?xml version='1.0' encoding='utf-8' standalone='yes'?>")
        sd.WriteLine("<EditObjects>")
        sd.WriteLine(" <Text>")
        sd.WriteLine("  <bymethod>False</bymethod>")
        sd.WriteLine("   <rect_left>" & gskx1 & "</rect_left>")
        sd.WriteLine("   <rect_top>" & gsky1 & "</rect_top>")
        sd.WriteLine("   <rect_right>" & gskx2 & "</rect_right>")
        sd.WriteLine("   <rect_bottom>" & gsky2 & "</rect_bottom>")
        sd.WriteLine("   <penwidth>30</penwidth>")
        sd.WriteLine("   <fontcolor_a>255</fontcolor_a>")
        sd.WriteLine("   <fontcolor_r>0</fontcolor_r>")
        sd.WriteLine("   <fontcolor_g>0</fontcolor_g>")
        sd.WriteLine("   <fontcolor_b>0</fontcolor_b>")
        sd.WriteLine("   <brushcolor_a>255</brushcolor_a>")
        sd.WriteLine("   <brushcolor_r>255</brushcolor_r>")
        sd.WriteLine("   <brushcolor_g>255</brushcolor_g>")
        sd.WriteLine("   <brushcolor_b>255</brushcolor_b>")
        sd.WriteLine("   <fill>False</fill>")
        sd.WriteLine("   <angle>0</angle>")
        sd.WriteLine("   <fontname>" & Label16.Text & "</fontname>")
        ' PaperType 7 gets a 16 point font; every other type gets 24.
        If PaperType = 7 Then
            sd.WriteLine("   <fontsize>16</fontsize>")
        Else
            sd.WriteLine("   <fontsize>24</fontsize>")
        End If
        sd.WriteLine("   <fontbold>False</fontbold>")
        sd.WriteLine("   <fontitalic>False</fontitalic>")
        sd.WriteLine("   <fontstrikeout>False</fontstrikeout>")
        sd.WriteLine("   <fontunderline>False</fontunderline>")
        sd.WriteLine("   <text>ここにテキストを入力して下さい</text>")
        sd.WriteLine(" </Text>")

        sd.WriteLine("</EditObjects>")
        sd.Close()
        Me.Cursor = Cursors.WaitCursor
        ImageKit3.Edit.AnnotationFileName = path & "\" & "tloadte"
        ImageKit3.Edit.LoadAnnotationFile()
        Me.Cursor = Cursors.Default
        ' textform then shows the placeholder text fully selected, so typing replaces it.
        ImageKit3.Edit.SelectObject(ImageKit3.Edit.NumberOfObjects.ToString) '追加した最後のオブジェクトを選択
        textform.Show(Me)
        textform.RichTextBox1.Text = ImageKit3.Edit.SelectedObjectText
        textform.RichTextBox1.SelectAll()
    End Sub
    ''' <summary>
    ''' gmcun is committed only when the new total T stays under a third of the available memory
    ''' divided by 1.2, since A - T &gt; 2T means T &lt; A/3. For example, 1200 available gives A =
    ''' 1000, so a total of 300 is accepted (700 &gt; 600) but 350 is not (650 &lt; 700). On
    ''' rejection gmcun is zeroed and MemoryCounter is left unchanged.
    ''' </summary>
    Public Sub UpdateMemoryCounter()
        If My.Computer.Info.AvailablePhysicalMemory / 1.2 - (MemoryCounter + gmcun) > (MemoryCounter + gmcun) * 2 Then
            MemoryCounter = MemoryCounter + gmcun
            Label41.Text = MemoryCounter
        Else
            gmcun = 0
        End If
    End Sub
    ''' <summary>
    ''' Refuses the picked image in Label14 when its size reads 0, before a handler removes the
    ''' old layer of its kind: shows the memory warning, clears Label14 and returns True.
    ''' </summary>
    Private Function RefusedForZeroSize() As Boolean
        ' And evaluates both sides, so ImageKit1.ImageSize is read even when Label14 is empty.
        ' Only a picked file whose size is 0 counts as refused.
        If Label14.Text <> "" And ImageKit1.ImageSize = 0 Then
            MessageBox.Show("メモリエラーが起こる可能性があります、他のファイルを削除して貼り付け下さい。")
            Label14.Text = ""
            Return True
        End If
        Return False
    End Function
    Public Sub setutools()
        MenuStrip.Show()
        TestToolStripMenuItem.Visible = False
        Test2ToolStripMenuItem.Visible = False
        gMenuItem.Visible = False
        kakutei.Visible = False
        DeleteMenuItem.Visible = False
        glistd.Visible = False
        gpre1.Visible = False
        utool1.Visible = False
        utool2.Visible = False
        utool3.Visible = False
        ' When CaptionAreaFlag is 26 or Label18 or Label32 is empty, utool3 stays hidden.
        ' Otherwise utoolf 1 enables utool32, and any other value enables utool31, one at a time.
        If CaptionAreaFlag = 26 Or Label18.Text = "" Or Label32.Text = "" Then
            utool3.Visible = False
        Else
            If utoolf = 1 Then
                utool31.Enabled = False
                utool32.Enabled = True
            Else
                utool31.Enabled = True
                utool32.Enabled = False
            End If
        End If
        If PaperType = 7 Then
            utool4.Visible = False
        Else
            utool4.Visible = True
        End If

        ' These lines run last and override the branches above, so utool31 and utool32 end
        ' disabled and utool4 ends hidden whatever CaptionAreaFlag, utoolf or PaperType hold.
        utool31.Enabled = False
        utool32.Enabled = False
        utool4.Visible = False
    End Sub
End Class
