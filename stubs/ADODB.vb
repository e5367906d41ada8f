' Stands in for the COM library ADODB (Microsoft ActiveX Data Objects), which Mono does not have.
' It hands every call on to SQLite through Mono.Data.Sqlite: one .LB file is one SQLite file.
' Only the members the program calls are here. Errors are plain COMException with ADO's HRESULTs.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Mono.Data.Sqlite

Namespace ADODB

    Public Enum CursorLocationEnum
        adUseServer = 2
        adUseClient = 3
    End Enum

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenForwardOnly = 0
        adOpenKeyset = 1
        adOpenDynamic = 2
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockReadOnly = 1
        adLockOptimistic = 3
    End Enum

    Public Enum DataTypeEnum
        adSmallInt = 2
        adInteger = 3
        adSingle = 4
        adDouble = 5
        adCurrency = 6
        adBoolean = 11
        adVarChar = 200
        adVarWChar = 202
        adLongVarWChar = 203
        adLongVarBinary = 205
    End Enum

    Public Enum ParameterDirectionEnum
        adParamInput = 1
    End Enum

    Public Enum CommandTypeEnum
        adCmdStoredProc = 4
    End Enum

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Enum EditModeEnum
        adEditNone = 0
        adEditInProgress = 1
        adEditAdd = 2
    End Enum

    ''' <summary>Shared helpers: errors, connection strings, SQL rewrites, type mapping.</summary>
    Friend Module AdoCore
        Public Const E_FAIL As Integer = &H80004005
        Public Const DB_E_DUPLICATETABLEID As Integer = &H80040E3F
        Public Const DB_E_EXISTS As Integer = &H80040E17   ' Catalog.Create of an existing file
        Public Const DB_E_ERRORSINCOMMAND As Integer = &H80040E14
        Public Const DB_E_NOTABLE As Integer = &H80040E37
        Public Const DB_E_INTEGRITYVIOLATION As Integer = &H80040E2F
        Public Const adErrNoCurrentRecord As Integer = &H800A0BCD      ' 3021
        Public Const adErrItemNotFound As Integer = &H800A0CC1         ' 3265
        Public Const adErrObjectClosed As Integer = &H800A0E78         ' 3704
        Public Const adErrObjectOpen As Integer = &H800A0E79           ' 3705
        Public Const adErrProviderNotFound As Integer = &H800A0E7A     ' 3706
        Public Const adErrInvalidConnection As Integer = &H800A0E7D    ' 3709

        Public Function Fail(hr As Integer, msg As String) As COMException
            Return New COMException(msg, hr)
        End Function

        ''' <summary>Turns any engine error into a plain COMException (Err.Number needs exactly that type).</summary>
        Public Function Wrap(ex As Exception, sql As String) As Exception
            If TypeOf ex Is COMException AndAlso ex.GetType() Is GetType(COMException) Then Return ex
            Dim m = ex.Message
            Dim hr = DB_E_ERRORSINCOMMAND
            If m.IndexOf("no such table", StringComparison.OrdinalIgnoreCase) >= 0 Then
                hr = DB_E_NOTABLE
            ElseIf m.IndexOf("constraint", StringComparison.OrdinalIgnoreCase) >= 0 Then
                hr = DB_E_INTEGRITYVIOLATION
            End If
            If sql <> "" Then m = m & " [" & sql & "]"
            Return New COMException(m, hr)
        End Function

        ''' <summary>The file of a Jet connection string; SQL Server is refused.</summary>
        Public Function DataSource(cs As String) As String
            Dim path As String = Nothing
            For Each part In If(cs, "").Split(";"c)
                Dim eq = part.IndexOf("="c)
                If eq < 0 Then Continue For
                Dim key = part.Substring(0, eq).Trim().ToLowerInvariant()
                Dim value = part.Substring(eq + 1).Trim()
                If key = "provider" AndAlso value.ToUpperInvariant().StartsWith("SQLOLEDB") Then
                    Throw Fail(adErrProviderNotFound, "SQL Server (Provider=SQLOLEDB) is not available on this machine; only the file databases are.")
                End If
                If key = "data source" Then path = value
            Next
            If String.IsNullOrEmpty(path) Then Throw Fail(adErrInvalidConnection, "The connection string names no Data Source: " & cs)
            Return path.Replace("\"c, "/"c)
        End Function

        Public Function OpenFile(path As String, mustExist As Boolean) As SqliteConnection
            Dim b As New SqliteConnectionStringBuilder()
            b.DataSource = path
            b.Version = 3
            b.FailIfMissing = mustExist
            Dim c As New SqliteConnection(b.ToString())
            Try
                c.Open()
            Catch ex As Exception
                c.Dispose()
                If TypeOf ex Is SqliteException Then Throw Fail(E_FAIL, ex.Message & " (" & path & ")")
                Throw Wrap(ex, "")
            End Try
            Return c
        End Function

        Public Function Quote(name As String) As String
            name = name.Trim()
            If name.StartsWith("[") AndAlso name.EndsWith("]") Then name = name.Substring(1, name.Length - 2)
            If name.StartsWith("""") AndAlso name.EndsWith("""") AndAlso name.Length > 1 Then Return name
            Return """" & name.Replace("""", """""") & """"
        End Function

        Public Function Unquote(name As String) As String
            name = name.Trim()
            If name.Length > 1 AndAlso ((name.StartsWith("[") AndAlso name.EndsWith("]")) OrElse (name.StartsWith("""") AndAlso name.EndsWith(""""))) Then
                Return name.Substring(1, name.Length - 2)
            End If
            Return name
        End Function

        ' ---- SQL: the two rewrites SQLite needs; everything else goes through as written ----

        Private Function IsWordChar(c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "$"c OrElse AscW(c) > 127
        End Function

        ''' <summary>Splits SQL into words, literals, quoted names, white space and single signs.</summary>
        Public Function Tokens(sql As String) As List(Of String)
            Dim t As New List(Of String)
            Dim i = 0
            Dim n = sql.Length
            While i < n
                Dim c = sql(i)
                Dim j = i + 1
                If c = "'"c OrElse c = """"c OrElse c = "`"c Then
                    While j < n
                        If sql(j) = c Then
                            If j + 1 < n AndAlso sql(j + 1) = c Then
                                j += 2
                                Continue While
                            End If
                            j += 1
                            Exit While
                        End If
                        j += 1
                    End While
                ElseIf c = "["c Then
                    j = sql.IndexOf("]"c, i) + 1
                    If j = 0 Then j = n
                ElseIf Char.IsWhiteSpace(c) Then
                    While j < n AndAlso Char.IsWhiteSpace(sql(j))
                        j += 1
                    End While
                ElseIf IsWordChar(c) Then
                    While j < n AndAlso IsWordChar(sql(j))
                        j += 1
                    End While
                End If
                t.Add(sql.Substring(i, j - i))
                i = j
            End While
            Return t
        End Function

        Private Function NextToken(t As List(Of String), i As Integer) As Integer
            While i < t.Count
                If t(i).Trim() <> "" Then Return i
                i += 1
            End While
            Return -1
        End Function

        Private Function JoinTokens(t As List(Of String), first As Integer, last As Integer) As String
            Dim sb As New System.Text.StringBuilder()
            For i = first To last
                sb.Append(t(i))
            Next
            Return sb.ToString()
        End Function

        ''' <summary>SELECT … INTO t … → CREATE TABLE t AS SELECT …; ISNULL(x) → ((x) IS NULL).</summary>
        Public Function Rewrite(sql As String) As String
            If sql Is Nothing Then Return sql
            Dim t = Tokens(sql)
            ' One-argument ISNULL, innermost last-first, each turned into one token.
            For i = t.Count - 1 To 0 Step -1
                If Not String.Equals(t(i), "ISNULL", StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim k = NextToken(t, i + 1)
                If k < 0 OrElse t(k) <> "(" Then Continue For
                Dim depth = 0, commas = 0, close = -1
                For j = k To t.Count - 1
                    If t(j) = "(" Then depth += 1
                    If t(j) = ")" Then depth -= 1
                    If t(j) = "," AndAlso depth = 1 Then commas += 1
                    If depth = 0 Then
                        close = j
                        Exit For
                    End If
                Next
                If close < 0 OrElse commas > 0 Then Continue For
                Dim inner = JoinTokens(t, k + 1, close - 1)
                t.RemoveRange(i, close - i + 1)
                t.Insert(i, "((" & inner & ") IS NULL)")
            Next
            ' SELECT … INTO name …, INTO at the outer level before FROM.
            Dim first = NextToken(t, 0)
            If first >= 0 AndAlso String.Equals(t(first), "SELECT", StringComparison.OrdinalIgnoreCase) Then
                Dim depth = 0
                For i = first + 1 To t.Count - 1
                    If t(i) = "(" Then depth += 1
                    If t(i) = ")" Then depth -= 1
                    If depth <> 0 Then Continue For
                    If String.Equals(t(i), "FROM", StringComparison.OrdinalIgnoreCase) Then Exit For
                    If String.Equals(t(i), "INTO", StringComparison.OrdinalIgnoreCase) Then
                        Dim k = NextToken(t, i + 1)
                        If k < 0 Then Exit For
                        Return "CREATE TABLE " & t(k) & " AS " & JoinTokens(t, first, i - 1).TrimEnd() & JoinTokens(t, k + 1, t.Count - 1)
                    End If
                Next
            End If
            Return JoinTokens(t, 0, t.Count - 1)
        End Function

        ' ---- Types: ADO type ↔ declared SQLite type ↔ CLR value ----

        Public Function SqlType(adoType As Integer, size As Integer) As String
            Select Case adoType
                Case DataTypeEnum.adVarWChar, DataTypeEnum.adVarChar
                    Return "VARCHAR(" & If(size > 0, size, 255) & ")"
                Case DataTypeEnum.adLongVarWChar : Return "LONGTEXT"
                Case DataTypeEnum.adInteger : Return "INTEGER"
                Case DataTypeEnum.adSmallInt : Return "SMALLINT"
                Case DataTypeEnum.adSingle : Return "SINGLE"
                Case DataTypeEnum.adDouble : Return "DOUBLE"
                Case DataTypeEnum.adCurrency : Return "CURRENCY"
                Case DataTypeEnum.adBoolean : Return "BIT"
                Case DataTypeEnum.adLongVarBinary : Return "BLOB"
                Case Else : Return "VARCHAR(255)"
            End Select
        End Function

        Private Function BaseType(decl As String) As String
            decl = If(decl, "").ToUpperInvariant()
            Dim p = decl.IndexOf("("c)
            If p >= 0 Then decl = decl.Substring(0, p)
            Return decl.Trim()
        End Function

        Public Function IsText(decl As String) As Boolean
            Dim b = BaseType(decl)
            Return b.Contains("CHAR") OrElse b.Contains("TEXT") OrElse b.Contains("CLOB")
        End Function

        Public Function AdoType(decl As String) As Integer
            Dim b = BaseType(decl)
            Select Case b
                Case "LONGTEXT", "MEMO", "TEXT", "CLOB" : Return DataTypeEnum.adLongVarWChar
                Case "SMALLINT" : Return DataTypeEnum.adSmallInt
                Case "INTEGER", "INT", "LONG" : Return DataTypeEnum.adInteger
                Case "SINGLE" : Return DataTypeEnum.adSingle
                Case "DOUBLE", "REAL", "FLOAT" : Return DataTypeEnum.adDouble
                Case "CURRENCY", "MONEY", "NUM", "NUMERIC", "DECIMAL" : Return DataTypeEnum.adCurrency
                Case "BIT", "BOOLEAN" : Return DataTypeEnum.adBoolean
                Case "BLOB", "LONGBINARY" : Return DataTypeEnum.adLongVarBinary
            End Select
            Return DataTypeEnum.adVarWChar
        End Function

        Public Function DefinedSize(decl As String) As Integer
            Dim d = If(decl, "")
            Dim p = d.IndexOf("("c)
            If p >= 0 AndAlso IsText(decl) Then
                Dim n As Integer
                If Integer.TryParse(d.Substring(p + 1).TrimEnd(")"c, " "c), n) Then Return n
            End If
            Select Case AdoType(decl)
                Case DataTypeEnum.adVarWChar : Return 255
                Case DataTypeEnum.adLongVarWChar, DataTypeEnum.adLongVarBinary : Return 536870910
                Case DataTypeEnum.adSmallInt : Return 2
                Case DataTypeEnum.adBoolean : Return 2
                Case DataTypeEnum.adInteger, DataTypeEnum.adSingle : Return 4
                Case Else : Return 8
            End Select
        End Function

        Private Function ToNumber(v As Object) As Object
            If TypeOf v Is String Then
                Dim d As Double
                If Double.TryParse(CStr(v), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then Return d
                Return Nothing
            End If
            Return v
        End Function

        ''' <summary>A stored value as ADO gives it for the declared type; NULL is DBNull.Value.</summary>
        Public Function FromDb(v As Object, decl As String) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            Try
                If IsText(decl) Then
                    If TypeOf v Is Double OrElse TypeOf v Is Decimal Then Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
                    Return CStr(v)
                End If
                Select Case AdoType(decl)
                    Case DataTypeEnum.adBoolean
                        If TypeOf v Is String Then Return CStr(v) <> "" AndAlso CStr(v) <> "0" AndAlso Not CStr(v).Equals("False", StringComparison.OrdinalIgnoreCase)
                        Return CBool(v)
                    Case DataTypeEnum.adLongVarBinary
                        If TypeOf v Is String Then Return System.Text.Encoding.UTF8.GetBytes(CStr(v))
                        Return v
                End Select
                Dim n = ToNumber(v)
                If n Is Nothing Then n = 0 ' '' left by gsNullCheck in a number column reads as 0
                Select Case BaseType(decl)
                    Case "SMALLINT" : Return CShort(n)
                    Case "INTEGER", "INT", "LONG" : Return CInt(n)
                    Case "SINGLE" : Return CSng(n)
                    Case "DOUBLE", "REAL", "FLOAT" : Return CDbl(n)
                    Case "CURRENCY", "MONEY", "DECIMAL" : Return CDec(n)
                End Select
                ' Columns of CREATE TABLE … AS SELECT (INT, NUM, "") keep their stored kind.
                If TypeOf v Is Long AndAlso CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue Then Return CInt(v)
                Return v
            Catch ex As OverflowException
                Return v
            End Try
        End Function

        ''' <summary>A value to store in a column of the declared type: enums as numbers, Boolean as 1/0, Nothing as NULL.</summary>
        Public Function ToDb(v As Object, decl As String) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            If TypeOf v Is [Enum] Then v = Convert.ToInt64(v)
            If TypeOf v Is Reflection.Missing Then Return DBNull.Value
            If IsText(decl) Then
                If TypeOf v Is String Then Return v
                If TypeOf v Is Byte() Then Return System.Text.Encoding.UTF8.GetString(CType(v, Byte()))
                Return CStr(v)
            End If
            If TypeOf v Is Byte() Then Return v
            Dim kind = AdoType(decl)
            If TypeOf v Is Boolean Then
                If kind = DataTypeEnum.adBoolean Then Return If(CBool(v), 1L, 0L)
                Return If(CBool(v), -1L, 0L)
            End If
            Dim n = ToNumber(v)
            If n Is Nothing Then Return v
            If kind = DataTypeEnum.adBoolean Then Return If(CDbl(n) <> 0, 1L, 0L)
            If TypeOf n Is Decimal OrElse TypeOf n Is Single Then Return CDbl(n)
            If TypeOf n Is Double AndAlso (kind = DataTypeEnum.adInteger OrElse kind = DataTypeEnum.adSmallInt) AndAlso CDbl(n) = Math.Floor(CDbl(n)) Then Return CLng(n)
            Return n
        End Function

        Public Function Bind(v As Object) As Object
            If v Is Nothing OrElse TypeOf v Is Reflection.Missing Then Return DBNull.Value
            If TypeOf v Is [Enum] Then Return Convert.ToInt64(v)
            If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
            If TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return CDbl(v)
            Return v
        End Function
    End Module

    ''' <summary>One table's definition, read from SQLite or still waiting for its first column.</summary>
    Friend Class TableDef
        Public Name As String
        Public Cols As New List(Of ColDef)
        Public PkName As String
        Public PkCols As New List(Of String)
        Public Pending As Boolean

        Public Function Find(col As String) As ColDef
            For Each c In Cols
                If String.Equals(c.Name, col, StringComparison.OrdinalIgnoreCase) Then Return c
            Next
            Return Nothing
        End Function

        Public Function CreateSql(name As String) As String
            Dim parts As New List(Of String)
            For Each c In Cols
                Dim s = Quote(c.Name) & " " & c.Type
                If IsText(c.Type) Then s &= " COLLATE NOCASE"
                If c.DefaultSql IsNot Nothing Then s &= " DEFAULT " & c.DefaultSql
                parts.Add(s)
            Next
            If PkCols.Count > 0 Then
                parts.Add("CONSTRAINT " & Quote(If(PkName, "PrimaryKey")) & " PRIMARY KEY (" & String.Join(", ", PkCols.Select(Function(p) Quote(p))) & ")")
            End If
            Return "CREATE TABLE " & Quote(name) & " (" & String.Join(", ", parts) & ")"
        End Function

        ''' <summary>The definition of table name on cn, Nothing when there is no such table.</summary>
        Public Shared Function Load(cn As Connection, name As String) As TableDef
            Dim p As TableDef = Nothing
            If cn.Pending.TryGetValue(name, p) Then Return p
            Dim real = cn.Scalar("SELECT name FROM sqlite_master WHERE type = 'table' AND name = ? COLLATE NOCASE", name)
            If real Is Nothing OrElse TypeOf real Is DBNull Then Return Nothing
            Dim d As New TableDef With {.Name = CStr(real)}
            Dim pk As New SortedDictionary(Of Long, String)
            For Each r In cn.Rows("PRAGMA table_info(" & Quote(d.Name) & ")")
                d.Cols.Add(New ColDef With {.Name = CStr(r(1)), .Type = CStr(r(2)), .DefaultSql = If(TypeOf r(4) Is DBNull, Nothing, CStr(r(4))), .Source = CStr(r(1))})
                If CLng(r(5)) > 0 Then pk(CLng(r(5))) = CStr(r(1))
            Next
            d.PkCols.AddRange(pk.Values)
            Dim sql = CStr(cn.Scalar("SELECT sql FROM sqlite_master WHERE type = 'table' AND name = ?", d.Name))
            Dim m = Text.RegularExpressions.Regex.Match(If(sql, ""), "CONSTRAINT\s+""((?:[^""]|"""")*)""\s+PRIMARY\s+KEY", Text.RegularExpressions.RegexOptions.IgnoreCase)
            If m.Success Then d.PkName = m.Groups(1).Value.Replace("""""", """")
            Return d
        End Function

        ''' <summary>Writes this definition: creates a waiting table, or rebuilds an existing one keeping its rows.</summary>
        Public Sub Save(cn As Connection)
            If Cols.Count = 0 Then
                Pending = True
                cn.Pending(Name) = Me
                Return
            End If
            If Pending Then
                cn.Exec(CreateSql(Name))
                cn.Pending.Remove(Name)
                Pending = False
                Return
            End If
            Dim tmp = "__rebuild_" & Name
            Dim indexes = cn.Rows("SELECT sql FROM sqlite_master WHERE type = 'index' AND tbl_name = ? AND sql IS NOT NULL", Name)
            cn.Exec(CreateSql(tmp))
            Dim kept = Cols.Where(Function(c) c.Source IsNot Nothing).ToList()
            If kept.Count > 0 Then
                cn.Exec("INSERT INTO " & Quote(tmp) & " (" & String.Join(", ", kept.Select(Function(c) Quote(c.Name))) & ") SELECT " &
                        String.Join(", ", kept.Select(Function(c) Quote(c.Source))) & " FROM " & Quote(Name))
            End If
            cn.Exec("DROP TABLE " & Quote(Name))
            cn.Exec("ALTER TABLE " & Quote(tmp) & " RENAME TO " & Quote(Name))
            For Each r In indexes
                Try
                    cn.Exec(CStr(r(0)))
                Catch ex As COMException
                    ' an index on a dropped column goes with it
                End Try
            Next
            For Each c In Cols
                c.Source = c.Name
            Next
        End Sub
    End Class

    Friend Class ColDef
        Public Name As String
        Public Type As String
        Public DefaultSql As String
        Public Source As String   ' the column whose data it keeps on a rebuild; Nothing for a new one
    End Class

    Public Class Connection
        Private sq As SqliteConnection
        Private level As Integer
        Friend Pending As New Dictionary(Of String, TableDef)(StringComparer.OrdinalIgnoreCase)
        Friend Extra As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Property ConnectionString As String = ""
        ''' <summary>
        ''' CursorLocation and CommandTimeout are only stored in this stub. Nothing reads them, so
        ''' commands never time out and every recordset is one in-memory copy. In ADO they choose
        ''' the cursor engine and limit how long a command may run.
        ''' </summary>
        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
        Public Property CommandTimeout As Integer = 30

        Public Sub Open(Optional ConnectionString As String = "")
            If sq IsNot Nothing Then Throw Fail(adErrObjectOpen, "The connection is already open.")
            If ConnectionString <> "" Then Me.ConnectionString = ConnectionString
            Dim path = DataSource(Me.ConnectionString)
            If Not File.Exists(path) Then Throw Fail(E_FAIL, "Could not find file '" & path & "'.")
            Dim head(19) As Byte
            Using f As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                f.Read(head, 0, head.Length)
            End Using
            ' A file in the Jet format is refused here, and only SQLite files are opened. ADO with
            ' the Jet provider opens such a file directly.
            If System.Text.Encoding.ASCII.GetString(head, 4, 15) = "Standard Jet DB" Then
                Throw Fail(&H80040E4C, "'" & path & "' is a Jet (Access) file; convert it to SQLite first.")
            End If
            sq = OpenFile(path, True)
            level = 0
        End Sub

        ''' <summary>
        ''' Closing here leaves each Recordset opened on this connection with its loaded rows, still
        ''' reporting adStateOpen. In ADO, closing a connection also closes its open recordsets.
        ''' </summary>
        Public Sub Close()
            If sq Is Nothing Then Throw Fail(adErrObjectClosed, "The connection is closed.")
            sq.Close()
            sq.Dispose()
            sq = Nothing
            level = 0
            Pending.Clear()
        End Sub

        ''' <summary>
        ''' Execute always returns Nothing in this stub, even for a SELECT, and takes no
        ''' RecordsAffected or Options arguments. ADO returns a Recordset for row-returning text, so
        ''' here rows can only be read by opening a Recordset.
        ''' </summary>
        Public Function Execute(CommandText As String) As Object
            Exec(Rewrite(CommandText))
            Return Nothing
        End Function

        Public Function BeginTrans() As Integer
            Exec(If(level = 0, "BEGIN", "SAVEPOINT level" & level))
            level += 1
            Return level
        End Function

        Public Sub CommitTrans()
            If level = 0 Then Throw Fail(DB_E_ERRORSINCOMMAND, "No transaction is active.")
            level -= 1
            Exec(If(level = 0, "COMMIT", "RELEASE level" & level))
        End Sub

        Public Sub RollbackTrans()
            If level = 0 Then Throw Fail(DB_E_ERRORSINCOMMAND, "No transaction is active.")
            level -= 1
            Exec(If(level = 0, "ROLLBACK", "ROLLBACK TO level" & level))
            If level > 0 Then Exec("RELEASE level" & level)
        End Sub

        Public ReadOnly Property State As ObjectStateEnum
            Get
                Return If(sq Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        Public ReadOnly Property Properties As Properties
            Get
                Dim p As New Properties()
                ' Properties holds one fixed entry, engine type 5, whatever file is open, and
                ' asking for any other name raises error 3265. ADO fills this collection from the
                ' provider with many dynamic properties.
                p.Add("Jet OLEDB:Engine Type", 5)
                Return p
            End Get
        End Property

        Friend ReadOnly Property Db As SqliteConnection
            Get
                If sq Is Nothing Then Throw Fail(adErrInvalidConnection, "The connection is not open.")
                Return sq
            End Get
        End Property

        Private Function Command(sql As String, args As IEnumerable(Of Object)) As SqliteCommand
            Dim c = Db.CreateCommand()
            c.CommandText = sql
            For Each a In args
                Dim p = c.CreateParameter()
                p.Value = Bind(a)
                c.Parameters.Add(p)
            Next
            Return c
        End Function

        Friend Function Exec(sql As String, ParamArray args() As Object) As Integer
            Try
                Using c = Command(sql, args)
                    Return c.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                Throw Wrap(ex, sql)
            End Try
        End Function

        Friend Function Scalar(sql As String, ParamArray args() As Object) As Object
            Try
                Using c = Command(sql, args)
                    Return c.ExecuteScalar()
                End Using
            Catch ex As Exception
                Throw Wrap(ex, sql)
            End Try
        End Function

        Friend Function Rows(sql As String, ParamArray args() As Object) As List(Of Object())
            Dim result As New List(Of Object())
            Try
                Using c = Command(sql, args), r = c.ExecuteReader()
                    While r.Read()
                        Dim row(r.FieldCount - 1) As Object
                        r.GetValues(row)
                        result.Add(row)
                    End While
                End Using
            Catch ex As Exception
                Throw Wrap(ex, sql)
            End Try
            Return result
        End Function

        ''' <summary>Runs a query and keeps every row (names, declared types, base columns, values).</summary>
        Friend Sub Query(sql As String, names As List(Of String), types As List(Of String), bases As List(Of String), baseTables As List(Of String), rows As List(Of Object()))
            Try
                Using c = Command(sql, New Object() {}), r = c.ExecuteReader()
                    Dim schema = r.GetSchemaTable()
                    For i = 0 To r.FieldCount - 1
                        names.Add(r.GetName(i))
                        types.Add(If(r.GetDataTypeName(i), ""))
                        Dim s = schema.Rows(i)
                        bases.Add(If(TypeOf s("BaseColumnName") Is DBNull, Nothing, CStr(s("BaseColumnName"))))
                        baseTables.Add(If(TypeOf s("BaseTableName") Is DBNull, "", CStr(s("BaseTableName"))))
                    Next
                    While r.Read()
                        Dim row(r.FieldCount - 1) As Object
                        For i = 0 To r.FieldCount - 1
                            Dim v As Object
                            Try
                                v = r.GetValue(i)
                            Catch ex As FormatException
                                v = r.GetString(i)
                            End Try
                            row(i) = FromDb(v, types(i))
                        Next
                        rows.Add(row)
                    End While
                End Using
            Catch ex As Exception
                Throw Wrap(ex, sql)
            End Try
        End Sub
    End Class

    Public Class Recordset
        Private cn As Connection
        Private names As List(Of String)
        Private types As New List(Of String)
        Private bases As New List(Of String)
        Private rows As New List(Of Object())
        Private rowids As New List(Of Object)
        Private table As String
        Private pos As Integer
        Private buffer As Object()     ' the row being added or edited
        Private changed As Boolean()
        Private adding As Boolean

        ''' <summary>
        ''' CursorType and LockType are recorded but never checked. A forward-only recordset can
        ''' still MoveFirst or MoveLast, and one left at the adLockReadOnly default still accepts
        ''' AddNew and field assignments, where ADO refuses updates.
        ''' </summary>
        Public Property CursorType As CursorTypeEnum = CursorTypeEnum.adOpenForwardOnly
        Public Property LockType As LockTypeEnum = LockTypeEnum.adLockReadOnly

        Public Sub Open(Source As Object, ActiveConnection As Object, Optional CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified,
                        Optional LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional Options As Integer = -1)
            If names IsNot Nothing Then Throw Fail(adErrObjectOpen, "The recordset is already open.")
            If CursorType <> CursorTypeEnum.adOpenUnspecified Then Me.CursorType = CursorType
            If LockType <> LockTypeEnum.adLockUnspecified Then Me.LockType = LockType
            cn = TryCast(ActiveConnection, Connection)
            If cn Is Nothing Then Throw Fail(adErrInvalidConnection, "The recordset needs an open Connection.")
            Dim src = CStr(Source).Trim()
            Dim tk = Tokens(src)
            Dim sql As String
            Dim withRowid = False
            table = Nothing
            ' The Options argument is ignored: ADO decides between table and text by the adCmd
            ' option or by asking the provider, but here a source that splits into a single token
            ' is taken as a table name and anything else as SQL text. For example, "Customers" or
            ' "[My Table]" opens the table with its rowid, while "My Table" unbracketed is two
            ' words plus a space and is run as SQL.
            If tk.Count = 1 Then
                ' a bare table name
                table = Unquote(src)
                withRowid = cn.Scalar("SELECT type FROM sqlite_master WHERE name = ? COLLATE NOCASE", table) IsNot Nothing AndAlso
                            CStr(cn.Scalar("SELECT type FROM sqlite_master WHERE name = ? COLLATE NOCASE", table)) = "table"
                sql = If(withRowid, "SELECT rowid, * FROM ", "SELECT * FROM ") & Quote(table)
            Else
                sql = Rewrite(src)
            End If
            Dim n As New List(Of String), baseTables As New List(Of String)
            types.Clear() : bases.Clear() : rows.Clear() : rowids.Clear()
            ' Every row is read into memory when the recordset opens, whatever the cursor type.
            ' Later changes made through other commands or connections never show in it, while an
            ' ADO keyset or dynamic cursor would see changes others make to its rows.
            cn.Query(sql, n, types, bases, baseTables, rows)
            If withRowid Then
                n.RemoveAt(0) : types.RemoveAt(0) : bases.RemoveAt(0)
                For i = 0 To rows.Count - 1
                    rowids.Add(rows(i)(0))
                    Dim rest(n.Count - 1) As Object
                    Array.Copy(rows(i), 1, rest, 0, rest.Length)
                    rows(i) = rest
                Next
            Else
                Dim tables = baseTables.Where(Function(x) x <> "").Distinct(StringComparer.OrdinalIgnoreCase).ToList()
                If table Is Nothing AndAlso tables.Count = 1 Then table = tables(0)
                For i = 0 To rows.Count - 1
                    rowids.Add(Nothing)
                Next
            End If
            names = n
            pos = 0
            buffer = Nothing
            adding = False
        End Sub

        Private Sub Check()
            If names Is Nothing Then Throw Fail(adErrObjectClosed, "The recordset is closed.")
        End Sub

        Public ReadOnly Property EOF As Boolean
            Get
                Check()
                Return Not adding AndAlso pos >= rows.Count
            End Get
        End Property

        Public ReadOnly Property State As ObjectStateEnum
            Get
                Return If(names Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        Public ReadOnly Property EditMode As EditModeEnum
            Get
                Check()
                Return If(buffer Is Nothing, EditModeEnum.adEditNone, If(adding, EditModeEnum.adEditAdd, EditModeEnum.adEditInProgress))
            End Get
        End Property

        ''' <summary>Drops the added or edited row that Update has not written.</summary>
        Public Sub CancelUpdate()
            Check()
            buffer = Nothing
            adding = False
        End Sub

        Public ReadOnly Property RecordCount As Integer
            Get
                Check()
                ' RecordCount is always the number of rows loaded, for every cursor type. ADO
                ' gives -1 for a forward-only cursor.
                Return rows.Count
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                Check()
                Return New Fields(Me)
            End Get
        End Property

        Public Sub MoveNext()
            Update()
            If pos >= rows.Count Then Throw Fail(adErrNoCurrentRecord, "Either BOF or EOF is True.")
            pos += 1
        End Sub

        Public Sub MoveFirst()
            Update()
            pos = 0
        End Sub

        Public Sub MoveLast()
            Update()
            If rows.Count = 0 Then Throw Fail(adErrNoCurrentRecord, "Either BOF or EOF is True.")
            pos = rows.Count - 1
        End Sub

        ''' <summary>
        ''' Only Criteria is taken: ADO's SkipRows, SearchDirection and Start arguments do not exist
        ''' here, and the search always runs forward from the current row, which is itself tested
        ''' first. The criterion must be a single "column = value". The comparison is on the text
        ''' form and ignores case, so "Qty = 5" matches a stored 5 and "Name = 'ann'" matches "Ann".
        ''' Criteria with &lt;, &gt; or LIKE fail the pattern and raise an error instead of being
        ''' evaluated as ADO would. With no match the position ends past the last row, so EOF
        ''' becomes True as in ADO.
        ''' </summary>
        Public Sub Find(Criteria As String)
            Check()
            Dim m = Text.RegularExpressions.Regex.Match(Criteria, "^\s*\[?([^\]=\s]+)\]?\s*=\s*(.*?)\s*$")
            If Not m.Success Then Throw Fail(DB_E_ERRORSINCOMMAND, "Find supports only 'column = value': " & Criteria)
            Dim ord = Ordinal(m.Groups(1).Value)
            Dim want = m.Groups(2).Value
            If want.StartsWith("'") AndAlso want.EndsWith("'") AndAlso want.Length > 1 Then want = want.Substring(1, want.Length - 2).Replace("''", "'")
            While pos < rows.Count
                Dim v = rows(pos)(ord)
                If Not TypeOf v Is DBNull AndAlso String.Equals(CStr(v), want, StringComparison.OrdinalIgnoreCase) Then Return
                pos += 1
            End While
        End Sub

        Public Sub AddNew()
            Check()
            Update()
            If table Is Nothing Then Throw Fail(DB_E_ERRORSINCOMMAND, "This recordset cannot be updated.")
            ReDim buffer(names.Count - 1)
            For i = 0 To buffer.Length - 1
                buffer(i) = DBNull.Value
            Next
            ReDim changed(names.Count - 1)
            adding = True
        End Sub

        ''' <summary>Writes the added or edited row: INSERT of the assigned columns, or UPDATE of the changed ones.</summary>
        Public Sub Update()
            Check()
            If buffer Is Nothing Then Return
            Dim cols As New List(Of String), vals As New List(Of Object)
            For i = 0 To names.Count - 1
                If changed(i) Then
                    If bases(i) Is Nothing Then Throw Fail(DB_E_ERRORSINCOMMAND, "Field '" & names(i) & "' cannot be updated.")
                    cols.Add(Quote(bases(i)))
                    vals.Add(ToDb(buffer(i), types(i)))
                End If
            Next
            Dim rid As Object
            If adding Then
                If cols.Count = 0 Then
                    cn.Exec("INSERT INTO " & Quote(table) & " DEFAULT VALUES")
                Else
                    cn.Exec("INSERT INTO " & Quote(table) & " (" & String.Join(", ", cols) & ") VALUES (" & String.Join(", ", cols.Select(Function(c) "?")) & ")", vals.ToArray())
                End If
                rid = cn.Scalar("SELECT last_insert_rowid()")
                rows.Add(buffer)
                rowids.Add(rid)
                pos = rows.Count - 1
            Else
                rid = rowids(pos)
                If cols.Count > 0 Then
                    Dim where As String
                    Dim keyVals As New List(Of Object)
                    If rid IsNot Nothing Then
                        where = "rowid = ?"
                        keyVals.Add(rid)
                    Else
                        ' no rowid in the result: find the row by its original values
                        Dim conds As New List(Of String)
                        For i = 0 To names.Count - 1
                            If bases(i) IsNot Nothing Then
                                conds.Add(Quote(bases(i)) & " IS ?")
                                keyVals.Add(ToDb(rows(pos)(i), types(i)))
                            End If
                        Next
                        rid = cn.Scalar("SELECT rowid FROM " & Quote(table) & " WHERE " & String.Join(" AND ", conds) & " LIMIT 1", keyVals.ToArray())
                        If rid Is Nothing OrElse TypeOf rid Is DBNull Then Throw Fail(DB_E_ERRORSINCOMMAND, "The row to update was not found.")
                        where = "rowid = ?"
                        keyVals.Clear()
                        keyVals.Add(rid)
                        rowids(pos) = rid
                    End If
                    vals.AddRange(keyVals)
                    cn.Exec("UPDATE " & Quote(table) & " SET " & String.Join(", ", cols.Select(Function(c) c & " = ?")) & " WHERE " & where, vals.ToArray())
                End If
                rows(pos) = buffer
            End If
            ' read the row back, so defaults and stored types show
            Dim readable = bases.Where(Function(b) b IsNot Nothing).ToList()
            If rid IsNot Nothing AndAlso readable.Count > 0 Then
                Dim back = cn.Rows("SELECT " & String.Join(", ", readable.Select(Function(b) Quote(b))) & " FROM " & Quote(table) & " WHERE rowid = ?", rid)
                If back.Count = 1 Then
                    Dim k = 0
                    For i = 0 To names.Count - 1
                        If bases(i) IsNot Nothing Then
                            buffer(i) = FromDb(back(0)(k), types(i))
                            k += 1
                        End If
                    Next
                End If
            End If
            buffer = Nothing
            adding = False
        End Sub

        Public Sub Close()
            Check()
            names = Nothing
            rows.Clear()
            rowids.Clear()
            ' A pending AddNew or edit is dropped silently on Close here. ADO raises an error when
            ' Close is called during an edit, until Update or CancelUpdate is called.
            buffer = Nothing
            adding = False
            cn = Nothing
        End Sub

        ' ---- used by Field ----

        Friend Function Ordinal(index As Object) As Integer
            Check()
            If TypeOf index Is String Then
                For i = 0 To names.Count - 1
                    If String.Equals(names(i), CStr(index), StringComparison.OrdinalIgnoreCase) Then Return i
                Next
            Else
                Dim i = CInt(index)
                If i >= 0 AndAlso i < names.Count Then Return i
            End If
            Throw Fail(adErrItemNotFound, "Item cannot be found in the collection corresponding to the requested name or ordinal: " & CStr(index))
        End Function

        Friend ReadOnly Property FieldCount As Integer
            Get
                Check()
                Return names.Count
            End Get
        End Property

        Friend Function FieldName(i As Integer) As String
            Return names(i)
        End Function

        Friend Function FieldType(i As Integer) As String
            Return types(i)
        End Function

        Friend Function GetValue(i As Integer) As Object
            Check()
            If buffer IsNot Nothing Then Return buffer(i)
            If pos < 0 OrElse pos >= rows.Count Then Throw Fail(adErrNoCurrentRecord, "Either BOF or EOF is True, or the current record has been deleted.")
            Return rows(pos)(i)
        End Function

        Friend Sub SetValue(i As Integer, value As Object)
            Check()
            If buffer Is Nothing Then
                If pos < 0 OrElse pos >= rows.Count Then Throw Fail(adErrNoCurrentRecord, "Either BOF or EOF is True, or the current record has been deleted.")
                If table Is Nothing Then Throw Fail(DB_E_ERRORSINCOMMAND, "This recordset cannot be updated.")
                buffer = CType(rows(pos).Clone(), Object())
                ReDim changed(names.Count - 1)
            End If
            buffer(i) = FromDb(ToDb(value, types(i)), types(i))
            changed(i) = True
        End Sub
    End Class

    Public Class Fields
        Private ReadOnly rs As Recordset

        Friend Sub New(rs As Recordset)
            Me.rs = rs
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Return New Field(rs, rs.Ordinal(Index))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return rs.FieldCount
            End Get
        End Property
    End Class

    ''' <summary>A live view of one column of the recordset's current row.</summary>
    Public Class Field
        Implements IConvertible
        Private ReadOnly rs As Recordset
        Private ReadOnly ord As Integer
        ''' <summary>
        ''' Each Fields(...) lookup builds a new Field, so this offset starts at zero for every
        ''' rs.Fields("x").GetChunk call. In ADO, successive GetChunk calls on a field continue
        ''' where the last one stopped. For example, two GetChunk(10) calls on one kept Field give
        ''' bytes 0–9 then 10–19, but through two separate lookups both give bytes 0–9.
        ''' </summary>
        Private chunk As Integer

        Friend Sub New(rs As Recordset, ord As Integer)
            Me.rs = rs
            Me.ord = ord
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return rs.FieldName(ord)
            End Get
        End Property

        Public ReadOnly Property Type As DataTypeEnum
            Get
                Return CType(AdoType(rs.FieldType(ord)), DataTypeEnum)
            End Get
        End Property

        Public ReadOnly Property DefinedSize As Integer
            Get
                Return AdoCore.DefinedSize(rs.FieldType(ord))
            End Get
        End Property

        Public Property Value As Object
            Get
                Return rs.GetValue(ord)
            End Get
            Set(value As Object)
                rs.SetValue(ord, value)
            End Set
        End Property

        Public ReadOnly Property ActualSize As Integer
            Get
                Dim v = Value
                If TypeOf v Is Byte() Then Return CType(v, Byte()).Length
                If TypeOf v Is DBNull Then Return 0
                Return CStr(v).Length
            End Get
        End Property

        Public Function GetChunk(Length As Integer) As Object
            Dim b = TryCast(Value, Byte())
            ' GetChunk here works only on byte arrays; a text value gives DBNull. ADO also returns
            ' long text fields in pieces, as strings.
            If b Is Nothing Then Return DBNull.Value
            Dim n = Math.Max(0, Math.Min(Length, b.Length - chunk))
            Dim part(n - 1) As Byte
            Array.Copy(b, chunk, part, 0, n)
            chunk += n
            Return part
        End Function

        Public Overrides Function ToString() As String
            Return Convert.ToString(Value)
        End Function

        ' A Field passed where a value is wanted converts through its Value, as VB6's default member did.
        Private Function V() As Object
            Return Value
        End Function
        Private Function GetTypeCode() As TypeCode Implements IConvertible.GetTypeCode
            Return Convert.GetTypeCode(V())
        End Function
        Private Function ToBoolean(p As IFormatProvider) As Boolean Implements IConvertible.ToBoolean
            Return Convert.ToBoolean(V(), p)
        End Function
        Private Function ToChar(p As IFormatProvider) As Char Implements IConvertible.ToChar
            Return Convert.ToChar(V(), p)
        End Function
        Private Function ToSByte(p As IFormatProvider) As SByte Implements IConvertible.ToSByte
            Return Convert.ToSByte(V(), p)
        End Function
        Private Function ToByte(p As IFormatProvider) As Byte Implements IConvertible.ToByte
            Return Convert.ToByte(V(), p)
        End Function
        Private Function ToInt16(p As IFormatProvider) As Short Implements IConvertible.ToInt16
            Return Convert.ToInt16(V(), p)
        End Function
        Private Function ToUInt16(p As IFormatProvider) As UShort Implements IConvertible.ToUInt16
            Return Convert.ToUInt16(V(), p)
        End Function
        Private Function ToInt32(p As IFormatProvider) As Integer Implements IConvertible.ToInt32
            Return Convert.ToInt32(V(), p)
        End Function
        Private Function ToUInt32(p As IFormatProvider) As UInteger Implements IConvertible.ToUInt32
            Return Convert.ToUInt32(V(), p)
        End Function
        Private Function ToInt64(p As IFormatProvider) As Long Implements IConvertible.ToInt64
            Return Convert.ToInt64(V(), p)
        End Function
        Private Function ToUInt64(p As IFormatProvider) As ULong Implements IConvertible.ToUInt64
            Return Convert.ToUInt64(V(), p)
        End Function
        Private Function ToSingle(p As IFormatProvider) As Single Implements IConvertible.ToSingle
            Return Convert.ToSingle(V(), p)
        End Function
        Private Function ToDouble(p As IFormatProvider) As Double Implements IConvertible.ToDouble
            Return Convert.ToDouble(V(), p)
        End Function
        Private Function ToDecimal(p As IFormatProvider) As Decimal Implements IConvertible.ToDecimal
            Return Convert.ToDecimal(V(), p)
        End Function
        Private Function ToDateTime(p As IFormatProvider) As Date Implements IConvertible.ToDateTime
            Return Convert.ToDateTime(V(), p)
        End Function
        Private Function ToString1(p As IFormatProvider) As String Implements IConvertible.ToString
            Return Convert.ToString(V(), p)
        End Function
        Private Function ToType(t As Type, p As IFormatProvider) As Object Implements IConvertible.ToType
            Return Convert.ChangeType(V(), t, p)
        End Function
    End Class

    Public Class Command
        Public Property ActiveConnection As Object
        Public Property CommandText As String = ""
        Public ReadOnly Property Parameters As New Parameters()

        Public Function CreateParameter(Optional Name As String = "", Optional Type As DataTypeEnum = 0, Optional Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput,
                                        Optional Size As Integer = 0, Optional Value As Object = Nothing) As Parameter
            ' The Name and Direction arguments are dropped and a parameter keeps only Type, Size
            ' and Value. Parameters therefore bind purely by order against the ? marks, and ADO's
            ' lookup of a parameter by its name is not possible.
            Return New Parameter With {.Type = Type, .Size = Size, .Value = Value}
        End Function

        ''' <summary>Runs CommandText with the parameters bound to its ? marks in order.</summary>
        Public Function Execute() As Object
            ' Execute here never returns a Recordset and takes no RecordsAffected argument. ADO
            ' returns a Recordset for a row-returning command, so a SELECT run through this class
            ' yields nothing to read.
            Dim cn = TryCast(ActiveConnection, Connection)
            If cn Is Nothing Then Throw Fail(adErrInvalidConnection, "The command has no open Connection.")
            cn.Exec(Rewrite(CommandText), Parameters.Values())
            Return Nothing
        End Function
    End Class

    Public Class Parameters
        Private ReadOnly list As New List(Of Parameter)

        Public Sub Append(Object_ As Object)
            list.Add(CType(Object_, Parameter))
        End Sub

        Friend Function Values() As Object()
            Return list.Select(Function(p) ToDb(p.Value, If(p.Type = DataTypeEnum.adVarWChar OrElse p.Type = DataTypeEnum.adVarChar OrElse p.Type = DataTypeEnum.adLongVarWChar, "TEXT", SqlType(p.Type, p.Size)))).ToArray()
        End Function
    End Class

    Public Class Parameter
        Public Property Type As DataTypeEnum
        Public Property Size As Integer
        Public Property Value As Object
    End Class

    Public Class Properties
        Private ReadOnly items As New List(Of [Property])

        Friend Sub Add(name As String, value As Object)
            items.Add(New [Property](name, value))
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As [Property]
            Get
                For Each p In items
                    If String.Equals(p.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return p
                Next
                Throw Fail(adErrItemNotFound, "Item cannot be found in the collection: " & CStr(Index))
            End Get
        End Property
    End Class

    Public Class [Property]
        Public ReadOnly Property Name As String
        Public ReadOnly Property Value As Object

        Friend Sub New(name As String, value As Object)
            Me.Name = name
            Me.Value = value
        End Sub
    End Class

End Namespace
