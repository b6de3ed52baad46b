' Lets the user browse drives in a folder tree and, depending on which of three radio modes is
' checked, either export the names of a folder's subfolders to a Shift_JIS CSV or rename
' subfolders from a CSV of old and new names, forward or in reverse. Selecting a tree node fills
' ListBox1 through ListFolderItems. Clicking a CSV in ListBox1 parses it into the parallel arrays
' namout1 and namout2 and checks each pair against the folder's real subfolders. Button1 then
' writes the CSV or performs the renames from those arrays. Form fields carry state between these
' handlers, so a node must be selected before a CSV is clicked, and a CSV must pass the check
' before Button1 appears for renaming.
Imports System.Text
Imports System.IO
Imports System.Text.Encoding

Public Class Form18
    Dim Sorter As FileSorter
    Public instr1 As String
    Public instr2 As String
    Public instr3 As String
    Public instr4 As String
    Public instr5 As String
    Public instr7 As String
    Dim FullPath As String
    Dim FullPathIndex As String
    Dim FullPathText As String
    Dim FullPathMemo As String
    Dim stra As String
    Dim strb As String
    Dim namto As String
    Dim namfrom As String
    Dim typeto As String
    Dim typefrom As String
    ''' <summary>
    ''' Full tree path of the last selected node, for example "C:\Data"; the CSV parser resolves
    ''' subfolders against it.
    ''' </summary>
    Dim selectfo As String
    Dim selectfo2 As String
    Dim selectfo3 As String
    ''' <summary>
    ''' Subfolder names of the selected folder, collected by ListFolderItems in mode 1 and written
    ''' one per line by Button1; grown with ReDim Preserve when more are found than its initial
    ''' bound holds.
    ''' </summary>
    Dim foname(1000) As String
    ''' <summary>
    ''' Filled with file names in modes 2 and 3 at index nofi, which advances only on names
    ''' containing "csv", so a later name overwrites a non-CSV entry left in the same slot.
    ''' </summary>
    Dim finame(20000) As String
    Dim fromfile(1000) As String
    ''' <summary>
    ''' Number of valid entries in foname; reset to zero each time ListFolderItems runs.
    ''' </summary>
    Dim nofo As Integer
    Dim nofi As Integer
    Dim ip As Integer
    Dim ic3 As Integer
    Dim Indexnam As String
    Dim Kaisetunam As String
    Dim Memonam As String
    Dim Indexnam1 As String
    Dim Kaisetunam1 As String
    Dim Memonam1 As String
    Dim Orignam As String
    Dim boxtype As Integer
    Dim foto As String
    Dim fofrom As String
    Dim noto As Integer
    Dim nofrom As Integer
    Dim info As String
    Dim outfo As String
    ''' <summary>
    ''' namin and namout hold absolute source and target paths per CSV row, built from selectfo
    ''' alongside namout1 and namout2.
    ''' </summary>
    Dim namin(10000) As String
    Dim namout(10000) As String
    ''' <summary>
    ''' Name each folder is renamed from, per CSV row; during the check a leading "ん" marks state,
    ''' and the array holds bare names again only when every source was found.
    ''' </summary>
    Dim namout1(10000) As String
    ''' <summary>
    ''' Name each folder is renamed to, per CSV row; gets a "ん" prefix when a subfolder with that
    ''' name already exists.
    ''' </summary>
    Dim namout2(10000) As String
    ''' <summary>
    ''' Count of rows parsed into namin, namout, namout1 and namout2; the arrays have 10001 slots,
    ''' so a CSV with more rows throws when indexed.
    ''' </summary>
    Dim ic As Integer
    Dim i As Integer
    Dim j As Integer
    ''' <summary>
    ''' Number of target names that collide with existing subfolders; a nonzero count keeps Button1
    ''' hidden.
    ''' </summary>
    Dim jc1 As Integer

    ''' <summary>
    ''' Places the buttons, hides all status controls, fills the tree with drives, then shows the
    ''' controls for whichever mode is checked at startup.
    ''' </summary>
    Private Sub Form18_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Button2.SetBounds(650, 127, 100, 45)
        Button1.SetBounds(230, 127, 100, 45)
        Button1.Visible = False
        Label2.Visible = False
        Label3.Visible = False
        Label4.Visible = False
        Label15.Visible = False
        Label5.Visible = False
        Label6.Visible = False
        Label9.Visible = False
        Label11.Visible = False
        Label12.Visible = False
        Label13.Visible = False
        ListBox1.Visible = False
        ListBox2.Visible = False
        TextBox3.Visible = False


        ShowDriveNodes()
        ' In mode 1 at startup the path labels are shown and Button1 stays hidden until a file
        ' name is entered.
        If RadioButton1.Checked = True Then
            Label13.Visible = True
            Label15.Visible = True
            Button1.Visible = False
            TextBox3.Visible = False
            Label11.Visible = False
            Label5.Visible = False
            Button1.Text = ("作成")
        End If
        If RadioButton2.Checked = True Then
            ListBox1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Adds one root node per logical drive with the backslash removed, so "C:\" becomes "C:";
    ''' AddSubNodes and tvFolders_AfterSelect append "\" back to FullPath before using it as a
    ''' directory.
    ''' </summary>
    Private Sub ShowDriveNodes()
        Dim foname As String
        Dim TN As TreeNode
        For Each foname In System.IO.Directory.GetLogicalDrives
            TN = New TreeNode(foname.Replace("\", "").TrimEnd("/"c), 0, 1)
            tvFolders.Nodes.Add(TN)
            ' Only the C drive is preselected, which makes it the starting point of browsing.
            If (foname.Substring(0, 1) = "C") Then
                tvFolders.SelectedNode = TN
                TN.Collapse()
            End If
        Next

        ' Whatever the selection above may have listed is cleared, so ListBox1 starts empty.
        ListBox1.Items.Clear()
    End Sub
    ''' <summary>
    ''' Builds the same drive nodes as ShowDriveNodes but adds them as items of ListBox1 instead of
    ''' the tree.
    ''' </summary>
    Private Sub ShowDriveNodes2()
        Dim drv As String
        Dim TN As TreeNode

        For Each drv In System.IO.Directory.GetLogicalDrives
            TN = New TreeNode(drv.Replace("\", "").TrimEnd("/"c), 0, 1)
            ListBox1.Items.Add(TN)
        Next
    End Sub


    ''' <summary>
    ''' Loads only the immediate subfolders of ParentNode as child nodes, so deeper levels appear as
    ''' each node is selected. Any exception, such as denied access or an unready drive, ends the
    ''' loop silently and keeps whatever children were added before it.
    ''' </summary>
    Private Sub AddSubNodes(ByVal ParentNode As TreeNode)
        Dim di As System.IO.DirectoryInfo
        Dim dic As System.IO.DirectoryInfo
        Dim TN As TreeNode

        Try
            di = New System.IO.DirectoryInfo(ParentNode.FullPath & "\")

            For Each dic In di.GetDirectories
                TN = New TreeNode(dic.Name, 0, 1)
                ParentNode.Nodes.Add(TN)
            Next
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Runs on every tree selection: resets the controls for the current mode, loads the node's
    ''' children, records the path in selectfo, and lists the folder unless it is a system location.
    ''' </summary>
    Private Sub tvFolders_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvFolders.AfterSelect
        Dim i1 As Integer
        If (RadioButton1.Checked = True) Then
            TextBox3.Text = ""
            ListBox1.Visible = True
            Label6.Visible = False
            Label2.Visible = True
            Label11.Visible = True
        End If

        If (RadioButton2.Checked = True) Then
            Label3.Visible = False
            Label4.Visible = False
            Label9.Visible = False
            Button1.Visible = False
            ListBox2.Visible = False
            Label2.Visible = True
            Label2.Text = "変更用のファイルの選択"
            Button1.Location = New Point(387, 47)


        End If
        If (RadioButton3.Checked = True) Then
            Label2.Text = "変更用のファイルの選択"
        End If
        boxtype = 1
        ' GetNodeCount(False) counts only direct children, so a folder with subfolders is scanned
        ' once, while an empty folder is rescanned on every selection.
        If e.Node.GetNodeCount(False) = 0 Then
            AddSubNodes(e.Node)
        End If
        selectfo = e.Node.FullPath
        Select Case selectfo & "\"
            Case Is = ""
                MessageBox.Show(selectfo & " ドライブは準備ができていません")
                Exit Sub
            Case Else
                ' Drives with no media or unreachable paths fail Exists, so the handler stops here
                ' with a "drive not ready" message before anything is listed.
                If System.IO.Directory.Exists(selectfo & "\") = False Then
                    MessageBox.Show(selectfo & " ドライブは準備ができていません")
                    Exit Sub
                End If
        End Select

        ' Adds the positions of several system folder names found anywhere in the path, so any
        ' match gives a positive sum. For example "C:\Users\Public" has "Users" at position 4, so
        ' i1 is 4 and the list is cleared instead of filled.
        i1 = (InStr(selectfo, "Documents and Settings") + InStr(selectfo, "Program Files") + InStr(selectfo, "Windows") + InStr(selectfo, "Recycle.Bin") + InStr(selectfo, "PerfLogs") + InStr(selectfo, "System Volume Information") + InStr(selectfo, "ProgramData") + InStr(selectfo, "Users"))
        If i1 < 1 Then
            ListFolderItems(e.Node.FullPath)
        Else
            ListBox1.Items.Clear()
        End If
        If (RadioButton1.Checked = True) Then
            Label13.Text = e.Node.FullPath
        End If
    End Sub


    ''' <summary>
    ''' Fills ListBox1 for the given folder according to the mode and records names for the later
    ''' Button1 action.
    ''' </summary>
    Private Sub ListFolderItems(ByVal FolderPath As String)
        Dim isFolder As Boolean
        Dim selfo As String
        Dim lx As Integer
        Dim ly As Integer
        Dim lz As Integer
        Dim itemname As String
        Dim di As IO.DirectoryInfo
        Dim DIC As IO.DirectoryInfo
        Dim fi As IO.FileInfo
        Dim ie As Integer
        Dim k As Integer
        Dim strms As System.IO.StreamWriter
        Dim jy As Integer
        Dim a1 As String
        Dim ip As Integer

        di = New System.IO.DirectoryInfo(FolderPath & "\")
        nofo = 0
        TextBox3.Visible = False
        Label11.Visible = False
        Label5.Visible = False

        ' Mode 1 lists subfolders first, each also stored in foname, then any file whose name
        ' contains "csv", so an existing list file can be picked to reuse its name.
        If (RadioButton1.Checked = True) Then
            ListBox1.Items.Clear()
            Label2.Text = "フォルダーの一覧表"
            For Each DIC In di.GetDirectories
                stra = DIC.Name
                ListBox1.Items.Add(DIC.Name)
                ' When nofo passes the upper bound, the array is extended to exactly nofo, one
                ' slot at a time.
                If nofo > UBound(foname) Then ReDim Preserve foname(nofo)
                foname(nofo) = stra
                nofo = nofo + 1
            Next

            For Each fi In di.GetFiles
                ' InStrRev only tests that "csv" occurs somewhere in the name, so "csvnotes.txt"
                ' is listed as well.
                ip = InStrRev(fi.Name, "csv")
                If ip > 0 Then
                    ListBox1.Items.Add(fi.Name)
                End If
            Next
            ' The filename box is offered only when at least one subfolder exists; an empty folder
            ' has nothing to export.
            If nofo > 0 Then
                TextBox3.Visible = True
                Label11.Visible = True
                Label5.Visible = True
                Label5.Text = "一覧表のファイル名"

            Else
                Button1.Visible = False
            End If
        End If

        ' Modes 2 and 3 show only CSV files and store the folder path in Label6, which both the
        ' CSV reader and Button1 use as the base folder for the renames.
        If (RadioButton2.Checked = True Or RadioButton3.Checked = True) Then
            Label6.Text = FolderPath
            Label13.Text = FolderPath
            ListBox1.Items.Clear()
            For Each fi In di.GetFiles
                strb = strb & fi.Name & "&"
                finame(nofi) = fi.Name
                ip = InStrRev(fi.Name, "csv")
                If ip > 0 Then
                    ListBox1.Items.Add(fi.Name)
                    nofi = nofi + 1
                End If
            Next

        End If

    End Sub

 
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
        Exit Sub
    End Sub

    Private Sub SplitContainer5_Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer5.Panel1.Paint

    End Sub

    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click
    End Sub

    ''' <summary>
    ''' Performs the action prepared by the earlier steps: in mode 1 it writes the collected folder
    ''' names, in modes 2 and 3 it renames the checked folders.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim infrom As String
        Dim outto As String
        Dim ktemp(10000) As Integer
        Dim k As Integer

        Dim ts As String
        Dim strms As System.IO.StreamWriter
        Dim di As IO.DirectoryInfo
        Dim ie As Integer

        Dim at As String
        Dim bt As String
        Dim ct As String

        Dim at1 As String

        If (RadioButton1.Checked = True) Then
            If (TextBox3.Text = "") Then
                MsgBox("出力用のファイル名を入力してください。　")
            Else
                ' Output path is the displayed folder plus the typed name plus ".csv"; "D:\Work"
                ' and "list" give "D:\Work\list.csv".
                outfo = Label13.Text & "\" & TextBox3.Text & ".csv"
                ie = nofo
                ts = ""
                k = 0
                For k = 0 To ie - 1
                    ' Each name ends with CRLF, so folders A and B produce "A" CRLF "B" CRLF; a
                    ' line holding only a name is rejected by the CSV reader, so a second column
                    ' must be added before the file can drive a rename.
                    ts = ts & foname(k) & vbCrLf
                Next
                ' False means overwrite, so an existing file of the same name is replaced;
                ' Shift_JIS matches the encoding the CSV reader uses.
                strms = New IO.StreamWriter(outfo, False, System.Text.Encoding.GetEncoding("shift_jis"))
                strms.Write(ts)
                strms.Close()
                di = New IO.DirectoryInfo(Label7.Text & "\")
                ListBox2.Items.Clear()
                Button1.Visible = False
                Label12.Visible = True
                Label12.Text = "処理が終了しました。"
                Label2.Visible = False

            End If
        End If


        ' Button1 appears in these modes only after the check found every source folder and no
        ' target name in use, so namout1 and namout2 hold bare names here.
        If (RadioButton2.Checked = True Or RadioButton3.Checked = True) Then
            ct = Label7.Text
            For k = 0 To (ic - 1)
                ktemp(k) = 0
            Next
            ' Renames run in CSV row order inside the Label6 folder. In restore mode the arrays
            ' were filled with the columns swapped, so the same CSV moves folders back. A Move
            ' that throws ends the loop with earlier rows already renamed.
            For k = 0 To (ic - 1)
                at1 = Label6.Text & "\" & namout1(k)
                bt = Label6.Text & "\" & namout2(k)
                System.IO.Directory.Move(at1, bt)
            Next
            Button1.Visible = False
            Label12.Visible = True
            If (RadioButton2.Checked = True) Then
                Label12.Text = "変更が終了しました。"
            End If
            If (RadioButton3.Checked = True) Then
                Label12.Text = "復元が終了しました。"
            End If

        End If

    End Sub


    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Switches to list-export mode; Button1 stays hidden until a name is entered or a CSV is
    ''' picked.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        ListBox2.Visible = False
        Label3.Visible = False
        Label4.Visible = False
        Label9.Visible = False
        Label8.Text = "フォルダー名の一覧表の作成"
        Label12.Visible = False
        Label13.Visible = True
        Label15.Visible = True
        Button1.Text = "作成"
        Label11.Text = ".csv"
        Button1.Visible = False
        Button1.Location = New Point(230, 127)
    End Sub

    ''' <summary>
    ''' Switches to rename mode and clears ListBox1, so a tree node must be selected again to list
    ''' CSV files.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        TextBox3.Visible = False
        Button1.Visible = False
        Button1.Text = "変更"
        Label12.Visible = False
        Label13.Visible = True
        Label15.Visible = True
        Label11.Visible = False
        Label5.Visible = False
        Label11.Text = ""
        Label2.Text = "変更用のファイルの選択"
        ListBox2.Visible = False
        Label3.Visible = False
        Label4.Visible = False
        Label9.Visible = False
        Button1.Location = New Point(387, 47)
        ListBox1.Visible = True
        ListBox1.Items.Clear()
        Label8.Text = "フォルダー名の変更"
    End Sub

    ''' <summary>
    ''' Restore mode uses the same layout as rename mode; only the parsing in the ListBox1 handler
    ''' differs, reading the CSV columns in reverse.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        TextBox3.Visible = False
        Button1.Visible = False
        Button1.Text = "復元"
        Label12.Visible = False
        Label13.Visible = True
        Label15.Visible = True
        Label11.Visible = False
        Label5.Visible = False
        Label11.Text = ""
        Label2.Text = "変更用のファイルの選択"
        ListBox2.Visible = False
        Label3.Visible = False
        Label4.Visible = False
        Label9.Visible = False
        Button1.Location = New Point(387, 47)
        ListBox1.Visible = True
        ListBox1.Items.Clear()
        Label8.Text = "フォルダー名の復元"
    End Sub

    Private Sub SplitContainer3_Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer3.Panel2.Paint

    End Sub

    ''' <summary>
    ''' Shows the export controls with Button1 ready at once, at a different position from the
    ''' RadioButton1 layout.
    ''' </summary>
    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TextBox3.Visible = True
        Button1.Visible = True
        Button1.Text = "作成"
        Label11.Visible = True
        Label5.Visible = True
        Label11.Text = ".csv"
        Label5.Text = "一覧表のファイル名"
        Button1.Location = New Point(313, 113)

    End Sub

    Private Sub ListBox1_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

        Dim im As Integer
        Dim im1 As Integer
        Dim i2 As Integer
        Dim jz As Integer
        Dim jz1 As Integer

        Dim itemname1 As String
        Dim selfo1 As String
        Dim itemname As String
        Dim kaunt1 As Integer
        Dim ltype As Integer
        Dim liner As String
        Dim limax As Integer
        Dim ik As Integer
        Dim as1 As String
        Dim hentai As String = ""
        Dim strm As System.IO.StreamReader
        Dim selin As String
        Dim selin1 As String = ""
        Dim strm2 As System.IO.StreamReader
        Dim strms As System.IO.StreamWriter
        Dim artmp() As String
        Dim di As IO.DirectoryInfo
        Dim di1 As IO.DirectoryInfo
        Dim ji As Integer
        Dim itemname2 As String

        Dim as4 As String
        Dim as11 As String
        Dim na1 As String
        Dim na2 As String
        Dim a1 As String
        Dim selban1 As String
        Dim fn() As String


        Label11.Visible = False
        If (RadioButton1.Checked = True) Then
            ' In mode 1 a click copies the item name without ".csv" into the filename box, so
            ' "list.csv" gives "list"; a folder name has no ".csv" and is copied whole.
            fn = Split(CType(ListBox1.SelectedItem, String), ".csv")
            TextBox3.Text = fn(0)
            TextBox3.Visible = True
            Label11.Visible = True
            Label5.Visible = True
            Label5.Text = "一覧表のファイル名"
            Button1.Visible = True
            Exit Sub
        Else
            If RadioButton2.Checked = True Then
                ListBox1.Visible = True
                With ListBox1
                    If .SelectedIndex <> -1 Then
                        selin1 = Label6.Text & "\" & ListBox1.SelectedItem
                    End If
                End With

                ' Only a path containing ".csv" is parsed; any other item leads to the message at
                ' the end asking for a CSV. With nothing selected selin1 stays empty and takes
                ' that branch too.
                im = InStr(selin1, ".csv")
                If im > 0 Then
                    jz = 0
                    ' Opening and closing the file once detects a lock by another process before
                    ' any control is changed; an IOException aborts with a message.
                    Try
                        strm = New System.IO.StreamReader(selin1, System.Text.Encoding.GetEncoding("Shift-JIS"))
                        strm.Close()
                    Catch ex As System.IO.IOException
                        MsgBox(ex.Message)
                        MsgBox("別のプロセスでの使用を解除してください。")
                        jz = 1
                    End Try

                End If
                If jz = 1 Then
                    Exit Sub
                End If

                If im > 0 And jz = 0 Then

                    strm = New System.IO.StreamReader(selin1, System.Text.Encoding.GetEncoding("Shift-JIS"))
                    ic = 0
                    Label2.Visible = True
                    Label9.Visible = True


                    Label2.Text = "変更前のフォルダー名"
                    Label9.Text = "変更後のフォルダー名"
                    ListBox1.Items.Clear()
                    ListBox1.Visible = True
                    Do Until strm.EndOfStream
                        liner = strm.ReadLine
                        ' Field 0 is the current name and all later fields form the new name with
                        ' commas turned into "&"; for "old,a,b" limax is 3 and hentai is "a&b". A
                        ' line with no comma stops parsing with a message and leaves earlier rows
                        ' in the arrays.
                        artmp = Split(liner, ",")
                        limax = artmp.Length
                        If limax = 1 Then
                            MessageBox.Show("変更後のフォルダ名が、ありません。")
                            strm.Close()
                            Exit Sub
                        End If
                        If limax = 2 Then
                            hentai = artmp(1)
                        End If
                        If limax = 3 Then
                            hentai = artmp(1) & "&" & artmp(2)
                        End If
                        If limax = 4 Then
                            hentai = artmp(1) & "&" & artmp(2) & "&" & artmp(3)
                        End If
                        ' For five or more fields the text after the first comma is taken whole:
                        ' "old,a,b,c,d" has Len("old") = 3, so Mid starts at 5 and gives
                        ' "a&b&c&d".
                        If limax > 4 Then
                            hentai = Replace(Mid(liner, Len(artmp(0)) + 2), ",", "&")
                        End If
                        ListBox1.Items.Add(hentai)
                        namin(ic) = selectfo & "\" & artmp(0)
                        namout(ic) = selectfo & "\" & artmp(1)
                        namout1(ic) = artmp(0)
                        namout2(ic) = hentai
                        ic = ic + 1

                    Loop
                    strm.Close()
                    ListBox2.Visible = True
                    di = New IO.DirectoryInfo(selectfo & "\")
                    jc1 = 0
                    kaunt1 = 0
                    ' If selectfo no longer exists the handler stops here with the arrays filled
                    ' but Button1 still hidden.
                    If System.IO.Directory.Exists(selectfo) Then

                    Else
                        MessageBox.Show("フォルダ" & selectfo & "は存在しません。")

                        Exit Sub
                    End If

                    ' Compares every subfolder with every row: a target name already present gets
                    ' "ん" and counts in jc1, a source name present gets "ん" and counts in kaunt1.
                    ' Once prefixed, the entry no longer matches that folder name.
                    For Each di1 In di.GetDirectories

                        For i = 0 To (ic - 1)
                            If di1.Name = namout2(i) Then
                                namout2(i) = "ん" & namout2(i)
                                jc1 = jc1 + 1
                            End If
                            If di1.Name = namout1(i) Then
                                namout1(i) = "ん" & namout1(i)
                                kaunt1 = kaunt1 + 1
                            End If
                        Next
                    Next

                    ListBox2.Items.Clear()
                    ListBox1.Items.Clear()
                    ' Flips the marker on source names: found ones lose it and missing ones gain
                    ' it, so in the red-drawing lists only missing sources and clashing targets
                    ' appear red.
                    For i = 0 To (ic - 1)
                        itemname1 = namout1(i)
                        as4 = Mid(itemname1, 1, 1)
                        If as4 = "ん" Then
                            as11 = itemname1.Substring(1)
                            namout1(i) = as11
                        Else
                            namout1(i) = "ん" & itemname1
                        End If
                    Next

                    For i = 0 To (ic - 1)
                        ListBox1.Items.Add(namout1(i))
                        ListBox2.Items.Add(namout2(i))
                    Next
                    ' The rename is offered only when every row's source exists (kaunt1 equals ic)
                    ' and no target exists; otherwise Label3 flags missing sources and Label4
                    ' flags clashes.
                    If jc1 > 0 Or kaunt1 <> ic Then
                        If kaunt1 <> ic Then
                            ltype = ic - kaunt1
                            Label3.Visible = True
                        End If
                        If jc1 > 0 Then
                            Label4.Visible = True
                        End If
                    Else
                        Button1.SetBounds(450, 108, 100, 45)
                        Button1.Visible = True
                        Button1.Text = "変更"
                        Button1.Location = New Point(387, 47)
                    End If

                Else

                    MsgBox("選択したファイルは、変更用のファイルではありません。変更用のcsvファイルをクリックしてください。")
                End If
            End If
            ' Restore mode repeats the parse with the columns swapped: the first column becomes
            ' the target and the joined remaining fields the source, so folders renamed from a CSV
            ' in mode 2 can be renamed back.
            If RadioButton3.Checked = True Then
                ListBox1.Visible = True
                With ListBox1
                    If .SelectedIndex <> -1 Then
                        selin1 = Label6.Text & "\" & ListBox1.SelectedItem
                    End If
                End With

                im = InStr(selin1, ".csv")
                If im > 0 Then
                    jz = 0
                    Try
                        strm = New System.IO.StreamReader(selin1, System.Text.Encoding.GetEncoding("Shift-JIS"))
                        strm.Close()
                    Catch ex As System.IO.IOException
                        MsgBox(ex.Message)
                        MsgBox("別のプロセスでの使用を解除してください。")
                        jz = 1
                    End Try

                End If
                If jz = 1 Then
                    Exit Sub
                End If

                If im > 0 And jz = 0 Then

                    strm2 = New System.IO.StreamReader(selin1, System.Text.Encoding.GetEncoding("Shift-JIS"))
                    ic = 0
                    Label2.Visible = True
                    Label9.Visible = True


                    Label2.Text = "変更前のフォルダー名"
                    Label9.Text = "変更後のフォルダー名"
                    ListBox1.Items.Clear()
                    Do Until strm2.EndOfStream
                        liner = strm2.ReadLine
                        artmp = Split(liner, ",")
                        limax = artmp.Length
                        If limax = 1 Then
                            MessageBox.Show("変更後のフォルダ名が、ありません。")
                            strm2.Close()
                            Exit Sub
                        End If
                        If limax = 2 Then
                            hentai = artmp(1)
                        End If
                        If limax = 3 Then
                            hentai = artmp(1) & "&" & artmp(2)
                        End If
                        If limax = 4 Then
                            hentai = artmp(1) & "&" & artmp(2) & "&" & artmp(3)
                        End If
                        If limax > 4 Then
                            hentai = Replace(Mid(liner, Len(artmp(0)) + 2), ",", "&")
                        End If
                        ListBox1.Items.Add(hentai)
                        namin(ic) = selectfo & "\" & artmp(0)
                        namout(ic) = selectfo & "\" & artmp(1)
                        namout2(ic) = artmp(0)
                        namout1(ic) = hentai
                        ic = ic + 1

                    Loop
                    strm2.Close()
                    ListBox2.Visible = True
                    di1 = New IO.DirectoryInfo(selectfo & "\")
                    jc1 = 0
                    kaunt1 = 0
                    If System.IO.Directory.Exists(selectfo) Then

                    Else
                        MessageBox.Show("フォルダ" & selectfo & "は存在しません。")

                        Exit Sub
                    End If

                    For Each di In di1.GetDirectories

                        For i = 0 To (ic - 1)
                            If di.Name = namout2(i) Then
                                namout2(i) = "ん" & namout2(i)
                                jc1 = jc1 + 1
                            End If
                            If di.Name = namout1(i) Then
                                namout1(i) = "ん" & namout1(i)
                                kaunt1 = kaunt1 + 1
                            End If
                        Next
                    Next

                    ListBox2.Items.Clear()
                    ListBox1.Items.Clear()
                    For i = 0 To (ic - 1)
                        itemname1 = namout1(i)
                        as4 = Mid(itemname1, 1, 1)
                        If as4 = "ん" Then
                            as11 = itemname1.Substring(1)
                            namout1(i) = as11
                        Else
                            namout1(i) = "ん" & itemname1
                        End If
                    Next

                    For i = 0 To (ic - 1)
                        ListBox1.Items.Add(namout1(i))
                        ListBox2.Items.Add(namout2(i))
                    Next
                    If jc1 > 0 Or kaunt1 <> ic Then
                        If kaunt1 <> ic Then
                            ltype = ic - kaunt1
                            Label3.Visible = True
                        End If
                        If jc1 > 0 Then
                            Label4.Visible = True
                        End If
                    Else
                        Button1.SetBounds(450, 108, 100, 45)
                        Button1.Visible = True
                        Button1.Text = "復元"
                        Button1.Location = New Point(387, 47)
                    End If

                Else

                    MsgBox("選択したファイルは、変更用のファイルではありません。変更用のcsvファイルをクリックしてください。")
                    Exit Sub
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Draws each item as owner-drawn text so that a leading "ん" appears as red text without the
    ''' marker.
    ''' </summary>
    Private Sub ListBox1_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListBox1.DrawItem
        Dim b As Brush
        Dim itemname As String
        Dim selban As String

        'インデックスが-1の時は何もせず、メソッドを抜ける
        If e.Index = -1 Then
            Return
        End If

        '項目の背景を描画する
        e.DrawBackground()

        itemname = ListBox1.GetItemText(ListBox1.Items(e.Index))
        selban = Mid(itemname, 1, 1)
        If selban = "ん" Then
            b = Brushes.Red
            itemname = itemname.Substring(1)
        Else
            b = New SolidBrush(e.ForeColor)

        End If
        e.Graphics.DrawString(itemname, e.Font, b, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
        ' Brushes.Red is a shared stock brush, so only the SolidBrush created for normal text is
        ' disposed.
        If selban <> "ん" Then b.Dispose()

        'フォーカスを描画する
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Same drawing rule as ListBox1: a leading "ん" is dropped and the rest drawn in red, which
    ''' here flags target names that already exist.
    ''' </summary>
    Private Sub ListBox2_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListBox2.DrawItem
        Dim b As Brush
        Dim itemname As String
        Dim selban As String

        'インデックスが-1の時は何もせず、メソッドを抜ける
        If e.Index = -1 Then
            Return
        End If

        '項目の背景を描画する
        e.DrawBackground()

        itemname = ListBox2.GetItemText(ListBox2.Items(e.Index))
        selban = Mid(itemname, 1, 1)
        If selban = "ん" Then
            b = Brushes.Red
            itemname = itemname.Substring(1)
        Else
            b = New SolidBrush(e.ForeColor)

        End If
        e.Graphics.DrawString(itemname, e.Font, b, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
        If selban <> "ん" Then b.Dispose()

        'フォーカスを描画する
        e.DrawFocusRectangle()
    End Sub



    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

  
    ''' <summary>
    ''' Any change of the filename box text, typed or assigned by code, reveals Button1.
    ''' </summary>
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        Button1.Visible = True
    End Sub

End Class
