' Copies image files dropped on GcShapeButton5 into the Gdata folder under the startup path and
' Module1.sfilename, then reloads Thumbnail1 from that folder. Both the drop handler and Button22
' build the same Gdata path and thumbnail.net cache path. They save any current cache, set
' FilePath and ThumbnailFile, call GetFiles, apply the same navigation options, and then call
' Display. Button22 also deletes the cache first and sorts by file name.
Imports System.IO
Imports Jiun

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub GcShapeButton5_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GcShapeButton5.DragDrop
        'ドラッグアンドドロップされたファイル名を取得
        Dim files As String() = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
        ' The progress window is shown with this form as owner while files are copied and the list
        ' reloads, and it is closed at the end of the handler.
        progress.Show(Me)
        progress.Text = "しばらくお待ち下さい"
        progress.Label1.Text = "画像データをコピー中です。"
        progress.Label2.Visible = True
        progress.Label2.Text = "利用できない画像は一覧に追加されません。"
        progress.Label3.Visible = False
        progress.Refresh()
        Dim fname As String = ""
        Dim fileName As String = ""
        For i As Long = 0 To files.LongLength - 1
            fname = ""
            fileName = ""
            fname = files(i)
            fileName = Path.GetFileName(fname)
            ' While the form's own cursor is the wait cursor, every dropped file is skipped, so
            ' nothing is copied.
            If Me.Cursor = Cursors.WaitCursor Then
                Continue For
            End If
            If fname = "" Then
                Continue For
            End If
            ' A file already in Gdata with the same name is left as it is and the dropped copy is
            ' skipped.
            If File.Exists(Application.StartupPath & "\" & Module1.sfilename & "\Gdata\" & fileName) Then
                Continue For
            End If
            File.Copy(fname, Application.StartupPath & "\" & Module1.sfilename & "\Gdata\" & fileName, True)

        Next
        Dim wkErr As String = Application.StartupPath
        Dim str As String = wkErr & "\" & Module1.sfilename & "\Gdata"
        ' Any existing cache is saved only when a cache path has already been set, before the path
        ' changes below.
        If Thumbnail1.ThumbnailFile.Length > 0 Then
            Thumbnail1.UpdateThumbnailFile()
        End If
        Dim wkCur As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Cursor.Current = Cursors.WaitCursor
        ' FilePath and ThumbnailFile must be set before GetFiles so the files are read from Gdata
        ' with its cache.
        Thumbnail1.FilePath = str
        Thumbnail1.ThumbnailFile = str & "\thumbnail.net"
        Thumbnail1.GetFiles()
        Thumbnail1.EnableSelectMultiFiles = False
        Thumbnail1.EnableMouseWheel = True
        Thumbnail1.EnableArrowKeys = True
        Thumbnail1.EnableMouseMoveButton = False
        Thumbnail1.AllowDrag = True
        DirectCast(Thumbnail1, Control).AllowDrop = False
        Cursor.Current = wkCur
        Thumbnail1.Display()
        Thumbnail1.Refresh()
        progress.Close()

    End Sub

    Private Sub GcShapeButton5_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GcShapeButton5.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim fname As String() = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
            Dim f As String
            For Each f In fname
                ' If any dropped path is not an existing file, such as a folder, the handler
                ' returns before Effect is set, so the drop is refused.
                If File.Exists(f) = False Then
                    Exit Sub
                End If
            Next
            e.Effect = DragDropEffects.Copy
        End If

    End Sub

    Private Sub Button22_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button22.Click
        Dim wkErr As String = Application.StartupPath
        Dim str As String = wkErr & "\" & Module1.sfilename & "\Gdata"
        If Thumbnail1.ThumbnailFile.Length > 0 Then
            Thumbnail1.UpdateThumbnailFile()
        End If
        ' Deleting the cache file makes the reload start without the saved thumbnail data for the
        ' Gdata images.
        System.IO.File.Delete(wkErr & "\" & Module1.sfilename & "\Gdata\thumbnail.net")
        Dim wkCur As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Thumbnail1.Sort = Newtone.ImageKit.Win.ThumbnailSort.FileName
        Thumbnail1.FilePath = str
        Thumbnail1.ThumbnailFile = str & "\thumbnail.net"
        Thumbnail1.GetFiles()
        Thumbnail1.EnableSelectMultiFiles = False
        Thumbnail1.EnableMouseWheel = True
        Thumbnail1.EnableArrowKeys = True
        Thumbnail1.EnableMouseMoveButton = False
        Thumbnail1.AllowDrag = True
        DirectCast(Thumbnail1, Control).AllowDrop = False
        Cursor.Current = wkCur
        Thumbnail1.Display()
    End Sub

    Private Sub Label58_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label58.Click

    End Sub

    Private Sub ImageKit3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ImageKit3.KeyPress

    End Sub
End Class
