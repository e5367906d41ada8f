' Stands in for the COM library ADOX (Microsoft ADO Ext. for DDL and Security), which Mono does not have.
' It works on the SQLite file behind an ADODB.Connection of this stand-in: tables, columns, keys,
' indexes and views become SQLite DDL on that same connection (so inside its transaction).
' A table appended without columns waits until its first column, since SQLite has no empty tables;
' a default or a primary key set later rebuilds the table with its rows and column order kept.
Imports System.IO
Imports Mono.Data.Sqlite
Imports ADODB.AdoCore

Namespace ADOX

    ''' <summary>
    ''' Maps ADOX catalog calls onto the SQLite schema behind an ADODB.Connection. Catalog hands its
    ''' connection to Tables and Views, and these hand it on to Table, Columns, Keys and Indexes. A
    ''' bound Table or Column keeps only its connection and name, and reloads the TableDef through
    ''' Def() on every access, so a table that was dropped or renamed elsewhere throws
    ''' adErrItemNotFound. A Table built with New has no connection: its columns wait in a plain
    ''' list until Tables.Append saves the definition, marked as pending, and binds the object.
    ''' Changes that SQLite cannot make with ALTER TABLE go through TableDef.Save on the same
    ''' connection.
    ''' </summary>
    Public Enum DataTypeEnum
        adInteger = 3
        adSingle = 4
        adCurrency = 6
        adBoolean = 11
        adVarWChar = 202
        adLongVarWChar = 203
        adLongVarBinary = 205
    End Enum

    Public Enum KeyTypeEnum
        adKeyPrimary = 1
    End Enum

    Public Class Catalog
        Private cn As ADODB.Connection

        Public Property ActiveConnection As Object
            Get
                Return cn
            End Get
            Set(value As Object)
                cn = CType(value, ADODB.Connection)
            End Set
        End Property

        ' The name COM interop gives the property's Let accessor; the program calls it directly.
        Public Sub let_ActiveConnection(pconn As Object)
            ActiveConnection = pconn
        End Sub

        ''' <summary>Makes a new empty database file; an existing file is refused with &H80040E17.</summary>
        Public Function Create(ConnectString As String) As Object
            Dim path = DataSource(ConnectString)
            If File.Exists(path) Then Throw Fail(DB_E_EXISTS, "Database '" & path & "' already exists.")
            Using c = OpenFile(path, False), cmd = c.CreateCommand()
                cmd.CommandText = "CREATE TABLE init (x); DROP TABLE init"
                cmd.ExecuteNonQuery()
            End Using
            ' This returns Nothing and leaves ActiveConnection unset, unlike ADOX, whose Create
            ' returns the open Connection and makes it the catalog's ActiveConnection; callers
            ' here must set ActiveConnection themselves.
            Return Nothing
        End Function

        Friend ReadOnly Property Conn As ADODB.Connection
            Get
                If cn Is Nothing Then Throw Fail(adErrInvalidConnection, "The catalog has no ActiveConnection.")
                Return cn
            End Get
        End Property

        Public ReadOnly Property Tables As Tables
            Get
                Return New Tables(Conn)
            End Get
        End Property

        Public ReadOnly Property Views As Views
            Get
                Return New Views(Conn)
            End Get
        End Property
    End Class

    Public Class Tables
        Private ReadOnly cn As ADODB.Connection

        Friend Sub New(cn As ADODB.Connection)
            Me.cn = cn
        End Sub

        Private Function Names() As List(Of String)
            ' Only SQLite tables, together with pending ones, are listed here; with Jet, the ADOX
            ' Tables collection also holds views and system tables, each with its own Type.
            Dim list = cn.Rows("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite\_%' ESCAPE '\'").Select(Function(r) CStr(r(0))).ToList()
            list.AddRange(cn.Pending.Keys)
            list.Sort(StringComparer.OrdinalIgnoreCase)   ' in name order, as Jet lists them
            Return list
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Names().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Table
            Get
                Dim d As ADODB.TableDef = Nothing
                If TypeOf Index Is String Then
                    d = ADODB.TableDef.Load(cn, CStr(Index))
                Else
                    Dim list = Names()
                    If CInt(Index) >= 0 AndAlso CInt(Index) < list.Count Then d = ADODB.TableDef.Load(cn, list(CInt(Index)))
                End If
                If d Is Nothing Then Throw Fail(adErrItemNotFound, "Item cannot be found in the collection: " & CStr(Index))
                Return New Table(cn, d.Name)
            End Get
        End Property

        Public Sub Append(Item As Object)
            Dim t = CType(Item, Table)
            If ADODB.TableDef.Load(cn, t.Name) IsNot Nothing Then Throw Fail(DB_E_DUPLICATETABLEID, "Table '" & t.Name & "' already exists.")
            Dim d As New ADODB.TableDef With {.Name = t.Name, .Pending = True}
            For Each c In t.NewColumns()
                d.Cols.Add(New ADODB.ColDef With {.Name = c.Name, .Type = c.SqlType})
            Next
            d.Save(cn)
            t.Bind(cn)
        End Sub

        Public Sub Delete(Item As Object)
            Dim d = ADODB.TableDef.Load(cn, CStr(Item))
            If d Is Nothing Then Throw Fail(adErrItemNotFound, "Item cannot be found in the collection: " & CStr(Item))
            If d.Pending Then
                cn.Pending.Remove(d.Name)
            Else
                cn.Exec("DROP TABLE " & Quote(d.Name))
            End If
        End Sub

        ''' <summary>
        ''' This body is empty, whereas ADOX rereads the collection from the provider. Count and
        ''' Item here query the database on every call, so there is no cached list to refresh.
        ''' </summary>
        Public Sub Refresh()
        End Sub
    End Class

    Public Class Table
        Private cn As ADODB.Connection
        Private nm As String
        Private ReadOnly cols As New Columns()
        Private ReadOnly props As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Sub New()
        End Sub

        Friend Sub New(cn As ADODB.Connection, name As String)
            Me.cn = cn
            nm = name
        End Sub

        Friend Sub Bind(cn As ADODB.Connection)
            Me.cn = cn
        End Sub

        Friend Function NewColumns() As List(Of Column)
            Return cols.List
        End Function

        Friend Function Def() As ADODB.TableDef
            Dim d = ADODB.TableDef.Load(cn, nm)
            If d Is Nothing Then Throw Fail(adErrItemNotFound, "Table '" & nm & "' no longer exists.")
            Return d
        End Function

        Public Property Name As String
            Get
                Return nm
            End Get
            Set(value As String)
                If cn IsNot Nothing AndAlso Not String.Equals(value, nm, StringComparison.Ordinal) Then
                    Dim d = Def()
                    If d.Pending Then
                        cn.Pending.Remove(d.Name)
                        d.Name = value
                        cn.Pending(value) = d
                    Else
                        cn.Exec("ALTER TABLE " & Quote(nm) & " RENAME TO " & Quote(value))
                    End If
                End If
                nm = value
            End Set
        End Property

        Public ReadOnly Property Columns As Columns
            Get
                If cn Is Nothing Then Return cols
                Return New Columns(Me)
            End Get
        End Property

        Public ReadOnly Property Keys As Keys
            Get
                Return New Keys(Me)
            End Get
        End Property

        Public ReadOnly Property Indexes As Indexes
            Get
                Return New Indexes(Me)
            End Get
        End Property

        ''' <summary>Jet link properties: kept on the object, no effect on SQLite.</summary>
        Public ReadOnly Property Properties As Properties
            Get
                Return New Properties(Function(n) If(props.ContainsKey(n), props(n), Nothing), Sub(n, v) props(n) = v)
            End Get
        End Property

        Public Property ParentCatalog As Catalog

        Friend ReadOnly Property Conn As ADODB.Connection
            Get
                Return cn
            End Get
        End Property
    End Class

    ''' <summary>The columns of a table in the database, or a plain list (new table, key, index).</summary>
    Public Class Columns
        Private ReadOnly owner As Table
        Friend ReadOnly List As New List(Of Column)

        Friend Sub New()
        End Sub

        Friend Sub New(owner As Table)
            Me.owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                If owner Is Nothing Then Return List.Count
                Return owner.Def().Cols.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Column
            Get
                If owner Is Nothing Then
                    If TypeOf Index Is String Then
                        For Each c In List
                            If String.Equals(c.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return c
                        Next
                    ElseIf CInt(Index) >= 0 AndAlso CInt(Index) < List.Count Then
                        Return List(CInt(Index))
                    End If
                Else
                    Dim d = owner.Def()
                    Dim cd As ADODB.ColDef = Nothing
                    If TypeOf Index Is String Then
                        cd = d.Find(CStr(Index))
                    ElseIf CInt(Index) >= 0 AndAlso CInt(Index) < d.Cols.Count Then
                        cd = d.Cols(CInt(Index))
                    End If
                    If cd IsNot Nothing Then Return New Column(owner, cd.Name)
                End If
                Throw Fail(adErrItemNotFound, "Item cannot be found in the collection: " & CStr(Index))
            End Get
        End Property

        ''' <summary>Adds a column at the end, by name with type and size.</summary>
        Public Sub Append(Item As Object, Optional Type As DataTypeEnum = DataTypeEnum.adVarWChar, Optional DefinedSize As Integer = 0)
            Dim c As New Column(CStr(Item), Type, DefinedSize)
            If owner Is Nothing Then
                List.Add(c)
                Return
            End If
            Dim d = owner.Def()
            If d.Find(c.Name) IsNot Nothing Then Throw Fail(DB_E_ERRORSINCOMMAND, "Column '" & c.Name & "' already exists in '" & d.Name & "'.")
            Dim cd As New ADODB.ColDef With {.Name = c.Name, .Type = c.SqlType}
            d.Cols.Add(cd)
            If d.Pending Then
                d.Save(owner.Conn)
            Else
                owner.Conn.Exec("ALTER TABLE " & Quote(d.Name) & " ADD COLUMN " & Quote(cd.Name) & " " & cd.Type & If(IsText(cd.Type), " COLLATE NOCASE", ""))
                cd.Source = cd.Name
            End If
        End Sub

        Public Sub Delete(Item As Object)
            If owner Is Nothing Then
                List.Remove(Me.Item(Item))
                Return
            End If
            Dim d = owner.Def()
            Dim cd = d.Find(Me.Item(Item).Name)
            d.Cols.Remove(cd)
            d.PkCols.RemoveAll(Function(p) String.Equals(p, cd.Name, StringComparison.OrdinalIgnoreCase))
            d.Save(owner.Conn)
        End Sub
    End Class

    Public Class Column
        Private ReadOnly owner As Table
        Private nm As String
        Private ReadOnly typ As DataTypeEnum
        Private ReadOnly size As Integer

        Friend Sub New(name As String, type As DataTypeEnum, size As Integer)
            nm = name
            typ = type
            Me.size = size
        End Sub

        Friend Sub New(owner As Table, name As String)
            Me.owner = owner
            nm = name
        End Sub

        Private Function Def() As ADODB.ColDef
            Dim cd = owner.Def().Find(nm)
            If cd Is Nothing Then Throw Fail(adErrItemNotFound, "Column '" & nm & "' no longer exists.")
            Return cd
        End Function

        Friend ReadOnly Property SqlType As String
            Get
                If owner IsNot Nothing Then Return Def().Type
                Return ADODB.AdoCore.SqlType(typ, size)
            End Get
        End Property

        ''' <summary>Setting the name of a column of a table renames it in the database.</summary>
        Public Property Name As String
            Get
                Return nm
            End Get
            Set(value As String)
                If owner IsNot Nothing AndAlso Not String.Equals(value, nm, StringComparison.Ordinal) Then
                    Dim d = owner.Def()
                    owner.Conn.Exec("ALTER TABLE " & Quote(d.Name) & " RENAME COLUMN " & Quote(nm) & " TO " & Quote(value))
                End If
                nm = value
            End Set
        End Property

        Public ReadOnly Property DefinedSize As Integer
            Get
                If owner IsNot Nothing Then Return ADODB.AdoCore.DefinedSize(SqlType)
                Return size
            End Get
        End Property

        ''' <summary>"Default" is the column's DEFAULT (setting it rebuilds the table); any other property is only kept.</summary>
        Public ReadOnly Property Properties As Properties
            Get
                Return New Properties(AddressOf GetProp, AddressOf SetProp)
            End Get
        End Property

        Private Function Key(prop As String) As String
            Return owner.Def().Name & vbTab & nm & vbTab & prop
        End Function

        Private Function GetProp(prop As String) As Object
            If owner Is Nothing Then Return Nothing
            If String.Equals(prop, "Default", StringComparison.OrdinalIgnoreCase) Then
                Dim s = Def().DefaultSql
                If s Is Nothing Then Return DBNull.Value
                If s.Length > 1 AndAlso s.StartsWith("'") AndAlso s.EndsWith("'") Then Return """" & s.Substring(1, s.Length - 2).Replace("''", "'") & """"
                Return s
            End If
            Dim v As Object = Nothing
            If owner.Conn.Extra.TryGetValue(Key(prop), v) Then Return v
            If String.Equals(prop, "Jet OLEDB:Allow Zero Length", StringComparison.OrdinalIgnoreCase) Then Return False
            If String.Equals(prop, "Autoincrement", StringComparison.OrdinalIgnoreCase) Then Return False
            If String.Equals(prop, "Nullable", StringComparison.OrdinalIgnoreCase) Then Return True
            Return DBNull.Value
        End Function

        Private Sub SetProp(prop As String, value As Object)
            If owner Is Nothing Then Return
            If String.Equals(prop, "Default", StringComparison.OrdinalIgnoreCase) Then
                Dim d = owner.Def()
                d.Find(nm).DefaultSql = DefaultLiteral(value)
                d.Save(owner.Conn)
            Else
                owner.Conn.Extra(Key(prop)) = value
            End If
        End Sub

        ' Jet's Default is an expression: numbers stay numbers, "text" or 'text' is a string.
        Private Shared Function DefaultLiteral(v As Object) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
            If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
            If TypeOf v Is String Then
                Dim s = CStr(v).Trim()
                If s.Length > 1 AndAlso (s.StartsWith("""") AndAlso s.EndsWith("""") OrElse s.StartsWith("'") AndAlso s.EndsWith("'")) Then s = s.Substring(1, s.Length - 2)
                Dim d As Double
                If Double.TryParse(s, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) AndAlso s = CStr(v).Trim() Then Return s
                Return "'" & s.Replace("'", "''") & "'"
            End If
            Return Convert.ToString(ADODB.AdoCore.Bind(v), Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class

    Public Class Properties
        Private ReadOnly getter As Func(Of String, Object)
        Private ReadOnly setter As Action(Of String, Object)

        Friend Sub New(getter As Func(Of String, Object), setter As Action(Of String, Object))
            Me.getter = getter
            Me.setter = setter
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As [Property]
            Get
                ' Any name gives a Property here, and an unknown one reads as DBNull or Nothing
                ' through the getter. ADOX instead raises "item cannot be found" for a name that
                ' is not in the collection.
                Return New [Property](CStr(Index), getter, setter)
            End Get
        End Property
    End Class

    Public Class [Property]
        Private ReadOnly getter As Func(Of String, Object)
        Private ReadOnly setter As Action(Of String, Object)
        Public ReadOnly Property Name As String

        Friend Sub New(name As String, getter As Func(Of String, Object), setter As Action(Of String, Object))
            Me.Name = name
            Me.getter = getter
            Me.setter = setter
        End Sub

        Public Property Value As Object
            Get
                Return getter(Name)
            End Get
            Set(value As Object)
                setter(Name, value)
            End Set
        End Property
    End Class

    Public Class Key
        Public Property Name As String = ""
        Public Property Type As KeyTypeEnum = KeyTypeEnum.adKeyPrimary
        Public Property RelatedTable As String = ""
        Public ReadOnly Property Columns As New Columns()
    End Class

    ''' <summary>The table's keys: its primary key (SQLite keeps one, inline, under the key's name).</summary>
    Public Class Keys
        Private ReadOnly owner As Table

        Friend Sub New(owner As Table)
            Me.owner = owner
        End Sub

        ''' <summary>
        ''' Type and Column are ignored, and so are the key's own Type and RelatedTable. Every
        ''' appended key therefore becomes the table's primary key and replaces any earlier one,
        ''' whereas ADOX would also create foreign or unique keys as asked.
        ''' </summary>
        Public Sub Append(Item As Object, Optional Type As Object = Nothing, Optional Column As Object = Nothing)
            Dim k = CType(Item, Key)
            Dim names As New List(Of String)
            Dim keyName As String = k.Name
            For Each c In k.Columns.List
                names.Add(c.Name)
            Next
            Dim d = owner.Def()
            d.PkName = keyName
            d.PkCols.Clear()
            For Each n In names
                Dim cd = d.Find(n)
                If cd Is Nothing Then Throw Fail(adErrItemNotFound, "Column '" & n & "' of key '" & keyName & "' is not in '" & d.Name & "'.")
                d.PkCols.Add(cd.Name)
            Next
            d.Save(owner.Conn)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return If(owner.Def().PkCols.Count > 0, 1, 0)
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Key
            Get
                Dim d = owner.Def()
                If d.PkCols.Count = 0 OrElse Not (TypeOf Index Is String AndAlso String.Equals(CStr(Index), d.PkName, StringComparison.OrdinalIgnoreCase) OrElse Not TypeOf Index Is String AndAlso CInt(Index) = 0) Then
                    Throw Fail(adErrItemNotFound, "Item cannot be found in the collection: " & CStr(Index))
                End If
                Dim k As New Key With {.Name = If(d.PkName, "PrimaryKey")}
                For Each p In d.PkCols
                    k.Columns.Append(p)
                Next
                Return k
            End Get
        End Property
    End Class

    Public Class Index
        Public Property Name As String = ""
        Public Property PrimaryKey As Boolean
        Public ReadOnly Property Columns As New Columns()
    End Class

    ''' <summary>The primary key (as index 0) and the indexes made by Append (CREATE INDEX "table_name").</summary>
    Public Class Indexes
        Private ReadOnly owner As Table

        Friend Sub New(owner As Table)
            Me.owner = owner
        End Sub

        Public Sub Append(Item As Object)
            Dim idx = CType(Item, Index)
            If idx.PrimaryKey Then
                Dim k As New Key With {.Name = idx.Name}
                For Each c In idx.Columns.List
                    k.Columns.Append(c.Name)
                Next
                Call New Keys(owner).Append(k)
                Return
            End If
            Dim d = owner.Def()
            ' The index is always created as a plain, non-unique index named table_index. In ADOX,
            ' Unique and the other options of an index are honoured, but this Index class carries
            ' only a name, the columns and PrimaryKey.
            owner.Conn.Exec("CREATE INDEX " & Quote(d.Name & "_" & idx.Name) & " ON " & Quote(d.Name) & " (" &
                            String.Join(", ", idx.Columns.List.Select(Function(c) Quote(c.Name))) & ")")
        End Sub

        Private Function All() As List(Of Index)
            Dim d = owner.Def()
            Dim list As New List(Of Index)
            If d.PkCols.Count > 0 Then
                Dim pk As New Index With {.Name = If(d.PkName, "PrimaryKey"), .PrimaryKey = True}
                For Each p In d.PkCols
                    pk.Columns.Append(p)
                Next
                list.Add(pk)
            End If
            If d.Pending Then Return list
            For Each r In owner.Conn.Rows("SELECT name FROM sqlite_master WHERE type = 'index' AND tbl_name = ? AND sql IS NOT NULL ORDER BY rowid", d.Name)
                Dim n = CStr(r(0))
                Dim idx As New Index With {.Name = If(n.StartsWith(d.Name & "_"), n.Substring(d.Name.Length + 1), n)}
                For Each c In owner.Conn.Rows("PRAGMA index_info(" & Quote(n) & ")")
                    idx.Columns.Append(CStr(c(2)))
                Next
                list.Add(idx)
            Next
            Return list
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return All().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Index
            Get
                For Each i In All()
                    If TypeOf Index Is String AndAlso String.Equals(i.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return i
                Next
                Dim list = All()
                If Not TypeOf Index Is String AndAlso CInt(Index) >= 0 AndAlso CInt(Index) < list.Count Then Return list(CInt(Index))
                Throw Fail(adErrItemNotFound, "Item cannot be found in the collection: " & CStr(Index))
            End Get
        End Property
    End Class

    Public Class Views
        Private ReadOnly cn As ADODB.Connection

        Friend Sub New(cn As ADODB.Connection)
            Me.cn = cn
        End Sub

        Public Sub Append(Name As String, Command As Object)
            cn.Exec("CREATE VIEW " & Quote(Name) & " AS " & Rewrite(CStr(CType(Command, ADODB.Command).CommandText)))
        End Sub

        Public Sub Delete(Item As Object)
            If cn.Scalar("SELECT name FROM sqlite_master WHERE type = 'view' AND name = ? COLLATE NOCASE", CStr(Item)) Is Nothing Then
                Throw Fail(adErrItemNotFound, "Item cannot be found in the collection: " & CStr(Item))
            End If
            cn.Exec("DROP VIEW " & Quote(CStr(Item)))
        End Sub
    End Class

End Namespace
