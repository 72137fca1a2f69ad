' Fills five INTRA-2 annex PDF templates by opening each template under PathModelli, selecting an
' 8-point font and stamping strings from a caller-supplied array at fixed page coordinates, then
' passing the document to SalvaFile. Each method reads its array by position: first a header line,
' then a block of detail rows whose y grows by a fixed step from row to row, then one or two
' trailing values. A method returns without producing anything when its key slot is empty. For the
' Bis to Quinques annexes the key slot is Dato(17); for the first annex, both Dato(3) and Dato(6)
' must be empty. Runtime errors go through On Error to GestioneERRORE, whose answer decides
' whether drawing resumes at the next statement or the method ends before saving. Each method
' builds its own document object; beyond its array argument, it reads only PathModelli and calls
' SalvaFile and GestioneERRORE.
Option Strict Off
Option Explicit On

Imports PDFCreatorPilotLib
Imports ADODB
Imports System.Windows.Forms
Imports ZallaFen.basGestioneErrore
Imports System.Drawing.Printing
Imports DllModelli2022.clsDatiConfig
Imports System.ComponentModel
Imports System.IO

Partial Public Class clsCreaModelli

    ''' <summary>
    ''' Stamps Dato(1) to Dato(26), Dato(28) and Dato(29) onto the INTRA-2 annex template. Dato(0)
    ''' and Dato(27) are never read, so the array must hold at least 30 elements; otherwise the
    ''' first index past its end raises an error into errStampa. Output is created unless both
    ''' Dato(3) and Dato(6) are empty.
    ''' </summary>
    Public Sub CreaIntra2Allegato1(ByVal Dato() As String)

        ' Every runtime error below is handled in errStampa instead of reaching the caller,
        ' including an index past the end of Dato or a failure while opening or drawing on the
        ' template.
        On Error GoTo errStampa

        Dim FontId As Integer

        ' The document object is created before the emptiness checks, so an early exit still
        ' constructs it before dropping the reference.
        Dim Modello As New PDFDocument4Class

        ' Output is skipped only when both Dato(3) and Dato(6) are missing; one filled value in
        ' either slot is enough to print the whole form.
        If Dato(3) Is Nothing Then
            If Dato(6) Is Nothing Then
                ' No template has been opened yet at this point, so releasing the reference and
                ' leaving discards an empty document object.
                Modello = Nothing
                Exit Sub
            End If
        End If
        ' Len returns 0 for Nothing as well as for an empty string, so this pair catches every
        ' case the Nothing test above does. For example, an empty Dato(3) with Dato(6) set to
        ' Nothing exits here, while an empty Dato(3) with any non-empty Dato(6) goes on to print.
        If Len(Dato(3)) = 0 Then
            If Len(Dato(6)) = 0 Then
                Modello = Nothing
                Exit Sub
            End If

        End If

        ' License data is applied before the template is opened and before any font or drawing
        ' call.
        Modello.SetLicenseData("Studio Esempio", "YOUR-LICENSE-KEY")
        ' A backslash is inserted between PathModelli and the file name, so the file name must
        ' match the template stored in that folder exactly.
        Modello.Open(PathModelli & "\Allegato 6 Mod. INTRA-2.pdf", "")

        ' Lucida Console is monospaced, so every character takes the same width and values line up
        ' inside the fixed boxes of the form. Size 8 applies to all text drawn after UseFont.
        FontId = Modello.AddFont("Lucida Console", False, False, False, False, fontCharset.DEFAULT_CHARSET)
        Modello.UseFont(FontId, 8)


        ' Each block of values shares one y: 152 for Dato(1) to Dato(4), then 175, then 198, with
        ' later blocks using larger y values.
        Modello.ShowTextAt(160, 152, Dato(1))
        Modello.ShowTextAt(170, 152, Dato(2))
        ' Dato(3) and Dato(4) start only 10 units apart. At 8 points Lucida Console advances
        ' roughly 4.8 units per character, so a value longer than about two characters in Dato(3)
        ' reaches Dato(4)'s position.
        Modello.ShowTextAt(250, 152, Dato(3))
        Modello.ShowTextAt(260, 152, Dato(4))

        ' Dato(6), the second slot checked by the guard, prints here at x=240 next to Dato(5) and
        ' Dato(7).
        Modello.ShowTextAt(170, 175, Dato(5))
        Modello.ShowTextAt(240, 175, Dato(6))
        Modello.ShowTextAt(253, 175, Dato(7))

        Modello.ShowTextAt(128, 198, Dato(8))
        Modello.ShowTextAt(238, 198, Dato(9))
        Modello.ShowTextAt(346, 198, Dato(10))

        ' From y=253 to y=356 single long values sit at the left margin, x=77 or x=80. Dato(13)
        ' and Dato(16) form a second column near x=323 to 325 on the lines they share.
        Modello.ShowTextAt(77, 253, Dato(11))
        Modello.ShowTextAt(77, 290, Dato(12))
        Modello.ShowTextAt(323, 290, Dato(13))
        Modello.ShowTextAt(77, 326, Dato(14))
        Modello.ShowTextAt(80, 356, Dato(15))
        Modello.ShowTextAt(325, 356, Dato(16))

        Modello.ShowTextAt(77, 421, Dato(17))
        Modello.ShowTextAt(77, 443, Dato(18))

        ' Two parallel rows of four values use the same x positions 126, 200, 376 and 450:
        ' Dato(19) to Dato(22) at y=509 and Dato(23) to Dato(26) at y=562. Moving one column
        ' therefore means editing both rows.
        Modello.ShowTextAt(126, 509, Dato(19))
        Modello.ShowTextAt(200, 509, Dato(20))
        Modello.ShowTextAt(376, 509, Dato(21))
        Modello.ShowTextAt(450, 509, Dato(22))


        Modello.ShowTextAt(126, 562, Dato(23))
        Modello.ShowTextAt(200, 562, Dato(24))
        Modello.ShowTextAt(376, 562, Dato(25))
        Modello.ShowTextAt(450, 562, Dato(26))


        ' The index jumps from 26 to 28 here. Dato(29) returns to y=180 near the top blocks at
        ' x=509. Each ShowTextAt stands alone, so drawing order need not follow page order.
        Modello.ShowTextAt(154, 639, Dato(28))
        ' If the array has exactly 29 elements, this index raises an error. When the handler
        ' resumes, control moves on to SalvaFile, and the file is saved without this field.
        Modello.ShowTextAt(509, 180, Dato(29))

        ' The filled document is handed on as is. This call is reached when drawing finished
        ' without errors or when every error was resumed by the handler.
        SalvaFile(Modello)

        Exit Sub

