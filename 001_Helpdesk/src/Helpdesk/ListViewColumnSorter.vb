Namespace HelpDesk
''' <summary>
''' Orders ListViewItems by the text of a single column.
''' </summary>
Public Class ListViewColumnSorter
    Implements IComparer
    Private ColumnToSort As Integer
    Private OrderOfSort As SortOrder
    Private ObjectCompare As CaseInsensitiveComparer

    ' Class constructor.  Initializes various elements
    Public Sub New()
        ' Initialize the column to '0'.
        ColumnToSort = 0
        ' Initialize the sort order to 'none'.
        OrderOfSort = SortOrder.None
        ' Initialize the CaseInsensitiveComparer object.
        ObjectCompare = New CaseInsensitiveComparer()

    End Sub
    ''' <summary>
    ''' With Order set to None every pair compares equal; Descending negates the comparison result.
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim compareResult As Integer
        Dim listviewX As ListViewItem
        Dim listviewY As ListViewItem


        'Cast the objects to be compared to ListViewItem objects.
        listviewX = CType(x, ListViewItem)
        listviewY = CType(y, ListViewItem)

        'Compare the two items
        compareResult = ObjectCompare.Compare(listviewX.SubItems(ColumnToSort).Text, listviewY.SubItems(ColumnToSort).Text)

        'Calculate the correct return value based on the object comparison.
        If (OrderOfSort = SortOrder.Ascending) Then
            'Ascending sort is selected, return typical result of compare operation.
            Return compareResult

        ElseIf (OrderOfSort = SortOrder.Descending) Then
            'Descending sort is selected, return negative result of compare operation.
            Return (-compareResult)

        Else
            'Return '0' to indicate they are equal.
            Return 0

        End If

    End Function
    ' Gets or sets the number of the column to which to apply the sorting operation (Defaults to '0').
    Public Property SortColumn() As Integer
        Set(ByVal Value As Integer)
            ColumnToSort = Value
        End Set
        Get
            Return ColumnToSort
        End Get
    End Property
    ' Gets or sets the order of sorting to apply (for example, 'Ascending' or 'Descending').Defaults to 'none'
    Public Property Order() As SortOrder
        Set(ByVal Value As SortOrder)
            ' Setting this does not re-sort anything; the list must be sorted again for it to
            ' apply.
            OrderOfSort = Value
        End Set
        Get
            Return OrderOfSort
        End Get

    End Property

End Class
End Namespace
