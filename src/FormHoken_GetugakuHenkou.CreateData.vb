' Finds which staff meet the conditions for a mid-year monthly salary change and hands each one's
' pay and decided amounts to Syaho.SetGetugakuHenkouData, then recounts the results.
' SetGetugakuHenkou first reads staff with a pension or medical-insurance flag who had not retired
' before taisyokuDate. It then opens one payroll recordset per SikyuMonth entry from the yearly
' payroll database. In Latest mode it deletes the existing rows for SanteiMonth. It filters each
' payroll recordset per staff member to fill Kingaku and passes the values on. GetSanteiCount then
' refreshes SanteiCount from the stored rows.
Imports VB = Microsoft.VisualBasic
Partial Public Class FormHoken_GetugakuHenkou
    Inherits System.Windows.Forms.Form

    ''' <summary>適用年月（3か月目翌月）</summary>
    ''' <remarks></remarks>
    Private TekiyouMonth As Integer


#Region "方法　算定処理実行"
    ''' <summary>
    ''' 算定処理を実行し，R_社会保険_月額変更届テーブルに更新する
    ''' </summary>
    Private Sub SetGetugakuHenkou()

        Dim dbNo As Integer ' 給与DBナンバー
        ' One payroll recordset per SikyuMonth index; an entry stays closed when no payroll
        ' database is open for that month's year.
        Dim Kyuyo() As ADODB.Recordset
        ' Pay totals indexed like SikyuMonth; a month with no payroll row keeps 0.
        Dim Kingaku() As Integer = {0, 0, 0}

        Dim sb As System.Text.StringBuilder

        Dim rsKojin As ADODB.Recordset
        Dim TekiyouYM As Date

        Dim i As Integer
        Dim Item As ModuleItem.stKyuyoItem
        Dim j As Integer
        Dim HousyuGetugaku As ClassSyakaiHoken.stHousyuGetugaku
        Dim Tekiyou As Integer

        '適用年月
        TekiyouYM = Date.Parse(CStr(CInt(SanteiMonth / 100)) & "/" & CStr(SanteiMonth Mod 100) & "/1")
        ' Moves to the month after SanteiMonth and stores it as TekiyouMonth in yyyymm form, e.g.
        ' 200703 gives CInt(2007.03)=2007 and month 3, so 2007/3/1 becomes 2007/4/1 and
        ' TekiyouMonth is 200704.
        TekiyouYM = TekiyouYM.AddMonths(1)
        '----------- 2007.04.02 upd start -----------------------------
        TekiyouMonth = (TekiyouYM.Year * 100) + TekiyouYM.Month
        '----------- 2007.04.02 upd end -------------------------------

        '支給合計を求める際に参照するレコードセットの数だけメモリ確保
        '----------- 2007.04.03 upd start -----------------------------
        ReDim Kyuyo(UBound(SikyuMonth))
        '----------- 2007.04.03 upd end -------------------------------

        '基本シンタックス
        sb = New System.Text.StringBuilder
        sb.AppendLine("SELECT")
        sb.AppendLine("  LINK_職員マスター.職員ID,")
        sb.AppendLine("  LINK_計算区分.年金,")
        sb.AppendLine("  LINK_計算区分.医療保険,")
        sb.AppendLine("  R_社会保険_確定.決定報酬月額（健保）,")
        sb.AppendLine("  R_社会保険_確定.決定等級（健保）,")
        sb.AppendLine("  R_社会保険_確定.決定報酬月額（厚年）,")
        sb.AppendLine("  R_社会保険_確定.決定等級（厚年）,")
        sb.AppendLine("  R_社会保険_確定.適用年月")
        sb.AppendLine("FROM")
        sb.AppendLine("  (LINK_職員マスター")
        sb.AppendLine("  LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
        ' Both joins are LEFT, so staff with no R_社会保険_確定 row still appear, with null decided
        ' amounts that are turned into 0 below.
        sb.AppendLine("  LEFT JOIN R_社会保険_確定 ON LINK_職員マスター.職員ID = R_社会保険_確定.職員ID")
        sb.AppendLine("WHERE")
        sb.AppendLine("  (LINK_計算区分.年金 = 1 OR LINK_計算区分.医療保険 = 1)")
        ' Jet/Access date literal; keeps staff with no retirement date or one on or after
        ' taisyokuDate.
        sb.AppendLine("  AND (LINK_職員マスター.退職年月日 IS NULL OR LINK_職員マスター.退職年月日 >= #" & taisyokuDate & "#)")

        '社会保険関連の算定処理に必要な各種データを，職員マスターと確定データから，計算区分が真のものに対して取得する
        rsKojin = New ADODB.Recordset
        ' Forward-only and read-only, so staff are visited in a single MoveNext pass.
        rsKojin.Open(sb.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try

            '遡り支給月数分のループ
            '----------- 2007.04.03 upd start -----------------------------
            For j = LBound(SikyuMonth) To UBound(SikyuMonth)
                '----------- 2007.04.03 upd end -------------------------------

                '[Step.1] 社会保険の算定対象月数分，該当職員の給与を参照する
                '       　但し，給与データが存在しない月も算定処理を実行する
                sb = New System.Text.StringBuilder
                sb.AppendLine("SELECT")
                sb.AppendLine("  職員ID,")
                sb.AppendLine("  計算月,")
                ' Without configured items the stored 支給合計 is used; otherwise the listed items are
                ' added, e.g. items 3 and 5 give "(支給3 + 支給5) AS 支給合計".
                If KyuyoMeisaiList.Count = 0 Then
                    '項目設定がない場合は支給合計を参照する
                    sb.AppendLine("  支給合計")
                Else
                    '項目設定がある場合　該当項目の和を計算して支給合計とする
                    For i = 0 To KyuyoMeisaiList.Count - 1
                        Item = CType(KyuyoMeisaiList.Item(i), ModuleItem.stKyuyoItem)
                        If i = 0 Then
                            sb.AppendLine("  (")
                        End If
                        If i < KyuyoMeisaiList.Count - 1 Then
                            sb.AppendLine("  支給" & Item.ItemNo.ToString & " + ")
                        Else
                            sb.AppendLine("  支給" & Item.ItemNo.ToString)
                        End If
                    Next
                    sb.AppendLine(") AS 支給合計")
                End If
                sb.AppendLine("FROM")
                sb.AppendLine("  給与（月次）")
                sb.AppendLine("WHERE")
                '----------- 2007.04.03 upd start -----------------------------
                sb.AppendLine("  計算月 = " & (SikyuMonth(j) Mod 100).ToString)
                '----------- 2007.04.03 upd end -------------------------------

                '対象月（DBナンバー）の給与（報酬）を取得する
                '----------- 2007.04.03 upd start -----------------------------
                dbNo = ClassApplication.SyoriYear - CType((SikyuMonth(j) / 100), Integer)
                '----------- 2007.04.03 upd end -------------------------------

                Kyuyo(j) = New ADODB.Recordset
                ' The payroll database is chosen by the year gap, e.g. SyoriYear 2007 and
                ' SikyuMonth 200612 gives CType(2006.12, Integer)=2006, so dbNo is 1. The query
                ' filters only on the month number, so the year comes solely from this choice.
                ' Only indexes 0 to 2 with an open connection are queried.
                If dbNo >= 0 And dbNo < 3 AndAlso DB_KYUYO(dbNo).KYUYO.State <> ADODB.ObjectStateEnum.adStateClosed Then
                    Kyuyo(j).Open(sb.ToString, DB_KYUYO(dbNo).KYUYO, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                End If
            Next

            Try
                '処理モードが最新データの場合，古い算定データを削除する
                If SelectMode = FormHoken_GetugakuHenkouSelect.enumSyoriMode.Latest Then
                    ' In Latest mode, rows for this SanteiMonth with 月額変更 = 1 are removed before
                    ' the staff are recomputed.
                    sb = New System.Text.StringBuilder
                    sb.AppendLine("DELETE")
                    sb.AppendLine("FROM")
                    sb.AppendLine("  R_社会保険_月額変更届")
                    sb.AppendLine("WHERE")
                    sb.AppendLine("  算定処理年月 = " & SanteiMonth.ToString)
                    sb.AppendLine("  AND 月額変更 = " & CStr(1))
                    DB.Execute(sb.ToString)
                End If

                '遡り支給データがない職員は退職者を含め対象外であることをチェック
                Do Until (rsKojin.EOF) = True
                    ' Only staff for whom checkSanteiData returns False are computed; the others
                    ' are skipped, but the cursor still advances.
                    If checkSanteiData(rsKojin.Fields("職員ID").Value, SanteiMonth) = False Then

                        '支給額を初期化
                        Kingaku(0) = 0
                        ' Reset for each staff member, because Kingaku(j) is only overwritten when
                        ' a payroll row is found.
                        Kingaku(1) = 0
                        Kingaku(2) = 0

                        '支給額の取得：（月額改定は3か月分取得）
                        '----------- 2007.04.03 upd start -----------------------------
                        For j = LBound(SikyuMonth) To UBound(SikyuMonth)
                            '----------- 2007.04.03 upd end -------------------------------
                            If Kyuyo(j).State <> ADODB.ObjectStateEnum.adStateClosed Then Kyuyo(j).Filter = "職員ID = " & rsKojin.Fields("職員ID").Value.ToString
                            ' The filter set on the line above replaces the previous staff
                            ' member's filter; when no row matches, EOF is true and the amount
                            ' stays 0, so months without pay are still computed.
                            If Kyuyo(j).State <> ADODB.ObjectStateEnum.adStateClosed AndAlso Not Kyuyo(j).EOF Then
                                Kingaku(j) = CInt(Kyuyo(j).Fields("支給合計").Value)
                            End If
                        Next

                        '変数へ格納
                        HousyuGetugaku.KenpoGetugaku = If(IsDBNull(rsKojin.Fields("決定報酬月額（健保）").Value), 0, CInt(rsKojin.Fields("決定報酬月額（健保）").Value))
                        ' Null from the LEFT JOIN becomes 0, so staff without decided data still
                        ' go through the calculation.
                        HousyuGetugaku.KenpoToukyu = If(IsDBNull(rsKojin.Fields("決定等級（健保）").Value), 0, CInt(rsKojin.Fields("決定等級（健保）").Value))
                        HousyuGetugaku.NenkinGetugaku = If(IsDBNull(rsKojin.Fields("決定報酬月額（厚年）").Value), 0, CInt(rsKojin.Fields("決定報酬月額（厚年）").Value))
                        HousyuGetugaku.NenkinToukyu = If(IsDBNull(rsKojin.Fields("決定等級（厚年）").Value), 0, CInt(rsKojin.Fields("決定等級（厚年）").Value))
                        Tekiyou = If(IsDBNull(rsKojin.Fields("適用年月").Value), 0, CInt(rsKojin.Fields("適用年月").Value))

                        '対象データであれば，報酬月額変更の要件を満たすか否かをチェックする
                        '引数：　職員ID，年金加入フラグ，医療保険加入フラグ，算定処理年月,支給額.
                        Syaho.SetGetugakuHenkouData( _
                            rsKojin.Fields("職員ID").Value, _
                            rsKojin.Fields("年金").Value, _
                            rsKojin.Fields("医療保険").Value, _
                          SanteiMonth, _
                          Kingaku, _
                          SanteiCount, _
                          TekiyouMonth, _
                          HousyuGetugaku, _
                          Tekiyou _
                        )
                    End If

                    '次の職員へ
                    rsKojin.MoveNext()
                Loop
            Catch exp As Exception
                ' Returning here skips the SanteiCount refresh, but both Finally blocks still
                ' close the recordsets.
                MessageBox.Show(Me, "月額変更計算に失敗しました。" & vbCrLf & exp.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Finally
                '以下のレコードセットが開かれていたらクローズする
                If Kyuyo(0).State <> ADODB.ObjectStateEnum.adStateClosed Then Kyuyo(0).Close()
                ' Indexes 0 to 2 are closed here; the outer Finally closes every entry again after
                ' checking for Nothing.
                If Kyuyo(1).State <> ADODB.ObjectStateEnum.adStateClosed Then Kyuyo(1).Close()
                If Kyuyo(2).State <> ADODB.ObjectStateEnum.adStateClosed Then Kyuyo(2).Close()
            End Try
        Finally
            For j = LBound(Kyuyo) To UBound(Kyuyo)
                ' Entries may be Nothing if an error occurred before they were created, or may
                ' already be closed by the inner Finally.
                If Kyuyo(j) IsNot Nothing AndAlso Kyuyo(j).State <> ADODB.ObjectStateEnum.adStateClosed Then Kyuyo(j).Close()
            Next
            ' The SanteiCount update that follows runs only after a normal completion.
            rsKojin.Close()
        End Try

        '実行後，月額変更の算定処理数をセット
        SanteiCount = GetSanteiCount(SanteiMonth)
    End Sub

    ''' <summary>
    ''' 指定された算定処理年月の月額変更の算定処理数を返す．
    ''' </summary>
    ''' <param name="SanteiMonth"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSanteiCount(ByVal SanteiMonth As Integer) As Integer

        ' Stays 0 if the query returns no row.
        GetSanteiCount = 0

        Dim sb As New System.Text.StringBuilder
        sb.AppendLine("SELECT")
        sb.AppendLine("  COUNT(職員ID) AS 算定数")
        sb.AppendLine("FROM")
        sb.AppendLine("  R_社会保険_月額変更届")
        sb.AppendLine("WHERE")
        sb.AppendLine("  算定処理年月 = " & SanteiMonth.ToString)
        sb.AppendLine("  AND 月額変更 = " & CStr(1))
        ' A row counts only if the health or pension grade moved by two or more, e.g. 20 to 22
        ' counts but 20 to 21 does not.
        sb.AppendLine("  AND (ABS(従前等級（健保） - 決定等級（健保）) >= 2 OR ABS(従前等級（厚年） - 決定等級（厚年）) >= 2)")
        ' Rows with 改定 = 0 are excluded from the count.
        sb.AppendLine("  AND 改定 <> 0")

        Dim rs As New ADODB.Recordset
        rs.Open(sb.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' COUNT yields one row even when nothing matches, in which case it is 0; the EOF check
        ' only guards the read.
        If rs.EOF = False Then
            GetSanteiCount = CInt(rs.Fields("算定数").Value)
        End If
        rs.Close()

    End Function
#End Region

End Class
