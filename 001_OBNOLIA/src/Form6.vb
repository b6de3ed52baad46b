' Reads page images in a folder with OCR and writes their recognized text to a Shift-JIS text file
' beside them. On load, gsInfo gives the folder and a base name. The image files are collected
' into finame and ordered through ord1 by the number after their underscore. The line count of the
' existing Text file decides whether only newer pages are read. Button2 walks the ordered pages,
' sets the shared args path and calls OCR, which fills outstr, then builds one "page&text" line
' per page and writes the Text, Index and Memo files.
Imports System.IO

Public Class Form6
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' gsInfo is "folder,base name"; Load splits it at commas and needs at least two parts.
    ''' </summary>
    Public gsInfo As String
    Dim foname(1000) As String
    ''' <summary>
    ''' Image file names, filled from index 1; nofi ends one past the last filled index.
    ''' </summary>
    Dim finame(10000) As String
    Dim FolderPath As String
    Dim EBnam As String
    Private en As IdrEngine.IEngine
    ' Set by OCR when a page fails with a system error, so that the run ends without writing.
    Private ocrerr As Boolean
    ''' <summary>
    ''' Full path of the image being read; Button2 sets it before each OCR call, which reads it.
    ''' </summary>
    Dim args As String
    ''' <summary>
    ''' Text of the current page; cleared per page, appended to by OCR, then reformatted by Button2.
    ''' </summary>
    Dim outstr As String
    Dim nofi2 As Integer
    Dim nofi As Integer
    ''' <summary>
    ''' After Load, the number of lines already in the Text file, one line per page read earlier.
    ''' </summary>
    Dim it As Integer
    ''' <summary>
    ''' ord1 holds image indexes sorted by the page numbers in ord2, so ord1(ip) is the image for
    ''' the ip-th page.
    ''' </summary>
    Dim ord1(10000) As Integer
    Dim ord2(10000) As Integer
    Dim FullPathIndex As String
    Dim FullPathText As String

    Dim FullPathMemo As String
    Private Sub Form6_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim a() As String
        a = Split(gsInfo, ",")

        EBnam = a(1)
        FolderPath = a(0)
        Dim di As New System.IO.DirectoryInfo(FolderPath & "\")
        Dim fileContents(10000) As String

        Dim fileContents2(10000) As String


        Dim fileContents3(10000) As String

        CheckBox1.Visible = False

        CheckBox1.Checked = False
        Me.Label1.Text = "読取り結果"
        Dim aa As Integer
        Dim aa2 As Integer

        Dim aa3 As Integer

        nofi = 1
        Dim fi As System.IO.FileInfo
        ' Files whose names contain "_" but neither ".txt", "_map.csv" nor "BAK" count as page
        ' images, stored from index 1.
        For Each fi In di.GetFiles()

            aa = InStr(fi.Name, ".txt") + InStr(fi.Name, "_map.csv")

            aa2 = InStr(fi.Name, "_")

            aa3 = InStr(fi.Name, "BAK")

            If aa <= 0 And aa2 >= 1 And aa3 <= 0 Then

                finame(nofi) = fi.Name
                nofi = nofi + 1

            End If
        Next

        Dim ci As Integer
        Dim cj As Integer
        Dim no1 As Integer
        Dim no2 As Integer
        Dim a21() As String

        For ci = 1 To nofi - 1

            ' The page number is the part between the first "_" and the first "." of the name,
            ' read with Val; "Book_12.jpg" gives "Book_12", then "12", then 12. The "_" must come
            ' before the first ".", or a21(1) is out of range.
            a = Split(finame(ci), ".")

            a21 = Split(a(0), "_")

            ord2(ci) = Val(a21(1))
            ord1(ci) = ci

        Next

        ' Exchange sort of ord1 by ord2: when an earlier slot's page number is larger than a later
        ' one's, the two indexes swap, so after pass ci slot ci holds the smallest remaining
        ' number; equal numbers are not swapped.
        For ci = 1 To nofi - 2
            For cj = ci + 1 To nofi - 1

                no1 = ord1(ci)

                no2 = ord1(cj)

                If ord2(no1) > ord2(no2) Then

                    ord1(ci) = no2

                    ord1(cj) = no1

                End If

            Next

        Next

        ' Previews finame(1), the first image in directory listing order.
        args = FolderPath & "\" & finame(1)

        WebBrowser1.Navigate(args)

        nofi2 = nofi - 1

        Label2.Text = "読取り数は、" & nofi2 & "頁です"

        Label3.Visible = False

        ProgressBar1.Visible = False

        FullPathText = FolderPath & "\" & EBnam & "_Text.txt"

        it = 1

        ' it starts at 1, grows per line read and is reduced by one afterwards, so 5 lines give it
        ' = 5. The file must exist, since opening it throws otherwise.
        Dim reader2 As New System.IO.StreamReader(FullPathText, System.Text.Encoding.GetEncoding("Shift-JIS"))

        While reader2.EndOfStream = False

            fileContents3(ci) = reader2.ReadLine()

            it = it + 1

        End While

        reader2.Close()

        it = it - 1

        ' More images than lines means pages were added since the last run, so additional mode is
        ' offered and preselected.
        If nofi2 > it Then

            Me.CheckBox1.Visible = True

            Me.CheckBox1.Checked = True

        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim totalbyte(10000) As Long

        Dim xc As Double

        Dim length As Long

        Dim ip As Integer
        Dim k2 As Integer

        Dim str2 As String

        Dim str2c As String

        Dim k As Integer

        Dim str3 As String

        Dim ivalue As Double

        Dim start As Double

        Dim xx As Double

        start = Microsoft.VisualBasic.DateAndTime.Timer()
        str3 = ""
        ocrerr = False

        Me.Button2.Visible = False

        Me.Button1.Visible = False

        Label3.Visible = True

        Me.Label3.Text = "計算終了まで？"
        Me.ProgressBar1.Visible = True

        Me.CheckBox1.Visible = False

        Dim ifirst As Integer

        Dim totalbyte0 As Long

        totalbyte0 = 0

        ' Additional mode starts after the pages already in the Text file; with it = 5 and 8
        ' images, pages 6 to 8 are read. Both modes end at the last image.
        If Me.CheckBox1.Checked = True Then

            ifirst = it + 1

            k2 = nofi - 1

        Else

            ifirst = 1

            k2 = nofi - 1

        End If

'計算トータルバイト数

        For ip = ifirst To k2

            outstr = ""

            k = ord1(ip)

            args = FolderPath & "\" & finame(k)

            Dim fifo As System.IO.FileInfo

            fifo = New System.IO.FileInfo(args)

            length = fifo.Length

            totalbyte0 = totalbyte0 + length

            ' totalbyte(ip) is the running size of pages ifirst through ip, so progress and time
            ' estimates are measured in bytes read rather than pages.
            totalbyte(ip) = totalbyte0

        Next

        ' The minimum is the size of the first page, so the bar starts empty and is full when the
        ' last page is done.
        ProgressBar1.Minimum = totalbyte(ifirst)

        ProgressBar1.Maximum = totalbyte0

        ProgressBar1.Value = totalbyte(ifirst)

        For ip = ifirst To k2

            outstr = ""

            k = ord1(ip)

            args = FolderPath & "\" & finame(k)

            OCR()
            ' A system error in OCR ends the run here before any file is written, leaving only the
            ' close button.
            If ocrerr Then
                Me.Button1.Visible = True
                Exit Sub
            End If

            ' Line breaks become "&", and two passes fold runs of them: CR LF CR LF becomes
            ' "&&&&", then "&&", then one "&". Full-width spaces are dropped, and each page
            ' becomes one line "ip&text".
            outstr = Replace(outstr, vbCr, "&")

            outstr = Replace(outstr, vbLf, "&")

            outstr = Replace(outstr, "&&", "&")

            outstr = Replace(outstr, "&&", "&")

            outstr = Replace(outstr, "　", "")

            outstr = ip & "&" & outstr & vbCrLf

            str3 = str3 + outstr

            xx = Microsoft.VisualBasic.DateAndTime.Timer()

            xc = xx - start

            ' Remaining time is remaining bytes times seconds per byte so far: with three
            ' 100000-byte pages and 10 s after the first, (300000 − 100000) × 10 / 100000 = 20 s.
            ' Under 120 s it shows seconds, else whole minutes.
            ivalue = (totalbyte0 - totalbyte(ip)) * (xc / totalbyte(ip))

            If ivalue < 120 Then

                ivalue = Int(ivalue)

                Label3.Text = "終了まで、 " & ivalue & " 秒です "

            Else

                ivalue = Int(ivalue / 60)

                Me.Label3.Text = "終了まで、 " & ivalue & " 分です "

            End If

            WebBrowser1.Navigate(args)

            RichTextBox1.Text = outstr

            Me.Label2.Text = "只今読取り中、（ " & ip & " / " & nofi2 & " ）頁まで終了"

            ProgressBar1.Value = totalbyte(ip)

            ' Lets the form repaint preview, text, labels and bar between pages, since the loop
            ' runs on the UI thread.
            System.Windows.Forms.Application.DoEvents()

        Next


        str2 = FolderPath & "\" & EBnam & "_Text.txt"

        ' In additional mode the new text and one "ip&" line per new page go to the Text, Index
        ' and Memo files. Otherwise the Text file is replaced, and Index and Memo get entries only
        ' for the images beyond the earlier lines.
        If CheckBox1.Checked = True Then

            Dim Sw As New System.IO.StreamWriter(str2, True, System.Text.Encoding.GetEncoding("shift_jis"))

            Sw.Write(str3)

            Sw.Close()

            FullPathIndex = FolderPath & "\" & EBnam & "_Index.txt"

            FullPathMemo = FolderPath & "\" & EBnam & "_Memo.txt"

            '_Index.txt へ書込み

            Dim Sw2 As New System.IO.StreamWriter(FullPathIndex, True, System.Text.Encoding.GetEncoding("shift_jis"))

            Dim Sw2b As New System.IO.StreamWriter(FullPathMemo, True, System.Text.Encoding.GetEncoding("shift_jis"))

            For ip = ifirst To k2

                str2c = ip & "&"

                Sw2.WriteLine(str2c)

                Sw2b.WriteLine(str2c)

            Next

            Sw2.Close()

            Sw2b.Close()

        Else

            Dim Sw As New System.IO.StreamWriter(str2, False, System.Text.Encoding.GetEncoding("shift_jis"))

            Sw.Write(str3)

            Sw.Close()

            If nofi2 > it Then

                FullPathIndex = FolderPath & "\" & EBnam & "_Index.txt"

                FullPathMemo = FolderPath & "\" & EBnam & "_Memo.txt"

                '_Index.txt へ書込み

                Dim Sw2 As New System.IO.StreamWriter(FullPathIndex, True, System.Text.Encoding.GetEncoding("shift_jis"))

                Dim Sw2b As New System.IO.StreamWriter(FullPathMemo, True, System.Text.Encoding.GetEncoding("shift_jis"))

                For ip = it + 1 To k2

                    str2c = ip & "&"

                    Sw2.WriteLine(str2c)

                    Sw2b.WriteLine(str2c)

                Next

                Sw2.Close()

                Sw2b.Close()

            End If


        End If

        Me.Label2.Text = "読取りは、終了しました"

        ' xc holds the elapsed time measured after the last page, and stays 0 if no page was read.
        If xc < 120 Then

            xc = Int(xc)

            Label3.Text = "読取り時間、 " & xc & " 秒です "

        Else

            xc = Int(xc / 60)

            Me.Label3.Text = "読取り時間、 " & xc & " 分です "

        End If

        Me.Label1.Text = "出力先： " & str2

        Me.Button1.Visible = True

        Me.CheckBox1.Visible = False

    End Sub

    ''' <summary>
    ''' Recognizes the image at args and appends its text to outstr region by region in layout
    ''' order, with nothing between regions. It takes an engine per call and releases it in Finally,
    ''' also after the early return for an empty path. If no engine is available it returns with
    ''' outstr unchanged, and the caller goes on.
    ''' </summary>
    Sub OCR()

        ' IEngine クラスのインスタンス取得

        Dim msg As String = System.Reflection.Assembly.GetExecutingAssembly().Location

        Try
            Me.en = IdrEngine.EngineFactory.GetEngine()

            If Me.en Is Nothing Then

                MsgBox("SDKは使用中です")

                Return  ' すでにインスタンスが使用されている(DLL多重呼び出しなど)

            End If

            If (args.Length = 0) Then

                MsgBox("引数に画像ファイルを指定してください。")

                Return

            End If

            Dim filename As String

            filename = args

            en.SetBmp(filename, 1)


            '自動回転

            Dim rotDir As IdrEngine.RotateDirection

            ' rotDir and ang are not used afterwards.
            rotDir = en.AutoRotate()

            '傾き補正

            Dim ang As Double

            ang = en.AutoSkew()

            '現在領域リストを破棄し、レイアウト解析を行う

            Dim aLayoutList As IdrEngine.ILayoutList

            aLayoutList = en.RecogLayout(en.Rect)

            Dim i As Integer = 0

            'ここから、読取処理

            Dim iLayout As IdrEngine.ILayout

            'Listをまわして読取処理

            Do

                ' The layout list is read by index until it yields Nothing.
                iLayout = aLayoutList(i)
                i = i + 1

                If iLayout Is Nothing Then Exit Do

                Try
                    Dim num_col As Integer

                    Dim row_count As Integer = 0

                    Dim col_count As Integer = 0

                    For row_count = 0 To iLayout.NumOfRow - 1

                        num_col = iLayout.NumOfCol(row_count)

                        For col_count = 0 To num_col - 1

                            Dim iRegion As IdrEngine.IRegion

                            iRegion = iLayout(row_count, col_count)

                            If iRegion Is Nothing Then

                            Else

                                Try
                                    If (iLayout.Attribute = IdrEngine.RegionType.TY_IMAGE) Then
                                        ' もしイメージエリアに登録されて

                                    End If
                                    Dim iCand As IdrEngine.ICandInf
                                    ' Each candidate node gives one character, the first
                                    ' candidate's code taken by ChrW as a UTF-16 unit, and Next
                                    ' moves on until Nothing.
                                    iCand = iRegion.CandTop
                                    Dim m As String = ""

                                    While (iCand Is Nothing = False)
                                        Dim charCandW As IdrEngine.CharCand
                                        charCandW = iCand(0)
                                        m = m & ChrW(charCandW.code)
                                        iCand = iCand.Next
                                    End While
                                    outstr = outstr + m
                                Finally
                                    ' Each region, and below it each layout, is deleted in Finally
                                    ' so engine objects are freed even when reading throws.
                                    iRegion.Delete()
                                End Try
                            End If

                        Next

                    Next

                Finally

                    iLayout.Delete()

                End Try

            Loop

        Catch exd As IdrEngine.IDRException
            ' Engine exceptions are only reported to the console; ocrerr stays False, so the run
            ' continues with the text gathered so far.
            exd.InvalidLicense()

            System.Console.WriteLine(exd)

        Catch ex As System.Exception


            MsgBox("System例外が発生しました：")
            MsgBox("必要なDLL等が実行モジュールと同ディレクトリに存在するか確認してください。" & vbLf)
            MsgBox("実行モジュールのディレクトリ：" & msg)
            System.Console.WriteLine(ex)
            ' Only a non-engine exception sets ocrerr, which makes Button2 stop.
            ocrerr = True

        Finally

            If Not Me.en Is Nothing Then

                Me.en.Release()

            End If


        End Try

    End Sub

    ''' <summary>
    ''' Button1 is hidden while pages are read and shown again at the end or after an OCR failure.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Close()

    End Sub

End Class
