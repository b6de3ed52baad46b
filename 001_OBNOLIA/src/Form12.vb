' Searches the stored text of one document's pages for keywords and lists the pages that match. On
' load, gsInfo supplies the page count, the document path, the keyword text and the match mode,
' and the search runs at once. The button runs the search again with whatever keywords are typed.
' Each search puts matching page numbers in ListBox2, and choosing one opens the document in the
' browser at that page and shows its text with each keyword occurrence coloured. The search and
' the list handler share keyw2 and noi, so a search must run before a selection can colour
' anything.
Imports System.IO.StreamWriter

Public Class Form12
    ''' <summary>
    ''' Comma-separated input read on load: page count, document path, keyword text, then "and" or
    ''' "or"; with fewer than four fields, the load fails when it indexes the split array.
    ''' </summary>
    Public gsInfo As String
    Public strTxt As String
    ''' <summary>
    ''' Text of each page, indexed by page number and only read by this form; its bounds are 0 to
    ''' 5000, so a page count above 5000 makes the search loops index past the end.
    ''' </summary>
    Public TextText(5000) As String
    ''' <summary>
    ''' Document path, used for the folder and file label and, with a #page= suffix, as the browser
    ''' address.
    ''' </summary>
    Private EBnam As String
    Private selectfo As String
    Private stra As String
    Private strb As String
    Private ftype As String
    Private foname(1000) As String
    Private finame(20000) As String
    Private nofo As Integer
    Private nofi As Integer
    ''' <summary>
    ''' Count of pages found by the latest search; zero means nothing matched.
    ''' </summary>
    Private no2 As Integer
    ''' <summary>
    ''' Last page number searched, taken from the first field of gsInfo by implicit
    ''' string-to-integer conversion.
    ''' </summary>
    Private nop As Integer
    Private FullPath As String
    Private FullPathIndex As String
    Private FullPathText As String
    Private FullPathMemo As String
    Private PListNo(20000) As Integer
    Private ArryIndex() As String
    Private ArryText() As String
    Private ArryMemo() As String
    Private intext As String
    Private outtext As String
    Private strkey As String
    ''' <summary>
    ''' Keywords of the latest search, with noi holding the index of the last one; the list handler
    ''' reuses both to colour the page text.
    ''' </summary>
    Private keyw2() As String
    Private noi As Integer
    Private keywindex As Integer
    Private ptype As Integer
    Private pno As Integer
    Private EBType As Integer
    Private EBtype1 As Integer
    Private errc As Integer
    Private bno As Integer        'ページ
    Private RepTexta(10) As String
    Private RepTextb(10) As String
    Private RepObj(10) As Integer
    Private RepMetod As Integer
    Private gpson As Integer

    Private Sub Form12_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim arr1(100) As String
        Dim arr7(20000) As String
        Dim arr2(100) As String
        Dim arr3(100) As String
        Dim arr8(20000) As String
        ListBox2.Visible = False
        '
        Dim ar1 As String()
        ' For example, "12,x.pdf,cat dog,and" gives 12 pages, file x.pdf, the keywords "cat dog"
        ' and AND mode.
        ar1 = Split(gsInfo, ",")
        EBnam = ar1(1)
        nop = ar1(0)
        strkey = ar1(2)
        Dim stva As String
        stva = ar1(3)
        TextBox1.Text = strkey
        '表示項目
        Dim arf As String()
        Dim st1 As String
        Dim st2 As String
        Dim nof As Integer
        Dim str4 As String
        ' The parts before the last backslash are rejoined, each followed by a backslash, to form
        ' the folder, and the last part is the file name, so "a\b\c.pdf" gives "a\b\" and "c.pdf".
        ' With no backslash, nof is 0, the folder is empty and the whole path is the file name.
        arf = Split(EBnam, "\")
        nof = UBound(arf)
        str4 = ""
        For i As Integer = 0 To nof - 1
            str4 = str4 & arf(i) & "\"
        Next
        st2 = arf(nof)
        Label2.Text = "フォルダー名：" & str4 & "　　ファイル名：" & st2

        ' Any other value leaves both mode buttons as they were.
        If stva = "and" Then
            RadioButton1.Checked = True
        End If
        If stva = "or" Then
            RadioButton2.Checked = True
        End If
        bno = pno
        EBType = 1
        ptype = 1
        errc = 0
        If errc = 1 Then
            Me.Close()
        End If
        ' The first search runs here, so the page list and the coloured text appear as the form
        ' opens.
        keyws()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        keyw()
    End Sub
    ''' <summary>
    ''' Runs the search for the keywords passed in gsInfo and, unlike keyw, displays the first
    ''' matching page itself instead of going through the list selection. It scans pages 1 to nop,
    ''' so page 0 is never listed here.
    ''' </summary>
    Private Sub keyws()
        Dim str2, stX As String
        Dim key, P1, key_text As String
        '
        Dim i, k As Integer
        Dim hexR, hexG, hexB As String
        Dim arr4(100) As String
        Dim arr5(100) As String
        Dim plkey As Integer
        Dim jj As Integer        'マーカーフラグ
        Dim Nolsit As Integer     ' 一覧数
        Dim MaxKeyw As Integer ' キーワードの数
        ' This local hides the field of the same name, so the page picked here leaves the field
        ' unchanged. When no page matches it stays 0, and page 0's text is shown.
        Dim bno As Integer        'ページ
        Dim keywindex As Integer
        '
        key_text = TextBox1.Text                 '検索キーワード
        ' Half-width and full-width spaces both separate keywords, and empty keywords are
        ' dropped, so "a   b " gives "a" and "b".
        key_text = Replace(key_text, " ", ",")
        key_text = Replace(key_text, "　", ",")
        Do While InStr(key_text, ",,") > 0
            key_text = Replace(key_text, ",,", ",")
        Loop
        keyw2 = Split((key_text & "").Trim(","c), ",")   'キーワード分離
        noi = UBound(keyw2)
        ListBox2.Items.Clear()
        no2 = 0
        str2 = ""
        MaxKeyw = noi + 1
        ' For each page, jj counts how many keywords occur anywhere in it. A keyword given twice
        ' counts twice, so "cat cat" matches in AND mode on any page that holds "cat".
        For i = 1 To nop
            str2 = TextText(i)
            jj = 0     'フラグ
            k = 0
            Do Until k > noi
                plkey = InStrRev(str2, keyw2(k))
                If plkey > 0 AndAlso keyw2(k) <> "" Then
                    jj = jj + 1    'キーワードの数
                End If
                k = k + 1
            Loop
            If jj > 0 Then
                'キーワード有り
                ListBox2.Visible = True
                ' AND mode lists a page only when every keyword occurs. With "cat dog", a page
                ' holding only "cat" has jj 1 against MaxKeyw 2 and is skipped, while OR mode
                ' below lists it.
                If RadioButton1.Checked And jj = MaxKeyw Then
                    'ページ'一覧
                    ListBox2.Items.Add(i)    ' 一覧表に表示
                    ' The first page listed becomes the page shown after the scan.
                    If no2 = 0 Then
                        bno = i
                    End If
                    no2 = no2 + 1
                End If
            End If
            If RadioButton2.Checked And jj > 0 Then
                'ページ'一覧
                ListBox2.Items.Add(i)    ' 一覧表に表示
                If no2 = 0 Then
                    bno = i
                End If
                no2 = no2 + 1
            End If
        Next
        FullPath = EBnam & "#page=" & bno
        WebBrowser1.Navigate(FullPath)
        Label1.Text = bno & "頁のテキスト"
        TextBox.Text = TextText(bno)
        k = 0
        Dim sp As Integer
        Do Until k > noi
            ' Each keyword's occurrences are found left to right, then selected and coloured. The
            ' search resumes after the end of the last match, so "aa" in "aaa" is coloured only
            ' once.
            sp = TextBox.Text.IndexOf(keyw2(k))
            Do While sp >= 0 AndAlso keyw2(k) <> ""
                TextBox.Select(sp, 0)
                TextBox.SelectionLength = keyw2(k).Length
                If RadioButton3.Checked Then
                    TextBox.SelectionColor = Color.Blue
                End If
                If RadioButton4.Checked Then
                    TextBox.SelectionColor = Color.Red
                End If
                If RadioButton5.Checked Then
                    ' Commas become spaces, so "255,0,0" and "255 0 0" are read the same way.
                    ' These checks run for each match, and a rejected input stops the method with
                    ' a message, leaving later matches uncoloured.
                    P1 = Replace(TextBox4.Text, ",", " ")
                    keywindex = InStr(P1, "RGB")
                    If keywindex >= 1 Then
                        MsgBox("RGBの値を、２５５以下の数値を用いて指定してください。例えば、255,0,0 ")
                        Exit Sub
                    End If
                    If InStr(P1, "#") >= 1 And P1.Length < 7 Then
                        MsgBox("RGBの値を、２５５以下の数値を用いて指定してください。例えば、255,0,0 ")
                        Exit Sub
                    End If
                    ' Exactly six characters are read as six hex digits: "FF8000" gives "&HFF",
                    ' "&H80" and "&H00", which convert to 255, 128 and 0.
                    If P1.Length = 6 Then
                        hexR = "&H" & P1.Substring(0, 2)
                        hexG = "&H" & P1.Substring(2, 2)
                        hexB = "&H" & P1.Substring(4, 2)
                        TextBox.SelectionColor = Color.FromArgb(hexR, hexG, hexB)     'RGB値
                    End If
                    ' After a "#", the next six characters are read as hex, so "#0080FF" gives 0,
                    ' 128 and 255; the length test above requires at least seven characters.
                    keywindex = InStr(P1, "#")
                    If keywindex >= 1 Then
                        hexR = "&H" & P1.Substring(1, 2)
                        hexG = "&H" & P1.Substring(3, 2)
                        hexB = "&H" & P1.Substring(5, 2)
                        TextBox.SelectionColor = Color.FromArgb(hexR, hexG, hexB)
                    End If
                    ' Decimals separated by spaces or commas, such as "255,128,0", each of which
                    ' must be below 256.
                    keywindex = InStr(P1, " ")
                    If keywindex >= 1 Then
                        Dim g() As String
                        g = P1.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                        If UBound(g) < 2 Then
                            MsgBox("RGBの値を、２５５以下の数値を用いて指定してください。例えば、255,0,0 ")
                            Exit Sub
                        End If
                        ' Each part is a string compared with a number, so it is converted before
                        ' the test; any value of 256 or more is refused.
                        If g(0) >= 256 Then
                            MsgBox("赤の数値が２５６を越えています。２５５以下の数値を用いてください。")
                            Exit Sub
                        End If
                        If g(1) >= 256 Then
                            MsgBox("緑の数値が２５６を越えています。２５５以下の数値を用いてください。")
                            Exit Sub
                        End If
                        If g(2) >= 256 Then
                            MsgBox("青の数値が２５６を越えています。２５５以下の数値を用いてください。")
                            Exit Sub
                        End If
                        TextBox.SelectionColor = Color.FromArgb(g(0), g(1), g(2))
                    End If
                End If
                ' The inner loop stops once a match ends at the end of the text, since no further
                ' occurrence can follow.
                Dim NextIndex As Integer = sp + keyw2(k).Length
                If NextIndex >= TextBox.Text.Length Then Exit Do
                sp = TextBox.Text.IndexOf(keyw2(k), NextIndex)
            Loop
            k = k + 1
        Loop
    End Sub
    ''' <summary>
    ''' Runs a search for the keywords now typed in TextBox1. It differs from keyws in scanning
    ''' pages 0 to nop and in reporting when nothing is found, and it does not display a page
    ''' itself.
    ''' </summary>
    Private Sub keyw()
        Dim str2 As String
        Dim key As String
        Dim i, k As Integer
        Dim plkey As Integer
        Dim jj As Integer        'マーカーフラグ
        Dim Nolsit As Integer     ' 一覧数
        Dim MaxKeyw As Integer ' キーワードの数
        Dim arr4(100) As String
        Dim arr5(100) As String
        Dim bno As Integer
        '
        key = TextBox1.Text      'TextBox1から読み込み
        ' Only an empty box is refused here. A box of only spaces becomes "," and then an empty
        ' string, which Split turns into one empty keyword that the match test skips, so no page
        ' matches and the not-found message appears.
        If key = "" Then
            MsgBox("キーワードが入力されていません")
            Exit Sub
        End If
        key = Replace(key, " ", ",")
        key = Replace(key, "　", ",")
        Do While InStr(key, ",,") > 0
            key = Replace(key, ",,", ",")
        Loop
        keyw2 = Split(key.Trim(","c), ",")   'キーワード分離
        noi = UBound(keyw2)
        ListBox2.Items.Clear()
        no2 = 0
        str2 = ""
        MaxKeyw = noi + 1
        For i = 0 To nop
            str2 = TextText(i)
            jj = 0     'フラグ
            k = 0
            Do Until k > noi
                plkey = InStrRev(str2, keyw2(k))
                If plkey > 0 AndAlso keyw2(k) <> "" Then
                    jj = jj + 1    'キーワードの数
                End If
                k = k + 1
            Loop
            If jj > 0 Then
                'キーワード有り
                ListBox2.Visible = True
                If RadioButton1.Checked And jj = MaxKeyw Then
                    'ページ'一覧
                    ListBox2.Items.Add(i)    ' 一覧表に表示
                    If no2 = 0 Then
                        bno = i
                    End If
                    no2 = no2 + 1
                End If
            End If
            If RadioButton2.Checked And jj > 0 Then
                'ページ'一覧
                ListBox2.Items.Add(i)    ' 一覧表に表示
                If no2 = 0 Then
                    bno = i
                End If
                no2 = no2 + 1
            End If
        Next
        If no2 = 0 Then
            MsgBox("キーワードは検出されません")
            Exit Sub
        End If
        ' The first page found is shown through the list, in the colour chosen.
        ListBox2.SelectedIndex = 0
    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        '閉じる
        Me.Close()
    End Sub
    ''' <summary>
    ''' Opens the document at the page number chosen in the list and colours each occurrence of the
    ''' current keywords in that page's text, using the same colour rules as keyws. ListBox2.Text is
    ''' the page number as a string and is converted to an index into TextText.
    ''' </summary>
    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        Dim key As Integer
        Dim nof As Integer
        Dim b1, b2, b3 As String
        Dim a1 As String
        Dim pano As Integer     ' ページ
        Dim plkey As Integer
        Dim i, j As Integer
        Dim keywindex As Integer
        ' Clearing the list raises this event with index -1, which is ignored.
        If ListBox2.SelectedIndex < 0 Then Exit Sub
        ' The browser is sent to an empty address, then the page number is shown in a message box
        ' that waits for the user, and only after that is the document reopened at its #page=
        ' fragment.
        WebBrowser1.Navigate("")
        FullPath = EBnam & "#page=" & ListBox2.Text
        WebBrowser1.Navigate("")
        MsgBox(ListBox2.Text & "頁に　")
        WebBrowser1.Refresh()
        WebBrowser1.Navigate(FullPath)
        Label1.Text = ListBox2.Text & "頁のテキスト"
        TextBox.Text = TextText(ListBox2.Text)
        j = 0
        Dim sp As Integer
        ' Uses the same colouring loop as keyws with keyw2 and noi from the latest search; a
        ' rejected custom colour exits after the page has already been shown.
        Do Until j > noi
            sp = TextBox.Text.IndexOf(keyw2(j))
            Do While sp >= 0 AndAlso keyw2(j) <> ""
                TextBox.Select(sp, 0)
                TextBox.SelectionLength = keyw2(j).Length
                If RadioButton3.Checked Then
                    TextBox.SelectionColor = Color.Blue
                End If
                If RadioButton4.Checked Then
                    TextBox.SelectionColor = Color.Red
                End If
                If RadioButton5.Checked Then
                    a1 = Replace(TextBox4.Text, ",", " ")
                    keywindex = InStr(a1, "RGB")
                    If keywindex >= 1 Then
                        MsgBox("RGBの値を、２５５以下の数値を用いて指定してください。例えば、255,0,0 ")
                        Exit Sub
                    End If
                    If InStr(a1, "#") >= 1 And a1.Length < 7 Then
                        MsgBox("RGBの値を、２５５以下の数値を用いて指定してください。例えば、255,0,0 ")
                        Exit Sub
                    End If
                    If a1.Length = 6 Then
                        b1 = "&H" & a1.Substring(0, 2)
                        b2 = "&H" & a1.Substring(2, 2)
                        b3 = "&H" & a1.Substring(4, 2)
                        TextBox.SelectionColor = Color.FromArgb(b1, b2, b3)     'RGB値
                    End If
                    keywindex = InStr(a1, "#")
                    If keywindex >= 1 Then
                        b1 = "&H" & a1.Substring(1, 2)
                        b2 = "&H" & a1.Substring(3, 2)
                        b3 = "&H" & a1.Substring(5, 2)
                        TextBox.SelectionColor = Color.FromArgb(b1, b2, b3)
                    End If
                    keywindex = InStr(a1, " ")
                    If keywindex >= 1 Then
                        Dim h() As String
                        h = a1.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                        If UBound(h) < 2 Then
                            MsgBox("RGBの値を、２５５以下の数値を用いて指定してください。例えば、255,0,0 ")
                            Exit Sub
                        End If
                        If h(0) >= 256 Then
                            MsgBox("赤の数値が２５６を越えています。２５５以下の数値を用いてください。")
                            Exit Sub
                        End If
                        If h(1) >= 256 Then
                            MsgBox("緑の数値が２５６を越えています。２５５以下の数値を用いてください。")
                            Exit Sub
                        End If
                        If h(2) >= 256 Then
                            MsgBox("青の数値が２５６を越えています。２５５以下の数値を用いてください。")
                            Exit Sub
                        End If
                        TextBox.SelectionColor = Color.FromArgb(h(0), h(1), h(2))
                    End If
                End If
                Dim NextIndex As Integer = sp + keyw2(j).Length
                If NextIndex >= TextBox.Text.Length Then Exit Do
                sp = TextBox.Text.IndexOf(keyw2(j), NextIndex)
            Loop

            j = j + 1
        Loop
    End Sub

    Private Sub SplitContainer6_Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer6.Panel1.Paint

    End Sub

    Private Sub SplitContainer10_Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer10.Panel2.Paint

    End Sub

    Private Sub SplitContainer5_Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer5.Panel1.Paint

    End Sub
End Class
