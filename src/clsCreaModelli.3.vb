Imports System.IO
Imports ADODB
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Net.Mail

Partial Public Class clsCreaModelli

#Region "Stampe definitive"

    ''' <summary>
    ''' Merges every file listed in FrmL.lstvLista into one PDF. With no NomeFile given, the output
    ''' goes to intra.pdf on the desktop. If the target exists, the name gets "- Copia(n)" appended.
    ''' </summary>
    Public Sub StampaDefinitivamente(Optional NomeFile As String = "")

        On Error GoTo errStampa
        Dim DTS As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        Dim I As Integer = 1
        Dim NomeFileNoAlias As String = ""
        Dim Parziale As String = ""
        Dim NomeFileOld As String = NomeFile
        If Len(NomeFile) = 0 Then
            NomeFile = DTS & "\intra.pdf"
        End If
        ' NomeFileOld is reset after the default name is applied, so each candidate is built from
        ' the base name, not the previous candidate. Example: intra.pdf exists, so try "intra-
        ' Copia(1).pdf", then "intra- Copia(2).pdf", until a name is free.
        NomeFileOld = NomeFile
        Do While File.Exists(NomeFile) = True
            NomeFileNoAlias = Path.GetFileName(NomeFileOld)
            NomeFileNoAlias = Replace(NomeFileNoAlias, ".pdf", "")
            Parziale = Path.GetDirectoryName(NomeFileOld) & "\"
            ' A candidate always ends in ".pdf", whatever extension NomeFile had.
            NomeFile = Parziale & NomeFileNoAlias & "- Copia" & "(" & I & ").pdf"
            I = I + 1
        Loop

        ' The list is sorted before merging, so page order in the output follows the order
        ' OrdinaLista leaves, not the order files were added.
        FrmL.OrdinaLista()
        ' With an empty list nothing is written and no PDF object is created. The computed output
        ' name is simply dropped.
        If FrmL.lstvLista.Items.Count = 0 Then
            MsgBox("Nessuna stampa creata", vbInformation, "Controllo:")
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        Dim Indice As Integer = 0
        PDFPrincipale = New PDFCreatorPilotLib.PDFDocument4Class
        PDFPrincipale.SetLicenseData("YOUR_LICENSE_NAME", "YOUR_LICENSE_KEY")
        PDFPrincipale.Open(FrmL.lstvLista.Items(0).Text, "")
        For I = 1 To FrmL.lstvLista.Items.Count - 1
            PDFPrincipale.Append(FrmL.lstvLista.Items(I).Text, "")
            ' This adds one second per appended file. With 11 files the loop waits about 10
            ' seconds before saving.
            Threading.Thread.Sleep(1000)
            ' Indice counts appended files only, so the caption ends at the list count minus one.
            Indice = Indice + 1
            frmProg.Text = "Creazione file PDF in corso, attendere.... " & Indice.ToString
            frmProg.Refresh()
        Next

        PDFPrincipale.SaveToFile(NomeFile, False)
        ' Both forms are closed and disposed here, so later use of FrmL or frmProg needs new
        ' instances.
        FrmL.Close()
        FrmL.Dispose()
        frmProg.Close()
        frmProg.Dispose()
        Cursor.Current = System.Windows.Forms.Cursors.Default
        If File.Exists(NomeFile) Then MsgBox("Il file pdf è stato salvato nella cartella " & NomeFile & ".", vbInformation, "Creazione file ultimata")


        Exit Sub

errStampa:
        ' Any answer other than "N" resumes at the statement after the failing one, so the rest of
        ' the method still runs, including the save; the final message shows only if the file was
        ' written. On "N" only the cursor is reset and the method ends.
        If GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - StampaDefinitivamente", False) <> "N" Then
            Resume Next
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
#End Region

#Region "Modelli Redazione"

