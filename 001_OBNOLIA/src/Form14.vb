' Lets the user pick folders from a drive tree and combine book folders. A book is a set of files
' sharing one prefix: _Index.txt, _Text.txt and _Memo.txt with one numbered line per page, page
' images prefix_N.jpg or prefix_N.pdf, and an optional _map.csv. With RadioButton3 checked, tree
' selection calls ListFolderItems to list book subfolders, Button3 can reorder them, and Button1
' writes the checked books into one new renumbered book. With RadioButton4 checked, selection
' calls ListFolderItems2, and Button4 appends a source book after a target book's pages. Form
' fields carry each listing to the button that follows it.
Imports System.IO
Imports System.Text
Public Class Form14
    Public instr1, instr2, instr3, instr4, instr5, instr7 As String
    Private Sorter As FileSorter
    Private FullPath As String
    Private FullPathIndex As String
    Private FullPathText As String
    Private FullPathMemo As String
    Private FullPathmap As String
    Private stra As String
    Private strb As String
    Private selectfo As String
    Private selectfo2 As String
    Private selectfo3 As String
    ''' <summary>
    ''' Book folder entries indexed like the CheckedListBox1 items. Button1 reads foname(k) as the
    ''' full path of item k. ListFolderItems2 overwrites it from index 0 with bare subfolder names,
    ''' and ReDim Preserve grows it past index 1000.
    ''' </summary>
    Private foname(1000) As String
    ''' <summary>
    ''' Bare folder name for the same index as foname. Button1 writes it into Text lines when
    ''' CheckBox1 is checked.
    ''' </summary>
    Private foname2(1000) As String
    Private finame(20000) As String
    ''' <summary>
    ''' Folder names containing "&amp;", stored from index 1 at position kc, for the sort in
    ''' Button3.
    ''' </summary>
    Private fo2(1000) As String
    ''' <summary>
    ''' Next free 1-based slot in fo2, kc1, kc2 and kc3, so kc - 1 is the number of "&amp;" folders
    ''' found. ListFolderItems resets it to 1 on each listing.
    ''' </summary>
    Private kc As Integer
    Private kcn As Integer
    ''' <summary>
    ''' Sort order for the "&amp;" folders. kc1(i) holds an index into fo2, kc2 and kc3. It starts
    ''' as the identity, 1, 2, 3, and Button3 swaps its entries instead of moving the names.
    ''' </summary>
    Private kc1(1000) As Integer
    ''' <summary>
    ''' Second "&amp;"-separated part of the folder name, the primary sort key. For "A&amp;10&amp;b"
    ''' it is "10".
    ''' </summary>
    Private kc2(1000) As String
    ''' <summary>
    ''' Third "&amp;"-separated part, the tie-break key. It is set only when the name has exactly
    ''' three parts, so for "A&amp;10&amp;b" it is "b".
    ''' </summary>
    Private kc3(1000) As String
    Private nofo As Integer
    Private nofi As Integer
    Private ip As Integer
    ''' <summary>
    ''' 1 while RadioButton1 (the source or library side) is chosen and 2 for RadioButton2 (the
    ''' target side). In merge mode, step 2 stops tree selection from relisting.
    ''' </summary>
    Private istep As Integer
    ''' <summary>
    ''' 0 until Button4 has appended a book, then 1. From then on ListFolderItems2 marks target
    ''' files numbered above addno.
    ''' </summary>
    Private astep As Integer
    Private origno As Integer
    ''' <summary>
    ''' Page count of the target book before Button4 appends to it.
    ''' </summary>
    Private addno As Integer
    Private Indexnam As String
    Private Kaisetunam As String
    Private Memonam As String
    Private Indexnam1 As String
    Private Kaisetunam1 As String
    Private Memonam1 As String
    Private Orignam As String
    ''' <summary>
    ''' ic4 here is the number of items placed in CheckedListBox1. Button1 merges items 0 to ic4 -
    ''' 1.
    ''' </summary>
    Private i, j, jc1, ic4, jc2 As Integer
    Private EBnam As String
    Private pPath As String
    ''' <summary>
    ''' Starts in the first step with the drive tree filled. Choosing the C drive node there fires
    ''' tvFolders_AfterSelect.
    ''' </summary>
    Private Sub Form14_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        istep = 1
        Button1.Visible = True
        Label4.Visible = True
        Label6.Visible = False

        Label2.Visible = True
        Label7.Visible = False
        Label10.Visible = True
        Button3.Visible = False
        Label9.Visible = True
        RadioButton1.Visible = True
        RadioButton2.Visible = True
        ShowDriveNodes()
        CheckedListBox1.Items.Clear()
        CheckBox1.Visible = False
        ListBox2.Visible = False
        ListBox2.Size = New Size(275, 400)
        ListBox1.Size = New Size(275, 400)
        CheckedListBox1.Size = New Size(566, 400)
        Label12.Visible = False
        Label8.Text = "書籍フォルダーの統合"
    End Sub
    ''' <summary>
    ''' Adds one root node per logical drive. Subfolders are loaded lazily by tvFolders_AfterSelect
    ''' through AddSubNodes.
    ''' </summary>
    Private Sub ShowDriveNodes()
        'インストールされているドライブ名を取得する。
        Dim drives As String() = IO.Directory.GetLogicalDrives()
        Dim i As Integer
        For i = 0 To drives.Length - 1
            Dim drive As String = drives(i)
            '新しいTreeNodeオブジェクトの作成
            Dim newNode As New TreeNode(drive.Replace("\", "").TrimEnd("/"c), 0, 1)
            'TreeViewコントロールに追加("a:\"を"a:"としている。)
            tvFolders.Nodes.Add(newNode)
            ' Selecting the C drive node raises AfterSelect, so the C drive contents are listed at
            ' load.
            If drive.Substring(0, 1) = "C" Then
                tvFolders.SelectedNode = newNode
                newNode.Collapse()
            End If
        Next i
        Button1.Visible = False
        Label2.Visible = True
        Label7.Visible = False
    End Sub
    ''' <summary>
    ''' Adds one level of child nodes for ParentNode's folder. For the root node "C:", the path
    ''' becomes "C:\". Any exception, such as a drive that is not ready or denied access, leaves the
    ''' node without children.
    ''' </summary>
    Private Sub AddSubNodes(ByVal ParentNode As TreeNode)
        Try
            Dim di As New System.IO.DirectoryInfo(ParentNode.FullPath & "\")
            Dim dsub As System.IO.DirectoryInfo
            Dim dName As TreeNode
            For Each dsub In di.GetDirectories()
                dName = New TreeNode(dsub.Name, 0, 1)
                'サブフォルダの要素が存在するか追加
                ParentNode.Nodes.Add(dName)
            Next
        Catch ex As Exception
            '例外が発生したときは、TreeViewに何も追加しない
        End Try
    End Sub
    ''' <summary>
    ''' Routes a tree selection by mode. Merge mode (RadioButton3) lists book subfolders, and add
    ''' mode (RadioButton4) lists the files of a book folder. Paths containing a system folder name
    ''' are refused in both modes.
    ''' </summary>
    Private Sub tvFolders_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) _
    Handles tvFolders.AfterSelect
        Dim ic1 As Integer
        If RadioButton3.Checked = True Then
            Label4.Visible = True
            Label9.Visible = True
            TextBox1.Text = ""
            Label6.Visible = False
            Label7.Visible = False
            ' Children are loaded only for a node that has none, so reselecting a node does not
            ' duplicate them.
            If e.Node.GetNodeCount(False) = 0 Then '20150224 追加（新しいフォルダーを追加した時に形成されない対策）
                AddSubNodes(e.Node)
            End If
            ' In step 1 the selection becomes the library folder shown in Label9. Label10 always
            ' takes the latest selection and is used as the target parent by Button1.
            If istep = 1 Then
                Label9.Text = e.Node.FullPath
                Label2.Text = "選択フォルダー名：" & e.Node.FullPath
            End If
            Label10.Text = e.Node.FullPath
            selectfo = e.Node.FullPath
            Dim folderpath As String
            folderpath = selectfo

            '指定フォルダが存在するか確認する
            If System.IO.Directory.Exists(folderpath & "\") = False Then
                MessageBox.Show(folderpath & " ドライブは準備ができていません")
            Else
                ' Each InStr term is 0 or a match position, so the sum is positive if any name
                ' occurs. For example, "C:\Users\x" gives 4 from "Users".
                ic1 = InStr(selectfo, "Documents and Settings") + InStr(selectfo, "Program Files") + InStr(selectfo, "Windows") _
                        + InStr(selectfo, "Recycle.Bin") + InStr(selectfo, "PerfLogs") + InStr(selectfo, "System Volume Information") _
                        + InStr(selectfo, "ProgramData") + InStr(selectfo, "Users") + InStr(selectfo, "Recovery") _
                        + InStr(selectfo, "Config.Msi")
                ' In step 2 only Label10 changes, so CheckedListBox1 keeps the library listing
                ' chosen in step 1.
                If istep = 2 Then
                    Exit Sub
                End If
                If ic1 < 1 Then
                    ListFolderItems(e.Node.FullPath)
                Else
                    CheckedListBox1.Items.Clear()
                End If
            End If
        End If
        ' In add mode, pPath keeps the node text. The listing goes to ListBox1 or ListBox2
        ' according to RadioButton1 or RadioButton2.
        If RadioButton4.Checked Then
            Label2.Text = "電子書籍を確認中です"
            Label2.Visible = True
            Button1.Visible = False
            If e.Node.GetNodeCount(False) = 0 Then '20150224 追加（新しいフォルダーを追加した時に形成されない対策）
                AddSubNodes(e.Node)
            End If
            selectfo = e.Node.FullPath
            pPath = e.Node.Text
            Dim folderpath As String
            folderpath = selectfo

            '指定フォルダが存在するか確認する
            If System.IO.Directory.Exists(folderpath & "\") = False Then
                MessageBox.Show(folderpath & " ドライブは準備ができていません")
            Else
                ic1 = InStr(selectfo, "Documents and Settings") + InStr(selectfo, "Program Files") + InStr(selectfo, "Windows") _
                        + InStr(selectfo, "Recycle.Bin") + InStr(selectfo, "PerfLogs") + InStr(selectfo, "System Volume Information") _
                        + InStr(selectfo, "ProgramData") + InStr(selectfo, "Users") + InStr(selectfo, "Recovery") _
                        + InStr(selectfo, "Config.Msi")
                If ic1 < 1 Then
                    ListFolderItems2(e.Node.FullPath)
                Else
                    MsgBox("このフォルダには、電子書籍を作成できません。")
                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' Lists in CheckedListBox1 every subfolder that holds a file whose name contains "_Text.txt",
    ''' checked by default. It fills foname and foname2 at the item's index and records "&amp;"
    ''' names in fo2, kc1, kc2 and kc3 for Button3.
    ''' </summary>
    Private Sub ListFolderItems(ByVal FolderPath As String)
        Dim di As New System.IO.DirectoryInfo(FolderPath & "\")
        Dim fi As System.IO.FileInfo
        Dim dsub As System.IO.DirectoryInfo
        Dim i, j4, ic2, ic3, ic1, ic5, ic6, ic7, ic8, ic9, ic10, icx, ip As Integer
        Dim hot(100) As String
        nofo = 0
        ic4 = 0
        strb = "."
        kc = 1
        Dim spl(), spl1(), spl2() As String
        Dim sp11(), spl2And() As String
        CheckedListBox1.Items.Clear()
        Button3.Visible = False
        For Each dsub In di.GetDirectories()
            stra = FolderPath & "\" & dsub.Name
            ic6 = InStr(dsub.Name, "&")
            If ic6 >= 1 Then
                Button3.Visible = True
            End If

            ip = InStrRev(dsub.Name, strb)
            If ip > 1 Then
                nofi = 0
            Else
                ic2 = 0
                '対象フォルダーの場合
                If nofo > UBound(foname) Then ReDim Preserve foname(nofo)
                foname(nofo) = stra

                Dim fix As New System.IO.FileInfo(stra)
                ' Same system folder exclusion as in tvFolders_AfterSelect, applied to the
                ' subfolder path.
                ic2 = InStr(stra, "Documents and Settings") + InStr(stra, "Program Files") + InStr(stra, "Windows") _
                    + InStr(stra, "Recycle.Bin") + InStr(stra, "PerfLogs") + InStr(stra, "System Volume Information") _
                    + InStr(stra, "ProgramData") + InStr(stra, "Users") + InStr(stra, "Recovery") + InStr(stra, "Config.Msi")
                If ic2 <= 0 Then
                    '除外リスト外の場合
                    Dim d As New System.IO.DirectoryInfo(stra & "\")
                    ic3 = 0
                    For Each f As System.IO.FileInfo In d.GetFiles()
                        strb = strb & f.Name & "&"
                        ' The "_Text.txt" file marks the folder as a book and adds it once for
                        ' each such file.
                        ip = InStr(f.Name, "_Text.txt")
                        If ip >= 1 Then
                            Button1.Visible = True
                            Label7.Visible = True
                            ' For "A&10&b", Split gives "A", "10" and "b", so kc2 gets "10" and
                            ' kc3 gets "b". With two parts, kc3 keeps whatever that slot held
                            ' before.
                            ic6 = InStr(dsub.Name, "&")
                            If ic6 >= 1 Then
                                fo2(kc) = dsub.Name
                                spl2 = Split(dsub.Name, "&")
                                kcn = spl2.Length
                                kc1(kc) = kc
                                kc2(kc) = spl2(1)
                                If spl2.Length = 3 Then
                                    kc3(kc) = spl2(2)
                                End If
                                kc = kc + 1
                            End If
                            ' Item index ic4 ties the list entry to foname and foname2. Button1
                            ' depends on this match.
                            foname(ic4) = FolderPath & "\" & dsub.Name
                            foname2(ic4) = dsub.Name
                            CheckedListBox1.Items.Add(dsub.Name)
                            CheckedListBox1.SetItemChecked(ic4, True)

                            ic4 = ic4 + 1
                        End If
                    Next
                    nofo = nofo + 1
                    ' The sort button is offered once any "&" book has been recorded.
                    If kc > 1 Then
                        Button3.Visible = True
                    End If
                End If


            End If

        Next
    End Sub
    ''' <summary>
    ''' Lists the files of a book folder, meaning one that directly holds a "_Text.txt" file, in
    ''' ListBox1 or ListBox2. Otherwise it reports that there is no book and clears that side's
    ''' label. It also refills foname with subfolder names and finame with file names.
    ''' </summary>
    Private Sub ListFolderItems2(ByVal FolderPath As String)
        Dim di As New System.IO.DirectoryInfo(FolderPath & "\")

        Dim fi As System.IO.FileInfo
        Dim dsub As System.IO.DirectoryInfo
        Dim i, j4, ic2, ic3, ic1, ic3t, ic4, ic7, ic8, ic9, ic10, icx, ip As Integer
        nofo = 0
        nofi = 0
        ' Only the list for the side in use is cleared.
        If RadioButton1.Checked = True Then
            ListBox1.Items.Clear()
        End If
        If RadioButton2.Checked = True Then
            ListBox2.Items.Clear()
        End If
        stra = ""

        Dim spl(), spl1(), spl2() As String
        Dim spl2And() As String
        ic3 = 0
        For Each f As System.IO.FileInfo In di.GetFiles()
            ip = InStr(f.Name, "_Text.txt")
            If ip >= 1 Then
                ic3 = 1
            End If
        Next
        If ic3 = 1 Then
            For Each dsub In di.GetDirectories()
                stra = stra & dsub.Name & "&"
                '対象フォルダーの場合
                If nofo > UBound(foname) Then ReDim Preserve foname(nofo)
                foname(nofo) = dsub.Name
                nofo = nofo + 1
            Next
            strb = ""
            If RadioButton1.Checked Then
                Label2.Text = "追加する書籍フォルダー"
                Label9.Text = FolderPath
            End If
            If RadioButton2.Checked Then
                Label2.Text = "追加する書籍フォルダー"
                Label10.Text = FolderPath
                Button4.Visible = True
            End If
            For Each f As System.IO.FileInfo In di.GetFiles()
                strb = strb & f.Name & "&"
                finame(nofi) = f.Name
                nofi = nofi + 1
                If RadioButton4.Checked Then

                    If RadioButton1.Checked Then
                        ' Keeps the book's own files and .jpg or .pdf pages. Only ip >= 1 matters,
                        ' so repeated terms do no harm.
                        ip = InStr(f.Name, "_Index.txt") + InStr(f.Name, "_Text.txt") + InStr(f.Name, "_Memo.txt") _
                            + InStr(f.Name, "_map.csv")
                        ip = ip + InStr(f.Name, ".jpg") + InStr(f.Name, ".pdf") + InStr(f.Name, "_map.csv")
                        If ip >= 1 Then
                            ListBox1.Items.Add(f.Name)
                        End If
                    End If
                    If RadioButton2.Checked Then
                        ' For "Book_12.jpg", Split gives "Book" and "12.jpg", and spl1(0) becomes
                        ' "12". Text files, csv files and names without "_" are not treated as
                        ' pages (ic3t 0).
                        spl2And = Split(f.Name, "_")
                        If InStr(f.Name, ".txt") >= 1 Or spl2And.Length = 1 Or InStr(f.Name, ".csv") >= 1 Then
                            ic3t = 0
                        Else
                            spl1 = Split(spl2And(1), ".")
                            ic3t = 1
                        End If


                        If astep = 0 Then
                            ListBox2.Items.Add(f.Name)
                        Else
                            '追加する書籍フォルダーの場合
                            If ic3t = 1 Then
                                ' The string page number is compared numerically with addno. With
                                ' addno 30, "Book_31.jpg" gets the "ん" prefix, which
                                ' ListBox2_DrawItem strips and draws in blue, while "Book_12.jpg"
                                ' is shown plainly.
                                If spl1(0) > addno Then
                                    '追加書籍名に「ん」を付与
                                    Dim strC As String = "ん" & f.Name
                                    ListBox2.Items.Add(strC)
                                Else
                                    ListBox2.Items.Add(f.Name)
                                End If
                            Else
                                ListBox2.Items.Add(f.Name)
                            End If
                        End If


                    End If
                Else
                    ' Outside add mode, as when Button1 lists the new book, every file goes to
                    ' ListBox1.
                    ListBox1.Items.Add(f.Name)
                End If
            Next
            Button1.Visible = False
        Else
            Label2.Text = "電子書籍は、ありません。"
            If RadioButton1.Checked Then
                Label9.Text = ""
            End If
            If RadioButton2.Checked Then
                Label10.Text = ""
            End If

        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub SplitContainer5_Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer5.Panel1.Paint

    End Sub

    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click

    End Sub

    ''' <summary>
    ''' Writes the checked books of CheckedListBox1, in list order, as one new book named TextBox3
    ''' inside Label10\TextBox1. Pages, Index, Text and Memo lines are numbered on from 1 across all
    ''' books. Map lines marked with "*" are shifted by the pages already written.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ic3, icx, imt, kaisu, ikaimax, ic1, icc, ic2, ic2t, icct, ipsu, ia1, j4, ic4, ic7, ip, ic5, ic6, ic3t, icou, ik, i2, j As Integer
        Dim spl3(5000) As String
        Dim spl, spl2, spl1 As String()
        Dim fo As String
        Dim s As String
        Dim Indextx, Texttx, Memotx, maptx, selectf As String
        Dim strc As String
        Dim Idtx() As String
        Dim jpgX As String
        Dim FullPathText As String
        Dim namA, namc As String
        Dim suuji As Single
        Dim f As System.IO.FileInfo
        namA = ""
        imt = 0
        Label3.ForeColor = Color.Black
        Label4.ForeColor = Color.Black
        Label5.ForeColor = Color.Black
        ' The checks stop at the first missing input and mark its label red.
        If RadioButton2.Checked = False Then
            MsgBox("統合先の書籍フォルダー名をチェックしてください。")
            Label3.ForeColor = Color.Red
            Exit Sub
        End If
        If TextBox3.Text = "" Then
            MsgBox("書籍名を入力してください。")
            Label5.ForeColor = Color.Red
            Exit Sub
        End If
        If TextBox1.Text = "" Then
            MsgBox("追加するフォルダー名を入力してください。")
            Label11.ForeColor = Color.Red
            Exit Sub
        End If
        If Label9.Text = "" Then
            MsgBox("書庫フォルダーを選択してください。")
            Label4.ForeColor = Color.Red
            Exit Sub
        End If

        Dim sys6 As Integer
        If TextBox1.Text <> "" Then
            ' An existing folder of that name is deleted with all its contents and then recreated
            ' empty.
            selectfo = Label10.Text & "\" & TextBox1.Text
            selectfo2 = selectfo & "\"
            If System.IO.Directory.Exists(selectfo2) Then
                System.IO.Directory.Delete(selectfo2, True)
            End If
            System.IO.Directory.CreateDirectory(selectfo2)
        End If
        fo = Label10.Text & "\" & TextBox1.Text & "\" & TextBox3.Text
        Indexnam1 = fo & "_Index.txt"
        Kaisetunam1 = fo & "_Text.txt"
        Memonam1 = fo & "_Memo.txt"

        ' The three output files are overwritten, use Shift_JIS, stay open across every book, and
        ' are closed after the loop.
        Dim writerIndex As New System.IO.StreamWriter(Indexnam1, False, System.Text.Encoding.GetEncoding("shift_jis"))
        Dim writerkaiset As New System.IO.StreamWriter(Kaisetunam1, False, System.Text.Encoding.GetEncoding("shift_jis"))
        Dim writerMemo As New System.IO.StreamWriter(Memonam1, False, System.Text.Encoding.GetEncoding("shift_jis"))
        ' ia1 is the next output page number. It starts at 1 and rises by one for each page copied
        ' from any book.
        ia1 = 1


        ' Me.ic4 is the item count from ListFolderItems or Button3. The local ic4 is the item
        ' index, which must match foname(ic4) and foname2(ic4).
        For ic4 = 0 To Me.ic4 - 1

            If CheckedListBox1.GetItemChecked(ic4) = True Then
                Dim kais1, jpg, pdf As String
                Dim tex2 As String()
                Dim fols As New System.IO.DirectoryInfo(foname(ic4) & "\")
                ic5 = 0
                ic6 = 0
                kais1 = ""
                FullPathText = ""

                ' Finds the book's map and its prefix, the text before the first "_" of the
                ' _Text.txt name. ic2 becomes the line count of prefix_Index.txt, which is taken
                ' as the page count.
                For Each f In fols.GetFiles()
                    finame(nofi) = f.Name
                    nofi = nofi + 1
                    ic3 = InStr(f.Name, "_Text.txt")
                    If InStr(f.Name, "_map.csv") > 0 Then
                        ic6 = 1
                        FullPathmap = foname(ic4) & "\" & f.Name
                    End If

                    If ic3 >= 1 Then
                        ic5 = 1
                        tex2 = Split(f.Name, "_")
                        ic2 = 0
                        FullPathIndex = foname(ic4) & "\" & tex2(0) & "_Index.txt"
                        FullPathText = foname(ic4) & "\" & tex2(0)
                        namA = tex2(0)
                        Dim readerIndex As New System.IO.StreamReader(FullPathIndex, System.Text.Encoding.GetEncoding("Shift-JIS"))
                        '各行を最後まで処理する
                        Do While Not readerIndex.EndOfStream
                            'ファイルを 1 行ずつ読み込む
                            strc = readerIndex.ReadLine()
                            ic2 = ic2 + 1
                        Loop
                        readerIndex.Close()
                    End If


                Next
                ' A map in item 0 is copied whole. Later maps are appended with the first field of
                ' "*" lines raised by ia1 - 1, the pages already written, so with ia1 21 field "3"
                ' becomes "23". The append-mode writer creates the file if it is missing.
                If ic6 >= 1 Then
                    '地図ファイル処理

                    If imt = 0 And ic4 = 0 Then
                        maptx = fo & "_map.csv"
                        System.IO.File.Copy(FullPathmap, maptx, True)
                        imt = 1
                    Else
                        imt = 1
                        maptx = fo & "_map.csv"

                        '　フォルダーを追加する場合の処理
                        Dim readeradd As New System.IO.StreamReader(FullPathmap, System.Text.Encoding.GetEncoding("shift_jis"))
                        Dim writeradd As New System.IO.StreamWriter(maptx, True, System.Text.Encoding.GetEncoding("shift_jis"))
                        Do While Not readeradd.EndOfStream
                            'ファイルを 1 行ずつ読み込む
                            Dim line As String = readeradd.ReadLine
                            jc1 = InStrRev(line, "*")
                            If jc1 > 0 Then
                                Dim spls1() As String = Split(line, ",")
                                ' With late binding, the numeric text in spls1(0) is added as a
                                ' number. The rest of the line from its first comma is kept
                                ' unchanged.
                                ic1 = spls1(0) + ia1 - 1
                                ip = line.IndexOf(",")
                                strc = ic1 & line.Substring(ip)
                                writeradd.WriteLine(strc)
                            Else
                                writeradd.WriteLine(line)
                            End If
                        Loop
                        writeradd.Close()
                        readeradd.Close()
                    End If
                End If
                ' Setting ic5 to 1 makes the block below run for every checked item.
                ic5 = 1
                'ファイルコピー
                If ic5 = 1 Then

                    Label6.Visible = True
                    Label6.Text = "書籍の統合中です"

                    '主処理（書籍の統合を行う）
                    icc = ia1

                    ' Copies page j to fo_ia1 with its extension. pdf wins when both files exist.
                    ' For a second book of 3 pages after a first book of 5, ia1 runs 6 to 8. spl3
                    ' keeps each source path for the Memo lines.
                    For j = 1 To ic2
                        jpg = FullPathText & "_" & j & ".jpg"
                        pdf = FullPathText & "_" & j & ".pdf"
                        If System.IO.File.Exists(jpg) Then
                            kais1 = "jpg"
                        End If
                        If System.IO.File.Exists(pdf) Then
                            kais1 = "pdf"
                        End If
                        Indextx = FullPathText & "_" & j & "." & kais1
                        strc = fo & "_" & ia1 & "." & kais1
                        spl3(j) = Indextx
                        System.IO.File.Copy(Indextx, strc, True)
                        ia1 = ia1 + 1

                    Next

                    'テキスト
                    icou = 0
                    ' The three readers advance together, one line each per pass, and the Index
                    ' file decides when to stop.
                    FullPathIndex = FullPathText & "_Index.txt"
                    Dim readerIndex As New System.IO.StreamReader(FullPathIndex, System.Text.Encoding.GetEncoding("Shift-JIS"))
                    FullPathIndex = FullPathText & "_Text.txt"
                    Dim readerkaiset As New System.IO.StreamReader(FullPathIndex, System.Text.Encoding.GetEncoding("Shift-JIS"))
                    FullPathIndex = FullPathText & "_Memo.txt"
                    Dim readerMemo As New System.IO.StreamReader(FullPathIndex, System.Text.Encoding.GetEncoding("Shift-JIS"))
                    '各行を最後まで処理する
                    Do While Not readerIndex.EndOfStream
                        'ファイルを 1 行ずつ読み込む
                        strc = readerIndex.ReadLine()
                        Texttx = readerkaiset.ReadLine()
                        Memotx = readerMemo.ReadLine()

                        '先頭に通し番号を修正
                        If icou < 9 Then
                            strc = strc.Substring(1)
                            Memotx = Memotx.Substring(1)
                            If CheckBox1.Checked = False Then
                                Texttx = Texttx.Substring(1)
                            End If
                        Else
                            If icou < 99 Then
                                strc = strc.Substring(2)
                                Memotx = Memotx.Substring(2)
                                If CheckBox1.Checked = False Then
                                    Texttx = Texttx.Substring(2)
                                End If
                            Else
                                If icou < 999 Then
                                    strc = strc.Substring(3)
                                    Memotx = Memotx.Substring(3)
                                    If CheckBox1.Checked = False Then
                                        Texttx = Texttx.Substring(3)
                                    End If
                                Else
                                    If icou < 9999 Then
                                        strc = strc.Substring(4)
                                        Memotx = Memotx.Substring(4)
                                        If CheckBox1.Checked = False Then
                                            Texttx = Texttx.Substring(4)
                                        End If
                                    Else
                                        strc = strc.Substring(5)
                                        Memotx = Memotx.Substring(5)
                                        If CheckBox1.Checked = False Then
                                            Texttx = Texttx.Substring(5)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        ' New number for this line. With icc 6 and icou 2, the line is numbered 8.
                        sys6 = icc + icou
                        strc = sys6 & strc
                        writerIndex.WriteLine(strc)
                        If CheckBox1.Checked = True Then
                            ' With CheckBox1 checked, the Text line keeps its own leading number
                            ' and gains the source folder and prefix.
                            Texttx = sys6 & "&" & foname2(ic4) & "\" & namA & "_" & Texttx
                        Else
                            Texttx = sys6 & Texttx
                        End If
                        writerkaiset.WriteLine(Texttx)
                        '20150417 書籍名は、00001などに変更
                        Memotx = sys6 & "&orig.3@" & spl3(icou + 1) & Memotx
                        writerMemo.WriteLine(Memotx)
                        icou = icou + 1

                    Loop
                    readerIndex.Close()
                    readerkaiset.Close()
                    readerMemo.Close()
                End If
            End If
        Next ic4

        writerIndex.Close()
        writerkaiset.Close()
        writerMemo.Close()
        Label6.Visible = True

        Label6.Size = New Size(200, 16)
        Label6.Location = New Point(88, Label6.Height)
        ' sys6 is the number of the last line written, which the message shows as the file count.
        Label6.Text = sys6 & "ファイルの新規書籍を　" & fo & "　に作成しました。"
        fo = Label10.Text & "\" & TextBox1.Text & "\"
        ListBox1.Visible = True
        ListBox1.Size = New Size(566, 400)
        CheckedListBox1.Visible = False
        ' Shows the new book's files in ListBox1 in place of the checked list.
        ListFolderItems2(fo)
        Label2.Text = "新規書籍　" & fo & "　のファイルの一覧"
        Button1.Visible = False
        Button4.Visible = False
    End Sub

    ''' <summary>
    ''' The handlers without a Handles clause are not wired to any control event in this class.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    '構想中
    Private Sub SplitContainer1_Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer1.Panel1.Paint

    End Sub

    Private Sub CheckedListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBox1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Rebuilds CheckedListBox1 with only the "&amp;" folders, sorted by kc2 and then kc3. It sets
    ''' foname, foname2 and ic4 so that Button1 merges them in the new order.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        CheckedListBox1.Items.Clear()
        Dim kv1, kv2, kv3 As Integer
        Dim ic1 As Integer = 0
        Dim ic2 As Integer = 0
        ' Passing a String to Char.IsDigit converts it to its first character, so "10" counts as
        ' numeric. A single non-digit makes ic1 1, and all kc2 keys are then compared as text.
        For i = 1 To kc - 1
            If Char.IsDigit(kc2(i)) Then
            Else
                ic1 = 1
            End If
        Next
        For i = 1 To kc - 1
            If Char.IsDigit(kc3(i)) Then
            Else
                ic2 = 1
            End If
        Next
        ' Exchange sort on kc1. Each later slot j is compared with slot i, and the two are swapped
        ' when out of order. As numbers "9" comes before "10", while as text "10" comes before
        ' "9". Equal kc2 keys fall back to kc3, compared by the same rule using ic2.
        For i = 1 To kc - 2
            For j = i + 1 To kc - 1
                kv1 = kc1(i)
                kv2 = kc1(j)
                If ic1 = 0 Then
                    If Integer.Parse(kc2(kv1)) > Integer.Parse(kc2(kv2)) Then
                        kc1(i) = kv2
                        kc1(j) = kv1
                    End If

                    If Integer.Parse(kc2(kv1)) = Integer.Parse(kc2(kv2)) Then


                        If ic2 = 0 Then
                            If Integer.Parse(kc3(kv1)) > Integer.Parse(kc3(kv2)) Then
                                kc1(i) = kv2
                                kc1(j) = kv1
                            End If
                        Else
                            If kc3(kv1) > kc3(kv2) Then
                                kc1(i) = kv2
                                kc1(j) = kv1
                            End If
                        End If

                    End If
                End If

                If ic1 = 1 Then
                    If kc2(kv1) > kc2(kv2) Then
                        kc1(i) = kv2
                        kc1(j) = kv1
                    End If

                    If kc2(kv1) = kc2(kv2) Then
                        If ic2 = 0 Then
                            If Integer.Parse(kc3(kv1)) > Integer.Parse(kc3(kv2)) Then
                                kc1(i) = kv2
                                kc1(j) = kv1
                            End If
                        Else
                            If kc3(kv1) > kc3(kv2) Then
                                kc1(i) = kv2
                                kc1(j) = kv1
                            End If
                        End If
                    End If

                End If


            Next
        Next

        For i = 1 To kc - 1
            kv3 = kc1(i)
            CheckedListBox1.Items.Add((fo2(kv3)))
            ' The check list is 0-based while kc1 is 1-based. The merge reads the books in the
            ' order and with the marks of this list.
            CheckedListBox1.SetItemChecked(i - 1, True)
            ' Paths are rebuilt from Label9, so it must still hold the library folder that
            ' ListFolderItems listed.
            foname(i - 1) = Label9.Text & "\" & fo2(kv3)
            foname2(i - 1) = fo2(kv3)
        Next i
        ic4 = kc - 1

    End Sub

    ''' <summary>
    ''' Resets the form for merging and clears both folder labels, so folders must be chosen again.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        Label4.Visible = True
        Label6.Visible = False

        Label2.Visible = True
        Label12.Visible = False
        Label7.Visible = True
        Button3.Visible = False
        ListBox1.Visible = False
        CheckedListBox1.Visible = True
        Button1.Visible = True
        Button4.Visible = False
        RadioButton1.Visible = True
        RadioButton2.Visible = True
        TextBox1.Visible = True
        TextBox3.Visible = True
        Label4.Text = "統合する書庫フォルダー名"
        Label3.Text = "統合先の書籍フォルダー名"
        Label8.Text = "書籍フォルダーの統合"
        Label2.Text = "書籍フォルダーの一覧"
        Label7.Text = "統合する書籍にチェックを"
        Label9.Text = ""
        Label10.Text = ""
        CheckBox1.Visible = False
        Label5.Visible = True
        Label11.Visible = True
        CheckedListBox1.Size = New Size(566, 400)
    End Sub

    ''' <summary>
    ''' Resets the form for appending. astep 0 keeps ListBox2 free of new-page marks until Button4
    ''' runs.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        Button1.Visible = False
        Label4.Visible = True

        Label6.Visible = False

        Label2.Visible = True
        Label7.Visible = False
        Button3.Visible = False
        Button1.Visible = False
        Label9.Visible = True
        Label10.Visible = True
        CheckedListBox1.Visible = False
        ListBox1.Visible = True
        ListBox1.Width = 464
        ListBox1.Height = 400
        RadioButton1.Visible = True
        RadioButton2.Visible = True
        TextBox1.Visible = False
        TextBox3.Visible = False
        Label4.Text = "追加する書籍フォルダー名"
        Label3.Text = "追加先の書籍フォルダー名"
        Label2.Text = "追加する書籍フォルダー"
        Label12.Visible = False
        Label8.Text = "書籍フォルダーの追加"
        Label7.Text = ""
        Label9.Text = ""
        Label10.Text = ""
        CheckBox1.Visible = False
        Label5.Visible = False
        Label11.Visible = False
        Button4.Location = New Point(681, 28)
        ListBox2.Size = New Size(275, 400)
        ListBox1.Size = New Size(275, 400)
        astep = 0
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
    End Sub

    ''' <summary>
    ''' Appends the book in Label9 to the book in Label10. Source Index, Text and Memo lines are
    ''' renumbered after the target's line count and appended, page files are copied under the next
    ''' numbers, and "*" map lines are shifted the same way.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim ic3, ic3t, ipsu, ia1, j4, ic1, ic2, ic4, ic5, ic7, icx, ip, j As Integer
        Dim icou As Integer
        Dim spl(), spl2() As String
        Dim spl3(5000) As String
        Dim fo, fo2, selectf As String
        Dim i10 As Integer
        Dim Indextx As String
        Dim folder1, folder2 As String
        Dim jpg, pdf As String
        Dim kaisu As String
        Dim Orignam As String
        Dim nam, namt As String
        Dim spl1() As String
        Dim enc As System.Text.Encoding
        Dim suuji As Single
        Dim strc As String
        Dim mapfil2 As String
        Dim mapfil, line, mapfil4 As String
        Dim spls1 As String()
        Dim jc4 As Integer
        astep = 1
        Dim strb As String
        Dim icmap1, icmap2 As Integer
        Dim strbs As String
        icmap1 = 0
        icmap2 = 0

        folder2 = Label10.Text '追加先
        folder1 = Label9.Text  '追加する元フォルダー
        'galであるかを調べる(追加先)
        Dim di1 As New System.IO.DirectoryInfo(folder2 & "\")
        ' The target book prefix fo2 is the part before the first "_" of its _Text.txt name.
        For Each fi1 As System.IO.FileInfo In di1.GetFiles()
            ip = InStr(fi1.Name, "_Text.txt")
            If ip >= 1 Then
                spl = Split(fi1.Name, "_")
                fo2 = spl(0)
            End If
            '地図ファイルを追加する場合
            If InStr(fi1.Name, "_map.csv") > 0 Then
                icmap2 = 1
            End If

        Next fi1
        'galであるかを調べる(追加する元フォルダー)
        Dim di3 As New System.IO.DirectoryInfo(folder1 & "\")
        ' Same scan of the source folder, which also keeps the path of its map.
        For Each fi1 As System.IO.FileInfo In di3.GetFiles()
            ip = InStr(fi1.Name, "_Text.txt")
            If ip >= 1 Then
                spl = Split(fi1.Name, "_")
                fo = spl(0)
            End If
            '地図ファイルを追加する場合
            If InStr(fi1.Name, "_map.csv") > 0 Then
                icmap1 = 1

                mapfil2 = folder1 & "\" & fi1.Name

            End If

        Next fi1


        ' Counts the target's Index lines, which gives the page number offset ic2 for everything
        ' appended below.
        ic2 = 0
        FullPathIndex = folder2 & "\" & fo2 & "_Index.txt"
        Dim readerIndex As New System.IO.StreamReader(FullPathIndex, System.Text.Encoding.GetEncoding("Shift-JIS"))
        '各行を最後まで処理する
        Do While Not readerIndex.EndOfStream
            'ファイルを 1 行ずつ読み込む
            strb = readerIndex.ReadLine()
            ic2 = ic2 + 1
        Loop
        readerIndex.Close()
        addno = ic2
        ic4 = 0
        ' Source map lines are appended to the target's map. The append-mode writer creates it
        ' when the target has none.
        If icmap1 >= 1 Then
            Dim reader As New System.IO.StreamReader(mapfil2, System.Text.Encoding.GetEncoding("shift_jis"))
            mapfil4 = folder2 & "\" & fo2 & "_map.csv"
            Dim writer2 As New System.IO.StreamWriter(mapfil4, True, System.Text.Encoding.GetEncoding("shift_jis"))
            Do While Not reader.EndOfStream
                'ファイルを 1 行ずつ読み込む
                line = reader.ReadLine
                jc1 = InStrRev(line, "*")
                If jc1 > 0 Then

                    spls1 = Split(line, ",")
                    ' The source map's first field is shifted by the target's entry count, as the
                    ' pages are. For example, with ic2 30, field 3 becomes 33.
                    ic1 = spls1(0) + ic2
                    ia1 = line.IndexOf(",")
                    mapfil2 = ic1 & line.Substring(ia1)
                    writer2.WriteLine(mapfil2)
                Else
                    writer2.WriteLine(line)
                End If
            Loop
            writer2.Close()


            reader.Close()
        End If

        'ここから追加元フォルダー（既存）内を追加先（新規又は既存）へ書籍フォルダーの統合を行う

        enc = System.Text.Encoding.GetEncoding("shift_jis")  '保存するときの文字コード
        Indextx = folder1 & "\" & fo & "_Index.txt"
        Dim reader1 As New System.IO.StreamReader(Indextx, System.Text.Encoding.GetEncoding("Shift-JIS"))


        '各行を最後まで処理する
        Do While Not reader1.EndOfStream
            ' vbCrLf is restored because File.AppendAllText adds no line break.
            line = reader1.ReadLine() & vbCrLf 'ファイルを 1 行ずつ読み込む
            ic4 = ic4 + 1
            ' Gives the digit count of ic4: 12 + 0.1 becomes "12.1", the "." is at position 3, so
            ' jc4 is 2. That many leading characters, the old number, are removed.
            suuji = ic4 + 0.1
            jc4 = InStr(suuji, ".") - 1
            line = line.Remove(0, jc4)


            ' + binds tighter than &, so the sum is prefixed. With ic2 30, source line "5abc"
            ' becomes "35abc".
            line = ic4 + ic2 & line
            ' FullPathIndex still holds the target Index path set before the count.
            IO.File.AppendAllText(FullPathIndex, line, enc)
        Loop
        Indextx = vbCrLf
        reader1.Close()

        FullPathIndex = folder2 & "\" & fo2 & "_Text.txt"

        ic4 = 0
        Indextx = folder1 & "\" & fo & "_Text.txt"
        Dim reader4 As New System.IO.StreamReader(Indextx, System.Text.Encoding.GetEncoding("Shift-JIS"))
        '追加する書籍名のテキストを追加する元フォルダーの中から追加先フォルダーへコピー
        Do While Not reader4.EndOfStream
            'ファイルを 1 行ずつ読み込む
            line = reader4.ReadLine() & vbCrLf

            ic4 = ic4 + 1

            suuji = ic4 + 0.1
            jc4 = InStr(suuji, ".") - 1
            line = line.Remove(0, jc4)
            line = ic4 + ic2 & line
            IO.File.AppendAllText(FullPathIndex, line, enc)
        Loop
        Indextx = vbCrLf
        reader4.Close()

        ' origno keeps the source page count.
        origno = ic4 '追加元のフォルダに有るオリジナルの保管を確認する
        Dim ic_ As Integer
        ic_ = ic2
        '追加する書籍名の画像を追加する元フォルダーの中から追加先フォルダーへコピー
        For j = 1 To ic4


            jpg = folder1 & "\" & fo & "_" & j & ".jpg"
            pdf = folder1 & "\" & fo & "_" & j & ".pdf"
            If System.IO.File.Exists(jpg) Then
                kaisu = "jpg"
            End If
            If System.IO.File.Exists(pdf) Then
                kaisu = "pdf"
            End If
            ic_ = ic_ + 1
            Indextx = folder1 & "\" & fo & "_" & j & "." & kaisu
            strb = folder2 & "\" & fo2 & "_" & ic_ & "." & kaisu
            spl3(j) = Indextx
            System.IO.File.Copy(Indextx, strb, True)
        Next


        FullPathIndex = folder2 & "\" & fo2 & "_Memo.txt"
        ic4 = 0
        Indextx = folder1 & "\" & fo & "_Memo.txt"
        Dim reader5 As New System.IO.StreamReader(Indextx, System.Text.Encoding.GetEncoding("Shift-JIS"))
        Do While Not reader5.EndOfStream
            'ファイルを 1 行ずつ読み込む
            line = reader5.ReadLine & vbCrLf

            ic4 = ic4 + 1
            suuji = ic4 + 0.1
            jc4 = InStr(suuji, ".") - 1
            '20150417 書籍名は、00001などに変更
            line = "&orig.3@" & spl3(ic4) & line.Remove(0, jc4)
            line = ic4 + ic2 & line
            IO.File.AppendAllText(FullPathIndex, line, enc)
        Loop
        Indextx = vbCrLf
        reader5.Close()
        ' With astep now 1 and RadioButton2 checked, the refreshed target list marks the appended
        ' pages numbered above addno.
        ListFolderItems2(folder2)
        Label2.Text = "追加する書籍フォルダー"
        Button4.Visible = False
        Label10.Text = folder2

    End Sub

    ''' <summary>
    ''' Keeps istep in step with the side chosen. In add mode, choosing the target side shows
    ''' ListBox2 and Button4.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            istep = 2
        Else
            istep = 1
        End If
        If RadioButton3.Checked = True Then
            Button1.Visible = True
        End If
        If RadioButton4.Checked = True Then
            ListBox2.Visible = True
            Button4.Visible = True
            Label12.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of RadioButton2_CheckedChanged_1 for the source side.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            istep = 1
        Else
            istep = 2
        End If
    End Sub

    ''' <summary>
    ''' The book name follows the folder name, so any edit here overwrites TextBox3.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        TextBox3.Text = TextBox1.Text
    End Sub

    ''' <summary>
    ''' Custom drawing for ListBox2. Items that ListFolderItems2 prefixed with "ん" are drawn in blue
    ''' without that character, and other items use the list's foreground colour.
    ''' </summary>
    Private Sub ListBox2_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListBox2.DrawItem
        '項目がない時は何もしない
        If e.Index = -1 Then
            Return
        End If

        '背景を描く
        e.DrawBackground()

        'フォントの色と表示する文字列をとりあえずデフォルトに設定
        Dim fontBrush As Brush
        Dim s As String = ListBox2.GetItemText(ListBox2.Items(e.Index))
        Dim sc As String = s.Substring(0, 1)
        '文字列の最初の文字が「ん」だったら
        If sc = "ん" Then
            'フォントの色を変える
            fontBrush = Brushes.Blue
            '文字列の先頭の文字は表示しない
            s = s.Substring(1)
        Else
            '上記以外の場合はコントロールの前景色を使う
            fontBrush = New SolidBrush(e.ForeColor)
        End If
        '項目を描く
        e.Graphics.DrawString(s, e.Font, fontBrush, New RectangleF(e.Bounds.X, _
            e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
        ' Only the brush created here is disposed. Brushes.Blue is a shared system brush.
        If sc <> "ん" Then fontBrush.Dispose()
        'フォーカスを表す四角形を描く
        e.DrawFocusRectangle()
    End Sub
End Class
