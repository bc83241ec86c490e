' Imports salary-improvement allowance data from the salary databases into the shared R_給与改善手当
' table on the main DB connection, and supplies the lookups that the import relies on.
' GetKyuyoKaizenField resolves which 支給 column names hold the base pay and the allowance. The
' constructor takes those names and a processing year, clears the target table once, then copies
' every monthly salary row, joined with its pay-scale code, grade and step, from each open salary
' database in its own transaction. Failures are reported through ImportError rather than thrown.
' GetSyozokuJogai separately loads the S_給与改善所属 rows flagged 除外 = 1 into the shared
' SyozokuJogaiList.
Option Explicit On

Imports ZUTL.ModuleDateUtils
Imports ZDBL
Imports AldaZo.ClassDatabase

Public Class ClassKyuyoKaizen
    '------------------------------------------------------------------
    '   給与改善手当情報一括取り込み
    '
    Public _Error As Boolean = False

    Public Shared SyozokuJogaiList As New ArrayList
    ''' <summary>
    ''' Index 0 is empty, so index n gives the numeral for n from 1 to 10.
    ''' </summary>
    Public Shared RomaNumeric As String() = New String() {"", "Ⅰ", "Ⅱ", "Ⅲ", "Ⅳ", "Ⅴ", "Ⅵ", "Ⅶ", "Ⅷ", "Ⅸ", "Ⅹ"}

    Public Structure stSyozokuJogai
        Dim ID As Integer
        Dim Name As String
    End Structure

    ''' <summary>
    ''' Only DB_KYUYO entries 0 and 1 are imported, and the index No also sets the year offset
    ''' applied to each row.
    ''' </summary>
    Public Sub New(ByVal SyoriYear As Integer, ByVal FieldName As ClassShare.stKaizenKyuyoField)

        Dim Q As New ADODB.Command
        With Q
            Dim f As ModuleHoukyuHyou.stHoukyuHyouField()
            ' 複数給与区分対応
            Dim dbkyuyo() As ADODB.Connection = {DB_KYUYO(0).KYUYO, DB_KYUYO(1).KYUYO}
            Dim path() As String = {DB_KYUYO(0).FolderName, DB_KYUYO(1).FolderName}

            Dim SQL As System.Text.StringBuilder
            Dim rs, rs2 As ADODB.Recordset

            ' f(No) names the code, grade and step columns of 給与マスター for salary database No, in
            ' the same index order as dbkyuyo and path.
            f = New ModuleHoukyuHyou.stHoukyuHyouField() {ModuleHoukyuHyou.GetKyuyoHoukyuField(DB_KYUYO(0).KYUYO), ModuleHoukyuHyou.GetKyuyoHoukyuField(DB_KYUYO(1).KYUYO)}
            .ActiveConnection = DB

            ' If the main DB is closed, nothing is imported and ImportError stays False.
            If DB.State = 0 Then Return

            For No As Integer = 0 To dbkyuyo.Length - 1
                If dbkyuyo(No).State = 0 Then Continue For

                ' Each salary database gets its own transaction on DB, so a failure rolls back
                ' only that database's rows, including the DELETE on pass 0.
                DB.BeginTrans()

                Try

                    ' The DELETE runs only on the No = 0 pass, so the table is cleared once per
                    ' import and the rows from database 1 are appended after those from database
                    ' 0.
                    If No = 0 Then
                        .CommandText = "DELETE FROM R_給与改善手当"
                        .Execute()
                    End If

                    SQL = New System.Text.StringBuilder
                    SQL.AppendLine("SELECT")
                    SQL.AppendLine("  *")
                    SQL.AppendLine("FROM")
                    SQL.AppendLine("  R_給与改善手当")
                    rs = New ADODB.Recordset
                    rs.Open(SQL.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockPessimistic)

                    Dim db2 As New ADODB.Connection
                    ' A separate Jet connection is opened on the folder plus the KYUYO file name
                    ' instead of reusing dbkyuyo(No). If it cannot open, the transaction is rolled
                    ' back and the loop moves on without setting _Error.
                    db2.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path(No) & "\" & KYUYO
                    Try
                        db2.Open()
                    Catch exp As Exception
                        rs.Close()
                        DB.RollbackTrans()
                        Continue For
                    End Try

                    SQL = New System.Text.StringBuilder
                    SQL.AppendLine("SELECT")
                    SQL.AppendLine("  給与（月次）.職員ID,")
                    SQL.AppendLine("  給与（月次）.氏名,")
                    SQL.AppendLine("  給与（月次）.所属名,")
                    SQL.AppendLine("  給与（月次）.配属名,")
                    SQL.AppendLine("  給与（月次）.計算月,")
                    ' These column names are spliced in unquoted, so they must be actual 支給
                    ' columns of 給与（月次）.
                    SQL.AppendLine(FieldName.Honpou & ",")
                    SQL.AppendLine(FieldName.KyuyoKaizen & ",")
                    SQL.AppendLine("  給与マスター." & f(No).CodeField & ",")
                    SQL.AppendLine("  給与マスター." & f(No).KyuField & ",")
                    SQL.AppendLine("  給与マスター." & f(No).GoField)
                    SQL.AppendLine("FROM")
                    SQL.AppendLine("  給与（月次）")
                    ' The LEFT JOIN keeps staff who have no 給与マスター row; their scale fields arrive
                    ' as Null.
                    SQL.AppendLine("  LEFT JOIN 給与マスター ON 給与（月次）.職員ID = 給与マスター.職員ID")
                    rs2 = New ADODB.Recordset

                    Try
                        rs2.Open(SQL.ToString, db2, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                        Do Until rs2.EOF
                            rs.AddNew()
                            rs.Fields("職員ID").Value = rs2.Fields("職員ID").Value
                            rs.Fields("氏名").Value = rs2.Fields("氏名").Value
                            rs.Fields("所属名").Value = rs2.Fields("所属名").Value
                            rs.Fields("配属名").Value = rs2.Fields("配属名").Value
                            ' Converts the month into a year-month value that is one year earlier
                            ' for each later database. With SyoriYear 10 and 計算月 4, database 0
                            ' gives 1004 and database 1 gives 904. A Null 計算月 makes CInt throw,
                            ' which rolls back that database's rows.
                            rs.Fields("処理年月").Value = CInt(rs2.Fields("計算月").Value) + (SyoriYear - No) * 100
                            rs.Fields("本俸").Value = rs2.Fields(FieldName.Honpou).Value
                            rs.Fields("給与改善手当").Value = rs2.Fields(FieldName.KyuyoKaizen).Value

                            rs.Fields("俸給表コード").Value = rs2.Fields(f(No).CodeField).Value
                            rs.Fields("俸給表_級").Value = rs2.Fields(f(No).KyuField).Value
                            rs.Fields("俸給表_号").Value = rs2.Fields(f(No).GoField).Value
                            rs.Update()
                            rs2.MoveNext()
                        Loop
                    Finally
                        ' Both recordsets and db2 are closed whether copying succeeds or fails; an
                        ' exception still reaches the outer Catch afterwards. rs2 is checked
                        ' because its Open may have failed.
                        rs.Close()
                        If rs2.State <> 0 Then rs2.Close()
                        db2.Close()
                    End Try

                    DB.CommitTrans()
                Catch ex As Exception
                    DB.RollbackTrans()
                    ' The message goes to the console, _Error is set, and the loop continues with
                    ' the next database.
                    Console.Write(ex.Message)
                    _Error = True
                End Try

            Next
        End With
    End Sub

    ''' <summary>
    ''' Repeats a SELECT on LINK_給与月次 until it opens without an exception, retrying at once with no
    ''' limit, so it returns only after the query succeeds.
    ''' </summary>
    Private Sub HasLINK_KYUYOGETUJI()

        Do
            Try
                Dim sql = New Text.StringBuilder
                sql.AppendLine("SELECT")
                sql.AppendLine("  *")
                sql.AppendLine("FROM")
                sql.AppendLine("  LINK_給与月次")
                Dim rs = New ADODB.Recordset
                rs.Open(sql.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Catch ex As Exception
                Continue Do
            End Try
            Exit Do
        Loop

    End Sub

    ''' <summary>
    ''' True once any database's copy has thrown inside its transaction during construction.
    ''' </summary>
    Public ReadOnly Property ImportError() As Boolean
        Get
            Return _Error
        End Get
    End Property

    ''' <summary>
    ''' Clears and refills the shared list. If the query fails to open, the exception propagates and
    ''' the list is left empty.
    ''' </summary>
    Public Shared Sub GetSyozokuJogai()

        SyozokuJogaiList.Clear()

        Dim sql = New Text.StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  *")
        sql.AppendLine("FROM")
        sql.AppendLine("  S_給与改善所属")
        sql.AppendLine("WHERE")
        sql.AppendLine("  除外 = 1")

        Dim rs = New ADODB.Recordset
        rs.Open(sql.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            While Not rs.EOF
                Dim f As New stSyozokuJogai
                f.ID = rs.Fields("所属ID").Value
                f.Name = rs.Fields("所属名").Value.ToString

                SyozokuJogaiList.Add(f)

                rs.MoveNext()
            End While
        Finally
            rs.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Scans KYUYO item settings with IDs from 2000 to 2999. Item 2001 sets the base-pay column and
    ''' item 2010 sets the allowance column, each named 支給 followed by its 給与明細ID, so a 給与明細ID of 5
    ''' gives 支給5. Returns True only when two matches were counted.
    ''' </summary>
    Public Shared Function GetKyuyoKaizenField(ByRef FieldName As ClassShare.stKaizenKyuyoField) As Boolean

        Dim ret As Integer = 0
        ' Both names are reset first so values from an earlier call never survive a lookup that
        ' misses them.
        FieldName.Honpou = ""
        FieldName.KyuyoKaizen = ""

        Dim rs As ADODB.Recordset

        Dim sql = New Text.StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  項目ID,")
        sql.AppendLine("  給与明細ID")
        sql.AppendLine("FROM")
        sql.AppendLine("  M_明細項目設定")
        sql.AppendLine("WHERE")
        sql.AppendLine("  明細項目種類 = " & ClassApplication.enumMeisaiItemType.KYUYO)
        sql.AppendLine("  AND 項目ID >= " & 2000 & " AND 項目ID <= " & 2999)


        rs = New ADODB.Recordset
        rs.Open(sql.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            While Not rs.EOF
                Dim ID As Integer = rs.Fields("項目ID").Value
                If ID = 2001 Then
                    FieldName.Honpou = "支給" & rs.Fields("給与明細ID").Value.ToString
                    ret += 1
                ElseIf ID = 2010 Then
                    FieldName.KyuyoKaizen = "支給" & rs.Fields("給与明細ID").Value.ToString
                    ret += 1
                End If

                rs.MoveNext()
                ' Reading stops as soon as two matches have been counted.
                If ret >= 2 Then Exit While
            End While
        Finally
            rs.Close()
        End Try

        Return ret = 2
    End Function

End Class
