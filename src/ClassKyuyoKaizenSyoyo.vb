''' <summary>
''' Rebuilds R_給与改善手当（賞与） in the main database DB from the 賞与 tables of two payroll databases,
''' indexed 0 and 1 in DB_KYUYO. GetSyouyoKaizenField fills the stKaizenSyoyoField that the
''' constructor reads, which names the three amount columns in 賞与. The constructor clears the target
''' table once and copies each source's rows inside its own transaction on DB. It records a failure
''' in _Error instead of throwing.
''' </summary>
Public Class ClassKyuyoKaizenSyoyo

    ''' <summary>
    ''' Set to True when copying from either source fails; that source's rows are rolled back and
    ''' the loop still moves on, so callers must check this flag after construction.
    ''' </summary>
    Public _Error As Boolean = False

    Public Sub New(ByVal SyoriYear As Integer, _
                ByVal FieldName As ClassShare.stKaizenSyoyoField)

        Dim cmd As New ADODB.Command
        ' The index selects one of the two payroll databases and also sets the year offset applied
        ' to 処理年月 below.
        Dim KYUYO() As ADODB.Connection = {DB_KYUYO(0).KYUYO, DB_KYUYO(1).KYUYO}
        Dim PATH() As String = {DB_KYUYO(0).FolderName, DB_KYUYO(1).FolderName}

        cmd.ActiveConnection = DB

        ' Nothing is copied and _Error stays False when DB is closed; a closed source is likewise
        ' skipped without flagging an error.
        If DB.State = ADODB.ObjectStateEnum.adStateClosed Then Return

        For i As Integer = 0 To KYUYO.Length - 1
            If KYUYO(i).State = ADODB.ObjectStateEnum.adStateClosed Then Continue For

            ' Each source gets its own transaction, so a failure in source 1 does not undo rows
            ' already committed from source 0.
            DB.BeginTrans()

            Try
                ' The table is emptied only on the first pass, inside source 0's transaction, so
                ' both sources append to one cleared table and a rollback of source 0 also
                ' restores the deleted rows.
                If i = 0 Then
                    cmd.CommandText = "DELETE FROM R_給与改善手当（賞与）"
                    cmd.Execute()
                End If

                Dim r As New ADODB.Recordset
                Dim strSQL As New System.Text.StringBuilder
                strSQL.AppendLine("SELECT")
                strSQL.AppendLine("  *")
                strSQL.AppendLine("FROM")
                strSQL.AppendLine("  R_給与改善手当（賞与）")
                r.Open(strSQL.ToString, DB, , ADODB.LockTypeEnum.adLockOptimistic)

                Dim DB_KINMU As New ADODB.Connection
                ' Rows are read through a separate Jet connection to the payroll file in that
                ' source's folder, not through the KYUYO connection checked above.
                DB_KINMU.ConnectionString = _
                    "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PATH(i) & "\" & ClassDatabase.KYUYO
                Try
                    DB_KINMU.Open()
                Catch ex As Exception
                    r.Close()
                    Throw
                End Try

                strSQL = New System.Text.StringBuilder
                strSQL.AppendLine("SELECT")
                strSQL.AppendLine("  賞与.職員ID,")
                strSQL.AppendLine("  賞与.氏名,")
                strSQL.AppendLine("  賞与.所属名,")
                strSQL.AppendLine("  賞与.配属名,")
                strSQL.AppendLine("  賞与.計算月,")
                strSQL.AppendLine("  賞与.算定率,")
                ' These three column names come from FieldName at run time; if one is missing from
                ' 賞与 the open fails and that source is rolled back.
                strSQL.AppendLine("  賞与." & FieldName.BaseHonpou & ",")
                strSQL.AppendLine("  賞与." & FieldName.KimatsuKinben & ",")
                strSQL.AppendLine("  賞与." & FieldName.KyuyoKaizen & ",")
                strSQL.AppendLine("  給与マスター.単価金額1")
                strSQL.AppendLine("FROM")
                strSQL.AppendLine("  賞与")
                ' LEFT JOIN keeps bonus rows with no master record; 単価金額1 is then null and counts
                ' as 0 below.
                strSQL.AppendLine("  LEFT JOIN 給与マスター ON 賞与.職員ID = 給与マスター.職員ID")

                Dim s As New ADODB.Recordset
                s.Open(strSQL.ToString, DB_KINMU, , ADODB.LockTypeEnum.adLockReadOnly)

                Try
                    While s.EOF = False
                        r.AddNew()
                        r.Fields("職員ID").Value = s.Fields("職員ID").Value
                        r.Fields("氏名").Value = s.Fields("氏名").Value
                        r.Fields("所属名").Value = s.Fields("所属名").Value
                        r.Fields("配属名").Value = s.Fields("配属名").Value
                        ' Example: SyoriYear 30 and 計算月 6 give 3006 for source 0 and 2906 for
                        ' source 1, so source 1 is stamped one year earlier.
                        r.Fields("処理年月").Value = CInt(s.Fields("計算月").Value) + ((SyoriYear - i) * 100)
                        ' The rate is stored scaled by 1000, e.g. 2.15 becomes about 2150.
                        r.Fields("算定月数").Value = CType(s.Fields("算定率").Value, Single) * 1000
                        Dim PaymentAmount As Integer = If(IsDBNull(s.Fields(FieldName.BaseHonpou).Value), 0, CInt(s.Fields(FieldName.BaseHonpou).Value))
                        ' A null or zero base amount falls back to the master's 単価金額1, and to 0
                        ' when that is null too.
                        If PaymentAmount = 0 Then PaymentAmount = If(IsDBNull(s.Fields("単価金額1").Value), 0, CInt(s.Fields("単価金額1").Value))
                        r.Fields("報酬月額").Value = PaymentAmount
                        r.Fields("期末勤勉手当").Value = s.Fields(FieldName.KimatsuKinben).Value
                        r.Fields("給与改善手当").Value = s.Fields(FieldName.KyuyoKaizen).Value
                        r.Update()

                        s.MoveNext()
                    End While
                Finally
                    ' The recordsets and the source connection are closed before the commit,
                    ' whether the loop finished or threw.
                    r.Close()
                    s.Close()
                    DB_KINMU.Close()
                End Try
                DB.CommitTrans()
            Catch ex As Exception
                DB.RollbackTrans()
                Console.Write(ex.Message)
                _Error = True
            End Try
        Next
    End Sub

    Private Sub HasLINK_SHOYO()
        ' Repeats a SELECT on LINK_賞与 until it opens without an exception, swallowing each
        ' failure; HasLINK_KIHONDATA does the same for LINK_基本データ.
        While True
            Try
                Dim s As New ADODB.Recordset
                Dim strSQL As New System.Text.StringBuilder
                strSQL.AppendLine("SELECT")
                strSQL.AppendLine("  *")
                strSQL.AppendLine("FROM")
                strSQL.AppendLine("  LINK_賞与")
                s.Open(strSQL.ToString, DB, , ADODB.LockTypeEnum.adLockReadOnly)
                Exit While
            Catch ex As Exception
            End Try
        End While
    End Sub

    Private Sub HasLINK_KIHONDATA()
        While True
            Try
                Dim s As New ADODB.Recordset
                Dim strSQL As New System.Text.StringBuilder
                strSQL.AppendLine("SELECT")
                strSQL.AppendLine("  *")
                strSQL.AppendLine("FROM")
                strSQL.AppendLine("  LINK_基本データ")
                s.Open(strSQL.ToString, DB, , ADODB.LockTypeEnum.adLockReadOnly)
                Exit While
            Catch ex As Exception
            End Try
        End While
    End Sub

    ''' <summary>
    ''' Fills FieldName from M_明細項目設定 rows of type 2 with IDs 2000 to 4999. Item 2001 sets both
    ''' the base pay and the year-end diligence columns (two counts), and item 2010 sets the
    ''' allowance column (one count). Returns True only when the count ends at exactly 3.
    ''' </summary>
    Public Shared Function GetSyouyoKaizenField(ByRef FieldName As ClassShare.stKaizenSyoyoField) As Boolean
        Dim RecCount As Integer = 0

        Dim s As New ADODB.Recordset
        Dim strSQL As New System.Text.StringBuilder
        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  項目ID,")
        strSQL.AppendLine("  給与明細ID")
        strSQL.AppendLine("FROM")
        strSQL.AppendLine("  M_明細項目設定")
        strSQL.AppendLine("WHERE")
        strSQL.AppendLine("  明細項目種類 = 2")
        strSQL.AppendLine("  AND 項目ID >= 2000 AND 項目ID <= 4999")
        s.Open(strSQL.ToString, DB, , ADODB.LockTypeEnum.adLockReadOnly)
        Try
            While s.EOF = False
                Select Case CInt(s.Fields("項目ID").Value)
                    ' The column name is 支給 plus the 給与明細ID, e.g. ID 12 gives 支給12, while base pay
                    ' always maps to 本俸.
                    Case 2001 : FieldName.BaseHonpou = "本俸" : RecCount += 1 : FieldName.KimatsuKinben = "支給" & s.Fields("給与明細ID").Value.ToString : RecCount += 1
                    Case 2010 : FieldName.KyuyoKaizen = "支給" & s.Fields("給与明細ID").Value.ToString : RecCount += 1
                End Select

                s.MoveNext()
                ' The scan stops as soon as three assignments have been counted.
                If RecCount >= 3 Then Exit While
            End While
        Finally
            s.Close()
        End Try

        Return (RecCount = 3)

    End Function

End Class
