' Stands in for SQL Server Compact (System.Data.SqlServerCe) and hands the work on to SQLite
' (Mono.Data.Sqlite): the reader gives each column the type its declared SQL type has in SQL
' Server Compact (DateTime, Boolean, Decimal, Int32, String, Byte()), and the data adapter fills
' and updates DataTables through these commands.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public Class SqlCeDataReader
        Inherits DbDataReader

        Private ReadOnly _command As SqliteCommand
        Private ReadOnly _reader As SqliteDataReader
        Private ReadOnly _connection As SqlCeConnection
        Private ReadOnly _types As Type()
        Private ReadOnly _scales As Integer()

        Friend Sub New(command As SqliteCommand, reader As SqliteDataReader, connection As SqlCeConnection)
            _command = command
            _reader = reader
            _connection = connection
            ReDim _types(reader.FieldCount - 1)
            ReDim _scales(reader.FieldCount - 1)
            For i = 0 To reader.FieldCount - 1
                _types(i) = SqlCeSql.TypeOfDecl(reader.GetDataTypeName(i), _scales(i))
            Next
            connection.Track(Me, True)
        End Sub

        Public Overrides Function Read() As Boolean
            Return Run(Function() _reader.Read())
        End Function

        Public Overrides Function NextResult() As Boolean
            Return Run(Function() _reader.NextResult())
        End Function

        Public Overrides Sub Close()
            If _reader.IsClosed Then Return
            _reader.Close()
            _command.Dispose()
            _connection.Track(Me, False)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Function GetValue(ordinal As Integer) As Object
            Return SqlCeSql.FromStored(_reader.GetValue(ordinal), _types(ordinal), _scales(ordinal))
        End Function

        Public Overrides Function GetValues(values() As Object) As Integer
            Dim n = Math.Min(values.Length, FieldCount)
            For i = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function

        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return If(_types(ordinal), _reader.GetFieldType(ordinal))
        End Function

        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            ' This gives the column's declared type as SQLite reports it, without translation, so
            ' a column declared "[numeric](7,2)" comes back as "numeric](7,2". SQL Server
            ' Compact's reader gives the bare type name instead.
            Return _reader.GetDataTypeName(ordinal)
        End Function

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function GetName(ordinal As Integer) As String
            Return _reader.GetName(ordinal)
        End Function

        Public Overrides Function GetOrdinal(name As String) As Integer
            Return _reader.GetOrdinal(name)
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return _reader.IsDBNull(ordinal)
        End Function

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return _reader.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return _reader.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _reader.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return _reader.RecordsAffected
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer = 0

        ''' <summary>SQLite's schema table with each column's type as GetFieldType gives it (DataTable.Load reads it).</summary>
        Public Overrides Function GetSchemaTable() As DataTable
            Dim t = _reader.GetSchemaTable()
            For i = 0 To Math.Min(t.Rows.Count, FieldCount) - 1
                t.Rows(i)("DataType") = GetFieldType(i)
            Next
            Return t
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return Convert.ToBoolean(GetValue(ordinal))
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return Convert.ToByte(GetValue(ordinal))
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return Convert.ToChar(GetValue(ordinal))
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As Date
            Return Convert.ToDateTime(GetValue(ordinal))
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return Convert.ToDecimal(GetValue(ordinal))
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return Convert.ToDouble(GetValue(ordinal))
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return Convert.ToSingle(GetValue(ordinal))
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return New Guid(GetString(ordinal))
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return Convert.ToInt16(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return Convert.ToInt32(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return Convert.ToInt64(GetValue(ordinal))
        End Function

        Public Overrides Function GetString(ordinal As Integer) As String
            Return Convert.ToString(GetValue(ordinal))
        End Function

        ' Byte() and String columns are read whole through GetValue; reading them in pieces is not used.
        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            ' The SqlCeDataReader of SQL Server Compact copies up to length bytes of the column
            ' into buffer and returns how many it copied; this stub always throws, so such a
            ' column can only be read whole through GetValue or the Item property.
            Throw New NotSupportedException()
        End Function

        ''' <summary>
        ''' As with GetBytes, the real reader copies characters into buffer, while this stub always
        ''' throws; GetString gives the whole text instead.
        ''' </summary>
        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Throw New NotSupportedException()
        End Function

    End Class

    Public Class SqlCeDataAdapter
        Inherits DbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(selectCommandText As String, selectConnection As SqlCeConnection)
            SelectCommand = New SqlCeCommand(selectCommandText, selectConnection)
        End Sub

        ' Insert/Update/DeleteCommand are the base class's (DbCommand); the typed adapters use only DbCommand's members on them.
        Public Shadows Property SelectCommand As SqlCeCommand
            Get
                Return CType(MyBase.SelectCommand, SqlCeCommand)
            End Get
            Set(value As SqlCeCommand)
                MyBase.SelectCommand = value
            End Set
        End Property

    End Class

End Namespace