#Region "Intra-1 bis"

    ''' <summary>
    ''' Prima parte Allegato 1, Mod. intra1-Bis
    ''' </summary>
    Public Sub CreaIntra1Allegato1(Dato() As String)

        ' Fills the first part of attachment 1. Dato is read from index 1 to 29, so it needs at
        ' least 30 elements; index 0 is never read.
        On Error GoTo errStampa
        Dim PDFM As New PDFCreatorPilotLib.PDFDocument4Class 'Apre il file secondario
        Dim IndFont As Integer
        Dim X As Single
        Dim Y As Single
        Dim FONT As String

        ' The page is produced only when Dato(3) or Dato(6) holds text. When both are Nothing
        ' or empty, nothing is opened or saved.
        If Dato(3) Is Nothing Then
            If Dato(6) Is Nothing Then
                PDFM = Nothing
                Exit Sub
            End If
        End If

        ' Len of Nothing is 0, so this pair also rejects the case where one value is Nothing and
        ' the other is empty.
        If Len(Dato(3)) = 0 Then
            If Len(Dato(6)) = 0 Then
                PDFM = Nothing
                Exit Sub
            End If
        End If


        FONT = "Lucida Console"

        PDFM.SetLicenseData("YOUR_LICENSE_NAME", "YOUR_LICENSE_KEY")
        ' PathModelli must point to the folder with the template files; the file name has to match
        ' exactly.
        PDFM.Open(PathModelli & "\Allegato 1 Mod. INTRA-1.pdf", "")

        IndFont = PDFM.AddFont(FONT, False, False, False, False, PDFCreatorPilotLib.fontCharset.DEFAULT_CHARSET)
        ' Every field is drawn at size 8 in this font, and the X positions below are matched to
        ' it. A larger size or a wider font would run text past its boxes.
        PDFM.UseFont(IndFont, 8)

        ' Each group shares one Y for a row of the form, and X moves along it. The template layout
        ' fixes these values, so they change only with the template.
        X = 155 : Y = 173
        PDFM.ShowTextAt(X, Y, Dato(1)) '<--Mese
        X = 165 : PDFM.ShowTextAt(X, Y, Dato(2)) '<--Anno 
        X = 253 : PDFM.ShowTextAt(X, Y, Dato(3)) '<--Mese storno
        X = 263 : PDFM.ShowTextAt(X, Y, Dato(4)) '<--Anno

        Y = 200
        X = 165 : PDFM.ShowTextAt(X, Y, Dato(5)) '<--Progressivo
        X = 251 : PDFM.ShowTextAt(X, Y, Dato(6)) '<--Mese
        X = 258 : PDFM.ShowTextAt(X, Y, Dato(7)) '<--Anno

        Y = 223
        X = 119 : PDFM.ShowTextAt(X, Y, Dato(8)) '<--giorno
        X = 235 : PDFM.ShowTextAt(X, Y, Dato(9)) '<--Mese
        X = 342 : PDFM.ShowTextAt(X, Y, Dato(10)) '<--Anno

        'Dati della ditta
        Y = 287 : X = 57 : PDFM.ShowTextAt(X, Y, Dato(11)) '<--Partita iva
        Y = 325 : X = 57 : PDFM.ShowTextAt(X, Y, Dato(12)) '<--Ragione sociale
        X = 328 : PDFM.ShowTextAt(X, Y, Dato(13)) '<--Codice stato dell' operatore

        'Estremi dell' operatore Italiano
        Y = 362 : X = 57 : PDFM.ShowTextAt(X, Y, Dato(14)) '<--Domicilio fiscale e/o codice stato longa residenza/sede
        Y = 396 : X = 70 : PDFM.ShowTextAt(X, Y, Dato(15)) '<--Telefono
        X = 339 : PDFM.ShowTextAt(X, Y, Dato(16)) '<--Email
        Y = 466 : X = 57 : PDFM.ShowTextAt(X, Y, Dato(17)) '<--Forma giuridica del dichiarante
        Y = 493 : X = 57 : PDFM.ShowTextAt(X, Y, Dato(18)) '<--Dichiarazione nella qualità di proprietario dei beni del rappresentante fiscale per i beni oggetto del trasferimento

        ' The two goods rows at Y 571 and 627 use the same columns, 56 units apart.
        Y = 571
        X = 128 : PDFM.ShowTextAt(X, Y, Dato(19)) '<--Numero progressivo del rigo di intrHorastazione
        X = 201 : PDFM.ShowTextAt(X, Y, Dato(20)) '<--Codice NC
        X = 385 : PDFM.ShowTextAt(X, Y, Dato(21)) '<--Massa netta
        X = 458 : PDFM.ShowTextAt(X, Y, Dato(22)) '<--Unità supplementare 

        Y = 627
        X = 128 : PDFM.ShowTextAt(X, Y, Dato(23)) '<--Numero progressivo del rigo di intrHorastazione
        X = 201 : PDFM.ShowTextAt(X, Y, Dato(24)) '<--Codice NC
        X = 385 : PDFM.ShowTextAt(X, Y, Dato(25)) '<--Massa netta
        X = 458 : PDFM.ShowTextAt(X, Y, Dato(26)) '<--Unità supplementare

        Y = 686
        X = 128 : PDFM.ShowTextAt(X, Y, Dato(27)) '<--Firma 

        Y = 770
        X = 140 : PDFM.ShowTextAt(X, Y, Dato(28)) '<--Firma 

        X = 520 : Y = 204 : PDFM.ShowTextAt(X, Y, Dato(29)) '<--Pagine

        ' Only a fully filled document reaches SalvaFile; the early exits above skip it.
        SalvaFile(PDFM)
        Exit Sub


errStampa:
        If GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - CreaIntra1Allegato1", False) <> "N" Then
            Resume Next
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


    ''' <summary>
    ''' Seconda Parte
    ''' </summary>
    Public Sub CreaIntra1Allegato2(Dato() As String)
        ' Fills attachment 2. Dato is read from index 1 to 167, so it needs at least 168 elements.
        On Error GoTo errStampa

        Dim PDFM As New PDFCreatorPilotLib.PDFDocument4Class 'Apre il file secondario
        Dim FONT As String
        Dim IndFont As Integer
        ' Coordinates here are Int16, unlike the Single values in CreaIntra1Allegato1. A
        ' fractional value assigned to X or Y would be rounded.
        Dim X As Int16
        Dim Y As Int16

        ' The page is produced only when the first row's progressive number, Dato(17), holds
        ' text.
        If Dato(17) Is Nothing Then
            PDFM = Nothing
            Exit Sub
        End If

        If Len(Dato(17)) = 0 Then
            PDFM = Nothing
            Exit Sub
        End If

        FONT = "Lucida Console"

        PDFM.SetLicenseData("YOUR_LICENSE_NAME", "YOUR_LICENSE_KEY")
        PDFM.Open(PathModelli & "\Allegato 2 Mod. INTRA-1 Bis.pdf", "")

        IndFont = PDFM.AddFont(FONT, False, False, False, False, PDFCreatorPilotLib.fontCharset.DEFAULT_CHARSET)
        PDFM.UseFont(IndFont, 8)

        Y = 153
        X = 314 : PDFM.ShowTextAt(X, Y, Dato(1)) '<--Mese'Da inserire dinamicamente dalla stringa
        X = 328 : PDFM.ShowTextAt(X, Y, Dato(2)) '<--Anno
        X = 417 : PDFM.ShowTextAt(X, Y, Dato(3)) '<--Codice statistico
        X = 496 : PDFM.ShowTextAt(X, Y, Dato(4)) '<--Flusso
        X = 511 : PDFM.ShowTextAt(X, Y, Dato(5)) '<--Ultimo giorno del mese

        'Quadratini Giorno del mese
        X = 620
        PDFM.ShowTextAt(X, Y, Dato(6))
        X = X + 15
        PDFM.ShowTextAt(X, Y, Dato(7))
        X = X + 15
        PDFM.ShowTextAt(X, Y, Dato(8))
        X = X + 15
        PDFM.ShowTextAt(X, Y, Dato(9))
        X = X + 15
        PDFM.ShowTextAt(X, Y, Dato(10))
        X = X + 15
        PDFM.ShowTextAt(X, Y, Dato(11))
        X = X + 15
        PDFM.ShowTextAt(X, Y, Dato(12))
        X = X + 15
        PDFM.ShowTextAt(X, Y, Dato(13))
        X = X + 16
        PDFM.ShowTextAt(X, Y, Dato(14))
        X = X + 16
        PDFM.ShowTextAt(X, Y, Dato(15))
        X = X + 16
        PDFM.ShowTextAt(X, Y, Dato(16))


        ' Ten detail rows of 15 fields each; row n starts at index 17 + 15*(n-1), so the last row
        ' is 152 to 166. The column X values are the same in every row.
        Y = 254

        X = 67 : PDFM.ShowTextAt(X, Y, Dato(17)) 'Progressivo

        X = 102 : PDFM.ShowTextAt(X, Y, Dato(18)) 'Stato partner

        X = 180 : PDFM.ShowTextAt(X, Y, Dato(19)) 'Partita IVA partner

        X = 270 : PDFM.ShowTextAt(X, Y, Dato(20)) 'Codice NC prodotto

        X = 382 : PDFM.ShowTextAt(X, Y, Dato(21)) 'Massa netta kg

        X = 406 : PDFM.ShowTextAt(X, Y, Dato(22)) 'Unità Supplementare

        X = 466 : PDFM.ShowTextAt(X, Y, Dato(23)) 'Provincia 1° Destinazione

        X = 568 : PDFM.ShowTextAt(X, Y, Dato(24)) 'Valore merce espresso in Euro

        X = 660 : PDFM.ShowTextAt(X, Y, Dato(25)) 'Natura transazione

        X = 730 : PDFM.ShowTextAt(X, Y, Dato(26)) 'Modalità incasso

        X = 808 : PDFM.ShowTextAt(X, Y, Dato(27)) 'Modalità trasporto

        X = 842 : PDFM.ShowTextAt(X, Y, Dato(28)) 'Prov. 1 partenza

        X = 877 : PDFM.ShowTextAt(X, Y, Dato(29)) 'CAP 1 partenza

        X = 909 : PDFM.ShowTextAt(X, Y, Dato(30)) 'Codice paese 1° origine

        X = 945 : PDFM.ShowTextAt(X, Y, Dato(31)) 'Codice CAP 1° Origine

        ' The first two row gaps are 30 and the rest are 27, giving Y values 254, 284, 314, 341
        ' and so on up to 503. This keeps the signer line at 536 below the last row.
        Y = Y + 30

        X = 67 : PDFM.ShowTextAt(X, Y, Dato(32)) 'Progressivo

        X = 102 : PDFM.ShowTextAt(X, Y, Dato(33)) 'Stato partner

        X = 180 : PDFM.ShowTextAt(X, Y, Dato(34)) 'Partita IVA partner

        X = 270 : PDFM.ShowTextAt(X, Y, Dato(35)) 'Codice NC prodotto

        X = 382 : PDFM.ShowTextAt(X, Y, Dato(36)) 'Massa netta kg

        X = 406 : PDFM.ShowTextAt(X, Y, Dato(37)) 'Unità Supplementare

        X = 466 : PDFM.ShowTextAt(X, Y, Dato(38)) 'Provincia 1° Destinazione

        X = 568 : PDFM.ShowTextAt(X, Y, Dato(39)) 'Valore merce espresso in Euro

        X = 660 : PDFM.ShowTextAt(X, Y, Dato(40)) 'Natura transazione

        X = 730 : PDFM.ShowTextAt(X, Y, Dato(41)) 'Modalità incasso

        X = 808 : PDFM.ShowTextAt(X, Y, Dato(42)) 'Modalità trasporto

        X = 842 : PDFM.ShowTextAt(X, Y, Dato(43)) 'Prov. 1 partenza

        X = 877 : PDFM.ShowTextAt(X, Y, Dato(44)) 'CAP 1 partenza

        X = 909 : PDFM.ShowTextAt(X, Y, Dato(45)) 'Codice paese 1° origine

        X = 945 : PDFM.ShowTextAt(X, Y, Dato(46)) 'Codice CAP 1° Origine

        Y = Y + 30

        X = 67 : PDFM.ShowTextAt(X, Y, Dato(47)) 'Progressivo

        X = 102 : PDFM.ShowTextAt(X, Y, Dato(48)) 'Stato partner

        X = 180 : PDFM.ShowTextAt(X, Y, Dato(49)) 'Partita IVA partner

        X = 270 : PDFM.ShowTextAt(X, Y, Dato(50)) 'Codice NC prodotto

        X = 382 : PDFM.ShowTextAt(X, Y, Dato(51)) 'Massa netta kg

        X = 406 : PDFM.ShowTextAt(X, Y, Dato(52)) 'Unità Supplementare

        X = 466 : PDFM.ShowTextAt(X, Y, Dato(53)) 'Provincia 1° Destinazione

        X = 568 : PDFM.ShowTextAt(X, Y, Dato(54)) 'Valore merce espresso in Euro

        X = 660 : PDFM.ShowTextAt(X, Y, Dato(55)) 'Natura transazione

        X = 730 : PDFM.ShowTextAt(X, Y, Dato(56)) 'Modalità incasso

        X = 808 : PDFM.ShowTextAt(X, Y, Dato(57)) 'Modalità trasporto

        X = 842 : PDFM.ShowTextAt(X, Y, Dato(58)) 'Prov. 1 partenza

        X = 877 : PDFM.ShowTextAt(X, Y, Dato(59)) 'CAP 1 partenza

        X = 909 : PDFM.ShowTextAt(X, Y, Dato(60)) 'Codice paese 1° origine

        X = 945 : PDFM.ShowTextAt(X, Y, Dato(61)) 'Codice CAP 1° Origine

        Y = Y + 27

        X = 67 : PDFM.ShowTextAt(X, Y, Dato(62)) 'Progressivo

        X = 102 : PDFM.ShowTextAt(X, Y, Dato(63)) 'Stato partner

        X = 180 : PDFM.ShowTextAt(X, Y, Dato(64)) 'Partita IVA partner

        X = 270 : PDFM.ShowTextAt(X, Y, Dato(65)) 'Codice NC prodotto

        X = 382 : PDFM.ShowTextAt(X, Y, Dato(66)) 'Massa netta kg

        X = 406 : PDFM.ShowTextAt(X, Y, Dato(67)) 'Unità Supplementare

        X = 466 : PDFM.ShowTextAt(X, Y, Dato(68)) 'Provincia 1° Destinazione

        X = 568 : PDFM.ShowTextAt(X, Y, Dato(69)) 'Valore merce espresso in Euro

        X = 660 : PDFM.ShowTextAt(X, Y, Dato(70)) 'Natura transazione

        X = 730 : PDFM.ShowTextAt(X, Y, Dato(71)) 'Modalità incasso

        X = 808 : PDFM.ShowTextAt(X, Y, Dato(72)) 'Modalità trasporto

        X = 842 : PDFM.ShowTextAt(X, Y, Dato(73)) 'Prov. 1 partenza

        X = 877 : PDFM.ShowTextAt(X, Y, Dato(74)) 'CAP 1 partenza

        X = 909 : PDFM.ShowTextAt(X, Y, Dato(75)) 'Codice paese 1° origine

        X = 945 : PDFM.ShowTextAt(X, Y, Dato(76)) 'Codice CAP 1° Origine

        Y = Y + 27

        X = 67 : PDFM.ShowTextAt(X, Y, Dato(77)) 'Progressivo

        X = 102 : PDFM.ShowTextAt(X, Y, Dato(78)) 'Stato partner

        X = 180 : PDFM.ShowTextAt(X, Y, Dato(79)) 'Partita IVA partner

        X = 270 : PDFM.ShowTextAt(X, Y, Dato(80)) 'Codice NC prodotto

        X = 382 : PDFM.ShowTextAt(X, Y, Dato(81)) 'Massa netta kg

        X = 406 : PDFM.ShowTextAt(X, Y, Dato(82)) 'Unità Supplementare

        X = 466 : PDFM.ShowTextAt(X, Y, Dato(83)) 'Provincia 1° Destinazione

        X = 568 : PDFM.ShowTextAt(X, Y, Dato(84)) 'Valore merce espresso in Euro

        X = 660 : PDFM.ShowTextAt(X, Y, Dato(85)) 'Natura transazione

        X = 730 : PDFM.ShowTextAt(X, Y, Dato(86)) 'Modalità incasso

        X = 808 : PDFM.ShowTextAt(X, Y, Dato(87)) 'Modalità trasporto

        X = 842 : PDFM.ShowTextAt(X, Y, Dato(88)) 'Prov. 1 partenza

        X = 877 : PDFM.ShowTextAt(X, Y, Dato(89)) 'CAP 1 partenza

        X = 909 : PDFM.ShowTextAt(X, Y, Dato(90)) 'Codice paese 1° origine

        X = 945 : PDFM.ShowTextAt(X, Y, Dato(91)) 'Codice CAP 1° Origine

        Y = Y + 27

        X = 67 : PDFM.ShowTextAt(X, Y, Dato(92)) 'Progressivo

        X = 102 : PDFM.ShowTextAt(X, Y, Dato(93)) 'Stato partner

        X = 180 : PDFM.ShowTextAt(X, Y, Dato(94)) 'Partita IVA partner

        X = 270 : PDFM.ShowTextAt(X, Y, Dato(95)) 'Codice NC prodotto

        X = 382 : PDFM.ShowTextAt(X, Y, Dato(96)) 'Massa netta kg

        X = 406 : PDFM.ShowTextAt(X, Y, Dato(97)) 'Unità Supplementare

        X = 466 : PDFM.ShowTextAt(X, Y, Dato(98)) 'Provincia 1° Destinazione

        X = 568 : PDFM.ShowTextAt(X, Y, Dato(99)) 'Valore merce espresso in Euro

        X = 660 : PDFM.ShowTextAt(X, Y, Dato(100)) 'Natura transazione

        X = 730 : PDFM.ShowTextAt(X, Y, Dato(101)) 'Modalità incasso

        X = 808 : PDFM.ShowTextAt(X, Y, Dato(102)) 'Modalità trasporto

        X = 842 : PDFM.ShowTextAt(X, Y, Dato(103)) 'Prov. 1 partenza

        X = 877 : PDFM.ShowTextAt(X, Y, Dato(104)) 'CAP 1 partenza

        X = 909 : PDFM.ShowTextAt(X, Y, Dato(105)) 'Codice paese 1° origine

        X = 945 : PDFM.ShowTextAt(X, Y, Dato(106)) 'Codice CAP 1° Origine

        Y = Y + 27

        X = 67 : PDFM.ShowTextAt(X, Y, Dato(107)) 'Progressivo

        X = 102 : PDFM.ShowTextAt(X, Y, Dato(108)) 'Stato partner

        X = 180 : PDFM.ShowTextAt(X, Y, Dato(109)) 'Partita IVA partner

        X = 270 : PDFM.ShowTextAt(X, Y, Dato(110)) 'Codice NC prodotto

        X = 382 : PDFM.ShowTextAt(X, Y, Dato(111)) 'Massa netta kg

        X = 406 : PDFM.ShowTextAt(X, Y, Dato(112)) 'Unità Supplementare

        X = 466 : PDFM.ShowTextAt(X, Y, Dato(113)) 'Provincia 1° Destinazione

        X = 568 : PDFM.ShowTextAt(X, Y, Dato(114)) 'Valore merce espresso in Euro

        X = 660 : PDFM.ShowTextAt(X, Y, Dato(115)) 'Natura transazione

        X = 730 : PDFM.ShowTextAt(X, Y, Dato(116)) 'Modalità incasso

        X = 808 : PDFM.ShowTextAt(X, Y, Dato(117)) 'Modalità trasporto

        X = 842 : PDFM.ShowTextAt(X, Y, Dato(118)) 'Prov. 1 partenza

        X = 877 : PDFM.ShowTextAt(X, Y, Dato(119)) 'CAP 1 partenza

        X = 909 : PDFM.ShowTextAt(X, Y, Dato(120)) 'Codice paese 1° origine

        X = 945 : PDFM.ShowTextAt(X, Y, Dato(121)) 'Codice CAP 1° Origine

        Y = Y + 27

        X = 67 : PDFM.ShowTextAt(X, Y, Dato(122)) 'Progressivo

        X = 102 : PDFM.ShowTextAt(X, Y, Dato(123)) 'Stato partner

        X = 180 : PDFM.ShowTextAt(X, Y, Dato(124)) 'Partita IVA partner

        X = 270 : PDFM.ShowTextAt(X, Y, Dato(125)) 'Codice NC prodotto

        X = 382 : PDFM.ShowTextAt(X, Y, Dato(126)) 'Massa netta kg

        X = 406 : PDFM.ShowTextAt(X, Y, Dato(127)) 'Unità Supplementare

        X = 466 : PDFM.ShowTextAt(X, Y, Dato(128)) 'Provincia 1° Destinazione

        X = 568 : PDFM.ShowTextAt(X, Y, Dato(129)) 'Valore merce espresso in Euro

        X = 660 : PDFM.ShowTextAt(X, Y, Dato(130)) 'Natura transazione

        X = 730 : PDFM.ShowTextAt(X, Y, Dato(131)) 'Modalità incasso

        X = 808 : PDFM.ShowTextAt(X, Y, Dato(132)) 'Modalità trasporto

        X = 842 : PDFM.ShowTextAt(X, Y, Dato(133)) 'Prov. 1 partenza

        X = 877 : PDFM.ShowTextAt(X, Y, Dato(134)) 'CAP 1 partenza

        X = 909 : PDFM.ShowTextAt(X, Y, Dato(135)) 'Codice paese 1° origine

        X = 945 : PDFM.ShowTextAt(X, Y, Dato(136)) 'Codice CAP 1° Origine

        Y = Y + 27

        X = 67 : PDFM.ShowTextAt(X, Y, Dato(137)) 'Progressivo

        X = 102 : PDFM.ShowTextAt(X, Y, Dato(138)) 'Stato partner

        X = 180 : PDFM.ShowTextAt(X, Y, Dato(139)) 'Partita IVA partner

        X = 270 : PDFM.ShowTextAt(X, Y, Dato(140)) 'Codice NC prodotto

        X = 382 : PDFM.ShowTextAt(X, Y, Dato(141)) 'Massa netta kg

        X = 406 : PDFM.ShowTextAt(X, Y, Dato(142)) 'Unità Supplementare

        X = 466 : PDFM.ShowTextAt(X, Y, Dato(143)) 'Provincia 1° Destinazione

        X = 568 : PDFM.ShowTextAt(X, Y, Dato(144)) 'Valore merce espresso in Euro

        X = 660 : PDFM.ShowTextAt(X, Y, Dato(145)) 'Natura transazione

        X = 730 : PDFM.ShowTextAt(X, Y, Dato(146)) 'Modalità incasso

        X = 808 : PDFM.ShowTextAt(X, Y, Dato(147)) 'Modalità trasporto

        X = 842 : PDFM.ShowTextAt(X, Y, Dato(148)) 'Prov. 1 partenza

        X = 877 : PDFM.ShowTextAt(X, Y, Dato(149)) 'CAP 1 partenza

        X = 909 : PDFM.ShowTextAt(X, Y, Dato(150)) 'Codice paese 1° origine

        X = 945 : PDFM.ShowTextAt(X, Y, Dato(151)) 'Codice CAP 1° Origine

        Y = Y + 27

        X = 67 : PDFM.ShowTextAt(X, Y, Dato(152)) 'Progressivo

        X = 102 : PDFM.ShowTextAt(X, Y, Dato(153)) 'Stato partner

        X = 180 : PDFM.ShowTextAt(X, Y, Dato(154)) 'Partita IVA partner

        X = 270 : PDFM.ShowTextAt(X, Y, Dato(155)) 'Codice NC prodotto

        X = 382 : PDFM.ShowTextAt(X, Y, Dato(156)) 'Massa netta kg

        X = 406 : PDFM.ShowTextAt(X, Y, Dato(157)) 'Unità Supplementare

        X = 466 : PDFM.ShowTextAt(X, Y, Dato(158)) 'Provincia 1° Destinazione

        X = 568 : PDFM.ShowTextAt(X, Y, Dato(159)) 'Valore merce espresso in Euro

        X = 660 : PDFM.ShowTextAt(X, Y, Dato(160)) 'Natura transazione

        X = 730 : PDFM.ShowTextAt(X, Y, Dato(161)) 'Modalità incasso

        X = 808 : PDFM.ShowTextAt(X, Y, Dato(162)) 'Modalità trasporto

        X = 842 : PDFM.ShowTextAt(X, Y, Dato(163)) 'Prov. 1 partenza

        X = 877 : PDFM.ShowTextAt(X, Y, Dato(164)) 'CAP 1 partenza

        X = 909 : PDFM.ShowTextAt(X, Y, Dato(165)) 'Codice paese 1° origine

        X = 945 : PDFM.ShowTextAt(X, Y, Dato(166)) 'Codice CAP 1° Origine


        'In fondo al documento
        X = 270 : Y = 536 : PDFM.ShowTextAt(X, Y, Dato(167)) 'Cognome e Cognome del firmatario

        ' The document is saved only after all ten rows and the signer line are drawn.
        SalvaFile(PDFM)
        Exit Sub


errStampa:
        ' As in the other methods, any answer but "N" resumes after the failing call, so a short
        ' Dato array still yields a page with the remaining fields drawn.
        If GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - CreaIntra1Allegato2", False) <> "N" Then
            Resume Next
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

#End Region

#End Region

End Class
