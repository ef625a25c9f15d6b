' Removes the selected layers from the layout control, keeps the per-page bookkeeping in step, and
' shows a page-setup panel. dlayer reads each selected layer's comma-separated Name. The first
' field gives its kind (1 text, 2 bitmap, 7 guide) and the second gives its slot. For each removed
' layer it lowers that kind's per-page counter, clears its rdata slot and renumbers the remaining
' layers of the same kind from zero. The renumbering rewrites both the rdata record and the layer
' Name, so the two stay keyed by the same slot index for the page in LabelPageSize.
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing

Imports ImageKit7Lib
Imports Newtone.Imagekit.Win.Thumbnail
Imports ImageKit7THUMBLib
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
Imports Jiun.Drawing
Imports Jiun.Windows.Forms
Imports GrapeCity.Win.Buttons



Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the selected layers one item at a time. The kind field picks which counter, which
    ''' rdata column (1, 2 or 7) and which layer type are renumbered. No branch runs for names of
    ''' any other kind.
    ''' </summary>
    Public Sub dlayer()
        Dim currentLayer As Layer()

        '選択されたレイヤの配列を取得
        currentLayer = Me.LayerControl1.SelectedLayer

        '配列を逆順に並び替える
        Array.Reverse(currentLayer)

        'レイヤの配列を反復処理する
        For Each item As Layer In currentLayer
            'レイヤのインデックス番号を取得
            Dim index As Integer = Me.LayerControl1.Layer.Items.IndexOf(item)


            'アイテムに変換
            Dim CopyItemdtxt As String() = New String(10) {}


            ' Splits item.Name on commas by hand: each character is appended to the current field
            ' and each comma advances j, so fields land in slots 1 upward and slot 0 stays empty.
            ' For example, "2,3,x,y,500" gives slot 1 "2", slot 2 "3" and slot 5 "500".
            Dim i As Integer
            Dim j As Object
            Dim work As String
            j = 1

            work = item.Name
            For i = 1 To Len(work)
                If "," = Mid(work, i, 1) Then
                    j = j + 1
                Else
                    CopyItemdtxt(j) = CopyItemdtxt(j) & Mid(work, i, 1)
                End If
            Next i

            ' Only the first character of field 1 decides the kind, so a name starting "12,..." is
            ' treated as text.
            If Mid(CopyItemdtxt(1), 1, 1) = "1" Then
                ' The counter is decremented and then clamped at zero, so removing from a count
                ' that is already 0 leaves 0 rather than -1.
                LoadTotalCount(LabelPageSize) = LoadTotalCount(LabelPageSize) - 1
                If LoadTotalCount(LabelPageSize) = -1 Then
                    LoadTotalCount(LabelPageSize) = 0
                End If

                Me.LayerControl1.SelectedLayerRemove()
                ' Field 2 is the layer's slot index, used here as the third rdata index for column
                ' 1.
                rdata(LabelPageSize, 1, CopyItemdtxt(2)) = ""

                ' Renumbering pass: each remaining text layer whose kind field is 1 gets the next
                ' index from copycunt, starting at 0, in the order Layer.Items returns them. This
                ' keeps the slots contiguous after the removal.
                Dim copycunt As Integer = 0
                For Each layerItem In Me.LayerControl1.Layer.Items
                    Dim acopyitemname As String() = New String(20) {}
                    Dim m As Object
                    Dim w As String
                    Dim n As Integer
                    m = 1

                    w = layerItem.Name
                    For n = 1 To Len(w)
                        If "," = Mid(w, n, 1) Then
                            m = m + 1
                        Else
                            acopyitemname(m) = acopyitemname(m) & Mid(w, n, 1)
                        End If
                    Next n
                    'ここまで
                    If TypeOf layerItem Is ITextLayer AndAlso (acopyitemname(1) = 1) Then
                        ' Position and size are stored in grid units by integer division; with
                        ' GuideMargin 10, an X of 125 and a width of 47 are saved as 12 and 4. The
                        ' record holds the four grid values followed by the name fields, with
                        ' field 2 replaced by the new index.
                        rdata(LabelPageSize, 1, copycunt) = (layerItem.ClientRectangle.X \ GuideMargin) & "," & (layerItem.ClientRectangle.Y \ GuideMargin) & "," & _
                                                  (layerItem.Size.Width \ GuideMargin) & "," & (layerItem.Size.Height \ GuideMargin) & "," & _
                                                  acopyitemname(1) & "," & copycunt & "," & acopyitemname(3) & "," & acopyitemname(4) & "," & acopyitemname(5) & "," & acopyitemname(6) & "," & acopyitemname(7) & "," & acopyitemname(8) & "," &
                                                  acopyitemname(9) & "," & acopyitemname(10) & "," & acopyitemname(11)
                        ' The name is rebuilt with the same new index, so a later parse of Name
                        ' finds the slot written just above.
                        layerItem.Name = acopyitemname(1) & "," & copycunt & "," & acopyitemname(3) & "," & acopyitemname(4) & "," & acopyitemname(5) & "," & acopyitemname(6) & "," & acopyitemname(7) & "," & acopyitemname(8) & "," & _
                                      acopyitemname(9) & "," & acopyitemname(10)
                        copycunt = copycunt + 1
                    End If

                    ReDim acopyitemname(20)
                Next layerItem
                GC.Collect()


            ElseIf Mid(CopyItemdtxt(1), 1, 1) = "2" Then

                LoadPhotoCount(LabelPageSize) = LoadPhotoCount(LabelPageSize) - 1
                If LoadPhotoCount(LabelPageSize) = -1 Then
                    LoadPhotoCount(LabelPageSize) = 0
                End If

                Me.LayerControl1.SelectedLayerRemove()
                ' Field 5 is subtracted from MemoryCounter; with the name "2,3,x,y,500" the
                ' counter drops by 500 and is floored at 0.
                MemoryCounter = MemoryCounter - CopyItemdtxt(5)
                If MemoryCounter <= 0 Then
                    MemoryCounter = 0
                End If
                ' Clears the photo slot before renumbering; the loop below rewrites rdata column 2
                ' from index 0 for each remaining bitmap layer of kind 2.
                rdata(LabelPageSize, 2, CopyItemdtxt(2)) = ""

                Dim copycunt As Integer = 0
                For Each layerItem In Me.LayerControl1.Layer.Items
                    Dim acopyitemname As String() = New String(20) {}
                    Dim m As Object
                    Dim w As String
                    Dim n As Integer
                    m = 1

                    w = layerItem.Name

                    For n = 1 To Len(w)
                        If "," = Mid(w, n, 1) Then
                            m = m + 1
                        Else
                            acopyitemname(m) = acopyitemname(m) & Mid(w, n, 1)
                        End If
                    Next n
                    'ここまで
                    If TypeOf layerItem Is IBitmapLayer AndAlso (acopyitemname(1) = 2) Then
                        ' Photo records carry the grid rectangle plus name fields 1 through 7,
                        ' with field 2 set to the new index.
                        rdata(LabelPageSize, 2, copycunt) = (layerItem.ClientRectangle.X \ GuideMargin) & "," & (layerItem.ClientRectangle.Y \ GuideMargin) & "," & _
                                                  (layerItem.Size.Width \ GuideMargin) & "," & (layerItem.Size.Height \ GuideMargin) & "," & _
                                                  acopyitemname(1) & "," & copycunt & "," & acopyitemname(3) & "," & acopyitemname(4) & "," & acopyitemname(5) & "," & acopyitemname(6) & "," & acopyitemname(7)

                        layerItem.Name = acopyitemname(1) & "," & copycunt & "," & acopyitemname(3) & "," & acopyitemname(4) & "," & acopyitemname(5) & "," & acopyitemname(6) & "," & acopyitemname(7)
                        copycunt = copycunt + 1
                    End If

                    ReDim acopyitemname(20)
                Next layerItem
                GC.Collect()
            ElseIf Mid(CopyItemdtxt(1), 1, 1) = "7" Then
                LoadGuideCount(LabelPageSize) = LoadGuideCount(LabelPageSize) - 1
                If LoadGuideCount(LabelPageSize) = -1 Then
                    LoadGuideCount(LabelPageSize) = 0
                End If
                ' Guide layers also release field 5 from MemoryCounter, here before the layer is
                ' removed.
                MemoryCounter = MemoryCounter - CopyItemdtxt(5)
                If MemoryCounter <= 0 Then
                    MemoryCounter = 0
                End If
                ' When GuideToolFactor is 1, the removed guide's grid rectangle and original name
                ' fields are copied into gtool.Label7 before its rdata slot is cleared; otherwise
                ' the slot is only cleared.
                If GuideToolFactor = 1 Then
                    gtool.Label7.Text = (item.ClientRectangle.X \ GuideMargin) & "," & (item.ClientRectangle.Y \ GuideMargin) & "," & _
                                        (item.Size.Width \ GuideMargin) & "," & (item.Size.Height \ GuideMargin) & "," & _
                                        CopyItemdtxt(1) & "," & CopyItemdtxt(2) & "," & CopyItemdtxt(3) & "," & CopyItemdtxt(4) & "," & CopyItemdtxt(5) & "," & CopyItemdtxt(6) & "," & CopyItemdtxt(7)
                    rdata(LabelPageSize, 7, CopyItemdtxt(2)) = ""
                Else
                    rdata(LabelPageSize, 7, CopyItemdtxt(2)) = ""
                End If

                Me.LayerControl1.SelectedLayerRemove()

                ' Guides are renumbered as bitmap layers whose kind field is 7, in rdata column 7.
                Dim copycunt As Integer = 0
                For Each layerItem In Me.LayerControl1.Layer.Items
                    Dim acopyitemname As String() = New String(20) {}
                    Dim m As Object
                    Dim w As String
                    Dim n As Integer
                    m = 1

                    w = layerItem.Name

                    For n = 1 To Len(w)
                        If "," = Mid(w, n, 1) Then
                            m = m + 1
                        Else
                            acopyitemname(m) = acopyitemname(m) & Mid(w, n, 1)
                        End If
                    Next n
                    'ここまで
                    If TypeOf layerItem Is IBitmapLayer AndAlso (acopyitemname(1) = 7) Then
                        rdata(LabelPageSize, 7, copycunt) = (layerItem.ClientRectangle.X \ GuideMargin) & "," & (layerItem.ClientRectangle.Y \ GuideMargin) & "," & _
                                                  (layerItem.Size.Width \ GuideMargin) & "," & (layerItem.Size.Height \ GuideMargin) & "," & _
                                                  acopyitemname(1) & "," & copycunt & "," & acopyitemname(3) & "," & acopyitemname(4) & "," & acopyitemname(5) & "," & acopyitemname(6) & "," & acopyitemname(7)

                        layerItem.Name = acopyitemname(1) & "," & copycunt & "," & acopyitemname(3) & "," & acopyitemname(4) & "," & acopyitemname(5) & "," & acopyitemname(6) & "," & acopyitemname(7)
                        copycunt = copycunt + 1
                    End If

                    ReDim acopyitemname(20)
                Next layerItem
                GC.Collect()
            End If
            ' Gives the next selected item a fresh, empty field array to parse into.
            ReDim CopyItemdtxt(10)


        Next item
        GC.Collect()
        ' CaptionFlag is reset once every selected item has been handled.
        CaptionFlag = 0

    End Sub


    ''' <summary>
    ''' Has an empty body, so calling it has no effect.
    ''' </summary>
    Public Sub Deria()
    End Sub

    ''' <summary>
    ''' Shows the pagesetp panel at the horizontal position held in pagesetl.
    ''' </summary>
    Public Sub pageset()
        pagesetp.Left = pagesetl

        pagesetp.Visible = True
    End Sub


End Class
