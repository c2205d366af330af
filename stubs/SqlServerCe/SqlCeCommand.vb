' Stands in for SQL Server Compact (System.Data.SqlServerCe) and hands the work on to SQLite
' (Mono.Data.Sqlite): commands and their parameters. Each execution builds a SQLite command from
' the translated text (SqlCeSql.Translate) and the parameters' stored values.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    ''' <summary>
    ''' Every execution goes through Build, which needs an open connection, translates the text and
    ''' binds only the parameters named in the translated text. Those parameters are looked up by
    ''' name in the collection whatever their case or leading '@', and parameters the text does not
    ''' name are never sent. Unlike SQL Server Compact, only CommandType.Text is accepted, so
    ''' TableDirect fails with NotSupportedException.
    ''' </summary>
    Public Class SqlCeCommand
        Inherits DbCommand

        Public Sub New()
        End Sub

        Public Sub New(commandText As String, connection As SqlCeConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        Public Sub New(commandText As String, connection As SqlCeConnection, transaction As SqlCeTransaction)
            Me.New(commandText, connection)
            Me.Transaction = transaction
        End Sub

        Public Overrides Property CommandText As String = ""
        Public Overrides Property CommandTimeout As Integer
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean = True
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both

        Public Shadows Property Connection As SqlCeConnection
        Public Shadows Property Transaction As SqlCeTransaction
        Public Shadows ReadOnly Property Parameters As New SqlCeParameterCollection()

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return Connection
            End Get
            Set(value As DbConnection)
                Connection = CType(value, SqlCeConnection)
            End Set
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return Transaction
            End Get
            Set(value As DbTransaction)
                Transaction = CType(value, SqlCeTransaction)
            End Set
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return Parameters
            End Get
        End Property

        ''' <summary>The SQLite command for one execution, with the parameters the text names.</summary>
        Private Function Build() As SqliteCommand
            If CommandType <> CommandType.Text Then Throw New NotSupportedException("Sono ammessi solo comandi di testo.")
            If Connection Is Nothing OrElse Connection.State <> ConnectionState.Open Then Throw New InvalidOperationException("La connessione non è aperta.")
            Dim sql = SqlCeSql.Translate(CommandText)
            Dim c As New SqliteCommand(sql, Connection.Inner)
            If Transaction IsNot Nothing AndAlso Transaction.Inner.Connection IsNot Nothing Then c.Transaction = Transaction.Inner
            For Each name In SqlCeSql.ParamNames(sql)
                Dim p = Parameters.Find(name)
                If p Is Nothing Then c.Dispose() : Throw New SqlCeException("Parametro non fornito: " & name, 0)
                c.Parameters.Add(New SqliteParameter(name, SqlCeSql.ToStored(p.Value, p.SqlDbType)))
            Next
            Return c
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using c = Build()
                Return Run(Function() c.ExecuteNonQuery())
            End Using
        End Function

        ''' <summary>The first column of the first row, Nothing when there is no row.</summary>
        Public Overrides Function ExecuteScalar() As Object
            Using r = ExecuteReader()
                If r.FieldCount > 0 AndAlso r.Read() Then Return r.GetValue(0)
                Return Nothing
            End Using
        End Function

        Public Shadows Function ExecuteReader() As SqlCeDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(behavior As CommandBehavior) As SqlCeDataReader
            Dim c = Build()
            Try
                Return New SqlCeDataReader(c, Run(Function() c.ExecuteReader(behavior)), Connection)
            Catch
                c.Dispose()
                Throw
            End Try
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function

        ''' <summary>
        ''' Does nothing in this stub, unlike SQL Server Compact, which prepares the command on the
        ''' data source; here the SQLite command is rebuilt at every execution anyway.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        Public Overrides Sub Cancel()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New SqlCeParameter()
        End Function

    End Class

    Public Class SqlCeParameter
        Inherits DbParameter

        ''' <summary>
        ''' Friend here, whereas SQL Server Compact's SqlCeParameter has public parameterless and
        ''' (name, value) constructors; outside code reaches the (name, value) form only through
        ''' AddWithValue.
        ''' </summary>
        Friend Sub New()
        End Sub

        Friend Sub New(name As String, value As Object)
            ParameterName = name
            Me.Value = value
            If value IsNot Nothing AndAlso Not TypeOf value Is DBNull Then SqlDbType = TypeOfValue(value)
        End Sub

        Public Sub New(name As String, type As SqlDbType)
            ParameterName = name
            SqlDbType = type
        End Sub

        Public Sub New(name As String, type As SqlDbType, size As Integer, direction As ParameterDirection, isNullable As Boolean,
                       precision As Byte, scale As Byte, sourceColumn As String, sourceVersion As DataRowVersion, value As Object)
            Me.New(name, type)
            Me.Size = size
            Me.Direction = direction
            Me.IsNullable = isNullable
            Me.Precision = precision
            Me.Scale = scale
            Me.SourceColumn = sourceColumn
            Me.SourceVersion = sourceVersion
            Me.Value = value
        End Sub

        ''' <summary>
        ''' Friend here, unlike the public SqlDbType of SQL Server Compact's SqlCeParameter, so
        ''' outside code sets the type only through DbType or a constructor.
        ''' </summary>
        Friend Property SqlDbType As SqlDbType = SqlDbType.NVarChar
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object

        Private Shared ReadOnly Pairs As Object(,) = {
            {SqlDbType.NVarChar, DbType.String}, {SqlDbType.Int, DbType.Int32}, {SqlDbType.Bit, DbType.Boolean},
            {SqlDbType.DateTime, DbType.DateTime}, {SqlDbType.Decimal, DbType.Decimal}, {SqlDbType.Image, DbType.Binary},
            {SqlDbType.BigInt, DbType.Int64}, {SqlDbType.Float, DbType.Double}}

        ''' <summary>SqlDbType to DbType and back, through the table above.</summary>
        Public Overrides Property DbType As DbType
            Get
                For i = 0 To Pairs.GetLength(0) - 1
                    If CType(Pairs(i, 0), SqlDbType) = SqlDbType Then Return CType(Pairs(i, 1), DbType)
                Next
                Return DbType.Object
            End Get
            Set(value As DbType)
                For i = 0 To Pairs.GetLength(0) - 1
                    If CType(Pairs(i, 1), DbType) = value Then SqlDbType = CType(Pairs(i, 0), SqlDbType) : Return
                Next
                ' Any DbType missing from Pairs, such as Guid or Int16, throws here, where SQL
                ' Server Compact maps them to UniqueIdentifier and SmallInt.
                Throw New ArgumentException("DbType non supportato: " & value.ToString())
            End Set
        End Property

        Public Overrides Sub ResetDbType()
            SqlDbType = SqlDbType.NVarChar
        End Sub

        ''' <summary>
        ''' Int16 and Byte values become Int and a Guid falls to NVarChar here, where SQL Server
        ''' Compact would infer SmallInt, TinyInt and UniqueIdentifier.
        ''' </summary>
        Private Shared Function TypeOfValue(v As Object) As SqlDbType
            Select Case Type.GetTypeCode(v.GetType())
                Case TypeCode.Boolean : Return SqlDbType.Bit
                Case TypeCode.DateTime : Return SqlDbType.DateTime
                Case TypeCode.Int16, TypeCode.Int32, TypeCode.Byte : Return SqlDbType.Int
                Case TypeCode.Int64 : Return SqlDbType.BigInt
                Case TypeCode.Decimal : Return SqlDbType.Decimal
                Case TypeCode.Double, TypeCode.Single : Return SqlDbType.Float
                Case Else : Return If(TypeOf v Is Byte(), SqlDbType.Image, SqlDbType.NVarChar)
            End Select
        End Function

    End Class

    Public Class SqlCeParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly _items As New List(Of SqlCeParameter)

        Friend Sub New()
        End Sub

        ''' <summary>The parameter with this name, with or without '@', in any case.</summary>
        Friend Function Find(name As String) As SqlCeParameter
            Dim i = IndexOf(name)
            Return If(i < 0, Nothing, _items(i))
        End Function

        Private Shared Function Key(name As String) As String
            name = If(name, "")
            Return If(name.StartsWith("@"), name, "@" & name).ToLowerInvariant()
        End Function

        Default Public Shadows ReadOnly Property Item(index As Integer) As SqlCeParameter
            Get
                Return _items(index)
            End Get
        End Property

        Default Public Shadows ReadOnly Property Item(name As String) As SqlCeParameter
            Get
                Dim i = IndexOf(name)
                If i < 0 Then Throw New IndexOutOfRangeException("Parametro inesistente: " & name)
                Return _items(i)
            End Get
        End Property

        Public Overloads Function Add(value As SqlCeParameter) As SqlCeParameter
            _items.Add(value)
            Return value
        End Function

        Public Function AddWithValue(name As String, value As Object) As SqlCeParameter
            Return Add(New SqlCeParameter(name, value))
        End Function

        Public Overrides Function Add(value As Object) As Integer
            _items.Add(CType(value, SqlCeParameter))
            Return _items.Count - 1
        End Function

        Public Overrides Sub AddRange(values As Array)
            For Each v In values
                Add(v)
            Next
        End Sub

        Public Overrides Sub Clear()
            _items.Clear()
        End Sub

        Public Overrides Function Contains(value As Object) As Boolean
            Return _items.Contains(TryCast(value, SqlCeParameter))
        End Function

        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(array As Array, index As Integer)
            CType(_items, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Overrides Function GetEnumerator() As IEnumerator
            Return _items.GetEnumerator()
        End Function

        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return _items(index)
        End Function

        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            Return Item(parameterName)
        End Function

        Public Overrides Function IndexOf(value As Object) As Integer
            Return _items.IndexOf(TryCast(value, SqlCeParameter))
        End Function

        Public Overrides Function IndexOf(parameterName As String) As Integer
            Dim k = Key(parameterName)
            Return _items.FindIndex(Function(p) Key(p.ParameterName) = k)
        End Function

        Public Overrides Sub Insert(index As Integer, value As Object)
            _items.Insert(index, CType(value, SqlCeParameter))
        End Sub

        Public Overrides ReadOnly Property IsFixedSize As Boolean = False
        Public Overrides ReadOnly Property IsReadOnly As Boolean = False
        Public Overrides ReadOnly Property IsSynchronized As Boolean = False

        Public Overrides Sub Remove(value As Object)
            _items.Remove(CType(value, SqlCeParameter))
        End Sub

        Public Overrides Sub RemoveAt(index As Integer)
            _items.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(parameterName As String)
            _items.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            _items(index) = CType(value, SqlCeParameter)
        End Sub

        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            Dim i = IndexOf(parameterName)
            If i < 0 Then Add(value) Else _items(i) = CType(value, SqlCeParameter)
        End Sub

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return CType(_items, ICollection).SyncRoot
            End Get
        End Property

    End Class

End Namespace
