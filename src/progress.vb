''' <summary>
''' Small dialog that, when opened with an empty caption, blinks Label4 for a while and offers three
''' buttons, each of which closes it after re-enabling Form1's Panel2 and Panel3 and resetting the
''' caption of Form1.GcShapeButton20. Two of the buttons work on files under the startup folder,
''' with paths built from the shared sfilename and LabelPageSize values. One overwrites the page's
''' annotation file and "-b.jpg" image with the .b1/b1.jpg pair, and the other swaps the page's pair
''' with that pair. Both clear ImageKit3's objects first and call Form1.loaddeta2 last.
''' </summary>
Public Class progress


    Private Sub progress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The blink only runs when the form was shown with no caption text.
        If Text = "" Then

            Timer1.Interval = 500
            ' The Tag holds the remaining tick count. At 20 ticks of 500 ms, the label blinks for
            ' about 10 seconds.
            Timer1.Tag = 20
            Timer1.Enabled = True
            Me.Refresh()

        End If

    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Timer1.Tag = Timer1.Tag - 1
        Label4.Visible = Not Label4.Visible
        ' After an even number of toggles (20), Label4 is left with the visibility it started
        ' with.
        If Timer1.Tag <= 0 Then

            Timer1.Enabled = False
        End If
        Me.Refresh()

    End Sub


    Private Sub GcShapeButton20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton20.Click

        ' Closes without touching any files, only restoring Form1's controls.
        Form1.GcShapeButton20.Text = "　　　レイアウトすべてのコピー"

        Form1.Panel3.Enabled = True
        Form1.Panel2.Enabled = True

        Me.Close()



    End Sub

    Private Sub GcShapeButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton1.Click

        Dim NFile As String
        Dim sfileinfo1 As System.IO.FileInfo
        Dim sfileinfo2 As System.IO.FileInfo

        NFile = Application.StartupPath

        '編集内容を消去
        Form1.ImageKit3.Edit.ClearAllObjects()

        ' The page's annotation file is named after LabelPageSize, so it is overwritten with the
        ' .b1 copy.
        sfileinfo1 = New System.IO.FileInfo(NFile & "\" & sfilename & "\Gdata\" & sfilename & ".b1")
        sfileinfo1.CopyTo(NFile & "\" & sfilename & "\Gdata\" & sfilename & "." & LabelPageSize, True)

        sfileinfo2 = New System.IO.FileInfo(NFile & "\" & sfilename & "\np1data\b1.jpg")
        sfileinfo2.CopyTo(NFile & "\" & sfilename & "\np1data\" & LabelPageSize & "-b.jpg", True)

        Form1.Panel3.Enabled = True
        Form1.Panel2.Enabled = True
        Form1.GcShapeButton20.Text = "　　　レイアウトすべてのコピー"
        '移動
        Me.Close()

        '''データ読み込み
        Form1.loaddeta2()

    End Sub

    Private Sub GcShapeButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton2.Click

        Dim NFile As String
        Dim sfileinfo1 As System.IO.FileInfo
        Dim sfileinfo2 As System.IO.FileInfo
        Dim sfileinfo3 As System.IO.FileInfo
        Dim sfileinfo4 As System.IO.FileInfo

        NFile = Application.StartupPath


        utoolf = 1

        ' The current annotations are saved to the page file first, so that the .b2 copy below
        ' holds the latest edits.
        Form1.ImageKit3.Edit.AnnotationFileName = NFile & "\" & sfilename & "\Gdata\" & sfilename & "." & LabelPageSize

        Form1.ImageKit3.Edit.SaveAnnotationFile()

        sfileinfo1 = New System.IO.FileInfo(NFile & "\" & sfilename & "\Gdata\" & sfilename & "." & LabelPageSize)
        ' The page pair goes into .b2/b2.jpg before it is overwritten, otherwise it would be lost.
        sfileinfo1.CopyTo(NFile & "\" & sfilename & "\Gdata\" & sfilename & ".b2", True)
        sfileinfo2 = New System.IO.FileInfo(NFile & "\" & sfilename & "\np1data\" & LabelPageSize & "-b.jpg")
        sfileinfo2.CopyTo(NFile & "\" & sfilename & "\np1data\b2.jpg", True)

        ' From here the .b1/b1.jpg pair is copied into the page, as the first button does.
        Form1.ImageKit3.Edit.ClearAllObjects()
        sfileinfo3 = New System.IO.FileInfo(NFile & "\" & sfilename & "\Gdata\" & sfilename & ".b1")
        sfileinfo3.CopyTo(NFile & "\" & sfilename & "\Gdata\" & sfilename & "." & LabelPageSize, True)
        sfileinfo4 = New System.IO.FileInfo(NFile & "\" & sfilename & "\np1data\b1.jpg")
        sfileinfo4.CopyTo(NFile & "\" & sfilename & "\np1data\" & LabelPageSize & "-b.jpg", True)


        ' Only after b1 has reached the page is it replaced by the saved .b2 pair, so the page and
        ' b1 have swapped contents.
        sfileinfo1 = New System.IO.FileInfo(NFile & "\" & sfilename & "\Gdata\" & sfilename & ".b2")
        sfileinfo1.CopyTo(NFile & "\" & sfilename & "\Gdata\" & sfilename & ".b1", True)
        sfileinfo4 = New System.IO.FileInfo(NFile & "\" & sfilename & "\np1data\b2.jpg")
        sfileinfo4.CopyTo(NFile & "\" & sfilename & "\np1data\b1.jpg", True)


        Form1.Panel3.Enabled = True
        Form1.Panel2.Enabled = True
        Form1.GcShapeButton20.Text = "　　コピーしたレイアウトの貼付"

        '移動
        Me.Close()
        '''データ読み込み
        Form1.loaddeta2()


    End Sub
End Class
