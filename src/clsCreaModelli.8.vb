Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports PDFCreatorPilotLib
Imports DllModelli2022.clsDatiConfig
Imports System.ComponentModel

Partial Public Class clsCreaModelli

    ''' <summary>
    ''' Dato holds one value per printed field and needs indices 1 to 177; index 0 is never read.
    ''' Fields 1 to 16 form the header. Each of the ten rows uses 16 fields starting at 17 + 16 *
    ''' (row - 1), so row 10 starts at 161. Field 177 is the total.
    ''' </summary>
    Public Sub CreaIntra2Allegato2(ByVal Dato() As String)
        ' Any runtime error jumps to errStampa, including an index past the end of a short Dato array.
        ' Depending on GestioneERRORE, execution either resumes at the next statement or ends the
        ' sub without saving.
        On Error GoTo errStampa
        Dim IndFont As Integer
        Dim pdf4 As New PDFDocument4

        'Con Periodicità e Mese progressivo Mese anno Riferimento dal e Riferimento al
        'Migliorato anche per ragione sociale piu lunga

        ' apre il documeno pdf
        If Dato(17) Is Nothing Then
            ' Dato(17) is the first row's country. When it is Nothing or empty, no template is
            ' opened and no file is saved.
            pdf4 = Nothing
            Exit Sub
        Else
            ' Len of an empty string is 0, so an empty first-row country also ends the sub here.
            If Len(Dato(17)) = 0 Then
                pdf4 = Nothing
                Exit Sub
            End If
        End If

        ' The license data is set before Open, so it is already in place when the template is
        ' loaded.
        pdf4.SetLicenseData("<LICENSE_NAME>", "<LICENSE_KEY>")

        ' The template file name is fixed. If the file is missing or cannot be opened, control
        ' goes to the error handler.
        pdf4.Open(PathModelli & "\Allegato 7 Mod. INTRA-2 Bis.pdf", "")
        ' AddFont returns the font index that UseFont takes. Size 8 then applies to every
        ' ShowTextAt call that follows. Lucida Console is monospaced, so each character takes the
        ' same width inside its box.
        IndFont = pdf4.AddFont("Lucida Console", False, False, False, False, fontCharset.fcDefault)
        pdf4.UseFont(IndFont, 8)

        'riga 0
        Dim base0 As Short = 150
        ' All header fields share y = 150. Only x changes from box to box.
        pdf4.ShowTextAt(253, base0, Dato(1))            'Periodicita
        pdf4.ShowTextAt(267, base0, Dato(2))            'progressivo Mese
        pdf4.ShowTextAt(347, base0, Dato(3))            'Anno
        pdf4.ShowTextAt(410, base0, Dato(4))            'dal
        pdf4.ShowTextAt(424, base0, Dato(5))            'Al
        ' The eleven header fields Dato(6) to Dato(16) are placed one per box. The first two steps
        ' are 11 and the rest are 13, giving x = 512, 523, 534, 547, 560, ..., 638. Changing one
        ' step shifts every later box.
        Dim x0 As Short = 512
        pdf4.ShowTextAt(x0, base0, Dato(6))
        x0 = x0 + 11
        pdf4.ShowTextAt(x0, base0, Dato(7))
        x0 = x0 + 11
        pdf4.ShowTextAt(x0, base0, Dato(8))
        x0 = x0 + 13
        pdf4.ShowTextAt(x0, base0, Dato(9))
        x0 = x0 + 13
        pdf4.ShowTextAt(x0, base0, Dato(10))
        x0 = x0 + 13
        pdf4.ShowTextAt(x0, base0, Dato(11))
        x0 = x0 + 13
        pdf4.ShowTextAt(x0, base0, Dato(12))
        x0 = x0 + 13
        pdf4.ShowTextAt(x0, base0, Dato(13))
        x0 = x0 + 13
        pdf4.ShowTextAt(x0, base0, Dato(14))
        x0 = x0 + 13
        pdf4.ShowTextAt(x0, base0, Dato(15))
        x0 = x0 + 13
        pdf4.ShowTextAt(x0, base0, Dato(16))

        'riga 1
        Dim base As Short = 244
        pdf4.ShowTextAt(37, base, Dato(17))            'paese
        pdf4.ShowTextAt(69, base, Dato(18))            'numero
        pdf4.ShowTextAt(100, base, Dato(19))            'progressivo

        pdf4.ShowTextAt(168, base, Dato(20))           'Solo Spedizioni
        pdf4.ShowTextAt(247, base, Dato(21))            'Partita iva
        pdf4.ShowTextAt(337, base, Dato(22))            'ammontare

        pdf4.ShowTextAt(362, base, Dato(23))            'riserva

        pdf4.ShowTextAt(395, base, Dato(24))           'rettifiche 1
        pdf4.ShowTextAt(457, base, Dato(25))           'rettifiche 2

        pdf4.ShowTextAt(493, base, Dato(26))            'Numero White List
        pdf4.ShowTextAt(563, base, Dato(27))            'imponibile non trasferito
        pdf4.ShowTextAt(646, base, Dato(28))            'imponibile trasferito

        pdf4.ShowTextAt(677, base, Dato(29))            'provv
        pdf4.ShowTextAt(715, base, Dato(30))            'provv modif.
        pdf4.ShowTextAt(741, base, Dato(31))            'Periodo
        pdf4.ShowTextAt(774, base, Dato(32))            'anno periodo

        'riga 2
        base = base + 20
        pdf4.ShowTextAt(37, base, Dato(33))            'paese
        pdf4.ShowTextAt(69, base, Dato(34))            'numero
        pdf4.ShowTextAt(100, base, Dato(35))            'progressivo

        pdf4.ShowTextAt(168, base, Dato(36))           'Solo Spedizioni
        pdf4.ShowTextAt(247, base, Dato(37))            'Partita iva
        pdf4.ShowTextAt(337, base, Dato(38))            'ammontare

        pdf4.ShowTextAt(362, base, Dato(39))            'riserva

        pdf4.ShowTextAt(395, base, Dato(40))           'rettifiche 1
        pdf4.ShowTextAt(457, base, Dato(41))           'rettifiche 2

        pdf4.ShowTextAt(493, base, Dato(42))            'Numero White List
        pdf4.ShowTextAt(563, base, Dato(43))            'imponibile non trasferito
        pdf4.ShowTextAt(646, base, Dato(44))            'imponibile trasferito

        pdf4.ShowTextAt(677, base, Dato(45))            'provv
        pdf4.ShowTextAt(715, base, Dato(46))            'provv modif.
        pdf4.ShowTextAt(741, base, Dato(47))            'Periodo
        pdf4.ShowTextAt(774, base, Dato(48))            'anno periodo

        'riga 3
        base = base + 20
        pdf4.ShowTextAt(37, base, Dato(49))            'paese
        pdf4.ShowTextAt(69, base, Dato(50))            'numero
        pdf4.ShowTextAt(100, base, Dato(51))            'progressivo

        pdf4.ShowTextAt(168, base, Dato(52))           'Solo Spedizioni
        pdf4.ShowTextAt(247, base, Dato(53))            'Partita iva
        pdf4.ShowTextAt(337, base, Dato(54))            'ammontare

        pdf4.ShowTextAt(362, base, Dato(55))            'riserva

        pdf4.ShowTextAt(395, base, Dato(56))           'rettifiche 1
        pdf4.ShowTextAt(457, base, Dato(57))           'rettifiche 2

        pdf4.ShowTextAt(493, base, Dato(58))            'Numero White List
        pdf4.ShowTextAt(563, base, Dato(59))            'imponibile non trasferito
        pdf4.ShowTextAt(646, base, Dato(60))            'imponibile trasferito

        pdf4.ShowTextAt(677, base, Dato(61))            'provv
        pdf4.ShowTextAt(715, base, Dato(62))            'provv modif.
        pdf4.ShowTextAt(741, base, Dato(63))            'Periodo
        pdf4.ShowTextAt(774, base, Dato(64))            'anno periodo

        'riga 4
        base = base + 20
        pdf4.ShowTextAt(37, base, Dato(65))            'paese
        pdf4.ShowTextAt(69, base, Dato(66))            'numero
        pdf4.ShowTextAt(100, base, Dato(67))            'progressivo

        pdf4.ShowTextAt(168, base, Dato(68))           'Solo Spedizioni
        pdf4.ShowTextAt(247, base, Dato(69))            'Partita iva
        pdf4.ShowTextAt(337, base, Dato(70))            'ammontare

        pdf4.ShowTextAt(362, base, Dato(71))            'riserva

        pdf4.ShowTextAt(395, base, Dato(72))           'rettifiche 1
        pdf4.ShowTextAt(457, base, Dato(73))           'rettifiche 2

        pdf4.ShowTextAt(493, base, Dato(74))            'Numero White List
        pdf4.ShowTextAt(563, base, Dato(75))            'imponibile non trasferito
        pdf4.ShowTextAt(646, base, Dato(76))            'imponibile trasferito

        pdf4.ShowTextAt(677, base, Dato(77))            'provv
        pdf4.ShowTextAt(715, base, Dato(78))            'provv modif.
        pdf4.ShowTextAt(741, base, Dato(79))            'Periodo
        pdf4.ShowTextAt(774, base, Dato(80))            'anno periodo

        'riga 5
        base = base + 20
        pdf4.ShowTextAt(37, base, Dato(81))            'paese
        pdf4.ShowTextAt(69, base, Dato(82))            'numero
        pdf4.ShowTextAt(100, base, Dato(83))            'progressivo

        pdf4.ShowTextAt(168, base, Dato(84))           'Solo Spedizioni
        pdf4.ShowTextAt(247, base, Dato(85))            'Partita iva
        pdf4.ShowTextAt(337, base, Dato(86))            'ammontare

        pdf4.ShowTextAt(362, base, Dato(87))            'riserva

        pdf4.ShowTextAt(395, base, Dato(88))           'rettifiche 1
        pdf4.ShowTextAt(457, base, Dato(89))           'rettifiche 2

        pdf4.ShowTextAt(493, base, Dato(90))            'Numero White List
        pdf4.ShowTextAt(563, base, Dato(91))            'imponibile non trasferito
        pdf4.ShowTextAt(646, base, Dato(92))            'imponibile trasferito

        pdf4.ShowTextAt(677, base, Dato(93))            'provv
        pdf4.ShowTextAt(715, base, Dato(94))            'provv modif.
        pdf4.ShowTextAt(741, base, Dato(95))            'Periodo
        pdf4.ShowTextAt(774, base, Dato(96))            'anno periodo

        'riga 6
        base = base + 20
        pdf4.ShowTextAt(37, base, Dato(97))            'paese
        pdf4.ShowTextAt(69, base, Dato(98))            'numero
        pdf4.ShowTextAt(100, base, Dato(99))            'progressivo

        pdf4.ShowTextAt(168, base, Dato(100))           'Solo Spedizioni
        pdf4.ShowTextAt(247, base, Dato(101))            'Partita iva
        pdf4.ShowTextAt(337, base, Dato(102))            'ammontare

        pdf4.ShowTextAt(362, base, Dato(103))            'riserva

        pdf4.ShowTextAt(395, base, Dato(104))           'rettifiche 1
        pdf4.ShowTextAt(457, base, Dato(105))           'rettifiche 2

        pdf4.ShowTextAt(493, base, Dato(106))            'Numero White List
        pdf4.ShowTextAt(563, base, Dato(107))            'imponibile non trasferito
        pdf4.ShowTextAt(646, base, Dato(108))            'imponibile trasferito

        pdf4.ShowTextAt(677, base, Dato(109))            'provv
        pdf4.ShowTextAt(715, base, Dato(110))            'provv modif.
        pdf4.ShowTextAt(741, base, Dato(111))            'Periodo
        pdf4.ShowTextAt(774, base, Dato(112))            'anno periodo

        'riga 7
        base = base + 20
        pdf4.ShowTextAt(37, base, Dato(113))            'paese
        pdf4.ShowTextAt(69, base, Dato(114))            'numero
        pdf4.ShowTextAt(100, base, Dato(115))            'progressivo

        pdf4.ShowTextAt(168, base, Dato(116))           'Solo Spedizioni
        pdf4.ShowTextAt(247, base, Dato(117))            'Partita iva
        pdf4.ShowTextAt(337, base, Dato(118))            'ammontare

        pdf4.ShowTextAt(362, base, Dato(119))            'riserva

        pdf4.ShowTextAt(395, base, Dato(120))           'rettifiche 1
        pdf4.ShowTextAt(457, base, Dato(121))           'rettifiche 2

        pdf4.ShowTextAt(493, base, Dato(122))            'Numero White List
        pdf4.ShowTextAt(563, base, Dato(123))            'imponibile non trasferito
        pdf4.ShowTextAt(646, base, Dato(124))            'imponibile trasferito

        pdf4.ShowTextAt(677, base, Dato(125))            'provv
        pdf4.ShowTextAt(715, base, Dato(126))            'provv modif.
        pdf4.ShowTextAt(741, base, Dato(127))            'Periodo
        pdf4.ShowTextAt(774, base, Dato(128))            'anno periodo

        'riga 8
        base = base + 20
        pdf4.ShowTextAt(37, base, Dato(129))            'paese
        pdf4.ShowTextAt(69, base, Dato(130))            'numero
        pdf4.ShowTextAt(100, base, Dato(131))            'progressivo

        pdf4.ShowTextAt(168, base, Dato(132))           'Solo Spedizioni
        pdf4.ShowTextAt(247, base, Dato(133))            'Partita iva
        pdf4.ShowTextAt(337, base, Dato(134))            'ammontare

        pdf4.ShowTextAt(362, base, Dato(135))            'riserva

        pdf4.ShowTextAt(395, base, Dato(136))           'rettifiche 1
        pdf4.ShowTextAt(457, base, Dato(137))           'rettifiche 2

        pdf4.ShowTextAt(493, base, Dato(138))            'Numero White List
        pdf4.ShowTextAt(563, base, Dato(139))            'imponibile non trasferito
        pdf4.ShowTextAt(646, base, Dato(140))            'imponibile trasferito

        pdf4.ShowTextAt(677, base, Dato(141))            'provv
        pdf4.ShowTextAt(715, base, Dato(142))            'provv modif.
        pdf4.ShowTextAt(741, base, Dato(143))            'Periodo
        pdf4.ShowTextAt(774, base, Dato(144))            'anno periodo

        'riga 9
        base = base + 20
        pdf4.ShowTextAt(37, base, Dato(145))            'paese
        pdf4.ShowTextAt(69, base, Dato(146))            'numero
        pdf4.ShowTextAt(100, base, Dato(147))            'progressivo

        pdf4.ShowTextAt(168, base, Dato(148))           'Solo Spedizioni
        pdf4.ShowTextAt(247, base, Dato(149))            'Partita iva
        pdf4.ShowTextAt(337, base, Dato(150))            'ammontare

        pdf4.ShowTextAt(362, base, Dato(151))            'riserva

        pdf4.ShowTextAt(395, base, Dato(152))           'rettifiche 1
        pdf4.ShowTextAt(457, base, Dato(153))           'rettifiche 2

        pdf4.ShowTextAt(493, base, Dato(154))            'Numero White List
        pdf4.ShowTextAt(563, base, Dato(155))            'imponibile non trasferito
        pdf4.ShowTextAt(646, base, Dato(156))            'imponibile trasferito

        pdf4.ShowTextAt(677, base, Dato(157))            'provv
        pdf4.ShowTextAt(715, base, Dato(158))            'provv modif.
        pdf4.ShowTextAt(741, base, Dato(159))            'Periodo
        pdf4.ShowTextAt(774, base, Dato(160))            'anno periodo

        'RiGa 10
        base = base + 20
        pdf4.ShowTextAt(37, base, Dato(161))
        pdf4.ShowTextAt(69, base, Dato(162))
        pdf4.ShowTextAt(100, base, Dato(163))
        pdf4.ShowTextAt(168, base, Dato(164))
        pdf4.ShowTextAt(247, base, Dato(165))
        pdf4.ShowTextAt(337, base, Dato(166))
        pdf4.ShowTextAt(362, base, Dato(167))
        pdf4.ShowTextAt(395, base, Dato(168))
        pdf4.ShowTextAt(457, base, Dato(169))
        pdf4.ShowTextAt(493, base, Dato(170))
        pdf4.ShowTextAt(563, base, Dato(171))
        pdf4.ShowTextAt(646, base, Dato(172))
        pdf4.ShowTextAt(677, base, Dato(173))
        pdf4.ShowTextAt(715, base, Dato(174))
        pdf4.ShowTextAt(741, base, Dato(175))
        pdf4.ShowTextAt(774, base, Dato(176))

        ' The total goes one step below row 10, at y = 444.
        base = base + 20
        ' This is printed at x 168, the same x as the 'Solo Spedizioni' column of the rows.
        pdf4.ShowTextAt(168, base, Dato(177))            'ammontare

        ' This is reached only when no error ended the sub, including when errors were skipped by
        ' Resume Next.
        SalvaFile(pdf4)
        Exit Sub
errStampa:

        ' Any answer other than "N" resumes after the failing statement, so only that field is
        ' lost and the file is still saved. "N" falls through and ends the sub without calling
        ' SalvaFile.
        If GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - CreaIntra2Allegato2", False) <> "N" Then
            Resume Next
        End If

        ' This runs only on the "N" path, where the sub stops after an error.
        Cursor.Current = Cursors.Default

    End Sub

End Class
