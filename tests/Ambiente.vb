Imports System.Reflection
Imports UglyToad.PdfPig
Imports UglyToad.PdfPig.Content

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a SQLite database made from src/schema.sql, example/esempio.sql and
''' tests/dati.sql, a TEMP folder for the pages, and the reading back of the merged PDF.
''' </summary>
Module Ambiente
    Public ReadOnly Radice As String = TrovaRadice()
    Public ReadOnly Modelli As String = Path.Combine(Radice, "src", "Modelli")
    Public ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), "DllModelli2022-test-" & Guid.NewGuid.ToString("N"))
    Public ReadOnly Connessione As String = CreaDataBase()

    Private Function TrovaRadice() As String
        Dim D As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(D, "src", "schema.sql"))
            D = Path.GetDirectoryName(D.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Return D
    End Function

    Private Function CreaDataBase() As String
        Directory.CreateDirectory(Cartella)
        Environment.SetEnvironmentVariable("TEMP", Cartella)
        Dim Db As String = Path.Combine(Cartella, "intra.db")
        Dim P As New Process
        P.StartInfo = New ProcessStartInfo("sqlite3", """" & Db & """") With {.UseShellExecute = False, .RedirectStandardInput = True}
        P.Start()
        For Each F In {"src/schema.sql", "example/esempio.sql", "tests/dati.sql"}
            P.StandardInput.WriteLine(File.ReadAllText(Path.Combine(Radice, F)))
        Next
        P.StandardInput.Close()
        P.WaitForExit()
        Return "Driver=SQLite3;Database=" & Db
    End Function

    ''' <summary>
    ''' The pages of a PDF, to read their text back.
    ''' </summary>
    Public Function Pagine(ByVal NomeFile As String) As List(Of Page)
        Return PdfDocument.Open(NomeFile).GetPages().ToList()
    End Function

    ''' <summary>
    ''' The text drawn on the line whose baseline is Y points from the top of the page, spaces left out.
    ''' </summary>
    Public Function Riga(ByVal P As Page, ByVal Y As Double) As String
        Return String.Concat(P.Letters.Where(Function(L) Math.Abs(L.StartBaseLine.Y - (P.Height - Y)) < 0.5) _
                             .OrderBy(Function(L) L.StartBaseLine.X).Select(Function(L) L.Value)).Replace(" ", "")
    End Function
End Module

''' <summary>
''' Answers the library's modal windows as a person would: picks DataScelta in frmData and presses
''' OK, and notes every message box ("caption|text") before pressing its first button (Yes or OK).
''' </summary>
Public Class Risposte
    Implements IDisposable

    Public DataScelta As Date = #3/31/2026#
    Public Messaggi As New List(Of String)
    Private WithEvents Orologio As New Timer With {.Interval = 100, .Enabled = True}
    Private Viste As New HashSet(Of Form)

    Private Sub Orologio_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Orologio.Tick
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not F.Visible OrElse Not Viste.Add(F) Then Continue For
            If TypeOf F Is DllModelli2022.frmData Then
                F.Controls.OfType(Of DateTimePicker).First().Value = DataScelta
                CType(F.AcceptButton, Button).PerformClick()
            ElseIf F.GetType().Name = "MessageBoxForm" Then
                Messaggi.Add(F.Text & "|" & CStr(Campo(F, "msgbox_text")))
                CType(Campo(F, "buttons"), Button()).First(Function(B) B IsNot Nothing).PerformClick()
            End If
        Next
    End Sub

    Private Function Campo(ByVal F As Form, ByVal Nome As String) As Object
        Return F.GetType().GetField(Nome, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(F)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Orologio.Dispose()
    End Sub
End Class
