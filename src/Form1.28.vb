' Places pictures and stamps on the page image in ImageKit3, fills the picture lists and lays out
' the form. A drop is turned from screen coordinates into an image-pixel rectangle that keeps the
' picture's aspect ratio, written as a one-object annotation XML file and loaded into ImageKit3. A
' mouse-up handler undoes moves that leave the layout area. The layout is saved to
' Gdata\sfilename.LabelPageSize before a picture is rotated or the form is re-laid out, and
' rotation is refused when a layout file there names the picture. The picture lists are rebuilt in
' a fixed order: update the current thumbnail file, set FilePath and ThumbnailFile, GetFiles, set
' options, then Display.
Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Math


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub tr3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tr3.Click

        ' The page count chosen in ComboBox3 sets GuideFormat: 7, 9 or 11 here, against 8, 10 or
        ' 12 in tr4. Any other text leaves GuideFormat unchanged, and loadte is still called.
        If ComboBox3.Text = "４面" Then
            GuideFormat = 7
        ElseIf ComboBox3.Text = "６面" Then
            GuideFormat = 9
        ElseIf ComboBox3.Text = "８面" Then
            GuideFormat = 11
        End If

        loadte()

    End Sub

    Private Sub tr4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tr4.Click

        If ComboBox3.Text = "４面" Then
            GuideFormat = 8
        ElseIf ComboBox3.Text = "６面" Then
            GuideFormat = 10
        ElseIf ComboBox3.Text = "８面" Then
            GuideFormat = 12
        End If

        loadte()
    End Sub

    ''' <summary>
    ''' A drop takes its source file from Label14 on the picture tab or Label54 on the stamp tab,
    ''' not from the dropped data. The path is placed at the drop point, sized to fit before cline4
    ''' and cline2, and loaded as an annotation.
    ''' </summary>
    Private Sub ImageKit3_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ImageKit3.DragDrop
        Dim s() As String = e.Data.GetData(DataFormats.FileDrop)
        Dim intcount As Integer
        Dim imageloadfile As String
        Dim cp As System.Drawing.Point
        Dim startupPath As String = System.Windows.Forms.Application.StartupPath
        Dim leftx, topy, rightx, buttomy As String

        Dim lfilename As String = ""

        If GcTabControl2.SelectedTab.Text = "画像" Then

            intcount = 0

            ' The check applies only when both sides are under 300 pixels, so a 250x400 picture
            ' passes. For page size 26 such a picture is refused outright. Otherwise the user must
            ' confirm, and intcount = 1 marks a confirmed small picture.
            If ImageKit1.ImageHeight < 300 And ImageKit1.ImageWidth < 300 Then
                If LabelPageSize = 26 Then
                    MessageBox.Show("選択されている画像の元サイズが小さいため、利用できません。", "zaldador２")
                    Return
                Else
                    If MessageBox.Show("選択されている画像の元サイズが小さいため、印刷の品質が保てない可能性があります。" & vbNewLine & "大きさに注意をして使用する場合は「はい」を" & vbNewLine & "この画像を利用しない（推奨）場合は「いいえ」を押して下さい。", "zaldador２", MessageBoxButtons.YesNo) <> DialogResult.Yes Then
                        Return
                    Else
                        lfilename = Label14.Text
                        intcount = 1

                    End If
                End If
            Else
                lfilename = Label14.Text
            End If

        ElseIf GcTabControl2.SelectedTab.Text = "スタンプ" Then
            lfilename = Label54.Text
            Dim stmpw As System.Windows.Forms.Cursor

            Dim pathfile2 As String
            Dim ffname As String
            ' The stamp is copied into the project's Gdata folder unless a file of that name is
            ' already there. Thumbnail1 is then reloaded so the copy shows in the picture list.
            pathfile2 = startupPath & "\" & sfilename & "\Gdata"
            imageloadfile = ""
            ffname = ""
            imageloadfile = lfilename
            ffname = System.IO.Path.GetFileName(imageloadfile)



            If imageloadfile = "" Then
            Else
                If System.IO.File.Exists(startupPath & "\" & sfilename & "\Gdata\" & ffname) = False Then
                    System.IO.File.Copy(imageloadfile, startupPath & "\" & sfilename & "\Gdata\" & ffname, True)
                End If
            End If

            ' The current thumbnail file is updated only when one has been set, before FilePath is
            ' pointed at another folder.
            If Thumbnail1.ThumbnailFile.Length > 0 Then
                Thumbnail1.UpdateThumbnailFile()
            End If

            stmpw = Cursor.Current
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            Thumbnail1.FilePath = pathfile2
            Thumbnail1.ThumbnailFile = pathfile2 & "\thumbnail.net"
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
        If lfilename = "" Then Return

        cp = ImageKit3.PointToClient(Cursor.Position)

        ' GuideMargin converts control pixels to image pixels. For example, a 2000-pixel-high
        ' image shown in a 500-pixel control gives 4, so a drop at client X 100 becomes image X
        ' 400.
        GuideMargin = ImageKit3.Image.Height / ImageKit3.Height
        leftx = 0
        topy = 0

        ' A confirmed small picture goes at the drop point only when Label18 is empty. If Label18
        ' and Label32 are both set, the start point stays 0,0; if only Label18 is set, it is fixed
        ' at 40,40.
        If intcount = 1 Then
            If Label18.Text = "" Then
                leftx = Math.Round(cp.X * GuideMargin)
                topy = Math.Round(cp.Y * GuideMargin)
            Else
                If Label32.Text = "" Then
                    leftx = 40
                    topy = 40
                End If
            End If
        Else
            leftx = Math.Round(cp.X * GuideMargin)
            topy = Math.Round(cp.Y * GuideMargin)
        End If

        If leftx < 0 Then Return

        ' The free space runs from the drop point to 15 control pixels before cline4 (right) and
        ' cline2 (bottom), in image pixels. Less than 15 in either direction refuses the drop.
        GuideWidth = Math.Round((cline4.Left - 15) * GuideMargin) - Math.Round(cp.X * GuideMargin)
        GuideHeight = Math.Round((cline2.Top - 15) * GuideMargin) - Math.Round(cp.Y * GuideMargin)

        If GuideWidth < 15 Or GuideHeight < 15 Then
            MsgBox("ここには貼り付けできません。", MsgBoxStyle.OkOnly, "ユーザー様へ")
            Return
        End If

        ' The picture is fitted into the free box with its proportions kept. For a 1200x800
        ' picture in a 600x300 box, 600 is more than 300 x 1.5 = 450, so the preview is 450x300,
        ' limited by height.
        If ImageKit1.ImageWidth >= ImageKit1.ImageHeight Then
            If GuideWidth >= GuideHeight Then
                If GuideWidth > GuideHeight * (ImageKit1.ImageWidth / ImageKit1.ImageHeight) Then
                    GuideWidthPreview = GuideHeight * (ImageKit1.ImageWidth / ImageKit1.ImageHeight)
                    GuideHeightPreview = GuideHeight
                Else
                    GuideWidthPreview = GuideWidth
                    GuideHeightPreview = GuideWidth * (ImageKit1.ImageHeight / ImageKit1.ImageWidth)
                End If

            ElseIf GuideWidth < GuideHeight Then
                If GuideHeight > GuideWidth * ImageKit1.ImageHeight / ImageKit1.ImageWidth Then
                    GuideWidthPreview = GuideWidth
                    GuideHeightPreview = GuideWidth * (ImageKit1.ImageHeight / ImageKit1.ImageWidth)
                Else
                    GuideWidthPreview = GuideHeight * (ImageKit1.ImageWidth / ImageKit1.ImageHeight)
                    GuideHeightPreview = GuideHeight
                End If
            End If

        ElseIf ImageKit1.ImageWidth < ImageKit1.ImageHeight Then

            If GuideWidth >= GuideHeight Then
                If GuideWidth > GuideHeight * (ImageKit1.ImageWidth / ImageKit1.ImageHeight) Then
                    GuideWidthPreview = GuideHeight * (ImageKit1.ImageWidth / ImageKit1.ImageHeight)
                    GuideHeightPreview = GuideHeight
                Else
                    GuideWidthPreview = GuideWidth
                    GuideHeightPreview = GuideWidth * (ImageKit1.ImageHeight / ImageKit1.ImageWidth)
                End If

            ElseIf GuideWidth < GuideHeight Then
                If GuideHeight > GuideWidth * (ImageKit1.ImageHeight / ImageKit1.ImageWidth) Then
                    GuideWidthPreview = GuideWidth
                    GuideHeightPreview = GuideWidth * (ImageKit1.ImageHeight / ImageKit1.ImageWidth)
                Else
                    GuideWidthPreview = GuideHeight * (ImageKit1.ImageWidth / ImageKit1.ImageHeight)
                    GuideHeightPreview = GuideHeight
                End If
            End If
        End If

ChkiPosition:
        ' The preview is cut by 10 percent and rounded until its far edges fall strictly inside
        ' the limits. Example: start 100, width 450, limit 540 gives 550 ≥ 540, so the width
        ' becomes 405 and 505 fits.
        If Math.Round(cp.X * GuideMargin) + GuideWidthPreview >= Math.Round((cline4.Left - 15) * GuideMargin) Or Math.Round(cp.Y * GuideMargin) + GuideHeightPreview >= Math.Round((cline2.Top - 15) * GuideMargin) Then
            GuideWidthPreview = Math.Round(GuideWidthPreview * 0.9)
            GuideHeightPreview = Math.Round(GuideHeightPreview * 0.9)
            GoTo ChkiPosition
        End If

        ' The right and bottom edges add the fitted size to the start point, so all four values
        ' are in image pixels.
        rightx = leftx + GuideWidthPreview
        buttomy = topy + GuideHeightPreview

        ' The drop is written as a one-object annotation file in the startup folder, overwritten
        ' on every drop, and then loaded into ImageKit3. lfilename is written into the XML with
        ' its reserved characters escaped.
        Dim strwr = New System.IO.StreamWriter(startupPath & "\gloadt", False, System.Text.Encoding.UTF8)

        strwr.WriteLine("<?xml version='1.0' encoding='utf-8' standalone='yes'?>")
        strwr.WriteLine("<EditObjects>")
        strwr.WriteLine(" <Image>")
        strwr.WriteLine("  <bymethod>False</bymethod>")

        strwr.WriteLine("   <rect_left>" & leftx & "</rect_left>")
        strwr.WriteLine("   <rect_top>" & topy & "</rect_top>")
        strwr.WriteLine("   <rect_right>" & rightx & "</rect_right>")
        strwr.WriteLine("   <rect_bottom>" & buttomy & "</rect_bottom>")
        strwr.WriteLine("   <penwidth>1</penwidth>")
        strwr.WriteLine("   <angle>0</angle>")
        strwr.WriteLine("   <image_filename>" & System.Security.SecurityElement.Escape(lfilename) & "</image_filename>")
        strwr.WriteLine(" </Image>")
        strwr.WriteLine("</EditObjects>")
        strwr.Close()

        Cursor = Cursors.WaitCursor

        ImageKit3.Edit.AnnotationFileName = startupPath & "\gloadt"
        ImageKit3.Edit.LoadAnnotationFile()

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Paper types 3, 6 and 9 read from Background\Square, and all others from
    ''' Background\Rectangular. 背景色 maps to the folder of the same name and 背景模様 to 背景. 表紙 maps to
    ''' 表紙H when ProductKind is 2, otherwise 表紙S. Any other text leaves pathfile empty.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged

        Dim startupPath As String
        Dim pathfile As String

        If PaperType = 3 Or PaperType = 6 Or PaperType = 9 Then

            Cursor = Cursors.WaitCursor

            startupPath = System.Windows.Forms.Application.StartupPath

            Cursor = Cursors.WaitCursor
            pathfile = ""

            If ComboBox7.Text = "背景色" Then
                pathfile = startupPath & "\Background\Square\" & ComboBox7.Text
            ElseIf ComboBox7.Text = "背景模様" Then
                pathfile = startupPath & "\Background\Square\" & "背景"
            ElseIf ComboBox7.Text = "表紙" Then
                If ProductKind = 2 Then
                    pathfile = startupPath & "\Background\Square\表紙H"
                Else
                    pathfile = startupPath & "\Background\Square\表紙S"
                End If
            End If

            If Thumbnail3.ThumbnailFile.Length > 0 Then
                Thumbnail3.UpdateThumbnailFile()
            End If

            ' Thumbnail3 allows several files to be selected and accepts drops, unlike Thumbnail1
            ' in the other handlers.
            Thumbnail3.FilePath = pathfile
            Thumbnail3.ThumbnailFile = pathfile & "\thumbnail.net"
            Thumbnail3.GetFiles()

            Thumbnail3.EnableSelectMultiFiles = True

            Thumbnail3.EnableMouseWheel = True
            Thumbnail3.EnableArrowKeys = True
            Thumbnail3.EnableMouseMoveButton = False
            Thumbnail3.AllowDrag = True
            Thumbnail3.AllowDrop = True

            Thumbnail3.Display()

            Cursor = Cursors.Default

        Else
            Cursor = Cursors.WaitCursor

            startupPath = System.Windows.Forms.Application.StartupPath

            Cursor = Cursors.WaitCursor
            pathfile = ""

            If ComboBox7.Text = "背景色" Then
                pathfile = startupPath & "\Background\Rectangular\" & ComboBox7.Text
            ElseIf ComboBox7.Text = "背景模様" Then
                pathfile = startupPath & "\Background\Rectangular\" & "背景"
            ElseIf ComboBox7.Text = "表紙" Then
                If ProductKind = 2 Then
                    pathfile = startupPath & "\Background\Rectangular\表紙H"
                Else
                    pathfile = startupPath & "\Background\Rectangular\表紙S"
                End If
            End If

            If Thumbnail3.ThumbnailFile.Length > 0 Then
                Thumbnail3.UpdateThumbnailFile()
            End If

            Thumbnail3.FilePath = pathfile
            Thumbnail3.ThumbnailFile = pathfile & "\thumbnail.net"
            Thumbnail3.GetFiles()

            Thumbnail3.EnableSelectMultiFiles = True

            Thumbnail3.EnableMouseWheel = True
            Thumbnail3.EnableArrowKeys = True
            Thumbnail3.EnableMouseMoveButton = False
            Thumbnail3.AllowDrag = True
            Thumbnail3.AllowDrop = True

            Thumbnail3.Display()

            Cursor = Cursors.Default

        End If
    End Sub
    '//////////////////////////////////////////////////////////////　　
    Public Shared Sub CopyDirectory(ByVal sourceDirName As String, ByVal destDirName As String)
        ' コピー先のディレクトリが存在しない場合は、作成する
        If Not System.IO.Directory.Exists(destDirName) Then
            ' Attributes are copied only when the folder is newly created; a folder that already
            ' exists keeps its own attributes.
            System.IO.Directory.CreateDirectory(destDirName)
            '属性もコピー
            File.SetAttributes(destDirName, File.GetAttributes(sourceDirName))
        End If

        ' コピー先のディレクトリ名の末尾に"\"をつける
        If destDirName(destDirName.Length - 1) <> Path.DirectorySeparatorChar Then
            destDirName = destDirName & Path.DirectorySeparatorChar
        End If

        ' コピー元のディレクトリにあるファイルをコピー
        Dim fileName As String
        For Each fileName In Directory.GetFiles(sourceDirName)
            ' Files already in the destination are overwritten because the overwrite flag is True.
            File.Copy(fileName, destDirName & Path.GetFileName(fileName), True)
        Next

        'コピー元のディレクトリにあるディレクトリについて、再帰的に呼び出す
        Dim dirName As String
        For Each dirName In Directory.GetDirectories(sourceDirName)
            ' Each subfolder is copied to a path named after it under the destination, so the
            ' whole tree is copied depth-first.
            CopyDirectory(dirName, destDirName & Path.GetFileName(dirName))
        Next
    End Sub
    '//////////////////////////////////////////////////////////////　　
    Private Sub utool33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles utool33.Click
        Dim startupPath As String
        Dim thumbnail1w As System.Windows.Forms.Cursor
        Dim pathfile3 As String
        Dim exname As String

        If Label14.Text = "" Then Return

        startupPath = System.Windows.Forms.Application.StartupPath
        ' The current layout is saved before searching, so the search below also sees objects that
        ' are not yet saved.
        ImageKit3.Edit.AnnotationFileName = startupPath & "\" & sfilename & "\Gdata\" & sfilename & "." & LabelPageSize
        ImageKit3.Edit.SaveAnnotationFile()

        ImageKit1.File.FileName = Label14.Text
        ImageKit1.File.LoadFile()

        Dim intd As Integer
        intd = 1

        Dim ffolder As String = startupPath & "\" & sfilename & "\" & "Gdata"
        Dim ffiles As String
        ffiles = System.IO.Path.GetFileName(Label14.Text)

        Dim targetExt As String
        targetExt = sfilename & ".*"

        ' This searches Gdata and its subfolders for files named sfilename.* that contain the
        ' picture's file name as text, with case-sensitive matching. Any hit sets intd to 0 and
        ' blocks the rotation.
        Dim results As ReadOnlyCollection(Of String) = _
                     My.Computer.FileSystem.FindInFiles( _
                        ffolder, ffiles, False, FileIO.SearchOption.SearchAllSubDirectories, targetExt)

        For Each maniname As String In results
            intd = 0
        Next

        If intd = 0 Then
            MessageBox.Show("レイアウトに使用されている可能性がありますので、回転することができません。", "zaldador２")
            Return
        End If


        ' The image is rotated in memory first and then saved over the original file only for
        ' JPEG, at quality 100 as baseline, or BMP. PNG shows a message and is not saved, and
        ' other extensions are not saved either.
        ImageKit1.Effect.Rotation(-27000)

        ImageKit1.File.FileName = Label14.Text
        exname = System.IO.Path.GetExtension(Label14.Text)
        Select Case exname.ToUpper

            Case ".PNG"
                MessageBox.Show("この画像形式は、回転することができません。", "zaldador２")

            Case ".JPG"
                ImageKit1.File.JpegQuality = 100
                ImageKit1.File.SaveFile(IMAGEKIT7Lib.SaveFileConstants.ikFormatJpeg_Baseline)

            Case ".BMP"
                ImageKit1.File.SaveFile(IMAGEKIT7Lib.SaveFileConstants.ikFormatBmp)

        End Select


        pathfile3 = startupPath & "\" & sfilename & "\Gdata"

        '//////////////////////////////////////////////////////////////　　
        If Thumbnail1.ThumbnailFile.Length > 0 Then
            Thumbnail1.UpdateThumbnailFile()
        End If

        thumbnail1w = Cursor.Current
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Thumbnail1.FilePath = pathfile3
        Thumbnail1.ThumbnailFile = pathfile3 & "\thumbnail.net"
        Thumbnail1.GetFiles()

        Thumbnail1.EnableSelectMultiFiles = False

        Thumbnail1.EnableMouseWheel = True
        Thumbnail1.EnableArrowKeys = True
        Thumbnail1.EnableMouseMoveButton = False
        Thumbnail1.AllowDrag = True
        Thumbnail1.AllowDrop = False

        Cursor.Current = thumbnail1w

        Thumbnail1.Display()

        Label14.Text = ""

    End Sub
    '//////////////////////////////////////////////////////////////　　
    Private Sub ImageKit3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImageKit3.Click
        ' Proportional resizing is switched on for any selected object other than text.
        If ImageKit3.Edit.SelectedObjectKind <> Newtone.ImageKit.Win.KindOfEdit.ikText Then
            ImageKit3.Edit.AspectRatio = True
        End If
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged

    End Sub

    Private Sub CheckBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.Click
        Dim startupPath As String = System.Windows.Forms.Application.StartupPath
        Dim thumbnail1w As System.Windows.Forms.Cursor
        Dim pathfile3 As String

        ' The name display changes, and then Gdata is reloaded so the list is redrawn with the new
        ' setting.
        If CheckBox3.Checked = True Then
            Thumbnail1.ShowFileName = True
        Else
            Thumbnail1.ShowFileName = False
        End If

        pathfile3 = startupPath & "\" & sfilename & "\Gdata"

        '//////////////////////////////////////////////////////////////　　


        If Thumbnail1.ThumbnailFile.Length > 0 Then
            Thumbnail1.UpdateThumbnailFile()
        End If

        thumbnail1w = Cursor.Current
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Thumbnail1.FilePath = pathfile3
        Thumbnail1.ThumbnailFile = pathfile3 & "\thumbnail.net"
        Thumbnail1.GetFiles()

        Thumbnail1.EnableSelectMultiFiles = False

        Thumbnail1.EnableMouseWheel = True
        Thumbnail1.EnableArrowKeys = True
        Thumbnail1.EnableMouseMoveButton = False
        Thumbnail1.AllowDrag = True
        Thumbnail1.AllowDrop = False

        Cursor.Current = thumbnail1w

        Thumbnail1.Display()
    End Sub

    ''' <summary>
    ''' Both branches save the layout first, size the form to Mmain's client area and give the page
    ''' frame the client size minus 300 by 320. Checked hides Panel13 and gives its height to
    ''' Panel1, which moves to the top. Unchecked shows Panel13 and places Panel1 below it.
    ''' </summary>
    Private Sub CheckBox9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged
        Dim startupPath As String = System.Windows.Forms.Application.StartupPath

        If CheckBox9.Checked = True Then
            ImageKit3.Edit.AnnotationFileName = startupPath & "\" & sfilename & "\Gdata\" & sfilename & "." & LabelPageSize
            ImageKit3.Edit.SaveAnnotationFile()

            Me.Size = New System.Drawing.Size(Mmain.ClientSize.Width, Mmain.ClientSize.Height)

            ' For example, a 1300x900 client area gives a frame of 1000x580 and a Panel13 width of
            ' 1255.
            LabelFrameWidth = Me.ClientSize.Width - 300
            LabelFrameHeight = Me.ClientSize.Height - 320

            Panel13.Width = Me.ClientSize.Width - 45
            Panel13.Left = IkToolBar1.Width
            Panel13.Top = 0
            GcTabControl2.Width = Panel13.Width * 0.96
            Panel13.Visible = False

            Panel1.Size = New System.Drawing.Size(LabelFrameWidth, LabelFrameHeight + Panel13.Height)
            Panel1.Top = Panel13.Top
            Panel1.Left = IkToolBar1.Width

            Panel3.Left = Panel1.Left
            Panel3.Top = Panel1.Top + Panel1.Height
            Panel3.Width = Panel1.Width
            Panel3.Height = 78

            Panel4.Top = Panel1.Height + Panel3.Height + 10

            Panel2.Left = Panel1.Width + 60

            ' loaddatef is 0 only while loaddeta2 runs and is set back to 1 after it returns. It
            ' is not reset if loaddeta2 throws.
            loaddatef = 0

            loaddeta2()

            loaddatef = 1
        Else
            ImageKit3.Edit.AnnotationFileName = startupPath & "\" & sfilename & "\Gdata\" & sfilename & "." & LabelPageSize
            ImageKit3.Edit.SaveAnnotationFile()

            Me.Size = New System.Drawing.Size(Mmain.ClientSize.Width, Mmain.ClientSize.Height)

            LabelFrameWidth = Me.ClientSize.Width - 300
            LabelFrameHeight = Me.ClientSize.Height - 320

            Panel13.Width = Me.ClientSize.Width - 45
            Panel13.Left = IkToolBar1.Width
            Panel13.Top = 0
            GcTabControl2.Width = Panel13.Width * 0.96
            Panel13.Visible = True
            Panel1.Size = New System.Drawing.Size(LabelFrameWidth, LabelFrameHeight)
            Panel1.Top = Panel13.Top + Panel13.Height
            Panel1.Left = IkToolBar1.Width

            Panel3.Left = Panel1.Left
            Panel3.Top = Panel1.Top + Panel1.Height
            Panel3.Width = Panel1.Width
            Panel3.Height = 78

            Panel4.Top = Panel1.Height + Panel3.Height + 10

            Panel2.Left = Panel1.Width + 60

            loaddatef = 0

            loaddeta2()

            loaddatef = 1
        End If
    End Sub

    Private Sub ImageKit3_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ImageKit3.MouseMove

    End Sub

    Private Sub ImageKit3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ImageKit3.Paint

    End Sub

    ''' <summary>
    ''' Only the first draw point of the selected object is checked. With Label18 empty, a point
    ''' left of the left boundary is outside: LayoutEdgeLabel for ProductKind 4, otherwise cline6.
    ''' With only Label18 set, a point right of LayoutEdgeLabel or of cline5 minus 15 is outside.
    ''' With both labels set, nothing is checked.
    ''' </summary>
    Private Sub ImageKit3_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ImageKit3.MouseUp
        Try
            If DetailLabelThree.Visible = False Then Return

            Dim bln As Boolean
            bln = False

            ' The boundary control positions are converted to image pixels with the same ratio as
            ' in the drop handler, so they can be compared with the object's draw points.
            GuideMargin = ImageKit3.Image.Height / ImageKit3.Height

            Dim ntestl As Integer
            ntestl = Math.Round((cline6.Left + 55) * GuideMargin)

            If Label18.Text = "" Then
                If ProductKind = 4 Then
                    If ImageKit3.Edit.SelectedObjectDrawPoints(0).X < Math.Round(LayoutEdgeLabel.Left * GuideMargin) Then
                        bln = True
                    End If
                Else
                    If ImageKit3.Edit.SelectedObjectDrawPoints(0).X < Math.Round(cline6.Left * GuideMargin) Then
                        bln = True
                    End If
                End If
            Else
                If Label32.Text = "" Then
                    If ProductKind = 4 Then
                        If ImageKit3.Edit.SelectedObjectDrawPoints(0).X > Math.Round(LayoutEdgeLabel.Left * GuideMargin) Then
                            bln = True
                        End If
                    Else
                        If ImageKit3.Edit.SelectedObjectDrawPoints(0).X > Math.Round((cline5.Left - 15) * GuideMargin) Then
                            bln = True
                        End If
                    End If
                End If
            End If

            If bln = True Then
                ' The last edit is undone only if the message returns OK.
                Dim result As DialogResult = MessageBox.Show("レイアウト領域外にデータが移動された可能性があります。" & vbLf & "操作を一つ戻します。")
                If (result = DialogResult.OK) Then
                    ImageKit3.Edit.Undo()
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
