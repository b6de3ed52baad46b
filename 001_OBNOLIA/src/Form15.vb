' Lets the user browse drives and folders, pick a .txt or .csv file and preview its text, with
' public instr fields that the calling form can set and read. The tree, list box and two labels
' stay hidden until Button1 is clicked. Selecting a tree node loads its subfolders and lists
' matching files. Selecting a file stores its path in FullPath, runs GetCode to choose ChCode,
' then reads the file with that encoding into TextBox3.
Imports System.IO
Imports System.Text

Public Class Form15

    Public instr1 As String    '呼び出し元へ戻す１番目複写開始位置
    Public instr2 As String    '呼び出し元へ戻す２番目複写終了位置
    Public instr3 As String    '呼び出し元へ戻す複写indicator
    '       0 複写なし
    '       1 先頭からに複写
    '       2 開始から終了へ複写
    '       3 開始から文末まで複写
    Public instr4 As String    '呼び出し元へ戻す複写対象指定
    '       メモ      0
    '       テキスト     1
    Public instr5 As String    '呼び出し元へ戻す複写指定
    '　　   上書き=0,先頭に追加=1
    Public instr7 As String    '複写範囲選択1=部分,0=全部
    ''' <summary>
    ''' Full path of the tree node last selected; file names from ListBox1 are joined to it with a
    ''' backslash.
    ''' </summary>
    Dim selectfo As String    'ダイアログで選択されたfolder
    Dim FullPath As String
    Dim ChCode As String
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Only instr1 is read here, and it fills both TextBox1 and TextBox2.
    ''' </summary>
    Private Sub Form15_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = instr1
        TextBox2.Text = instr1
        ShowDriveNodes()
        tvFolders.Visible = False
        ListBox1.Visible = False
        Label5.Visible = False
        Label6.Visible = False

    End Sub
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub
    Private Sub ShowDriveNodes()
        'Get the logical drives and put them into the root nodes
        Dim strDrive As String
        Dim Node As TreeNode
        Dim strDrives() As String
        strDrives = Directory.GetLogicalDrives()
        For Each strDrive In strDrives
            ' "C:\" becomes the label "C:", so FullPath joins nodes with the default backslash
            ' separator into paths like "C:\Users".
            Node = New TreeNode(strDrive.Replace("\", "").TrimEnd("/"c), 0, 1)
            tvFolders.Nodes.Add(Node)
            ' Setting SelectedNode raises AfterSelect, so the C drive's subfolders and files load
            ' as the form opens.
            If strDrive.Substring(0, 1) = "C" Then
                tvFolders.SelectedNode = Node
                Node.Collapse()
            End If
        Next
    End Sub
    Private Sub AddSubNodes(ByVal ParentNode As Windows.Forms.TreeNode)
        'Get the sub directories and add them as sub nodes
        'to the parent node
        Dim curDir As DirectoryInfo
        Dim objNode As System.Windows.Forms.TreeNode
        Dim subDir As DirectoryInfo

        ' Errors such as denied access are swallowed and leave the node without children, so its
        ' count stays zero and the load is tried again on the next selection.
        Try
            'Get a DirectoryInfo object for the parent  folder
            curDir = New DirectoryInfo(ParentNode.FullPath & "\")
            For Each subDir In curDir.GetDirectories
                objNode = New System.Windows.Forms.TreeNode(subDir.Name, 0, 1)
                ParentNode.Nodes.Add(objNode)
            Next
        Catch ex As Exception

        End Try
    End Sub
    Private Sub tvFolders_AfterSelect(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.TreeViewEventArgs) _
    Handles tvFolders.AfterSelect
        If e.Node.GetNodeCount(False) = 0 Then
            AddSubNodes(e.Node)
        End If
        selectfo = e.Node.FullPath
        Dim st2 As String
        Dim ix As Integer
        st2 = selectfo

        ' A drive with no media fails Directory.Exists, so the user is told it is not ready and
        ' the file list is left unchanged.
        If Not Directory.Exists(st2 & "\") Then
            MessageBox.Show(st2 & " ドライブは準備ができていません")
        Else
            ' Each InStr returns 0 when its name is absent, so the sum is non-zero when the path
            ' contains any of these names; "C:\Users\a" gives 4 and the list is cleared instead.
            ix = InStr(selectfo, "Documents and Settings") + InStr(selectfo, "Program Files") + InStr(selectfo, "Windows") + InStr(selectfo, "Recycle.Bin") + InStr(selectfo, "PerfLogs") + InStr(selectfo, "System Volume Information") + InStr(selectfo, "ProgramData") + InStr(selectfo, "Users")
            If ix < 1 Then
                ListFolderItems(e.Node.FullPath)
            Else
                ListBox1.Items.Clear()
                MsgBox("このフォルダのファイル一覧は、表示しません。")
            End If
        End If
    End Sub
    Private Sub ListFolderItems(ByVal FolderPath As String)
        Dim curDir As New DirectoryInfo(FolderPath & "\")
        Dim bx As Integer
        Dim kx As Integer
        Dim fInfo As FileInfo
        Dim sr As String()
        ReDim sr(100)
        ListBox1.Items.Clear()
        For Each fInfo In curDir.GetFiles
            ' A name is listed when ".txt" appears after its first character or ".csv" appears
            ' anywhere, so "a.txt.bak" is listed but a file named just ".txt" is not.
            bx = InStr(fInfo.Name, ".txt")
            kx = InStr(fInfo.Name, ".csv")
            If bx > 1 Or kx > 0 Then
                ListBox1.Items.Add(fInfo.Name)
            End If

        Next
    End Sub
    'テキストファイル内容表示処理
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Dim i As Integer = 0
        Dim str As String = ""
        Dim fname As String
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        fname = selectfo & "\" & ListBox1.Text
        ' GetCode reads FullPath and sets ChCode, so both must be in place before the reader is
        ' built.
        FullPath = fname
        GetCode()
        Dim myReader As StreamReader = New StreamReader(fname, _
               System.Text.Encoding.GetEncoding(ChCode))
        Dim sReadData As String = ""
        ' ReadLine accepts CR, LF or CRLF endings, and every line, the last included, is rejoined
        ' with CRLF.
        While Not myReader.EndOfStream '改行でステートメントをつなぐ

            '１行読み込み
            sReadData = sReadData & myReader.ReadLine & vbCrLf
        End While

        myReader.Close()

        TextBox3.Text = sReadData

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        tvFolders.Visible = True
        ListBox1.Visible = True
        Label5.Visible = True
        Label6.Visible = True
    End Sub
    ''' <summary>
    ''' Chooses ChCode for FullPath in several passes: a shift_jis read sets Byte1 on the first
    ''' character whose hex Asc code contains 8A through 8E, a raw read counts carriage returns, a
    ''' euc-jp pass run only when Byte1 is 0 keeps ChCode1 at 1 only if every line has exactly one
    ''' "&amp;", and any line containing the text "utf-8" sets ChCode1 to 2, which overrides the
    ''' rest.
    ''' </summary>
    Private Sub GetCode()  '改行がcrはmac　crlfがwindows
        Dim sStr As String
        Dim [sByte]() As Byte
        Dim iByteCode As Integer
        Dim Hyouji As String
        Dim jx As Integer
        Dim Byte1 As Integer
        Dim ChCode1 As Integer
        Dim Utf8dmy As Integer
        Dim iLenByte As Integer
        Dim i As Integer
        Dim fs As FileStream
        Dim len1 As Integer
        Dim StrUtf8 As String
        Dim x As Integer
        Byte1 = 0

        '<文字コードを判別する>
        Dim srAll As IO.StreamReader
        Dim txtAll As String
        Dim sr As IO.StreamReader
        Dim txt As String
        srAll = New StreamReader(FullPath, System.Text.Encoding.GetEncoding("shift_jis"))
        Do While Not srAll.EndOfStream
            txtAll = srAll.ReadLine()
            len1 = txtAll.Length

            For x = 0 To len1 - 1
                sStr = txtAll.Substring(x, 1)
                iByteCode = Asc(sStr)
                Hyouji = Hex(Asc(sStr))
                ' InStr searches anywhere in the hex string, so a code of C8A1 matches as well as
                ' 8B40.
                jx = InStr(Hyouji, "8A") + InStr(Hyouji, "8B") + InStr(Hyouji, "8C") + InStr(Hyouji, "8D") + InStr(Hyouji, "8E")
                If jx > 0 Then
                    Byte1 = 1
                    Exit For
                End If
            Next
            If Byte1 > 0 Then
                Exit Do
            End If

        Loop
        srAll.Close()

        '日本語（shift_jis）バイナリーデータの取得
        fs = New FileStream(FullPath, FileMode.Open, IO.FileAccess.Read)
        ' ReDim (1000) gives 1001 elements, and the loop checks indexes 0 to 999; slots beyond the
        ' bytes read stay 0 and never count.
        ReDim [sByte](1000)
        StrUtf8 = ""
        iLenByte = fs.Read([sByte], 0, [sByte].Length)
        jx = 0
        For i = 0 To [sByte].Length - 2
            StrUtf8 = StrUtf8 & Convert.ToString([sByte](i), 16) & ","
            If [sByte](i) = 13 Then
                jx = jx + 1
            End If
        Next
        fs.Close()
        If Byte1 = 0 Then
            ChCode1 = 1
            sr = New StreamReader(FullPath, System.Text.Encoding.GetEncoding("euc-jp"))
            Do While Not sr.EndOfStream
                txt = sr.ReadLine()
                ' x is the number of "&" characters in the line, 1 for "a&b"; any line with a
                ' different count clears ChCode1.
                x = txt.Length - txt.Replace("&", "").Length
                If x <> 1 Then
                    ChCode1 = 0
                End If
            Loop

            sr.Close()
        End If
        'utf-8でファイルを読み込み
        sr = New StreamReader(FullPath, System.Text.Encoding.GetEncoding("utf-8"))
        'ファイルを１行ずつ読み込み
        Do While Not sr.EndOfStream
            'ファイルを一行ずつ読み込む
            txt = sr.ReadLine()
            Utf8dmy = InStrRev(txt, "utf-8")
            If Utf8dmy > 0 Then
                ChCode1 = 2
            End If
        Loop
        sr.Close()
        ' A file that passed the euc-jp pass becomes shift_jis here; so does an empty file,
        ' because every loop is skipped and ChCode1 stays 1.
        If Byte1 = 0 And ChCode1 = 1 Then
            Byte1 = 1
        End If
        ' Exactly 184 carriage returns in the sampled bytes also forces shift_jis.
        If jx = 184 Then
            Byte1 = 1
        End If
        ' For example, no 8A–8E hit, a line without exactly one "&", no "utf-8" text and a count
        ' other than 184 leave Byte1 at 0, giving euc-jp.
        If Byte1 = 0 Then
            ChCode = "euc-jp"
        Else
            ChCode = "shift_jis"
        End If
        If ChCode1 = 2 Then
            ChCode = "utf-8"
        End If
    End Sub

End Class
