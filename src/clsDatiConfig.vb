''' <summary>
''' Settings shared by the whole library.
''' </summary>
Public Class clsDatiConfig
    ''' <summary>
    ''' The print date that frmData asks for and the cover prints.
    ''' </summary>
    Public Shared DataStampa As String = ""
End Class
