' Event handlers on the main form for three jobs: saving the open project as a renamed copy,
' opening the cart window, and choosing how many picture frames go on each page. The copy handler
' duplicates the project folder under the startup path, replaces the copy's cover background with
' a blank image, renames the numbered Gdata files, switches sfilename to the copy and then calls
' savefiles and Mmain.reopen. The ComboBox3 handler arranges the small left-page (tl) and
' right-page (tr) picker buttons for 1, 2, 4, 6 or 8 frames. It also fills GuideWidth, GuideHeight
' and the GuideXCoords/GuideYCoords slots for both halves of the spread. The tl and tr click
' handlers then turn a picker button into a GuideFormat number and call loadte. The tr handlers
' read ComboBox3.Text, so their result depends on the frame count chosen there.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the project as a copy with a new name. savelf runs before anything else, and the copy,
    ''' cover reset and renames happen only if the save dialog returns OK.
    ''' </summary>
    Private Sub GcShapeButton19_Click(sender As System.Object, e As System.EventArgs) Handles GcShapeButton19.Click
        savelf()
        Dim cfs As String = System.Windows.Forms.Application.StartupPath
        ' rsfilename is cleared up front and gets a value again only when the copy succeeds. After
        ' a cancelled dialog or a cancelled copy it stays empty.
        rsfilename = ""
        Dim csd As New SaveFileDialog()
        '新しいファイル名を指定する 
        csd.FileName = sfilename + "-c"
        csd.InitialDirectory = cfs
        csd.Filter = "taldalorファイル(*.np2)|*.np2"
        csd.FilterIndex = 1
        csd.Title = "ファイル名を変更して保存してください。上書きはされませんようにお願いします。"
        csd.RestoreDirectory = True
        '既に存在するファイル名を指定したとき警告する 
        csd.OverwritePrompt = True
        '存在しないパスが指定されたとき警告を表示する 
        csd.CheckPathExists = True
        ' If the user dismisses the dialog, nothing on disk or in sfilename changes.
        If csd.ShowDialog() = DialogResult.OK Then
            progress.Show(Me)
            progress.Label1.Text = "コピーが終了しましたら、先ほど保存されたファイルを開き"
            progress.Label2.Visible = True
            ' Only ProductKind 1 and 2 set a message. With any other value Label2 is made visible
            ' but keeps whatever text it already had.
            If ProductKind = 1 Then
                progress.Label2.Text = "製本方法がハードカバーに変更されたことをご確認ください。"
            ElseIf ProductKind = 2 Then
                progress.Label2.Text = "製本方法がソフトカバーに変更されたことをご確認ください。"
            End If
            progress.Label3.Visible = True
            progress.Label3.Text = "表紙データは移行されませんので再度レイアウトしてください。"
            ' The progress labels are repainted now because the directory copy below blocks the UI
            ' thread until it finishes.
            progress.Refresh()
            Dim p3 As String = System.IO.Path.GetFileName(csd.FileName)
            ' Only the file name from the dialog is used. The project folder named sfilename under
            ' the startup path is copied to a sibling folder named after that file, whatever
            ' folder the dialog showed. Mid drops the last four characters, so "book-c.np2" gives
            ' the folder "book-c". Cancelling the copy dialog ends this handler before the steps
            ' below run.
            Try
                ' With AllDialogs the standard Windows copy progress and conflict dialogs are
                ' shown. ThrowException turns a user cancel into OperationCanceledException. Only
                ' that exception is caught here; any other copy error leaves this handler through
                ' the Try block.
                My.Computer.FileSystem.CopyDirectory(cfs + "\" + sfilename, cfs + "\" + Mid(p3, 1, Len(p3) - 4), FileIO.UIOption.AllDialogs, FileIO.UICancelOption.ThrowException)
            Catch ex As OperationCanceledException
                progress.Hide()
                Exit Sub
            End Try
            sizecht()
            cfs = System.Windows.Forms.Application.StartupPath
            ' A blank image from the thumbnail folder is loaded as the base for the new cover
            ' background.
            ImageKit1.File.FileName = Thumbnail3.FilePath + "\1white_s.jpg"
            ImageKit1.File.LoadFile(0)
            Dim k As Integer
            Dim sb As String
            sb = System.Windows.Forms.Application.StartupPath & "\Background\Square\背景色\"
            LayerControl1.Visible = False
            ' The blank image is scaled to three times the header size. For example, a 1000×700
            ' header gives a 3000×2100 image.
            ImageKit1.Effect.Resize(HeaderWidth * 3, HeaderHeight * 3, True)
            ImageKit1.Refresh()
            ' This writes the resized blank image over the copied cover background,
            ' np1data\26-b.jpg in the new folder. That is why the notice above says cover data is
            ' not carried over.
            ImageKit1.File.FileName = cfs & "\" & Mid(p3, 1, Len(p3) - 4) & "\np1data\26-b.jpg"
            ' 100S is a Short literal for the highest JPEG quality setting.
            ImageKit1.File.JpegQuality = 100S
            ImageKit1.File.SaveFile(2, 0)
            Me.Cursor = Cursors.Default
            ' rsfilename becomes the new folder name, which is the chosen file name without its
            ' four-character ".np2" extension.
            rsfilename = Mid(p3, 1, Len(p3) - 4)
            ' The copied Gdata files still carry the old project name as their stem. For k from 1
            ' to 25, each one that exists is renamed in place to the new stem; missing numbers are
            ' skipped. For example, with sfilename "book" and rsfilename "book-c", Gdata\book.3
            ' becomes Gdata\book-c.3.
            For k = 1 To 25
                Dim h9 As String = cfs & "\" & rsfilename & "\Gdata\" & sfilename & "." & k
                If File.Exists(h9) = True Then
                    My.Computer.FileSystem.RenameFile((cfs & "\" & rsfilename & "\Gdata\" & sfilename & "." & k), rsfilename & "." & k)
                End If
            Next k
            ' The copied thumbnail.net is removed from the new Gdata folder. File.Delete does
            ' nothing if that file is not there.
            System.IO.File.Delete(cfs & "\" & rsfilename & "\Gdata\" & "thumbnail.net")
            ' From this point sfilename names the copy, so savefiles and Mmain.reopen run after
            ' the switch and any paths they build from sfilename point into the new folder.
            sfilename = rsfilename
            savefiles()
            Mmain.reopen()
        End If
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Opens the cart window. rsetf is set to 0 and CaptionAreaFlag to 26 before savelf runs and
    ''' before cart is shown. cart is closed first and then shown again.
    ''' </summary>
    Private Sub GcShapeButton21_Click(sender As System.Object, e As System.EventArgs) Handles GcShapeButton21.Click

        rsetf = 0
        savelf()
        CaptionAreaFlag = 26
        cart.Close()
        cart.Show()
    End Sub

    ''' <summary>
    ''' Lays out the frame pickers for the chosen count: "１面", "２面", "４面", "６面" or "８面". Any other
    ''' text changes neither buttons nor guides, and only the panel checks at the end run. Guide
    ''' slots are numbered row by row across the left half of the spread and then continue on the
    ''' right half. Only the slots needed for the count are written; higher slots keep values from
    ''' an earlier choice. When LabelPageSize is 26 and ProductKind is 2, the header size is used
    ''' with 100-unit outer margins. Every other case uses the photo size with 20-unit margins.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged_1(sender As System.Object, e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        If ComboBox3.Text = "１面" Then
            ' With one frame, tl1 and tr1 are each a single wide button.
            tl1.Bounds = New System.Drawing.Rectangle(13, 15, 55, 20)
            tr1.Bounds = New System.Drawing.Rectangle(13, 15, 55, 20)
            tl1.Visible = True
            tl2.Visible = False
            tl3.Visible = False
            tl4.Visible = False
            TopLeftButton5.Visible = False
            TopLeftButton6.Visible = False
            TopLeftButton7.Visible = False
            TopLeftButton8.Visible = False
            tr1.Visible = True
            tr2.Visible = False
            tr3.Visible = False
            tr4.Visible = False
            TopRightButton5.Visible = False
            TopRightButton6.Visible = False
            TopRightButton7.Visible = False
            TopRightButton8.Visible = False
            ' In this case each half gets one frame that fills it minus its margins. For example,
            ' with HeaderWidth 3000 the width is 1500-200=1300, the left frame starts at x=100 and
            ' the right frame starts at 100+1500=1600.
            If LabelPageSize = 26 And ProductKind = 2 Then
                GuideHeight = HeaderHeight - 200
                GuideWidth = HeaderWidth / 2 - 200
                GuideXCoords(1) = 100
                GuideYCoords(1) = 100
                GuideXCoords(2) = 100 + HeaderWidth / 2
                GuideYCoords(2) = 100
            Else
                ' For example, with PhotoWidth 2000 and PhotoHeight 1400 each frame is 960×1360.
                ' The frames start at (20,20) and (1020,20), leaving 20 on each side of both
                ' halves.
                GuideHeight = PhotoHeight - 40
                GuideWidth = PhotoWidth / 2 - 40
                GuideXCoords(1) = 20
                GuideYCoords(1) = 20
                GuideXCoords(2) = 20 + PhotoWidth / 2
                GuideYCoords(2) = 20
            End If

        ElseIf ComboBox3.Text = "２面" Then
            ' With two frames, the buttons for frames 1 and 2 sit one above the other on each
            ' side.
            tl1.Bounds = New System.Drawing.Rectangle(13, 15, 55, 20)
            tr1.Bounds = New System.Drawing.Rectangle(13, 15, 55, 20)
            tl2.Bounds = New System.Drawing.Rectangle(13, 55, 55, 20)
            tr2.Bounds = New System.Drawing.Rectangle(13, 55, 55, 20)
            tl1.Visible = True
            tl2.Visible = True
            tl3.Visible = False
            tl4.Visible = False
            TopLeftButton5.Visible = False
            TopLeftButton6.Visible = False
            TopLeftButton7.Visible = False
            TopLeftButton8.Visible = False
            tr1.Visible = True
            tr2.Visible = True
            tr3.Visible = False
            tr4.Visible = False
            TopRightButton5.Visible = False
            TopRightButton6.Visible = False
            TopRightButton7.Visible = False
            TopRightButton8.Visible = False
            If LabelPageSize = 26 And ProductKind = 2 Then
                ' Two frames are stacked in each half. The margin grows by 5 to 105, and a 10-unit
                ' gap separates the frames, so the height is (HeaderHeight-220)/2. The second
                ' frame's top is 115+GuideHeight, which is the first frame's bottom plus 10.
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
                ' For example, with PhotoHeight 1400 each frame is (1400-60)/2=670 tall, and the
                ' lower frame starts at y=35+670=705.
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

        ElseIf ComboBox3.Text = "４面" Then
            ' With four frames, each picker becomes a 2×2 grid of narrower buttons. Buttons 1 and
            ' 2 form the top row, matching the row-by-row slot order.
            tl1.Bounds = New System.Drawing.Rectangle(13, 17, 28, 20)
            tr1.Bounds = New System.Drawing.Rectangle(13, 17, 28, 20)
            tl3.Bounds = New System.Drawing.Rectangle(13, 57, 28, 20)
            tr3.Bounds = New System.Drawing.Rectangle(13, 57, 28, 20)
            tl2.Bounds = New System.Drawing.Rectangle(43, 17, 28, 20)
            tr2.Bounds = New System.Drawing.Rectangle(43, 17, 28, 20)
            tl4.Bounds = New System.Drawing.Rectangle(43, 57, 28, 20)
            tr4.Bounds = New System.Drawing.Rectangle(43, 57, 28, 20)
            tl1.Visible = True
            tl2.Visible = True
            tl3.Visible = True
            tl4.Visible = True
            TopLeftButton5.Visible = False
            TopLeftButton6.Visible = False
            TopLeftButton7.Visible = False
            TopLeftButton8.Visible = False
            tr1.Visible = True
            tr2.Visible = True
            tr3.Visible = True
            tr4.Visible = True
            TopRightButton5.Visible = False
            TopRightButton6.Visible = False
            TopRightButton7.Visible = False
            TopRightButton8.Visible = False

            If LabelPageSize = 26 And ProductKind = 2 Then
                GuideHeight = (HeaderHeight - 200 - 20) / 2
                ' Four frames form a 2×2 grid in each half, with 10-unit gaps both ways. Slots 1–4
                ' are the left half; slots 5–8 repeat the same offsets shifted right by half the
                ' header width.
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
                GuideHeight = (PhotoHeight - 40 - 20) / 2
                ' For example, with PhotoWidth 2000 and PhotoHeight 1400 each frame is 470×670.
                ' The left-half slots start at (25,25), (505,25), (25,705) and (505,705), and slot
                ' 5 starts at (1025,25). The right edge of slot 2 is 975, which leaves 25 before
                ' the middle at 1000.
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


        ElseIf ComboBox3.Text = "６面" Then
            ' With six frames, the grid has three rows of two. Buttons 5 and 6 form the third row,
            ' so the button height changes to 25 and the rows sit 30 apart.
            tl1.Bounds = New System.Drawing.Rectangle(13, 9, 28, 25)
            tr1.Bounds = New System.Drawing.Rectangle(13, 9, 28, 25)
            tl3.Bounds = New System.Drawing.Rectangle(13, 39, 28, 25)
            tr3.Bounds = New System.Drawing.Rectangle(13, 39, 28, 25)
            TopLeftButton5.Bounds = New System.Drawing.Rectangle(13, 69, 28, 25)
            TopRightButton5.Bounds = New System.Drawing.Rectangle(13, 69, 28, 25)
            tl2.Bounds = New System.Drawing.Rectangle(43, 9, 28, 25)
            tr2.Bounds = New System.Drawing.Rectangle(43, 9, 28, 25)
            tl4.Bounds = New System.Drawing.Rectangle(43, 39, 28, 25)
            tr4.Bounds = New System.Drawing.Rectangle(43, 39, 28, 25)
            TopLeftButton6.Bounds = New System.Drawing.Rectangle(43, 69, 28, 25)
            TopRightButton6.Bounds = New System.Drawing.Rectangle(43, 69, 28, 25)
            tl1.Visible = True
            tl2.Visible = True
            tl3.Visible = True
            tl4.Visible = True
            TopLeftButton5.Visible = True
            TopLeftButton6.Visible = True
            TopLeftButton7.Visible = False
            TopLeftButton8.Visible = False
            tr1.Visible = True
            tr2.Visible = True
            tr3.Visible = True
            tr4.Visible = True
            TopRightButton5.Visible = True
            TopRightButton6.Visible = True
            TopRightButton7.Visible = False
            TopRightButton8.Visible = False
            If LabelPageSize = 26 And ProductKind = 2 Then
                ' Three rows means three frame heights and margins of 200 plus 30 in total. Row
                ' tops are 105, 115+h and 125+2h. Slots 7–12 mirror slots 1–6 on the right half.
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
                ' For example, with PhotoHeight 1400 each frame is (1400-70)/3≈443.3 tall, and the
                ' row tops are 25, about 478.3 and about 931.7.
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

        ElseIf ComboBox3.Text = "８面" Then
            ' With eight frames, four rows of two buttons must fit, so the buttons shrink to 26×23
            ' and the columns move to x=9 and x=45.
            tl1.Bounds = New System.Drawing.Rectangle(9, 4, 26, 23)
            tr1.Bounds = New System.Drawing.Rectangle(9, 4, 26, 23)
            tl3.Bounds = New System.Drawing.Rectangle(9, 29, 26, 23)
            tr3.Bounds = New System.Drawing.Rectangle(9, 29, 26, 23)
            TopLeftButton5.Bounds = New System.Drawing.Rectangle(9, 53, 26, 23)
            TopRightButton5.Bounds = New System.Drawing.Rectangle(9, 53, 26, 23)
            TopLeftButton7.Bounds = New System.Drawing.Rectangle(9, 76, 26, 23)
            TopRightButton7.Bounds = New System.Drawing.Rectangle(9, 76, 26, 23)
            tl2.Bounds = New System.Drawing.Rectangle(45, 4, 26, 23)
            tr2.Bounds = New System.Drawing.Rectangle(45, 4, 26, 23)
            tl4.Bounds = New System.Drawing.Rectangle(45, 29, 26, 23)
            tr4.Bounds = New System.Drawing.Rectangle(45, 29, 26, 23)
            TopLeftButton6.Bounds = New System.Drawing.Rectangle(45, 53, 26, 23)
            TopRightButton6.Bounds = New System.Drawing.Rectangle(45, 53, 26, 23)
            TopLeftButton8.Bounds = New System.Drawing.Rectangle(45, 76, 26, 23)
            TopRightButton8.Bounds = New System.Drawing.Rectangle(45, 76, 26, 23)
            tl1.Visible = True
            tl2.Visible = True
            tl3.Visible = True
            tl4.Visible = True
            TopLeftButton5.Visible = True
            TopLeftButton6.Visible = True
            TopLeftButton7.Visible = True
            TopLeftButton8.Visible = True
            tr1.Visible = True
            tr2.Visible = True
            tr3.Visible = True
            tr4.Visible = True
            TopRightButton5.Visible = True
            TopRightButton6.Visible = True
            TopRightButton7.Visible = True
            TopRightButton8.Visible = True
            If LabelPageSize = 26 And ProductKind = 2 Then
                ' Four rows are handled the same way as three, with one more row at 135+3h. Slots
                ' 9–16 mirror slots 1–8 on the right half.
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
                ' For example, with PhotoHeight 1400 each frame is (1400-80)/4=330 tall, and the
                ' row tops are 25, 365, 705 and 1045.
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
        ' These checks run whatever the selection. Each panel is shown only while its label has
        ' text.
        If Label48.Text = "" Then
            Panel12.Visible = False
        Else
            Panel12.Visible = True
        End If
        If Label47.Text = "" Then
            Panel11.Visible = False
        Else
            Panel11.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The left-page buttons map straight to formats 1–4, whatever frame count is selected.
    ''' </summary>
    Private Sub tl1_Click_1(sender As Object, e As System.EventArgs) Handles tl1.Click
        GuideFormat = 1
        loadte()
    End Sub

    Private Sub tl2_Click_1(sender As Object, e As System.EventArgs) Handles tl2.Click
        GuideFormat = 2
        loadte()
    End Sub

    Private Sub tl3_Click_1(sender As Object, e As System.EventArgs) Handles tl3.Click
        GuideFormat = 3
        loadte()
    End Sub

    Private Sub tl4_Click_1(sender As Object, e As System.EventArgs) Handles tl4.Click
        GuideFormat = 4
        loadte()
    End Sub


    ''' <summary>
    ''' Right-page numbers continue after the left page's frames, so the format is the frame count
    ''' plus the button number. For example, with "４面" tr1 gives 4+1=5. If ComboBox3 holds none of
    ''' the five values, GuideFormat keeps its previous value before loadte runs.
    ''' </summary>
    Private Sub tr1_Click_1(sender As Object, e As System.EventArgs) Handles tr1.Click
        If ComboBox3.Text = "１面" Then
            GuideFormat = 2
        ElseIf ComboBox3.Text = "２面" Then
            GuideFormat = 3
        ElseIf ComboBox3.Text = "４面" Then
            GuideFormat = 5
        ElseIf ComboBox3.Text = "６面" Then
            GuideFormat = 7
        ElseIf ComboBox3.Text = "８面" Then
            GuideFormat = 9
        End If
        loadte()
    End Sub

    ''' <summary>
    ''' The same rule holds here: tr2 gives the frame count plus 2, from 4 for "２面" up to 10 for
    ''' "８面". With "１面" no branch matches, so GuideFormat is left unchanged.
    ''' </summary>
    Private Sub tr2_Click_1(sender As Object, e As System.EventArgs) Handles tr2.Click
        If ComboBox3.Text = "２面" Then
            GuideFormat = 4
        ElseIf ComboBox3.Text = "４面" Then
            GuideFormat = 6
        ElseIf ComboBox3.Text = "６面" Then
            GuideFormat = 8
        ElseIf ComboBox3.Text = "８面" Then
            GuideFormat = 10
        End If
        loadte()
    End Sub

End Class
