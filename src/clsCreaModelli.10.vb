Imports System.Windows.Forms
Imports PDFCreatorPilotLib

Partial Public Class clsCreaModelli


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

        ' Dato(17) is the first field of the first detail row; when it is Nothing or empty, no
        ' form is opened or saved.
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
        pdfapp.Open(PathModelli & "\" & "Allegato 9 Mod. INTRA-2 Quater.pdf")

        pdfFont = pdfapp.AddFont("Lucida Console", False, False, False, False, PDFCreatorPilotLib.fontCharset.DEFAULT_CHARSET)
        ' All x positions below assume this font at size 8.
        pdfapp.UseFont(pdfFont, 8)

        'RIGA 135
        Riga = 135
        ' Header fields Dato(1) to Dato(5) each have their own fixed x at y=135.
        pdfapp.ShowTextAt(240, 135, Dato(1))
        pdfapp.ShowTextAt(255, 135, Dato(2))
        pdfapp.ShowTextAt(342, 135, Dato(3))
        pdfapp.ShowTextAt(411, 135, Dato(4))
        pdfapp.ShowTextAt(425, 135, Dato(5))
        ' Dato(6) to Dato(16) step across: x=521, 534, ... 612 for Dato(13), then 15 apart: 627,
        ' 642, 657.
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
        ' Each detail row holds 11 fields, Dato(17+11k) to Dato(27+11k), at the same eleven x
        ' columns; ten rows end at Dato(126).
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

        ' Riga accumulates, so changing one step shifts every later row: 227, 248, 269, 290, 311.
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

        ' From the sixth row the step widens to 23: 334, 357, 380, 403, 426.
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

        Riga = Riga + 23
        ' Dato(130), the total, is a single value at y=449, under the fourth detail column.
        pdfapp.ShowTextAt(222, Riga, Dato(130))

        ' Reached also after resumed errors, so a file can be saved with some fields missing.
        SalvaFile(pdfapp)

        Exit Sub
errStampa:
        ' Any answer other than "N" resumes after the failing statement; "N" falls through, so
        ' nothing is saved.
        If GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - CreaIntra2Allegato4", False) <> "N" Then
            Resume Next
        End If

        ' Only reached when the handler does not resume.
        Cursor.Current = Cursors.Default

    End Sub

End Class
