''' <summary>
''' Progress window shown while the pages are printed and merged; the caller sets its Text.
''' </summary>
Public Class frmProgresso
    Inherits Form

    Public Sub New()
        Text = "Stampa in corso, attendere...."
        Width = 450
        Height = 80
    End Sub
End Class
