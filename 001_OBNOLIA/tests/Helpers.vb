Friend Module Helpers
    Private WithEvents Dismisser As New Timer With {.Interval = 50}
    ''' <summary>Texts of the message boxes seen by the dismisser, in order (Mono keeps it in msgbox_text).</summary>
    Friend Messages As New List(Of String)

    ''' <summary>A new empty folder under the system temp folder.</summary>
    Friend Function NewFolder() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "obnolia-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    ''' <summary>Closes every message box the code under test opens, as a user clicking OK would.</summary>
    Friend Sub DismissMessageBoxes()
        Dismisser.Start()
    End Sub

    Private Sub Dismisser_Tick(sender As Object, e As EventArgs) Handles Dismisser.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                f.Close()
            End If
        Next
    End Sub

    ''' <summary>Selects the tree nodes from the root down to dir, as a user clicking each would.</summary>
    Friend Sub SelectFolder(ByVal tree As TreeView, ByVal dir As String)
        Dim node As TreeNode = tree.Nodes(0)
        tree.SelectedNode = node
        For Each part As String In dir.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
            node = node.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = part)
            tree.SelectedNode = node
        Next
    End Sub

    ''' <summary>Writes a small JPEG whose EXIF DateTime (tag 306) is shot ("YYYY:MM:DD HH:MM:SS").</summary>
    Friend Sub WriteJpeg(ByVal file As String, ByVal shot As String)
        Dim ms As New MemoryStream()
        Using bmp As New Bitmap(8, 8)
            bmp.Save(ms, Imaging.ImageFormat.Jpeg)
        End Using
        Dim tiff As New List(Of Byte)(New Byte() {&H49, &H49, &H2A, 0, 8, 0, 0, 0, 1, 0, &H32, 1, 2, 0, 20, 0, 0, 0, 26, 0, 0, 0, 0, 0, 0, 0})
        tiff.AddRange(Text.Encoding.ASCII.GetBytes(shot & ChrW(0)))
        Dim exif As Byte() = Text.Encoding.ASCII.GetBytes("Exif" & ChrW(0) & ChrW(0)).Concat(tiff).ToArray()
        Dim head As Byte() = {&HFF, &HD8, &HFF, &HE1, CByte((exif.Length + 2) >> 8), CByte((exif.Length + 2) And 255)}
        IO.File.WriteAllBytes(file, head.Concat(exif).Concat(ms.ToArray().Skip(2)).ToArray())
    End Sub

    ''' <summary>Saves a white JPEG page with one line of black text in the font.</summary>
    Friend Sub WritePage(ByVal file As String, ByVal font As String, ByVal text As String)
        Using bmp As New Bitmap(1200, 300), g As Graphics = Graphics.FromImage(bmp), f As New Font(font, 40, GraphicsUnit.Pixel)
            g.Clear(Color.White)
            g.DrawString(text, f, Brushes.Black, 60, 100)
            bmp.Save(file, Imaging.ImageFormat.Jpeg)
        End Using
    End Sub

    ''' <summary>Makes the book folder: pages name_1..n.jpg holding "tag page i", and its Index, Text and
    ''' Memo files (Shift-JIS) with the lines "i&amp;tag Kind i", or "i&amp;" and the given text or memo.</summary>
    Friend Sub MakeBook(ByVal folder As String, ByVal name As String, ByVal pages As Integer, ByVal tag As String,
                        Optional ByVal texts() As String = Nothing, Optional ByVal memos() As String = Nothing)
        Directory.CreateDirectory(folder)
        For Each kind As String In {"Index", "Text", "Memo"}
            Dim given() As String = If(kind = "Text", texts, If(kind = "Memo", memos, Nothing))
            File.WriteAllLines(Path.Combine(folder, name & "_" & kind & ".txt"),
                Enumerable.Range(1, pages).Select(Function(i) i & "&" & If(given Is Nothing, tag & " " & kind & " " & i, given(i - 1))),
                Text.Encoding.GetEncoding("shift_jis"))
        Next
        For i As Integer = 1 To pages
            File.WriteAllText(Path.Combine(folder, name & "_" & i & ".jpg"), tag & " page " & i)
        Next
    End Sub

    Friend Function Lines(ByVal file As String) As String()
        Return IO.File.ReadAllLines(file, Text.Encoding.GetEncoding("shift_jis"))
    End Function

    ''' <summary>Registers the folder's pages in Form24 as the book name (実行), as a user would.</summary>
    Friend Function Register(ByVal dir As String, ByVal name As String) As OBNOLIA.Form24
        DismissMessageBoxes()
        Dim f As New OBNOLIA.Form24
        f.Show()
        SelectFolder(f.tvFolders, dir)
        f.TextBox1.Text = name
        f.Button1.PerformClick()
        Return f
    End Function
End Module
