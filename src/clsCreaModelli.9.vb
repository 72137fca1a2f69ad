Imports PDFCreatorPilotLib
Partial Public Class clsCreaModelli

    ''' <summary>
    ''' Dato needs indexes up to 138. Index 0 is not read, 1 to 16 are the header, 17 to 136 are ten
    ''' detail rows of 12 fields each (row n starts at 17 + 12 * (n - 1), so row 3 starts at 41),
    ''' and 137 and 138 fill the last line.
    ''' </summary>
    Public Sub CreaIntra2Allegato3(ByVal Dato() As String)
        ' Any error, including an index past the end of Dato, jumps to ErroreGestito. Unless
        ' GestioneERRORE returns "N", Resume Next continues after the failing statement, so one
        ' bad field is skipped and the rest are still stamped and saved.
        On Error GoTo ErroreGestito
        Dim nfont As Integer
        Dim myPDFCreatorPilot As New PDFDocument4
        Dim YY As Short

        ' Dato(17) is the first field of the first detail row. Without it no PDF is opened or
        ' saved and the method returns silently.
        If Dato(17) Is Nothing Then myPDFCreatorPilot = Nothing : Exit Sub
        If Len(Dato(17)) = 0 Then myPDFCreatorPilot = Nothing : Exit Sub

        myPDFCreatorPilot.SetLicenseData("Licenziatario Esempio", "YOUR-LICENSE-KEY")
        myPDFCreatorPilot.Open(PathModelli & "\Allegato 8 Mod. INTRA-2 Ter.pdf", "")
        ' A monospaced font at size 8 gives every character the same width. The fixed X positions
        ' rely on this to keep text inside the printed boxes.
        nfont = myPDFCreatorPilot.AddFont("Lucida Console", False, False, False, False, fontCharset.DEFAULT_CHARSET)
        myPDFCreatorPilot.UseFont(nfont, 8)



        ' The header row is printed at Y 139. Its first five fields use absolute X positions.
        YY = 139

        myPDFCreatorPilot.ShowTextAt(231, YY, Dato(1)) 'Codice Fiscale Intermediario
        myPDFCreatorPilot.ShowTextAt(250, YY, Dato(2)) 'Impegno
        myPDFCreatorPilot.ShowTextAt(339, YY, Dato(3)) 'Data invio
        myPDFCreatorPilot.ShowTextAt(410, YY, Dato(4)) 'Sesso
        myPDFCreatorPilot.ShowTextAt(424, YY, Dato(5)) 'Tipo

        ' From here on, header fields are placed by running offsets: 523, 534, 546, 562, 577, 592,
        ' 606, 620, 633, 645, 659. Changing one step moves every later field.
        Dim xx As Short = 523
        myPDFCreatorPilot.ShowTextAt(xx, YY, Dato(6)) 'Mese Dal
        xx += 11
        myPDFCreatorPilot.ShowTextAt(xx, YY, Dato(7)) 'Mese al
        xx += 12
        myPDFCreatorPilot.ShowTextAt(xx, YY, Dato(8)) 'Anno
        xx += 16
        myPDFCreatorPilot.ShowTextAt(xx, YY, Dato(9)) 'Partita
        xx += 15
        myPDFCreatorPilot.ShowTextAt(xx, YY, Dato(10)) 'Valuta
        xx += 15
        myPDFCreatorPilot.ShowTextAt(xx, YY, Dato(11)) 'Bis 1
        xx += 14
        myPDFCreatorPilot.ShowTextAt(xx, YY, Dato(12)) 'Bis 2
        xx += 14
        myPDFCreatorPilot.ShowTextAt(xx, YY, Dato(13)) 'Tot. Imponibile
        xx += 13
        myPDFCreatorPilot.ShowTextAt(xx, YY, Dato(14)) 'Vendita
        xx += 12
        myPDFCreatorPilot.ShowTextAt(xx, YY, Dato(15)) 'Tot. Imposta
        xx += 14
        myPDFCreatorPilot.ShowTextAt(xx, YY, Dato(16)) 'Protocollo

        ' Detail rows start at Y 247. The first six rows are 21 apart (247 to 352) and the last
        ' four are 22 apart (374 to 440), matching the spacing of the template.
        YY = 247
        ' Each detail row uses the same twelve X positions. Change them in every row together.
        myPDFCreatorPilot.ShowTextAt(40, YY, Dato(17)) 'Codice IVA Italia o Estero
        myPDFCreatorPilot.ShowTextAt(80, YY, Dato(18)) 'Paese
        myPDFCreatorPilot.ShowTextAt(129, YY, Dato(19)) 'Partita IVA estero
        myPDFCreatorPilot.ShowTextAt(172, YY, Dato(20)) 'Aliquota
        myPDFCreatorPilot.ShowTextAt(222, YY, Dato(21)) 'Natura
        myPDFCreatorPilot.ShowTextAt(290, YY, Dato(22)) 'Ammontare
        myPDFCreatorPilot.ShowTextAt(374, YY, Dato(23)) '1 Prestazione di servizi
        myPDFCreatorPilot.ShowTextAt(405, YY, Dato(24)) '2 Servizi elettronici
        myPDFCreatorPilot.ShowTextAt(500, YY, Dato(25)) 'Riferimento normativo
        myPDFCreatorPilot.ShowTextAt(601, YY, Dato(26)) 'Anno Comp
        myPDFCreatorPilot.ShowTextAt(660, YY, Dato(27)) 'Mese Comp
        myPDFCreatorPilot.ShowTextAt(730, YY, Dato(28)) 'Protocollo

        YY += 21
        myPDFCreatorPilot.ShowTextAt(40, YY, Dato(29)) 'Codice IVA Italia o Estero
        myPDFCreatorPilot.ShowTextAt(80, YY, Dato(30)) 'Paese
        myPDFCreatorPilot.ShowTextAt(129, YY, Dato(31)) 'Partita IVA estero
        myPDFCreatorPilot.ShowTextAt(172, YY, Dato(32)) 'Aliquota
        myPDFCreatorPilot.ShowTextAt(222, YY, Dato(33)) 'Natura
        myPDFCreatorPilot.ShowTextAt(290, YY, Dato(34)) 'Ammontare
        myPDFCreatorPilot.ShowTextAt(374, YY, Dato(35)) '1 Prestazione di servizi
        myPDFCreatorPilot.ShowTextAt(405, YY, Dato(36)) '2 Servizi elettronici
        myPDFCreatorPilot.ShowTextAt(500, YY, Dato(37)) 'Riferimento normativo
        myPDFCreatorPilot.ShowTextAt(601, YY, Dato(38)) 'Anno Comp
        myPDFCreatorPilot.ShowTextAt(660, YY, Dato(39)) 'Mese Comp
        myPDFCreatorPilot.ShowTextAt(730, YY, Dato(40)) 'Protocollo

        YY += 21
        myPDFCreatorPilot.ShowTextAt(40, YY, Dato(41)) 'Codice IVA Italia o Estero
        myPDFCreatorPilot.ShowTextAt(80, YY, Dato(42)) 'Paese
        myPDFCreatorPilot.ShowTextAt(129, YY, Dato(43)) 'Partita IVA estero
        myPDFCreatorPilot.ShowTextAt(172, YY, Dato(44)) 'Aliquota
        myPDFCreatorPilot.ShowTextAt(222, YY, Dato(45)) 'Natura
        myPDFCreatorPilot.ShowTextAt(290, YY, Dato(46)) 'Ammontare
        myPDFCreatorPilot.ShowTextAt(374, YY, Dato(47)) '1 Prestazione di servizi
        myPDFCreatorPilot.ShowTextAt(405, YY, Dato(48)) '2 Servizi elettronici
        myPDFCreatorPilot.ShowTextAt(500, YY, Dato(49)) 'Riferimento normativo
        myPDFCreatorPilot.ShowTextAt(601, YY, Dato(50)) 'Anno Comp
        myPDFCreatorPilot.ShowTextAt(660, YY, Dato(51)) 'Mese Comp
        myPDFCreatorPilot.ShowTextAt(730, YY, Dato(52)) 'Protocollo

        YY += 21
        myPDFCreatorPilot.ShowTextAt(40, YY, Dato(53)) 'Codice IVA Italia o Estero
        myPDFCreatorPilot.ShowTextAt(80, YY, Dato(54)) 'Paese
        myPDFCreatorPilot.ShowTextAt(129, YY, Dato(55)) 'Partita IVA estero
        myPDFCreatorPilot.ShowTextAt(172, YY, Dato(56)) 'Aliquota
        myPDFCreatorPilot.ShowTextAt(222, YY, Dato(57)) 'Natura
        myPDFCreatorPilot.ShowTextAt(290, YY, Dato(58)) 'Ammontare
        myPDFCreatorPilot.ShowTextAt(374, YY, Dato(59)) '1 Prestazione di servizi
        myPDFCreatorPilot.ShowTextAt(405, YY, Dato(60)) '2 Servizi elettronici
        myPDFCreatorPilot.ShowTextAt(500, YY, Dato(61)) 'Riferimento normativo
        myPDFCreatorPilot.ShowTextAt(601, YY, Dato(62)) 'Anno Comp
        myPDFCreatorPilot.ShowTextAt(660, YY, Dato(63)) 'Mese Comp
        myPDFCreatorPilot.ShowTextAt(730, YY, Dato(64)) 'Protocollo

        YY += 21
        myPDFCreatorPilot.ShowTextAt(40, YY, Dato(65)) 'Codice IVA Italia o Estero
        myPDFCreatorPilot.ShowTextAt(80, YY, Dato(66)) 'Paese
        myPDFCreatorPilot.ShowTextAt(129, YY, Dato(67)) 'Partita IVA estero
        myPDFCreatorPilot.ShowTextAt(172, YY, Dato(68)) 'Aliquota
        myPDFCreatorPilot.ShowTextAt(222, YY, Dato(69)) 'Natura
        myPDFCreatorPilot.ShowTextAt(290, YY, Dato(70)) 'Ammontare
        myPDFCreatorPilot.ShowTextAt(374, YY, Dato(71)) '1 Prestazione di servizi
        myPDFCreatorPilot.ShowTextAt(405, YY, Dato(72)) '2 Servizi elettronici
        myPDFCreatorPilot.ShowTextAt(500, YY, Dato(73)) 'Riferimento normativo
        myPDFCreatorPilot.ShowTextAt(601, YY, Dato(74)) 'Anno Comp
        myPDFCreatorPilot.ShowTextAt(660, YY, Dato(75)) 'Mese Comp
        myPDFCreatorPilot.ShowTextAt(730, YY, Dato(76)) 'Protocollo

        YY += 21
        myPDFCreatorPilot.ShowTextAt(40, YY, Dato(77)) 'Codice IVA Italia o Estero
        myPDFCreatorPilot.ShowTextAt(80, YY, Dato(78)) 'Paese
        myPDFCreatorPilot.ShowTextAt(129, YY, Dato(79)) 'Partita IVA estero
        myPDFCreatorPilot.ShowTextAt(172, YY, Dato(80)) 'Aliquota
        myPDFCreatorPilot.ShowTextAt(222, YY, Dato(81)) 'Natura
        myPDFCreatorPilot.ShowTextAt(290, YY, Dato(82)) 'Ammontare
        myPDFCreatorPilot.ShowTextAt(374, YY, Dato(83)) '1 Prestazione di servizi
        myPDFCreatorPilot.ShowTextAt(405, YY, Dato(84)) '2 Servizi elettronici
        myPDFCreatorPilot.ShowTextAt(500, YY, Dato(85)) 'Riferimento normativo
        myPDFCreatorPilot.ShowTextAt(601, YY, Dato(86)) 'Anno Comp
        myPDFCreatorPilot.ShowTextAt(660, YY, Dato(87)) 'Mese Comp
        myPDFCreatorPilot.ShowTextAt(730, YY, Dato(88)) 'Protocollo

        ' The step grows from 21 to 22 here. Keep it, or the lower rows drift off their boxes.
        YY += 22
        myPDFCreatorPilot.ShowTextAt(40, YY, Dato(89)) 'Codice IVA Italia o Estero
        myPDFCreatorPilot.ShowTextAt(80, YY, Dato(90)) 'Paese
        myPDFCreatorPilot.ShowTextAt(129, YY, Dato(91)) 'Partita IVA estero
        myPDFCreatorPilot.ShowTextAt(172, YY, Dato(92)) 'Aliquota
        myPDFCreatorPilot.ShowTextAt(222, YY, Dato(93)) 'Natura
        myPDFCreatorPilot.ShowTextAt(290, YY, Dato(94)) 'Ammontare
        myPDFCreatorPilot.ShowTextAt(374, YY, Dato(95)) '1 Prestazione di servizi
        myPDFCreatorPilot.ShowTextAt(405, YY, Dato(96)) '2 Servizi elettronici
        myPDFCreatorPilot.ShowTextAt(500, YY, Dato(97)) 'Riferimento normativo
        myPDFCreatorPilot.ShowTextAt(601, YY, Dato(98)) 'Anno Comp
        myPDFCreatorPilot.ShowTextAt(660, YY, Dato(99)) 'Mese Comp
        myPDFCreatorPilot.ShowTextAt(730, YY, Dato(100)) 'Protocollo

        YY += 22
        myPDFCreatorPilot.ShowTextAt(40, YY, Dato(101)) 'Codice IVA Italia o Estero
        myPDFCreatorPilot.ShowTextAt(80, YY, Dato(102)) 'Paese
        myPDFCreatorPilot.ShowTextAt(129, YY, Dato(103)) 'Partita IVA estero
        myPDFCreatorPilot.ShowTextAt(172, YY, Dato(104)) 'Aliquota
        myPDFCreatorPilot.ShowTextAt(222, YY, Dato(105)) 'Natura
        myPDFCreatorPilot.ShowTextAt(290, YY, Dato(106)) 'Ammontare
        myPDFCreatorPilot.ShowTextAt(374, YY, Dato(107)) '1 Prestazione di servizi
        myPDFCreatorPilot.ShowTextAt(405, YY, Dato(108)) '2 Servizi elettronici
        myPDFCreatorPilot.ShowTextAt(500, YY, Dato(109)) 'Riferimento normativo
        myPDFCreatorPilot.ShowTextAt(601, YY, Dato(110)) 'Anno Comp
        myPDFCreatorPilot.ShowTextAt(660, YY, Dato(111)) 'Mese Comp
        myPDFCreatorPilot.ShowTextAt(730, YY, Dato(112)) 'Protocollo

        YY += 22
        myPDFCreatorPilot.ShowTextAt(40, YY, Dato(113)) 'Codice IVA Italia o Estero
        myPDFCreatorPilot.ShowTextAt(80, YY, Dato(114)) 'Paese
        myPDFCreatorPilot.ShowTextAt(129, YY, Dato(115)) 'Partita IVA estero
        myPDFCreatorPilot.ShowTextAt(172, YY, Dato(116)) 'Aliquota
        myPDFCreatorPilot.ShowTextAt(222, YY, Dato(117)) 'Natura
        myPDFCreatorPilot.ShowTextAt(290, YY, Dato(118)) 'Ammontare
        myPDFCreatorPilot.ShowTextAt(374, YY, Dato(119)) '1 Prestazione di servizi
        myPDFCreatorPilot.ShowTextAt(405, YY, Dato(120)) '2 Servizi elettronici
        myPDFCreatorPilot.ShowTextAt(500, YY, Dato(121)) 'Riferimento normativo
        myPDFCreatorPilot.ShowTextAt(601, YY, Dato(122)) 'Anno Comp
        myPDFCreatorPilot.ShowTextAt(660, YY, Dato(123)) 'Mese Comp
        myPDFCreatorPilot.ShowTextAt(730, YY, Dato(124)) 'Protocollo

        YY += 22
        myPDFCreatorPilot.ShowTextAt(40, YY, Dato(125)) 'Codice IVA Italia o Estero
        myPDFCreatorPilot.ShowTextAt(80, YY, Dato(126)) 'Paese
        myPDFCreatorPilot.ShowTextAt(129, YY, Dato(127)) 'Partita IVA estero
        myPDFCreatorPilot.ShowTextAt(172, YY, Dato(128)) 'Aliquota
        myPDFCreatorPilot.ShowTextAt(222, YY, Dato(129)) 'Natura
        myPDFCreatorPilot.ShowTextAt(290, YY, Dato(130)) 'Ammontare
        myPDFCreatorPilot.ShowTextAt(374, YY, Dato(131)) '1 Prestazione di servizi
        myPDFCreatorPilot.ShowTextAt(405, YY, Dato(132)) '2 Servizi elettronici
        myPDFCreatorPilot.ShowTextAt(500, YY, Dato(133)) 'Riferimento normativo
        myPDFCreatorPilot.ShowTextAt(601, YY, Dato(134)) 'Anno Comp
        myPDFCreatorPilot.ShowTextAt(660, YY, Dato(135)) 'Mese Comp
        myPDFCreatorPilot.ShowTextAt(730, YY, Dato(136)) 'Protocollo

        ' The line at Y 462 only fills the two service columns, at the same X positions as the
        ' detail rows.
        YY += 22
        myPDFCreatorPilot.ShowTextAt(374, YY, Dato(137)) '1 Prestazione di servizi
        myPDFCreatorPilot.ShowTextAt(405, YY, Dato(138)) '2 Servizi elettronici

        ' Exit Sub keeps the success path from falling into the error handler after the file is
        ' saved.
        SalvaFile(myPDFCreatorPilot) : Exit Sub

ErroreGestito:
        ' The last argument and the "N" reply are the only controls over whether stamping goes on
        ' after an error.
        If GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - CreaIntra2Allegato3", False) <> "N" Then Resume Next
    End Sub
End Class
