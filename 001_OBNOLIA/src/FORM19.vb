' Searches one or more source books for pages that match keyword, GPS-radius, date and hour
' criteria, and copies the matching pages into a destination folder picked in a drive tree. A book
' is a set of files sharing a name prefix in a folder: per-page jpg or pdf images plus parallel
' line files, where line n describes page n. The hits form a new book or are appended to the book
' already in that folder. Form19_Load parses the criteria from the public instr fields, which must
' be set before the form loads, into keyword tables and a date window. Button1_Click searches each
' book into pgn, Scrapbook copies the hits and writes the destination _Orig, _Index, _Text and
' _Memo files, and OrderFile2 then re-sorts an appended book. ymdyd and JDymd pass their inputs
' and results only through shared fields, so callers set iy, im, id or xjd first and read the
' results afterwards.
Option Explicit On
Option Strict Off

Public Class Form19
    ''' <summary>
    ''' Search settings set by the caller. instr1 holds the keyword terms, instr2 comma-separated
    ''' folder,book pairs, and instr3 the match mode compared with 1, 2 and 4. instr4 holds the
    ''' eleven GPS and date-hour fields, and instr5 optional @-separated groups of alternate terms.
    ''' </summary>
    Public instr1, instr2, instr3, instr4, instr5, instr7 As String
    Private Sorter As FileSorter
    Private FullPath, FullPathIndex, FullPathText, FullPathMemo, stra, strb As String
    ''' <summary>
    ''' foname and finame collect the sub-folder and file names of the last listed folder, filled
    ''' from index 0; nofo and nofi below are their counts.
    ''' </summary>
    Private EBnam, selectfo, selectfo2, selectfo3, foname(1000), finame(20000) As String
    Private nofo, nofi, ip, flag1, flag2, flag3 As Integer
    Private Indexnam, Kaisetunam, Memonam As String
    Private Indexnam1, Kaisetunam1, Memonam1 As String
    ''' <summary>
    ''' Path of the destination book's _Orig.txt, set by ListFolderItems and Scrapbook and read by
    ''' OrderFile2, so the calls must run in that order.
    ''' </summary>
    Private Orignam As String
    ''' <summary>
    ''' od2 is the line count of the existing destination _Orig.txt, od4 the count after appending,
    ''' and od42 their difference, the number of pages added.
    ''' </summary>
    Private i, j, jc1, od1, od2, od3, od4, od42 As Integer
    Private inText, strText(1000000), strocr, keyw2, itaigi As String
    ''' <summary>
    ''' pgn(1..nohit) holds the page numbers of the hits in the current book; pcc counts pages while
    ''' reading, and ito and jto number pages written to the destination.
    ''' </summary>
    Private pcc, pgn(10000), nohit, ito, jto, totalp As Integer

    Private EBname, Foldername As String
    ''' <summary>
    ''' Indexed like pgn: the image path to copy for hit j and its extension, jpg or pdf.
    ''' </summary>
    Private filefromname(1000), ftype(1000) As String
    ''' <summary>
    ''' flagymd selects the date test: 0 none, 1 day-number window, 2 month range, 3 day-of-month
    ''' range, 4 month-and-day range. flaghh1 is 1 when an hour range applies. DD, HH, FF and SS
    ''' receive the day, hour, minute and second from JDymd.
    ''' </summary>
    Private DD, HH, FF, SS, ic1, ic2, flagymd, flaghh, flaghh1, flagtime1, flagtime2, flagtime, flagkw, flaggps, flagall As Integer
    ''' <summary>
    ''' xjd is the day number exchanged with ymdyd and JDymd, and id is the day of month with the
    ''' hour added as a fraction. The window runs from xjds inclusive to xjde exclusive.
    ''' </summary>
    Private xjd, id, xjds, xjde As Double
    ''' <summary>
    ''' The start and end year, month, day and hour come from instr4; iy and im are the working year
    ''' and month for ymdyd and JDymd.
    ''' </summary>
    Private iys, iye, ims, ime, ids, ide, gs, ge, iy, im As Integer
    Private weekd, strGPS As String
    ''' <summary>
    ''' strkey2 is the flat list of every alternate term from instr5, group after group.
    ''' </summary>
    Private strkey2(400), strArry3() As String
    ''' <summary>
    ''' For group i, keys(i) and keye(i) are the first and last indexes of its alternates in
    ''' strkey2; CB is 1 when instr5 supplied groups.
    ''' </summary>
    Private keys(100), keye(100), nokey, noi, CB, RB As Integer
    Private kc1, kc2, noi3 As Integer
    ''' <summary>
    ''' Match kind per term: 0 plain substring, above 0 the exact offset from keya to keyb (&amp;
    ''' terms), -1 keyb within 20 characters after keya (? terms).
    ''' </summary>
    Private noab(100) As Integer
    ''' <summary>
    ''' keya and keyb are the parts before and after the &amp; or ? marker, indexed like noab.
    ''' </summary>
    Private keya(100), keyb(100), keyw4() As String

    ''' <summary>
    ''' Builds the keyword tables from instr5 and the date and hour window from instr4, then resets
    ''' the controls and fills the drive tree. Button1_Click depends on every table built here.
    ''' </summary>
    Private Sub Form19_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Linea() As String
        'Key word configuration
        Dim i, k, kc1, kc2, noi3 As Integer
        Dim lineo(), linew(100), lineb(100), intext As String
        Dim ip, ipp, nug As Integer
        Dim Linec(100) As String

        ' An empty instr5 leaves CB at 0, and Button1_Click then builds the tables from instr1
        ' instead.
        If instr5 = "" Then
            CB = 0
        Else
            CB = 1
            itaigi = instr5
            ' Groups are separated by @ and alternates within a group by commas; noi is the last
            ' group index.
            lineo = Split(itaigi, "@")
            noi = UBound(lineo)
            ' Turning @ into commas lists all alternates in one array, in the same order as
            ' strkey2 built below, so keya, keyb and noab share strkey2's index j.
            intext = Replace(itaigi, "@", ",")
            lineb = Split(intext, ",")
            nug = UBound(lineb)
            For j = 0 To nug
                keya(j) = ""
                keyb(j) = ""
                noab(j) = 0
            Next

            ' The & and ? scans run only when the marker appears somewhere, but each alternate is
            ' still tested on its own. An alternate holding both markers ends with the ? settings,
            ' because that pass runs second.
            kc1 = InStrRev(intext, "&")
            kc2 = InStrRev(intext, "?")
            If kc1 > 0 Then
                For j = 0 To nug
                    keyw4 = Split(lineb(j), "&")
                    noi3 = UBound(keyw4)
                    If noi3 > 0 Then
                        keya(j) = keyw4(0)
                        keyb(j) = keyw4(noi3)
                        ' Each & stands for one arbitrary character: "AB&C" gives keya "AB", keyb
                        ' "C" and noab 2+1=3, so C must start 3 characters after AB starts. Pieces
                        ' between the first and last & are not compared.
                        noab(j) = keyw4(0).Length + noi3
                    End If
                Next
            End If

            ' "A?B" gives keya "A" and keyb "B"; only the first two pieces are used.
            If kc2 > 0 Then
                For j = 0 To nug
                    keyw4 = Split(lineb(j), "?")
                    noi3 = UBound(keyw4)
                    If noi3 > 0 Then
                        keya(j) = keyw4(0)
                        keyb(j) = keyw4(1)
                        noab(j) = -1
                    End If
                Next
            End If

            For i = 0 To noi
                linew(i) = lineo(i)
                Linec(i) = lineo(i)
            Next

            ' Example: instr5 "dog,hound@cat" gives strkey2 dog, hound, cat, with keys(0)=0,
            ' keye(0)=1 and keys(1)=keye(1)=2.
            ip = 1
            k = 0
            For i = 0 To noi
                keys(i) = k
                Linea = Split(linew(i), ",")
                ipp = UBound(Linea)
                For ip = 0 To ipp
                    strkey2(k) = Linea(ip)
                    k = k + 1
                Next

                ' k has already moved past the group's last term, so k-1 is its last index.
                keye(i) = k - 1
            Next
        End If
        'end of keyword configuration

        Dim linea2() As String
        ' Fields in order: radius, latitude, longitude, start year, month, day, end year, month,
        ' day, start hour, end hour. Fewer than eleven fields fails on indexing, and an empty
        ' numeric field fails CInt.
        linea2 = Split(instr4, ",")

        ' All three GPS fields empty gives ",,", which switches the GPS test off below.
        strGPS = linea2(0) + "," + linea2(1) + "," + linea2(2)

        iys = CInt(linea2(3))
        ims = CInt(linea2(4))
        ids = CInt(linea2(5))
        iye = CInt(linea2(6))
        ime = CInt(linea2(7))
        ide = CInt(linea2(8))
        gs = CInt(linea2(9))
        ge = CInt(linea2(10))

        ' The hour is added as a fraction of a day, e.g. start hour 6 gives id = day + 0.25. The
        ' date cases below replace these values whenever a full date is given.
        iy = iys
        im = ims
        id = ids + gs / 24
        Call ymdyd()
        xjds = xjd
        iy = iye
        im = ime
        id = ide + ge / 24
        Call ymdyd()
        xjde = xjd

        ' When only a start hour is given, ge copies it, so a single hour is searched. The xjde
        ' above was already computed with the original end hour of 0.
        If gs = 0 And ge = 0 Then flaghh1 = 0
        If gs <> 0 And ge = 0 Then flaghh1 = 1 : ge = gs
        If gs <> 0 And ge <> 0 Then flaghh1 = 1

        ' Only the combinations below set flagymd; any other pattern of zero and non-zero fields
        ' leaves it as it was.
        If iys = 0 And ims = 0 And ids = 0 And gs = 0 Then flagymd = 0


        ' The end day gets +1 so the exclusive bound still includes it: 2020/1/1 to 2020/1/31 ends
        ' at the start of 2020/2/1.
        If iys <> 0 And ims <> 0 And ids <> 0 And iye <> 0 And ime <> 0 And ide <> 0 Then
            flagymd = 1
            iy = iys : im = ims : id = ids : Call ymdyd() : xjds = xjd
            iy = iye : im = ime : id = ide + 1 : Call ymdyd() : xjde = xjd
        End If

        ' A single date becomes a one-day window.
        If iys <> 0 And ims <> 0 And ids <> 0 And iye = 0 And ime = 0 And ide = 0 Then
            flagymd = 1
            iy = iys : im = ims : id = ids : Call ymdyd() : xjds = xjd
            xjde = xjds + 1
        End If

        ' A year alone covers 1 January of that year up to, but not including, 1 January of the
        ' next.
        If iys <> 0 And ims = 0 And ids = 0 And iye = 0 And ime = 0 And ide = 0 Then
            flagymd = 1

            iy = iys : im = 1 : id = 1 : Call ymdyd() : xjds = xjd
            iy = iys + 1 : im = 1 : id = 1 : Call ymdyd() : xjde = xjd
        End If

        ' A year range runs to 1 January after the end year.
        If iys <> 0 And ims = 0 And ids = 0 And iye <> 0 And ime = 0 And ide = 0 Then
            flagymd = 1
            iy = iys : im = 1 : id = 1 : Call ymdyd() : xjds = xjd
            iy = iye + 1 : im = 1 : id = 1 : Call ymdyd() : xjde = xjd
        End If

        ' A month alone matches that month in any year, so the end month copies it.
        If iys = 0 And ims <> 0 And ids = 0 And iye = 0 And ime = 0 And ide = 0 Then
            flagymd = 2
            ime = ims
        End If

        If iys = 0 And ims <> 0 And ids = 0 And iye = 0 And ime <> 0 And ide = 0 Then
            flagymd = 2
        End If

        ' A day of month alone matches that day in any month; the end day copies it.
        If iys = 0 And ims = 0 And ids <> 0 And iye = 0 And ime = 0 And ide = 0 Then
            flagymd = 3
            ide = ids
        End If

        If iys = 0 And ims = 0 And ids <> 0 And iye = 0 And ime = 0 And ide <> 0 Then
            flagymd = 3
        End If

        ' A month and day without a year match that date in any year.
        If iys = 0 And ims <> 0 And ids <> 0 And iye = 0 And ime = 0 And ide = 0 Then
            flagymd = 4
            ime = ims : ide = ids
        End If

        If iys = 0 And ims <> 0 And ids <> 0 And iye = 0 And ime <> 0 And ide <> 0 Then
            flagymd = 4
        End If

        Button1.Visible = True
        Label4.Visible = True
        Label6.Visible = True
        Label6.Text = ""
        ' Selecting drive C inside ShowDriveNodes raises AfterSelect, which lists that drive.
        ShowDriveNodes()
        ListBox1.Items.Clear()
        ListBox1.Visible = False
        Label2.Visible = False
        Label5.Visible = False
        Label7.Visible = False
        flag3 = 0

    End Sub

    ''' <summary>
    ''' Adds one root node per logical drive. Node text has the backslash removed, so the TreeView's
    ''' own separator rebuilds paths like "C:\dir".
    ''' </summary>
    Private Sub ShowDriveNodes()
        Dim objNode As TreeNode
        Dim strDrive As String

        For Each strDrive In System.IO.Directory.GetLogicalDrives
            objNode = New TreeNode(strDrive.Replace("\", "").TrimEnd("/"c), 0, 1)
            tvFolders.Nodes.Add(objNode)
            If strDrive.Substring(0, 1) = "C" Then
                '最初にCを選択
                tvFolders.SelectedNode = objNode
                objNode.Collapse()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds one level of sub-folders under ParentNode; deeper levels are added later when those
    ''' nodes are selected.
    ''' </summary>
    Private Sub AddSubNodes(ByVal ParentNode As TreeNode)
        Dim objDIParent As System.IO.DirectoryInfo
        Dim objDINew As TreeNode
        Dim objDI As System.IO.DirectoryInfo

        Try
            ' The node's FullPath joins node texts with the TreeView separator, giving a usable
            ' directory path.
            objDIParent = New System.IO.DirectoryInfo(ParentNode.FullPath & "\")
            'System.IO.DirectoryInfo 変数.GetDirectories( '[検索パターン]' )
            'シンタックス	[]内は省略可能で、指定しなければすべて対象になります。
            'フォルダ配下のすべてのフォルダ情報（DirectoryInfo）の配列を取得できる。
            'フォルダのみ取得する('ファイルは含まない)

            For Each objDI In objDIParent.GetDirectories
                'ネストされたツリーノードを作成する場合
                objDINew = New TreeNode(objDI.Name, 0, 1)
                ParentNode.Nodes.Add(objDINew)
            Next
        Catch ex As Exception
            'アクセス権限無しなどでの例外は無視します。
        End Try
    End Sub

    ''' <summary>
    ''' Handles a folder selection: loads its sub-folders on demand, records it as the destination
    ''' root in Label6, and lists its files unless the path looks like a system folder.
    ''' </summary>
    Private Sub tvFolders_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvFolders.AfterSelect
        Button1.Visible = True
        Label4.Visible = True
        Label6.Visible = True
        Dim start As Integer
        TextBox1.Text = ""
        ' Children load only when a node has none yet, so an empty folder is read again on each
        ' selection.
        If e.Node.GetNodeCount(False) = 0 Then
            AddSubNodes(e.Node)
        End If
        Label1.Text = "選択フォルダー名：" & e.Node.FullPath

        ' Scrapbook later reads Label6 as the destination root, so this label carries the selected
        ' path between events.
        Label6.Text = e.Node.FullPath
        selectfo = e.Node.FullPath
        Dim dir As String = selectfo
        If System.IO.Directory.Exists(dir & "\") Then
            ' InStr returns 0 when a name is absent, so the sum is non-zero when any listed system
            ' folder name occurs anywhere in the path, case-sensitively.
            start = InStr(selectfo, "Documents and Settings") + InStr(selectfo, "Program Files") + InStr(selectfo, "Windows") _
                    + InStr(selectfo, "Recycle.Bin") + InStr(selectfo, "PerfLogs") + InStr(selectfo, "System Volume Information") + InStr(selectfo, "ProgramData") _
                    + InStr(selectfo, "Users")

            If start < 1 Then
                ListFolderItems(e.Node.FullPath)
            Else
                ListBox1.Items.Clear()
                MsgBox("このフォルダのファイル一覧は、表示しません。")
            End If
        Else
            ' The directory doesn't exist, write an error message.
            MessageBox.Show(dir + " ドライブは準備ができていません")
        End If

    End Sub

    ''' <summary>
    ''' Lists the files of FolderPath. When a file named like "*Orig.txt" is found, it takes the
    ''' book name from before the first underscore and counts the _Orig.txt lines into od2. flag2 =
    ''' 1 tells Button1_Click that the folder already holds a book to append to.
    ''' </summary>
    Private Sub ListFolderItems(ByVal FolderPath As String)
        Dim start As Integer
        Dim strlin() As String
        Dim dir As New System.IO.DirectoryInfo(FolderPath & "\")
        Dim fil As System.IO.FileInfo
        Dim subFolder As System.IO.DirectoryInfo
        Dim finashuku(100), inashuku2 As String
        Dim Linea() As String
        Dim siz As Integer
        Dim sr As System.IO.StreamReader
        Dim Orignam2 As String

        nofo = 0
        nofi = 0
        Label7.Visible = False
        flag2 = 0
        'フォルダの列挙
        stra = ""
        ' Sub-folder names are joined with & into stra and stored in foname, which grows when the
        ' count passes its upper bound.
        For Each subFolder In dir.GetDirectories()
            stra = stra + subFolder.Name + "&"
            If nofo > UBound(foname) Then ReDim Preserve foname(nofo)
            foname(nofo) = subFolder.Name
            nofo = nofo + 1
        Next
        'this currently ignores all files in subfolders

        'ファイルの列挙
        strb = ""
        ListBox1.Items.Clear()
        Orignam2 = "Orig.txt"
        Foldername = FolderPath

        ' Only direct files are read; each name goes into strb, finame and the list box.
        For Each fil In dir.GetFiles()

            strb = strb + fil.Name + "&"
            finame(nofi) = fil.Name


            ListBox1.Items.Add(fil.Name)
            start = InStr(finame(nofi), Orignam2)

            nofi = nofi + 1
            If start > 0 Then
                ' "book_Orig.txt" gives EBname "book"; EBname and Foldername are then used by
                ' OrderFile2 to find the book's files.
                strlin = Split(fil.Name, "_")
                Linea = Split(strlin(0), "\")
                siz = UBound(Linea)
                EBname = Linea(siz)
                od2 = 0
                Orignam = Foldername + "\" + EBname + "_Orig.txt"
                If System.IO.File.Exists(Orignam) = True Then
                    ' The line count is the page count, because each _Orig.txt line records one
                    ' page.
                    sr = New System.IO.StreamReader(Orignam, System.Text.Encoding.GetEncoding("Shift-JIS"))
                    Do Until sr.EndOfStream = True
                        od2 = od2 + 1
                        inashuku2 = sr.ReadLine()
                    Loop
                    sr.Close()
                    Label7.Visible = True
                    Label2.Visible = True
                    ListBox1.Visible = True
                    ' Marks the folder as holding an existing book.
                    flag2 = 1
                End If
            End If
        Next

        ' When no pages were counted, the file list is hidden by clearing it.
        If od2 = 0 Then ListBox1.Items.Clear()

    End Sub
    ''' <summary>
    ''' Counts the files of the folder last listed, so Button1_Click can refuse a non-empty folder
    ''' as the target of a new book. It also takes EBname from any "*Text.txt" file.
    ''' </summary>
    Private Sub ListFolderItems2(ByVal FolderPath As String)
        Dim start As Integer
        Dim strlin() As String
        ' The folder comes from the Foldername field rather than the parameter; Button1_Click
        ' passes Foldername, so both match.
        Dim dir As New System.IO.DirectoryInfo(Foldername & "\")
        Dim fil As System.IO.FileInfo
        Dim subFolder As System.IO.DirectoryInfo
        Dim finashuku(100) As String
        Dim Linea() As String
        Dim siz As Integer
        Dim Orignam2 As String

        nofo = 0
        nofi = 0
        Label7.Visible = False
        'フォルダの列挙
        stra = ""
        For Each subFolder In dir.GetDirectories()
            stra = stra + subFolder.Name + "&"
            If nofo > UBound(foname) Then ReDim Preserve foname(nofo)
            foname(nofo) = subFolder.Name
            nofo = nofo + 1
        Next
        'this currently ignores all files in subfolders

        'ファイルの列挙
        strb = ""
        ListBox1.Items.Clear()
        ' Matching uses _Text.txt instead of _Orig.txt; nofi still counts every file.
        Orignam2 = "Text.txt"

        Label2.Visible = True
        ListBox1.Visible = True
        For Each fil In dir.GetFiles()

            strb = strb + fil.Name + "&"
            finame(nofi) = fil.Name

            ListBox1.Items.Add(fil.Name)
            start = InStr(finame(nofi), Orignam2)

            nofi = nofi + 1
            If start > 0 Then
                strlin = Split(fil.Name, "_")
                Linea = Split(strlin(0), "\")
                siz = UBound(Linea)
                EBname = Linea(siz)
                Foldername = FolderPath
            End If
        Next

    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub SplitContainer5_Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer5.Panel1.Paint

    End Sub

    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click

    End Sub

    ''' <summary>
    ''' Runs the search over every book in instr2, collects the matching pages in pgn, and has
    ''' Scrapbook copy them. When appending to an existing book, OrderFile2 then re-sorts the book,
    ''' and the page counts are shown.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim intext As String
        Dim linea() As String
        Dim inside As String
        Dim nug, siz As Integer
        Dim W As Integer
        Dim flagn1, flagn2, nop As Integer
        Dim flagkw, flaggps As Integer
        Dim noi, i, j, jc2 As Integer
        Dim sr, sr2 As System.IO.StreamReader
        Dim LINEA3() As String
        Dim inashuku2 As String
        Dim i9, nog, nog1 As Integer
        Dim linea6() As String
        Dim strkey, linea5() As String
        Dim k As Integer
        Dim nohitt24(3) As Integer
        Dim nohitt(200) As Integer
        Dim filename, FilePath2 As String
        Dim strArry(), strArry2() As String

        ' Destination page numbering restarts for each click and runs on across all books searched
        ' in it.
        ito = 0
        jto = 0
        flag1 = 0
        ' flag1 = 1 means a new book: either a new sub-folder name was typed or the selected
        ' folder is empty. flag1 = 0 means appending to the book already in the folder.
        If TextBox1.Text <> "" Then flag1 = 1
        ' With no name typed and no book found, the selected folder itself becomes the book and
        ' must contain no files. Its last path segment becomes the book name.
        If TextBox1.Text = "" And flag2 = 0 Then
            ListFolderItems2(Foldername)
            If nofi <> 0 Then
                MsgBox("他のファイルが存在しています。空白のフォルダーを選択するか、追加のフォルダーを利用してください ")
                Exit Sub
            Else
                linea = Split(Foldername, "\")
                siz = UBound(linea)
                EBname = linea(siz)
                flag1 = 1
                flag3 = 1
            End If
        End If

        ' Terms may be separated by half-width spaces, full-width spaces or commas. One pass turns
        ' a double comma into one, so three separators in a row still leave an empty term.
        strkey = instr1
        strkey = Replace(strkey, " ", ",")
        strkey = Replace(strkey, "　", ",")
        strkey = Replace(strkey, ",,", ",")
        linea5 = Split(strkey, ",")

        ' noi is the last term index; an empty instr1 splits to one empty term, so noi is 0.
        noi = UBound(linea5)

        ' Without instr5 groups, each instr1 term gets its own & or ? settings, indexed by term
        ' number. The rules are the same as in Form19_Load.
        If CB = 0 Then
            For j = 0 To noi
                keya(j) = ""
                keyb(j) = ""
                noab(j) = 0
            Next

            kc1 = InStrRev(strkey, "&")
            kc2 = InStrRev(strkey, "?")
            If kc1 > 0 Then
                For j = 0 To noi
                    keyw4 = Split(linea5(j), "&")
                    noi3 = UBound(keyw4)
                    If noi3 > 0 Then
                        keya(j) = keyw4(0)
                        keyb(j) = keyw4(noi3)
                        noab(j) = keyw4(0).Length + noi3
                    End If
                Next
            End If

            If kc2 > 0 Then
                For j = 0 To noi
                    keyw4 = Split(linea5(j), "?")
                    noi3 = UBound(keyw4)
                    If noi3 > 0 Then
                        keya(j) = keyw4(0)
                        keyb(j) = keyw4(1)
                        noab(j) = -1
                    End If
                Next
            End If

        End If

        ' nop is the number of terms; the all-terms mode compares the hit count with it.
        nop = noi + 1

        Dim FAI(200), FBN(200) As String
        ' instr2 alternates folder and book name, e.g. "D:\a,bk1,D:\b,bk2" gives FAI(1)="D:\a",
        ' FBN(1)="bk1", and so on. The arrays are used from index 1.
        linea6 = Split(instr2, ",")
        nug = linea6.Length / 2

        k = 0
        For i = 1 To nug
            FAI(i) = linea6(k)
            k = k + 1
            FBN(i) = linea6(k)
            k = k + 1
        Next

        For W = 1 To nug

            ' A book's pages are described by folder\book_Text.txt and folder\book_Memo.txt.
            FullPathText = FAI(W) & "\" + FBN(W) + "_Text.txt"
            FullPathMemo = FAI(W) & "\" + FBN(W) + "_Memo.txt"
            EBnam = FBN(W)
            selectfo = FAI(W)

            ' Both files are read in step, so line n of each describes page n.
            sr = New System.IO.StreamReader(FullPathText, System.Text.Encoding.GetEncoding("Shift-JIS"))
            sr2 = New System.IO.StreamReader(FullPathMemo, System.Text.Encoding.GetEncoding("Shift-JIS"))

            pcc = 0
            nohit = 0

            ' Outside OCR mode each line pair is one page, numbered from 1 by pcc.
            If instr3 <> 4 Then 'instr3=4, when OCR sheet.
                Do Until sr.EndOfStream = True
                    ' Flag values: 2 means the criterion is set but not met yet, 0 means it is not
                    ' set, and 1 means it is met. They are reset for every page.
                    flagn2 = 2
                    flagn1 = 2
                    flagkw = 2
                    flaggps = 2
                    If iys = 0 And ims = 0 And ids = 0 Then flagn2 = 0
                    If gs = 0 And ge = 0 Then flagn1 = 0

                    ' A GPS test that is not set cannot block the page.
                    If strGPS = ",," Then flaggps = 0

                    inside = sr.ReadLine()
                    inashuku2 = sr2.ReadLine()
                    pcc = pcc + 1
                    ' Text and memo are searched together. Removing & keeps the & and ? offset
                    ' tests measuring text characters only.
                    inside = inside + inashuku2
                    inside = Replace(inside, "&", "")

                    nohitt24(0) = 0

                    ' With at most one term, the keyword flag counts as not set; a page still
                    ' needs a hit to go further.
                    If noi = 0 Then
                        flagkw = 0

                    End If

                    ' Each group counts at most once: the first alternate that matches adds one
                    ' hit and leaves the group through Exit For.
                    If CB = 1 Then
                        nohitt24(0) = 0
                        For i = 0 To noi
                            For j = keys(i) To keye(i)
                                If noab(j) > 0 Then
                                    ' IndexOf uses first occurrences. "AB&C" with noab 3 matches
                                    ' "ABxC" because C is found at AB's index plus 3.
                                    If inside.IndexOf(keya(j)) >= 0 And inside.IndexOf(keyb(j)) - inside.IndexOf(keya(j)) = noab(j) Then
                                        nohitt24(0) = nohitt24(0) + 1
                                        Exit For
                                    End If
                                End If

                                ' jc1 is used only for plain terms, so a & or ? alternate that
                                ' fails its own test does not fall back to a plain match.
                                jc1 = InStrRev(inside, strkey2(j))
                                If noab(j) = 0 Then
                                    If jc1 > 0 Then
                                        nohitt24(0) = nohitt24(0) + 1
                                        Exit For
                                    End If
                                End If


                                ' Both parts must be found past the first character, and keyb's
                                ' first index must be less than 20 after keya's. A negative
                                ' difference also passes that test.
                                If noab(j) = -1 Then
                                    If inside.IndexOf(keyb(j)) > 0 And inside.IndexOf(keya(j)) > 0 And _
                                        inside.IndexOf(keyb(j)) - inside.IndexOf(keya(j)) < 20 Then
                                        nohitt24(0) = nohitt24(0) + 1
                                        Exit For
                                    End If
                                End If
                            Next
                        Next

                    Else
                        ' Without groups every matching term adds one hit, so the count can reach
                        ' nop.
                        For i = 0 To noi
                            jc1 = 0
                            If noab(i) > 0 Then
                                If inside.IndexOf(keya(i)) >= 0 And inside.IndexOf(keyb(i)) - inside.IndexOf(keya(i)) = noab(i) Then
                                    nohitt24(0) = nohitt24(0) + 1
                                End If
                            End If

                            If noab(i) = 0 Then
                                jc1 = InStrRev(inside, linea5(i))
                                If jc1 > 0 Then nohitt24(0) = nohitt24(0) + 1
                            End If

                            If noab(i) = -1 Then
                                If inside.IndexOf(keyb(i)) > 0 And inside.IndexOf(keya(i)) > 0 And _
                                    inside.IndexOf(keyb(i)) - inside.IndexOf(keya(i)) < 20 Then
                                    nohitt24(0) = nohitt24(0) + 1

                                End If
                            End If

                        Next

                    End If

                    'end of keyword2

                    If nohitt24(0) > 0 Then


                        'gpsdistance
                        If strGPS <> ",," Then
                            ' The memo may hold "GPS:lat,lon". A page without it leaves an active
                            ' GPS test at 2, which rejects the page.
                            jc1 = InStrRev(inashuku2, "GPS:")
                            If jc1 > 0 Then
                                strArry = Split(inashuku2, "GPS:")
                                strArry2 = Split(strArry(1), ",")
                                strArry3 = Split(strGPS, ",")
                                'define parameters of lat and lon

                                Dim lat2 As Double = Double.Parse(strArry2(0))
                                Dim lon2 As Double = Double.Parse(strArry2(1))

                                ' strGPS is "radius,lat,lon", so index 0 is the radius and 1 and 2
                                ' are the search point.
                                Dim lat1 As Double = Double.Parse(strArry3(1))
                                Dim lon1 As Double = Double.Parse(strArry3(2))

                                Dim lonDiff As Double = lon1 - lon2
                                Dim latDiff As Double = lat1 - lat2

                                Dim lonX As Double = lon1 - lon2
                                Dim latX As Double = lat1 - lat2

                                ' The longitude difference is brought into about ±180 degrees; the
                                ' cosine below is the same either way.
                                If lonX < -180 Then lonX = (360 + lonX)
                                If lonX > 180 Then lonX = (360 - lonX)

                                'convert Radians
                                Dim lonR1 As Double = lon2 * (Math.PI / 180.0)
                                Dim latR1 As Double = lat2 * (Math.PI / 180.0)

                                Dim lonR2 As Double = lon1 * (Math.PI / 180.0)
                                Dim latR2 As Double = lat1 * (Math.PI / 180.0)

                                Dim lonXR As Double = lonX * (Math.PI / 180.0)
                                Dim latXR As Double = latX * (Math.PI / 180.0)

                                ' Spherical law of cosines: a is the cosine of the central angle
                                ' between the page point and the search point.
                                Dim a As Double = (Math.Sin(latR1) * Math.Sin(latR2)) + _
                                   (Math.Cos(latR1) * Math.Cos(latR2) * _
                                    (Math.Cos(lonXR)))
                                ' The angle times 6378.137 gives kilometres. Example: two points
                                ' one degree of latitude apart on one meridian give about 0.017453
                                ' × 6378.137 ≈ 111.3 km.
                                Dim d As Double = ((6378.137 * 1000) * Math.Acos(a)) / 1000


                                ' The page passes only when it lies strictly inside the radius.
                                If CDbl(strArry3(0)) > d Then
                                    nug = 1
                                    flaggps = 1
                                End If

                            End If
                        End If
                        'gpsdistance done

                        jc1 = InStrRev(inashuku2, "xjd")
                        If jc1 > 0 Then

                            ' The memo records the page time as "xjd,<day number>&". Without it,
                            ' an active date or hour test stays at 2 and rejects the page.
                            ic1 = InStrRev(inashuku2, "xjd")
                            flagtime = 0
                            flagtime1 = 0
                            flagtime2 = 0
                            ' A test that is not set counts as met, so only the tests that were
                            ' set can fail.
                            If flagymd = 0 Then flagtime1 = 1

                            If flaghh1 = 0 Then flagtime2 = 1

                            If ic1 > 0 Then

                                strArry = Split(inashuku2, "xjd,")
                                strArry2 = Split(strArry(1), "&")

                                ' JDymd turns the day number into iy, im, DD and HH, which the
                                ' tests below read.
                                xjd = Double.Parse(strArry2(0))
                                Call JDymd()

                                ' Case 1 compares day numbers directly; cases 2 and 3 compare only
                                ' the month or only the day of month.
                                If flagymd = 1 And xjd >= xjds And xjd < xjde Then flagtime1 = 1
                                If flagymd = 2 And im >= ims And im <= ime Then flagtime1 = 1
                                If flagymd = 3 And DD >= ids And DD <= ide Then flagtime1 = 1
                                ' Example: 3/20 to 5/10 passes any April day, March from the 20th,
                                ' and May up to the 10th. When start and end months are equal, the
                                ' day range alone decides.
                                If flagymd = 4 And im >= ims And im <= ime Then
                                    If im = ims And im = ime Then
                                        If DD >= ids And DD <= ide Then flagtime1 = 1
                                    Else
                                        If im = ims And DD >= ids Then flagtime1 = 1
                                        If im > ims And im < ime Then flagtime1 = 1
                                        If im = ime And DD <= ide Then flagtime1 = 1
                                    End If
                                End If

                                ' Hours are inclusive: start 9 and end 17 pass any time from 9:00
                                ' to 17:59.
                                If flaghh1 = 1 Then
                                    If HH >= gs And HH <= ge Then flagtime2 = 1
                                End If

                            Else
                                flagtime = 1
                            End If

                            If flagtime1 = 1 Then flagn2 = 1  'meets yyyy/mm/dd 
                            If flagtime2 = 1 Then flagn1 = 1  'meets hh
                        End If

                        ' Mode 1 needs every term matched, and mode 2 needs any one. nohitt24(0)
                        ' already exceeded 0 to reach this point.
                        If instr3 = 1 And nohitt24(0) = nop Then flagkw = 1
                        If instr3 = 2 Then flagkw = 1

                        ' A page passes when no set criterion is left at 2 and at least one is 1.
                        flagall = 1
                        If flagkw = 0 And flaggps = 0 And flagn2 = 0 And flagn1 = 0 Then flagall = 0
                        If flagkw = 2 Or flaggps = 2 Or flagn2 = 2 Or flagn1 = 2 Then flagall = 0

                        If flagall = 1 Then
                            ' pgn collects the page numbers in reading order, starting at pgn(1).
                            nohit = nohit + 1
                            pgn(nohit) = pcc
                        End If
                    End If
                Loop
                sr.Close()
                sr2.Close()
            End If

            ' OCR mode: terms are searched in windows of three consecutive lines, so one match may
            ' span line breaks. Only the lines that hold a term are recorded as hits.
            If instr3 = 4 Then
                inashuku2 = ""
                intext = sr.ReadToEnd()
                sr.Close()
                ' Both files are split on LF; the element after a final LF is left out by the
                ' window bound below.
                linea = Split(intext, vbLf)
                nog = linea.Length - 1
                intext = sr2.ReadToEnd()
                sr2.Close()
                LINEA3 = Split(intext, vbLf)
                For i9 = 0 To nog - 3
                    ' The flags are set for each window, so a criterion met in one window does not
                    ' carry over to later windows.
                    flagn2 = 2
                    flagn1 = 2
                    flagkw = 2
                    flaggps = 2
                    If iys = 0 And ims = 0 And ids = 0 Then flagn2 = 0
                    If gs = 0 And ge = 0 Then flagn1 = 0
                    If strGPS = ",," Then flaggps = 0
                    If noi = 0 Then flagkw = 0
                    nohitt24(0) = 0
                    ' With groups, alternates here are plain substrings only; & and ? are not
                    ' interpreted in OCR mode.
                    For i = 0 To noi
                        inside = linea(i9) + linea(i9 + 1) + linea(i9 + 2)
                        If CB = 1 Then
                            For j = keys(i) To keye(i)
                                jc1 = InStrRev(inside, strkey2(j))
                                If jc1 > 0 Then nohitt24(0) = nohitt24(0) + 1 : Exit For
                            Next
                        Else
                            jc1 = InStrRev(inside, linea5(i))
                            If jc1 > 0 Then nohitt24(0) = nohitt24(0) + 1
                        End If
                    Next


                    ' A window goes further only when every term is present in it.
                    If nohitt24(0) = nop Then

                        nohitt24(1) = 0



                        ' Each of the three lines is tested in turn and adds at most one entry to
                        ' nohitt, through Exit For, when it holds any term.
                        For i = 0 To noi
                            If CB = 1 Then
                                jc1 = 0
                                For j = keys(i) To keye(i)
                                    jc2 = InStrRev(linea(i9), strkey2(j))
                                    If jc2 > 0 Then jc1 = 1
                                Next
                            Else
                                jc1 = InStrRev(linea(i9), linea5(i))
                            End If

                            If jc1 > 0 Then
                                nohitt24(1) = nohitt24(1) + 1
                                nohitt(nohitt24(1)) = i9
                                flagkw = 1
                                Exit For
                            End If

                        Next
                        For i = 0 To noi
                            If CB = 1 Then
                                jc1 = 0
                                For j = keys(i) To keye(i)
                                    jc2 = InStrRev(linea(i9 + 1), strkey2(j))
                                    If jc2 > 0 Then jc1 = 1
                                Next
                            Else
                                jc1 = InStrRev(linea(i9 + 1), linea5(i))
                            End If

                            If jc1 > 0 Then
                                nohitt24(1) = nohitt24(1) + 1
                                nohitt(nohitt24(1)) = i9 + 1
                                flagkw = 1
                                Exit For
                            End If

                        Next
                        For i = 0 To noi
                            If CB = 1 Then
                                jc1 = 0
                                For j = keys(i) To keye(i)
                                    jc2 = InStrRev(linea(i9 + 2), strkey2(j))
                                    If jc2 > 0 Then jc1 = 1
                                Next
                            Else
                                jc1 = InStrRev(linea(i9 + 2), linea5(i))
                            End If

                            If jc1 > 0 Then
                                nohitt24(1) = nohitt24(1) + 1
                                nohitt(nohitt24(1)) = i9 + 2
                                flagkw = 1
                                Exit For
                            End If

                        Next


                        ' GPS and time are read from the memo line of each hit line; a match on
                        ' any one of them sets the window's flag to 1.
                        For i = 1 To nohitt24(1)
                            'gpsdistance
                            If strGPS <> ",," Then
                                jc1 = InStrRev(LINEA3(nohitt(i)), "GPS:")
                                If jc1 > 0 Then
                                    strArry = Split(LINEA3(nohitt(i)), "GPS:")
                                    strArry2 = Split(strArry(1), ",")
                                    strArry3 = Split(strGPS, ",")
                                    'define parameters of lat and lon

                                    Dim lat2 As Double = Double.Parse(strArry2(0))
                                    Dim lon2 As Double = Double.Parse(strArry2(1))

                                    Dim lat1 As Double = Double.Parse(strArry3(1))
                                    Dim lon1 As Double = Double.Parse(strArry3(2))

                                    Dim lonDiff As Double = lon1 - lon2
                                    Dim latDiff As Double = lat1 - lat2

                                    Dim lonX As Double = lon1 - lon2
                                    Dim latX As Double = lat1 - lat2

                                    If lonX < -180 Then lonX = (360 + lonX)
                                    If lonX > 180 Then lonX = (360 - lonX)

                                    'convert Radians
                                    Dim lonR1 As Double = lon2 * (Math.PI / 180.0)
                                    Dim latR1 As Double = lat2 * (Math.PI / 180.0)

                                    Dim lonR2 As Double = lon1 * (Math.PI / 180.0)
                                    Dim latR2 As Double = lat1 * (Math.PI / 180.0)

                                    Dim lonXR As Double = lonX * (Math.PI / 180.0)
                                    Dim latXR As Double = latX * (Math.PI / 180.0)

                                    Dim a As Double = (Math.Sin(latR1) * Math.Sin(latR2)) + _
                                       (Math.Cos(latR1) * Math.Cos(latR2) * _
                                        (Math.Cos(lonXR)))
                                    Dim d As Double = ((6378.137 * 1000) * Math.Acos(a)) / 1000

                                    If CDbl(strArry3(0)) > d Then
                                        nug = 1
                                        flaggps = 1
                                    End If

                                    'gpsdistancedone
                                End If
                            End If

                            jc1 = InStrRev(LINEA3(nohitt(i)), "xjd")
                            If jc1 > 0 Then

                                ic1 = InStrRev(LINEA3(nohitt(i)), "xjd")
                                flagtime = 0
                                flagtime1 = 0
                                flagtime2 = 0
                                If flagymd = 0 Then flagtime1 = 1
                                If flaghh1 = 0 Then flagtime2 = 1
                                If ic1 > 0 Then
                                    strArry = Split(LINEA3(nohitt(i)), "xjd,")
                                    strArry2 = Split(strArry(1), "&")
                                    xjd = CDbl(strArry2(0))

                                    Call JDymd()

                                    If flagymd = 1 And xjd >= xjds And xjd < xjde Then flagtime1 = 1
                                    If flagymd = 2 And im >= ims And im <= ime Then flagtime1 = 1
                                    If flagymd = 3 And DD >= ids And DD <= ide Then flagtime1 = 1
                                    If flagymd = 4 And im >= ims And im <= ime Then
                                        If im = ims And im = ime Then
                                            If DD >= ids And DD <= ide Then flagtime1 = 1
                                        Else
                                            If im = ims And DD >= ids Then flagtime1 = 1
                                            If im > ims And im < ime Then flagtime1 = 1
                                            If im = ime And DD <= ide Then flagtime1 = 1
                                        End If
                                    End If
                                    If flaghh1 = 1 Then
                                        If HH >= gs And HH <= ge Then flagtime2 = 1
                                    End If
                                Else
                                    flagtime = 1
                                End If

                                If flagtime1 = 1 Then flagn2 = 1  'meets yyyy/mm/dd
                                If flagtime2 = 1 Then flagn1 = 1  'meets hh

                            End If
                        Next


                        ' Same pass rule as in page mode, applied per window.
                        flagall = 1
                        If flagkw = 0 And flaggps = 0 And flagn2 = 0 And flagn1 = 0 Then flagall = 0
                        If flagkw = 2 Or flaggps = 2 Or flagn2 = 2 Or flagn1 = 2 Then flagall = 0

                        'now indicate &page
                        If flagall = 1 Then
                            ' Hit lines are stored 1-based as page numbers. Overlapping windows
                            ' can store the same line more than once, which the next step removes.
                            For i = 1 To nohitt24(1)
                                inashuku2 = inashuku2 + CStr(nohitt(i) + 1) + ","
                            Next

                        End If
                    End If

                Next
                sr.Close()
                sr2.Close()

                'delete same
                LINEA3 = Split(inashuku2, ",")
                ' The string ends with a comma, so the last element is empty and excluded. No hits
                ' split to one empty element, giving -1 and skipping both loops.
                nog1 = LINEA3.Length - 2
                For i = 0 To nog1 - 1
                    For j = i + 1 To nog1
                        If LINEA3(i) = LINEA3(j) Then LINEA3(j) = 0
                    Next
                Next
                For i = 0 To nog1
                    If LINEA3(i) <> 0 Then
                        nohit = nohit + 1
                        pgn(nohit) = LINEA3(i)
                    End If

                Next

            End If


            ' Page n of book B in folder F is the image F\B_n.jpg or F\B_n.pdf.
            For j = 1 To nohit

                filename = selectfo + "\" + FBN(W) + "_" + CStr(pgn(j)) + ".jpg"
                FilePath2 = selectfo + "\" + FBN(W) + "_" + CStr(pgn(j)) + ".pdf"

                If System.IO.File.Exists(filename) = True Then
                    filefromname(j) = filename
                    ftype(j) = "jpg"
                End If
                ' Checked second, so a pdf wins over a jpg of the same page.
                If System.IO.File.Exists(FilePath2) = True Then
                    filefromname(j) = FilePath2
                    ftype(j) = "pdf"
                End If

            Next


            ' Copies this book's hits before the next book is searched, because pgn and nohit are
            ' reused.
            Call Scrapbook()


        Next

        Label2.Visible = True
        Label5.Visible = True
        ListBox1.Visible = True

        ' OrderFile2 uses the od2 counted before the copy to tell old pages from new.
        If flag1 = 0 Then Call OrderFile2(selectfo2)

        ' Example: 10 pages before and 14 after show 4 pages added.
        If flag1 = 0 Then od42 = od4 - od2
        ' Lists the folder again, which sets od2 to the new total shown in Label7.
        Call ListFolderItems(selectfo2)

        If flag1 = 1 Then
            Label5.Text = ""
            Label7.Text = od2 & "ページを切り抜きました。"
        End If

        If flag1 = 0 Then
            Label5.Text = od42 & "ページが追加されています。"
            Label7.Text = od2 & "ページを切り抜きました。"
        End If
    End Sub
    ''' <summary>
    ''' Copies the current book's hits into the destination book and adds their lines to its _Orig,
    ''' _Index, _Text and _Memo files. Hits already listed in _Orig.txt are skipped when appending.
    ''' The destination book name is the last segment of the destination folder.
    ''' </summary>
    Private Sub Scrapbook()
        Dim inashuku2, strline2() As String
        Dim teamA(1000) As String
        Dim i As Integer
        Dim strline4, INDAI, BINEI, BINEI2, inside As String
        Dim strWrite As String
        Dim sr, sr2, sr3 As System.IO.StreamReader
        Dim LINEA4(), linea5(), EBnam2 As String
        Dim siz, k, iv, noo, noi2, ic1, eppn, m, N, no1, sizo As Integer
        Dim instr2 As String = Me.instr2, instr4 As String



        '***** Packing *****

        If TextBox1.Text <> "" Then
            ' A typed name creates that sub-folder as the new book; otherwise the folder selected
            ' in the tree is used.
            selectfo2 = Label6.Text + "\" + TextBox1.Text
            System.IO.Directory.CreateDirectory(selectfo2)
            EBname = TextBox1.Text
        Else
            selectfo2 = Label6.Text

        End If
        linea5 = Split(instr2, "\")
        siz = UBound(linea5)
        EBnam2 = linea5(siz)
        ' LINEA4(sizo), the last path segment, is the prefix of every destination file name.
        LINEA4 = Split(selectfo2, "\")
        sizo = UBound(LINEA4)
        Indexnam1 = selectfo2 + "\" + LINEA4(sizo) + "_Index.txt"

        selectfo3 = selectfo2 + "\" + EBnam
        Orignam = selectfo2 + "\" + LINEA4(sizo) + "_Orig.txt"
        Indexnam1 = selectfo2 + "\" + LINEA4(sizo) + "_Index.txt"
        Kaisetunam1 = selectfo2 + "\" + LINEA4(sizo) + "_Text.txt"
        Memonam1 = selectfo2 + "\" + LINEA4(sizo) + "_Memo.txt"


        ' An existing _Index.txt selects appending. When several books are searched in one click,
        ' the first creates these files, so later books take this branch.
        If System.IO.File.Exists(Indexnam1) = True Then
            k = 1
            INDAI = ""
            ' The local instr4 and instr2 hold, from here on, the hit count and the source book path
            ' without extension; the fields keep the search settings for the next search.
            instr4 = CStr(nohit)
            instr2 = selectfo + "\" + EBnam

            ' INDAI joins every _Orig.txt line, so a substring search shows whether a source page
            ' was already copied.
            sr = New System.IO.StreamReader(Orignam, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Do Until sr.EndOfStream = True

                INDAI = INDAI + sr.ReadLine()
                k = k + 1

            Loop
            ' k ends as the number of _Orig.txt entries, so new page files and lines are numbered
            ' from k+1.
            k = k - 1
            ' k is the number of existing pages; new page files and line numbers continue from
            ' k+1.
            jto = k

            sr.Close()
            noo = k
            ' Appends to _Orig.txt, one line per new page in the form sourcebook_page.ext.
            Dim asw As New System.IO.StreamWriter(Orignam, True, System.Text.Encoding.GetEncoding("shift_jis"))
            For i = 0 To instr4 - 1
                m = pgn(i + 1)
                BINEI = EBnam + "_" + m.ToString + "." + ftype(i + 1)
                ' A hit whose source name is already in INDAI is neither copied nor listed, so
                ' repeated searches add no duplicates.
                eppn = InStrRev(INDAI, BINEI)
                If eppn <= 0 Then
                    noo = noo + 1
                    ' Example: with 10 existing pages, the first new hit becomes dest_11.jpg; an
                    ' existing file is overwritten.
                    BINEI2 = selectfo2 + "\" + LINEA4(sizo) + "_" + noo.ToString + "." + ftype(i + 1)
                    System.IO.File.Copy(filefromname(i + 1), BINEI2, True)
                    strWrite = EBnam + "_" + m.ToString + "." + ftype(i + 1)
                    asw.WriteLine(strWrite)
                    teamA(i) = strWrite
                End If
            Next
            Dim fWrite2b As New System.IO.StreamWriter(Indexnam1, True, System.Text.Encoding.GetEncoding("shift_jis"))
            Dim fWrite3b As New System.IO.StreamWriter(Kaisetunam1, True, System.Text.Encoding.GetEncoding("shift_jis"))
            Dim fWrite4b As New System.IO.StreamWriter(Memonam1, True, System.Text.Encoding.GetEncoding("shift_jis"))
            strline2 = Split(instr5, ",")

            iv = 1
            FullPathIndex = instr2 + "_Index.txt"
            FullPathText = instr2 + "_Text.txt"
            FullPathMemo = instr2 + "_Memo.txt"

            Dim fRead0 As New System.IO.StreamReader(FullPathIndex, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Dim fRead10 As New System.IO.StreamReader(FullPathText, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Dim fRead20 As New System.IO.StreamReader(FullPathMemo, System.Text.Encoding.GetEncoding("Shift-JIS"))

            ' The three source files are read in step; iv is the 1-based line number, which equals
            ' the page number stored in pgn.
            Do Until fRead0.EndOfStream = True

                inside = fRead0.ReadLine()
                inashuku2 = fRead10.ReadLine()
                strline4 = fRead20.ReadLine()
                noi2 = k
                For i = 0 To instr4 - 1
                    m = pgn(i + 1)

                    BINEI = EBnam + "_" + m.ToString + "." + ftype(i + 1)
                    eppn = InStrRev(INDAI, BINEI)
                    ' The same INDAI test as in the copy loop, so the lines written match the
                    ' pages copied.
                    If eppn <= 0 Then
                        N = pgn(i + 1)
                        If iv = N Then
                            jto = jto + 1
                            ' The line's leading number, up to the first &, is replaced by the
                            ' next destination number. "7&abc" becomes "11&abc" when jto goes from
                            ' 10 to 11; a line without & is kept whole.
                            ic1 = inside.IndexOf("&")
                            inside = inside.Remove(0, ic1 + 1)
                            strWrite = CStr(jto) + "&" + inside
                            fWrite2b.WriteLine(strWrite)
                            ic1 = inashuku2.IndexOf("&")
                            inashuku2 = inashuku2.Remove(0, ic1 + 1)
                            strWrite = CStr(jto) + "&" + inashuku2
                            fWrite3b.WriteLine(strWrite)
                            ic1 = strline4.IndexOf("&")
                            strline4 = strline4.Remove(0, ic1 + 1)
                            ' The memo line records the source image path after "orig.6@"; doubled
                            ' & separators are then collapsed.
                            strWrite = CStr(jto) + "&orig.6@" + selectfo + "\" + teamA(i) + "&" + strline4 + "&"

                            strWrite = Replace(strWrite, "&&", "&")
                            fWrite4b.WriteLine(strWrite)

                        End If

                    End If

                Next

                iv = iv + 1

            Loop
            fRead0.Close()
            fRead10.Close()
            fRead20.Close()

            fWrite2b.Close()
            fWrite3b.Close()
            fWrite4b.Close()
            asw.Close()
            totalp = noi2
        Else
            ' A new book: _Orig.txt and the three line files are created from scratch.
            Orignam = selectfo2 + "\" + LINEA4(sizo) + "_Orig.txt"
            Dim asw As New System.IO.StreamWriter(Orignam, False, System.Text.Encoding.GetEncoding("shift_jis"))

            instr4 = CStr(nohit)
            instr2 = selectfo + "\" + EBnam
            For i = 0 To instr4 - 1
                m = pgn(i + 1)
                ' ito numbers the new page files from 1, in pgn order.
                ito = ito + 1
                BINEI2 = selectfo2 + "\" + LINEA4(sizo) + "_" + ito.ToString + "." + ftype(i + 1)
                System.IO.File.Copy(filefromname(i + 1), BINEI2, True)
                strWrite = EBnam + "_" + m.ToString + "." + ftype(i + 1)
                asw.WriteLine(strWrite)
                teamA(i) = strWrite
            Next
            Indexnam1 = selectfo2 + "\" + LINEA4(sizo) + "_Index.txt"
            Kaisetunam1 = selectfo2 + "\" + LINEA4(sizo) + "_Text.txt"
            Memonam1 = selectfo2 + "\" + LINEA4(sizo) + "_Memo.txt"
            ' These writers overwrite any existing files of the same names.
            Dim fWrite2b As New System.IO.StreamWriter(Indexnam1, False, System.Text.Encoding.GetEncoding("shift_jis"))
            Dim fWrite3b As New System.IO.StreamWriter(Kaisetunam1, False, System.Text.Encoding.GetEncoding("shift_jis"))
            Dim fWrite4b As New System.IO.StreamWriter(Memonam1, False, System.Text.Encoding.GetEncoding("shift_jis"))

            iv = 1
            FullPathIndex = instr2 + "_Index.txt"
            FullPathText = instr2 + "_Text.txt"
            FullPathMemo = instr2 + "_Memo.txt"
            sr = New System.IO.StreamReader(FullPathIndex, System.Text.Encoding.GetEncoding("Shift-JIS"))
            sr2 = New System.IO.StreamReader(FullPathText, System.Text.Encoding.GetEncoding("Shift-JIS"))
            sr3 = New System.IO.StreamReader(FullPathMemo, System.Text.Encoding.GetEncoding("Shift-JIS"))

            Do Until sr.EndOfStream = True

                inside = sr.ReadLine()
                inashuku2 = sr2.ReadLine()
                strline4 = sr3.ReadLine()
                no1 = nohit - 1

                For i = 0 To no1
                    N = pgn(i + 1)

                    ' Only source lines whose number is a hit are copied, each taking the next
                    ' destination number jto.
                    If iv = N Then
                        jto = jto + 1
                        ic1 = inside.IndexOf("&")
                        inside = inside.Remove(0, ic1 + 1)
                        strWrite = CStr(jto) + "&" + inside
                        fWrite2b.WriteLine(strWrite)
                        ic1 = inashuku2.IndexOf("&")
                        inashuku2 = inashuku2.Remove(0, ic1 + 1)
                        strWrite = CStr(jto) + "&" + inashuku2
                        fWrite3b.WriteLine(strWrite)
                        ic1 = strline4.IndexOf("&")
                        strline4 = strline4.Remove(0, ic1 + 1)
                        strWrite = CStr(jto) + "&orig.6@" + selectfo + "\" + teamA(i) + "&" + strline4 + "&"
                        strWrite = Replace(strWrite, "&&", "&")
                        fWrite4b.WriteLine(strWrite)
                    End If
                Next
                iv = iv + 1
            Loop
            sr.Close()
            sr2.Close()
            sr3.Close()
            fWrite2b.Close()
            fWrite3b.Close()
            fWrite4b.Close()
            asw.Close()


        End If

    End Sub

    ''' <summary>
    ''' Re-sorts an appended book so each new page sits among the existing pages of the same source
    ''' book in page order. It then rewrites _Orig.txt, renumbers the _Index, _Text and _Memo lines,
    ''' and renames the page images to match the new positions.
    ''' </summary>
    Private Sub OrderFile2(ByVal FolderPath As String)
        Dim Oline(10000), NL() As String
        Dim ONA(1000) As String
        Dim inashuku2(10000), inashuku3(10000), inashuku4(10000), ECK(10000), FF(10000) As String
        Dim strline3(), ENI, Foldername2 As String
        Dim i, k, k1, k3, k12, q, p, r, j, w, su As Integer
        Dim nump(10000) As Integer
        Dim fRead As System.IO.StreamReader
        Dim fWrite, fWrite2, fWrite3, fWrite4 As System.IO.StreamWriter
        Dim NUA, NUF1, NUF3 As String
        Dim inside As String
        Dim Linea() As String
        'this re-orders the file names
        'od2:the number of files selected

        fRead = New System.IO.StreamReader(Orignam, System.Text.Encoding.GetEncoding("Shift-JIS"))
        ' ONA and Oline are used from index 1; ONA(0) stays blank for the run test below.
        k = 1
        ONA(0) = ""
        Do Until fRead.EndOfStream = True

            ' Each line is "book_page.ext": ONA gets the source book name and nump the page
            ' number.
            Oline(k) = fRead.ReadLine()
            strline3 = Split(Oline(k), ".")
            NL = Split(strline3(0), "_")
            ONA(k) = NL(0)
            nump(k) = Integer.Parse(NL(1))
            NUF1 = strline3(1)

            ECK(k) = k.ToString()
            k = k + 1
        Loop
        k = k - 1
        fRead.Close()

        ' Positions 1 to od2 hold the old pages and od2+1 to od4 the new ones; ECK is the
        ' permutation being built, holding original positions.
        od1 = 1 'new files original Order
        od3 = od2 + 1 'from old files start original Order
        od4 = k 'the end of original Order

        w = 0

        ' Each new entry j is inserted by shifting positions up to j-1 by one. Example: A_3, A_8
        ' and new A_5 give order 1, 3, 2, that is A_3, A_5, A_8.
        For j = od3 To od4

            For i = od1 To j - 1

                q = ECK(i)

                p = ECK(i + 1)

                ' At i = 1 this reads ECK(0), which is unset and converts to 0, pointing at the
                ' blank ONA(0).
                r = ECK(i - 1)
                Foldername2 = ONA(q)

                If ONA(j) = Foldername2 Then

                    ' When the next position is the same book, j goes between i and i+1 only if
                    ' its page number lies between theirs.
                    If ONA(p) = Foldername2 Then ' When the EB2 book is closed.
                        If nump(j) > nump(q) And nump(j) < nump(p) Then
                            For su = j To i + 2 Step -1
                                ECK(su) = ECK(su - 1)
                            Next
                            ECK(i + 1) = j

                            For w = 1 To od4
                                FF(w) = ECK(w)
                            Next

                            Exit For

                        End If

                    Else

                        ' At the last entry of a run of its book, j goes after it when its page
                        ' number is larger.
                        If nump(j) > nump(q) Then
                            For su = j To i + 2 Step -1
                                ECK(su) = ECK(su - 1)
                            Next
                            ECK(i + 1) = j

                            For w = 1 To od4
                                FF(w) = ECK(w)
                            Next
                            Exit For

                        End If
                    End If

                    ' At the first entry of a run, a smaller page number is placed in front of it.
                    If Not ONA(q) = ONA(r) Then 'first place to not effect.

                        If nump(j) < nump(q) Then
                            For su = j To i + 1 Step -1
                                ECK(su) = ECK(su - 1)
                            Next
                            ECK(i) = j

                            For w = 1 To od4
                                FF(w) = ECK(w)
                            Next

                        End If

                    End If
                End If

            Next
        Next

        ' _Orig.txt is rewritten in the new order.
        fWrite = New System.IO.StreamWriter(Orignam, False, System.Text.Encoding.GetEncoding("shift_jis"))

        For w = 1 To od4

            ENI = ECK(w)

            fWrite.WriteLine(Oline(ENI))

        Next
        fWrite.Close()

        su = 0
        ' Foldername and EBname were set by ListFolderItems for the destination folder.
        FullPathIndex = Foldername + "\" + EBname + "_Index.txt"
        FullPathText = Foldername + "\" + EBname + "_Text.txt"
        FullPathMemo = Foldername + "\" + EBname + "_Memo.txt"
        Dim fRead0 As New System.IO.StreamReader(FullPathIndex, System.Text.Encoding.GetEncoding("Shift-JIS"))
        Dim fRead10 As New System.IO.StreamReader(FullPathText, System.Text.Encoding.GetEncoding("Shift-JIS"))
        Dim fRead20 As New System.IO.StreamReader(FullPathMemo, System.Text.Encoding.GetEncoding("Shift-JIS"))

        Do Until fRead0.EndOfStream = True
            su = su + 1

            inashuku2(su) = ""
            inashuku3(su) = ""
            inashuku4(su) = ""
            ' The leading number before the first & is dropped and the rest kept with its
            ' separators. "12&foo&bar" keeps "&foo&bar"; an empty line keeps nothing.
            Linea = Split(fRead0.ReadLine(), "&")
            k12 = UBound(Linea)
            For k3 = 1 To k12
                inashuku2(su) = inashuku2(su) + "&" + Linea(k3)
            Next

            Linea = Split(fRead10.ReadLine(), "&")
            k12 = UBound(Linea)
            For k3 = 1 To k12
                inashuku3(su) = inashuku3(su) + "&" + Linea(k3)
            Next

            Linea = Split(fRead20.ReadLine(), "&")
            k12 = UBound(Linea)
            For k3 = 1 To k12
                inashuku4(su) = inashuku4(su) + "&" + Linea(k3)
            Next

        Loop
        fRead0.Close()
        fRead10.Close()
        fRead20.Close()
        fWrite2 = New System.IO.StreamWriter(FullPathIndex, False, System.Text.Encoding.GetEncoding("shift_jis"))
        fWrite3 = New System.IO.StreamWriter(FullPathText, False, System.Text.Encoding.GetEncoding("shift_jis"))
        fWrite4 = New System.IO.StreamWriter(FullPathMemo, False, System.Text.Encoding.GetEncoding("shift_jis"))

        For w = 1 To od4
            ENI = ECK(w)

            ' Lines are written in the new order, numbered by position: "&foo&bar" at position 3
            ' becomes "3&foo&bar".
            inside = CStr(w) + inashuku2(ENI)
            fWrite2.WriteLine(inside)

            inside = CStr(w) + inashuku3(ENI)
            fWrite3.WriteLine(inside)

            inside = CStr(w) + inashuku4(ENI)
            fWrite4.WriteLine(inside)

        Next
        fWrite2.Close()
        fWrite3.Close()
        fWrite4.Close()

        Dim File1(10000), File3(10000) As String
        Dim DIS2 As New System.IO.DirectoryInfo(Foldername + "\")
        Dim FN2 As String
        Dim fext As String = ""

        Dim linea3() As String
        Dim fileSpath, fileNpath As String

        ' Images are renamed in two phases through temporary tenpofile names, so moving dest_3 to
        ' dest_2 cannot clash with dest_2 before it has moved.
        FN2 = "\tenpofile"
        linea3 = Split(Label6.Text, "\")

        NUA = ""
        Orignam = Foldername + "\" + EBname + "_Orig.txt"
        For w = 1 To od4

            ENI = ECK(w)
            k1 = ENI
            ' ENI is the page's old position, so its image is still under that number.
            fileSpath = Foldername + "\" + EBname + "_" + CStr(k1) + ".jpg"
            fileNpath = Foldername + "\" + EBname + "_" + CStr(k1) + ".pdf"

            ' The pdf check runs second, so a pdf wins when both extensions exist.
            If System.IO.File.Exists(fileSpath) = True Then
                NUA = fileSpath
                fext = "jpg"
            End If

            If System.IO.File.Exists(fileNpath) = True Then
                NUA = fileNpath
                fext = "pdf"
            End If

            ' A page with neither extension reuses the path and extension left from the previous
            ' page.
            NUF1 = Foldername + FN2 + "_" + CStr(w) + "." + fext
            NUF3 = Foldername + "\" + EBname + "_" + CStr(w) + "." + fext

            File1(w) = NUF1
            File3(w) = NUF3

            System.IO.File.Move(NUA, NUF1)
        Next

        ' Second phase: every temporary name becomes its final book_position name.
        For w = 1 To od4
            System.IO.File.Move(File1(w), File3(w))

        Next

        totalp = k

    End Sub


    Private Sub SplitContainer1_Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer1.Panel1.Paint

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Turns iy, im and id, where id may carry a fractional day, into the day number xjd and sets
    ''' weekd to the weekday label. Example: 2000/1/1 gives xjd 2451544.5.
    ''' </summary>
    Private Sub ymdyd()

        Dim dd2 As Integer
        Dim youbi As Integer
        Dim kyear As Integer

        Dim y0 As Integer
        Dim m0 As Integer
        Dim B As Integer
        Dim C As Integer

        Dim weekd2() As String

        Dim Strary As String = "（月）:（火）:（水）:（木）:（金）:（土）:（日）"

        ' strArry3 is shared with the GPS parsing, which splits strGPS into it again before each
        ' use.
        strArry3 = Split(Strary, ":")
        weekd2 = New String(7) {}
        weekd2(0) = "(Mon)"
        weekd2(1) = "(Tue)"
        weekd2(2) = "(Wed)"
        weekd2(3) = "(Thu)"
        weekd2(4) = "(Fri)"
        weekd2(5) = "(Sat)"
        weekd2(6) = "(Sun)"


        ' January and February count as months 13 and 14 of the previous year.
        If im > 2 Then
            y0 = iy
            m0 = im
        Else
            y0 = iy - 1
            m0 = im + 12
        End If
        ' The century correction applies from year 1583 on; before that B stays 0.
        If iy >= 1583 Then

            C = Math.Floor(y0 / 100)
            B = 2 - C + Math.Floor(C / 4)
        End If

        If iy > 0 Then
            kyear = Math.Floor(y0 * 365.25)
        End If
        dd2 = (30.6001 * (m0 + 1))


        ' For 2000/1/1: y0=1999, m0=13, C=19, B=-13, kyear=730134, and 30.6×14 floors to 428.
        ' 1720994.5+428-13+730134+1 = 2451544.5.
        xjd = ((1720994.5 + Math.Floor(30.6 * (m0 + 1))) + B) + kyear + id


        ' For 2451544.5, rounding 2451545.375 gives 2451545, which mod 7 is 5, so weekd is
        ' "(Sat)".
        youbi = Math.Round(xjd + 0.875) Mod 7
        weekd = weekd2(youbi)

    End Sub


    ''' <summary>
    ''' Inverse of ymdyd: splits xjd into iy, im, DD, HH, FF and SS, which the search in
    ''' Button1_Click reads.
    ''' </summary>
    Private Sub JDymd()
        Dim jd, B, C, D As Integer
        Dim I45 As Integer
        Dim e1 As Integer
        Dim e2 As Double
        Dim b3 As Integer
        Dim d3, h3, gogo As Double

        ' Adding 0.5 makes jd the whole day and d3 the fraction of the day.
        h3 = xjd + 0.5
        jd = Math.Floor(h3)
        d3 = h3 - Math.Floor(h3)

        ' Above this day number the century correction is applied. Example: jd 2451545 gives B=15
        ' and b3 = 2451545+1+15-3 = 2451558.
        If jd >= 2299161 Then
            B = Math.Floor((jd - 1867216.25) / 36524.25)
            b3 = Math.Floor(jd + 1 + B - Math.Floor(B / 4))
        Else
            b3 = jd
        End If

        C = b3 + 1524
        D = Math.Floor((C - 122.1) / 365.25)
        I45 = Math.Floor(365.25 * D)
        e1 = Math.Floor((C - I45) / 30.6001)
        e2 = (C - I45) - Math.Floor(30.6001 * e1) + d3
        ' Continuing the example: C=2453082, D=6715, I45=2452653, and 429/30.6001 floors to e1=14.
        ' That gives month 1, year 6715-4715 = 2000 and e2=1.
        If e1 < 13.5 Then
            im = e1 - 1
        Else
            im = e1 - 13
        End If
        If im > 2.5 Then
            iy = D - 4716
        Else
            iy = D - 4715
        End If
        ' DD is the day of month; the fraction of e2 carries the time of day.
        DD = Math.Floor(e2)

        ' Example: xjd 2451545.25 gives fraction 0.75 and e2 1.75, so DD=1 and HH=18. Minutes and
        ' seconds come from the remaining fraction.
        gogo = (e2 - DD) * 24
        HH = Math.Floor(gogo)
        gogo = (gogo - HH) * 60
        FF = Math.Floor(gogo + 0.008333333333333333)
        gogo = (gogo - FF) * 60
        SS = Math.Floor(gogo + 0.5)

    End Sub

End Class
