Imports PDFCreatorPilotLib
Imports ADODB
Imports System.Windows.Forms
Imports ZallaFen.basGestioneErrore


Partial Public Class clsCreaModelli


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
    Public Sub CreaIntra2Allegato1(ByVal Dato() As String)

        On Error GoTo errStampa

        Dim FontId As Integer

        Dim Modello As New PDFDocument4Class

        ' The form is skipped only when both Dato(3) and Dato(6) are missing. One of them is
        ' enough to print it.
        If Dato(3) Is Nothing Then
            If Dato(6) Is Nothing Then
                Modello = Nothing
                Exit Sub
            End If
        End If
        ' Len of Nothing is 0, so this check catches both missing and empty values. It also covers
        ' a mix of the two, such as Dato(3) Nothing and Dato(6) empty.
        If Len(Dato(3)) = 0 Then
            If Len(Dato(6)) = 0 Then
                Modello = Nothing
                Exit Sub
            End If

        End If

        Modello.SetLicenseData("Studio Esempio", "YOUR-LICENSE-KEY")
        Modello.Open(PathModelli & "\Allegato 6 Mod. INTRA-2.pdf", "")

        FontId = Modello.AddFont("Lucida Console", False, False, False, False, fontCharset.DEFAULT_CHARSET)
        Modello.UseFont(FontId, 8)


        ' Dato(0) and Dato(27) are never drawn on this form.
        Modello.ShowTextAt(160, 152, Dato(1))
        Modello.ShowTextAt(170, 152, Dato(2))
        Modello.ShowTextAt(250, 152, Dato(3))
        Modello.ShowTextAt(260, 152, Dato(4))

        Modello.ShowTextAt(170, 175, Dato(5))
        Modello.ShowTextAt(240, 175, Dato(6))
        Modello.ShowTextAt(253, 175, Dato(7))

        Modello.ShowTextAt(128, 198, Dato(8))
        Modello.ShowTextAt(238, 198, Dato(9))
        Modello.ShowTextAt(346, 198, Dato(10))

        Modello.ShowTextAt(77, 253, Dato(11))
        Modello.ShowTextAt(77, 290, Dato(12))
        Modello.ShowTextAt(323, 290, Dato(13))
        Modello.ShowTextAt(77, 326, Dato(14))
        Modello.ShowTextAt(80, 356, Dato(15))
        Modello.ShowTextAt(325, 356, Dato(16))

        Modello.ShowTextAt(77, 421, Dato(17))
        Modello.ShowTextAt(77, 443, Dato(18))

        Modello.ShowTextAt(126, 509, Dato(19))
        Modello.ShowTextAt(200, 509, Dato(20))
        Modello.ShowTextAt(376, 509, Dato(21))
        Modello.ShowTextAt(450, 509, Dato(22))


        Modello.ShowTextAt(126, 562, Dato(23))
        Modello.ShowTextAt(200, 562, Dato(24))
        Modello.ShowTextAt(376, 562, Dato(25))
        Modello.ShowTextAt(450, 562, Dato(26))


        Modello.ShowTextAt(154, 639, Dato(28))
        ' Dato(29) is drawn near the top right of the page, at y 180, even though it is written
        ' last. Drawing order does not change where text lands.
        Modello.ShowTextAt(509, 180, Dato(29))

        SalvaFile(Modello)

        Exit Sub

errStampa:
        If GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - CreaIntra2Allegato1", False) <> "N" Then
            Resume Next
        End If
        Cursor.Current = Cursors.Default

    End Sub

End Class
