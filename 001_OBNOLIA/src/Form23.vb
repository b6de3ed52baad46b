''' <summary>
''' Lets the user pick spelling variants for each keyword in a comma-separated list and builds one
''' result string from the choices. On load the keyword list is split, afc.csv is read once into a
''' table of multi-character rules and a table of single-character rules, and the variants of the
''' first keyword are listed. Variants come from whole-substring replacements, width and kana
''' conversions, and combinations of per-character substitutions. Each is added to CheckedListBox1
''' and to SelAfc in the same order. Each Button1 click appends the checked variants to strall, then
''' either rebuilds the list for the next keyword or closes with OK after the last one.
''' </summary>
Public Class Form23

    ''' <summary>
    ''' instr1 is the comma-separated keyword list set by the caller before the form loads; instr0
    ''' is the keyword being worked on, and CheckAfc overwrites its characters while enumerating
    ''' combinations.
    ''' </summary>
    Public instr0 As String, instr1 As String

    ''' <summary>
    ''' Afcstr, Afcstr2, SelAfc, AfcNo and AfcNo2 are used from index 1 upward and index 0 stays
    ''' unused, so each holds 2000 entries. CheckAfc enlarges SelAfc when a keyword has more variants.
    ''' </summary>
    Public Afcstr(2000) As String
    Public Afcstr2(2000) As String
    Public SelAfc(2000) As String
    ''' <summary>
    ''' keyw holds instr1 split on commas, indexed from 0 by nck2.
    ''' </summary>
    Public keyw() As String
    ''' <summary>
    ''' Result text read by the caller: each keyword's chosen variants joined by commas, with groups
    ''' separated by "@".
    ''' </summary>
    Public strall As String

    ''' <summary>
    ''' ic3 and kc3 are the counts of single-character and multi-character rule lines loaded into
    ''' Afcstr and Afcstr2.
    ''' </summary>
    Public ic3 As Integer, kc3 As Integer
    Public AfcNo(2000) As Integer
    Public AfcNo2(2000) As Integer
    ''' <summary>
    ''' Count of variants currently listed; SelAfc(1) to SelAfc(Nosel) match list items 0 to
    ''' Nosel-1.
    ''' </summary>
    Public Nosel As Integer
    ''' <summary>
    ''' nck counts the keywords still to be confirmed and reaches 0 after the last click; nck2 is
    ''' the keyw index of the current keyword.
    ''' </summary>
    Public nck As Integer, nck2 As Integer

    ''' <summary>
    ''' Only the first keyword is prepared here; the remaining ones are handled one per Button1
    ''' click.
    ''' </summary>
    Private Sub Form23_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Label3.Visible = False
        Label1.Visible = False
        Label1.Text = instr1

        keyw = Split(instr1, ",")
        nck = keyw.Length
        nck2 = 0
        strall = ""

        instr0 = keyw(0)
        Label2.Text = instr0

        ' GetAfc must run before CheckAfc, because CheckAfc only reads the tables it fills, and
        ' later keywords reuse those tables without rereading the file.
        GetAfc()
        CheckAfc()

    End Sub

    ''' <summary>
    ''' Reads each afc.csv line and counts its fields up to the first empty one, so trailing empty
    ''' fields are not counted.
    ''' </summary>
    Private Sub GetAfc()

        Dim filepath As String
        Dim a3(20) As Integer, b3(20) As Integer, strarry() As String

        Dim strline As String, buf() As String, i As Integer, ic As Integer
        Dim s1(20) As String, s2(20) As String, dirpath As String, len1() As String, len2 As Integer, len3 As Integer


        dirpath = System.IO.Directory.GetCurrentDirectory
        ' The file is looked up in the process's current directory, not beside the executable.
        filepath = dirpath + "\afc.csv"

        Dim sr As New System.IO.StreamReader(filepath, System.Text.Encoding.GetEncoding("Shift-JIS"))

        ic3 = 0
        kc3 = 0
        While Not (sr.EndOfStream)
            strline = sr.ReadLine
            buf = Split(strline, ",")
            len3 = buf.Length
            ic = 0
            For i = 0 To len3 - 1
                If buf(i) = "" Then Exit For
                ic = ic + 1
            Next
            ' A first field of two or more characters makes a substring rule. For example,
            ' "ab,xy,," counts 2 fields and goes to Afcstr2, so CheckAfc replaces "ab" with "xy".
            ' Shorter first fields go to the per-character table.
            If buf(0).Length >= 2 Then
                kc3 = kc3 + 1
                Afcstr2(kc3) = strline
                AfcNo2(kc3) = ic
            Else
                ic3 = ic3 + 1
                Afcstr(ic3) = strline
                AfcNo(ic3) = ic
            End If
        End While

        ''閉じる
        sr.Close()

    End Sub

    ''' <summary>
    ''' Fills CheckedListBox1 and SelAfc with the variants of instr0, starting with instr0 itself,
    ''' which is the only item checked.
    ''' </summary>
    Private Sub CheckAfc()

        Dim filepath As String
        Dim ic As Integer, kc As Integer, irr As Integer, strb As String, stre As String
        ' This strall is a local that hides the field, so the duplicate check restarts for every
        ' keyword and the field is not changed here.
        Dim str1 As String, ii3 As Integer, strarry2() As String, strall As String
        Dim len As Integer, i As Integer, j As Integer, k As Integer, l As Integer, m As Integer
        Dim a3(20) As Integer, b3(20) As Integer, strarry() As String
        Dim n As Integer, o As Integer, p As Integer, qq As Integer, fn As Integer, fa As Integer, qqa As Integer

        Dim strline As String, buf() As String
        Dim s1(20) As String, s2(20) As String, strbef As String, strb2 As String, strb3 As String

        strall = instr0 + ","
        Nosel = 1
        SelAfc(Nosel) = instr0
        CheckedListBox1.Items.Add(instr0)
        CheckedListBox1.SetItemChecked(0, True)
        For kc = 1 To kc3

            strarry2 = Split(Afcstr2(kc), ",")
            ' Used as a containment test. Every field after the first in the matching rule line
            ' gives one variant.
            irr = InStrRev(instr0, strarry2(0))
            If irr > 0 Then
                For n = 1 To AfcNo2(kc) - 1
                    ' Replace changes every occurrence of the rule's first field. These variants
                    ' are not checked against earlier entries, so duplicates can appear.
                    strb2 = instr0.Replace(strarry2(0), strarry2(n))
                    CheckedListBox1.Items.Add(strb2)
                    Nosel = Nosel + 1
                    SelAfc(Nosel) = strb2
                    strall = strall + strb2 + ","
                Next
            End If
        Next

        strbef = StrConv(instr0, vbKatakana)
        strb = StrConv(strbef, vbNarrow)
        stre = StrConv(instr0, vbHiragana)
        strb2 = StrConv(instr0, vbNarrow)
        strb3 = StrConv(instr0, vbWide)

        ' The katakana form strbef is offered once, by the test below.
        If instr0 <> strb3 Then
            CheckedListBox1.Items.Add(strb3)
            Nosel = Nosel + 1
            SelAfc(Nosel) = strb3
            strall = strall + strb3 + ","
        End If
        If instr0 <> strb2 Then
            CheckedListBox1.Items.Add(strb2)
            Nosel = Nosel + 1
            SelAfc(Nosel) = strb2
            strall = strall + strb2 + ","
        End If

        If instr0 <> strbef Then
            CheckedListBox1.Items.Add(strbef)
            Nosel = Nosel + 1
            SelAfc(Nosel) = strbef
            ' The narrow form of the katakana text is added together with it and has no comparison
            ' of its own.
            CheckedListBox1.Items.Add(strb)
            Nosel = Nosel + 1
            SelAfc(Nosel) = strb
            strall = strall + strbef + "," + strb + ","
        End If

        If instr0 <> stre Then
            CheckedListBox1.Items.Add(stre)
            Nosel = Nosel + 1
            SelAfc(Nosel) = stre
            strall = strall + stre + ","
        End If

        ' s1, s2, a3 and b3 have room for 20 characters and grow for a longer keyword.
        len = instr0.Length
        If len > 20 Then ReDim s1(len), s2(len), a3(len), b3(len)
        For j = 1 To len
            s1(j) = Mid$(instr0, j, 1)
        Next

        ic = 0
        For j = 1 To len
            a3(j) = 0
            ' The whole rule line is searched, so a character that appears in any field of a line
            ' picks that line. Only the first such line is used.
            For kc = 1 To ic3
                irr = InStrRev(Afcstr(kc), s1(j))
                s1(j) = Mid$(instr0, j, 1)
                If irr > 0 Then
                    ic = ic + 1
                    ' a3, b3 and s2 are indexed by match number ic, not by character position: a3
                    ' holds the variant count, b3 the position in instr0 and s2 the rule line.
                    a3(ic) = AfcNo(kc)
                    b3(ic) = j
                    s2(ic) = Afcstr(kc)
                    Exit For
                End If
            Next
        Next

        ' SelAfc grows to hold every combination, the product of the variant counts.
        qqa = 1
        ' Only the first eight matched characters are enumerated. For example, ic = 3 with counts
        ' 3, 2 and 4 gives qqa = 24 new slots at most.
        For j = 1 To Math.Min(ic, 8)
            qqa = qqa * a3(j)
        Next
        If Nosel + qqa > UBound(SelAfc) Then ReDim Preserve SelAfc(Nosel + qqa)
        ' When no character matched, a3(1) is 0 and the whole nest is skipped.
        For i = 1 To a3(1)
            strarry = Split(s2(1), ",")
            ' Mid$ as a statement writes the variant into instr0 at that position. Deeper loops
            ' then overwrite later positions, so each innermost pass holds one full combination.
            Mid$(instr0, b3(1), 1) = strarry(i - 1)
            If ic = 1 Then
                ' This is a substring test on the local strall, so a candidate is skipped if its
                ' text appears anywhere there, even inside a longer entry. The unchanged keyword
                ' is always skipped.
                qq = InStrRev(strall, instr0)
                If qq <= 0 Then
                    CheckedListBox1.Items.Add(instr0)
                    Nosel = Nosel + 1
                    SelAfc(Nosel) = instr0
                    strall = strall + instr0 + ","
                End If
            End If
            If 2 <= ic Then

                For j = 1 To a3(2)

                    strarry = Split(s2(2), ",")
                    Mid$(instr0, b3(2), 1) = strarry(j - 1)
                    If ic = 2 Then
                        qq = InStrRev(strall, instr0)
                        If qq <= 0 Then
                            CheckedListBox1.Items.Add(instr0)
                            Nosel = Nosel + 1
                            SelAfc(Nosel) = instr0
                            strall = strall + instr0 + ","
                        End If
                    End If
                    If 3 <= ic Then
                        For k = 1 To a3(3)
                            strarry = Split(s2(3), ",")
                            Mid$(instr0, b3(3), 1) = strarry(k - 1)
                            If ic = 3 Then
                                qq = InStrRev(strall, instr0)
                                If qq <= 0 Then
                                    CheckedListBox1.Items.Add(instr0)
                                    Nosel = Nosel + 1
                                    SelAfc(Nosel) = instr0
                                    strall = strall + instr0 + ","
                                End If
                            End If
                            If 4 <= ic Then
                                For l = 1 To a3(4)
                                    strarry = Split(s2(4), ",")
                                    Mid$(instr0, b3(4), 1) = strarry(l - 1)
                                    If ic = 4 Then
                                        qq = InStrRev(strall, instr0)
                                        If qq <= 0 Then
                                            CheckedListBox1.Items.Add(instr0)
                                            Nosel = Nosel + 1
                                            SelAfc(Nosel) = instr0
                                            strall = strall + instr0 + ","
                                        End If
                                    End If
                                    If 5 <= ic Then
                                        For m = 1 To a3(5)
                                            strarry = Split(s2(5), ",")
                                            Mid$(instr0, b3(5), 1) = strarry(m - 1)
                                            If ic = 5 Then
                                                qq = InStrRev(strall, instr0)
                                                If qq <= 0 Then
                                                    CheckedListBox1.Items.Add(instr0)
                                                    Nosel = Nosel + 1
                                                    SelAfc(Nosel) = instr0
                                                    strall = strall + instr0 + ","
                                                End If
                                            End If

                                            If 6 <= ic Then
                                                For n = 1 To a3(6)
                                                    strarry = Split(s2(6), ",")
                                                    Mid$(instr0, b3(6), 1) = strarry(n - 1)
                                                    If ic = 6 Then
                                                        qq = InStrRev(strall, instr0)
                                                        If qq <= 0 Then
                                                            CheckedListBox1.Items.Add(instr0)
                                                            Nosel = Nosel + 1
                                                            SelAfc(Nosel) = instr0
                                                            strall = strall + instr0 + ","
                                                        End If
                                                    End If
                                                    If 7 <= ic Then
                                                        For o = 1 To a3(7)
                                                            strarry = Split(s2(7), ",")
                                                            Mid$(instr0, b3(7), 1) = strarry(o - 1)
                                                            If ic = 7 Then
                                                                qq = InStrRev(strall, instr0)
                                                                If qq <= 0 Then
                                                                    CheckedListBox1.Items.Add(instr0)
                                                                    Nosel = Nosel + 1
                                                                    SelAfc(Nosel) = instr0
                                                                    strall = strall + instr0 + ","
                                                                End If
                                                            End If
                                                            If 8 <= ic Then
                                                                For p = 1 To a3(8)
                                                                    strarry = Split(s2(8), ",")
                                                                    Mid$(instr0, b3(8), 1) = strarry(p - 1)
                                                                    ' When more than eight characters matched,
                                                                    ' combinations are still added at this depth, and
                                                                    ' characters after the eighth keep their current
                                                                    ' value.
                                                                    If ic >= 8 Then
                                                                        qq = InStrRev(strall, instr0)
                                                                        If qq <= 0 Then
                                                                            CheckedListBox1.Items.Add(instr0)
                                                                            Nosel = Nosel + 1
                                                                            SelAfc(Nosel) = instr0
                                                                            strall = strall + instr0 + ","
                                                                        End If
                                                                    End If
                                                                Next
                                                            End If
                                                        Next
                                                    End If
                                                Next
                                            End If
                                        Next
                                    End If
                                Next
                            End If
                        Next
                    End If
                Next
            End If
        Next

    End Sub


    ''' <summary>
    ''' Confirms the current keyword's choices and then either advances to the next keyword or
    ''' closes the form.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        Dim qqa As Integer, strall2 As String

        strall2 = ""
        ' Keeps the keyword itself always selected, so at least one variant is collected.
        CheckedListBox1.SetItemChecked(0, True)
        For qqa = 0 To Nosel - 1
            If CheckedListBox1.GetItemChecked(qqa) Then
                ' List index qqa maps to SelAfc(qqa + 1) because SelAfc is filled from 1 in the
                ' same order as the list items.
                strall2 += SelAfc(qqa + 1) + ","
            End If
        Next
        ' Drops the trailing comma; strall2 is never empty here because item 0 is forced checked.
        strall2 = strall2.Remove(strall2.Length - 1, 1)
        CheckedListBox1.Items.Clear()

        ' Appends this keyword's group to the field strall, the value the caller reads after
        ' DialogResult.OK.
        strall += strall2
        nck = nck - 1
        Label3.Text = strall
        If nck = 0 Then
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' The "@" separates groups. For example, "k1,k2" with only the keywords kept ends as
            ' "k1@k2".
            strall += "@"
            nck2 = nck2 + 1
            instr0 = keyw(nck2)
            Label2.Text = instr0
            ' The list was cleared above and CheckAfc resets Nosel to 1, so list indexes and
            ' SelAfc line up again for the new keyword.
            CheckAfc()
        End If
    End Sub

End Class
