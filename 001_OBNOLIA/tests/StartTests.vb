<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests
    ''' <summary>Shows a form (its Load runs), lets it paint and closes it.</summary>
    Friend Shared Sub ShowAndClose(ByVal f As Form)
        f.Show()
        Application.DoEvents()
        f.Close()
        f.Dispose()
    End Sub

    <Fact>
    Public Sub EveryWindowIsCreatedAndShownWithItsResources()
        Dim dir As String = Helpers.NewFolder()
        File.WriteAllText(Path.Combine(dir, "t.txt"), "abc" & vbCrLf)
        File.WriteAllText(Path.Combine(dir, "b_Text.txt"), "")
        For Each f As Form In New Form() {New OBNOLIA.Form24, New OBNOLIA.Form5, New OBNOLIA.Form9, New OBNOLIA.Form14,
                New OBNOLIA.Form15, New OBNOLIA.Form18, New OBNOLIA.Form22, New OBNOLIA.Form27,
                New OBNOLIA.Form6 With {.gsInfo = dir & ",b"},
                New OBNOLIA.Form12 With {.gsInfo = "1," & dir & "\t.txt,abc,and"},
                New OBNOLIA.Form19 With {.instr4 = ",,,0,0,0,0,0,0,0,0"},
                New OBNOLIA.Form20 With {.instr1 = "b", .instr2 = dir},
                New OBNOLIA.Form23 With {.instr1 = "abc"},
                New OBNOLIA.Form26 With {.gsInfo = dir & "/t.txt,abc"},
                New OBNOLIA.Form28 With {.instr1 = "abc", .instr3 = "1", .instr4 = ""}}
            ShowAndClose(f)
        Next
    End Sub
End Class
