Imports System.Windows.Forms
Imports PDFCreatorPilotLib

Partial Public Class clsCreaModelli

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

End Class
