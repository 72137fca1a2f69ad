Imports System.Windows.Forms
''' <summary>
''' Comparer for ListView.ListViewItemSorter that orders items by the text of one subitem.
''' </summary>
Public Class ListViewColumnSorter
    Implements System.Collections.IComparer
    ' Specifica il numero di colonna da ordinare
    Private ColumnToSort As Integer
    ' Specifica la modalità dell'ordinamento
    Private OrderOfSort As SortOrder
    ' Oggetto che possiede un'istanza dell'utility di classe per il confronto
    ' di stringhe
    Private ObjectCompare As System.Collections.CaseInsensitiveComparer

    ' Costruisce una stringa di confronto predefinita
    Public Sub New()
        ' Inizializza il numero di colonna a '0'
        ColumnToSort = 0

        ' Inizializza l'Ordinamento in modalità 'no sorting'
        OrderOfSort = SortOrder.None

        ' Inizializza l'oggetto per il confronto delle stringhe
        ObjectCompare = New System.Collections.CaseInsensitiveComparer()
    End Sub

    ' Questo metodo viene inherito dall'interface IComparer. Confronta
    ' le due ListViewItem deiparametri e restituisce un intero che
    ' indica l'ordine di visualizzazione
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        ' The comparison is on text, so "10" sorts before "9" unless the values are zero padded.
        Try
            Dim CompareResult As Integer
            Dim ListViewItemX As ListViewItem
            Dim ListViewItemY As ListViewItem

            ' Vengono Cast le variabile in ogetti ListViewItem
            ListViewItemX = CType(x, ListViewItem)
            ListViewItemY = CType(y, ListViewItem)

            ' Confronta i due items
            CompareResult = ObjectCompare.Compare(ListViewItemX.SubItems(ColumnToSort).Text, ListViewItemY.SubItems(ColumnToSort).Text)

            ' Calcolare se il valore restituito deve essere negativo in basea 
            ' alla modalità ordinamento (Ascending or Descending)
            If OrderOfSort = SortOrder.Ascending Then
                ' Restituire il risultato del confronto della stringa
                Return CompareResult
            ElseIf OrderOfSort = SortOrder.Descending Then
                ' Restituire il risultato negativo del confronto della stringa
                Return (-CompareResult)
            Else
                ' Return '0' per indicare che sono uguali
                Return 0
            End If
        Catch ex As Exception
            ' Any failure, such as an item that is not a ListViewItem or a missing subitem, counts
            ' as equal.
            Return (0)
        End Try
    End Function

    ' Legge o imposta il numero della colonna da ordinare 
    Public Property SortColumn() As Integer
        Set(ByVal Value As Integer)
            ' No range check here. A column beyond an item's subitems makes Compare return 0
            ' through the catch.
            ColumnToSort = Value
        End Set
        Get
            Return ColumnToSort
        End Get
    End Property

    ' Legge o imposta l'ordine ascendente/discendente dell'ordinamento 
    Public Property Order() As SortOrder
        Set(ByVal value As SortOrder)
            ' Setting this only stores the value. The list is reordered when ListView.Sort is
            ' called.
            OrderOfSort = value
        End Set
        Get
            Return OrderOfSort
        End Get
    End Property
End Class
