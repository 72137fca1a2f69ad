Imports DllModelli2022

''' <summary>
''' ListViewColumnSorter orders the rows by the text of one column, ascending or descending, and
''' with Order None it treats every pair of rows as equal.
''' </summary>
Public Class ListViewColumnSorterTest

    <Fact>
    Public Sub OrdinaPerTestoDellaColonna_CrescenteDecrescenteONo()
        Dim Lista As New ListView
        For Each Voce In {"b|002", "a|010", "c|001"}
            Lista.Items.Add(New ListViewItem(Voce.Split("|"c)))
        Next
        ' SortColumn 1 is the second subitem ("002", "010", "001"), so ascending gives c, b, a;
        ' zero padding keeps text order equal to numeric order.
        Dim Ordinatore As New ListViewColumnSorter With {.SortColumn = 1, .Order = SortOrder.Ascending}
        ' ListView.Sort reorders items only once the window handle exists, so reading Handle
        ' forces its creation first.
        Dim Maniglia As IntPtr = Lista.Handle
        Lista.ListViewItemSorter = Ordinatore
        Lista.Sort()
        Assert.Equal({"c", "b", "a"}, Lista.Items.Cast(Of ListViewItem).Select(Function(I) I.Text))
        Ordinatore.Order = SortOrder.Descending
        Lista.Sort()
        Assert.Equal({"a", "b", "c"}, Lista.Items.Cast(Of ListViewItem).Select(Function(I) I.Text))
        Ordinatore.Order = SortOrder.None
        Assert.Equal(0, Ordinatore.Compare(Lista.Items(0), Lista.Items(2)))
    End Sub
End Class
