''' <summary>
''' Drive the start menu, the new-book wizard and the opening of a saved book through their buttons.
''' File dialogs and message boxes are answered by replies queued with Dialogs.Answer, and browser
''' calls are captured by Program.Opened. Each test first calls Program.Start or Editor.NewBook, so
''' the main window holds the start menu. It then checks the files written beside the program and
''' the forms left visible. All three classes share the "program" xUnit collection, so their tests
''' run one at a time against the same default form instances.
''' </summary>
<Collection("program")>
Public Class StartTests
    <Fact>
    Public Sub StartShowsTheStartMenuInsideTheMainWindow()
        Dim main = Program.Start()
        Assert.Contains(Forms.StartForm, main.MdiChildren)
        Assert.True(Forms.StartForm.Visible)
    End Sub

    <Fact>
    Public Sub NewBookMakesItsFoldersPagesAndNp2AndOpensTheEditor()
        Program.Start()
        ' The book is deleted first because the wizard refuses a name that already exists.
        Program.DeleteBook("wizardbook")
        Forms.StartForm.GcShapeButton1.PerformClick()
        Dim wizard = Forms.IntroductionForm
        wizard.TextBox1.Text = "wizardbook"
        ' Cancel is queued for the prompt that the wizard raises, so the click does not block.
        Dialogs.Answer("Cancel")
        wizard.GcShapeButton1.PerformClick()
        Dim book = Path.Combine(Application.StartupPath, "wizardbook")
        Assert.True(Directory.Exists(Path.Combine(book, "Gdata")))
        ' Each of the 26 pages gets a background in np1data named by its page number followed by
        ' -b.jpg.
        For page = 1 To 26
            Assert.True(File.Exists(Path.Combine(book, "np1data", page & "-b.jpg")), page & "-b.jpg")
        Next
        Assert.Equal(16, File.ReadAllLines(book & ".np2").Length)
        Assert.True(Forms.Form1.Visible)
    End Sub

    <Fact>
    Public Sub OrderPageGoesToTheBrowser()
        Program.Start()
        ' The order button opens no window. Its address goes to the system opener and is read back
        ' through Program.Opened.
        Assert.Equal("https://orders.photolab.example/web/login.aspx", Program.Opened(Sub() Forms.StartForm.GcShapeButton3.PerformClick()))
    End Sub
End Class

<Collection("program")>
Public Class OpenBookTests
    <Fact>
    Public Sub OpenBookReadsItsNp2AndOpensTheEditorOnItsFirstSpread()
        Editor.NewBook("openbook")
        ' The wizard's .np2 is read before reopening, so its lines can be compared with the
        ' globals that opening sets.
        Dim written = File.ReadAllLines(Path.Combine(Application.StartupPath, "openbook.np2"))

        Program.Start()
        Dialogs.Answer("Open", Path.Combine(Application.StartupPath, "openbook.np2"))
        Forms.StartForm.GcShapeButton2.PerformClick()

        Assert.Equal("openbook", sfilename)
        ' The first 15 lines hold these fifteen globals as text in this exact order. Any change in
        ' reading order fails here.
        Assert.Equal({PaperType, ProductKind, PhotoCount, PhotoX, PhotoY, PhotoWidth, PhotoHeight, HeaderX, HeaderY,
                      HeaderWidth, HeaderHeight, LabelFrameWidth, LabelFrameHeight, PageCount, PhotosPerSheet}.Select(Function(v) CStr(v)),
                     written.Take(15))
        Assert.True(Forms.Form1.Visible)
        Assert.Equal(1, LabelPageSize)
    End Sub
End Class

<Collection("program")>
Public Class WizardTests
    <Fact>
    Public Sub NameChecksRefuseEmptyPlaceholderInvalidTrailingDotAndExistingNames()
        Program.Start()
        Directory.CreateDirectory(Path.Combine(Application.StartupPath, "existingbook"))
        ' A file dialog can leave the current directory elsewhere; books are still found beside the program.
        Environment.CurrentDirectory = Path.GetTempPath()
        Forms.StartForm.GcShapeButton1.PerformClick()
        Dim wizard = Forms.IntroductionForm
        ' Five names, each refused: empty, the placeholder text, a slash, a trailing dot, and an
        ' existing folder.
        For Each name In {"", "zaldelin名称を入れてください。", "a/b", "book.", "existingbook"}
            wizard.TextBox1.Text = name
            Dialogs.Answer("OK")
            wizard.GcShapeButton1.PerformClick()
        Next
        ' The placeholder counts as an empty name, so the first two messages are the same.
        Assert.Equal({"ファイル名を付けて下さい。", "ファイル名を付けて下さい。", "ファイル名に使用できない文字が使われています。",
                      "ファイル名の最後に　.　は利用できません。", "[existingbook]は存在します、他のファイル名をお願いします。"}, Dialogs.Messages)
        ' The last refused name stays in TextBox1, and the editor never opens.
        Assert.Equal("existingbook", wizard.TextBox1.Text)
        Assert.False(Forms.Form1.Visible)
    End Sub

    <Fact>
    Public Sub PricesComeFromPriceIniOrAreBuiltIn()
        Dim priceIni = Path.Combine(Application.StartupPath, "price.ini")
        ' price.ini holds one header line, then 69 prices from 1001 to 1069. Label23 shows the
        ' header, and A4 takes the first price.
        File.WriteAllLines(priceIni, {"2026/12"}.Concat(Enumerable.Range(1, 69).Select(Function(i) CStr(1000 + i))))
        Program.Start(anew:=True)
        Forms.StartForm.GcShapeButton1.PerformClick()
        Forms.IntroductionForm.ComboBox1.Text = "A4 (210x294 mm)"
        Assert.Equal("\ 1001円", Forms.IntroductionForm.Label5.Text)
        Assert.Equal("2026/12", Forms.IntroductionForm.Label23.Text)
        ' The editor's title shows the price that the wizard showed, the memo pad's too.
        Editor.NewBook("memobook", size:="メモ帳　(118x72 mm)")
        ' The memo pad takes the 59th price, 1000 plus 59, and the title shows it.
        Assert.Contains("価格は\1059 ", Forms.Mmain.Text)

        ' Without price.ini the wizard falls back to its built-in A4 price.
        File.Delete(priceIni)
        Program.Start(anew:=True)
        Forms.StartForm.GcShapeButton1.PerformClick()
        Forms.IntroductionForm.ComboBox1.Text = "A4 (210x294 mm)"
        Assert.Equal("\2835円", Forms.IntroductionForm.Label5.Text)
    End Sub
End Class