errStampa:
        ' A result other than "N" resumes at the statement after the failing one, so the remaining
        ' fields are still drawn and SalvaFile still runs. An "N" result falls through to restore
        ' the default cursor, and the method ends without saving if the error came before
        ' SalvaFile.
        If GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - CreaIntra2Allegato1", False) <> "N" Then
            Resume Next
        End If
        ' Only the "N" path reaches this assignment; after Resume Next the cursor is left as it
        ' was.
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Stamps the INTRA-2 Bis annex: a header line from Dato(1) to Dato(16), ten detail rows of
    ''' sixteen values from Dato(17) to Dato(176), and Dato(177) below them. The array therefore
    ''' needs at least 178 elements.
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
            pdf4 = Nothing
            Exit Sub
        Else
            ' Dato(17) is the country slot of the first detail row. When it is missing or empty,
            ' the annex is treated as having no rows and no file is created. The Len test alone
            ' would cover both cases, since Len of Nothing is 0.
            If Len(Dato(17)) = 0 Then
                pdf4 = Nothing
                Exit Sub
            End If
        End If

        pdf4.SetLicenseData("<LICENSE_NAME>", "<LICENSE_KEY>")

        ' The template name is fixed and joined to PathModelli with a backslash; the font is added
        ' only after the template is open.
        pdf4.Open(PathModelli & "\Allegato 7 Mod. INTRA-2 Bis.pdf", "")
        IndFont = pdf4.AddFont("Lucida Console", False, False, False, False, fontCharset.fcDefault)
        pdf4.UseFont(IndFont, 8)

        'riga 0
        Dim base0 As Short = 150
        ' Header line at y=150: Dato(1) to Dato(5) use five fixed x positions, and the eleven
        ' boxes after them are placed by stepping x0.
        pdf4.ShowTextAt(253, base0, Dato(1))            'Periodicita
        pdf4.ShowTextAt(267, base0, Dato(2))            'progressivo Mese
        pdf4.ShowTextAt(347, base0, Dato(3))            'Anno
        pdf4.ShowTextAt(410, base0, Dato(4))            'dal
        pdf4.ShowTextAt(424, base0, Dato(5))            'Al
        ' x0 grows by 11 twice and then by 13 for each remaining box. That gives Dato(6) at 512,
        ' Dato(7) at 523, Dato(8) at 534, Dato(9) at 547, and so on up to Dato(16) at 638.
        ' Changing one step shifts every later box. Option Strict Off lets this Short be passed
        ' wherever the call expects another numeric type.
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
        ' Detail row k, for k from 0 to 9, sits at y = 244 + 20k and reads Dato(17 + 16k) to
        ' Dato(32 + 16k). For example, the fourth row (k = 3) is at y=304 and starts with
        ' Dato(65). Every row uses the same sixteen x positions, from 37 to 774.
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
        ' base is cumulative, so inserting or removing a row block shifts every row after it by
        ' 20. This second row is at y=264 and reads Dato(33) to Dato(48).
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
        ' Third row: y=284, Dato(49) to Dato(64).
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
        ' Fourth row: y=304, Dato(65) to Dato(80).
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
        ' Fifth row: y=324, Dato(81) to Dato(96).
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
        ' Sixth row: y=344, Dato(97) to Dato(112).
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
        ' Seventh row: y=364, Dato(113) to Dato(128).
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
        ' Eighth row: y=384, Dato(129) to Dato(144).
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
        ' Ninth row: y=404, Dato(145) to Dato(160).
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
        ' The tenth row, at y=424, uses the same sixteen columns as the rows above and reads
        ' Dato(161) to Dato(176).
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

        base = base + 20
        ' One more step of 20 puts Dato(177) alone at y=444, x=168, below the tenth row; nothing
        ' else is drawn on that line.
        pdf4.ShowTextAt(168, base, Dato(177))            'ammontare

        ' Only the two guard exits, or an "N" answer from the error handler before this point,
        ' keep the document from reaching SalvaFile.
        SalvaFile(pdf4)
        Exit Sub
