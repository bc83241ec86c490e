' Saves edits from this form's grid to the database and reads numeric values out of grid rows.
' SaveSanteiBikou writes one named column of the R_社会保険_月額変更届 row for a staff ID and SanteiMonth
' inside a transaction, inserting when no matching row exists and updating otherwise. SaveSeiriNo
' writes a value into M_職員 through an updatable recordset. SoukeiCalc and GetSanteiData read the
' same fixed column layout, where columns 9/12/15 go with the amount pairs 10-11, 13-14 and 16-17,
' and any non-numeric cell counts as zero. Both save methods show the wait cursor and restore it
' in a Finally block.
Imports System.Text

Partial Public Class FormHoken_SanteiKiso_1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only after the commit. On any failure inside the transaction it rolls back,
    ''' shows the error text, and ends without returning True. FieldName is placed into the SQL text
    ''' unquoted, so it must be a column name of the table.
    ''' </summary>
    Private Function SaveSanteiBikou(ByVal SyokuinID As Integer, ByVal FieldName As String, ByVal Value As String) As Boolean

        Me.Cursor = Cursors.WaitCursor

        Try

            ' The existence check and the write run in the same transaction, so both see one
            ' consistent state.
            ClassDatabase.DB.BeginTrans()

            Try

                Dim objCom As New ADODB.Command
                objCom.ActiveConnection = ClassDatabase.DB

                Dim sql As New StringBuilder

                sql.AppendLine("SELECT")
                sql.AppendLine("  1")
                sql.AppendLine("FROM")
                sql.AppendLine("  R_社会保険_月額変更届")
                sql.AppendLine("WHERE")
                sql.AppendLine("  職員ID = " & SyokuinID.ToString)
                sql.AppendLine("  AND 算定処理年月 = " & SanteiMonth.ToString)
                ' A row counts as existing only when 月額変更 is NULL or 0. A row with any other value
                ' is not matched, so an insert follows, and the update below leaves that row
                ' alone.
                sql.AppendLine("  AND (月額変更 IS NULL OR 月額変更 = " & CStr(0) & ")")

                Dim rs As New ADODB.Recordset
                rs.Open(sql.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                Try
                    If rs.EOF Then
                        sql = New StringBuilder
                        sql.AppendLine("INSERT INTO R_社会保険_月額変更届 (")
                        sql.AppendLine("  職員ID,")
                        sql.AppendLine("  算定処理年月,")
                        sql.AppendLine(FieldName & ",")
                        sql.AppendLine("  月額変更")
                        sql.AppendLine(") VALUES (")
                        sql.AppendLine(SyokuinID.ToString & ",")
                        sql.AppendLine(SanteiMonth.ToString & ",")
                        ' An empty Value is stored as NULL. Any other value has its single quotes
                        ' doubled so it stays one SQL literal, for example O'Neil becomes
                        ' 'O''Neil'.
                        If Value = "" Then
                            sql.AppendLine("NULL,")
                        Else
                            sql.AppendLine("'" & Value.Replace("'", "''") & "',")
                        End If
                        ' The new row gets 月額変更 = 0, so a later call for the same staff ID and
                        ' month finds this row and updates it.
                        sql.AppendLine(CStr(0))
                        sql.AppendLine(")")
                    Else
                        sql = New StringBuilder
                        sql.AppendLine("UPDATE R_社会保険_月額変更届 SET")
                        If Value = "" Then
                            sql.AppendLine(FieldName & " = NULL,")
                        Else
                            sql.AppendLine(FieldName & " = '" & Value.Replace("'", "''") & "',")
                        End If
                        sql.AppendLine("  月額変更 = " & CStr(0))
                        sql.AppendLine("WHERE")
                        sql.AppendLine("  職員ID = " & SyokuinID.ToString)
                        sql.AppendLine("  AND 算定処理年月 = " & SanteiMonth.ToString)
                        sql.AppendLine("  AND (月額変更 IS NULL OR 月額変更 = " & CStr(0) & ")")
                    End If
                Finally
                    ' The recordset is closed before the write runs. By this point sql holds the
                    ' INSERT or UPDATE text built above.
                    rs.Close()
                End Try

                objCom.CommandText = sql.ToString
                objCom.Execute()

                ClassDatabase.DB.CommitTrans()
                Return True

            Catch ex As Exception
                ClassDatabase.DB.RollbackTrans()

                MessageBox.Show(Me, "算定データの保存に失敗しました。" & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        Finally

            Me.Cursor = Cursors.Default

        End Try

    End Function

    ''' <summary>
    ''' Adds the six amount cells of the row. CInt rounds fractions to the nearest integer, with
    ''' halves going to the even number. For example 1200, blank, 300, "abc", 50 and 0 give 1550.
    ''' </summary>
    Private Function SoukeiCalc(ByVal dg As DataGridView, ByVal Row As Integer) As Integer

        Dim decSoukei As Integer = 0

        decSoukei += If(IsNumeric(dg.Item(10, Row).Value), CInt(dg.Item(10, Row).Value), 0)
        decSoukei += If(IsNumeric(dg.Item(11, Row).Value), CInt(dg.Item(11, Row).Value), 0)
        decSoukei += If(IsNumeric(dg.Item(13, Row).Value), CInt(dg.Item(13, Row).Value), 0)
        decSoukei += If(IsNumeric(dg.Item(14, Row).Value), CInt(dg.Item(14, Row).Value), 0)
        decSoukei += If(IsNumeric(dg.Item(16, Row).Value), CInt(dg.Item(16, Row).Value), 0)
        decSoukei += If(IsNumeric(dg.Item(17, Row).Value), CInt(dg.Item(17, Row).Value), 0)


        Return decSoukei

    End Function

    ''' <summary>
    ''' Uses no transaction and shows no message, so errors from Open or Update propagate to the
    ''' caller after the cursor is reset. If the staff row is missing, AddNew creates it with the
    ''' given ID.
    ''' </summary>
    Private Function SaveSeiriNo(ByVal SyokuinID As Integer, ByVal Value As String) As Boolean
        Me.Cursor = Cursors.WaitCursor

        Try
            Dim sql As New StringBuilder
            sql.AppendLine("SELECT")
            sql.AppendLine("  職員ID,")
            sql.AppendLine("  被保険者整理番号")
            sql.AppendLine("FROM")
            sql.AppendLine("  M_職員")
            sql.AppendLine("WHERE")
            sql.AppendLine("  職員ID = " & SyokuinID.ToString)

            Dim rs As New ADODB.Recordset
            rs.Open(sql.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockPessimistic)
            Try
                If rs.EOF Then
                    rs.AddNew()
                    rs.Fields("職員ID").Value = SyokuinID
                End If
                ' Value is stored as given, so an empty string is not turned into NULL here.
                rs.Fields("被保険者整理番号").Value = Value
                rs.Update()
            Finally
                rs.Close()
            End Try
        Finally
            Me.Cursor = Cursors.Default

        End Try

    End Function

    ''' <summary>
    ''' The caller must pass arrays with at least three elements. Index 0 to 2 map to the three
    ''' column groups, and partKubun comes from column 4.
    ''' </summary>
    Private Sub GetSanteiData(ByVal row As DataGridViewRow, ByRef partKubun As Integer, ByRef days() As Integer, ByRef genkin() As Integer, ByRef genbutu() As Integer)
        partKubun = If(IsNumeric(row.Cells(4).Value), CInt(row.Cells(4).Value), 0)
        days(0) = If(IsNumeric(row.Cells(9).Value), CInt(row.Cells(9).Value), 0)
        days(1) = If(IsNumeric(row.Cells(12).Value), CInt(row.Cells(12).Value), 0)
        days(2) = If(IsNumeric(row.Cells(15).Value), CInt(row.Cells(15).Value), 0)

        genkin(0) = If(IsNumeric(row.Cells(10).Value), CInt(row.Cells(10).Value), 0)
        genkin(1) = If(IsNumeric(row.Cells(13).Value), CInt(row.Cells(13).Value), 0)
        genkin(2) = If(IsNumeric(row.Cells(16).Value), CInt(row.Cells(16).Value), 0)

        genbutu(0) = If(IsNumeric(row.Cells(11).Value), CInt(row.Cells(11).Value), 0)
        genbutu(1) = If(IsNumeric(row.Cells(14).Value), CInt(row.Cells(14).Value), 0)
        genbutu(2) = If(IsNumeric(row.Cells(17).Value), CInt(row.Cells(17).Value), 0)
    End Sub

End Class
