' Part of the ADODB stand-in (see ADODB.vb): the Jet SQL dialect that the program writes, turned
' into SQLite SQL before SQLite sees it, the Jet functions it calls (FORMAT, ISDATE, INT), the
' reading of results into memory, and the Filter/Find criteria.
Imports System.Globalization
Imports System.Text
Imports Mono.Data.Sqlite

Namespace ADODB

    Friend Module Jet

        Friend Class Translation
            Public Sql As String
            Public Marks As New List(Of String)
            Public IsQuery As Boolean
            Public NoOp As Boolean
        End Class

        Private Enum K
            Ws
            Str
            Ident
            QIdent
            Num
            [Date]
            Param
            Punct
        End Enum

        Private Class Tok
            Public Kind As K
            Public Text As String
            Public Sub New(kind As K, text As String)
                Me.Kind = kind
                Me.Text = text
            End Sub
        End Class

        Private Const StoredDate As String = "yyyy-MM-dd HH:mm:ss"

        ''' <summary>A path as the file system here takes it: backslashes become slashes.</summary>
        Friend Function FilePath(path As String) As String
            Return path.Replace("\"c, "/"c)
        End Function

        ''' <summary>Full-width letters and digits as ASCII, and no case.</summary>
        Friend Function NameKey(name As String) As String
            Dim sb As New StringBuilder(name.Length)
            For Each c As Char In name
                If c >= ChrW(&HFF01) AndAlso c <= ChrW(&HFF5E) AndAlso Char.IsLetterOrDigit(c) Then c = ChrW(AscW(c) - &HFEE0)
                sb.Append(c)
            Next
            Return sb.ToString().ToUpperInvariant()
        End Function

        Friend Function ParamKey(name As String) As String
            If name Is Nothing Then Return ""
            Return NameKey(name.TrimStart("@"c, "?"c))
        End Function

        Private Function IsIdentChar(c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse (AscW(c) >= 128 AndAlso Not Char.IsWhiteSpace(c))
        End Function

        Private Function Tokenize(sql As String) As List(Of Tok)
            Dim toks As New List(Of Tok)
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                Dim j As Integer = i + 1
                If Char.IsWhiteSpace(c) Then
                    While j < sql.Length AndAlso Char.IsWhiteSpace(sql(j))
                        j += 1
                    End While
                    toks.Add(New Tok(K.Ws, " "))
                ElseIf c = "'"c OrElse c = """"c Then
                    While j < sql.Length
                        If sql(j) = c Then
                            If j + 1 < sql.Length AndAlso sql(j + 1) = c Then
                                j += 2
                                Continue While
                            End If
                            j += 1
                            Exit While
                        End If
                        j += 1
                    End While
                    If c = "'"c Then
                        toks.Add(New Tok(K.Str, sql.Substring(i, j - i)))
                    Else
                        toks.Add(New Tok(K.QIdent, sql.Substring(i + 1, Math.Max(0, j - i - 2)).Replace("""""", """")))
                    End If
                ElseIf c = "["c Then
                    While j < sql.Length AndAlso sql(j) <> "]"c
                        j += 1
                    End While
                    toks.Add(New Tok(K.QIdent, sql.Substring(i + 1, Math.Min(j, sql.Length) - i - 1)))
                    j = Math.Min(j + 1, sql.Length)
                ElseIf c = "#"c AndAlso sql.IndexOf("#"c, i + 1) > 0 Then
                    j = sql.IndexOf("#"c, i + 1) + 1
                    toks.Add(New Tok(K.Date, sql.Substring(i + 1, j - i - 2)))
                ElseIf c = "@"c OrElse c = "?"c Then
                    While j < sql.Length AndAlso IsIdentChar(sql(j))
                        j += 1
                    End While
                    toks.Add(New Tok(K.Param, sql.Substring(i, j - i)))
                ElseIf Char.IsDigit(c) AndAlso AscW(c) < 128 Then
                    While j < sql.Length AndAlso ((Char.IsDigit(sql(j)) AndAlso AscW(sql(j)) < 128) OrElse sql(j) = "."c)
                        j += 1
                    End While
                    If j < sql.Length AndAlso IsIdentChar(sql(j)) Then
                        ' A name that begins with digits (3月平均).
                        While j < sql.Length AndAlso IsIdentChar(sql(j))
                            j += 1
                        End While
                        toks.Add(New Tok(K.QIdent, sql.Substring(i, j - i)))
                    Else
                        toks.Add(New Tok(K.Num, sql.Substring(i, j - i)))
                    End If
                ElseIf IsIdentChar(c) Then
                    While j < sql.Length AndAlso IsIdentChar(sql(j))
                        j += 1
                    End While
                    toks.Add(New Tok(K.Ident, sql.Substring(i, j - i)))
                Else
                    If j < sql.Length AndAlso (sql.Substring(i, 2) = "<>" OrElse sql.Substring(i, 2) = "<=" OrElse sql.Substring(i, 2) = ">=" OrElse sql.Substring(i, 2) = "||") Then j += 1
                    toks.Add(New Tok(K.Punct, sql.Substring(i, j - i)))
                End If
                i = j
            End While
            Return toks
        End Function

        Private Function Quote(name As String) As String
            Return """" & name.Replace("""", """""") & """"
        End Function

        Private Function Nxt(toks As List(Of Tok), i As Integer) As Integer
            Dim j As Integer = i + 1
            While j < toks.Count AndAlso toks(j).Kind = K.Ws
                j += 1
            End While
            Return j
        End Function

        Private Function Prv(toks As List(Of Tok), i As Integer) As Integer
            Dim j As Integer = i - 1
            While j >= 0 AndAlso toks(j).Kind = K.Ws
                j -= 1
            End While
            Return j
        End Function

        Private Function Word(toks As List(Of Tok), i As Integer, w As String) As Boolean
            Return i >= 0 AndAlso i < toks.Count AndAlso toks(i).Kind = K.Ident AndAlso toks(i).Text.Equals(w, StringComparison.OrdinalIgnoreCase)
        End Function

        Private Function Sym(toks As List(Of Tok), i As Integer, s As String) As Boolean
            Return i >= 0 AndAlso i < toks.Count AndAlso toks(i).Kind = K.Punct AndAlso toks(i).Text = s
        End Function

        ''' <summary>The parameter marks of a statement in order, each named once ("" for a bare ?).</summary>
        Friend Function ParameterMarks(sql As String) As List(Of String)
            Dim marks As New List(Of String)
            If String.IsNullOrEmpty(sql) Then Return marks
            For Each t As Tok In Tokenize(sql)
                If t.Kind <> K.Param Then Continue For
                If t.Text.Length = 1 Then
                    marks.Add("")
                ElseIf Not marks.Exists(Function(m) ParamKey(m) = ParamKey(t.Text)) Then
                    marks.Add(t.Text)
                End If
            Next
            Return marks
        End Function

        Friend Function Translate(sql As String, conn As Connection) As Translation
            Dim tr As New Translation
            Dim toks As List(Of Tok) = Tokenize(sql)
            Dim first As Integer = Nxt(toks, -1)

            ' ALTER TABLE t ALTER COLUMN … / DROP CONSTRAINT …: SQLite keeps no declared types or
            ' named constraints to change, so these only check that the table is there.
            If Word(toks, first, "ALTER") AndAlso Word(toks, Nxt(toks, first), "TABLE") Then
                Dim t As Integer = Nxt(toks, Nxt(toks, first))
                Dim act As Integer = Nxt(toks, t)
                If Word(toks, act, "ALTER") OrElse (Word(toks, act, "DROP") AndAlso Word(toks, Nxt(toks, act), "CONSTRAINT")) Then
                    Using c As New SqliteCommand("SELECT * FROM " & Quote(NameKeyIdent(toks(t))) & " LIMIT 0", conn.Native)
                        c.ExecuteNonQuery()
                    End Using
                    tr.NoOp = True
                    Return tr
                End If
            End If

            ' Files named by IN 'path' are attached first, so their columns are known below.
            Dim files As New List(Of String)
            For j As Integer = 0 To toks.Count - 1
                Dim s As Integer = Nxt(toks, Nxt(toks, j))
                If toks(j).Kind = K.Ident AndAlso Word(toks, Nxt(toks, j), "IN") AndAlso s < toks.Count AndAlso toks(s).Kind = K.Str Then
                    files.Add(FilePath(toks(s).Text.Substring(1, toks(s).Text.Length - 2).Replace("''", "'")))
                End If
            Next
            For Each f As String In files
                Attach(conn, f, files)
            Next

            Dim out As New StringBuilder
            Dim closeSuffix As New Dictionary(Of Integer, String)
            Dim i As Integer = 0
            While i < toks.Count
                Dim t As Tok = toks(i)
                Select Case t.Kind
                    Case K.Ident
                        Dim n As Integer = Nxt(toks, i)
                        Dim p As Integer = Prv(toks, i)
                        Dim up As String = t.Text.ToUpperInvariant()
                        If (up = "TRUE" OrElse up = "FALSE") AndAlso Not Sym(toks, p, ".") AndAlso Not Sym(toks, n, ".") Then
                            out.Append(If(up = "TRUE", "-1", "0"))
                        ElseIf up = "DISTINCTROW" Then
                            out.Append("DISTINCT")
                        ElseIf up = "ISNULL" AndAlso Sym(toks, n, "(") Then
                            ' ISNULL(x) → ((x) IS NULL)
                            closeSuffix(Match(toks, n)) = ") IS NULL)"
                            out.Append("((")
                            i = n
                        ElseIf up = "NOT" AndAlso Word(toks, n, "IS") AndAlso Word(toks, Nxt(toks, n), "NULL") Then
                            out.Append("IS NOT")
                            i = n
                        ElseIf Word(toks, n, "IN") AndAlso Nxt(toks, n) < toks.Count AndAlso toks(Nxt(toks, n)).Kind = K.Str Then
                            ' t IN 'path' → the file attached, and its table named through it.
                            Dim s As Integer = Nxt(toks, n)
                            out.Append(conn.Attached(FilePath(toks(s).Text.Substring(1, toks(s).Text.Length - 2).Replace("''", "'"))) & "." & Quote(NameKeyIdent(t)))
                            i = s
                        Else
                            Dim name As String = FoldWidth(t.Text)
                            out.Append(If(Char.IsDigit(name(0)), Quote(name), name))
                        End If
                    Case K.QIdent
                        out.Append(Quote(FoldWidth(t.Text)))
                    Case K.Num
                        If Word(toks, Prv(toks, i), "AS") Then out.Append(Quote(t.Text)) Else out.Append(t.Text)
                    Case K.Date
                        out.Append("'" & ParseDate(t.Text).ToString(StoredDate, CultureInfo.InvariantCulture) & "'")
                    Case K.Param
                        Dim slot As Integer
                        If t.Text.Length = 1 Then
                            tr.Marks.Add("")
                            slot = tr.Marks.Count - 1
                        Else
                            slot = tr.Marks.FindIndex(Function(m) m <> "" AndAlso ParamKey(m) = ParamKey(t.Text))
                            If slot < 0 Then
                                tr.Marks.Add(t.Text)
                                slot = tr.Marks.Count - 1
                            End If
                        End If
                        out.Append("@__p" & slot)
                    Case K.Punct
                        ' Only + is turned into SQLite's ||; Jet's other text join operator, &,
                        ' passes through unchanged, and SQLite reads & as a bitwise AND of
                        ' integers.
                        If t.Text = "+" AndAlso JoinsText(toks, i, conn) Then
                            out.Append("||")
                        Else
                            out.Append(t.Text)
                        End If
                        Dim suffix As String = Nothing
                        If closeSuffix.TryGetValue(i, suffix) Then out.Append(suffix.Substring(1))
                    Case Else
                        out.Append(t.Text)
                End Select
                i += 1
            End While
            tr.Sql = out.ToString()

            Dim w1 As Integer = Nxt(toks, -1)
            If Word(toks, w1, "TRANSFORM") Then tr.Sql = Pivot(tr.Sql, conn, tr)
            tr.Sql = SelectInto(tr.Sql)
            Dim head As String = tr.Sql.TrimStart(" "c, "("c).ToUpperInvariant()
            tr.IsQuery = head.StartsWith("SELECT") OrElse head.StartsWith("WITH") OrElse head.StartsWith("PRAGMA")
            Return tr
        End Function

        Private Function NameKeyIdent(t As Tok) As String
            Return FoldWidth(t.Text)
        End Function

        ''' <summary>Full-width digits and letters in a name as ASCII (Jet did not tell them apart).</summary>
        Private Function FoldWidth(name As String) As String
            Dim sb As New StringBuilder(name.Length)
            For Each c As Char In name
                If c >= ChrW(&HFF01) AndAlso c <= ChrW(&HFF5E) AndAlso Char.IsLetterOrDigit(c) Then c = ChrW(AscW(c) - &HFEE0)
                sb.Append(c)
            Next
            Return sb.ToString()
        End Function

        Private Function Match(toks As List(Of Tok), open As Integer) As Integer
            Dim depth As Integer = 0
            For j As Integer = open To toks.Count - 1
                If Sym(toks, j, "(") Then depth += 1
                If Sym(toks, j, ")") Then
                    depth -= 1
                    If depth = 0 Then Return j
                End If
            Next
            Throw New InvalidOperationException("Syntax error (missing operator) in query expression.")
        End Function

        Private Function ParseDate(s As String) As Date
            Dim d As Date
            For Each ci As CultureInfo In {CultureInfo.CurrentCulture, CultureInfo.InvariantCulture, New CultureInfo("ja-JP"), New CultureInfo("en-US")}
                If Date.TryParse(s, ci, DateTimeStyles.None, d) Then Return d
            Next
            Throw New InvalidOperationException("Syntax error in date in query expression '#" & s & "#'.")
        End Function

        ''' <summary>True where + stands between text: a text literal beside it, or a column that the
        ''' database declares as text.</summary>
        Private Function JoinsText(toks As List(Of Tok), i As Integer, conn As Connection) As Boolean
            Dim p As Integer = Prv(toks, i)
            Dim n As Integer = Nxt(toks, i)
            If p >= 0 AndAlso toks(p).Kind = K.Str Then Return True
            If n < toks.Count AndAlso toks(n).Kind = K.Str Then Return True
            ' the name right before +, and the last part of the dotted name right after it
            Dim after As Integer = n
            While Sym(toks, Nxt(toks, after), ".")
                after = Nxt(toks, Nxt(toks, after))
            End While
            Dim names As New List(Of Tok)
            If p >= 0 AndAlso (toks(p).Kind = K.Ident OrElse toks(p).Kind = K.QIdent) Then names.Add(toks(p))
            If after < toks.Count AndAlso (toks(after).Kind = K.Ident OrElse toks(after).Kind = K.QIdent) Then names.Add(toks(after))
            If names.Count = 0 Then Return False
            Dim text As HashSet(Of String) = TextColumnsOf(conn)
            Return names.Exists(Function(t) text.Contains(NameKey(t.Text)))
        End Function

        Private Function TextColumnsOf(conn As Connection) As HashSet(Of String)
            If conn.TextColumns IsNot Nothing Then Return conn.TextColumns
            Dim textCols As New HashSet(Of String)
            Dim schemas As New List(Of String)
            Dim names As New List(Of String)
            Dim rows As New List(Of Object())
            Query(conn, "PRAGMA database_list", New List(Of Object), names, rows)
            For Each r As Object() In rows
                schemas.Add(r(1).ToString())
            Next
            For Each s As String In schemas
                Dim tn As New List(Of String)
                Dim tr As New List(Of Object())
                Query(conn, "SELECT name FROM " & Quote(s) & ".sqlite_master WHERE type IN ('table','view')", New List(Of Object), tn, tr)
                For Each t As Object() In tr
                    Dim cn As New List(Of String)
                    Dim cr As New List(Of Object())
                    Try
                        Query(conn, "PRAGMA " & Quote(s) & ".table_info(" & Quote(t(0).ToString()) & ")", New List(Of Object), cn, cr)
                    Catch ex As SqliteException
                        Continue For
                    End Try
                    For Each c As Object() In cr
                        Dim type As String = c(2).ToString().ToUpperInvariant()
                        If type.Contains("CHAR") OrElse type.Contains("TEXT") OrElse type.Contains("MEMO") Then textCols.Add(NameKey(c(1).ToString()))
                    Next
                Next
            Next
            conn.TextColumns = textCols
            Return textCols
        End Function

        ''' <summary>Attaches a database file once per connection. SQLite takes ten files at most, so
        ''' a file that this statement does not use is let go first.</summary>
        Private Sub Attach(conn As Connection, file As String, inUse As List(Of String))
            If conn.Attached.ContainsKey(file) Then Return
            If Not IO.File.Exists(file) Then Throw New IO.FileNotFoundException("Could not find file '" & file & "'.", file)
            If conn.Attached.Count >= 6 Then
                Dim old As String = conn.Attached.Keys.First(Function(k) Not inUse.Contains(k, StringComparer.OrdinalIgnoreCase))
                conn.Run("DETACH DATABASE " & conn.Attached(old))
                conn.Attached.Remove(old)
            End If
            conn.AttachCount += 1
            Dim [alias] As String = "jet" & conn.AttachCount
            Using c As New SqliteCommand("ATTACH DATABASE @f AS " & [alias], conn.Native)
                c.Parameters.AddWithValue("@f", file)
                c.ExecuteNonQuery()
            End Using
            conn.Attached(file) = [alias]
            conn.TextColumns = Nothing
        End Sub

        ''' <summary>The top-level position of a keyword in translated SQL, or -1.</summary>
        Private Function TopLevel(toks As List(Of Tok), kw As String, Optional start As Integer = 0) As Integer
            Dim depth As Integer = 0
            For j As Integer = start To toks.Count - 1
                If Sym(toks, j, "(") Then depth += 1
                If Sym(toks, j, ")") Then depth -= 1
                If depth = 0 AndAlso Word(toks, j, kw) Then Return j
            Next
            Return -1
        End Function

        Private Function Join(toks As List(Of Tok), a As Integer, b As Integer) As String
            Dim sb As New StringBuilder
            For j As Integer = a To b - 1
                Select Case toks(j).Kind
                    Case K.QIdent
                        sb.Append(Quote(toks(j).Text))
                    Case K.Date
                        sb.Append("#" & toks(j).Text & "#")
                    Case Else
                        sb.Append(toks(j).Text)
                End Select
            Next
            Return sb.ToString()
        End Function

        ''' <summary>TRANSFORM agg SELECT … PIVOT x [IN (…)] → one aggregate column per value of x.</summary>
        Private Function Pivot(sql As String, conn As Connection, tr As Translation) As String
            Dim toks As List(Of Tok) = Tokenize(sql)
            Dim tf As Integer = TopLevel(toks, "TRANSFORM")
            Dim sel As Integer = TopLevel(toks, "SELECT", tf + 1)
            Dim pv As Integer = TopLevel(toks, "PIVOT", sel + 1)
            Dim from As Integer = TopLevel(toks, "FROM", sel + 1)
            If tf < 0 OrElse sel < 0 OrElse pv < 0 OrElse from < 0 Then Throw New InvalidOperationException("Syntax error in TRANSFORM statement.")
            ' the aggregate, without its alias
            Dim aggEnd As Integer = TopLevel(toks, "AS", tf + 1)
            If aggEnd < 0 OrElse aggEnd > sel Then aggEnd = sel
            Dim fn As Integer = Nxt(toks, tf)
            Dim open As Integer = Nxt(toks, fn)
            Dim close As Integer = Match(toks, open)
            Dim aggName As String = toks(fn).Text
            Dim aggArg As String = Join(toks, open + 1, close)
            ' the pivot expression and its values
            Dim inAt As Integer = TopLevel(toks, "IN", pv + 1)
            Dim pivotExpr As String = Join(toks, pv + 1, If(inAt < 0, toks.Count, inAt)).Trim()
            Dim values As New List(Of String)
            If inAt >= 0 Then
                Dim o As Integer = Nxt(toks, inAt)
                Dim c As Integer = Match(toks, o)
                For Each v As String In Join(toks, o + 1, c).Split(","c)
                    If v.Trim() <> "" Then values.Add(v.Trim())
                Next
            Else
                Dim groupAt As Integer = TopLevel(toks, "GROUP", from)
                Dim names As New List(Of String)
                Dim rows As New List(Of Object())
                Query(conn, "SELECT DISTINCT " & pivotExpr & " " & Join(toks, from, If(groupAt < 0, pv, groupAt)) & " ORDER BY 1", New List(Of Object), names, rows)
                For Each r As Object() In rows
                    If IsDBNull(r(0)) Then Continue For
                    values.Add(If(TypeOf r(0) Is String, "'" & r(0).ToString().Replace("'", "''") & "'", Convert.ToString(r(0), CultureInfo.InvariantCulture)))
                Next
            End If
            Dim cols As New StringBuilder
            For Each v As String In values
                Dim label As String = If(v.StartsWith("'"), v.Substring(1, v.Length - 2).Replace("''", "'"), v)
                cols.Append(", " & aggName & "(CASE WHEN " & pivotExpr & " = " & v & " THEN " & aggArg & " END) AS " & Quote(label))
            Next
            Return Join(toks, sel, from).TrimEnd() & cols.ToString() & " " & Join(toks, from, pv)
        End Function

        ''' <summary>SELECT … INTO t FROM … → CREATE TABLE t AS SELECT … FROM ….</summary>
        Private Function SelectInto(sql As String) As String
            Dim toks As List(Of Tok) = Tokenize(sql)
            Dim sel As Integer = Nxt(toks, -1)
            If Not Word(toks, sel, "SELECT") Then Return sql
            Dim into As Integer = TopLevel(toks, "INTO", sel + 1)
            Dim from As Integer = TopLevel(toks, "FROM", sel + 1)
            If into < 0 OrElse (from >= 0 AndAlso into > from) Then Return sql
            Dim target As Integer = Nxt(toks, into)
            Return "CREATE TABLE " & Join(toks, target, target + 1) & " AS " & Join(toks, sel, into) & " " & Join(toks, target + 1, toks.Count)
        End Function

        ''' <summary>A value as SQLite should store it: Jet's True is -1, dates as text.</summary>
        Friend Function ToDb(v As Object) As Object
            If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
            If TypeOf v Is Field Then Return ToDb(CType(v, Field).Value)
            If TypeOf v Is Boolean Then Return If(CBool(v), -1L, 0L)
            ' Dates go to SQLite as text, whereas Jet stores them as a day count, so SQL date
            ' arithmetic such as d + 1 does not give the next day here.
            If TypeOf v Is Date Then Return CDate(v).ToString(StoredDate, CultureInfo.InvariantCulture)
            If TypeOf v Is [Enum] Then Return Convert.ToInt64(v)
            If TypeOf v Is Decimal Then Return CDbl(v)
            If TypeOf v Is Char Then Return v.ToString()
            Return v
        End Function

        Private Function NewCommand(conn As Connection, sql As String, values As List(Of Object)) As SqliteCommand
            Dim c As New SqliteCommand(sql, conn.Native)
            For i As Integer = 0 To values.Count - 1
                c.Parameters.AddWithValue("@__p" & i, ToDb(values(i)))
            Next
            Return c
        End Function

        Friend Function NonQuery(conn As Connection, sql As String, values As List(Of Object)) As Integer
            Using c As SqliteCommand = NewCommand(conn, sql, values)
                Dim n As Integer = c.ExecuteNonQuery()
                Dim head As String = sql.TrimStart().ToUpperInvariant()
                If head.StartsWith("CREATE") OrElse head.StartsWith("ALTER") OrElse head.StartsWith("DROP") OrElse head.StartsWith("ATTACH") OrElse head.StartsWith("DETACH") Then conn.TextColumns = Nothing
                Return n
            End Using
        End Function

        Friend Sub Query(conn As Connection, sql As String, values As List(Of Object), names As List(Of String), rows As List(Of Object()))
            Using c As SqliteCommand = NewCommand(conn, sql, values)
                Using r As SqliteDataReader = c.ExecuteReader()
                    For i As Integer = 0 To r.FieldCount - 1
                        names.Add(r.GetName(i))
                    Next
                    While r.Read()
                        Dim row(r.FieldCount - 1) As Object
                        For i As Integer = 0 To r.FieldCount - 1
                            row(i) = ReadValue(r, i)
                        Next
                        rows.Add(row)
                    End While
                End Using
            End Using
        End Sub

        ''' <summary>The value of a column, by its declared type where the stored value fits it.</summary>
        Private Function ReadValue(r As SqliteDataReader, i As Integer) As Object
            If r.IsDBNull(i) Then Return DBNull.Value
            Try
                Dim v As Object = r.GetValue(i)
                ' A fraction stored in a column declared INTEGER (Jet's ALTER COLUMN to SINGLE is a
                ' no-op here) is read as it was stored, not cut to its whole part.
                If TypeOf v Is Long AndAlso r.GetDouble(i) <> CLng(v) Then Return r.GetDouble(i)
                ' Jet has no 64-bit integers: its LONG and INTEGER come back as Int32.
                If TypeOf v Is Long AndAlso CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue Then Return CInt(v)
                Return v
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
            End Try
            Try
                Return r.GetString(i)
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException
            End Try
            Return r.GetDouble(i)
        End Function

        ''' <summary>Columns of one name that appear more than once get Jet's names, `table.column`,
        ''' with the table or alias written in the select list.</summary>
        Friend Sub QualifyDuplicates(names As List(Of String), sql As String, conn As Connection)
            Dim dup As New HashSet(Of String)
            Dim seen As New HashSet(Of String)
            For Each n As String In names
                If Not seen.Add(NameKey(n)) Then dup.Add(NameKey(n))
            Next
            If dup.Count = 0 Then Return
            Dim toks As List(Of Tok) = Tokenize(sql)
            Dim sel As Integer = TopLevel(toks, "SELECT")
            Dim from As Integer = TopLevel(toks, "FROM", sel + 1)
            If sel < 0 OrElse from < 0 Then Return
            ' the select list, item by item: its qualifier, and whether it is q.*
            Dim items As New List(Of Tuple(Of String, Boolean))
            Dim start As Integer = sel + 1
            Dim depth As Integer = 0
            For j As Integer = sel + 1 To from
                If Sym(toks, j, "(") Then depth += 1
                If Sym(toks, j, ")") Then depth -= 1
                If j = from OrElse (depth = 0 AndAlso Sym(toks, j, ",")) Then
                    Dim a As Integer = Nxt(toks, start - 1)
                    If Word(toks, a, "DISTINCT") Then a = Nxt(toks, a)
                    Dim q As String = Nothing
                    Dim star As Boolean = False
                    If a < j AndAlso (toks(a).Kind = K.Ident OrElse toks(a).Kind = K.QIdent) AndAlso Sym(toks, Nxt(toks, a), ".") Then
                        Dim b As Integer = Nxt(toks, Nxt(toks, a))
                        Dim e As Integer = Nxt(toks, b)
                        If e >= j Then
                            q = toks(a).Text
                            star = Sym(toks, b, "*")
                        End If
                    End If
                    items.Add(Tuple.Create(q, star))
                    start = j + 1
                End If
            Next
            ' how many columns each q.* stands for
            Dim stars As Integer = items.Where(Function(t) t.Item2).Count()
            Dim rest As Integer = names.Count - (items.Count - stars)
            Dim quals As New List(Of String)
            For Each it As Tuple(Of String, Boolean) In items
                If Not it.Item2 Then
                    quals.Add(it.Item1)
                    Continue For
                End If
                Dim count As Integer = rest
                If stars > 1 Then count = ColumnCount(conn, ResolveAlias(toks, from, it.Item1))
                For kk As Integer = 1 To count
                    quals.Add(it.Item1)
                Next
            Next
            If quals.Count <> names.Count Then Return
            For i As Integer = 0 To names.Count - 1
                If dup.Contains(NameKey(names(i))) AndAlso quals(i) IsNot Nothing Then names(i) = quals(i) & "." & names(i)
            Next
        End Sub

        Private ReadOnly Keywords As New HashSet(Of String) From {"ON", "AND", "OR", "NOT", "JOIN", "FROM", "WHERE", "LEFT", "RIGHT", "INNER", "OUTER", "SELECT", "BY", "IN", "AS"}

        Private Function ResolveAlias(toks As List(Of Tok), from As Integer, q As String) As String
            ' "<table> AS q" or "<table> q" in the FROM clause; otherwise q is the table
            For j As Integer = from To toks.Count - 1
                If (toks(j).Kind = K.Ident OrElse toks(j).Kind = K.QIdent) AndAlso NameKey(toks(j).Text) = NameKey(q) AndAlso Not Sym(toks, Nxt(toks, j), ".") Then
                    Dim p As Integer = Prv(toks, j)
                    If Word(toks, p, "AS") Then p = Prv(toks, p)
                    If p > from AndAlso (toks(p).Kind = K.QIdent OrElse (toks(p).Kind = K.Ident AndAlso Not Keywords.Contains(toks(p).Text.ToUpperInvariant()))) Then
                        Dim sp As Integer = Prv(toks, p)
                        If Sym(toks, sp, ".") Then Return toks(Prv(toks, sp)).Text & "." & Quote(toks(p).Text)
                        Return Quote(toks(p).Text)
                    End If
                End If
            Next
            Return Quote(q)
        End Function

        Private Function ColumnCount(conn As Connection, table As String) As Integer
            Dim names As New List(Of String)
            Dim rows As New List(Of Object())
            Try
                Query(conn, "SELECT * FROM " & table & " LIMIT 0", New List(Of Object), names, rows)
            Catch ex As SqliteException
                Return 0
            End Try
            Return names.Count
        End Function

        ''' <summary>Filter and Find criteria: `col op value` joined by AND; a value is a number or a
        ''' 'text' with '' for a quote.</summary>
        Friend Function Criteria(text As String, rs As Recordset) As Func(Of Object(), Boolean)
            ' ADO's Filter also accepts OR and LIKE, and its Find takes a single test; here only
            ' col op value tests joined by AND are understood, so any other form throws, either
            ' while being parsed or when applied in Compare.
            Dim toks As List(Of Tok) = Tokenize(text).Where(Function(t) t.Kind <> K.Ws).ToList()
            Dim tests As New List(Of Func(Of Object(), Boolean))
            Dim i As Integer = 0
            While i < toks.Count
                If i + 2 >= toks.Count Then Throw New ArgumentException("Arguments are of the wrong type, are out of acceptable range, or are in conflict with one another: " & text)
                Dim field As Field = rs.Fields(toks(i).Text)
                Dim index As Integer = rs.Names.IndexOf(field.Name)
                Dim op As String = toks(i + 1).Text
                Dim lit As Tok = toks(i + 2)
                Dim value As Object
                If lit.Kind = K.Punct AndAlso lit.Text = "-" AndAlso i + 3 < toks.Count AndAlso toks(i + 3).Kind = K.Num Then
                    ' a negative number
                    toks.RemoveAt(i + 2)
                    lit = New Tok(K.Num, "-" & toks(i + 2).Text)
                End If
                If lit.Kind = K.Str Then
                    value = lit.Text.Substring(1, lit.Text.Length - 2).Replace("''", "'")
                ElseIf lit.Kind = K.Num Then
                    value = Double.Parse(lit.Text, CultureInfo.InvariantCulture)
                ElseIf lit.Kind = K.Date Then
                    value = ParseDate(lit.Text)
                ElseIf lit.Kind = K.Ident AndAlso lit.Text.ToUpperInvariant() = "NULL" Then
                    value = DBNull.Value
                Else
                    Throw New ArgumentException("Arguments are of the wrong type, are out of acceptable range, or are in conflict with one another: " & text)
                End If
                tests.Add(Function(row) Compare(row(index), op, value))
                i += 3
                If i < toks.Count Then
                    If Not Word(toks, i, "AND") Then Throw New ArgumentException("Arguments are of the wrong type, are out of acceptable range, or are in conflict with one another: " & text)
                    i += 1
                End If
            End While
            Return Function(row) tests.TrueForAll(Function(t) t(row))
        End Function

        Private Function Compare(v As Object, op As String, value As Object) As Boolean
            Dim c As Integer
            If IsDBNull(value) Then
                Return If(op = "=", IsDBNull(v), Not IsDBNull(v))
            End If
            If IsDBNull(v) Then Return False
            If TypeOf value Is Double Then
                Dim d As Double
                If Not Double.TryParse(Convert.ToString(v, CultureInfo.InvariantCulture), NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return False
                c = d.CompareTo(CDbl(value))
            ElseIf TypeOf value Is Date Then
                If Not IsDate(v) Then Return False
                c = CDate(v).CompareTo(CDate(value))
            Else
                c = String.Compare(v.ToString(), value.ToString(), StringComparison.OrdinalIgnoreCase)
            End If
            Select Case op
                Case "=" : Return c = 0
                Case "<>" : Return c <> 0
                Case "<" : Return c < 0
                Case ">" : Return c > 0
                Case "<=" : Return c <= 0
                Case ">=" : Return c >= 0
            End Select
            Throw New ArgumentException("Arguments are of the wrong type, are out of acceptable range, or are in conflict with one another: " & op)
        End Function

        Private _registered As Boolean

        Friend Sub RegisterFunctions()
            If _registered Then Return
            _registered = True
            SqliteFunction.RegisterFunction(GetType(JetFormat))
            SqliteFunction.RegisterFunction(GetType(JetIsDate))
            SqliteFunction.RegisterFunction(GetType(JetInt))
        End Sub

        Friend Function AsDate(v As Object, ByRef d As Date) As Boolean
            If v Is Nothing OrElse IsDBNull(v) Then Return False
            If TypeOf v Is Date Then
                d = CDate(v)
                Return True
            End If
            If TypeOf v Is String Then
                For Each ci As CultureInfo In {CultureInfo.InvariantCulture, New CultureInfo("ja-JP")}
                    If Date.TryParse(CStr(v), ci, DateTimeStyles.None, d) Then Return True
                Next
            End If
            Return False
        End Function
    End Module

    ''' <summary>Jet FORMAT(value, pattern): number masks ('0000000000') and date patterns
    ''' ('yyyymm', where m is the month and n the minute).</summary>
    <SqliteFunction(Name:="FORMAT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetFormat
        Inherits SqliteFunction

        ''' <summary>
        ''' Jet's Format also accepts a single argument and VBA's named formats; FORMAT here is
        ''' registered for exactly two arguments, and a number pattern is handed to .NET custom
        ''' format strings, which read masks such as '0000000000' the same way but do not match
        ''' every VBA format code.
        ''' </summary>
        Public Overrides Function Invoke(args As Object()) As Object
            Dim v As Object = args(0)
            If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
            Dim pattern As String = If(IsDBNull(args(1)), "", args(1).ToString())
            Dim d As Date
            Dim n As Double
            If TypeOf v Is String AndAlso Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture, n) Then v = n
            If Not (TypeOf v Is String) AndAlso Not (TypeOf v Is Date) Then
                Return Convert.ToDouble(v, CultureInfo.InvariantCulture).ToString(pattern, CultureInfo.InvariantCulture)
            End If
            If Jet.AsDate(v, d) Then
                Dim net As New StringBuilder
                For Each c As Char In pattern
                    Select Case c
                        Case "m"c : net.Append("M"c)
                        Case "n"c : net.Append("m"c)
                        Case "h"c : net.Append("H"c)
                        Case Else : net.Append(c)
                    End Select
                Next
                Return d.ToString(net.ToString(), CultureInfo.InvariantCulture)
            End If
            Return v.ToString()
        End Function
    End Class

    <SqliteFunction(Name:="ISDATE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetIsDate
        Inherits SqliteFunction

        Public Overrides Function Invoke(args As Object()) As Object
            Dim d As Date
            Return If(Jet.AsDate(args(0), d), -1L, 0L)
        End Function
    End Class

    <SqliteFunction(Name:="INT", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetInt
        Inherits SqliteFunction

        ''' <summary>
        ''' VBA's Int keeps the Double type of a Double argument; INT here returns a 64-bit integer
        ''' for any non-null argument, which ReadValue then gives back as Int32 when the value fits.
        ''' </summary>
        Public Overrides Function Invoke(args As Object()) As Object
            If args(0) Is Nothing OrElse IsDBNull(args(0)) Then Return DBNull.Value
            Return CLng(Math.Floor(Convert.ToDouble(args(0), CultureInfo.InvariantCulture)))
        End Function
    End Class

End Namespace
