' Builds the insurance calculation data for one processing year and refreshes the stored count of
' revised rows. SetSanteiKiso reads every employee flagged for pension or medical insurance,
' together with their confirmed remuneration, and also reads monthly payroll totals for MinMonth
' to MaxMonth from the payroll database. For each employee that checkSanteiData rejects, it fills
' a three-slot monthly array and hands it to Syaho.SetSanteiData, all inside one transaction on
' ClassDatabase.DB. After a successful pass, GetSanteiCount recounts the stored rows into
' SanteiCount. The form fields SanteiMonth and TekiyouMonth must be set first, because both
' queries and every write use them.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Text

Partial Public Class FormHoken_SanteiKiso_1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 社会保険算定データ作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetSanteiKiso()
        ' One slot per payroll month, indexed by 計算月 minus 4, so slots 0 to 2 hold months 4 to 6.
        Dim HousyuData(2) As Integer
        Dim I As Integer
        Dim RS2 As Recordset
        Dim RS_KYUYO As Recordset
        Dim KyuyoMonth As Integer
        Dim KyuyoData2 As ClassSyakaiHoken.stHousyuGetugaku
        Dim SQL As StringBuilder
        Dim cmdSelect As Command
        '--------↓金消負対応 2020/9/2↓--------
        Dim cmdUpdate As Command
        '--------↑金消負対応 2020/9/2↑--------

        SanteiMonth = ClassApplication.SyoriYear * 100 + MinMonth
        ' With SyoriYear 2024 and MinMonth 4, SanteiMonth is 202404 and TekiyouMonth is 202409.
        TekiyouMonth = ClassApplication.SyoriYear * 100 + 9 '第一次改定月

        '--------↓金消負対応 2020/9/2↓--------
        SQL = New StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  *")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  TMP_社会保険_月額変更")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  TMP.職員ID = ?職員ID")
        SQL.AppendLine("  AND TMP.算定処理年月 = " & SanteiMonth.ToString())
        SQL.AppendLine("  AND (TMP.月額変更 IS NULL OR TMP.月額変更 = " & CStr(0) & ")")
        cmdSelect = New Command
        cmdSelect.ActiveConnection = ClassDatabase.DB
        cmdSelect.CommandText = SQL.ToString
        cmdSelect.CreateParameter("?職員ID", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0)

        SQL = New StringBuilder
        SQL.AppendLine("UPDATE R_社会保険_月額変更届 SET")
        SQL.AppendLine("  改定 = ?改定,")
        SQL.AppendLine("  変更届日数_1 = ?変更届日数_1,")
        SQL.AppendLine("  変更届月_1 = ?変更届月_1,")
        SQL.AppendLine("  変更届額_1 = ?変更届額_1,")
        SQL.AppendLine("  変更届現物_1 = ?月額変更届現物_1,")
        SQL.AppendLine("  変更届日数_2 = ?変更届日数_2,")
        SQL.AppendLine("  変更届月_2 = ?変更届月_2,")
        SQL.AppendLine("  変更届額_2 = ?変更届額_2,")
        SQL.AppendLine("  変更届現物_2 = ?月額変更届現物_2,")
        SQL.AppendLine("  変更届日数_3 = ?変更届日数_3,")
        SQL.AppendLine("  変更届月_3 = ?変更届月_3,")
        SQL.AppendLine("  変更届額_3 = ?変更届額_3,")
        SQL.AppendLine("  変更届現物_3 = ?月額変更届現物_3,")
        SQL.AppendLine("  遡及支払額 = ?遡及支払額,")
        SQL.AppendLine("  備考 = ?備考")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  職員ID = ?職員ID")
        SQL.AppendLine("  AND 算定処理年月 = " & SanteiMonth.ToString())
        SQL.AppendLine("  AND (月額変更 IS NULL OR 月額変更 = " & CStr(0) & ")")
        cmdUpdate = New Command
        cmdUpdate.ActiveConnection = ClassDatabase.DB
        cmdUpdate.CommandText = SQL.ToString
        cmdUpdate.CreateParameter("?職員ID", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0)
        cmdUpdate.CreateParameter("?改定", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0)
        cmdUpdate.CreateParameter("?変更届日数_1", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0)
        cmdUpdate.CreateParameter("?変更届月_1", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0)
        cmdUpdate.CreateParameter("?月額変更届現物_1", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0)
        SQL.AppendLine("  改定 = ?改定,")
        SQL.AppendLine("  変更届日数_1 = ?変更届日数_1,")
        SQL.AppendLine("  変更届月_1 = ?変更届月_1,")
        SQL.AppendLine("  変更届額_1 = ?変更届額_1,")
        SQL.AppendLine("  変更届現物_1 = ?月額変更届現物_1,")
        SQL.AppendLine("  変更届日数_2 = ?変更届日数_2,")
        SQL.AppendLine("  変更届月_2 = ?変更届月_2,")
        SQL.AppendLine("  変更届額_2 = ?変更届額_2,")
        SQL.AppendLine("  変更届現物_2 = ?月額変更届現物_2,")
        SQL.AppendLine("  変更届日数_3 = ?変更届日数_3,")
        SQL.AppendLine("  変更届月_3 = ?変更届月_3,")
        SQL.AppendLine("  変更届額_3 = ?変更届額_3,")
        SQL.AppendLine("  変更届現物_3 = ?月額変更届現物_3,")
        SQL.AppendLine("  遡及支払額 = ?遡及支払額,")
        SQL.AppendLine("  備考 = ?備考")

        SQL = New StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  LINK_職員マスター.職員ID,")
        SQL.AppendLine("  LINK_計算区分.年金,")
        SQL.AppendLine("  LINK_計算区分.医療保険,")
        SQL.AppendLine("  R_社会保険_確定.決定報酬月額（健保）,")
        SQL.AppendLine("  R_社会保険_確定.決定等級（健保）,")
        SQL.AppendLine("  R_社会保険_確定.決定報酬月額（厚年）,")
        SQL.AppendLine("  R_社会保険_確定.決定等級（厚年）,")
        SQL.AppendLine("  R_社会保険_確定.適用年月")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  (LINK_職員マスター")
        SQL.AppendLine("  LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
        SQL.AppendLine("  LEFT JOIN R_社会保険_確定 ON LINK_職員マスター.職員ID = R_社会保険_確定.職員ID")
        SQL.AppendLine("WHERE")
        ' Both joins are LEFT JOINs, so an employee with no R_社会保険_確定 row still appears with null
        ' remuneration fields, which become 0 below. An employee with no LINK_計算区分 row has null
        ' flags and fails this condition.
        SQL.AppendLine("  (LINK_計算区分.年金 = 1 OR LINK_計算区分.医療保険 = 1)")
        '--------↓H29.11,流用による定時決定の修正(12/26)↓--------
        '--------↓H30改善要望一覧 No.1-(1/3): 現在休職中の者、調査対象となった者を定時決定の対象に含めないようにする↓--------
        SQL.AppendLine("  AND (LINK_職員マスター.退職年月日 IS NULL OR LINK_職員マスター.退職年月日 >= #" & CStr(taisyokuDate) & "#)")
        '--------↑H30改善要望一覧 No.1-(1/3): 現在休職中の者、調査対象となった者を定時決定の対象に含めないようにする↑--------
        '--------↑H29.11,流用による定時決定の修正(12/26)↑--------

        RS2 = New Recordset
        ' The reader is forward-only and read-only because the loop below passes over it once,
        ' from start to end.
        RS2.Open(SQL.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        Try
            SQL = New StringBuilder
            SQL.AppendLine("SELECT")
            SQL.AppendLine("  職員ID,")
            SQL.AppendLine("  計算月,")
            SQL.AppendLine("  支給合計")
            '--------↓H29.11,流用による定時決定の修正(12/26)↓--------
            If KyuyoSanteiGaiList.Count > 0 Then
                ' When items are excluded, the text is appended straight after the uncommaed
                ' "支給合計" line. With ItemNos 3 and 7, the column becomes "支給合計 - (支給3 + 支給7) AS
                ' 支給合計". With an empty list, the raw total is read.
                Dim strKyuyoItemNo As String = ""
                For I = 0 To KyuyoSanteiGaiList.Count - 1
                    Dim KyuyoData As ModuleItem.stKyuyoItem = CType(KyuyoSanteiGaiList(I), ModuleItem.stKyuyoItem)
                    If I = 0 Then
                        strKyuyoItemNo &= " - (支給" & KyuyoData.ItemNo.ToString
                    Else
                        strKyuyoItemNo &= " + 支給" & KyuyoData.ItemNo.ToString
                    End If

                Next
                strKyuyoItemNo &= ") AS 支給合計"
                SQL.AppendLine(strKyuyoItemNo)
            End If
            '--------↑H29.11,流用による定時決定の修正(12/26)↑--------
            SQL.AppendLine("FROM")
            SQL.AppendLine("  給与（月次）")
            SQL.AppendLine("WHERE")
            ' The range is inclusive and covers every employee at once; each employee's rows are
            ' picked out later with Filter.
            SQL.AppendLine("  計算月 >= " & MinMonth.ToString & " AND 計算月 <= " & MaxMonth.ToString)
            RS_KYUYO = New Recordset
            ' A keyset cursor is used because Filter is reset for every employee and has to move
            ' back to the first matching row each time.
            RS_KYUYO.Open(SQL.ToString, ClassDatabase.DB_KYUYO(0).KYUYO, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)

            Try
                ' The transaction covers only the main database. Every employee's write commits
                ' together, or all of them roll back.
                ClassDatabase.DB.BeginTrans()
                Try
                    With RS2
                        Do Until .EOF

                            ' Only employees for whom checkSanteiData returns False get a new
                            ' calculation; the rest are skipped unchanged.
                            If checkSanteiData(CType(.Fields("職員ID").Value, Integer), SanteiMonth) = False Then

                                '算定対象者

                                HousyuData(0) = 0
                                HousyuData(1) = 0
                                HousyuData(2) = 0

                                ' Setting Filter positions the cursor on this employee's first
                                ' payroll row.
                                RS_KYUYO.Filter = "職員ID = " & .Fields("職員ID").Value.ToString
                                Do Until RS_KYUYO.EOF

                                    ' For example, 計算月 5 gives slot 1, while 計算月 7 gives 3 and is
                                    ' dropped by the range check.
                                    KyuyoMonth = CType(RS_KYUYO.Fields("計算月").Value, Integer) - 4

                                    If KyuyoMonth >= LBound(HousyuData) AndAlso KyuyoMonth <= UBound(HousyuData) Then
                                        ' A null total counts as 0. If one month has several rows,
                                        ' the last one read wins.
                                        HousyuData(KyuyoMonth) = If(IsDBNull(RS_KYUYO.Fields("支給合計").Value) = True, 0, CType(RS_KYUYO.Fields("支給合計").Value, Integer))
                                    End If
                                    RS_KYUYO.MoveNext()
                                Loop

                                With KyuyoData2
                                    ' A missing earlier determination is passed as 0 for both the
                                    ' amount and the grade.
                                    .KenpoGetugaku = If(IsDBNull(RS2.Fields("決定報酬月額（健保）").Value) = True, 0, CType(RS2.Fields("決定報酬月額（健保）").Value, Integer))
                                    .KenpoToukyu = If(IsDBNull(RS2.Fields("決定等級（健保）").Value) = True, 0, CType(RS2.Fields("決定等級（健保）").Value, Integer))

                                    .NenkinGetugaku = If(IsDBNull(RS2.Fields("決定報酬月額（厚年）").Value) = True, 0, CType(RS2.Fields("決定報酬月額（厚年）").Value, Integer))
                                    .NenkinToukyu = If(IsDBNull(RS2.Fields("決定等級（厚年）").Value) = True, 0, CType(RS2.Fields("決定等級（厚年）").Value, Integer))
                                End With
                                ' A null 適用年月 is passed as 0.
                                Dim TekiyouYM As Integer = If(IsDBNull(RS2.Fields("適用年月").Value) = True, 0, CType(RS2.Fields("適用年月").Value, Integer))
                                ' SanteiCount is passed with the value left from before this run;
                                ' it is refreshed only after the loop.
                                Syaho.SetSanteiData(CType(.Fields("職員ID").Value, Integer), CType(.Fields("年金").Value, Integer), CType(.Fields("医療保険").Value, Integer), SanteiMonth, HousyuData, SanteiCount, TekiyouMonth, KyuyoData2, TekiyouYM)
                            End If
                            .MoveNext()
                        Loop
                        ClassDatabase.DB.CommitTrans()
                    End With
                Catch ex As Exception
                    ' Any failure in any employee undoes all writes. Exit Sub still runs both
                    ' Finally blocks but skips the recount at the end.
                    ClassDatabase.DB.RollbackTrans()
                    MessageBox.Show(Me, "算定基礎計算に失敗しました。" & vbNewLine & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
            Finally
                ' The payroll reader is closed on every path, including the early exit after
                ' rollback.
                RS_KYUYO.Close()
            End Try

        Finally
            RS2.Close()
        End Try

        ' The recount is reached only after a commit, so SanteiCount matches what was saved.
        SanteiCount = GetSanteiCount(SanteiMonth)

    End Sub

    ''' <summary>
    ''' Counts the rows for the given month whose 月額変更 is null or 0 and whose 改定 is non-zero. A null
    ''' 改定 fails "&lt;&gt; 0" and is not counted.
    ''' </summary>
    Private Function GetSanteiCount(ByVal SanteiMonth As Integer) As Integer
        Dim cnt As Integer = 0

        Dim strSql As New StringBuilder
        strSql.AppendLine("SELECT")
        strSql.AppendLine("  COUNT(職員ID) AS 算定数")
        strSql.AppendLine("FROM")
        strSql.AppendLine("  R_社会保険_月額変更届")
        strSql.AppendLine("WHERE")
        strSql.AppendLine("  算定処理年月 = " & SanteiMonth.ToString)
        strSql.AppendLine("  AND (月額変更 IS NULL OR 月額変更 = " & CStr(0) & ")")
        strSql.AppendLine("  AND 改定 <> 0")
        Dim rsCnt As New Recordset
        rsCnt.Open(strSql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        ' If no row comes back, 0 is returned.
        If rsCnt.EOF = False Then
            cnt = CType(rsCnt.Fields("算定数").Value, Integer)
        End If
        rsCnt.Close()
        Return cnt
    End Function

End Class
