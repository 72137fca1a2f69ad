' Prints one INTRA declaration, chosen by its ID, as a series of form pages. The frontispiece row
' is read first, its fields are laid into a fixed-slot string array, and its TIPO picks either the
' INTRA1 set (five detail tables) or the INTRA2 set (four detail tables). Each detail table is
' read in C01PROGRESSIVO order and its rows are packed ten to a page into a per-attachment array
' whose slots 1–16 hold the period and the eleven VAT digits. Each full page, and one closing page
' per table, goes to the matching CreaIntra method. The connection Base is opened by ApriDataBase
' at the start and closed at ESCI, while the progress form and wait cursor are kept up along the
' way.
Imports ADODB
Imports ZallaFen.basGestioneErrore
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.IO


Partial Public Class clsCreaModelli

    ''' <summary>
    ''' Returns the result of ControllaEsistenzaModelli for Path, and nothing later changes it, so
    ''' True means the model check passed, not that any page was printed. Idc is concatenated into
    ''' the WHERE clause of every query and is tested with IsNumeric before the first one.
    ''' ConnnessioneVista is only handed to ApriDataBase.
    ''' </summary>
    Public Function IniziaStampa(ByVal Path As String, ByVal Idc As String, ByVal ConnnessioneVista As String) As Boolean
        ' Any runtime error below, including one raised inside a called helper that does not
        ' handle it, jumps to ERR_Comando, where the user's answer decides whether to resume or
        ' stop.
        On Error GoTo ERR_Comando

        ' Each array is one page of one form, addressed from slot 1; slot 0 is never written. The
        ' upper bound is the last slot its page uses, e.g. 29 here for the reference number of the
        ' frontispiece.
        Dim Intra1Allegato1(29) As String
        ' INTRA1 layouts: slots 1–16 are the header, then ten fixed-width rows from 17, then the
        ' page total. BIS rows are 15 wide with the total in 167, TER 12 wide with sign in 137 and
        ' total in 138, QUATER 10 wide with the total in 117, QUINQUIES 14 wide with the total in
        ' 157, SEXSIES 6 wide with no total.
        Dim Intra1Allegato2(167) As String
        Dim Intra1Allegato3(167) As String
        Dim Intra1Allegato4(117) As String
        Dim Intra1Allegato5(157) As String
        Dim Intra1Allegato6(79) As String
        ' INTRA2 layouts: BIS rows are 16 wide with the total in 177, TER 12 wide with sign 137
        ' and total 138, QUATER 11 wide with rows ending at 126 and the total at 130, QUINQUIES 15
        ' wide with the total in 167.
        Dim Intra2Allegato2(177) As String
        Dim Intra2Allegato3(138) As String
        Dim Intra2Allegato4(130) As String
        Dim Intra2Allegato5(167) As String

        ' The list on FrmL is emptied and PDFPrincipale reset before anything else, so nothing
        ' from an earlier run stays in them while this one prints.
        FrmL.lstvLista.Items.Clear()
        PDFPrincipale = Nothing


        ' PathModelli and IDs are kept outside this method; they are set before ChiediData,
        ' ApriDataBase and the model check, which run in that order.
        PathModelli = Path
        IDs = Idc

        ' ChiediData runs before the connection is opened; slot 28 of the frontispiece later takes
        ' DataStampa.
        Call ChiediData()
        ' Opens Base, the connection every query below uses. It is closed at ESCI, which is why
        ' the early exits jump there instead of returning directly.
        Call ApriDataBase(ConnnessioneVista)

        ' A failed model check ends the run with False and no query is made.
        IniziaStampa = ControllaEsistenzaModelli(Path)

        If Not IniziaStampa Then GoTo ESCI
        ' A non-numeric Idc also ends the run, but with the True left by the model check. The test
        ' sits before the first query because Idc is pasted into each SQL string.
        If Not IsNumeric(Idc) Then GoTo ESCI

        ' One recordset variable is reused: each table gets a new forward-only, read-only
        ' recordset that is read once from start to end and closed before the next table is
        ' opened.
        Dim RsF As New ADODB.Recordset
        ' Intra1 holds the name of the chosen form set; the period and year strings carry
        ' frontispiece characters into the attachment headers.
        Dim Intra1 As String = ""
        Dim PeriodoMensile1 As String = ""
        Dim PeriodoMensile2 As String = ""
        Dim Anno3 As String = ""
        Dim Anno4 As String = ""
        Dim PeriodoTrimestrale As String = ""
        Dim AnnoTrim1 As String = ""
        Dim AnnoTrim2 As String = ""
        ' PartitaIVA(1) to (11) take one character each of the frontispiece VAT number; index 0 is
        ' unused. Mid returns an empty string past the end, so a short value leaves the tail
        ' empty: '12345' fills 1–5 and sets 6–11 to ''.
        Dim PartitaIVA(11) As String
        ' Contatore is the 1-based row position on the current page (1 to 10), IndiceInizio the
        ' first slot of that row, and Totale the running amount of the table being printed.
        Dim Contatore As Short = 1
        Dim IndiceInizio As Short = 0
        Dim Totale As Decimal = 0

        ' Cursor.Current is set again before each slow step below; Windows Forms can put it back
        ' to the default while messages are processed or the progress form repaints.
        Cursor.Current = Cursors.WaitCursor

        ' A new progress form is created for each call; it is shown before the first query and
        ' afterwards only refreshed between steps.
        frmProg = New frmProgresso

        frmProg.Show()
        frmProg.Refresh()

        ' Reads the frontispiece. When no row matches, Intra1 stays empty, the attachment arrays
        ' stay unfilled, and the Select below falls to the 'no data' message.
        RsF.Open("SELECT * FROM M_INTRA_FRONTESPIZIO WHERE ID=" & Idc & "", Base, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        If Not RsF.EOF Then

            ' The VAT number is split character by character once here, and the eleven pieces are
            ' copied into slots 6–16 of every attachment header.
            PartitaIVA(1) = Mid(RsF.Fields("PartitaIVA").Value, 1, 1)
            PartitaIVA(2) = Mid(RsF.Fields("PartitaIVA").Value, 2, 1)
            PartitaIVA(3) = Mid(RsF.Fields("PartitaIVA").Value, 3, 1)
            PartitaIVA(4) = Mid(RsF.Fields("PartitaIVA").Value, 4, 1)
            PartitaIVA(5) = Mid(RsF.Fields("PartitaIVA").Value, 5, 1)
            PartitaIVA(6) = Mid(RsF.Fields("PartitaIVA").Value, 6, 1)
            PartitaIVA(7) = Mid(RsF.Fields("PartitaIVA").Value, 7, 1)
            PartitaIVA(8) = Mid(RsF.Fields("PartitaIVA").Value, 8, 1)
            PartitaIVA(9) = Mid(RsF.Fields("PartitaIVA").Value, 9, 1)
            PartitaIVA(10) = Mid(RsF.Fields("PartitaIVA").Value, 10, 1)
            PartitaIVA(11) = Mid(RsF.Fields("PartitaIVA").Value, 11, 1)

            ' TIPO 'C' selects the INTRA1 forms and 'A' the INTRA2 forms. Any other value leaves
            ' Intra1 empty, which also ends in the 'no data' message.
            Select Case RsF.Fields("TIPO").Value
                Case "C"
                    Intra1 = "INTRA1"
                Case "A"
                    Intra1 = "INTRA2"
            End Select

            ' Monthly and quarterly periods use different slots. M puts both characters of PERIODO
            ' in 1–2 and the first two of anno in 3–4, clearing 5–7; T puts the second character
            ' of PERIODO in 5 and the year characters in 6–7, clearing 1–4. With PERIODO '03' and
            ' anno '24', M gives 1='0', 2='3', 3='2', 4='4'; T gives 5='3', 6='2', 7='4'. Any
            ' other value leaves slots 1–7 unset.
            Select Case RsF.Fields("PERIODICITA").Value
                Case "M"
                    ' PeriodoMensile1 and PeriodoMensile2 are reused by the monthly branch of
                    ' every attachment header, so they stay '' there when the frontispiece itself
                    ' is not monthly.
                    PeriodoMensile1 = Mid(RsF.Fields("PERIODO").Value, 1, 1)
                    PeriodoMensile2 = Mid(RsF.Fields("PERIODO").Value, 2, 1)

                    Anno3 = Mid(RsF.Fields("anno").Value, 1, 1)
                    Anno4 = Mid(RsF.Fields("anno").Value, 2, 1)

                    Intra1Allegato1(1) = PeriodoMensile1
                    Intra1Allegato1(2) = PeriodoMensile2

                    Intra1Allegato1(3) = Anno3
                    Intra1Allegato1(4) = Anno4

                    Intra1Allegato1(5) = ""
                    Intra1Allegato1(6) = ""
                    Intra1Allegato1(7) = ""

                Case "T"
                    PeriodoTrimestrale = Mid(RsF.Fields("PERIODO").Value, 2, 1)

                    AnnoTrim1 = Mid(RsF.Fields("anno").Value, 1, 1)
                    AnnoTrim2 = Mid(RsF.Fields("anno").Value, 2, 1)

                    Intra1Allegato1(1) = ""
                    Intra1Allegato1(2) = ""
                    Intra1Allegato1(3) = ""
                    Intra1Allegato1(4) = ""

                    Intra1Allegato1(5) = PeriodoTrimestrale
                    Intra1Allegato1(6) = AnnoTrim1
                    Intra1Allegato1(7) = AnnoTrim2

            End Select

            ' Only quarterly returns mark slots 8–10 from CONTENUTOELENCHI: '8' marks 8, '9' marks
            ' 9 and '0' marks 10. Another code leaves all three unset (Nothing), while the monthly
            ' branch below clears them to ''.
            If RsF.Fields("PERIODICITA").Value = "T" Then

                Select Case RsF.Fields("CONTENUTOELENCHI").Value
                    Case "0"
                        Intra1Allegato1(8) = ""
                        Intra1Allegato1(9) = ""
                        Intra1Allegato1(10) = "X"
                    Case "8"
                        Intra1Allegato1(8) = "X"
                        Intra1Allegato1(9) = ""
                        Intra1Allegato1(10) = ""
                    Case "9"
                        Intra1Allegato1(8) = ""
                        Intra1Allegato1(9) = "X"
                        Intra1Allegato1(10) = ""
                End Select

            Else

                Intra1Allegato1(8) = ""
                Intra1Allegato1(9) = ""
                Intra1Allegato1(10) = ""

            End If

            ' Slot 11 takes the whole VAT number as one string, alongside the per-character copy
            ' kept in PartitaIVA.
            Intra1Allegato1(11) = RsF.Fields("PartitaIVA").Value

            ' Persona equal to -1, the value VB gives True, sends RagioneSociale and NOME to slots
            ' 12–13 and clears 14; any other value puts RagioneSociale alone in 14 and clears
            ' 12–13.
            If RsF.Fields("Persona").Value = -1 Then

                Intra1Allegato1(12) = RsF.Fields("RagioneSociale").Value
                Intra1Allegato1(13) = RsF.Fields("NOME").Value
                Intra1Allegato1(14) = ""

            Else

                Intra1Allegato1(12) = ""
                Intra1Allegato1(13) = ""
                Intra1Allegato1(14) = RsF.Fields("RagioneSociale").Value

            End If

            ' Slots 15–16 are cleared first so each CASIPARTICOLARI code only has to set marks:
            ' '7' marks 15, '8' marks 16, '9' marks both, and any other code leaves both blank.
            Intra1Allegato1(15) = ""
            Intra1Allegato1(16) = ""

            Select Case RsF.Fields("CASIPARTICOLARI").Value
                Case "9"
                    Intra1Allegato1(15) = "X"
                    Intra1Allegato1(16) = "X"
                Case "7"
                    Intra1Allegato1(15) = "X"
                Case "8"
                    Intra1Allegato1(16) = "X"
            End Select

            ' The delegate VAT number goes into 17 only when it has at least one character;
            ' otherwise the slot stays ''.
            Intra1Allegato1(17) = ""

            If Len(RsF.Fields("DelegatoPartitaIVA").Value) > 0 Then
                Intra1Allegato1(17) = RsF.Fields("DelegatoPartitaIVA").Value
            End If

            ' The delegate name is copied without a length test, unlike the delegate VAT number
            ' above it.
            Intra1Allegato1(18) = RsF.Fields("DelegatoRagioneSociale").Value
            ' Slots 19–27 alternate row count and amount for sections 1 to 4, each amount
            ' formatted by FormatNumber with no decimals and grouping from the regional settings,
            ' e.g. 1234 becomes '1,234' or '1.234'. Section 5 has only its count, in slot 27.
            Intra1Allegato1(19) = RsF.Fields("NRIGHE1").Value
            Intra1Allegato1(20) = FormatNumber(RsF.Fields("AMMONTARERIGHE1").Value, 0)
            Intra1Allegato1(21) = RsF.Fields("NRIGHE2").Value
            Intra1Allegato1(22) = FormatNumber(RsF.Fields("AMMONTARERIGHE2").Value, 0)
            Intra1Allegato1(23) = RsF.Fields("NRIGHE3").Value
            Intra1Allegato1(24) = FormatNumber(RsF.Fields("AMMONTARERIGHE3").Value, 0)
            Intra1Allegato1(25) = RsF.Fields("NRIGHE4").Value
            Intra1Allegato1(26) = FormatNumber(RsF.Fields("AMMONTARERIGHE4").Value, 0)
            Intra1Allegato1(27) = RsF.Fields("NRIGHE5").Value
            ' Slot 28 takes DataStampa as it stands after ChiediData has run.
            Intra1Allegato1(28) = DataStampa
            Intra1Allegato1(29) = ""

            ' Slot 29 takes NRIFERIMENTO only when it is above zero; zero or a negative value
            ' leaves it ''.
            If RsF.Fields("NRIFERIMENTO").Value > 0 Then
                Intra1Allegato1(29) = RsF.Fields("NRIFERIMENTO").Value
            End If

        End If

        ' The frontispiece recordset is closed here on both paths, found or not, before the branch
        ' on the form set.
        RsF.Close()
        RsF = Nothing

        Cursor.Current = Cursors.WaitCursor

        frmProg.Refresh()
        ' Intra1 picks the form set. Both branches first print the frontispiece array, INTRA2
        ' reusing Intra1Allegato1 for its own frontispiece, then print their detail tables in a
        ' fixed order, each with its own array.
        Select Case Intra1
            Case "INTRA1"

                Cursor.Current = Cursors.WaitCursor

                frmProg.Refresh()

                ' The frontispiece is printed before any detail table is read.
                Call CreaIntra1Allegato1(Intra1Allegato1)
                ' Totale is reset before each table so every total covers only that table's rows.
                Totale = 0
                RsF = New ADODB.Recordset

                ' Rows arrive in C01PROGRESSIVO order, which is the order they fill the page
                ' slots.
                RsF.Open("SELECT * FROM M_INTRA_1_BIS WHERE ID=" & Idc & " ORDER BY C01PROGRESSIVO", Base, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                If Not RsF.EOF Then

                    ' The header comes from this table's first row: its PERIODICITA picks the
                    ' branch, the quarter character is taken from its own PERIODO, but the monthly
                    ' digits come from the frontispiece. Slots 4–5 take the first two characters
                    ' of this table's anno.
                    Select Case RsF.Fields("PERIODICITA").Value
                        Case "M"
                            Intra1Allegato2(1) = PeriodoMensile1
                            Intra1Allegato2(2) = PeriodoMensile2
                            Intra1Allegato2(3) = ""

                        Case "T"
                            Intra1Allegato2(1) = ""
                            Intra1Allegato2(2) = ""
                            Intra1Allegato2(3) = Mid(RsF.Fields("PERIODO").Value, 2, 1)
                    End Select

                    Intra1Allegato2(4) = Mid(RsF.Fields("anno").Value, 1, 1)
                    Intra1Allegato2(5) = Mid(RsF.Fields("anno").Value, 2, 1)
                    Intra1Allegato2(6) = PartitaIVA(1)
                    Intra1Allegato2(7) = PartitaIVA(2)
                    Intra1Allegato2(8) = PartitaIVA(3)
                    Intra1Allegato2(9) = PartitaIVA(4)
                    Intra1Allegato2(10) = PartitaIVA(5)
                    Intra1Allegato2(11) = PartitaIVA(6)
                    Intra1Allegato2(12) = PartitaIVA(7)
                    Intra1Allegato2(13) = PartitaIVA(8)
                    Intra1Allegato2(14) = PartitaIVA(9)
                    Intra1Allegato2(15) = PartitaIVA(10)
                    Intra1Allegato2(16) = PartitaIVA(11)

                    ' Header slots 1–16 are written once before the loop and never again; later
                    ' pages reuse them because SvuotaCampi is always called from slot 17.
                    Contatore = 1
                    Do While Not RsF.EOF

                        ' Row N of a page starts at 17 + (N − 1) × 15: row 1 at 17, row 2 at 32,
                        ' row 10 at 152, whose 15 slots end at 166, just before the total in 167.
                        ' The string case labels are compared numerically with the Short counter.
                        Select Case Contatore
                            Case "1"
                                IndiceInizio = 17
                            Case "2"
                                IndiceInizio = 32
                            Case "3"
                                IndiceInizio = 47
                            Case "4"
                                IndiceInizio = 62
                            Case "5"
                                IndiceInizio = 77
                            Case "6"
                                IndiceInizio = 92
                            Case "7"
                                IndiceInizio = 107
                            Case "8"
                                IndiceInizio = 122
                            Case "9"
                                IndiceInizio = 137
                            Case "10"
                                IndiceInizio = 152
                        End Select

                        Intra1Allegato2(IndiceInizio) = RsF.Fields("C01PROGRESSIVO").Value
                        Intra1Allegato2(IndiceInizio + 1) = RsF.Fields("C02STATO").Value
                        Intra1Allegato2(IndiceInizio + 2) = RsF.Fields("C03CODICEIVA").Value
                        ' The amount slot is cleared first, so a Null C04AMMONTAREEURO prints as
                        ' '' while a present one is formatted with no decimals.
                        Intra1Allegato2(IndiceInizio + 3) = ""

                        If Not IsDBNull(RsF.Fields("C04AMMONTAREEURO").Value) Then
                            Intra1Allegato2(IndiceInizio + 3) = FormatNumber(RsF.Fields("C04AMMONTAREEURO").Value, 0)
                        End If
                        Intra1Allegato2(IndiceInizio + 4) = RsF.Fields("C05NATURATRANSA").Value
                        Intra1Allegato2(IndiceInizio + 5) = RsF.Fields("C06NATURATRANSB").Value
                        Intra1Allegato2(IndiceInizio + 6) = RsF.Fields("C07NOMENCLATURA").Value
                        Intra1Allegato2(IndiceInizio + 7) = RsF.Fields("C08MASSANETTA").Value
                        Intra1Allegato2(IndiceInizio + 8) = RsF.Fields("C09UNITASUPPLEMENTARI").Value
                        Intra1Allegato2(IndiceInizio + 9) = RsF.Fields("C10VALSTATEURO").Value
                        Intra1Allegato2(IndiceInizio + 10) = RsF.Fields("C11CONCONS").Value
                        Intra1Allegato2(IndiceInizio + 11) = RsF.Fields("C12MODOTRASP").Value
                        Intra1Allegato2(IndiceInizio + 12) = RsF.Fields("C13PAESEDEST").Value
                        Intra1Allegato2(IndiceInizio + 13) = RsF.Fields("C14PROVORIG").Value
                        Intra1Allegato2(IndiceInizio + 14) = RsF.Fields("C15PAESEORIG").Value

                        ' Null amounts are left out of the running total as well as the printed
                        ' slot.
                        If Not IsDBNull(RsF.Fields("C04AMMONTAREEURO").Value) Then
                            Totale = Totale + RsF.Fields("C04AMMONTAREEURO").Value
                        End If

                        ' The tenth row completes a page. The total slot is left empty when
                        ' RecordCount reports more than ten records and holds the running total
                        ' otherwise; then Contatore returns to 1, the page is printed and its row
                        ' slots handed to SvuotaCampi before the next row is placed.
                        If Contatore = 10 Then
                            If RsF.RecordCount > Contatore Then
                                Intra1Allegato2(167) = ""
                            Else
                                Intra1Allegato2(167) = FormattaADestra(FormatNumber(Totale, 0), 13)
                            End If
                            Contatore = 1

                            Cursor.Current = Cursors.WaitCursor

                            Call CreaIntra1Allegato2(Intra1Allegato2)
                            ' SvuotaCampi starts at 17, the first row slot, so the header filled
                            ' before the loop carries over to the next page; the length passed is
                            ' the array's element count, 168 here.
                            Call SvuotaCampi(Intra1Allegato2, 17, Intra1Allegato2.Length)

                        Else
                            Contatore = Contatore + 1
                        End If

                        RsF.MoveNext()
                    Loop

                End If

                ' The recordset is closed before the closing page is printed, so no cursor stays
                ' open while the next table is set up.
                RsF.Close()
                RsF = Nothing

                Cursor.Current = Cursors.WaitCursor

                frmProg.Refresh()

                ' The closing page always carries the full table total in 167. It is printed even
                ' when the table is empty, with only slot 167 set, and when the row count is a
                ' multiple of ten: with 20 rows, two pages print in the loop and a third here
                ' after the second page's rows went to SvuotaCampi.
                Intra1Allegato2(167) = FormattaADestra(FormatNumber(Totale, 0), 13)

                Call CreaIntra1Allegato2(Intra1Allegato2)
                Totale = 0
                RsF = New ADODB.Recordset

                ' Next table of the INTRA1 set; Totale was reset just above, so its sum starts
                ' from zero.
                RsF.Open("SELECT * FROM M_INTRA_1_TER WHERE ID=" & Idc & " ORDER BY C01PROGRESSIVO", Base, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                If Not RsF.EOF Then

                    Select Case RsF.Fields("PERIODICITA").Value
                        Case "M"
                            Intra1Allegato3(1) = PeriodoMensile1
                            Intra1Allegato3(2) = PeriodoMensile2
                            Intra1Allegato3(3) = ""

                        Case "T"
                            Intra1Allegato3(1) = ""
                            Intra1Allegato3(2) = ""
                            Intra1Allegato3(3) = Mid(RsF.Fields("PERIODO").Value, 2, 1)
                    End Select

                    Intra1Allegato3(4) = Mid(RsF.Fields("anno").Value, 1, 1)
                    Intra1Allegato3(5) = Mid(RsF.Fields("anno").Value, 2, 1)
                    Intra1Allegato3(6) = PartitaIVA(1)
                    Intra1Allegato3(7) = PartitaIVA(2)
                    Intra1Allegato3(8) = PartitaIVA(3)
                    Intra1Allegato3(9) = PartitaIVA(4)
                    Intra1Allegato3(10) = PartitaIVA(5)
                    Intra1Allegato3(11) = PartitaIVA(6)
                    Intra1Allegato3(12) = PartitaIVA(7)
                    Intra1Allegato3(13) = PartitaIVA(8)
                    Intra1Allegato3(14) = PartitaIVA(9)
                    Intra1Allegato3(15) = PartitaIVA(10)
                    Intra1Allegato3(16) = PartitaIVA(11)

                    Contatore = 1
                    Do While Not RsF.EOF

                        ' Rows are 12 slots wide: row 1 at 17, row 2 at 29, row 10 at 125 ending
                        ' at 136, leaving 137 for the sign and 138 for the total.
                        Select Case Contatore
                            Case "1"
                                IndiceInizio = 17
                            Case "2"
                                IndiceInizio = 29
                            Case "3"
                                IndiceInizio = 41
                            Case "4"
                                IndiceInizio = 53
                            Case "5"
                                IndiceInizio = 65
                            Case "6"
                                IndiceInizio = 77
                            Case "7"
                                IndiceInizio = 89
                            Case "8"
                                IndiceInizio = 101
                            Case "9"
                                IndiceInizio = 113
                            Case "10"
                                IndiceInizio = 125
                        End Select
                        Intra1Allegato3(IndiceInizio) = RsF.Fields("C01PROGRESSIVO").Value
                        ' Each field goes through FormattaADestra with its own width, from 1 for
                        ' the sign and single-letter codes up to 12 for the VAT code and 13 for
                        ' amounts.
                        Intra1Allegato3(IndiceInizio + 1) = FormattaADestra(RsF.Fields("C02MESE").Value, 2)
                        Intra1Allegato3(IndiceInizio + 2) = FormattaADestra(RsF.Fields("C03TRIMESTRE").Value, 1)
                        Intra1Allegato3(IndiceInizio + 3) = FormattaADestra(RsF.Fields("C04ANNO").Value, 4)
                        Intra1Allegato3(IndiceInizio + 4) = FormattaADestra(RsF.Fields("C05STATO").Value, 2)
                        Intra1Allegato3(IndiceInizio + 5) = FormattaADestra(RsF.Fields("C06CODICEIVA").Value, 12)
                        Intra1Allegato3(IndiceInizio + 6) = FormattaADestra(RsF.Fields("C07SEGNO").Value, 1)
                        Intra1Allegato3(IndiceInizio + 7) = FormattaADestra(FormatNumber(RsF.Fields("C08AMMONTAREEURO").Value, 0), 13)
                        Intra1Allegato3(IndiceInizio + 8) = FormattaADestra(RsF.Fields("C09NATURATRANSA").Value, 1)
                        Intra1Allegato3(IndiceInizio + 9) = FormattaADestra(RsF.Fields("C10NATURATRANSB").Value, 1)
                        Intra1Allegato3(IndiceInizio + 10) = FormattaADestra(RsF.Fields("C11NOMENCLATURA").Value, 8)
                        Intra1Allegato3(IndiceInizio + 11) = FormattaADestra(RsF.Fields("C12VALSTATEURO").Value, 13)

                        ' C07SEGNO '-' subtracts the row amount and any other value adds it: rows
                        ' of 100 with '+' and 250 with '-' give Totale = −150.
                        If RsF.Fields("C07SEGNO").Value = "-" Then
                            Totale = Totale - RsF.Fields("C08AMMONTAREEURO").Value
                        Else
                            Totale = Totale + RsF.Fields("C08AMMONTAREEURO").Value
                        End If

                        If Contatore = 10 Then
                            If RsF.RecordCount > Contatore Then
                                Intra1Allegato3(138) = ""
                            Else
                                Intra1Allegato3(138) = FormattaADestra(FormatNumber(Totale, 0), 13)
                            End If
                            ' The sign slot follows the total slot: blank when the total is blank,
                            ' '-' when Totale is below zero, '+' otherwise, zero included.
                            If Len(Intra1Allegato3(138)) > 0 Then
                                If Totale < 0 Then
                                    Intra1Allegato3(137) = "-"
                                Else
                                    Intra1Allegato3(137) = "+"
                                End If
                            Else
                                Intra1Allegato3(137) = ""
                            End If

                            Contatore = 1
                            Cursor.Current = Cursors.WaitCursor

                            frmProg.Refresh()

                            Call CreaIntra1Allegato3(Intra1Allegato3)
                            Call SvuotaCampi(Intra1Allegato3, 17, Intra1Allegato3.Length)

                        Else
                            Contatore = Contatore + 1
                        End If

                        RsF.MoveNext()
                    Loop

                End If


                RsF.Close()
                RsF = Nothing

                Cursor.Current = Cursors.WaitCursor

                frmProg.Refresh()

                ' After the loop the sign and the total are both set, since the closing page
                ' carries the full table total; with Totale = −150, slot 137 gets '-'.
                If Totale < 0 Then
                    Intra1Allegato3(137) = "-"
                Else
                    Intra1Allegato3(137) = "+"
                End If
                Intra1Allegato3(138) = FormattaADestra(FormatNumber(Totale, 0), 13)

                Call CreaIntra1Allegato3(Intra1Allegato3)
                Totale = 0
                RsF = New ADODB.Recordset

                ' The quarter table starts from Totale = 0, set just after the previous closing
                ' page.
                RsF.Open("SELECT * FROM M_INTRA_1_QUATER WHERE ID=" & Idc & " ORDER BY C01PROGRESSIVO", Base, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                If Not RsF.EOF Then

                    Select Case RsF.Fields("PERIODICITA").Value
                        Case "M"
                            Intra1Allegato4(1) = PeriodoMensile1
                            Intra1Allegato4(2) = PeriodoMensile2
                            Intra1Allegato4(3) = ""

                        Case "T"
                            Intra1Allegato4(1) = ""
                            Intra1Allegato4(2) = ""
                            Intra1Allegato4(3) = Mid(RsF.Fields("PERIODO").Value, 2, 1)
                    End Select

                    Intra1Allegato4(4) = Mid(RsF.Fields("anno").Value, 1, 1)
                    Intra1Allegato4(5) = Mid(RsF.Fields("anno").Value, 2, 1)
                    Intra1Allegato4(6) = PartitaIVA(1)
                    Intra1Allegato4(7) = PartitaIVA(2)
                    Intra1Allegato4(8) = PartitaIVA(3)
                    Intra1Allegato4(9) = PartitaIVA(4)
                    Intra1Allegato4(10) = PartitaIVA(5)
                    Intra1Allegato4(11) = PartitaIVA(6)
                    Intra1Allegato4(12) = PartitaIVA(7)
                    Intra1Allegato4(13) = PartitaIVA(8)
                    Intra1Allegato4(14) = PartitaIVA(9)
                    Intra1Allegato4(15) = PartitaIVA(10)
                    Intra1Allegato4(16) = PartitaIVA(11)

                    Contatore = 1
                    Do While Not RsF.EOF

                        ' Rows are 10 slots wide: row 1 at 17, row 10 at 107 ending at 116, with
                        ' the total in 117.
                        Select Case Contatore
                            Case "1"
                                IndiceInizio = 17
                            Case "2"
                                IndiceInizio = 27
                            Case "3"
                                IndiceInizio = 37
                            Case "4"
                                IndiceInizio = 47
                            Case "5"
                                IndiceInizio = 57
                            Case "6"
                                IndiceInizio = 67
                            Case "7"
                                IndiceInizio = 77
                            Case "8"
                                IndiceInizio = 87
                            Case "9"
                                IndiceInizio = 97
                            Case "10"
                                IndiceInizio = 107
                        End Select
                        Intra1Allegato4(IndiceInizio) = RsF.Fields("C01PROGRESSIVO").Value
                        Intra1Allegato4(IndiceInizio + 1) = FormattaADestra(RsF.Fields("C02STATO").Value, 2)
                        Intra1Allegato4(IndiceInizio + 2) = FormattaADestra(RsF.Fields("C03CODICEIVA").Value, 12)
                        Intra1Allegato4(IndiceInizio + 3) = FormattaADestra(FormatNumber(RsF.Fields("C04AMMONTAREEURO").Value, 0), 13)
                        Intra1Allegato4(IndiceInizio + 4) = RsF.Fields("C05NUMEROFT").Value
                        ' A value IsDate accepts is printed in the short date format of the
                        ' current culture; anything else prints as ten spaces.
                        If IsDate(RsF.Fields("C06DATAFT").Value) Then
                            Intra1Allegato4(IndiceInizio + 5) = FormatDateTime(RsF.Fields("C06DATAFT").Value, DateFormat.ShortDate)
                        Else
                            Intra1Allegato4(IndiceInizio + 5) = Space(10)
                        End If
                        Intra1Allegato4(IndiceInizio + 6) = FormattaADestra(RsF.Fields("C07CODICESERVIZIO").Value, 6)
                        ' Only the first character of each mode field is kept, so 'AB' prints as
                        ' 'A'.
                        Intra1Allegato4(IndiceInizio + 7) = FormattaADestra(Mid(RsF.Fields("C08MODEROGAZIONE").Value, 1, 1), 1)
                        Intra1Allegato4(IndiceInizio + 8) = FormattaADestra(Mid(RsF.Fields("C09MODINCASSO").Value, 1, 1), 1)
                        Intra1Allegato4(IndiceInizio + 9) = FormattaADestra(RsF.Fields("C10PAESEPAG").Value, 2)

                        ' Every row adds its amount; this table has no sign field, so the total
                        ' only grows.
                        Totale = Totale + RsF.Fields("C04AMMONTAREEURO").Value

                        If Contatore = 10 Then
                            If RsF.RecordCount > Contatore Then
                                Intra1Allegato4(117) = ""
                            Else
                                Intra1Allegato4(117) = FormattaADestra(FormatNumber(Totale, 0), 13)
                            End If
                            Contatore = 1

                            Cursor.Current = Cursors.WaitCursor

                            frmProg.Refresh()

                            Call CreaIntra1Allegato4(Intra1Allegato4)
                            Call SvuotaCampi(Intra1Allegato4, 17, Intra1Allegato4.Length)

                        Else
                            Contatore = Contatore + 1
                        End If

                        RsF.MoveNext()
                    Loop

                End If

                RsF.Close()
                RsF = Nothing

                Cursor.Current = Cursors.WaitCursor

                frmProg.Refresh()

                ' The closing page of this table always carries the full total in 117, even when
                ' the loop printed none.
                Intra1Allegato4(117) = FormattaADestra(FormatNumber(Totale, 0), 13)

                Call CreaIntra1Allegato4(Intra1Allegato4)
                Totale = 0
                RsF = New ADODB.Recordset

                ' Totale was reset after the previous closing page, so this table's total starts
                ' from zero.
                RsF.Open("SELECT * FROM M_INTRA_1_QUINQUIES WHERE ID=" & Idc & " ORDER BY C01PROGRESSIVO", Base, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                If Not RsF.EOF Then

                    Select Case RsF.Fields("PERIODICITA").Value
                        Case "M"
                            Intra1Allegato5(1) = PeriodoMensile1
                            Intra1Allegato5(2) = PeriodoMensile2
                            Intra1Allegato5(3) = ""

                        Case "T"
                            Intra1Allegato5(1) = ""
                            Intra1Allegato5(2) = ""
                            Intra1Allegato5(3) = Mid(RsF.Fields("PERIODO").Value, 2, 1)
                    End Select

                    Intra1Allegato5(4) = Mid(RsF.Fields("anno").Value, 1, 1)
                    Intra1Allegato5(5) = Mid(RsF.Fields("anno").Value, 2, 1)
                    Intra1Allegato5(6) = PartitaIVA(1)
                    Intra1Allegato5(7) = PartitaIVA(2)
                    Intra1Allegato5(8) = PartitaIVA(3)
                    Intra1Allegato5(9) = PartitaIVA(4)
                    Intra1Allegato5(10) = PartitaIVA(5)
                    Intra1Allegato5(11) = PartitaIVA(6)
                    Intra1Allegato5(12) = PartitaIVA(7)
                    Intra1Allegato5(13) = PartitaIVA(8)
                    Intra1Allegato5(14) = PartitaIVA(9)
                    Intra1Allegato5(15) = PartitaIVA(10)
                    Intra1Allegato5(16) = PartitaIVA(11)

                    Contatore = 1
                    Do While Not RsF.EOF

                        ' Rows are 14 slots wide: row 1 at 17, row 10 at 143 ending at 156, with
                        ' the total in 157.
                        Select Case Contatore
                            Case "1"
                                IndiceInizio = 17
                            Case "2"
                                IndiceInizio = 31
                            Case "3"
                                IndiceInizio = 45
                            Case "4"
                                IndiceInizio = 59
                            Case "5"
                                IndiceInizio = 73
                            Case "6"
                                IndiceInizio = 87
                            Case "7"
                                IndiceInizio = 101
                            Case "8"
                                IndiceInizio = 115
                            Case "9"
                                IndiceInizio = 129
                            Case "10"
                                IndiceInizio = 143
                        End Select
                        Intra1Allegato5(IndiceInizio) = RsF.Fields("C01PROGRESSIVO").Value
                        ' Format with '000000' left-pads a numeric customs section with zeros,
                        ' e.g. 1234 becomes '001234', before FormattaADestra with width 6.
                        Intra1Allegato5(IndiceInizio + 1) = FormattaADestra(Format(RsF.Fields("C02SEZDOGANALE").Value, "000000"), 6)
                        Intra1Allegato5(IndiceInizio + 2) = FormattaADestra(RsF.Fields("C03ANNO").Value, 4)
                        Intra1Allegato5(IndiceInizio + 3) = FormattaADestra(RsF.Fields("C04PROTOCOLLO").Value, 8)
                        Intra1Allegato5(IndiceInizio + 4) = RsF.Fields("C05PROGSEZ3").Value
                        Intra1Allegato5(IndiceInizio + 5) = FormattaADestra(RsF.Fields("C06STATO").Value, 2)
                        Intra1Allegato5(IndiceInizio + 6) = FormattaADestra(RsF.Fields("C07CODICEIVA").Value, 12)
                        ' The amount is formatted by FormatNumber only, and its total in 157
                        ' likewise is not passed through FormattaADestra, unlike the tables above.
                        Intra1Allegato5(IndiceInizio + 7) = FormatNumber(RsF.Fields("C08AMMONTAREEURO").Value, 0)
                        Intra1Allegato5(IndiceInizio + 8) = RsF.Fields("C09NUMEROFT").Value

                        ' A value IsDate rejects prints as '' here, not as spaces as in the
                        ' previous table.
                        If IsDate(RsF.Fields("C10DATAFT").Value) Then
                            Intra1Allegato5(IndiceInizio + 9) = FormatDateTime(RsF.Fields("C10DATAFT").Value, DateFormat.ShortDate)
                        Else
                            Intra1Allegato5(IndiceInizio + 9) = ""
                        End If

                        Intra1Allegato5(IndiceInizio + 10) = FormattaADestra(RsF.Fields("C11CODICESERVIZIO").Value, 6)
                        Intra1Allegato5(IndiceInizio + 11) = FormattaADestra(Mid(RsF.Fields("C12MODEROGAZIONE").Value, 1, 1), 1)
                        Intra1Allegato5(IndiceInizio + 12) = FormattaADestra(Mid(RsF.Fields("C13MODINCASSO").Value, 1, 1), 1)
                        Intra1Allegato5(IndiceInizio + 13) = FormattaADestra(RsF.Fields("C14PAESEPAG").Value, 2)

                        Totale = Totale + RsF.Fields("C08AMMONTAREEURO").Value

                        If Contatore = 10 Then
                            If RsF.RecordCount > Contatore Then
                                Intra1Allegato5(157) = ""
                            Else
                                Intra1Allegato5(157) = FormatNumber(Totale, 0)
                            End If
                            Contatore = 1

                            Cursor.Current = Cursors.WaitCursor

                            frmProg.Refresh()

                            Call CreaIntra1Allegato5(Intra1Allegato5)
                            Call SvuotaCampi(Intra1Allegato5, 17, Intra1Allegato5.Length)

                        Else
                            Contatore = Contatore + 1
                        End If

                        RsF.MoveNext()
                    Loop

                End If

                RsF.Close()
                RsF = Nothing

                Cursor.Current = Cursors.WaitCursor

                frmProg.Refresh()

                ' The closing page carries the full total in 157, written as plain FormatNumber
                ' text.
                Intra1Allegato5(157) = FormatNumber(Totale, 0)

                Call CreaIntra1Allegato5(Intra1Allegato5)

                ' This last INTRA1 table has no total, so Totale is neither reset nor read from
                ' here on.
                RsF = New ADODB.Recordset

                RsF.Open("SELECT * FROM M_INTRA_1_SEXSIES WHERE ID=" & Idc & " ORDER BY C01PROGRESSIVO", Base, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                If Not RsF.EOF Then

                    Select Case RsF.Fields("PERIODICITA").Value
                        Case "M"
                            Intra1Allegato6(1) = PeriodoMensile1
                            Intra1Allegato6(2) = PeriodoMensile2
                            Intra1Allegato6(3) = ""

                        Case "T"
                            Intra1Allegato6(1) = ""
                            Intra1Allegato6(2) = ""
                            Intra1Allegato6(3) = Mid(RsF.Fields("PERIODO").Value, 2, 1)
                    End Select

                    Intra1Allegato6(4) = Mid(RsF.Fields("anno").Value, 1, 1)
                    Intra1Allegato6(5) = Mid(RsF.Fields("anno").Value, 2, 1)
                    Intra1Allegato6(6) = PartitaIVA(1)
                    Intra1Allegato6(7) = PartitaIVA(2)
                    Intra1Allegato6(8) = PartitaIVA(3)
                    Intra1Allegato6(9) = PartitaIVA(4)
                    Intra1Allegato6(10) = PartitaIVA(5)
                    Intra1Allegato6(11) = PartitaIVA(6)
                    Intra1Allegato6(12) = PartitaIVA(7)
                    Intra1Allegato6(13) = PartitaIVA(8)
                    Intra1Allegato6(14) = PartitaIVA(9)
                    Intra1Allegato6(15) = PartitaIVA(10)
                    Intra1Allegato6(16) = PartitaIVA(11)

                    ' Contatore is reset only when the table has rows; the loop below sits outside
                    ' this test but runs zero times on an empty table, so the counter is never
                    ' used unset.
                    Contatore = 1
                End If

                Do While Not RsF.EOF

                    ' Rows are 6 slots wide: row 1 at 17, row 10 at 71 ending at 76; slots 77–79
                    ' are not written here.
                    Select Case Contatore
                        Case "1"
                            IndiceInizio = 17
                        Case "2"
                            IndiceInizio = 23
                        Case "3"
                            IndiceInizio = 29
                        Case "4"
                            IndiceInizio = 35
                        Case "5"
                            IndiceInizio = 41
                        Case "6"
                            IndiceInizio = 47
                        Case "7"
                            IndiceInizio = 53
                        Case "8"
                            IndiceInizio = 59
                        Case "9"
                            IndiceInizio = 65
                        Case "10"
                            IndiceInizio = 71
                    End Select

                    Intra1Allegato6(IndiceInizio) = RsF.Fields("C01PROGRESSIVO").Value
                    Intra1Allegato6(IndiceInizio + 1) = RsF.Fields("C02STATO").Value
                    Intra1Allegato6(IndiceInizio + 2) = RsF.Fields("C03CODICEIVA").Value
                    Intra1Allegato6(IndiceInizio + 3) = ""
                    ' The operation type is cut to its first two characters and trimmed: 'AB123'
                    ' gives 'AB' and 'A ' gives 'A'. An empty value leaves the slot ''.
                    If Len(RsF.Fields("C04TIPOOPERAZIONE").Value) > 0 Then
                        Intra1Allegato6(IndiceInizio + 3) = Trim(Mid(RsF.Fields("C04TIPOOPERAZIONE").Value, 1, 2))
                    End If
                    Intra1Allegato6(IndiceInizio + 4) = RsF.Fields("C05STATO").Value
                    Intra1Allegato6(IndiceInizio + 5) = RsF.Fields("C06CODICEIVA").Value

                    ' A full page is printed with no total slot, then its row slots are handed to
                    ' SvuotaCampi and Contatore returns to 1.
                    If Contatore = 10 Then
                        Contatore = 1

                        Cursor.Current = Cursors.WaitCursor

                        frmProg.Refresh()

                        Call CreaIntra1Allegato6(Intra1Allegato6)
                        Call SvuotaCampi(Intra1Allegato6, 17, Intra1Allegato6.Length)

                    Else
                        Contatore = Contatore + 1
                    End If

                    RsF.MoveNext()
                Loop

                RsF.Close()
                RsF = Nothing

                ' The closing page is printed after the loop, even when the table had no rows and
                ' the array was never filled.
                Call CreaIntra1Allegato6(Intra1Allegato6)

            Case "INTRA2"

                Cursor.Current = Cursors.WaitCursor

                frmProg.Refresh()

                ' The INTRA2 frontispiece is printed from the same Intra1Allegato1 array built
                ' above, then the four INTRA2 detail tables follow.
                Call CreaIntra2Allegato1(Intra1Allegato1)
                Totale = 0
                RsF = New ADODB.Recordset

                RsF.Open("SELECT * FROM M_INTRA_2_BIS WHERE ID=" & Idc & " ORDER BY C01PROGRESSIVO", Base, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                If Not RsF.EOF Then

                    Select Case RsF.Fields("PERIODICITA").Value
                        Case "M"
                            Intra2Allegato2(1) = PeriodoMensile1
                            Intra2Allegato2(2) = PeriodoMensile2
                            Intra2Allegato2(3) = ""

                        Case "T"
                            Intra2Allegato2(1) = ""
                            Intra2Allegato2(2) = ""
                            Intra2Allegato2(3) = Mid(RsF.Fields("PERIODO").Value, 2, 1)
                    End Select

                    Intra2Allegato2(4) = Mid(RsF.Fields("anno").Value, 1, 1)
                    Intra2Allegato2(5) = Mid(RsF.Fields("anno").Value, 2, 1)
                    Intra2Allegato2(6) = PartitaIVA(1)
                    Intra2Allegato2(7) = PartitaIVA(2)
                    Intra2Allegato2(8) = PartitaIVA(3)
                    Intra2Allegato2(9) = PartitaIVA(4)
                    Intra2Allegato2(10) = PartitaIVA(5)
                    Intra2Allegato2(11) = PartitaIVA(6)
                    Intra2Allegato2(12) = PartitaIVA(7)
                    Intra2Allegato2(13) = PartitaIVA(8)
                    Intra2Allegato2(14) = PartitaIVA(9)
                    Intra2Allegato2(15) = PartitaIVA(10)
                    Intra2Allegato2(16) = PartitaIVA(11)
                    Contatore = 1
                    Do While Not RsF.EOF


                        ' Rows are 16 slots wide: row 1 at 17, row 10 at 161 ending at 176, with
                        ' the total in 177.
                        Select Case Contatore
                            Case "1"
                                IndiceInizio = 17
                            Case "2"
                                IndiceInizio = 33
                            Case "3"
                                IndiceInizio = 49
                            Case "4"
                                IndiceInizio = 65
                            Case "5"
                                IndiceInizio = 81
                            Case "6"
                                IndiceInizio = 97
                            Case "7"
                                IndiceInizio = 113
                            Case "8"
                                IndiceInizio = 129
                            Case "9"
                                IndiceInizio = 145
                            Case "10"
                                IndiceInizio = 161
                        End Select
                        Intra2Allegato2(IndiceInizio) = RsF.Fields("C01PROGRESSIVO").Value
                        ' Most fields go through FormattaADestra with widths of 1, 2, 8, 10 or 13;
                        ' C03CODICEIVA and C09MASSANETTA are copied as they stand.
                        Intra2Allegato2(IndiceInizio + 1) = FormattaADestra(RsF.Fields("C02STATO").Value, 2)
                        Intra2Allegato2(IndiceInizio + 2) = RsF.Fields("C03CODICEIVA").Value
                        Intra2Allegato2(IndiceInizio + 3) = FormattaADestra(FormatNumber(RsF.Fields("C04AMMONTAREEURO").Value, 0), 13)
                        Intra2Allegato2(IndiceInizio + 4) = FormattaADestra(RsF.Fields("C05AMMONTAREVALUTA").Value, 13)
                        Intra2Allegato2(IndiceInizio + 5) = FormattaADestra(RsF.Fields("C06NATURATRANSA").Value, 1)
                        Intra2Allegato2(IndiceInizio + 6) = FormattaADestra(RsF.Fields("C07NATURATRANSB").Value, 1)
                        Intra2Allegato2(IndiceInizio + 7) = FormattaADestra(RsF.Fields("C08NOMENCLATURA").Value, 8)
                        Intra2Allegato2(IndiceInizio + 8) = RsF.Fields("C09MASSANETTA").Value
                        Intra2Allegato2(IndiceInizio + 9) = FormattaADestra(RsF.Fields("C10UNITASUPPLEMENTARI").Value, 10)
                        Intra2Allegato2(IndiceInizio + 10) = FormattaADestra(RsF.Fields("C11VALSTATEURO").Value, 13)
                        Intra2Allegato2(IndiceInizio + 11) = FormattaADestra(RsF.Fields("C12CONCONS").Value, 1)
                        Intra2Allegato2(IndiceInizio + 12) = FormattaADestra(RsF.Fields("C13MODOTRASP").Value, 1)
                        Intra2Allegato2(IndiceInizio + 13) = FormattaADestra(RsF.Fields("C14PAESEPROV").Value, 2)
                        Intra2Allegato2(IndiceInizio + 14) = FormattaADestra(RsF.Fields("C15PROVORIG").Value, 2)
                        Intra2Allegato2(IndiceInizio + 15) = FormattaADestra(RsF.Fields("C16PROVDEST").Value, 2)

                        ' Each row's amount is added here with no sign test and no Null branch
                        ' around it.
                        Totale = Totale + RsF.Fields("C04AMMONTAREEURO").Value

                        If Contatore = 10 Then

                            If RsF.RecordCount > Contatore Then
                                Intra2Allegato2(177) = ""
                            Else
                                Intra2Allegato2(177) = FormattaADestra(FormatNumber(Totale, 0), 13)
                            End If

                            Contatore = 1
                            Cursor.Current = Cursors.WaitCursor

                            frmProg.Refresh()

                            Call CreaIntra2Allegato2(Intra2Allegato2)
                            Call SvuotaCampi(Intra2Allegato2, 17, Intra2Allegato2.Length)

                        Else
                            Contatore = Contatore + 1
                        End If

                        RsF.MoveNext()
                    Loop

                End If

                RsF.Close()
                RsF = Nothing

                Cursor.Current = Cursors.WaitCursor

                frmProg.Refresh()

                ' The closing page carries the full total in 177 and is printed whatever the row
                ' count.
                Intra2Allegato2(177) = FormattaADestra(FormatNumber(Totale, 0), 13)

                Call CreaIntra2Allegato2(Intra2Allegato2)

                Totale = 0
                RsF = New ADODB.Recordset

                RsF.Open("SELECT * FROM M_INTRA_2_TER WHERE ID=" & Idc & " ORDER BY C01PROGRESSIVO", Base, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                If Not RsF.EOF Then

                    Select Case RsF.Fields("PERIODICITA").Value
                        Case "M"
                            Intra2Allegato3(1) = PeriodoMensile1
                            Intra2Allegato3(2) = PeriodoMensile2
                            Intra2Allegato3(3) = ""

                        Case "T"
                            Intra2Allegato3(1) = ""
                            Intra2Allegato3(2) = ""
                            Intra2Allegato3(3) = Mid(RsF.Fields("PERIODO").Value, 2, 1)
                    End Select

                    Intra2Allegato3(4) = Mid(RsF.Fields("anno").Value, 1, 1)
                    Intra2Allegato3(5) = Mid(RsF.Fields("anno").Value, 2, 1)
                    Intra2Allegato3(6) = PartitaIVA(1)
                    Intra2Allegato3(7) = PartitaIVA(2)
                    Intra2Allegato3(8) = PartitaIVA(3)
                    Intra2Allegato3(9) = PartitaIVA(4)
                    Intra2Allegato3(10) = PartitaIVA(5)
                    Intra2Allegato3(11) = PartitaIVA(6)
                    Intra2Allegato3(12) = PartitaIVA(7)
                    Intra2Allegato3(13) = PartitaIVA(8)
                    Intra2Allegato3(14) = PartitaIVA(9)
                    Intra2Allegato3(15) = PartitaIVA(10)
                    Intra2Allegato3(16) = PartitaIVA(11)

                    Contatore = 1
                    Do While Not RsF.EOF

                        ' Same 12-slot layout as the INTRA1 TER form: row 10 at 125 ends at 136,
                        ' with sign in 137 and total in 138.
                        Select Case Contatore
                            Case "1"
                                IndiceInizio = 17
                            Case "2"
                                IndiceInizio = 29
                            Case "3"
                                IndiceInizio = 41
                            Case "4"
                                IndiceInizio = 53
                            Case "5"
                                IndiceInizio = 65
                            Case "6"
                                IndiceInizio = 77
                            Case "7"
                                IndiceInizio = 89
                            Case "8"
                                IndiceInizio = 101
                            Case "9"
                                IndiceInizio = 113
                            Case "10"
                                IndiceInizio = 125
                        End Select

                        Intra2Allegato3(IndiceInizio) = RsF.Fields("C01PROGRESSIVO").Value
                        Intra2Allegato3(IndiceInizio + 1) = FormattaADestra(RsF.Fields("C02MESE").Value, 2)
                        Intra2Allegato3(IndiceInizio + 2) = FormattaADestra(RsF.Fields("C03TRIMESTRE").Value, 1)
                        Intra2Allegato3(IndiceInizio + 3) = FormattaADestra(RsF.Fields("C04ANNO").Value, 4)
                        Intra2Allegato3(IndiceInizio + 4) = FormattaADestra(RsF.Fields("C05STATO").Value, 2)
                        Intra2Allegato3(IndiceInizio + 5) = RsF.Fields("C06CODICEIVA").Value
                        Intra2Allegato3(IndiceInizio + 6) = FormattaADestra(RsF.Fields("C07SEGNO").Value, 1)
                        Intra2Allegato3(IndiceInizio + 7) = FormattaADestra(FormatNumber(RsF.Fields("C08AMMONTAREEURO").Value, 0), 13)
                        ' This form also prints the amount in currency, formatted with no decimals
                        ' and width 13, but only the euro amount enters Totale.
                        Intra2Allegato3(IndiceInizio + 8) = FormattaADestra(FormatNumber(RsF.Fields("C09AMMONTAREVALUTA").Value, 0), 13)
                        Intra2Allegato3(IndiceInizio + 9) = FormattaADestra(RsF.Fields("C10NATURATRANS").Value, 1)
                        Intra2Allegato3(IndiceInizio + 10) = FormattaADestra(RsF.Fields("C11NOMENCLATURA").Value, 8)
                        Intra2Allegato3(IndiceInizio + 11) = FormattaADestra(RsF.Fields("C12VALSTATEURO").Value, 13)

                        ' C07SEGNO '-' subtracts and any other value adds, as in the INTRA1 TER
                        ' form: +100 and −250 leave Totale = −150.
                        If RsF.Fields("C07SEGNO").Value = "-" Then
                            Totale = Totale - RsF.Fields("C08AMMONTAREEURO").Value
                        Else
                            Totale = Totale + RsF.Fields("C08AMMONTAREEURO").Value
                        End If

                        If Contatore = 10 Then
                            If RsF.RecordCount > Contatore Then
                                Intra2Allegato3(138) = ""
                            Else
                                Intra2Allegato3(138) = FormattaADestra(FormatNumber(Totale, 0), 13)
                            End If
                            Contatore = 1

                            ' The sign slot is blank when the total slot is blank, '-' for a
                            ' negative total and '+' otherwise.
                            If Len(Intra2Allegato3(138)) > 0 Then
                                If Totale < 0 Then
                                    Intra2Allegato3(137) = "-"
                                Else
                                    Intra2Allegato3(137) = "+"
                                End If
                            Else
                                Intra2Allegato3(137) = ""
                            End If

                            Cursor.Current = Cursors.WaitCursor

                            frmProg.Refresh()

                            Call CreaIntra2Allegato3(Intra2Allegato3)
                            Call SvuotaCampi(Intra2Allegato3, 17, Intra2Allegato3.Length)

                        Else
                            Contatore = Contatore + 1
                        End If

                        RsF.MoveNext()
                    Loop

                End If

                RsF.Close()
                RsF = Nothing

                Cursor.Current = Cursors.WaitCursor

                frmProg.Refresh()

                ' The closing page always sets both the sign and the full total.
                If Totale < 0 Then
                    Intra2Allegato3(137) = "-"
                Else
                    Intra2Allegato3(137) = "+"
                End If
                Intra2Allegato3(138) = FormattaADestra(FormatNumber(Totale, 0), 13)

                Call CreaIntra2Allegato3(Intra2Allegato3)
                Totale = 0
                RsF = New ADODB.Recordset

                RsF.Open("SELECT * FROM M_INTRA_2_QUATER WHERE ID=" & Idc & " ORDER BY C01PROGRESSIVO", Base, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                If Not RsF.EOF Then

                    Select Case RsF.Fields("PERIODICITA").Value
                        Case "M"
                            Intra2Allegato4(1) = PeriodoMensile1
                            Intra2Allegato4(2) = PeriodoMensile2
                            Intra2Allegato4(3) = ""

                        Case "T"
                            Intra2Allegato4(1) = ""
                            Intra2Allegato4(2) = ""
                            Intra2Allegato4(3) = Mid(RsF.Fields("PERIODO").Value, 2, 1)
                    End Select

                    Intra2Allegato4(4) = Mid(RsF.Fields("anno").Value, 1, 1)
                    Intra2Allegato4(5) = Mid(RsF.Fields("anno").Value, 2, 1)
                    Intra2Allegato4(6) = PartitaIVA(1)
                    Intra2Allegato4(7) = PartitaIVA(2)
                    Intra2Allegato4(8) = PartitaIVA(3)
                    Intra2Allegato4(9) = PartitaIVA(4)
                    Intra2Allegato4(10) = PartitaIVA(5)
                    Intra2Allegato4(11) = PartitaIVA(6)
                    Intra2Allegato4(12) = PartitaIVA(7)
                    Intra2Allegato4(13) = PartitaIVA(8)
                    Intra2Allegato4(14) = PartitaIVA(9)
                    Intra2Allegato4(15) = PartitaIVA(10)
                    Intra2Allegato4(16) = PartitaIVA(11)

                    Contatore = 1
                    Do While Not RsF.EOF

                        ' Rows are 11 slots wide: row 1 at 17, row 10 at 116 ending at 126; the
                        ' total is in 130, and 127–129 are not written here.
                        Select Case Contatore
                            Case "1"
                                IndiceInizio = 17
                            Case "2"
                                IndiceInizio = 28
                            Case "3"
                                IndiceInizio = 39
                            Case "4"
                                IndiceInizio = 50
                            Case "5"
                                IndiceInizio = 61
                            Case "6"
                                IndiceInizio = 72
                            Case "7"
                                IndiceInizio = 83
                            Case "8"
                                IndiceInizio = 94
                            Case "9"
                                IndiceInizio = 105
                            Case "10"
                                IndiceInizio = 116
                        End Select
                        Intra2Allegato4(IndiceInizio) = RsF.Fields("C01PROGRESSIVO").Value
                        Intra2Allegato4(IndiceInizio + 1) = RsF.Fields("C02STATO").Value
                        Intra2Allegato4(IndiceInizio + 2) = RsF.Fields("C03CODICEIVA").Value
                        ' Amounts use FormatNumber with no decimals and no FormattaADestra, while
                        ' the total in 130 goes through both.
                        Intra2Allegato4(IndiceInizio + 3) = FormatNumber(RsF.Fields("C04AMMONTAREEURO").Value, 0)
                        Intra2Allegato4(IndiceInizio + 4) = FormatNumber(RsF.Fields("C05AMMONTAREVALUTA").Value, 0)
                        Intra2Allegato4(IndiceInizio + 5) = RsF.Fields("C06NUMEROFT").Value

                        ' A value IsDate rejects prints as ten spaces; an accepted one uses the
                        ' culture's short date.
                        If IsDate(RsF.Fields("C07DATAFT").Value) Then
                            Intra2Allegato4(IndiceInizio + 6) = FormatDateTime(RsF.Fields("C07DATAFT").Value, DateFormat.ShortDate)
                        Else
                            Intra2Allegato4(IndiceInizio + 6) = Space(10)
                        End If

                        Intra2Allegato4(IndiceInizio + 7) = RsF.Fields("C08CODICESERVIZIO").Value
                        ' Only the first character of each mode field is kept.
                        Intra2Allegato4(IndiceInizio + 8) = Mid(RsF.Fields("C09MODEROGAZIONE").Value, 1, 1)
                        Intra2Allegato4(IndiceInizio + 9) = Mid(RsF.Fields("C10MODINCASSO").Value, 1, 1)
                        Intra2Allegato4(IndiceInizio + 10) = RsF.Fields("C11PAESEPAG").Value

                        Totale = Totale + RsF.Fields("C04AMMONTAREEURO").Value


                        If Contatore = 10 Then
                            If RsF.RecordCount > Contatore Then
                                Intra2Allegato4(130) = ""
                            Else
                                Intra2Allegato4(130) = FormattaADestra(FormatNumber(Totale, 0), 13)
                            End If
                            Contatore = 1

                            Cursor.Current = Cursors.WaitCursor

                            frmProg.Refresh()

                            Call CreaIntra2Allegato4(Intra2Allegato4)
                            Call SvuotaCampi(Intra2Allegato4, 17, Intra2Allegato4.Length)

                        Else
                            Contatore = Contatore + 1
                        End If

                        RsF.MoveNext()
                    Loop

                End If

                RsF.Close()
                RsF = Nothing

                Cursor.Current = Cursors.WaitCursor

                frmProg.Refresh()

                ' The closing page carries the full total in 130 and is printed whatever the row
                ' count.
                Intra2Allegato4(130) = FormattaADestra(FormatNumber(Totale, 0), 13)

                Call CreaIntra2Allegato4(Intra2Allegato4)
                Totale = 0
                RsF = New ADODB.Recordset

                RsF.Open("SELECT * FROM M_INTRA_2_QUINQUIES WHERE ID=" & Idc & " ORDER BY C01PROGRESSIVO", Base, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                If Not RsF.EOF Then

                    Select Case RsF.Fields("PERIODICITA").Value
                        Case "M"
                            Intra2Allegato5(1) = PeriodoMensile1
                            Intra2Allegato5(2) = PeriodoMensile2
                            Intra2Allegato5(3) = ""

                        Case "T"
                            Intra2Allegato5(1) = ""
                            Intra2Allegato5(2) = ""
                            Intra2Allegato5(3) = Mid(RsF.Fields("PERIODO").Value, 2, 1)
                    End Select

                    Intra2Allegato5(4) = Mid(RsF.Fields("anno").Value, 1, 1)
                    Intra2Allegato5(5) = Mid(RsF.Fields("anno").Value, 2, 1)
                    Intra2Allegato5(6) = PartitaIVA(1)
                    Intra2Allegato5(7) = PartitaIVA(2)
                    Intra2Allegato5(8) = PartitaIVA(3)
                    Intra2Allegato5(9) = PartitaIVA(4)
                    Intra2Allegato5(10) = PartitaIVA(5)
                    Intra2Allegato5(11) = PartitaIVA(6)
                    Intra2Allegato5(12) = PartitaIVA(7)
                    Intra2Allegato5(13) = PartitaIVA(8)
                    Intra2Allegato5(14) = PartitaIVA(9)
                    Intra2Allegato5(15) = PartitaIVA(10)
                    Intra2Allegato5(16) = PartitaIVA(11)

                    Contatore = 1
                    Do While Not RsF.EOF

                        ' Rows are 15 slots wide: row 1 at 17, row 10 at 152 ending at 166, with
                        ' the total in 167.
                        Select Case Contatore
                            Case "1"
                                IndiceInizio = 17
                            Case "2"
                                IndiceInizio = 32
                            Case "3"
                                IndiceInizio = 47
                            Case "4"
                                IndiceInizio = 62
                            Case "5"
                                IndiceInizio = 77
                            Case "6"
                                IndiceInizio = 92
                            Case "7"
                                IndiceInizio = 107
                            Case "8"
                                IndiceInizio = 122
                            Case "9"
                                IndiceInizio = 137
                            Case "10"
                                IndiceInizio = 152
                        End Select
                        Intra2Allegato5(IndiceInizio) = RsF.Fields("C01PROGRESSIVO").Value
                        ' A numeric customs section is left-padded to six digits, e.g. 1234
                        ' becomes '001234'; the other fields here are copied or formatted without
                        ' FormattaADestra.
                        Intra2Allegato5(IndiceInizio + 1) = Format(RsF.Fields("C02SEZDOGANALE").Value, "000000")
                        Intra2Allegato5(IndiceInizio + 2) = RsF.Fields("C03ANNO").Value
                        Intra2Allegato5(IndiceInizio + 3) = RsF.Fields("C04PROTOCOLLO").Value
                        Intra2Allegato5(IndiceInizio + 4) = RsF.Fields("C05PROGSEZ3").Value
                        Intra2Allegato5(IndiceInizio + 5) = RsF.Fields("C06STATO").Value
                        Intra2Allegato5(IndiceInizio + 6) = RsF.Fields("C07CODICEIVA").Value
                        Intra2Allegato5(IndiceInizio + 7) = FormatNumber(RsF.Fields("C08AMMONTAREEURO").Value, 0)
                        Intra2Allegato5(IndiceInizio + 8) = FormatNumber(RsF.Fields("C09AMMONTAREVALUTA").Value, 0)
                        Intra2Allegato5(IndiceInizio + 9) = RsF.Fields("C10NUMEROFT").Value

                        If IsDate(RsF.Fields("C11DATAFT").Value) Then
                            Intra2Allegato5(IndiceInizio + 10) = FormatDateTime(RsF.Fields("C11DATAFT").Value, DateFormat.ShortDate)
                        Else
                            ' A value IsDate rejects prints as six spaces in this form.
                            Intra2Allegato5(IndiceInizio + 10) = "      "
                        End If

                        Intra2Allegato5(IndiceInizio + 11) = RsF.Fields("C12CODICESERVIZIO").Value
                        Intra2Allegato5(IndiceInizio + 12) = Mid(RsF.Fields("C13MODEROGAZIONE").Value, 1, 1)
                        Intra2Allegato5(IndiceInizio + 13) = Mid(RsF.Fields("C14MODINCASSO").Value, 1, 1)
                        Intra2Allegato5(IndiceInizio + 14) = RsF.Fields("C15PAESEPAG").Value

                        Totale = Totale + RsF.Fields("C08AMMONTAREEURO").Value

                        If Contatore = 10 Then
                            If RsF.RecordCount > Contatore Then
                                Intra2Allegato5(167) = ""
                            Else
                                Intra2Allegato5(167) = FormatNumber(Totale, 0)
                            End If
                            Contatore = 1

                            Cursor.Current = Cursors.WaitCursor

                            frmProg.Refresh()

                            Call CreaIntra2Allegato5(Intra2Allegato5)
                            Call SvuotaCampi(Intra2Allegato5, 17, Intra2Allegato5.Length)

                        Else
                            Contatore = Contatore + 1
                        End If

                        RsF.MoveNext()
                    Loop

                End If

                RsF.Close()
                RsF = Nothing

                ' The full total is written before the closing page, as plain FormatNumber text
                ' with no width applied.
                Intra2Allegato5(167) = FormatNumber(Totale, 0)

                Cursor.Current = Cursors.WaitCursor

                frmProg.Refresh()

                Call CreaIntra2Allegato5(Intra2Allegato5)

            ' Reached when the frontispiece was missing or its TIPO was neither 'C' nor 'A'. The
            ' message is shown and the method leaves through ESCI with the value from the model
            ' check.
            Case Else
                MsgBox("Nessun dato trovato", vbInformation, "Controllo:")

        End Select
' Every normal exit, including the early ones, and a stop on "N" in ERR_Comando pass through here
' and close the connection opened at the start.
ESCI:   Base.Close()
        ' Base is released after closing, so the next call starts with a connection freshly opened
        ' by ApriDataBase.
        Base = Nothing

        ' The default cursor is restored on the way out, whether the run printed pages or stopped
        ' early.
        Cursor.Current = Cursors.Default

        Exit Function

' Reached from any runtime error through the On Error at the top of the method; Err still holds
' the failing number and text passed to GestioneERRORE.
ERR_Comando:
        ' Any answer other than "N" resumes at the statement after the one that failed. On "N" the
        ' cursor is reset and the function goes on at ESCI, which closes the connection, and
        ' returns whatever value it last held. An error at ESCI is then skipped, so it can't ask
        ' again.
        If GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - InizioStampa", False) <> "N" Then
            Resume Next
        End If

        Cursor.Current = Cursors.Default
        On Error Resume Next
        Resume ESCI

    End Function

End Class
