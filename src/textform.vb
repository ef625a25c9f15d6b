' Edits the text and style of the object selected in Form1's ImageKit3 editor, working on Form1's
' default instance throughout. Load disables four of Form1's panels and copies the object's fill
' flag into checkBox2. Both the apply button and FormClosed enable the panels again, so closing
' the form by any route restores the layout screen. The apply button measures the RichTextBox text
' at the object's current font. If the text would run past the image's bottom or right edge from
' the object's first draw point, it derives a new font size from the remaining space before
' writing text and font back. The other buttons set colors, font and fill, or load text from a
' file or the clipboard.
Imports Newtone.ImageKit
Imports C1.C1Pdf
Imports taldalor.Form1

Public Class textform

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' An empty box is refused: a fixed word is put in the box and nothing is written back, so
        ' the object keeps its old text.
        If RichTextBox1.Text = "" Then
            MessageBox.Show("すべての文字を削除するには、文字がある状態で" & vbLf & "レイアウトへ戻ってオブジェクトを削除して下さい。", "zaldador２")
            RichTextBox1.Text = "削除"
            Exit Sub
        End If
        '既存フォントの実体を求め入れる
        Dim gfontstyle As FontStyle = FontStyle.Regular
        ' Rebuilds the object's current font so measuring starts from it. If reading it throws,
        ' the exception is dropped, FontDialog1 keeps whatever font it last held, and gfontstyle
        ' keeps the flags read so far.
        Try
            If (Form1.ImageKit3.Edit.SelectedObjectFontBold) Then
                gfontstyle = FontStyle.Bold
            End If
            If (Form1.ImageKit3.Edit.SelectedObjectFontItalic) Then
                gfontstyle = gfontstyle Or FontStyle.Italic
            End If
            If (Form1.ImageKit3.Edit.SelectedObjectFontStrikeout) Then
                gfontstyle = gfontstyle Or FontStyle.Strikeout
            End If
            If (Form1.ImageKit3.Edit.SelectedObjectFontUnderline) Then
                gfontstyle = gfontstyle Or FontStyle.Underline
            End If
            FontDialog1.Font = New System.Drawing.Font(Form1.ImageKit3.Edit.SelectedObjectFontName, Form1.ImageKit3.Edit.SelectedObjectFontSize, gfontstyle)
        Catch ex As Exception
        End Try

        Dim ag As Single = FontDialog1.Font.Size
        ' CInt rounds to the nearest integer with halves to even, so 10.5 becomes 10 and 11.5
        ' becomes 12; bg is the measuring font at that whole size.
        Dim ig As Integer = CInt(ag)
        Dim bg As Font
        bg = New System.Drawing.Font(FontDialog1.Font.Name, ig, gfontstyle)
        Dim dg As String = RichTextBox1.Text
        '現在あるテキストのサイズの仮想テキストの作成とその大きさの確認

        Dim gg As Graphics = PictureBox1.CreateGraphics()
        ' Draws the text and a red box of its measured size on PictureBox1 as a preview; gs holds
        ' the width and height in pixels that the fit checks below use.
        TextRenderer.DrawText(gg, dg, bg, New Point(0, 0), System.Drawing.Color.Black)
        Dim gs As New Size
        gs = TextRenderer.MeasureText(gg, dg, bg)
        gg.DrawRectangle(Pens.Red, 0, 0, gs.Width, gs.Height)

        '張り付けたいイメージのサイズを取得

        Dim dh As Integer = Form1.ImageKit3.Image.Height
        ' Pixel size of the whole image the object sits on; the object's first draw point is then
        ' used as the text's top-left corner.
        Dim dw As Integer = Form1.ImageKit3.Image.Width

        Dim ix As Integer
        Dim iy As Integer
        '貼り付け位置を取得
        ix = Form1.ImageKit3.Edit.SelectedObjectDrawPoints(0).X
        iy = Form1.ImageKit3.Edit.SelectedObjectDrawPoints(0).Y

        ' Too tall: ch is the measured height per point of font size. With dh 1000, iy 100 and
        ' gs.Height 300 at size 30, ch is 10, so (900 - 100) / 10 = 80 becomes the new size; a
        ' result under 4 is refused instead and the object is left untouched.
        If dh < iy + gs.Height Then
            Dim ch As Integer = CInt(gs.Height / FontDialog1.Font.Size)
            '１行分の大きさ
            Dim chh As Integer
            If ((((dh * 0.9) - iy) / ch) < 4) Then
                MessageBox.Show("文字列の長さ、行数が長すぎるため貼り付けができません" & vbLf & "文字列の長さ、行数を調整して下さい。", "zaldador２")
                ' Both measuring objects are released on this early exit as on the normal path.
                bg.Dispose()
                gg.Dispose()
                Exit Sub
            Else
                chh = CInt(((dh * 0.9) - iy) / ch)  '欲しい大きさ
            End If
            FontDialog1.Font = New Font(Form1.ImageKit3.Edit.SelectedObjectFontName, chh, gfontstyle)
            ' cf here divides the width measured at the old size by that old size, and this
            ' path has no under-4 refusal.
            If dw < ix + gs.Width Then
                ' With gs.Width 600 at size 30, cf is 20, and dw 800 gives (400 * 0.8) / 20 = 16,
                ' which replaces the height-derived size, so the width result wins when both
                ' overflow.
                Dim cf As Integer = CInt(gs.Width / ag)
                '１行分の大きさ
                Dim cwh As Integer = CInt((dw / 2 * 0.8) / cf)
                '欲しい大きさフォントに合わせる
                FontDialog1.Font = New Font(Form1.ImageKit3.Edit.SelectedObjectFontName, cwh, gfontstyle)
            End If

            ' Text is set before the font, and the font applied is whichever size was computed
            ' last.
            Form1.ImageKit3.Edit.SetSelectedObjectText(RichTextBox1.Text)
            Form1.ImageKit3.Edit.SetSelectedObjectFont(FontDialog1.Font)

        ElseIf dw < ix + gs.Width Then

            ' Too wide only: the size is chosen so the text spans about 90% of half the image
            ' width. With gs.Width 600 at size 30, cf is 20, and dw 800 gives (400 * 0.9) / 20 =
            ' 18; a result under 4 is refused.
            Dim cf As Integer = CInt(gs.Width / FontDialog1.Font.Size)
            '１行分の大きさ
            Dim cwh As Integer
            If (((dw / 2) * 0.9) / cf) < 4 Then
                MessageBox.Show("文字列の長さ、行数が長すぎるため貼り付けができません" & vbLf & "文字列の長さ、行数を調整して下さい。", "zaldador２")
                bg.Dispose()
                gg.Dispose()
                Exit Sub
            Else
                cwh = CInt((dw / 2 * 0.9) / cf)  '欲しい大きさ
            End If
            FontDialog1.Font = New Font(Form1.ImageKit3.Edit.SelectedObjectFontName, cwh, gfontstyle)

            If dh < iy + gs.Height Then

                Dim ch As Integer = CInt(gs.Height / ag)
                '１行分の大きさ
                Dim chh As Integer
                chh = CInt(((dh * 0.8) - iy) / ch)  '欲しい大きさ
                'フォントに合わせる
                FontDialog1.Font = New Font(Form1.ImageKit3.Edit.SelectedObjectFontName, chh, gfontstyle)
            End If

            Form1.ImageKit3.Edit.SetSelectedObjectText(RichTextBox1.Text)
            Form1.ImageKit3.Edit.SetSelectedObjectFont(FontDialog1.Font)

        Else
            ' Text fits as measured: only the text is replaced and the object's font stays as it
            ' was.
            Form1.ImageKit3.Edit.SetSelectedObjectText(RichTextBox1.Text)
        End If

        bg.Dispose()
        gg.Dispose()

        ' Re-enabled here as well as in FormClosed, which Me.Close then also raises.
        Form1.Panel13.Enabled = True
        Form1.Panel1.Enabled = True
        Form1.Panel2.Enabled = True
        Form1.Panel3.Enabled = True

        Me.Close()

    End Sub

    Private Sub textform_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        Form1.Panel13.Enabled = True
        Form1.Panel1.Enabled = True
        Form1.Panel2.Enabled = True
        Form1.Panel3.Enabled = True

    End Sub

    Private Sub textform_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Not flips whatever the designer set, so each box ends up the opposite of its design-time
        ' value.
        MaximizeBox = Not MaximizeBox
        MinimizeBox = Not MinimizeBox

        ' Keeps these Form1 panels unusable while this form edits the selected object; FormClosed
        ' undoes it.
        Form1.Panel13.Enabled = False
        Form1.Panel1.Enabled = False
        Form1.Panel2.Enabled = False
        Form1.Panel3.Enabled = False

        ' Setting Checked here raises CheckedChanged but not Click, so loading does not write the
        ' fill back to the object.
        checkBox2.Checked = Form1.ImageKit3.Edit.SelectedObjectFill

    End Sub


    Private Sub checkBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBox2.CheckedChanged

    End Sub

    Private Sub checkBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBox2.Click

        ' Click fires on user action, so the object's fill follows the box without an echo from
        ' Load.
        Form1.ImageKit3.Edit.SetSelectedObjectFill(checkBox2.Checked)

    End Sub

    Private Sub button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button9.Click

        MessageBox.Show("文字色を設定して下さい")
        ' ocb is assigned only when fill is on; otherwise the text color is passed as both colors.
        Dim ocf As Color
        Dim ocb As Color
        ColorDialog1.Color = Form1.ImageKit3.Edit.SelectedObjectForeColor
        If (ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            ocf = ColorDialog1.Color
            If checkBox2.Checked = True Then
                MessageBox.Show("背景色を設定して下さい")
                ColorDialog1.Color = Form1.ImageKit3.Edit.SelectedObjectBackColor
                ' Cancelling the background dialog also discards the chosen text color, because
                ' both colors are set in one call.
                If (ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    ocb = ColorDialog1.Color
                    Form1.ImageKit3.Edit.SetSelectedObjectColors(ocf, ocb)
                End If
            Else
                Form1.ImageKit3.Edit.SetSelectedObjectColors(ocf, ocf)
            End If

        End If
        ' Shown after every run, including when the first dialog was cancelled.
        MessageBox.Show("色の確認は、レイアウト画面に 戻ってご確認下さい")

    End Sub

    Private Sub button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button12.Click
        '既存フォントの実体を求め入れる
        Dim gfontstyle As FontStyle = FontStyle.Regular
        ' Same prefill as the apply button, so the dialog opens on the object's current font; a
        ' failed read leaves the dialog's previous font.
        Try
            If (Form1.ImageKit3.Edit.SelectedObjectFontBold) Then
                gfontstyle = FontStyle.Bold
            End If
            If (Form1.ImageKit3.Edit.SelectedObjectFontItalic) Then
                gfontstyle = gfontstyle Or FontStyle.Italic
            End If
            If (Form1.ImageKit3.Edit.SelectedObjectFontStrikeout) Then
                gfontstyle = gfontstyle Or FontStyle.Strikeout
            End If
            If (Form1.ImageKit3.Edit.SelectedObjectFontUnderline) Then
                gfontstyle = gfontstyle Or FontStyle.Underline
            End If
            FontDialog1.Font = New System.Drawing.Font(Form1.ImageKit3.Edit.SelectedObjectFontName, Form1.ImageKit3.Edit.SelectedObjectFontSize, gfontstyle)
        Catch ex As Exception

        End Try
        If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then


            Form1.ImageKit3.Edit.SetSelectedObjectFont(FontDialog1.Font)
            ' Label16 on Form1 shows the font name the editor reports after the change.
            Form1.Label16.Text = Form1.ImageKit3.Edit.SelectedObjectFontName

        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' Only a Yes answer opens the file dialog.
        If MessageBox.Show("ファイルから貼り付けでは、現在入力されているデータをクリアして貼り付けます。", "zaldador２", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Dim ofd As OpenFileDialog = New OpenFileDialog()

            'はじめのファイル名を指定する
            'はじめに「ファイル名」で表示される文字列を指定する
            ofd.FileName = ""
            'はじめに表示されるフォルダを指定する
            ofd.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            '[ファイルの種類]に表示される選択肢を指定する
            '指定しないとすべてのファイルが表示される
            ofd.Filter = _
                "TXTファイル(*.TXT)|*.TXT;*.txt"
            '[ファイルの種類]ではじめに選択されるものを指定する
            ofd.FilterIndex = 2
            'タイトルを設定する
            ofd.Title = "開くファイルを選択してください"
            'ダイアログボックスを閉じる前に現在のディレクトリを復元するようにする
            ofd.RestoreDirectory = True
            '存在しないファイルの名前が指定されたとき警告を表示する
            'デフォルトでTrueなので指定する必要はない
            ofd.CheckFileExists = True
            '存在しないパスが指定されたとき警告を表示する
            'デフォルトでTrueなので指定する必要はない
            ofd.CheckPathExists = True

            'ダイアログボックスを表示する
            If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' LoadFile replaces the whole contents of the box, matching the warning that
                ' current input is cleared.
                RichTextBox1.LoadFile(ofd.FileName, RichTextBoxStreamType.PlainText)
            End If
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim clipData As System.Windows.Forms.IDataObject
        clipData = Clipboard.GetDataObject()
        If (Not clipData Is Nothing) AndAlso _
        (clipData.GetDataPresent(DataFormats.Text)) Then
            ' Assigning SelectedText replaces the current selection, or inserts at the caret when
            ' nothing is selected, so the rest of the text is kept.
            RichTextBox1.SelectedText = CStr(clipData.GetData(DataFormats.UnicodeText))
        End If

    End Sub
End Class
