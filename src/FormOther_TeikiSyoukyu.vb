' Builds, edits, prints and exports per-staff attendance totals for one processing year, stored in
' R_定期昇給 and shown in gridTeikiSyoukyu. Load fixes SyoriYear and the period from February of the
' year before to January of SyoriYear, loads the attendance definitions, fills the three filter
' combos and then builds one grid column per entry of ClassSyoyoShiharai.JoukinSyouyoKintai. Every
' reload goes through SetGridTeikiSyoukyu: it sets taisyokuDate, lets SetTeikiSyoukyu insert
' missing R_定期昇給 rows from sums over R_勤怠①, and then fills the grid from CreateTeikiSyoukyu.
' Edited cells are written back one at a time by SaveSyouyo; printing and CSV export reuse
' CreateTeikiSyoukyu with the current combo filters. SyoriYear, KikanStart, KikanEnd and
' taisyokuDate are shared by all these paths, and grid column 4 onward must stay in
' JoukinSyouyoKintai order.
Option Explicit On
Option Strict Off

Imports System.Text
Imports System.Data.OleDb
Imports System.IO
Imports AdvanceSoftware.VBReport7
Imports AdvanceSoftware.VBReport7.Xls

''' <summary>
''' Form that shows and edits the R_定期昇給 figures; the year shown in TextBoxYear only takes effect
''' after ButtonMonthChange copies it into SyoriYear.
''' </summary>
Public Class FormOther_TeikiSyoukyu

    '固定勤怠の列番号
    Private Enum enumGrid As Integer
        ''' <summary>
        ''' Fixed grid column indexes; the values run 0 to 4 in declaration order and index the
        ''' cells of each row in SetGridTeikiSyoukyu and CellValueChanged.
        ''' </summary>
        SyokuinID       '職員ID
        ''' <summary>
        ''' Hidden column; it still holds the 所属名 value for each row.
        ''' </summary>
        SyozokuName     '所属名
        HaizokuName     '配属名
        Name            '名前
        ''' <summary>
        ''' Equals 4, the index that the formatting, editing, selection and saving handlers write as
        ''' a literal 4 for the first attendance column.
        ''' </summary>
        FixedMax        '定期昇給の最初の列 1 ～ 17 列目
    End Enum

    '表示する勤怠①の集計期間（当月以前）（昇給者を表示する期間）
    Private Kintai As New ClassKintai
    Private KeiyakuJikanName As String = "固定勤怠" & CStr(17)

    '対象処理年
    Private SyoriYear As Integer

    '退職者で表示しない年月日
    Private taisyokuDate As Date

    '表示する開始日・終了日
    Private KikanStart As Integer
    Private KikanEnd As Integer

    '欠勤とみなさない勤怠の番号
    Private SyoukyuKekkinArray As Integer() = {6, 7, 8, 9, 11, 13, 5, 14}

    ''' <summary>ウィンドウプロシージャ</summary>
    ''' <param name="m">メッセージ</param>
    ''' <remarks>
    ''' 他のフォームからのメッセージを受信する
    ''' </remarks>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        '自作メッセージの種類の区別する
        Select Case m.Msg
            ' WM_COPYDATA arrives from the FormSyokuin_Search window, which ButtonSearch_Click
            ' gave this form's handle as RecvHandle.
            Case ModuleSearch.WM_COPYDATA
                'メッセージを取得
                Dim Data As ModuleSearch.COPYDATASTRUCT = Nothing
                ' Marshals the structure that lParam points to into a COPYDATASTRUCT value; the
                ' declared Nothing only supplies its type.
                Data = m.GetLParam(Data.GetType)

                '---------------------------------------------------------------
                '型毎に切り分け処理
                '---------------------------------------------------------------
                Select Case (Data.dwData)
                    ' A search result carries the typed name in lpData; all three combos go back
                    ' to their first item so that only the name filter applies.
                    Case ModuleSearch.WM_SEARCH
                        '職員検索リスト
                        Dim cmbSyozoku As ModuleComboListBox.ComboItem
                        Dim cmbHaizoku As ModuleComboListBox.ComboItem
                        Dim cmbKinmu As ModuleComboListBox.ComboItem


                        ' Handlers are detached while the indexes are reset, because each
                        ' SelectedIndexChanged would otherwise reload the whole grid and rebuild
                        ' rows once per combo.
                        RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                        RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
                        RemoveHandler ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf ComboBoxKinmuSyubetu_SelectedIndexChanged

                        ComboBoxSyozoku.SelectedIndex = 0
                        ComboBoxHaizoku.SelectedIndex = 0
                        ComboBoxKinmuSyubetu.SelectedIndex = 0

                        AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                        AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
                        AddHandler ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf ComboBoxKinmuSyubetu_SelectedIndexChanged

                        cmbSyozoku = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
                        cmbHaizoku = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
                        cmbKinmu = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)

                        ' The name from the search window becomes a prefix match on the joined 名字
                        ' and 名前 or on ﾌﾘｶﾞﾅ in CreateTeikiSyoukyu.
                        SetGridTeikiSyoukyu(cmbSyozoku, cmbHaizoku, cmbKinmu, Data.lpData)

                        gridTeikiSyoukyu.Focus()

                        ' Returning here skips MyBase.WndProc, so a handled search message never
                        ' reaches the default procedure; every other message falls through to it.
                        Return
                End Select

        End Select

        '元のプロシージャーを実行
        MyBase.WndProc(m)

    End Sub

    ''' <summary>
    ''' Rebuilds the grid columns: four read-only staff columns, then one editable column per
    ''' JoukinSyouyoKintai entry in list order, which CellValueChanged later maps back by position.
    ''' </summary>
    Private Sub SetGridColumns()

        ' Painting stays off while columns are rebuilt; the Finally block turns it back on even
        ' when building a column throws.
        ModuleMessages.SetRedraw(gridTeikiSyoukyu.Handle, 0)

        Try

            gridTeikiSyoukyu.ColumnHeadersHeight = 36
            gridTeikiSyoukyu.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True

            ' Clearing first lets the method be called more than once without doubling the
            ' columns.
            gridTeikiSyoukyu.Columns.Clear()

            Dim cols As DataGridViewTextBoxColumn


            cols = New DataGridViewTextBoxColumn
            cols.HeaderText = "職員ID"
            cols.Width = 60
            cols.ReadOnly = True
            cols.HeaderCell.Style.WrapMode = DataGridViewTriState.[False]
            cols.DefaultCellStyle.BackColor = CellDisableColor
            gridTeikiSyoukyu.Columns.Add(cols)


            cols = New DataGridViewTextBoxColumn
            cols.HeaderText = "所属"
            cols.Width = 90
            cols.ReadOnly = True
            cols.DefaultCellStyle.BackColor = CellDisableColor
            cols.Visible = False
            gridTeikiSyoukyu.Columns.Add(cols)


            cols = New DataGridViewTextBoxColumn
            cols.HeaderText = "配属"
            cols.Width = 90
            cols.ReadOnly = True
            cols.HeaderCell.Style.WrapMode = DataGridViewTriState.[False]
            cols.DefaultCellStyle.BackColor = CellDisableColor
            gridTeikiSyoukyu.Columns.Add(cols)

            cols = New DataGridViewTextBoxColumn
            cols.HeaderText = "氏名"
            cols.Width = 114
            cols.ReadOnly = True
            cols.HeaderCell.Style.WrapMode = DataGridViewTriState.[False]
            cols.DefaultCellStyle.BackColor = CellDisableColor
            gridTeikiSyoukyu.Columns.Add(cols)

            ' Freezing the last added column, 氏名, keeps the ID, 配属 and name columns in view while
            ' the attendance columns scroll sideways.
            gridTeikiSyoukyu.Columns.Item(gridTeikiSyoukyu.ColumnCount - 1).Frozen = True

            'フォームに追加する定期昇給固定勤怠のカラムを作成する
            For Each stjoukin As ClassSyoyoShiharai.stJoukinSyouyoKintai In ClassSyoyoShiharai.JoukinSyouyoKintai


                cols = New DataGridViewTextBoxColumn

                Dim title As String = ClassShare.StringSplit(4, stjoukin.Kintai.KintaiTansyuku)

                cols.HeaderText = title
                ' The column Name equals the R_定期昇給 field name, and SetGridTeikiSyoukyu reads each
                ' cell's value with RS.Fields of this name, so the two must stay identical.
                cols.Name = "固定勤怠" + stjoukin.KintaiNo.ToString

                '項目タイトルからは幅は調整できない
                cols.Width = 56


                cols.ReadOnly = False
                cols.SortMode = DataGridViewColumnSortMode.NotSortable


                '数値データの場合は、右寄せにする
                cols.DefaultCellStyle.Format = "##0.00"
                cols.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                cols.MaxInputLength = 6

                ' Tag keeps the Keta setting for this attendance item; CellFormatting passes it to
                ' ClassKintai.SetKetaFormat and uses 0 when Tag is not numeric.
                cols.Tag = stjoukin.Kintai.Keta

                ' Colours group the attendance numbers; a KintaiNo not listed in any Case, such as
                ' 16, gets the plain editable colour.
                Select Case stjoukin.KintaiNo
                    Case 5, 8, 9, 10, 11, 12, 13
                        cols.DefaultCellStyle.BackColor = CellEnableKintai1Color1
                    Case 6, 7
                        cols.DefaultCellStyle.BackColor = CellEnableKintai1Color2
                    Case 14, 15
                        cols.DefaultCellStyle.BackColor = CellEnableKintai1Color3
                    Case 17, 23, 24
                        cols.DefaultCellStyle.BackColor = CellEnableKintai1Color4
                    Case Else
                        cols.DefaultCellStyle.BackColor = CellEnableColor
                End Select

                cols.DefaultCellStyle.SelectionBackColor = CellSelectionBackColor
                cols.DefaultCellStyle.SelectionForeColor = CellSelectionForeColor

                gridTeikiSyoukyu.Columns.Add(cols)

            Next stjoukin

        Finally

            ModuleMessages.SetRedraw(gridTeikiSyoukyu.Handle, 1)

            gridTeikiSyoukyu.Refresh()

        End Try

    End Sub

    ''' <summary>
    ''' Load sets the year and period, loads the attendance definitions, fills the filters, builds
    ''' the columns and finally fills the grid; each later step depends on the ones before it.
    ''' </summary>
    Private Sub FormOther_TeikiSyoukyu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Cursor = Cursors.WaitCursor
        ' MinimumSize takes the designed size before the form is enlarged to fit the MDI client
        ' area.
        Me.MinimumSize = Me.Size
        Me.Size = ClassShare.MDIChientSize(Me)

        SyoriYear = ClassApplication.SyoriYear
        ' In January the year drops by one, so the shown period is the one that ended with the
        ' previous January; for month 1 of year Y, SyoriYear becomes Y-1 and the period is
        ' February Y-2 to January Y-1.
        If ClassApplication.SyoriMonth = 1 Then
            SyoriYear = SyoriYear - 1
        End If

        TextBoxYear.Text = SyoriYear.ToString
        LabelSyoriNendo.Text = SyoriYear.ToString & "年処理"

        KikanStart = (SyoriYear - 1) * 10000 + 201
        KikanEnd = SyoriYear * 10000 + 131

        ' CType to Integer rounds rather than truncates; with KikanStart = (Y-1)*10000+201, /10000
        ' gives Y-1 plus .0201 and /100 gives a fraction of .01, so rounding still yields the year
        ' and month 2.
        LabelKikan.Text = "算定期間：" & _
                           ((CType(KikanStart / 10000, Integer)).ToString.PadLeft(4)) & "年" & _
                           ((CType(KikanStart / 100, Integer) Mod 100).ToString.PadLeft(2)) & "月" & _
                           ((KikanStart Mod 100).ToString.PadLeft(2)) & "日 ～ " & _
                           ((CType(KikanEnd / 10000, Integer)).ToString.PadLeft(4)) & "年" & _
                           ((CType(KikanEnd / 100, Integer) Mod 100).ToString.PadLeft(2)) & "月" & _
                           ((KikanEnd Mod 100).ToString.PadLeft(2)) & "日"


        'スクロール中のちらつきをなくす
        Dim t As Type = GetType(DataGridView)
        ' DoubleBuffered is protected on DataGridView, so reflection with NonPublic binding is
        ' needed to switch it on for this grid.
        Dim aProperty As Reflection.PropertyInfo = t.GetProperty("DoubleBuffered", (Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic))
        aProperty.SetValue(gridTeikiSyoukyu, True, Nothing)

        Try

            ' These two calls must come before SetGridColumns, which iterates
            ' ClassSyoyoShiharai.JoukinSyouyoKintai to create the attendance columns.
            Kintai.LoadKintai_1(True)
            ClassSyoyoShiharai.InitJoukinKintai(Kintai.KoteiKintai)

            Dim cmbSyozoku As ModuleComboListBox.ComboItem
            Dim cmbHaizoku As ModuleComboListBox.ComboItem
            Dim cmbKinmu As ModuleComboListBox.ComboItem

            ' Handlers are detached while the combos are filled, since setting their SelectedIndex
            ' would otherwise reload the grid before any columns exist.
            RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
            RemoveHandler ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf ComboBoxKinmuSyubetu_SelectedIndexChanged

            SetComboSyozoku()
            SetComboHaizoku()
            SetComboKinmukeitai()

            AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
            AddHandler ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf ComboBoxKinmuSyubetu_SelectedIndexChanged


            SetGridColumns()

            ' All three combos have index 0 selected after filling, so these casts read the first
            ' item of each.
            cmbSyozoku = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
            cmbHaizoku = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
            cmbKinmu = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)

            SetGridTeikiSyoukyu(cmbSyozoku, cmbHaizoku, cmbKinmu)

        Finally
            ' The wait cursor is reset in Finally, but an exception from loading still propagates
            ' out of Load.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns a forward-only, read-only recordset of staff with an R_定期昇給 row for SyoriYear,
    ''' filtered by the combo items and name and sorted by 所属ID, 配属ID and ﾌﾘｶﾞﾅ; the caller must
    ''' close it.
    ''' </summary>
    Private Function CreateTeikiSyoukyu(ByVal Syozoku As ModuleComboListBox.ComboItem, _
                                        ByVal Haizoku As ModuleComboListBox.ComboItem, _
                                        ByVal KinmuSyubetu As ModuleComboListBox.ComboItem, _
                                        ByVal SyokuinName As String) As ADODB.Recordset

        Dim sqlQuery As ADODB.Recordset
        Dim sb As StringBuilder

        Dim listWhere As New ArrayList

        ' Combo items with Data below zero, such as the "すべての…" entries holding -1, add no
        ' condition.
        If Syozoku.Data >= 0 Then
            ' The name is matched as text, doubling single quotes so a quote inside a name does
            ' not end the SQL literal.
            listWhere.Add("LINK_職員マスター.所属名 = '" & Replace(Syozoku.Text, "'", "''") & "'")
        End If

        If Haizoku.Data >= 0 Then
            listWhere.Add("LINK_職員マスター.配属名 = '" & Replace(Haizoku.Text, "'", "''") & "'")
        End If

        If KinmuSyubetu.Data >= 0 Then
            listWhere.Add("LINK_職員マスター.勤務種別 = " & CType(KinmuSyubetu.Data, String))
        End If

        ' An empty name adds no condition; otherwise the name is matched as a prefix of the joined
        ' 名字 and 名前 or of ﾌﾘｶﾞﾅ.
        If SyokuinName <> "" Then
            Dim strWhere As String
            Dim nameValue As String = Replace(SyokuinName, "'", "''")
            strWhere = "(LINK_職員マスター.名字 + LINK_職員マスター.名前 LIKE '" & nameValue & "%'" & " OR LINK_職員マスター.ﾌﾘｶﾞﾅ LIKE '" & _
                        nameValue & "%')"
            listWhere.Add(strWhere)
        End If


        sb = New StringBuilder()

        sb.AppendLine("SELECT")
        sb.AppendLine("  LINK_職員マスター.職員ID AS 職員ID,")
        sb.AppendLine("  LINK_職員マスター.所属名,")
        sb.AppendLine("  LINK_職員マスター.配属名,")
        sb.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 職員氏名,")
        sb.AppendLine("  LINK_職員マスター.生年月日,")
        sb.AppendLine("  LINK_職員マスター.勤務種別,")
        sb.AppendLine("  R_定期昇給.*")
        sb.AppendLine("FROM")
        sb.AppendLine("  ((((LINK_職員マスター")
        sb.AppendLine("  LEFT JOIN R_定期昇給 ON LINK_職員マスター.職員ID = R_定期昇給.職員ID)")
        sb.AppendLine("  LEFT JOIN M_職員 ON LINK_職員マスター.職員ID = M_職員.職員ID)")
        sb.AppendLine("  LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
        sb.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
        sb.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名")
        sb.AppendLine("WHERE")
        ' Although R_定期昇給 is joined with LEFT JOIN, this condition drops staff without a row for
        ' SyoriYear, so only rows that SetTeikiSyoukyu created or SaveSyouyo saved appear.
        sb.AppendLine("  R_定期昇給.処理年 = " & SyoriYear.ToString())
        ' taisyokuDate is set only in SetGridTeikiSyoukyu, so the print and CSV paths use the
        ' value left by the last grid load.
        sb.AppendLine("  AND (LINK_職員マスター.退職年月日 IS NULL OR LINK_職員マスター.退職年月日 >= #" & taisyokuDate & "#)")
        ' Staff whose 給与計算 equals ClassKyuyo.enumKyuyoKeisan.Teiji are excluded.
        sb.AppendLine("  AND LINK_計算区分.給与計算 <> " & ClassKyuyo.enumKyuyoKeisan.Teiji & "")

        ' Each extra condition is joined with AND after the fixed conditions; an empty list adds
        ' nothing.
        If listWhere.Count > 0 Then
            For i As Integer = 0 To listWhere.Count - 1
                sb.AppendLine("  AND " & listWhere(i).ToString)
            Next i
        End If

        ' Rows of one 所属 come out together because of this ordering, which the print loop relies
        ' on when it starts a new page each time 所属名 changes.
        sb.AppendLine("ORDER BY")
        sb.AppendLine("  LINK_所属マスター.所属ID,")
        sb.AppendLine("  LINK_配属マスター.配属ID,")
        sb.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")

        sqlQuery = New ADODB.Recordset
        ' The cursor is forward-only, so each caller can walk the rows once from the start.
        sqlQuery.Open(sb.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Return sqlQuery

    End Function

    '指定処理年の定期昇給のＳＥＬＥＣＴ項目定数
    Private Sub SetTeikiSyoukyu()

        ' Inserts an R_定期昇給 row for SyoriYear for each staff member of the Jokin 勤務種別 who has
        ' none, filling each 固定勤怠 field with the sum of R_勤怠① over the period; rows that already
        ' exist are left as they are, so edited values survive a reload.
        Dim KikanYYYYMMStart As Integer
        Dim KikanYYYYMMEnd As Integer

        ' Month bounds as yyyymm: for year Y, KikanYYYYMMStart is (Y-1)*100+2 and KikanYYYYMMEnd
        ' is Y*100+1, the same February to January span as KikanStart and KikanEnd.
        KikanYYYYMMStart = ((SyoriYear - 1) * 100) + 2
        KikanYYYYMMEnd = (SyoriYear * 100) + 1

        Dim sb As StringBuilder

        sb = New StringBuilder

        sb.AppendLine("SELECT")
        sb.AppendLine("  職員ID,")
        sb.AppendLine("  処理年,")

        For i As Integer = 0 To ClassSyoyoShiharai.JoukinSyouyoKintai.Count - 1

            Dim stjoukin As ClassSyoyoShiharai.stJoukinSyouyoKintai = CType(ClassSyoyoShiharai.JoukinSyouyoKintai(i), ClassSyoyoShiharai.stJoukinSyouyoKintai)
            ' A comma follows every field except the last, so the select list stays valid whatever
            ' the number of entries.
            If i = ClassSyoyoShiharai.JoukinSyouyoKintai.Count - 1 Then
                sb.AppendLine("固定勤怠" + stjoukin.KintaiNo.ToString)
            Else

                sb.AppendLine("固定勤怠" + stjoukin.KintaiNo.ToString + ",")

            End If

        Next

        sb.AppendLine("FROM")
        sb.AppendLine("  R_定期昇給")
        sb.AppendLine("WHERE")
        sb.AppendLine("  処理年 = " & SyoriYear.ToString)

        Dim RsTee As ADODB.Recordset

        RsTee = New ADODB.Recordset
        ' A keyset cursor with pessimistic locking lets Filter, AddNew and Update be used on these
        ' rows below.
        RsTee.Open(sb.ToString(), DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)

        ' SetGridTeikiSyoukyu has already begun a transaction before calling here; on an error
        ' this method rolls back, shows the message and returns normally, so the caller goes on to
        ' commit.
        DB.BeginTrans()

        Try
            sb = New StringBuilder

            sb.AppendLine("SELECT DISTINCT")
            sb.AppendLine("  LINK_職員マスター.職員ID,")

            For i As Integer = 0 To ClassSyoyoShiharai.JoukinSyouyoKintai.Count - 1

                Dim stjoukin As ClassSyoyoShiharai.stJoukinSyouyoKintai = CType(ClassSyoyoShiharai.JoukinSyouyoKintai(i), ClassSyoyoShiharai.stJoukinSyouyoKintai)

                Dim sFieldName As String = ""

                ' KintaiNo 16 is summed from 出勤日数 of R_勤怠①; every other number sums the 固定勤怠 field
                ' with the same number.
                If stjoukin.KintaiNo <> 16 Then
                    sFieldName = "  SUM(KINTAI.固定勤怠" + stjoukin.KintaiNo.ToString + ") AS 集計勤怠" + stjoukin.KintaiNo.ToString
                Else
                    sFieldName = "  SUM(KINTAI.出勤日数) AS 集計勤怠" + stjoukin.KintaiNo.ToString
                End If

                ' As above, only the last aggregate has no trailing comma.
                If i < ClassSyoyoShiharai.JoukinSyouyoKintai.Count - 1 Then
                    sFieldName = sFieldName + ","
                End If

                sb.AppendLine(sFieldName)

            Next

            sb.AppendLine("FROM")
            sb.AppendLine("  (LINK_職員マスター")
            sb.AppendLine("  LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
            sb.AppendLine("  LEFT JOIN")
            sb.AppendLine("    (")
            sb.AppendLine("    SELECT")
            sb.AppendLine("      *")
            sb.AppendLine("    FROM")
            sb.AppendLine("      R_勤怠①")
            sb.AppendLine("    WHERE")
            sb.AppendLine("      処理年月 >= " & KikanYYYYMMStart.ToString & " AND 処理年月 <= " & KikanYYYYMMEnd.ToString)
            ' The LEFT JOIN to the filtered R_勤怠① subquery keeps staff with no rows in the period,
            ' whose sums come back as NULL.
            sb.AppendLine("    ) AS KINTAI ON LINK_職員マスター.職員ID = KINTAI.職員ID")

            sb.AppendLine("WHERE")
            sb.AppendLine("  LINK_職員マスター.勤務種別 = " & enumKinmuSyubetu.Jokin)    '職種 = 常勤(0)
            sb.AppendLine("  AND (LINK_職員マスター.退職年月日 IS NULL OR LINK_職員マスター.退職年月日 >= #" & taisyokuDate & "#)")
            ' Grouping by 職員ID gives one row of sums per staff member.
            sb.AppendLine("GROUP BY")
            sb.AppendLine("  LINK_職員マスター.職員ID")

            Dim RsKintai1 As New ADODB.Recordset
            RsKintai1.Open(sb.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                Do Until RsKintai1.EOF

                    '絞込条件指定
                    RsTee.Filter = "職員ID = " & RsKintai1.Fields("職員ID").Value.ToString

                    If RsTee.EOF Then
                        RsTee.AddNew()
                        RsTee.Fields("職員ID").Value = RsKintai1.Fields("職員ID").Value
                        RsTee.Fields("処理年").Value = SyoriYear

                        For Each stjoukin As ClassSyoyoShiharai.stJoukinSyouyoKintai In ClassSyoyoShiharai.JoukinSyouyoKintai
                            ' Each aggregate is read by the 集計勤怠 alias built from the same
                            ' KintaiNo in the SELECT above.
                            RsTee.Fields("固定勤怠" + stjoukin.KintaiNo.ToString).Value = RsKintai1.Fields("集計勤怠" + stjoukin.KintaiNo.ToString)
                        Next

                        RsTee.Update()
                    End If

                    RsKintai1.MoveNext()
                Loop
            Finally
                RsKintai1.Close()
            End Try

            DB.CommitTrans()

        Catch ex As Exception
            DB.RollbackTrans()
            MessageBox.Show(Me, "定期昇給の登録に失敗しました。" & vbCrLf & (ex.Message), _
                  Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' If an error struck between AddNew and Update, the pending new row is cancelled so Close
        ' does not fail on it.
        If RsTee.EditMode <> ADODB.EditModeEnum.adEditNone Then
            RsTee.CancelUpdate()
        End If
        RsTee.Close()

    End Sub


    ''' <summary>定期昇給グリッド設定</summary>
    Private Sub SetGridTeikiSyoukyu(ByVal Syozoku As ModuleComboListBox.ComboItem, _
                                    ByVal Haizoku As ModuleComboListBox.ComboItem, _
                                    ByVal KinmuSyubetu As ModuleComboListBox.ComboItem, _
                                    Optional ByVal SyokuinName As String = "")

        ' Clears the grid and refills it for SyoriYear from the three combo items and an optional
        ' name prefix, creating missing rows first; the grid stays unpainted until the Finally
        ' block.
        Me.Cursor = Cursors.WaitCursor

        'ちらつき防止
        ModuleMessages.SetRedraw(gridTeikiSyoukyu.Handle, 0)

        Try
            gridTeikiSyoukyu.Rows.Clear()

            ' Builds 1 February of SyoriYear from text; every staff query that follows excludes
            ' people who left before this day.
            taisyokuDate = Date.Parse(SyoriYear.ToString & "/2/1")

            ' The row inserts from SetTeikiSyoukyu are committed here before the display query
            ' runs.
            DB.BeginTrans()

            Try
                SetTeikiSyoukyu()

                DB.CommitTrans()

            Catch ex As Exception
                DB.RollbackTrans()

                MessageBox.Show(Me, "賞与常勤の作成に失敗しました。" & vbCrLf & (ex.Message), _
                               Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Exit Sub still runs the outer Finally, so painting and the cursor come back, but
                ' the grid stays empty and LabelCount keeps its old text.
                Exit Sub
            End Try

            Dim RS As ADODB.Recordset = CreateTeikiSyoukyu(Syozoku, Haizoku, KinmuSyubetu, SyokuinName)

            Try

                Do Until RS.EOF

                    ' Cell values are set on a row not yet in the grid, and Rows.Add adds it
                    ' whole, so filling the grid does not write anything back through
                    ' CellValueChanged.
                    Dim cols As New DataGridViewRow()

                    cols.CreateCells(gridTeikiSyoukyu)

                    cols.Cells(CInt(enumGrid.SyokuinID)).Value = RS.Fields("職員ID").Value
                    cols.Cells(CInt(enumGrid.SyozokuName)).Value = RS.Fields("所属名").Value.ToString
                    cols.Cells(CInt(enumGrid.HaizokuName)).Value = RS.Fields("配属名").Value.ToString
                    cols.Cells(CInt(enumGrid.Name)).Value = RS.Fields("職員氏名").Value.ToString

                    Dim w As Double

                    ' Column 4 onward are attendance columns, each read from the recordset field
                    ' named by the column's Name.
                    For i As Integer = 4 To gridTeikiSyoukyu.Columns.Count - 1

                        '該当職員が定期昇給の対象者の場合
                        '該当の固定勤怠に値が存在しない場合は、初期値を０とする
                        w = CDbl(If(IsDBNull(RS.Fields(gridTeikiSyoukyu.Columns(i).Name).Value), 0, RS.Fields(gridTeikiSyoukyu.Columns(i).Name).Value))

                        If w <> 0 Then
                            cols.Cells(i).Value = w
                        Else
                            cols.Cells(i).Value = ""
                        End If

                    Next

                    gridTeikiSyoukyu.Rows.Add(cols)

                    RS.MoveNext()

                Loop

            Finally
                RS.Close()
            End Try


        Finally

            ModuleMessages.SetRedraw(gridTeikiSyoukyu.Handle, 1)

            gridTeikiSyoukyu.Refresh()
            Me.Cursor = Cursors.Default

        End Try


        ' The count is read after the Finally block, once all rows have been added.
        LabelCount.Text = "表示人数 " & gridTeikiSyoukyu.Rows.Count.ToString.PadLeft(3) & "人"


    End Sub

    ''' <summary>
    ''' Fills the 所属 filter with an all-entries item holding -1, then one item per 所属 in 所属ID order;
    ''' the SQL filter later uses the item's text, not its ID.
    ''' </summary>
    Private Sub SetComboSyozoku()

        ModuleMessages.SetRedraw(ComboBoxSyozoku.Handle, 0)

        Try

            ComboBoxSyozoku.Items.Clear()
            ComboBoxSyozoku.Items.Add(New ModuleComboListBox.ComboItem("すべての所属", -1, ""))

            Dim RS As ADODB.Recordset
            Dim SB As StringBuilder

            SB = New StringBuilder
            SB.AppendLine("SELECT")
            SB.AppendLine("  *")
            SB.AppendLine("FROM")
            SB.AppendLine("  LINK_所属マスター")
            SB.AppendLine("ORDER BY")
            SB.AppendLine("  所属ID")

            RS = New ADODB.Recordset()
            RS.Open(SB.ToString(), DB, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            Try
                Do While Not RS.EOF
                    ComboBoxSyozoku.Items.Add(New ModuleComboListBox.ComboItem(RS.Fields("所属名").Value.ToString, _
                                                                               RS.Fields("所属ID").Value, _
                                                                               ""))
                    RS.MoveNext()
                Loop
            Finally
                RS.Close()
            End Try

        Finally

            ModuleMessages.SetRedraw(ComboBoxSyozoku.Handle, 1)

            ComboBoxSyozoku.Refresh()

        End Try

        If ComboBoxSyozoku.Items.Count > 0 Then
            ' ComboBox allows at most 100 for MaxDropDownItems, so the item count is capped there.
            ComboBoxSyozoku.MaxDropDownItems = Math.Min(ComboBoxSyozoku.Items.Count, 100)
            ComboBoxSyozoku.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Fills the 配属 filter the same way: an all-entries item holding -1, then one item per 配属 in
    ''' 配属ID order.
    ''' </summary>
    Private Sub SetComboHaizoku()

        Me.Cursor = Cursors.WaitCursor

        ModuleMessages.SetRedraw(ComboBoxHaizoku.Handle, 0)

        Try

            ComboBoxHaizoku.Items.Clear()
            ComboBoxHaizoku.Items.Add(New ModuleComboListBox.ComboItem("すべての配属", -1, ""))

            Dim RS As ADODB.Recordset
            Dim SB As StringBuilder

            SB = New StringBuilder
            SB.AppendLine("SELECT")
            SB.AppendLine("  *")
            SB.AppendLine("FROM")
            SB.AppendLine("  LINK_配属マスター")
            SB.AppendLine("ORDER BY")
            SB.AppendLine("  配属ID")

            RS = New ADODB.Recordset()
            RS.Open(SB.ToString(), DB, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                Do While Not RS.EOF
                    ComboBoxHaizoku.Items.Add(New ModuleComboListBox.ComboItem(RS.Fields("配属名").Value.ToString, _
                                                                               RS.Fields("配属ID").Value, _
                                                                               ""))
                    RS.MoveNext()
                Loop
            Finally
                RS.Close()
            End Try

            ' Index 0 always exists here because the all-entries item is added before the query.
            ComboBoxHaizoku.SelectedIndex = 0
            ComboBoxHaizoku.MaxDropDownItems = Math.Min(ComboBoxHaizoku.Items.Count, 100)

        Finally

            ModuleMessages.SetRedraw(ComboBoxHaizoku.Handle, 1)
            ComboBoxHaizoku.Refresh()

            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Only entries of ModuleKyuyoDefine.KinmuSyubetuArray with ID 0 are added, so this combo has
    ''' no all-entries item and the 勤務種別 = 0 condition is always applied.
    ''' </summary>
    Private Sub SetComboKinmukeitai()

        Me.Cursor = Cursors.WaitCursor

        ModuleMessages.SetRedraw(ComboBoxKinmuSyubetu.Handle, 0)

        Try

            ComboBoxKinmuSyubetu.Items.Clear()

            For Each stkinmu2 As ModuleKyuyoDefine.stSyubetu In ModuleKyuyoDefine.KinmuSyubetuArray
                If stkinmu2.ID = 0 Then
                    ComboBoxKinmuSyubetu.Items.Add(New ModuleComboListBox.ComboItem(stkinmu2.Name, stkinmu2.ID, ""))
                End If

            Next

            ' Needs at least one entry with ID 0; with none, setting SelectedIndex to 0 throws.
            ComboBoxKinmuSyubetu.SelectedIndex = 0
            ComboBoxKinmuSyubetu.MaxDropDownItems = ComboBoxHaizoku.Items.Count

        Finally

            ModuleMessages.SetRedraw(ComboBoxKinmuSyubetu.Handle, 1)
            ComboBoxKinmuSyubetu.Refresh()

            Me.Cursor = Cursors.Default

        End Try

    End Sub


    ''' <summary>
    ''' Only the text changes; SyoriYear and the grid stay on the old year until ButtonMonthChange
    ''' is clicked.
    ''' </summary>
    Private Sub ButtonNextYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNextYear.Click

        Try

            Dim myear As Integer
            ' A non-numeric year makes CInt throw, and the catch shows the error instead of
            ' changing the text.
            myear = CInt(TextBoxYear.Text)
            myear += 1
            TextBoxYear.Text = myear.ToString.PadLeft(4)

        Catch ex As Exception
            MessageBox.Show(Me, "処理年を変更できませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Mirror of ButtonNextYear_Click, one year down; SyoriYear is not changed here either.
    ''' </summary>
    Private Sub ButtonBeforeYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBeforeYear.Click

        Try

            Dim myear As Integer
            myear = CInt(TextBoxYear.Text)
            myear -= 1
            TextBoxYear.Text = myear.ToString.PadLeft(4)

        Catch ex As Exception
            MessageBox.Show(Me, "処理年を変更できませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Applies the year typed or stepped in TextBoxYear after confirmation, recomputes the period
    ''' and label, then reloads the grid for the new year.
    ''' </summary>
    Private Sub ButtonMonthChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMonthChange.Click

        If Not IsNumeric(TextBoxYear.Text) Then
            MessageBox.Show(Me, "処理年が認識でいないため変更ができません。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            TextBoxYear.Focus()
            Exit Sub
        End If

        Dim myear As Integer = CInt(TextBoxYear.Text)

        If MessageBox.Show(Me, "処理年を" & myear.ToString & "年に変更します。よろしいですか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
            ' On a No answer the text box goes back to the year still in use, keeping the two in
            ' step.
            TextBoxYear.Text = SyoriYear.ToString
            Exit Sub
        End If

        SyoriYear = myear
        Me.LabelSyoriNendo.Text = SyoriYear.ToString & "年処理"

        ' Same period formula as in Load, so the label, the print and the CSV share one period.
        KikanStart = (SyoriYear - 1) * 10000 + 201
        KikanEnd = SyoriYear * 10000 + 131

        Me.LabelKikan.Text = "算定期間：" & _
                             ((CType(KikanStart / 10000, Integer)).ToString.PadLeft(4)) & "年" & _
                             ((CType(KikanStart / 100, Integer) Mod 100).ToString.PadLeft(2)) & "月" & _
                             ((KikanStart Mod 100).ToString.PadLeft(2)) & "日 ～ " & _
                             ((CType(KikanEnd / 10000, Integer)).ToString.PadLeft(4)) & "年" & _
                             ((CType(KikanEnd / 100, Integer) Mod 100).ToString.PadLeft(2)) & "月" & _
                             ((KikanEnd Mod 100).ToString.PadLeft(2)) & "日"

        Dim cmbSyozoku As ModuleComboListBox.ComboItem
        Dim cmbHaizoku As ModuleComboListBox.ComboItem
        Dim cmbKinmu As ModuleComboListBox.ComboItem

        cmbSyozoku = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
        cmbHaizoku = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
        cmbKinmu = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)

        ' Reloading also creates missing R_定期昇給 rows for the new year through SetTeikiSyoukyu.
        SetGridTeikiSyoukyu(cmbSyozoku, cmbHaizoku, cmbKinmu)

    End Sub

    ''' <summary>
    ''' Each filter combo reloads the grid using the current items of all three combos, not just the
    ''' one that changed.
    ''' </summary>
    Private Sub ComboBoxSyozoku_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSyozoku.SelectedIndexChanged

        Dim cmbSyozoku As ModuleComboListBox.ComboItem
        Dim cmbHaizoku As ModuleComboListBox.ComboItem
        Dim cmbKinmu As ModuleComboListBox.ComboItem

        cmbSyozoku = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
        cmbHaizoku = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
        cmbKinmu = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)

        SetGridTeikiSyoukyu(cmbSyozoku, cmbHaizoku, cmbKinmu)

    End Sub

    ''' <summary>
    ''' Puts the caret after the existing text instead of selecting it all when the year box gains
    ''' focus.
    ''' </summary>
    Private Sub TextBoxYear_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxYear.Enter

        Dim objtext As TextBox
        objtext = CType(sender, TextBox)
        objtext.SelectionStart = objtext.Text.Length
        objtext.SelectionLength = 0

    End Sub

    Private Sub ComboBoxHaizoku_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxHaizoku.SelectedIndexChanged

        Dim cmbSyozoku As ModuleComboListBox.ComboItem
        Dim cmbHaizoku As ModuleComboListBox.ComboItem
        Dim cmbKinmu As ModuleComboListBox.ComboItem

        cmbSyozoku = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
        cmbHaizoku = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
        cmbKinmu = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)

        SetGridTeikiSyoukyu(cmbSyozoku, cmbHaizoku, cmbKinmu)

    End Sub

    Private Sub ComboBoxKinmuSyubetu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxKinmuSyubetu.SelectedIndexChanged

        Dim cmbSyozoku As ModuleComboListBox.ComboItem
        Dim cmbHaizoku As ModuleComboListBox.ComboItem
        Dim cmbKinmu As ModuleComboListBox.ComboItem

        cmbSyozoku = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
        cmbHaizoku = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
        cmbKinmu = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)

        SetGridTeikiSyoukyu(cmbSyozoku, cmbHaizoku, cmbKinmu)

    End Sub

    ''' <summary>
    ''' Stops cell entry while TextBoxYear differs from the applied SyoriYear, so edits cannot be
    ''' saved under a year other than the one shown; text that is not numeric counts as 0 and always
    ''' differs.
    ''' </summary>
    Private Sub gridTeikiSyoukyu_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
            Handles gridTeikiSyoukyu.CellEnter

        Dim myear As Integer = If(IsNumeric(TextBoxYear.Text), CInt(TextBoxYear.Text), 0)

        If SyoriYear <> myear Then
            If MessageBox.Show(Me, "処理年は変更されています。変更するには年変更をクリックしてください。" & vbCrLf & _
                                   "処理年を元に戻しますか？", _
                                   Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                ' Yes puts the applied year back in the text box and lets entry go on; No moves
                ' focus to the year-change button and skips the IME setting.
                TextBoxYear.Text = SyoriYear.ToString.PadLeft(4)
            Else
                ButtonMonthChange.Focus()
                Exit Sub
            End If
        End If


        Dim objgrid As DataGridView
        objgrid = CType(sender, DataGridView)
        ' The IME is turned off because the editable cells take numbers only.
        objgrid.ImeMode = ImeMode.Disable

    End Sub

    ''' <summary>
    ''' Shows attendance cells with the digit format from each column's Tag and blanks out zero or
    ''' non-numeric values; the current cell is also drawn in the selection colours.
    ''' </summary>
    Private Sub gridTeikiSyoukyu_CellFormatting(ByVal sender As Object, _
                                                ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) _
                                                Handles gridTeikiSyoukyu.CellFormatting

        Dim objgrid As DataGridView = CType(sender, DataGridView)

        If (e.ColumnIndex < 0 OrElse e.RowIndex < 0) Then
            Exit Sub
        End If


        '固定勤怠に対してフォーマットを設定する
        Select Case e.ColumnIndex

            Case 4 To objgrid.ColumnCount - 1

                If IsNumeric(e.Value) Then
                    ' SetKetaFormat turns the stored Keta into a format string; for a Tag that is
                    ' not numeric the value 0 is passed.
                    Dim stKeta As ClassKintai.stKetaFormat = ClassKintai.SetKetaFormat(If(IsNumeric(objgrid.Columns(e.ColumnIndex).Tag), CInt(objgrid.Columns(e.ColumnIndex).Tag), 0))
                    If CDbl(e.Value) <> 0 Then
                        e.Value = String.Format(stKeta.ketaFormat, CDbl(e.Value))
                    Else
                        e.Value = ""
                    End If
                Else
                    e.Value = ""
                End If

        End Select

        'Select文が選択されていた場合の色設定
        If ((e.ColumnIndex = objgrid.CurrentCell.ColumnIndex) AndAlso (e.RowIndex = objgrid.CurrentCell.RowIndex)) Then
            e.CellStyle.BackColor = CellSelectionBackColor
            e.CellStyle.ForeColor = CellSelectionForeColor
        End If


    End Sub

    ''' <summary>
    ''' Saves an edited attendance cell straight to R_定期昇給 for the row's staff member and SyoriYear.
    ''' </summary>
    Private Sub gridTeikiSyoukyu_CellValueChanged(ByVal sender As Object, _
                                                  ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
                                                  Handles gridTeikiSyoukyu.CellValueChanged

        Dim objGrid As DataGridView
        Dim iID As Integer
        Dim itemName As String
        Dim stJoukin As ClassSyoyoShiharai.stJoukinSyouyoKintai
        Dim value As Double

        objGrid = CType(sender, DataGridView)

        '行選択の場合や、Code実行時のカラム指定の場合には、RowIdx, ColIdx=-1で呼ばれる
        If (e.ColumnIndex < 0 OrElse e.RowIndex < 0) Then
            Exit Sub
        End If

        ' The staff ID comes from hidden-free column 0 of the same row.
        iID = objGrid.Item(CInt(enumGrid.SyokuinID), e.RowIndex).Value

        '該当項目名（固定勤怠名）と値を取得する
        Select Case e.ColumnIndex

            Case 4 To gridTeikiSyoukyu.Columns.Count - 1

                ' Column index minus 4 gives the JoukinSyouyoKintai position, so column 6 maps to
                ' entry 2; this only holds while SetGridColumns adds columns in list order.
                stJoukin = CType(ClassSyoyoShiharai.JoukinSyouyoKintai.Item(e.ColumnIndex - 4), ClassSyoyoShiharai.stJoukinSyouyoKintai)
                itemName = "固定勤怠" & stJoukin.KintaiNo

                ' A cleared or non-numeric cell is saved as 0.
                value = If(IsNumeric(objGrid.Item(e.ColumnIndex, e.RowIndex).Value), CDbl(objGrid.Item(e.ColumnIndex, e.RowIndex).Value), 0)

                ' Each change is written at once with no surrounding transaction.
                SaveSyouyo(iID, itemName, value)

        End Select

    End Sub

    ''' <summary>
    ''' Writes one 固定勤怠 field for one staff member and SyoriYear, adding the row first when none
    ''' exists; FieldName is placed straight into the SQL text and comes only from
    ''' JoukinSyouyoKintai here.
    ''' </summary>
    Private Sub SaveSyouyo(ByVal SyokuinID As Integer, _
                           ByVal FieldName As String, _
                           ByVal Value As Object)

        Dim RS As ADODB.Recordset

        Dim sb As New StringBuilder

        sb.AppendLine("SELECT")
        sb.AppendLine("  職員ID,")
        sb.AppendLine("  処理年,")
        sb.AppendLine(FieldName)
        sb.AppendLine("FROM")
        sb.AppendLine("  R_定期昇給")
        sb.AppendLine("WHERE")
        sb.AppendLine("  職員ID = " & SyokuinID.ToString)
        sb.AppendLine("  AND 処理年 = " & SyoriYear.ToString)

        RS = New ADODB.Recordset()
        ' A keyset cursor with pessimistic locking allows AddNew and Update on the opened row.
        RS.Open(sb.ToString(), DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)

        Try

            ' EOF means the staff member has no row for this year yet, so 職員ID and 処理年 are filled
            ' before the value.
            If RS.EOF Then
                RS.AddNew()
                RS.Fields("職員ID").Value = SyokuinID
                RS.Fields("処理年").Value = SyoriYear
            End If

            RS.Fields(FieldName).Value = Value
            RS.Update()

        Finally
            ' The recordset is closed even when Update throws; the exception still reaches the
            ' caller.
            RS.Close()
        End Try


    End Sub

    ''' <summary>
    ''' The grid reuses one editing text box across cells, so the numeric key filter is removed each
    ''' time and added back only for attendance columns; this stops it piling up or applying to the
    ''' fixed columns.
    ''' </summary>
    Private Sub gridTeikiSyoukyu_EditingControlShowing(ByVal sender As Object, _
                                                       ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) _
                                                       Handles gridTeikiSyoukyu.EditingControlShowing

        Dim objGrid As DataGridView

        objGrid = CType(sender, DataGridView)

        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then

            Dim tb As DataGridViewTextBoxEditingControl
            tb = CType(e.Control, DataGridViewTextBoxEditingControl)

            RemoveHandler tb.KeyPress, AddressOf ModuleDataGridViewCellKey.DataGridViewNumericWithDecimal_KeyPress
            Select Case objGrid.CurrentCell.ColumnIndex

                Case 4 To objGrid.Columns.Count - 1

                    AddHandler tb.KeyPress, AddressOf ModuleDataGridViewCellKey.DataGridViewNumericWithDecimal_KeyPress

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Moves the current cell into column 4 of the same row when a fixed column is chosen; setting
    ''' CurrentCell raises this event again, which then finds column 4 and stops.
    ''' </summary>
    Private Sub gridTeikiSyoukyu_SelectionChanged(ByVal sender As Object, _
                                                  ByVal e As System.EventArgs) Handles gridTeikiSyoukyu.SelectionChanged

        Dim objGrid As DataGridView
        objGrid = CType(sender, DataGridView)

        If objGrid.CurrentCell Is Nothing Then
            Return
        End If

        If objGrid.CurrentCell.ColumnIndex < 4 Then

            objGrid.CurrentCell = objGrid.Item(4, objGrid.CurrentCell.RowIndex)

        End If

        ' Refresh repaints so CellFormatting can move the current-cell colours to the new cell.
        objGrid.Refresh()

    End Sub

    ''' <summary>
    ''' After confirmation, deletes every R_定期昇給 row of SyoriYear, discarding edits, then reloads
    ''' the grid so SetTeikiSyoukyu rebuilds the rows from R_勤怠①.
    ''' </summary>
    Private Sub ButtonReCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReCalc.Click

        If MessageBox.Show(Me, SyoriYear.ToString & "年分の定期昇給を再計算します。" & vbCrLf _
                                & "変更されたデータは失われます。よろしいですか？", Me.Text, MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

            DB.BeginTrans()

            Try

                Dim sb As New StringBuilder()

                sb.AppendLine("DELETE")
                sb.AppendLine("FROM")
                sb.AppendLine("  R_定期昇給")
                sb.AppendLine("WHERE")
                sb.AppendLine("  処理年 = " & SyoriYear.ToString)

                ' The delete is committed before the reload so the inserts in SetTeikiSyoukyu see
                ' the table without this year's rows.
                DB.Execute(sb.ToString())

                DB.CommitTrans()

                Dim cmbSyozoku As ModuleComboListBox.ComboItem
                Dim cmbHaizoku As ModuleComboListBox.ComboItem
                Dim cmbKinmu As ModuleComboListBox.ComboItem

                cmbSyozoku = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
                cmbHaizoku = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
                cmbKinmu = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)

                SetGridTeikiSyoukyu(cmbSyozoku, cmbHaizoku, cmbKinmu)

            Catch ex As Exception
                DB.RollbackTrans()
                MessageBox.Show(Me, "定期昇給の作成に失敗しました。" & vbCrLf & (ex.Message), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Starts a report page on the sheet chosen by PrintSelect and fills its title, period, 所属名,
    ''' print day and page number cells.
    ''' </summary>
    Private Function TeikiSyokyu_NextPrint(ByVal PageCount As Integer, _
                                           ByVal SyozokuName As String, _
                                           ByVal PrintSelect As FormOther_TeikiSyoukyuPrint.enumPrintSelect) As ErrorNo

        If PrintSelect = FormOther_TeikiSyoukyuPrint.enumPrintSelect.Yousiki_1 Then
            XlsReport.Page.Start("定期昇給集計", "1")
        Else
            XlsReport.Page.Start("定期昇給集計 (2)", "1")
        End If

        Dim str As String
        Dim wareki As ModuleDateTime.stReturnWareki

        ' The title year is taken from the wareki structure of 1 April of SyoriYear; CInt of
        ' yymmdd / 10000 keeps the year part because the month and day give a fraction under .5.
        wareki = ModuleDateTime.SeirekiToWarekiStructure(SyoriYear * 10000 + 401)

        XlsReport.Cell("**タイトル").Value = wareki.Kanji & _
                                      CInt(wareki.yymmdd / 10000).ToString & _
                                      "年定期昇給勤怠集計"


        str = "算定期間："

        ' Each period end is turned into wareki and split into year, month and day with the same
        ' divisions as the period label.
        wareki = ModuleDateTime.SeirekiToWarekiStructure(KikanStart)
        str = str & wareki.Kanji & _
                CInt(wareki.yymmdd / 10000).ToString & _
                "年" & (CInt(wareki.yymmdd / 100) Mod 100).ToString.PadLeft(2) & "月" & _
                (wareki.yymmdd Mod 100).ToString.PadLeft(2) & "日"
        str = str & " ～ "
        wareki = ModuleDateTime.SeirekiToWarekiStructure(KikanEnd)
        str = str & wareki.Kanji & _
                CInt(wareki.yymmdd / 10000).ToString & _
                "年" & (CInt(wareki.yymmdd / 100) Mod 100).ToString.PadLeft(2) & "月" & _
                (wareki.yymmdd Mod 100).ToString.PadLeft(2) & "日"

        XlsReport.Cell("**算定期間").Value = str
        XlsReport.Cell("**所属名").Value = SyozokuName

        XlsReport.Cell("**印刷日").Value = "印刷日：" & String.Format("{0:yyyy-MM-dd}", Now)
        XlsReport.Cell("**ページ番号").Value = "ﾍﾟｰｼﾞ番号：" & PageCount.ToString.PadLeft(2)

        Return XlsReport.ErrorNo

    End Function

    ''' <summary>
    ''' True when value is one of the KintaiNo numbers in SyoukyuKekkinArray; an empty array gives
    ''' False.
    ''' </summary>
    Private Function CheckKekkinGoukei(ByVal value As Integer) As Boolean

        CheckKekkinGoukei = False

        For i As Integer = 0 To SyoukyuKekkinArray.Count - 1
            If SyoukyuKekkinArray(i) = value Then
                CheckKekkinGoukei = True
                Exit For
            End If
        Next


    End Function
    ''' <param name="PrintSelect">帳票種類</param>
    Private Sub PrintOutTeikiSyokyu_XLSPrint(ByVal RS As ADODB.Recordset, _
                                            ByVal PrintSelect As FormOther_TeikiSyoukyuPrint.enumPrintSelect)

        ' Writes the recordset to the report template, starting a page whenever 所属名 changes or 64
        ' rows fill a page, and opens the result in a modal preview; RS must not be at EOF on
        ' entry because 所属名 is read before the loop.
        Dim PageCount As Integer = 1
        Dim SyozokuName As String = ""
        Dim RowCount As Integer = 0

        XlsReport = New Xls.XlsReport()
        ' The report is built from the template P_XLT\その他台帳.XLT under the application directory.
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\その他台帳.XLT"

        _viewerControl = New PPLib.frmPreview
        CType(_viewerControl, Form).WindowState = FormWindowState.Maximized
        _viewerControl.ViewerControl1.Clear()
        _viewerControl.DocumentTitle = "定期昇給集計"

        XlsReport.Report.Start()
        XlsReport.Report.File()

        SyozokuName = RS.Fields("所属名").Value.ToString

        Do While Not RS.EOF

            ' The first row and each change of 所属名 end the current page and start a new one with
            ' fresh headers, relying on the 所属ID order of CreateTeikiSyoukyu.
            If RowCount = 0 OrElse SyozokuName <> RS.Fields("所属名").Value.ToString Then
                XlsReport.Page.End()
                TeikiSyokyu_NextPrint(PageCount, RS.Fields("所属名").Value.ToString, PrintSelect)
                PageCount += 1
                RowCount = 0
            End If

            ' Only the Yousiki_1 layout has a 配属名 column.
            If PrintSelect = FormOther_TeikiSyoukyuPrint.enumPrintSelect.Yousiki_1 Then
                XlsReport.Cell("**配属名", 0, RowCount).Value = RS.Fields("配属名").Value.ToString
            End If

            XlsReport.Cell("**氏名", 0, RowCount).Value = RS.Fields("職員氏名").Value.ToString

            Dim sumKintai As Double = 0
            Dim kekkinSyoukyu As Double = 0
            Dim fieldValue As Double = 0
            ' Template cells **勤怠1, **勤怠2 and so on are filled in JoukinSyouyoKintai order, one
            ' per entry.
            Dim kinmuNumber As Integer = 1

            For Each stjoukin As ClassSyoyoShiharai.stJoukinSyouyoKintai In ClassSyoyoShiharai.JoukinSyouyoKintai

                Dim Keta As ClassKintai.stKetaFormat = ClassKintai.SetKetaFormat(stjoukin.Kintai.Keta)

                fieldValue = CDbl(If(IsDBNull(RS.Fields("固定勤怠" & stjoukin.Kintai.KintaiNo.ToString).Value), 0, RS.Fields("固定勤怠" & stjoukin.Kintai.KintaiNo.ToString).Value))

                If fieldValue <> 0 Then

                    XlsReport.Cell("**勤怠" + kinmuNumber.ToString, 0, RowCount).Value() = String.Format(Keta.ketaFormat, fieldValue)
                    ' The row total adds every nonzero item; a zero item adds nothing and is
                    ' printed blank.
                    sumKintai += fieldValue

                Else

                    XlsReport.Cell("**勤怠" + kinmuNumber.ToString, 0, RowCount).Value() = ""


                End If

                ' The 欠勤合計 figure adds only items whose KintaiNo is in SyoukyuKekkinArray.
                If CheckKekkinGoukei(stjoukin.KintaiNo) Then
                    kekkinSyoukyu += fieldValue
                End If

                kinmuNumber += 1

            Next

            If sumKintai <> 0 Then
                XlsReport.Cell("**勤怠合計", 0, RowCount).Value = String.Format("{0:##0.000}", sumKintai)
            End If

            '欠勤合計
            If PrintSelect = FormOther_TeikiSyoukyuPrint.enumPrintSelect.Yousiki_2 Then
                If kekkinSyoukyu <> 0 Then
                    XlsReport.Cell("**欠勤合計", 0, RowCount).Attr.Format = "##0.0000"
                    XlsReport.Cell("**欠勤合計", 0, RowCount).Value = kekkinSyoukyu
                End If
            End If

            SyozokuName = RS.Fields("所属名").Value.ToString

            RowCount += 1
            ' After 64 rows the page ends; RowCount returns to 0, so the next row starts a new
            ' page with headers and a higher page number, and a 所属 of 130 rows prints as pages of
            ' 64, 64 and 2.
            If RowCount >= 64 Then
                XlsReport.Page.End()
                RowCount = 0
            End If


            RS.MoveNext()

        Loop

        ' Ends the last page before the report itself is closed.
        XlsReport.Page.End()

        XlsReport.Report.End()

        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document

        ' The preview is shown modally; the viewer and the report are disposed only after it
        ' closes.
        CType(_viewerControl, Form).ShowDialog(Me)
        _viewerControl.Dispose()
        XlsReport.Dispose()

    End Sub

    ''' <summary>
    ''' Asks for a print layout, then prints the rows of the current filters; a cancelled dialog or
    ''' a None choice prints nothing.
    ''' </summary>
    Private Sub ButtonListPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonListPrint.Click

        Dim PrintSelect As FormOther_TeikiSyoukyuPrint.enumPrintSelect = FormOther_TeikiSyoukyuPrint.enumPrintSelect.None

        Using f As New FormOther_TeikiSyoukyuPrint

            f.StartPosition = FormStartPosition.CenterParent

            If f.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            PrintSelect = f.PrintSelect

        End Using

        If PrintSelect <> FormOther_TeikiSyoukyuPrint.enumPrintSelect.None Then

            Me.Cursor = Cursors.WaitCursor

            Try

                '常勤データを作成する
                Dim cmbSyozoku As ModuleComboListBox.ComboItem
                Dim cmbHaizoku As ModuleComboListBox.ComboItem
                Dim cmbKinmu As ModuleComboListBox.ComboItem

                cmbSyozoku = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
                cmbHaizoku = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
                cmbKinmu = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)

                ' The name filter is left empty, so a name chosen through the search window does
                ' not limit the print.
                Dim RS As ADODB.Recordset = CreateTeikiSyoukyu(cmbSyozoku, cmbHaizoku, cmbKinmu, "")

                Try

                    ' The check keeps PrintOutTeikiSyokyu_XLSPrint from reading 所属名 on an empty
                    ' recordset.
                    If Not RS.EOF Then

                        PrintOutTeikiSyokyu_XLSPrint(RS, PrintSelect)

                    Else
                        MessageBox.Show(Me, "印刷するデータは見つかりませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Finally
                    RS.Close()
                End Try

            Finally

                Me.Cursor = Cursors.Default

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Fills a DataTable with a title row, a period row, a header row and one row per staff member,
    ''' writes it as Kintai.xml under a folder in the temp path, then has ClassCsvXslt write
    ''' fileName.
    ''' </summary>
    Private Sub CsvOutTeikiSyokyu(ByVal RS As ADODB.Recordset, ByVal fileName As String)

        Dim FILE_ID As String = "Kintai"

        Dim cxml As New ClassCsvXslt(FILE_ID & ".xslt", FILE_ID & ".xml", fileName)
        Dim dtset As New DataSet(FILE_ID & ".xslt")

        Dim dt As System.Data.DataTable = dtset.Tables.Add("PersonalData")
        dt.Columns.Clear()
        dt.Columns.Add("職員ID")
        dt.Columns.Add("所属名")
        dt.Columns.Add("配属名")
        dt.Columns.Add("氏名")

        '定期昇給の勤怠名をフォームに追加する
        For Each stjoukin As ClassSyoyoShiharai.stJoukinSyouyoKintai In ClassSyoyoShiharai.JoukinSyouyoKintai

            ' Columns are named after each KintaiName, so two entries with the same name would
            ' make Columns.Add throw.
            dt.Columns.Add(stjoukin.Kintai.KintaiName)

        Next

        dt.Columns.Add("合計")
        dt.Columns.Add("欠勤合計")

        Dim dt_row As System.Data.DataRow = dt.NewRow()
        Dim dt_right As System.Data.DataRow


        Dim wareki As ModuleDateTime.stReturnWareki

        wareki = ModuleDateTime.SeirekiToWarekiStructure(SyoriYear * 10000 + 401)

        ' The title goes into the first column of its own row, ahead of the data.
        dt_row.Item("職員ID") = wareki.Kanji & _
                        CInt(wareki.yymmdd / 10000).ToString & _
                        "年定期昇給勤怠集計"

        dt.Rows.Add(dt_row)


        Dim str As String


        str = "算定期間：" & _
               ((CType(KikanStart / 10000, Integer)).ToString.PadLeft(4)) & "年" & _
               ((CType(KikanStart / 100, Integer) Mod 100).ToString.PadLeft(2)) & "月" & _
               ((KikanStart Mod 100).ToString.PadLeft(2)) & "日～" & _
               ((CType(KikanEnd / 10000, Integer)).ToString.PadLeft(4)) & "年" & _
               ((CType(KikanEnd / 100, Integer) Mod 100).ToString.PadLeft(2)) & "月" & _
               ((KikanEnd Mod 100).ToString.PadLeft(2)) & "日"

        ' Adding a plain string fills only the first column of this row.
        dt.Rows.Add(str)

        ' Header labels are written as an ordinary data row, since the XML itself holds only rows.
        dt_row = dt.NewRow()
        dt_row.Item("職員ID") = "職員ID"
        dt_row.Item("所属名") = "所属名"
        dt_row.Item("配属名") = "配属名"
        dt_row.Item("氏名") = "氏名"

        For Each stjoukin As ClassSyoyoShiharai.stJoukinSyouyoKintai In ClassSyoyoShiharai.JoukinSyouyoKintai

            dt_row.Item(stjoukin.Kintai.KintaiName) = stjoukin.Kintai.KintaiName

        Next

        dt_row.Item("合計") = "合計"
        dt_row.Item("欠勤合計") = "欠勤合計"


        dt.Rows.Add(dt_row)

        Do While Not RS.EOF
            dt_right = dt.NewRow

            dt_right.Item("職員ID") = RS.Fields("職員ID").Value.ToString
            dt_right.Item("所属名") = RS.Fields("所属名").Value.ToString
            dt_right.Item("配属名") = RS.Fields("配属名").Value.ToString
            dt_right.Item("氏名") = RS.Fields("職員氏名").Value.ToString

            Dim totalCount As Double = 0
            Dim kekkinSyoukyu As Double = 0

            Dim fieldValue As Double = 0


            For Each stJoukin As ClassSyoyoShiharai.stJoukinSyouyoKintai In ClassSyoyoShiharai.JoukinSyouyoKintai

                Dim Keta As ClassKintai.stKetaFormat = ClassKintai.SetKetaFormat(stJoukin.Kintai.Keta)

                fieldValue = CDbl(If(IsDBNull(RS.Fields("固定勤怠" & stJoukin.Kintai.KintaiNo.ToString).Value), 0, RS.Fields("固定勤怠" & stJoukin.Kintai.KintaiNo.ToString).Value))

                ' As in the print, zero items are left empty and only nonzero items count toward
                ' the total.
                If fieldValue <> 0 Then

                    dt_right.Item(stJoukin.Kintai.KintaiName) = String.Format(Keta.ketaFormat, fieldValue)
                    totalCount += fieldValue

                Else

                    dt_right.Item(stJoukin.Kintai.KintaiName) = ""

                End If

                If CheckKekkinGoukei(stJoukin.KintaiNo) Then
                    kekkinSyoukyu += fieldValue
                End If

            Next

            If totalCount <> 0 Then
                ' The totals are stored as raw numbers, while each item uses its own Keta format.
                dt_right.Item("合計") = totalCount
            Else
                dt_right.Item("合計") = ""
            End If

            If kekkinSyoukyu <> 0 Then
                dt_right.Item("欠勤合計") = kekkinSyoukyu
            Else
                dt_right.Item("欠勤合計") = ""
            End If

            dt.Rows.Add(dt_right)


            RS.MoveNext()

        Loop

        Dim dirXml As String = System.IO.Path.GetTempPath & My.Application.Info.AssemblyName

        If Not Directory.Exists(dirXml) Then
            Directory.CreateDirectory(dirXml)
        End If
        ' The XML is written to the temp folder named after the assembly, which is created first
        ' when missing.
        dtset.WriteXml(dirXml & "\" & FILE_ID & ".xml")

        Try
            cxml.CsvExport()
            Me.Cursor = Cursors.Default
            MessageBox.Show(Me, "ＣＳＶデータを作成しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(Me, "ＣＳＶデータの作成に失敗しました。" & vbCrLf & (ex.Message), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Asks for a CSV path, then exports the rows of the current filters; closing the dialog
    ''' without OK exports nothing.
    ''' </summary>
    Private Sub ButtonCsv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCsv.Click

        Dim dlg As New SaveFileDialog()

        dlg.Filter = "ＣＳＶ(カンマ区切り)(*.csv)|*.csv"
        dlg.FileName = "定期昇給集計 " & SyoriYear.ToString & "年度"

        Dim commandClose As DialogResult = dlg.ShowDialog(Me)

        ' The file name is read before the dialog is disposed.
        Dim csvfile As String = dlg.FileName
        dlg.Dispose()

        ' DoEvents lets the form repaint where the dialog was before the export query runs.
        Application.DoEvents()

        If commandClose = DialogResult.OK Then

            Me.Cursor = Cursors.WaitCursor

            Dim cmbSyozoku As ModuleComboListBox.ComboItem
            Dim cmbHaizoku As ModuleComboListBox.ComboItem
            Dim cmbKinmu As ModuleComboListBox.ComboItem

            cmbSyozoku = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
            cmbHaizoku = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
            cmbKinmu = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)

            ' As with printing, no name filter is applied to the export.
            Dim RS As ADODB.Recordset = CreateTeikiSyoukyu(cmbSyozoku, cmbHaizoku, cmbKinmu, "")

            Try

                If Not RS.EOF Then

                    CsvOutTeikiSyokyu(RS, csvfile)

                Else

                    Me.Cursor = Cursors.Default
                    MessageBox.Show(Me, "ＣＳＶ出力するデータはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If

            Finally
                RS.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Closes the staff search window along with this form.
    ''' </summary>
    Private Sub FormOther_TeikiSyoukyu_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ModuleSearch.FormSearch_Close()
    End Sub

    ''' <summary>
    ''' Opens one staff search window inside the same MDI parent, or activates it when it is already
    ''' open; its results come back through WndProc.
    ''' </summary>
    Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click

        Dim myform As Form
        myform = ModuleSearch.FormFindSearch()

        If myform Is Nothing Then
            myform = New FormSyokuin_Search
            myform.MdiParent = Me.MdiParent
            ' RecvHandle tells the search window which handle to send WM_COPYDATA to.
            CType(myform, FormSyokuin_Search).RecvHandle = Me.Handle
            myform.Show()
        Else
            myform.Activate()
        End If

        Return

    End Sub

    ''' <summary>
    ''' Row painting after the default drawing is delegated to ClassDataGridViewRow.RowSelectDraw.
    ''' </summary>
    Private Sub gridTeikiSyoukyu_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles gridTeikiSyoukyu.RowPostPaint

        ClassDataGridViewRow.RowSelectDraw(sender, e)

    End Sub


End Class
