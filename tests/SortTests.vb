' Checks SortWrapper.SortComparer by wrapping three list rows on column 1 and sorting them both
' ways. The IDs in column 0 would sort the rows as c a b, so a result of a b c proves that the
' second column is compared.
Imports BelroVik

Public Class SortTests
    ' The Device IDs column sort: SortComparer orders by the clicked column, ascending or descending.
    <Fact>
    Public Sub SortComparerOrdersByColumnBothWays()
        Dim items As New ArrayList()
        For Each pair As String() In {New String() {"0C.00.01", "b"}, New String() {"0A.00.01", "c"}, New String() {"0B.00.01", "a"}}
            items.Add(New SortWrapper(New ListViewItem(pair), 1))
        Next
        items.Sort(New SortWrapper.SortComparer(True))
        Assert.Equal("a b c", String.Join(" ", items.ToArray().Select(Function(w) CType(w, SortWrapper).Text)))
        items.Sort(New SortWrapper.SortComparer(False))
        Assert.Equal("c b a", String.Join(" ", items.ToArray().Select(Function(w) CType(w, SortWrapper).Text)))
    End Sub
End Class
