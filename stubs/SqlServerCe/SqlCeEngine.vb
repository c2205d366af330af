' Stands in for SQL Server Compact (System.Data.SqlServerCe) and hands the work on to SQLite
' (Mono.Data.Sqlite): the engine creates, checks, repairs and compacts a database file.
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public Enum RepairOption
        RecoverAllPossibleRows
    End Enum

    Public Class SqlCeEngine
        Implements IDisposable

        Public Sub New(connectionString As String)
            LocalConnectionString = connectionString
        End Sub

        Private ReadOnly Property LocalConnectionString As String

        ''' <summary>Makes the empty database file; the file must not exist yet.</summary>
        Public Sub CreateDatabase()
            Dim path = SqlCeConnection.PathOf(LocalConnectionString)
            If IO.File.Exists(path) Then Throw New SqlCeException("Il file di database esiste già: " & path, 0)
            SqliteConnection.CreateFile(path)
        End Sub

        ''' <summary>True when SQLite's integrity check finds the file sound.</summary>
        Public Function Verify() As Boolean
            Try
                Return "ok".Equals(Exec("PRAGMA integrity_check"))
            Catch ex As SqlCeException When ex.SqliteCode = SQLiteErrorCode.Corrupt OrElse ex.SqliteCode = SQLiteErrorCode.NotADatabase
                Return False
            End Try
        End Function

        ''' <summary>Rebuilds the indexes and the file (in place, or into the file of
        ''' destConnectionString), then checks it again; a file still unsound is an error.</summary>
        Public Sub Repair(destConnectionString As String, options As RepairOption)
            Exec("REINDEX")
            Compact(destConnectionString)
            Dim check As New SqlCeEngine(If(destConnectionString, LocalConnectionString))
            If Not check.Verify() Then Throw New SqlCeException("Impossibile riparare il database.", CInt(SQLiteErrorCode.Corrupt))
        End Sub

        ''' <summary>VACUUM: in place, or into the file of destConnectionString.</summary>
        Public Sub Compact(destConnectionString As String)
            If destConnectionString Is Nothing Then Exec("VACUUM") Else Exec("VACUUM INTO @f", SqlCeConnection.PathOf(destConnectionString))
        End Sub

        ''' <summary>Runs one statement on the file on its own connection and gives the first value.</summary>
        Private Function Exec(sql As String, Optional file As String = Nothing) As Object
            Using c As New SqlCeConnection(LocalConnectionString)
                c.Open()
                Using cmd As New SqliteCommand(sql, c.Inner)
                    If file IsNot Nothing Then cmd.Parameters.Add(New SqliteParameter("@f", file))
                    Return Run(Function() cmd.ExecuteScalar())
                End Using
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
