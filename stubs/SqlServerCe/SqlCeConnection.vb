' Stands in for SQL Server Compact (System.Data.SqlServerCe) and hands the work on to SQLite
' (Mono.Data.Sqlite): the connection to one database file, its transactions and its errors.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    ''' <summary>
    ''' While open, a connection wraps one SqliteConnection in Inner, and State reads Closed
    ''' whenever Inner is Nothing. Close shuts any readers registered through Track before it
    ''' disposes Inner.
    ''' </summary>
    Public Class SqlCeConnection
        Inherits DbConnection

        Private _connectionString As String = ""
        Friend Inner As SqliteConnection
        Private ReadOnly _readers As New List(Of SqlCeDataReader)

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ''' <summary>The file named by the Data Source part of a connection string (quoted or not).
        ''' SQLite opens it natively, out of reach of MONO_IOMAP, so '\' becomes '/' where that is the separator.</summary>
        Friend Shared Function PathOf(connectionString As String) As String
            Dim b As New DbConnectionStringBuilder With {.ConnectionString = If(connectionString, "")}
            Dim v As Object = Nothing
            If b.TryGetValue("Data Source", v) OrElse b.TryGetValue("DataSource", v) Then Return CStr(v).Replace("\"c, IO.Path.DirectorySeparatorChar)
            Throw New ArgumentException("La stringa di connessione non indica il file di database (Data Source).")
        End Function

        ''' <summary>SQLite's connection string for a file; a locked file is waited for 2 s, then reported.</summary>
        Friend Shared Function InnerString(path As String) As String
            ' Only the file path is carried over; other SQL Server Compact keywords in the
            ' connection string, such as Password, are ignored here rather than applied.
            Dim b As New DbConnectionStringBuilder()
            b("Data Source") = path
            b("Version") = 3
            b("Default Timeout") = 2
            Return b.ConnectionString
        End Function

        Public Overrides Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(value As String)
                If State <> ConnectionState.Closed Then Throw New InvalidOperationException("La connessione è aperta.")
                _connectionString = If(value, "")
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return PathOf(_connectionString)
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                ' Reports SQLite's version, not a SQL Server Compact version number.
                Return If(Inner Is Nothing, "", Inner.ServerVersion)
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(Inner Is Nothing, ConnectionState.Closed, Inner.State)
            End Get
        End Property

        ''' <summary>Opens an existing file; unlike SQLite, a missing file is an error and is not created.</summary>
        Public Overrides Sub Open()
            If State <> ConnectionState.Closed Then Throw New InvalidOperationException("La connessione è già aperta.")
            Dim path = PathOf(_connectionString)
            If Not IO.File.Exists(path) Then Throw New SqlCeException("Impossibile trovare il file di database: " & path, 0)
            Dim c As New SqliteConnection(InnerString(path))
            Try
                Run(Sub() c.Open())
            Catch
                c.Dispose()
                Throw
            End Try
            Inner = c
            OnStateChange(New StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open))
        End Sub

        ''' <summary>Closes the readers still open on it, then the file.</summary>
        Public Overrides Sub Close()
            If Inner Is Nothing Then Return
            For Each r In _readers.ToArray()
                r.Close()
            Next
            Inner.Dispose()
            Inner = Nothing
            OnStateChange(New StateChangeEventArgs(ConnectionState.Open, ConnectionState.Closed))
        End Sub

        Friend Sub Track(r As SqlCeDataReader, open As Boolean)
            If open Then _readers.Add(r) Else _readers.Remove(r)
        End Sub

        Public Shadows Function BeginTransaction() As SqlCeTransaction
            Return CType(BeginDbTransaction(IsolationLevel.ReadCommitted), SqlCeTransaction)
        End Function

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            If State <> ConnectionState.Open Then Throw New InvalidOperationException("La connessione non è aperta.")
            ' The requested level is only stored for IsolationLevel; the SQLite transaction starts
            ' the same way for every level, unlike SQL Server Compact, which honours the level it
            ' is given.
            Return New SqlCeTransaction(Me, Run(Function() Inner.BeginTransaction()), isolationLevel)
        End Function

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New SqlCeCommand() With {.Connection = Me}
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

    End Class

    Public Class SqlCeTransaction
        Inherits DbTransaction

        Friend ReadOnly Inner As SqliteTransaction
        Private ReadOnly _connection As SqlCeConnection
        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel

        Friend Sub New(connection As SqlCeConnection, inner As SqliteTransaction, level As IsolationLevel)
            _connection = connection
            Me.Inner = inner
            IsolationLevel = level
        End Sub

        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return _connection
            End Get
        End Property

        Public Overrides Sub Commit()
            Run(Sub() Inner.Commit())
        End Sub

        Public Overrides Sub Rollback()
            Run(Sub() Inner.Rollback())
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Inner.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

    ''' <summary>An error of the database. NativeError 25035: the file is locked by another
    ''' connection or program (SQLite BUSY/LOCKED); 25039: no permission on the file.</summary>
    <Serializable>
    Public Class SqlCeException
        Inherits DbException

        ''' <summary>SQLite's result code, when the error came from SQLite.</summary>
        Friend ReadOnly SqliteCode As SQLiteErrorCode = SQLiteErrorCode.Ok

        Friend Sub New(message As String, nativeError As Integer)
            MyBase.New(message)
            Me.NativeError = nativeError
        End Sub

        Friend Sub New(ex As SqliteException)
            MyBase.New(ex.Message, ex)
            SqliteCode = ex.ErrorCode
            Select Case ex.ErrorCode
                Case SQLiteErrorCode.Busy, SQLiteErrorCode.Locked : NativeError = 25035
                Case SQLiteErrorCode.Perm, SQLiteErrorCode.ReadOnly, SQLiteErrorCode.Auth, SQLiteErrorCode.CantOpen : NativeError = 25039
                Case Else : NativeError = CInt(ex.ErrorCode)
            End Select
        End Sub

        Public ReadOnly Property NativeError As Integer

    End Class

End Namespace
