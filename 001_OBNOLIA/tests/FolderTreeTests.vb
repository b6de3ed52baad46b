Public Class FolderTreeTests
    <Fact>
    Public Sub SelectingAFolderUnderTheRootListsItsFiles()
        Dim dir As String = NewFolder()
        File.WriteAllText(Path.Combine(dir, "page_1.jpg"), "x")
        Dim f As New OBNOLIA.Form5
        f.Show()
        SelectFolder(f.tvFolders, dir)
        Assert.Contains("page_1.jpg", f.ListBox1.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        f.Close()
    End Sub

    <Fact>
    Public Sub ShootingDateOfEachPageIsWrittenToTheMemo()
        Dim dir As String = Path.Combine(NewFolder(), "vol.1")
        Directory.CreateDirectory(dir)
        WriteJpeg(Path.Combine(dir, "scan_1.jpg"), "2020:01:02 03:04:05")
        WritePage(Path.Combine(dir, "scan_2.jpg"), "DejaVu Sans", "no date")
        Dim f As OBNOLIA.Form24 = Register(dir, "book")
        f.Button5.PerformClick()
        f.Close()
        Dim memo() As String = File.ReadAllLines(Path.Combine(dir, "book_Memo.txt"))
        Assert.Equal("1&Date 2020y01m02d(Thu)  03g04f05b&", memo(0))
        Assert.Equal("2&", memo(1))
    End Sub
End Class
