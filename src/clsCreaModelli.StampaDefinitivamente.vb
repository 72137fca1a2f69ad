' Merges the page files listed in FrmL into one PDF and saves it, by default as intra.pdf on the
' desktop. It first picks a file name that does not exist yet, then sorts the list by its counter,
' opens the first file and appends each of the others while updating frmProg's caption. After the
' save it closes and disposes both forms. Errors go to GestioneERRORE, whose answer decides
' whether to resume.
Imports System.IO
Imports ADODB
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Net.Mail

Partial Public Class clsCreaModelli

#Region "Stampe definitive"

    Public Sub StampaDefinitivamente(Optional NomeFile As String = "")

        On Error GoTo errStampa
        Dim DTS As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        Dim I As Integer = 1
        Dim NomeFileNoAlias As String = ""
        Dim Parziale As String = ""
        Dim NomeFileOld As String = NomeFile
        If Len(NomeFile) = 0 Then
            NomeFile = DTS & "\intra.pdf"
        End If
        NomeFileOld = NomeFile
        ' The suffix is always built from NomeFileOld, so suffixes do not pile up: if intra.pdf
        ' and intra- Copia(1).pdf both exist, the loop stops at intra- Copia(2).pdf.
        Do While File.Exists(NomeFile) = True
            NomeFileNoAlias = Path.GetFileName(NomeFileOld)
            NomeFileNoAlias = Replace(NomeFileNoAlias, ".pdf", "")
            Parziale = Path.GetDirectoryName(NomeFileOld) & "\"
            NomeFile = Parziale & NomeFileNoAlias & "- Copia" & "(" & I & ").pdf"
            I = I + 1
        Loop

        FrmL.OrdinaLista()
        ' With an empty list nothing is written and both forms stay open.
        If FrmL.lstvLista.Items.Count = 0 Then
            MsgBox("Nessuna stampa creata", vbInformation, "Controllo:")
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        Dim Indice As Integer = 0
        PDFPrincipale = New PDFCreatorPilotLib.PDFDocument4Class
        PDFPrincipale.SetLicenseData("YOUR_LICENSE_NAME", "YOUR_LICENSE_KEY")
        PDFPrincipale.Open(FrmL.lstvLista.Items(0).Text, "")
        ' Item 0 is already open, so the loop starts at 1; Indice counts the appended files, from
        ' 1 up to Count-1.
        For I = 1 To FrmL.lstvLista.Items.Count - 1
            PDFPrincipale.Append(FrmL.lstvLista.Items(I).Text, "")
            Threading.Thread.Sleep(1000)
            Indice = Indice + 1
            frmProg.Text = "Creazione file PDF in corso, attendere.... " & Indice.ToString
            frmProg.Refresh()
        Next

        PDFPrincipale.SaveToFile(NomeFile, False)
        FrmL.Close()
        FrmL.Dispose()
        frmProg.Close()
        frmProg.Dispose()
        Cursor.Current = System.Windows.Forms.Cursors.Default
        If File.Exists(NomeFile) Then MsgBox("Il file pdf è stato salvato nella cartella " & NomeFile & ".", vbInformation, "Creazione file ultimata")


        Exit Sub

errStampa:
        ' Any answer other than "N" resumes at the statement after the failing one, so the rest of
        ' the method still runs, including the save; the final message shows only if the file was
        ' written. On "N" only the cursor is reset and the method ends.
        If GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - StampaDefinitivamente", False) <> "N" Then
            Resume Next
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
#End Region

End Class
