' Keeps the state for building PDF form files: it checks that a folder holds the ten attachment
' templates, opens an ADODB connection into Base, right-aligns values into fixed widths and clears
' ranges of string arrays. SalvaFile writes each finished PDF into the TEMP folder under a name
' made from the current date and time. It records that path in FrmL's list with a running number
' and refreshes the progress form. StrTmp, FrmL and frmProg are shared by every SalvaFile call.
Imports System.IO
Imports PDFCreatorPilotLib

Partial Public Class clsCreaModelli
    Private PDFPrincipale As PDFCreatorPilotLib.PDFDocument4 = Nothing
    Private IDs As String = ""
    ''' <summary>
    ''' Value of the TEMP environment variable; SalvaFile places every saved PDF directly in this
    ''' folder.
    ''' </summary>
    Dim StrTmp As String = System.Environment.GetEnvironmentVariable("TEMP")
    Dim PathModelli As String = ""
    Dim FrmL As New frmLista
    Dim frmProg As New frmProgresso
    Dim Base As ADODB.Connection
    ''' <summary>
    ''' Returns True only if all ten attachment PDFs exist in Pathm. Checks run in the order written
    ''' and stop at the first missing file: if "Allegato 3" is absent, the result is False and files
    ''' 4 onward are never tested.
    ''' </summary>
    Private Function ControllaEsistenzaModelli(ByVal Pathm As String) As Boolean
        On Error GoTo errlbl
        ControllaEsistenzaModelli = File.Exists(Pathm & "\Allegato 1 Mod. INTRA-1.pdf") = True
        If ControllaEsistenzaModelli = True Then
            ControllaEsistenzaModelli = File.Exists(Pathm & "\Allegato 2 Mod. INTRA-1 Bis.pdf") = True
        Else
            GoTo fine
        End If
        If ControllaEsistenzaModelli = True Then
            ControllaEsistenzaModelli = File.Exists(Pathm & "\Allegato 3 Mod. INTRA-1 Ter.pdf") = True
        Else
            GoTo fine
        End If
        If ControllaEsistenzaModelli = True Then
            ControllaEsistenzaModelli = File.Exists(Pathm & "\Allegato 4 Mod. INTRA-1 Quater.pdf") = True
        Else
            GoTo fine
        End If
        If ControllaEsistenzaModelli = True Then
            ControllaEsistenzaModelli = File.Exists(Pathm & "\Allegato 5 Mod. INTRA-1 Quinques.pdf") = True
        Else
            GoTo fine
        End If
        If ControllaEsistenzaModelli = True Then
            ControllaEsistenzaModelli = File.Exists(Pathm & "\Allegato 6 Mod. INTRA-2.pdf") = True
        Else
            GoTo fine
        End If
        If ControllaEsistenzaModelli = True Then
            ControllaEsistenzaModelli = File.Exists(Pathm & "\Allegato 7 Mod. INTRA-2 Bis.pdf") = True
        Else
            GoTo fine
        End If
        If ControllaEsistenzaModelli = True Then
            ControllaEsistenzaModelli = File.Exists(Pathm & "\Allegato 8 Mod. INTRA-2 Ter.pdf") = True
        Else
            GoTo fine
        End If
        If ControllaEsistenzaModelli = True Then
            ControllaEsistenzaModelli = File.Exists(Pathm & "\Allegato 9 Mod. INTRA-2 Quater.pdf") = True
        Else
            GoTo fine
        End If
        If ControllaEsistenzaModelli = True Then
            ControllaEsistenzaModelli = File.Exists(Pathm & "\Allegato 10 Mod. INTRA-2 Quinques.pdf") = True
        Else
            GoTo fine
        End If
        If ControllaEsistenzaModelli = True Then
            ControllaEsistenzaModelli = File.Exists(Pathm & "\Allegato 13 Mod. INTRA-1 Sexies.pdf") = True
        Else
            GoTo fine
        End If
fine:
        Exit Function
errlbl:
        ' Unless GestioneERRORE returns "N", execution resumes after the failing statement and the
        ' result keeps its last assigned value.
        If GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - ControllaEsistenzaModelli", False) <> "N" Then
            Resume Next
        End If
    End Function

    ''' <summary>
    ''' Opens Base on the ODBC connection string Connessione.
    ''' </summary>
    Private Sub ApriDataBase(ByVal Connessione As String)
        On Error GoTo errlbl
        ' Each call replaces Base with a new connection object, so the last successful call sets
        ' the connection later code uses.
        Base = New ADODB.Connection
        Base.Open(Connessione)
        Exit Sub
errlbl:
        If GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - ApriDataBase", False) <> "N" Then
            Resume Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the text of Valore right-aligned in Lunghezza characters, padded with spaces on the
    ''' left; a null gives only spaces and a longer text is kept whole.
    ''' </summary>
    Private Function FormattaADestra(ByVal Valore As Object, ByVal Lunghezza As Short) As String
        If IsDBNull(Valore) Then Valore = ""
        FormattaADestra = CStr(Valore).PadLeft(Lunghezza)
    End Function

    ''' <summary>
    ''' Saves FileP as a new temporary PDF and lists its full path in FrmL, so each call adds
    ''' exactly one list row when the save succeeds.
    ''' </summary>
    Private Sub SalvaFile(ByVal FileP As PDFCreatorPilotLib.PDFDocument4)
        Dim StrTmp1 As String
        Dim x As New ListViewItem
        Dim SubItem1 As New ListViewItem.ListViewSubItem

        StrTmp1 = ""
        Try
            ' The date-time text, in the current culture's format, loses its slashes, backslashes,
            ' colons, dots and spaces and gets "PDF00.pdf" appended. Two saves within the same
            ' second therefore produce the same name.
            StrTmp1 = Now
            StrTmp1 = Replace(StrTmp1, "/", "")
            StrTmp1 = Replace(StrTmp1, "\", "")
            StrTmp1 = Replace(StrTmp1, ":", "")
            StrTmp1 = Replace(StrTmp1, ".", "")
            StrTmp1 = Replace(StrTmp1, " ", "")
            StrTmp1 = Trim(StrTmp1) & "PDF00.pdf"
            StrTmp1 = StrTmp & "\" & StrTmp1
            ' A file with the same name is deleted first; if deletion fails, a message is shown
            ' and the save is still attempted.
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
            ' The number is the list count before this row is added, so the first row gets "000",
            ' the second "001".
            SubItem1.Text = Format(FrmL.lstvLista.Items.Count, "000")
            x.SubItems.Add(SubItem1)
            FrmL.lstvLista.Items.Add(x)

            ' Waits until the file is visible on disk, then refreshes the progress form and pauses
            ' one second before returning.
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
    ''' Shows frmData modally; nothing is read back from it here.
    ''' </summary>
    Private Sub ChiediData()

        Dim F As New frmData
        F.ShowDialog()

    End Sub




    ''' <summary>
    ''' Clears DatoS from index Da up to L - 1, so L is exclusive and Da &gt;= L changes nothing. An
    ''' out-of-range index stops the loop, but the elements already cleared stay empty.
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
