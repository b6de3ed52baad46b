''' <summary>
''' Exercises Form19, Form9 and Form28. These copy matching pages of books into an album folder
''' (renumbered images plus _Orig, _Index and _Text files), or matching lines into a scrapbook text
''' file. Clip sets the instr fields before Show, as an opener would: keywords, comma-separated
''' folder/book pairs, a mode, an eleven-field date filter and variant groups joined by "@". The
''' tree selection picks the destination, and an empty album name makes the selected folder the
''' album. Xjd writes the day tag FORM19 reads from memos.
''' </summary>
Public Class ScrapbookTests
    ''' <summary>Runs FORM19 as its opener would and saves into destination\album (or into the selected
    ''' album folder itself when album is "").</summary>
    Private Shared Sub Clip(ByVal destination As String, ByVal album As String, ByVal keywords As String, ByVal books As String,
                            Optional ByVal mode As String = "1", Optional ByVal dates As String = ",,,0,0,0,0,0,0,0,0", Optional ByVal groups As String = "")
        DismissMessageBoxes()
        Dim f As New OBNOLIA.Form19 With {.instr1 = keywords, .instr2 = books, .instr3 = mode, .instr4 = dates, .instr5 = groups}
        f.Show()
        SelectFolder(f.tvFolders, destination)
        f.TextBox1.Text = album
        f.Button1.PerformClick()
        f.Close()
    End Sub

    ''' <summary>The Julian day that FORM19 reads from a memo's "xjd,...&amp;" tag.</summary>
    Private Shared Function Xjd(ByVal day As Date) As String
        ' Days since 1858-11-17 (modified Julian day 0) plus 2400000.5 give the Julian date; noon
        ' on 1/1/2020 is 58849.5 days on, so 2458850. The invariant culture keeps "." from being
        ' confused with the "," separator.
        Return "xjd," & ((day - #11/17/1858#).TotalDays + 2400000.5).ToString(Globalization.CultureInfo.InvariantCulture) & "&"
    End Function

    <Fact>
    Public Sub KeywordPagesOfEachBookAreClippedIntoANewAlbum()
        Dim library As String = NewFolder(), destination As String = NewFolder()
        MakeBook(library, "bookA", 3, "A", {"ab-cd here", "xcd only", "nothing"})
        MakeBook(library, "bookB", 2, "B", {"none", "ab+cd too"})
        ' "&" joins keywords that must all appear: "ab-cd here" and "ab+cd too" match, while "xcd
        ' only" lacks "ab".
        Clip(destination, "album", "ab&cd", library & ",bookA," & library & ",bookB")
        Dim album As String = Path.Combine(destination, "album", "album")
        ' _Orig names each album page's source image, in book order.
        Assert.Equal({"bookA_1.jpg", "bookB_2.jpg"}, Lines(album & "_Orig.txt"))
        Assert.Equal({"1&A Index 1", "2&B Index 2"}, Lines(album & "_Index.txt"))
        Assert.Equal({"1&ab-cd here", "2&ab+cd too"}, Lines(album & "_Text.txt"))
        Assert.Equal("B page 2", File.ReadAllText(album & "_2.jpg"))
    End Sub

    <Fact>
    Public Sub DateFiltersKeepTheirLastDayAndTheMonthsBetween()
        Dim library As String = NewFolder(), destination As String = NewFolder()
        Dim days() As Date = {#1/1/2020 12:00:00 PM#, #1/31/2020 12:00:00 PM#, #2/1/2020 12:00:00 PM#, #3/20/2021 9:00:00 AM#, #5/1/2021#}
        MakeBook(library, "diary", days.Length, "D", days.Select(Function(d) "cat").ToArray(), days.Select(Function(d) Xjd(d)).ToArray())
        Dim old() As String = Enumerable.Repeat(Xjd(#1/15/2019#), 3).ToArray()
        MakeBook(library, "old", 3, "O", {"cat", "cat", "cat"}, old)
        Dim book As String = library & ",diary"
        ' The filter runs from 2020/1/1 to 2020/1/31. Noon on January 31 is kept, so the last day
        ' counts whole; February 1 is excluded.
        Clip(destination, "january", "cat", book, dates:=",,,2020,1,1,2020,1,31,0,0")
        Assert.Equal({"diary_1.jpg", "diary_2.jpg"}, Lines(Path.Combine(destination, "january", "january_Orig.txt")))
        ' A zero year on both ends leaves a February 15 to April 15 span in any year. Only
        ' 3/20/2021 falls inside, while 2/1/2020 and 5/1/2021 fall outside.
        Clip(destination, "spring", "cat", book, dates:=",,,0,2,15,0,4,15,0,0")
        Assert.Equal({"diary_4.jpg"}, Lines(Path.Combine(destination, "spring", "spring_Orig.txt")))
        ' Every page of "old" is dated 1/15/2019, outside the 2020 range, so mode "4" clips
        ' nothing.
        Clip(destination, "sheet", "cat", library & ",old", "4", ",,,2020,1,1,2020,1,31,0,0")
        Assert.Empty(Lines(Path.Combine(destination, "sheet", "sheet_Orig.txt")))
        Dim sheet() As String = {"cat", "cat", "cat", "", "", "cat", "cat", "cat"}
        ' Pages 1 to 3 are tagged 1/10/2020 and pages 4 to 8 1/10/2021, and pages 4 and 5 have no
        ' text.
        MakeBook(library, "log", sheet.Length, "L", sheet, sheet.Select(Function(t, i) Xjd(If(i < 3, #1/10/2020#, #1/10/2021#))).ToArray())
        Clip(destination, "lines", "cat", library & ",log", "4", ",,,2020,1,1,2020,1,31,0,0")
        Assert.Equal({"log_1.jpg", "log_2.jpg", "log_3.jpg"}, Lines(Path.Combine(destination, "lines", "lines_Orig.txt")))
    End Sub

    <Fact>
    Public Sub VariantsOfOneGroupCountOnce()
        Dim library As String = NewFolder(), destination As String = NewFolder()
        MakeBook(library, "pets", 5, "P", {"猫とネコ", "", "", "", "猫と犬"})
        ' Page 1 holds two variants of the 猫 group only, and they count once, so only page 5, with
        ' both groups, is clipped.
        Clip(destination, "pets", "猫 犬", library & ",pets", "4", groups:="猫,ネコ@犬,イヌ")
        Assert.Equal({"pets_5.jpg"}, Lines(Path.Combine(destination, "pets", "pets_Orig.txt")))
    End Sub

    <Fact>
    Public Sub AlbumIsExtendedInBookOrderAndNumbering()
        Dim library As String = NewFolder(), destination As String = NewFolder()
        MakeBook(library, "bookA", 2, "A", {"cat", "dog"})
        MakeBook(library, "bookB", 2, "B", {"cat", "bird"})
        Dim books As String = library & ",bookA," & library & ",bookB"
        Clip(destination, "album", "cat", books)
        Dim album As String = Path.Combine(destination, "album")
        ' An empty album name adds into the selected album itself. bookA_2 is placed in book
        ' order, so album page 2 now holds "A page 2".
        Clip(album, "", "dog", books)
        Assert.Equal({"bookA_1.jpg", "bookA_2.jpg", "bookB_1.jpg"}, Lines(Path.Combine(album, "album_Orig.txt")))
        Assert.Equal("A page 2", File.ReadAllText(Path.Combine(album, "album_2.jpg")))
        Clip(destination, "album", "bird", books)
        ' Clipping again by album name into destination extends the same album, which ends with
        ' four pages in book order.
        Assert.Equal({"1&A Index 1", "2&A Index 2", "3&B Index 1", "4&B Index 2"}, Lines(Path.Combine(album, "album_Index.txt")))
    End Sub

    <Fact>
    Public Sub SearchingAgainInOneWindowKeepsItsBooksAndMode()
        Dim library As String = NewFolder(), destination As String = NewFolder()
        MakeBook(library, "bookA", 2, "A", {"cat", "dog"})
        Clip(destination, "album", "cat", library & ",bookA")
        Dim album As String = Path.Combine(destination, "album")
        Dim f As New OBNOLIA.Form19 With {.instr1 = "cat", .instr2 = library & ",bookA", .instr3 = "1", .instr4 = ",,,0,0,0,0,0,0,0,0", .instr5 = ""}
        f.Show()
        SelectFolder(f.tvFolders, album)
        ' The second click in the same window reuses its books and mode; page 1, already present,
        ' is not duplicated.
        f.Button1.PerformClick()
        File.WriteAllLines(Path.Combine(library, "bookA_Text.txt"), {"1&cat", "2&cat"}, Text.Encoding.GetEncoding("shift_jis"))
        f.Button1.PerformClick()
        f.Close()
        Assert.Equal({"bookA_1.jpg", "bookA_2.jpg"}, Lines(Path.Combine(album, "album_Orig.txt")))
    End Sub

    <Fact>
    Public Sub ListedPagesOfABookAreClippedAndSorted()
        Dim library As String = NewFolder(), destination As String = NewFolder()
        MakeBook(Path.Combine(library, "A"), "bookA", 2, "A")
        MakeBook(Path.Combine(library, "B"), "bookB", 1, "B")
        For Each run As String() In {({"A\bookA", "1"}), ({"B\bookB", "1"}), ({"A\bookA", "1,2"})}
            DismissMessageBoxes()
            ' instr4 is the number of listed pages and instr5 the comma list of those pages.
            Dim f As New OBNOLIA.Form9 With {.instr2 = library & "\" & run(0), .instr4 = Split(run(1), ",").Length.ToString(), .instr5 = run(1)}
            f.Show()
            SelectFolder(f.tvFolders, destination)
            f.TextBox1.Text = "album"
            f.Button1.PerformClick()
            f.Close()
        Next
        Dim album As String = Path.Combine(destination, "album", "album")
        ' Page 1 of bookA, listed twice, appears once, and bookB's page is sorted after bookA's
        ' pages as page 3.
        Assert.Equal({"bookA_1.jpg", "bookA_2.jpg", "bookB_1.jpg"}, Lines(album & "_Orig.txt"))
        Assert.Equal({"1&A Index 1", "2&A Index 2", "3&B Index 1"}, Lines(album & "_Index.txt"))
        Assert.Equal("B page 1", File.ReadAllText(album & "_3.jpg"))
    End Sub

    <Fact>
    Public Sub ScrapbookFileHoldsTheLinesWithEveryGroupOrAnyGroupOnce()
        Dim library As String = NewFolder(), destination As String = NewFolder()
        Dim source As String = Path.Combine(library, "notes.txt")
        File.WriteAllText(source, "猫とねこ" & vbCrLf & "猫と犬" & vbCrLf & "いぬだけ" & vbCrLf, Text.Encoding.GetEncoding("shift_jis"))
        DismissMessageBoxes()
        For Each mode As String In {"1", "2"}
            Dim f As New OBNOLIA.Form28 With {.instr1 = "猫 犬", .instr2 = source, .instr3 = mode, .instr4 = "猫,ねこ@犬,いぬ"}
            f.Show()
            SelectFolder(f.tvFolders, destination)
            f.TextBox2.Text = "scrap" & mode
            f.Button1.PerformClick()
            f.Close()
            ' The first line is the source path. In mode 1 only the line with both groups is kept.
            ' In mode 2 a line with any group is kept once, even "猫とねこ" with two variants.
            Assert.Equal(If(mode = "1", {source, "猫と犬"}, {source, "猫とねこ", "猫と犬", "いぬだけ"}), Lines(Path.Combine(destination, "scrap" & mode & ".txt")))
        Next
        Dim g As New OBNOLIA.Form28 With {.instr1 = "犬 ", .instr2 = source, .instr3 = "2", .instr4 = ""}
        g.Show()
        SelectFolder(g.tvFolders, destination)
        g.TextBox2.Text = "dog"
        g.Button1.PerformClick()
        g.Close()
        ' Without groups いぬ is no variant of 犬. The trailing space adds no keyword that matches
        ' every line, so one line results.
        Assert.Equal({source, "猫と犬"}, Lines(Path.Combine(destination, "dog.txt")))
    End Sub
End Class
