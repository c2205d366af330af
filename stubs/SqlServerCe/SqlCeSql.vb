' Stands in for SQL Server Compact (System.Data.SqlServerCe) and hands the work on to SQLite
' (Mono.Data.Sqlite). This module is the one place where the T-SQL of the callers becomes SQLite
' SQL, where parameter values are stored and where stored values are read back with the types
' SQL Server Compact gives.
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace System.Data.SqlServerCe

    Friend Module SqlCeSql

        ' Dates are stored as ISO text, so that text comparison orders them in time.
        Friend Const DateFormat As String = "yyyy-MM-dd HH:mm:ss.fff"
        Private Const Opt As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.CultureInvariant
        ' A bit literal compared to a column, any other string literal (left as it is), or a parameter.
        Private ReadOnly Tokens As New Regex("(=|<>|!=)\s*'(True|False)'|'(?:[^']|'')*'|(?<![@\w])@(\w+)", Opt)
        Private ReadOnly Identity As New Regex("\[?\bint\]?\s+IDENTITY\s*\(\s*\d+\s*,\s*\d+\s*\)(\s+PRIMARY\s+KEY)?", Opt)
        Private ReadOnly AddKey As New Regex("^\s*ALTER\s+TABLE\s+\[?(\w+)\]?\s+ADD\s+PRIMARY\s+KEY\s*\(([^)]*)\)\s*$", Opt)
        Private ReadOnly AlterColumn As New Regex("^\s*ALTER\s+TABLE\s+\S+\s+ALTER\s+COLUMN\b", Opt)
        Private ReadOnly Top As New Regex("^\s*SELECT\s+TOP\s*\(?\s*(\d+)\s*\)?\s", Opt)
        ' The two INFORMATION_SCHEMA views the callers read, from SQLite's catalogue; a key added by ALTER TABLE is the index PK_<table>.
        Private Const SchemaColumns As String = "(SELECT m.name AS TABLE_NAME, c.name AS COLUMN_NAME FROM sqlite_master m, pragma_table_info(m.name) c WHERE m.type = 'table')"
        Private Const SchemaKeys As String = "(SELECT m.name AS TABLE_NAME, 'PRIMARY KEY' AS CONSTRAINT_TYPE FROM sqlite_master m WHERE m.type = 'table' AND " &
            "(EXISTS (SELECT 1 FROM pragma_table_info(m.name) WHERE pk > 0) OR EXISTS (SELECT 1 FROM sqlite_master i WHERE i.type = 'index' AND i.name = 'PK_' || m.name)))"

        ''' <summary>Runs f; SQLite's errors come out as SqlCeException (a locked file as NativeError 25035).</summary>
        Friend Function Run(Of T)(f As Func(Of T)) As T
            Try
                Return f()
            Catch ex As Mono.Data.Sqlite.SqliteException
                Throw New SqlCeException(ex)
            End Try
        End Function

        Friend Sub Run(a As Action)
            Run(Function()
                    a()
                    Return 0
                End Function)
        End Sub

        ''' <summary>T-SQL of the callers to SQLite: IDENTITY, ADD PRIMARY KEY, ALTER COLUMN, TOP,
        ''' @@IDENTITY, INFORMATION_SCHEMA, 'True'/'False' against bit columns; parameter names go to lower case.</summary>
        Friend Function Translate(sql As String) As String
            Dim s = If(sql, "")
            ' SQLite keeps its columns' types loose: changing a column to NOT NULL of the same type has no equivalent.
            If AlterColumn.IsMatch(s) Then Return "SELECT 0 WHERE 0"
            s = Identity.Replace(s, "INTEGER PRIMARY KEY AUTOINCREMENT")
            s = AddKey.Replace(s, "CREATE UNIQUE INDEX [PK_$1] ON [$1] ($2)")
            s = Regex.Replace(s, "@@IDENTITY", "last_insert_rowid()", Opt)
            s = Regex.Replace(s, "\bINFORMATION_SCHEMA\.COLUMNS\b", SchemaColumns, Opt)
            s = Regex.Replace(s, "\bINFORMATION_SCHEMA\.TABLE_CONSTRAINTS\b", SchemaKeys, Opt)
            s = Tokens.Replace(s, Function(m) If(m.Groups(2).Success, m.Groups(1).Value & If(m.Groups(2).Value.ToLowerInvariant() = "true", " 1", " 0"),
                                              If(m.Groups(3).Success, "@" & m.Groups(3).Value.ToLowerInvariant(), m.Value)))
            Dim t = Top.Match(s)
            If t.Success Then s = "SELECT " & s.Substring(t.Length) & " LIMIT " & t.Groups(1).Value
            Return s
        End Function

        ''' <summary>The parameter names a translated statement uses, once each.</summary>
        Friend Function ParamNames(sql As String) As List(Of String)
            Dim names As New List(Of String)
            For Each m As Match In Tokens.Matches(sql)
                If m.Groups(3).Success AndAlso Not names.Contains("@" & m.Groups(3).Value) Then names.Add("@" & m.Groups(3).Value)
            Next
            Return names
        End Function

        ''' <summary>A parameter's value as SQLite stores it: dates as ISO text, bits as 1/0, enums as numbers.</summary>
        Friend Function ToStored(v As Object, type As SqlDbType) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            If TypeOf v Is String AndAlso type = SqlDbType.DateTime Then v = Date.Parse(CStr(v), CultureInfo.CurrentCulture)
            If TypeOf v Is String AndAlso type = SqlDbType.Bit Then v = Boolean.Parse(CStr(v))
            If TypeOf v Is Date Then Return CDate(v).ToString(DateFormat, CultureInfo.InvariantCulture)
            If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
            If TypeOf v Is [Enum] Then Return Convert.ToInt64(v, CultureInfo.InvariantCulture)
            If TypeOf v Is Decimal Then Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
            If TypeOf v Is Char OrElse TypeOf v Is Guid Then Return v.ToString()
            Return v
        End Function

        ''' <summary>The .NET type for a declared column type (SQLite gives "[numeric](7,2)" as "numeric](7,2");
        ''' Nothing when the column has none (an expression). scale is the numeric scale, or -1.</summary>
        Friend Function TypeOfDecl(decl As String, ByRef scale As Integer) As Type
            scale = -1
            Dim m = Regex.Match(If(decl, ""), "^\s*\[?(\w+)\]?\s*(?:\(\s*\d+\s*(?:,\s*(\d+))?)?", Opt)
            If m.Groups(2).Success Then scale = CInt(m.Groups(2).Value)
            Select Case m.Groups(1).Value.ToLowerInvariant()
                Case "int", "integer", "smallint", "tinyint" : Return GetType(Integer)
                Case "bigint" : Return GetType(Long)
                Case "bit", "boolean" : Return GetType(Boolean)
                Case "datetime", "date", "smalldatetime" : Return GetType(Date)
                Case "numeric", "decimal", "money" : Return GetType(Decimal)
                Case "float", "real", "double" : Return GetType(Double)
                Case "image", "varbinary", "binary", "blob" : Return GetType(Byte())
                Case "nvarchar", "nchar", "ntext", "varchar", "char", "text" : Return GetType(String)
                Case Else : Return Nothing
            End Select
        End Function

        ''' <summary>A stored value back to the declared column's type.</summary>
        Friend Function FromStored(v As Object, t As Type, scale As Integer) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull OrElse t Is Nothing Then Return If(v, DBNull.Value)
            Dim inv = CultureInfo.InvariantCulture
            If t Is GetType(Date) AndAlso TypeOf v Is String Then
                Dim d As Date
                If Date.TryParseExact(CStr(v), {DateFormat, "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "yyyy-MM-dd"}, inv, DateTimeStyles.None, d) Then Return d
                Return Date.Parse(CStr(v), inv)
            End If
            If t Is GetType(Boolean) AndAlso TypeOf v Is String Then
                Dim s = CStr(v).Trim()
                Return s = "1" OrElse s.Equals("true", StringComparison.OrdinalIgnoreCase)
            End If
            If t Is GetType(Byte()) Then Return If(TypeOf v Is Byte(), v, Text.Encoding.UTF8.GetBytes(Convert.ToString(v, inv)))
            If t Is GetType(String) AndAlso TypeOf v Is Date Then Return CDate(v).ToString(DateFormat, inv)
            Dim r = If(v.GetType() Is t, v, Convert.ChangeType(v, t, inv))
            ' With the column's declared scale, as SQL Server Compact gives it (numeric(7,2): 0.1 comes back as 0.10)
            If t Is GetType(Decimal) AndAlso scale >= 0 Then r = Decimal.Parse(Math.Round(CDec(r), scale, MidpointRounding.AwayFromZero).ToString("F" & scale, inv), inv)
            Return r
        End Function

    End Module

End Namespace
