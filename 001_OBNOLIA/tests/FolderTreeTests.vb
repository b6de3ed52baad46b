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
    Public Sub ShootingDateOfAJpegIsWrittenToTheMemo()
        Dim dir As String = NewFolder()
        WriteJpeg(Path.Combine(dir, "scan_1.jpg"), "2020:01:02 03:04:05")
        DismissMessageBoxes()
        Dim f As New OBNOLIA.Form24
        f.Show()
        SelectFolder(f.tvFolders, dir)
        f.TextBox1.Text = "book"
        f.Button1.PerformClick()
        f.Button5.PerformClick()
        f.Close()
        Assert.Contains("1&Date 2020y01m02d(Thu)  03g04f05b&", File.ReadAllText(Path.Combine(dir, "book_Memo.txt")))
    End Sub
End Class
