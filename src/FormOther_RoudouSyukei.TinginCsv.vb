' Produces a wage-ledger report and saves it as an XML file in the temp folder. TinginCsvOut reads
' the wage ledger grouped by 所属 and 分類 and adds one formatted row per employee, with pay for April
' through March, two bonus columns and a total. While it does so it keeps running per-month
' amounts and counts in Gokei and roujin. When the next row starts a different 所属 or 分類, or the
' rows run out, it passes those accumulators and the matching 雇用保険対象外 rows to the Csv helper
' methods, which append subtotal and breakdown rows. IniDataSet defines the string-only
' PersonalData table these rows go into, and IniSyukeiDataSet defines a separate SyozokuData
' layout of insured and uninsured counts and amounts.
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Text
Imports AldaZo.ModuleComboListBox

Partial Public Class FormOther_RoudouSyukei
    Inherits System.Windows.Forms.Form

#Region " 変数定義 "

#End Region

#Region " 帳票関連 "

    ''' <summary>
    ''' Builds the report in a single forward pass over the main query; the ORDER BY keeps each 所属,
    ''' and each 分類 within it, contiguous, so a change in either value on the next row marks the end
    ''' of a group.
    ''' </summary>
    Private Sub TinginCsvOut(ByVal Syozoku As ModuleComboListBox.ComboItem)

        Dim SyozokuName As String = ""
        Dim taisyouName As String = ""
        ' Running group totals, with separate amount (Sikyu) and count (Ninzu) buckets for 分類 0
        ' and for every other 分類; they are reset only when the 所属 changes.
        Dim Gokei As stGokei = Nothing
        ' Totals limited to employees whose 雇用保険 value is 2; like Gokei, they are cleared only at
        ' a 所属 change.
        Dim roujin As stRoujin = Nothing
        Dim Bunrui As Integer = -1
        ' Accumulators handed to EvverelHokenGaiCsv for the 雇用保険対象外 items; zengai serves 分類 0 and
        ' taisyou every other 分類.
        Dim zengai As stTingin = Nothing
        Dim taisyou As stTingin = Nothing
        Dim Dr As DataRow = Nothing
        Dim CsvDr As DataRow = Nothing
        Dim GokeiSDr As DataRow = Nothing
        Dim tDataSet As DataSet = Nothing
        Dim tTable As DataTable = Nothing

        tDataSet = IniDataSet()
        tTable = tDataSet.Tables("PersonalData")

        '新しいデータテーブルの生成
        Dim NewLine As Boolean = True
        ' True when the current employee's 雇用保険 column equals 2; only then are amounts and counts
        ' also added to roujin.
        Dim tFrag As Boolean

        '賞与変数
        '賞与月の配列取得
        For i = 0 To SyouyoMonthArray.Count - 1
            ' Records the 1-based position of June and December in SyouyoMonthArray, and that
            ' position picks the 賞与n source column; e.g. an array holding 6 then 12 reads June
            ' from 賞与1 and December from 賞与2. If a month is absent, its field keeps whatever value
            ' it had before this call.
            If CInt(SyouyoMonthArray.Item(i)) = 6 Then
                SyouyoNo_6 = i + 1
            ElseIf CInt(SyouyoMonthArray.Item(i)) = 12 Then
                SyouyoNo_12 = i + 1
            End If
        Next

        ' 雇用保険対象外SQL
        Dim sSql As New StringBuilder
        ' Loads all 雇用保険対象外 items once; each group later narrows them with Filter instead of
        ' running a new query.
        sSql.AppendLine("SELECT")
        sSql.AppendLine("  *")
        sSql.AppendLine("FROM")
        sSql.AppendLine("  P_賃金台帳_雇用保険対象外")
        sSql.AppendLine("ORDER BY")
        sSql.AppendLine("  項目ID")

        Dim Recordset3 As New ADODB.Recordset
        ' A keyset cursor lets the Filter be replaced for each group and the matching rows be
        ' walked again from the start; setting Filter in ADO moves to the first matching record.
        Recordset3.Open(sSql.ToString(), _
                        ClassDatabase.DB, _
                        ADODB.CursorTypeEnum.adOpenKeyset, _
                        ADODB.LockTypeEnum.adLockReadOnly)

        ' メインSQL文
        sSql = New StringBuilder
        ' The LEFT JOINs keep wage rows whose 所属名, 配属名 or 職員ID has no master entry; such rows get
        ' a null ID in the sort columns.
        sSql.AppendLine("SELECT")
        sSql.AppendLine("  P_賃金台帳.*,")
        sSql.AppendLine("  LINK_所属マスター.所属ID,")
        sSql.AppendLine("  LINK_配属マスター.配属ID")
        sSql.AppendLine("FROM")
        sSql.AppendLine("  ((P_賃金台帳")
        sSql.AppendLine("  LEFT JOIN LINK_所属マスター ON P_賃金台帳.所属名 = LINK_所属マスター.所属名)")
        sSql.AppendLine("  LEFT JOIN LINK_配属マスター ON P_賃金台帳.配属名 = LINK_配属マスター.配属名)")
        sSql.AppendLine("  LEFT JOIN LINK_職員マスター ON P_賃金台帳.職員ID = LINK_職員マスター.職員ID")
        ' 並び順
        sSql.AppendLine("ORDER BY")
        ' The grouping logic below depends on this order: one 所属 arrives together, each 分類 within
        ' it arrives together, and employees follow by 配属 and then by reading.
        sSql.AppendLine("  LINK_所属マスター.所属ID,")
        sSql.AppendLine("  P_賃金台帳.分類,")
        sSql.AppendLine("  LINK_配属マスター.配属ID,")
        sSql.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")

        Dim Recordset As New ADODB.Recordset
        ' Forward-only is enough because each row is read once; the recordset is also passed to
        ' TinginTaisyoUtiwakeCsv after MoveNext, so at that point it sits on the next group's
        ' first row or at EOF.
        Recordset.Open(sSql.ToString(), _
                       ClassDatabase.DB, _
                       ADODB.CursorTypeEnum.adOpenForwardOnly, _
                       ADODB.LockTypeEnum.adLockReadOnly)

        ' The Finally closes both recordsets even when a helper or a field conversion throws; the
        ' XML is written only if the Try completes normally.
        Try

            'データが取得できた場合のみ出力
            If Not Recordset.EOF Then

                ' Per-employee scratch values: thresKoyou is the current column's amount,
                ' thresTotal the employee's sum, and thresRoudou how many months and bonuses had a
                ' value.
                Dim thresKoyou As Integer
                Dim thresRoudou As Integer
                Dim thresTotal As Integer

                ' The first row seeds the current group; later groups re-read 所属名 and 分類 from the
                ' row that starts them.
                SyozokuName = Recordset.Fields("所属名").Value.ToString

                If NewLine = True Then
                    ' NewLine is still True here, so the report title with the print date is added
                    ' once, above every 所属 section.
                    CsvDr = IniTitleHeadInfo(tTable, "労働保険算定賃金台帳", _
                                             String.Format("{0:印刷日：yyyy-MM-dd}", Now))
                    tTable.Rows.Add(CsvDr)
                End If

                CsvDr = IniSyozokuHeadInfo(tTable, SyozokuName)
                tTable.Rows.Add(CsvDr)

                ' 分類 0 accumulates into the EvverelNinzu and EvverelSikyu buckets. Any other value goes
                ' to the EvverelGai buckets.
                Bunrui = CType(Recordset.Fields("分類").Value, Integer)
                ' Adds a title row for the 分類 section before its first employee.
                EvverelHokenTitleCsv(tTable, Bunrui)

                ' The first 所属 starts with empty exclusion and 雇用保険 accumulators.
                zengai = Nothing
                taisyou = Nothing
                roujin = Nothing

                Do Until Recordset.EOF

                    Dim tNinzu As stTingin
                    Dim tSikyu As stTingin

                    ' Cleared for each employee so that one row's total and count never carry into
                    ' the next.
                    thresKoyou = 0
                    thresTotal = 0
                    thresRoudou = 0

                    Dr = tTable.NewRow()

                    ' Picks the bucket pair for the current 分類. The locals are written back into
                    ' Gokei after the row is built, so any new accumulation in this loop must go
                    ' through tNinzu and tSikyu.
                    If Bunrui = 0 Then
                        tNinzu = Gokei.EvverelNinzu
                        tSikyu = Gokei.EvverelSikyu
                    Else
                        tNinzu = Gokei.EvverelGaiNinzu
                        tSikyu = Gokei.EvverelGaiSikyu
                    End If

                    '見出し（氏名、配属等）の出力
                    If NewLine = True Then
                        ' The column heading row is emitted once, before the first employee,
                        ' because NewLine is never set back to True.
                        CsvDr = IniColHeadInfo(tTable, "氏　　名", "配　　属", _
                                               "４月", "５月", "６月", "７月", _
                                               "８月", "９月", "１０月", "１１月", "１２月", _
                                               "１月", "２月", "３月", "合　　計")
                        tTable.Rows.Add(CsvDr)
                        NewLine = False
                    End If

                    '氏名
                    Dr("氏名") = Recordset.Fields("氏名").Value.ToString

                    '配属名
                    Dr("配属名") = Recordset.Fields("配属名").Value.ToString

                    '雇用保険適用者フラグ
                    tFrag = CType(Recordset.Fields("雇用保険").Value, Integer) = 2

                    '４月分
                    If Not IsDBNull(Recordset.Fields("給与4").Value) Then

                        ' Every month block follows this pattern. A non-null amount adds to the
                        ' employee total and to the bucket's month amount, adds to roujin when
                        ' tFrag is set, and counts one paid entry. For example, 200,000 in April
                        ' prints "200,000", adds 200,000 to tSikyu.Kyuyo_4 and adds 1 to
                        ' tNinzu.Kyuyo_4.
                        thresKoyou = CType(Recordset.Fields("給与4").Value, Integer)

                        thresTotal += thresKoyou
                        tSikyu.Kyuyo_4 += thresKoyou

                        If tFrag = True Then
                            roujin.EvverelSikyu.Kyuyo_4 += thresKoyou
                            ' roujin keeps its Gokei current at each entry, whereas tSikyu.Gokei
                            ' and tNinzu.Gokei are updated once per employee after all columns.
                            roujin.EvverelSikyu.Gokei += thresKoyou
                            roujin.EvverelNinzu.Kyuyo_4 += 1
                            roujin.EvverelNinzu.Gokei = roujin.EvverelNinzu.Gokei + 1
                        End If

                        ' Counts entries, not people: an employee with all twelve months and both
                        ' bonuses adds 14 to the count total.
                        thresRoudou += 1

                        tNinzu.Kyuyo_4 = tNinzu.Kyuyo_4 + 1

                        Dr("給与4") = String.Format("{0:#,##0}", thresKoyou)

                    Else
                        ' A null amount leaves the cell blank and is neither summed nor counted; a
                        ' stored 0 instead prints "0" and counts as an entry.
                        Dr("給与4") = ""
                    End If

                    If Not IsDBNull(Recordset.Fields("給与5").Value) Then

                        thresKoyou = CType(Recordset.Fields("給与5").Value, Integer)

                        thresTotal += thresKoyou
                        tSikyu.Kyuyo_5 += thresKoyou

                        If tFrag = True Then
                            roujin.EvverelSikyu.Kyuyo_5 += thresKoyou
                            roujin.EvverelSikyu.Gokei += thresKoyou
                            roujin.EvverelNinzu.Kyuyo_5 += 1
                            roujin.EvverelNinzu.Gokei = roujin.EvverelNinzu.Gokei + 1
                        End If

                        thresRoudou += 1

                        tNinzu.Kyuyo_5 = tNinzu.Kyuyo_5 + 1

                        Dr("給与5") = String.Format("{0:#,##0}", thresKoyou)
                    Else
                        Dr("給与5") = ""
                    End If

                    If Not IsDBNull(Recordset.Fields("給与6").Value) Then

                        thresKoyou = CType(Recordset.Fields("給与6").Value, Integer)

                        thresTotal += thresKoyou
                        tSikyu.Kyuyo_6 += thresKoyou

                        If tFrag = True Then
                            roujin.EvverelSikyu.Kyuyo_6 += thresKoyou
                            roujin.EvverelSikyu.Gokei += thresKoyou
                            roujin.EvverelNinzu.Kyuyo_6 += 1
                            roujin.EvverelNinzu.Gokei = roujin.EvverelNinzu.Gokei + 1
                        End If

                        thresRoudou += 1

                        tNinzu.Kyuyo_6 = tNinzu.Kyuyo_6 + 1

                        Dr("給与6") = String.Format("{0:#,##0}", thresKoyou)
                    Else
                        Dr("給与6") = ""
                    End If

                    If Not IsDBNull(Recordset.Fields("給与7").Value) Then

                        thresKoyou = CType(Recordset.Fields("給与7").Value, Integer)

                        thresTotal += thresKoyou
                        tSikyu.Kyuyo_7 += thresKoyou

                        If tFrag = True Then
                            roujin.EvverelSikyu.Kyuyo_7 += thresKoyou
                            roujin.EvverelSikyu.Gokei += thresKoyou
                            roujin.EvverelNinzu.Kyuyo_7 += 1
                            roujin.EvverelNinzu.Gokei = roujin.EvverelNinzu.Gokei + 1
                        End If

                        thresRoudou += 1

                        tNinzu.Kyuyo_7 = tNinzu.Kyuyo_7 + 1

                        Dr("給与7") = String.Format("{0:#,##0}", thresKoyou)
                    Else
                        Dr("給与7") = ""
                    End If

                    If Not IsDBNull(Recordset.Fields("給与8").Value) Then

                        thresKoyou = CType(Recordset.Fields("給与8").Value, Integer)

                        thresTotal += thresKoyou
                        tSikyu.Kyuyo_8 += thresKoyou

                        If tFrag = True Then
                            roujin.EvverelSikyu.Kyuyo_8 += thresKoyou
                            roujin.EvverelSikyu.Gokei += thresKoyou
                            roujin.EvverelNinzu.Kyuyo_8 += 1
                            roujin.EvverelNinzu.Gokei = roujin.EvverelNinzu.Gokei + 1
                        End If

                        thresRoudou += 1

                        tNinzu.Kyuyo_8 = tNinzu.Kyuyo_8 + 1

                        Dr("給与8") = String.Format("{0:#,##0}", thresKoyou)
                    Else
                        Dr("給与8") = ""
                    End If

                    If Not IsDBNull(Recordset.Fields("給与9").Value) Then

                        thresKoyou = CType(Recordset.Fields("給与9").Value, Integer)

                        thresTotal += thresKoyou
                        tSikyu.Kyuyo_9 += thresKoyou

                        If tFrag = True Then
                            roujin.EvverelSikyu.Kyuyo_9 += thresKoyou
                            roujin.EvverelSikyu.Gokei += thresKoyou
                            roujin.EvverelNinzu.Kyuyo_9 += 1
                            roujin.EvverelNinzu.Gokei = roujin.EvverelNinzu.Gokei + 1
                        End If

                        thresRoudou += 1

                        tNinzu.Kyuyo_9 = tNinzu.Kyuyo_9 + 1

                        Dr("給与9") = String.Format("{0:#,##0}", thresKoyou)
                    Else
                        Dr("給与9") = ""
                    End If

                    '10月分
                    If Not IsDBNull(Recordset.Fields("給与10").Value) Then

                        thresKoyou = CType(Recordset.Fields("給与10").Value, Integer)

                        thresTotal += thresKoyou
                        tSikyu.Kyuyo_10 += thresKoyou

                        If tFrag = True Then
                            roujin.EvverelSikyu.Kyuyo_10 += thresKoyou
                            roujin.EvverelSikyu.Gokei += thresKoyou
                            roujin.EvverelNinzu.Kyuyo_10 += 1
                            roujin.EvverelNinzu.Gokei = roujin.EvverelNinzu.Gokei + 1
                        End If

                        thresRoudou += 1

                        tNinzu.Kyuyo_10 = tNinzu.Kyuyo_10 + 1

                        Dr("給与10") = String.Format("{0:#,##0}", thresKoyou)
                    Else
                        Dr("給与10") = ""
                    End If

                    If Not IsDBNull(Recordset.Fields("給与11").Value) Then

                        thresKoyou = CType(Recordset.Fields("給与11").Value, Integer)

                        thresTotal += thresKoyou
                        tSikyu.Kyuyo_11 += thresKoyou

                        If tFrag = True Then
                            roujin.EvverelSikyu.Kyuyo_11 += thresKoyou
                            roujin.EvverelSikyu.Gokei += thresKoyou
                            roujin.EvverelNinzu.Kyuyo_11 += 1
                            roujin.EvverelNinzu.Gokei = roujin.EvverelNinzu.Gokei + 1
                        End If

                        thresRoudou += 1

                        tNinzu.Kyuyo_11 = tNinzu.Kyuyo_11 + 1

                        Dr("給与11") = String.Format("{0:#,##0}", thresKoyou)
                    Else
                        Dr("給与11") = ""
                    End If

                    If Not IsDBNull(Recordset.Fields("給与12").Value) Then

                        thresKoyou = CType(Recordset.Fields("給与12").Value, Integer)

                        thresTotal += thresKoyou
                        tSikyu.Kyuyo_12 += thresKoyou

                        If tFrag = True Then
                            roujin.EvverelSikyu.Kyuyo_12 += thresKoyou
                            roujin.EvverelSikyu.Gokei += thresKoyou
                            roujin.EvverelNinzu.Kyuyo_12 += 1
                            roujin.EvverelNinzu.Gokei = roujin.EvverelNinzu.Gokei + 1
                        End If

                        thresRoudou += 1

                        tNinzu.Kyuyo_12 = tNinzu.Kyuyo_12 + 1

                        Dr("給与12") = String.Format("{0:#,##0}", thresKoyou)
                    Else
                        Dr("給与12") = ""
                    End If

                    '1月分
                    If Not IsDBNull(Recordset.Fields("給与1").Value) Then

                        thresKoyou = CType(Recordset.Fields("給与1").Value, Integer)

                        thresTotal += thresKoyou
                        tSikyu.Kyuyo_1 += thresKoyou

                        If tFrag = True Then
                            roujin.EvverelSikyu.Kyuyo_1 += thresKoyou
                            roujin.EvverelSikyu.Gokei += thresKoyou
                            roujin.EvverelNinzu.Kyuyo_1 += 1
                            roujin.EvverelNinzu.Gokei = roujin.EvverelNinzu.Gokei + 1
                        End If

                        thresRoudou += 1

                        tNinzu.Kyuyo_1 = tNinzu.Kyuyo_1 + 1

                        Dr("給与1") = String.Format("{0:#,##0}", thresKoyou)
                    Else
                        Dr("給与1") = ""
                    End If

                    If Not IsDBNull(Recordset.Fields("給与2").Value) Then

                        thresKoyou = CType(Recordset.Fields("給与2").Value, Integer)

                        thresTotal += thresKoyou
                        tSikyu.Kyuyo_2 += thresKoyou

                        If tFrag = True Then
                            roujin.EvverelSikyu.Kyuyo_2 += thresKoyou
                            roujin.EvverelSikyu.Gokei += thresKoyou
                            roujin.EvverelNinzu.Kyuyo_2 += 1
                            roujin.EvverelNinzu.Gokei = roujin.EvverelNinzu.Gokei + 1
                        End If

                        thresRoudou += 1

                        tNinzu.Kyuyo_2 = tNinzu.Kyuyo_2 + 1

                        Dr("給与2") = String.Format("{0:#,##0}", thresKoyou)
                    Else
                        Dr("給与2") = ""
                    End If

                    If Not IsDBNull(Recordset.Fields("給与3").Value) Then

                        thresKoyou = CType(Recordset.Fields("給与3").Value, Integer)

                        thresTotal += thresKoyou
                        tSikyu.Kyuyo_3 += thresKoyou

                        If tFrag = True Then
                            roujin.EvverelSikyu.Kyuyo_3 += thresKoyou
                            roujin.EvverelSikyu.Gokei += thresKoyou
                            roujin.EvverelNinzu.Kyuyo_3 += 1
                            roujin.EvverelNinzu.Gokei = roujin.EvverelNinzu.Gokei + 1
                        End If

                        thresRoudou += 1

                        tNinzu.Kyuyo_3 = tNinzu.Kyuyo_3 + 1

                        Dr("給与3") = String.Format("{0:#,##0}", thresKoyou)
                    Else
                        Dr("給与3") = ""
                    End If

                    '6月賞与
                    If SyouyoNo_6 >= 0 Then
                        ' Read only when SyouyoNo_6 is 0 or more. The amount goes to output column
                        ' 賞与1 and to bucket field Syouyo_1, whatever June's position in
                        ' SyouyoMonthArray.
                        If Not IsDBNull(Recordset.Fields("賞与" + SyouyoNo_6.ToString).Value) Then

                            thresKoyou = CType(Recordset.Fields("賞与" + SyouyoNo_6.ToString).Value, Integer)

                            thresTotal += thresKoyou
                            tSikyu.Syouyo_1 += thresKoyou

                            If tFrag = True Then
                                roujin.EvverelSikyu.Syouyo_1 += thresKoyou
                                roujin.EvverelSikyu.Gokei += thresKoyou
                                roujin.EvverelNinzu.Syouyo_1 += 1
                                roujin.EvverelNinzu.Gokei = roujin.EvverelNinzu.Gokei + 1
                            End If

                            thresRoudou += 1

                            tNinzu.Syouyo_1 = tNinzu.Syouyo_1 + 1

                            Dr("賞与1") = String.Format("{0:#,##0}", thresKoyou)
                        Else
                            Dr("賞与1") = ""
                        End If
                    Else
                        Dr("賞与1") = ""
                    End If

                    '12月賞与
                    If SyouyoNo_12 >= 0 Then
                        ' December's bonus maps to output column 賞与2 and to bucket field Syouyo_2
                        ' in the same way.
                        If Not IsDBNull(Recordset.Fields("賞与" + SyouyoNo_12.ToString).Value) Then

                            thresKoyou = CType(Recordset.Fields("賞与" + SyouyoNo_12.ToString).Value, Integer)

                            thresTotal += thresKoyou
                            tSikyu.Syouyo_2 += thresKoyou

                            If tFrag = True Then
                                roujin.EvverelSikyu.Syouyo_2 += thresKoyou
                                roujin.EvverelSikyu.Gokei += thresKoyou
                                roujin.EvverelNinzu.Syouyo_2 += 1
                                roujin.EvverelNinzu.Gokei = roujin.EvverelNinzu.Gokei + 1
                            End If

                            thresRoudou += 1

                            tNinzu.Syouyo_2 = tNinzu.Syouyo_2 + 1

                            ' Unlike the June cell, a December amount of zero or less prints
                            ' blank, although it is still summed and counted.
                            Dr("賞与2") = If(thresKoyou > 0, String.Format("{0:#,##0}", thresKoyou), "")
                        Else
                            Dr("賞与2") = ""
                        End If

                    Else
                        Dr("賞与2") = ""
                    End If

                    ' The employee's sum and entry count are folded into the bucket once, after
                    ' all columns, so each bucket's Gokei equals the sum of its month and bonus
                    ' fields.
                    tSikyu.Gokei += thresTotal
                    tNinzu.Gokei += thresRoudou

                    ' A total of zero or less prints blank; e.g. April 200,000 plus a June bonus
                    ' of 300,000 prints "500,000".
                    Dr("合計") = If(thresTotal > 0, String.Format("{0:#,##0}", thresTotal), "")

                    ' Stores the updated locals back into the bucket chosen at the top of the row,
                    ' using the same 分類 test.
                    If Bunrui = 0 Then
                        Gokei.EvverelNinzu = tNinzu
                        Gokei.EvverelSikyu = tSikyu
                    Else
                        Gokei.EvverelGaiNinzu = tNinzu
                        Gokei.EvverelGaiSikyu = tSikyu
                    End If

                    ' The employee row is added before advancing, so any closing rows the
                    ' group-end helpers write appear after the group's last employee.
                    tTable.Rows.Add(Dr)

                    ' After advancing, the next row, or EOF, decides whether the current group has
                    ' ended; Bunrui and SyozokuName still describe the group just written.
                    Recordset.MoveNext()

                    If Recordset.EOF = False Then

                        ' A new 所属 closes both the 分類 group and the 所属 section, so every closing
                        ' row is written and every accumulator is reset.
                        If SyozokuName <> Recordset.Fields("所属名").Value.ToString Then
                            '所属が異なる場合
                            If Bunrui = 0 Then
                                ' Writes the 支給合計 row from the bucket of the 分類 being closed.
                                TinginGokeiCsv(tTable, "支給合計", Bunrui, Gokei.EvverelSikyu, "#,##0") '出力すべき箇所
                            Else
                                TinginGokeiCsv(tTable, "支給合計", Bunrui, Gokei.EvverelGaiSikyu, "#,##0") '出力すべき箇所
                            End If

                            ' Narrows the exclusion items to the closing group; single quotes in
                            ' the name are doubled so the filter expression parses, e.g. A'B
                            ' becomes A''B.
                            Recordset3.Filter = "所属名 = '" & SyozokuName.Replace("'", "''") & "' AND 分類 = " & Bunrui

                            ' Each matching item is passed with the closing 分類's accumulator
                            ' before TinginTaisyouCsv reads that same accumulator, so this loop
                            ' has to run first.
                            Do Until Recordset3.EOF
                                If Bunrui = 0 Then
                                    EvverelHokenGaiCsv(tTable, Recordset3, zengai)
                                Else
                                    EvverelHokenGaiCsv(tTable, Recordset3, taisyou)
                                End If
                                Recordset3.MoveNext()
                            Loop

                            If Bunrui = 0 Then
                                TinginTaisyouCsv(tTable, Bunrui, Gokei, zengai)
                            Else
                                TinginTaisyouCsv(tTable, Bunrui, Gokei, taisyou)
                            End If

                            ' These two section-level outputs run only at a 所属 change or at the
                            ' end, so they see the totals of every 分類 in the 所属;
                            ' EvverelHokenTaisyouCsv always receives zengai, whatever the closing
                            ' 分類.
                            EvverelHokenTaisyouCsv(tTable, Gokei, zengai)
                            ' Receives the old SyozokuName, which is why the name is re-read only
                            ' after this call; the recordset argument is already on the next 所属's
                            ' first row.
                            TinginTaisyoUtiwakeCsv(tTable, Recordset, Gokei, zengai, taisyou, roujin, SyozokuName)

                            ' Clearing here makes the next 所属 start from zero; at a 分類 change
                            ' within a 所属 these values are kept.
                            zengai = Nothing
                            taisyou = Nothing
                            roujin = Nothing
                            Gokei = Nothing

                            ' Read after the helpers so that they received the closing group's
                            ' values; from here on these describe the new group.
                            SyozokuName = Recordset.Fields("所属名").Value.ToString
                            Bunrui = CType(Recordset.Fields("分類").Value, Integer)

                            CsvDr = IniSyozokuHeadInfo(tTable, SyozokuName)
                            tTable.Rows.Add(CsvDr)

                            EvverelHokenTitleCsv(tTable, Bunrui)

                        ElseIf Bunrui <> CType(Recordset.Fields("分類").Value, Integer) Then

                            ' Within the same 所属 only the 分類 group closes: its 支給合計, exclusion
                            ' items and TinginTaisyouCsv rows are written. Gokei keeps
                            ' accumulating, because the other 分類 uses separate buckets.
                            If Bunrui = 0 Then
                                TinginGokeiCsv(tTable, "支給合計", Bunrui, Gokei.EvverelSikyu, "#,##0") '出力すべき箇所
                            Else
                                TinginGokeiCsv(tTable, "支給合計", Bunrui, Gokei.EvverelGaiSikyu, "#,##0") '出力すべき箇所
                            End If

                            Recordset3.Filter = "所属名 = '" & SyozokuName.Replace("'", "''") & "' AND 分類 = " & Bunrui

                            Do Until Recordset3.EOF
                                If Bunrui = 0 Then
                                    EvverelHokenGaiCsv(tTable, Recordset3, zengai)
                                Else
                                    EvverelHokenGaiCsv(tTable, Recordset3, taisyou)
                                End If
                                Recordset3.MoveNext()
                            Loop

                            If Bunrui = 0 Then
                                TinginTaisyouCsv(tTable, Bunrui, Gokei, zengai)
                            Else
                                TinginTaisyouCsv(tTable, Bunrui, Gokei, taisyou)
                            End If

                            ' The 所属名 read here is unchanged; only Bunrui moves to the new 分類, and
                            ' a new title row follows.
                            SyozokuName = Recordset.Fields("所属名").Value.ToString
                            Bunrui = CType(Recordset.Fields("分類").Value, Integer)

                            EvverelHokenTitleCsv(tTable, Bunrui)
                        End If

                    Else

                        ' At EOF the last group is closed by writing its exclusion items, its
                        ' TinginTaisyouCsv rows and the section-level rows for its 所属.
                        Recordset3.Filter = "所属名 = '" & SyozokuName.Replace("'", "''") & "' AND 分類 = " & Bunrui

                        Do Until Recordset3.EOF
                            If Bunrui = 0 Then
                                EvverelHokenGaiCsv(tTable, Recordset3, zengai)
                            Else
                                EvverelHokenGaiCsv(tTable, Recordset3, taisyou)
                            End If
                            Recordset3.MoveNext()
                        Loop

                        If Bunrui = 0 Then
                            TinginTaisyouCsv(tTable, Bunrui, Gokei, zengai)
                        Else
                            TinginTaisyouCsv(tTable, Bunrui, Gokei, taisyou)
                        End If

                        EvverelHokenTaisyouCsv(tTable, Gokei, zengai)
                        TinginTaisyoUtiwakeCsv(tTable, Recordset, Gokei, zengai, taisyou, roujin, SyozokuName)

                    End If

                Loop

            End If

        Finally
            ' Both recordsets were opened before the Try, so each is closed here on every exit
            ' from it.
            Recordset3.Close()
            Recordset.Close()
        End Try

        '一時ファイル出力フォルダ=テンポラリフォルダ + AssemblyName(プロダクト名)
        Dim tPath As String = Path.GetTempPath & My.Application.Info.AssemblyName

        'フォルダが存在していない場合生成
        If Not Directory.Exists(tPath) Then
            ' The output folder sits under the user's temp path and is named after the assembly.
            ' WriteXml replaces any earlier file of that name, and it still writes the DataSet
            ' when the query returned no rows.
            Directory.CreateDirectory(tPath)
        End If

        'XMLファイルとして出力
        tDataSet.WriteXml(tPath + "\RoHoSanTngnDaicho.xml")

    End Sub

    '明細のデータセット取得
    Private Function IniDataSet() As DataSet

        ' Every column is String because cells hold text already formatted with thousands
        ' separators, or left blank, and the header rows built by the helpers go into the same
        ' table.
        Dim tReturn As New DataSet("RoHoSanteiTinginDaicho")

        Dim tTable As DataTable
        tTable = tReturn.Tables.Add("PersonalData")

        tTable.Columns.Add("氏名", GetType(String))
        tTable.Columns.Add("配属名", GetType(String))

        ' The month column names match the P_賃金台帳 field names, so TinginCsvOut reads a field and
        ' writes its cell under one name; the order runs April to March.
        tTable.Columns.Add("給与4", GetType(String))
        tTable.Columns.Add("給与5", GetType(String))
        tTable.Columns.Add("給与6", GetType(String))
        tTable.Columns.Add("給与7", GetType(String))
        tTable.Columns.Add("給与8", GetType(String))
        tTable.Columns.Add("給与9", GetType(String))
        tTable.Columns.Add("給与10", GetType(String))
        tTable.Columns.Add("給与11", GetType(String))
        tTable.Columns.Add("給与12", GetType(String))
        tTable.Columns.Add("給与1", GetType(String))
        tTable.Columns.Add("給与2", GetType(String))
        tTable.Columns.Add("給与3", GetType(String))

        ' 賞与1 always holds the June bonus and 賞与2 the December bonus, whichever source column each
        ' came from.
        tTable.Columns.Add("賞与1", GetType(String))
        tTable.Columns.Add("賞与2", GetType(String))

        tTable.Columns.Add("合計", GetType(String))

        Return tReturn
    End Function

    Private Function IniSyukeiDataSet() As DataSet

        ' Uses the same DataSet name as IniDataSet but defines a SyozokuData table. Its columns
        ' are 支給区分, pay year and month, then count and amount pairs for 労災 covered, not covered
        ' and total, for 雇用 and its total, and for the elderly subset within 雇用; every value is a
        ' string.
        Dim tReturn As New DataSet("RoHoSanteiTinginDaicho")

        Dim tTable As DataTable
        tTable = tReturn.Tables.Add("SyozokuData")

        tTable.Columns.Add("支給区分", GetType(String))
        tTable.Columns.Add("給与支給年", GetType(String))
        tTable.Columns.Add("給与支給月", GetType(String))
        tTable.Columns.Add("給与労災雇用対象人数", GetType(String))
        tTable.Columns.Add("給与労災雇用対象支給額", GetType(String))
        tTable.Columns.Add("給与労災雇用対象外人数", GetType(String))
        tTable.Columns.Add("給与労災雇用対象外支給額", GetType(String))
        tTable.Columns.Add("給与労災合計人数", GetType(String))
        tTable.Columns.Add("給与労災合計支給額", GetType(String))
        tTable.Columns.Add("給与雇用人数", GetType(String))
        tTable.Columns.Add("給与雇用支給額", GetType(String))
        tTable.Columns.Add("給与雇用合計人数", GetType(String))
        tTable.Columns.Add("給与雇用合計支給額", GetType(String))
        tTable.Columns.Add("給与雇用内高齢者人数", GetType(String))
        tTable.Columns.Add("給与雇用内高齢者支給額", GetType(String))

        Return tReturn
    End Function

#End Region

End Class
