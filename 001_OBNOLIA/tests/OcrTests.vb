''' <summary>
''' Checks OCR import into book_Text.txt. ReadPages opens Form6 from Form24's menu, runs it, closes
''' it and reads the file back as Shift-JIS. Additional reading should read only the pages not yet
''' in the file, and no reading touches the Index.
''' </summary>
Public Class OcrTests
    Private Shared Function ReadPages(ByVal main As OBNOLIA.Form24, ByVal dir As String, Optional ByVal additional As Boolean = True) As String()
        main.ＯＣＲ情報の取り込みToolStripMenuItem.PerformClick()
        Dim ocr As OBNOLIA.Form6 = Application.OpenForms.OfType(Of OBNOLIA.Form6).Single()
        ' CheckBox1 keeps the state the form gave it when additional is True and is cleared when
        ' False; it is never switched on here.
        ocr.CheckBox1.Checked = ocr.CheckBox1.Checked And additional
        ocr.Button2.PerformClick()
        ocr.Close()
        Return File.ReadAllLines(Path.Combine(dir, "book_Text.txt"), Text.Encoding.GetEncoding("shift_jis"))
    End Function

    <Fact>
    Public Sub ReadingWritesEachPageAndAdditionalReadingOnlyTheNewOnes()
        Dim dir As String = NewFolder()
        WritePage(Path.Combine(dir, "scan_1.jpg"), "Droid Sans Fallback", "吾輩は猫である")
        WritePage(Path.Combine(dir, "scan_2.jpg"), "DejaVu Sans", "Hello World from OCR")
        Dim main As OBNOLIA.Form24 = Register(dir, "book")
        ' A map file is present during reading, yet one line per page is still expected.
        File.WriteAllText(Path.Combine(dir, "book_map.csv"), "1,*,35.6,139.7")
        Dim lines() As String = ReadPages(main, dir)
        Assert.Equal(2, lines.Length)
        Assert.StartsWith("1&", lines(0))
        Assert.Contains("猫である", lines(0))
        Assert.Equal("2&Hello World from OCR", lines(1))

        WritePage(Path.Combine(dir, "book_3.jpg"), "DejaVu Sans", "Third page")
        lines = ReadPages(main, dir)
        Assert.Equal(3, lines.Length)
        ' Page 2's line is unchanged after page 3 is added.
        Assert.Equal("2&Hello World from OCR", lines(1))
        Assert.Equal("3&Third page", lines(2))

        WritePage(Path.Combine(dir, "book_4.jpg"), "DejaVu Sans", "Fourth page")
        ' With additional reading off, all four pages are read.
        Assert.Equal(4, ReadPages(main, dir, False).Length)
        main.Close()
        Assert.Equal({"1&", "2&", "3&", "4&"}, Helpers.Lines(Path.Combine(dir, "book_Index.txt")))
    End Sub
End Class
