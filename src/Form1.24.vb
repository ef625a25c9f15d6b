' Event handlers on Form1 that edit comma-separated attribute strings kept in layer names and in
' Label7.Text, and that run the right-click menu of the image thumbnail list. The MouseDown and
' Enter handlers raise the shared gccol flag, and the NumericUpDown3, colour picker and CheckBox4
' to CheckBox6 handlers act only while gccol is 1, lowering it after they act, so a change made
' from code does nothing unless a user action came first. The Label7 handlers split the string
' into a 1-based array, replace one field, rejoin fields 1 to 10 and then call texth().
' Label14.Text holds the path of the chosen thumbnail; the menu, delete and preview handlers do
' nothing while it is empty.
Imports System.IO
Imports System.IO.File
Imports System.Runtime.InteropServices
Imports System.Collections.generic
Imports System.Collections.ObjectModel
Imports Jiun
Imports Jiun.Windows.Forms

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raises gccol so the ValueChanged that follows a click is treated as a user edit.
    ''' </summary>
    Private Sub NumericUpDown3_MouseDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NumericUpDown3.MouseDown
        gccol = 1
    End Sub
    Private Sub NumericUpDown3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown3.ValueChanged
        If gccol = 1 Then
            ' Unticking CheckBox2 runs CheckBox2_CheckedChanged at once, which writes 0 into field
            ' 7 of Label7 and calls texth().
            If CheckBox2.Checked = True Then
                CheckBox2.Checked = False
            End If
            ' Applies the new angle to every selected layer and stores it as field 10 of that
            ' layer's comma-separated name.
            For Each layer In LayerControl1.SelectedLayer

                testdata = layer.Name
                Dim i As Integer
                Dim strSpr(11) As String
                Dim n As Object
                Dim s As String
                Dim gs As System.Drawing.Size
                ' n is the 1-based field index; each comma moves to the next slot and other
                ' characters are appended to the current one, so strSpr(0) stays unused and a
                ' character after the eleventh comma would index past the upper bound of 11.
                n = 1
                s = testdata
                gs = layer.Size
                layer.Angle = NumericUpDown3.Value
                For i = 1 To Len(s)
                    If "," = Mid(s, i, 1) Then
                        n = n + 1
                    Else
                        strSpr(n) = strSpr(n) & Mid(s, i, 1)
                    End If
                Next

                ' Fields 1 to 9 are kept and field 10 becomes the angle, so anything after field
                ' 10 is dropped. Example: name "a,b,c,d,e,f,g,h,i,0" with value 45 becomes
                ' "a,b,c,d,e,f,g,h,i,45", and "a,b" becomes "a,b,,,,,,,,45".
                CType(layer, Jiun.Windows.Forms.Layer).Name = strSpr(1) & "," & strSpr(2) & "," & strSpr(3) & "," & strSpr(4) & "," & strSpr(5) & "," & strSpr(6) & "," & strSpr(7) & "," & strSpr(8) & "," & strSpr(9) & "," & layer.Angle
                ReDim strSpr(11)
            Next
            ' gccol is lowered only when it was raised, after all selected layers are updated.
            gccol = 0
        End If
    End Sub
    ''' <summary>
    ''' Focus entering the picker also counts as a user action, not only a mouse press.
    ''' </summary>
    Private Sub GcColorPicker1_Enter1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcColorPicker1.Enter
        gccol = 1
    End Sub

    Private Sub GcColorPicker1_MouseDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GcColorPicker1.MouseDown
        gccol = 1
    End Sub

    Private Sub GcColorPicker1_SelectedColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GcColorPicker1.SelectedColorChanged
        If gccol = 1 Then
            If CheckBox2.Checked = True Then
                CheckBox2.Checked = False
            End If
            texth()
        End If
        ' Unlike the other handlers, gccol is lowered here even when no user action raised it.
        gccol = 0
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If gccol = 1 Then
            If CheckBox2.Checked = True Then
                CheckBox2.Checked = False
            End If
            Dim strSpr(11) As String
            Dim n As Object
            Dim s As String
            Dim i As Integer
            n = 1
            ' Label7 is read after the CheckBox2 handler above may have rewritten field 7, so that
            ' change is kept.
            s = Label7.Text
            For i = 1 To Len(s)
                If "," = Mid(s, i, 1) Then
                    n = n + 1
                Else
                    strSpr(n) = strSpr(n) & Mid(s, i, 1)
                End If
            Next
            ' Field 4 becomes 0 or 1 from the tick state and the other fields up to 10 are copied
            ' back. Example: "1,2,3,0,0,0,0,8,9,10" with the box ticked gives
            ' "1,2,3,1,0,0,0,8,9,10".
            If CheckBox4.Checked = False Then
                Dim chk30 As Integer

                chk30 = 0
                Label7.Text = strSpr(1) & "," & strSpr(2) & "," & strSpr(3) & "," & chk30 & "," & strSpr(5) & "," & strSpr(6) & "," & strSpr(7) & "," & strSpr(8) & "," & strSpr(9) & "," & strSpr(10)
            Else
                Dim chk30 As Integer
                chk30 = 1
                Label7.Text = strSpr(1) & "," & strSpr(2) & "," & strSpr(3) & "," & chk30 & "," & strSpr(5) & "," & strSpr(6) & "," & strSpr(7) & "," & strSpr(8) & "," & strSpr(9) & "," & strSpr(10)
            End If
            ReDim strSpr(11)
            texth()
            gccol = 0
        End If
    End Sub
    ''' <summary>
    ''' Has no Handles clause, so it runs only when attached to an event at run time. For each
    ''' selected text layer it copies TextBox3 into the layer text, writing it one character per
    ''' line when field 7 of the layer name is 1.
    ''' </summary>
    Private Sub TextBox3_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For Each layer In LayerControl1.SelectedLayer
            If TypeOf layer Is Jiun.Windows.Forms.ITextLayer Then
                Dim i As Integer
                Dim strSpr(20) As String
                Dim n As Object
                Dim s As String
                Dim Tname() As String
                Dim ts As String
                Dim j As Integer
                Dim ti As Object
                Dim bb As Object
                n = 1
                s = layer.Name
                For i = 1 To Len(s)
                    If "," = Mid(s, i, 1) Then
                        n = n + 1
                    Else
                        strSpr(n) = strSpr(n) & Mid(s, i, 1)
                    End If
                Next
                ' Field 7 is compared with the number 1 under late binding; when it is 1 and
                ' FrameTopFlag is 3, the layer text is left unchanged.
                If strSpr(7) = 1 Then
                    If FrameTopFlag <> 3 Then
                        ReDim Tname(20)
                        n = 1
                        ts = TextBox3.Text
                        ' Each character gets a preceding vbCrLf, so "ab" becomes a line break,
                        ' "a", a line break, "b", with the text starting on its second line.
                        For j = 1 To Len(ts)
                            ti = Mid(ts, j, 1)
                            bb = ti
                            If bb = "" Then
                                Continue For
                            Else
                                Tname(1) = Tname(1) & vbCrLf & Mid(ts, j, 1)

                            End If
                        Next
                        CType(layer, Jiun.Windows.Forms.ITextLayer).Text = Tname(1)
                        ReDim Tname(20)
                    End If
                Else
                    CType(layer, Jiun.Windows.Forms.ITextLayer).Text = TextBox3.Text
                End If
                ReDim strSpr(20)
            End If
        Next
    End Sub


    Private Sub CheckBox4_MouseDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckBox4.MouseDown
        gccol = 1
    End Sub

    ''' <summary>
    ''' Same steps as the CheckBox4 handler, but the tick state is written into field 5.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If gccol = 1 Then
            If CheckBox2.Checked = True Then
                CheckBox2.Checked = False
            End If
            Dim strSpr(11) As String
            Dim n As Object
            Dim s As String
            Dim i As Integer
            n = 1
            s = Label7.Text
            For i = 1 To Len(s)
                If "," = Mid(s, i, 1) Then
                    n = n + 1
                Else
                    strSpr(n) = strSpr(n) & Mid(s, i, 1)
                End If
            Next
            If CheckBox5.Checked = False Then
                Dim chk30 As Integer

                chk30 = 0
                Label7.Text = strSpr(1) & "," & strSpr(2) & "," & strSpr(3) & "," & strSpr(4) & "," & chk30 & "," & strSpr(6) & "," & strSpr(7) & "," & strSpr(8) & "," & strSpr(9) & "," & strSpr(10)
            Else
                Dim chk30 As Integer
                chk30 = 1
                Label7.Text = strSpr(1) & "," & strSpr(2) & "," & strSpr(3) & "," & strSpr(4) & "," & chk30 & "," & strSpr(6) & "," & strSpr(7) & "," & strSpr(8) & "," & strSpr(9) & "," & strSpr(10)
            End If
            ReDim strSpr(11)
            texth()
            gccol = 0
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the CheckBox4 handler, but the tick state is written into field 6.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        If gccol = 1 Then
            If CheckBox2.Checked = True Then
                CheckBox2.Checked = False
            End If
            Dim strSpr(11) As String
            Dim n As Object
            Dim s As String
            Dim i As Integer
            n = 1
            s = Label7.Text
            For i = 1 To Len(s)
                If "," = Mid(s, i, 1) Then
                    n = n + 1
                Else
                    strSpr(n) = strSpr(n) & Mid(s, i, 1)
                End If
            Next
            If CheckBox6.Checked = False Then
                Dim chk30 As Integer

                chk30 = 0
                Label7.Text = strSpr(1) & "," & strSpr(2) & "," & strSpr(3) & "," & strSpr(4) & "," & strSpr(5) & "," & chk30 & "," & strSpr(7) & "," & strSpr(8) & "," & strSpr(9) & "," & strSpr(10)
            Else
                Dim chk30 As Integer
                chk30 = 1
                Label7.Text = strSpr(1) & "," & strSpr(2) & "," & strSpr(3) & "," & strSpr(4) & "," & strSpr(5) & "," & chk30 & "," & strSpr(7) & "," & strSpr(8) & "," & strSpr(9) & "," & strSpr(10)
            End If
            ReDim strSpr(11)
            texth()
            gccol = 0
        End If
    End Sub

    ''' <summary>
    ''' Runs on every tick change, including those made by the other handlers, and does not check
    ''' gccol; it keeps FrameTopFlag in field 7 of Label7.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        Dim strSpr(11) As String
        Dim n As Object
        Dim s As String
        Dim i As Integer
        n = 1
        s = Label7.Text
        For i = 1 To Len(s)
            If "," = Mid(s, i, 1) Then
                n = n + 1
            Else
                strSpr(n) = strSpr(n) & Mid(s, i, 1)
            End If
        Next

        If CheckBox2.Checked = False Then
            FrameTopFlag = 0
        Else
            ' Ticking keeps a FrameTopFlag of 3 instead of replacing it with 1, and with 3 texth()
            ' is skipped below.
            If FrameTopFlag = 3 Then
                FrameTopFlag = 3
            Else
                FrameTopFlag = 1
            End If
        End If

        ' Only field 7 changes; fields past 10 are dropped as in the other handlers.
        Label7.Text = strSpr(1) & "," & strSpr(2) & "," & strSpr(3) & "," & strSpr(4) & "," & strSpr(5) & "," & strSpr(6) & "," & FrameTopFlag & "," & strSpr(8) & "," & strSpr(9) & "," & strSpr(10)
        ReDim strSpr(11)
        If FrameTopFlag <> 3 Then
            texth()
        End If
    End Sub

    Private Sub CheckBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckBox2.MouseDown
        gccol = 1
    End Sub

    Private Sub CheckBox5_MouseDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckBox5.MouseDown
        gccol = 1
    End Sub

    Private Sub CheckBox6_MouseDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckBox6.MouseDown
        gccol = 1
    End Sub

    ''' <summary>
    ''' A right-click with a chosen file opens the context menu showing utool1 with the file name
    ''' plus utool2, utool3, glistd and gpre1, and hiding the six other items.
    ''' </summary>
    Private Sub Thumbnail1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Thumbnail1.MouseClick
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            If Label14.Text = "" Then
                Exit Sub
            End If
            MenuStrip.Show()
            TestToolStripMenuItem.Visible = False
            Test2ToolStripMenuItem.Visible = False
            gMenuItem.Visible = False
            kakutei.Visible = False
            DeleteMenuItem.Visible = False
            utool1.Text = Path.GetFileName(Label14.Text)
            utool1.Visible = True

            utool2.Visible = True
            utool4.Visible = False
            utool3.Visible = True
            glistd.Visible = True
            gpre1.Visible = True

            ' The menu is moved to the cursor's screen position after Show, so it appears where
            ' the click was.
            MenuStrip.Left = Control.MousePosition.X
            MenuStrip.Top = Control.MousePosition.Y

        End If
    End Sub

    ''' <summary>
    ''' Deletes the chosen image file only when no annotation file of the current document mentions
    ''' its name, then reloads the thumbnail list.
    ''' </summary>
    Private Sub glistd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles glistd.Click
        Dim illist As ReadOnlyCollection(Of String)
        If Label14.Text = "" Then
            Exit Sub
        End If
        Dim seikei As String
        seikei = Application.StartupPath
        ' The current annotations are saved first, so the reference search below also sees edits
        ' not yet written to disk.
        ImageKit3.Edit.AnnotationFileName = seikei & "\" & sfilename & "\Gdata\" & sfilename & "." & LabelPageSize
        ImageKit3.Edit.SaveAnnotationFile()
        Dim namea As Integer
        Dim fdir As String
        Dim flast As String
        Dim ff As String
        Dim jjj As String
        namea = 1
        fdir = seikei & "\" & sfilename & "\Gdata"
        ff = Path.GetFileName((Label14.Text))
        flast = sfilename & ".*"
        ' Removing the .b1 and .b2 files before the search means they cannot match the sfilename.*
        ' pattern below.
        System.IO.File.Delete(fdir & "\" & sfilename & ".b1")
        System.IO.File.Delete(fdir & "\" & sfilename & ".b2")
        ' Searches every file named sfilename.* in Gdata and its subfolders for the file name,
        ' case-sensitively; any match sets namea to 0.
        illist = My.Computer.FileSystem.FindInFiles(fdir, ff, False, FileIO.SearchOption.SearchAllSubDirectories, flast)
        For Each junk As String In illist
            namea = 0
        Next
        If namea = 0 Then
            ' The message says the file may be used in a layout and so cannot be deleted.
            MessageBox.Show("レイアウトに使用されている可能性がありますので、削除することができません。", "zaldador２")
            Exit Sub

        End If
        System.IO.File.Delete((Label14.Text))
        Dim cur As System.Windows.Forms.Cursor
        jjj = seikei & "\" & sfilename & "\Gdata"
        ' Writes out the current thumbnail cache, if one is set, before the list is rebuilt from
        ' the folder.
        If (Thumbnail1.ThumbnailFile.Length > 0) Then Thumbnail1.UpdateThumbnailFile()
        cur = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' フォルダにあるファイルリストを表示
        Thumbnail1.FilePath = jjj
        Thumbnail1.ThumbnailFile = jjj & "\thumbnail.net"
        Thumbnail1.GetFiles()
        Thumbnail1.EnableSelectMultiFiles = False

        Thumbnail1.EnableMouseWheel = True
        Thumbnail1.EnableArrowKeys = True
        Thumbnail1.EnableMouseMoveButton = False
        Thumbnail1.AllowDrag = True
        Thumbnail1.AllowDrop = False
        System.Windows.Forms.Cursor.Current = cur
        Thumbnail1.Display()

        ' Clearing the path makes the menu, delete and preview handlers do nothing until another
        ' thumbnail is chosen.
        Label14.Text = ""


    End Sub

    ''' <summary>
    ''' Opens the chosen file with shellopen; nothing happens when no file is chosen.
    ''' </summary>
    Private Sub gpre1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gpre1.Click
        If Label14.Text = "" Then
            Exit Sub
        Else

            shellopen(Label14.Text)
        End If
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

End Class
