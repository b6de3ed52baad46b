' Adds links to an HTML link-collection file kept in the folder instr2, named from instr1 plus
' "・外部リンク集.html". Load lists candidate files from that folder in ListBox1 and fills the drive
' tree. With CheckBox1 ticked, picking a folder in the tree fills ListBox2, and picking a file
' there fills TextBox2 with a path that is relative when CheckBox2 is ticked and absolute when it
' is not. Button2 rewrites the HTML file with the existing href lines plus the new link from
' TextBox1 and TextBox2. The caller must set instr1 and instr2 before the form loads.
Imports System.IO

Public Class Form20
    ''' <summary>
    ''' Set by the caller before showing the form; Load appends "\" to instr2 itself.
    ''' </summary>
    Public instr1 As String
    Public instr2 As String
    ''' <summary>
    ''' Full path of the file chosen in ListBox1, opened by LinkLabel1.
    ''' </summary>
    Dim strlink As String
    Dim LinkPath As String
    ''' <summary>
    ''' "..\" prefix built in Load, put in front of relative link paths.
    ''' </summary>
    Dim str2 As String
    ''' <summary>
    ''' FullPath of the last selected tree node, for example "C:\Docs", since drive nodes hold "C:"
    ''' with no separator.
    ''' </summary>
    Dim selectfo As String
    Private Sub Form20_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox3.Visible = False
        Label8.Visible = False

        Dim i As Integer
        ' Counts the separators ("\" or "/") in instr2 to get one "..\" per folder level. For
        ' "C:\Docs\Book" that is 2, so str2 = "..\..\", which climbs from that folder back to the
        ' drive root.
        i = instr2.Length - instr2.Replace("\", "").Replace("/", "").Length
        str2 = ""
        For z = 1 To i
            str2 = str2 + "..\"
        Next

        '台帳中のファイル一覧
        ListFolderItems2(instr2)

        '台帳外
        ShowDriveNodes()
        ' Whether this file exists decides the button label here and whether Button2 merges old
        ' links or starts fresh.
        LinkPath = instr2 + "\" + instr1 + "・外部リンク集.html"
        If File.Exists(LinkPath) Then
            '外部リンク集.htmlが有ればボタンラベルを追加に置き換え
            Button2.Text = "追加"
        Else
            Button2.Text = "作成"
        End If

        LinkLabel1.Visible = False
        Label6.Visible = False
        Label7.Visible = False
        tvFolders.Visible = False
        ListBox2.Visible = False
    End Sub

    ''' <summary>
    ''' Matches by substring anywhere in the name, not by extension, so the link file itself is
    ''' listed because its name contains "html".
    ''' </summary>
    Private Sub ListFolderItems2(ByVal FolderPath As String)
        Dim di As New DirectoryInfo(FolderPath & "\")
        ListBox1.Items.Clear()
        For Each fi As FileInfo In di.GetFiles()
            Dim n As Integer
            n = InStrRev(fi.Name, "txt")
            Dim a As Integer
            Dim b As Integer
            Dim c As Integer
            Dim d As Integer
            a = InStrRev(fi.Name, "外部リンク集.html")
            If a > 0 Then
                Label2.Text = "外部リンク集.html への追加"
            End If

            If n > 0 Then
                b = InStrRev(fi.Name, "_Index.txt")
                c = InStrRev(fi.Name, "_Text.txt")
                d = InStrRev(fi.Name, "_Memo.txt")
                If b < 1 And c < 1 And d < 1 Then
                    ListBox1.Items.Add(fi.Name)
                End If
            End If
            'csvファイルの登録
            n = InStrRev(fi.Name, "csv")
            If n > 0 Then
                ListBox1.Items.Add(fi.Name)
            End If
            'htmlファイルの登録
            n = InStrRev(fi.Name, "html")
            If n > 0 Then
                ListBox1.Items.Add(fi.Name)
            End If
        Next
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        strlink = instr2 + "\" + ListBox1.Text
        LinkLabel1.Text = ListBox1.Text
        LinkLabel1.Visible = True
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start(strlink)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim a As Integer
        Dim b As Integer
        Dim c As Integer
        Dim d As Integer
        Dim tx As String
        Dim tx1 As String
        Dim tx2 As String
        Dim str As String
        ' Links are stored from index 1, and index 0 stays empty.
        Dim st(2000) As String
        tx = "<HTML><HEAD><TITLE>外部リンク集</TITLE>" + vbCrLf
        tx = tx + "<style type=text/css></style>" + vbCrLf
        tx = tx + "<meta http-equiv=content-type charset=Shift_JIS>" + vbCrLf
        tx = tx + "</HEAD>" + vbCrLf
        tx = tx + "<body bgColor=#d4d0c8> " + vbCrLf
        tx = tx + "<center><font size=4 color=0000ff>外部リンク集</font><br><br><hr width=750><br> " + vbCrLf
        tx = tx + "<table border=0  width=750  align=center><tr><td width=250 >" + vbCrLf
        tx2 = "</td></tr></table></center></body></HTML>"
        If File.Exists(LinkPath) Then
            ' ファイルを開く
            Dim sr As New System.IO.StreamReader(LinkPath, System.Text.Encoding.GetEncoding("Shift-JIS"))
            tx1 = ""
            b = 0

            ' Only lines containing "href" are kept, so each saved link must sit on its own line;
            ' the header and footer are dropped and rebuilt from tx and tx2.
            Do Until sr.EndOfStream = True
                str = sr.ReadLine

                'String文字列 str 内で、String文字列 v検索文字列 を検索する 
                'InStrRev関数の戻り値 = v検索文字列 の開始カウント値
                a = InStrRev(str, "href")
                'InStrRev関数の戻り値 が 1 以上の場合は ”href” という文字列を検知！
                If a > 0 Then
                    b = b + 1
                    st(b) = str
                End If
            Loop
            'ファイルを閉じる
            sr.Close()

            For c = 1 To b
                ' Three links go in each table row. With b = 4, links 1 and 2 open a new cell,
                ' link 3 closes the row, and link 4 opens a cell, so the new link becomes the
                ' fifth cell.
                d = c Mod 3

                If d = 0 Then
                    tx1 = tx1 + st(c) + vbCrLf + "</td></tr><tr> <td width=250> " + vbCrLf
                Else
                    tx1 = tx1 + st(c) + vbCrLf + "</td><td width=250 >" + vbCrLf
                End If

            Next
            ' The target name grows with the count, for example "dummy5" when 4 links already
            ' exist.
            tx1 = tx1 + "<a href=""" + TextBox2.Text + """ target=dummy" + CStr(b + 1) + ">" + TextBox1.Text + "</a><br>"
        Else
            tx1 = "<a href=""" + TextBox2.Text + """ target=dummy0>" + TextBox1.Text + "</a><br>"
        End If

        ' Overwrites the whole file (append is False) in the same Shift_JIS encoding used for
        ' reading.
        Dim sw As New StreamWriter(LinkPath, False, System.Text.Encoding.GetEncoding("shift_jis"))
        sw.WriteLine(tx)
        sw.WriteLine(tx1)
        sw.WriteLine(tx2)
        'ファイルを閉じる
        sw.Close()
        ' Refreshes ListBox1 so a newly created link file appears.
        ListFolderItems2(instr2)
        TextBox2.Text = ""
        TextBox1.Text = ""
        Label2.Text = "外部リンク集.html への追加"
        Button2.Text = "追加"
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub ShowDriveNodes()
        Dim sDrive As String
        Dim NewNode As TreeNode
        For Each sDrive In Directory.GetLogicalDrives()
            ' "C:\" becomes "C:"; image index 0 is used normally and 1 when the node is selected.
            NewNode = New TreeNode(sDrive.Replace("\", "").TrimEnd("/"c), 0, 1)
            tvFolders.Nodes.Add(NewNode)
            ' Selecting the C node raises AfterSelect, which loads its subfolders and file list.
            If (sDrive.Substring(0, 1) = "C") Then
                tvFolders.SelectedNode = NewNode
                NewNode.Collapse()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds one level of subfolders only. Any exception, such as denied access, is swallowed and
    ''' leaves the node without children.
    ''' </summary>
    Private Sub AddSubNodes(ByVal ParentNode As TreeNode)
        Try
            Dim di As New DirectoryInfo(ParentNode.FullPath & "\")
            Dim NewNode As TreeNode
            Dim DirectoryItem As DirectoryInfo
            For Each DirectoryItem In di.GetDirectories()
                NewNode = New TreeNode(DirectoryItem.Name, 0, 1)
                ParentNode.Nodes.Add(NewNode)
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tvFolders_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvFolders.AfterSelect

        ' Children are loaded the first time a node is selected; a folder with no subfolders is
        ' scanned again on every select.
        If e.Node.GetNodeCount(False) = 0 Then
            AddSubNodes(e.Node)
        End If

        selectfo = e.Node.FullPath
        Dim strpath As String = selectfo
        ' An unready drive shows a message and stops before any listing.
        If Directory.Exists(strpath & "\") = False Then
            MessageBox.Show(strpath & " ドライブは準備ができていません")
            Exit Sub
        End If
        'パスにシステムが関わる部分がある場合、フォルダーの内容の表示をしない。 
        Dim a As Integer
        ' Sums the positions of case-sensitive substring matches, so any name appearing anywhere
        ' in the path, even inside a longer folder name, makes a at least 1 and blocks the
        ' listing.
        a = (InStr(selectfo, "Documents and Settings") + InStr(selectfo, "Program Files") + InStr(selectfo, "Windows") + InStr(selectfo, "Recycle.Bin") + InStr(selectfo, "PerfLogs") + InStr(selectfo, "System Volume Information") + InStr(selectfo, "ProgramData") + InStr(selectfo, "Users"))
        If a < 1 Then
            Try
                ListFolderItems(e.Node.FullPath)
            Catch ex As UnauthorizedAccessException
                MsgBox(ex.Message)
            End Try
        Else
            ListBox2.Items.Clear()
            MsgBox("このフォルダのファイル一覧は、表示しません。")
        End If
    End Sub

    ''' <summary>
    ''' Lists every file in the folder, unlike ListFolderItems2, which filters the names.
    ''' </summary>
    Private Sub ListFolderItems(ByVal FolderPath As String)
        Dim di As New DirectoryInfo(FolderPath & "\")
        Dim strarray(100) As String

        ListBox2.Items.Clear()

        For Each fi As FileInfo In di.GetFiles()
            ListBox2.Items.Add(fi.Name)
        Next
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        Dim path As String
        If CheckBox2.Checked = True Then
            TextBox3.Visible = False
            Label8.Visible = False
            ' Example: selectfo "C:\Pics", file "a.jpg" and instr2 "C:\Docs\Book" give str2
            ' "..\..\" and the path "..\..\Pics\a.jpg".
            path = selectfo + "\" + ListBox2.Text
            ' Dropping the root prefix up to the first "\" ("C:\", or "\" under "/") makes the path
            ' relative to the folder in instr2. This only points at the right file when it is on
            ' the same drive as instr2.
            path = str2 + path.Remove(0, path.IndexOf("\") + 1)
            TextBox2.Text = path
        Else
            TextBox3.Visible = True
            Label8.Visible = True
            path = selectfo + "\" + ListBox2.Text
            TextBox2.Text = path
            ' In absolute mode TextBox2 keeps the plain path, while TextBox3 shows the escaped
            ' file URI, where a space becomes %20.
            path = "file:///" + path
            TextBox3.Text = System.Uri.EscapeUriString(path)
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Shows or hides the whole picker for files outside the folder.
        If CheckBox1.Checked = True Then
            Label6.Visible = True
            Label7.Visible = True
            tvFolders.Visible = True
            ListBox2.Visible = True
        Else
            Label6.Visible = False
            Label7.Visible = False
            tvFolders.Visible = False
            ListBox2.Visible = False
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        Dim path As String
        ' Repeats the ListBox2 logic so that switching modes recomputes TextBox2 for the current
        ' pick. With nothing picked, ListBox2.Text is empty and the path ends in "\".
        If CheckBox2.Checked = True Then
            TextBox3.Visible = False
            Label8.Visible = False
            path = selectfo + "\" + ListBox2.Text
            path = str2 + path.Remove(0, path.IndexOf("\") + 1)
            TextBox2.Text = path
        Else
            TextBox3.Visible = True
            Label8.Visible = True
            path = selectfo + "\" + ListBox2.Text
            TextBox2.Text = path
            path = "file:///" + path
            TextBox3.Text = System.Uri.EscapeUriString(path)
        End If
    End Sub
End Class
