Imports Jiun.Drawing
Imports Jiun.Windows.Forms
Imports Newtone.ImageKit.Win
Imports Newtone.ImageKit.File
Imports System.Drawing.Imaging

''' <summary>
''' A dialog for starting a new photo book project and for building a test print PDF. Choosing a
''' size in ComboBox1 enables the allowed bindings, checks one of them and sets PaperType. The
''' binding handlers refill the page list in ComboBox2 and call sizeset. The page list handler shows
''' the price and sets PhotoCount. GcShapeButton1 creates the project folders and blank page images
''' from the current geometry. Button1 lays out covers and body pages with crop marks in kumip
''' order. The handlers share PaperType, ProductKind, PhotoCount, PhotosPerSheet and the Photo* and
''' Header* values.
''' </summary>
Public Class IntroductionForm
    Inherits System.Windows.Forms.Form
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Fills the size list and starts on 正方小 with the first layout selected.
    ''' </summary>
    Private Sub IntroductionForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The designer leaves ControlBox at its default of True, so this turns the title-bar
        ' buttons off.
        Me.ControlBox = Not Me.ControlBox
        ' Every handler finds the size by comparing ComboBox1.Text with these literal strings,
        ' never by index. The order of this list can change freely, but the text cannot. The memo
        ' pad item has a full-width space before its bracket, and every comparison repeats it
        ' exactly, so a normal space would match no branch.
        ComboBox1.Items.Add("2L判 (127x178 mm)")
        ComboBox1.Items.Add("メモ帳　(118x72 mm)")
        ComboBox1.Items.Add("正方小 (145x145 mm)")
        ComboBox1.Items.Add("正方大 (182x182 mm)")
        ComboBox1.Items.Add("A5 (145x210 mm)")
        ComboBox1.Items.Add("B5 (182x257 mm)")
        ComboBox1.Items.Add("A4 (210x294 mm)")
        ComboBox1.Items.Add("長方大 (200x280 mm)")
        ComboBox1.Items.Add("正方特大 (200x200 mm)")
        ' On a DropDownList, setting Text selects the matching item. This raises
        ' ComboBox1_SelectedIndexChanged, which sets the bindings, page list and geometry for 正方小.
        ComboBox1.Text = "正方小 (145x145 mm)"
        ' Same code the size handler gives 正方小 (6).
        PaperType = 6


        ' Setting the index runs ListBox1_SelectedIndexChanged, whose body is empty, so this only
        ' shows the first entry as chosen. The list must already hold at least one item, because
        ' index 0 on an empty ListBox throws ArgumentOutOfRangeException.
        ListBox1.SelectedIndex = 0
        CopyGuideFile = 1
    End Sub

    ''' <summary>
    ''' Maps the size text to PaperType: 1 A4, 2 B5, 3 正方大, 4 A5, 5 2L, 6 正方小, 7 メモ帳, 8 長方大, 9 正方特大.
    ''' The branches compare the full item text, so an item renamed in IntroductionForm_Load must be
    ''' renamed here too.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        '選んだサイズでフライパン選択まで全部禁止してから必要なのを開ける
        GcRadioButton1.Enabled = False
        GcRadioButton2.Enabled = False
        GcRadioButton3.Enabled = False
        GcRadioButton4.Enabled = False
        ' Each assignment raises that button's CheckedChanged handler below, which refills
        ' ComboBox2 and calls sizeset. The branch for the chosen size then checks the button that
        ' should win.
        GcRadioButton1.Checked = True
        ' Each of these assignments runs its CheckedChanged handler while PaperType still holds
        ' the previous size. The geometry those handlers compute is therefore provisional, and the
        ' size branch below replaces it when it sets PaperType and calls sizeset again.
        GcRadioButton2.Checked = True
        GcRadioButton3.Checked = True
        GcRadioButton4.Checked = True
        ' A4, 長方大 and 正方特大 fill the page list here. The other sizes get their list from the
        ' CheckedChanged handler of the binding button checked in their branch.
        If ComboBox1.Text = "A4 (210x294 mm)" Then
            ' For A4 the list has five soft-cover counts from 16 to 32 in steps of 4. Clear leaves
            ' no item selected, so setting Text to "16" selects the first item and raises
            ' ComboBox2_SelectedIndexChanged. That handler shows price(1) or its fallback before
            ' the labels below are written.
            With ComboBox2
                .Items.Clear()
                .Items.Add("16")
                .Items.Add("20")
                .Items.Add("24")
                .Items.Add("28")
                .Items.Add("32")
                .Text = "16"

            End With
            ' A4 allows only soft cover, so buttons 1, 3 and 4 are disabled. Label8 and Label10
            ' are emptied here and written nowhere else in this class.
            GcRadioButton1.Enabled = False
            GcRadioButton2.Enabled = True
            GcRadioButton3.Enabled = False
            GcRadioButton4.Enabled = False
            GcRadioButton2.Checked = True
            Label7.Text = "ソフトカバー(無線綴じ製本、表紙ニス加工）"
            Label8.Text = ""
            Label9.Text = "A4サイズはソフトカバー(無線綴じ製本、表紙ニス加工）のみです。"
            Label10.Text = ""


            ' PaperType must be set before sizeset, because sizeset picks the print geometry from
            ' it.
            PaperType = 1
            sizeset()

        ElseIf ComboBox1.Text = "B5 (182x257 mm)" Then
            ' B5 offers hard and soft cover. Hard cover is the starting binding, so when the check
            ' changes, GcRadioButton1_CheckedChanged fills the 20–48 list and shows price(11) as
            ' the starting price.
            GcRadioButton1.Enabled = True
            GcRadioButton2.Enabled = True
            GcRadioButton3.Enabled = False
            GcRadioButton4.Enabled = False
            GcRadioButton1.Checked = True

            ' The CheckedChanged handlers above ran sizeset while PaperType still held the
            ' previous size. This second call is what gives B5 its own Photo* and Header* values
            ' and its ProductKind.
            PaperType = 2
            sizeset()
        ElseIf ComboBox1.Text = "正方大 (182x182 mm)" Then
            ' 正方大 offers hard, soft and ring. Saddle stitch stays disabled, so the ComboBox2
            ' handler has no saddle branch for this size. Hard cover is the starting binding,
            ' which gives the 20–48 list and price(21).
            GcRadioButton1.Enabled = True
            GcRadioButton2.Enabled = True
            GcRadioButton3.Enabled = False
            GcRadioButton4.Enabled = True
            GcRadioButton1.Checked = True
            PaperType = 3
            sizeset()
        ElseIf ComboBox1.Text = "A5 (145x210 mm)" Then
            ' A5 offers only hard and soft cover. It starts on hard cover, which gives the 20–48
            ' list and price(34).
            GcRadioButton1.Enabled = True
            GcRadioButton2.Enabled = True
            GcRadioButton3.Enabled = False
            GcRadioButton4.Enabled = False
            GcRadioButton1.Checked = True
            PaperType = 4
            sizeset()
        ElseIf ComboBox1.Text = "正方小 (145x145 mm)" Then
            ' 正方小 is the only size with all four bindings enabled. It is also the size chosen at
            ' load, so this branch sets the form's starting state: hard cover, 20 pages and
            ' price(44).
            GcRadioButton1.Enabled = True
            GcRadioButton2.Enabled = True
            GcRadioButton3.Enabled = True
            GcRadioButton4.Enabled = True

            GcRadioButton1.Checked = True
            PaperType = 6
            sizeset()
        ElseIf ComboBox1.Text = "2L判 (127x178 mm)" Then
            ' 2L offers saddle stitch and ring. Ring is checked, and 2L is neither 正方大 nor 正方小, so
            ' GcRadioButton4_CheckedChanged takes its final Else and shows price(54) for 16 pages.
            GcRadioButton1.Enabled = False
            GcRadioButton2.Enabled = False
            GcRadioButton3.Enabled = True
            GcRadioButton4.Enabled = True
            GcRadioButton4.Checked = True
            PaperType = 5
            sizeset()
        ElseIf ComboBox1.Text = "メモ帳　(118x72 mm)" Then
            ' The memo pad offers ring binding only. GcRadioButton4_CheckedChanged gives it a
            ' one-entry list of 20 pages and price(59).
            GcRadioButton1.Enabled = False
            GcRadioButton2.Enabled = False
            GcRadioButton3.Enabled = False
            GcRadioButton4.Enabled = True
            GcRadioButton4.Checked = True
            PaperType = 7
            sizeset()

        ElseIf ComboBox1.Text = "長方大 (200x280 mm)" Then

            ' 長方大 fills its own list here with the hard-cover counts 20, 28, 32, 40 and 48.
            ' GcRadioButton1_CheckedChanged has a 長方大 branch with the same list, so the list is
            ' the same whichever of the two runs last.
            With ComboBox2
                .Items.Clear()
                .Items.Add("20")
                .Items.Add("28")
                .Items.Add("32")
                .Items.Add("40")
                .Items.Add("48")
                .Text = "20"
            End With
            GcRadioButton1.Enabled = True
            GcRadioButton2.Enabled = False
            GcRadioButton3.Enabled = False
            GcRadioButton4.Enabled = False
            GcRadioButton1.Checked = True
            PaperType = 8
            sizeset()
        ElseIf ComboBox1.Text = "正方特大 (200x200 mm)" Then
            ' 正方特大 uses the same five counts as 長方大 and also allows hard cover only. Its prices
            ' sit at indexes 65–69.
            With ComboBox2
                .Items.Clear()
                .Items.Add("20")
                .Items.Add("28")
                .Items.Add("32")
                .Items.Add("40")
                .Items.Add("48")
                .Text = "20"
            End With
            GcRadioButton1.Enabled = True
            GcRadioButton2.Enabled = False
            GcRadioButton3.Enabled = False
            GcRadioButton4.Enabled = False
            GcRadioButton1.Checked = True
            PaperType = 9
            sizeset()
        End If
    End Sub

    ''' <summary>
    ''' Shows the price for the current size, binding and page count. price(n) = 0 means no price
    ''' was loaded for that item: the fixed fallback amount and its as-of note are shown instead. A
    ''' loaded price is shown with price(0) as the note. Indexes: A4 soft 1–5, B5 soft 6–10, B5 hard
    ''' 11–15, 正方大 soft 16–20 / hard 21–25 / ring 26–28, A5 soft 29–33 / hard 34–38, 正方小 soft 39–43
    ''' / hard 44–48 / ring 49–51 / saddle 52–53, 2L ring 54–56, メモ帳 59, 長方大 60–64, 正方特大 65–69.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        '============================
        If ComboBox1.Text = "A4 (210x294 mm)" And ComboBox2.Text = "16" Then
            ' Each branch tests the same index it then displays. When adding a page count, both
            ' the index and the fallback amount must be added here and in the matching
            ' CheckedChanged handler, which repeats the first-entry price.
            If price(1) = 0 Then
                ' The fallback is a fixed literal with the amount right after the currency sign. A
                ' loaded price is written with a space after the sign, so the two cases can be
                ' told apart on screen: a loaded 2835 shows as "\ 2835円".
                Label5.Text = "\2835円"
                Label23.Text = "(税込み)　2010/05月　現在"
            Else
                Label5.Text = "\ " & price(1) & "円"
                ' Every loaded price shares the one note in price(0). The fixed as-of notes are
                ' used only on the fallback path.
                Label23.Text = price(0)
            End If
        ElseIf ComboBox1.Text = "A4 (210x294 mm)" And ComboBox2.Text = "20" Then
            If price(2) = 0 Then
                Label5.Text = "\3255円"
                Label23.Text = "(税込み)　2010/05月　現在"
            Else
                Label5.Text = "\ " & price(2) & "円"
                Label23.Text = price(0)
            End If
        ElseIf ComboBox1.Text = "A4 (210x294 mm)" And ComboBox2.Text = "24" Then
            ' A4 fallbacks rise by 420 per list entry: 2835, 3255, 3675, 4095 and 4515 for 16 to
            ' 32 pages.
            If price(3) = 0 Then
                Label5.Text = "\3675円"
                Label23.Text = "(税込み)　2010/05月　現在"
            Else
                Label5.Text = "\ " & price(3) & "円"
                Label23.Text = price(0)
            End If
        ElseIf ComboBox1.Text = "A4 (210x294 mm)" And ComboBox2.Text = "28" Then
            If price(4) = 0 Then
                Label5.Text = "\4095円"
                Label23.Text = "(税込み)　2010/05月　現在"
            Else
                Label5.Text = "\ " & price(4) & "円"
                Label23.Text = price(0)
            End If
        ElseIf ComboBox1.Text = "A4 (210x294 mm)" And ComboBox2.Text = "32" Then
            If price(5) = 0 Then
                Label5.Text = "\4515円"
                Label23.Text = "(税込み)　2010/05月　現在"
            Else
                Label5.Text = "\ " & price(5) & "円"
                Label23.Text = price(0)
            End If


            '============================

        ElseIf ComboBox1.Text = "長方大 (200x280 mm)" And ComboBox2.Text = "20" Then
            ' The 長方大 and 正方特大 fallbacks carry a different as-of note from the other sizes. 長方大
            ' rises by 420 per list entry (4200, 4620, 5040, 5460, 5880), one step per entry
            ' rather than per page, even though the entries jump by 8, 4, 8 and 8 pages.
            If price(60) = 0 Then
                Label5.Text = "\4200円"
                Label23.Text = "(税込み)　2012/11月　現在"
            Else
                Label5.Text = "\ " & price(60) & "円"
                Label23.Text = price(0)
            End If
        ElseIf ComboBox1.Text = "長方大 (200x280 mm)" And ComboBox2.Text = "28" Then
            If price(61) = 0 Then
                Label5.Text = "\4620円"
                Label23.Text = "(税込み)　2012/11月　現在"
            Else
                Label5.Text = "\ " & price(61) & "円"
                Label23.Text = price(0)
            End If
        ElseIf ComboBox1.Text = "長方大 (200x280 mm)" And ComboBox2.Text = "32" Then
            If price(62) = 0 Then
                Label5.Text = "\5040円"
                Label23.Text = "(税込み)　2012/11月　現在"
            Else
                Label5.Text = "\ " & price(62) & "円"
                Label23.Text = price(0)
            End If
        ElseIf ComboBox1.Text = "長方大 (200x280 mm)" And ComboBox2.Text = "40" Then
            If price(63) = 0 Then
                Label5.Text = "\5460円"
                Label23.Text = "(税込み)　2012/11月　現在"
            Else
                Label5.Text = "\ " & price(63) & "円"
                Label23.Text = price(0)
            End If
        ElseIf ComboBox1.Text = "長方大 (200x280 mm)" And ComboBox2.Text = "48" Then
            If price(64) = 0 Then
                Label5.Text = "\5880円"
                Label23.Text = "(税込み)　2012/11月　現在"
            Else
                Label5.Text = "\ " & price(64) & "円"
                Label23.Text = price(0)
            End If
            '=============================================

        ElseIf ComboBox1.Text = "正方特大 (200x200 mm)" And ComboBox2.Text = "20" Then
            ' 正方特大 fallbacks are 210 below the matching 長方大 entry and also rise by 420 per entry:
            ' 3990, 4410, 4830, 5250 and 5670.
            If price(65) = 0 Then
                Label5.Text = "\3990円"
                Label23.Text = "(税込み)　2012/11月　現在"
            Else
                Label5.Text = "\ " & price(65) & "円"
                Label23.Text = price(0)
            End If
        ElseIf ComboBox1.Text = "正方特大 (200x200 mm)" And ComboBox2.Text = "28" Then
            If price(66) = 0 Then
                Label5.Text = "\4410円"
                Label23.Text = "(税込み)　2012/11月　現在"
            Else
                Label5.Text = "\ " & price(66) & "円"
                Label23.Text = price(0)
            End If
        ElseIf ComboBox1.Text = "正方特大 (200x200 mm)" And ComboBox2.Text = "32" Then
            If price(67) = 0 Then
                Label5.Text = "\4830円"
                Label23.Text = "(税込み)　2012/11月　現在"
            Else
                Label5.Text = "\ " & price(67) & "円"
                Label23.Text = price(0)
            End If
        ElseIf ComboBox1.Text = "正方特大 (200x200 mm)" And ComboBox2.Text = "40" Then
            If price(68) = 0 Then
                Label5.Text = "\5250円"
                Label23.Text = "(税込み)　2012/11月　現在"
            Else
                Label5.Text = "\ " & price(68) & "円"
                Label23.Text = price(0)
            End If
        ElseIf ComboBox1.Text = "正方特大 (200x200 mm)" And ComboBox2.Text = "48" Then
            If price(69) = 0 Then
                Label5.Text = "\5670円"
                Label23.Text = "(税込み)　2012/11月　現在"
            Else
                Label5.Text = "\ " & price(69) & "円"
                Label23.Text = price(0)
            End If
            '==============================================
        ElseIf ComboBox1.Text = "B5 (182x257 mm)" Then
            ' B5 has no branch keyed on the page count alone, so the checked binding picks the
            ' index range. A count that is not in that binding's list, such as "16" with hard
            ' cover, matches no inner branch and leaves Label5 and Label23 as they were.
            If GcRadioButton1.Checked = True Then
                Label7.Text = "ハードカバー（上製本、表紙光沢ラミネート加工）"
                Label9.Text = "ハードカバーとソフトカバーが選択できます。"
                ' B5 hard-cover fallbacks rise by 420 per list entry, from 3885 at 20 pages to
                ' 5565 at 48.
                If ComboBox2.Text = "20" Then
                    If price(11) = 0 Then
                        Label5.Text = "\3885円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(11) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "28" Then
                    If price(12) = 0 Then
                        Label5.Text = "\4305円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(12) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "32" Then
                    If price(13) = 0 Then
                        Label5.Text = "\4725円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(13) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "40" Then
                    If price(14) = 0 Then
                        Label5.Text = "\5145円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(14) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "48" Then
                    If price(15) = 0 Then
                        Label5.Text = "\5565円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(15) & "円"
                        Label23.Text = price(0)
                    End If
                End If
            ElseIf GcRadioButton2.Checked = True Then
                ' For B5, soft cover is indexed below hard cover (6–10 against 11–15), although
                ' the buttons list hard first. Each soft step adds 315, from 2520 at 16 pages to
                ' 3780 at 32.
                Label7.Text = "ソフトカバー(無線綴じ製本、表紙ニス加工）"
                Label9.Text = "ハードカバーとソフトカバーが選択できます。"
                If ComboBox2.Text = "16" Then
                    If price(6) = 0 Then
                        Label5.Text = "\2520円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(6) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "20" Then
                    If price(7) = 0 Then
                        Label5.Text = "\2835円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(7) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "24" Then
                    If price(8) = 0 Then
                        Label5.Text = "\3150円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(8) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "28" Then
                    If price(9) = 0 Then
                        Label5.Text = "\3465円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(9) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "32" Then
                    If price(10) = 0 Then
                        Label5.Text = "\3780円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(10) & "円"
                        Label23.Text = price(0)
                    End If
                End If
            End If


            '-------------------------------------------------


        ElseIf ComboBox1.Text = "正方大 (182x182 mm)" Then
            ' 正方大 hard cover uses indexes 21–25, with fallbacks from 3675 to 5355 in steps of 420.
            If GcRadioButton1.Checked = True Then
                Label7.Text = "ハードカバー（上製本、表紙光沢ラミネート加工）"
                Label9.Text = "すべての製本タイプが選択可能です。"
                If ComboBox2.Text = "20" Then
                    If price(21) = 0 Then
                        Label5.Text = "\3675円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(21) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "28" Then
                    If price(22) = 0 Then
                        Label5.Text = "\4095円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(22) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "32" Then
                    If price(23) = 0 Then
                        Label5.Text = "\4515円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(23) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "40" Then
                    If price(24) = 0 Then
                        Label5.Text = "\4935円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(24) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "48" Then
                    If price(25) = 0 Then
                        Label5.Text = "\5355円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(25) & "円"
                        Label23.Text = price(0)
                    End If
                End If
            ElseIf GcRadioButton2.Checked = True Then
                ' 正方大 soft cover uses indexes 16–20, with fallbacks from 2310 to 3570 in steps of
                ' 315.
                Label7.Text = "ソフトカバー(無線綴じ製本、表紙ニス加工）"
                Label9.Text = "すべての製本タイプが選択可能です。"
                If ComboBox2.Text = "16" Then
                    If price(16) = 0 Then
                        Label5.Text = "\2310円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(16) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "20" Then
                    If price(17) = 0 Then
                        Label5.Text = "\2625円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(17) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "24" Then
                    If price(18) = 0 Then
                        Label5.Text = "\2940円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(18) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "28" Then
                    If price(19) = 0 Then
                        Label5.Text = "\3255円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(19) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "32" Then
                    If price(20) = 0 Then
                        Label5.Text = "\3570円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(20) & "円"
                        Label23.Text = price(0)
                    End If
                End If
            ElseIf GcRadioButton4.Checked = True Then
                ' Ring binding offers only 16, 24 and 32 pages, so there are three indexes, 26–28.
                ' Any other count leaves the display unchanged. The fallbacks rise by 420 per
                ' entry: 2100, 2520 and 2940.
                Label7.Text = "リング製本   "
                Label9.Text = "すべての製本タイプが選択可能です。"
                If ComboBox2.Text = "16" Then
                    If price(26) = 0 Then
                        Label5.Text = "\2100円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(26) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "24" Then
                    If price(27) = 0 Then
                        Label5.Text = "\2520円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(27) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "32" Then
                    If price(28) = 0 Then
                        Label5.Text = "\2940円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(28) & "円"
                        Label23.Text = price(0)
                    End If
                End If

            End If

        ElseIf ComboBox1.Text = "A5 (145x210 mm)" Then
            ' A5 hard cover uses indexes 34–38, with fallbacks from 2835 to 4095 in steps of 315.
            If GcRadioButton1.Checked = True Then
                Label7.Text = "ハードカバー（上製本、表紙光沢ラミネート加工）"
                Label9.Text = "ハードカバーとソフトカバーが選択できます。"
                If ComboBox2.Text = "20" Then
                    If price(34) = 0 Then
                        Label5.Text = "\2835円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(34) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "28" Then
                    If price(35) = 0 Then
                        Label5.Text = "\3150円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(35) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "32" Then
                    If price(36) = 0 Then
                        Label5.Text = "\3465円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(36) & "円"
                        Label23.Text = price(0)
                    End If

                ElseIf ComboBox2.Text = "40" Then
                    If price(37) = 0 Then
                        Label5.Text = "\3780円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(37) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "48" Then
                    If price(38) = 0 Then
                        Label5.Text = "\4095円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(38) & "円"
                        Label23.Text = price(0)
                    End If

                End If
            ElseIf GcRadioButton2.Checked = True Then
                ' A5 soft cover uses indexes 29–33, with fallbacks from 1785 to 2625 in steps of
                ' 210.
                Label7.Text = "ソフトカバー(無線綴じ製本、表紙ニス加工）"
                Label9.Text = "ハードカバーとソフトカバーが選択できます。"
                If ComboBox2.Text = "16" Then
                    If price(29) = 0 Then
                        Label5.Text = "\1785円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(29) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "20" Then
                    If price(30) = 0 Then
                        Label5.Text = "\1995円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(30) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "24" Then
                    If price(31) = 0 Then
                        Label5.Text = "\2205円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(31) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "28" Then
                    If price(32) = 0 Then
                        Label5.Text = "\2415円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(32) & "円"
                        Label23.Text = price(0)
                    End If

                ElseIf ComboBox2.Text = "32" Then
                    If price(33) = 0 Then
                        Label5.Text = "\2625円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(33) & "円"
                        Label23.Text = price(0)
                    End If

                End If

            End If
        ElseIf ComboBox1.Text = "正方小 (145x145 mm)" Then
            ' 正方小 hard cover uses indexes 44–48, with fallbacks from 2520 to 3780 in steps of 315.
            If GcRadioButton1.Checked = True Then
                Label7.Text = "ハードカバー（上製本、表紙光沢ラミネート加工）"
                Label9.Text = "すべての製本タイプが選択可能です。"
                If ComboBox2.Text = "20" Then
                    If price(44) = 0 Then
                        Label5.Text = "\2520円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(44) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "28" Then
                    If price(45) = 0 Then
                        Label5.Text = "\2835円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(45) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "32" Then
                    If price(46) = 0 Then
                        Label5.Text = "\3150円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(46) & "円"
                        Label23.Text = price(0)
                    End If

                ElseIf ComboBox2.Text = "40" Then
                    If price(47) = 0 Then
                        Label5.Text = "\3465円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(47) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "48" Then
                    If price(48) = 0 Then
                        Label5.Text = "\3780円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(48) & "円"
                        Label23.Text = price(0)
                    End If

                End If
            ElseIf GcRadioButton2.Checked = True Then
                ' 正方小 soft cover uses indexes 39–43, with fallbacks from 1680 to 2520 in steps of
                ' 210.
                Label7.Text = "ソフトカバー(無線綴じ製本、表紙ニス加工）"
                Label9.Text = "すべての製本タイプが選択可能です。"
                If ComboBox2.Text = "16" Then
                    If price(39) = 0 Then
                        Label5.Text = "\1680円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(39) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "20" Then
                    If price(40) = 0 Then
                        Label5.Text = "\1890円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(40) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "24" Then
                    If price(41) = 0 Then
                        Label5.Text = "\2100円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(41) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "28" Then
                    If price(42) = 0 Then
                        Label5.Text = "\2310円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(42) & "円"
                        Label23.Text = price(0)
                    End If

                ElseIf ComboBox2.Text = "32" Then
                    If price(43) = 0 Then
                        Label5.Text = "\2520円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(43) & "円"
                        Label23.Text = price(0)
                    End If

                End If

            ElseIf GcRadioButton3.Checked = True Then
                ' Saddle stitch has only two entries, 8 and 16 pages, at indexes 52 and 53, with
                ' fallbacks 1365 and 1575.
                Label7.Text = "中綴じ製本"
                Label9.Text = "すべての製本タイプが選択可能です。"
                If ComboBox2.Text = "8" Then
                    If price(52) = 0 Then
                        Label5.Text = "\1365円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(52) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "16" Then
                    If price(53) = 0 Then
                        Label5.Text = "\1575円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(53) & "円"
                        Label23.Text = price(0)
                    End If

                End If
            ElseIf GcRadioButton4.Checked = True Then
                ' 正方小 ring uses indexes 49–51, with fallbacks 1627, 1995 and 2310 for 16, 24 and
                ' 32 pages.
                Label7.Text = "リング製本"
                Label9.Text = "すべての製本タイプが選択可能です。"
                If ComboBox2.Text = "16" Then
                    If price(49) = 0 Then
                        Label5.Text = "\1627円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(49) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "24" Then
                    If price(50) = 0 Then
                        Label5.Text = "\1995円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(50) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "32" Then
                    If price(51) = 0 Then
                        Label5.Text = "\2310円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(51) & "円"
                        Label23.Text = price(0)
                    End If


                End If

            End If
        ElseIf ComboBox1.Text = "2L判 (127x178 mm)" Then
            ' 2L ring shows the same fallbacks as 正方小 ring (1627, 1995, 2310) but reads its own
            ' indexes, 54–56, so the loaded prices of the two sizes can differ.
            If GcRadioButton4.Checked = True Then
                Label7.Text = "リング製本"
                Label9.Text = "リング製本のみになります。"
                If ComboBox2.Text = "16" Then
                    If price(54) = 0 Then
                        Label5.Text = "\1627円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(54) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "24" Then
                    If price(55) = 0 Then
                        Label5.Text = "\1995円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(55) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "32" Then
                    If price(56) = 0 Then
                        Label5.Text = "\2310円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(56) & "円"
                        Label23.Text = price(0)
                    End If

                End If
            ElseIf GcRadioButton3.Checked = True Then
                ' 2L saddle stitch reads the same indexes, 52 and 53, as 正方小 saddle stitch, so one
                ' loaded price serves both sizes.
                Label7.Text = "中綴じ製本"
                If ComboBox2.Text = "8" Then
                    If price(52) = 0 Then
                        Label5.Text = "\1365円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(52) & "円"
                        Label23.Text = price(0)
                    End If
                ElseIf ComboBox2.Text = "16" Then
                    If price(53) = 0 Then
                        Label5.Text = "\1575円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(53) & "円"
                        Label23.Text = price(0)
                    End If
                End If
            End If

        ElseIf ComboBox1.Text = "メモ帳　(118x72 mm)" Then
            If GcRadioButton4.Checked = True Then
                Label7.Text = "リング製本"
                Label9.Text = "リング製本のみになります。"
                If ComboBox2.Text = "16" Then
                    If price(59) = 0 Then
                        Label5.Text = "\980円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(59) & "円"
                        Label23.Text = price(0)
                    End If

                End If
            End If
        End If

        ' PhotoCount is taken from the page list text. kumips, the PDF sheet count and the product
        ' code all follow it.
        PhotoCount = ComboBox2.Text
    End Sub

    ''' <summary>
    ''' Hard cover offers 20–48 pages. The first-entry price shown here must match the one the
    ''' ComboBox2 handler shows for "20".
    ''' </summary>
    Private Sub GcRadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GcRadioButton1.CheckedChanged
        ' Each branch also requires the button to be checked, because CheckedChanged fires on
        ' unchecking too. When the button loses its check, no branch matches and only sizeset runs
        ' below.
        If ComboBox1.Text = "B5 (182x257 mm)" And GcRadioButton1.Checked = True Then
            With ComboBox2
                .Items.Clear()
                .Items.Add("20")
                .Items.Add("28")
                .Items.Add("32")
                .Items.Add("40")
                .Items.Add("48")
                .Text = "20"
                Label7.Text = "ハードカバー（上製本、表紙光沢ラミネート加工）"

                ' Assigning .Text above has already run ComboBox2_SelectedIndexChanged. This block
                ' then writes the same two labels again, so what stays on screen comes from here.
                If price(11) = 0 Then
                    Label5.Text = "\3885円"
                    Label23.Text = "(税込み)　2010/05月　現在"
                Else
                    Label5.Text = "\ " & price(11) & "円"
                    Label23.Text = price(0)
                End If
            End With
        ElseIf ComboBox1.Text = "長方大 (200x280 mm)" And GcRadioButton1.Checked = True Then

            ' 長方大 and 正方特大 accept hard cover only, and Label7 says so. Label9 gets a single space
            ' so that no note from a previous size stays visible.
            With ComboBox2
                .Items.Clear()
                .Items.Add("20")
                .Items.Add("28")
                .Items.Add("32")
                .Items.Add("40")
                .Items.Add("48")
                .Text = "20"
                Label7.Text = "ハードカバー（上製本、表紙光沢ラミネート加工）のみ選択できます。"
                Label9.Text = " "


                If price(60) = 0 Then
                    Label5.Text = "\4200円"
                    Label23.Text = "(税込み)　2012/11月　現在"
                Else
                    Label5.Text = "\ " & price(60) & "円"
                    Label23.Text = price(0)
                End If
            End With


        ElseIf ComboBox1.Text = "正方特大 (200x200 mm)" And GcRadioButton1.Checked = True Then

            With ComboBox2
                .Items.Clear()
                .Items.Add("20")
                .Items.Add("28")
                .Items.Add("32")
                .Items.Add("40")
                .Items.Add("48")
                .Text = "20"
                Label7.Text = "ハードカバー（上製本、表紙光沢ラミネート加工）のみ選択できます。"
                Label9.Text = " "


                ' 正方特大 starts at index 65, the same first entry the ComboBox2 handler reads for 20
                ' pages.
                If price(65) = 0 Then
                    Label5.Text = "\3990円"
                    Label23.Text = "(税込み)　2012/11月　現在"
                Else
                    Label5.Text = "\ " & price(65) & "円"
                    Label23.Text = price(0)
                End If
            End With


        ElseIf ComboBox1.Text = "正方大 (182x182 mm)" And GcRadioButton1.Checked = True Then
            ' 正方大 hard cover offers 20–48 pages and starts from index 21.
            With ComboBox2
                .Items.Clear()
                .Items.Add("20")
                .Items.Add("28")
                .Items.Add("32")
                .Items.Add("40")
                .Items.Add("48")
                .Text = "20"
                Label7.Text = "ハードカバー（上製本、表紙光沢ラミネート加工）"

                If price(21) = 0 Then
                    Label5.Text = "\3675円"
                    Label23.Text = "(税込み)　2010/05月　現在"
                Else
                    Label5.Text = "\ " & price(21) & "円"
                    Label23.Text = price(0)
                End If
            End With

        ElseIf ComboBox1.Text = "A5 (145x210 mm)" And GcRadioButton1.Checked = True Then
            ' A5 hard cover starts from index 34. A5 soft cover begins lower, at index 29.
            With ComboBox2
                .Items.Clear()
                .Items.Add("20")
                .Items.Add("28")
                .Items.Add("32")
                .Items.Add("40")
                .Items.Add("48")
                .Text = "20"
                Label7.Text = "ハードカバー（上製本、表紙光沢ラミネート加工）"

                If price(34) = 0 Then
                    Label5.Text = "\2835円"
                    Label23.Text = "(税込み)　2010/05月　現在"
                Else
                    Label5.Text = "\ " & price(34) & "円"
                    Label23.Text = price(0)
                End If
            End With
        ElseIf ComboBox1.Text = "正方小 (145x145 mm)" And GcRadioButton1.Checked = True Then
            ' 正方小 hard cover starts from index 44. This is the combination the form opens on, so
            ' this branch sets the first price the user sees.
            With ComboBox2
                .Items.Clear()
                .Items.Add("20")
                .Items.Add("28")
                .Items.Add("32")
                .Items.Add("40")
                .Items.Add("48")
                .Text = "20"
                Label7.Text = "ハードカバー（上製本、表紙光沢ラミネート加工）"
                If price(44) = 0 Then
                    Label5.Text = "\2520円"
                    Label23.Text = "(税込み)　2010/05月　現在"
                Else
                    Label5.Text = "\ " & price(44) & "円"
                    Label23.Text = price(0)
                End If
            End With

        End If
        ' Runs even when no branch matched, so ProductKind and the cover box follow whichever
        ' binding is now checked.
        sizeset()
    End Sub

    ''' <summary>
    ''' Soft cover offers 16–32 pages and starts at 16.
    ''' </summary>
    Private Sub GcRadioButton2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GcRadioButton2.CheckedChanged
        '-------------------------------------------------
        If ComboBox1.Text = "A4 (210x297 mm)" And GcRadioButton2.Checked = True Then
            With ComboBox2
                .Items.Clear()
                .Items.Add("16")
                .Items.Add("20")
                .Items.Add("24")
                .Items.Add("28")
                .Items.Add("32")
                .Text = "16"
                Label7.Text = "ソフトカバー(無線綴じ製本、表紙ニス加工）"

                If price(1) = 0 Then
                    Label5.Text = "\2835円"
                    Label23.Text = "(税込み)　2010/05月　現在"
                Else
                    Label5.Text = "\ " & price(1) & "円"
                    Label23.Text = price(0)
                End If
            End With

        ElseIf ComboBox1.Text = "B5 (182x257 mm)" And GcRadioButton2.Checked = True Then
            ' B5 soft cover offers 16–32 pages and starts from index 6.
            With ComboBox2
                .Items.Clear()
                .Items.Add("16")
                .Items.Add("20")
                .Items.Add("24")
                .Items.Add("28")
                .Items.Add("32")
                .Text = "16"
                Label7.Text = "ソフトカバー(無線綴じ製本、表紙ニス加工）"

                If price(6) = 0 Then
                    Label5.Text = "\2520円"
                    Label23.Text = "(税込み)　2010/05月　現在"
                Else
                    Label5.Text = "\ " & price(6) & "円"
                    Label23.Text = price(0)
                End If
            End With


        ElseIf ComboBox1.Text = "正方大 (182x182 mm)" And GcRadioButton2.Checked = True Then
            ' 正方大 soft cover starts from index 16.
            With ComboBox2
                .Items.Clear()
                .Items.Add("16")
                .Items.Add("20")
                .Items.Add("24")
                .Items.Add("28")
                .Items.Add("32")
                .Text = "16"
                Label7.Text = "ソフトカバー(無線綴じ製本、表紙ニス加工）"
                If price(16) = 0 Then
                    Label5.Text = "\2310円"
                    Label23.Text = "(税込み)　2010/05月　現在"
                Else
                    Label5.Text = "\ " & price(16) & "円"
                    Label23.Text = price(0)

                End If
            End With

        ElseIf ComboBox1.Text = "A5 (145x210 mm)" And GcRadioButton2.Checked = True Then
            ' A5 soft cover starts from index 29.
            With ComboBox2
                .Items.Clear()
                .Items.Add("16")
                .Items.Add("20")
                .Items.Add("24")
                .Items.Add("28")
                .Items.Add("32")
                .Text = "16"
                Label7.Text = "ソフトカバー(無線綴じ製本、表紙ニス加工）"
                If price(29) = 0 Then
                    Label5.Text = "\1785円"
                    Label23.Text = "(税込み)　2010/05月　現在"
                Else
                    Label5.Text = "\ " & price(29) & "円"
                    Label23.Text = price(0)
                End If
            End With
        ElseIf ComboBox1.Text = "正方小 (145x145 mm)" And GcRadioButton2.Checked = True Then
            ' 正方小 soft cover starts from index 39.
            With ComboBox2
                .Items.Clear()
                .Items.Add("16")
                .Items.Add("20")
                .Items.Add("24")
                .Items.Add("28")
                .Items.Add("32")
                .Text = "16"
                Label7.Text = "ソフトカバー(無線綴じ製本、表紙ニス加工）"
                If price(39) = 0 Then
                    Label5.Text = "\1680円"
                    Label23.Text = "(税込み)　2010/05月　現在"
                Else
                    Label5.Text = "\ " & price(39) & "円"
                    Label23.Text = price(0)
                End If
            End With

        End If
        ' sizeset can run more than once for a single change of binding. Each call recomputes from
        ' the buttons' current states, so the result depends only on which button is checked at
        ' the last call.
        sizeset()
    End Sub
    ''' <summary>
    ''' Saddle stitch offers only 8 or 16 pages. Its starting price is always index 52 (正方小 saddle 8
    ''' pages).
    ''' </summary>
    Private Sub GcRadioButton3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GcRadioButton3.CheckedChanged
        ' There is no size test here. Only 正方小 and 2L enable this button, and both share the 8-
        ' and 16-page list.
        If GcRadioButton3.Checked = True Then
            With ComboBox2
                .Items.Clear()
                .Items.Add("8")
                .Items.Add("16")
                ' Selecting "8" runs the ComboBox2 handler, which sets PhotoCount to 8. kumips
                ' later picks the eight-page saddle table from that value.
                .Text = "8"
                Label7.Text = "中綴じ製本"
                If price(52) = 0 Then
                    Label5.Text = "\1365円"
                    Label23.Text = "(税込み)　2010/05月　現在"
                Else
                    Label5.Text = "\ " & price(52) & "円"
                    Label23.Text = price(0)
                End If
            End With
        End If
        sizeset()
    End Sub

    ''' <summary>
    ''' Ring binding: the memo pad has a single 20-page option. Every other size offers 16, 24 or
    ''' 32.
    ''' </summary>
    Private Sub GcRadioButton4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GcRadioButton4.CheckedChanged
        If GcRadioButton4.Checked = True Then
            ' The memo pad list holds a single entry, "20". This matches the 20 pages that the
            ' memo layout in Button1_Click and its kumip table always place.
            If ComboBox1.Text = "メモ帳　(118x72 mm)" Then
                With ComboBox2
                    .Items.Clear()
                    .Items.Add("20")
                    .Text = "20"
                    Label7.Text = "リング製本"
                    If price(59) = 0 Then
                        Label5.Text = "\980円"
                        Label23.Text = "(税込み)　2010/05月　現在"
                    Else
                        Label5.Text = "\ " & price(59) & "円"
                        Label23.Text = price(0)
                    End If
                End With
            Else
                ' All other ring sizes offer 16, 24 and 32 pages, starting at 16. For 2L and 正方小,
                ' with two spreads per sheet, these give 4, 6 and 8 PDF sheets. 正方大, with one
                ' spread per sheet, gives 8, 12 and 16.
                With ComboBox2
                    .Items.Clear()
                    .Items.Add("16")
                    .Items.Add("24")
                    .Items.Add("32")
                    .Text = "16"
                    Label7.Text = "リング製本"
                    ' 正方大 (index 26) and 正方小 (index 49) have their own ring prices here. Every
                    ' other size starts from index 54.
                    If ComboBox1.Text = "正方大 (182x182 mm)" Then
                        If price(26) = 0 Then
                            Label5.Text = "\2100円"
                            Label23.Text = "(税込み)　2010/05月　現在"
                        Else
                            Label5.Text = "\ " & price(26) & "円"
                            Label23.Text = price(0)
                        End If
                    ElseIf ComboBox1.Text = "正方小 (145x145 mm)" Then
                        If price(49) = 0 Then
                            Label5.Text = "\1627円"
                            Label23.Text = "(税込み)　2010/05月　現在"
                        Else
                            Label5.Text = "\ " & price(49) & "円"
                            Label23.Text = price(0)
                        End If
                    Else
                        If price(54) = 0 Then
                            Label5.Text = "\1627円"
                            Label23.Text = "(税込み)　2010/05月　現在"
                        Else
                            Label5.Text = "\ " & price(54) & "円"
                            Label23.Text = price(0)
                        End If
                    End If
                End With
            End If
        End If
        sizeset()
    End Sub

    ''' <summary>
    ''' Creates the new project: checks the name, makes the folders, clears the per-page arrays,
    ''' writes blank page images, then opens Form1 and closes this form.
    ''' </summary>
    Private Sub GcShapeButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GcShapeButton1.Click


        ' Checks run in order: empty, placeholder, invalid characters, trailing dot. Each one
        ' stops the click so the user can correct the name.
        If TextBox1.Text = "" Then
            ' Nothing is created on any of these early exits, so a rejected name leaves the disk
            ' as it was.
            MessageBox.Show("ファイル名を付けて下さい。")

            Exit Sub
        ElseIf TextBox1.Text = "zaldelin名称を入れてください。" Then
            ' The placeholder is replaced with 無題 (untitled), so the next click passes this check.
            MessageBox.Show("ファイル名を付けて下さい。")
            TextBox1.Text = "無題"
            Exit Sub
        End If

        Dim str As String
        Dim strBuf As String = ""
        str = CStr(TextBox1.Text)
        ' GetInvalidFileNameChars includes both path separators. A name that passes this test
        ' therefore stays a single folder name under the program folder in the paths built below.
        Dim arrInvalidChars() As Char = System.IO.Path.GetInvalidFileNameChars()
        ' The name is replaced with a cleaned copy ("_" for each invalid character) and the click
        ' stops, so the user sees the new name before anything is created.
        If str.IndexOfAny(arrInvalidChars) >= 0 Then
            MessageBox.Show("ファイル名に使用できない文字が使われています。")
            ' strBuf receives the result through the ByRef parameter. str is passed ByVal and is
            ' not changed by the call, which is why it is reassigned on the next line.
            Call ReplaceInvalidFileChar(str, strBuf)
            str = strBuf
            ' Assigning the text raises TextBox1_TextChanged, which repeats the 20-character check
            ' on the cleaned name.
            TextBox1.Text = strBuf
            Exit Sub
        Else
            ' Text cannot be empty here (checked above), so Substring(Len - 1) is in range.
            If str.Substring(Len(str) - 1) = "." Then


                ' Windows does not keep a trailing dot in a folder name. A name like "abc." would
                ' be created as "abc" and would no longer match sfilename.
                MessageBox.Show("ファイル名の最後に　.　は利用できません。")

                Exit Sub

            End If
        End If


        ' sfilename is set only after every check has passed. The folder paths here and the QR
        ' code file that Button1_Click later places both read it.
        sfilename = TextBox1.Text

        ' An existing folder with the same name stops the click, so files of an existing project
        ' are not overwritten by the blank pages below.
        If System.IO.Directory.Exists(Application.StartupPath & "\" & sfilename) Then

            MessageBox.Show("[" & sfilename & "]は存在します、他のファイル名をお願いします。")
            Exit Sub
        End If

        ' progress is shown owned by this form. The Refresh below paints it immediately, because
        ' the work that follows runs on the UI thread without letting forms repaint.
        progress.Show(Me)

        progress.Label1.Text = "新規データを作成中です。"
        ' The progress form's two extra labels are hidden, so only the status text is shown.
        progress.Label2.Visible = False
        progress.Label3.Visible = False
        progress.Refresh()

        Dim strDir As String
        Dim strNp1Dir As String = ""
        Dim sAppPath As String = ""

        sAppPath = Application.StartupPath
        ' Project layout under the program folder: name\Gdata and name\np1data.
        strDir = sAppPath & "\" & sfilename & "\" & "Gdata"
        strNp1Dir = sAppPath & "\" & sfilename & "\" & "np1data"
        ' Mmain's label displays the new Gdata path.
        Mmain.Label1.Text = strDir
        ' CreateDirectory also creates the missing name folder above Gdata and does nothing if a
        ' folder already exists. np1data is then created beside Gdata.
        System.IO.Directory.CreateDirectory(strDir)
        System.IO.Directory.CreateDirectory(strNp1Dir)
        GuideMargin = 1
        ' Clears slots 1 to 26 inclusive. The loop stops once iname reaches 27. These 26 slots
        ' match blank pages 1–25 plus cover 26.
        Dim iname As Integer = 1
        ' Do … Loop Until tests at the bottom, so the body runs first for iname 1 and last for
        ' iname 26.
        Do
            LoadTotalCount(iname) = 0
            LoadPhotoCount(iname) = 0
            loadfl1c(iname) = 0
            loadfl2c(iname) = 0
            loadfr1c(iname) = 0
            loadfr2c(iname) = 0
            LoadGuideCount(iname) = 0
            LoadBorderLeftCount(iname) = 0
            LoadBorderRightCount(iname) = 0
            LoadBorderGuideLeftCount(iname) = 0
            LoadBorderGuideRightCount(iname) = 0
            ' Each slot holds 11 × 26 text fields (1–11, 0–25), all set to empty strings.
            For i As Integer = 1 To 11
                For x As Integer = 0 To 25
                    rdata(iname, i, x) = ""

                Next
            Next
            iname = iname + 1

        Loop Until iname = 27

        '新規作成時にデフォルトの背景にします
        '標準の白い画像を表示する

        Dim strF2 As String
        sAppPath = Application.StartupPath

        ' Every new project starts from the same white background whatever size was chosen. Only
        ' the resize below adapts it to the page.
        strF2 = sAppPath & "\Background\Square\背景色\"
        Cursor = Cursors.WaitCursor

        ' The white square background is the source for every blank page.
        ImageKit1.File.FileName = strF2 & "\" & "1white_s.jpg"
        ImageKit1.File.LoadImageFromFile(Newtone.ImageKit.LoadFileType.DefaultLoad)
        ' Blank pages are three times the point size. An A5 page of 835×609 gives 2505×1827
        ' pixels.
        ImageKit1.Effect.Resize(PhotoWidth * 3, PhotoHeight * 3, True)
        ImageKit1.Refresh()
        '本文ページの作成です。

        Dim ik As Integer = 1
        Do
            ' Writes the same blank image as body pages 1-b.jpg to 25-b.jpg. The loop stops when
            ' ik reaches 26.
            ImageKit1.File.FileName = sAppPath & "\" & sfilename & "\np1data\" & ik & "-b.jpg"
            ' JpegQuality is set to 100 before each save, so every page file is written at the
            ' highest quality setting.
            ImageKit1.File.JpegQuality = 100
            ImageKit1.File.SaveImageToFile(Newtone.ImageKit.SaveFileType.JpegSave)
            ' ik counts from 1 to 25. The cover file 26-b.jpg is written separately below at its
            ' own size, matching slot 26 cleared above.
            ik = ik + 1
        Loop Until ik = 26

        '見開きのカバーの作成です。
        ImageKit1.Effect.Resize(HeaderWidth * 3, HeaderHeight * 3, True)
        ImageKit1.Refresh()
        ' The cover is resized from the already-resized page image to three times the cover box
        ' (A5 hard 962×698 gives 2886×2094) and saved as 26-b.jpg.
        ImageKit1.File.FileName = sAppPath & "\" & sfilename & "\np1data\26-b.jpg"
        ImageKit1.File.JpegQuality = 100
        ImageKit1.File.SaveImageToFile(Newtone.ImageKit.SaveFileType.JpegSave)

        ' The cursor goes back to the default before the progress form closes and Form1 opens.
        Cursor = Cursors.Default

        progress.Close()

        ' Form1 becomes a child window of Mmain, which requires Mmain to be an MDI container.
        Form1.MdiParent = Mmain


        Form1.Show()


        ' Setting DialogResult before Close lets the caller read OK once the form closes.
        DialogResult = System.Windows.Forms.DialogResult.OK

        savefiles()

        Me.Close()
    End Sub
    ''' <summary>
    ''' Builds a test print PDF with crop marks. Cover sheets come first (unless the product is the
    ''' memo pad or saddle stitch), then body sheets in kumip order, with each page image stretched
    ''' into its slot.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button1.Click
        Dim strFileName As String
        Dim page As Integer
        ' no counts the two cover pages. page0 picks which set of crop marks is being computed.
        ' sheet and side walk the PDF sheets and the spreads on each sheet.
        Dim no As Integer
        Dim page0 As Integer
        Dim sheet As Integer
        Dim side As Integer
        ' Each mark set is four line segments, held in sx..ey, sx2..ey2, sx3..ey3 and sx4..ey4.
        ' They are Integers, so half-point results from divisions are rounded on assignment, with
        ' halves going to the even neighbour: 450.5 becomes 450.
        Dim sx, sy, ex, ey As Integer
        Dim sx2, sy2, ex2, ey2 As Integer
        Dim sx3, sy3, ex3, ey3 As Integer
        Dim sx4, sy4, ex4, ey4 As Integer

        ' one marks that no PDF page has been used yet. The first page after Clear is drawn on
        ' directly, and each later cover or sheet first calls NewPage.
        Dim one As Boolean

        ' Label25 gets a readable job name and Label26 a short product code made of size, binding
        ' and page count. B5 hard cover with 20 pages gives "B5HC20". PaperType 8 and 9 have no
        ' branch here, so their code starts with the binding letters.
        Label25.Text = ""
        Label26.Text = ""
        ' Label26 is the value that later steps read: savebarcode puts it into the QR value, and
        ' the PDF file name ends with it. Label25 holds the readable form for display.
        If PaperType = 1 Then
            Label25.Text = "A4 "
            Label26.Text = "A4"
        ElseIf PaperType = 2 Then
            Label25.Text = "B5 "
            Label26.Text = "B5"
        ElseIf PaperType = 3 Then
            Label25.Text = "正方大 "
            Label26.Text = "SB"
        ElseIf PaperType = 4 Then
            Label25.Text = "A5 "
            Label26.Text = "A5"
        ElseIf PaperType = 5 Then
            Label25.Text = "2L "
            Label26.Text = "2L"
        ElseIf PaperType = 6 Then
            Label25.Text = "正方小 "
            Label26.Text = "SS"
        ElseIf PaperType = 7 Then
            Label25.Text = "メモ帳 "
            Label26.Text = "LB"
        End If
        'コード１：ソフトカバー、２：ハードカバー、３：中綴じ製本、４：リング製本、
        If ProductKind = 1 Then
            Label25.Text = Label25.Text & "無線綴じ　"
            Label26.Text = Label26.Text & "SC"
        ElseIf ProductKind = 2 Then
            Label25.Text = Label25.Text & "上製本　"
            Label26.Text = Label26.Text & "HC"
        ElseIf ProductKind = 3 Then
            ' Saddle stitch adds "SS", the same letters size 正方小 uses, so 正方小 saddle stitch with 8
            ' pages gives the code "SSSS08".
            Label25.Text = Label25.Text & "中綴じ　"
            Label26.Text = Label26.Text & "SS"
        ElseIf ProductKind = 4 Then
            Label25.Text = Label25.Text & "リング　"
            Label26.Text = Label26.Text & "RN"
        End If
        ' Pads 8 to "08" so that the page part of the code is always two digits (16–48 already
        ' are).
        If PhotoCount = 8 Then
            Label25.Text = Label25.Text & 8 & "ページ"
            Label26.Text = Label26.Text & "08"
        Else
            Label25.Text = Label25.Text & PhotoCount & "ページ"
            Label26.Text = Label26.Text & PhotoCount
        End If

        '----------------早速作り始めます！
        '1'barcode作成
        '1-2',表紙作成
        '1-4',本文作成
        '------------------------------------

        '新規ドキュメントを作成する場合、Clear メソッドで現在のドキュメントをクリア
        _C1Pdf.Clear()
        ' The QR code image is written into the project's np1data folder, so that folder must
        ' already exist (GcShapeButton1_Click creates it). Label26 must already hold the product
        ' code built above, because it becomes part of the QR value.
        savebarcode()

        _C1Pdf.Clear()
        ' The high quality setting applies to every image drawn into this document.
        _C1Pdf.ImageQuality = C1.C1Pdf.ImageQualityEnum.High
        GC.Collect()

        ' The slot order must be built before the sheet loops read kumip(page).
        kumips()

        ' Number of PDF sheets. With one photo per sheet there are two pages per sheet, so 20
        ' pages give 10 sheets. With two per sheet there are four pages per sheet, so 16 pages
        ' give 4 sheets. 20 and 28 are not multiples of four per sheet, so they get one more
        ' sheet: 20 / 4 + 1 = 6 sheets, or 24 slots with 4 left empty. The memo pad is always 2
        ' sheets × 5 rows × 2 pages = 20 pages.
        page = 1
        ' With one spread per sheet every offered count is even, so halving is exact: 28 pages
        ' give 14 sheets.
        If PhotosPerSheet = 1 Then
            PageCount = PhotoCount / 2
        Else
            ' 28 pages with two spreads per sheet give 28 / 4 + 1 = 8 sheets. That is 32 slots,
            ' with the last four empty.
            If PhotoCount = 20 Or PhotoCount = 28 Then
                PageCount = (PhotoCount / 4) + 1
            Else
                PageCount = PhotoCount / 4
            End If
            ' The memo pad reaches this branch with PhotosPerSheet 5 and 20 pages, so the lines
            ' above first give 20 / 4 + 1 = 6. This fixed 2 replaces that value.
            If PaperType = 7 Then

                PageCount = 2

            End If
        End If

        '表紙作成
        one = True

        Label17.Text = ""
        ' Label17 is the progress text. Refresh paints it at once, because the loops below keep
        ' the UI thread busy.
        Label17.Text = "表紙データ作成中"
        Label17.Refresh()

        ' The memo pad and saddle stitch (ProductKind 3) get no cover pass. Saddle stitch instead
        ' carries the QR code on its last body page.
        If PaperType <> 7 Then
            ' The cover pass reads the Header* values that sizeset sets for soft, hard and ring
            ' bindings.
            If ProductKind = 1 Or ProductKind = 2 Or ProductKind = 4 Then
                ' Two cover pages are added. Every draw call is guarded by no = 1, so the second
                ' cover page gets a page and a size but no marks or images.
                For no = 1 To 2
                    If one = False Then
                        _C1Pdf.NewPage()

                    End If
                    one = False
                    '
                    If PaperType = 1 Then
                        ' Cover sheet in points: 1329×901 ≈ 468.7×317.8 mm (0.3527 mm per point).
                        ' 2L is the only size turned upright (901×1329). PaperType 8 and 9 have no
                        ' size branch here.
                        _C1Pdf.PageSize = New SizeF(1329, 901)
                    ElseIf PaperType = 2 Then
                        _C1Pdf.PageSize = New SizeF(1329, 901)
                    ElseIf PaperType = 3 Then
                        _C1Pdf.PageSize = New SizeF(1329, 901)
                    ElseIf PaperType = 4 Then
                        _C1Pdf.PageSize = New SizeF(1329, 901)
                    ElseIf PaperType = 5 Then
                        _C1Pdf.PageSize = New SizeF(901, 1329)
                    ElseIf PaperType = 6 Then
                        _C1Pdf.PageSize = New SizeF(1329, 901)
                    End If

                    ' All marks are drawn with 0.1-point black lines.
                    Dim PenB As New Pen(Color.Black, 0.1)
                    Dim PenR As New Pen(Color.Red, 0.1)

                    _C1Pdf.FontType = C1.C1Pdf.FontTypeEnum.Embedded
                    ' A 4-point font keeps the labels beside the marks small.
                    Dim font As New Font("Roman", 4)
                    Dim sf As New StringFormat
                    ' Starts from the page rectangle inset by 6 points. X and Y are then
                    ' overwritten per mark set, so only the remaining width and height bound the
                    ' text.
                    Dim rc As RectangleF = GetPageRect()

                    ' Six sets of four marks around the cover box. 0 is the top-left corner (this
                    ' set also draws the "hyousi" label), 1 is the middle of the left and right
                    ' edges, 2 is the middle of the top and bottom edges, 3 is the bottom-left
                    ' corner with the job text, 4 is top-right and 5 is bottom-right. Each line is
                    ' 6 points long, offset from the box edge.
                    For page0 = 0 To 5
                        'ヘッダーのデータ
                        If page0 = 0 Then
                            ' Top-left corner set. For a B5 soft cover at (138, 80), the four
                            ' lines run (138,74)-(138,86), (144,74)-(144,80), (132,80)-(144,80)
                            ' and (132,86)-(138,86).
                            sx = HeaderX
                            sy = HeaderY - 6
                            ex = HeaderX
                            ey = HeaderY + 6

                            sx2 = HeaderX + 6
                            sy2 = sy
                            ex2 = sx2
                            ey2 = HeaderY

                            sx3 = HeaderX - 6
                            sy3 = ey2
                            ex3 = sx2
                            ey3 = ey2

                            sx4 = sx3
                            sy4 = ey
                            ex4 = sx
                            ey4 = ey

                            sf.Alignment = StringAlignment.Near
                            sf.LineAlignment = StringAlignment.Near

                            Dim str As String
                            ' String.Format with no arguments returns the text unchanged.
                            str = String.Format("    hyousi")

                            ' page is raised here during the cover pass. Both body branches set it
                            ' back to 1 before their first slot, so this does not change which
                            ' slots the body reads.
                            page = page + 1

                            rc.X = sx2
                            rc.Y = sy2

                            If no = 1 Then
                                _C1Pdf.DrawString(str, font, Brushes.Black, rc)
                                _C1Pdf.Dispose()
                            End If

                            Dim strF2 As String

                            ' The cover picture comes from a fixed file, not from the project
                            ' folder. The Bitmap constructor throws if the file is missing, and
                            ' the file is opened for both cover pages although only the first one
                            ' draws it.
                            strF2 = "C:\NP1-test\h.jpg"

                            Dim objBitmap As New System.Drawing.Bitmap(strF2)
                            If no = 1 Then
                                ' The cover image is stretched to the cover box, so an image of
                                ' another aspect ratio is distorted rather than cropped.
                                _C1Pdf.DrawImage(objBitmap, New Rectangle(HeaderX, HeaderY, HeaderWidth, HeaderHeight), ContentAlignment.MiddleCenter, C1.C1Pdf.ImageSizeModeEnum.Stretch)
                                _C1Pdf.Dispose()
                            End If

                            ' barcode.wmf was written by savebarcode earlier in this method, under
                            ' the project folder named by sfilename.
                            strF2 = Application.StartupPath & "/" & sfilename & "/np1data/barcode.wmf"

                            Dim objBitmap2 As New System.Drawing.Bitmap(strF2)
                            If no = 1 Then
                                If ProductKind = 1 Then
                                    ' The QR code is placed 3/8 across the cover box: 5/6 down for
                                    ' soft cover and 3/4 down for hard cover. Rectangle takes
                                    ' Integers, so the Double results are rounded. A B5 soft cover
                                    ' box of 1053×741 at (138,80) puts it at about (533, 698).
                                    _C1Pdf.DrawImage(objBitmap2, New Rectangle((HeaderX + (HeaderWidth / 8 * 3)), (HeaderY + (HeaderHeight / 6 * 5)), 25, 25), ContentAlignment.MiddleCenter, C1.C1Pdf.ImageSizeModeEnum.Stretch)
                                ElseIf ProductKind = 2 Then
                                    ' Hard-cover placement, worked for a B5 hard box of 1172×831
                                    ' at (79,35): 79 + 439.5 rounds to 518 and 35 + 623.25 to 658.
                                    ' Ring covers match neither branch, so they carry no QR code.
                                    _C1Pdf.DrawImage(objBitmap2, New Rectangle((HeaderX + (HeaderWidth / 8 * 3)), (HeaderY + (HeaderHeight / 4 * 3)), 25, 25), ContentAlignment.MiddleCenter, C1.C1Pdf.ImageSizeModeEnum.Stretch)

                                End If

                                _C1Pdf.Dispose()
                            End If

                        ElseIf page0 = 1 Then

                            sx = HeaderX - 6
                            sy = (HeaderHeight / 2) + HeaderY
                            ex = HeaderX
                            ey = sy

                            sx2 = HeaderX - 3
                            sy2 = sy - 20
                            ex2 = sx2
                            ey2 = sy + 20

                            sx3 = HeaderX + HeaderWidth
                            sy3 = sy
                            ex3 = sx3 + 6
                            ey3 = sy

                            sx4 = sx3 + 3
                            sy4 = sy2
                            ex4 = sx3 + 3
                            ey4 = ey2

                        ElseIf page0 = 2 Then
                            ' Middle of the top and bottom edges. For a B5 soft box the centre is
                            ' 1053 / 2 + 138 = 664.5, stored as 664, and the 40-point line runs
                            ' from 644 to 684.
                            sx = (HeaderWidth / 2) + HeaderX - 20
                            sy = HeaderY - 3
                            ex = (HeaderWidth / 2) + HeaderX + 20
                            ey = sy

                            sx2 = (HeaderWidth / 2) + HeaderX
                            sy2 = HeaderY - 6
                            ex2 = sx2
                            ey2 = HeaderY

                            sx3 = sx
                            sy3 = HeaderY + HeaderHeight + 3
                            ex3 = ex
                            ey3 = sy3

                            sx4 = sx2
                            sy4 = HeaderY + HeaderHeight + 6
                            ex4 = sx2
                            ey4 = HeaderY + HeaderHeight

                        ElseIf page0 = 3 Then
                            ' Bottom-left corner. This set mirrors set 0 across the bottom edge,
                            ' and its text box starts at the inner tick, 6 points right of the
                            ' corner.
                            sx = HeaderX
                            sy = HeaderY + HeaderHeight - 6
                            ex = HeaderX
                            ey = sy + 12

                            sx2 = HeaderX + 6
                            sy2 = HeaderY + HeaderHeight
                            ex2 = sx2
                            ey2 = ey

                            sx3 = HeaderX - 6
                            sy3 = sy2
                            ex3 = sx2
                            ey3 = sy2

                            sx4 = sx3
                            sy4 = sy
                            ex4 = sx
                            ey4 = sy

                            ' The job line below takes its date and time from the clock when this
                            ' set is reached, so cover and body sheets can show different times.
                            ' Only its last words differ by binding.
                            sf.Alignment = StringAlignment.Near
                            sf.LineAlignment = StringAlignment.Near

                            'コード１：ソフトカバー、２：ハードカバー、３：中綴じ製本、４：リング製本、
                            If ProductKind = 3 Then
                                Dim str As String
                                ' Job line under the bottom-left mark: current date and time,
                                ' size, page count and the imposition kind, 中綴 for saddle stitch
                                ' and 通常組版 otherwise.
                                str = String.Format("    " & DateTime.Now & "  " & ComboBox1.Text & "  " & ComboBox2.Text & "ページ 中綴")

                                rc.X = sx2
                                rc.Y = sy2

                                If no = 1 Then
                                    _C1Pdf.DrawString(str, font, Brushes.Blue, rc, sf)
                                    _C1Pdf.Dispose()
                                End If


                            Else
                                Dim str As String
                                str = String.Format("    " & DateTime.Now & "  " & ComboBox1.Text & "  " & ComboBox2.Text & "ページ　通常組版")

                                rc.X = sx2
                                rc.Y = sy2
                                If no = 1 Then
                                    _C1Pdf.DrawString(str, font, Brushes.Blue, rc, sf)
                                    _C1Pdf.Dispose()
                                End If


                            End If

                        ElseIf page0 = 4 Then
                            ' Top-right corner. Unlike the left side, the inner vertical tick sits
                            ' 5 points inside the edge, and the horizontal line runs 12 points
                            ' from it, ending 7 points past the edge.
                            sx = HeaderX + HeaderWidth
                            sy = HeaderY - 6
                            ex = sx
                            ey = HeaderY + 6

                            sx2 = sx - 5
                            sy2 = sy
                            ex2 = sx2
                            ey2 = HeaderY

                            sx3 = sx2
                            sy3 = ey2
                            ex3 = sx2 + 12
                            ey3 = ey2

                            sx4 = sx
                            sy4 = ey
                            ex4 = sx + 6
                            ey4 = ey

                        ElseIf page0 = 5 Then
                            ' Bottom-right corner, the same shape as set 4 mirrored across the
                            ' bottom edge.
                            sx = HeaderX + HeaderWidth
                            sy = HeaderY + HeaderHeight - 6
                            ex = sx
                            ey = sy + 12

                            sx2 = sx - 5
                            sy2 = HeaderY + HeaderHeight
                            ex2 = sx2
                            ey2 = ey

                            sx3 = sx2
                            sy3 = sy2
                            ex3 = sx2 + 12
                            ey3 = sy2

                            sx4 = sx
                            sy4 = sy
                            ex4 = sx + 6
                            ey4 = sy

                        End If
                        ' Only the first cover page gets the marks. The second copy stays blank at
                        ' the same size.
                        If no = 1 Then
                            _C1Pdf.DrawLine(PenB, sx, sy, ex, ey)
                            _C1Pdf.DrawLine(PenB, sx2, sy2, ex2, ey2)
                            _C1Pdf.DrawLine(PenB, sx3, sy3, ex3, ey3)
                            _C1Pdf.DrawLine(PenB, sx4, sy4, ex4, ey4)
                            _C1Pdf.Dispose()
                        End If
                    Next page0
                    Dim PenW As New Pen(Color.White, 0.1)

                Next no
            End If
            GC.Collect()
        End If

        If PaperType = 7 Then
            ' page restarts at 1, so the body reads kumip from slot 1 whatever the cover pass did.
            page = 1
            ' PageCount is 2 here, and each sheet takes ten slots: five rows of two pages.
            For sheet = 1 To PageCount
                If one = False Then
                    _C1Pdf.NewPage()
                End If
                one = False
                ' Memo sheets are upright, 901 wide by 1329 high, so that the five rows can stack.
                _C1Pdf.PageSize = New SizeF(901, 1329)

                Dim PenB As New Pen(Color.Black, 0.1)
                Dim PenR As New Pen(Color.Red, 0.1)

                ' Sides run from PhotosPerSheet down to 1, so the highest side number is the top
                ' of the sheet.
                For side = PhotosPerSheet To 1 Step -1
                    Label17.Text = ""
                    Label17.Text = page & "ページ作成中"
                    Label17.Refresh()

                    ' Memo pad rows from top to bottom (side 5 down to 1). Y runs 41, 298, 555,
                    ' 812, 1069, a step of 257 (216 high plus a 41 gap). The last row ends at 1285
                    ' on a 1329-high page. These assignments overwrite the PhotoX/PhotoWidth
                    ' globals that sizeset set (347 here against 694 there). They keep these
                    ' values until sizeset runs again.
                    If side = 5 And PaperType = 7 Then
                        PhotoX = 127
                        PhotoY = 41
                        PhotoWidth = 347
                        PhotoHeight = 216
                    ElseIf side = 4 And PaperType = 7 Then
                        PhotoX = 127
                        PhotoY = 298
                        PhotoWidth = 347
                        PhotoHeight = 216
                    ElseIf side = 3 And PaperType = 7 Then
                        PhotoX = 127
                        PhotoY = 555
                        PhotoWidth = 347
                        PhotoHeight = 216
                    ElseIf side = 2 And PaperType = 7 Then
                        PhotoX = 127
                        PhotoY = 812
                        PhotoWidth = 347
                        PhotoHeight = 216
                    ElseIf side = 1 And PaperType = 7 Then
                        PhotoX = 127
                        PhotoY = 1069
                        PhotoWidth = 347
                        PhotoHeight = 216
                    End If

                    Dim PenW As New Pen(Color.White, 0.1)
                    _C1Pdf.FontType = C1.C1Pdf.FontTypeEnum.Embedded
                    Dim font As New Font("Roman", 4)
                    Dim sf As New StringFormat
                    Dim rc As RectangleF = GetPageRect()

                    ' Each row gets seven mark sets, one more than the other sizes. The page
                    ' images are placed in set 0 (left page) and set 2 (right page).
                    For page0 = 0 To 6
                        If page0 = 0 Then
                            ' Set 0 handles the left page of the row: its top-left corner marks,
                            ' its image and its page number.
                            sx = PhotoX
                            sy = PhotoY - 6
                            ex = PhotoX
                            ey = PhotoY + 6

                            sx2 = PhotoX + 6
                            sy2 = sy
                            ex2 = sx2
                            ey2 = PhotoY

                            sx3 = PhotoX - 6
                            sy3 = ey2
                            ex3 = sx2
                            ey3 = ey2

                            sx4 = sx3
                            sy4 = ey
                            ex4 = sx
                            ey4 = ey

                            sf.Alignment = StringAlignment.Near
                            sf.LineAlignment = StringAlignment.Near

                            Dim strPage As String
                            ' Page images are read by page number, so page n must exist as n.jpg
                            ' in this folder. Slots above PhotoCount are skipped before any file
                            ' is opened.
                            strPage = "C:\np1-test\" & kumip(page) & ".jpg"
                            ' Slots whose page number is above PhotoCount get no image and no
                            ' label. This is how the spare slots on the last sheet stay blank.
                            If kumip(page) <= PhotoCount Then
                                ' The left page fills PhotoX to PhotoX + 347, for example 127 to
                                ' 474.
                                _C1Pdf.DrawImage(New System.Drawing.Bitmap(strPage), New Rectangle(PhotoX, PhotoY, PhotoWidth, PhotoHeight), ContentAlignment.MiddleCenter, C1.C1Pdf.ImageSizeModeEnum.Stretch)
                                _C1Pdf.Dispose()
                            End If

                            Dim str As String
                            str = String.Format("    " & kumip(page))

                            ' The memo pad puts the QR code on page 20. It is offset 347 / 15 ≈ 23
                            ' across and 216 × 4 / 5 = 172.8 down from the row corner, as a 25 ×
                            ' 25 point square.
                            If kumip(page) = 20 Then
                                ' Only this left-page step checks for page 20. In the memo table,
                                ' page 20 is slot 19, the left page of the bottom row of sheet 2
                                ' (Y 1069), so the code lands near (150, 1242).
                                Dim strF2 As String
                                strF2 = Application.StartupPath & "/" & sfilename & "/np1data/barcode.wmf"
                                Dim objBitmap2 As New System.Drawing.Bitmap(strF2)
                                _C1Pdf.DrawImage(objBitmap2, New Rectangle((PhotoX + (PhotoWidth / 15 * 1)), (PhotoY + (PhotoHeight / 5 * 4)), 25, 25), ContentAlignment.MiddleCenter, C1.C1Pdf.ImageSizeModeEnum.Stretch)
                                _C1Pdf.Dispose()
                            End If

                            ' page is advanced before the label is drawn, so the check below reads
                            ' kumip(page - 1). That is the same slot whose image was just drawn,
                            ' which keeps the label and the image together.
                            page = page + 1
                            rc.X = sx2
                            rc.Y = sy2
                            If kumip(page - 1) <= PhotoCount Then
                                _C1Pdf.DrawString(str, font, Brushes.Black, rc, sf)
                                _C1Pdf.Dispose()
                            End If
                            GC.Collect()

                        ElseIf page0 = 1 Then
                            ' Middle-left marks sit at half the row height: for the top row, sy =
                            ' 216 / 2 + 41 = 149. The matching right-hand marks use PhotoX +
                            ' PhotoWidth, which in a memo row is 474, the join between the two
                            ' pages.
                            sx = PhotoX - 6
                            sy = (PhotoHeight / 2) + PhotoY
                            ex = PhotoX
                            ey = sy

                            sx2 = PhotoX - 3
                            sy2 = sy - 20
                            ex2 = sx2
                            ey2 = sy + 20

                            sx3 = PhotoX + PhotoWidth
                            sy3 = sy
                            ex3 = sx3 + 6
                            ey3 = sy

                            sx4 = sx3 + 3
                            sy4 = sy2
                            ex4 = sx3 + 3
                            ey4 = ey2

                        ElseIf page0 = 2 Then
                            ' The centre marks are computed from PhotoWidth + PhotoX, which is the
                            ' join at 474 in a memo row, and the 40-point line runs from 454 to
                            ' 494. This set also draws the right page and its number.
                            sx = PhotoWidth + PhotoX - 20
                            sy = PhotoY - 3
                            ex = PhotoWidth + PhotoX + 20
                            ey = sy

                            sx2 = PhotoWidth + PhotoX
                            sy2 = PhotoY - 6
                            ex2 = sx2
                            ey2 = PhotoY

                            sx3 = sx
                            sy3 = PhotoY + PhotoHeight + 3
                            ex3 = ex
                            ey3 = sy3

                            sx4 = sx2
                            sy4 = PhotoY + PhotoHeight + 6
                            ex4 = sx2
                            ey4 = PhotoY + PhotoHeight

                            sf.Alignment = StringAlignment.Near
                            sf.LineAlignment = StringAlignment.Near

                            Dim strPage As String
                            strPage = "C:\np1-test\" & kumip(page) & ".jpg"
                            If kumip(page) <= PhotoCount Then
                                ' The memo branch treats PhotoWidth as one page (347), so the
                                ' right page starts at PhotoX + PhotoWidth. The crop marks on the
                                ' right use PhotoWidth * 2.
                                _C1Pdf.DrawImage(New System.Drawing.Bitmap(strPage), New Rectangle(PhotoX + PhotoWidth, PhotoY, PhotoWidth, PhotoHeight), ContentAlignment.MiddleCenter, C1.C1Pdf.ImageSizeModeEnum.Stretch)
                                _C1Pdf.Dispose()
                            End If
                            _C1Pdf.Dispose()

                            Dim str As String
                            str = String.Format("    " & kumip(page))
                            page = page + 1
                            ' The right page number starts at ex, the right end of the centre line
                            ' (494 in a memo row).
                            rc.X = ex
                            rc.Y = sy2
                            If kumip(page - 1) <= PhotoCount Then
                                _C1Pdf.DrawString(str, font, Brushes.Black, rc, sf)
                                _C1Pdf.Dispose()
                            End If
                            GC.Collect()

                        ElseIf page0 = 3 Then
                            ' Bottom-left set with the job text. kumip(page - 1) is the right page
                            ' just drawn, so the job line appears only on rows whose right page is
                            ' within PhotoCount.
                            sx = PhotoX
                            sy = PhotoY + PhotoHeight - 6
                            ex = PhotoX
                            ey = sy + 12

                            sx2 = PhotoX + 6
                            sy2 = PhotoY + PhotoHeight
                            ex2 = sx2
                            ey2 = ey

                            sx3 = PhotoX - 6
                            sy3 = sy2
                            ex3 = sx2
                            ey3 = sy2

                            sx4 = sx3
                            sy4 = sy
                            ex4 = sx
                            ey4 = sy

                            sf.Alignment = StringAlignment.Near
                            sf.LineAlignment = StringAlignment.Near

                            If ProductKind = 3 Then
                                Dim str As String
                                str = String.Format("    " & DateTime.Now & "  " & ComboBox1.Text & "  " & ComboBox2.Text & "ページ 中綴")
                                rc.X = sx2
                                rc.Y = sy2
                                If kumip(page - 1) <= PhotoCount Then
                                    _C1Pdf.DrawString(str, font, Brushes.Blue, rc, sf)
                                End If
                            Else
                                Dim str As String
                                str = String.Format("    " & DateTime.Now & "  " & ComboBox1.Text & "  " & ComboBox2.Text & "ページ　通常組版")
                                rc.X = sx2
                                rc.Y = sy2
                                If kumip(page - 1) <= PhotoCount Then
                                    _C1Pdf.DrawString(str, font, Brushes.Blue, rc, sf)
                                    _C1Pdf.Dispose()
                                End If
                            End If

                        ElseIf page0 = 4 Then
                            ' The right edge of a memo row is two page widths from PhotoX (127 +
                            ' 694 = 821).
                            sx = PhotoX + PhotoWidth * 2
                            sy = PhotoY - 6
                            ex = sx
                            ey = PhotoY + 6

                            sx2 = sx - 5
                            sy2 = sy
                            ex2 = sx2
                            ey2 = PhotoY

                            sx3 = sx2
                            sy3 = ey2
                            ex3 = sx2 + 12
                            ey3 = ey2

                            sx4 = sx
                            sy4 = ey
                            ex4 = sx + 6
                            ey4 = ey

                        ElseIf page0 = 5 Then
                            sx = PhotoX + PhotoWidth * 2
                            sy = PhotoY + PhotoHeight - 6
                            ex = sx
                            ey = sy + 12

                            sx2 = sx - 5
                            sy2 = PhotoY + PhotoHeight
                            ex2 = sx2
                            ey2 = ey

                            sx3 = sx2
                            sy3 = sy2
                            ex3 = sx2 + 12
                            ey3 = sy2

                            sx4 = sx
                            sy4 = sy
                            ex4 = sx + 6
                            ey4 = sy

                        ElseIf page0 = 6 Then
                            ' Only the memo pad gets this seventh set of marks: short ticks 6
                            ' points either side of the join between the two pages, at the top and
                            ' bottom of the row.
                            sx = PhotoWidth + PhotoX - 6
                            sy = PhotoY - 6
                            ex = sx
                            ey = PhotoY

                            sx2 = PhotoWidth + PhotoX + 6
                            sy2 = PhotoY - 6
                            ex2 = sx2
                            ey2 = PhotoY

                            sx3 = sx
                            sy3 = PhotoY + PhotoHeight + 6
                            ex3 = sx
                            ey3 = PhotoY + PhotoHeight

                            sx4 = sx2
                            sy4 = PhotoY + PhotoHeight + 6
                            ex4 = sx2
                            ey4 = PhotoY + PhotoHeight
                        End If
                        ' Unlike the cover pass, the body draws every mark set without a guard, so
                        ' empty slots still get their marks.
                        _C1Pdf.DrawLine(PenB, sx, sy, ex, ey)
                        _C1Pdf.DrawLine(PenB, sx2, sy2, ex2, ey2)
                        _C1Pdf.DrawLine(PenB, sx3, sy3, ex3, ey3)
                        _C1Pdf.DrawLine(PenB, sx4, sy4, ex4, ey4)
                        _C1Pdf.Dispose()
                    Next page0
                Next side
            Next sheet
        Else
            ' page restarts at 1 for the body sheets.
            page = 1
            ' PageCount comes from the calculation above. For A5 with 20 pages it is 6 sheets.
            For sheet = 1 To PageCount
                If one = False Then
                    _C1Pdf.NewPage()
                End If
                one = False
                ' Body sheets: sizes 1–3 stay landscape because they carry one spread per sheet.
                ' Sizes 4–7 are upright with two spreads stacked.
                If PaperType = 1 Then
                    _C1Pdf.PageSize = New SizeF(1329, 901)
                ElseIf PaperType = 2 Then
                    _C1Pdf.PageSize = New SizeF(1329, 901)
                ElseIf PaperType = 3 Then
                    _C1Pdf.PageSize = New SizeF(1329, 901)
                ElseIf PaperType = 4 Then
                    _C1Pdf.PageSize = New SizeF(901, 1329)
                ElseIf PaperType = 5 Then
                    _C1Pdf.PageSize = New SizeF(901, 1329)
                ElseIf PaperType = 6 Then
                    _C1Pdf.PageSize = New SizeF(901, 1329)
                ElseIf PaperType = 7 Then
                    _C1Pdf.PageSize = New SizeF(901, 1329)
                End If

                Dim PenB As New Pen(Color.Black, 0.1)
                Dim PenR As New Pen(Color.Red, 0.1)

                ' With one spread per sheet, the loop runs once with side 1. No override below
                ' matches, so sizeset's Photo* values are used unchanged.
                For side = PhotosPerSheet To 1 Step -1
                    Label17.Text = ""
                    Label17.Text = page & "ページ作成中"
                    Label17.Refresh()

                    ' Upper (side 2) and lower (side 1) halves of the sheet for A5, 2L and 正方小.
                    ' For A5: Y 27 and 692 with height 609, so the lower half ends at 1301 on a
                    ' 1329-high page. Like the memo branch, this overwrites the Photo* globals set
                    ' by sizeset.
                    If side = 2 And PaperType = 4 Then
                        PhotoX = 33
                        PhotoY = 27
                        PhotoWidth = 835
                        PhotoHeight = 609
                    ElseIf side = 1 And PaperType = 4 Then
                        PhotoX = 33
                        PhotoY = 692
                        PhotoWidth = 835
                        PhotoHeight = 609
                    ElseIf side = 2 And PaperType = 5 Then
                        ' 2L halves are at Y 73 and 737, each 518 high, so the lower half ends at
                        ' 1255.
                        PhotoX = 84
                        PhotoY = 73
                        PhotoWidth = 733
                        PhotoHeight = 518
                    ElseIf side = 1 And PaperType = 5 Then
                        PhotoX = 84
                        PhotoY = 737
                        PhotoWidth = 733
                        PhotoHeight = 518
                    ElseIf side = 2 And PaperType = 6 Then
                        ' 正方小 halves are at Y 120 and 784 with height 424, ending at 544 and 1208.
                        ' The gap between the two halves is 240 points.
                        PhotoX = 33
                        PhotoY = 120
                        PhotoWidth = 835
                        PhotoHeight = 424
                    ElseIf side = 1 And PaperType = 6 Then
                        PhotoX = 33
                        PhotoY = 784
                        PhotoWidth = 835
                        PhotoHeight = 424
                    End If

                    Dim PenW As New Pen(Color.White, 0.1)
                    _C1Pdf.FontType = C1.C1Pdf.FontTypeEnum.Embedded
                    Dim font As New Font("Roman", 4)
                    Dim sf As New StringFormat
                    Dim rc As RectangleF = GetPageRect()

                    For page0 = 0 To 5
                        If page0 = 0 Then
                            ' Set 0 handles the top-left corner marks, the left page image and its
                            ' page number.
                            sx = PhotoX
                            sy = PhotoY - 6
                            ex = PhotoX
                            ey = PhotoY + 6

                            sx2 = PhotoX + 6
                            sy2 = sy
                            ex2 = sx2
                            ey2 = PhotoY

                            sx3 = PhotoX - 6
                            sy3 = ey2
                            ex3 = sx2
                            ey3 = ey2

                            sx4 = sx3
                            sy4 = ey
                            ex4 = sx
                            ey4 = ey

                            sf.Alignment = StringAlignment.Near
                            sf.LineAlignment = StringAlignment.Near

                            Dim strPage As String
                            strPage = "C:\np1-test\" & kumip(page) & ".jpg"
                            If kumip(page) <= PhotoCount Then
                                ' In this branch each slot is half of PhotoWidth, so a side holds
                                ' two pages. For A5, 835 / 2 = 417.5 points per page.
                                _C1Pdf.DrawImage(New System.Drawing.Bitmap(strPage), New Rectangle(PhotoX, PhotoY, PhotoWidth / 2, PhotoHeight), ContentAlignment.MiddleCenter, C1.C1Pdf.ImageSizeModeEnum.Stretch)
                                _C1Pdf.Dispose()
                            End If

                            ' Saddle stitch has no cover, so the QR code goes on the slot holding
                            ' the last page (kumip = PhotoCount). It sits 3/8 across and 5/6 down
                            ' the side.
                            If kumip(page) = PhotoCount And ProductKind = 3 Then
                                ' For 正方小 saddle stitch, kumip(1) holds the last page (8 or 16),
                                ' which is the upper-left slot of sheet 1. With PhotoX 33 and
                                ' PhotoY 120 the code lands at 33 + 313.1 and 120 + 353.3, rounded
                                ' to (346, 473). The offset uses the full PhotoWidth and still
                                ' falls inside the left page, which ends at 450.5.
                                Dim strF2 As String
                                strF2 = Application.StartupPath & "/" & sfilename & "/np1data/barcode.wmf"
                                Dim objBitmap2 As New System.Drawing.Bitmap(strF2)
                                _C1Pdf.DrawImage(objBitmap2, New Rectangle((PhotoX + (PhotoWidth / 8 * 3)), (PhotoY + (PhotoHeight / 6 * 5)), 25, 25), ContentAlignment.MiddleCenter, C1.C1Pdf.ImageSizeModeEnum.Stretch)
                                _C1Pdf.Dispose()
                            End If

                            Dim str As String
                            str = String.Format("    " & kumip(page))
                            page = page + 1
                            rc.X = sx2
                            rc.Y = sy2
                            If kumip(page - 1) <= PhotoCount Then
                                _C1Pdf.DrawString(str, font, Brushes.Black, rc, sf)
                                _C1Pdf.Dispose()
                            End If
                            GC.Collect()

                        ElseIf page0 = 1 Then
                            ' Middle of the outer left and right edges of the spread. For A5 the
                            ' right-hand set sits at 33 + 835 = 868.
                            sx = PhotoX - 6
                            sy = (PhotoHeight / 2) + PhotoY
                            ex = PhotoX
                            ey = sy

                            sx2 = PhotoX - 3
                            sy2 = sy - 20
                            ex2 = sx2
                            ey2 = sy + 20

                            sx3 = PhotoX + PhotoWidth
                            sy3 = sy
                            ex3 = sx3 + 6
                            ey3 = sy

                            sx4 = sx3 + 3
                            sy4 = sy2
                            ex4 = sx3 + 3
                            ey4 = ey2

                        ElseIf page0 = 2 Then
                            ' Centre marks at the fold. For A5, 835 / 2 + 33 = 450.5 is stored as
                            ' 450, and the 40-point line runs from 430 to 470 after rounding.
                            sx = (PhotoWidth / 2) + PhotoX - 20
                            sy = PhotoY - 3
                            ex = (PhotoWidth / 2) + PhotoX + 20
                            ey = sy

                            sx2 = (PhotoWidth / 2) + PhotoX
                            sy2 = PhotoY - 6
                            ex2 = sx2
                            ey2 = PhotoY

                            sx3 = sx
                            sy3 = PhotoY + PhotoHeight + 3
                            ex3 = ex
                            ey3 = sy3

                            sx4 = sx2
                            sy4 = PhotoY + PhotoHeight + 6
                            ex4 = sx2
                            ey4 = PhotoY + PhotoHeight

                            sf.Alignment = StringAlignment.Near
                            sf.LineAlignment = StringAlignment.Near

                            Dim strPage As String
                            strPage = "C:\np1-test\" & kumip(page) & ".jpg"
                            If kumip(page) <= PhotoCount Then
                                ' The right page starts at the fold. For A5, X 450.5 and width
                                ' 417.5 round to 450 and 418 when the Rectangle is built.
                                _C1Pdf.DrawImage(New System.Drawing.Bitmap(strPage), New Rectangle((PhotoX + (PhotoWidth / 2)), PhotoY, (PhotoWidth / 2), PhotoHeight), ContentAlignment.MiddleCenter, C1.C1Pdf.ImageSizeModeEnum.Stretch)
                                _C1Pdf.Dispose()
                            End If

                            Dim str As String
                            str = String.Format("    " & kumip(page))
                            page = page + 1
                            ' The right page number starts at ex, the right end of the centre
                            ' line.
                            rc.X = ex
                            rc.Y = sy2
                            If kumip(page - 1) <= PhotoCount Then
                                _C1Pdf.DrawString(str, font, Brushes.Black, rc, sf)
                                _C1Pdf.Dispose()
                            End If
                            GC.Collect()

                        ElseIf page0 = 3 Then
                            sx = PhotoX
                            sy = PhotoY + PhotoHeight - 6
                            ex = PhotoX
                            ey = sy + 12

                            sx2 = PhotoX + 6
                            sy2 = PhotoY + PhotoHeight
                            ex2 = sx2
                            ey2 = ey

                            sx3 = PhotoX - 6
                            sy3 = sy2
                            ex3 = sx2
                            ey3 = sy2

                            sx4 = sx3
                            sy4 = sy
                            ex4 = sx
                            ey4 = sy

                            sf.Alignment = StringAlignment.Near
                            sf.LineAlignment = StringAlignment.Near

                            If ProductKind = 3 Then
                                Dim str As String
                                str = String.Format("    " & DateTime.Now & "  " & ComboBox1.Text & "  " & ComboBox2.Text & "ページ 中綴")
                                rc.X = sx2
                                rc.Y = sy2
                                If kumip(page - 1) <= PhotoCount Then
                                    _C1Pdf.DrawString(str, font, Brushes.Blue, rc, sf)
                                End If
                            Else
                                Dim str As String
                                str = String.Format("    " & DateTime.Now & "  " & ComboBox1.Text & "  " & ComboBox2.Text & "ページ　通常組版")
                                rc.X = sx2
                                rc.Y = sy2
                                If kumip(page - 1) <= PhotoCount Then
                                    _C1Pdf.DrawString(str, font, Brushes.Blue, rc, sf)
                                    _C1Pdf.Dispose()
                                End If
                            End If

                        ElseIf page0 = 4 Then
                            ' Top-right corner at the outer right edge, 868 for A5.
                            sx = PhotoX + PhotoWidth
                            sy = PhotoY - 6
                            ex = sx
                            ey = PhotoY + 6

                            sx2 = sx - 5
                            sy2 = sy
                            ex2 = sx2
                            ey2 = PhotoY

                            sx3 = sx2
                            sy3 = ey2
                            ex3 = sx2 + 12
                            ey3 = ey2

                            sx4 = sx
                            sy4 = ey
                            ex4 = sx + 6
                            ey4 = ey

                        ElseIf page0 = 5 Then
                            sx = PhotoX + PhotoWidth
                            sy = PhotoY + PhotoHeight - 6
                            ex = sx
                            ey = sy + 12

                            sx2 = sx - 5
                            sy2 = PhotoY + PhotoHeight
                            ex2 = sx2
                            ey2 = ey

                            sx3 = sx2
                            sy3 = sy2
                            ex3 = sx2 + 12
                            ey3 = sy2

                            sx4 = sx
                            sy4 = sy
                            ex4 = sx + 6
                            ey4 = sy
                        End If
                        ' All six sets are drawn for every side, whether its slots hold pages or
                        ' not.
                        _C1Pdf.DrawLine(PenB, sx, sy, ex, ey)
                        _C1Pdf.DrawLine(PenB, sx2, sy2, ex2, ey2)
                        _C1Pdf.DrawLine(PenB, sx3, sy3, ex3, ey3)
                        _C1Pdf.DrawLine(PenB, sx4, sy4, ex4, ey4)
                        _C1Pdf.Dispose()
                    Next page0
                Next side
            Next sheet
        End If


        Label17.Text = ""
        Label17.Text = "データ保存中"
        Label17.Refresh()

        ' The PDF is named after the book name plus the product code, for example name +
        ' "B5HC20.pdf".
        strFileName = "C:\NP1-test\" & TextBox1.Text & Label26.Text & ".pdf"
        ' After saving, the document is disposed and cleared, so the next click starts from an
        ' empty document.
        _C1Pdf.Save(strFileName)
        GC.Collect()
        _C1Pdf.Dispose()
        _C1Pdf.Clear()
    End Sub
    ''' <summary>
    ''' The current PDF page rectangle, shrunk by 6 points on every side. A 1329×901 page gives X 6,
    ''' Y 6, 1317×889.
    ''' </summary>
    Public Function GetPageRect() As RectangleF

        Dim rc As RectangleF

        ' PageRectangle reflects the PageSize already set for the current page. Every caller in
        ' this class sets PageSize before asking for this rectangle.
        rc = _C1Pdf.PageRectangle

        rc.Inflate(-6, -6)

        Return rc

    End Function
    ''' <summary>
    ''' Fills kumip, the order in which page numbers are placed into the PDF slots. Slot n takes
    ''' kumip(n), and each side of a sheet takes two slots, left then right. Button1_Click prints a
    ''' slot only when kumip(n) &lt;= PhotoCount, so the tables can run past the chosen page count
    ''' and the extra slots stay empty.
    ''' </summary>
    Public Sub kumips()

        ' PaperType 8 and 9 share the one-spread table with A4, B5 and 正方大, because they also
        ' print one spread per sheet.
        If PaperType = 1 Or PaperType = 2 Or PaperType = 3 Or PaperType = 8 Or PaperType = 9 Then
            Dim num As Integer = 0
            Dim no As Integer = 0
            ' Sizes printed one page per sheet use groups of four: 4,1,2,3 then 8,5,6,7, and so
            ' on. Sheet 1 therefore holds pages 4|1 and sheet 2 holds 2|3. Twelve groups give 48
            ' slots, which covers the largest page count offered (48).
            Do
                'コード１：ソフトカバー、２：ハードカバー、３：中綴じ製本、４：リング製本、
                kumip(num + 1) = (4 + (no * 4))
                kumip(num + 2) = (1 + (no * 4))
                kumip(num + 3) = (2 + (no * 4))
                kumip(num + 4) = (3 + (no * 4))
                ' num advances four slots per group. In group no = 2, slots 9–12 get 12, 9, 10 and
                ' 11. The loop ends with num = 48.
                num = num + 4
                no = no + 1
            Loop Until no = 12

        ElseIf PaperType = 7 Then
            ' Memo pad: sheet 1 takes slots 1–10, which hold the odd pages in pairs 1|3, 5|7 ...
            ' 17|19.
            kumip(1) = 1
            kumip(2) = 3
            kumip(3) = 5
            kumip(4) = 7
            kumip(5) = 9
            kumip(6) = 11
            kumip(7) = 13
            kumip(8) = 15
            kumip(9) = 17
            kumip(10) = 19
            ' Sheet 2 takes slots 11–20. Each pair is the matching sheet-1 pair plus one, swapped:
            ' 1|3 becomes 4|2, 5|7 becomes 8|6.
            kumip(11) = 4
            kumip(12) = 2
            kumip(13) = 8
            kumip(14) = 6
            kumip(15) = 12
            kumip(16) = 10
            kumip(17) = 16
            kumip(18) = 14
            kumip(19) = 20
            kumip(20) = 18

        ElseIf PaperType = 4 Or PaperType = 5 Or PaperType = 6 Then
            ' Only 2L and 正方小 enable saddle stitch, so in practice this applies to PaperType 5 and
            ' 6.
            If ProductKind = 3 Then '中綴の時だけ
                ' Any count other than 8 uses the 16-page table. Saddle stitch offers only 8 and
                ' 16.
                If PhotoCount = 8 Then

                    ' For saddle stitch, each pair adds up to PhotoCount + 1. For 8 pages: 8|1,
                    ' 6|3, 2|7, 4|5, filled over 8 / 4 = 2 sheets.
                    kumip(1) = 8
                    kumip(2) = 1
                    kumip(3) = 6
                    kumip(4) = 3
                    kumip(5) = 2
                    kumip(6) = 7
                    kumip(7) = 4
                    kumip(8) = 5
                Else

                    ' Same rule for 16 pages. Every pair adds up to 17 (16|1, 14|3, ... 8|9),
                    ' filled over 4 sheets.
                    kumip(1) = 16
                    kumip(2) = 1
                    kumip(3) = 14
                    kumip(4) = 3
                    kumip(5) = 2
                    kumip(6) = 15
                    kumip(7) = 4
                    kumip(8) = 13
                    kumip(9) = 12
                    kumip(10) = 5
                    kumip(11) = 10
                    kumip(12) = 7
                    kumip(13) = 6
                    kumip(14) = 11
                    kumip(15) = 8
                    kumip(16) = 9
                End If

            Else
                Dim num As Integer = 0
                Dim no As Integer = 0
                ' Two-per-sheet sizes use groups of eight: 4,1,8,5,2,3,6,7. Sheet 1 holds 4|1 on
                ' the upper half and 8|5 on the lower half. Sheet 2 holds 2|3 and 6|7. Six groups
                ' give 48 slots.
                Do
                    'コード１：ソフトカバー、２：ハードカバー、３：中綴じ製本、４：リング製本、
                    kumip(num + 1) = (4 + (no * 8))
                    kumip(num + 2) = (1 + (no * 8))
                    kumip(num + 3) = (8 + (no * 8))
                    kumip(num + 4) = (5 + (no * 8))
                    kumip(num + 5) = (2 + (no * 8))
                    kumip(num + 6) = (3 + (no * 8))
                    kumip(num + 7) = (6 + (no * 8))
                    kumip(num + 8) = (7 + (no * 8))
                    ' For 20 pages on 6 sheets, slots 17–24 come from group no = 2: 20, 17, 24,
                    ' 21, 18, 19, 22, 23. Pages 24, 21, 22 and 23 are above 20, so those four
                    ' slots print blank.
                    num = num + 8
                    no = no + 1
                Loop Until no = 6
            End If
        End If


    End Sub
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
    End Sub
    ''' <summary>
    ''' Renders the QR code as a WMF into the project's np1data folder. The value is the book name,
    ''' the current date and time, and the product code from Label26, separated by spaces. sfilename
    ''' and Label26 must be set first.
    ''' </summary>
    Private Sub savebarcode()
        ' Converting DateTime.Now to a String uses the current culture's date and time format, so
        ' the QR value depends on the machine's regional settings.
        Dim dt As String = DateTime.Now
        Dim p As String = Label26.Text
        Dim sAppPath As String = Application.StartupPath
        ' The book name comes from TextBox1, while the file location uses sfilename. The two hold
        ' the same text at the moment GcShapeButton1_Click sets sfilename.
        GcBarCode1.Value = TextBox1.Text & " " & dt & " " & p
        Dim image As Image = GcBarCode1.CreateMetafile(120)
        Using image
            ' Using disposes the metafile after it is saved. Image.Save throws if the folder does
            ' not exist.
            image.Save(sAppPath & "/" & sfilename & "/np1data/barcode.wmf", ImageFormat.Wmf)

        End Using

        GcBarCode1.Refresh()
        GC.Collect()
    End Sub
    ''' <summary>
    ''' Sets the print geometry for the current PaperType and binding, in points (1 point ≈ 0.3527
    ''' mm). Photo* is the body page area, Header* is the cover box, PhotosPerSheet is the number of
    ''' spreads per PDF sheet, and ProductKind is the binding code.
    ''' </summary>
    Private Sub sizeset()

        ' Each cover box is centred on the 1329×901 cover sheet. For A4, (1329 − 1212) / 2 = 58.5
        ' gives HeaderX 59, and (901 − 851) / 2 = 25 gives HeaderY 25. One-spread body boxes are
        ' centred the same way: for A4, (1329 − 1203) / 2 = 63.
        If PaperType = 1 Then
            'A4
            PhotoX = 63
            PhotoY = 25
            PhotoWidth = 1203
            PhotoHeight = 851
            ' One spread per sheet: the body loop in Button1_Click places pages at PhotoX and at
            ' half of PhotoWidth.
            PhotosPerSheet = 1
            HeaderX = 59
            HeaderY = 25
            HeaderWidth = 1212
            HeaderHeight = 851

            ' A4, 長方大 and 正方特大 each allow one binding, so ProductKind is fixed here whatever
            ' button is checked.
            ProductKind = 1
        ElseIf PaperType = 2 Then
            'B5
            PhotoX = 143
            PhotoY = 80
            PhotoWidth = 1044
            PhotoHeight = 741
            PhotosPerSheet = 1

            ' B5 needs hard or soft checked. With neither, Header* and ProductKind keep the values
            ' from the previous call.
            If GcRadioButton1.Checked = True Then
                ' The B5 hard cover box is 128 wider and 90 higher than the body, split evenly: 64
                ' more on each side (143 − 79) and 45 above and below (80 − 35).
                HeaderX = 79
                HeaderY = 35
                HeaderWidth = 1172
                HeaderHeight = 831
                ProductKind = 2
            ElseIf GcRadioButton2.Checked = True Then
                HeaderX = 138
                HeaderY = 80
                HeaderWidth = 1053
                HeaderHeight = 741
                ProductKind = 1
            End If
        ElseIf PaperType = 3 Then
            'sb
            PhotoX = 144
            PhotoY = 186
            PhotoWidth = 1048
            PhotoHeight = 529
            PhotosPerSheet = 1
            If GcRadioButton1.Checked = True Then
                HeaderX = 79
                HeaderY = 141
                HeaderWidth = 1172
                HeaderHeight = 619
                ProductKind = 2
            ElseIf GcRadioButton2.Checked = True Then
                HeaderX = 138
                HeaderY = 186
                HeaderWidth = 1054
                HeaderHeight = 529
                ProductKind = 1
            ElseIf GcRadioButton4.Checked = True Then
                ' 正方大 ring uses the body box itself as the cover box, 1048×529 at (144,186).
                HeaderX = 144
                HeaderY = 186
                HeaderWidth = 1048
                HeaderHeight = 529
                ProductKind = 4
            End If
        ElseIf PaperType = 4 Then
            'A5
            PhotoX = 33
            PhotoY = 27
            PhotoWidth = 835
            PhotoHeight = 609
            ' The two-per-sheet sizes centre their body width on the upright 901-wide sheet: (901
            ' − 835) / 2 = 33 gives PhotoX for A5 and 正方小, and (901 − 733) / 2 = 84 gives it for
            ' 2L.
            PhotosPerSheet = 2
            If GcRadioButton1.Checked = True Then
                HeaderX = 183
                HeaderY = 101
                HeaderWidth = 962
                HeaderHeight = 698
                ProductKind = 2
            ElseIf GcRadioButton2.Checked = True Then
                ' The A5 soft cover box of 841×609 is centred: (1329 − 841) / 2 = 244 and (901 −
                ' 609) / 2 = 146.
                HeaderX = 244
                HeaderY = 146
                HeaderWidth = 841
                HeaderHeight = 609
                ProductKind = 1
            End If
        ElseIf PaperType = 5 Then
            '2L
            PhotoX = 84
            PhotoY = 73
            PhotoWidth = 733
            PhotoHeight = 518
            PhotosPerSheet = 2
            ' Saddle stitch sets no cover box. Button1_Click draws no cover for ProductKind 3.
            If GcRadioButton3.Checked = True Then
                ProductKind = 3
            ElseIf GcRadioButton4.Checked = True Then
                ProductKind = 4
                HeaderX = 298
                HeaderY = 192
                HeaderWidth = 733
                HeaderHeight = 518

            End If

        ElseIf PaperType = 6 Then
            'SS
            PhotoX = 33
            PhotoY = 120
            PhotoWidth = 835
            PhotoHeight = 424
            PhotosPerSheet = 2

            ' 正方小 hard cover box: (1329 − 962) / 2 = 183.5 is given as 184, and (901 − 514) / 2 =
            ' 193.5 as 193.
            If GcRadioButton1.Checked = True Then
                HeaderX = 184
                HeaderY = 193
                HeaderWidth = 962
                HeaderHeight = 514
                ProductKind = 2
            ElseIf GcRadioButton2.Checked = True Then
                HeaderX = 244
                HeaderY = 238
                HeaderWidth = 841
                HeaderHeight = 424
                ProductKind = 1
            ElseIf GcRadioButton3.Checked = True Then
                ProductKind = 3
            ElseIf GcRadioButton4.Checked = True Then
                ProductKind = 4
                HeaderX = 247
                HeaderY = 238
                HeaderWidth = 835
                HeaderHeight = 424
            End If
        ElseIf PaperType = 7 Then
            'LB
            PhotoX = 127
            PhotoY = 41
            PhotoWidth = 694
            PhotoHeight = 216
            ' Five spreads per sheet. Button1_Click replaces these values per row (width 347 per
            ' page).
            PhotosPerSheet = 5

            ' The memo pad enables only ring binding. Its cover values equal the body row, and
            ' Button1_Click draws no cover for PaperType 7.
            If GcRadioButton4.Checked = True Then
                ProductKind = 4
                HeaderX = 127
                HeaderY = 41
                HeaderWidth = 694
                HeaderHeight = 216
            End If

        ElseIf PaperType = 8 Then
            '長方形大
            PhotoX = 92
            PhotoY = 48
            PhotoWidth = 1144
            PhotoHeight = 804
            PhotosPerSheet = 1
            ' 長方大 covers nearly the whole cover sheet: 1272 of 1329 points wide and 895 of 901
            ' high, leaving 3 points above and below.
            HeaderX = 28
            HeaderY = 3
            HeaderWidth = 1272
            HeaderHeight = 895
            ProductKind = 2
        ElseIf PaperType = 9 Then
            '正方特大
            PhotoX = 92
            PhotoY = 161
            PhotoWidth = 1144
            PhotoHeight = 578
            PhotosPerSheet = 1
            HeaderX = 28
            HeaderY = 116
            HeaderWidth = 1272
            HeaderHeight = 669
            ProductKind = 2
        End If
        ' The four labels are cleared first, so ring and saddle products show empty cover sizes
        ' instead of values left over from another binding.
        Label18.Text = ""
        Label19.Text = ""
        Label20.Text = ""
        Label21.Text = ""
        ' Cover sizes are shown only for soft and hard cover. An A4 cover of 1212×851 shows about
        ' 427.5×300.1 mm.
        If ProductKind = 1 Or ProductKind = 2 Then
            Label18.Text = HeaderWidth & "   " & HeaderWidth * 0.3527
            Label19.Text = HeaderHeight & "   " & HeaderHeight * 0.3527
        End If
        ' Body sizes are always shown. For the memo pad the width covers both pages together: 694
        ' points ≈ 244.8 mm.
        Label20.Text = PhotoWidth & "   " & PhotoWidth * 0.3527
        Label21.Text = PhotoHeight & "   " & PhotoHeight * 0.3527
    End Sub


    Private Sub ProgressBar1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Writes the QR code first, then createpdf. The document is cleared afterwards so the next run
    ''' starts empty.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Label26 is not rebuilt here, so the QR value uses whatever product code Button1_Click
        ' last wrote. The np1data folder for sfilename must already exist.
        savebarcode()
        createpdf()
        _C1Pdf.Clear()
        GC.Collect()

    End Sub
    ''' <summary>
    ''' TitleFlag toggles, so every other click selects all the text. The first click selects the
    ''' placeholder so typing replaces it.
    ''' </summary>
    Private Sub TextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.Click
        ' Because the flag flips on every click, a click that selects all the text is followed by
        ' one that leaves the caret where the user clicked.
        If TitleFlag = 0 Then

            TextBox1.SelectAll()

            TitleFlag = 1
        Else
            TitleFlag = 0
        End If

    End Sub

#Region "テキストボックスに入力された値のチェック"
    ''' <summary>
    ''' MaxLength 20 limits typing, but not text assigned from code, so this check still matters.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Len counts characters, so a name of 20 Japanese characters passes. At 21 or more a
        ' message box appears, but the text is left as it is.
        If Len(TextBox1.Text) > 20 Then


            MsgBox(11)
        End If
    End Sub

    ''' <summary>
    ''' Returns strOrg with every character from GetInvalidFileNameChars replaced by chrReplace,
    ''' through strDest. "a:b?" gives "a_b_". Empty input gives empty output.
    ''' </summary>
    Public Sub ReplaceInvalidFileChar( _
        ByVal strOrg As String, _
        ByRef strDest As String, _
        Optional ByVal chrReplace As Char = "_"c _
    )
        ' strOrg is ByVal, so the loop below rewrites a local copy and the caller's string is
        ' untouched. The result leaves only through strDest. String.Replace replaces every
        ' occurrence, so one pass per invalid character covers the whole name.
        Dim arrInvalidChars() As Char
        Dim chrInvalid As Char

        '無効な文字のをすべて取得
        arrInvalidChars = System.IO.Path.GetInvalidFileNameChars()

        '無効な文字を置き換える
        For Each chrInvalid In arrInvalidChars
            ' Replace returns a new string, so the result must be assigned back on each pass.
            strOrg = strOrg.Replace(chrInvalid, chrReplace)
        Next

        '戻り値を設定
        strDest = strOrg
    End Sub

#End Region


    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click

    End Sub
End Class
