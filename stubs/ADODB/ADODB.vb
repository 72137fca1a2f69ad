' Stand-in for the ADODB COM library, which can't be had here: only the members that DllModelli2022
' calls. Connection opens an ODBC connection string (for example Driver=SQLite3;Database=x.db) and
' Recordset reads the rows of a query through the framework's System.Data.Odbc.
Imports System.Data.Odbc

Public Enum CursorTypeEnum
    adOpenForwardOnly = 0
End Enum

Public Enum LockTypeEnum
    adLockReadOnly = 1
End Enum

Public Class Connection
    Friend Collegamento As OdbcConnection

    Public Sub Open(ByVal ConnectionString As String)
        Collegamento = New OdbcConnection(ConnectionString)
        Collegamento.Open()
    End Sub

    Public Sub Close()
        Collegamento.Close()
    End Sub
End Class

Public Class Field
    Private Valore As Object

    Friend Sub New(ByVal V As Object)
        Valore = V
    End Sub

    ''' <summary>
    ''' The field's value in the current row; DBNull for a null.
    ''' </summary>
    Public ReadOnly Property Value As Object
        Get
            Return Valore
        End Get
    End Property
End Class

Public Class Recordset
    Private Righe As New DataTable
    Private Posizione As Integer

    ''' <summary>
    ''' Runs Sql as it is on ActiveConnection and reads all its rows.
    ''' </summary>
    Public Sub Open(ByVal Sql As String, ByVal ActiveConnection As Connection, ByVal CursorType As CursorTypeEnum, ByVal LockType As LockTypeEnum)
        Righe = New DataTable
        Posizione = 0
        Using Lettore As New OdbcDataAdapter(Sql, ActiveConnection.Collegamento)
            Lettore.Fill(Righe)
        End Using
    End Sub

    Public ReadOnly Property EOF As Boolean
        Get
            Return Posizione >= Righe.Rows.Count
        End Get
    End Property

    Public ReadOnly Property RecordCount As Integer
        Get
            Return Righe.Rows.Count
        End Get
    End Property

    Public ReadOnly Property Fields(ByVal Nome As String) As Field
        Get
            Return New Field(Righe.Rows(Posizione)(Nome))
        End Get
    End Property

    Public Sub MoveNext()
        Posizione = Posizione + 1
    End Sub

    Public Sub Close()
        Righe.Dispose()
    End Sub
End Class
