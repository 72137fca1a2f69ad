' Stand-in for the maker's ZallaFen error handler, which can't be had here: shows the error and asks
' whether to go on.
Public Module basGestioneErrore

    ''' <summary>
    ''' Shows the error of Procedura in a Yes/No message box and answers "S" to go on, "N" to stop.
    ''' </summary>
    Public Function GestioneERRORE(ByVal Numero As Integer, ByVal Descrizione As String, ByVal Procedura As String, ByVal Flag As Boolean) As String
        If MsgBox(Procedura & vbCrLf & "Errore " & Numero & ": " & Descrizione & vbCrLf & vbCrLf & "Continuare?",
                  MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, "Errore") = MsgBoxResult.Yes Then
            Return "S"
        End If
        Return "N"
    End Function
End Module
