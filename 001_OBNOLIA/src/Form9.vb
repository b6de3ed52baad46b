' Copies chosen page images from a source album, whose path prefix is in instr2, into a selected
' or newly made folder. It also builds that folder's matching _Orig, _Index, _Text and _Memo text
' files in Shift-JIS. The folder tree picks the target, and AfterSelect lists its files through
' ListFolderItems, which sets EBname and flag2 when the folder's own _Orig.txt is present.
' Button1_Click either writes a fresh set numbered from 1, or, when the target's _Index.txt
' already exists, appends only pages not yet listed and calls OrderFile2 to merge and renumber
' everything. Fields such as selectfo, Foldername, EBname, Orignam and the od counters carry state
' between these steps, so a folder must be selected before the button is pressed.
Imports System.IO
Imports System.Text
Public Class Form9
    ''' <summary>
    ''' instr2 is a path prefix that gets suffixes like "_5.jpg" or "_Index.txt"; instr5 is a
    ''' comma-separated list of page numbers, of which the first instr4 are used; instr3 holds the
    ''' extension found for the last page handled.
    ''' </summary>
    Public instr1, instr2, instr3, instr4, instr5, instr7 As String
    Dim Sorter As FileSorter
    Dim FullPath, FullPathIndex, FullPathText, FullPathMemo As String
    Dim stra, strb As String

    ''' <summary>
    ''' selectfo is the target folder for Button1_Click: the selected tree path, or the new
    ''' subfolder made from TextBox1.
    ''' </summary>
    Dim selectfo, selectfo2, selectfo3 As String
    ''' <summary>
    ''' Starting sizes only; ListFolderItems and ListFolderItems2 grow these one slot at a time with
    ''' ReDim Preserve when a folder holds more entries.
    ''' </summary>
    Dim foname(1000), finame(20000) As String
    ''' <summary>
    ''' nofi is the file count from the last listing; Button1_Click reads it after ListFolderItems2
    ''' to reject unsuitable folders.
    ''' </summary>
    Dim nofo, nofi As Integer
    Dim ip As Integer
    Dim Indexnam, Kaisetunam, Memonam, Indexnam1, Kaisetunam1, Memonam1 As String
    Dim Orignam As String
    Dim i, j, jc1 As Integer
    Dim inText As String
    Dim strText(1000000) As String
    Dim strocr, keyw2 As String
    Dim EBname, Foldername As String
    ''' <summary>
    ''' od2 is the _Orig.txt line count before an append, od3 the first appended line, od4 the total
    ''' afterwards and od42 the number added (od4 - od2); od1 is the first position OrderFile2
    ''' searches.
    ''' </summary>
    Dim od1, od2, od3, od4, od42 As Integer
    ''' <summary>
    ''' flag2 is 1 when the last ListFolderItems found the folder's own _Orig.txt; flag4 is 1 when
    ''' ListFolderItems2 saw any file name containing "Orig.txt".
    ''' </summary>
    Dim flag1, flag2, flag3, flag4 As Integer

    Private Sub Form9_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Button1.Visible = True
        Label4.Visible = True
        Label6.Visible = True
        ' Only drive roots are added here; subfolders are loaded lazily when a node is selected.
        ShowDriveNodes()
        ListBox1.Items.Clear()
        Label5.Visible = False
        Label7.Visible = False
        Label7.Text = ""

    End Sub
    Private Sub ShowDriveNodes()
        Dim drv As String
        Dim drvNode As TreeNode
        For Each drv In Directory.GetLogicalDrives
            ' Separators are stripped, e.g. "C:\" becomes "C:", so the tree's default "\"
            ' separator makes a child's FullPath read "C:\folder".
            drvNode = New TreeNode(drv.Replace("\", "").TrimEnd("/"c), 0, 1)
            Me.tvFolders.Nodes.Add(drvNode)
            ' Preselecting drive C raises AfterSelect, which loads its first level of subfolders.
            If drv.Substring(0, 1) = "C" Then
                tvFolders.SelectedNode = drvNode
                drvNode.Collapse()

            End If
        Next

    End Sub
    Private Sub AddSubNodes(ParentNode As TreeNode)
        Dim di As DirectoryInfo, subdi As DirectoryInfo,
            tn As TreeNode

        ' Unreadable folders, such as ones denied by permissions, are skipped silently and the
        ' node keeps whatever children were added before the failure.
        Try
            ' The trailing "\" turns a root like "C:" into a real root path rather than the
            ' drive's current directory.
            di = New DirectoryInfo(ParentNode.FullPath & "\")
            For Each subdi In di.GetDirectories
                tn = New TreeNode(subdi.Name, 0, 1)
                ParentNode.Nodes.Add(tn)
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tvFolders_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tvFolders.AfterSelect


        Button1.Visible = True
        Label4.Visible = True
        Label6.Visible = True
        ' Clearing the new-folder name keeps it from being applied to a different selection.
        TextBox1.Text = ""

        ' Children are scanned only when a node has none, so a folder with no subfolders is
        ' rescanned each time it is selected.
        If e.Node.GetNodeCount(False) = 0 Then
            AddSubNodes(e.Node)
        End If

        Label1.Text = "選択フォルダー名：" & e.Node.FullPath
        Label6.Text = e.Node.FullPath
        selectfo = e.Node.FullPath

        ' Each InStr is 0 when its name is absent, so the sum is positive if the path contains any
        ' of these names anywhere, even inside a longer folder name.
        Dim c1 As Integer = InStr(selectfo, "Documents and Settings") + InStr(selectfo, "Program Files") + InStr(selectfo, "Windows") + InStr(selectfo, "Recycle.Bin") + InStr(selectfo, "PerfLogs") + InStr(selectfo, "System Volume Information") + InStr(selectfo, "ProgramData") + InStr(selectfo, "Users")

        If c1 < 1 Then
            Try
                ListFolderItems(e.Node.FullPath)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        Else
            ListBox1.Items.Clear()

            MsgBox("このフォルダのファイル一覧は、表示しません。")

        End If


        ' Foldername is what Button1_Click and ListFolderItems2 use as the selected folder.
        Foldername = e.Node.FullPath
    End Sub
    ''' <summary>
    ''' Fills ListBox1 with the folder's files and records subfolder and file names in foname and
    ''' finame. A file whose name contains "Orig.txt" sets EBname to the text before its first
    ''' underscore, and if FolderPath\EBname_Orig.txt exists, flag2 becomes 1, marking an existing
    ''' clip folder.
    ''' </summary>
    Private Sub ListFolderItems(ByVal FolderPath As String)
        Dim fs As String
        Dim di As DirectoryInfo = New DirectoryInfo(FolderPath & "\")
        Dim fi As System.IO.FileInfo, fo As DirectoryInfo
        Dim tc(100) As String
        Dim f, c As Integer

        c = 0
        nofi = 0
        flag2 = 0

        stra = ""
        ' c counts subfolders here and is reused below as the keep-the-list marker.
        For Each fo In di.GetDirectories
            stra = stra & fo.Name & "&"
            If c > UBound(foname) Then ReDim Preserve foname(c)
            foname(c) = fo.Name

            c = c + 1
        Next fo
        strb = ""
        ListBox1.Items.Clear()
        fs = "Orig.txt"

        For Each fi In di.GetFiles
            strb = strb & fi.Name & "&"
            If nofi > UBound(finame) Then ReDim Preserve finame(nofi)
            finame(nofi) = fi.Name
            ListBox1.Items.Add(fi.Name)
            f = InStr(finame(nofi), fs)
            nofi = nofi + 1

            If f > 0 Then
                Dim aa As String
                Dim abc As String()
                Dim bcd As String()
                Dim g As Integer

                abc = Split(fi.Name, "_")
                bcd = Split(abc(0), "\")
                g = UBound(bcd)
                EBname = bcd(g)
                ' Setting c to 1 stops the final check from clearing the list.
                c = 1
                Orignam = FolderPath & "\" & EBname & "_Orig.txt"

                If File.Exists((Orignam)) = True Then


                    Dim objReader2 As New StreamReader(Orignam, System.Text.Encoding.GetEncoding("Shift-JIS"))
                    ' The lines are read and discarded; only opening and reading the file matters
                    ' here.
                    While objReader2.EndOfStream <> True
                        aa = objReader2.ReadLine

                    End While
                    objReader2.Close()

                    Label2.Visible = True
                    ListBox1.Visible = True
                    flag2 = 1
                End If
            End If
        Next fi
        ' c is 0 only when the folder has no subfolders and no file containing "Orig.txt"; the
        ' list filled above is then emptied.
        If c = 0 Then
            ListBox1.Items.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Rescans the folder in Foldername, not the argument, refilling foname, finame and ListBox1.
    ''' flag4 becomes 1 if any file name contains "Orig.txt", and in that case nofi is reset to 0 at
    ''' the end. Button1_Click therefore reads a nonzero nofi as a folder that holds files but no
    ''' Orig file.
    ''' </summary>
    Private Sub ListFolderItems2(ByVal FolderPath As String)
        Dim fs As String
        Dim di As DirectoryInfo = New DirectoryInfo(Foldername & "\")
        Dim fi As System.IO.FileInfo, fo As DirectoryInfo
        Dim tc(100) As String
        Dim f, c As Integer

        nofo = 0
        nofi = 0
        c = 0
        flag4 = 0

        Label7.Visible = False
        stra = ""
        For Each fo In di.GetDirectories
            stra = stra & fo.Name & "&"
            If nofo > UBound(foname) Then ReDim Preserve foname(nofo)
            foname(nofo) = fo.Name
            nofo = nofo + 1
        Next fo
        strb = ""
        ListBox1.Items.Clear()
        fs = "Orig.txt"
        Label2.Visible = True
        ListBox1.Visible = True

        For Each fi In di.GetFiles

            strb = strb & fi.Name & "&"
            If nofi > UBound(finame) Then ReDim Preserve finame(nofi)
            finame(nofi) = fi.Name
            ListBox1.Items.Add(fi.Name)
            f = InStr(finame(nofi), fs)
            nofi = nofi + 1

            If f > 0 Then

                Dim aa As String
                Dim abc As String()
                Dim bcd As String()
                Dim g As Integer
                Dim objReader2 As StreamReader


                abc = Split(fi.Name, "_")
                bcd = Split(abc(0), "\")
                g = UBound(bcd)
                EBname = bcd(g)

                ' Button1_Click passes Foldername itself, so this assignment leaves it unchanged
                ' there.
                Foldername = FolderPath
                c = 1
                flag4 = 1

            End If
        Next fi
        If c = 1 Then
            nofi = 0
        End If
    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub SplitContainer5_Panel1_Paint(sender As Object, e As PaintEventArgs) Handles SplitContainer5.Panel1.Paint

    End Sub

    Private Sub Label8_Click(sender As Object, e As EventArgs) Handles Label8.Click

    End Sub

    ''' <summary>
    ''' Decides the target folder, then copies the pages listed in instr5 from the instr2 album into
    ''' it and writes the text files. Text in TextBox1 makes a new subfolder; otherwise the selected
    ''' folder is used, and one without its own Orig file must be empty or contain some Orig file.
    ''' Whether the target's _Index.txt exists then picks the append or the fresh branch.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim str12, stra, strb, strc, strd As String
        ' abc holds each copied page's source path by its position, starting at 1, for the memo
        ' column.
        Dim abc(2000) As String
        Dim c1 As Integer


        strc = ""
        flag1 = 0
        If TextBox1.Text <> "" Then
            flag1 = 1
            ' The subfolder's name becomes EBname, which matches stre(b2) below, so OrderFile2
            ' finds the same files.
            selectfo = Label6.Text + "\" + TextBox1.Text
            System.IO.Directory.CreateDirectory(selectfo)
            EBname = TextBox1.Text



        Else

            ' flag2 = 0 means the selected folder lacks its own _Orig.txt, so the folder is
            ' rescanned to check its contents.
            If flag2 = 0 Then

                ListFolderItems2(Foldername)
                If nofi <> 0 Then

                    MsgBox("切り抜き用のフォルダーではありません。空白のフォルダーを選択するか、追加のフォルダーを利用してください ")
                    Return
                End If
                Dim eENnaME As String() = Split(Foldername, "\")
                Dim aa, bb As Integer

                bb = UBound(eENnaME)
                EBname = eENnaME(bb)
                ' With some Orig file present, answering Yes deletes every file in the folder, so
                ' no _Index.txt remains and the fresh branch below rebuilds it; No keeps the files
                ' and may lead to the append branch.
                If flag4 = 1 Then

                    Dim result As DialogResult = _
                     MessageBox.Show("ファイルは、追加しないで、更新しますか。", "確認", _
                                     MessageBoxButtons.YesNo, _
                                     MessageBoxIcon.Warning, _
                                     MessageBoxDefaultButton.Button2)
                    If result = DialogResult.Yes Then

                        'DialogResult.Yesのとき、「はい」ボタンが押された
                        'ファイル削除を記述
                        DelFolderItems(Foldername)
                        flag3 = 1
                    End If
                End If


                flag1 = 1
                flag3 = 1
            End If


        End If

        Dim strh As String()
        ' str12 is the album name, the last segment of instr2: "D:\albums\Trip" gives "Trip",
        ' written into Orig lines like "Trip_5.jpg".
        strh = Split(instr2, "\")
        Dim a1, b1 As Integer
        b1 = UBound(strh)
        str12 = strh(b1)
        Dim stre As String()
        stre = Split(selectfo, "\")
        Dim a2, b2 As Integer

        b2 = UBound(stre)
        ' Target files are named after the last segment of selectfo: "D:\clips\Best" gives
        ' "D:\clips\Best\Best_Index.txt".
        Indexnam1 = selectfo + "\" + stre(b2) + "_Index.txt"
        Orignam = selectfo + "\" + stre(b2) + "_Orig.txt"
        selectfo3 = selectfo + "\" + stre(b2)

        ' Append branch: the _Orig.txt named alongside is read as the list of pages already
        ' present.
        If File.Exists((Indexnam1)) = True Then

            Dim kai As Integer = 1
            Dim d, s1 As String
            Dim objReader4 As System.IO.StreamReader
            ' s1 joins all old lines after "@" for searching; strb joins them with commas; kai
            ' counts them.
            s1 = "@"
            strb = ""
            objReader4 = New StreamReader(Orignam, System.Text.Encoding.GetEncoding("Shift-JIS"))
            While objReader4.EndOfStream <> True

                d = objReader4.ReadLine
                s1 = s1 & d
                strb = strb & d & ","

                kai = kai + 1
            End While
            ' kai started at 1, so it is reduced to the line count: three lines leave kai = 3.
            kai = kai - 1
            objReader4.Close()
            od2 = kai
            Dim del As String()
            del = Split(instr5, ",")
            Dim c, a5, b5, ch, f As Integer

            Dim str13 As String
            b5 = kai

            Dim sw1 As StreamWriter
            ' Opened for append, so new lines follow the old ones until OrderFile2 reorders them.
            sw1 = New StreamWriter(Orignam, True, System.Text.Encoding.GetEncoding("shift_jis"))


            For a5 = 0 To instr4 - 1
                str13 = str12 + "_" + del(a5) + "."
                ' A hit means this album page is already in the clip, so it is neither copied nor
                ' listed again.
                c = InStrRev(s1, str13)
                If c <= 0 Then
                    Dim strx, stry As String
                    strx = instr2 + "_" + del(a5) + ".jpg"
                    stry = instr2 + "_" + del(a5) + ".pdf"
                    ' The pdf test runs second, so pdf wins when both exist; when neither exists,
                    ' strc and instr3 keep the previous page's values.
                    If File.Exists((strx)) = True Then
                        strc = instr2 + "_" + del(a5) + ".jpg"
                        instr3 = "jpg"
                    End If
                    If File.Exists((stry)) = True Then
                        strc = instr2 + "_" + del(a5) + ".pdf"
                        instr3 = "pdf"
                    End If

                    ' New pages are numbered after the existing ones: with kai = 3 the first new
                    ' page is copied as name_4.ext.
                    b5 = b5 + 1
                    strd = selectfo + "\" + stre(b2) + "_" + CStr(b5) + "." + instr3
                    c1 = c1 + 1
                    ' abc(1) is the first new page; the memo loop reads it back as abc(ch2 - kai).
                    abc(c1) = strc
                    File.Copy(strc, strd, True)
                    Dim c2 As String = str12 + "_" + del(a5) + "." + instr3
                    sw1.WriteLine(c2)

                End If


            Next

            sw1.Close()
            Dim b2a As String()
            Dim char1 As String
            b2a = Split(instr7, "##")

            Indexnam1 = selectfo + "\" + stre(b2) + "_Index.txt"
            Kaisetunam1 = selectfo + "\" + stre(b2) + "_Text.txt"
            Memonam1 = selectfo + "\" + stre(b2) + "_Memo.txt"

            Dim sw2, sw3, sw4 As StreamWriter
            sw2 = New StreamWriter(Indexnam1, True, System.Text.Encoding.GetEncoding("shift_jis"))
            sw3 = New StreamWriter(Kaisetunam1, True, System.Text.Encoding.GetEncoding("shift_jis"))
            sw4 = New StreamWriter(Memonam1, True, System.Text.Encoding.GetEncoding("shift_jis"))

            b2a = Split(instr5, ",")

            Dim ch1, ch2, ch3 As Integer
            ch3 = 1
            Dim sr1, sr2, sr3 As StreamReader
            FullPathIndex = instr2 + "_Index.txt"
            FullPathText = instr2 + "_Text.txt"
            FullPathMemo = instr2 + "_Memo.txt"
            ' The three source files are read in step, so line ch3 of each belongs to source page
            ' ch3.
            sr1 = New StreamReader(FullPathIndex, System.Text.Encoding.GetEncoding("Shift-JIS"))
            sr2 = New StreamReader(FullPathText, System.Text.Encoding.GetEncoding("Shift-JIS"))
            sr3 = New StreamReader(FullPathMemo, System.Text.Encoding.GetEncoding("Shift-JIS"))
            While sr1.EndOfStream <> True
                Dim t1, t2, t3 As String
                Dim str4 As String
                Dim u, v, w As Integer
                t1 = sr1.ReadLine
                t2 = sr2.ReadLine
                t3 = sr3.ReadLine
                ' ch2 restarts at kai for each source line and advances once per new page, giving
                ' each page the same number the copy loop gave it.
                ch2 = kai
                For ch = 0 To instr4 - 1

                    str4 = str12 + "_" + b2a(ch) + "."
                    ' The "." after the page number keeps page 1 from matching page 12. strb was
                    ' read before the appends, so the same pages count as new here as in the copy
                    ' loop.
                    c = InStrRev(strb, str4)
                    If c <= 0 Then
                        ch2 = ch2 + 1
                        ch1 = CInt(b2a(ch))
                        If ch3 = ch1 Then


                            ' Drops the leading "number&" field; with no "&", IndexOf gives -1 and
                            ' Remove(0, 0) keeps the whole line.
                            v = t1.IndexOf("&")
                            t1 = t1.Remove(0, (v + 1))
                            stra = CStr(ch2) + "&" + t1
                            sw2.WriteLine(stra)

                            v = t2.IndexOf("&")
                            t2 = t2.Remove(0, (v + 1))
                            stra = CStr(ch2) + "&" + t2
                            sw3.WriteLine(stra)

                            v = t3.IndexOf("&")
                            t3 = t3.Remove(0, (v + 1))
                            ' Memo lines record the source file path after "&orig.5@".
                            stra = CStr(ch2) + "&orig.5@" + abc(ch2 - kai) + "&" + t3
                            sw4.WriteLine(stra)

                        End If

                    End If

                Next


                ch3 = ch3 + 1
            End While

            sr1.Close()
            sr2.Close()
            sr3.Close()
            sw2.Close()
            sw3.Close()
            sw4.Close()
            ' OrderFile2 depends on od2 and Orignam set above; it merges the appended entries and
            ' renumbers files and images before the list is refreshed.
            OrderFile2(selectfo)
            ListFolderItems(selectfo)
            Label5.Visible = True
            Label7.Visible = True

            Label5.Text = CStr(od4) + "ページが切り抜かれています。"
            Label7.Text = CStr(od42) + "ページを追加しました。"
            Label5.Location = New Point(20, 20)
            Label7.Location = New Point(250, 20)
            Return

        End If

        ' Fresh branch: every output file is opened with append False, so it is overwritten.
        od4 = 0
        Dim del2 As String()
        Dim a3, b3 As Integer

        del2 = Split(instr5, ",")
        Orignam = selectfo + "\" + stre(b2) + "_Orig.txt"
        Dim sw As StreamWriter
        sw = New StreamWriter(Orignam, False, System.Text.Encoding.GetEncoding("shift_jis"))
        For a3 = 0 To instr4 - 1
            Dim strx, stry As String
            strx = instr2 + "_" + del2(a3) + ".jpg"
            stry = instr2 + "_" + del2(a3) + ".pdf"
            If File.Exists((strx)) = True Then
                strc = instr2 + "_" + del2(a3) + ".jpg"
                instr3 = "jpg"
            End If
            If File.Exists((stry)) = True Then
                strc = instr2 + "_" + del2(a3) + ".pdf"
                instr3 = "pdf"


            End If
            strc = instr2 + "_" + del2(a3) + "." + instr3

            ' Pages are numbered by their position in instr5: the third entry becomes name_3.ext.
            b3 = a3 + 1
            strd = selectfo + "\" + stre(b2) + "_" + CStr(b3) + "." + instr3
            c1 = c1 + 1
            abc(c1) = strc
            File.Copy(strc, strd, True)
            Dim strc2 As String = str12 + "_" + del2(a3) + "." + instr3
            sw.WriteLine(strc2)
            od4 = od4 + 1
        Next

        Dim b2a2 As String()
        Dim b32 As String()
        Dim char12 As String

        b2a2 = Split(instr7, "##")

        Indexnam1 = selectfo + "\" + stre(b2) + "_Index.txt"
        Kaisetunam1 = selectfo + "\" + stre(b2) + "_Text.txt"
        Memonam1 = selectfo + "\" + stre(b2) + "_Memo.txt"

        Dim sw7, sw8, sw9 As StreamWriter
        sw7 = New StreamWriter(Indexnam1, False, System.Text.Encoding.GetEncoding("shift_jis"))
        sw8 = New StreamWriter(Kaisetunam1, False, System.Text.Encoding.GetEncoding("shift_jis"))
        sw9 = New StreamWriter(Memonam1, False, System.Text.Encoding.GetEncoding("shift_jis"))


        b2a2 = Split(instr5, ",")

        Dim ch7, ch12, ch22, ch32 As Integer
        ch32 = 1
        Dim sr17, sr27, sr37 As StreamReader
        FullPathIndex = instr2 + "_Index.txt"
        FullPathText = instr2 + "_Text.txt"
        FullPathMemo = instr2 + "_Memo.txt"
        sr17 = New StreamReader(FullPathIndex, System.Text.Encoding.GetEncoding("Shift-JIS"))
        sr27 = New StreamReader(FullPathText, System.Text.Encoding.GetEncoding("Shift-JIS"))
        sr37 = New StreamReader(FullPathMemo, System.Text.Encoding.GetEncoding("Shift-JIS"))
        While sr17.EndOfStream <> True
            Dim t17, t27, t37 As String
            Dim str47 As String
            Dim u7, v7, w7 As Integer
            t17 = sr17.ReadLine
            t27 = sr27.ReadLine
            t37 = sr37.ReadLine
            ' Lines come out in source-file order, each numbered by its instr5 position: instr5
            ' "7,2" writes page 2 first as "2&..." and then page 7 as "1&...".
            For ch7 = 0 To instr4 - 1
                ch22 = ch7 + 1

                ch12 = CInt(b2a2(ch7))
                If ch32 = ch12 Then


                    v7 = t17.IndexOf("&")
                    t17 = t17.Remove(0, (v7 + 1))
                    stra = CStr(ch22) + "&" + t17
                    sw7.WriteLine(stra)

                    v7 = t27.IndexOf("&")
                    t27 = t27.Remove(0, (v7 + 1))
                    stra = CStr(ch22) + "&" + t27
                    sw8.WriteLine(stra)

                    v7 = t37.IndexOf("&")
                    t37 = t37.Remove(0, (v7 + 1))
                    ' abc(ch22) is the source path copied to position ch22.
                    stra = CStr(ch22) + "&orig.5@" + abc(ch22) + "&" + t37
                    sw9.WriteLine(stra)
                End If

            Next


            ch32 = ch32 + 1
        End While

        sr17.Close()
        sr27.Close()
        sr37.Close()
        sw7.Close()
        sw8.Close()
        sw9.Close()
        ' The Orig writer is closed last; its lines are flushed only here.
        sw.Close()

        ListFolderItems(selectfo)

        Label5.Visible = True

        Label5.Location = New Point(88, 20)

        Label5.Text = CStr(od4) + "ページを切り抜きました。"

    End Sub
    ''' <summary>
    ''' Sorts appended _Orig.txt entries in among the old ones and renumbers everything to match.
    ''' Each line "album_page.ext" is split into album (cde), page number (abc) and extension, and
    ''' str123 is a permutation giving the original line number at each position. Appended entries
    ''' od3..od4 are placed after the same album's entry with the next lower page, or before the
    ''' album's first entry when smaller. Orig, Index, Text and Memo are then rewritten in that
    ''' order and the images renamed.
    ''' </summary>
    Private Sub OrderFile2(ByVal FolderPath As String)

        Dim abc(10000) As Integer
        Dim bcd(10000) As String

        Dim cde(1000) As String
        Dim str1, str2 As String
        Dim a, b, c1, c, d, d1, e, f, g, i1 As Integer
        Dim q2 As String()
        Dim z, ik As Integer
        Dim v, v7 As Integer
        Dim sr2, sr3, sr4 As StreamReader
        Dim c3, d3, e3 As String
        Dim str23 As String()
        Dim str43 As String()
        Dim iu, iv, iw As Integer
        Dim obj As DirectoryInfo
        Dim str73, str83, str93, str103, str113, str123 As String()
        Dim str63, str53 As String()


        Dim flof1(), flof2() As String
        Dim flap As String()
        Dim jk As Integer = 0
        ReDim str113(10000)
        ReDim str123(10000)
        ReDim str103(10000)
        ReDim flap(10000)
        ReDim flof1(10000)
        ReDim flof2(10000)

        Dim sw7 As StreamWriter
        Dim ss, ss2, ss3, ss4, ss5, ss6 As Integer
        Dim obj2 As StreamReader
        ' Orignam must already name the target's _Orig.txt; Button1_Click sets it before calling.
        obj2 = New StreamReader(Orignam, System.Text.Encoding.GetEncoding("Shift-JIS"))
        a = 1
        ' str123(0) is Nothing and CInt gives 0, so at position 1 f is 0; the empty cde(0) makes
        ' that first entry count as the start of its album group.
        cde(0) = ""
        While obj2.EndOfStream <> True

            bcd(a) = obj2.ReadLine
            str83 = Split(bcd(a), ".")
            str93 = Split(str83(0), "_")
            cde(a) = str93(0)

            ' Each line must read album_page.ext with no other "_" or "." earlier, since the page
            ' field is parsed as an integer.
            abc(a) = Integer.Parse(str93(1))
            str113(a) = str83(1)
            str123(a) = a

            a = a + 1
        End While
        a = a - 1
        obj2.Close()

        ' Example: old lines A_3, A_7, B_2 (od2 = 3) plus appended A_5 give od3 = 4, od4 = 4, od42
        ' = 1.
        od1 = 1
        od3 = od2 + 1
        od4 = a
        od42 = od4 - od2
        d = 0


        For b = od3 To od4
            For d = od1 To b - 1

                g = CInt(str123(d))
                ' At d = b - 1, e is b itself, in the same album, so neither the between nor the
                ' end-of-group test passes; an entry whose album matches nothing stays where it
                ' was appended.
                e = CInt(str123(d + 1))
                f = CInt(str123(d - 1))

                If cde(b) = cde(g) Then


                    If cde(g) = cde(e) Then


                        If abc(b) > abc(g) And abc(b) < abc(e) Then

                            ' Shifts positions d+1..b-1 one place right, overwriting slot b, which
                            ' held b.
                            For c = b To d + 2 Step -1
                                str123(c) = str123(c - 1)

                            Next

                            str123(d + 1) = b
                            For c1 = 1 To od4
                                ik = str123(c1)

                            Next
                            Exit For
                        End If
                    End If

                    If cde(g) <> cde(e) Then

                        If abc(b) > abc(g) Then
                            For c = b To d + 2 Step -1

                                str123(c) = str123(c - 1)

                            Next
                            str123(d + 1) = b


                            For c1 = 1 To od4
                                ik = str123(c1)
                            Next
                            Exit For

                        End If
                    End If

                    If cde(g) <> cde(f) Then

                        If abc(b) < abc(g) Then

                            ' Places b before the first entry of its album; there is no Exit For,
                            ' so scanning continues.
                            For c = b To d + 1 Step -1
                                str123(c) = str123(c - 1)

                            Next

                            str123(d) = b


                            For c1 = 1 To od4
                                ik = str123(c1)

                            Next
                        End If
                    End If

                End If
            Next


        Next

        ' Orig is rewritten in the new order: position v holds old line str123(v).
        sw7 = New StreamWriter(Orignam, False, System.Text.Encoding.GetEncoding("shift_jis"))
        For v = 1 To od4
            ik = str123(v)

            sw7.WriteLine(bcd(ik))

        Next

        sw7.Close()

        ss4 = 0
        ' Paths come from FolderPath, the album folder, and EBname, its file prefix.
        FullPathIndex = FolderPath & "\" & EBname & "_Index.txt"
        FullPathText = FolderPath & "\" & EBname & "_Text.txt"
        FullPathMemo = FolderPath & "\" & EBname & "_Memo.txt"
        Dim sr12, sr13, sr14 As StreamReader
        sr12 = New StreamReader(FullPathIndex, System.Text.Encoding.GetEncoding("Shift-JIS"))
        sr13 = New StreamReader(FullPathText, System.Text.Encoding.GetEncoding("Shift-JIS"))
        sr14 = New StreamReader(FullPathMemo, System.Text.Encoding.GetEncoding("Shift-JIS"))
        ' Line jk of Index, Text and Memo must correspond to Orig line jk; the number field is
        ' dropped and the rest is kept with its leading "&".
        While sr12.EndOfStream <> True
            jk = jk + 1
            flap(jk) = ""
            flof1(jk) = ""
            flof2(jk) = ""
            q2 = Split(sr12.ReadLine, "&")
            ss = UBound(q2)
            For v = 1 To ss
                flap(jk) = flap(jk) + "&" + q2(v)

            Next

            str53 = Split(sr13.ReadLine, "&")
            ss2 = UBound(str53)
            For v = 1 To ss2
                flof1(jk) = flof1(jk) + "&" + str53(v)
            Next
            str63 = Split(sr14.ReadLine, "&")
            ss3 = UBound(str63)
            For v = 1 To ss3
                flof2(jk) = flof2(jk) + "&" + str63(v)
            Next

        End While

        sr12.Close()
        sr13.Close()
        sr14.Close()
        Dim sw8, sw9, sw10 As StreamWriter
        sw8 = New StreamWriter(FullPathIndex, False, System.Text.Encoding.GetEncoding("shift_jis"))
        sw9 = New StreamWriter(FullPathText, False, System.Text.Encoding.GetEncoding("shift_jis"))
        sw10 = New StreamWriter(FullPathMemo, False, System.Text.Encoding.GetEncoding("shift_jis"))

        For v7 = 1 To od4
            ik = str123(v7)

            c3 = CStr(v7) + flap(ik)
            sw8.WriteLine(c3)
            c3 = CStr(v7) + flof1(ik)
            sw9.WriteLine(c3)
            c3 = CStr(v7) + flof2(ik)
            sw10.WriteLine(c3)

        Next

        sw8.Close()
        sw9.Close()
        sw10.Close()

        Dim strk, strm As String()
        Dim flan1, flan12(), flan13() As String
        ReDim flan12(10000)
        ReDim flan13(10000)

        obj = New DirectoryInfo(FolderPath & "\")

        Dim str13, str14, tenpofile As String
        tenpofile = "\tenpofile"
        Dim str112(), strf, strg, strh As String
        Dim strif As String
        str112 = Split(Label6.Text, "\")
        strif = ""
        Orignam = FolderPath + "\" + EBname + "_Orig.txt"

        ' Images move in two passes, first to tenpofile_v7 names and then to EBname_v7. File.Move
        ' fails when the destination exists, and one pass would collide, e.g. old _4 moving to _2
        ' while old _2 is still there.
        For v7 = 1 To od4
            ik = str123(v7)

            strf = FolderPath + "\" + EBname + "_" + CStr(ik) + ".jpg"
            strg = FolderPath + "\" + EBname + "_" + CStr(ik) + ".pdf"
            If File.Exists((strf)) = True Then
                strif = strf
                instr3 = "jpg"
            End If
            If File.Exists((strg)) = True Then
                strif = strg
                instr3 = "pdf"

            End If

            str1 = FolderPath + tenpofile + "_" + CStr(v7) + "." + instr3
            str2 = FolderPath + "\" + EBname + "_" + CStr(v7) + "." + instr3
            flan12(v7) = str1
            flan13(v7) = str2
            File.Move(strif, str1)

        Next v7
        For v7 = 1 To od4
            File.Move(flan12(v7), flan13(v7))

        Next

    End Sub

    Private Sub SplitContainer1_Panel1_Paint(sender As Object, e As PaintEventArgs) Handles SplitContainer1.Panel1.Paint

    End Sub



    ''' <summary>
    ''' Deletes every file directly inside Foldername, ignoring the argument; subfolders are left in
    ''' place.
    ''' </summary>
    Private Sub DelFolderItems(ByVal FolderPath As String)
        Dim strif As String
        Dim obj As DirectoryInfo = New DirectoryInfo(Foldername & "\")
        Dim obj3 As FileInfo
        Dim ss As Integer
        For Each obj3 In obj.GetFiles
            strif = Foldername + "\" + obj3.Name
            File.Delete(strif)
        Next


    End Sub

End Class
