''' <summary>
''' Exercises Form14's merge and append modes on books built by MakeBook. The results are read back
''' from renumbered page images, Index and Text files and map CSVs. MergeWindow performs the setup
''' steps in a fixed order: the library is selected, RadioButton2 is checked, the destination is
''' selected and the book name is typed. The caller then presses the run button, and the output
''' lands in destination\merged\merged_*.
''' </summary>
Public Class MergeTests
    ''' <summary>Form14 in 統合 mode with the books of the library listed and the destination chosen.</summary>
    Private Shared Function MergeWindow(ByVal library As String, ByVal destination As String) As OBNOLIA.Form14
        ' The dismisser runs before Show so boxes raised during the run close and PerformClick
        ' returns.
        DismissMessageBoxes()
        Dim f As New OBNOLIA.Form14
        f.Show()
        ' The library is selected before RadioButton2 is checked and the destination after, the
        ' order the append test also uses; the tests rely on it.
        SelectFolder(f.tvFolders, library)
        f.RadioButton2.Checked = True
        SelectFolder(f.tvFolders, destination)
        f.TextBox1.Text = "merged"
        Return f
    End Function

    <Fact>
    Public Sub MergeRenumbersPagesLinesAndMap()
        Dim library As String = NewFolder(), destination As String = NewFolder()
        MakeBook(Path.Combine(library, "first"), "bookA", 2, "A")
        ' Map rows give a page number, "*", and an origin tag; "A1" and "A2" mark bookA's two
        ' pages.
        IO.File.WriteAllLines(Path.Combine(library, "first", "route_map.csv"), {"1,*,A1", "2,*,A2"})
        MakeBook(Path.Combine(library, "second"), "bookB", 3, "B")
        Dim f As OBNOLIA.Form14 = MergeWindow(library, destination)
        f.Button1.PerformClick()
        f.Close()
        Dim book As String = Path.Combine(destination, "merged", "merged")
        Dim index() As String = Lines(book & "_Index.txt")
        ' bookA's 2 pages plus bookB's 3 give 5 merged pages.
        Assert.Equal(5, index.Length)
        For p As Integer = 1 To 5
            ' The index entry is parsed instead of assumed, so book order isn't fixed. For
            ' example, "3&B Index 1" yields tag "B" and page "1", so merged page 3 must hold "B
            ' page 1" and Text line "3&B Text 1".
            Dim tagAndPage() As String = Split(Split(index(p - 1), "&")(1), " Index ")
            Assert.Equal(p & "&" & tagAndPage(0) & " Index " & tagAndPage(1), index(p - 1))
            Assert.Equal(tagAndPage(0) & " page " & tagAndPage(1), IO.File.ReadAllText(book & "_" & p & ".jpg"))
            Assert.Equal(p & "&" & tagAndPage(0) & " Text " & tagAndPage(1), Lines(book & "_Text.txt")(p - 1))
        Next
        For Each entry As String In Lines(book & "_map.csv")
            Dim field() As String = Split(entry, ",")
            ' A row's first field is its new page number. For "A2", Substring(1) gives "2", so the
            ' image the row now points to must read "A page 2".
            Assert.Equal("A page " & field(2).Substring(1), IO.File.ReadAllText(book & "_" & field(0) & ".jpg"))
        Next
    End Sub

    <Fact>
    Public Sub SortedListDecidesOrderAndMarksOfTheMerge()
        Dim library As String = NewFolder(), destination As String = NewFolder()
        For Each volume As String In {"9", "10", "2"}
            ' Volume folders are created in the order 9, 10, 2, and their names contain "&".
            MakeBook(Path.Combine(library, "Vol&1&" & volume), "v" & volume, 1, "V" & volume)
        Next
        Dim f As OBNOLIA.Form14 = MergeWindow(library, destination)
        For Each click As Integer In {1, 2}
            f.Button3.PerformClick()
            ' Numeric order (2, 9, 10 rather than text order 10, 2, 9) holds after both clicks, so
            ' a second Button3 click does not reverse the list.
            Assert.Equal({"Vol&1&2", "Vol&1&9", "Vol&1&10"}, f.CheckedListBox1.Items.Cast(Of String))
        Next
        f.CheckedListBox1.SetItemChecked(1, False)
        f.Button1.PerformClick()
        f.Close()
        ' Unchecking item 1 (Vol&1&9) drops it, and the remaining books are renumbered 1 and 2.
        Assert.Equal({"1&V2 Index 1", "2&V10 Index 1"}, Lines(Path.Combine(destination, "merged", "merged_Index.txt")))
    End Sub

    <Fact>
    Public Sub AppendedBookKeepsItsMapOnItsPages()
        Dim target As String = Path.Combine(NewFolder(), "A"), source As String = Path.Combine(NewFolder(), "B")
        MakeBook(target, "bookA", 2, "A")
        MakeBook(source, "bookB", 2, "B")
        IO.File.WriteAllLines(Path.Combine(source, "bookB_map.csv"), {"1,*,B1"})
        DismissMessageBoxes()
        Dim f As New OBNOLIA.Form14
        f.Show()
        ' RadioButton4 makes the next selection the source and RadioButton2 the target before
        ' Button4 appends.
        f.RadioButton4.Checked = True
        SelectFolder(f.tvFolders, source)
        f.RadioButton2.Checked = True
        SelectFolder(f.tvFolders, target)
        f.Button4.PerformClick()
        f.Close()
        Assert.Equal("3&B Index 1", Lines(Path.Combine(target, "bookA_Index.txt"))(2))
        ' bookA had 2 pages, so B's page 1 becomes page 3; its map row "1,*,B1" is rewritten as
        ' "3,*,B1" into bookA_map.csv.
        Assert.Equal({"3,*,B1"}, Lines(Path.Combine(target, "bookA_map.csv")))
        Assert.Equal("B page 1", IO.File.ReadAllText(Path.Combine(target, "bookA_3.jpg")))
    End Sub
End Class
