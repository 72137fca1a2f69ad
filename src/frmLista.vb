''' <summary>
''' Holds the list of the page files that SalvaFile saves: column 0 is the file, subitem 1 the "000"
''' counter that gives the order of the final PDF.
''' </summary>
Public Class frmLista
    Inherits Form

    Friend lstvLista As New ListView

    Public Sub New()
        Text = "Stampe create"
        lstvLista.View = View.Details
        lstvLista.Dock = DockStyle.Fill
        lstvLista.Columns.Add("File", 400)
        lstvLista.Columns.Add("N.", 50)
        Controls.Add(lstvLista)
    End Sub

    ''' <summary>
    ''' Sorts lstvLista by the counter in subitem 1, ascending.
    ''' </summary>
    Public Sub OrdinaLista()
        Dim Ordinatore As New ListViewColumnSorter
        Ordinatore.SortColumn = 1
        Ordinatore.Order = SortOrder.Ascending
        ' Under Mono, Sort reorders the items only once the ListView has a handle; reading Handle
        ' creates it without showing the form.
        Dim Maniglia As IntPtr = lstvLista.Handle
        lstvLista.ListViewItemSorter = Ordinatore
        lstvLista.Sort()
    End Sub
End Class
