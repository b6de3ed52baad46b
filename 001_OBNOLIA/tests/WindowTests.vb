''' <summary>
''' Opens single windows with the inputs their openers pass and checks each one's effect on files,
''' lists, colours or dialog result. Shown starts the message-box dismisser before Show, so any box
''' a window raises closes by itself and its text is kept in Messages for assertions. Each test then
''' works a window through its controls with PerformClick and SelectFolder and reads the outcome
''' from disk or from public controls and fields. Most tests close the window at the end; some only
''' check its DialogResult.
''' </summary>
Public Class WindowTests
    ''' <summary>
    ''' Returns the same instance, typed, so a test can show and keep it in one statement.
    ''' </summary>
    Private Shared Function Shown(Of T As Form)(ByVal f As T) As T
        DismissMessageBoxes()
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub SerialFilesAreRenumberedByNumberAndByShootingDate()
        Dim dir As String = NewFolder(), shots As String = NewFolder()
        For Each n As String In {"2", "10", "1"}
            File.WriteAllText(Path.Combine(dir, "my_book_" & n & ".jpg"), "page " & n)
        Next
        Dim f As OBNOLIA.Form5 = Shown(New OBNOLIA.Form5)
        SelectFolder(f.tvFolders, dir)
        f.TextBox1.Text = "vol"
        f.Button1.PerformClick()
        ' Files written as 2, 10, 1 become vol_1 to vol_3 in numeric order 1, 2, 10, not text
        ' order 1, 10, 2.
        Assert.Equal({"page 1", "page 2", "page 10"}, {1, 2, 3}.Select(Function(i) File.ReadAllText(Path.Combine(dir, "vol_" & i & ".jpg"))))

        WriteJpeg(Path.Combine(shots, "a_1.jpg"), "2021:05:01 10:00:00")
        WriteJpeg(Path.Combine(shots, "a_2.jpg"), "2020:05:01 10:00:00")
        WritePage(Path.Combine(shots, "no.date.jpg"), "DejaVu Sans", "no date")
        SelectFolder(f.tvFolders, shots)
        f.TextBox1.Text = "day"
        f.TextBox3.Text = ""
        ' RadioButton3 orders by shooting date: a_2 (2020) becomes day_1 ahead of a_1 (2021), and
        ' the undated page goes last as day_3.
        f.RadioButton3.Checked = True
        f.Button1.PerformClick()
        f.Close()
        ' Property 306 holds the EXIF date as ASCII with a trailing NUL, which is trimmed before
        ' comparing.
        Assert.Equal("2020:05:01 10:00:00", Text.Encoding.ASCII.GetString(New Bitmap(Path.Combine(shots, "day_1.jpg")).GetPropertyItem(306).Value).TrimEnd(ChrW(0)))
        Assert.True(File.Exists(Path.Combine(shots, "day_3.jpg")))
    End Sub

    <Fact>
    Public Sub FolderNamesAreListedChangedAndRestored()
        Dim dir As String = NewFolder(), users As String = Path.Combine(NewFolder(), "Users")
        Directory.CreateDirectory(users)
        Directory.CreateDirectory(Path.Combine(dir, "a"))
        Directory.CreateDirectory(Path.Combine(dir, "b"))
        Dim list As String = Path.Combine(dir, "list.csv")
        Dim f As OBNOLIA.Form18 = Shown(New OBNOLIA.Form18)
        SelectFolder(f.tvFolders, dir)
        f.TextBox3.Text = "list"
        f.Button1.PerformClick()
        Dim names() As String = Lines(list)
        ' Button1 writes one subfolder name per line, in no fixed order, so the names are sorted
        ' before comparing.
        Assert.Equal({"a", "b"}, names.OrderBy(Function(n) n))
        ' Each row becomes "old,new", such as "a,a2".
        File.WriteAllLines(list, names.Select(Function(n) n & "," & n & "2"), Text.Encoding.GetEncoding("shift_jis"))
        For Each mode As RadioButton In {f.RadioButton2, f.RadioButton3}
            mode.Checked = True
            SelectFolder(f.tvFolders, dir)
            f.ListBox1.SelectedItem = "list.csv"
            f.Button1.PerformClick()
            ' RadioButton2 renames a and b to a2 and b2. RadioButton3 with the same file turns
            ' them back, applying the rows in reverse.
            Assert.Equal(If(mode Is f.RadioButton2, {"a2", "b2"}, {"a", "b"}),
                         Directory.GetDirectories(dir).Select(Function(d) Path.GetFileName(d)).OrderBy(Function(n) n))
        Next
        File.WriteAllLines(Path.Combine(dir, "blank.csv"), {"a,a2", ""})
        SelectFolder(f.tvFolders, dir)
        f.ListBox1.SelectedItem = "blank.csv"
        ' Merely selecting a CSV with a blank row raises this message; no button is pressed.
        Assert.Contains("変更後のフォルダ名が、ありません。", Messages)
        File.WriteAllLines(Path.Combine(dir, "empty.csv"), {",x"})
        f.RadioButton2.Checked = True
        SelectFolder(f.tvFolders, dir)
        f.ListBox1.SelectedItem = "empty.csv"
        ' A row whose first column is empty leaves the list holding only "ん".
        Assert.Equal({"ん"}, f.ListBox1.Items.Cast(Of String))
        SelectFolder(f.tvFolders, users)
        ' A folder named Users lists nothing.
        Assert.Empty(f.ListBox1.Items)
        f.Close()
    End Sub

    <Fact>
    Public Sub PagesWithTheKeywordsAreListedAndColoured()
        Dim pages As String = Path.Combine(NewFolder(), "pages.txt")
        File.WriteAllLines(pages, {"a cat", "a dog", "cat and dog"})
        ' gsInfo carries page count, file, keywords and "or". TextText gets a leading empty
        ' element so page k is element k.
        Dim f As New OBNOLIA.Form12 With {.gsInfo = "3,\tmp\book.pdf,cat ,or",
            .TextText = Split(vbLf & File.ReadAllText(pages).Replace(vbCr, ""), vbLf)}
        Shown(f)
        ' Pages 1 and 3 contain "cat"; the trailing space in "cat " adds no keyword.
        Assert.Equal({1, 3}, f.ListBox2.Items.Cast(Of Integer))
        f.RadioButton5.Checked = True
        f.TextBox4.Text = "255,0,0"
        f.Button1.PerformClick()
        ' Offset 2, length 3 spans "cat" in "a cat".
        f.TextBox.Select(2, 3)
        Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), f.TextBox.SelectionColor.ToArgb())
        For Each colour As String In {"255 0", "#FFF", "0  0 255"}
            f.TextBox4.Text = colour
            f.Button1.PerformClick()
        Next
        f.TextBox.Select(2, 3)
        ' The last entry, with a doubled space, leaves the keyword blue, so space-separated values
        ' are accepted; the earlier entries' effect is not checked.
        Assert.Equal(Color.Blue.ToArgb(), f.TextBox.SelectionColor.ToArgb())
        f.Close()
        Dim none As OBNOLIA.Form12 = Shown(New OBNOLIA.Form12 With {.gsInfo = "3,\tmp\book.pdf,,or", .TextText = f.TextText})
        ' An empty keyword lists no pages.
        Assert.Empty(none.ListBox2.Items)
        none.Close()
    End Sub

    <Fact>
    Public Sub FormatDialogReturnsOneEndPosition()
        Dim dir As String = NewFolder()
        File.WriteAllText(Path.Combine(dir, "format.txt"), "書式" & vbCrLf, Text.Encoding.GetEncoding("shift_jis"))
        Dim f As OBNOLIA.Form15 = Shown(New OBNOLIA.Form15 With {.instr1 = "3"})
        Assert.Equal("3", f.TextBox2.Text)
        f.RadioButton4.Checked = True
        f.RadioButton5.Checked = True
        ' RadioButton4 and RadioButton5 exclude each other.
        Assert.False(f.RadioButton4.Checked)
        f.Button1.PerformClick()
        SelectFolder(f.tvFolders, dir)
        f.ListBox1.SelectedItem = "format.txt"
        ' The file is shown as its Shift-JIS text, trailing CRLF included.
        Assert.Equal("書式" & vbCrLf, f.TextBox3.Text)
        f.Button2.PerformClick()
        Assert.Equal(DialogResult.OK, f.DialogResult)
    End Sub

    <Fact>
    Public Sub LinksAreWrittenQuotedAbsoluteAndRelative()
        Dim book As String = Path.Combine(NewFolder(), "book"), other As String = NewFolder()
        Directory.CreateDirectory(book)
        File.WriteAllText(Path.Combine(book, "notes.txt"), "")
        File.WriteAllText(Path.Combine(book, "book_Index.txt"), "")
        File.WriteAllText(Path.Combine(other, "a b.html"), "")
        Dim f As OBNOLIA.Form20 = Shown(New OBNOLIA.Form20 With {.instr1 = "book", .instr2 = book})
        ' Only notes.txt is listed; the book's own book_Index.txt is left out.
        Assert.Equal({"notes.txt"}, f.ListBox1.Items.Cast(Of String))
        f.CheckBox1.Checked = True
        SelectFolder(f.tvFolders, other)
        f.ListBox2.SelectedItem = "a b.html"
        f.TextBox1.Text = "Absolute"
        f.Button2.PerformClick()
        ' CheckBox1 is set again before the second link.
        f.CheckBox1.Checked = True
        f.CheckBox2.Checked = True
        f.TextBox1.Text = "Relative"
        f.Button2.PerformClick()
        f.Close()
        Dim target As String = other.Replace("/", "\") & "\a b.html"
        Dim html As String = File.ReadAllText(Path.Combine(book, "book・外部リンク集.html"), Text.Encoding.GetEncoding("shift_jis"))
        Assert.Contains("<a href=""" & target & """ target=dummy0>Absolute</a>", html)
        ' The book folder sits three levels below the root, so "..\..\..\" climbs to it and the
        ' target follows without its leading backslash.
        Assert.Contains("<a href=""..\..\..\" & target.Substring(1) & """ target=dummy2>Relative</a>", html)
    End Sub

    <Fact>
    Public Sub VariantsOfEachKeywordAreOfferedOnceAndReturned()
        Dim f As OBNOLIA.Form23 = Shown(New OBNOLIA.Form23 With {.instr1 = "ネコ,渡辺"})
        For Each expected As String() In {({"ネコ", "ﾈｺ", "ねこ"}), ({"渡辺", "渡邊", "渡邉"})}
            Assert.Equal(expected, f.CheckedListBox1.Items.Cast(Of String))
            For i As Integer = 0 To f.CheckedListBox1.Items.Count - 1
                f.CheckedListBox1.SetItemChecked(i, True)
            Next
            f.Button1.PerformClick()
        Next
        ' Chosen variants are joined by "," within a keyword and by "@" between keywords, the
        ' group format ScrapbookTests passes.
        Assert.Equal("ネコ,ﾈｺ,ねこ@渡辺,渡邊,渡邉", f.strall)
        Assert.Equal(DialogResult.OK, f.DialogResult)
        Dim name As String = "寿限無寿限無五劫の擦り切れ海砂利水魚の雲来末"
        Dim g As OBNOLIA.Form23 = Shown(New OBNOLIA.Form23 With {.instr1 = name})
        g.Close()
        ' The variant list of a long name includes the 來 form of 来.
        Assert.Contains(name.Replace("来", "來"), g.CheckedListBox1.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub TextIsShownInItsEncodingWithTheKeywordsRed()
        Dim file As String = Path.Combine(NewFolder(), "euc.txt")
        IO.File.WriteAllText(file, "吾輩は猫である" & vbLf, Text.Encoding.GetEncoding("euc-jp"))
        Dim f As OBNOLIA.Form26 = Shown(New OBNOLIA.Form26 With {.gsInfo = file & ",猫"})
        ' The EUC-JP file is detected as such instead of being read as Shift-JIS.
        Assert.Equal("euc-jp", f.ChCode)
        Assert.Equal("吾輩は猫である" & vbCrLf, f.RichTextBox1.Text.Replace(vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf))
        f.RichTextBox1.Select(3, 1)
        ' Offset 3 is 猫 in 吾輩は猫である, the keyword, shown red.
        Assert.Equal(Color.Red.ToArgb(), f.RichTextBox1.SelectionColor.ToArgb())
        f.Close()
    End Sub

    <Fact>
    Public Sub BookFilesAreListedCheckedInPageOrderAndRunReturnsOK()
        Dim dir As String = Path.Combine(NewFolder(), "book")
        MakeBook(dir, "b", 10, "B")
        Dim f As OBNOLIA.Form22 = Shown(New OBNOLIA.Form22)
        SelectFolder(f.tvFolders, dir)
        Dim listed As String() = f.CheckedListBox1.Items.Cast(Of String).ToArray()
        Assert.Equal({"b_Index.txt", "b_Memo.txt", "b_Text.txt"}, listed.Take(3).OrderBy(Function(n) n))
        ' Pages follow the three text files in page order, b_1 to b_10, not text order; all 13
        ' start checked.
        Assert.Equal(Enumerable.Range(1, 10).Select(Function(i) "b_" & i & ".jpg"), listed.Skip(3))
        Assert.Equal(13, f.CheckedListBox1.CheckedItems.Count)
        f.Button1.PerformClick()
        Assert.Equal(DialogResult.OK, f.DialogResult)
    End Sub

    <Fact>
    Public Sub ListWindowClosesWithItsEndButton()
        Dim f As OBNOLIA.Form27 = Shown(New OBNOLIA.Form27)
        f.Button2.PerformClick()
        Assert.False(f.Visible)
    End Sub
End Class
