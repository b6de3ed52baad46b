' Lets the user browse drives and folders and list their text, CSV and HTML files. It then copies
' the keyword-matching lines, or the whole text, of each input file into a new Shift_JIS output
' file. Load turns the keyword string instr1 into keyw2. When instr4 holds variant groups, Load
' also flattens them into strkey2, with per-group ranges in keys and keye. Button1 runs through
' the paths in instr2 and sets selectfi and fiout2 for each one before calling CheckTx. CheckTx
' calls GetCode to set ChCode before it reads the file.
Imports System.IO

Public Class Form28

    Public instr1 As String
    Public instr2 As String
    Public instr3 As String
    Public instr4 As String
    Public instr5 As String
    Public instr7 As String
    ''' <summary>
    ''' All variant terms in one flat list; group kk occupies strkey2(keys(kk)) through
    ''' strkey2(keye(kk)), both inclusive.
    ''' </summary>
    Dim strkey2(400) As String
    Private selectfo As String
    Private itaigi As String
    Private selectfi As String
    Private fiout2 As String
    ''' <summary>
    ''' 1 when instr4 supplies variant groups; CheckTx then matches against the strkey2 ranges
    ''' instead of keyw2.
    ''' </summary>
    Private CB As Integer
    ''' <summary>
    ''' Output mode from instr3: 3 tests the whole text, 1 keeps lines matching every group, 2 keeps
    ''' lines matching any group.
    ''' </summary>
    Private RB As Integer
    Dim keys(100) As Integer
    Dim keye(100) As Integer
    ''' <summary>
    ''' Number of keywords (noi + 1), the count a line or text must reach in modes 1 and 3.
    ''' </summary>
    Private nokey As Integer
    Private noi As Integer
    Private keyw2() As String
    Private ChCode As String
    Private FullPath As String
    Private kc1 As Integer
    Private kc2 As Integer
    Private kc3 As Integer
    Private Sub Form28_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim ji As Integer
        Dim j As Integer
        Dim sin As Integer
        Dim str1 As String
        Dim itaigi1() As String
        Dim chr1() As String
        Dim items2(100) As String
        Dim items3(100) As String
        Dim noitem As Integer
        Dim itaigi2() As String
        Label5.Visible = False
        Label7.Visible = False
        str1 = instr1
        str1 = Replace(str1, " ", ",")
        str1 = Replace(str1, "　", ",")
        Do While InStr(str1, ",,") > 0
            str1 = Replace(str1, ",,", ",")
        Loop
        keyw2 = Split(str1.Trim(","c), ",")
        noi = UBound(keyw2)
        nokey = noi + 1
        RB = CInt(instr3)
        itaigi = instr4
        If instr4 = "" Then
            CB = 0
        Else
            CB = 1
            ' instr4 splits on "@" into one comma-separated variant list per keyword, and entry ji
            ' is used for keyword ji, so it needs at least nokey entries.
            itaigi1 = Split(itaigi, "@")
            For ji = 0 To noi
                items2(ji) = itaigi1(ji)
                items3(ji) = itaigi1(ji)
            Next
            noitem = 1
            sin = 0
            ' Example: instr4 "a,b@c" gives strkey2 = a, b, c with keys = (0, 2) and keye = (1,
            ' 2).
            For ji = 0 To noi
                keys(ji) = sin
                chr1 = Split(items2(ji), ",")
                noitem = UBound(chr1)
                For i = 0 To noitem
                    strkey2(sin) = chr1(i)
                    sin = sin + 1
                Next
                keye(ji) = sin - 1
            Next
            For ji = 0 To noi
                If items3(ji) <> "" Then
                End If
            Next
        End If
        ShowDriveNodes()

    End Sub
    Private Sub ShowDriveNodes()
        Dim Drv As String
        Dim i As Integer
        Dim ni As TreeNode
        For Each Drv In Directory.GetLogicalDrives
            ' ドライブノードを生成
            ni = New TreeNode(Drv.Replace("\", "").TrimEnd("/"c), 0, 1)
            ' 親ノードにドライブノードを追加
            tvFolders.Nodes.Add(ni)
            ' デフォルト表示状態の設定
            If Drv.Substring(0, 1) = "C" Then
                ' Cドライブを選択状態にする
                tvFolders.SelectedNode = ni
                ' ノードを閉じる
                ni.Collapse()
            End If
        Next
    End Sub


    ' サブフォルダツリーノードを作成する
    Private Sub AddSubNodes(ByVal ParentNode As TreeNode)
        ' Any failure, such as a denied folder, is swallowed, leaving the node without children.
        Try
            ' DirectoryInfoオブジェクトを生成
            Dim di As DirectoryInfo = New DirectoryInfo(ParentNode.FullPath & "\")

            Dim childDir As DirectoryInfo
            Dim ni As TreeNode
            ' サブフォルダツリーノードの作成とノードへの追加
            For Each childDir In di.GetDirectories
                ' ノードを生成
                ni = New TreeNode(childDir.Name, 0, 1)
                ' 親ノードにノードを追加
                ParentNode.Nodes.Add(ni)
            Next

        Catch ex As Exception
        End Try
    End Sub


    ' ノードを選択したとき
    Private Sub tvFolders_AfterSelect( _
        ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) _
    Handles tvFolders.AfterSelect

        Button1.Visible = True
        Label4.Visible = True
        Label6.Visible = True
        TextBox1.Text = ""

        ' 子フォルダ作成
        If e.Node.GetNodeCount(False) = 0 Then
            AddSubNodes(e.Node)
        End If
        Label1.Text = "選択フォルダー名：" + e.Node.FullPath
        Label6.Text = e.Node.FullPath
        selectfo = e.Node.FullPath


        ' フォルダにあるファイル一覧をリストボックスに入れる
        Dim ljFolder As String
        ljFolder = selectfo
        ' A path with no directory behind it, such as an empty drive, is reported as not ready and
        ' its file list is left unchanged.
        If Not Directory.Exists(ljFolder & "\") Then
            MessageBox.Show(ljFolder & " ドライブは準備ができていません")
        Else

            Dim noselect As Integer
            ' InStr gives 0 when absent, so the sum is positive if any listed name appears
            ' anywhere in the path (case-sensitive); "D:\Windows Backup" is excluded too.
            noselect = InStr(selectfo, "Documents and Settings") + InStr(selectfo, "Program Files") + InStr(selectfo, "Windows") + InStr(selectfo, "Recycle.Bin") + InStr(selectfo, "PerfLogs") + InStr(selectfo, "System Volume Information") + InStr(selectfo, "ProgramData") + InStr(selectfo, "Users")
            If noselect < 1 Then
                Try
                    ListFolderItems(e.Node.FullPath)
                Catch ex As UnauthorizedAccessException
                    MsgBox(ex.Message)
                End Try
            Else
                ListBox1.Items.Clear()
                MsgBox("このフォルダのファイル一覧は、表示しません。")
            End If
        End If
    End Sub


    ' フォルダにあるファイル一覧をリストボックスに入れる
    Private Sub ListFolderItems(ByVal FolderPath As String)
        Dim di As DirectoryInfo = New DirectoryInfo(FolderPath & "\")
        Dim childfile As FileInfo
        Dim noselect As Integer
        ListBox1.Items.Clear()

        For Each childfile In di.GetFiles()
            ' This is a substring test on the name, so "a.txt.bak" is listed too; "x.html" matches
            ' both ".html" and ".htm", which is fine because only a positive sum is needed.
            noselect = InStr(childfile.Name, ".txt") + InStr(childfile.Name, ".TXT") + InStr(childfile.Name, ".csv") + InStr(childfile.Name, ".html") + InStr(childfile.Name, ".htm")
            If noselect > 0 Then
                ' ファイル名をリストに格納
                ListBox1.Items.Add(childfile.Name)
            End If
        Next childfile

    End Sub

    Private Sub SplitContainer1_Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer1.Panel1.Paint

    End Sub

    Private Sub SplitContainer5_Panel1_Paint(sender As Object, e As PaintEventArgs) Handles SplitContainer5.Panel1.Paint

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim items4() As String
        Dim ia As Integer
        Dim ji As Integer
        Dim fiout1 As String
        Dim fiout3 As String
        ' instr2 holds the comma-separated paths of the files to process, independent of the list
        ' box selection.
        items4 = Split(instr2, ",")
        ji = UBound(items4)
        fiout1 = Label6.Text
        fiout3 = Label6.Text

        ' With TextBox1 empty, output goes into the selected folder; otherwise a subfolder of that
        ' name is created if needed. TextBox2 is always the base name without extension.
        If TextBox1.Text = "" Then
            fiout1 = fiout1 & "\" & TextBox2.Text
        Else
            fiout1 = fiout1 & "\" & TextBox1.Text
            fiout3 = fiout1

            If Directory.Exists(fiout1) Then
            Else
                ' フォルダを作成する
                Directory.CreateDirectory(fiout1)
            End If
            fiout1 = fiout1 & "\" & TextBox2.Text
        End If

        ' The input's extension picks the output extension, and ".html" wins because it is tested
        ' last. If none matches, fiout2 keeps its earlier value.
        For ia = 0 To ji
            selectfi = items4(ia)
            kc1 = InStr(selectfi, ".txt") + InStr(selectfi, ".TXT")
            kc2 = InStr(selectfi, ".csv")
            kc3 = InStr(selectfi, ".html") + InStr(selectfi, ".htm")
            If kc1 > 0 Then
                fiout2 = fiout1 & ".txt"
            End If
            If kc2 > 0 Then
                fiout2 = fiout1 & ".csv"
            End If
            If kc3 > 0 Then
                fiout2 = fiout1 & ".html"
            End If
            ' CheckTx appends, so inputs of the same type share one output file, each section
            ' headed by its source path.
            CheckTx()
        Next
        Label5.Visible = True

        Button1.Visible = False

        ' Relists the folder that received the output so the new file shows.
        ListFolderItems(fiout3)
    End Sub

    Private Sub CheckTx()
        Dim i As Integer
        Dim filein As String
        Dim items(1000) As String
        Dim kk As Integer
        Dim haket As Integer
        Dim kwlist As Integer
        Dim str1 As String
        Dim file1 As String
        Dim kan3 As Integer
        Dim items1() As String
        Dim items11() As String
        Dim itemi As Integer
        Dim chitem() As Object
        Dim kaneki As Integer
        Dim te As Integer
        Dim tb As String
        Dim outk As String
        ' Output is always Shift_JIS and opened for append, so running twice adds to an existing
        ' file rather than replacing it.
        Dim srMove As New System.IO.StreamWriter(fiout2, True, System.Text.Encoding.GetEncoding("shift_jis"))

        ' HTML output starts with a charset line matching the Shift_JIS writer.
        If kc3 > 0 Then
            tb = "<meta  charset= Shift_JIS>"
            srMove.WriteLine(tb)
        End If

        filein = ""
        FullPath = selectfi
        ' GetCode reads FullPath and sets ChCode, which the reader below needs, so the order
        ' matters.
        GetCode()
        file1 = selectfi
        srMove.WriteLine(file1)

        Dim cr1 As New System.IO.StreamReader(file1, System.Text.Encoding.GetEncoding(ChCode))
        Dim read1 As String = cr1.ReadToEnd()
        cr1.Close()

        ReDim items1(100)
        ReDim items11(100)
        outk = read1
        ' "&" is stripped from the whole text before matching and writing, so it never reaches the
        ' output.
        outk = Replace(outk, "&", "")
        chitem = Split(outk, vbNewLine)
        itemi = Split(outk, vbNewLine).Length - 1

        ' RB = 3 writes the whole text only when the number of matching groups (a group counts
        ' once, whichever of its terms match) equals nokey.
        If RB = 3 Then  '全体の表題チェック
            kwlist = 0
            If CB = 1 Then
                For kk = 0 To noi
                    For i = keys(kk) To keye(kk)
                        ' InStrRev is used only as a presence test, and Exit For counts a group at
                        ' most once even when several variants match.
                        haket = InStrRev(outk, strkey2(i))
                        If haket > 0 Then
                            kwlist = kwlist + 1
                            Exit For
                        End If
                    Next
                Next
            Else
                For kk = 0 To noi
                    haket = InStrRev(outk, keyw2(kk))
                    If haket > 0 Then
                        kwlist = kwlist + 1
                    End If
                Next
            End If
            If kwlist = nokey Then
                srMove.WriteLine(outk)
            End If
        Else
            kwlist = 0
            For kaneki = 0 To itemi
                ' The count restarts for each line, so matches never carry over between lines.
                kwlist = 0
                If CB = 1 Then
                    For kk = 0 To noi
                        For i = keys(kk) To keye(kk)
                            haket = InStrRev(CStr(chitem(kaneki)), strkey2(i))
                            If haket > 0 Then
                                kwlist = kwlist + 1
                                Exit For
                            End If
                        Next
                    Next
                Else
                    For kk = 0 To noi
                        haket = InStrRev(CStr(chitem(kaneki)), keyw2(kk))
                        If haket > 0 Then
                            kwlist = kwlist + 1
                        End If
                    Next
                End If
                If kwlist > 0 Then
                    ' RB = 1 writes the line once, only when its matching-group count equals nokey;
                    ' RB = 2 writes it once when it matches any group.
                    If (RB = 1 And kwlist = nokey) Or RB = 2 Then
                        srMove.WriteLine(chitem(kaneki))
                    End If
                End If
            Next
        End If

        srMove.Close()
    End Sub

    Private Sub GetCode()
        Dim fs As New FileStream(FullPath, _
        FileMode.Open, FileAccess.Read)
        ' Only the first 1001 bytes are examined, and the loop stops one short of the buffer's
        ' end.
        Dim bdata(1000) As Byte
        Dim readBytes As Integer
        Dim kan1 As Integer
        Dim kan2 As Integer = 0
        Dim kan7 As Integer
        Dim kan5 As String
        Dim data2 As Integer
        Dim dataL As Integer
        Dim L1 As Integer
        Dim s As String = ""
        data2 = fs.Read(bdata, 0, bdata.Length)
        L1 = 0
        For kan1 = 0 To bdata.Length - 2
            s = s & Convert.ToString(bdata(kan1), 16) & ","
            ' A byte from 0x80 to 0x8F makes kan2 1 (Shift_JIS) and ends the scan, so CRs after it
            ' are not counted.
            If (bdata(kan1) And &HF0) = &H80 Then
                kan2 = 1
                Exit For
            ElseIf bdata(kan1) = &HD Then
                L1 = L1 + 1
            End If
        Next kan1
        fs.Close()
        ' With no such byte, the file is reread as EUC-JP, and dataL stays 1 only if every line
        ' has exactly one "&"; any other line sets it to 0.
        If kan2 = 0 Then
            dataL = 1
            Dim cr5 As New System.IO.StreamReader(FullPath, System.Text.Encoding.GetEncoding("euc-jp"))
            Do Until cr5.EndOfStream
                kan5 = cr5.ReadLine()
                kan1 = kan5.Length - kan5.Replace("&", "").Length
                If kan1 <> 1 Then
                    dataL = 0
                End If
            Loop
            cr5.Close()
        End If

        ' Any line containing "utf-8" sets dataL to 2, which overrides every other result below.
        Dim cr4 As New System.IO.StreamReader(FullPath, System.Text.Encoding.GetEncoding("utf-8"))
        Do Until cr4.EndOfStream
            kan5 = cr4.ReadLine()
            kan7 = InStrRev(kan5, "utf-8")
            If kan7 > 0 Then
                dataL = 2
            End If
        Loop
        cr4.Close()

        ' Example: no 0x80–0x8F byte, every line with one "&" and no "utf-8" text gives shift_jis;
        ' the same file with two "&" on some line gives euc-jp.
        If kan2 = 0 And dataL = 1 Then
            kan2 = 1
        End If
        ' Exactly 184 CR bytes in the scanned part also forces Shift_JIS.
        If L1 = 184 Then
            kan2 = 1
        End If

        If kan2 = 0 Then
            ChCode = "euc-jp"
        Else
            ChCode = "shift_jis"
        End If
        If dataL = 2 Then
            ChCode = "utf-8"
        End If

    End Sub


    Private Sub SplitContainer2_Panel1_Paint(sender As Object, e As PaintEventArgs) Handles SplitContainer2.Panel1.Paint

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        Dim str1() As String
        ' The base name is everything before the first dot, so "report.v2.txt" proposes "report".
        str1 = Split(CStr(ListBox1.SelectedItem), ".")
        TextBox1.Text = ""
        TextBox2.Text = str1(0)
    End Sub
End Class
