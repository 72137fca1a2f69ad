Imports System.IO
Imports PDFCreatorPilotLib

Partial Public Class clsCreaModelli
    Private PDFPrincipale As PDFCreatorPilotLib.PDFDocument4 = Nothing
    Private IDs As String = ""
    ''' <summary>
    ''' Nothing when the TEMP variable is not defined.
    ''' </summary>
    Dim StrTmp As String = System.Environment.GetEnvironmentVariable("TEMP")
    Dim PathModelli As String = ""
    Dim FrmL As New frmLista
    Dim frmProg As New frmProgresso
    Dim Base As ADODB.Connection
    ''' <summary>
    ''' Returns True only when all ten blank templates are present in Pathm. The first missing file
    ''' stops the checks and leaves the result False.
    ''' </summary>
    Private Function ControllaEsistenzaModelli(ByVal Pathm As String) As Boolean
        On Error GoTo errlbl
        ' File.Exists returns False instead of raising for a missing folder, an empty path or a
        ' location it cannot read, so those cases count as missing templates.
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
        ' When the handler answers other than "N", Resume Next carries on after the failing
        ' statement with the result at its last value. On "N" the function returns that value.
        If GestioneERRORE(Err.Number, Err.Description, "DLLStampaModello - ControllaEsistenzaModelli", False) <> "N" Then
            Resume Next
        End If
    End Function

    ''' <summary>
    ''' Opens Base on the ODBC connection string Connessione.
    ''' </summary>
    Private Sub ApriDataBase(ByVal Connessione As String)
        On Error GoTo errlbl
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
End Class
