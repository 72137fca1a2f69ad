Imports PDFCreatorPilotLib
Imports ADODB
Imports System.Windows.Forms
Imports ZallaFen.basGestioneErrore

Partial Public Class clsCreaModelli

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

    ''' <summary>
    ''' Fills the annex from Dato, which is read from index 1 to 138 and must reach index 138.
    ''' Indices 1 to 16 are the header, 17 to 136 are ten goods rows of 12 fields each, 137 is the
    ''' page total of statistical value and 138 is the count of data filled in.
    ''' </summary>
    Public Sub CreaIntra1Allegato3(ByVal Dato() As String)
        ' Any runtime error jumps to errStampa. Depending on the handler's answer, execution resumes at
        ' the statement after the one that failed, so a single bad field does not stop the page.
        On Error GoTo errStampa
        Dim Doc As New PDFDocument4
        ' Dato(17) is the first row's progressive number. When it is Nothing or empty, no page is
        ' produced and SalvaFile is never called.
        If Dato(17) Is Nothing Then
            Doc = Nothing
            Exit Sub
        ElseIf Len(Dato(17)) = 0 Then
            Doc = Nothing
            Exit Sub
        End If
        Doc.SetLicenseData("LICENSE_NAME", "LICENSE_KEY")
        ' The file name is appended after a backslash, so PathModelli must name the folder without
        ' a trailing separator.
        Doc.Open(PathModelli & "\Allegato 3 Mod. INTRA-1 Ter.pdf")
        Dim IndFont As Integer
        ' Lucida Console is a fixed-width face, used at 8 points for every field.
        IndFont = Doc.AddFont("Lucida Console")
        Doc.UseFont(IndFont, 8)
        Dim RigaV As Short
        Dim RigaO As Short
        RigaV = 139
        ' RigaO is the x position of the first header box. Dato(6) to Dato(9) are placed 11 apart
        ' (510, 521, 532, 543). Dato(10) to Dato(16) are placed 13 apart (556 up to 634), all on y
        ' 139.
        RigaO = 510
        Doc.ShowTextAt(259, RigaV, Dato(1))
        Doc.ShowTextAt(273, RigaV, Dato(2))
        Doc.ShowTextAt(349, RigaV, Dato(3))
        Doc.ShowTextAt(411, RigaV, Dato(4))
        Doc.ShowTextAt(423, RigaV, Dato(5))
        Doc.ShowTextAt(RigaO, RigaV, Dato(6))
        RigaO = RigaO + 11
        Doc.ShowTextAt(RigaO, RigaV, Dato(7))
        RigaO = RigaO + 11
        Doc.ShowTextAt(RigaO, RigaV, Dato(8))
        RigaO = RigaO + 11
        Doc.ShowTextAt(RigaO, RigaV, Dato(9))
        RigaO = RigaO + 13
        Doc.ShowTextAt(RigaO, RigaV, Dato(10))
        RigaO = RigaO + 13
        Doc.ShowTextAt(RigaO, RigaV, Dato(11))
        RigaO = RigaO + 13
        Doc.ShowTextAt(RigaO, RigaV, Dato(12))
        RigaO = RigaO + 13
        Doc.ShowTextAt(RigaO, RigaV, Dato(13))
        RigaO = RigaO + 13
        Doc.ShowTextAt(RigaO, RigaV, Dato(14))
        RigaO = RigaO + 13
        Doc.ShowTextAt(RigaO, RigaV, Dato(15))
        RigaO = RigaO + 13
        Doc.ShowTextAt(RigaO, RigaV, Dato(16))

        ' The goods rows share the same twelve x columns, from 61 to 700. Field k of row n (k from
        ' 0 to 11) is Dato(17 + 12*(n-1) + k); for example, row 10 starts at Dato(125).
        RigaV = 224
        'NUMERO PROGRESSIVO
        Doc.ShowTextAt(61, RigaV, Dato(17))
        'QUANTITA
        Doc.ShowTextAt(87, RigaV, Dato(18))
        'Codice U.M.
        Doc.ShowTextAt(133, RigaV, Dato(19))
        'Codice RAGGRUPPAMNETO
        Doc.ShowTextAt(172, RigaV, Dato(20))
        'CODICE MERCE C.N.
        Doc.ShowTextAt(234, RigaV, Dato(21))
        'MASSA NETTA Kg          
        Doc.ShowTextAt(286, RigaV, Dato(22))
        'VALORE STATISTICO in euro
        Doc.ShowTextAt(378, RigaV, Dato(23))
        'MESE di FORNITURA
        Doc.ShowTextAt(426, RigaV, Dato(24))
        'ANNO
        Doc.ShowTextAt(528, RigaV, Dato(25))
        'CODICE PAESE D'ORIGINE 
        Doc.ShowTextAt(558, RigaV, Dato(26))
        'CONDIZIONE DI FORNITURA 
        Doc.ShowTextAt(589, RigaV, Dato(27))
        'MODALITA DI TRASPORTO
        Doc.ShowTextAt(700, RigaV, Dato(28))

        ' Rows 2 to 5 sit 21 apart, at 245, 266, 287 and 308.
        RigaV = RigaV + 21
        'NUMERO PROGRESSIVO
        Doc.ShowTextAt(61, RigaV, Dato(29))
        'QUANTITA
        Doc.ShowTextAt(87, RigaV, Dato(30))
        'Codice U.M.
        Doc.ShowTextAt(133, RigaV, Dato(31))
        'Codice RAGGRUPPAMNETO
        Doc.ShowTextAt(172, RigaV, Dato(32))
        'CODICE MERCE C.N.
        Doc.ShowTextAt(234, RigaV, Dato(33))
        'MASSA NETTA Kg        
        Doc.ShowTextAt(286, RigaV, Dato(34))
        'VALORE STATISTICO in euro
        Doc.ShowTextAt(378, RigaV, Dato(35))
        'MESE di FORNITURA
        Doc.ShowTextAt(426, RigaV, Dato(36))
        'ANNO
        Doc.ShowTextAt(528, RigaV, Dato(37))
        'CODICE PAESE D'ORIGINE 
        Doc.ShowTextAt(558, RigaV, Dato(38))
        'CONDIZIONE DI FORNITURA 
        Doc.ShowTextAt(589, RigaV, Dato(39))
        'MODALITA DI TRASPORTO
        Doc.ShowTextAt(700, RigaV, Dato(40))

        RigaV = RigaV + 21
        'NUMERO PROGRESSIVO
        Doc.ShowTextAt(61, RigaV, Dato(41))
        'QUANTITA
        Doc.ShowTextAt(87, RigaV, Dato(42))
        'Codice U.M.
        Doc.ShowTextAt(133, RigaV, Dato(43))
        'Codice RAGGRUPPAMNETO
        Doc.ShowTextAt(172, RigaV, Dato(44))
        'CODICE MERCE C.N.
        Doc.ShowTextAt(234, RigaV, Dato(45))
        'MASSA NETTA Kg          
        Doc.ShowTextAt(286, RigaV, Dato(46))
        'VALORE STATISTICO in euro
        Doc.ShowTextAt(378, RigaV, Dato(47))
        'MESE di FORNITURA
        Doc.ShowTextAt(426, RigaV, Dato(48))
        'ANNO
        Doc.ShowTextAt(528, RigaV, Dato(49))
        'CODICE PAESE D'ORIGINE 
        Doc.ShowTextAt(558, RigaV, Dato(50))
        'CONDIZIONE DI FORNITURA 
        Doc.ShowTextAt(589, RigaV, Dato(51))
        'MODALITA DI TRASPORTO
        Doc.ShowTextAt(700, RigaV, Dato(52))

        RigaV = RigaV + 21
        'NUMERO PROGRESSIVO
        Doc.ShowTextAt(61, RigaV, Dato(53))
        'QUANTITA
        Doc.ShowTextAt(87, RigaV, Dato(54))
        'Codice U.M.
        Doc.ShowTextAt(133, RigaV, Dato(55))
        'Codice RAGGRUPPAMNETO
        Doc.ShowTextAt(172, RigaV, Dato(56))
        'CODICE MERCE C.N.
        Doc.ShowTextAt(234, RigaV, Dato(57))
        'MASSA NETTA Kg        
        Doc.ShowTextAt(286, RigaV, Dato(58))
        'VALORE STATISTICO in euro
        Doc.ShowTextAt(378, RigaV, Dato(59))
        'MESE di FORNITURA
        Doc.ShowTextAt(426, RigaV, Dato(60))
        'ANNO
        Doc.ShowTextAt(528, RigaV, Dato(61))
        'CODICE PAESE D'ORIGINE 
        Doc.ShowTextAt(558, RigaV, Dato(62))
        'CONDIZIONE DI FORNITURA 
        Doc.ShowTextAt(589, RigaV, Dato(63))
        'MODALITA DI TRASPORTO
        Doc.ShowTextAt(700, RigaV, Dato(64))

        RigaV = RigaV + 21
        'NUMERO PROGRESSIVO
        Doc.ShowTextAt(61, RigaV, Dato(65))
        'QUANTITA
        Doc.ShowTextAt(87, RigaV, Dato(66))
        'Codice U.M.
        Doc.ShowTextAt(133, RigaV, Dato(67))
        'Codice RAGGRUPPAMNETO
        Doc.ShowTextAt(172, RigaV, Dato(68))
        'CODICE MERCE C.N.
        Doc.ShowTextAt(234, RigaV, Dato(69))
        'MASSA NETTA Kg        
        Doc.ShowTextAt(286, RigaV, Dato(70))
        'VALORE STATISTICO in euro
        Doc.ShowTextAt(378, RigaV, Dato(71))
        'MESE di FORNITURA
        Doc.ShowTextAt(426, RigaV, Dato(72))
        'ANNO
        Doc.ShowTextAt(528, RigaV, Dato(73))
        'CODICE PAESE D'ORIGINE 
        Doc.ShowTextAt(558, RigaV, Dato(74))
        'CONDIZIONE DI FORNITURA 
        Doc.ShowTextAt(589, RigaV, Dato(75))
        'MODALITA DI TRASPORTO
        Doc.ShowTextAt(700, RigaV, Dato(76))

        ' From row 6 the spacing drops to 19, giving 327, 346, 365, 384 and 403 for rows 6 to 10.
        ' Changing either step shifts every later row and still leaves the totals fixed at y 424.
        RigaV = RigaV + 19
        'NUMERO PROGRESSIVO
        Doc.ShowTextAt(61, RigaV, Dato(77))
        'QUANTITA
        Doc.ShowTextAt(87, RigaV, Dato(78))
        'Codice U.M.
        Doc.ShowTextAt(133, RigaV, Dato(79))
        'Codice RAGGRUPPAMNETO
        Doc.ShowTextAt(172, RigaV, Dato(80))
        'CODICE MERCE C.N.
        Doc.ShowTextAt(234, RigaV, Dato(81))
        'MASSA NETTA Kg        
        Doc.ShowTextAt(286, RigaV, Dato(82))
        'VALORE STATISTICO in euro
        Doc.ShowTextAt(378, RigaV, Dato(83))
        'MESE di FORNITURA
        Doc.ShowTextAt(426, RigaV, Dato(84))
        'ANNO
        Doc.ShowTextAt(528, RigaV, Dato(85))
        'CODICE PAESE D'ORIGINE 
        Doc.ShowTextAt(558, RigaV, Dato(86))
        'CONDIZIONE DI FORNITURA 
        Doc.ShowTextAt(589, RigaV, Dato(87))
        'MODALITA DI TRASPORTO
        Doc.ShowTextAt(700, RigaV, Dato(88))

        RigaV = RigaV + 19
        'NUMERO PROGRESSIVO
        Doc.ShowTextAt(61, RigaV, Dato(89))
        'QUANTITA
        Doc.ShowTextAt(87, RigaV, Dato(90))
        'Codice U.M.
        Doc.ShowTextAt(133, RigaV, Dato(91))
        'Codice RAGGRUPPAMNETO
        Doc.ShowTextAt(172, RigaV, Dato(92))
        'CODICE MERCE C.N.
        Doc.ShowTextAt(234, RigaV, Dato(93))
        'MASSA NETTA Kg        
        Doc.ShowTextAt(286, RigaV, Dato(94))
        'VALORE STATISTICO in euro
        Doc.ShowTextAt(378, RigaV, Dato(95))
        'MESE di FORNITURA
        Doc.ShowTextAt(426, RigaV, Dato(96))
        'ANNO
        Doc.ShowTextAt(528, RigaV, Dato(97))
        'CODICE PAESE D'ORIGINE 
        Doc.ShowTextAt(558, RigaV, Dato(98))
        'CONDIZIONE DI FORNITURA 
        Doc.ShowTextAt(589, RigaV, Dato(99))
        'MODALITA DI TRASPORTO
        Doc.ShowTextAt(700, RigaV, Dato(100))

        RigaV = RigaV + 19
        'NUMERO PROGRESSIVO
        Doc.ShowTextAt(61, RigaV, Dato(101))
        'QUANTITA
        Doc.ShowTextAt(87, RigaV, Dato(102))
        'Codice U.M.
        Doc.ShowTextAt(133, RigaV, Dato(103))
        'Codice RAGGRUPPAMNETO
        Doc.ShowTextAt(172, RigaV, Dato(104))
        'CODICE MERCE C.N.
        Doc.ShowTextAt(234, RigaV, Dato(105))
        'MASSA NETTA Kg        
        Doc.ShowTextAt(286, RigaV, Dato(106))
        'VALORE STATISTICO in euro
        Doc.ShowTextAt(378, RigaV, Dato(107))
        'MESE di FORNITURA
        Doc.ShowTextAt(426, RigaV, Dato(108))
        'ANNO
        Doc.ShowTextAt(528, RigaV, Dato(109))
        'CODICE PAESE D'ORIGINE 
        Doc.ShowTextAt(558, RigaV, Dato(110))
        'CONDIZIONE DI FORNITURA 
        Doc.ShowTextAt(589, RigaV, Dato(111))
        'MODALITA DI TRASPORTO
        Doc.ShowTextAt(700, RigaV, Dato(112))

        RigaV = RigaV + 19
        'NUMERO PROGRESSIVO
        Doc.ShowTextAt(61, RigaV, Dato(113))
        'QUANTITA
        Doc.ShowTextAt(87, RigaV, Dato(114))
        'Codice U.M.
        Doc.ShowTextAt(133, RigaV, Dato(115))
        'Codice RAGGRUPPAMNETO
        Doc.ShowTextAt(172, RigaV, Dato(116))
        'CODICE MERCE C.N.
        Doc.ShowTextAt(234, RigaV, Dato(117))
        'MASSA NETTA Kg        
        Doc.ShowTextAt(286, RigaV, Dato(118))
        'VALORE STATISTICO in euro
        Doc.ShowTextAt(378, RigaV, Dato(119))
        'MESE di FORNITURA
        Doc.ShowTextAt(426, RigaV, Dato(120))
        'ANNO
        Doc.ShowTextAt(528, RigaV, Dato(121))
        'CODICE PAESE D'ORIGINE 
        Doc.ShowTextAt(558, RigaV, Dato(122))
        'CONDIZIONE DI FORNITURA 
        Doc.ShowTextAt(589, RigaV, Dato(123))
        'MODALITA DI TRASPORTO
        Doc.ShowTextAt(700, RigaV, Dato(124))


        ' Row 10 is the last one. Its y of 403 sits 21 above the totals line at 424, which does
        ' not follow RigaV.
        RigaV = RigaV + 19
        'NUMERO PROGRESSIVO
        Doc.ShowTextAt(61, RigaV, Dato(125))
        'QUANTITA
        Doc.ShowTextAt(87, RigaV, Dato(126))
        'Codice U.M.
        Doc.ShowTextAt(133, RigaV, Dato(127))
        'Codice RAGGRUPPAMNETO
        Doc.ShowTextAt(172, RigaV, Dato(128))
        'CODICE MERCE C.N.
        Doc.ShowTextAt(234, RigaV, Dato(129))
        'MASSA NETTA Kg        
        Doc.ShowTextAt(286, RigaV, Dato(130))
        'VALORE STATISTICO in euro
        Doc.ShowTextAt(378, RigaV, Dato(131))
        'MESE di FORNITURA
        Doc.ShowTextAt(426, RigaV, Dato(132))
        'ANNO
        Doc.ShowTextAt(528, RigaV, Dato(133))
        'CODICE PAESE D'ORIGINE 
        Doc.ShowTextAt(558, RigaV, Dato(134))
        'CONDIZIONE DI FORNITURA 
        Doc.ShowTextAt(589, RigaV, Dato(135))
        'MODALITA DI TRASPORTO
        Doc.ShowTextAt(700, RigaV, Dato(136))

        'TOTALE PAGINA VALORE STATISTICO
        Doc.ShowTextAt(378, 424, Dato(137))

        'TOTALE NUMERO DATI COMPILATI
        Doc.ShowTextAt(426, 424, Dato(138))

        SalvaFile(Doc)
        ' This exit keeps a successful run from falling into the error handler.
        Exit Sub
errStampa:
        ' Resume Next continues after the failing statement, so later fields and SalvaFile still
        ' run. Only an "N" answer ends the method here.
        If GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - CreaIntra1Allegato3", False) <> "N" Then Resume Next
        ' This is reached only when the handler answers "N", and it puts the wait cursor back.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills the annex from Dato, which must have at least 118 entries: indexes 1 to 16 are the
    ''' header, 17 to 116 are ten rows of ten fields, and 117 is the signature. Index 0 is not read.
    ''' </summary>
    Public Sub CreaIntra1Allegato4(Dato() As String)
        ' A failing call jumps to the handler, which normally resumes at the next statement, so
        ' one bad field is skipped and the rest of the form is still written.
        On Error GoTo errore_handler

        Dim PDFDOC As New PDFCreatorPilotLib.PDFDocument4
        Dim sFont1 As Integer
        ' Dato(17) is the first row's model number; if it is Nothing or empty, no PDF is opened or
        ' saved.
        If IsNothing(Dato(17)) = True Then
            PDFDOC = Nothing
            Exit Sub
        Else
            If Len(Dato(17)) = 0 Then
                PDFDOC = Nothing
                Exit Sub
            End If
        End If

        PDFDOC.SetLicenseData("Studio Esempio", "YOUR-LICENSE-KEY")

        'percorso modello
        PDFDOC.Open(PathModelli & "\" & "Allegato 4 Mod. INTRA-1 Quater.pdf", "")
        ' Lucida Console at size 8 is monospaced, so each character takes the same width inside
        ' the template's boxes.
        sFont1 = PDFDOC.AddFont("Lucida Console", False, False, False, False, PDFCreatorPilotLib.fontCharset.DEFAULT_CHARSET)
        PDFDOC.UseFont(sFont1, 8)
        'INTESTAZIONE
        Dim sY As Short
        ' All coordinates are fixed to the printed template; if the template layout changes, every
        ' position must be measured again.
        sY = 143
        PDFDOC.ShowTextAt(226, sY, Dato(1)) '  il codice fiscale
        PDFDOC.ShowTextAt(241, sY, Dato(2)) 'Numero progressivo modello
        PDFDOC.ShowTextAt(336, sY, Dato(3)) 'Totale pagine
        PDFDOC.ShowTextAt(411, sY, Dato(4)) 'Mese riferimento
        PDFDOC.ShowTextAt(423, sY, Dato(5)) 'Anno  Riferimento
        'PROTOCOLLO TELEMATICO DATA PROGRESSIVO SEGNO PROGRESSIVO
        Dim sx As Short
        ' The protocol and member-state cells are not evenly spaced: the step is 13 for the first
        ' two and 15 after that, giving x = 532, 545, 558, 573, 588, 603, 618, 633, 648, 663 and
        ' 678 for Dato(6) to Dato(16).
        sx = 532
        PDFDOC.ShowTextAt(sx, sY, Dato(6))
        sx = sx + 13
        PDFDOC.ShowTextAt(sx, sY, Dato(7))
        sx = sx + 13
        PDFDOC.ShowTextAt(sx, sY, Dato(8))
        sx = sx + 15
        PDFDOC.ShowTextAt(sx, sY, Dato(9))
        sx = sx + 15
        PDFDOC.ShowTextAt(sx, sY, Dato(10))
        '  tipo cessione numero progressivo Stato membro
        sx = sx + 15
        PDFDOC.ShowTextAt(sx, sY, Dato(11))
        sx = sx + 15
        PDFDOC.ShowTextAt(sx, sY, Dato(12))
        sx = sx + 15
        PDFDOC.ShowTextAt(sx, sY, Dato(13))
        sx = sx + 15
        PDFDOC.ShowTextAt(sx, sY, Dato(14))
        sx = sx + 15
        PDFDOC.ShowTextAt(sx, sY, Dato(15))
        sx = sx + 15
        PDFDOC.ShowTextAt(sx, sY, Dato(16))
        ' Blocco
        sY = 255
        ' Row k (0 to 9) uses Dato(17 + 10k) to Dato(26 + 10k) at the same ten x positions.
        PDFDOC.ShowTextAt(39, sY, Dato(17))   ' NUMERO PROGRESSIVO DEL MODELLO 
        PDFDOC.ShowTextAt(77, sY, Dato(18))   ' TIPO DEL MOVIMENTO
        PDFDOC.ShowTextAt(107, sY, Dato(19))  ' NUMERO PROGRESSIVO DEL MOVIMENTO
        PDFDOC.ShowTextAt(222, sY, Dato(20))  '  STATO MEMBRO DI PROVENIENZA O DI DESTINAZIONE  
        PDFDOC.ShowTextAt(343, sY, Dato(21))    'NATURA DELLA TRANSAZIONE 
        PDFDOC.ShowTextAt(410, sY, Dato(22))    'CONDIZ. DI CONSEGNA 
        PDFDOC.ShowTextAt(493, sY, Dato(23))    'MODALITA` DI TRASPORTO 
        PDFDOC.ShowTextAt(578, sY, Dato(24))    'PAESE 1 ORIGINE 
        PDFDOC.ShowTextAt(675, sY, Dato(25))    ' PAESE 2 DESTINAZ. 
        PDFDOC.ShowTextAt(744, sY, Dato(26))    'PROV. 
        ' Blocco
        sY = sY + 21
        PDFDOC.ShowTextAt(39, sY, Dato(27))   ' NUMERO PROGRESSIVO DEL MODELLO 
        PDFDOC.ShowTextAt(77, sY, Dato(28))   ' TIPO DEL MOVIMENTO
        PDFDOC.ShowTextAt(107, sY, Dato(29))  ' NUMERO PROGRESSIVO DEL MOVIMENTO
        PDFDOC.ShowTextAt(222, sY, Dato(30))  '  STATO MEMBRO DI PROVENIENZA O DI DESTINAZIONE  
        PDFDOC.ShowTextAt(343, sY, Dato(31))    'NATURA DELLA TRANSAZIONE 
        PDFDOC.ShowTextAt(410, sY, Dato(32))    'CONDIZ. DI CONSEGNA 
        PDFDOC.ShowTextAt(493, sY, Dato(33))    'MODALITA` DI TRASPORTO 
        PDFDOC.ShowTextAt(578, sY, Dato(34))    'PAESE 1 ORIGINE 
        PDFDOC.ShowTextAt(675, sY, Dato(35))    ' PAESE 2 DESTINAZ. 
        PDFDOC.ShowTextAt(744, sY, Dato(36))    'PROV. 
        ' Blocco
        sY = sY + 21
        PDFDOC.ShowTextAt(39, sY, Dato(37))   ' NUMERO PROGRESSIVO DEL MODELLO 
        PDFDOC.ShowTextAt(77, sY, Dato(38))   ' TIPO DEL MOVIMENTO
        PDFDOC.ShowTextAt(107, sY, Dato(39))  ' NUMERO PROGRESSIVO DEL MOVIMENTO
        PDFDOC.ShowTextAt(222, sY, Dato(40))  '  STATO MEMBRO DI PROVENIENZA O DI DESTINAZIONE  
        PDFDOC.ShowTextAt(343, sY, Dato(41))    'NATURA DELLA TRANSAZIONE 
        PDFDOC.ShowTextAt(410, sY, Dato(42))    'CONDIZ. DI CONSEGNA 
        PDFDOC.ShowTextAt(493, sY, Dato(43))    'MODALITA` DI TRASPORTO 
        PDFDOC.ShowTextAt(578, sY, Dato(44))    'PAESE 1 ORIGINE 
        PDFDOC.ShowTextAt(675, sY, Dato(45))    ' PAESE 2 DESTINAZ. 
        PDFDOC.ShowTextAt(744, sY, Dato(46))    'PROV. 
        ' Blocco
        sY = sY + 23
        PDFDOC.ShowTextAt(39, sY, Dato(47))   ' NUMERO PROGRESSIVO DEL MODELLO 
        PDFDOC.ShowTextAt(77, sY, Dato(48))   ' TIPO DEL MOVIMENTO
        PDFDOC.ShowTextAt(107, sY, Dato(49))  ' NUMERO PROGRESSIVO DEL MOVIMENTO
        PDFDOC.ShowTextAt(222, sY, Dato(50))  '  STATO MEMBRO DI PROVENIENZA O DI DESTINAZIONE  
        PDFDOC.ShowTextAt(343, sY, Dato(51))    'NATURA DELLA TRANSAZIONE 
        PDFDOC.ShowTextAt(410, sY, Dato(52))    'CONDIZ. DI CONSEGNA 
        PDFDOC.ShowTextAt(493, sY, Dato(53))    'MODALITA` DI TRASPORTO 
        PDFDOC.ShowTextAt(578, sY, Dato(54))    'PAESE 1 ORIGINE 
        PDFDOC.ShowTextAt(675, sY, Dato(55))    ' PAESE 2 DESTINAZ. 
        PDFDOC.ShowTextAt(744, sY, Dato(56))    'PROV. 
        ' Blocco
        sY = sY + 23
        PDFDOC.ShowTextAt(39, sY, Dato(57))   ' NUMERO PROGRESSIVO DEL MODELLO 
        PDFDOC.ShowTextAt(77, sY, Dato(58))   ' TIPO DEL MOVIMENTO
        PDFDOC.ShowTextAt(107, sY, Dato(59))  ' NUMERO PROGRESSIVO DEL MOVIMENTO
        PDFDOC.ShowTextAt(222, sY, Dato(60))  '  STATO MEMBRO DI PROVENIENZA O DI DESTINAZIONE  
        PDFDOC.ShowTextAt(343, sY, Dato(61))    'NATURA DELLA TRANSAZIONE 
        PDFDOC.ShowTextAt(410, sY, Dato(62))    'CONDIZ. DI CONSEGNA 
        PDFDOC.ShowTextAt(493, sY, Dato(63))    'MODALITA` DI TRASPORTO 
        PDFDOC.ShowTextAt(578, sY, Dato(64))    'PAESE 1 ORIGINE 
        PDFDOC.ShowTextAt(675, sY, Dato(65))    ' PAESE 2 DESTINAZ. 
        PDFDOC.ShowTextAt(744, sY, Dato(66))    'PROV. 
        ' Blocco
        sY = sY + 25
        PDFDOC.ShowTextAt(39, sY, Dato(67))   ' NUMERO PROGRESSIVO DEL MODELLO 
        PDFDOC.ShowTextAt(77, sY, Dato(68))   ' TIPO DEL MOVIMENTO
        PDFDOC.ShowTextAt(107, sY, Dato(69))  ' NUMERO PROGRESSIVO DEL MOVIMENTO
        PDFDOC.ShowTextAt(222, sY, Dato(70))  '  STATO MEMBRO DI PROVENIENZA O DI DESTINAZIONE  
        PDFDOC.ShowTextAt(343, sY, Dato(71))    'NATURA DELLA TRANSAZIONE 
        PDFDOC.ShowTextAt(410, sY, Dato(72))    'CONDIZ. DI CONSEGNA 
        PDFDOC.ShowTextAt(493, sY, Dato(73))    'MODALITA` DI TRASPORTO 
        PDFDOC.ShowTextAt(578, sY, Dato(74))    'PAESE 1 ORIGINE 
        PDFDOC.ShowTextAt(675, sY, Dato(75))    ' PAESE 2 DESTINAZ. 
        PDFDOC.ShowTextAt(744, sY, Dato(76))    'PROV. 
        ' Blocco
        sY = sY + 25
        PDFDOC.ShowTextAt(39, sY, Dato(77))   ' NUMERO PROGRESSIVO DEL MODELLO 
        PDFDOC.ShowTextAt(77, sY, Dato(78))   ' TIPO DEL MOVIMENTO
        PDFDOC.ShowTextAt(107, sY, Dato(79))  ' NUMERO PROGRESSIVO DEL MOVIMENTO
        PDFDOC.ShowTextAt(222, sY, Dato(80))  '  STATO MEMBRO DI PROVENIENZA O DI DESTINAZIONE  
        PDFDOC.ShowTextAt(343, sY, Dato(81))    'NATURA DELLA TRANSAZIONE 
        PDFDOC.ShowTextAt(410, sY, Dato(82))    'CONDIZ. DI CONSEGNA 
        PDFDOC.ShowTextAt(493, sY, Dato(83))    'MODALITA` DI TRASPORTO 
        PDFDOC.ShowTextAt(578, sY, Dato(84))    'PAESE 1 ORIGINE 
        PDFDOC.ShowTextAt(675, sY, Dato(85))    ' PAESE 2 DESTINAZ. 
        PDFDOC.ShowTextAt(744, sY, Dato(86))    'PROV. 
        ' Blocco
        sY = sY + 25
        PDFDOC.ShowTextAt(39, sY, Dato(87))   ' NUMERO PROGRESSIVO DEL MODELLO 
        PDFDOC.ShowTextAt(77, sY, Dato(88))   ' TIPO DEL MOVIMENTO
        PDFDOC.ShowTextAt(107, sY, Dato(89))  ' NUMERO PROGRESSIVO DEL MOVIMENTO
        PDFDOC.ShowTextAt(222, sY, Dato(90))  '  STATO MEMBRO DI PROVENIENZA O DI DESTINAZIONE  
        PDFDOC.ShowTextAt(343, sY, Dato(91))    'NATURA DELLA TRANSAZIONE 
        PDFDOC.ShowTextAt(410, sY, Dato(92))    'CONDIZ. DI CONSEGNA 
        PDFDOC.ShowTextAt(493, sY, Dato(93))    'MODALITA` DI TRASPORTO 
        PDFDOC.ShowTextAt(578, sY, Dato(94))    'PAESE 1 ORIGINE 
        PDFDOC.ShowTextAt(675, sY, Dato(95))    ' PAESE 2 DESTINAZ. 
        PDFDOC.ShowTextAt(744, sY, Dato(96))    'PROV. 
        ' Blocco
        sY = sY + 25
        PDFDOC.ShowTextAt(39, sY, Dato(97))   ' NUMERO PROGRESSIVO DEL MODELLO 
        PDFDOC.ShowTextAt(77, sY, Dato(98))   ' TIPO DEL MOVIMENTO
        PDFDOC.ShowTextAt(107, sY, Dato(99))  ' NUMERO PROGRESSIVO DEL MOVIMENTO
        PDFDOC.ShowTextAt(222, sY, Dato(100))  '  STATO MEMBRO DI PROVENIENZA O DI DESTINAZIONE  
        PDFDOC.ShowTextAt(343, sY, Dato(101))    'NATURA DELLA TRANSAZIONE 
        PDFDOC.ShowTextAt(410, sY, Dato(102))    'CONDIZ. DI CONSEGNA 
        PDFDOC.ShowTextAt(493, sY, Dato(103))    'MODALITA` DI TRASPORTO 
        PDFDOC.ShowTextAt(578, sY, Dato(104))    'PAESE 1 ORIGINE 
        PDFDOC.ShowTextAt(675, sY, Dato(105))    ' PAESE 2 DESTINAZ. 
        PDFDOC.ShowTextAt(744, sY, Dato(106))    'PROV. 
        ' Blocco
        sY = sY + 25
        PDFDOC.ShowTextAt(39, sY, Dato(107))   ' NUMERO PROGRESSIVO DEL MODELLO 
        PDFDOC.ShowTextAt(77, sY, Dato(108))   ' TIPO DEL MOVIMENTO
        PDFDOC.ShowTextAt(107, sY, Dato(109))  ' NUMERO PROGRESSIVO DEL MOVIMENTO
        PDFDOC.ShowTextAt(222, sY, Dato(110))  '  STATO MEMBRO DI PROVENIENZA O DI DESTINAZIONE  
        PDFDOC.ShowTextAt(343, sY, Dato(111))    'NATURA DELLA TRANSAZIONE 
        PDFDOC.ShowTextAt(410, sY, Dato(112))    'CONDIZ. DI CONSEGNA 
        PDFDOC.ShowTextAt(493, sY, Dato(113))    'MODALITA` DI TRASPORTO 
        PDFDOC.ShowTextAt(578, sY, Dato(114))    'PAESE 1 ORIGINE 
        PDFDOC.ShowTextAt(675, sY, Dato(115))    ' PAESE 2 DESTINAZ. 
        PDFDOC.ShowTextAt(744, sY, Dato(116))    'PROV. 
        ' The signature goes 25 below the last row, at y = 493.
        sY = sY + 25
        ' Blocco FIRMA
        PDFDOC.ShowTextAt(222, sY, Dato(117))  '  La firma 
        ' Saving happens only after every field has been written.
        SalvaFile(PDFDOC)

        Exit Sub
errore_handler:
        ' Resume Next is skipped only when GestioneERRORE returns "N"; in that case the cursor is
        ' reset and the form is left unsaved.
        If GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - CreaIntra1Allegato4", False) <> "N" Then Resume Next
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes one annex 5 page from Dato, indexes 1 to 157, so the array needs at least 158
    ''' elements. Dato(0) is never read. Each value is drawn at a fixed spot on the template, and
    ''' the completed page is passed to SalvaFile.
    ''' </summary>
    Public Sub CreaIntra1Allegato5(ByVal Dato() As String)
        On Error GoTo ErrGestione
        Dim AccessoADP As New PDFCreatorPilotLib.PDFDocument4Class
        Dim Font_Normal As Integer
        ' Short holds all the coordinates used here, up to 749.
        Dim Ycur As Short
        Dim Xcur As Short

        ' Dato(17) is the first field of the first detail row. When it is Nothing or empty, no
        ' page is produced at all, even if the header fields hold values.
        If Dato(17) Is Nothing Then
            AccessoADP = Nothing
            Exit Sub
        End If
        If Len(Dato(17)) = 0 Then
            AccessoADP = Nothing
            Exit Sub
        End If

        AccessoADP.SetLicenseData("YOUR_LICENSE_NAME", "YOUR_LICENSE_KEY")
        ' PathModelli must be set before this call, and the file name must match the template on
        ' disk. The page is drawn on top of this template.
        AccessoADP.Open(PathModelli & "\Allegato 5 Mod. INTRA-1 Quinques.pdf")
        ' Lucida Console is monospaced, so text width depends only on character count. This keeps
        ' values inside the fixed boxes at 8 points.
        Font_Normal = AccessoADP.AddFont("Lucida Console")

        AccessoADP.UseFont(Font_Normal, 8)
        Ycur = 136
        ' The header row sits at Y 136. Dato(1) to Dato(5) are placed at their own fixed X
        ' positions.
        AccessoADP.ShowTextAt(229, Ycur, Dato(1))
        AccessoADP.ShowTextAt(239, Ycur, Dato(2))
        AccessoADP.ShowTextAt(329, Ycur, Dato(3))
        AccessoADP.ShowTextAt(397, Ycur, Dato(4))
        AccessoADP.ShowTextAt(413, Ycur, Dato(5))

        ' Boxed cells from X 511: six steps of 13 give 524 to 589, then steps of 14 give 603 to
        ' 645. Dato(16) lands at 645. Changing one step shifts every later cell.
        Xcur = 511
        AccessoADP.ShowTextAt(Xcur, Ycur, Dato(6))
        Xcur = Xcur + 13
        AccessoADP.ShowTextAt(Xcur, Ycur, Dato(7))
        Xcur = Xcur + 13
        AccessoADP.ShowTextAt(Xcur, Ycur, Dato(8))
        Xcur = Xcur + 13
        AccessoADP.ShowTextAt(Xcur, Ycur, Dato(9))
        Xcur = Xcur + 13
        AccessoADP.ShowTextAt(Xcur, Ycur, Dato(10))
        Xcur = Xcur + 13
        AccessoADP.ShowTextAt(Xcur, Ycur, Dato(11))
        Xcur = Xcur + 13
        AccessoADP.ShowTextAt(Xcur, Ycur, Dato(12))
        Xcur = Xcur + 14
        AccessoADP.ShowTextAt(Xcur, Ycur, Dato(13))
        Xcur = Xcur + 14
        AccessoADP.ShowTextAt(Xcur, Ycur, Dato(14))
        Xcur = Xcur + 14
        AccessoADP.ShowTextAt(Xcur, Ycur, Dato(15))
        Xcur = Xcur + 14

        AccessoADP.ShowTextAt(Xcur, Ycur, Dato(16))


        ' Ten detail rows of 14 fields each, spaced 20 apart from Y 244, so the last row sits at
        ' 424. Row k (0 to 9) uses Dato(17 + 14k) to Dato(30 + 14k). All rows share the same
        ' column X positions.
        Ycur = 244
        AccessoADP.ShowTextAt(49, Ycur, Dato(17))
        AccessoADP.ShowTextAt(74, Ycur, Dato(18))
        AccessoADP.ShowTextAt(113, Ycur, Dato(19))
        AccessoADP.ShowTextAt(151, Ycur, Dato(20))
        AccessoADP.ShowTextAt(221, Ycur, Dato(21))
        AccessoADP.ShowTextAt(258, Ycur, Dato(22))
        AccessoADP.ShowTextAt(298, Ycur, Dato(23))
        AccessoADP.ShowTextAt(377, Ycur, Dato(24))
        AccessoADP.ShowTextAt(449, Ycur, Dato(25))
        AccessoADP.ShowTextAt(524, Ycur, Dato(26))
        AccessoADP.ShowTextAt(586, Ycur, Dato(27))
        AccessoADP.ShowTextAt(645, Ycur, Dato(28))
        AccessoADP.ShowTextAt(694, Ycur, Dato(29))
        AccessoADP.ShowTextAt(749, Ycur, Dato(30))

        Ycur = Ycur + 20
        AccessoADP.ShowTextAt(49, Ycur, Dato(31))
        AccessoADP.ShowTextAt(74, Ycur, Dato(32))
        AccessoADP.ShowTextAt(113, Ycur, Dato(33))
        AccessoADP.ShowTextAt(151, Ycur, Dato(34))
        AccessoADP.ShowTextAt(221, Ycur, Dato(35))
        AccessoADP.ShowTextAt(258, Ycur, Dato(36))
        AccessoADP.ShowTextAt(298, Ycur, Dato(37))
        AccessoADP.ShowTextAt(377, Ycur, Dato(38))
        AccessoADP.ShowTextAt(449, Ycur, Dato(39))
        AccessoADP.ShowTextAt(524, Ycur, Dato(40))
        AccessoADP.ShowTextAt(586, Ycur, Dato(41))
        AccessoADP.ShowTextAt(645, Ycur, Dato(42))
        AccessoADP.ShowTextAt(694, Ycur, Dato(43))
        AccessoADP.ShowTextAt(749, Ycur, Dato(44))

        Ycur = Ycur + 20
        AccessoADP.ShowTextAt(49, Ycur, Dato(45))
        AccessoADP.ShowTextAt(74, Ycur, Dato(46))
        AccessoADP.ShowTextAt(113, Ycur, Dato(47))
        AccessoADP.ShowTextAt(151, Ycur, Dato(48))
        AccessoADP.ShowTextAt(221, Ycur, Dato(49))
        AccessoADP.ShowTextAt(258, Ycur, Dato(50))
        AccessoADP.ShowTextAt(298, Ycur, Dato(51))
        AccessoADP.ShowTextAt(377, Ycur, Dato(52))
        AccessoADP.ShowTextAt(449, Ycur, Dato(53))
        AccessoADP.ShowTextAt(524, Ycur, Dato(54))
        AccessoADP.ShowTextAt(586, Ycur, Dato(55))
        AccessoADP.ShowTextAt(645, Ycur, Dato(56))
        AccessoADP.ShowTextAt(694, Ycur, Dato(57))
        AccessoADP.ShowTextAt(749, Ycur, Dato(58))

        Ycur = Ycur + 20
        AccessoADP.ShowTextAt(49, Ycur, Dato(59))
        AccessoADP.ShowTextAt(74, Ycur, Dato(60))
        AccessoADP.ShowTextAt(113, Ycur, Dato(61))
        AccessoADP.ShowTextAt(151, Ycur, Dato(62))
        AccessoADP.ShowTextAt(221, Ycur, Dato(63))
        AccessoADP.ShowTextAt(258, Ycur, Dato(64))
        AccessoADP.ShowTextAt(298, Ycur, Dato(65))
        AccessoADP.ShowTextAt(377, Ycur, Dato(66))
        AccessoADP.ShowTextAt(449, Ycur, Dato(67))
        AccessoADP.ShowTextAt(524, Ycur, Dato(68))
        AccessoADP.ShowTextAt(586, Ycur, Dato(69))
        AccessoADP.ShowTextAt(645, Ycur, Dato(70))
        AccessoADP.ShowTextAt(694, Ycur, Dato(71))
        AccessoADP.ShowTextAt(749, Ycur, Dato(72))

        Ycur = Ycur + 20
        AccessoADP.ShowTextAt(49, Ycur, Dato(73))
        AccessoADP.ShowTextAt(74, Ycur, Dato(74))
        AccessoADP.ShowTextAt(113, Ycur, Dato(75))
        AccessoADP.ShowTextAt(151, Ycur, Dato(76))
        AccessoADP.ShowTextAt(221, Ycur, Dato(77))
        AccessoADP.ShowTextAt(258, Ycur, Dato(78))
        AccessoADP.ShowTextAt(298, Ycur, Dato(79))
        AccessoADP.ShowTextAt(377, Ycur, Dato(80))
        AccessoADP.ShowTextAt(449, Ycur, Dato(81))
        AccessoADP.ShowTextAt(524, Ycur, Dato(82))
        AccessoADP.ShowTextAt(586, Ycur, Dato(83))
        AccessoADP.ShowTextAt(645, Ycur, Dato(84))
        AccessoADP.ShowTextAt(694, Ycur, Dato(85))
        AccessoADP.ShowTextAt(749, Ycur, Dato(86))

        Ycur = Ycur + 20
        AccessoADP.ShowTextAt(49, Ycur, Dato(87))
        AccessoADP.ShowTextAt(74, Ycur, Dato(88))
        AccessoADP.ShowTextAt(113, Ycur, Dato(89))
        AccessoADP.ShowTextAt(151, Ycur, Dato(90))
        AccessoADP.ShowTextAt(221, Ycur, Dato(91))
        AccessoADP.ShowTextAt(258, Ycur, Dato(92))
        AccessoADP.ShowTextAt(298, Ycur, Dato(93))
        AccessoADP.ShowTextAt(377, Ycur, Dato(94))
        AccessoADP.ShowTextAt(449, Ycur, Dato(95))
        AccessoADP.ShowTextAt(524, Ycur, Dato(96))
        AccessoADP.ShowTextAt(586, Ycur, Dato(97))
        AccessoADP.ShowTextAt(645, Ycur, Dato(98))
        AccessoADP.ShowTextAt(694, Ycur, Dato(99))
        AccessoADP.ShowTextAt(749, Ycur, Dato(100))

        Ycur = Ycur + 20
        AccessoADP.ShowTextAt(49, Ycur, Dato(101))
        AccessoADP.ShowTextAt(74, Ycur, Dato(102))
        AccessoADP.ShowTextAt(113, Ycur, Dato(103))
        AccessoADP.ShowTextAt(151, Ycur, Dato(104))
        AccessoADP.ShowTextAt(221, Ycur, Dato(105))
        AccessoADP.ShowTextAt(258, Ycur, Dato(106))
        AccessoADP.ShowTextAt(298, Ycur, Dato(107))
        AccessoADP.ShowTextAt(377, Ycur, Dato(108))
        AccessoADP.ShowTextAt(449, Ycur, Dato(109))
        AccessoADP.ShowTextAt(524, Ycur, Dato(110))
        AccessoADP.ShowTextAt(586, Ycur, Dato(111))
        AccessoADP.ShowTextAt(645, Ycur, Dato(112))
        AccessoADP.ShowTextAt(694, Ycur, Dato(113))
        AccessoADP.ShowTextAt(749, Ycur, Dato(114))

        Ycur = Ycur + 20
        AccessoADP.ShowTextAt(49, Ycur, Dato(115))
        AccessoADP.ShowTextAt(74, Ycur, Dato(116))
        AccessoADP.ShowTextAt(113, Ycur, Dato(117))
        AccessoADP.ShowTextAt(151, Ycur, Dato(118))
        AccessoADP.ShowTextAt(221, Ycur, Dato(119))
        AccessoADP.ShowTextAt(258, Ycur, Dato(120))
        AccessoADP.ShowTextAt(298, Ycur, Dato(121))
        AccessoADP.ShowTextAt(377, Ycur, Dato(122))
        AccessoADP.ShowTextAt(449, Ycur, Dato(123))
        AccessoADP.ShowTextAt(524, Ycur, Dato(124))
        AccessoADP.ShowTextAt(586, Ycur, Dato(125))
        AccessoADP.ShowTextAt(645, Ycur, Dato(126))
        AccessoADP.ShowTextAt(694, Ycur, Dato(127))
        AccessoADP.ShowTextAt(749, Ycur, Dato(128))

        Ycur = Ycur + 20
        AccessoADP.ShowTextAt(49, Ycur, Dato(129))
        AccessoADP.ShowTextAt(74, Ycur, Dato(130))
        AccessoADP.ShowTextAt(113, Ycur, Dato(131))
        AccessoADP.ShowTextAt(151, Ycur, Dato(132))
        AccessoADP.ShowTextAt(221, Ycur, Dato(133))
        AccessoADP.ShowTextAt(258, Ycur, Dato(134))
        AccessoADP.ShowTextAt(298, Ycur, Dato(135))
        AccessoADP.ShowTextAt(377, Ycur, Dato(136))
        AccessoADP.ShowTextAt(449, Ycur, Dato(137))
        AccessoADP.ShowTextAt(524, Ycur, Dato(138))
        AccessoADP.ShowTextAt(586, Ycur, Dato(139))
        AccessoADP.ShowTextAt(645, Ycur, Dato(140))
        AccessoADP.ShowTextAt(694, Ycur, Dato(141))
        AccessoADP.ShowTextAt(749, Ycur, Dato(142))

        Ycur = Ycur + 20
        AccessoADP.ShowTextAt(49, Ycur, Dato(143))
        AccessoADP.ShowTextAt(74, Ycur, Dato(144))
        AccessoADP.ShowTextAt(113, Ycur, Dato(145))
        AccessoADP.ShowTextAt(151, Ycur, Dato(146))
        AccessoADP.ShowTextAt(221, Ycur, Dato(147))
        AccessoADP.ShowTextAt(258, Ycur, Dato(148))
        AccessoADP.ShowTextAt(298, Ycur, Dato(149))
        AccessoADP.ShowTextAt(377, Ycur, Dato(150))
        AccessoADP.ShowTextAt(449, Ycur, Dato(151))
        AccessoADP.ShowTextAt(524, Ycur, Dato(152))
        AccessoADP.ShowTextAt(586, Ycur, Dato(153))
        AccessoADP.ShowTextAt(645, Ycur, Dato(154))
        AccessoADP.ShowTextAt(694, Ycur, Dato(155))
        AccessoADP.ShowTextAt(749, Ycur, Dato(156))

        ' Y 444 is one step below the tenth row. Dato(157) uses X 377, the eighth column of the
        ' detail rows.
        Ycur = Ycur + 20
        AccessoADP.ShowTextAt(377, Ycur, Dato(157))


        ' This runs only after every field has been placed, including fields skipped through the
        ' error handler.
        SalvaFile(AccessoADP)
        Exit Sub

