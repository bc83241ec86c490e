' Stand-in for ADODB (Microsoft ActiveX Data Objects over the Jet OLE DB provider), which can't be
' had here. Only the members that the program calls. Every Access file is an SQLite file under the
' same name (Mono.Data.Sqlite); the Jet SQL that the program writes is turned into SQLite SQL by
' ADODB.Jet.vb. Results are held in memory, so every cursor type moves both ways, counts, filters,
' finds and keeps bookmarks. Errors are thrown as exceptions.
Imports System.IO
Imports Mono.Data.Sqlite

Namespace ADODB

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenForwardOnly = 0
        adOpenKeyset = 1
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockReadOnly = 1
        adLockPessimistic = 2
        adLockOptimistic = 3
    End Enum

    Public Enum DataTypeEnum
        adEmpty = 0
        adInteger = 3
        adDouble = 5
        adCurrency = 6
        adDate = 7
        adVarChar = 200
        adVarWChar = 202
    End Enum

    Public Enum ParameterDirectionEnum
        adParamInput = 1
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

    Public Enum SchemaEnum
        adSchemaTables = 20
    End Enum

    ''' <summary>An open database file, with nested transactions as savepoints.</summary>
    Public Class Connection
        Private _connectionString As String = ""
        Private _dataSource As String = ""
        Private _level As Integer
        Friend Native As SqliteConnection
        Friend Attached As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Friend AttachCount As Integer
        Friend TextColumns As HashSet(Of String)

        Shared Sub New()
            Jet.RegisterFunctions()
        End Sub

        Public Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(value As String)
                _connectionString = If(value, "")
            End Set
        End Property

        ''' <summary>
        ''' UserID, Password and Options are ignored here, while ADO hands them to the provider.
        ''' Calling Open on a connection that is already open closes it and opens it again; ADO
        ''' raises an error instead.
        ''' </summary>
        Public Sub Open(Optional ConnectionString As String = "", Optional UserID As String = "", Optional Password As String = "", Optional Options As Integer = -1)
            If ConnectionString <> "" Then _connectionString = ConnectionString
            Dim source As String = ""
            For Each part As String In _connectionString.Split(";"c)
                Dim eq As Integer = part.IndexOf("="c)
                If eq > 0 AndAlso part.Substring(0, eq).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then
                    source = part.Substring(eq + 1).Trim().Trim(""""c)
                End If
            Next
            If source = "" AndAlso Not _connectionString.Contains("=") Then source = _connectionString.Trim()
            Dim path As String = Jet.FilePath(source)
            If Not File.Exists(path) Then Throw New FileNotFoundException("Could not find file '" & source & "'.", source)
            If State <> 0 Then Close()
            Dim cn As New SqliteConnection("Data Source=" & path)
            cn.Open()
            Native = cn
            _dataSource = path
            _level = 0
            Attached.Clear()
            TextColumns = Nothing
            Run("PRAGMA busy_timeout = 5000")
        End Sub

        Public ReadOnly Property State As Integer
            Get
                If Native IsNot Nothing AndAlso Native.State = System.Data.ConnectionState.Open Then Return ObjectStateEnum.adStateOpen
                Return ObjectStateEnum.adStateClosed
            End Get
        End Property

        ''' <summary>
        ''' Closing a connection that is already closed does nothing here; ADO raises an error for
        ''' it.
        ''' </summary>
        Public Sub Close()
            If Native IsNot Nothing Then
                Native.Close()
                Native.Dispose()
                Native = Nothing
            End If
            _level = 0
        End Sub

        ''' <summary>Property 7 is the data source: the full path of the open file.</summary>
        Public ReadOnly Property Properties As Properties
            Get
                ' Only these eight names exist, and only Data Source carries a value; every other
                ' one reads as an empty string. The ADO connection lists the provider's full set
                ' of properties, each with its real value.
                Dim p As New Properties
                p.List.AddRange({"Password", "User ID", "Persist Security Info", "Mode", "Extended Properties", "Locale Identifier", "Provider", "Data Source"})
                p.Values(7) = _dataSource
                Return p
            End Get
        End Property

        Public Function Execute(CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional Options As Integer = -1) As Recordset
            Dim rs As New Recordset
            Dim n As Integer = rs.Load(CommandText, Me, Nothing, False)
            RecordsAffected = n
            ' A statement that returns no rows gives Nothing here. ADO's Connection.Execute
            ' returns a closed Recordset in that case.
            If rs.State = 0 Then Return Nothing
            Return rs
        End Function

        Public Function BeginTrans() As Integer
            CheckOpen()
            _level += 1
            Run(If(_level = 1, "BEGIN", "SAVEPOINT sp" & _level))
            Return _level
        End Function

        Public Sub CommitTrans()
            CheckOpen()
            If _level = 0 Then Throw New InvalidOperationException("No transaction is active.")
            Run(If(_level = 1, "COMMIT", "RELEASE sp" & _level))
            _level -= 1
        End Sub

        Public Sub RollbackTrans()
            CheckOpen()
            If _level = 0 Then Throw New InvalidOperationException("No transaction is active.")
            If _level = 1 Then
                Run("ROLLBACK")
            Else
                Run("ROLLBACK TO sp" & _level)
                Run("RELEASE sp" & _level)
            End If
            _level -= 1
        End Sub

        ''' <summary>adSchemaTables: TABLE_NAME and TABLE_TYPE (TABLE, VIEW or SYSTEM TABLE).</summary>
        Public Function OpenSchema(Schema As SchemaEnum, Optional Restrictions As Object = Nothing, Optional SchemaID As Object = Nothing) As Recordset
            ' Restrictions and SchemaID are ignored, and every Schema value gets this same table
            ' list. ADO narrows the rows by the restrictions it is given.
            CheckOpen()
            Dim rs As New Recordset
            rs.Load("SELECT name AS TABLE_NAME, CASE WHEN name LIKE 'sqlite\_%' ESCAPE '\' THEN 'SYSTEM TABLE' ELSE upper(type) END AS TABLE_TYPE FROM (SELECT name, type FROM main.sqlite_master WHERE type IN ('table','view') UNION ALL SELECT name, type FROM temp.sqlite_master WHERE type IN ('table','view')) ORDER BY name", Me, Nothing, True)
            Return rs
        End Function

        Friend Sub CheckOpen()
            If State = 0 Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
        End Sub

        Friend Function Run(sql As String) As Integer
            Using cmd As New SqliteCommand(sql, Native)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function
    End Class

    Public Class Properties
        Friend List As New List(Of String)
        Friend Values As New Dictionary(Of Integer, Object)

        Default Public ReadOnly Property Item(Index As Object) As [Property]
            Get
                Dim i As Integer
                If TypeOf Index Is String Then i = List.FindIndex(Function(s) s.Equals(CStr(Index), StringComparison.OrdinalIgnoreCase)) Else i = CInt(Index)
                If i < 0 OrElse i >= List.Count Then Throw New IndexOutOfRangeException("Item cannot be found in the collection.")
                Dim v As Object = Nothing
                Values.TryGetValue(i, v)
                Return New [Property](List(i), If(v, ""))
            End Get
        End Property

    End Class

    Public Class [Property]
        Private ReadOnly _name As String
        Private ReadOnly _value As Object

        Friend Sub New(name As String, value As Object)
            _name = name
            _value = value
        End Sub

        Public ReadOnly Property Value As Object
            Get
                Return _value
            End Get
        End Property
    End Class

    ''' <summary>A parameterised statement.</summary>
    Public Class Command
        Private _parameters As Parameters

        Public Property ActiveConnection As Connection
        Public Property CommandText As String = ""
        ''' <summary>
        ''' This flag is stored but has no effect here; with ADO it asks the provider to prepare the
        ''' statement.
        ''' </summary>
        Public Property Prepared As Boolean

        Public Sub New()
            _parameters = New Parameters(Me)
        End Sub

        Public ReadOnly Property Parameters As Parameters
            Get
                Return _parameters
            End Get
        End Property

        Public Function CreateParameter(Optional Name As String = "", Optional Type As DataTypeEnum = DataTypeEnum.adEmpty, Optional Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput, Optional Size As Integer = 0, Optional Value As Object = Nothing) As Parameter
            ' Type and Size are stored but never used to convert or limit the value when it is
            ' bound. ADO sends the value as the declared type.
            Dim p As New Parameter
            p.Name = Name
            p.Type = Type
            p.Direction = Direction
            p.Size = Size
            p.Value = Value
            Return p
        End Function

        Public Function Execute(Optional ByRef RecordsAffected As Object = Nothing, Optional Parameters As Object = Nothing, Optional Options As Integer = -1) As Recordset
            If ActiveConnection Is Nothing Then Throw New InvalidOperationException("The connection cannot be used to perform this operation.")
            Dim rs As New Recordset
            RecordsAffected = rs.Load(CommandText, ActiveConnection, Me, False)
            Return rs
        End Function

        ''' <summary>The values for the marks of the translated SQL: by name when every named mark
        ''' has a parameter of its name, else in order.</summary>
        Friend Function Bind(marks As List(Of String)) As List(Of Object)
            Dim values As New List(Of Object)
            ' Marks are matched by parameter name when every mark finds one, and by position
            ' otherwise. The Jet provider under ADO binds by position only.
            Dim byName As Boolean = marks.Count > 0 AndAlso marks.TrueForAll(Function(m) m <> "" AndAlso _parameters.Find(m) IsNot Nothing)
            For i As Integer = 0 To marks.Count - 1
                If byName Then
                    values.Add(_parameters.Find(marks(i)).Value)
                ElseIf i < _parameters.List.Count Then
                    values.Add(_parameters.List(i).Value)
                Else
                    Throw New InvalidOperationException("No value given for one or more required parameters.")
                End If
            Next
            Return values
        End Function
    End Class

    Public Class CommandClass
        Inherits Command
    End Class

    ''' <summary>A command's parameters. Looked up by name (or counted) while none was appended, the
    ''' list is first filled from the marks of the SQL, as the provider did.</summary>
    Public Class Parameters
        Private ReadOnly _owner As Command
        Friend List As New List(Of Parameter)

        Friend Sub New(owner As Command)
            _owner = owner
        End Sub

        Public Sub Append(p As Object)
            List.Add(CType(p, Parameter))
        End Sub

        Friend Sub Refresh()
            For Each m As String In Jet.ParameterMarks(_owner.CommandText)
                If m <> "" AndAlso Find(m) IsNot Nothing Then Continue For
                Dim p As New Parameter
                p.Name = m
                List.Add(p)
            Next
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As Parameter
            Get
                If TypeOf Index Is String Then
                    Dim p As Parameter = Find(CStr(Index))
                    If p Is Nothing Then
                        Refresh()
                        p = Find(CStr(Index))
                    End If
                    If p Is Nothing Then Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
                    Return p
                End If
                If List.Count = 0 Then Refresh()
                Return List(CInt(Index))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                If List.Count = 0 AndAlso _owner.CommandText <> "" Then Refresh()
                Return List.Count
            End Get
        End Property

        Friend Function Find(name As String) As Parameter
            Dim key As String = Jet.ParamKey(name)
            If key = "" Then Return Nothing
            Return List.Find(Function(p) Jet.ParamKey(p.Name) = key)
        End Function
    End Class

    Public Class Parameter
        Public Property Name As String = ""
        Public Property Type As DataTypeEnum
        Public Property Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput
        Public Property Size As Integer
        Private _value As Object

        Public Property Value As Object
            Get
                Return _value
            End Get
            Set(value As Object)
                If TypeOf value Is Field Then value = CType(value, Field).Value
                _value = value
            End Set
        End Property
    End Class

    ''' <summary>A result held in memory. Single-table results keep each row's rowid, so AddNew and
    ''' Update write through to the table.</summary>
    Public Class Recordset
        Friend Names As New List(Of String)
        Friend Keys As New Dictionary(Of String, Integer)
        Friend Rows As New List(Of Object())
        Friend RowIds As New List(Of Long)
        Private _view As List(Of Integer)
        Private _pos As Integer
        Private _open As Boolean
        Private _conn As Connection
        Private _table As String
        Private _fields As Fields
        Private _filter As Object = ""
        Friend Buffer As Object()
        Private _dirty As Boolean()
        Private _adding As Boolean

        Public Sub New()
            _fields = New Fields(Me)
        End Sub

        Public Sub Open(Optional Source As Object = Nothing, Optional ActiveConnection As Object = Nothing, Optional CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified, Optional LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional Options As Integer = -1)
            ' CursorType, LockType and Options are ignored. A recordset over one plain table takes
            ' AddNew and edits even under adLockReadOnly, which is ADO's default lock type and
            ' refuses them.
            If _open Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
            Dim cmd As Command = TryCast(Source, Command)
            Dim conn As Connection = TryCast(ActiveConnection, Connection)
            If cmd IsNot Nothing Then
                If conn Is Nothing Then conn = cmd.ActiveConnection
                Load(cmd.CommandText, conn, cmd, True)
            Else
                If conn Is Nothing AndAlso TypeOf ActiveConnection Is String Then
                    conn = New Connection
                    conn.Open(CStr(ActiveConnection))
                End If
                If conn Is Nothing Then Throw New InvalidOperationException("The connection cannot be used to perform this operation.")
                Load(CStr(Source), conn, Nothing, True)
            End If
        End Sub

        ''' <summary>Runs Jet SQL; a query fills this recordset and opens it. Returns the rows changed.</summary>
        Friend Function Load(jetSql As String, conn As Connection, cmd As Command, query As Boolean) As Integer
            conn.CheckOpen()
            Dim t As Jet.Translation = Jet.Translate(jetSql, conn)
            If t.NoOp Then Return 0
            Dim values As List(Of Object) = If(cmd Is Nothing, New List(Of Object), cmd.Bind(t.Marks))
            If Not t.IsQuery AndAlso Not query Then Return Jet.NonQuery(conn, t.Sql, values)
            Names.Clear()
            Rows.Clear()
            RowIds.Clear()
            _table = Nothing
            Dim one As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(t.Sql,
                "^\s*SELECT\s+(?!DISTINCT\b)(?<list>[^()]+?)\s+FROM\s+(?<t>""[^""]+""|\[[^\]]+\]|[^\s,()""\[]+)\s*(?<rest>(WHERE|ORDER|GROUP)\b.*)?$",
                System.Text.RegularExpressions.RegexOptions.Singleline Or System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            Dim done As Boolean = False
            If one.Success AndAlso Not one.Groups("t").Value.Contains(".") Then
                Try
                    Jet.Query(conn, "SELECT _ROWID_ AS ""__rowid__"", " & one.Groups("list").Value & " FROM " & one.Groups("t").Value & " " & one.Groups("rest").Value, values, Names, Rows)
                    Names.RemoveAt(0)
                    For i As Integer = 0 To Rows.Count - 1
                        Dim r As Object() = Rows(i)
                        RowIds.Add(If(IsDBNull(r(0)), 0L, Convert.ToInt64(r(0))))
                        Dim rest(r.Length - 2) As Object
                        Array.Copy(r, 1, rest, 0, rest.Length)
                        Rows(i) = rest
                    Next
                    _table = one.Groups("t").Value
                    done = True
                Catch ex As Exception When TypeOf ex Is SqliteException OrElse TypeOf ex Is InvalidCastException
                    Names.Clear()
                    Rows.Clear()
                    RowIds.Clear()
                End Try
            End If
            If Not done Then
                Jet.Query(conn, t.Sql, values, Names, Rows)
                Jet.QualifyDuplicates(Names, t.Sql, conn)
            End If
            Keys = New Dictionary(Of String, Integer)
            For i As Integer = Names.Count - 1 To 0 Step -1
                Keys(Jet.NameKey(Names(i))) = i
            Next
            _conn = conn
            _open = True
            _filter = ""
            _view = Nothing
            _adding = False
            Buffer = Nothing
            _pos = 0
            Return -1
        End Function

        Public ReadOnly Property State As Integer
            Get
                Return If(_open, ObjectStateEnum.adStateOpen, ObjectStateEnum.adStateClosed)
            End Get
        End Property

        Public Sub Close()
            If Not _open Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            ' A pending AddNew or edit is dropped silently here. ADO raises an error if Close is
            ' called while an edit is in progress.
            _open = False
            Buffer = Nothing
            Rows.Clear()
            RowIds.Clear()
            Names.Clear()
        End Sub

        Private ReadOnly Property View As List(Of Integer)
            Get
                If _view Is Nothing Then _view = Enumerable.Range(0, Rows.Count).ToList()
                Return _view
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                CheckOpen()
                Return _pos >= View.Count
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                CheckOpen()
                Return View.Count
            End Get
        End Property

        Public Sub MoveNext()
            CheckOpen()
            Flush()
            If _pos >= View.Count Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
            _pos += 1
        End Sub

        Public Sub MoveFirst()
            CheckOpen()
            Flush()
            _pos = 0
        End Sub

        Public Sub MoveLast()
            CheckOpen()
            Flush()
            _pos = Math.Max(0, View.Count - 1)
        End Sub

        Public Property Bookmark As Object
            Get
                CheckOpen()
                If _pos < 0 OrElse _pos >= View.Count Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
                Return View(_pos)
            End Get
            Set(value As Object)
                CheckOpen()
                Flush()
                Dim i As Integer = View.IndexOf(CInt(value))
                If i < 0 Then Throw New ArgumentException("Bookmark is invalid.")
                _pos = i
            End Set
        End Property

        ''' <summary>`col = value [AND …]`; "" or 0 shows every row again.</summary>
        Public Property Filter As Object
            Get
                Return _filter
            End Get
            Set(value As Object)
                CheckOpen()
                Flush()
                _filter = value
                If value Is Nothing OrElse IsDBNull(value) OrElse value.ToString() = "" OrElse value.ToString() = "0" Then
                    _view = Nothing
                Else
                    Dim test As Func(Of Object(), Boolean) = Jet.Criteria(value.ToString(), Me)
                    _view = Enumerable.Range(0, Rows.Count).Where(Function(i) test(Rows(i))).ToList()
                End If
                _pos = 0
            End Set
        End Property

        ''' <summary>Searches forward from the current row; EOF when nothing matches.</summary>
        Public Sub Find(Criteria As String, Optional SkipRecords As Integer = 0, Optional SearchDirection As Integer = 1, Optional Start As Object = Nothing)
            CheckOpen()
            Flush()
            ' SearchDirection and Start are ignored, so the search always runs forward from the
            ' current row. ADO can search backward and can start from a given bookmark.
            Dim test As Func(Of Object(), Boolean) = Jet.Criteria(Criteria, Me)
            Dim i As Integer = Math.Max(0, _pos) + SkipRecords
            While i < View.Count AndAlso Not test(Rows(View(i)))
                i += 1
            End While
            _pos = Math.Min(i, View.Count)
        End Sub

        Public ReadOnly Property Fields As Fields
            Get
                Return _fields
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Return _fields(Index)
            End Get
        End Property

        Public Sub AddNew()
            CheckOpen()
            Flush()
            If _table Is Nothing Then Throw New InvalidOperationException("Current Recordset does not support updating.")
            ReDim Buffer(Names.Count - 1)
            ReDim _dirty(Names.Count - 1)
            For i As Integer = 0 To Buffer.Length - 1
                Buffer(i) = DBNull.Value
            Next
            _adding = True
        End Sub

        Public Sub Update()
            CheckOpen()
            If Buffer Is Nothing Then Return
            If _table Is Nothing Then Throw New InvalidOperationException("Current Recordset does not support updating.")
            Dim cols As New List(Of String)
            Dim values As New List(Of Object)
            For i As Integer = 0 To Names.Count - 1
                If _dirty(i) Then
                    cols.Add("""" & Names(i).Replace("""", """""") & """")
                    values.Add(Buffer(i))
                End If
            Next
            Dim rid As Long
            If _adding Then
                If cols.Count = 0 Then
                    Jet.NonQuery(_conn, "INSERT INTO " & _table & " DEFAULT VALUES", values)
                Else
                    Jet.NonQuery(_conn, "INSERT INTO " & _table & " (" & String.Join(", ", cols) & ") VALUES (" & String.Join(", ", Enumerable.Range(0, cols.Count).Select(Function(i) "@__p" & i)) & ")", values)
                End If
                Using c As New SqliteCommand("SELECT last_insert_rowid()", _conn.Native)
                    rid = Convert.ToInt64(c.ExecuteScalar())
                End Using
            Else
                rid = RowIds(View(_pos))
                If cols.Count > 0 Then
                    values.Add(rid)
                    Jet.NonQuery(_conn, "UPDATE " & _table & " SET " & String.Join(", ", Enumerable.Range(0, cols.Count).Select(Function(i) cols(i) & " = @__p" & i)) & " WHERE _ROWID_ = @__p" & cols.Count, values)
                End If
            End If
            ' Read the row back, with its defaults and the values as stored.
            Dim gotNames As New List(Of String)
            Dim got As New List(Of Object())
            Jet.Query(_conn, "SELECT * FROM " & _table & " WHERE _ROWID_ = @__p0", New List(Of Object) From {rid}, gotNames, got)
            Dim row As Object() = CType(Buffer.Clone(), Object())
            If got.Count = 1 Then
                For i As Integer = 0 To Names.Count - 1
                    Dim key As String = Jet.NameKey(Names(i))
                    Dim j As Integer = gotNames.FindIndex(Function(n) Jet.NameKey(n) = key)
                    If j >= 0 Then row(i) = got(0)(j)
                Next
            End If
            If _adding Then
                Rows.Add(row)
                RowIds.Add(rid)
                If _view IsNot Nothing Then _view.Add(Rows.Count - 1)
                _pos = View.IndexOf(Rows.Count - 1)
            Else
                Rows(View(_pos)) = row
            End If
            Buffer = Nothing
            _adding = False
        End Sub

        Public ReadOnly Property EditMode As EditModeEnum
            Get
                If Buffer Is Nothing Then Return EditModeEnum.adEditNone
                Return If(_adding, EditModeEnum.adEditAdd, EditModeEnum.adEditInProgress)
            End Get
        End Property

        Public Sub CancelUpdate()
            Buffer = Nothing
            _adding = False
        End Sub

        ''' <summary>A pending edit of the current row is written before the cursor moves.</summary>
        Private Sub Flush()
            If Buffer IsNot Nothing AndAlso Not _adding Then Update()
            ' Moving, filtering or starting another AddNew while a new row is pending throws that
            ' row away. ADO saves it by calling Update implicitly.
            If _adding Then CancelUpdate()
        End Sub

        Friend Sub CheckOpen()
            If Not _open Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
        End Sub

        Friend Function GetValue(i As Integer) As Object
            CheckOpen()
            If Buffer IsNot Nothing Then Return Buffer(i)
            If _pos < 0 OrElse _pos >= View.Count Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
            Return Rows(View(_pos))(i)
        End Function

        Friend Sub SetValue(i As Integer, value As Object)
            CheckOpen()
            If _table Is Nothing Then Throw New InvalidOperationException("Current Recordset does not support updating. This may be a limitation of the provider, or of the selected locktype.")
            If Buffer Is Nothing Then
                If _pos < 0 OrElse _pos >= View.Count Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
                Buffer = CType(Rows(View(_pos)).Clone(), Object())
                ReDim _dirty(Names.Count - 1)
            End If
            Buffer(i) = If(value, DBNull.Value)
            _dirty(i) = True
        End Sub
    End Class

    Public Class RecordsetClass
        Inherits Recordset
    End Class

    ''' <summary>The columns of a recordset, by name (case, and full-width or ASCII letters and digits,
    ''' not minded) or by position.</summary>
    Public Class Fields
        Private ReadOnly _rs As Recordset

        Friend Sub New(rs As Recordset)
            _rs = rs
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                If TypeOf Index Is String Then
                    Dim key As String = Jet.NameKey(CStr(Index))
                    Dim i As Integer = -1
                    If Not _rs.Keys.TryGetValue(key, i) Then
                        ' A qualified duplicate is also found by its bare name, and the reverse.
                        i = _rs.Names.FindIndex(Function(n) Jet.NameKey(n).EndsWith("." & key) OrElse key.EndsWith("." & Jet.NameKey(n)))
                    End If
                    If i < 0 Then Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & CStr(Index))
                    Return New Field(_rs, i)
                End If
                Dim k As Integer = CInt(Index)
                If k < 0 OrElse k >= _rs.Names.Count Then Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
                Return New Field(_rs, k)
            End Get
        End Property

    End Class

    ''' <summary>One column at the current row. A Field given as a value stands for its value.</summary>
    Public Class Field
        Private ReadOnly _rs As Recordset
        Private ReadOnly _index As Integer

        Friend Sub New(rs As Recordset, index As Integer)
            _rs = rs
            _index = index
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _rs.Names(_index)
            End Get
        End Property

        Public Property Value As Object
            Get
                Return _rs.GetValue(_index)
            End Get
            Set(value As Object)
                If TypeOf value Is Field Then value = CType(value, Field).Value
                _rs.SetValue(_index, value)
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return Value.ToString()
        End Function
    End Class

End Namespace
