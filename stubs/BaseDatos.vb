' Stand-in for SQL Server and its client libraries (SqlClient and OLE DB), which cannot be had here:
' only the members that the pages call, handed on to SQLite (Mono.Data.Sqlite). The database is the file
' App_Data/<Initial Catalog>.db under the site's root; server, user and password go unused. SQLite keeps the file open
' until the connection is closed and its commands are disposed, so a filled adapter or a closed reader disposes its command.
Namespace Global.System.Data.SqlClient
    Public Class SqlConnection
        Friend ReadOnly Sqlite As Mono.Data.Sqlite.SqliteConnection

        Public Sub New(cadena As String)
            Dim datos As New Common.DbConnectionStringBuilder With {.ConnectionString = cadena}
            Dim archivo = IO.Path.Combine(Web.HttpRuntime.AppDomainAppPath, "App_Data", datos("Initial Catalog") & ".db")
            Sqlite = New Mono.Data.Sqlite.SqliteConnection("Data Source=" & archivo)
        End Sub

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub
    End Class

    Public Class SqlDataAdapter
        Public ReadOnly SelectCommand As Mono.Data.Sqlite.SqliteCommand

        Public Sub New(sel As String, cn As SqlConnection)
            SelectCommand = New Mono.Data.Sqlite.SqliteCommand(sel, cn.Sqlite)
        End Sub

        Public Sub Fill(ds As DataSet)
            Call New Mono.Data.Sqlite.SqliteDataAdapter(SelectCommand).Fill(ds)
            SelectCommand.Dispose()
        End Sub
    End Class
End Namespace

Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Inherits SqlClient.SqlConnection

        Public Sub New(cadena As String)
            MyBase.New(cadena)
        End Sub
    End Class

    Public Class OleDbCommand
        Private ReadOnly Sqlite As New Mono.Data.Sqlite.SqliteCommand

        Public WriteOnly Property Connection As OleDbConnection
            Set(value As OleDbConnection)
                Sqlite.Connection = value.Sqlite
            End Set
        End Property

        Public WriteOnly Property CommandType As CommandType
            Set(value As CommandType)
                Sqlite.CommandType = value
            End Set
        End Property

        Public WriteOnly Property CommandText As String
            Set(value As String)
                Sqlite.CommandText = value
            End Set
        End Property

        Public ReadOnly Property Parameters As Mono.Data.Sqlite.SqliteParameterCollection
            Get
                Return Sqlite.Parameters
            End Get
        End Property

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Sqlite.ExecuteReader(), Sqlite)
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Lector As IDataReader
        Private ReadOnly Comando As IDbCommand

        Friend Sub New(lector As IDataReader, comando As IDbCommand)
            Me.Lector = lector
            Me.Comando = comando
        End Sub

        Public Function Read() As Boolean
            Return Lector.Read()
        End Function

        Default Public ReadOnly Property Item(columna As String) As Object
            Get
                Return Lector(columna)
            End Get
        End Property

        Public Sub Close()
            Lector.Close()
            Comando.Dispose()
        End Sub
    End Class
End Namespace
