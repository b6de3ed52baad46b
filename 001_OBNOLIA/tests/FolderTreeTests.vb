''' <summary>
''' Drives the folder tree (tvFolders) that several forms share, using the Helpers module.
''' SelectFolder walks from the root node down one path segment at a time. The assertions read a
''' form's list box, the Messages log, or the files a form writes. DismissMessageBoxes has to be
''' started before any form can raise a box; otherwise PerformClick or a tree selection would block
''' on it. The last test registers a folder through Form24, then checks the renamed PDF and the
''' Index and Memo files.
''' </summary>
Public Class FolderTreeTests
    <Fact>
    Public Sub SelectingAFolderUnderTheRootListsItsFiles()
        Dim dir As String = NewFolder()
        File.WriteAllText(Path.Combine(dir, "page_1.jpg"), "x")
        Dim f As New OBNOLIA.Form5
        f.Show()
        ' SelectFolder splits dir on "/" only, so this assumes a Unix-style temp path whose first
        ' segment is a child node of the tree root.
        SelectFolder(f.tvFolders, dir)
        Assert.Contains("page_1.jpg", f.ListBox1.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        f.Close()
    End Sub

    <Fact>
    Public Sub TheRootOfEveryTreeOpensWithoutAMessageAndAMissingFolderShowsOne()
        ' The folder is recreated at the top of each pass because the pass before deleted it, so
        ' every form sees it exist and then vanish.
        Dim gone As String = Path.Combine(NewFolder(), "gone")
        DismissMessageBoxes()
        For Each f As Form In New Form() {New OBNOLIA.Form5, New OBNOLIA.Form14, New OBNOLIA.Form15, New OBNOLIA.Form18,
                New OBNOLIA.Form19 With {.instr4 = ",,,0,0,0,0,0,0,0,0"}, New OBNOLIA.Form20 With {.instr1 = "b", .instr2 = gone},
                New OBNOLIA.Form22, New OBNOLIA.Form28 With {.instr1 = "abc", .instr3 = "1", .instr4 = ""}}
            Directory.CreateDirectory(gone)
            ' Clearing the log per form makes the Assert.Single below count only this form's
            ' messages.
            Messages.Clear()
            f.Show()
            ' Find searches nested containers too; indexing the result with 0 throws if a form has
            ' no tvFolders.
            Dim tree As TreeView = CType(f.Controls.Find("tvFolders", True)(0), TreeView)
            SelectFolder(tree, gone)
            ' A root with child nodes after the walk shows the root expanded, and the final Single
            ' check shows that opening it raised no drive message.
            Assert.NotEmpty(tree.Nodes(0).Nodes)
            tree.SelectedNode = tree.Nodes(0)
            Directory.Delete(gone)
            ' Re-selecting the deleted folder after the root makes the form read a path that no
            ' longer exists.
            SelectFolder(tree, gone)
            f.Close()
            ' The expected text uses backslashes, so the form reports the path in Windows form.
            ' Zero or several drive messages both fail.
            Assert.Equal(gone.Replace("/", "\") & " ドライブは準備ができていません", Assert.Single(Messages.Where(Function(m) m.Contains("ドライブ"))))
        Next
    End Sub

    <Fact>
    Public Sub RegisteredPagesAndTheirShootingDatesAreWritten()
        Dim dir As String = Path.Combine(NewFolder(), "vol.1")
        Directory.CreateDirectory(dir)
        ' Page 1 carries an EXIF date and page 2 none. README has no extension and stays out of
        ' the book, which ends with three pages.
        WriteJpeg(Path.Combine(dir, "scan_1.jpg"), "2020:01:02 03:04:05")
        WritePage(Path.Combine(dir, "scan_2.jpg"), "DejaVu Sans", "no date")
        File.WriteAllText(Path.Combine(dir, "README"), "")
        Using pdf As New FileStream(Path.Combine(dir, "scan 3.PDF"), FileMode.Create)
            Dim doc As New iTextSharp.text.Document()
            iTextSharp.text.pdf.PdfWriter.GetInstance(doc, pdf)
            doc.Open()
            doc.Add(New iTextSharp.text.Paragraph("one"))
            doc.NewPage()
            doc.Add(New iTextSharp.text.Paragraph("two"))
            doc.Close()
        End Using
        Dim f As OBNOLIA.Form24 = Register(dir, "book")
        ' The PDF keeps its upper-case extension and both of its pages when it is renamed to page
        ' 3.
        Assert.Equal(2, New iTextSharp.text.pdf.PdfReader(Path.Combine(dir, "book_3.PDF")).NumberOfPages)
        Assert.Equal({"1&", "2&", "3&"}, Lines(Path.Combine(dir, "book_Index.txt")))
        f.Button5.PerformClick()
        f.Close()
        ' Only page 1 gets a date line: shot "2020:01:02 03:04:05" becomes "Date 2020y01m02d(Thu)
        ' 03g04f05b&". Pages without a date keep a bare "n&" entry.
        Assert.Equal({"1&Date 2020y01m02d(Thu)  03g04f05b&", "2&", "3&"}, File.ReadAllLines(Path.Combine(dir, "book_Memo.txt")))
    End Sub
End Class
