Imports ADODB
Imports System.Windows.Forms

Partial Public Class clsCreaModelli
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
End Class
