' Saves each edit made in the gridSantei grid straight to the database, one cell at a time, once
' the form has been shown. gridSantei_CellValueChanged maps the changed column index to a field
' name and passes it to one of three savers: SaveSeiriNo writes to M_職員, SaveSanteiData writes
' integer fields and SaveSanteiBikou writes the text remark, the last two into R_社会保険_月額変更届. Rows
' there are keyed by staff ID, the form's SanteiMonth and 月額変更 = 1, and both savers insert the row
' when no match exists and update it otherwise, inside a transaction on the shared
' ClassDatabase.DB connection. For the salary, grade and month columns SaveSanteiData also passes
' that row's grid values to Syaho.ReNewSyahoJuzen before committing. Some cases write derived
' values back into other cells, which raises this same handler again, so one edit can cause
' several saves.
Imports ADODB
Imports System.Text

Partial Public Class FormHoken_GetugakuHenkou
    Inherits System.Windows.Forms.Form

#Region "定数定義"
    ''' <summary>
    ''' Factor applied to the amounts typed in columns 8, 11, 15 and 18 before the grade lookup and
    ''' the save, so the grid holds them in units of 1000: typing 280 stores 280000 and looks up the
    ''' grade for 280000.
    ''' </summary>
    Private Const HOUSYU_GETUGAKU As Integer = 1000

#End Region


#Region "変数定義"

#End Region


#Region "メソッド"

#Region "Gridメソッド"

    ''' <summary>
    ''' 算定グリッドCellValueChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridSantei_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSantei.CellValueChanged
        ' Only gridSantei is wired to this handler, so the cast always succeeds here.
        Dim Grid = DirectCast(sender, DataGridView)

        Dim FieldName As String
        Dim Value As Integer
        Dim Bikou As String
        ' FormLoadEnd becomes True only in the Shown handler at the end of this file. DataGridView
        ' raises CellValueChanged for values set in code too, so this guard keeps the filling of
        ' the grid during load from writing anything back.
        If FormLoadEnd Then
            'Gridのどの列が変わったかで処理を分岐
            Dim Syozoku As Integer = CInt(Grid.Item(1, e.RowIndex).Value) '職員ID
            FieldName = ""
            Value = 0
            ' Columns not listed here (for example 1 to 3) are never saved from the grid.
            Select Case e.ColumnIndex
                Case 4 '被保険者整理番号
                    ' An edit that leaves the cell blank after Trim is not saved, so the stored
                    ' number stays as it was.
                    Bikou = Grid.Item(e.ColumnIndex, e.RowIndex).Value.ToString.Trim
                    If Bikou = "" Then
                    Else
                        SaveSeiriNo(Syozoku, Bikou)
                    End If
                Case 0 '改定
                    ' This conversion repeats in every numeric case: anything IsNumeric rejects,
                    ' including an empty cell, becomes 0, and CInt rounds fractions to the nearest
                    ' integer with ties to even, so 2.5 becomes 2 and 3.5 becomes 4.
                    Value = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0))
                    FieldName = "改定"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, Value)
                    ' A non-zero 改定 value counts the row as marked. The count is read again from the
                    ' table, as on load, so it does not depend on the filters in use.
                    SanteiCount = GetGetugakuHenkouCount()
                ' Columns 22 to 30 come in three groups of month, amount and in-kind, saved to the
                ' fields with suffixes _1, _2 and _3. The month columns are only saved; the amount
                ' and in-kind columns also refresh the total.
                Case 22 '22年の変更届
                    Value = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0))
                    FieldName = "変更届月_1"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, Value)
                Case 23 '22年の変更届額
                    Value = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0))
                    FieldName = "変更届額_1"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, Value)
                    'ここでの月平均は、23年6月末人が3月平均を作成するときに参照する3ヶ月間の平均
                    Dim intSoukei As Integer = SoukeiCalc(gridSantei, e.RowIndex)
                    ' Writing into columns 31 and 32 raises this handler again for those columns,
                    ' and cases 31 and 32 then save the new total and average.
                    Grid(31, e.RowIndex).Value = intSoukei    '総計
                    ' "/" gives a Double, which CInt rounds: a total of 1000 gives 333.33 and
                    ' stores 333, and 1001 gives 333.67 and stores 334.
                    Grid(32, e.RowIndex).Value = CInt(intSoukei / 3)    '月平均 ※３ヶ月間の平均に置き換え。 2013/08/29
                Case 24 '22年の変更届現物
                    Value = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0))
                    FieldName = "変更届現物_1"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, Value)
                    'ここでの月平均は、23年6月末人が3月平均を作成するときに参照する3ヶ月間の平均
                    Dim intSoukei As Integer = SoukeiCalc(gridSantei, e.RowIndex)
                    Grid(31, e.RowIndex).Value = intSoukei    '総計
                    Grid(32, e.RowIndex).Value = CInt(intSoukei / 3)    '月平均 ※３ヶ月間の平均に置き換え。 2013/08/29
                Case 25 '22年のその前
                    Value = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0))
                    FieldName = "変更届月_2"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, Value)
                Case 26 '22年のその前の変更届額
                    Value = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0))
                    FieldName = "変更届額_2"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, Value)
                    'ここでの月平均は、23年6月末人が3月平均を作成するときに参照する3ヶ月間の平均
                    Dim intSoukei As Integer = SoukeiCalc(gridSantei, e.RowIndex)
                    Grid(31, e.RowIndex).Value = intSoukei    '総計
                    Grid(32, e.RowIndex).Value = CInt(intSoukei / 3)    '月平均 ※３ヶ月間の平均に置き換え。 2013/08/29
                Case 27 '22年のその前の変更届現物
                    Value = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0))
                    FieldName = "変更届現物_2"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, Value)
                    'ここでの月平均は、23年6月末人が3月平均を作成するときに参照する3ヶ月間の平均
                    Dim intSoukei As Integer = SoukeiCalc(gridSantei, e.RowIndex)
                    Grid(31, e.RowIndex).Value = intSoukei    '総計
                    Grid(32, e.RowIndex).Value = CInt(intSoukei / 3)    '月平均 ※３ヶ月間の平均に置き換え。 2013/08/29
                Case 28 '21年の変更届
                    Value = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0))
                    FieldName = "変更届月_3"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, Value)
                Case 29 '21年の変更届額
                    Value = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0))
                    FieldName = "変更届額_3"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, Value)
                    'ここでの月平均は、23年6月末人が3月平均を作成するときに参照する3ヶ月間の平均
                    Dim intSoukei As Integer = SoukeiCalc(gridSantei, e.RowIndex)
                    Grid(31, e.RowIndex).Value = intSoukei    '総計
                    Grid(32, e.RowIndex).Value = CInt(intSoukei / 3)    '月平均 ※３ヶ月間の平均に置き換え。 2013/08/29
                Case 30 '21年の変更届現物
                    Value = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0))
                    FieldName = "変更届現物_3"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, Value)
                    'ここでの月平均は、23年6月末人が3月平均を作成するときに参照する3ヶ月間の平均
                    Dim intSoukei As Integer = SoukeiCalc(gridSantei, e.RowIndex)
                    Grid(31, e.RowIndex).Value = intSoukei    '総計
                    Grid(32, e.RowIndex).Value = CInt(intSoukei / 3)    '月平均 ※３ヶ月間の平均に置き換え。 2013/08/29
                Case 31 '総計
                    ' Saves whatever column 31 holds, whether it was typed or written there by the
                    ' amount cases above.
                    Dim intSoukei As Integer = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0))
                    FieldName = "総計"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, intSoukei)
                Case 32 '３月平均
                    Dim iTi As Integer = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0))
                    FieldName = "３月平均"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, iTi)
                Case 33 '修正平均
                    Dim iTi As Integer = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0))
                    FieldName = "修正平均"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, iTi)
                Case 8 '従前報酬月額（健保）
                    ' Columns 37 and 38 supply the two classification codes the grade lookup
                    ' takes, and each defaults to 0 when not numeric.
                    Dim SyokumuKubun As Integer = CInt(IIf(IsNumeric(Grid.Item(37, e.RowIndex).Value), Grid.Item(37, e.RowIndex).Value, 0)) '職務区分 0:常勤、1:非常勤 ※所属系統を職務区分に変更
                    Dim koyou As Integer = CInt(IIf(IsNumeric(Grid.Item(38, e.RowIndex).Value), Grid.Item(38, e.RowIndex).Value, 0)) '雇用形態1:正規、2:公規、3:再雇用

                    'マスタデータをもとに計算した値が戻ってきます
                    Value = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0)) * HOUSYU_GETUGAKU
                    ' Only the health insurance grade is taken from the structure the lookup
                    ' returns. The lookup uses the form's TekiyouMonth, so the same amount can
                    ' give a different grade for a different month.
                    Dim KenpoToukyu As Integer = Syaho.GetHousyuGetugaku(SyokumuKubun, koyou, Value, TekiyouMonth).KenpoToukyu
                    FieldName = "従前報酬月額（健保）"
                    ' The amount is saved before the grade is written into the grid.
                    ' SaveSanteiData therefore runs its recalculation with the grade column still
                    ' holding the old value, and runs it again when a changed grade written into
                    ' column 10 raises the column 10 case.
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, Value)
                    Grid(10, e.RowIndex).Value = KenpoToukyu
                Case 10 '従前等級（健保）
                    Value = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0))
                    FieldName = "従前等級（健保）"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, Value)
                Case 11 '従前報酬月額（厚年）
                    ' Same pattern as case 8, but for the pension side: the pension grade goes
                    ' into column 13.
                    Dim SyokumuKubun As Integer = CInt(IIf(IsNumeric(Grid.Item(37, e.RowIndex).Value), Grid.Item(37, e.RowIndex).Value, 0)) '職務区分 0:常勤、1:非常勤 ※所属系統を職務区分に変更
                    Dim koyou As Integer = CInt(IIf(IsNumeric(Grid.Item(38, e.RowIndex).Value), Grid.Item(38, e.RowIndex).Value, 0)) '雇用形態1:正規、2:公規、3:再雇用 ※再雇用も短時間労働者扱い 2013/09/17

                    'マスタデータをもとに計算した値が戻ってきます
                    Value = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0)) * HOUSYU_GETUGAKU
                    Dim NenkinToukyu As Integer = Syaho.GetHousyuGetugaku(SyokumuKubun, koyou, Value, TekiyouMonth).NenkinToukyu
                    FieldName = "従前報酬月額（厚年）"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, Value)
                    Grid(13, e.RowIndex).Value = NenkinToukyu
                Case 13 '従前等級（厚年）
                    Value = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0))
                    FieldName = "従前等級（厚年）"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, Value)
                Case 14 '従前改定年月
                    Value = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0))
                    FieldName = "従前改定年月"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, Value)
                Case 15 '決定報酬月額（健保）
                    ' The 決定 columns 15 to 21 mirror the 従前 columns 8 to 14. The grade from this
                    ' amount goes into column 17 and so is saved through case 17.
                    Dim SyokumuKubun As Integer = CInt(IIf(IsNumeric(Grid.Item(37, e.RowIndex).Value), Grid.Item(37, e.RowIndex).Value, 0)) '職務区分 0:常勤、1:非常勤 ※所属系統を職務区分に変更
                    Dim Koyou As Integer = CInt(IIf(IsNumeric(Grid.Item(38, e.RowIndex).Value), Grid.Item(38, e.RowIndex).Value, 0)) '雇用形態

                    'マスタデータをもとに計算した値が戻ってきます
                    Value = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0)) * HOUSYU_GETUGAKU
                    Dim KenpoToukyu As Integer = Syaho.GetHousyuGetugaku(SyokumuKubun, Koyou, Value, TekiyouMonth).KenpoToukyu
                    FieldName = "決定報酬月額（健保）"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, Value)
                    Grid(17, e.RowIndex).Value = KenpoToukyu
                Case 17 '決定等級（健保）
                    Value = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0))
                    FieldName = "決定等級（健保）"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, Value)
                Case 18 '決定報酬月額（厚年）
                    Dim SyokumuKubun As Integer = CInt(IIf(IsNumeric(Grid.Item(37, e.RowIndex).Value), Grid.Item(37, e.RowIndex).Value, 0)) '職務区分 0:常勤、1:非常勤 ※所属系統を職務区分に変更
                    Dim koyou As Integer = CInt(IIf(IsNumeric(Grid.Item(38, e.RowIndex).Value), Grid.Item(38, e.RowIndex).Value, 0)) '雇用形態1:正規、2:公規、3:再雇用 ※再雇用も短時間労働者扱い 2013/09/17

                    'マスタデータをもとに計算した値が戻ってきます
                    Value = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0)) * HOUSYU_GETUGAKU
                    ' Grade written into column 20 is saved through case 20, which also triggers
                    ' the 決定 group recalculation again.
                    Dim NenkinToukyu As Integer = Syaho.GetHousyuGetugaku(SyokumuKubun, koyou, Value, TekiyouMonth).NenkinToukyu
                    FieldName = "決定報酬月額（厚年）"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, Value)
                    Grid(20, e.RowIndex).Value = NenkinToukyu
                Case 20 '決定等級（厚年）
                    Value = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0))
                    FieldName = "決定等級（厚年）"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, Value)
                ' Columns 14 and 21 also feed the KoyouTaisyou argument of the recalculation in
                ' SaveSanteiData for their group.
                Case 21 '適用年月
                    Value = CInt(IIf(IsNumeric(Grid.Item(e.ColumnIndex, e.RowIndex).Value), Grid.Item(e.ColumnIndex, e.RowIndex).Value, 0))
                    FieldName = "適用年月"
                    SaveSanteiData(Syozoku, e.ColumnIndex, e.RowIndex, FieldName, Value)
                Case 36 '備考
                    '変更(明細番号変更) 2014/03/22
                    Dim strValue As String = ""
                    ' A cleared cell can hold Nothing, which is mapped to an empty string here.
                    ' SaveSanteiBikou then stores an empty string as NULL.
                    If Grid.Item(e.ColumnIndex, e.RowIndex).Value IsNot Nothing Then
                        strValue = Grid.Item(e.ColumnIndex, e.RowIndex).Value.ToString.Trim
                    End If

                    FieldName = "備考"
                    SaveSanteiBikou(Syozoku, FieldName, strValue)
            End Select

        End If
    End Sub

#End Region

    ''' <summary>
    ''' 被保険者整理番号の保存
    ''' </summary>
    ''' <param name="SyokuinID"></param>
    ''' <param name="Value"></param>
    Private Function SaveSeiriNo(ByVal SyokuinID As Integer, ByVal Value As String) As Boolean
        ' The result stays False on every path, and no Catch handles errors here, so any database
        ' error propagates out of the grid event handler.
        SaveSeiriNo = False
        ' The wait cursor is put back in the outer Finally even when the query or update throws.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Try
            Dim stbSQL As New System.Text.StringBuilder()
            stbSQL.AppendLine("SELECT")
            stbSQL.AppendLine("  職員ID,")
            stbSQL.AppendLine("  被保険者整理番号")
            stbSQL.AppendLine("FROM")
            stbSQL.AppendLine("  M_職員")
            stbSQL.AppendLine("WHERE")
            ' The ID is an Integer, so only digits are concatenated into the SQL.
            stbSQL.AppendLine("  職員ID = " + SyokuinID.ToString)
            Dim rs As Recordset = New ADODB.Recordset
            ' A pessimistic lock on an updatable recordset lets the same recordset write the field
            ' back with Update.
            rs.Open(stbSQL.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockPessimistic)
            Try
                ' When no M_職員 row has this ID, a new row is created holding only the ID and the
                ' number.
                If rs.EOF Then
                    rs.AddNew()
                    rs.Fields("職員ID").Value = SyokuinID
                End If
                rs.Fields("被保険者整理番号").Value = Value
                ' Update writes the change at once; no transaction surrounds it, unlike the two
                ' savers below.
                rs.Update()
            Finally
                rs.Close()
            End Try
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' 保存処理
    ''' </summary>
    ''' <param name="SyokuinID">職員ID</param>
    ''' <param name="Col">グリッドのコラム</param>
    ''' <param name="Row">グリッドのロー</param>
    ''' <param name="FieldName">保存するテーブルのフィールド名称</param>
    ''' <param name="Value">保存する値</param>
    ''' <remarks></remarks>
    Private Function SaveSanteiData(ByVal SyokuinID As Integer, ByVal Col As Integer, ByVal Row As Integer, ByVal FieldName As String, ByVal Value As Integer) As Boolean
        ' Filled only when Col belongs to one of the two recalculation groups below; otherwise it
        ' is never read.
        Dim SitiGetugaku As ClassSyakaiHoken.stHousyuGetugaku

        SaveSanteiData = False

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Try
            'トランザクション開始
            ClassDatabase.DB.BeginTrans()

            Try

                Dim cmd As New Command
                cmd.ActiveConnection = ClassDatabase.DB


                Dim sbSql As New System.Text.StringBuilder()

                sbSql.AppendLine("SELECT")
                sbSql.AppendLine("  1")
                sbSql.AppendLine("FROM")
                sbSql.AppendLine("  R_社会保険_月額変更届")       'R_社会保険 → R_社会保険_月額変更届へテーブル変更 2013/09/24
                sbSql.AppendLine("WHERE")
                sbSql.AppendLine("  職員ID = " + SyokuinID.ToString)
                ' SanteiMonth and 月額変更 = 1 pick the row belonging to this form; rows of the same
                ' table for the same staff member and month with another 月額変更 value are neither
                ' matched nor changed.
                sbSql.AppendLine("  AND 算定処理年月 = " + SanteiMonth.ToString)
                sbSql.AppendLine("  AND 月額変更 = " & CStr(1))     '月額変更 2013/09/24

                Dim rs As New Recordset
                rs.Open(sbSql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                Try
                    ' The SELECT only tests whether the keyed row exists, and decides between
                    ' INSERT and UPDATE.
                    If rs.EOF Then
                        sbSql = New System.Text.StringBuilder()
                        sbSql.AppendLine("INSERT INTO R_社会保険_月額変更届 (") 'R_社会保険 → R_社会保険_月額変更届へテーブル変更 2013/09/24
                        sbSql.AppendLine("  職員ID,")
                        sbSql.AppendLine("  算定処理年月,")
                        ' FieldName is spliced in as a column name, so it must be an exact column
                        ' of this table; the handler passes only fixed literals.
                        sbSql.AppendLine(FieldName + ",")
                        sbSql.AppendLine("  月額変更")               'R_社会保険 → R_社会保険_月額変更届へテーブル変更 2013/09/24
                        sbSql.AppendLine(") VALUES (")
                        ' A new row gets values only for the key columns and the one edited field.
                        sbSql.AppendLine(SyokuinID.ToString + ",")
                        sbSql.AppendLine(SanteiMonth.ToString + ",")
                        sbSql.AppendLine(Value.ToString + ",")
                        sbSql.AppendLine(CStr(1))     '月額変更 2013/09/24
                        sbSql.AppendLine(")")

                    Else
                        sbSql = New System.Text.StringBuilder()
                        sbSql.AppendLine("UPDATE R_社会保険_月額変更届 SET") 'R_社会保険 → R_社会保険_月額変更届へテーブル変更 2013/09/24
                        ' Only the edited field is changed; other fields of the row keep their
                        ' stored values.
                        sbSql.AppendLine(FieldName + " = " + Value.ToString)
                        sbSql.AppendLine("WHERE")
                        sbSql.AppendLine("  職員ID = " & SyokuinID.ToString)
                        sbSql.AppendLine("  AND 算定処理年月 = " + SanteiMonth.ToString)
                        sbSql.AppendLine("  AND 月額変更 = " & CStr(1))     '月額変更 2013/09/24

                    End If
                Finally
                    rs.Close()
                End Try

                cmd.CommandText = sbSql.ToString
                cmd.Execute()

                '計算再実行フィールド(保険料計算に使用する社会保険テーブルのフィールド)をチェックして、再計算
                With Me.gridSantei
                    Dim KoyouTaisyou As Integer = 0
                    ' Columns 8, 10, 11, 13 and 14 form the 従前 group and columns 15, 17, 18, 20
                    ' and 21 the 決定 group. Editing any column of a group passes that group's five
                    ' cells to ReNewSyahoJuzen; all other columns skip this step.
                    If Col = 14 OrElse _
                       Col = 8 OrElse _
                       Col = 10 OrElse _
                       Col = 11 OrElse _
                       Col = 13 Then
                        ' Values come from the grid cells as they show now, not from the database,
                        ' and non-numeric cells count as 0.
                        KoyouTaisyou = CInt(IIf(IsNumeric(.Item(14, Row).Value), .Item(14, Row).Value, 0))
                        SitiGetugaku.KenpoGetugaku = CInt(IIf(IsNumeric(.Item(8, Row).Value), .Item(8, Row).Value, 0))
                        SitiGetugaku.KenpoToukyu = CInt(IIf(IsNumeric(.Item(10, Row).Value), .Item(10, Row).Value, 0))
                        SitiGetugaku.NenkinGetugaku = CInt(IIf(IsNumeric(.Item(11, Row).Value), .Item(11, Row).Value, 0))
                        SitiGetugaku.NenkinToukyu = CInt(IIf(IsNumeric(.Item(13, Row).Value), .Item(13, Row).Value, 0))

                        Syaho.ReNewSyahoJuzen(SyokuinID, SitiGetugaku, KoyouTaisyou)

                    ElseIf Col = 21 OrElse _
                           Col = 15 OrElse _
                           Col = 17 OrElse _
                           Col = 18 OrElse _
                           Col = 20 Then
                        KoyouTaisyou = CInt(IIf(IsNumeric(.Item(21, Row).Value), .Item(21, Row).Value, 0))
                        SitiGetugaku.KenpoGetugaku = CInt(IIf(IsNumeric(.Item(15, Row).Value), .Item(15, Row).Value, 0))
                        SitiGetugaku.KenpoToukyu = CInt(IIf(IsNumeric(.Item(17, Row).Value), .Item(17, Row).Value, 0))
                        SitiGetugaku.NenkinGetugaku = CInt(IIf(IsNumeric(.Item(18, Row).Value), .Item(18, Row).Value, 0))
                        SitiGetugaku.NenkinToukyu = CInt(IIf(IsNumeric(.Item(20, Row).Value), .Item(20, Row).Value, 0))

                        Syaho.ReNewSyahoJuzen(SyokuinID, SitiGetugaku, KoyouTaisyou)
                    End If
                End With

                'トランザクション終了
                ClassDatabase.DB.CommitTrans()

            Catch ex As Exception
                'トランザクションロールバック
                ClassDatabase.DB.RollbackTrans()
                ' After rollback the user sees the error, but the grid cell keeps the edited value
                ' and the function still returns False, so grid and table can differ until reload.
                MessageBox.Show(Me, "算定データの保存に失敗しました。" + ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End Try

        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' 備考保存処理
    ''' </summary>
    ''' <param name="SyokuinID">職員ID</param>
    ''' <param name="FieldName">フィールド名</param>
    ''' <param name="Value">値</param>
    ''' <remarks></remarks>
    Private Function SaveSanteiBikou(ByVal SyokuinID As Integer, ByVal FieldName As String, ByVal Value As String) As Boolean
        ' Same lookup, insert-or-update and transaction as SaveSanteiData, but for a text field
        ' and without any recalculation.
        SaveSanteiBikou = False

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Try
            'トランザクション開始
            ClassDatabase.DB.BeginTrans()

            Try

                Dim cmd As New Command
                cmd.ActiveConnection = ClassDatabase.DB

                Dim sbSql As New System.Text.StringBuilder()

                sbSql.AppendLine("SELECT")
                sbSql.AppendLine("  1")
                sbSql.AppendLine("FROM")
                sbSql.AppendLine("  R_社会保険_月額変更届")       'R_社会保険 → R_社会保険_月額変更届へテーブル変更 2013/09/24
                sbSql.AppendLine("WHERE")
                sbSql.AppendLine("  職員ID = " + SyokuinID.ToString)
                sbSql.AppendLine("  AND 算定処理年月 = " + SanteiMonth.ToString)
                sbSql.AppendLine("  AND 月額変更 = " & CStr(1))     '月額変更 2013/09/24

                Dim rs As New Recordset
                rs.Open(sbSql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                Try
                    If rs.EOF Then
                        sbSql = New System.Text.StringBuilder()
                        sbSql.AppendLine("INSERT INTO R_社会保険_月額変更届 (") 'R_社会保険 → R_社会保険_月額変更届へテーブル変更 2013/09/24
                        sbSql.AppendLine("  職員ID,")
                        sbSql.AppendLine("  算定処理年月,")
                        sbSql.AppendLine(FieldName + ",")
                        sbSql.AppendLine("  月額変更")               'R_社会保険 → R_社会保険_月額変更届へテーブル変更 2013/09/24
                        sbSql.AppendLine(") VALUES (")
                        sbSql.AppendLine(SyokuinID.ToString + ",")
                        sbSql.AppendLine(SanteiMonth.ToString + ",")

                        ' An empty string is stored as NULL, both on insert and on update.
                        If Value = "" Then
                            sbSql.AppendLine("NULL,")
                        Else
                            ' Single quotes are doubled so the text stays inside the SQL literal:
                            ' a'b is written as 'a''b'.
                            sbSql.AppendLine("'" + Value.Replace("'", "''") + "',")
                        End If

                        sbSql.AppendLine(CStr(1))     '月額変更 2013/09/24
                        sbSql.AppendLine(")")

                    Else
                        sbSql = New System.Text.StringBuilder()
                        sbSql.AppendLine("UPDATE R_社会保険_月額変更届 SET") 'R_社会保険 → R_社会保険_月額変更届へテーブル変更 2013/09/24

                        If Value = "" Then
                            sbSql.AppendLine(FieldName + " = NULL,")
                        Else
                            sbSql.AppendLine(FieldName + " = '" + Value.Replace("'", "''") + "',")
                        End If

                        ' Sets 月額変更 to 1, the value the WHERE clause already requires, so the
                        ' trailing comma above always has a following assignment.
                        sbSql.AppendLine("  月額変更 = " & CStr(1))
                        sbSql.AppendLine("WHERE")
                        sbSql.AppendLine("  職員ID = " + SyokuinID.ToString)
                        sbSql.AppendLine("  AND 算定処理年月 = " + SanteiMonth.ToString)
                        sbSql.AppendLine("  AND 月額変更 = " & CStr(1))     '月額変更 2013/09/24

                    End If
                Finally
                    rs.Close()
                End Try

                cmd.CommandText = sbSql.ToString
                cmd.Execute()

                'トランザクション終了
                ClassDatabase.DB.CommitTrans()

            Catch ex As Exception
                'トランザクションロールバック
                ClassDatabase.DB.RollbackTrans()
                ' On failure the row is rolled back and the message shown; the remark stays in the
                ' grid unsaved.
                MessageBox.Show(Me, "算定データの保存に失敗しました。" + ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End Try

        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' 初期処理終了設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FormHoken_GetugakuHenkou_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Shown is raised after the form is first displayed, so from this point on every grid
        ' edit, and every value written into the grid by code, is saved.
        FormLoadEnd = True
    End Sub

#End Region

End Class
