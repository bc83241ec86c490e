' Builds wage-ledger data for a chosen year. CreateRoudouTingindaichou empties and refills P_賃金台帳
' and P_賃金台帳_雇用保険対象外 from each year's payroll and bonus databases. It classifies each employee row
' with an insurance code and records bonus months in SyouyoMonthArray. SyukeiXLSCsv turns the
' per-department aggregates in RoudouKyuyoSyukeiArray and RoudouSyouyoSyukeiArray into rows of a
' DataSet and writes them as XML in a temp folder. check_P_Tingin reports whether the ledger
' table, as last rebuilt, has a row for one employee ID, and SyukeiNextPage starts and stamps a
' report page. Both builders walk SikyuMonthArray and map April–December to one year offset and
' January–March to the next lower one.
Option Strict Off
Option Explicit On

Imports AdvanceSoftware.VBReport7
Imports System.Text

Partial Public Class FormOther_RoudouSyukei
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' //// 雇用保険等賃金台帳ワークシート作成
    ''' </summary>
    Private Sub SyukeiXLSCsv(ByVal syoriYear As ModuleComboListBox.ComboItem, ByVal Syozoku As ModuleComboListBox.ComboItem) ' 2024/05/31 標準修正 Excelインポート
        ' Kaisuu is how many years the chosen year lies behind ClassApplication.SyoriYear. If the
        ' chosen year is one before the processing year, Kaisuu is 1.
        Dim Kaisuu As Integer
        Dim row, row2, rowCol As DataRow
        Dim MyXML As String
        '
        Kaisuu = ClassApplication.SyoriYear - syoriYear.Data

        row = Nothing
        row2 = Nothing
        rowCol = Nothing

        Dim ds As System.Data.DataSet = Nothing
        Dim dt As System.Data.DataTable = Nothing
        ' All output rows go into the SyozokuData table of the DataSet from IniSyukeiDataSet, so
        ' every column name written below must exist in that table.
        ds = IniSyukeiDataSet()
        dt = ds.Tables("SyozokuData")

        ' The title row is added once, before any department block.
        row = IniSyukeiTitleHeadInfo(dt, "労働保険集計")
        dt.Rows.Add(row)

        '
        '// 所属別配列
        Dim stSE As New stRoudouSyukei
        Dim SyozokuRoudouSyukei As stSyozokuRoudouSyukei
        Dim KyuyoIndex As Integer
        Dim KyuyoYear As Integer
        Dim KyuyoGetu As Integer
        Dim SikyuYM As Integer
        Dim KyuyoStr As String
        '//--- 2023/05/11 add start
        Dim Syoyo As stSyozokuRoudouSyukei
        Dim SyouyoIndex As Integer
        Dim SyouyoCount As Integer
        Dim Syoyo_SE As stRoudouSyukei
        '//--- 2023/05/11 add end

        For Each SyozokuRoudouSyukei In RoudouKyuyoSyukeiArray
            ' Each department block opens with its name and a print date, formatted with the
            ' literal prefix 印刷日： before yyyy-MM-dd.
            row = IniSyukeiSyozokuHeadInfo(dt, "所属名：" & SyozokuRoudouSyukei.SyozokuName, String.Format("{0:印刷日：yyyy-MM-dd}", Now))
            dt.Rows.Add(row)
            ' The column header row is repeated for every department so that each block reads on
            ' its own.
            row = IniSyukeiColHeadInfo(dt, "支給年月", "支給年月", "支給年月", "労災雇用保険対象者人数", "労災雇用保険対象者支給額", _
                                           "労災雇用保険対象外人数", "労災雇用保険対象外支給額", "労災合計人数", "労災合計支給額", _
                                           "雇用被保険者人数", "雇用被保険者支給額", "雇用合計人数", "雇用合計支給額", "雇用(内高齢者)人数", "雇用(内高齢者)支給額")
            dt.Rows.Add(row)
            '//
            Dim bef_SikyuMonth As Integer = -1
            ' Months 4 to 12 use offset Kaisuu and months 1 to 3 use Kaisuu - 1. With Kaisuu 1,
            ' May maps to offset 1 and February to offset 0.
            For Each SikyuMonth As Integer In SikyuMonthArray
                '// 支給月を作成する
                If 4 <= SikyuMonth And SikyuMonth <= 12 Then
                    KyuyoYear = 0 + Kaisuu  '初期年度修正対応
                Else
                    KyuyoYear = 0 + Kaisuu - 1  '初期年度修正対応
                End If
                KyuyoGetu = SikyuMonth
                ' SikyuYM packs year and month as year*100+month. With processing year Y and
                ' Kaisuu 1, May gives (Y-1)*100+5 and February gives Y*100+2.
                SikyuYM = (ClassApplication.SyoriYear - KyuyoYear) * 100 + KyuyoGetu
                ' A negative index means the department has no salary entry for that month, and no
                ' row is written for it.
                KyuyoIndex = GetKyuyoIndex(SyozokuRoudouSyukei, SikyuYM)
                If KyuyoIndex >= 0 Then
                    stSE = SyozokuRoudouSyukei.RoudouSyukei.Item(KyuyoIndex)
                    KyuyoStr = ""
                    row = dt.NewRow()

                    '// 支給月が変わった場合の処理
                    If bef_SikyuMonth <> CInt(stSE.SikyuMonth / 100) Then
                        ' The date string is built as year/month/1 and parsed with the current
                        ' culture, then passed to ModuleDateTime.Gengo for the year label.
                        KyuyoStr = ModuleDateTime.Gengo(DateTime.Parse(CInt(stSE.SikyuMonth / 100) & "/" & stSE.SikyuMonth Mod 100 & "/1"))
                    End If
                    row("支給区分") = "給与"            ' 2023/08/08 標準修正 賞与伝票が該当社員に複数ある場合への対応
                    row("給与支給年") = KyuyoStr
                    row("給与支給月") = (stSE.SikyuMonth Mod 100) & "月"
                    bef_SikyuMonth = CInt(stSE.SikyuMonth / 100)

                    ' The count cell is blank when RousaiKoyou has no persons. Otherwise it shows
                    ' RousaiKoyou plus KoyouUtiRoujin, so 3 and 1 give "4". Amounts follow the
                    ' same pattern with #,##0, so 1234567 shows as 1,234,567.
                    row("給与労災雇用対象人数") = If(stSE.RousaiKoyou.Ninzu = 0, "", (stSE.RousaiKoyou.Ninzu + stSE.KoyouUtiRoujin.Ninzu).ToString)
                    row("給与労災雇用対象支給額") = If(stSE.RousaiKoyou.SikyuGaku = 0, "", String.Format("{0:#,##0}", stSE.RousaiKoyou.SikyuGaku + stSE.KoyouUtiRoujin.SikyuGaku))
                    row("給与労災雇用対象外人数") = If(stSE.RousaiKoyouGai.Ninzu = 0, "", stSE.RousaiKoyouGai.Ninzu.ToString)
                    row("給与労災雇用対象外支給額") = If(stSE.RousaiKoyouGai.SikyuGaku = 0, "", String.Format("{0:#,##0}", stSE.RousaiKoyouGai.SikyuGaku))
                    ' Whether the cell is blank depends only on RousaiKoyou plus RousaiKoyouGai.
                    ' The shown total adds KoyouUtiRoujin as well, so 2, 1 and 1 give "4".
                    row("給与労災合計人数") = If(stSE.RousaiKoyou.Ninzu + stSE.RousaiKoyouGai.Ninzu = 0, "", (stSE.RousaiKoyou.Ninzu + stSE.RousaiKoyouGai.Ninzu + stSE.KoyouUtiRoujin.Ninzu).ToString)
                    row("給与労災合計支給額") = If(stSE.RousaiKoyou.SikyuGaku + stSE.RousaiKoyouGai.SikyuGaku = 0, "", String.Format("{0:#,##0}", stSE.RousaiKoyou.SikyuGaku + stSE.RousaiKoyouGai.SikyuGaku + stSE.KoyouUtiRoujin.SikyuGaku))
                    row("給与雇用人数") = If(stSE.Koyou.Ninzu = 0, "", stSE.Koyou.Ninzu.ToString)
                    row("給与雇用支給額") = If(stSE.Koyou.SikyuGaku = 0, "", String.Format("{0:#,##0}", stSE.Koyou.SikyuGaku))
                    ' The 雇用合計 pair repeats the Koyou figures of the two cells above it.
                    row("給与雇用合計人数") = If(stSE.Koyou.Ninzu = 0, "", stSE.Koyou.Ninzu.ToString)
                    row("給与雇用合計支給額") = If(stSE.Koyou.SikyuGaku = 0, "", String.Format("{0:#,##0}", stSE.Koyou.SikyuGaku))
                    row("給与雇用内高齢者人数") = If(stSE.KoyouUtiRoujin.Ninzu = 0, "", stSE.KoyouUtiRoujin.Ninzu.ToString)
                    row("給与雇用内高齢者支給額") = If(stSE.KoyouUtiRoujin.SikyuGaku = 0, "", String.Format("{0:#,##0}", stSE.KoyouUtiRoujin.SikyuGaku))
                    dt.Rows.Add(row)
                End If
            Next

            '//--- 2023/05/11 add start
            bef_SikyuMonth = -1 'クリア

            ' bef_SikyuMonth was reset to -1 so the first bonus row always shows its year. Bonus
            ' data is found by department name, and a negative index means this department gets no
            ' bonus rows.
            SyouyoIndex = GetBumonSyoyoIndex(SyozokuRoudouSyukei.SyozokuName)
            If SyouyoIndex >= 0 Then
                '// 所属別の賞与を抽出
                Syoyo = RoudouSyouyoSyukeiArray.Item(SyouyoIndex)

                '// 所属別の賞与から該当年月処理分を抽出
                For SyouyoCount = 0 To Syoyo.RoudouSyukei.Count - 1
                    ' Every bonus entry of the department is listed in stored order, with no
                    ' filter by month.
                    Syoyo_SE = Syoyo.RoudouSyukei.Item(SyouyoCount)

                    KyuyoStr = ""
                    '// 明細の分類項目を明細分並べる
                    row = dt.NewRow()

                    '// 支給月が変わった場合の処理
                    If bef_SikyuMonth <> CInt(Syoyo_SE.SikyuMonth / 100) Then
                        KyuyoStr = ModuleDateTime.Gengo(DateTime.Parse(CInt(Syoyo_SE.SikyuMonth / 100) & "/" & Syoyo_SE.SikyuMonth Mod 100 & "/1"))
                    End If

                    row("支給区分") = "賞与"                               ' 2023/08/08 標準修正 賞与伝票が該当社員に複数ある場合への対応
                    row("給与支給年") = KyuyoStr
                    row("給与支給月") = (Syoyo_SE.SikyuMonth Mod 100) & "月"
                    bef_SikyuMonth = CInt(Syoyo_SE.SikyuMonth / 100)

                    ' Bonus rows use the same blanking and summing rules as the salary rows,
                    ' marked 賞与 in 支給区分.
                    row("給与労災雇用対象人数") = If(Syoyo_SE.RousaiKoyou.Ninzu = 0, "", (Syoyo_SE.RousaiKoyou.Ninzu + Syoyo_SE.KoyouUtiRoujin.Ninzu).ToString)
                    row("給与労災雇用対象支給額") = If(Syoyo_SE.RousaiKoyou.SikyuGaku = 0, "", String.Format("{0:#,##0}", Syoyo_SE.RousaiKoyou.SikyuGaku + Syoyo_SE.KoyouUtiRoujin.SikyuGaku))
                    row("給与労災雇用対象外人数") = If(Syoyo_SE.RousaiKoyouGai.Ninzu = 0, "", Syoyo_SE.RousaiKoyouGai.Ninzu.ToString)
                    row("給与労災雇用対象外支給額") = If(Syoyo_SE.RousaiKoyouGai.SikyuGaku = 0, "", String.Format("{0:#,##0}", Syoyo_SE.RousaiKoyouGai.SikyuGaku))
                    row("給与労災合計人数") = If(Syoyo_SE.RousaiKoyou.Ninzu + Syoyo_SE.RousaiKoyouGai.Ninzu = 0, "", (Syoyo_SE.RousaiKoyou.Ninzu + Syoyo_SE.RousaiKoyouGai.Ninzu + Syoyo_SE.KoyouUtiRoujin.Ninzu).ToString)
                    row("給与労災合計支給額") = If(Syoyo_SE.RousaiKoyou.SikyuGaku + Syoyo_SE.RousaiKoyouGai.SikyuGaku = 0, "", String.Format("{0:#,##0}", Syoyo_SE.RousaiKoyou.SikyuGaku + Syoyo_SE.RousaiKoyouGai.SikyuGaku + Syoyo_SE.KoyouUtiRoujin.SikyuGaku))
                    row("給与雇用人数") = If(Syoyo_SE.Koyou.Ninzu = 0, "", Syoyo_SE.Koyou.Ninzu.ToString)
                    row("給与雇用支給額") = If(Syoyo_SE.Koyou.SikyuGaku = 0, "", String.Format("{0:#,##0}", Syoyo_SE.Koyou.SikyuGaku))
                    row("給与雇用合計人数") = If(Syoyo_SE.Koyou.Ninzu = 0, "", Syoyo_SE.Koyou.Ninzu.ToString)
                    row("給与雇用合計支給額") = If(Syoyo_SE.Koyou.SikyuGaku = 0, "", String.Format("{0:#,##0}", Syoyo_SE.Koyou.SikyuGaku))
                    row("給与雇用内高齢者人数") = If(Syoyo_SE.KoyouUtiRoujin.Ninzu = 0, "", Syoyo_SE.KoyouUtiRoujin.Ninzu.ToString)
                    row("給与雇用内高齢者支給額") = If(Syoyo_SE.KoyouUtiRoujin.SikyuGaku = 0, "", String.Format("{0:#,##0}", Syoyo_SE.KoyouUtiRoujin.SikyuGaku))
                    dt.Rows.Add(row)
                Next

            End If
            '2023/05/11 add end


            '//
            row = dt.NewRow()
            ' The total row takes its figures from the department's Gokei aggregate instead of
            ' summing the rows above. The count cells for 労災合計, 雇用合計 and 高齢者 stay blank.
            row("支給区分") = "合　　計"
            row("給与支給年") = ""
            row("給与支給月") = ""
            row("給与労災雇用対象人数") = If(SyozokuRoudouSyukei.Gokei.RousaiKoyou.Ninzu = 0, "", (SyozokuRoudouSyukei.Gokei.RousaiKoyou.Ninzu + SyozokuRoudouSyukei.Gokei.KoyouUtiRoujin.Ninzu).ToString)
            row("給与労災雇用対象支給額") = If(SyozokuRoudouSyukei.Gokei.RousaiKoyou.SikyuGaku = 0, "", String.Format("{0:#,##0}", SyozokuRoudouSyukei.Gokei.RousaiKoyou.SikyuGaku + SyozokuRoudouSyukei.Gokei.KoyouUtiRoujin.SikyuGaku))
            row("給与労災雇用対象外人数") = If(SyozokuRoudouSyukei.Gokei.RousaiKoyouGai.Ninzu = 0, "", SyozokuRoudouSyukei.Gokei.RousaiKoyouGai.Ninzu.ToString)
            row("給与労災雇用対象外支給額") = If(SyozokuRoudouSyukei.Gokei.RousaiKoyouGai.SikyuGaku = 0, "", String.Format("{0:#,##0}", SyozokuRoudouSyukei.Gokei.RousaiKoyouGai.SikyuGaku))
            row("給与労災合計人数") = ""
            row("給与労災合計支給額") = If(SyozokuRoudouSyukei.Gokei.Koyou.SikyuGaku + SyozokuRoudouSyukei.Gokei.RousaiKoyouGai.SikyuGaku = 0, "", String.Format("{0:#,##0}", SyozokuRoudouSyukei.Gokei.Koyou.SikyuGaku + SyozokuRoudouSyukei.Gokei.RousaiKoyouGai.SikyuGaku))
            row("給与雇用人数") = If(SyozokuRoudouSyukei.Gokei.Koyou.Ninzu = 0, "", SyozokuRoudouSyukei.Gokei.Koyou.Ninzu.ToString)
            row("給与雇用支給額") = If(SyozokuRoudouSyukei.Gokei.Koyou.SikyuGaku = 0, "", String.Format("{0:#,##0}", SyozokuRoudouSyukei.Gokei.Koyou.SikyuGaku))
            row("給与雇用合計人数") = ""
            row("給与雇用合計支給額") = If(SyozokuRoudouSyukei.Gokei.Koyou.SikyuGaku = 0, "", String.Format("{0:#,##0}", SyozokuRoudouSyukei.Gokei.Koyou.SikyuGaku))
            row("給与雇用内高齢者人数") = ""
            row("給与雇用内高齢者支給額") = If(SyozokuRoudouSyukei.Gokei.KoyouUtiRoujin.SikyuGaku = 0, "", String.Format("{0:#,##0}", SyozokuRoudouSyukei.Gokei.KoyouUtiRoujin.SikyuGaku))
            dt.Rows.Add(row)

            ' A row holding only a line break separates one department block from the next.
            row = dt.NewRow()
            row("支給区分") = vbCrLf
            dt.Rows.Add(row)
        Next

        ' GetTempPath returns a path ending in a separator, so appending the assembly name gives a
        ' per-application subfolder, which is created if missing.
        MyXML = System.IO.Path.GetTempPath & My.Application.Info.AssemblyName
        If System.IO.Directory.Exists(MyXML) = False Then
            Call System.IO.Directory.CreateDirectory(MyXML)
        End If

        ' WriteXml overwrites any file left by an earlier run, so only the latest aggregation is
        ' kept.
        ds.WriteXml(MyXML & "\RoHoSyukeiSanTngnDaicho.xml")

    End Sub

    Private Function SyukeiNextPage(ByVal SyozokuName As String) As ErrorNo                ' 2024/10/01 所属別に印刷日の出力欄が変わる場合に対応
        ' A new page is started from the 雇用保険等賃金 sheet, and the department name and print date go
        ' into cells marked **所属名 and **印刷日.
        ModuleXlsReport.XlsReport.Page.Start("雇用保険等賃金", "1")
        ModuleXlsReport.XlsReport.Cell("**所属名").Value = SyozokuName
        ModuleXlsReport.XlsReport.Cell("**印刷日").Value = String.Format("{0:印刷日：yyyy-MM-dd}", Now)

        ' The report's ErrorNo is returned so the caller can stop on a failed page start.
        Return ModuleXlsReport.XlsReport.ErrorNo
    End Function

    ''' <summary>
    ''' 賃金台帳存在チェック
    ''' </summary>
    Private Function check_P_Tingin(ByVal ID As Integer) As Boolean

        ' The result stays False unless the query yields at least one row.
        check_P_Tingin = False

        '// 賃金台帳存在チェック用SQL
        Dim SQL As New StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  1")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  P_賃金台帳")
        SQL.AppendLine("WHERE")
        ' ID is an Integer, so only digits are concatenated into the WHERE clause.
        SQL.AppendLine("  職員ID = " & ID.ToString)

        Dim tingindaicho As New ADODB.Recordset
        tingindaicho.Open(SQL.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            ' Any matching row counts. Selecting the constant 1 avoids reading ledger columns.
            If tingindaicho.EOF = False Then
                check_P_Tingin = True
            End If
        Finally
            ' The recordset is closed even if reading EOF throws.
            tingindaicho.Close()
        End Try
    End Function

    Private Sub CreateRoudouTingindaichou(ByVal syoriYear As ModuleComboListBox.ComboItem, ByVal Syozoku As ModuleComboListBox.ComboItem)  ' 2024/05/31 標準修正 Excelインポート
        '// 前処理
        Dim KyuyoNendo As Integer

        Dim Kaisuu As Integer
        Dim SyouyoMonth As Integer
        Dim Hoken As Integer

        Dim KoyouShokuhiArray As ArrayList
        Dim KoumokumeiArray As ArrayList

        Dim SyouyoKaisuu As Integer

        ' Kaisuu has the same meaning as in SyukeiXLSCsv and drives the same month-to-year mapping
        ' below.
        Kaisuu = ClassApplication.SyoriYear - syoriYear.Data
        SyouyoKaisuu = 0
        SyouyoMonth = 0
        KoyouShokuhiArray = New ArrayList
        KoumokumeiArray = New ArrayList
        ' SyouyoMonthArray is cleared because this run appends each bonus month it meets. Stale
        ' months would shift the 賞与N numbering.
        SyouyoMonthArray.Clear()


        Dim SQL As StringBuilder

        '//賃金台帳テーブル初期化
        SQL = New StringBuilder
        SQL.AppendLine("DELETE")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  P_賃金台帳")
        ' Both work tables are emptied first, so each run replaces the ledger instead of adding to
        ' it.
        ClassDatabase.DB.Execute(SQL.ToString)

        '//賃金台帳_雇用保険対象外テーブル初期化
        SQL = New StringBuilder
        SQL.AppendLine("DELETE")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  P_賃金台帳_雇用保険対象外")
        ClassDatabase.DB.Execute(SQL.ToString)

        '//対象データ抽出
        SQL = New StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  *")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  P_賃金台帳")

        Dim P_TinginRs As New ADODB.Recordset
        ' Keyset cursors with pessimistic locking allow the Filter, AddNew and Update calls used
        ' in the loop.
        P_TinginRs.Open(SQL.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)

        SQL = New StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  *")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  P_賃金台帳_雇用保険対象外")

        Dim P_TinginGaiRs As New ADODB.Recordset
        P_TinginGaiRs.Open(SQL.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)

        Try
            '
            For Each SikyuMonth As Integer In SikyuMonthArray
                '// 支給月を作成する
                If 4 <= SikyuMonth And SikyuMonth <= 12 Then
                    ' KyuyoNendo indexes ClassDatabase.DB_KYUYO, one entry per year back from the
                    ' processing year. With Kaisuu 1, April–December read entry 1 and
                    ' January–March read entry 0.
                    KyuyoNendo = 0 + Kaisuu '初期年度修正対応
                Else
                    KyuyoNendo = 0 + Kaisuu - 1  '初期年度修正対応
                End If

                ' A month whose year index is out of range, or whose two connections are closed,
                ' is skipped without error.
                If KyuyoNendo >= 0 AndAlso KyuyoNendo < ClassDatabase.DB_KYUYO.Length Then
                    If ClassDatabase.DB_KYUYO(KyuyoNendo).SYOKUIN.State <> ADODB.ObjectStateEnum.adStateClosed AndAlso ClassDatabase.DB_KYUYO(KyuyoNendo).KYUYO.State <> ADODB.ObjectStateEnum.adStateClosed Then

                        '//対象年度の徴収科目及び項目配列を取得
                        If SikyuMonth = 4 OrElse SikyuMonth = 1 Then
                            ' Months 4 and 1 are where KyuyoNendo can change, so the item-ID and
                            ' item-name arrays are refreshed from that year's payroll database
                            ' there. Other months reuse them as they stand.
                            GetKoyouHokenTaisyouGai(ClassDatabase.DB_KYUYO(KyuyoNendo).KYUYO, KoyouShokuhiArray, KoumokumeiArray)
                        End If

                        '
                        '//職員マスタから雇用保険区分を取得する
                        SQL = New StringBuilder
                        SQL.AppendLine("SELECT")
                        SQL.AppendLine("  職員ID,")
                        SQL.AppendLine("  雇用保険")
                        SQL.AppendLine("FROM")
                        SQL.AppendLine("  計算区分")

                        Dim KeisanKBRs As New ADODB.Recordset
                        ' A keyset cursor is needed so ADOFindFirst can search this master list
                        ' again for each employee.
                        KeisanKBRs.Open(SQL.ToString, ClassDatabase.DB_KYUYO(KyuyoNendo).SYOKUIN, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

                        SQL = New StringBuilder
                        SQL.AppendLine("SELECT")

                        SQL.AppendLine("  給与（月次）.職員ID,")
                        SQL.AppendLine("  給与（月次）.所属名,")
                        SQL.AppendLine("  給与（月次）.配属名,")
                        SQL.AppendLine("  給与（月次）.氏名,")
                        '２０２２／０９／３０　追加（給与項目が英語の場合、ふりがなにも英語が入る）
                        SQL.AppendLine("  (SELECT")
                        SQL.AppendLine("    基本情報.ﾌﾘｶﾞﾅ")
                        SQL.AppendLine("  FROM")
                        SQL.AppendLine("    基本情報 IN '" & ClassDatabase.DB_KYUYO(KyuyoNendo).FolderName & "\" & ClassDatabase.SYOKUIN & "'")
                        SQL.AppendLine("  WHERE")
                        SQL.AppendLine("    基本情報.職員ID = 給与（月次）.職員ID")
                        SQL.AppendLine("  ) AS ﾌﾘｶﾞﾅ,")
                        SQL.AppendLine("  給与（月次）.計算月 AS 給与計算月,")
                        SQL.AppendLine("  給与（月次）.雇用保険 AS 給与雇用保険,")
                        SQL.AppendLine("  給与（月次）.支給合計 AS 給与支給,")
                        SQL.AppendLine("  給与（月次）.労働保険料 AS 給与労働保険料,")
                        SQL.AppendLine("  給与（月次）.控除合計 AS 給与控除,")
                        SQL.AppendLine("  賞与.計算月 AS 賞与計算月,")
                        SQL.AppendLine("  賞与.支給合計 AS 賞与支給,")
                        SQL.AppendLine("  賞与.労働保険料 AS 賞与労働保険料,")
                        SQL.AppendLine("  賞与.控除合計 AS 賞与控除")

                        '// 給与支給額
                        If KoyouShokuhiArray.Count > 0 Then
                            SQL.AppendLine(",")

                            For seq As Integer = 0 To KoyouShokuhiArray.Count - 1
                                SQL.AppendLine("給与（月次）.支給" & KoyouShokuhiArray(seq).ToString)

                                If seq < KoyouShokuhiArray.Count - 1 Then
                                    SQL.AppendLine(",")
                                End If
                            Next

                        End If

                        SQL.AppendLine("FROM")
                        SQL.AppendLine("  給与（月次）")
                        ' The LEFT JOIN keeps employees without a bonus, whose 賞与 columns come
                        ' back Null. Because the join is on 計算月, any bonus found falls in the same
                        ' month as the salary.
                        SQL.AppendLine("  LEFT JOIN 賞与 ON (給与（月次）.職員ID = 賞与.職員ID AND 給与（月次）.計算月 = 賞与.計算月)")

                        SQL.AppendLine("WHERE")
                        SQL.AppendLine("  給与（月次）.計算月 = " & SikyuMonth.ToString)

                        ' A Data value of 0 or more restricts rows to the selected department,
                        ' with single quotes doubled for the SQL literal.
                        If Syozoku.Data >= 0 Then
                            SQL.AppendLine("  AND 給与（月次）.所属名 = '" & Replace(Syozoku.Text, "'", "''") & "'")
                        End If

                        Dim KyuyoNendoRs As New ADODB.Recordset
                        KyuyoNendoRs.Open(SQL.ToString, ClassDatabase.DB_KYUYO(KyuyoNendo).KYUYO, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                        Try
                            Do While KyuyoNendoRs.EOF = False
                                '//雇用保険が"複数"の場合、職員マスタからコピー
                                Dim bTaisyougai As Boolean = False
                                ' A numeric code on the payroll row is used as is and skips the
                                ' reclassification below. Otherwise the code comes from 計算区分, or
                                ' is 0 when the employee is missing there.
                                If IsNumeric(KyuyoNendoRs.Fields("給与雇用保険").Value) Then
                                    Hoken = KyuyoNendoRs.Fields("給与雇用保険").Value
                                    bTaisyougai = True
                                Else

                                    KeisanKBRs = ADOFindFirst(KeisanKBRs, "職員ID = " & KyuyoNendoRs.Fields("職員ID").Value.ToString)

                                    If KeisanKBRs.EOF = False Then
                                        Hoken = KeisanKBRs.Fields("雇用保険").Value
                                    Else
                                        Hoken = 0
                                    End If
                                End If

                                ' Codes other than 2 are reclassified. Pay with no premium turns a
                                ' nonzero code into 3 (1 with pay 200000 and premium 0 becomes 3),
                                ' and pay with a premium gives 1.
                                If bTaisyougai = False AndAlso Hoken <> 2 Then
                                    '// 労災の場合
                                    If CInt(KyuyoNendoRs.Fields("給与支給").Value) <> 0 AndAlso CInt(KyuyoNendoRs.Fields("給与労働保険料").Value) = 0 Then

                                        If Hoken <> 0 Then
                                            Hoken = 3
                                        End If

                                    ElseIf CInt(KyuyoNendoRs.Fields("給与支給").Value) <> 0 AndAlso CInt(KyuyoNendoRs.Fields("給与労働保険料").Value) <> 0 Then

                                        Hoken = 1

                                    ElseIf Hoken = 3 Then

                                    End If

                                    '// 賞与の場合
                                    If Hoken = 0 AndAlso IsDBNull(KyuyoNendoRs.Fields("賞与計算月").Value) = False AndAlso CInt(KyuyoNendoRs.Fields("賞与支給").Value) <> 0 AndAlso CInt(KyuyoNendoRs.Fields("賞与労働保険料").Value) <> 0 Then
                                        ' A code still at 0 becomes 1 when a bonus exists with
                                        ' both pay and premium. IsDBNull is tested first, and
                                        ' AndAlso keeps CInt away from the Nulls of the LEFT JOIN.
                                        Hoken = 1
                                    End If
                                End If

                                ' Rows with code 0 are dropped. MoveNext must come before Continue
                                ' Do, or the loop would read the same row forever.
                                If Hoken = 0 Then
                                    KyuyoNendoRs.MoveNext()
                                    Continue Do
                                End If

                                ' The filter finds the ledger row for this employee, department
                                ' and code. The same employee under two codes or departments gets
                                ' separate rows.
                                P_TinginRs.Filter = "職員ID = " & KyuyoNendoRs.Fields("職員ID").Value.ToString & " AND 所属名 = '" & Replace(KyuyoNendoRs.Fields("所属名").Value.ToString, "'", "''") & "' AND 雇用保険 = " & Hoken

                                If P_TinginRs.EOF Then
                                    P_TinginRs.AddNew()
                                    P_TinginRs.Fields("職員ID").Value = KyuyoNendoRs.Fields("職員ID").Value
                                End If

                                P_TinginRs.Fields("所属名").Value = KyuyoNendoRs.Fields("所属名").Value
                                P_TinginRs.Fields("配属名").Value = KyuyoNendoRs.Fields("配属名").Value
                                P_TinginRs.Fields("氏名").Value = KyuyoNendoRs.Fields("氏名").Value
                                '２０２２／０９／３０　修正（給与項目が英語の場合、ふりがなにも英語が入る）
                                P_TinginRs.Fields("ﾌﾘｶﾞﾅ").Value = KyuyoNendoRs.Fields("ﾌﾘｶﾞﾅ").Value
                                P_TinginRs.Fields("雇用保険").Value = Hoken

                                If Not IsDBNull(KyuyoNendoRs.Fields("給与計算月").Value) Then
                                    ' The salary goes into the column named after the month, so
                                    ' month 5 writes 給与5.
                                    P_TinginRs.Fields("給与" & KyuyoNendoRs.Fields("給与計算月").Value.ToString).Value = KyuyoNendoRs.Fields("給与支給").Value
                                End If

                                '// 雇用保険、労災保険の分類に設定する
                                If Hoken = 0 Or Hoken = 3 Then
                                    ' Codes 0 and 3 map to EvverelNashi and every other code to
                                    ' EvverelAri. This 分類 value also keys the item table below.
                                    P_TinginRs.Fields("分類").Value = enumBunrui.EvverelNashi
                                Else
                                    P_TinginRs.Fields("分類").Value = enumBunrui.EvverelAri
                                End If

                                If Not IsDBNull(KyuyoNendoRs.Fields("賞与計算月").Value) Then
                                    ' Each time a new bonus month appears, it is logged and the
                                    ' bonus counter rises. If month 7 is the first with a bonus,
                                    ' it fills 賞与1, and month 12 then fills 賞与2.
                                    If SyouyoMonth <> CInt(KyuyoNendoRs.Fields("賞与計算月").Value) Then
                                        SyouyoMonth = KyuyoNendoRs.Fields("賞与計算月").Value
                                        SyouyoMonthArray.Add(SyouyoMonth)    '//支給月記録

                                        SyouyoKaisuu = SyouyoKaisuu + 1

                                    End If

                                    ' All employees paid a bonus in one month write to the same
                                    ' 賞与N column, with N set by the order in which bonus months
                                    ' were met.
                                    P_TinginRs.Fields("賞与" & SyouyoKaisuu.ToString).Value = KyuyoNendoRs.Fields("賞与支給").Value

                                End If

                                '//雇用分類の場合、科目を記録
                                For seq As Integer = 0 To KoyouShokuhiArray.Count - 1
                                    ' bBurui records whether this item row is new or changed, so
                                    ' unchanged rows are not saved.
                                    Dim bBurui As Boolean = False
                                    ' Item rows are keyed by department, 分類 and item name, so
                                    ' their amounts add up across all employees who share them.
                                    P_TinginGaiRs.Filter = "所属名 = '" & Replace(P_TinginRs.Fields("所属名").Value.ToString, "'", "''") & "' AND 分類 = " & P_TinginRs.Fields("分類").Value.ToString & " AND 項目名 = '" & Replace(KoumokumeiArray(seq).ToString, "'", "''") & "'"

                                    If P_TinginGaiRs.EOF Then
                                        P_TinginGaiRs.AddNew()
                                        P_TinginGaiRs.Fields("所属名").Value = P_TinginRs.Fields("所属名").Value
                                        P_TinginGaiRs.Fields("分類").Value = P_TinginRs.Fields("分類").Value
                                        ' KoyouShokuhiArray and KoumokumeiArray are read by the
                                        ' same index, so they must stay the same length and order.
                                        P_TinginGaiRs.Fields("項目ID").Value = KoyouShokuhiArray(seq).ToString
                                        P_TinginGaiRs.Fields("項目名").Value = KoumokumeiArray(seq).ToString
                                        bBurui = True
                                    End If

                                    If CInt(KyuyoNendoRs.Fields("支給" & KoyouShokuhiArray(seq).ToString).Value) <> 0 Then
                                        ' The item amount is added to the running total in that
                                        ' month's 給与 column of the item row.
                                        P_TinginGaiRs.Fields("給与" & KyuyoNendoRs.Fields("給与計算月").Value.ToString).Value = CInt(P_TinginGaiRs.Fields("給与" & KyuyoNendoRs.Fields("給与計算月").Value.ToString).Value) + CInt(KyuyoNendoRs.Fields("支給" & KoyouShokuhiArray(seq).ToString).Value)
                                        bBurui = True

                                    End If

                                    ' Only new or changed item rows are written back.
                                    If bBurui Then P_TinginGaiRs.Update()
                                Next
                                ' The ledger row is saved after the item loop, which reads its
                                ' pending 所属名 and 分類 values.
                                P_TinginRs.Update()

                                KyuyoNendoRs.MoveNext()
                            Loop

                        Finally

                            ' The per-year recordsets are closed at the end of each month, since
                            ' the next month may open them on a different year's database.
                            KyuyoNendoRs.Close()
                            KeisanKBRs.Close()
                        End Try

                    End If
                End If
            Next
            '
        Finally
            ' The two ledger recordsets stay open across all months and are closed once, even when
            ' a month fails.
            P_TinginGaiRs.Close()
            P_TinginRs.Close()
        End Try

        '
    End Sub

End Class
