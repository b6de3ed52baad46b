''' <summary>
''' Lets the user pick a folder from a drive and folder tree that grows as nodes are selected, and
''' lists that folder's Index, Text and Memo files followed by its numbered PDF and JPEG pages,
''' sorted by page number, as checked items. Selecting a node stores the path in selectfo, Label6
''' and Foldername, which the copy and ordering routines read later, and Button1 closes the form
''' with DialogResult.OK. Scrapbook copies the pages described by pgn, filefromname, ftype and nohit
''' into the selected folder under new numbers, and creates or extends that folder's _Orig, _Index,
''' _Text and _Memo files. OrderFile2 then orders the Orig list by name prefix and number, rewrites
''' the three text files in that order and renames the page files to match. Both depend on fields
''' set beforehand, such as Orignam, EBname, EBnam and Foldername.
''' </summary>
Public Class Form22


    ''' <summary>
    ''' Public fields that code outside the form can read and write; within this form Scrapbook sets
    ''' instr2 and instr4 and reads instr5, and OrderFile2 sets instr3 to a page file's extension.
    ''' </summary>
    Public instr1 As String
    Public instr2 As String
    Public instr3 As String
    Public instr4 As String
    Public instr5 As String
    Public instr7 As String

    Dim Sorter As FileSorter

    Dim FullPath As String
    Dim FullPathIndex As String
    Dim FullPathText As String
    Dim FullPathMemo As String

    Dim stra As String
    Dim strb As String
    Dim EBnam As String
    Dim selectfo As String
    Dim selectfo2 As String
    Dim selectfo3 As String
    ''' <summary>
    ''' Filled by ListFolderItems2 with subfolder names, growing one slot at a time once full;
    ''' finame holds that listing's file names.
    ''' </summary>
    Dim foname(1000) As String
    Dim finame(20000) As String
    ''' <summary>
    ''' After a listing, nofi is the number of items in CheckedListBox1, and Button3 unchecks
    ''' exactly that many.
    ''' </summary>
    Dim nofo As Integer
    Dim nofi As Integer
    Dim ip As Integer
    Dim flag1 As Integer
    Dim flag2 As Integer
    Dim flag3 As Integer
    Dim Indexnam As String
    Dim Kaisetunam As String
    Dim Memonam As String
    Dim Indexnam1 As String
    Dim Kaisetunam1 As String
    Dim Memonam1 As String
    Dim Orignam As String
    Dim i As Integer
    Dim j As Integer


    ' 追加する別の場所にあるOrigindexに属するファイルをコピーする場合
    Dim jc1 As Integer
    ''' <summary>
    ''' od2 is the number of leading Orig entries that OrderFile2 leaves in place; od1, od3 and od4
    ''' are set inside OrderFile2.
    ''' </summary>
    Dim od1 As Integer
    Dim od2 As Integer

    Dim od3 As Integer
    Dim od4 As Integer
    Dim od42 As Integer
    Dim inText As String
    Dim strText(1000000) As String
    Dim strocr As String
    Dim keyw2 As String


    Dim pcc As Integer
    ''' <summary>
    ''' Entries 1..nohit of pgn are the source page numbers to import, and entry k of filefromname
    ''' and ftype gives the same page's source path and extension.
    ''' </summary>
    Dim pgn(10000) As Integer
    Dim nohit As Integer
    ''' <summary>
    ''' Running counters for copied file numbers and index numbers in Scrapbook's new-index case;
    ''' they start at 0 with the form and are never reset.
    ''' </summary>
    Dim ito As Integer
    Dim jto As Integer
    ''' <summary>
    ''' Page count left by the last Scrapbook append or OrderFile2 run.
    ''' </summary>
    Dim totalp As Integer
    Dim EBname As String
    ''' <summary>
    ''' Folder last listed by ListFolderItems; OrderFile2 reads and renames files in it.
    ''' </summary>
    Dim Foldername As String
    Dim filefromname(1000) As String
    Dim ftype(1000) As String


    ''' <summary>
    ''' The list is cleared and hidden after ShowDriveNodes, so any listing made while the C drive
    ''' node was being selected is discarded and only the tree shows at startup.
    ''' </summary>
    Private Sub Form22_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Button1.Visible = True
        Button3.Visible = False

        Label4.Visible = True
        Label6.Visible = True
        Label6.Text = ""
        ShowDriveNodes()

        CheckedListBox1.Items.Clear()
        CheckedListBox1.Visible = False
        Label2.Visible = False
        Label5.Visible = False
        Label7.Visible = False
        flag3 = 0

    End Sub

    ''' <summary>
    ''' Adds one root node per logical drive; "C:\" becomes "C:", so node FullPath values joined by
    ''' the tree's separator give paths such as "C:\Docs". Only the C drive node is selected, and
    ''' child folders are added later, node by node, as they are selected.
    ''' </summary>
    Private Sub ShowDriveNodes()
        For Each DriveLetter As String In IO.Directory.GetLogicalDrives()
            Dim Node As New TreeNode(DriveLetter.Replace("\", "").TrimEnd("/"c), 0, 1)
            tvFolders.Nodes.Add(Node)
            If DriveLetter.Substring(0, 1) = "C" Then
                tvFolders.SelectedNode = Node
                Node.Collapse()
            End If
        Next DriveLetter
    End Sub

    ''' <summary>
    ''' Adds one level of child folder nodes built from ParentNode.FullPath. Any failure to read the
    ''' folder, such as denied access, is swallowed and leaves the node childless, so the next
    ''' selection of that node tries again.
    ''' </summary>
    Private Sub AddSubNodes(ByVal ParentNode As TreeNode)
        Try
            Dim FolderList As New IO.DirectoryInfo(ParentNode.FullPath & "\")
            For Each FolderInfo As IO.DirectoryInfo In FolderList.GetDirectories()
                Dim Node As New TreeNode(FolderInfo.Name, 0, 1)
                ParentNode.Nodes.Add(Node)
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tvFolders_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvFolders.AfterSelect
        Button1.Visible = True
        Label4.Visible = True
        Label6.Visible = True
        TextBox1.Text = ""

        ' Children are loaded on first selection only; a node that already has children is not
        ' rescanned, so folders created later do not appear under it.
        If e.Node.GetNodeCount(False) = 0 Then AddSubNodes(e.Node)
        Label1.Text = "選択フォルダー名：" & e.Node.FullPath
        Label6.Text = e.Node.FullPath
        ' Full path of the selected node; Scrapbook builds instr2 from it.
        selectfo = e.Node.FullPath

        Dim targetPath As String = selectfo
        ' Runs after the subfolder scan, so a drive that is not ready still gets its empty, failed
        ' scan first; Directory.Exists returns False for such a drive.
        If (System.IO.Directory.Exists(targetPath & "\") = False) Then
            'ドライブの準備ができていない場合は、メッセージを表示して終了
            System.Windows.Forms.MessageBox.Show(targetPath & " ドライブは準備ができていません")
            Exit Sub
        End If

        ' Each InStr gives 0 when its name is absent, so the sum is positive if any of these names
        ' appears anywhere in the path; for example "D:\MyUsers\scan" contains "Users" and is
        ' refused just like "C:\Windows".
        Dim ics01 As Integer = InStr(selectfo, "Documents and Settings") + InStr(selectfo, "Program Files") + InStr(selectfo, "Windows") + InStr(selectfo, "Recycle.Bin") + InStr(selectfo, "PerfLogs") + InStr(selectfo, "System Volume Information") + InStr(selectfo, "ProgramData") + InStr(selectfo, "Users")
        If ics01 < 1 Then
            ListFolderItems(e.Node.FullPath) 'リスト・ボックスを初期化
        Else
            CheckedListBox1.Items.Clear()
            MsgBox("このフォルダのファイル一覧は、表示しません。")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the checked list for FolderPath: Index, Text and Memo files come first in the order
    ''' GetFiles returns them, then each PDF or JPEG whose second "_" field is numeric, sorted by
    ''' that number. Every item starts checked; FolderPath is kept in Foldername and the item count
    ''' in nofi and Label7.
    ''' </summary>
    Private Sub ListFolderItems(ByVal FolderPath As String)
        'フォルダ内のデータをListboxに表示
        Dim di As New IO.DirectoryInfo(FolderPath & "\")
        Dim iTab1 As Integer
        Dim fi As IO.FileInfo
        Dim df As IO.DirectoryInfo
        Dim str As String
        Dim strx() As String
        Dim stry() As String
        Dim strc() As String
        Dim i As Integer
        Dim j As Integer
        Dim cou As Integer
        Dim temp As Integer
        Dim ck1 As Integer
        Dim ck2 As Integer
        Dim ck3 As Integer
        Dim ck4 As Integer
        Dim ck5 As Integer
        Dim ick As Integer
        Dim nocou(1000) As Integer

        Dim nofofi(1000) As Integer
        Dim nochu(1000) As Integer
        Dim kake(100) As String
        Dim finamb(1000) As String
        nofo = 0
        nofi = 0
        cou = 1
        Label7.Visible = False
        flag2 = 0
        stra = ""
        strb = ""
        CheckedListBox1.Items.Clear()
        Dim s1 = ".pdf"
        Dim s2 = ".jpg"
        Dim s3 = "Index.txt"
        Dim s4 = "Text.txt"
        Dim s5 = "Memo.txt"

        Foldername = FolderPath

        For Each fi In di.GetFiles()
            ' strb collects every file name, each followed by "&", whether or not the file is
            ' listed.
            strb = strb & fi.Name & "&"
            ck1 = InStr(fi.Name, s1) 'PDFファイル
            ck2 = InStr(fi.Name, s2) 'JPEGファイル
            ck3 = InStr(fi.Name, s3) 'INDEXファイル
            ck4 = InStr(fi.Name, s4) 'TEXTファイル
            ck5 = InStr(fi.Name, s5) 'MEMOファイル
            ick = InStr(fi.Name, "_")
            ' InStr matches anywhere in the name, so "Vol1_Index.txt" qualifies and so does a name
            ' such as "Index.txt.bak".
            If ck3 > 0 Or ck4 > 0 Or ck5 > 0 Then
                CheckedListBox1.Items.Add(fi.Name)
                ' Items are only added here after the Clear above, so nofi is the index of the
                ' item just added.
                CheckedListBox1.SetItemCheckState(nofi, CheckState.Checked)
                CheckedListBox1.SelectedIndex = nofi
                nofi += 1
            End If
            If (ck1 > 0 Or ck2 > 0) AndAlso ick > 0 Then
                ' Only the text before the first "." and the field after the first "_" count:
                ' "Book_12.pdf" gives 12, while "Book_v2_3.pdf" gives "v2", which is not numeric,
                ' so that file is left out.
                strx = Split(fi.Name, ".")
                stry = Split(strx(0), "_")
                If IsNumeric(stry(1)) Then
                    ' Slots start at 1; nochu holds slot numbers that the sort below permutes,
                    ' leaving finamb and nocou in place.
                    finamb(cou) = fi.Name
                    nocou(cou) = CInt(stry(1))
                    nochu(cou) = cou
                    cou = cou + 1
                End If
            End If
        Next

        ' Exchange sort of nochu by page number. Example: read order Book_10.pdf, Book_2.jpg,
        ' Book_7.pdf gives nocou 10, 2, 7; nochu ends as 2, 3, 1, so the pages are listed as 2, 7,
        ' 10.
        For i = 1 To cou - 2
            For j = i To cou - 1
                ck1 = nochu(i)
                ck2 = nochu(j)
                If nocou(ck1) > nocou(ck2) Then
                    nochu(i) = ck2
                    nochu(j) = ck1
                End If
            Next
        Next

        For i = 1 To cou - 1
            ck1 = nochu(i)
            CheckedListBox1.Items.Add(finamb(ck1))
            CheckedListBox1.SetItemCheckState(nofi, CheckState.Checked)
            CheckedListBox1.SelectedIndex = nofi
            nofi += 1
        Next
        ' With nothing listed, the options and Button1 are hidden so the folder cannot be
        ' confirmed; selecting another node shows Button1 again.
        If nofi > 0 Then
            CheckedListBox1.Visible = True
            Label7.Text = nofi
            Button3.Visible = True
            Button1.Visible = True
            Label3.Visible = True
            Label4.Visible = True
            Label6.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True
            RadioButton3.Visible = True
            TextBox1.Visible = True
        Else
            Label3.Visible = False
            Label4.Visible = False
            Label6.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            RadioButton3.Visible = False
            Button1.Visible = False
            TextBox1.Visible = False
            CheckedListBox1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Lists the folder held in Foldername, not the FolderPath argument: subfolder names go to
    ''' foname and stra, and each file name to finame, strb and the list, unchecked. For each name
    ''' containing "Text.txt", EBname becomes the text before its first "_" and Foldername becomes
    ''' FolderPath, so a later call reads the new folder.
    ''' </summary>
    Private Sub ListFolderItems2(ByVal FolderPath As String)
        'フォルダ内のデータをListboxに表示
        Dim di As New IO.DirectoryInfo(Foldername & "\")
        Dim df As IO.DirectoryInfo
        Dim fi As IO.FileInfo
        Dim j As Integer
        Dim ck1 As Integer
        Dim s4 As String
        Dim s5 As String
        Dim s6 As String
        Dim strc() As String
        Dim strd() As String
        Dim ub1 As Integer
        Dim temp As Integer
        Dim i As Integer

        Dim kake(100) As String
        nofo = 0
        nofi = 0
        Label7.Visible = False
        stra = ""
        For Each df In di.GetDirectories
            stra = stra & df.Name & "&"
            If nofo > UBound(foname) Then ReDim Preserve foname(nofo)
            foname(nofo) = df.Name
            nofo = nofo + 1
        Next

        strb = ""
        CheckedListBox1.Items.Clear()
        s4 = "Text.txt"
        Label2.Visible = True
        CheckedListBox1.Visible = True
        For Each fi In di.GetFiles
            strb = strb & fi.Name & "&"
            finame(nofi) = fi.Name
            CheckedListBox1.Items.Add(fi.Name)
            ck1 = InStr(finame(nofi), s4)
            nofi = nofi + 1
            If ck1 > 0 Then 'Text.txtの場合
                ' The "\" split is applied to a bare file name, so strd normally has one element
                ' and EBname is just the prefix, e.g. "Vol1" from "Vol1_Text.txt".
                strc = Split(fi.Name, "_")
                strd = Split(strc(0), "\")
                ub1 = UBound(strd)
                EBname = strd(ub1)
                Foldername = FolderPath
            End If
        Next
    End Sub

    ''' <summary>
    ''' Closes without setting DialogResult, so a modal ShowDialog call returns Cancel, unlike
    ''' Button1.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub SplitContainer5_Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer5.Panel1.Paint

    End Sub

    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Copies the nohit pages described by pgn, filefromname and ftype into the target folder
    ''' selectfo2, and brings that folder's _Orig, _Index, _Text and _Memo files up to date. The
    ''' target's last path segment is the base name for all of them, e.g. target "D:\Books\Vol1"
    ''' gives "Vol1_3.pdf" and "Vol1_Index.txt". Which branch runs depends on whether the target
    ''' already has an _Index file.
    ''' </summary>
    Private Sub Scrapbook()

        '選択されたフォルダに属するファイルを階層的にコピーする場合

        Dim ctr1 As Integer
        Dim c1 As Integer
        Dim stra() As String
        Dim strb() As String
        Dim strh As String
        Dim strt As String
        Dim strk As String

        ' A non-empty TextBox1 names a new subfolder under the selected folder (CreateDirectory
        ' does nothing if it exists) and also becomes EBname, which OrderFile2 uses to find the
        ' text files.
        If TextBox1.Text <> "" Then
            selectfo2 = Label6.Text & "\" & TextBox1.Text
            System.IO.Directory.CreateDirectory(selectfo2)
            EBname = TextBox1.Text
        Else
            selectfo2 = Label6.Text
        End If

        Dim str1() As String
        Dim str2 As String
        Dim ub1 As Integer
        str1 = Split(instr2, "\")
        ub1 = UBound(str1)
        str2 = str1(ub1)

        Dim strc() As String
        Dim ffname As String
        strc = Split(selectfo2, "\")
        ub1 = UBound(strc)

        ' Index情報をコンテナであるフォルダに書き込む
        Dim i As Integer
        Dim j As Integer
        Dim ck1 As Integer
        Dim cnt As Integer
        Dim ck As Integer
        Dim nof As Integer
        Dim inst As String = ""
        Dim intt As String = ""
        Dim memt As String
        Dim fnam As String
        Dim sw1 As System.IO.StreamWriter
        Dim sw2 As System.IO.StreamWriter
        Dim sw3 As System.IO.StreamWriter
        Dim sw4 As System.IO.StreamWriter
        Dim sr1 As System.IO.StreamReader
        Dim sr2 As System.IO.StreamReader
        Dim sr3 As System.IO.StreamReader
        Dim sr4 As System.IO.StreamReader

        Dim c2 As Integer
        Dim kp() As String
        Dim pg As Integer
        Dim inst2 As String = ""
        Dim intt2 As String = ""
        Dim memt2 As String = ""
        Dim swa1 As String
        Dim swa2 As String
        Dim stemp As String
        Dim stextn As String
        Dim indexn As String
        Dim stext As String
        Dim sindex As String
        Dim sspace As String
        Dim sline As String
        Dim sw5 As System.IO.StreamWriter
        Dim sco As Integer
        Dim sx As Integer = 0
        Dim s1 As Integer
        Dim s2 As Integer
        Dim sr5 As System.IO.StreamReader
        Dim c3 As Integer
        Dim quo As Integer

        Indexnam1 = selectfo2 & "\" & strc(ub1) & "_Index.txt"
        selectfo3 = selectfo2 & "\" & EBnam

        Orignam = selectfo2 & "\" & strc(ub1) & "_Orig.txt"
        Indexnam1 = selectfo2 & "\" & strc(ub1) & "_Index.txt"
        Kaisetunam1 = selectfo2 & "\" & strc(ub1) & "_Text.txt"
        Memonam1 = selectfo2 & "\" & strc(ub1) & "_Memo.txt"


        If System.IO.File.Exists(Indexnam1) Then
            ' もし追加のフォルダがすでにindexを含んでいるなら
            'Origindexの末尾にインポートされたすべてだを加えるようにする。
            c1 = 1
            ' strh starts with a line feed so that each Orig line, the first included, sits
            ' between two line feeds, and the InStrRev tests below match whole names only:
            ' "Vol1_3.pdf" does not match inside "Vol1_13.pdf".
            strh = vbLf
            instr4 = nohit
            ' Path prefix of the source set; "_Index.txt", "_Text.txt" and "_Memo.txt" are
            ' appended to it below.
            instr2 = selectfo & "\" & EBnam


            ' すでに存在しているoriginindexの末尾にインポートされたfilenameを付け加えるようにする。

            Dim sr1o As System.IO.StreamReader = New System.IO.StreamReader( _
                                 Orignam, System.Text.Encoding.GetEncoding("Shift-JIS"))

            ' strh holds the Orig lines, each followed by a line feed, and is used only for
            ' whole-line substring tests. c1 ends as the line count.
            Do While sr1o.EndOfStream <> True
                strh = strh & sr1o.ReadLine() & vbLf
                c1 += 1
            Loop
            c1 = c1 - 1
            sr1o.Close()
            ' c2 continues numbering after the existing lines, so with 5 Orig lines the first
            ' newly copied page becomes base_6.ext.
            c2 = c1

            Dim swoc As System.IO.StreamWriter = New System.IO.StreamWriter( _
                     Orignam, True, System.Text.Encoding.GetEncoding("shift_jis"))

            ' A page whose source name (EBnam_page.ext) is already in Orig is skipped; a new one
            ' is copied, overwriting any file of that name, and its source name is appended to
            ' Orig. strh is not updated in this loop, so the index loop below makes the same skip
            ' decisions.
            For i = 0 To instr4 - 1
                pg = pgn(i + 1)
                fnam = EBnam & "_" & pg & "." & ftype(i + 1)
                cnt = InStrRev(strh, vbLf & fnam & vbLf)
                If cnt <= 0 Then
                    'コピー操作を行う
                    c2 = c2 + 1
                    ffname = selectfo2 & "\" & strc(ub1) & "_" & c2 & "." & ftype(i + 1)
                    System.IO.File.Copy(filefromname(i + 1), ffname, True)
                    Dim fnamc As String = EBnam & "_" & pg & "." & ftype(i + 1)
                    swoc.WriteLine(fnamc)
                End If
            Next

            ' すでに存在しているIndexファイルの末尾にファイル一覧を付け加えるようにする。
            sw1 = New System.IO.StreamWriter(Indexnam1, True, System.Text.Encoding.GetEncoding("shift_jis"))
            sw2 = New System.IO.StreamWriter(Kaisetunam1, True, System.Text.Encoding.GetEncoding("shift_jis"))
            sw3 = New System.IO.StreamWriter(Memonam1, True, System.Text.Encoding.GetEncoding("shift_jis"))

            'indexを入力情報から取る
            stra = Split(instr5, ",")
            i = 1
            FullPathIndex = instr2 & "_Index.txt"
            FullPathText = instr2 & "_Text.txt"
            FullPathMemo = instr2 & "_Memo.txt"
            sr1 = New System.IO.StreamReader(FullPathIndex, System.Text.Encoding.GetEncoding("Shift-JIS"))
            sr2 = New System.IO.StreamReader(FullPathText, System.Text.Encoding.GetEncoding("Shift-JIS"))
            sr3 = New System.IO.StreamReader(FullPathMemo, System.Text.Encoding.GetEncoding("Shift-JIS"))

            ' Index, Text and Memo are read in step; line i (counted from 1) is taken for each
            ' non-skipped page whose pgn equals i and written to all three files as
            ' "number&EBnam：line". A shorter Text or Memo file yields Nothing from ReadLine, which
            ' concatenates as empty text.
            ck = c1
            Do While sr1.EndOfStream <> True
                inst = sr1.ReadLine()
                intt = sr2.ReadLine()
                memt = sr3.ReadLine()
                For j = 0 To instr4 - 1
                    pg = pgn(j + 1)
                    fnam = EBnam & "_" & pg & "." & ftype(j + 1)
                    cnt = InStrRev(strh, vbLf & fnam & vbLf)
                    If cnt <= 0 Then
                        nof = pgn(j + 1)
                        If i = nof Then
                            ' ck starts at the old line count c1, so when pgn is ascending the
                            ' k-th line written here gets the same number as the k-th file copied
                            ' above.
                            ck = ck + 1
                            inst2 = ck & "&" & EBnam & "：" & inst
                            sw1.WriteLine(inst2)
                            intt2 = ck & "&" & EBnam & "：" & intt
                            sw2.WriteLine(intt2)
                            memt2 = ck & "&" & EBnam & "：" & memt
                            sw3.WriteLine(memt2)
                        End If
                    End If
                Next
                i = i + 1
            Loop
            sr1.Close()
            sr2.Close()
            sr3.Close()
            sw1.Close()
            sw2.Close()
            sw3.Close()

            swoc.Close()
            ' Old line count plus the number of index lines added.
            totalp = ck

            Exit Sub
        Else
            '追加しようとするフォルダがindexを含んでいないなら
            '追加しようとするファイルをOrigindexに新規に書き込む
            Orignam = selectfo2 & "\" & strc(ub1) & "_Orig.txt"
            ' False overwrites any existing Orig file, so the list starts afresh.
            Dim swor As System.IO.StreamWriter = New System.IO.StreamWriter( _
                     Orignam, False, System.Text.Encoding.GetEncoding("shift_jis"))

            instr4 = nohit
            instr2 = selectfo & "\" & EBnam
            For c1 = 0 To instr4 - 1
                pg = pgn(c1 + 1)
                ' ito is a form field that is only incremented here, so a second call on the same
                ' form continues numbering where the first stopped instead of at 1.
                ito = ito + 1
                ffname = selectfo2 & "\" & strc(ub1) & "_" & ito & "." & ftype(c1 + 1)
                System.IO.File.Copy(filefromname(c1 + 1), ffname, True)
                Dim fnama As String = EBnam & "_" & pg & "." & ftype(c1 + 1)
                ' Orig records the source name (EBnam_page.ext) while the copy gets the target
                ' base and ito; OrderFile2 parses each Orig line as prefix_number.ext.
                swor.WriteLine(fnama)
            Next


            Indexnam1 = selectfo2 & "\" & strc(ub1) & "_Index.txt"
            Kaisetunam1 = selectfo2 & "\" & strc(ub1) & "_Text.txt"
            Memonam1 = selectfo2 & "\" & strc(ub1) & "_Memo.txt"
            sw1 = New System.IO.StreamWriter(Indexnam1, False, System.Text.Encoding.GetEncoding("shift_jis"))
            sw2 = New System.IO.StreamWriter(Kaisetunam1, False, System.Text.Encoding.GetEncoding("shift_jis"))
            sw3 = New System.IO.StreamWriter(Memonam1, False, System.Text.Encoding.GetEncoding("shift_jis"))

            'indexを入力情報から取る
            i = 1
            FullPathIndex = instr2 & "_Index.txt"
            FullPathText = instr2 & "_Text.txt"
            FullPathMemo = instr2 & "_Memo.txt"
            sr1 = New System.IO.StreamReader(FullPathIndex, System.Text.Encoding.GetEncoding("Shift-JIS"))
            sr2 = New System.IO.StreamReader(FullPathText, System.Text.Encoding.GetEncoding("Shift-JIS"))
            sr3 = New System.IO.StreamReader(FullPathMemo, System.Text.Encoding.GetEncoding("Shift-JIS"))

            Do While sr1.EndOfStream <> True
                inst = sr1.ReadLine()
                intt = sr2.ReadLine()
                memt = sr3.ReadLine()
                ' Unlike the append branch, nothing is skipped here, so each selected page gets an
                ' index line, numbered by jto.
                For j = 0 To nohit - 1
                    nof = pgn(j + 1)
                    If i = nof Then
                        jto = jto + 1
                        inst2 = jto & "&" & EBnam & "：" & inst
                        sw1.WriteLine(inst2)
                        intt2 = jto & "&" & EBnam & "：" & intt
                        sw2.WriteLine(intt2)
                        memt2 = jto & "&" & EBnam & "：" & memt
                        sw3.WriteLine(memt2)
                    End If
                Next
                i = i + 1
            Loop
            sr1.Close()
            sr2.Close()
            sr3.Close()

            sw1.Close()
            sw2.Close()
            sw3.Close()
            swor.Close()
        End If


    End Sub

    ''' <summary>
    ''' Reorders the set named by Foldername and EBname using the Orig file named by Orignam, which
    ''' must already be set. Each Orig line must read prefix_number.ext; entries are moved next to
    ''' earlier entries with the same prefix, in number order, and kk2(j) ends as the original line
    ''' placed at position j. The Orig, Index, Text and Memo files and the page files are then
    ''' rewritten in that order.
    ''' </summary>
    Private Sub OrderFile2(ByVal FolderPath As String)

        Dim s11 As String
        Dim s9 As String
        Dim s10 As String
        Dim s12 As String
        Dim sta() As String
        Dim stb() As String
        Dim stc() As String
        Dim std() As String
        Dim ste() As String
        Dim stf() As String
        Dim io1 As Integer
        Dim io5 As Integer
        Dim i As Integer
        Dim j As Integer
        Dim temp1 As Integer
        Dim temp2 As Integer
        Dim orcou(10000) As Integer
        Dim orname(10000) As String
        Dim ffname As String

        Dim stctext() As String
        Dim stcindex() As String
        Dim stcmemo() As String
        Dim orname2(1000) As String
        Dim kk1(10000) As String
        Dim kk2(10000) As String
        Dim ip1 As Integer
        Dim imax As Integer
        Dim ddname As String
        Dim ik As Integer
        Dim ip3 As Integer
        Dim ip4 As Integer
        Dim ip5 As Integer
        Dim ip6 As Integer
        Dim it As Integer
        Dim ir As Integer
        Dim ok1 As String
        Dim ok2 As String
        Dim ok3 As String
        Dim ok4 As String

        Dim sr9 As System.IO.StreamReader
        Dim sr10 As System.IO.StreamReader
        Dim sr11 As System.IO.StreamReader
        Dim sr12 As System.IO.StreamReader

        Dim swoc As System.IO.StreamWriter
        Dim swtext As System.IO.StreamWriter
        Dim swindex As System.IO.StreamWriter
        Dim swmemo As System.IO.StreamWriter

        Dim c1 As Integer
        Dim stmda(10000) As String
        Dim stmdb(10000) As String
        Dim stmdc(10000) As String
        Dim nk As Integer
        Dim kst As String
        Dim tempkk(10000) As String
        Dim fromname As String
        Dim toname As String
        Dim dp As String
        Dim strorig() As String

        sr12 = New System.IO.StreamReader(Orignam, System.Text.Encoding.GetEncoding("Shift-JIS"))
        io1 = 1
        ' orname2(0) is an empty-prefix sentinel: kk2(0) is never set and reads as 0 when ik is 1,
        ' so the "previous prefix differs" test holds at the start of the list.
        orname2(0) = ""
        Do While sr12.EndOfStream <> True
            orname(io1) = sr12.ReadLine()
            sta = Split(orname(io1), ".")
            stb = Split(sta(0), "_")
            orname2(io1) = stb(0)
            ' Integer.Parse throws on a non-numeric field, and sta(1) needs a "."; each Orig line
            ' must therefore have a number after its first "_" and an extension.
            orcou(io1) = Integer.Parse(stb(1))
            kk1(io1) = sta(1)
            kk2(io1) = io1
            io1 = io1 + 1
        Loop
        io1 = io1 - 1
        sr12.Close()

        'OriginIndexを順位付けにしたがって、並べ替え。
        od1 = 1
        ' Entries 1..od2 stay where they are; each later entry io5 is compared with list positions
        ' ik and inserted where its prefix and number fit.
        od3 = od2 + 1
        od4 = io1
        For io5 = od3 To od4
            For ik = od1 To io5 - 1
                ip3 = kk2(ik)
                ip4 = kk2(ik + 1)
                ip5 = kk2(ik - 1)
                ok1 = orname2(io5)
                ok2 = orname2(ip3)
                ok3 = orname2(ip4)
                ok4 = orname2(ip5)
                If ok1 = ok2 Then
                    If ok2 = ok3 Then
                        If orcou(io5) > orcou(ip3) And orcou(io5) < orcou(ip4) Then
                            ' Positions past those already placed still hold their own line
                            ' numbers, so position io5 holds io5; shifting ik+1..io5-1 right over
                            ' it and writing io5 at ik+1 is an insertion.
                            For ip6 = io5 To ik + 2 Step -1
                                kk2(ip6) = kk2(ip6 - 1)
                            Next
                            kk2(ik + 1) = io5
                            For it = 1 To od4
                                ir = kk2(it)
                            Next
                            ' Ends the search for this entry and moves on to the next io5.
                            GoTo lirpp2
                        End If
                    End If
                    ' At the last same-prefix entry before a different prefix, a larger number
                    ' goes right after it; if it already sits there, nothing moves.
                    If ok2 <> ok3 Then
                        If orcou(io5) > orcou(ip3) Then

                            If kk2(ik + 1) = io5 Then
                                GoTo lirpp2
                            End If

                            For ip6 = io5 To ik + 2 Step -1
                                kk2(ip6) = kk2(ip6 - 1)
                            Next
                            kk2(ik + 1) = io5
                            For it = 1 To od4
                                ir = kk2(it)
                            Next
                            GoTo lirpp2
                        End If
                    End If
                    ' At the first entry of a group, a smaller number goes in front; there is no
                    ' jump afterwards, so the search carries on over the shifted positions.
                    If ok2 <> ok4 Then
                        If orcou(io5) < orcou(ip3) Then
                            For ip6 = io5 To ik + 1 Step -1
                                kk2(ip6) = kk2(ip6 - 1)
                            Next
                            kk2(ik) = io5
                            For it = 1 To od4
                                ir = kk2(it)
                            Next
                        End If
                    End If
                End If
            Next
lirpp2:
        Next


        ' Orig is rewritten in the new order with each original line's text unchanged.
        swoc = New System.IO.StreamWriter(Orignam, False, System.Text.Encoding.GetEncoding("shift_jis"))
        For j = 1 To od4
            kst = kk2(j)
            swoc.WriteLine(orname(kst))
        Next
        swoc.Close()


        Dim kw As Integer
        Dim ke As Integer
        kw = 0
        ' The text files are located from Foldername and EBname, not from Orignam, so both must
        ' name the same set.
        FullPathIndex = Foldername & "\" & EBname & "_Index.txt"
        FullPathText = Foldername & "\" & EBname & "_Text.txt"
        FullPathMemo = Foldername & "\" & EBname & "_Memo.txt"
        sr9 = New System.IO.StreamReader(FullPathIndex, System.Text.Encoding.GetEncoding("Shift-JIS"))
        sr10 = New System.IO.StreamReader(FullPathText, System.Text.Encoding.GetEncoding("Shift-JIS"))
        sr11 = New System.IO.StreamReader(FullPathMemo, System.Text.Encoding.GetEncoding("Shift-JIS"))
        ' Each line keeps everything from its first "&" on and drops the old leading number;
        ' splitting on "&" and rejoining with "&" restores any further "&" in the text.
        Do While sr9.EndOfStream <> True
            kw = kw + 1
            stmda(kw) = ""
            stmdb(kw) = ""
            stmdc(kw) = ""
            std = Split(sr9.ReadLine(), "&")
            ke = UBound(std)
            For i = 1 To ke
                stmda(kw) = stmda(kw) & "&" & std(i)
            Next
            ste = Split(sr10.ReadLine(), "&")
            ke = UBound(ste)
            For i = 1 To ke
                stmdb(kw) = stmdb(kw) & "&" & ste(i)
            Next
            stf = Split(sr11.ReadLine(), "&")
            ke = UBound(stf)
            For i = 1 To ke
                stmdc(kw) = stmdc(kw) & "&" & stf(i)
            Next
        Loop
        sr9.Close()
        sr10.Close()
        sr11.Close()

        swindex = New System.IO.StreamWriter(FullPathIndex, False, System.Text.Encoding.GetEncoding("shift_jis"))
        swtext = New System.IO.StreamWriter(FullPathText, False, System.Text.Encoding.GetEncoding("shift_jis"))
        swmemo = New System.IO.StreamWriter(FullPathMemo, False, System.Text.Encoding.GetEncoding("shift_jis"))

        ' Line j gets the new number j followed by the kept text of original line kk2(j), e.g. an
        ' old "5&A：note" placed at position 2 becomes "2&A：note".
        For j = 1 To od4
            temp1 = kk2(j)
            s9 = j & stmda(temp1)
            swindex.WriteLine(s9)
            s10 = j & stmdb(temp1)
            swtext.WriteLine(s10)
            s11 = j & stmdc(temp1)
            swmemo.WriteLine(s11)
        Next
        swindex.Close()
        swtext.Close()
        swmemo.Close()


        Dim fname(10000) As String
        Dim stempa() As String
        Dim stempb() As String
        Dim di2 As New IO.DirectoryInfo(Foldername & "\")
        Dim tenpo As String
        Dim stnam0() As String
        Dim tendir As String
        Dim fname2(10000) As String
        Dim toname2 As String
        Dim todi As String
        Dim fromname2 As String

        tenpo = "\tenpofile"
        stnam0 = Split(Label6.Text, "\")

        'Origfilenameにしたがって一時フォルダーに再ファイル付けする
        Dim imax2 As Integer

        ffname = ""
        ' Orignam now names the Orig file of Foldername and EBname.
        Orignam = Foldername & "\" & EBname & "_Orig.txt"

        ' Page files are renamed in two passes through temporary tenpofile_j names in the same
        ' folder because old and new numbers overlap: moving Vol_3 straight to Vol_1 would fail
        ' while Vol_1 still exists, since File.Move does not overwrite.
        For j = 1 To od4

            temp1 = kk2(j)
            fromname = Foldername & "\" & EBname & "_" & temp1 & ".jpg"
            toname = Foldername & "\" & EBname & "_" & temp1 & ".pdf"

            If System.IO.File.Exists(fromname) Then
                ffname = fromname
                instr3 = "jpg"
            End If

            ' When both a JPEG and a PDF exist for a number, the PDF is moved; instr3 keeps its
            ' extension for the new name.
            If System.IO.File.Exists(toname) Then
                ffname = toname
                instr3 = "pdf"
            End If

            dp = Foldername & tenpo & "_" & j & "." & instr3
            fromname2 = Foldername & "\" & EBname & "_" & j & "." & instr3
            fname(j) = dp
            fname2(j) = fromname2
            System.IO.File.Move(ffname, dp)
        Next

        For j = 1 To od4
            System.IO.File.Move(fname(j), fname2(j))
        Next
        ' Number of Orig entries that were ordered.
        totalp = io1
    End Sub

    ''' <summary>
    ''' Unchecks the nofi listed items and hides itself; ListFolderItems shows it again whenever a
    ''' folder lists any items.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim i As Integer
        For i = 0 To nofi - 1
            CheckedListBox1.SetItemChecked(i, False)
        Next
        Button3.Visible = False
    End Sub

End Class
