Public Class FileSorter

    Implements System.Collections.IComparer

    Private Column As Integer
    ''' <summary>
    ''' Starts Descending so the first Execute flips it to Ascending.
    ''' </summary>
    Private SortOrder As System.Windows.Forms.SortOrder = Windows.Forms.SortOrder.Descending
    Private BindingListView As System.Windows.Forms.ListView

    Public Sub New(ByVal BindingListView As System.Windows.Forms.ListView)
        Me.BindingListView = BindingListView
    End Sub

    Public Sub Execute(ByVal Column As Integer)
        Me.Column = Column

        'toggle sort order
        If Me.SortOrder = Windows.Forms.SortOrder.Ascending Then
            Me.SortOrder = Windows.Forms.SortOrder.Descending
        Else
            Me.SortOrder = Windows.Forms.SortOrder.Ascending
        End If

        ' Assigning the sorter makes the ListView sort at once; later calls reuse it and need an
        ' explicit Sort.
        If IsNothing(BindingListView.ListViewItemSorter) Then
            'set to ascending by default
            BindingListView.ListViewItemSorter = Me 'this IComparer

        Else 'already sorted, so perform the sort 
            BindingListView.Sort()
        End If

    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim item1 As String
        Dim item2 As String
        Dim digitX As Long
        Dim digitY As Long
        Dim intRemove As Integer

        'Prepare a listViewItem for comparison
        item1 = CType(x, Windows.Forms.ListViewItem).SubItems(Me.Column).Text
        item2 = CType(y, Windows.Forms.ListViewItem).SubItems(Me.Column).Text

        'Column 0 -- file names (strings)
        If Me.Column = 0 Then
            If Me.SortOrder = Windows.Forms.SortOrder.Ascending Then
                'Return Compare Strings
                Return System.Collections.Comparer.Default.Compare(item1, item2)
            Else
                Return System.Collections.Comparer.Default.Compare(item2, item1)
            End If
        End If

        'Column 1 -- file size (KBs, with the suffix " KB" at the end.)
        If Me.Column = 1 Then
            ' Only column 1 strips the suffix; other columns keep intRemove at 0 and parse the
            ' whole text. Example: "1234 KB" keeps four characters, giving 1234.
            intRemove = Len(" KB")
        End If

        'Remove the trailing " KB" so we can just compare numbers
        If item1 = "" Then
            ' Empty cells count as -1, so they come before "0 KB" when ascending.
            digitX = -1
        Else
            ' Text that is not numeric after trimming makes CLng throw.
            digitX = CLng(Left(item1, Len(item1) - intRemove))
        End If

        'Remove the trailing " KB" so we can just compare numbers
        If item2 = "" Then
            digitY = -1
        Else
            digitY = CLng(Left(item2, Len(item2) - intRemove))
        End If

        'Compare the short numbers instead of the full Strings
        If Me.SortOrder = Windows.Forms.SortOrder.Ascending Then
            Return System.Collections.Comparer.Default.Compare(digitX, digitY)
        Else
            Return System.Collections.Comparer.Default.Compare(digitY, digitX)
        End If
    End Function

End Class
