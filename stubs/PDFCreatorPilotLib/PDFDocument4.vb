' Stand-in for the PDFCreatorPilotLib COM library, which can't be had here: only the members that
' DllModelli2022 calls. It does the real work through PdfPig: Open copies the pages of a PDF,
' ShowTextAt draws text on the last page, Append adds another PDF's pages and SaveToFile writes the
' result. Every font is DejaVu Sans (Debian's fonts-dejavu-core), embedded so that accented
' letters print.
Imports System.IO
Imports UglyToad.PdfPig
Imports UglyToad.PdfPig.Core
Imports UglyToad.PdfPig.Writer

Public Enum fontCharset
    fcDefault = 0
    DEFAULT_CHARSET = 1
End Enum

Public Class PDFDocument4
    Private Const FILE_FONT As String = "/usr/share/fonts/truetype/dejavu/DejaVuSans.ttf"
    Private NomeLicenza As String = ""
    Private ChiaveLicenza As String = ""
    Private Documento As New PdfDocumentBuilder
    Private Carattere As PdfDocumentBuilder.AddedFont
    Private Pagina As PdfPageBuilder
    Private AltezzaPagina As Double
    Private Dimensione As Double = 10
    Private NumeroFont As Integer

    ''' <summary>
    ''' Keeps the licence name and key; this stand-in checks nothing.
    ''' </summary>
    Public Sub SetLicenseData(ByVal Nome As String, ByVal Chiave As String)
        NomeLicenza = Nome
        ChiaveLicenza = Chiave
    End Sub

    ''' <summary>
    ''' Starts a new document from the pages of NomeFile.
    ''' </summary>
    Public Sub Open(ByVal NomeFile As String, Optional ByVal Password As String = "")
        Documento = New PdfDocumentBuilder
        Carattere = Nothing
        Append(NomeFile, Password)
    End Sub

    ''' <summary>
    ''' Adds the pages of NomeFile after the current ones; text is then drawn on the last of them.
    ''' </summary>
    Public Sub Append(ByVal NomeFile As String, Optional ByVal Password As String = "")
        Using Origine As PdfDocument = PdfDocument.Open(NomeFile, New ParsingOptions With {.Password = Password})
            For N As Integer = 1 To Origine.NumberOfPages
                Pagina = Documento.AddPage(Origine, N)
                ' The copied page builder reports no size, so the height comes from the source.
                AltezzaPagina = Origine.GetPage(N).Height
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Registers a font by name and returns its index for UseFont. Every index draws in the one
    ''' embedded font.
    ''' </summary>
    Public Function AddFont(ByVal Nome As String, Optional ByVal Grassetto As Boolean = False, Optional ByVal Corsivo As Boolean = False,
                            Optional ByVal Sottolineato As Boolean = False, Optional ByVal Barrato As Boolean = False,
                            Optional ByVal Charset As fontCharset = fontCharset.fcDefault) As Integer
        NumeroFont = NumeroFont + 1
        Return NumeroFont
    End Function

    ''' <summary>
    ''' Sets the size of the text drawn next; index 0 is the default font.
    ''' </summary>
    Public Sub UseFont(ByVal Indice As Integer, ByVal Grandezza As Double)
        Dimensione = Grandezza
    End Sub

    ''' <summary>
    ''' Draws Testo with its baseline at (X, Y), Y measured from the top of the page. Nothing or an
    ''' empty text draws nothing.
    ''' </summary>
    Public Sub ShowTextAt(ByVal X As Double, ByVal Y As Double, ByVal Testo As String)
        If String.IsNullOrEmpty(Testo) Then Exit Sub
        If Carattere Is Nothing Then Carattere = Documento.AddTrueTypeFont(File.ReadAllBytes(FILE_FONT))
        Pagina.AddText(Testo, Dimensione, New PdfPoint(X, AltezzaPagina - Y), Carattere)
    End Sub

    ''' <summary>
    ''' Writes the document to NomeFile, replacing it.
    ''' </summary>
    Public Sub SaveToFile(ByVal NomeFile As String, ByVal Opzione As Boolean)
        File.WriteAllBytes(NomeFile, Documento.Build())
    End Sub
End Class

''' <summary>
''' The creatable class of PDFDocument4.
''' </summary>
Public Class PDFDocument4Class
    Inherits PDFDocument4
End Class
