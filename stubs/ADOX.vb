' Stand-in for ADOX (ADO Extensions for DDL and Security), which can't be had here. Only what the
' program calls: a Catalog over an ADODB stand-in connection (or a connection string), its tables
' and their column names, and the renaming of a column.
Imports Mono.Data.Sqlite

Namespace ADOX

    Public Class Catalog
        Private _conn As ADODB.Connection

        ''' <summary>An ADODB.Connection, a connection string (its own connection) or Nothing.</summary>
        Public Property ActiveConnection As Object
            Get
                Return _conn
            End Get
            Set(value As Object)
                If TypeOf value Is String Then
                    Dim cn As New ADODB.Connection
                    cn.Open(CStr(value))
                    _conn = cn
                Else
                    _conn = CType(value, ADODB.Connection)
                End If
            End Set
        End Property

        Public ReadOnly Property Tables As Tables
            Get
                Return New Tables(Me)
            End Get
        End Property

        Friend Function Connection() As ADODB.Connection
            If _conn Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            _conn.CheckOpen()
            Return _conn
        End Function

        ''' <summary>The tables and views (also the temporary ones), as named in the database.</summary>
        Friend Function TableNames() As List(Of String)
            Dim names As New List(Of String)
            Dim rows As New List(Of Object())
            ADODB.Jet.Query(Connection(), "SELECT name FROM main.sqlite_master WHERE type IN ('table','view') UNION ALL SELECT name FROM temp.sqlite_master WHERE type IN ('table','view')", New List(Of Object), names, rows)
            Return rows.Select(Function(r) r(0).ToString()).ToList()
        End Function

        Friend Function ColumnNames(table As String) As List(Of String)
            Dim names As New List(Of String)
            Dim rows As New List(Of Object())
            ADODB.Jet.Query(Connection(), "PRAGMA table_info(""" & table.Replace("""", """""") & """)", New List(Of Object), names, rows)
            Return rows.Select(Function(r) r(1).ToString()).ToList()
        End Function
    End Class

    Public Class CatalogClass
        Inherits Catalog
    End Class

    Public Class Tables
        Private ReadOnly _cat As Catalog

        Friend Sub New(cat As Catalog)
            _cat = cat
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As Table
            Get
                Dim key As String = ADODB.Jet.NameKey(CStr(Index))
                ' CStr turns a numeric Index into text, so this stub looks up a table whose name
                ' is those digits, not a position; the ADOX Tables collection also accepts an
                ' ordinal.
                Dim name As String = _cat.TableNames().Find(Function(n) ADODB.Jet.NameKey(n) = key)
                If name Is Nothing Then Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
                Return New Table(_cat, name)
            End Get
        End Property
    End Class

    Public Class Table
        Private ReadOnly _cat As Catalog
        Private ReadOnly _name As String

        Friend Sub New(cat As Catalog, name As String)
            _cat = cat
            _name = name
        End Sub

        Public ReadOnly Property Columns As Columns
            Get
                Return New Columns(_cat, _name)
            End Get
        End Property
    End Class

    Public Class Columns
        Private ReadOnly _cat As Catalog
        Private ReadOnly _table As String

        Friend Sub New(cat As Catalog, table As String)
            _cat = cat
            _table = table
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As Column
            Get
                Dim key As String = ADODB.Jet.NameKey(CStr(Index))
                ' As in Tables, a numeric Index is matched as a column name here, not taken as an
                ' ordinal as ADOX would.
                Dim name As String = _cat.ColumnNames(_table).Find(Function(n) ADODB.Jet.NameKey(n) = key)
                If name Is Nothing Then Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
                Return New Column(_cat, _table, name)
            End Get
        End Property
    End Class

    Public Class Column
        Private ReadOnly _cat As Catalog
        Private ReadOnly _table As String
        Private _name As String

        Friend Sub New(cat As Catalog, table As String, name As String)
            _cat = cat
            _table = table
            _name = name
        End Sub

        ''' <summary>Setting the name renames the column; its data stay.</summary>
        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                Dim q As Func(Of String, String) = Function(s) """" & s.Replace("""", """""") & """"
                ADODB.Jet.NonQuery(_cat.Connection(), "ALTER TABLE " & q(_table) & " RENAME COLUMN " & q(_name) & " TO " & q(value), New List(Of Object))
                _name = value
            End Set
        End Property
    End Class

End Namespace
