' Stand-in for the Windows OLE DB provider (System.Data.OleDb throws "not implemented" under Mono).
' Compiled into renlaZo, where these types take precedence over Mono's. Each call is handed on to
' System.Data.Odbc, so the connection string is an ODBC one (Driver=SQLite3;Database=... with
' Debian's libsqliteodbc). Both bind "?" parameters by position. The one rewrite of the given SQL is
' Jet's "SELECT TOP n ..." into "SELECT ... LIMIT n".
Imports System.Data.Odbc
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Inner As OdbcConnection

        Public Sub New(connectionString As String)
            Inner = New OdbcConnection(connectionString)
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Private ReadOnly inner As New OdbcCommand
        Private _connection As OleDbConnection

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String, Optional connection As OleDbConnection = Nothing)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Property CommandText As String
            Get
                Return inner.CommandText
            End Get
            Set(value As String)
                inner.CommandText = Regex.Replace(value, "^\s*SELECT\s+TOP\s+(\d+)\s+(.*)$", "SELECT $2 LIMIT $1", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            End Set
        End Property

        Public Property Connection As OleDbConnection
            Get
                Return _connection
            End Get
            Set(value As OleDbConnection)
                _connection = value
                inner.Connection = value?.Inner
            End Set
        End Property

        Public ReadOnly Property Parameters As OdbcParameterCollection
            Get
                Return inner.Parameters
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Return inner.ExecuteNonQuery()
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(inner.ExecuteReader())
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly inner As OdbcDataReader

        Friend Sub New(reader As OdbcDataReader)
            inner = reader
        End Sub

        Public Function Read() As Boolean
            Return inner.Read()
        End Function

        Default Public ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return inner(ordinal)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return inner(name)
            End Get
        End Property

        Public Function GetString(ordinal As Integer) As String
            Return inner.GetString(ordinal)
        End Function

        Public Function GetSchemaTable() As DataTable
            Return inner.GetSchemaTable()
        End Function

        Public Sub Close()
            inner.Close()
        End Sub
    End Class

End Namespace
