Imports DllModelli2022

''' <summary>
''' IniziaStampa, then StampaDefinitivamente, run as a caller runs them, with the modal windows
''' answered by Risposte and the merged PDF read back.
''' </summary>
Public Class clsCreaModelliTest

    ''' <summary>
    ''' Runs IniziaStampa for Idc and then StampaDefinitivamente(Uscita), returning the messages shown.
    ''' </summary>
    Private Function Stampa(ByVal Idc As String, ByVal Uscita As String, Optional ByVal Data As Date = #3/31/2026#,
                            Optional ByVal PathModelli As String = Nothing, Optional ByVal Esito As Boolean = True) As List(Of String)
        ' Risposte's timer is already polling before the library opens frmData or a message box;
        ' disposing it at the end of Using also runs on Return.
        Using R As New Risposte With {.DataScelta = Data}
            Dim M As New clsCreaModelli
            ' Modelli is used only when PathModelli is Nothing; StampaDefinitivamente still runs
            ' when Esito is False, so the failure tests exercise it too.
            Assert.Equal(Esito, M.IniziaStampa(If(PathModelli, Modelli), Idc, Connessione))
            M.StampaDefinitivamente(Uscita)
            Return R.Messaggi
        End Using
    End Function

    Private Function Salvato(ByVal Uscita As String) As String
        ' Built as Risposte records a box, caption then "|" then text, with the full output path
        ' inside the text.
        Return "Creazione file ultimata|Il file pdf è stato salvato nella cartella " & Uscita & "."
    End Function

    <Fact>
    Public Sub Intra1_FrontespizioEAllegatiInUnSoloPdf()
        Dim Uscita As String = Path.Combine(Cartella, "intra1.pdf")
        ' Exactly one message is expected, so any extra warning or error box fails the test.
        Assert.Equal({Salvato(Uscita)}, Stampa("1", Uscita))
        Dim P = Pagine(Uscita)
        ' Cover, bis on two pages (twelve rows), ter, quater, quinquies, sexies.
        Assert.Equal(7, P.Count)
        ' Riga drops spaces, so the expected texts appear run together.
        Assert.Equal("01234567890", Riga(P(0), 287))
        Assert.Equal("SocietàRossiFornitureS.r.l.", Riga(P(0), 362))
        ' The first bis page ends with row 10 and leaves the total blank; the last one has the total.
        Assert.StartsWith("10DEDE123456710", Riga(P(1), 503))
        Assert.Equal("", Riga(P(1), 536))
        Assert.StartsWith("12DEDE123456712", Riga(P(2), 284))
        ' FormatNumber with no decimals follows the test machine's culture for the thousands
        ' separator.
        Assert.Equal(FormatNumber(12815.1, 0), Riga(P(2), 536))
        ' The ter page: the sign box then the total of 1500 - 250 + 0.
        Assert.Equal("+" & FormatNumber(1250, 0), Riga(P(3), 424))
        Assert.Equal("2BEBE0123456789RNLNL123456789B01", Riga(P(6), 270))
    End Sub

    <Fact>
    Public Sub Intra1_TotaleTerNegativoEDieciRigheQuaterSuUnaPagina()
        Dim Uscita As String = Path.Combine(Cartella, "intra1-negativo.pdf")
        Assert.Equal({Salvato(Uscita)}, Stampa("4", Uscita))
        Dim P = Pagine(Uscita)
        ' Cover, ter and one quater page: ten rows fill a page that carries its total.
        Assert.Equal(3, P.Count)
        ' The sign box's "-" comes first, then FormatNumber(-200, 0), which carries its own
        ' negative sign, e.g. "--200".
        Assert.Equal("-" & FormatNumber(-200, 0), Riga(P(1), 424))
        ' Ten quater rows fit on one page, so that single page also carries the total of 1000.
        Assert.Equal(FormatNumber(1000, 0), Riga(P(2), 493))
    End Sub

    <Fact>
    Public Sub Intra2_FrontespizioEAllegatiInUnSoloPdf()
        Dim Uscita As String = Path.Combine(Cartella, "intra2.pdf")
        Assert.Equal({Salvato(Uscita)}, Stampa("2", Uscita))
        Dim P = Pagine(Uscita)
        ' Cover, bis, ter, quater, quinquies.
        Assert.Equal(5, P.Count)
        Assert.Equal("09876543210", Riga(P(0), 253))
        Assert.Equal("BianchiMario", Riga(P(0), 290))
        Assert.Equal(FormatNumber(2400, 0), Riga(P(1), 444))
        Assert.Equal("+" & FormatNumber(900, 0), Riga(P(2), 462))
        Assert.Equal(FormatNumber(450, 0), Riga(P(3), 449))
        Assert.Equal(FormatNumber(200, 0), Riga(P(4), 474))
    End Sub

    <Fact>
    Public Sub DataDiStampa_SceltaInFrmData_SulFrontespizio()
        Dim Uscita As String = Path.Combine(Cartella, "data.pdf")
        ' This date differs from Risposte's default, so the cover can only show it if the choice
        ' made in frmData reaches the print.
        Dim Data As Date = #1/15/2027#
        Assert.Equal({Salvato(Uscita)}, Stampa("3", Uscita, Data))
        Dim P = Pagine(Uscita)
        ' Annexes without rows print no page.
        Assert.Equal(1, P.Count)
        Assert.Equal(FormatDateTime(Data, DateFormat.ShortDate), Riga(P(0), 770))
    End Sub

    <Fact>
    Public Sub IniziaStampa_SenzaModelli_FalseENessunaPagina()
        Dim Uscita As String = Path.Combine(Cartella, "senza-modelli.pdf")
        ' "vuota" is never created, so no model is found and IniziaStampa returns False without
        ' writing any file.
        Assert.Equal({"Controllo:|Nessuna stampa creata"}, Stampa("1", Uscita, PathModelli:=Path.Combine(Cartella, "vuota"), Esito:=False))
        Assert.False(File.Exists(Uscita))
    End Sub

    <Fact>
    Public Sub IniziaStampa_IdNonNumerico_NonLeggeNulla()
        Dim Uscita As String = Path.Combine(Cartella, "non-numerico.pdf")
        ' An Idc that is not a number gives the same result as having no models: no message about
        ' data and no file.
        Assert.Equal({"Controllo:|Nessuna stampa creata"}, Stampa("1 OR 1=1", Uscita))
        Assert.False(File.Exists(Uscita))
    End Sub

    <Fact>
    Public Sub IniziaStampa_SenzaFrontespizioOAltroTipo_NessunDatoTrovato()
        For Each Idc In {"99", "5"}
            ' For both "99" and "5", two boxes are expected in this order: no data found, then no
            ' print created.
            Assert.Equal({"Controllo:|Nessun dato trovato", "Controllo:|Nessuna stampa creata"},
                         Stampa(Idc, Path.Combine(Cartella, "nessun-dato.pdf")))
        Next
    End Sub

    <Fact>
    Public Sub StampaDefinitivamente_SenzaNome_IntraPdfSulDesktop()
        Dim Desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        ' The Desktop folder may be missing under some accounts, and a leftover intra.pdf from an
        ' earlier run would push the name to a copy.
        Directory.CreateDirectory(Desktop)
        File.Delete(Path.Combine(Desktop, "intra.pdf"))
        ' An empty output name sends the file to intra.pdf on the Desktop, and the message joins
        ' that path with a backslash.
        Assert.Equal({Salvato(Desktop & "\intra.pdf")}, Stampa("3", ""))
        Assert.Single(Pagine(Path.Combine(Desktop, "intra.pdf")))
    End Sub

    <Fact>
    Public Sub StampaDefinitivamente_FileEsistente_NomeConCopia()
        Dim Uscita As String = Path.Combine(Cartella, "copia.pdf")
        File.WriteAllText(Uscita, "prima")
        File.WriteAllText(Path.Combine(Cartella, "copia- Copia(1).pdf"), "seconda")
        ' copia.pdf and its "(1)" copy both exist, so the next free name is the "(2)" copy.
        Dim Atteso As String = Cartella & "\copia- Copia(2).pdf"
        Assert.Equal({Salvato(Atteso)}, Stampa("3", Uscita))
        Assert.Single(Pagine(Atteso))
        ' The existing file keeps its content, so it was not overwritten.
        Assert.Equal("prima", File.ReadAllText(Uscita))
    End Sub
End Class
