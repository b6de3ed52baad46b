' Browses local drives for a folder, lists its files, and renames the folder's PDF and JPEG files
' to "prefix_n.ext" in ascending order of the number in their names. It then creates the matching
' _Index.txt, _Text.txt and _Memo.txt line files, fills the memo with EXIF shooting dates, and
' opens Form6 or Form14. Selecting a node runs ListFolderItems, which fills finame, nofi, selectfo
' and indexfile. Button1 depends on those fields and leaves the renamed paths in newfnam, with ip
' set to one past the last page. Button5 and JpgDate read those later, so a folder must be
' selected, then Button1 run, before the memo is built.
Option Explicit On

Imports System
Imports System.IO
Imports System.Text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml


Public Class Form24
    Public instr1 As String
    Public instr2 As String
    Public instr3 As String
    Public instr4 As String
    Public instr5 As String
    Public instr7 As String
    Private Sorter As FileSorter
    Private stra As String   'フォルダー名一覧
    Private strb As String   'ファイル名一覧
    Private selectfo As String  '選択したフォルダー名
    Private typeno1 As String  '/選択したファイルの拡張子
    Private strtype As String     '選択したファイルの拡張子
    Private foname(1000) As String  'フォルダー名テーブル
    ''' <summary>
    ''' Zero-based names of the files in the selected folder, filled by ListFolderItems and read by
    ''' Button1 and the OCR menu handler.
    ''' </summary>
    Private finame(20000) As String    'ファイル名のテーブル
    Private filetype(20000) As String   'ファイルタイプのテーブル
    Private nofo As Integer  'フォルダー数
    Private nofi As Integer  'ファイル数
    Private ip As Integer     'フアイル数　カウンター
    Private nop As Integer    'ページ数
    Private Indexnam As String           '索引のファイル名
    Private Kaisetunam As String         '解説文ファイル名
    Private Memonam As String            '管理用メモのファイル名
    Private Indexnam1 As String           '索引のファイル名
    Private Kaisetunam1 As String         '解説文ファイル名
    Private Memonam1 As String            '管理用メモのファイル名
    Private FolderPath As String       '選択したフォルダーの絶対パス名
    Private pPath As String                '選択したフォルダー名
    Private en As IdrEngine.IEngine
    Private args As String
    Private outstr As String
    Private nameb As String        '選択したフォルダー名
    Private EBType As Integer
    ''' <summary>
    ''' One-based lines of the folder's *_Index.txt file, with nop as their count. nop keeps its
    ''' previous value when the newly listed folder has no index file.
    ''' </summary>
    Private TextIndex(20000) As String
    ''投函日時情報用'''''
    Private strArry1() As Object
    Private strArry2() As Object
    Private strArry3() As Object
    Private iy As Integer
    Private im As Integer
    Private id As Integer
    Private weekd As String
    ''' <summary>
    ''' One-based. After Button1 each entry j holds the full path of the file renamed to page j, and
    ''' Button5 reads those paths.
    ''' </summary>
    Private newfnam(20000) As String
    ''' <summary>
    ''' Indexes 0–1 are the PDF spellings and 2–5 the JPEG spellings. Button1, Button5 and
    ''' ListFolderItems test these index ranges to tell a PDF from an image.
    ''' </summary>
    Private strItems(10) As String
    Private indexfile As String  'インデックスファイルの名
    Private Sub Form24_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowDriveNodes()
        Label5.Visible = False
        Label7.Visible = False
        Button1.Visible = False
        Button3.Visible = False
        Button4.Visible = False
        Button5.Visible = False
        Label6.Visible = False
        ListBox1.Visible = True
        tvFolders.Visible = True
        Label3.Visible = False
        TextBox1.Visible = False
        strItems(0) = "PDF"
        strItems(1) = "pdf"
        strItems(2) = "JPG"
        strItems(3) = "jpg"
        strItems(4) = "JPEG"
        strItems(5) = "jpeg"

        tvFolders.Dock = DockStyle.Fill
        ListBox1.Items.Clear()


    End Sub

    Private Sub ShowDriveNodes()
        Dim fdText As String
        Dim ndDisk As TreeNode

        For Each fdText In IO.Directory.GetLogicalDrives
            ' GetLogicalDrives yields text such as "C:\". Removing the backslash leaves "C:" as
            ' the node text, so the node's FullPath becomes "C:\Folder" under the tree's default
            ' separator.
            ndDisk = New TreeNode(fdText.Replace("\", "").TrimEnd("/"c), 0, 1)
            tvFolders.Nodes.Add(ndDisk)
            If fdText.Substring(0, 1) = "C" Then
                tvFolders.SelectedNode = ndDisk
                ndDisk.Collapse()
            End If
        Next

    End Sub
    Private Sub AddSubNodes(ByVal ParentNode As TreeNode)
        Try
            Dim strDirName As String
            Dim di As IO.DirectoryInfo
            Dim ndFolder As TreeNode

            strDirName = ParentNode.FullPath
            ' The trailing "\" turns a bare drive node "C:" into the root "C:\"; a bare "C:" would
            ' mean the current directory on that drive.
            di = New IO.DirectoryInfo(strDirName & "\")

            ' Only one level of subfolders is added here, and deeper levels are added when a node
            ' is selected. The empty Catch lets an unreadable folder simply show no children.
            For Each diCurrent As IO.DirectoryInfo In di.GetDirectories()
                ndFolder = New TreeNode(diCurrent.Name, 0, 1)
                ParentNode.Nodes.Add(ndFolder)
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub tvFolders_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tvFolders.AfterSelect

        Dim ai As Integer
        Label6.Visible = False
        Label7.Visible = False
        ListBox1.Visible = True
        tvFolders.Visible = True
        Label5.Text = ""
        Label2.Text = "ファイル一覧"
        Button1.Visible = False
        Button4.Visible = False
        Button5.Visible = False
        Label3.Visible = False
        TextBox1.Visible = False
        TextBox1.Text = ""
        ' Loads children lazily, the first time a childless node is selected.
        If e.Node.GetNodeCount(False) = 0 Then
            AddSubNodes(e.Node)
        End If

        Label1.Text = "選択フォルダー名：" & e.Node.FullPath
        selectfo = e.Node.FullPath
        FolderPath = selectfo
        nameb = e.Node.Text
        pPath = e.Node.Text

        ' InStr returns 0 when the text is absent, so the sum stays below 1 only when none of
        ' these names appear. The match is on substrings, so a folder whose name merely contains
        ' "Windows" is also refused.
        ai = InStr(selectfo, "Documents and Settings") + InStr(selectfo, "Program Files") + InStr(selectfo, "Windows") + InStr(selectfo, "Recycle.Bin") + InStr(selectfo, "PerfLogs") + InStr(selectfo, "System Volume Information") + InStr(selectfo, "ProgramData") + InStr(selectfo, "Users")
        If ai < 1 Then
            Try
                ListFolderItems(e.Node.FullPath)
            Catch ex As UnauthorizedAccessException
                MsgBox(ex.Message)
            End Try
        Else
            ListBox1.Items.Clear()
            MsgBox("このフォルダのファイル一覧は、表示しません。")

        End If
    End Sub
    Private Sub ListFolderItems(ByVal FolderPath As String)
        Dim di As IO.DirectoryInfo
        Dim fi As IO.FileInfo
        Dim diFolder As IO.DirectoryInfo
        Dim typefo(100) As String

        Dim dictresult As String
        Dim fname1 As String
        Dim strc() As String
        Dim i As Integer
        Dim k As Integer
        Dim k1 As Integer
        Dim k2 As Integer
        Dim k3 As Integer
        Dim k4 As Integer   '対象ファイルの有無
        Dim k5 As Integer   '画像ファイルの有無
        nofo = 0
        nofi = 0
        k4 = 0
        k5 = 0
        stra = "" ''フォルダー一覧
        di = New IO.DirectoryInfo(FolderPath & "\")
        For Each diFolder In di.GetDirectories()
            stra = stra & diFolder.Name & "&"
            ' Grows foname once the folder count passes its upper bound.
            If nofo > UBound(foname) Then ReDim Preserve foname(nofo)
            foname(nofo) = diFolder.Name
            nofo = nofo + 1
        Next
        strb = ""   ''ファイル名一覧
        ListBox1.Items.Clear()
        indexfile = ""
        For Each fi In di.GetFiles()
            strb = strb & fi.Name & "&"
            finame(nofi) = fi.Name
            ListBox1.Items.Add(fi.Name)
            ' A value above 1 requires "_Index.txt" to follow some prefix. If several files match,
            ' the last one listed wins.
            k3 = InStr(finame(nofi), "_Index.txt")
            If k3 > 1 Then
                indexfile = fi.Name
            End If
            nofi = nofi + 1
        Next
        ''インデックスファイルからページーデータを取得''
        Dim fname As String
        Dim strlin As String
        ''インデックスファイルを読み取りファイルを開く''
        If indexfile <> "" Then
            fname = selectfo + "\" + indexfile
            ' Lines are stored from index 1. For a three-line file the loop leaves i at 4, so nop
            ' becomes 3.
            i = 1
            Dim objReader As New StreamReader(fname, System.Text.Encoding.GetEncoding("Shift-JIS"))
            While objReader.EndOfStream = False
                TextIndex(i) = objReader.ReadLine()   ''一行読み込み
                i = i + 1
            End While
            objReader.Close()
            nop = i - 1
        End If

        Dim dikey() As String
        typefo(0) = ""
        k = 0
        For i = 0 To nofi - 1
            ' dikey(1) is the text between the first and second dots, so "a.b.pdf" yields "b"
            ' rather than "pdf".
            k2 = InStr(finame(i), ".")
            If k2 > 1 Then
                dikey = Split(finame(i), ".")
                ' Skips a type equal to the most recently recorded one, and the loop at k1 = 0 To
                ' k then rejects any earlier one. Each distinct type is therefore added to typefo
                ' once.
                If typefo(k) <> dikey(1) Then
                    k3 = 1
                    ' k4 marks any PDF or JPEG, while k5 is set only for the JPEG spellings.
                    For k1 = 0 To 1
                        If dikey(1) = strItems(k1) Then
                            k4 = 1
                        End If
                    Next
                    For k1 = 2 To 5
                        If dikey(1) = strItems(k1) Then
                            k4 = 1
                            k5 = 1
                        End If
                    Next
                    For k1 = 0 To k
                        If typefo(k1) = dikey(1) Then
                            k3 = 0
                        End If
                    Next
                    If k3 = 1 Then
                        k = k + 1
                        typefo(k) = dikey(1)


                        For k1 = 1 To nop
                            k2 = InStr(TextIndex(k1), dikey(1))
                            If k2 > 1 Then
                            End If

                        Next

                    End If
                End If
            End If
        Next
        ' The folder name is prefilled as the rename prefix that Button1 uses for the new file
        ' names.
        If k4 = 1 Then
            Button1.Visible = True
            TextBox1.Text = nameb
            Label3.Visible = True
            TextBox1.Visible = True
        End If
        If k5 = 1 Then
            TextBox1.Text = nameb
            Label3.Visible = True
            TextBox1.Visible = True

        End If
    End Sub

    ''' <summary>
    ''' Renames the listed PDF and JPEG files by numeric order in two passes, rewrites the three
    ''' line files, and builds strtype as "count,pages…".
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim fname1 As String
        Dim strc() As String
        Dim indexab(20000) As Integer
        Dim indexac(20000) As Integer
        Dim di As IO.DirectoryInfo
        Dim j As Integer
        Dim k As Integer
        Dim k1 As Integer
        Dim k2 As Integer
        Dim k3 As Integer
        Dim nofi1 As Integer
        Dim nofi2 As Integer
        Dim nofi3 As Integer
        Dim nofi4 As Integer
        Dim nofi5 As Integer
        Dim nofi6 As Integer
        Dim strc1 As String
        Dim fname As String
        Dim fname2 As String
        Dim fname3 As String
        Dim fname4 As String
        Dim fname5 As String
        Dim fname6 As String
        Dim fi As IO.FileInfo
        Dim strc2() As String
        Dim strc3() As String
        Dim fname7 As String
        Dim pdftype As String
        Dim abstract() As String
        Dim filetyp1(20000) As String
        Dim filetyp2(20000) As String
        Dim filetyp3(20000) As String
        Dim filetyp4(20000) As String
        Dim filetyp5(100) As String
        Dim filetyp6(20000) As String
        Dim fname10 As String
        Dim abstract1(20000) As String
        Dim newfnam1(20000) As String
        Dim abstract3(20000) As String
        Dim int_ps As Integer
        strItems(0) = "PDF"
        strItems(1) = "pdf"
        strItems(2) = "JPG"
        strItems(3) = "jpg"
        strItems(4) = "JPEG"
        strItems(5) = "jpeg"
        Dim stritem1 As String

        stritem1 = ".PDF.pdf.JPG.jpg.JPEG.jpeg.GIF.gif.BMP.bmp.TIF.tif.TIFF.tiff"
        nofi1 = 1
        nofi2 = 0
        nofi3 = 0
        For j = 0 To nofi - 1
            strc = Split(finame(j), ".")
            For k = 0 To 5
                ' The UBound guard skips names with no dot.
                If UBound(strc) > 0 AndAlso strc(1) = strItems(k) Then
                    newfnam(nofi1) = finame(j)
                    filetyp1(nofi1) = strc(0)
                    filetyp2(nofi1) = k
                    filetyp3(nofi1) = strItems(k)
                    ' When both "_" and " " occur, the one appearing later in the name is chosen
                    ' as the separator. filetyp4 then takes the token after its first occurrence.
                    ' For example, "scan_12.jpg" gives "12" and "a_3_7.pdf" gives "3". With
                    ' neither separator, strc still holds the dot split, so the key is the
                    ' extension, which Val turns into 0.
                    k2 = InStrRev(filetyp1(nofi1), "_")
                    k3 = InStrRev(filetyp1(nofi1), " ")
                    If k2 > 0 Or k3 > 0 Then
                        If k2 > 0 Then
                            k1 = Len(filetyp1(nofi1)) - Len(Replace(filetyp1(nofi1), "_", ""))
                            strc = Split(filetyp1(nofi1), "_")
                        End If
                        If k3 > 0 Then
                            k1 = Len(filetyp1(nofi1)) - Len(Replace(filetyp1(nofi1), " ", ""))
                            strc = Split(filetyp1(nofi1), " ")
                        End If
                        If k2 > 0 And k3 > 0 Then
                            If k2 > k3 Then
                                k1 = Len(filetyp1(nofi1)) - Len(Replace(filetyp1(nofi1), "_", ""))
                                strc = Split(filetyp1(nofi1), "_")
                            End If
                            If k3 > k2 Then
                                k1 = Len(filetyp1(nofi1)) - Len(Replace(filetyp1(nofi1), " ", ""))
                                strc = Split(filetyp1(nofi1), " ")
                            End If
                        End If
                    End If


                    filetyp4(nofi1) = strc(1)
                    nofi1 = nofi1 + 1
                End If
            Next
            If UBound(strc) > 0 AndAlso strc(1) = "txt" Then
                filetyp5(nofi2) = finame(j)
                nofi2 = nofi2 + 1
            End If


        Next

        ' From here nofi counts only the matched PDF and JPEG files, no longer every name in
        ' finame.
        nofi = nofi1 - 1
        nofi6 = nofi2
        strtype = nofi
        ListBox1.Items.Clear()
        ip = 1
        For j = 1 To nofi

            indexab(ip) = ip

            ' Val reads leading digits, so "12a" sorts as 12 and a non-numeric token sorts as 0.
            indexac(ip) = Val(filetyp4(j))
            ip = ip + 1
        Next
        ' Exchange sort of indexab by key, ascending. With keys 5, 2, 9 in slots 1–3, the first
        ' pass swaps slots 1 and 2, giving order 2, 1, 3, which is keys 2, 5, 9.
        For j = 1 To ip - 2
            For k = j + 1 To ip - 1
                k1 = indexab(j)
                nofi1 = indexab(k)
                If indexac(k1) > indexac(nofi1) Then
                    indexab(j) = nofi1
                    indexab(k) = k1
                End If

            Next
        Next
        For j = 1 To ip - 1
            k = indexab(j)

        Next
        fname10 = "tenpofile"
        For j = 1 To ip - 1
            k = indexab(j)
            typeno1 = filetyp3(k)
            fname1 = selectfo + "\" + filetyp1(k) + "." + typeno1
            fname2 = selectfo + "\" + TextBox1.Text + "_" + j.ToString() + "." + typeno1
            fname3 = selectfo + "\" + TextBox1.Text + "_" + j.ToString() + "." + typeno1
            fname4 = selectfo + "\" + fname10 + "_" + j.ToString() + "." + typeno1
            newfnam(j) = fname3
            abstract3(j) = fname4

            ' Every file first moves to tenpofile_j and only afterwards to its final name. That
            ' way a target such as "Book_1.pdf" that is still another file's current name is
            ' vacated before use, since File.Move throws when the destination exists.
            File.Move(fname1, fname4)
            ' filetyp2 holds the strItems index, so a value below 2 means a PDF.
            If filetyp2(k) < 2 Then
                strtype = strtype + ",1"
                filetype(j) = "pdf"
            Else
                strtype = strtype + ",0"
                nofi3 = 1
                filetype(j) = "jpg"
            End If
        Next

        '''''元の索引付きファイル名に復元''
        For j = 1 To ip - 1
            File.Move(abstract3(j), newfnam(j))
        Next
        Indexnam1 = selectfo + "\" + TextBox1.Text + "_Index.txt"
        Kaisetunam1 = selectfo + "\" + TextBox1.Text + "_Text.txt"
        Memonam1 = selectfo + "\" + TextBox1.Text + "_Memo.txt"
        ' All three files are overwritten (append False) in Shift-JIS, with one "n&" line per
        ' page. Button5 later replaces the memo's lines.
        Dim objWrit1 As New IO.StreamWriter(Indexnam1,
                                          False,
                                          System.Text.Encoding.GetEncoding("shift_jis"))

        Dim objWrit2 As New IO.StreamWriter(Kaisetunam1,
                                         False,
                                         System.Text.Encoding.GetEncoding("shift_jis"))
        Dim objWrit3 As New IO.StreamWriter(Memonam1,
                                       False,
                                       System.Text.Encoding.GetEncoding("shift_jis"))
        For j = 1 To ip - 1
            strc1 = j.ToString() + "&"
            objWrit1.WriteLine(strc1)
            objWrit2.WriteLine(strc1)
            objWrit3.WriteLine(strc1)
        Next
        objWrit1.Close()

        objWrit2.Close()
        objWrit3.Close()
        ' strtype restarts as the page count, followed by each file's pages in sorted order. Two
        ' PDFs of 10 and 4 pages followed by one JPEG give "3,10,4,1".
        strtype = ip - 1
        '''ページー数の取得
        For j = 1 To ip - 1
            ' filetype holds lowercase "pdf" or "jpg" whatever the original case, so the page
            ' count is read from the file as renamed, which keeps its extension's case.
            fname = newfnam(j)
            If filetype(j) = "pdf" Then
                Using P_reader As New PdfReader(fname)
                    int_ps = P_reader.NumberOfPages
                End Using
                strtype = strtype & "," & int_ps.ToString
            Else
                int_ps = 1
                strtype = strtype & "," & int_ps.ToString
            End If

        Next


        ' Button5 is offered only when at least one JPEG was renamed.
        If nofi3 = 1 Then
            Button5.Visible = True
        End If

        ' FolderPath was set equal to selectfo in tvFolders_AfterSelect.
        di = New IO.DirectoryInfo(FolderPath & "\")
        For Each fi In di.GetFiles()
            ListBox1.Items.Add(fi.Name)
        Next
        MsgBox("ＯＣＲ情報の取り込みには、メニューバーのＯＣＲ情報の取り込みをクリックしてください")
    End Sub

    ''' <summary>
    ''' Creates the file only when it is missing, so existing contents are kept. It uses the same
    ''' "i&amp;" line layout as Button1 but StreamWriter's default UTF-8 instead of Shift-JIS.
    ''' setfile2 and setfile3 differ only in the target field, and all three need ip set first.
    ''' </summary>
    Private Sub setfile1()
        If File.Exists(Indexnam) = False Then   ''存在を確認''
            Dim i As Integer
            Dim i1 As Integer
            Dim strc1 As String
            i1 = 0
            Dim objWrit As New IO.StreamWriter(Indexnam)

            For i = 1 To ip - 1
                strc1 = i.ToString + "&"
                objWrit.WriteLine(strc1)

            Next
            objWrit.Close()
        End If
    End Sub
    Private Sub setfile2()
        If File.Exists(Kaisetunam) = False Then   ''存在を確認''
            Dim i As Integer
            Dim i1 As Integer
            Dim strc1 As String
            i1 = 0
            Dim objWrit As New IO.StreamWriter(Kaisetunam)

            For i = 1 To ip - 1
                strc1 = i.ToString + "&"
                objWrit.WriteLine(strc1)

            Next
            objWrit.Close()
        End If
    End Sub
    Private Sub setfile3()
        If File.Exists(Memonam) = False Then   ''存在を確認''
            Dim i As Integer
            Dim i1 As Integer
            Dim strc1 As String
            i1 = 0
            Dim objWrit As New IO.StreamWriter(Memonam)

            For i = 1 To ip - 1
                strc1 = i.ToString + "&"
                objWrit.WriteLine(strc1)

            Next
            objWrit.Close()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        'アプリケーションを終了する
        Me.Close()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim Form6 As New Form6
        ' Passes "folder,prefix" to Form6.
        Form6.gsInfo = FolderPath & "," & TextBox1.Text
        Form6.Show()


    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim Form6 As New Form6
        Form6.gsInfo = selectfo
        Form6.Show()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim strc As String
        Dim j As Integer
        Dim k As Integer
        Dim fname9 As String
        Dim l As Integer
        Dim l1 As Integer
        ' The memo is overwritten entirely, replacing the bare lines Button1 wrote.
        fname9 = selectfo + "\" + TextBox1.Text + "_Memo.txt"
        Dim abstract As String
        Dim abstract1 As String
        Dim abstract2 As String
        Dim abstract3 As String
        Dim objWrit As New IO.StreamWriter(fname9)
        MsgBox("メモに撮影日時を記録します")
        Label5.Visible = False
        Label7.Visible = True
        Label7.Text = "処理中です。"
        abstract2 = ""
        For i As Integer = 1 To ip - 1
            ' Remaining percentage, rounded when assigned to the Integer. With ip = 201 and i = 40
            ' it is 16100 / 201 ≈ 80.1, giving 80. The label is refreshed only every 40 files.
            l1 = (ip - i) * 100 / ip

            If i Mod 40 = 0 Then
                Label7.Text = "処理中です。残りは" & l1.ToString + "％です。"

            End If
            j = 0

            ' The last dot token is the extension, compared here with the JPEG entries 2–5 only.
            strArry1 = Split(newfnam(i), ".")

            For k = 2 To 5
                If strArry1(UBound(strArry1)) = strItems(k) Then
                    j = 1
                End If
            Next

            ' An image without tag 306, like a non-image, adds a bare "i&" line, so every page
            ' keeps its line.
            If j = 1 Then
                fname9 = newfnam(i)
                Dim bmp1 As New Bitmap(fname9.Replace("\", IO.Path.DirectorySeparatorChar))
                For Each pItem As System.Drawing.Imaging.PropertyItem In bmp1.PropertyItems
                    ' EXIF tag 306 is DateTime, of ASCII type 2, laid out as "YYYY:MM:DD HH:MM:SS"
                    ' with a trailing NUL that the Trim removes.
                    If pItem.Id = 306 And pItem.Type = 2 Then
                        strc = System.Text.Encoding.ASCII.GetString(pItem.Value)
                        strc = strc.Trim(Chr(0))
                        strArry1 = Split(strc, " ")
                        strArry2 = Split(strArry1(0), ":")

                        ' The date parts convert implicitly to Integer for ymdyd.
                        iy = strArry2(0)
                        im = strArry2(1)
                        id = strArry2(2)
                        ' A line becomes "i&Date YYYYyMMmDDd(Mon)  HHgMMfSSb&", with letter
                        ' markers in place of the colons.
                        abstract1 = strArry2(0) & "y" & strArry2(1) & "m" & strArry2(2) & "d"
                        strArry2 = Split(strArry1(1), ":")
                        abstract3 = strArry2(0) & "g" & strArry2(1) & "f" & strArry2(2) & "b"
                        Call ymdyd()
                        abstract = abstract1 + weekd & "  " & abstract3
                        abstract2 = abstract2 & i.ToString + "&Date " + abstract + "&" & vbCr & vbLf
                        j = 0
                        Exit For
                    End If

                Next
                ' j still 1 means the loop found no tag 306.
                If j = 1 Then abstract2 = abstract2 & i.ToString & "&" & vbCr & vbLf


                ' GDI+ keeps the image file open until the Bitmap is disposed.
                bmp1.Dispose()


            Else
                abstract2 = abstract2 & i.ToString & "&" & vbCr & vbLf
            End If

        Next
        objWrit.Write(abstract2)
        objWrit.Close()
        Label7.Text = ""
        Button5.Visible = False
    End Sub
    ''' <summary>
    ''' Computes weekd for the date in iy, im and id through a Julian day number. It reads those
    ''' fields and writes weekd, so callers must set them first.
    ''' </summary>
    Private Sub ymdyd()
        Dim strc As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim y1 As Integer
        Dim m1 As Integer
        Dim d1 As Integer
        strc = "（月）:（火）:（水）:（木）:（金）:（土）:（日）"
        strArry3 = Split(strc, ":")
        Dim dw() As String = {"(Mon)", "(Tue)", "(Wed)", "(Thu)",
        "(Fri)", "(Sat)", "(Sun)"}
        Dim y As Integer = iy   '◀年
        Dim m As Integer = im    '◀月
        Dim d As Integer = id    '◀日
        Dim A As Single

        '●カレンダー計算
        If m > 2 Then
            y1 = y
            m1 = m
        Else
            y1 = y - 1
            m1 = m + 12
        End If
        '●ユリウス暦 → グレゴリオ暦変換 補正値
        If y >= 1583 Then
            Dim B As Integer = Int(y1 / 100)
            i = 2 - B + Int(B / 4)
        End If
        '●年の日数((365.25 * y1) を整数化)
        If y > 0 Then
            j = Int(y1 * 365.25)
        End If
        '●月の日数
        k = 30.6001 * (m1 + 1)
        '●ユリウス日を計算
        A = 1720994.5# + Int(30.6 * (m1 + 1)) + i + j + d
        '●曜日計算
        weekd = dw(Math.Round(A + 0.875) Mod 7)


    End Sub

    ''' <summary>
    ''' Works like Button5 but builds names from TextBox1, i and typeno1, the extension of the last
    ''' file Button1 renamed. It names the memo after pPath, keeps the colon date form, and writes
    ''' no line for a file without tag 306.
    ''' </summary>
    Private Sub JpgDate()
        Dim strc As String
        Dim i As Integer
        Dim fname1 As String
        Dim fname2 As String
        Dim abstract1 As String
        Dim abstract2 As String


        Dim j As Integer
        fname2 = selectfo + "\" + pPath + "_Memo.txt"
        Dim objWrit As New IO.StreamWriter(fname2)
        abstract1 = ""
        Label5.Text = "処理中です。"
        Dim l As Integer
        For i = 1 To ip - 1
            If i Mod 40 = 0 Then
                ' The same remaining percentage as in Button5, refreshed every 40 files.
                j = (ip - i) * 100 / ip
                Label5.Text = "処理中です。残りは" & j.ToString + "％です。"

            End If
            fname1 = selectfo + "\" + TextBox1.Text + "_" + i.ToString() + "." + typeno1
            Dim objBmp As New Bitmap(fname1.Replace("\", IO.Path.DirectorySeparatorChar))
            For Each objImg As System.Drawing.Imaging.PropertyItem In objBmp.PropertyItems
                If objImg.Id = 306 And objImg.Type = 2 Then
                    strc = System.Text.Encoding.ASCII.GetString(objImg.Value)
                    strc = strc.Trim(Chr(0))
                    strArry1 = Split(strc, " ")
                    strArry2 = Split(strArry1(0), ":")
                    iy = strArry2(0)
                    im = strArry2(1)
                    id = strArry2(2)
                    Call ymdyd()
                    abstract2 = strArry1(0) & weekd & "  " & strArry1(1)
                    abstract1 = abstract1 & i.ToString + "&Date " + abstract2 + "&" & vbCr & vbLf
                    Exit For
                End If
            Next
            objBmp.Dispose()

        Next
        objWrit.WriteLine(abstract1)
        objWrit.Close()
        Label5.Text = "終了しました。"


    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub 書籍フォルダーの統合ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 書籍フォルダーの統合ToolStripMenuItem.Click
        Dim Form14 As New Form14
        Form14.Show()

    End Sub

    Private Sub SplitContainer1_Panel1_Paint(sender As Object, e As PaintEventArgs) Handles SplitContainer1.Panel1.Paint

    End Sub

    Private Sub 書籍フォルダーの追加ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 書籍フォルダーの追加ToolStripMenuItem.Click
        Dim Form14 As New Form14
        Form14.Show()
    End Sub

    ''' <summary>
    ''' Builds the "count,p1,p2,…" page string from files named prefix_i and passes it to Form6.
    ''' </summary>
    Private Sub ＯＣＲ情報の取り込みToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ＯＣＲ情報の取り込みToolStripMenuItem.Click

        Dim Form6 As New Form6
        Dim stridx() As String
        ' stridx(0) is the text before the first "_", so "Book_Index.txt" gives "Book".
        stridx = Split(indexfile, "_")
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim pknum As String
        Dim fname1 As String

        strtype = ""
        ' finame comes from the last ListFolderItems call, and page i must appear at finame(i - 1).
        ' The count of pages found is put in front, giving "count,p1,p2,...".
        For i = 1 To nofi - 1
            pknum = stridx(0) & "_" & i
            j = InStr(finame(i - 1), pknum)
            If j > 0 Then
                ' Only a lowercase "pdf" anywhere in the name counts, so "Book_3.PDF" is treated
                ' as an image of one page.
                k = InStr(finame(i - 1), "pdf")
                If k > 0 Then
                    fname1 = selectfo & "\" & pknum & ".pdf"
                    Using P_reader As New PdfReader(fname1)
                        l = P_reader.NumberOfPages
                    End Using
                    strtype = strtype + "," + l.ToString()
                Else
                    strtype = strtype + ",1"
                End If
            Else
                ' The first missing number ends the list. If pages 1 and 2 are found and page 3 is
                ' missing, the result is "2,10,1".
                l = i - 1
                strtype = l.ToString() + strtype
                Exit For
            End If
        Next
        ' When the loop runs to its end, i equals nofi, so the count is nofi - 1. When it never
        ' runs, the result is "0".
        If strtype = "" OrElse strtype.StartsWith(",") Then strtype = (i - 1).ToString() + strtype
        ' Passes "folder,prefix,count,p1,…" to Form6.
        Form6.gsInfo = selectfo & "," & TextBox1.Text + "," + strtype
        Form6.Show()
    End Sub
End Class
