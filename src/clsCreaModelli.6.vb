Partial Public Class clsCreaModelli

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

End Class
