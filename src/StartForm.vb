''' <summary>
''' Serves as the launch screen for the program. One button clears the shared layout state and opens
''' the wizard form wzd1. Another clears the same state, calls loadlffile and opens Form1 only if a
''' file name was then set. Both reset paths zero the same module-level globals and every rdata
''' entry for pages 1 to 26, items 1 to 11 and slots 0 to 25, so later forms that read these globals
''' never see the previous job's values.
''' </summary>
Public Class StartForm

    Private Sub GcShapeButton1_Click(sender As Object, e As EventArgs) Handles GcShapeButton1.Click
        Dim page3 As Integer
        Dim item4 As Integer
        Dim item3 As Integer
        PaperType = 0
        ProductKind = 0
        PhotoCount = 0

        PhotoX = 0
        PhotoY = 0
        PhotoWidth = 0
        PhotoHeight = 0
        HeaderX = 0
        HeaderY = 0
        HeaderWidth = 0
        HeaderHeight = 0

        LabelFrameWidth = 0
        LabelFrameHeight = 0

        PageCount = 0
        PhotosPerSheet = 0

        sfilename = ""

        ' The per-page count arrays are indexed 1 to 26 and rdata 1 to 26 by 1 to 11 by 0 to 25;
        ' arrays sized smaller would throw IndexOutOfRangeException here.
        For page3 = 1 To 26
            LoadTotalCount(page3) = 0
            LoadPhotoCount(page3) = 0
            loadfl1c(page3) = 0
            loadfl2c(page3) = 0
            loadfr1c(page3) = 0
            loadfr2c(page3) = 0
            LoadGuideCount(page3) = 0
            LoadBorderLeftCount(page3) = 0
            LoadBorderRightCount(page3) = 0
            LoadBorderGuideLeftCount(page3) = 0
            LoadBorderGuideRightCount(page3) = 0
            For item3 = 1 To 11
                For item4 = 0 To 25
                    rdata(page3, item3, item4) = ""
                Next item4

            Next item3
        Next page3

        ' Parenting to Mmain makes wzd1 a child window inside the main MDI frame, and the start
        ' form then closes itself.
        wzd1.MdiParent = Mmain
        wzd1.Show()

        Me.Close()
    End Sub

    Private Sub GcShapeButton2_Click(sender As Object, e As EventArgs) Handles GcShapeButton2.Click
        Dim page3 As Integer
        Dim item4 As Integer
        Dim item3 As Integer
        Me.Close()
        PaperType = 0
        ProductKind = 0
        PhotoCount = 0

        PhotoX = 0
        PhotoY = 0
        PhotoWidth = 0
        PhotoHeight = 0
        HeaderX = 0
        HeaderY = 0
        HeaderWidth = 0
        HeaderHeight = 0

        LabelFrameWidth = 0
        LabelFrameHeight = 0

        PageCount = 0
        PhotosPerSheet = 0

        sfilename = ""

        For page3 = 1 To 26
            LoadTotalCount(page3) = 0
            LoadPhotoCount(page3) = 0
            loadfl1c(page3) = 0
            loadfl2c(page3) = 0
            loadfr1c(page3) = 0
            loadfr2c(page3) = 0
            LoadGuideCount(page3) = 0
            LoadBorderLeftCount(page3) = 0
            LoadBorderRightCount(page3) = 0
            LoadBorderGuideLeftCount(page3) = 0
            LoadBorderGuideRightCount(page3) = 0
            For item3 = 1 To 11
                For item4 = 0 To 25
                    rdata(page3, item3, item4) = ""
                Next item4

            Next item3
        Next page3
        ' An empty sfilename after loadlffile means nothing was loaded, so Form1 is not opened and
        ' the cleared state remains.
        loadlffile()
        If sfilename = "" Then Exit Sub
        ' Only this load path sets GuideMargin; the new-job path leaves it unchanged.
        GuideMargin = 1.0!
        Form1.MdiParent = Mmain
        Form1.Show()
    End Sub

    Private Sub GcShapeButton3_Click(sender As Object, e As EventArgs) Handles GcShapeButton3.Click
        shellopen("https://orders.photolab.example/web/login.aspx")
    End Sub

    Private Sub st_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Inverts the designer's ControlBox value rather than assigning a fixed one.
        Me.ControlBox = Not Me.ControlBox

        ' Label4 shows only when checkdpif is exactly 1; any other value hides it.
        If checkdpif = 1 Then
            Label4.Visible = True
        Else
            Label4.Visible = False
        End If


    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Chr(13) and Chr(10) split the message into lines; only Yes opens the help page in the
        ' default browser.
        If (MessageBox.Show("メモリが不足しているため、保存ができません。ソフトを再起動して" & Chr(13) & Chr(10) & "レイアウトしている画像枚数を減らすか、画像データの容量を小さくしてください。" & Chr(13) & Chr(10) & "Q&Aを参照する場合か「はい」を押して下さい。", "wellavio", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes) Then
            System.Diagnostics.Process.Start("http://www.photolab.example/pb/qa2.html#soft_q12")
        End If

    End Sub


    Private Sub OpenFileDialog1_FileOk(sender As Object, e As System.ComponentModel.CancelEventArgs)

    End Sub
End Class
