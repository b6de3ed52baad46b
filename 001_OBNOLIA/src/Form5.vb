' Lets the user browse drives and folders in a tree, lists the PDF and JPG files of the chosen
' folder, and renames them into a numbered series named after the title in TextBox1. Selecting a
' tree node loads its child folders, stores the folder path in selectfo and calls ListFolderItems,
' which fills finame and nofi. Button1_Click reads those two fields, so a folder must be selected
' before renaming. The order of the series comes either from a number in each file name, ascending
' or descending, or from each file's date, which ymdyd turns into a Julian day number through
' shared class fields. Renaming runs in two passes through temporary names, and the list is
' rebuilt afterwards.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Text

Public Class Form5
    Dim Sorter As FileSorter
    Dim stra As String
    Dim strb As String
    Dim selectfo As String
    Dim selectfo2 As String
    ''' <summary>
    ''' Holds the subfolder names of the listed folder. When a folder has more subfolders than the
    ''' array holds, it grows one slot at a time by ReDim Preserve.
    ''' </summary>
    Dim foname(1000) As String
    ''' <summary>
    ''' Holds the names of the listed PDF and JPG files, counted by nofi. Button1_Click reads
    ''' entries 0 to nofi - 1.
    ''' </summary>
    Dim finame(20000) As String
    Dim nofo As Integer
    Dim nofi As Integer
    ''' <summary>
    ''' File counter shared by the loops of Button1_Click. In number mode it ends one past the last
    ''' index; in date mode it is the file count.
    ''' </summary>
    Dim ip As Integer

    Dim Indexnam As String
    Dim Kaisetunam As String
    Dim Memonam As String
    Dim Indexnam1 As String
    Dim Kaisetunam1 As String
    Dim Memonam1 As String
    Dim strArry3() As Object
    ''' <summary>
    ''' Year, month, day, hour, minute and second passed to ymdyd. They are set from a parsed date
    ''' just before each call.
    ''' </summary>
    Dim iy As Integer
    Dim im As Integer
    Dim id As Integer
    Dim jg As Integer
    Dim jf As Integer
    Dim jb As Integer
    Dim weekd As String
    ''' <summary>
    ''' Result of ymdyd: the day number, with the time of day as a fraction.
    ''' </summary>
    Dim ymd As Double

    Private Sub Form5_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ListBox1.Size = New Size(ListBox1.Width, 662)

        'ドライブの一覧を得てTreeViewに表示する
        ShowDriveNodes()
        Label5.Visible = False
        ListBox1.Items.Clear()

    End Sub

#Region "Driveリストの一覧を得る"

    ''' <summary>
    ''' Adds one root node per logical drive, with the backslash removed, so that a node's FullPath
    ''' joins the drive and its folders with the tree's separator, as in "C:" and then "C:\Books".
    ''' </summary>
    Private Sub ShowDriveNodes()
        'ドライブの一覧を得る
        For Each DriveName As String In _
        System.IO.Directory.GetLogicalDrives
            'TreeNodeを作成
            Dim node As New TreeNode(DriveName.Replace("\", "").TrimEnd("/"c), 0, 1)
            'TreeViewに追加
            tvFolders.Nodes.Add(node)
            ' The C drive node is made the selected node, so the tree starts there.
            If DriveName.Substring(0, 1) = "C" Then
                tvFolders.SelectedNode = node
                node.Collapse()
            End If

        Next
    End Sub

#End Region

#Region "フォルダーの下位階層を求めノードとして追加"

    ''' <summary>
    ''' Adds the direct subfolders of ParentNode as child nodes, one level only; deeper levels are
    ''' added when those nodes are selected. Any error, such as a folder that cannot be read, leaves
    ''' the node without children.
    ''' </summary>
    Private Sub AddSubNodes(ByVal ParentNode As TreeNode)
        Try

            ' The trailing backslash matters for drive nodes: "C:" alone names the current folder
            ' on drive C, while "C:\" names its root.
            Dim Folder As New DirectoryInfo(ParentNode.FullPath & "\")
            For Each SubFolder As DirectoryInfo In Folder.GetDirectories()
                Dim node As New TreeNode(SubFolder.Name, 0, 1)
                ParentNode.Nodes.Add(node)
            Next
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "フォルダー選択"
    Private Sub tvFolders_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) _
        Handles tvFolders.AfterSelect

        Label5.Visible = False
        ' Children are loaded only while a node has none, so a node that already has children is
        ' not read again.
        If e.Node.GetNodeCount(False) = 0 Then
            AddSubNodes(e.Node)
        End If

        'フォルダパス名を表示

        Label1.Text = "選択フォルダー名：" & e.Node.FullPath

        'フォルダパス名をStringで取得
        selectfo = e.Node.FullPath

        Dim drv As String = selectfo
        ' Directory.Exists returns False for a drive with no medium or for a path that cannot be
        ' read, and the handler then stops before listing.
        If System.IO.Directory.Exists(drv & "\") = False Then
            MessageBox.Show(drv & " ドライブは準備ができていません")
            Exit Sub
        End If
        Dim binStr1 As Integer
        ' Each InStr gives 0 when its text is absent, so the sum is at least 1 exactly when any of
        ' these system folder names occurs anywhere in the path.
        binStr1 = InStr(selectfo, "Documents and Settings") _
        + InStr(selectfo, "Program Files") _
        + InStr(selectfo, "Windows") _
        + InStr(selectfo, "Recycle.Bin") _
        + InStr(selectfo, "PerfLogs") _
        + InStr(selectfo, "System Volume Information") _
        + InStr(selectfo, "ProgramData") _
        + InStr(selectfo, "Users")

        If binStr1 >= 1 Then
            ListBox1.Items.Clear()
            MsgBox("このフォルダのファイル一覧は、表示しません。")
            Exit Sub

        End If

        ' Only UnauthorizedAccessException is caught here; other errors from ListFolderItems are
        ' not.
        Try
            ListFolderItems(e.Node.FullPath)
        Catch ex As UnauthorizedAccessException
            MsgBox(ex.Message)
        End Try


    End Sub


#End Region

#Region "JPGファイルリストの作成"
    ''' <summary>
    ''' Refills ListBox1, finame and nofi with the PDF and JPG files of FolderPath, and foname and
    ''' nofo with its subfolders. It is called on selection and again after renaming, so the list
    ''' shows the new names.
    ''' </summary>
    Private Sub ListFolderItems(ByVal FolderPath As String)
        Dim mojiretu() As String
        Dim Folder As New DirectoryInfo(FolderPath & "\")

        nofo = 0
        nofi = 0
        TextBox1.Text = ""

        stra = ""
        For Each Subfo As DirectoryInfo In Folder.GetDirectories()
            stra = stra & Subfo.Name & "&"
            If nofo > UBound(foname) Then ReDim Preserve foname(nofo)
            foname(nofo) = Subfo.Name
            nofo = nofo + 1
        Next

        strb = ""
        ListBox1.Items.Clear()
        For Each Subfi As FileInfo In Folder.GetFiles()
            Dim Lebin As Integer
            Dim Lebin2 As Integer
            Dim Lebin3 As Integer
            Dim Lebin4 As Integer
            ' The four spellings are tested separately, and a match anywhere in the name counts,
            ' not only at its end.
            Lebin = InStr(Subfi.Name, ".PDF")
            Lebin2 = InStr(Subfi.Name, ".pdf")
            Lebin3 = InStr(Subfi.Name, ".jpg")
            Lebin4 = InStr(Subfi.Name, ".JPG")
            If Lebin > 0 Or Lebin2 > 0 Or Lebin3 > 0 Or Lebin4 > 0 Then

                strb = strb & Subfi.Name & "&"
                finame(nofi) = Subfi.Name

                ListBox1.Items.Add(Subfi.Name)
                nofi = nofi + 1
            End If
        Next

        Dim lenfile As Integer
        ' With more than one file listed, the last folder name of the path is proposed as the
        ' title. The count of backslashes equals the last index of the split, so "C:\Books\Novel"
        ' gives 2 and mojiretu(2) = "Novel".
        If nofi > 1 Then
            lenfile = Len(selectfo) - Len(Replace(selectfo, "\", ""))
            mojiretu = Split(selectfo, "\")
            TextBox1.Text = mojiretu(lenfile)
        End If
        Dim nof As Integer
        Dim binStr1 As Integer
        Dim jj As Integer
        Dim str1(100) As String

        ' Collects each distinct text between the first and second period of the file names into
        ' str1(1) to str1(jj); str1(0) stays empty as the starting comparison value.
        str1(0) = ""
        jj = 0
        For nof = 0 To nofi - 1
            binStr1 = InStr(finame(nof), ".")
            If binStr1 > 1 Then
                mojiretu = Split(finame(nof), ".")
                If str1(jj) <> mojiretu(1) Then
                    Dim hanbetu As Integer
                    Dim hi As Integer
                    hanbetu = 1
                    For hi = 0 To jj
                        If str1(hi) = mojiretu(1) Then
                            hanbetu = 0
                        End If
                    Next
                    If hanbetu = 1 Then
                        jj = jj + 1
                        str1(jj) = mojiretu(1)
                    End If
                End If
            End If
        Next

    End Sub
#End Region

#Region "連番処理"
    ''' <summary>
    ''' Renames the listed files to TextBox1's title plus a number. RadioButton1 and RadioButton2
    ''' order the files by a number read from each name, ascending or descending; RadioButton3
    ''' orders them by date, oldest first. TextBox2 gives the first number and TextBox3 the step.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim finame3(20000) As String
        Dim finame4(20000) As String
        Dim newfilename As String
        Dim element() As String
        Dim i As Integer
        Dim k As Integer
        Dim kk As Integer

        Dim nn As Integer
        Dim n1 As Integer
        Dim n2 As Integer
        Dim shou As Integer
        Dim finame2(20000) As String
        Dim naiyou(20000) As String
        Dim shou2(20000) As Integer
        Dim shouhen As String
        Dim ipp As Integer
        Dim j As Integer
        Dim kame As String
        Dim fname As String
        Dim fname2 As String
        Dim naiyou2(20000) As Integer
        Dim finame22 As String
        Dim fext As String
        Dim numvalue As Integer
        Dim mvkg As String
        Dim mmvkg() As String
        Dim mojiretu() As String
        Dim finame10 As String
        Dim timestr As String
        Dim sdate(10000) As Double
        Dim timek As Double
        Dim imgExif As String

        finame10 = ""
        newfilename = ""
        If TextBox1.Text = "" Then
            MsgBox("書籍名が入力されていません。" & vbCrLf & _
                   "書籍名を入力してください｡")
        Else
            Label5.Visible = True
            Label5.Text = "処理中"
            kame = "."
            ListBox1.Items.Clear()
            'ポインタは１から始める
            ipp = 1
            ' finame2 and naiyou are filled from index 1, so after this loop ipp is one more than
            ' the file count.
            For j = 0 To nofi - 1
                '拡張子の位置
                shou = InStr(finame(j), kame)
                '一覧の表示
                ListBox1.Items.Add(finame(j))
                'ファイル名の格納
                finame2(ipp) = finame(j)
                ' naiyou keeps the text before the last period, and the last element of the split
                ' later gives the extension, so "a.b.jpg" gives "a.b" and ".jpg".
                mojiretu = Split(finame(j), kame)
                naiyou(ipp) = IO.Path.GetFileNameWithoutExtension(finame(j))
                ipp = ipp + 1
            Next

            If RadioButton1.Checked Or RadioButton2.Checked Then
                ip = 1
                For j = 1 To ipp - 1
                    Dim h As Integer
                    Dim binStr1 As Integer
                    Dim binStr2 As Integer
                    Dim arraymoji As String

                    ' The separator that appears last, underscore or space, decides how the name
                    ' is split. With both present, the later one wins, because InStrRev gives the
                    ' position of each one's last occurrence.
                    binStr1 = InStrRev(naiyou(j), "_") 'バックワードで検索
                    binStr2 = InStrRev(naiyou(j), " ") 'バックワードで検索

                    If binStr1 > 0 Or binStr2 > 0 Then
                        If binStr1 > 0 Then
                            ' h counts the separator occurrences, which is also the index of the
                            ' last element of the split.
                            h = Len(naiyou(j)) - Len(Replace(naiyou(j), "_", ""))
                            mojiretu = Split(naiyou(j), "_")
                        End If
                        If binStr2 > 0 Then
                            h = Len(naiyou(j)) - Len(Replace(naiyou(j), " ", ""))
                            mojiretu = Split(naiyou(j), " ")
                        End If
                        If binStr1 > 0 And binStr2 > 0 Then
                            If binStr1 > binStr2 Then
                                h = Len(naiyou(j)) - Len(Replace(naiyou(j), "_", ""))
                                mojiretu = Split(naiyou(j), "_")
                            End If
                            If binStr2 > binStr1 Then
                                h = Len(naiyou(j)) - Len(Replace(naiyou(j), " ", ""))
                                mojiretu = Split(naiyou(j), " ")
                            End If
                        End If

                        ' With two or more separators, the part after the last one is the number.
                        ' For example, "my_book_23" gives h = 2 and the text "23", so 23. CInt
                        ' throws if that text is not numeric.
                        If h > 1 Then
                            arraymoji = ""
                            For i = h To h
                                arraymoji = arraymoji & mojiretu(i)
                            Next

                            mmvkg = Split(mojiretu(h), ".")
                            numvalue = CInt(arraymoji)

                        Else
                            ' With one separator, the piece after it is read up to its first
                            ' period by Val, which stops at the first non-digit: "book_12a" gives
                            ' 12 and "book_a" gives 0.
                            mmvkg = Split(mojiretu(h), ".")
                            numvalue = CInt(Val(mmvkg(0)))
                        End If

                    Else
                        'ピリオド分割
                        '文字列の数字変換
                        mmvkg = Split(naiyou(j), ".")
                        ' With no separator, the name up to its first period is read by Val, so
                        ' "007" gives 7 and a name without leading digits gives 0.
                        numvalue = CInt(Val(mmvkg(0)))

                    End If

                    ' shou2 starts as the order 1, 2, 3 and so on. Sorting rearranges only these
                    ' indices, while naiyou2 keeps each file's key at its original index.
                    shou2(ip) = ip
                    naiyou2(ip) = numvalue
                    ListBox1.Items.Add(numvalue)

                    ip = ip + 1
                Next
                k = 1
                If RadioButton1.Checked = True Then
                    k = 1
                End If
                If RadioButton2.Checked = True Then
                    k = 2
                End If

                'ファイル数の確認
                For j = 1 To ip - 1
                    shou = shou2(j)

                Next

                ' With no files listed, nothing is sorted or renamed.
                If ip > 1 Then
                    ' Exchange sort of the indices. For ascending keys 30, 10, 20 on files 1, 2,
                    ' 3, the order becomes 2, 3, 1. Equal keys are not swapped.
                    For n1 = 1 To ip - 2
                        For n2 = n1 + 1 To ip - 1
                            shou = shou2(n1)
                            nn = shou2(n2)
                            If k = 1 AndAlso naiyou2(shou) > naiyou2(nn) Then
                                shou2(n1) = nn
                                shou2(n2) = shou
                            End If
                            If k = 2 AndAlso naiyou2(shou) < naiyou2(nn) Then
                                shou2(n1) = nn
                                shou2(n2) = shou
                            End If

                        Next
                    Next
                    mvkg = "tenpofile"
                    ' The j-th file gets the number start + (j - 1) * step, and a step of 0 or a
                    ' non-numeric step becomes 1. With start 1 and step 2, the files get 1, 3, 5
                    ' and so on.
                    k = Val(TextBox2.Text)
                    kk = Val(TextBox3.Text)
                    If kk = 0 Then kk = 1
                    For j = 1 To ip - 1
                        nn = shou2(j)
                        n1 = k + (j - 1) * kk

                        element = Split(finame2(nn), ".")
                        ' shouhen keeps the original extension with its case, so fname rebuilds
                        ' the existing path, while fext gives the new name a lowercase extension.
                        shouhen = "." & element(UBound(element))

                        fname = selectfo & "\" & naiyou(nn) & shouhen
                        ListBox1.Items.Add(naiyou(nn))
                        ListBox1.Items.Add(fname)

                        shou = InStrRev(finame2(nn), ".jpg") + InStrRev(finame2(nn), ".JPG")
                        If shou > 0 Then
                            fext = ".jpg"
                        End If
                        shou = InStrRev(finame2(nn), ".pdf") + InStrRev(finame2(nn), ".PDF")
                        If shou > 0 Then
                            fext = ".pdf"
                        End If

                        ' A negative number is written after "_-", so start -2 with step 1 gives
                        ' "_-2", "_-1", "_0", "_1".
                        If n1 < 0 Then
                            n2 = 0 - n1
                            finame22 = selectfo & "\" & TextBox1.Text & "_-" & n2 & shouhen
                            finame10 = selectfo & "\" & TextBox1.Text & "_-" & n2 & fext
                            newfilename = selectfo & "\" & mvkg & "_-" & n2 & fext
                        End If
                        If n1 >= 0 Then
                            finame22 = selectfo & "\" & TextBox1.Text & "_" & n1 & shouhen
                            finame10 = selectfo & "\" & TextBox1.Text & "_" & n1 & fext
                            newfilename = selectfo & "\" & mvkg & "_" & n1 & fext
                        End If
                        finame3(j) = finame10
                        finame4(j) = newfilename
                        ' Each file is first moved to a temporary tenpofile name and only moved to
                        ' its final name in the loop below. Moving straight to the final name
                        ' could collide with a file in the same folder that still has that name
                        ' and is waiting to be renamed, as when two files swap numbers.
                        File.Move(fname, newfilename)

                    Next

                    For j = 1 To ip - 1
                        File.Move(finame4(j), finame3(j))
                    Next

                    Label5.Text = "処理は終了"
                    ' Relisting updates finame and nofi to the new names.
                    ListFolderItems(selectfo)
                End If
            End If
        End If

        'ここから　日時順処理

        If RadioButton3.Checked Then
            ' This branch is tested apart from the title check above and reuses finame2 and ipp
            ' filled there. ip is the file count here, and the arrays below are indexed from 1 to
            ' ip.
            ip = ipp - 1

            For j = 0 To ip - 1
                fname2 = selectfo & "\" & finame2(j + 1)
                If System.IO.File.Exists(fname2) Then
                    shou = InStrRev(fname2, ".jpg") + InStrRev(fname2, ".JPG")
                    If shou > 0 Then

                        Dim img As Bitmap = New Bitmap(fname2.Replace("\", IO.Path.DirectorySeparatorChar))
                        imgExif = ""

                        For Each p As PropertyItem In img.PropertyItems
                            ' Tag 0x132 is the EXIF DateTime, stored as ASCII (type 2) in the form
                            ' year:month:day hour:minute:second followed by a NUL, which Trim
                            ' removes.
                            If p.Id = &H132 And p.Type = 2 Then
                                Dim s As String = System.Text.Encoding.ASCII.GetString(p.Value)
                                ' 日時
                                imgExif = s.Trim(Chr(0))
                                Exit For
                            End If
                        Next p
                        ' Disposing the bitmap releases the file, which GDI+ keeps open while the
                        ' Bitmap exists, before the moves below.
                        img.Dispose()
                        ' A JPEG without the tag is dated by its last-write time, as a PDF is.
                        If imgExif = "" Then imgExif = File.GetLastWriteTime(fname2).ToString().Replace("/", ":")

                    End If

                    shou = InStrRev(fname2, ".pdf") + InStrRev(fname2, ".PDF")

                    If shou > 0 Then
                        ' The last-write time is formatted by the current culture. Replacing "/"
                        ' with ":" makes a culture that writes dates with slashes match the EXIF
                        ' layout parsed below.
                        timestr = File.GetLastWriteTime(fname2).ToString()
                        imgExif = timestr.Replace("/", ":")
                    End If
                End If

                ' The text is split at the space into date and time, and each part is split at its
                ' colons. The string pieces are converted to Integer on assignment.
                mojiretu = Split(imgExif, " ")
                mmvkg = Split(mojiretu(0), ":")
                iy = mmvkg(0)
                im = mmvkg(1)
                id = mmvkg(2)
                mmvkg = Split(mojiretu(1), ":")
                jg = mmvkg(0)
                jf = mmvkg(1)
                jb = mmvkg(2)
                ymdyd()
                sdate(j + 1) = ymd
            Next

            ' The minimum starts above any day number these dates produce; after the loop, timek
            ' holds the earliest date.
            timek = 5000000
            For j = 1 To ip
                If timek > sdate(j) Then
                    timek = sdate(j)
                End If
            Next

            For j = 1 To ip
                ' Converts each date to seconds after the earliest file, so two files 90 seconds
                ' apart get 0 and 90. naiyou2 is Integer, so the seconds are rounded when stored.
                sdate(j) = (sdate(j) - timek) * 86400
                shou2(j) = j
                naiyou2(j) = sdate(j)
            Next
            ' Same exchange sort as in number mode, but ascending only, so the oldest file gets
            ' the first number.
            For n1 = 1 To ip - 1
                For n2 = n1 + 1 To ip
                    shou = shou2(n1)
                    nn = shou2(n2)
                    If naiyou2(shou) > naiyou2(nn) Then
                        shou2(n1) = nn
                        shou2(n2) = shou
                    End If
                Next
            Next
            mvkg = "tenpofile"
            k = Val(TextBox2.Text)
            kk = Val(TextBox3.Text)
            If kk = 0 Then kk = 1

            For j = 1 To ip
                nn = shou2(j)
                n1 = k + (j - 1) * kk
                element = Split(finame2(nn), ".")
                shouhen = "." & element(UBound(element))
                shou = InStrRev(finame2(nn), ".jpg") + InStrRev(finame2(nn), ".JPG")
                If shou > 0 Then
                    fext = ".jpg"
                End If
                shou = InStrRev(finame2(nn), ".pdf") + InStrRev(finame2(nn), ".PDF")
                If shou > 0 Then
                    fext = ".pdf"
                End If
                fname = selectfo & "\" & naiyou(nn) & shouhen

                ListBox1.Items.Add(naiyou(nn))
                ListBox1.Items.Add(fname)

                If n1 < 0 Then
                    n2 = 0 - n1
                    finame22 = selectfo & "\" & TextBox1.Text & "_-" & n2 & shouhen
                    finame10 = selectfo & "\" & TextBox1.Text & "_-" & n2 & fext
                    newfilename = selectfo & "\" & mvkg & "_-" & n2 & fext
                End If
                If n1 >= 0 Then
                    finame22 = selectfo & "\" & TextBox1.Text & "_" & n1 & shouhen
                    finame10 = selectfo & "\" & TextBox1.Text & "_" & n1 & fext
                    newfilename = selectfo & "\" & mvkg & "_" & n1 & fext
                End If

                finame3(j) = finame10
                finame4(j) = newfilename
                ' Same two passes through tenpofile names as in number mode.
                File.Move(fname, newfilename)

            Next

            For j = 1 To ip
                File.Move(finame4(j), finame3(j))
            Next

            Label5.Text = "処理は終了"
            ListFolderItems(selectfo)

        End If

    End Sub
#End Region

#Region "ymdydプロシージャー"
    ''' <summary>
    ''' Converts the date and time in iy, im, id, jg, jf and jb into a Julian day number in ymd, and
    ''' sets weekd to an English weekday label.
    ''' </summary>
    Private Sub ymdyd()
        'iy 年
        'im 月
        'id 日　日付
        'jg 時　
        'jf 分
        'jb 秒
        Dim myre As Double
        Dim ida1 As Integer
        Dim ida3r As Integer
        Dim ida2r As Integer
        Dim idayy As Integer
        Dim idamm As Integer
        Dim idss As Integer
        Dim ymd1 As Double
        ' strArry3 gets the seven Japanese day labels by splitting this string at its colons.
        Dim youbi As String = "（月）:（火）:（水）:（木）:（金）:（土）:（日）"

        Dim ymdays As Integer
        strArry3 = Split(youbi, ":")
        Dim stra(7) As String
        stra(0) = "(Mon)"
        stra(1) = "(Tue)"
        stra(2) = "(Wed)"
        stra(3) = "(Thu)"
        stra(4) = "(Fri)"
        stra(5) = "(Sat)"
        stra(6) = "(Sun)"

        ' The time of day becomes a fraction of a day: 12:00:00 adds 0.5 and 06:00:00 adds 0.25.
        myre = id + jg / 24 + jf / 1440 + jb / 86400
        ' January and February count as months 13 and 14 of the previous year, so a leap day falls
        ' at the end of the counted year. Month 2 becomes idamm 14, with idayy one less than iy.
        If im > 2 Then
            idayy = iy
            idamm = im
        Else
            idayy = iy - 1
            idamm = im + 12
        End If

        ' From 1583 on, the Gregorian correction 2 - A + Int(A / 4) is applied, where A is the
        ' century. For earlier years ida3r stays 0, so those dates are read as Julian calendar
        ' dates. For idayy = 1900, A = 19 and the correction is 2 - 19 + 4 = -13.
        If iy >= 1583 Then
            ida1 = Int(idayy / 100)
            ida3r = 2 - ida1 + Int(ida1 / 4)
        End If

        If iy > 0 Then
            ida2r = Int(idayy * 365.25)
        End If

        idss = 30.6001 * (idamm + 1)

        ' The day number is the sum of the year days, the month days from Int(30.6 * (idamm + 1)),
        ' the correction, and the day with its fraction; the .5 reflects Julian days beginning at
        ' noon.
        ymd1 = 1720994.5 + Int(30.6 * (idamm + 1)) + ida3r + ida2r + myre
        ymd = ymd1
        ' Weekday index, from 0 = Mon to 6 = Sun, in the local stra array, which hides the class
        ' field of the same name.
        ymdays = Math.Round(ymd1 + 0.875) Mod 7
        weekd = stra(ymdays)
    End Sub
#End Region

#Region "listboxdrawitem"

    ''ListBoxのイベント
    Private Sub ListBox1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListBox1.DrawItem
        'ListBoxに項目がないときは、何もしない
        If e.Index = -1 Then
            ' Index -1 is passed when the list has no item to draw.
            Return
        End If
        '背景描画
        e.DrawBackground()
        '文字列描画
        '描画する文字の色
        Dim foreBrush As Brush
        '描画する文字列を取得（ListBoxにitem追加のときに用いる））
        Dim s As String = ListBox1.GetItemText(ListBox1.Items(e.Index))
        Dim fs1 As String
        fs1 = s.Substring(0, 1)
        ' An item whose first character is "ん" is drawn in red without that character; other items
        ' use the normal foreground color.
        If fs1 = "ん" Then
            foreBrush = Brushes.Red
            '1文字目"ん"を、削除
            s = s.Substring(1)
        Else
            foreBrush = New SolidBrush(e.ForeColor)
        End If
        '文字列は、めいいっぱい大きくて、よい(Rectangle)と思います。
        e.Graphics.DrawString(s, e.Font, foreBrush, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
        ' Brushes.Red is a shared brush and must not be disposed, so only the brush created above
        ' is released.
        If fs1 <> "ん" Then foreBrush.Dispose()
        'フォーカス枠を描画
        e.DrawFocusRectangle()
    End Sub

#End Region

#Region "終了"
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()

    End Sub

#End Region

    Private Sub SplitContainer5_Panel1_Paint(sender As Object, e As PaintEventArgs) Handles SplitContainer5.Panel1.Paint

    End Sub

    Private Sub SplitContainer3_Panel2_Paint(sender As Object, e As PaintEventArgs) Handles SplitContainer3.Panel2.Paint

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged

    End Sub
End Class
