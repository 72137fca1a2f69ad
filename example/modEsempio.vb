''' <summary>
''' Example of use of DllModelli2022: prints one INTRA declaration and merges its pages into one PDF.
''' Arguments: templates folder, declaration ID, ODBC connection string, output PDF file.
''' </summary>
Module modEsempio
    <STAThread>
    Sub Main(ByVal Argomenti() As String)
        If Argomenti.Length < 4 Then
            Console.WriteLine("Uso: Esempio.exe <cartella modelli> <ID dichiarazione> <connessione ODBC> <file PDF>")
            Exit Sub
        End If
        Dim Modelli As New DllModelli2022.clsCreaModelli
        If Modelli.IniziaStampa(Argomenti(0), Argomenti(1), Argomenti(2)) Then
            Modelli.StampaDefinitivamente(Argomenti(3))
        End If
    End Sub
End Module
