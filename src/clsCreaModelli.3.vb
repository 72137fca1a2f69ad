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
        Dim pierre() As String = Dato

        ' The page is produced only when pierre(3) or pierre(6) holds text. When both are Nothing
        ' or empty, nothing is opened or saved.
        If pierre(3) Is Nothing Then
            If pierre(6) Is Nothing Then
                PDFM = Nothing
                Exit Sub
            End If
        End If

        ' Len of Nothing is 0, so this pair also rejects the case where one value is Nothing and
        ' the other is empty.
        If Len(pierre(3)) = 0 Then
            If Len(pierre(6)) = 0 Then
                PDFM = Nothing
                Exit Sub
            End If
        End If


        FONT = "Lucida Console"

        PDFM.SetLicenseData("YOUR_LICENSE_NAME", "YOUR_LICENSE_KEY")
        ' PathModelli must point to the folder with the template files; the file name has to match
        ' exactly.
        PDFM.Open(PathModelli & "\Allegato 1 Mod. INTRA-1.pdf", "")

        IndFont = PDFM.AddFont(FONT, False, False, False, False, 1)
        ' Every field is drawn at size 8 in this font, and the X positions below are matched to
        ' it. A larger size or a wider font would run text past its boxes.
        PDFM.UseFont(IndFont, 8)

        ' Each group shares one Y for a row of the form, and X moves along it. The template layout
        ' fixes these values, so they change only with the template.
        X = 155 : Y = 173
        PDFM.ShowTextAt(X, Y, pierre(1)) '<--Mese
        X = 165 : PDFM.ShowTextAt(X, Y, pierre(2)) '<--Anno 
        X = 253 : PDFM.ShowTextAt(X, Y, pierre(3)) '<--Mese storno
        X = 263 : PDFM.ShowTextAt(X, Y, pierre(4)) '<--Anno

        Y = 200
        X = 165 : PDFM.ShowTextAt(X, Y, pierre(5)) '<--Progressivo
        X = 251 : PDFM.ShowTextAt(X, Y, pierre(6)) '<--Mese
        X = 258 : PDFM.ShowTextAt(X, Y, pierre(7)) '<--Anno

        Y = 223
        X = 119 : PDFM.ShowTextAt(X, Y, pierre(8)) '<--giorno
        X = 235 : PDFM.ShowTextAt(X, Y, pierre(9)) '<--Mese
        X = 342 : PDFM.ShowTextAt(X, Y, pierre(10)) '<--Anno

        'Dati della ditta
        Y = 287 : X = 57 : PDFM.ShowTextAt(X, Y, pierre(11)) '<--Partita iva
        Y = 325 : X = 57 : PDFM.ShowTextAt(X, Y, pierre(12)) '<--Ragione sociale
        X = 328 : PDFM.ShowTextAt(X, Y, pierre(13)) '<--Codice stato dell' operatore

        'Estremi dell' operatore Italiano
        Y = 362 : X = 57 : PDFM.ShowTextAt(X, Y, pierre(14)) '<--Domicilio fiscale e/o codice stato longa residenza/sede
        Y = 396 : X = 70 : PDFM.ShowTextAt(X, Y, pierre(15)) '<--Telefono
        X = 339 : PDFM.ShowTextAt(X, Y, pierre(16)) '<--Email
        Y = 466 : X = 57 : PDFM.ShowTextAt(X, Y, pierre(17)) '<--Forma giuridica del dichiarante
        Y = 493 : X = 57 : PDFM.ShowTextAt(X, Y, pierre(18)) '<--Dichiarazione nella qualità di proprietario dei beni del rappresentante fiscale per i beni oggetto del trasferimento

        ' The two goods rows at Y 571 and 627 use the same columns, 56 units apart.
        Y = 571
        X = 128 : PDFM.ShowTextAt(X, Y, pierre(19)) '<--Numero progressivo del rigo di intrHorastazione
        X = 201 : PDFM.ShowTextAt(X, Y, pierre(20)) '<--Codice NC
        X = 385 : PDFM.ShowTextAt(X, Y, pierre(21)) '<--Massa netta
        X = 458 : PDFM.ShowTextAt(X, Y, pierre(22)) '<--Unità supplementare 

        Y = 627
        X = 128 : PDFM.ShowTextAt(X, Y, pierre(23)) '<--Numero progressivo del rigo di intrHorastazione
        X = 201 : PDFM.ShowTextAt(X, Y, pierre(24)) '<--Codice NC
        X = 385 : PDFM.ShowTextAt(X, Y, pierre(25)) '<--Massa netta
        X = 458 : PDFM.ShowTextAt(X, Y, pierre(26)) '<--Unità supplementare

        Y = 686
        X = 128 : PDFM.ShowTextAt(X, Y, pierre(27)) '<--Firma 

        Y = 770
        X = 140 : PDFM.ShowTextAt(X, Y, pierre(28)) '<--Firma 

        X = 520 : Y = 204 : PDFM.ShowTextAt(X, Y, pierre(29)) '<--Pagine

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
        Dim pierre1() As String = Dato
        ' Coordinates here are Int16, unlike the Single values in CreaIntra1Allegato1. A
        ' fractional value assigned to X or Y would be rounded.
        Dim X As Int16
        Dim Y As Int16

        ' The page is produced only when the first row's progressive number, pierre1(17), holds
        ' text.
        If pierre1(17) Is Nothing Then
            PDFM = Nothing
            Exit Sub
        End If

        If Len(pierre1(17)) = 0 Then
            PDFM = Nothing
            Exit Sub
        End If

        FONT = "Lucida Console"

        PDFM.SetLicenseData("YOUR_LICENSE_NAME", "YOUR_LICENSE_KEY")
        PDFM.Open(PathModelli & "\Allegato 2 Mod. INTRA-1 Bis.pdf", "")

        IndFont = PDFM.AddFont(FONT, False, False, False, False, 1)
        PDFM.UseFont(IndFont, 8)

        Y = 153
        X = 314 : PDFM.ShowTextAt(X, Y, pierre1(1)) '<--Mese'Da inserire dinamicamente dalla stringa
        X = 328 : PDFM.ShowTextAt(X, Y, pierre1(2)) '<--Anno
        X = 417 : PDFM.ShowTextAt(X, Y, pierre1(3)) '<--Codice statistico
        X = 496 : PDFM.ShowTextAt(X, Y, pierre1(4)) '<--Flusso
        X = 511 : PDFM.ShowTextAt(X, Y, pierre1(5)) '<--Ultimo giorno del mese

        'Quadratini Giorno del mese
        X = 620
        PDFM.ShowTextAt(X, Y, pierre1(6))
        X = X + 15
        PDFM.ShowTextAt(X, Y, pierre1(7))
        X = X + 15
        PDFM.ShowTextAt(X, Y, pierre1(8))
        X = X + 15
        PDFM.ShowTextAt(X, Y, pierre1(9))
        X = X + 15
        PDFM.ShowTextAt(X, Y, pierre1(10))
        X = X + 15
        PDFM.ShowTextAt(X, Y, pierre1(11))
        X = X + 15
        PDFM.ShowTextAt(X, Y, pierre1(12))
        X = X + 15
        PDFM.ShowTextAt(X, Y, pierre1(13))
        X = X + 16
        PDFM.ShowTextAt(X, Y, pierre1(14))
        X = X + 16
        PDFM.ShowTextAt(X, Y, pierre1(15))
        X = X + 16
        PDFM.ShowTextAt(X, Y, pierre1(16))


        ' Ten detail rows of 15 fields each; row n starts at index 17 + 15*(n-1), so the last row
        ' is 152 to 166. The column X values are the same in every row.
        Y = 254

        X = 67 : PDFM.ShowTextAt(X, Y, pierre1(17)) 'Progressivo

        X = 102 : PDFM.ShowTextAt(X, Y, pierre1(18)) 'Stato partner

        X = 180 : PDFM.ShowTextAt(X, Y, pierre1(19)) 'Partita IVA partner

        X = 270 : PDFM.ShowTextAt(X, Y, pierre1(20)) 'Codice NC prodotto

        X = 382 : PDFM.ShowTextAt(X, Y, pierre1(21)) 'Massa netta kg

        X = 406 : PDFM.ShowTextAt(X, Y, pierre1(22)) 'Unità Supplementare

        X = 466 : PDFM.ShowTextAt(X, Y, pierre1(23)) 'Provincia 1° Destinazione

        X = 568 : PDFM.ShowTextAt(X, Y, pierre1(24)) 'Valore merce espresso in Euro

        X = 660 : PDFM.ShowTextAt(X, Y, pierre1(25)) 'Natura transazione

        X = 730 : PDFM.ShowTextAt(X, Y, pierre1(26)) 'Modalità incasso

        X = 808 : PDFM.ShowTextAt(X, Y, pierre1(27)) 'Modalità trasporto

        X = 842 : PDFM.ShowTextAt(X, Y, pierre1(28)) 'Prov. 1 partenza

        X = 877 : PDFM.ShowTextAt(X, Y, pierre1(29)) 'CAP 1 partenza

        X = 909 : PDFM.ShowTextAt(X, Y, pierre1(30)) 'Codice paese 1° origine

        X = 945 : PDFM.ShowTextAt(X, Y, pierre1(31)) 'Codice CAP 1° Origine

        ' The first two row gaps are 30 and the rest are 27, giving Y values 254, 284, 314, 341
        ' and so on up to 503. This keeps the signer line at 536 below the last row.
        Y = Y + 30

        X = 67 : PDFM.ShowTextAt(X, Y, pierre1(32)) 'Progressivo

        X = 102 : PDFM.ShowTextAt(X, Y, pierre1(33)) 'Stato partner

        X = 180 : PDFM.ShowTextAt(X, Y, pierre1(34)) 'Partita IVA partner

        X = 270 : PDFM.ShowTextAt(X, Y, pierre1(35)) 'Codice NC prodotto

        X = 382 : PDFM.ShowTextAt(X, Y, pierre1(36)) 'Massa netta kg

        X = 406 : PDFM.ShowTextAt(X, Y, pierre1(37)) 'Unità Supplementare

        X = 466 : PDFM.ShowTextAt(X, Y, pierre1(38)) 'Provincia 1° Destinazione

        X = 568 : PDFM.ShowTextAt(X, Y, pierre1(39)) 'Valore merce espresso in Euro

        X = 660 : PDFM.ShowTextAt(X, Y, pierre1(40)) 'Natura transazione

        X = 730 : PDFM.ShowTextAt(X, Y, pierre1(41)) 'Modalità incasso

        X = 808 : PDFM.ShowTextAt(X, Y, pierre1(42)) 'Modalità trasporto

        X = 842 : PDFM.ShowTextAt(X, Y, pierre1(43)) 'Prov. 1 partenza

        X = 877 : PDFM.ShowTextAt(X, Y, pierre1(44)) 'CAP 1 partenza

        X = 909 : PDFM.ShowTextAt(X, Y, pierre1(45)) 'Codice paese 1° origine

        X = 945 : PDFM.ShowTextAt(X, Y, pierre1(46)) 'Codice CAP 1° Origine

        Y = Y + 30

        X = 67 : PDFM.ShowTextAt(X, Y, pierre1(47)) 'Progressivo

        X = 102 : PDFM.ShowTextAt(X, Y, pierre1(48)) 'Stato partner

        X = 180 : PDFM.ShowTextAt(X, Y, pierre1(49)) 'Partita IVA partner

        X = 270 : PDFM.ShowTextAt(X, Y, pierre1(50)) 'Codice NC prodotto

        X = 382 : PDFM.ShowTextAt(X, Y, pierre1(51)) 'Massa netta kg

        X = 406 : PDFM.ShowTextAt(X, Y, pierre1(52)) 'Unità Supplementare

        X = 466 : PDFM.ShowTextAt(X, Y, pierre1(53)) 'Provincia 1° Destinazione

        X = 568 : PDFM.ShowTextAt(X, Y, pierre1(54)) 'Valore merce espresso in Euro

        X = 660 : PDFM.ShowTextAt(X, Y, pierre1(55)) 'Natura transazione

        X = 730 : PDFM.ShowTextAt(X, Y, pierre1(56)) 'Modalità incasso

        X = 808 : PDFM.ShowTextAt(X, Y, pierre1(57)) 'Modalità trasporto

        X = 842 : PDFM.ShowTextAt(X, Y, pierre1(58)) 'Prov. 1 partenza

        X = 877 : PDFM.ShowTextAt(X, Y, pierre1(59)) 'CAP 1 partenza

        X = 909 : PDFM.ShowTextAt(X, Y, pierre1(60)) 'Codice paese 1° origine

        X = 945 : PDFM.ShowTextAt(X, Y, pierre1(61)) 'Codice CAP 1° Origine

        Y = Y + 27

        X = 67 : PDFM.ShowTextAt(X, Y, pierre1(62)) 'Progressivo

        X = 102 : PDFM.ShowTextAt(X, Y, pierre1(63)) 'Stato partner

        X = 180 : PDFM.ShowTextAt(X, Y, pierre1(64)) 'Partita IVA partner

        X = 270 : PDFM.ShowTextAt(X, Y, pierre1(65)) 'Codice NC prodotto

        X = 382 : PDFM.ShowTextAt(X, Y, pierre1(66)) 'Massa netta kg

        X = 406 : PDFM.ShowTextAt(X, Y, pierre1(67)) 'Unità Supplementare

        X = 466 : PDFM.ShowTextAt(X, Y, pierre1(68)) 'Provincia 1° Destinazione

        X = 568 : PDFM.ShowTextAt(X, Y, pierre1(69)) 'Valore merce espresso in Euro

        X = 660 : PDFM.ShowTextAt(X, Y, pierre1(70)) 'Natura transazione

        X = 730 : PDFM.ShowTextAt(X, Y, pierre1(71)) 'Modalità incasso

        X = 808 : PDFM.ShowTextAt(X, Y, pierre1(72)) 'Modalità trasporto

        X = 842 : PDFM.ShowTextAt(X, Y, pierre1(73)) 'Prov. 1 partenza

        X = 877 : PDFM.ShowTextAt(X, Y, pierre1(74)) 'CAP 1 partenza

        X = 909 : PDFM.ShowTextAt(X, Y, pierre1(75)) 'Codice paese 1° origine

        X = 945 : PDFM.ShowTextAt(X, Y, pierre1(76)) 'Codice CAP 1° Origine

        Y = Y + 27

        X = 67 : PDFM.ShowTextAt(X, Y, pierre1(77)) 'Progressivo

        X = 102 : PDFM.ShowTextAt(X, Y, pierre1(78)) 'Stato partner

        X = 180 : PDFM.ShowTextAt(X, Y, pierre1(79)) 'Partita IVA partner

        X = 270 : PDFM.ShowTextAt(X, Y, pierre1(80)) 'Codice NC prodotto

        X = 382 : PDFM.ShowTextAt(X, Y, pierre1(81)) 'Massa netta kg

        X = 406 : PDFM.ShowTextAt(X, Y, pierre1(82)) 'Unità Supplementare

        X = 466 : PDFM.ShowTextAt(X, Y, pierre1(83)) 'Provincia 1° Destinazione

        X = 568 : PDFM.ShowTextAt(X, Y, pierre1(84)) 'Valore merce espresso in Euro

        X = 660 : PDFM.ShowTextAt(X, Y, pierre1(85)) 'Natura transazione

        X = 730 : PDFM.ShowTextAt(X, Y, pierre1(86)) 'Modalità incasso

        X = 808 : PDFM.ShowTextAt(X, Y, pierre1(87)) 'Modalità trasporto

        X = 842 : PDFM.ShowTextAt(X, Y, pierre1(88)) 'Prov. 1 partenza

        X = 877 : PDFM.ShowTextAt(X, Y, pierre1(89)) 'CAP 1 partenza

        X = 909 : PDFM.ShowTextAt(X, Y, pierre1(90)) 'Codice paese 1° origine

        X = 945 : PDFM.ShowTextAt(X, Y, pierre1(91)) 'Codice CAP 1° Origine

        Y = Y + 27

        X = 67 : PDFM.ShowTextAt(X, Y, pierre1(92)) 'Progressivo

        X = 102 : PDFM.ShowTextAt(X, Y, pierre1(93)) 'Stato partner

        X = 180 : PDFM.ShowTextAt(X, Y, pierre1(94)) 'Partita IVA partner

        X = 270 : PDFM.ShowTextAt(X, Y, pierre1(95)) 'Codice NC prodotto

        X = 382 : PDFM.ShowTextAt(X, Y, pierre1(96)) 'Massa netta kg

        X = 406 : PDFM.ShowTextAt(X, Y, pierre1(97)) 'Unità Supplementare

        X = 466 : PDFM.ShowTextAt(X, Y, pierre1(98)) 'Provincia 1° Destinazione

        X = 568 : PDFM.ShowTextAt(X, Y, pierre1(99)) 'Valore merce espresso in Euro

        X = 660 : PDFM.ShowTextAt(X, Y, pierre1(100)) 'Natura transazione

        X = 730 : PDFM.ShowTextAt(X, Y, pierre1(101)) 'Modalità incasso

        X = 808 : PDFM.ShowTextAt(X, Y, pierre1(102)) 'Modalità trasporto

        X = 842 : PDFM.ShowTextAt(X, Y, pierre1(103)) 'Prov. 1 partenza

        X = 877 : PDFM.ShowTextAt(X, Y, pierre1(104)) 'CAP 1 partenza

        X = 909 : PDFM.ShowTextAt(X, Y, pierre1(105)) 'Codice paese 1° origine

        X = 945 : PDFM.ShowTextAt(X, Y, pierre1(106)) 'Codice CAP 1° Origine

        Y = Y + 27

        X = 67 : PDFM.ShowTextAt(X, Y, pierre1(107)) 'Progressivo

        X = 102 : PDFM.ShowTextAt(X, Y, pierre1(108)) 'Stato partner

        X = 180 : PDFM.ShowTextAt(X, Y, pierre1(109)) 'Partita IVA partner

        X = 270 : PDFM.ShowTextAt(X, Y, pierre1(110)) 'Codice NC prodotto

        X = 382 : PDFM.ShowTextAt(X, Y, pierre1(111)) 'Massa netta kg

        X = 406 : PDFM.ShowTextAt(X, Y, pierre1(112)) 'Unità Supplementare

        X = 466 : PDFM.ShowTextAt(X, Y, pierre1(113)) 'Provincia 1° Destinazione

        X = 568 : PDFM.ShowTextAt(X, Y, pierre1(114)) 'Valore merce espresso in Euro

        X = 660 : PDFM.ShowTextAt(X, Y, pierre1(115)) 'Natura transazione

        X = 730 : PDFM.ShowTextAt(X, Y, pierre1(116)) 'Modalità incasso

        X = 808 : PDFM.ShowTextAt(X, Y, pierre1(117)) 'Modalità trasporto

        X = 842 : PDFM.ShowTextAt(X, Y, pierre1(118)) 'Prov. 1 partenza

        X = 877 : PDFM.ShowTextAt(X, Y, pierre1(119)) 'CAP 1 partenza

        X = 909 : PDFM.ShowTextAt(X, Y, pierre1(120)) 'Codice paese 1° origine

        X = 945 : PDFM.ShowTextAt(X, Y, pierre1(121)) 'Codice CAP 1° Origine

        Y = Y + 27

        X = 67 : PDFM.ShowTextAt(X, Y, pierre1(122)) 'Progressivo

        X = 102 : PDFM.ShowTextAt(X, Y, pierre1(123)) 'Stato partner

        X = 180 : PDFM.ShowTextAt(X, Y, pierre1(124)) 'Partita IVA partner

        X = 270 : PDFM.ShowTextAt(X, Y, pierre1(125)) 'Codice NC prodotto

        X = 382 : PDFM.ShowTextAt(X, Y, pierre1(126)) 'Massa netta kg

        X = 406 : PDFM.ShowTextAt(X, Y, pierre1(127)) 'Unità Supplementare

        X = 466 : PDFM.ShowTextAt(X, Y, pierre1(128)) 'Provincia 1° Destinazione

        X = 568 : PDFM.ShowTextAt(X, Y, pierre1(129)) 'Valore merce espresso in Euro

        X = 660 : PDFM.ShowTextAt(X, Y, pierre1(130)) 'Natura transazione

        X = 730 : PDFM.ShowTextAt(X, Y, pierre1(131)) 'Modalità incasso

        X = 808 : PDFM.ShowTextAt(X, Y, pierre1(132)) 'Modalità trasporto

        X = 842 : PDFM.ShowTextAt(X, Y, pierre1(133)) 'Prov. 1 partenza

        X = 877 : PDFM.ShowTextAt(X, Y, pierre1(134)) 'CAP 1 partenza

        X = 909 : PDFM.ShowTextAt(X, Y, pierre1(135)) 'Codice paese 1° origine

        X = 945 : PDFM.ShowTextAt(X, Y, pierre1(136)) 'Codice CAP 1° Origine

        Y = Y + 27

        X = 67 : PDFM.ShowTextAt(X, Y, pierre1(137)) 'Progressivo

        X = 102 : PDFM.ShowTextAt(X, Y, pierre1(138)) 'Stato partner

        X = 180 : PDFM.ShowTextAt(X, Y, pierre1(139)) 'Partita IVA partner

        X = 270 : PDFM.ShowTextAt(X, Y, pierre1(140)) 'Codice NC prodotto

        X = 382 : PDFM.ShowTextAt(X, Y, pierre1(141)) 'Massa netta kg

        X = 406 : PDFM.ShowTextAt(X, Y, pierre1(142)) 'Unità Supplementare

        X = 466 : PDFM.ShowTextAt(X, Y, pierre1(143)) 'Provincia 1° Destinazione

        X = 568 : PDFM.ShowTextAt(X, Y, pierre1(144)) 'Valore merce espresso in Euro

        X = 660 : PDFM.ShowTextAt(X, Y, pierre1(145)) 'Natura transazione

        X = 730 : PDFM.ShowTextAt(X, Y, pierre1(146)) 'Modalità incasso

        X = 808 : PDFM.ShowTextAt(X, Y, pierre1(147)) 'Modalità trasporto

        X = 842 : PDFM.ShowTextAt(X, Y, pierre1(148)) 'Prov. 1 partenza

        X = 877 : PDFM.ShowTextAt(X, Y, pierre1(149)) 'CAP 1 partenza

        X = 909 : PDFM.ShowTextAt(X, Y, pierre1(150)) 'Codice paese 1° origine

        X = 945 : PDFM.ShowTextAt(X, Y, pierre1(151)) 'Codice CAP 1° Origine

        Y = Y + 27

        X = 67 : PDFM.ShowTextAt(X, Y, pierre1(152)) 'Progressivo

        X = 102 : PDFM.ShowTextAt(X, Y, pierre1(153)) 'Stato partner

        X = 180 : PDFM.ShowTextAt(X, Y, pierre1(154)) 'Partita IVA partner

        X = 270 : PDFM.ShowTextAt(X, Y, pierre1(155)) 'Codice NC prodotto

        X = 382 : PDFM.ShowTextAt(X, Y, pierre1(156)) 'Massa netta kg

        X = 406 : PDFM.ShowTextAt(X, Y, pierre1(157)) 'Unità Supplementare

        X = 466 : PDFM.ShowTextAt(X, Y, pierre1(158)) 'Provincia 1° Destinazione

        X = 568 : PDFM.ShowTextAt(X, Y, pierre1(159)) 'Valore merce espresso in Euro

        X = 660 : PDFM.ShowTextAt(X, Y, pierre1(160)) 'Natura transazione

        X = 730 : PDFM.ShowTextAt(X, Y, pierre1(161)) 'Modalità incasso

        X = 808 : PDFM.ShowTextAt(X, Y, pierre1(162)) 'Modalità trasporto

        X = 842 : PDFM.ShowTextAt(X, Y, pierre1(163)) 'Prov. 1 partenza

        X = 877 : PDFM.ShowTextAt(X, Y, pierre1(164)) 'CAP 1 partenza

        X = 909 : PDFM.ShowTextAt(X, Y, pierre1(165)) 'Codice paese 1° origine

        X = 945 : PDFM.ShowTextAt(X, Y, pierre1(166)) 'Codice CAP 1° Origine


        'In fondo al documento
        X = 270 : Y = 536 : PDFM.ShowTextAt(X, Y, pierre1(167)) 'Cognome e Cognome del firmatario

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