errStampa:

        ' Same contract as in CreaIntra2Allegato1. A result other than "N" resumes after the
        ' failing statement and lets the rest of the form, and SalvaFile, run. "N" ends the method
        ' after resetting the cursor.
        If GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - CreaIntra2Allegato2", False) <> "N" Then
            Resume Next
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Stamps the INTRA-2 Ter annex: a header line Dato(1) to Dato(16), ten detail rows of twelve
    ''' values from Dato(17) to Dato(136), and two closing values Dato(137) and Dato(138). The array
    ''' needs at least 139 elements, and Dato(0) is not read.
    ''' </summary>
    Public Sub CreaIntra2Allegato3(ByVal Dato() As String)
        ' Errors go to ErroreGestito. The cursor is not touched on either path of that handler.
        On Error GoTo ErroreGestito
        Dim nfont As Integer
        Dim myPDFCreatorPilot As New PDFDocument4
        Dim YY As Short

        ' In these single-line Ifs, the colon joins the assignment and Exit Sub, and both run only
        ' when the condition holds. The second test alone would catch both cases, because Len of
        ' Nothing is 0.
        If Dato(17) Is Nothing Then myPDFCreatorPilot = Nothing : Exit Sub
        If Len(Dato(17)) = 0 Then myPDFCreatorPilot = Nothing : Exit Sub

        myPDFCreatorPilot.SetLicenseData("Licenziatario Esempio", "YOUR-LICENSE-KEY")
        myPDFCreatorPilot.Open(PathModelli & "\Allegato 8 Mod. INTRA-2 Ter.pdf", "")
        nfont = myPDFCreatorPilot.AddFont("Lucida Console", False, False, False, False, fontCharset.DEFAULT_CHARSET)
        myPDFCreatorPilot.UseFont(nfont, 8)



        ' Header line at y=139; the first five values use fixed x positions, and the rest step
        ' from xx.
        YY = 139

        myPDFCreatorPilot.ShowTextAt(231, YY, Dato(1)) 'Codice Fiscale Intermediario
        myPDFCreatorPilot.ShowTextAt(250, YY, Dato(2)) 'Impegno
        myPDFCreatorPilot.ShowTextAt(339, YY, Dato(3)) 'Data invio
        myPDFCreatorPilot.ShowTextAt(410, YY, Dato(4)) 'Sesso
        myPDFCreatorPilot.ShowTextAt(424, YY, Dato(5)) 'Tipo

        ' xx starts at 523 and grows by uneven steps of 11, 12, 16, 15, 15, 14, 14, 13, 12 and 14.
        ' That gives Dato(6) at 523, Dato(9) at 562 and Dato(16) at 659. Each step is the gap to
        ' the next box, so the steps cannot be reordered.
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

        ' Detail rows use twelve fixed x positions from 40 to 730. Row r, for r from 0 to 9, reads
        ' Dato(17 + 12r) to Dato(28 + 12r); this first row is at y=247.
        YY = 247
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

        ' YY is cumulative. The first six rows are 21 apart (247, 268, 289, 310, 331, 352) and the
        ' last four are 22 apart (374, 396, 418, 440), so changing an early increment moves every
        ' later row.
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

        ' Third row: y=289, Dato(41) to Dato(52).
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

        ' Fifth row: y=331, Dato(65) to Dato(76).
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

        ' From the seventh row on the step widens from 21 to 22, so this row prints at 352 + 22 =
        ' 374 and reads Dato(89) to Dato(100).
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

        ' Tenth row: y=440, Dato(125) to Dato(136).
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

        ' One more step of 22 after the tenth row gives y=462. Only Dato(137) and Dato(138) are
        ' printed there, under the two service columns at x=374 and x=405.
        YY += 22
        myPDFCreatorPilot.ShowTextAt(374, YY, Dato(137)) '1 Prestazione di servizi
        myPDFCreatorPilot.ShowTextAt(405, YY, Dato(138)) '2 Servizi elettronici

        ' SalvaFile runs first, and Exit Sub then keeps control from falling into ErroreGestito.
        SalvaFile(myPDFCreatorPilot) : Exit Sub

ErroreGestito:
        ' A result other than "N" resumes after the failing statement. Otherwise control reaches
        ' End Sub, and if the error came before SalvaFile the method ends without saving.
        If GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - CreaIntra2Allegato3", False) <> "N" Then Resume Next
    End Sub

    ''' <summary>
    ''' Writes Dato(1) to Dato(126) and the total Dato(130) onto the INTRA-2 Quater annex template and
    ''' saves it; Dato(0) is never read, so the array needs at least 131 elements.
    ''' </summary>
    Public Sub CreaIntra2Allegato4(ByVal Dato() As String)
        ' Any runtime error, including an index past the end of Dato, jumps to errStampa, where the
        ' handler may resume at the statement after the failing one.
        On Error GoTo errStampa

        Dim Riga As Short
        Dim Colonna As Short
        Dim pdfapp As New PDFCreatorPilotLib.PDFDocument4
        Dim pdfFont As Integer

        ' Same rule as the Bis and Ter annexes: an empty first country slot Dato(17) means no rows
        ' and no output.
        If Dato(17) Is Nothing Then
            pdfapp = Nothing
            Exit Sub
        Else
            If Len(Dato(17)) = 0 Then
                pdfapp = Nothing
                Exit Sub
            End If
        End If


        pdfapp.SetLicenseData("Example Licensee", "LICENSE-KEY-PLACEHOLDER")
        ' Open receives only the file name here, while the other methods pass a second, empty
        ' argument.
        pdfapp.Open(PathModelli & "\" & "Allegato 9 Mod. INTRA-2 Quater.pdf")

        pdfFont = pdfapp.AddFont("Lucida Console", False, False, False, False, PDFCreatorPilotLib.fontCharset.DEFAULT_CHARSET)
        pdfapp.UseFont(pdfFont, 8)

        'RIGA 135
        Riga = 135
        ' The header line and the first detail row pass the literal y values 135 and 227, not
        ' Riga. Changing Riga alone does not move them; only the rows after the first are computed
        ' from Riga.
        pdfapp.ShowTextAt(240, 135, Dato(1))
        pdfapp.ShowTextAt(255, 135, Dato(2))
        pdfapp.ShowTextAt(342, 135, Dato(3))
        pdfapp.ShowTextAt(411, 135, Dato(4))
        pdfapp.ShowTextAt(425, 135, Dato(5))
        ' Colonna steps 13 seven times and then 15 three times. Dato(6) lands at 521, Dato(13) at
        ' 521 + 7*13 = 612, Dato(14) at 627 and Dato(16) at 657.
        Colonna = 521
        pdfapp.ShowTextAt(Colonna, 135, Dato(6))
        Colonna = Colonna + 13
        pdfapp.ShowTextAt(Colonna, 135, Dato(7))
        Colonna = Colonna + 13
        pdfapp.ShowTextAt(Colonna, 135, Dato(8))
        Colonna = Colonna + 13
        pdfapp.ShowTextAt(Colonna, 135, Dato(9))
        Colonna = Colonna + 13
        pdfapp.ShowTextAt(Colonna, 135, Dato(10))
        Colonna = Colonna + 13
        pdfapp.ShowTextAt(Colonna, 135, Dato(11))
        Colonna = Colonna + 13
        pdfapp.ShowTextAt(Colonna, 135, Dato(12))
        Colonna = Colonna + 13
        pdfapp.ShowTextAt(Colonna, 135, Dato(13))
        Colonna = Colonna + 15
        pdfapp.ShowTextAt(Colonna, 135, Dato(14))
        Colonna = Colonna + 15
        pdfapp.ShowTextAt(Colonna, 135, Dato(15))
        Colonna = Colonna + 15
        pdfapp.ShowTextAt(Colonna, 135, Dato(16))

        'RIGA 227
        Riga = 227
        ' Detail rows have eleven columns at x = 40, 70, 129, 222, 290, 405, 480, 590, 660, 730
        ' and 786. Row r, for r from 0 to 9, reads Dato(17 + 11r) to Dato(27 + 11r).
        pdfapp.ShowTextAt(40, 227, Dato(17))
        pdfapp.ShowTextAt(70, 227, Dato(18))
        pdfapp.ShowTextAt(129, 227, Dato(19))
        pdfapp.ShowTextAt(222, 227, Dato(20))
        pdfapp.ShowTextAt(290, 227, Dato(21))
        pdfapp.ShowTextAt(405, 227, Dato(22))
        pdfapp.ShowTextAt(480, 227, Dato(23))
        pdfapp.ShowTextAt(590, 227, Dato(24))
        pdfapp.ShowTextAt(660, 227, Dato(25))
        pdfapp.ShowTextAt(730, 227, Dato(26))
        pdfapp.ShowTextAt(786, 227, Dato(27))

        ' Rows are 21 apart up to the fifth row at y=311, then 23 apart from the sixth row at
        ' y=334, reaching y=426 for the tenth.
        Riga = Riga + 21
        pdfapp.ShowTextAt(40, Riga, Dato(28))
        pdfapp.ShowTextAt(70, Riga, Dato(29))
        pdfapp.ShowTextAt(129, Riga, Dato(30))
        pdfapp.ShowTextAt(222, Riga, Dato(31))
        pdfapp.ShowTextAt(290, Riga, Dato(32))
        pdfapp.ShowTextAt(405, Riga, Dato(33))
        pdfapp.ShowTextAt(480, Riga, Dato(34))
        pdfapp.ShowTextAt(590, Riga, Dato(35))
        pdfapp.ShowTextAt(660, Riga, Dato(36))
        pdfapp.ShowTextAt(730, Riga, Dato(37))
        pdfapp.ShowTextAt(786, Riga, Dato(38))

        Riga = Riga + 21
        pdfapp.ShowTextAt(40, Riga, Dato(39))
        pdfapp.ShowTextAt(70, Riga, Dato(40))
        pdfapp.ShowTextAt(129, Riga, Dato(41))
        pdfapp.ShowTextAt(222, Riga, Dato(42))
        pdfapp.ShowTextAt(290, Riga, Dato(43))
        pdfapp.ShowTextAt(405, Riga, Dato(44))
        pdfapp.ShowTextAt(480, Riga, Dato(45))
        pdfapp.ShowTextAt(590, Riga, Dato(46))
        pdfapp.ShowTextAt(660, Riga, Dato(47))
        pdfapp.ShowTextAt(730, Riga, Dato(48))
        pdfapp.ShowTextAt(786, Riga, Dato(49))

        ' Fourth row: y=290, Dato(50) to Dato(60).
        Riga = Riga + 21
        pdfapp.ShowTextAt(40, Riga, Dato(50))
        pdfapp.ShowTextAt(70, Riga, Dato(51))
        pdfapp.ShowTextAt(129, Riga, Dato(52))
        pdfapp.ShowTextAt(222, Riga, Dato(53))
        pdfapp.ShowTextAt(290, Riga, Dato(54))
        pdfapp.ShowTextAt(405, Riga, Dato(55))
        pdfapp.ShowTextAt(480, Riga, Dato(56))
        pdfapp.ShowTextAt(590, Riga, Dato(57))
        pdfapp.ShowTextAt(660, Riga, Dato(58))
        pdfapp.ShowTextAt(730, Riga, Dato(59))
        pdfapp.ShowTextAt(786, Riga, Dato(60))

        Riga = Riga + 21
        pdfapp.ShowTextAt(40, Riga, Dato(61))
        pdfapp.ShowTextAt(70, Riga, Dato(62))
        pdfapp.ShowTextAt(129, Riga, Dato(63))
        pdfapp.ShowTextAt(222, Riga, Dato(64))
        pdfapp.ShowTextAt(290, Riga, Dato(65))
        pdfapp.ShowTextAt(405, Riga, Dato(66))
        pdfapp.ShowTextAt(480, Riga, Dato(67))
        pdfapp.ShowTextAt(590, Riga, Dato(68))
        pdfapp.ShowTextAt(660, Riga, Dato(69))
        pdfapp.ShowTextAt(730, Riga, Dato(70))
        pdfapp.ShowTextAt(786, Riga, Dato(71))

        ' The step widens to 23 here, so the sixth row prints at 311 + 23 = 334 with Dato(72) to
        ' Dato(82).
        Riga = Riga + 23
        pdfapp.ShowTextAt(40, Riga, Dato(72))
        pdfapp.ShowTextAt(70, Riga, Dato(73))
        pdfapp.ShowTextAt(129, Riga, Dato(74))
        pdfapp.ShowTextAt(222, Riga, Dato(75))
        pdfapp.ShowTextAt(290, Riga, Dato(76))
        pdfapp.ShowTextAt(405, Riga, Dato(77))
        pdfapp.ShowTextAt(480, Riga, Dato(78))
        pdfapp.ShowTextAt(590, Riga, Dato(79))
        pdfapp.ShowTextAt(660, Riga, Dato(80))
        pdfapp.ShowTextAt(730, Riga, Dato(81))
        pdfapp.ShowTextAt(786, Riga, Dato(82))

        Riga = Riga + 23
        pdfapp.ShowTextAt(40, Riga, Dato(83))
        pdfapp.ShowTextAt(70, Riga, Dato(84))
        pdfapp.ShowTextAt(129, Riga, Dato(85))
        pdfapp.ShowTextAt(222, Riga, Dato(86))
        pdfapp.ShowTextAt(290, Riga, Dato(87))
        pdfapp.ShowTextAt(405, Riga, Dato(88))
        pdfapp.ShowTextAt(480, Riga, Dato(89))
        pdfapp.ShowTextAt(590, Riga, Dato(90))
        pdfapp.ShowTextAt(660, Riga, Dato(91))
        pdfapp.ShowTextAt(730, Riga, Dato(92))
        pdfapp.ShowTextAt(786, Riga, Dato(93))

        Riga = Riga + 23
        pdfapp.ShowTextAt(40, Riga, Dato(94))
        pdfapp.ShowTextAt(70, Riga, Dato(95))
        pdfapp.ShowTextAt(129, Riga, Dato(96))
        pdfapp.ShowTextAt(222, Riga, Dato(97))
        pdfapp.ShowTextAt(290, Riga, Dato(98))
        pdfapp.ShowTextAt(405, Riga, Dato(99))
        pdfapp.ShowTextAt(480, Riga, Dato(100))
        pdfapp.ShowTextAt(590, Riga, Dato(101))
        pdfapp.ShowTextAt(660, Riga, Dato(102))
        pdfapp.ShowTextAt(730, Riga, Dato(103))
        pdfapp.ShowTextAt(786, Riga, Dato(104))

        Riga = Riga + 23
        pdfapp.ShowTextAt(40, Riga, Dato(105))
        pdfapp.ShowTextAt(70, Riga, Dato(106))
        pdfapp.ShowTextAt(129, Riga, Dato(107))
        pdfapp.ShowTextAt(222, Riga, Dato(108))
        pdfapp.ShowTextAt(290, Riga, Dato(109))
        pdfapp.ShowTextAt(405, Riga, Dato(110))
        pdfapp.ShowTextAt(480, Riga, Dato(111))
        pdfapp.ShowTextAt(590, Riga, Dato(112))
        pdfapp.ShowTextAt(660, Riga, Dato(113))
        pdfapp.ShowTextAt(730, Riga, Dato(114))
        pdfapp.ShowTextAt(786, Riga, Dato(115))

        ' Tenth row: y=426, Dato(116) to Dato(126).
        Riga = Riga + 23
        pdfapp.ShowTextAt(40, Riga, Dato(116))
        pdfapp.ShowTextAt(70, Riga, Dato(117))
        pdfapp.ShowTextAt(129, Riga, Dato(118))
        pdfapp.ShowTextAt(222, Riga, Dato(119))
        pdfapp.ShowTextAt(290, Riga, Dato(120))
        pdfapp.ShowTextAt(405, Riga, Dato(121))
        pdfapp.ShowTextAt(480, Riga, Dato(122))
        pdfapp.ShowTextAt(590, Riga, Dato(123))
        pdfapp.ShowTextAt(660, Riga, Dato(124))
        pdfapp.ShowTextAt(730, Riga, Dato(125))
        pdfapp.ShowTextAt(786, Riga, Dato(126))

        ' One more step of 23 after the tenth row's y=426 gives the line used for the total.
        Riga = Riga + 23
        ' Dato(130), the total, is a single value at y=449, under the fourth detail column.
        pdfapp.ShowTextAt(222, Riga, Dato(130))

        ' Reached once all fields are drawn, or after errors that the handler chose to resume.
        SalvaFile(pdfapp)

        Exit Sub
errStampa:
        ' A result other than "N" resumes after the failing statement. "N" falls through to reset
        ' the cursor and ends without saving if the error came before SalvaFile.
        If GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - CreaIntra2Allegato4", False) <> "N" Then
            Resume Next
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Stamps the INTRA-2 Quinques annex: a header line Dato(1) to Dato(16), ten detail rows of
    ''' fifteen values from Dato(17) to Dato(166), and one closing value Dato(167). The array needs
    ''' at least 168 elements, and Dato(0) is not read.
    ''' </summary>
    Public Sub CreaIntra2Allegato5(ByVal Dato() As String)
        ' Allegato 10 Mod. INTRA-2 Quinques
        On Error GoTo errGest

        Dim Pdf As New PDFCreatorPilotLib.PDFDocument4

        ' Same rule as the other annexes with detail rows: an empty Dato(17), the first slot of
        ' the first row, means no output at all.
        If Dato(17) Is Nothing Then
            Pdf = Nothing
            Exit Sub
        End If

        If Len(Dato(17)) = 0 Then
            Pdf = Nothing
            Exit Sub
        End If


        Pdf.SetLicenseData("ZallaFen", "YOUR-LICENSE-KEY")

        Pdf.Open(PathModelli & "\" & "Allegato 10 Mod. INTRA-2 Quinques.pdf", "")

        ' No AddFont call comes first here. Font index 0 is selected directly at size 8, whereas
        ' the other methods use the index returned by AddFont.
        Pdf.UseFont(0, 8)

        Dim Pos As Short

        Pos = 144
        ' The # suffix makes these x values Double literals. Pos is a Short and is converted
        ' implicitly on each call, which Option Strict Off permits.
        Pdf.ShowTextAt(234.0#, Pos, Dato(1))
        Pdf.ShowTextAt(247.0#, Pos, Dato(2))
        Pdf.ShowTextAt(337.0#, Pos, Dato(3))
        Pdf.ShowTextAt(411.0#, Pos, Dato(4))
        Pdf.ShowTextAt(425.0#, Pos, Dato(5))

        Dim SpostaDX As Short

        ' SpostaDX steps 13 twice and then 15 eight times. That gives Dato(6) at 527, Dato(8) at
        ' 553, Dato(9) at 568 and Dato(16) at 673.
        SpostaDX = 527

        Pdf.ShowTextAt(SpostaDX, Pos, Dato(6))
        SpostaDX = SpostaDX + 13
        Pdf.ShowTextAt(SpostaDX, Pos, Dato(7))
        SpostaDX = SpostaDX + 13
        Pdf.ShowTextAt(SpostaDX, Pos, Dato(8))
        SpostaDX = SpostaDX + 15
        Pdf.ShowTextAt(SpostaDX, Pos, Dato(9))
        SpostaDX = SpostaDX + 15
        Pdf.ShowTextAt(SpostaDX, Pos, Dato(10))
        SpostaDX = SpostaDX + 15
        Pdf.ShowTextAt(SpostaDX, Pos, Dato(11))
        SpostaDX = SpostaDX + 15
        Pdf.ShowTextAt(SpostaDX, Pos, Dato(12))
        SpostaDX = SpostaDX + 15
        Pdf.ShowTextAt(SpostaDX, Pos, Dato(13))
        SpostaDX = SpostaDX + 15
        Pdf.ShowTextAt(SpostaDX, Pos, Dato(14))
        SpostaDX = SpostaDX + 15
        Pdf.ShowTextAt(SpostaDX, Pos, Dato(15))
        SpostaDX = SpostaDX + 15
        Pdf.ShowTextAt(SpostaDX, Pos, Dato(16))

        ' Detail rows have fifteen columns from x=30 to x=795. Row r, for r from 0 to 9, sits at y
        ' = 244 + 23r and reads Dato(17 + 15r) to Dato(31 + 15r).
        Pos = 244

        Pdf.ShowTextAt(30.0#, Pos, Dato(17))
        Pdf.ShowTextAt(69.0#, Pos, Dato(18))
        Pdf.ShowTextAt(113.0#, Pos, Dato(19))
        Pdf.ShowTextAt(151.0#, Pos, Dato(20))
        Pdf.ShowTextAt(221.0#, Pos, Dato(21))
        Pdf.ShowTextAt(265.0#, Pos, Dato(22))
        Pdf.ShowTextAt(298.0#, Pos, Dato(23))
        Pdf.ShowTextAt(377.0#, Pos, Dato(24))
        Pdf.ShowTextAt(449.0#, Pos, Dato(25))
        Pdf.ShowTextAt(524.0#, Pos, Dato(26))
        Pdf.ShowTextAt(586.0#, Pos, Dato(27))
        Pdf.ShowTextAt(649.0#, Pos, Dato(28))
        Pdf.ShowTextAt(694.0#, Pos, Dato(29))
        Pdf.ShowTextAt(749.0#, Pos, Dato(30))
        Pdf.ShowTextAt(795.0#, Pos, Dato(31))

        ' Pos is cumulative with a constant step of 23, so the tenth row lands at 244 + 9*23 =
        ' 451. This second row is at y=267.
        Pos = Pos + 23
        Pdf.ShowTextAt(30.0#, Pos, Dato(32))
        Pdf.ShowTextAt(69.0#, Pos, Dato(33))
        Pdf.ShowTextAt(113.0#, Pos, Dato(34))
        Pdf.ShowTextAt(151.0#, Pos, Dato(35))
        Pdf.ShowTextAt(221.0#, Pos, Dato(36))
        Pdf.ShowTextAt(265.0#, Pos, Dato(37))
        Pdf.ShowTextAt(298.0#, Pos, Dato(38))
        Pdf.ShowTextAt(377.0#, Pos, Dato(39))
        Pdf.ShowTextAt(449.0#, Pos, Dato(40))
        Pdf.ShowTextAt(524.0#, Pos, Dato(41))
        Pdf.ShowTextAt(586.0#, Pos, Dato(42))
        Pdf.ShowTextAt(649.0#, Pos, Dato(43))
        Pdf.ShowTextAt(694.0#, Pos, Dato(44))
        Pdf.ShowTextAt(749.0#, Pos, Dato(45))
        Pdf.ShowTextAt(795.0#, Pos, Dato(46))

        Pos = Pos + 23
        Pdf.ShowTextAt(30.0#, Pos, Dato(47))
        Pdf.ShowTextAt(69.0#, Pos, Dato(48))
        Pdf.ShowTextAt(113.0#, Pos, Dato(49))
        Pdf.ShowTextAt(151.0#, Pos, Dato(50))
        Pdf.ShowTextAt(221.0#, Pos, Dato(51))
        Pdf.ShowTextAt(265.0#, Pos, Dato(52))
        Pdf.ShowTextAt(298.0#, Pos, Dato(53))
        Pdf.ShowTextAt(377.0#, Pos, Dato(54))
        Pdf.ShowTextAt(449.0#, Pos, Dato(55))
        Pdf.ShowTextAt(524.0#, Pos, Dato(56))
        Pdf.ShowTextAt(586.0#, Pos, Dato(57))
        Pdf.ShowTextAt(649.0#, Pos, Dato(58))
        Pdf.ShowTextAt(694.0#, Pos, Dato(59))
        Pdf.ShowTextAt(749.0#, Pos, Dato(60))
        Pdf.ShowTextAt(795.0#, Pos, Dato(61))

        Pos = Pos + 23
        Pdf.ShowTextAt(30.0#, Pos, Dato(62))
        Pdf.ShowTextAt(69.0#, Pos, Dato(63))
        Pdf.ShowTextAt(113.0#, Pos, Dato(64))
        Pdf.ShowTextAt(151.0#, Pos, Dato(65))
        Pdf.ShowTextAt(221.0#, Pos, Dato(66))
        Pdf.ShowTextAt(265.0#, Pos, Dato(67))
        Pdf.ShowTextAt(298.0#, Pos, Dato(68))
        Pdf.ShowTextAt(377.0#, Pos, Dato(69))
        Pdf.ShowTextAt(449.0#, Pos, Dato(70))
        Pdf.ShowTextAt(524.0#, Pos, Dato(71))
        Pdf.ShowTextAt(586.0#, Pos, Dato(72))
        Pdf.ShowTextAt(649.0#, Pos, Dato(73))
        Pdf.ShowTextAt(694.0#, Pos, Dato(74))
        Pdf.ShowTextAt(749.0#, Pos, Dato(75))
        Pdf.ShowTextAt(795.0#, Pos, Dato(76))

        ' Fifth row: y=336, Dato(77) to Dato(91).
        Pos = Pos + 23
        Pdf.ShowTextAt(30.0#, Pos, Dato(77))
        Pdf.ShowTextAt(69.0#, Pos, Dato(78))
        Pdf.ShowTextAt(113.0#, Pos, Dato(79))
        Pdf.ShowTextAt(151.0#, Pos, Dato(80))
        Pdf.ShowTextAt(221.0#, Pos, Dato(81))
        Pdf.ShowTextAt(265.0#, Pos, Dato(82))
        Pdf.ShowTextAt(298.0#, Pos, Dato(83))
        Pdf.ShowTextAt(377.0#, Pos, Dato(84))
        Pdf.ShowTextAt(449.0#, Pos, Dato(85))
        Pdf.ShowTextAt(524.0#, Pos, Dato(86))
        Pdf.ShowTextAt(586.0#, Pos, Dato(87))
        Pdf.ShowTextAt(649.0#, Pos, Dato(88))
        Pdf.ShowTextAt(694.0#, Pos, Dato(89))
        Pdf.ShowTextAt(749.0#, Pos, Dato(90))
        Pdf.ShowTextAt(795.0#, Pos, Dato(91))

        Pos = Pos + 23
        Pdf.ShowTextAt(30.0#, Pos, Dato(92))
        Pdf.ShowTextAt(69.0#, Pos, Dato(93))
        Pdf.ShowTextAt(113.0#, Pos, Dato(94))
        Pdf.ShowTextAt(151.0#, Pos, Dato(95))
        Pdf.ShowTextAt(221.0#, Pos, Dato(96))
        Pdf.ShowTextAt(265.0#, Pos, Dato(97))
        Pdf.ShowTextAt(298.0#, Pos, Dato(98))
        Pdf.ShowTextAt(377.0#, Pos, Dato(99))
        Pdf.ShowTextAt(449.0#, Pos, Dato(100))
        Pdf.ShowTextAt(524.0#, Pos, Dato(101))
        Pdf.ShowTextAt(586.0#, Pos, Dato(102))
        Pdf.ShowTextAt(649.0#, Pos, Dato(103))
        Pdf.ShowTextAt(694.0#, Pos, Dato(104))
        Pdf.ShowTextAt(749.0#, Pos, Dato(105))
        Pdf.ShowTextAt(795.0#, Pos, Dato(106))

        Pos = Pos + 23
        Pdf.ShowTextAt(30.0#, Pos, Dato(107))
        Pdf.ShowTextAt(69.0#, Pos, Dato(108))
        Pdf.ShowTextAt(113.0#, Pos, Dato(109))
        Pdf.ShowTextAt(151.0#, Pos, Dato(110))
        Pdf.ShowTextAt(221.0#, Pos, Dato(111))
        Pdf.ShowTextAt(265.0#, Pos, Dato(112))
        Pdf.ShowTextAt(298.0#, Pos, Dato(113))
        Pdf.ShowTextAt(377.0#, Pos, Dato(114))
        Pdf.ShowTextAt(449.0#, Pos, Dato(115))
        Pdf.ShowTextAt(524.0#, Pos, Dato(116))
        Pdf.ShowTextAt(586.0#, Pos, Dato(117))
        Pdf.ShowTextAt(649.0#, Pos, Dato(118))
        Pdf.ShowTextAt(694.0#, Pos, Dato(119))
        Pdf.ShowTextAt(749.0#, Pos, Dato(120))
        Pdf.ShowTextAt(795.0#, Pos, Dato(121))

        ' Eighth row: y=405, Dato(122) to Dato(136).
        Pos = Pos + 23
        Pdf.ShowTextAt(30.0#, Pos, Dato(122))
        Pdf.ShowTextAt(69.0#, Pos, Dato(123))
        Pdf.ShowTextAt(113.0#, Pos, Dato(124))
        Pdf.ShowTextAt(151.0#, Pos, Dato(125))
        Pdf.ShowTextAt(221.0#, Pos, Dato(126))
        Pdf.ShowTextAt(265.0#, Pos, Dato(127))
        Pdf.ShowTextAt(298.0#, Pos, Dato(128))
        Pdf.ShowTextAt(377.0#, Pos, Dato(129))
        Pdf.ShowTextAt(449.0#, Pos, Dato(130))
        Pdf.ShowTextAt(524.0#, Pos, Dato(131))
        Pdf.ShowTextAt(586.0#, Pos, Dato(132))
        Pdf.ShowTextAt(649.0#, Pos, Dato(133))
        Pdf.ShowTextAt(694.0#, Pos, Dato(134))
        Pdf.ShowTextAt(749.0#, Pos, Dato(135))
        Pdf.ShowTextAt(795.0#, Pos, Dato(136))

        Pos = Pos + 23
        Pdf.ShowTextAt(30.0#, Pos, Dato(137))
        Pdf.ShowTextAt(69.0#, Pos, Dato(138))
        Pdf.ShowTextAt(113.0#, Pos, Dato(139))
        Pdf.ShowTextAt(151.0#, Pos, Dato(140))
        Pdf.ShowTextAt(221.0#, Pos, Dato(141))
        Pdf.ShowTextAt(265.0#, Pos, Dato(142))
        Pdf.ShowTextAt(298.0#, Pos, Dato(143))
        Pdf.ShowTextAt(377.0#, Pos, Dato(144))
        Pdf.ShowTextAt(449.0#, Pos, Dato(145))
        Pdf.ShowTextAt(524.0#, Pos, Dato(146))
        Pdf.ShowTextAt(586.0#, Pos, Dato(147))
        Pdf.ShowTextAt(649.0#, Pos, Dato(148))
        Pdf.ShowTextAt(694.0#, Pos, Dato(149))
        Pdf.ShowTextAt(749.0#, Pos, Dato(150))
        Pdf.ShowTextAt(795.0#, Pos, Dato(151))

        ' Tenth row: y=451, Dato(152) to Dato(166).
        Pos = Pos + 23
        Pdf.ShowTextAt(30.0#, Pos, Dato(152))
        Pdf.ShowTextAt(69.0#, Pos, Dato(153))
        Pdf.ShowTextAt(113.0#, Pos, Dato(154))
        Pdf.ShowTextAt(151.0#, Pos, Dato(155))
        Pdf.ShowTextAt(221.0#, Pos, Dato(156))
        Pdf.ShowTextAt(265.0#, Pos, Dato(157))
        Pdf.ShowTextAt(298.0#, Pos, Dato(158))
        Pdf.ShowTextAt(377.0#, Pos, Dato(159))
        Pdf.ShowTextAt(449.0#, Pos, Dato(160))
        Pdf.ShowTextAt(524.0#, Pos, Dato(161))
        Pdf.ShowTextAt(586.0#, Pos, Dato(162))
        Pdf.ShowTextAt(649.0#, Pos, Dato(163))
        Pdf.ShowTextAt(694.0#, Pos, Dato(164))
        Pdf.ShowTextAt(749.0#, Pos, Dato(165))
        Pdf.ShowTextAt(795.0#, Pos, Dato(166))

        ' One more step after the tenth row gives y=474. Only Dato(167) is drawn there, in the
        ' eighth column at x=377.
        Pos = Pos + 23
        Pdf.ShowTextAt(377.0#, Pos, Dato(167))


        ' Call is optional syntax; the filled document goes to SalvaFile the same way as in the
        ' other methods.
        Call SalvaFile(Pdf)
        Exit Sub
errGest:

        ' A result other than "N" resumes after the failing statement. "N" falls through to
        ' restore the default cursor, and the method ends without saving if the error came before
        ' SalvaFile.
        If basGestioneErrore.GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - CreaIntra2Allegato5", False) <> "N" Then Resume Next
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Sub

End Class
