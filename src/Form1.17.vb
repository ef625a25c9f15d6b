' Handles a button click that puts the side panel into frame-selection mode for the current page,
' unless LabelPageSize is 26. It clears the thumbnail list and the four frame preview boxes, moves
' Panel5 over the tab area, hides unrelated controls and shows the frame combo boxes. It then
' reloads frame images: the loadfl1c, loadfl2c, loadfr1c and loadfr2c flags for the page decide
' which of rdata columns 3 to 6 are read, each a comma-separated record whose eleventh field is an
' image path. PaperType 7 gets a single full-height layout; other types choose full or half layout
' from the flags and PhotoHeight.
Imports Jiun.Drawing
Imports System.Runtime.InteropServices.Marshal
Imports Jiun.Windows.Forms
Imports C1.C1Pdf
Imports System.Data.SqlClient

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub GcShapeButton9_Click_1(sender As Object, e As EventArgs) Handles GcShapeButton9.Click
        ' When LabelPageSize is 26 the handler only shows a message box and returns without
        ' touching any control or flag.
        If LabelPageSize = 26 Then
            MsgBox("表紙ではご利用できません。")
        Else
            ' The instruction labels are only rewritten when the third tab (index 2) is selected;
            ' on other tabs they keep their current text.
            If GcTabControl1.SelectedIndex = 2 Then
                info3.Text = "希望するフレームを選択し"
                info4.Text = "プレビューのページを"
                info5.Text = "クリックして下さい。"
                info6.Text = ""
            End If
            ' The wait cursor stays on while the frame image files are read from disk and is reset
            ' at the end of this branch.
            Cursor = Cursors.WaitCursor
            ImageKitThumb1.Clear()
            Label14.Text = ""
            ' Each old preview image is disposed before its box is cleared, which releases the GDI
            ' handle and the file that Image.FromFile keeps open, so the same frame file can be
            ' loaded again below.
            If PictureBox5.Image IsNot Nothing Then PictureBox5.Image.Dispose()
            PictureBox5.Image = Nothing

            If PictureBox4.Image IsNot Nothing Then PictureBox4.Image.Dispose()
            PictureBox4.Image = Nothing

            If PictureBox3.Image IsNot Nothing Then PictureBox3.Image.Dispose()
            PictureBox3.Image = Nothing

            If PictureBox2.Image IsNot Nothing Then PictureBox2.Image.Dispose()
            PictureBox2.Image = Nothing
            ' Panel5 is laid over the tab control's top edge and Panel2's left edge and height, at
            ' a fixed width of 214 pixels.
            Panel5.Top = GcTabControl1.Top
            Panel5.Left = Panel2.Left
            Panel5.Width = 214
            Panel5.Height = Panel2.Height
            ComboBox1.Items.Clear()
            GcShapeButton6.Visible = False
            GcShapeButton8.Visible = False
            GcShapeButton12.Visible = False
            GcShapeButton7.Visible = False
            Label35.Visible = True
            Label35.Text = "フレーム位置："
            Label15.Visible = False
            Label20.Visible = False
            Label24.Visible = False
            GroupBox4.Visible = False
            CheckBox8.Checked = False
            CheckBox8.Visible = False
            Label52.Visible = True
            ComboBox6.Visible = True
            Label40.Visible = True
            ComboBox1.Visible = True
            PictureBox2.Image = Nothing
            PictureBox3.Image = Nothing
            PictureBox4.Image = Nothing
            PictureBox5.Image = Nothing
            PictureBox4.Height = Panel6.Height
            PictureBox5.Height = Panel6.Height
            PictureBox4.Top = 0
            PictureBox5.Top = 0
            PictureBox2.Visible = False
            PictureBox3.Visible = False
            GroupBox5.Visible = True
            GroupBox5.Text = "フレーム"
            GroupBox5.Update()
            GroupBox5.Top = 5
            GroupBox5.Left = 6
            ' LabelFrameGap is set to 4 here and again near the end; FooterFlag is 0 while the
            ' panel is rebuilt and 1 once it is finished.
            LabelFrameGap = 4
            FooterFlag = 0
            ' PaperType 7 has only one frame choice, so the colour and position combo boxes are
            ' disabled and Panel6 shrinks to 40 pixels. Only the two full-height boxes are used,
            ' with no lower half.
            If PaperType = 7 Then
                ComboBox5.Items.Clear()
                ComboBox6.Items.Clear()
                ComboBox1.Items.Clear()
                ComboBox5.Items.Add("フレーム")
                ComboBox5.Text = ""
                ComboBox6.Enabled = False
                ComboBox1.Enabled = False

                Panel6.Height = 40

                PictureBox4.Height = Panel6.Height
                PictureBox5.Height = Panel6.Height
                PictureBox4.Top = 0
                PictureBox5.Top = 0
                PictureBox2.Visible = False
                PictureBox3.Visible = False
                ' Each load block splits the page's rdata string on commas into slots 1 to 11,
                ' starting at slot 1 and moving on at every comma, so slot 0 is never filled. For
                ' example "1,2,3,480,5,6,7,8,9,10,f.png" gives al(4) = "480" and al(11) = "f.png".
                ' A comma inside a field would shift every later field.
                If loadfl1c(LabelPageSize) = 1 Then
                    Dim al(11) As String
                    Dim vf As Object
                    vf = 1
                    Dim sf1 As String
                    sf1 = rdata(LabelPageSize, 3, 0)
                    Dim xh As Integer
                    For xh = 1 To Len(sf1)
                        If "," = Mid(sf1, xh, 1) Then
                            vf = vf + 1
                        Else
                            al(vf) = al(vf) + Mid(sf1, xh, 1)
                        End If
                    Next

                    With PictureBox5
                        .SizeMode = PictureBoxSizeMode.StretchImage
                        ' Field 11 is read as an image file path; StretchImage scales the frame to
                        ' fill the box whatever its pixel size.
                        .Image = Image.FromFile(al(11))
                    End With
                    ReDim al(11)
                End If
                ' The right-hand frame comes from rdata column 5 and goes to PictureBox4,
                ' mirroring the left-hand frame from column 3 in PictureBox5.
                If loadfr1c(LabelPageSize) = 1 Then
                    Dim af(11) As String
                    Dim kf As Object
                    kf = 1
                    Dim kf1 As String
                    kf1 = rdata(LabelPageSize, 5, 0)
                    Dim xg As Integer
                    For xg = 1 To Len(kf1)
                        If "," = Mid(kf1, xg, 1) Then
                            kf = kf + 1
                        Else
                            af(kf) = af(kf) + Mid(kf1, xg, 1)
                        End If
                    Next

                    With PictureBox4
                        .SizeMode = PictureBoxSizeMode.StretchImage
                        .Image = Image.FromFile(af(11))
                    End With
                    ReDim af(11)
                End If
            Else
                ComboBox6.Enabled = True
                ComboBox1.Enabled = True
                ComboBox5.Items.Clear()
                ' For other paper types ComboBox5 offers two sizes, and the index chosen below (0
                ' full, 1 half) matches the layout picked by si.
                ComboBox5.Items.Add("フルサイズ")
                ComboBox5.Items.Add("ハーフサイズ")
                Dim si As Integer
                si = 0
                ' si becomes 1, meaning half-size layout, if either second-slot flag (loadfl2c or
                ' loadfr2c) is set for the page. Otherwise it becomes 1 if a loaded first-slot
                ' frame has field 4 different from PhotoHeight.
                If loadfl2c(LabelPageSize) = 1 Or loadfr2c(LabelPageSize) = 1 Then
                    si = 1
                Else
                    If loadfl1c(LabelPageSize) = 1 Then
                        Dim bl(11) As String
                        Dim qq As Object
                        qq = 1
                        Dim rd As String
                        rd = rdata(LabelPageSize, 3, 0)
                        Dim xm As Integer
                        For xm = 1 To Len(rd)
                            If "," = Mid(rd, xm, 1) Then
                                qq = qq + 1
                            Else
                                bl(qq) = bl(qq) + Mid(rd, xm, 1)
                            End If
                        Next
                        ' Field 4 is compared with PhotoHeight as text; with no second-slot
                        ' frames, a value of "480" against a PhotoHeight of 480 keeps full size,
                        ' and any other value switches to half size.
                        If bl(4) = PhotoHeight Then
                        Else
                            si = 1
                        End If
                        ReDim bl(11)
                    End If
                    ' Both first-slot frames are checked, so a mismatch on either side alone is
                    ' enough to set si to 1.
                    If loadfr1c(LabelPageSize) = 1 Then
                        Dim at(11) As String
                        Dim zw As Object
                        zw = 1
                        Dim ki As String
                        ki = rdata(LabelPageSize, 5, 0)
                        Dim gg As Integer
                        For gg = 1 To Len(ki)
                            If "," = Mid(ki, gg, 1) Then
                                zw = zw + 1
                            Else
                                at(zw) = at(zw) + Mid(ki, gg, 1)
                            End If
                        Next
                        If at(4) = PhotoHeight Then
                        Else
                            si = 1
                        End If
                        ReDim at(11)
                    End If

                End If
                ' In half-size layout PictureBox4 and PictureBox5 take the top half of Panel6 and
                ' PictureBox2 and PictureBox3 the bottom half. Panel6.Height / 2 is a Double that
                ' is rounded when assigned, so a height of 41 gives 20 (20.5 rounds to even).
                If si = 1 Then
                    PictureBox4.Height = Panel6.Height / 2
                    PictureBox5.Height = Panel6.Height / 2
                    PictureBox4.Top = 0
                    PictureBox5.Top = 0
                    PictureBox2.Visible = True
                    PictureBox3.Visible = True
                    PictureBox2.Height = Panel6.Height / 2
                    PictureBox3.Height = Panel6.Height / 2
                    PictureBox2.Top = Panel6.Height / 2
                    PictureBox3.Top = Panel6.Height / 2
                    ' Setting SelectedIndex happens before the images load, so any handler tied to
                    ' ComboBox5 runs with the boxes already resized.
                    ComboBox5.SelectedIndex = 1
                    If loadfl1c(LabelPageSize) = 1 Then
                        Dim zh(11) As String
                        Dim xj As Object
                        xj = 1
                        Dim wk7 As String
                        wk7 = rdata(LabelPageSize, 3, 0)
                        Dim jk As Integer
                        For jk = 1 To Len(wk7)
                            If "," = Mid(wk7, jk, 1) Then
                                xj = xj + 1
                            Else
                                zh(xj) = zh(xj) + Mid(wk7, jk, 1)
                            End If
                        Next

                        With PictureBox5
                            .SizeMode = PictureBoxSizeMode.StretchImage
                            .Image = Image.FromFile(zh(11))
                        End With
                        ReDim zh(11)
                    End If

                    ' The second left frame comes from rdata column 4 and fills PictureBox3, the
                    ' lower left box.
                    If loadfl2c(LabelPageSize) = 1 Then
                        Dim ae(11) As String
                        Dim dg As Object
                        dg = 1
                        Dim ap As String
                        ap = rdata(LabelPageSize, 4, 0)
                        Dim dk As Integer
                        For dk = 1 To Len(ap)
                            If "," = Mid(ap, dk, 1) Then
                                dg = dg + 1
                            Else
                                ae(dg) = ae(dg) + Mid(ap, dk, 1)
                            End If
                        Next

                        With PictureBox3
                            .SizeMode = PictureBoxSizeMode.StretchImage
                            .Image = Image.FromFile(ae(11))
                        End With
                        ReDim ae(11)
                    End If
                    If loadfr1c(LabelPageSize) = 1 Then
                        Dim ad(11) As String
                        Dim gc As Object
                        gc = 1
                        Dim ab As String
                        ab = rdata(LabelPageSize, 5, 0)
                        Dim lk As Integer
                        For lk = 1 To Len(ab)
                            If "," = Mid(ab, lk, 1) Then
                                gc = gc + 1
                            Else
                                ad(gc) = ad(gc) + Mid(ab, lk, 1)
                            End If
                        Next


                        With PictureBox4
                            .SizeMode = PictureBoxSizeMode.StretchImage
                            .Image = Image.FromFile(ad(11))
                        End With
                        ReDim ad(11)
                    End If

                    ' The second right frame comes from rdata column 6 and fills PictureBox2, the
                    ' lower right box.
                    If loadfr2c(LabelPageSize) = 1 Then
                        Dim aw(11) As String
                        Dim bf As Object
                        bf = 1
                        Dim ox7 As String
                        ox7 = rdata(LabelPageSize, 6, 0)
                        Dim mk As Integer
                        For mk = 1 To Len(ox7)
                            If "," = Mid(ox7, mk, 1) Then
                                bf = bf + 1
                            Else
                                aw(bf) = aw(bf) + Mid(ox7, mk, 1)
                            End If
                        Next

                        With PictureBox2
                            .SizeMode = PictureBoxSizeMode.StretchImage
                            .Image = Image.FromFile(aw(11))
                        End With
                        ReDim aw(11)
                    End If

                Else
                    ' Full-size layout gives PictureBox4 and PictureBox5 the whole Panel6 height
                    ' and hides the two lower boxes. Only columns 3 and 5 are read, because si is
                    ' 0 only when neither second-slot flag is set.
                    PictureBox4.Height = Panel6.Height
                    PictureBox5.Height = Panel6.Height
                    PictureBox4.Top = 0
                    PictureBox5.Top = 0
                    PictureBox2.Visible = False
                    PictureBox3.Visible = False
                    ComboBox5.SelectedIndex = 0
                    If loadfl1c(LabelPageSize) = 1 Then
                        Dim ft(11) As String
                        Dim ng As Object
                        ng = 1
                        Dim hy As String
                        hy = rdata(LabelPageSize, 3, 0)
                        Dim jk As Integer
                        For jk = 1 To Len(hy)
                            If "," = Mid(hy, jk, 1) Then
                                ng = ng + 1
                            Else
                                ft(ng) = ft(ng) + Mid(hy, jk, 1)
                            End If
                        Next

                        With PictureBox5
                            .SizeMode = PictureBoxSizeMode.StretchImage
                            .Image = Image.FromFile(ft(11))
                        End With
                        ReDim ft(11)
                    End If
                    If loadfr1c(LabelPageSize) = 1 Then
                        Dim du(11) As String
                        Dim ck As Object
                        ck = 1
                        Dim eo As String
                        eo = rdata(LabelPageSize, 5, 0)
                        Dim fx As Integer
                        For fx = 1 To Len(eo)
                            If "," = Mid(eo, fx, 1) Then
                                ck = ck + 1
                            Else
                                du(ck) = du(ck) + Mid(eo, fx, 1)
                            End If
                        Next

                        With PictureBox4
                            .SizeMode = PictureBoxSizeMode.StretchImage
                            .Image = Image.FromFile(du(11))
                        End With
                        ReDim du(11)
                    End If
                End If
                ' The colour list is refilled on every click. Its text is cleared so that no
                ' colour is preselected, although the layout index was set above.
                ComboBox6.Items.Clear()
                ComboBox6.Items.Add("黒")
                ComboBox6.Items.Add("白")
                ComboBox6.Items.Add("黒ぼかし")
                ComboBox6.Items.Add("白ぼかし")
                ComboBox6.Text = ""
            End If
            ' These fixed offsets place the size, colour and position combo boxes and their
            ' labels, and put the thumbnail list just below Label23, inside Panel5.
            Label23.Top = (250 - 10)
            ImageKitThumb1.Top = 255
            Label35.Top = 170
            ComboBox5.Top = 165
            ComboBox5.Visible = True
            Label52.Top = 193
            Label40.Top = 216
            ComboBox6.Top = 188
            ComboBox1.Top = 211

            Panel5.Visible = True
            ' The wait cursor, already set before the pictures load, is set again here and
            ' is reset a few lines later.
            Cursor = Cursors.WaitCursor
            Dim sPath As String
            sPath = Application.StartupPath

            ' The thumbnail control is reset to a 2 by 3 grid, 195 by 250 pixels, after the frame
            ' previews are in place; its items were cleared at the start of the handler.
            ImageKitThumb1.ColCount = 2
            ImageKitThumb1.RowCount = 3
            ImageKitThumb1.Size = New Size(195, 250)
            LabelFrameGap = 4
            ComboBox1.Items.Clear()
            ' FooterFlag is set to 1 only after all frame images and the layout are in place,
            ' ending the 0 set at the start.
            FooterFlag = 1
            Cursor = Cursors.Default
        End If
    End Sub
End Class
