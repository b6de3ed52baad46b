' Shows a text file together with the keywords it was asked to highlight. The caller puts
' "path,keywords" into gsInfo before the form loads. On load, GetCode guesses the file's encoding
' and sets FullPath and ChCode, so it must run before ShowText, which reads the file with that
' encoding. ShowText colours every keyword match red in the RichTextBox. Files without ".txt" are
' also opened in the WebBrowser, and two buttons switch between the two views.
Imports System.IO
Imports System.Security
Imports System
Imports System.Text


Public Class Form26
    Dim noi As Integer, keywindex As Integer
    Dim nokey As Integer, nohit As Integer, notf As Integer
    ''' <summary>
    ''' Comma-separated input: index 0 is the file path and index 1 holds the space-separated
    ''' keywords, so it needs at least one comma.
    ''' </summary>
    Public gsInfo As String
    Public FullPath As String
    Public ChCode As String

    Private Sub Form26_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call GetCode()
        Label2.Text = "ファイル名："
        TextBox1.Text = FullPath
        Label3.Text = "文字コード：" & "　" & ChCode

        ' This matches ".txt" anywhere in the path, not only at the end, so "a.txt.bak" also takes
        ' the text-only branch.
        Dim fi As Integer = InStrRev(FullPath, ".txt")
        If fi > 0 Then
            Call ShowText()
            Button1.Visible = False
            Button2.Visible = False
            Label1.Text = ""
        Else
            Call ShowText()
            Call WebText()
            Label1.Text = "Webブラザーで表示しています。"
        End If
    End Sub
    Private Sub ShowText()
        Dim i As Integer, keywindex As Integer
        Dim sKey As String
        Dim arKey() As String, sBuf As String
        Dim si As Integer
        Dim aaa As StreamReader

        Dim arInfo() As String
        arInfo = Split(gsInfo, ",")
        Label3.Text = "文字コード：" & "　" & ChCode
        sKey = arInfo(1)
        sKey = Replace(sKey, " ", ",")
        sKey = Replace(sKey, "　", ",")
        sKey = Replace(sKey, ",,", ",")
        arKey = Split(sKey, ",")
        ' noi is the last index into arKey and nokey is the number of keys.
        noi = UBound(arKey)
        nokey = noi + 1
        sBuf = ""
        aaa = New StreamReader(FullPath, System.Text.Encoding.GetEncoding(ChCode))
        While Not aaa.EndOfStream
            ' Each line is joined back with CRLF, so the text always ends with a line break.
            sBuf = sBuf & aaa.ReadLine() & vbCrLf
        End While
        aaa.Close()
        WebBrowser1.Visible = False
        RichTextBox1.Visible = True
        RichTextBox1.Text = sBuf

        ' The empty selection is reset to black before any highlighting.
        RichTextBox1.Select(0, 0)
        RichTextBox1.SelectionColor = Color.Black
        For keywindex = 0 To noi
            If arKey(keywindex).Length = 0 Then Continue For
            i = RichTextBox1.Text.IndexOf(arKey(keywindex))
            While i >= 0
                RichTextBox1.Select(i, 0)
                RichTextBox1.SelectionLength = arKey(keywindex).Length
                RichTextBox1.SelectionColor = Color.Red
                ' The search resumes after the match, so overlapping matches are not coloured: key
                ' "aa" in "aaa" colours only the first two characters.
                si = i + arKey(keywindex).Length
                If si < RichTextBox1.Text.Length Then
                    i = RichTextBox1.Text.IndexOf(arKey(keywindex), si)
                Else
                    i = -1
                End If
            End While
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        RichTextBox1.Visible = True
        WebBrowser1.Visible = False
        Label1.Text = "テキストを表示しています。"
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        RichTextBox1.Visible = False
        WebBrowser1.Visible = True
        Label1.Text = "Webブラザーで表示しています。"
    End Sub
    Private Sub WebText()
        Dim aaa As String
        If ChCode = "euc-jp" Then
            aaa = "<html><head><meta charset='euc-jp' /></head><body>" & FullPath
            ChCode = "euc-jp"
        Else
            aaa = FullPath & vbCrLf
        End If

        RichTextBox1.Visible = False
        WebBrowser1.Visible = True
        ' The browser view opens the file path directly at a fixed 900x600 size.
        WebBrowser1.Size = New Size(900, 600)
        WebBrowser1.Navigate(FullPath)
    End Sub

    ''' <summary>
    ''' Chooses ChCode with three passes over the file. The UTF-8 check runs last and wins over both
    ''' others.
    ''' </summary>
    Private Sub GetCode()
        Dim iCode As Integer, iCr As Integer, cString As String
        Dim sCha As String
        Dim iFlag As Integer, i As Integer, ii As Integer, j As Integer, k As Integer
        Dim iCount As Integer
        Dim fs As FileStream
        Dim bData(1000) As Byte
        Dim Text As String

        Dim s As Integer
        Dim r As StreamReader
        Dim szline As String
        Dim arInfo() As String
        arInfo = Split(gsInfo, ",")
        FullPath = arInfo(0)

        '文字コード判定
        iFlag = 0
        ' Each character decoded as Shift_JIS is converted to its Asc code in hex. Any "8A" to
        ' "8E" inside that hex string sets iFlag=1, which means Shift_JIS.
        r = New StreamReader(FullPath, System.Text.Encoding.GetEncoding("shift_jis"))
        While Not r.EndOfStream
            szline = r.ReadLine()
            iCode = szline.Length
            For i = 0 To iCode - 1
                sCha = szline.Substring(i, 1)
                iCr = Asc(sCha)
                cString = Hex(Asc(sCha))
                j = InStr(cString, "8A") + InStr(cString, "8B") + InStr(cString, "8C") + InStr(cString, "8D") + InStr(cString, "8E")
                If j > 0 Then
                    iFlag = 1
                    Exit For
                End If
            Next i
            If iFlag > 0 Then Exit While
        End While
        r.Close()

        fs = New FileStream(FullPath, FileMode.Open, FileAccess.Read)
        Text = ""
        ' Up to 1001 bytes are read, and carriage-return bytes among indices 0 to 999 are counted
        ' in k. Bytes past iCount stay zero and are never counted.
        iCount = fs.Read(bData, 0, bData.Length())
        k = 0
        For i = 0 To bData.Length() - 2
            Text = Text & Convert.ToString(bData(i), 16) & ","
            If bData(i) = 13 Then k = k + 1
        Next i
        fs.Close()

        If iFlag = 0 Then
            ii = 1
            r = New StreamReader(FullPath, System.Text.Encoding.GetEncoding("euc-jp"))
            While Not r.EndOfStream
                szline = r.ReadLine()
                i = szline.Length - szline.Replace("&", "").Length
                If i <> 1 Then ii = 0
            End While
            r.Close()
        End If

        Dim rr As StreamReader

        rr = New StreamReader(FullPath, System.Text.Encoding.GetEncoding("utf-8"))
        While Not rr.EndOfStream
            szline = rr.ReadLine()
            s = InStrRev(szline, "utf-8")
            If s > 0 Then ii = 2
        End While
        rr.Close()

        If iFlag = 0 And ii = 1 Then iFlag = 1
        ' A count of exactly 184 carriage returns forces Shift_JIS, whatever the other checks
        ' found.
        If k = 184 Then iFlag = 1

        If iFlag = 0 Then
            ChCode = "euc-jp"
        Else
            ChCode = "shift_jis"
        End If
        If ii = 2 Then ChCode = "utf-8"
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Close()
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub
End Class
