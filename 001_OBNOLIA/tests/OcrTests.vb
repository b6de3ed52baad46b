Public Class OcrTests
    <Fact>
    Public Sub ReadingWritesEachPagesTextToTheTextFile()
        Dim dir As String = NewFolder()
        WritePage(Path.Combine(dir, "scan_1.jpg"), "Droid Sans Fallback", "吾輩は猫である")
        WritePage(Path.Combine(dir, "scan_2.jpg"), "DejaVu Sans", "Hello World from OCR")
        Dim main As OBNOLIA.Form24 = Register(dir, "book")
        main.ＯＣＲ情報の取り込みToolStripMenuItem.PerformClick()
        Dim ocr As OBNOLIA.Form6 = Application.OpenForms.OfType(Of OBNOLIA.Form6).Single()
        ocr.Button2.PerformClick()
        ocr.Close()
        main.Close()
        Dim lines() As String = File.ReadAllLines(Path.Combine(dir, "book_Text.txt"), Text.Encoding.GetEncoding("shift_jis"))
        Assert.StartsWith("1&", lines(0))
        Assert.Contains("猫である", lines(0))
        Assert.Equal("2&Hello World from OCR", lines(1))
    End Sub
End Class
