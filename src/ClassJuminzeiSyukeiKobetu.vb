''' <summary>
''' Rebuilds the R_住民税_集計 table on the DB connection from the monthly salary rows of the two
''' databases held in DB_KYUYO. For each open source connection, GetJuminZeiMeisaiNo first picks the
''' resident-tax deduction column, and then each row's amount is copied with a 処理年月 built from the
''' constructor argument minus the database index. Each source database is handled in its own
''' transaction on DB. A failed pass is rolled back and recorded in _Error, which ImportError
''' exposes.
''' </summary>
Public Class ClassJuminzeiSyukeiKobetu
    ''' <summary>
    ''' Set to True by any failed pass and never reset, so a single failure marks the whole run even
    ''' if the other database succeeds.
    ''' </summary>
    Public _Error As Boolean = False

    Public Sub New(ByVal SyoriYearMonth As Integer)

        Dim DBは(1) As ADODB.Connection
        DBは(0) = DB_KYUYO(0).KYUYO
        DBは(1) = DB_KYUYO(1).KYUYO

        Dim SQLStr As System.Text.StringBuilder
        Dim tmpRecordset As ADODB.Recordset
        Dim InsertRecordset As ADODB.Recordset
        Dim InsertDB_NO As Integer = SyoriYearMonth

        Dim tmp1年前の住民税見出し名 As String
        Dim Cleared As Boolean = False

        ' When the target connection is closed nothing is done, and _Error stays False.
        If DB.State = 0 Then Exit Sub
        For ix As Integer = 0 To DBは.Length - 1
            ' A skipped connection still reaches the decrement below, so the year offset always
            ' follows the array index, not the number of databases processed.
            If DBは(ix) IsNot Nothing AndAlso DBは(ix).State <> 0 Then

                ' Only the target connection is in a transaction, and the source databases are
                ' only read.
                DB.BeginTrans()
                Try

                    ' Inside the Try, so an item with no detail row (a null 明細項目) sets _Error.
                    tmp1年前の住民税見出し名 = GetJuminZeiMeisaiNo(DBは(ix))

                    ' Only the first database whose pass commits clears the table, so the next
                    ' one's rows are added after it.
                    If Not Cleared Then
                        DB.Execute("DELETE FROM R_住民税_集計")
                    End If


                    SQLStr = New System.Text.StringBuilder
                    SQLStr.AppendLine("SELECT")
                    SQLStr.AppendLine("  職員ID,")
                    SQLStr.AppendLine("  計算月,")
                    SQLStr.AppendLine(tmp1年前の住民税見出し名)
                    SQLStr.AppendLine("FROM")
                    SQLStr.AppendLine("  給与（月次）")

                    tmpRecordset = New ADODB.Recordset
                    tmpRecordset.Open(SQLStr.ToString, DBは(ix))

                    SQLStr = New System.Text.StringBuilder
                    SQLStr.AppendLine("SELECT")
                    SQLStr.AppendLine("  *")
                    SQLStr.AppendLine("FROM")
                    SQLStr.AppendLine("  R_住民税_集計")

                    InsertRecordset = New ADODB.Recordset
                    ' A keyset cursor with pessimistic locking gives an updatable recordset, which
                    ' AddNew and Update need.
                    InsertRecordset.Open(SQLStr.ToString, DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)

                    While tmpRecordset.EOF = False

                        InsertRecordset.AddNew()
                        InsertRecordset.Fields("職員ID").Value = tmpRecordset.Fields("職員ID").Value
                        ' For example, an argument of 2023 and a 計算月 of 4 gives 202304 for
                        ' DB_KYUYO(0) and 202204 for DB_KYUYO(1).
                        InsertRecordset.Fields("処理年月").Value = CInt(tmpRecordset.Fields("計算月").Value) + (InsertDB_NO * 100)
                        InsertRecordset.Fields("金額").Value = tmpRecordset.Fields(tmp1年前の住民税見出し名).Value
                        InsertRecordset.Update()
                        tmpRecordset.MoveNext()

                    End While

                    DB.CommitTrans()
                    Cleared = True
                    ' Lets the UI process pending messages between the database passes.
                    System.Windows.Forms.Application.DoEvents()

                Catch ex As Exception
                    ' Undoes both the table clear and every row inserted in this pass, and the
                    ' loop then moves on to the next database.
                    DB.RollbackTrans()
                    Console.Write(ex.Message)
                    _Error = True
                End Try

            End If

            InsertDB_NO -= 1

        Next

    End Sub

    ''' <summary>
    ''' 住民税集計月次１年目の給与基本テーブル項目名を取得（前ゼロ無し）
    ''' </summary>
    Private Function GetJuminZeiMeisaiNo(ByVal DB As ADODB.Connection) As String

        GetJuminZeiMeisaiNo = ""

        Dim RecordSet As ADODB.Recordset
        Dim SQLStr As New System.Text.StringBuilder
        SQLStr.AppendLine("SELECT")
        SQLStr.AppendLine("  給与明細テーブル.明細項目")
        SQLStr.AppendLine("FROM")
        SQLStr.AppendLine("  給与登録テーブル")
        SQLStr.AppendLine("  LEFT JOIN 給与明細テーブル ON 給与登録テーブル.給与登録項目番号 = 給与明細テーブル.計算区分")
        SQLStr.AppendLine("WHERE")
        SQLStr.AppendLine("  給与登録テーブル.入力区分 = " & 8)

        RecordSet = New ADODB.Recordset
        RecordSet.Open(SQLStr.ToString, DB)
        Try
            ' Only the first matching row is used, even if several match.
            If RecordSet.EOF = False Then
                ' Column name is 控除 plus 明細項目 minus the 明細数 (24 or 30), e.g. 35 under 30 gives 控除5.
                ' Returns "" when no row matches.
                GetJuminZeiMeisaiNo = "控除" & (CInt(RecordSet.Fields("明細項目").Value) - ModuleMeisai.GetMeisaiCount(DB))
            End If
        Finally
            ' Closes the recordset even when CInt throws on a null 明細項目, and the exception still
            ' reaches the constructor's Catch.
            RecordSet.Close()
        End Try

    End Function

    ''' <summary>
    ''' Keeps trying to open the LINK_給与月次_住民税集計 table on DB and returns only once an open succeeds.
    ''' </summary>
    Private Sub HasLINK_JUMINZEI_SYUKEI()

        While True

            Try

                Dim RecordSet As ADODB.Recordset
                Dim SQLStr As New System.Text.StringBuilder
                SQLStr.AppendLine("SELECT")
                SQLStr.AppendLine("  *")
                SQLStr.AppendLine("FROM")
                SQLStr.AppendLine("  LINK_給与月次_住民税集計")
                RecordSet = New ADODB.Recordset
                RecordSet.Open(SQLStr.ToString, DB)

            Catch ex As Exception
                ' Any failure retries at once with no delay or limit, so the loop keeps running
                ' for as long as the table cannot be opened.
                Continue While
            End Try

            Exit While

        End While

    End Sub

    Public ReadOnly Property ImportError() As Boolean
        Get
            ' True when any database pass in the constructor was rolled back.
            Return _Error
        End Get
    End Property

End Class
