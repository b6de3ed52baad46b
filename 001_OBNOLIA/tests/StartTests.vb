<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens each window once with the inputs it needs to load and checks its icon and its tree's
''' images.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub EveryWindowIsShownWithItsIconAndFolderImages()
        Dim dir As String = Helpers.NewFolder()
        File.WriteAllText(Path.Combine(dir, "t.txt"), "abc" & vbCrLf)
        File.WriteAllText(Path.Combine(dir, "b_Text.txt"), "")
        ' This pixel of a plain Form's default icon is the reference for a window showing no icon
        ' of its own.
        Dim plain As Color = New Form().Icon.ToBitmap().GetPixel(5, 5)
        ' Form12 gets "count,file,keywords,and", and its TextText has a blank element 0, so page k
        ' is element k, as Startup builds it.
        For Each f As Form In New Form() {New OBNOLIA.Form24, New OBNOLIA.Form5, New OBNOLIA.Form9, New OBNOLIA.Form14,
                New OBNOLIA.Form15, New OBNOLIA.Form18, New OBNOLIA.Form22, New OBNOLIA.Form27,
                New OBNOLIA.Form6 With {.gsInfo = dir & ",b"},
                New OBNOLIA.Form12 With {.gsInfo = "1," & dir & "\t.txt,abc,and", .TextText = {"", "abc"}},
                New OBNOLIA.Form19 With {.instr4 = ",,,0,0,0,0,0,0,0,0"},
                New OBNOLIA.Form20 With {.instr1 = "b", .instr2 = dir},
                New OBNOLIA.Form23 With {.instr1 = "abc"},
                New OBNOLIA.Form26 With {.gsInfo = dir & "/t.txt,abc"},
                New OBNOLIA.Form28 With {.instr1 = "abc", .instr3 = "1", .instr4 = ""}}
            f.Show()
            ' DoEvents lets load-time handlers run before the icon and tree are inspected.
            Application.DoEvents()
            ' The placeholder icon of the resources is clear where Mono's default icon is grey.
            If Not TypeOf f Is OBNOLIA.Form27 AndAlso Not TypeOf f Is OBNOLIA.Form28 Then Assert.NotEqual(plain, f.Icon.ToBitmap().GetPixel(5, 5))
            Dim tree() As Control = f.Controls.Find("tvFolders", True)
            ' Trees without an image list are skipped; any that have one must hold exactly two
            ' images.
            If tree.Length > 0 AndAlso CType(tree(0), TreeView).ImageList IsNot Nothing Then Assert.Equal(2, CType(tree(0), TreeView).ImageList.Images.Count)
            f.Close()
            ' Pumping messages after Close lets the window finish closing before the next one
            ' opens.
            Application.DoEvents()
        Next
    End Sub
End Class