ErrGestione:
        ' Any answer other than "N" resumes at the statement after the one that failed. A failed
        ' field is then skipped, and later fields and SalvaFile still run. On "N" the method only
        ' resets the cursor and ends without saving.
        If GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - CreaIntra1Allegato5", False) <> "N" Then Resume Next

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Dato needs indices 0 to 76. Dato(0) is never drawn. Each detail row takes six consecutive
    ''' entries, starting at Dato(17).
    ''' </summary>
    Public Sub CreaIntra1Allegato6(ByVal Dato() As String)

        On Error GoTo errStampa

        Dim FontId As Integer
        Dim Colonna As Short
        Dim Riga As Short

        Dim Modello As New PDFDocument4Class

        ' Dato(17) is the first field of the first detail row. When it is Nothing or empty, the
        ' form is skipped and no file is saved.
        If Dato(17) Is Nothing Then
            Modello = Nothing
            Exit Sub

        ElseIf Len(Dato(17)) = 0 Then
            Modello = Nothing
            Exit Sub

        End If

        Modello.SetLicenseData("Studio Esempio", "YOUR-LICENSE-KEY")
        Modello.Open(PathModelli & "\Allegato 13 Mod. INTRA-1 Sexies.pdf", "")

        FontId = Modello.AddFont("Lucida Console", False, False, False, False, fontCharset.DEFAULT_CHARSET)
        Modello.UseFont(FontId, 8)
        ' INIZIO

        'FRECCIA
        '1 DETTAGLIO
        ' NON COMPILARE Dato(0)

        ' 2 ANTE 1 POST 2

        Riga = 155
        ' Every position is a fixed point on this template. If the PDF layout changes, all of them
        ' must be measured again.
        Modello.ShowTextAt(239, Riga, Dato(1))
        Modello.ShowTextAt(254, Riga, Dato(2))
        ' 5

        'INOLTRANTE COMPILA FRECCIA
        Modello.ShowTextAt(340, Riga, Dato(3))
        Modello.ShowTextAt(409, Riga, Dato(4))
        Modello.ShowTextAt(424, Riga, Dato(5))


        ' 6 A  7 A   8 A   9 B   10 B  11 B  12 C  13  C  14 C 15 D  16 D N 16

        Colonna = 521

        ' Columns Dato(6) to Dato(12) step 13 points, from x 521 to 599. Dato(13) to Dato(16) step
        ' 14, from 613 to 655.
        Modello.ShowTextAt(Colonna, Riga, Dato(6))
        Colonna = Colonna + 13
        Modello.ShowTextAt(Colonna, Riga, Dato(7))
        Colonna = Colonna + 13
        Modello.ShowTextAt(Colonna, Riga, Dato(8))
        Colonna = Colonna + 13
        Modello.ShowTextAt(Colonna, Riga, Dato(9))
        Colonna = Colonna + 13
        Modello.ShowTextAt(Colonna, Riga, Dato(10))
        Colonna = Colonna + 13
        Modello.ShowTextAt(Colonna, Riga, Dato(11))
        Colonna = Colonna + 13
        Modello.ShowTextAt(Colonna, Riga, Dato(12))
        'A
        Colonna = Colonna + 14
        Modello.ShowTextAt(Colonna, Riga, Dato(13))
        Colonna = Colonna + 14
        Modello.ShowTextAt(Colonna, Riga, Dato(14))
        Colonna = Colonna + 14
        Modello.ShowTextAt(Colonna, Riga, Dato(15))
        Colonna = Colonna + 14
        Modello.ShowTextAt(Colonna, Riga, Dato(16))
        'B 

        Riga = 250
        ' The detail rows share the same six x columns. Rows sit at y 250, 270, 290, 310, 330,
        ' 351, 373, 396, 419 and 442. The gaps grow from 20 to 23 to follow the printed lines.
        Modello.ShowTextAt(272, Riga, Dato(17))
        Modello.ShowTextAt(306, Riga, Dato(18))
        Modello.ShowTextAt(328, Riga, Dato(19))

        Modello.ShowTextAt(422, Riga, Dato(20))


        Modello.ShowTextAt(476, Riga, Dato(21))
        Modello.ShowTextAt(508, Riga, Dato(22))

        ' RIGA 10
        Riga = Riga + 20
        Modello.ShowTextAt(272, Riga, Dato(23))
        Modello.ShowTextAt(306, Riga, Dato(24))
        Modello.ShowTextAt(328, Riga, Dato(25))

        Modello.ShowTextAt(422, Riga, Dato(26))
        Modello.ShowTextAt(476, Riga, Dato(27))
        Modello.ShowTextAt(508, Riga, Dato(28))
        ' RIGA 30
        Riga = Riga + 20
        Modello.ShowTextAt(272, Riga, Dato(29))
        Modello.ShowTextAt(306, Riga, Dato(30))
        Modello.ShowTextAt(328, Riga, Dato(31))

        Modello.ShowTextAt(422, Riga, Dato(32))
        Modello.ShowTextAt(476, Riga, Dato(33))
        Modello.ShowTextAt(508, Riga, Dato(34))
        ' RIGA 50
        Riga = Riga + 20
        Modello.ShowTextAt(272, Riga, Dato(35))
        Modello.ShowTextAt(306, Riga, Dato(36))

        Modello.ShowTextAt(328, Riga, Dato(37))

        Modello.ShowTextAt(422, Riga, Dato(38))
        Modello.ShowTextAt(476, Riga, Dato(39))
        Modello.ShowTextAt(508, Riga, Dato(40))
        ' RIGA  69

        Riga = Riga + 20
        Modello.ShowTextAt(272, Riga, Dato(41))
        Modello.ShowTextAt(306, Riga, Dato(42))
        Modello.ShowTextAt(328, Riga, Dato(43))

        Modello.ShowTextAt(422, Riga, Dato(44))
        Modello.ShowTextAt(476, Riga, Dato(45))
        Modello.ShowTextAt(508, Riga, Dato(46))

        ' RIGA 89
        Riga = Riga + 21
        Modello.ShowTextAt(272, Riga, Dato(47))
        Modello.ShowTextAt(306, Riga, Dato(48))
        Modello.ShowTextAt(328, Riga, Dato(49))

        Modello.ShowTextAt(422, Riga, Dato(50))
        Modello.ShowTextAt(476, Riga, Dato(51))
        Modello.ShowTextAt(508, Riga, Dato(52))

        ' RIGA 109
        Riga = Riga + 22
        Modello.ShowTextAt(272, Riga, Dato(53))
        Modello.ShowTextAt(306, Riga, Dato(54))
        Modello.ShowTextAt(328, Riga, Dato(55))

        Modello.ShowTextAt(422, Riga, Dato(56))
        Modello.ShowTextAt(476, Riga, Dato(57))
        Modello.ShowTextAt(508, Riga, Dato(58))
        ' RIGA 132
        Riga = Riga + 23
        Modello.ShowTextAt(272, Riga, Dato(59))
        Modello.ShowTextAt(306, Riga, Dato(60))
        Modello.ShowTextAt(328, Riga, Dato(61))

        Modello.ShowTextAt(422, Riga, Dato(62))
        Modello.ShowTextAt(476, Riga, Dato(63))
        Modello.ShowTextAt(508, Riga, Dato(64))
        ' RIGA 155
        Riga = Riga + 23
        Modello.ShowTextAt(272, Riga, Dato(65))
        Modello.ShowTextAt(306, Riga, Dato(66))
        Modello.ShowTextAt(328, Riga, Dato(67))

        Modello.ShowTextAt(422, Riga, Dato(68))
        Modello.ShowTextAt(476, Riga, Dato(69))
        Modello.ShowTextAt(508, Riga, Dato(70))
        ' RIGA 178

        Riga = Riga + 23
        Modello.ShowTextAt(272, Riga, Dato(71))
        Modello.ShowTextAt(306, Riga, Dato(72))
        Modello.ShowTextAt(328, Riga, Dato(73))

        Modello.ShowTextAt(422, Riga, Dato(74))
        Modello.ShowTextAt(476, Riga, Dato(75))
        Modello.ShowTextAt(508, Riga, Dato(76))

        SalvaFile(Modello)

        Exit Sub

errStampa:
        ' Unless the handler answers "N", execution resumes after the failing statement. A bad
        ' field is then left out and the rest of the form is still saved.
        If GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - CreaIntra1Allegato6", False) <> "N" Then
            Resume Next
        End If
        ' This is reached only when the handler answers "N". The sub ends without saving.
        Cursor.Current = Cursors.Default

    End Sub

End Class
