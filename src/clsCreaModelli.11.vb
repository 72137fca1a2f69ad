Option Strict Off
Option Explicit On

Imports PDFCreatorPilotLib
Imports ADODB
Imports System.IO
Partial Public Class clsCreaModelli

    ''' <summary>
    ''' Fills the annex template from Dato and saves it through SalvaFile. Dato is read from index 1
    ''' to 167, so its upper bound must be at least 167. Dato(0) is never read.
    ''' </summary>
    Public Sub CreaIntra2Allegato5(ByVal Dato() As String)
        ' Allegato 10 Mod. INTRA-2 Quinques
        On Error GoTo errGest

        Dim Pdf As New PDFCreatorPilotLib.PDFDocument4

        ' When Dato(17), the first cell of the first detail row, is Nothing or empty, the method
        ' returns before opening the template, so no file is saved and nothing is listed.
        If Dato(17) Is Nothing Then
            Pdf = Nothing
            Exit Sub
        End If

        If Len(Dato(17)) = 0 Then
            Pdf = Nothing
            Exit Sub
        End If


        Pdf.SetLicenseData("ZallaFen", "YOUR-LICENSE-KEY")

        ' The template must exist under this exact name in PathModelli, and PathModelli must be
        ' set before the call.
        Pdf.Open(PathModelli & "\" & "Allegato 10 Mod. INTRA-2 Quinques.pdf", "")

        ' Font 0 at size 8 applies to every following ShowTextAt on this document.
        Pdf.UseFont(0, 8)

        Dim Pos As Short

        ' Header row. Dato(1) to Dato(5) sit at fixed x positions on y = 144.
        Pos = 144
        Pdf.ShowTextAt(234.0#, Pos, Dato(1))
        Pdf.ShowTextAt(247.0#, Pos, Dato(2))
        Pdf.ShowTextAt(337.0#, Pos, Dato(3))
        Pdf.ShowTextAt(411.0#, Pos, Dato(4))
        Pdf.ShowTextAt(425.0#, Pos, Dato(5))

        Dim SpostaDX As Short

        ' Dato(6) to Dato(16) are single boxes. The first two steps are 13 and the rest are 15, so
        ' the positions are 527, 540, 553, 568, 583 and so on up to 673 for Dato(16).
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

        ' Ten detail rows 23 apart, with y = 244, 267 and so on up to 451. Row k (0 to 9) takes
        ' Dato(17 + 15k) to Dato(31 + 15k) in the same 15 x columns, so changing a column x means
        ' changing it in all ten blocks.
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

        ' Pos is now 474. Dato(167) goes in the eighth column (x 377), below the detail rows.
        Pos = Pos + 23
        Pdf.ShowTextAt(377.0#, Pos, Dato(167))


        ' Saving runs only when no error handler has ended the method earlier.
        Call SalvaFile(Pdf)
        Exit Sub
errGest:

        ' A result other than "N" resumes after the failing statement. On "N" the cursor is reset
        ' and the method ends without saving.
        If basGestioneErrore.GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - CreaIntra2Allegato5", False) <> "N" Then Resume Next
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Sub


    ''' <summary>
    ''' StrTmp must name an existing folder, and FrmL and frmProg must be set before this is called.
    ''' </summary>
    Private Sub SalvaFile(ByVal FileP As PDFCreatorPilotLib.PDFDocument4)
        Dim StrTmp1 As String
        Dim x As New ListViewItem
        Dim SubItem1 As New ListViewItem.ListViewSubItem

        StrTmp1 = ""
        Try
            ' Now is converted with the current culture, and removing / \ : . and spaces leaves
            ' only digits. For example, "25/03/2024 14:05:09" becomes "25032024140509PDF00.pdf".
            ' Two saves in the same second get the same name.
            StrTmp1 = Now
            StrTmp1 = Replace(StrTmp1, "/", "")
            StrTmp1 = Replace(StrTmp1, "\", "")
            StrTmp1 = Replace(StrTmp1, ":", "")
            StrTmp1 = Replace(StrTmp1, ".", "")
            StrTmp1 = Replace(StrTmp1, " ", "")
            StrTmp1 = Trim(StrTmp1) & "PDF00.pdf"
            StrTmp1 = StrTmp & "\" & StrTmp1
            ' An existing file with that name is deleted first. If deletion fails, the message is
            ' shown and the save is still tried.
            If File.Exists(StrTmp1) = True Then
                Try
                    Kill(StrTmp1)
                Catch ex As Exception
                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                    MsgBox(ex.Message, MsgBoxStyle.Information, "SalvaFile")
                End Try
            End If

            FileP.SaveToFile(StrTmp1, False)
            x.Text = StrTmp1
            ' The count taken before the add gives 000 for the first item, then 001 and so on.
            ' Zero padding keeps the text sort in numeric order.
            SubItem1.Text = Format(FrmL.lstvLista.Items.Count, "000")
            x.SubItems.Add(SubItem1)
            FrmL.lstvLista.Items.Add(x)

            ' Blocks this thread until the saved file is visible on disk, then refreshes the
            ' progress form and waits one second.
            While File.Exists(StrTmp1) = False
            End While
            frmProg.Refresh()
            Threading.Thread.Sleep(1000)

        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Information, "SalvaFile")
        End Try

    End Sub

    ''' <summary>
    ''' Shows frmData modally and returns when it closes. Nothing is read back from it.
    ''' </summary>
    Private Sub ChiediData()

        Dim F As New frmData
        F.ShowDialog()

    End Sub




    ''' <summary>
    ''' Empties DatoS(Da) to DatoS(L - 1), so L is exclusive. Da = 17 with L = 168 clears 17 to 167.
    ''' When L &lt;= Da, nothing changes. An index out of range ends the loop silently, and the
    ''' cells already cleared stay empty. The caller's array changes because arrays are references.
    ''' </summary>
    Private Sub SvuotaCampi(ByVal DatoS() As String, ByVal Da As Short, ByVal L As Short)

        Try
            Dim I As Short
            For I = Da To L - 1
                DatoS(I) = ""
            Next

        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

        End Try

    End Sub

End Class
