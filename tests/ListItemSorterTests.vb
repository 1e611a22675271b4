''' <summary>
''' Checks the ListItemSorter comparer that Array.Sort uses to order list rows by one column,
''' ascending or descending. The tests show that mode 0 compares text, mode 1 numbers and mode 2
''' dates. Rows that lack the column come first in the numeric and date modes. A row named "..."
''' stays on top in either order.
''' </summary>
Public Class ListItemSorterTests
    Private Shared Function Row(ByVal ParamArray cells() As String) As ListViewItem
        Return New ListViewItem(cells)
    End Function

    ''' <summary>
    ''' Sorts the rows in place and joins the sorted column's texts with commas, so one string shows
    ''' the whole resulting order.
    ''' </summary>
    Private Shared Function Order(ByVal column As Integer, ByVal ord As SortOrder, ByVal type As Integer, ByVal ParamArray rows() As ListViewItem) As String
        Array.Sort(rows, New Archiver.ModuleGUI.ListItemSorter(column, ord, type))
        ' SubItems(column) needs every row to have that column, which is why the missing-column
        ' test joins r.Text instead.
        Return String.Join(",", Array.ConvertAll(rows, Function(r) r.SubItems(column).Text))
    End Function

    <Fact>
    Public Sub SortsTextNumbersAndDatesEitherWay()
        Assert.Equal("a,b,c", Order(0, SortOrder.Ascending, 0, Row("c"), Row("a"), Row("b")))
        Assert.Equal("c,b,a", Order(0, SortOrder.Descending, 0, Row("c"), Row("a"), Row("b")))
        ' Numeric mode puts "2" before "10"; a text comparison would give "10,2,33".
        Assert.Equal("2,10,33", Order(1, SortOrder.Ascending, 1, Row("x", "10"), Row("y", "33"), Row("z", "2")))
        Dim d1 = New Date(2020, 1, 2).ToString(), d2 = New Date(2021, 5, 6).ToString()
        ' The dates are written with the current culture's ToString, and the earlier date wins
        ' although it was added second.
        Assert.Equal(d1 & "," & d2, Order(1, SortOrder.Ascending, 2, Row("x", d2), Row("y", d1)))
        ' The percent signs and a leading minus still compare as numbers, so -29 comes before 4,
        ' then 27 and 99.
        Assert.Equal("-29%,4%,27%,99%", Order(1, SortOrder.Ascending, 1, Row("x", "27%"), Row("y", "-29%"), Row("z", "99%"), Row("w", "4%")))
    End Sub

    <Fact>
    Public Sub RowsLackingTheColumnComeFirstWhenSortedAsNumbersOrDates()
        ' As when Configuration has removed columns that the Sort menu names.
        Dim sorted As Func(Of Integer, String, String, String) = Function(type, later, earlier)
                                                                     ' Row "y" has only its name cell, so it has no
                                                                     ' column 1.
                                                                     Dim rows() As ListViewItem = {Row("x", later), Row("y"), Row("z", earlier)}
                                                                     Array.Sort(rows, New Archiver.ModuleGUI.ListItemSorter(1, SortOrder.Ascending, type))
                                                                     Return String.Join(",", rows.Select(Function(r) r.Text))
                                                                 End Function
        ' "2" sorts before "9", and the row without the column goes ahead of both.
        Assert.Equal("y,z,x", sorted(1, "9", "2"))
        Assert.Equal("y,z,x", sorted(2, New Date(2021, 1, 1).ToString(), New Date(2020, 1, 1).ToString()))
    End Sub

    <Fact>
    Public Sub KeepsTheUpRowFirstInBothOrders()
        Assert.Equal("...,a,b", Order(0, SortOrder.Ascending, 0, Row("b"), Row("..."), Row("a")))
        ' Only "a" and "b" swap in descending order; "..." keeps first place.
        Assert.Equal("...,b,a", Order(0, SortOrder.Descending, 0, Row("b"), Row("..."), Row("a")))
        ' The row is known by its name, whatever the sorted column holds, in every mode.
        Assert.Equal(" ,b,a", Order(1, SortOrder.Descending, 0, Row("x", "a"), Row("...", " "), Row("y", "b")))
        ' The up row's blank cell is no number, yet it still leads.
        Assert.Equal(" ,9,2", Order(1, SortOrder.Descending, 1, Row("x", "2"), Row("...", " "), Row("y", "9")))
    End Sub
End Class
