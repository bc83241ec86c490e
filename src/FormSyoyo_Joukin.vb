' Lets the user view, edit, print and export each full-time employee's attendance totals for the
' summer or winter bonus. On load and on every filter or period change, SetGridSyouyo first has
' SetSyoyoGetuji insert any missing R_賞与常勤 rows for the bonus month. Those rows hold sums of the
' monthly R_勤怠① records over the half-year period, and the grid is then filled from
' CreateSyouyoSQL. Each edited cell is written straight back by SaveSyouyo. The fields SyoriYear
' and SikyuType fix the bonus month for every query and save, and the year box and season radios
' take effect only through ButtonMonthChange_Click.
Imports AdvanceSoftware.VBReport7.Xls
Imports AdvanceSoftware.VBReport7
Public Class FormSyoyo_Joukin
#Region " private 変数 "
    ''' <summary>
    ''' False while Form Load runs. The season radio handlers act only while it is False, so after
    ''' load a radio change is only a pending choice.
    ''' </summary>
    Private FormLoaded As Boolean = False
    ''' <summary>
    ''' Filled in Form Load by LoadKintai_1(True). Its KoteiKintai is handed to
    ''' ClassSyoyoShiharai.InitJoukinKintai before any grid column or query is built.
    ''' </summary>
    Private Kintai As New ClassKintai
    ''' <summary>
    ''' Evaluates to "固定勤怠17", the same name pattern used for the kintai grid columns and the R_賞与常勤
    ''' fields.
    ''' </summary>
    Private KeiyakuJikanName As String = "固定勤怠" & 17
    ''' <summary>
    ''' Indexed by season value minus 1. KAKI (1) sits at 0 with bonus month 6 and summing months 10
    ''' to 3, and TOUKI (2) sits at 1 with bonus month 12 and months 4 to 9. For year 2024, summer
    ''' sums 202310–202403 into month 202406, and winter sums 202404–202409 into 202412.
    ''' </summary>
    Public ArraySikyuType() As stSikyuType = _
                    {New stSikyuType(enumSikyuType.KAKI, 6, 10, 3), _
                     New stSikyuType(enumSikyuType.TOUKI, 12, 4, 9)}
    ''' <summary>
    ''' Set only by the radio handlers during load and by ButtonMonthChange_Click. Together with
    ''' SyoriYear it gives the bonus month SyoriYear * 100 + KeisanMonth, which every query and save
    ''' uses as 処理年月.
    ''' </summary>
    Private SikyuType As stSikyuType        '支給タイプ
    ''' <summary>
    ''' This year is used by every query and save. Only ButtonMonthChange changes it, and reloads
    ''' the grid; the year buttons and TextBoxYear_Leave change the text only.
    ''' </summary>
    Private SyoriYear As Integer            ' 処理年月
#End Region

#Region " private ENUM "
    ''' <summary>
    ''' Column indexes of the fixed columns, in the order SetGridColumns adds them. FixedMax is the
    ''' index of the first kintai column, so grid column FixedMax + n belongs to
    ''' ClassSyoyoShiharai.JoukinSyouyoKintai item n.
    ''' </summary>
    Private Enum enumGrid
        SyokuinID = 0
        SyozokuName = 1
        HaizokuName = 2
        Name = 3
        Kubun = 4
        FixedMax = 5
    End Enum
    ''' <summary>
    ''' Indexes into the three-element leave-total array that SetKyukaGoukei fills. In the CSV
    ''' export, A goes to 29条4/14, B to 無休計 and C to 欠勤計.
    ''' </summary>
    Private Enum enumKyukaKintai
        kintai_A = 0
        Kintai_B = 1
        Kintai_C = 2
    End Enum
    ''' <summary>
    ''' Values start at 1, so ArraySikyuType is always indexed with value - 1.
    ''' </summary>
    Private Enum enumSikyuType
        KAKI = 1
        TOUKI = 2
    End Enum
    ''' <summary>
    ''' Describes one bonus season. Its month fields are plain month numbers that callers combine
    ''' with a year into YYYYMM integers.
    ''' </summary>
    Structure stSikyuType
        Public SikyuType As Integer
        Public KeisanMonth As Integer
        Public SyukeiStartDate As Integer
        Public SyukeiEndDate As Integer
        ''' <summary>
        ''' The constructor does not set this field, so it stays 0 in both ArraySikyuType entries.
        ''' </summary>
        Public TaisyokuKijun As Integer
        ''' <summary>
        ''' 構造体の初期化
        ''' </summary>
        ''' <param name="_sikyuTYpe">1:夏期、2:冬期</param>
        ''' <param name="_keisanMonth">計算月、賞与を支給する月</param>
        ''' <param name="_syukeiStartDate">集計開始日</param>
        ''' <param name="_syukeiEndDate">集計終了日</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _sikyuTYpe As Integer, ByVal _keisanMonth As Integer, _
                         ByVal _syukeiStartDate As Integer, ByVal _syukeiEndDate As Integer)
            SikyuType = _sikyuTYpe
            KeisanMonth = _keisanMonth
            SyukeiStartDate = _syukeiStartDate
            SyukeiEndDate = _syukeiEndDate
        End Sub
    End Structure
#End Region

#Region " オーバーライドされた処理 "
    ''' <summary>
    ''' メッセージ処理
    ''' </summary>
    ''' <param name="m"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Message &H4A is WM_COPYDATA. The search form opened by ButtonSearch_Click receives this
        ' form's handle as RecvHandle, and the data received here becomes the grid's name filter.
        Select Case m.Msg
            Case &H4A
                Dim SearchData As ModuleSearch.COPYDATASTRUCT = Nothing
                ' GetLParam marshals the structure that LParam points to into a COPYDATASTRUCT;
                ' SearchData only supplies the type.
                SearchData = m.GetLParam(SearchData.GetType)
                With Me.ComboBoxSyozoku
                    ' Both selection handlers are detached while the combos are reset to their
                    ' "all" entries, so the reset does not reload the grid before the filtered
                    ' load below.
                    RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                    RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
                    .SelectedIndex = 0
                    ComboBoxHaizoku.SelectedIndex = 0
                    AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                    AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
                    Dim Syozoku As ModuleComboListBox.ComboItem = Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex)
                    Dim Haizoku As ModuleComboListBox.ComboItem = Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex)
                    ' lpData is passed as SyokuinName, so the grid shows every department and
                    ' assignment but only names or furigana that start with that text.
                    SetGridSyouyo(Syozoku, Haizoku, SearchData.lpData)
                End With
                gridSyouyo.Focus()
            Case Else
                ' All other messages keep their default handling.
                MyBase.WndProc(m)
        End Select
    End Sub

#End Region

#Region " VIRSUAL COLUMN = DEFAULT FIXED COLUMN "
    ''' <summary>
    ''' 賞与の標準勤怠を含めた勤怠列の作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetGridColumns()
        ' Redraw is suspended while the columns are rebuilt and turned back on in Finally, so the
        ' grid still draws if building fails.
        Call ModuleMessages.SetRedraw(gridSyouyo.Handle, 0)

        Try
            gridSyouyo.ColumnHeadersHeight = 36
            gridSyouyo.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            gridSyouyo.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
            'グリッドの列スタイルを設定する
            gridSyouyo.Columns.Clear()

            Dim col As DataGridViewTextBoxColumn

            '職員ID列の追加
            col = New DataGridViewTextBoxColumn
            ' The five fixed columns are read-only and must stay in enumGrid order, because rows
            ' are filled and edits mapped by those indexes.
            col.HeaderText = "職員ID"
            col.Width = 60
            col.ReadOnly = True
            col.DefaultCellStyle.BackColor = CellDisableColor
            gridSyouyo.Columns.Add(col)

            '所属名
            col = New DataGridViewTextBoxColumn
            col.HeaderText = "所属"
            col.Width = 90
            col.ReadOnly = True
            col.DefaultCellStyle.BackColor = CellDisableColor
            ' The 所属 column is filled for every row but stays hidden.
            col.Visible = False
            gridSyouyo.Columns.Add(col)
            '配属名
            col = New DataGridViewTextBoxColumn
            col.HeaderText = "配属"
            col.Width = 90
            col.ReadOnly = True
            col.DefaultCellStyle.BackColor = CellDisableColor
            gridSyouyo.Columns.Add(col)
            '氏名
            col = New DataGridViewTextBoxColumn
            col.HeaderText = "氏名"
            col.Width = 114
            col.ReadOnly = True
            col.DefaultCellStyle.BackColor = CellDisableColor
            gridSyouyo.Columns.Add(col)
            '区分
            col = New DataGridViewTextBoxColumn
            col.HeaderText = "区分"
            col.Width = 60
            col.ReadOnly = True
            col.DefaultCellStyle.BackColor = CellDisableColor
            gridSyouyo.Columns.Add(col)
            ' Freezing the last fixed column keeps the ID, assignment, name and type columns in
            ' view while the kintai columns scroll.
            gridSyouyo.Columns(gridSyouyo.ColumnCount - 1).Frozen = True

            Dim Kintai As ClassSyoyoShiharai.stJoukinSyouyoKintai
            Dim sHeaderText As String
            '勤怠列の追加(一般績用の勤怠)
            For Each Kintai In ClassSyoyoShiharai.JoukinSyouyoKintai
                col = New DataGridViewTextBoxColumn
                ' The header comes from the kintai short name via ClassShare.StringSplit(4, ...).
                ' The 36-pixel header height and header wrapping let it take more than one line.
                sHeaderText = ClassShare.StringSplit(4, Kintai.Kintai.KintaiTansyuku)
                col.HeaderText = sHeaderText
                ' The column Name must equal the R_賞与常勤 field name, because SetGridSyouyo reads
                ' the recordset field by this name.
                col.Name = "固定勤怠" & Kintai.KintaiNo.ToString
                col.Width = 56
                col.ReadOnly = False
                col.SortMode = DataGridViewColumnSortMode.NotSortable
                col.DefaultCellStyle.Format = "##0.00"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Six characters allow input up to a value such as 999.99.
                col.MaxInputLength = 6
                ' Tag holds the digit setting that gridSyouyo_CellFormatting passes to
                ' ClassKintai.SetKetaFormat.
                col.Tag = Kintai.Kintai.Keta
                ' Background colour groups the kintai numbers; any number not listed gets the
                ' plain editable colour.
                Select Case Kintai.KintaiNo
                    Case 5, 8, 9, 10, 11, 12, 13
                        col.DefaultCellStyle.BackColor = CellEnableKintai1Color1
                    Case 6, 7
                        col.DefaultCellStyle.BackColor = CellEnableKintai1Color2
                    Case 14, 15
                        col.DefaultCellStyle.BackColor = CellEnableKintai1Color3
                    Case 17, 23, 24
                        col.DefaultCellStyle.BackColor = CellEnableKintai1Color4
                    Case Else
                        col.DefaultCellStyle.BackColor = CellEnableColor
                End Select
                col.DefaultCellStyle.SelectionBackColor = CellSelectionBackColor
                col.DefaultCellStyle.SelectionForeColor = CellSelectionForeColor
                gridSyouyo.Columns.Add(col)
            Next
        Finally
            Call ModuleMessages.SetRedraw(gridSyouyo.Handle, 1)
            gridSyouyo.Refresh()
        End Try
    End Sub
#End Region

#Region " FORM LOAD "
    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FormSyoyo_Hijoukin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stays False until the end of load so that the radio handlers set SikyuType.
        FormLoaded = False      ' イニシャル中は False

        Me.Cursor = Cursors.WaitCursor      ' カーソル待機
        ' The designer size becomes the minimum before the window is enlarged to fill the MDI
        ' client area.
        Me.MinimumSize = Me.Size      'ウィンドウ最小サイズを設定
        Me.Size = ClassShare.MDIChientSize(Me)        'ウィンドウ最大サイズを設定

        SyoriYear = ClassApplication.SyoriYear        ' 処理年月を取得
        ' Months 1–6 select summer and 7–12 select winter. Setting Checked raises CheckedChanged
        ' when the state changes, and because FormLoaded is False, the handler sets SikyuType.
        If ClassApplication.SyoriMonth <= 6 Then
            RadioButtonKaki.Checked = True
            LabelKikan.Text = "10月 1日～ 3月31日"
        Else
            RadioButtonTouki.Checked = True
            LabelKikan.Text = "4月 1日～ 9月30日"
        End If

        TextBoxYear.Text = SyoriYear.ToString
        ' DoubleBuffered is not public on DataGridView, so it is switched on through reflection to
        ' cut flicker while the grid repaints.
        Dim type As Type = GetType(DataGridView)
        Dim pi As System.Reflection.PropertyInfo = type.GetProperty( _
        "DoubleBuffered", System.Reflection.BindingFlags.Instance Or _
        System.Reflection.BindingFlags.NonPublic)
        pi.SetValue(gridSyouyo, True, Nothing)

        Try
            ' Must run before SetGridColumns and SetGridSyouyo. InitJoukinKintai receives the
            ' loaded KoteiKintai, and both of those methods read
            ' ClassSyoyoShiharai.JoukinSyouyoKintai.
            Kintai.LoadKintai_1(True)
            ClassSyoyoShiharai.InitJoukinKintai(Kintai.KoteiKintai)
            '所属配属Combo 
            RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
            SetComboSyozoku()
            SetComboHaizoku()
            AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
            SetGridColumns()
            Dim Syozoku As ModuleComboListBox.ComboItem = Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex)
            Dim Haizoku As ModuleComboListBox.ComboItem = Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex)
            ' The first load uses the "all" entry at index 0 of both combos.
            SetGridSyouyo(Syozoku, Haizoku)
        Finally
            ' If anything above throws, the cursor is still restored, but the exception leaves
            ' Load before FormLoaded becomes True.
            Me.Cursor = Cursors.Default      ' カーソル復元
        End Try
        '-- -- --ﾌﾗｸﾞをリリース
        FormLoaded = True      ' イニシャル中は False
    End Sub
#End Region

#Region " 対象職員リストの作成 賞与常勤のデータを作成する "
    ''' <summary>
    ''' 処理年月を渡す
    ''' </summary>
    ''' <param name="SyoriMonth">処理年月</param>
    ''' <remarks></remarks>
    Private Sub SetSyoyoGetuji(ByVal SyoriMonth As Integer)
        '存在データのセット
        Dim RST As ADODB.Recordset
        ' Inserts one R_賞与常勤 row for month SyoriMonth for each eligible full-time employee who has
        ' none yet, holding the season sums of each bonus kintai. Rows that already exist are left
        ' untouched, so manual edits survive reloads. ButtonReCalc_Click deletes the month first
        ' to force new sums.
        Dim RS As ADODB.Recordset
        Dim sql As System.Text.StringBuilder
        Dim SyukeiStartDate As Integer
        Dim SyokeiEndDate As Integer

        ' Summer sums from October of the previous year to March, and winter sums from April to
        ' September of the same year. For SyoriYear 2024, summer gives 202310 to 202403 and winter
        ' gives 202404 to 202409.
        If SikyuType.SikyuType = enumSikyuType.KAKI Then
            SyukeiStartDate = (SyoriYear - 1) * 100 + SikyuType.SyukeiStartDate
            SyokeiEndDate = SyoriYear * 100 + SikyuType.SyukeiEndDate
        Else
            SyukeiStartDate = SyoriYear * 100 + SikyuType.SyukeiStartDate
            SyokeiEndDate = SyoriYear * 100 + SikyuType.SyukeiEndDate
        End If
        sql = New System.Text.StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  職員ID,")
        sql.AppendLine("  処理年月,")
        ' The SELECT list names one 固定勤怠N per list item, and only the last item has no trailing
        ' comma.
        For i As Integer = 0 To ClassSyoyoShiharai.JoukinSyouyoKintai.Count - 1
            Dim Kintai As ClassSyoyoShiharai.stJoukinSyouyoKintai = ClassSyoyoShiharai.JoukinSyouyoKintai.Item(i)
            If i = ClassSyoyoShiharai.JoukinSyouyoKintai.Count - 1 Then
                sql.AppendLine("固定勤怠" & Kintai.KintaiNo.ToString)
            Else
                sql.AppendLine("固定勤怠" & Kintai.KintaiNo.ToString & ",")
            End If
        Next
        sql.AppendLine("FROM")
        sql.AppendLine("  R_賞与常勤")
        sql.AppendLine("WHERE")
        ' Only the target month's existing rows are opened; the loop below looks each employee up
        ' in this set with Filter.
        sql.AppendLine("  処理年月 = " & SyoriMonth.ToString)
        RS = New ADODB.Recordset
        ' In ADO, cursor type 1 is keyset and lock type 2 is pessimistic, which gives an updatable
        ' set for AddNew. This line runs before the transaction and outside the Try, so a failure
        ' here reaches the caller's Catch.
        RS.Open(sql.ToString, ClassDatabase.DB, 1, 2)     '静的マッチング・ロック

        ClassDatabase.DB.BeginTrans()
        ' Errors in the aggregation and the inserts are rolled back and shown here, not rethrown.
        ' SetGridSyouyo therefore goes on to its own commit and loads the grid.
        Try
            sql = New System.Text.StringBuilder
            sql.AppendLine("SELECT DISTINCT")
            sql.AppendLine("  LINK_職員マスター.職員ID,")
            Dim marks As String
            For i As Integer = 0 To ClassSyoyoShiharai.JoukinSyouyoKintai.Count - 1
                Dim Kintai As ClassSyoyoShiharai.stJoukinSyouyoKintai = ClassSyoyoShiharai.JoukinSyouyoKintai.Item(i)
                marks = ""
                ' For the kintai number equal to ShukkinHiSuu, the sum is taken from R_勤怠①.出勤日数.
                ' Every other item is summed from the 固定勤怠 field with the same number, and each
                ' result is aliased 集計勤怠N.
                If Kintai.KintaiNo <> ClassMonthlyInput.enumKyuyoKintaiColumn1.ShukkinHiSuu Then
                    ' Turning Null into 0 inside SUM gives employees with no months in range a 0
                    ' rather than Null, because the LEFT JOIN still yields one all-Null row for
                    ' them.
                    marks = "  SUM(IIF(ISNULL(KINTAI." & "固定勤怠" & Kintai.KintaiNo.ToString & "), 0, KINTAI." & "固定勤怠" & Kintai.KintaiNo.ToString & ")) AS " & "集計勤怠" & Kintai.KintaiNo.ToString
                Else
                    marks = "  SUM(IIF(ISNULL(KINTAI.出勤日数), 0, KINTAI.出勤日数)) AS " & "集計勤怠" & Kintai.KintaiNo.ToString
                End If
                If i < ClassSyoyoShiharai.JoukinSyouyoKintai.Count - 1 Then
                    marks = marks & ","
                End If
                sql.AppendLine(marks)
            Next
            sql.AppendLine("FROM")
            ' This SQL dialect needs the earlier join wrapped in parentheses when a second join
            ' follows.
            sql.AppendLine("  (LINK_職員マスター")
            sql.AppendLine("  LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
            sql.AppendLine("  LEFT JOIN")
            sql.AppendLine("    (")
            sql.AppendLine("    SELECT")
            sql.AppendLine("      *")
            sql.AppendLine("    FROM")
            sql.AppendLine("      R_勤怠①")
            sql.AppendLine("    WHERE")
            ' Both ends of the range are inclusive, comparing YYYYMM integers.
            sql.AppendLine("      処理年月 >= " & SyukeiStartDate.ToString & " AND 処理年月 <= " & SyokeiEndDate.ToString)
            sql.AppendLine("    ) AS KINTAI ON LINK_職員マスター.職員ID = KINTAI.職員ID")
            sql.AppendLine("WHERE")
            ' Only full-time staff whose 賞与支給 is not None are summed; CreateSyouyoSQL adds further
            ' conditions when reading.
            sql.AppendLine("  LINK_職員マスター.勤務種別 = " & enumKinmuSyubetu.Jokin)
            sql.AppendLine("  AND LINK_計算区分.賞与支給 <> " & enumSyouyo.None)
            sql.AppendLine("GROUP BY")
            sql.AppendLine("  LINK_職員マスター.職員ID")

            RST = New ADODB.Recordset
            RST.Open(sql.ToString, ClassDatabase.DB, 0, 1)
            Try
                While RST.EOF = False
                    ' Filter narrows the month's rows to this employee, and EOF afterwards means
                    ' no row exists, so one is added. An employee who already has a row keeps it
                    ' unchanged.
                    RS.Filter = "職員ID = " & RST.Fields("職員ID").Value.ToString
                    If RS.EOF = True Then
                        RS.AddNew()
                        RS.Fields("職員ID").Value = RST.Fields("職員ID").Value
                        RS.Fields("処理年月").Value = SyoriMonth
                        For Each Kintai As ClassSyoyoShiharai.stJoukinSyouyoKintai In ClassSyoyoShiharai.JoukinSyouyoKintai
                            ' Each 集計勤怠N goes into the field 固定勤怠N with the same number.
                            RS.Fields("固定勤怠" & Kintai.KintaiNo.ToString).Value = RST.Fields("集計勤怠" & Kintai.KintaiNo.ToString)
                        Next
                        RS.Update()
                    End If
                    RST.MoveNext()
                End While
            Finally
                ' RST is closed even when an insert fails, before the Catch rolls back.
                RST.Close()
            End Try
            Call ClassDatabase.DB.CommitTrans()
        Catch ex As Exception
            Call ClassDatabase.DB.RollbackTrans()
            MessageBox.Show(Me, "賞与計算の登録に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " DataGridView SELECT SQL "
    ''' <summary>
    ''' SQL STATMENT 賞与支給計算データを取得
    ''' </summary>
    ''' <returns>取得対象データ</returns>
    ''' <remarks></remarks>
    Private Function CreateSyouyoSQL(ByVal Syozoku As ModuleComboListBox.ComboItem, ByVal Haizoku As ModuleComboListBox.ComboItem, ByVal SyokuinName As String) As ADODB.Recordset

        Dim RST As New ADODB.Recordset
        Dim sql As System.Text.StringBuilder
        Dim SQLWhere As New System.Collections.ArrayList

        ' A combo Data of -1 marks the "all" entry, so only values of 0 or above add an exact-name
        ' condition. Single quotes are doubled so that a name containing one stays inside the
        ' literal.
        If Syozoku.Data >= 0 Then SQLWhere.Add("LINK_職員マスター.所属名 = '" & Replace(Syozoku.Text, "'", "''") & "'")
        If Haizoku.Data >= 0 Then SQLWhere.Add("LINK_職員マスター.配属名 = '" & Replace(Haizoku.Text, "'", "''") & "'")
        ' The name filter is a prefix match on surname plus given name (joined without a space) or
        ' on furigana. For example, "山" matches any name that starts with 山.
        If SyokuinName <> "" Then
            Dim tmp As String
            Dim safeName As String = Replace(SyokuinName, "'", "''")
            tmp = "(LINK_職員マスター.名字 + LINK_職員マスター.名前 LIKE '" & safeName & "%' OR " & "LINK_職員マスター.ﾌﾘｶﾞﾅ LIKE '" & safeName & "%')"
            SQLWhere.Add(tmp)
        End If
        ' These two conditions always apply, on top of the fixed conditions in the WHERE clause
        ' below.
        SQLWhere.Add("LINK_職員マスター.勤務種別 = " & enumKinmuSyubetu.Jokin)
        SQLWhere.Add("LINK_計算区分.給与計算 <> " & enumSyouyo.None)
        'SQL文章を作る
        sql = New System.Text.StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  LINK_職員マスター.職員ID,")
        sql.AppendLine("  LINK_職員マスター.所属名,")
        sql.AppendLine("  LINK_職員マスター.配属名,")
        sql.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 職員氏名,")
        sql.AppendLine("  LINK_職員マスター.生年月日,")
        sql.AppendLine("  LINK_職員マスター.勤務種別,")
        ' R_賞与常勤.* brings 職員ID a second time, so readers of this set use the qualified field
        ' LINK_職員マスター.職員ID.
        sql.AppendLine("  R_賞与常勤.*")
        sql.AppendLine("FROM")
        sql.AppendLine("  ((((LINK_職員マスター")
        sql.AppendLine("  LEFT JOIN R_賞与常勤 ON LINK_職員マスター.職員ID = R_賞与常勤.職員ID)")
        sql.AppendLine("  LEFT JOIN M_職員 ON LINK_職員マスター.職員ID = M_職員.職員ID)")
        sql.AppendLine("  LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
        sql.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
        sql.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名")
        sql.AppendLine("WHERE")
        ' Testing 処理年月 on the left-joined table keeps only employees who already have a row for
        ' the bonus month, which is why SetGridSyouyo runs SetSyoyoGetuji first. For example, 2024
        ' winter gives 202412.
        sql.AppendLine("  R_賞与常勤.処理年月 = " & (SyoriYear * 100 + SikyuType.KeisanMonth).ToString)
        ' Staff with no retirement date, or retiring on or after the 1st of the bonus month, are
        ' listed. For 2024 summer the cutoff is 1 June 2024.
        sql.AppendLine("  AND (NOT ISDATE(LINK_職員マスター.退職年月日) OR LINK_職員マスター.退職年月日 >= #" & New Date(SyoriYear, SikyuType.KeisanMonth, 1) & "#)")
        sql.AppendLine("  AND LINK_計算区分.賞与支給 <> " & enumSyouyo.None)
        ' Only staff whose 給与計算 equals Gekyu are listed, even though SetSyoyoGetuji may have
        ' created rows for others.
        sql.AppendLine("  AND LINK_計算区分.給与計算 = " & enumKyuyoKeisan.Gekyu)
        If SQLWhere.Count > 0 Then
            For i As Integer = 0 To SQLWhere.Count - 1
                sql.AppendLine("  AND " & SQLWhere(i).ToString)
            Next
        End If

        ' Sorts by department ID, then assignment ID, then furigana. PrintList_XLSPrint needs each
        ' department's rows to be contiguous, because it starts a page whenever the department
        ' changes.
        sql.AppendLine("ORDER BY")
        sql.AppendLine("  LINK_所属マスター.所属ID,")
        sql.AppendLine("  LINK_配属マスター.配属ID,")
        sql.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")

        'SQL文実行
        RST = New ADODB.Recordset
        ' Opened forward-only and read-only (ADO types 0 and 1); the caller must close it.
        RST.Open(sql.ToString, ClassDatabase.DB, 0, 1)
        Return RST
    End Function
#End Region

#Region " 賞与支給データを抽出して GridView に配置 "
    ''' <summary>
    ''' 賞与支給計算データを抽出して GridView に配置
    ''' </summary>
    ''' <param name="Syozoku">権限に基づき、所属をフィルターする</param>
    ''' <param name="Haizoku">権限に基づき、配属をフィルターする</param>
    ''' <remarks></remarks>
    Private Sub SetGridSyouyo(ByVal Syozoku As ModuleComboListBox.ComboItem, ByVal HaiZoku As ModuleComboListBox.ComboItem, Optional ByVal SyokuinName As String = "")
        Me.Cursor = Cursors.WaitCursor      ' カーソル待機
        Call ModuleMessages.SetRedraw(gridSyouyo.Handle, 0)
        ' Missing R_賞与常勤 rows are created inside this transaction before reading, because
        ' CreateSyouyoSQL lists only employees who already have a row for the month.
        Call ClassDatabase.DB.BeginTrans()
        Try
            '賞与常勤のデータを作成する
            SetSyoyoGetuji(SyoriYear * 100 + SikyuType.KeisanMonth)
            Call ClassDatabase.DB.CommitTrans()
        Catch ex As Exception
            Call ClassDatabase.DB.RollbackTrans()
            MessageBox.Show(Me, "賞与常勤の作成に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call ModuleMessages.SetRedraw(gridSyouyo.Handle, 1)
            Me.Cursor = Cursors.Default      ' カーソル復元
            Exit Sub
        End Try

        Try
            Dim Row As DataGridViewRow
            ' Rows are cleared only after the data step, so a failed data step leaves the old rows
            ' on screen. The current cell is cleared first, so an edit in progress ends in its own row.
            gridSyouyo.CurrentCell = Nothing
            gridSyouyo.Rows.Clear()
            '対象データのレコードセットを作成する
            Dim RS As ADODB.Recordset = CreateSyouyoSQL(Syozoku, HaiZoku, SyokuinName)
            Try
                '対象データを表示する
                Do Until RS.EOF = True
                    Row = New DataGridViewRow
                    Row.CreateCells(gridSyouyo)
                    ' The qualified name is needed because 職員ID occurs twice in the result.
                    Row.Cells(enumGrid.SyokuinID).Value = RS.Fields("LINK_職員マスター.職員ID").Value
                    Row.Cells(enumGrid.SyozokuName).Value = RS.Fields("所属名").Value.ToString
                    Row.Cells(enumGrid.HaizokuName).Value = RS.Fields("配属名").Value.ToString
                    Row.Cells(enumGrid.Name).Value = RS.Fields("職員氏名").Value.ToString
                    ' The raw work-type number is stored, and gridSyouyo_CellFormatting shows its
                    ' name.
                    Row.Cells(enumGrid.Kubun).Value = RS.Fields("勤務種別").Value
                    Dim keta As Integer
                    Dim ChangeColum As Integer
                    Dim value As Double
                    keta = gridSyouyo.Columns.Count - 1
                    ChangeColum = enumGrid.FixedMax
                    ' Every column from FixedMax to the last is read from the field with the same
                    ' name. Null and 0 both become an empty cell, and such a cell is saved back as
                    ' 0 if edited.
                    For i As Integer = ChangeColum To keta
                        value = If(IsDBNull(RS.Fields(CStr(gridSyouyo.Columns(i).Name)).Value), 0, RS.Fields(CStr(gridSyouyo.Columns(i).Name)).Value)
                        If value <> 0 Then
                            Row.Cells(i).Value = value
                        Else
                            Row.Cells(i).Value = ""
                        End If
                    Next
                    gridSyouyo.Rows.Add(Row)
                    RS.MoveNext()
                Loop
            Finally
                ' The recordset is closed even if filling fails; the outer Finally then turns
                ' redraw back on.
                RS.Close()
            End Try
        Finally
            Call ModuleMessages.SetRedraw(gridSyouyo.Handle, 1)
            gridSyouyo.Refresh()
            Me.Cursor = Cursors.Default      ' カーソル復元
        End Try

        ' Counts the loaded grid rows, for example "表示人数 12人".
        LabelCount.Text = "表示人数 " & gridSyouyo.Rows.Count.ToString() & "人"
    End Sub
#End Region

#Region " ClassSyoyoShiharai は 常勤なので  ClassHijokinSyoyoShiharai.checkHijoukinSyouyo は 削除 "
    ''' <summary>
    ''' 常勤賞与対象者判定処理
    ''' </summary>
    ''' <param name="RS">レコードセット</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function checkJoukinSyouyo(ByRef RS As ADODB.Recordset) As Boolean
        ' Starts True and turns False only for full-time (Jokin) staff who have no valid birth
        ' date, or whose ModuleDateTime.GetAge tYear on 1 April of SyoriYear is below 20. Other
        ' work types always return True.
        checkJoukinSyouyo = True
        If CInt(RS.Fields("勤務種別").Value) = enumKinmuSyubetu.Jokin Then
            If IsDate(RS.Fields("生年月日").Value) Then
                Dim BirthDay As ModuleDateTime.stBirthDay
                ' The string built from SyoriYear, for example "2024/4/1", is converted to a
                ' DateTime on assignment.
                Dim GetAge As DateTime = SyoriYear.ToString & "/4/1"
                Dim BirthDate As DateTime = CDate(RS.Fields("生年月日").Value)
                BirthDay = ModuleDateTime.GetAge(BirthDate, GetAge)
                If BirthDay.tYear < 20 Then
                    checkJoukinSyouyo = False
                End If
            Else
                checkJoukinSyouyo = False
            End If
        End If
    End Function
#End Region

#Region " ComboBox Bind Data 所属名、配属名 "
    ''' <summary>
    ''' 所属名コンボボックスのデータ更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetComboSyozoku()
        ' Item 0 is the "all" entry with Data -1, which CreateSyouyoSQL reads as no filter. The
        ' real items carry 所属ID and are listed in ID order.
        Call ModuleMessages.SetRedraw(Me.ComboBoxSyozoku.Handle, 0)
        Try
            '所属データ
            Me.ComboBoxSyozoku.Items.Clear()
            Me.ComboBoxSyozoku.Items.Add(New ModuleComboListBox.ComboItem("すべての所属", -1))
            Dim RS As ADODB.Recordset
            Dim sql As System.Text.StringBuilder
            sql = New System.Text.StringBuilder
            sql.AppendLine("SELECT")
            sql.AppendLine("  *")
            sql.AppendLine("FROM")
            sql.AppendLine("  LINK_所属マスター")
            sql.AppendLine("ORDER BY")
            sql.AppendLine("  所属ID")
            RS = New ADODB.Recordset
            RS.Open(sql.ToString, ClassDatabase.DB, 0, 1)     '静的カーソル・読み取り専用
            Try
                While RS.EOF = False
                    Me.ComboBoxSyozoku.Items.Add(New ModuleComboListBox.ComboItem(CStr(RS.Fields("所属名").Value).ToString, CInt(RS.Fields("所属ID").Value)))
                    RS.MoveNext()
                End While
            Finally
                RS.Close()
            End Try
        Finally
            Call ModuleMessages.SetRedraw(Me.ComboBoxSyozoku.Handle, 1)
            Me.ComboBoxSyozoku.Refresh()
        End Try
        ' The "all" entry guarantees at least one item, so index 0 is selected; the dropdown
        ' height is capped at 100 items.
        If Me.ComboBoxSyozoku.Items.Count > 0 Then
            Me.ComboBoxSyozoku.MaxDropDownItems = Math.Min(Me.ComboBoxSyozoku.Items.Count, 100)
            Me.ComboBoxSyozoku.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Follows the same pattern as SetComboSyozoku for assignments: the "all" entry with -1 first,
    ''' then 配属 rows in 配属ID order, with index 0 selected.
    ''' </summary>
    Private Sub SetComboHaizoku()
        Me.Cursor = Cursors.WaitCursor      ' カーソル待機
        Call ModuleMessages.SetRedraw(Me.ComboBoxHaizoku.Handle, 0)
        Try
            '配属データ
            Me.ComboBoxHaizoku.Items.Clear()
            Me.ComboBoxHaizoku.Items.Add(New ModuleComboListBox.ComboItem("すべての配属", -1))
            Dim RS As ADODB.Recordset
            Dim sql As System.Text.StringBuilder
            sql = New System.Text.StringBuilder
            sql.AppendLine("SELECT")
            sql.AppendLine("  *")
            sql.AppendLine("FROM")
            sql.AppendLine("  LINK_配属マスター")
            sql.AppendLine("ORDER BY")
            sql.AppendLine("  配属ID")
            RS = New ADODB.Recordset
            RS.Open(sql.ToString, ClassDatabase.DB, 0, 1)     '静的カーソル・読み取り専用
            Try
                While RS.EOF = False

                    Me.ComboBoxHaizoku.Items.Add(New ModuleComboListBox.ComboItem(CStr(RS.Fields("配属名").Value).ToString, CInt(RS.Fields("配属ID").Value)))
                    RS.MoveNext()
                End While
            Finally
                RS.Close()
            End Try
            '
            Me.ComboBoxHaizoku.SelectedIndex = 0
            Me.ComboBoxHaizoku.MaxDropDownItems = Math.Min(Me.ComboBoxHaizoku.Items.Count, 100)
        Finally
            Call ModuleMessages.SetRedraw(Me.ComboBoxHaizoku.Handle, 1)
            Me.ComboBoxHaizoku.Refresh()
            Me.Cursor = Cursors.Default      ' カーソル復元
        End Try
    End Sub

    ''' <summary>
    ''' 所属名コンボボックスのデータ更新
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ComboBoxSyozoku_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSyozoku.SelectedIndexChanged
        ' A change in either combo reloads the grid with both current selections and no name
        ' filter, so a name filter from the search form is dropped.
        Dim Syozoku As ModuleComboListBox.ComboItem = Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex)
        Dim Haizoku As ModuleComboListBox.ComboItem = Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex)
        SetGridSyouyo(Syozoku, Haizoku)
    End Sub


    ''' <summary>
    ''' 配属名コンボボックスのデータ更新
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ComboBoxHaizoku_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxHaizoku.SelectedIndexChanged
        ' Performs the same reload as the 所属 handler.
        Dim Syozoku As ModuleComboListBox.ComboItem = Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex)
        Dim Haizoku As ModuleComboListBox.ComboItem = Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex)
        SetGridSyouyo(Syozoku, Haizoku)
    End Sub
#End Region

#Region " 再計算ボタン "
    ''' <summary>
    ''' 再計算ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonReCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReCalc.Click
        Dim Caption As String
        ' The caption follows the radio button, which can differ from the applied SikyuType until
        ' 年変更 is clicked, but the delete below uses SikyuType.
        If Me.RadioButtonKaki.Checked = True Then
            Caption = CStr(SyoriYear) & "年 夏期賞与 を再計算します。" & vbCrLf
        Else
            Caption = CStr(SyoriYear) & "年 冬期賞与 を再計算します。" & vbCrLf
        End If
        If MessageBox.Show(Me, Caption & "変更されたデータは失われます。よろしいですか？", Me.Text, _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
            MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

            ' Deleting the month's rows and then reloading makes SetSyoyoGetuji sum every eligible
            ' employee again, which discards manual edits.
            Call ClassDatabase.DB.BeginTrans()
            Try
                '該当する R_賞与常勤のデータを削除 
                Dim SQLDelete As New System.Text.StringBuilder
                SQLDelete.AppendLine("DELETE")
                SQLDelete.AppendLine("FROM")
                SQLDelete.AppendLine("  R_賞与常勤")
                SQLDelete.AppendLine("WHERE")
                ' For example, the month is 202412 for 2024 winter.
                SQLDelete.AppendLine("  処理年月 = " & (SyoriYear * 100 + SikyuType.KeisanMonth).ToString)
                ClassDatabase.DB.Execute(SQLDelete.ToString)
                ' The delete is committed before the reload, which opens its own transaction.
                Call ClassDatabase.DB.CommitTrans()

                Dim Syozoku As ModuleComboListBox.ComboItem = Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex)
                Dim Haizoku As ModuleComboListBox.ComboItem = Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex)
                SetGridSyouyo(Syozoku, Haizoku)
            Catch ex As Exception
                Call ClassDatabase.DB.RollbackTrans()
                MessageBox.Show(Me, "常勤賞与の作成に失敗しました。" & vbCrLf & ex.Message, Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub
#End Region

#Region " 閉じるボタンの処理 "
    ''' <summary>
    ''' 閉じるボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub
#End Region

#Region " gridView Cell Format 設定 "
    ''' <summary>
    ''' gridView Cell Format 設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridSyouyo_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridSyouyo.CellFormatting
        Dim gr As DataGridView = CType(sender, DataGridView)
        Dim keta As Integer
        Dim kintaiKeta As ClassKintai.stKetaFormat
        ' Negative indexes are header cells and are skipped.
        If e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 Then
            Select Case e.ColumnIndex
                Case enumGrid.Kubun
                    ' Shows the work-type name for the stored number via KinmuSyubetuArray.
                    e.Value = ClassShare.GetSyubetuName(KinmuSyubetuArray, e.Value)
                ' Kintai columns are formatted with the digit setting held in the column Tag, or 0
                ' if Tag is not numeric. Zero and non-numeric values show as blank.
                Case enumGrid.FixedMax To gr.ColumnCount - 1
                    If IsNumeric(e.Value) = True Then
                        keta = If(IsNumeric(gr.Columns(e.ColumnIndex).Tag), CInt(gr.Columns(e.ColumnIndex).Tag), 0)
                        kintaiKeta = ClassKintai.SetKetaFormat(keta)
                        If CDbl(e.Value) <> 0 Then
                            e.Value = String.Format(kintaiKeta.ketaFormat, CDbl(e.Value))
                        Else
                            e.Value = ""
                        End If
                    Else
                        e.Value = ""
                    End If
            End Select
            ' The current cell is drawn in the selection colours.
            If e.ColumnIndex = gr.CurrentCell.ColumnIndex _
                  AndAlso e.RowIndex = gr.CurrentCell.RowIndex Then
                e.CellStyle.BackColor = ModuleControlColor.CellSelectionBackColor
                e.CellStyle.ForeColor = ModuleControlColor.CellSelectionForeColor
            End If
        End If
    End Sub
#End Region

#Region " Radio Button 季節選択 "
    ''' <summary>
    ''' 賞与（季節）の選択（夏期）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RadioButtonKaki_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonKaki.CheckedChanged
        Dim pControl As RadioButton = CType(sender, RadioButton)
        ' Acts only during load, while FormLoaded is False. After load, the radio choice is
        ' applied by ButtonMonthChange_Click and compared in gridSyouyo_CellEnter.
        If FormLoaded = False _
        AndAlso pControl.Checked = True Then
            SikyuType = ArraySikyuType(enumSikyuType.KAKI - 1)
            LabelKikan.Text = "10月 1日～ 3月31日"
        End If
    End Sub
    ''' <summary>
    ''' 賞与（季節）の選択（冬期）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RadioButtonTouki_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonTouki.CheckedChanged
        Dim pControl As RadioButton = CType(sender, RadioButton)
        If FormLoaded = False _
        AndAlso pControl.Checked = True Then
            ' Same as the summer handler, but for winter and the April–September period.
            SikyuType = ArraySikyuType(enumSikyuType.TOUKI - 1)
            LabelKikan.Text = "4月 1日～ 9月30日"
        End If

    End Sub
#End Region

#Region " gridView 賞与金額の変更を検知してデータベースに書込む "
    ''' <summary>
    ''' データベースの書込み 賞与
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridSyouyo_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSyouyo.CellValueChanged
        Dim gr As DataGridView = CType(sender, DataGridView)
        Dim FieldName As String
        Dim Change As Double
        Dim SyokuinID As Integer
        Dim KintaiTuki As ClassSyoyoShiharai.stJoukinSyouyoKintai
        If e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 Then
            ' Column 0 holds the employee ID.
            SyokuinID = CInt(gr.Item(0, e.RowIndex).Value)
            Select Case e.ColumnIndex
                Case enumGrid.FixedMax To gridSyouyo.Columns.Count - 1
                    ' Subtracting FixedMax from the column index picks the list item, relying on
                    ' SetGridColumns adding the kintai columns in list order. For example, column
                    ' 7 maps to item 2.
                    KintaiTuki = ClassSyoyoShiharai.JoukinSyouyoKintai.Item(e.ColumnIndex - enumGrid.FixedMax)
                    FieldName = "固定勤怠" & KintaiTuki.KintaiNo
                    ' Blank or non-numeric text is saved as 0, so clearing a cell writes 0.
                    If IsNumeric(gr.Item(e.ColumnIndex, e.RowIndex).Value) = True Then
                        Change = CDbl(gr.Item(e.ColumnIndex, e.RowIndex).Value)
                    Else
                        Change = 0
                    End If
                    ' Each committed edit is written at once; there is no separate save step.
                    SaveSyouyo(SyokuinID, FieldName, Change)
            End Select
        End If
    End Sub
#End Region

#Region " RS REFRESH "
    ''' <summary>
    ''' 賞与のデータベース書込み処理
    ''' </summary>
    ''' <param name="SyokuinID">職員ID</param>
    ''' <param name="FieldName">フィールド名</param>
    ''' <param name="Value">書込む値</param>
    ''' <remarks></remarks>
    Private Sub SaveSyouyo(ByVal SyokuinID As Integer, ByVal FieldName As String, ByVal Value As Object)
        Dim RS As ADODB.Recordset
        Dim sql As New System.Text.StringBuilder

        ' Selects only the key fields and FieldName for this employee and the applied bonus month.
        ' FieldName is placed in the SQL text as a column name, so it must be an existing field.
        sql.AppendLine("SELECT")
        sql.AppendLine("  職員ID,")
        sql.AppendLine("  処理年月,")
        sql.AppendLine(FieldName)
        sql.AppendLine("FROM")
        sql.AppendLine("  R_賞与常勤")
        sql.AppendLine("WHERE")
        sql.AppendLine("  職員ID = " & SyokuinID.ToString)
        sql.AppendLine("  AND 処理年月 = " & (SyoriYear * 100 + SikyuType.KeisanMonth).ToString)

        RS = New ADODB.Recordset
        ' Cursor type 1 with lock type 2 (keyset with pessimistic locking in ADO) makes the set
        ' updatable.
        RS.Open(sql.ToString, ClassDatabase.DB, 1, 2)     '静的カーソル・楽観的ロック
        Try
            ' If no row exists yet, one is added with both key fields set before the value is
            ' written.
            If RS.EOF Then
                RS.AddNew()
                RS.Fields("職員ID").Value = SyokuinID
                RS.Fields("処理年月").Value = SyoriYear * 100 + SikyuType.KeisanMonth
            End If

            RS.Fields(FieldName).Value = Value
            RS.Update()
        Finally
            RS.Close()
        End Try
    End Sub
#End Region

#Region " DataGridView Edit Control Show Methods "
    ''' <summary>
    ''' 編集コントロール表示（テキストボックス）
    ''' </summary>
    ''' <param name="sender">入力文字の制限等</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridSyouyo_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles gridSyouyo.EditingControlShowing
        Dim gr As DataGridView = CType(sender, DataGridView)
        Dim dgvTxb As DataGridViewTextBoxEditingControl
        Dim childIndex As Integer

        ' The grid reuses its editing TextBox between cells, so the KeyPress handler is removed
        ' each time and added back only for kintai columns. Without the removal it would be
        ' attached once more on every edit.
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            dgvTxb = CType(e.Control, DataGridViewTextBoxEditingControl)
            'KeyPressイベントハンドラがある場合、追加されないようにいったん削除する
            RemoveHandler dgvTxb.KeyPress, AddressOf ModuleDataGridViewCellKey.DataGridViewNumericWithDecimal_KeyPress
            childIndex = gr.CurrentCell.ColumnIndex
            If childIndex >= enumGrid.FixedMax AndAlso childIndex <= gr.Columns.Count - 1 Then
                'KeyPressイベントハンドラを追加する
                AddHandler dgvTxb.KeyPress, AddressOf ModuleDataGridViewCellKey.DataGridViewNumericWithDecimal_KeyPress
            End If
        End If
    End Sub
#End Region

#Region " 職員変更処理 "
    ''' <summary>
    ''' Has no Handles clause. When called, it reloads the grid with both combo filters and no name
    ''' filter.
    ''' </summary>
    Private Sub ComboBoxKinmukeitai_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Syozoku As ModuleComboListBox.ComboItem = Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex)
        Dim Haizoku As ModuleComboListBox.ComboItem = Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex)
        SetGridSyouyo(Syozoku, Haizoku)
    End Sub
#End Region

#Region " XML ファイルの作成と起動"
    Private Sub ButtonListPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLisyPrint.Click
        Dim select_Syozoku As ModuleComboListBox.ComboItem = Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex)
        Dim select_Haizoku As ModuleComboListBox.ComboItem = Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex)
        Dim printSelect As FormSyoyo_JoukinPrint.enumPrintSelect = FormSyoyo_JoukinPrint.enumPrintSelect.None
        Dim dlg As New FormSyoyo_JoukinPrint
        dlg.FormSelect = FormSyoyo_JoukinPrint.enumFormSelect.Print
        dlg.StartPosition = FormStartPosition.CenterParent
        ' Cancel ends the click here; any other result goes on with dlg.PrintSelect.
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
            Return
        End If
        printSelect = dlg.PrintSelect
        Me.Cursor = Cursors.WaitCursor      ' カーソル待機
        Try
            ' Uses the current combo filters and no name filter, so a search-form filter on screen
            ' does not limit the print.
            Dim RST As ADODB.Recordset = CreateSyouyoSQL(select_Syozoku, select_Haizoku, "")
            Try
                ' PrintList_XLSPrint shows a modal preview, and the recordset stays open until it
                ' returns.
                If Not RST.EOF Then
                    PrintList_XLSPrint(RST, printSelect)
                Else
                    Me.Cursor = Cursors.Default      ' カーソル元に戻す
                    MessageBox.Show(Me, "印刷可能なデータはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Finally
                RST.Close()
            End Try
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Writes one row per employee into the Excel template, starting a new page when 所属名 changes or
    ''' the page is full, then shows the result in a preview window.
    ''' </summary>
    Private Sub PrintList_XLSPrint(ByVal RS As ADODB.Recordset, ByVal printSelect As FormSyoyo_JoukinPrint.enumPrintSelect)
        Dim Row As Integer = 0
        Dim PageCount As Integer = 1

        Dim SyozokuName As String = ""
        Const gyo As Integer = 0
        SyozokuName = ""

        ' Rows per page are 69 for Yousiki_2 and 67 otherwise. Row counts from 0, so with 67 the
        ' rows 0 to 66 fit on one page.
        Dim MinRow As Integer = 67
        If printSelect = FormSyoyo_JoukinPrint.enumPrintSelect.Yousiki_2 Then
            MinRow = 69
        Else
            MinRow = 67
        End If

        'エクセルレポートの作成
        XlsReport = New Xls.XlsReport
        ' The template 賞与.XLT is read from P_XLT under the application folder.
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\賞与.XLT"
        _viewerControl = New PPLib.frmPreview
        _viewerControl.WindowState = FormWindowState.Maximized
        _viewerControl.ViewerControl1.Clear()
        _viewerControl.DocumentTitle = "常勤賞与勤怠集計"

        XlsReport.Report.Start()
        XlsReport.Report.File()
        Me.Cursor = Cursors.WaitCursor      ' カーソル待機

        Try
            ' The first department name is read up front so the first record does not count as a
            ' department change.
            If RS.EOF = False Then
                SyozokuName = RS.Fields("所属名").Value.ToString
            End If
            Do Until RS.EOF
                '休業用データクリア
                Dim KyukaGoukei(2) As Double
                KyukaGoukei(enumKyukaKintai.kintai_A) = 0
                KyukaGoukei(enumKyukaKintai.Kintai_B) = 0
                KyukaGoukei(enumKyukaKintai.Kintai_C) = 0
                ' A new department ends the current page and resets Row, so each department starts
                ' on its own page with its own header.
                If SyozokuName <> RS.Fields("所属名").Value.ToString Then
                    PageCount = PageCount + 1
                    XlsReport.Page.End()
                    Row = 0
                End If
                ' Row 0 means a fresh page, which PrintList_NextPage starts and fills with the
                ' header cells.
                If Row = 0 Then '初期ﾍｯﾀﾞｰ項目作成
                    PrintList_NextPage(PageCount, RS.Fields("所属名").Value.ToString, printSelect)
                End If

                '1行作成==================================================
                If printSelect = FormSyoyo_JoukinPrint.enumPrintSelect.Yousiki_1 Then
                    XlsReport.Cell("**配属名", gyo, Row).Value = RS.Fields("配属名").Value.ToString()      '配属名
                End If

                XlsReport.Cell("**氏名", gyo, Row).Value = RS.Fields("職員氏名").Value.ToString()     '職員氏名
                XlsReport.Cell("**区分", gyo, Row).Value = ClassShare.GetSyubetuName(KinmuSyubetuArray, CInt(RS.Fields("勤務種別").Value))     '勤務種別
                Dim KintaiTotal As Double = 0
                Dim kintaiCount As Integer = 0
                Dim Keta As Integer = 0
                ' Template cells are named **勤怠0, **勤怠1, and so on in list order. kintaiCount
                ' advances for every item, including zero ones, so positions stay aligned with the
                ' template.
                For Each Kintai As ClassSyoyoShiharai.stJoukinSyouyoKintai In ClassSyoyoShiharai.JoukinSyouyoKintai
                    Dim KintaiKeta As ClassKintai.stKetaFormat = ClassKintai.SetKetaFormat(Kintai.Kintai.Keta)
                    ' Keta keeps the largest digit setting found across the items.
                    If Keta < KintaiKeta.keta Then
                        Keta = KintaiKeta.keta
                    End If

                    '計算データを取り出す
                    Dim CalcValue As Double
                    CalcValue = If(IsDBNull(RS.Fields("固定勤怠" & Kintai.KintaiNo.ToString).Value), 0, CDbl(RS.Fields("固定勤怠" & Kintai.KintaiNo.ToString).Value))

                    ' Zero values leave the cell blank.
                    If CalcValue <> 0 Then

                        XlsReport.Cell("**勤怠" & kintaiCount.ToString, gyo, Row).Attr.Format = KintaiKeta.printFormat

                        XlsReport.Cell("**勤怠" & kintaiCount.ToString, gyo, Row).Value = CalcValue
                    End If
                    KintaiTotal = KintaiTotal + CalcValue
                    kintaiCount += 1  '勤怠種類に合わせる

                    ' Only Yousiki_2 collects leave totals.
                    If printSelect = FormSyoyo_JoukinPrint.enumPrintSelect.Yousiki_2 Then
                        KyukaGoukei = SetKyukaGoukei(Kintai.KintaiNo, CalcValue, KyukaGoukei)
                    End If
                Next

                If KintaiTotal <> 0 Then
                    Dim kintaiKeta As ClassKintai.stKetaFormat = ClassKintai.SetKetaFormat(Keta)
                    '勤怠合計
                    XlsReport.Cell("**勤怠合計", gyo, Row).Attr.Format = "##0.0000"
                    XlsReport.Cell("**勤怠合計", gyo, Row).Value = KintaiTotal
                End If
                If printSelect = FormSyoyo_JoukinPrint.enumPrintSelect.Yousiki_2 Then
                    '休暇もみ込み
                    If KyukaGoukei(enumKyukaKintai.kintai_A) <> 0 Then
                        XlsReport.Cell("**休暇A", gyo, Row).Attr.Format = "##0.00"
                        XlsReport.Cell("**休暇A", gyo, Row).Value = KyukaGoukei(enumKyukaKintai.kintai_A)
                    End If
                    If KyukaGoukei(enumKyukaKintai.Kintai_B) <> 0 Then
                        XlsReport.Cell("**休暇B", gyo, Row).Attr.Format = "##0.0000"
                        XlsReport.Cell("**休暇B", gyo, Row).Value = KyukaGoukei(enumKyukaKintai.Kintai_B)
                    End If
                    If KyukaGoukei(enumKyukaKintai.Kintai_C) <> 0 Then
                        XlsReport.Cell("**休暇C", gyo, Row).Attr.Format = "##0.00"
                        XlsReport.Cell("**休暇C", gyo, Row).Value = KyukaGoukei(enumKyukaKintai.Kintai_C)
                    End If
                End If

                SyozokuName = RS.Fields("所属名").Value.ToString
                Row += 1
                ' When Row reaches MinRow the page is ended; in Yousiki_1 that happens after 67
                ' rows.
                If Row > MinRow - 1 Then
                    Row = 0
                    PageCount = PageCount + 1

                    XlsReport.Page.End()
                End If
                RS.MoveNext()
            Loop
        Finally
            Me.Cursor = Cursors.Default    ' カーソル元に戻す
        End Try

        ' The last page is ended after the loop, and then the document and its page count go to
        ' the preview.
        XlsReport.Page.End()
        XlsReport.Report.End()
        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document
        _viewerControl.ShowDialog(Me)
    End Sub

    Private Function SetKyukaGoukei(ByVal kintaiNo As Integer, ByVal value As Double, ByVal kyukaGoukei() As Double) As Double()
        ' Arrays are reference types, so goukei is the caller's array: it is updated in place and
        ' the same array is returned.
        Dim goukei() As Double = kyukaGoukei
        ' Kintai numbers outside the three groups leave the totals unchanged.
        Select Case kintaiNo
            '休暇A=>6,7
            Case ClassMonthlyInput.enumKyuyoKintaiColumn1.Tiko, ClassMonthlyInput.enumKyuyoKintaiColumn1.Souzyou
                goukei(enumKyukaKintai.kintai_A) += value
                '休暇B => 5,8,9,11,13
            Case ClassMonthlyInput.enumKyuyoKintaiColumn1.Kekkin, ClassMonthlyInput.enumKyuyoKintaiColumn1.Nenkyu,
                ClassMonthlyInput.enumKyuyoKintaiColumn1.Tokukyu, ClassMonthlyInput.enumKyuyoKintaiColumn1.Rikyuu,
                ClassMonthlyInput.enumKyuyoKintaiColumn1.SyugyouKyuusyoku
                goukei(enumKyukaKintai.Kintai_B) += value
                '休暇C => 14
            Case ClassMonthlyInput.enumKyuyoKintaiColumn1.Sitai
                goukei(enumKyukaKintai.Kintai_C) += value
        End Select

        Return goukei
    End Function

    ''' <summary>
    ''' 次のページがあると判断した場合
    ''' </summary>
    ''' <param name="PageCount">ページ数</param>
    ''' <param name="SyozokuName">所属名</param>
    ''' <returns></returns>
    ''' <remarks>ﾍｯﾀﾞｰ項目作成の関数</remarks>
    Private Function PrintList_NextPage(ByVal PageCount As Integer, _
                        ByVal SyozokuName As String, ByVal printSelect As FormSyoyo_JoukinPrint.enumPrintSelect) As ErrorNo
        ' Yousiki_1 and Yousiki_2 start their pages from different template sheets.
        If printSelect = FormSyoyo_JoukinPrint.enumPrintSelect.Yousiki_1 Then
            XlsReport.Page.Start("常勤勤怠集計表", "1")
        Else
            XlsReport.Page.Start("常勤勤怠集計表(2)", "1")
        End If
        Dim Jiki As String

        ' The Japanese era date for 1 January of SyoriYear (passed as YYYYMMDD, for example
        ' 20240101) gives the title year. For a yymmdd such as 60101, dividing by 10000 gives
        ' 6.0101, and CInt yields 6.
        Dim wareki As ModuleDateTime.stReturnWareki = ModuleDateTime.SeirekiToWarekiStructure(SyoriYear * 10000 + 101)
        Jiki = wareki.Kanji & CInt(wareki.yymmdd / 10000).ToString & "年"
        ' The season text follows the applied SikyuType, not the radio button.
        If SikyuType.SikyuType = enumSikyuType.KAKI Then
            Jiki = Jiki & "夏期"
        Else
            Jiki = Jiki & "冬期"
        End If
        XlsReport.Cell("**タイトル").Value = Jiki & " 常勤賞与勤怠入力表"

        Dim keigen As String
        If SikyuType.SikyuType = enumSikyuType.KAKI Then
            keigen = "（算定期間：１０月１日～３月３１日）"
        Else
            keigen = "（算定期間：４月１日～９月３０日）"
        End If
        XlsReport.Cell("**算定期間").Value = keigen   '算定期間

        XlsReport.Cell("**所属名").Value = SyozokuName     '所属名

        XlsReport.Cell("**印刷日").Value = "印刷日：" & String.Format("{0:yyyy-MM-dd}", Now()) '印刷日
        ' PadLeft(3) right-aligns the page number, so page 7 prints as "  7".
        XlsReport.Cell("**ページ番号").Value = "ﾍﾟｰｼﾞ番号：" & PageCount.ToString.PadLeft(3)   'ページ番号
        ' Callers ignore this error number.
        Return XlsReport.ErrorNo
    End Function
#End Region

#Region " CALENDER SYORIYEAR SET "
    ''' <summary>
    ''' 処理年情報をセットする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextBoxYear_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxYear.Enter
        Dim txt As TextBox = CType(sender, TextBox)
        ' Puts the caret after the text without selecting anything.
        txt.SelectionStart = txt.Text.Length
        txt.SelectionLength = 0
    End Sub
#End Region

#Region " gridView Selection Check "
    ''' <summary>
    ''' データグリッドビューの選択セル範囲外に移動したとき
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridSyouyo_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridSyouyo.SelectionChanged
        Dim gr As DataGridView = CType(sender, DataGridView)
        ' A move into a fixed column is redirected to the first kintai column of the same row, so
        ' only editable cells become current. For example, clicking a name moves the current cell
        ' to column 5.
        If gr.CurrentCell IsNot Nothing _
        AndAlso gr.CurrentCell.ColumnIndex < enumGrid.FixedMax Then
            gr.CurrentCell = gr(enumGrid.FixedMax, gr.CurrentCell.RowIndex)
        End If

    End Sub
#End Region

#Region " Button Click Next Year "
    ''' <summary>
    ''' 処理年情報をセットする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonNextYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNextYear.Click
        Try
            ' This local hides the SyoriYear field, which only ButtonMonthChange sets. CInt throws
            ' on an empty or unparsable box; the message is shown and the text stays unchanged.
            Dim SyoriYear As Integer = CInt(TextBoxYear.Text)
            SyoriYear = SyoriYear + 1
            ' PadLeft(4) adds leading spaces only to years below 1000.
            TextBoxYear.Text = SyoriYear.ToString.PadLeft(4)
        Catch ex As Exception
            MessageBox.Show(Me, "処理年を変更できませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region " Button Click Before Year "
    ''' <summary>
    ''' 処理年情報をセットする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonBeforeYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBeforeYear.Click
        Try
            ' Works like ButtonNextYear_Click but one year back; only the text changes, for
            ' example 2024 becomes 2023.
            Dim SyoriYear As Integer = CInt(TextBoxYear.Text)
            SyoriYear = SyoriYear - 1
            TextBoxYear.Text = SyoriYear.ToString.PadLeft(4)
        Catch ex As Exception
            MessageBox.Show(Me, "処理年を変更できませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " CSV EXPORT "
    ''' <summary>
    ''' CSV EXPORT
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCsv.Click
        Dim Syozoku As ModuleComboListBox.ComboItem = Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex)
        Dim Haizoku As ModuleComboListBox.ComboItem = Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex)

        Dim saveDialog As Windows.Forms.SaveFileDialog = New Windows.Forms.SaveFileDialog()
        Dim RS As ADODB.Recordset
        Dim xs As ClassCsvXslt

        Dim Sikyu As String

        ' The recordset is opened before the dialog so that an empty result is reported without
        ' asking for a file. It is closed in Finally on every path.
        RS = CreateSyouyoSQL(Syozoku, Haizoku, "")
        Try
            If Not RS.EOF Then
                saveDialog.Filter = "ＣＳＶ(カンマ区切り)(*.csv)|*.csv"
                ' The default file name follows the applied year and season, for example 常勤賞与勤怠集計表
                ' 2024年夏期賞与.
                If SikyuType.SikyuType = enumSikyuType.KAKI Then
                    Sikyu = SyoriYear & "年夏期賞与"
                Else
                    Sikyu = SyoriYear & "年冬期賞与"
                End If
                saveDialog.FileName = "常勤賞与勤怠集計表 " & Sikyu
                If saveDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                    Me.Cursor = Cursors.WaitCursor      ' カーソル待機
                    Try
                        ' XmlExport writes SyoyoJoukin.xml, the XML name given to ClassCsvXslt, so
                        ' it must run before CsvExport.
                        xs = New ClassCsvXslt("SyoyoJoukin.xslt", "SyoyoJoukin.xml", saveDialog.FileName)
                        Call XmlExport(RS)
                        xs.CsvExport()
                        Me.Cursor = Cursors.Default      ' カーソル矢印に戻す
                        MessageBox.Show(Me, "ＣＳＶデータを作成しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Catch ex As Exception
                        Me.Cursor = Cursors.Default      ' カーソル矢印に戻す
                        MessageBox.Show(Me, "ＣＳＶデータの作成に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            Else
                Me.Cursor = Cursors.Default      ' カーソル矢印に戻す
                MessageBox.Show(Me, "ＣＳＶ出力するデータはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Finally
            RS.Close()
        End Try
    End Sub

    ''' <summary>
    ''' 賞与の印刷ファイル（エクセル型式）、フォーマットの新規作成と書込（対象者、計算処理月数 = 複数）
    ''' </summary>
    ''' <param name="RS">レコードセット</param>
    ''' <remarks></remarks>
    Private Sub XmlExport(ByVal RS As ADODB.Recordset)

        ' Builds the export table with two title rows and a text header row, then one row per
        ' employee holding the same figures as the printed list. The table is written as XML into
        ' a folder under the temp path.
        Dim xmlSchema As System.Data.DataSet
        Dim titleRow As System.Data.DataRow
        Dim titleRow2 As System.Data.DataRow
        Dim insatu As System.Data.DataTable = Nothing
        Dim yearRow As System.Data.DataRow = Nothing

        Dim XMLFileName As String
        Dim PathwayName As String


        xmlSchema = IniDataSet()      'XMLファイルのSCHEMA取得

        insatu = xmlSchema.Tables("PersonalData")

        With insatu
            titleRow = .NewRow

            '年度計算処理
            Dim JikiName As String

            ' Uses the same era-year calculation as PrintList_NextPage.
            Dim wareki As ModuleDateTime.stReturnWareki = ModuleDateTime.SeirekiToWarekiStructure(SyoriYear * 10000 + 101)
            Dim gengou As String = wareki.Kanji
            Dim year As Integer = CInt(wareki.yymmdd / 10000)
            ' 2012/3/5 Interop化に伴う時代計算方法変更
            JikiName = gengou & CInt(year).ToString & "年"
            If SikyuType.SikyuType = enumSikyuType.KAKI Then
                JikiName = JikiName & "夏期"
            Else
                JikiName = JikiName & "冬期"
            End If
            ' The title rows carry their text in the 職員ID column only.
            titleRow("職員ID") = JikiName & " 常勤職員勤怠入力表"
            .Rows.Add(titleRow)
            titleRow2 = .NewRow
            Dim keigen As String
            If SikyuType.SikyuType = enumSikyuType.KAKI Then
                keigen = "夏期賞与勤怠算定期間（１０月１日～３月３１日）"
            Else
                keigen = "冬期賞与勤怠算定期間（４月１日～９月３０日）"
            End If
            titleRow2("職員ID") = keigen
            .Rows.Add(titleRow2)

            Dim RF As System.Data.DataRow
            RF = .NewRow

            ' The header row repeats each column name as its value. The kintai columns are named
            ' by KintaiName, matching IniDataSet.
            RF("職員ID") = "職員ID"
            RF("所属名") = "所属名"
            RF("配属名") = "配属名"
            RF("氏名") = "氏名"
            For Each Kintai As ClassSyoyoShiharai.stJoukinSyouyoKintai In ClassSyoyoShiharai.JoukinSyouyoKintai
                RF(Kintai.Kintai.KintaiName) = Kintai.Kintai.KintaiName
            Next
            RF("合計") = "合計"
            RF("29条4/14") = "29条4/14"
            RF("無休計") = "無休計"
            RF("欠勤計") = "欠勤計"
            .Rows.Add(RF)
        End With

        Do Until RS.EOF
            '休業用データクリア
            Dim KyukaGoukei(2) As Double
            KyukaGoukei(enumKyukaKintai.kintai_A) = 0
            KyukaGoukei(enumKyukaKintai.Kintai_B) = 0
            KyukaGoukei(enumKyukaKintai.Kintai_C) = 0

            yearRow = insatu.NewRow

            yearRow("職員ID") = RS.Fields("LINK_職員マスター.職員ID").Value.ToString()
            yearRow("所属名") = RS.Fields("所属名").Value.ToString()
            yearRow("配属名") = RS.Fields("配属名").Value.ToString()
            yearRow("氏名") = RS.Fields("職員氏名").Value.ToString()

            ' Work types 0 to 2 are looked up by index in KinmuSyubetuArray; any other value
            ' leaves 区分 empty.
            Select Case CInt(RS.Fields("勤務種別").Value)
                Case 0
                    yearRow("区分") = KinmuSyubetuArray(0).Name
                Case 1
                    yearRow("区分") = KinmuSyubetuArray(1).Name
                Case 2
                    yearRow("区分") = KinmuSyubetuArray(2).Name
                Case Else
                    yearRow("区分") = ""
            End Select
            Dim KintaiTotal As Double = 0
            For Each Kintai As ClassSyoyoShiharai.stJoukinSyouyoKintai In ClassSyoyoShiharai.JoukinSyouyoKintai
                Dim KintaiKeta As ClassKintai.stKetaFormat = ClassKintai.SetKetaFormat(Kintai.Kintai.Keta)

                '計算データを取り出す
                Dim CalcValue As Double
                CalcValue = If(IsDBNull(RS.Fields("固定勤怠" & Kintai.KintaiNo.ToString).Value), 0, CDbl(RS.Fields("固定勤怠" & Kintai.KintaiNo.ToString).Value))

                If CalcValue <> 0 Then
                    ' Values are written as text formatted with the item's digit setting, and
                    ' zeros become empty strings.
                    yearRow(Kintai.Kintai.KintaiName) = String.Format(KintaiKeta.ketaFormat, CalcValue)
                Else
                    yearRow(Kintai.Kintai.KintaiName) = ""
                End If
                KintaiTotal = KintaiTotal + CalcValue

                ' Unlike the print, leave totals are collected for every export.
                KyukaGoukei = SetKyukaGoukei(Kintai.KintaiNo, CalcValue, KyukaGoukei)

            Next
            If KintaiTotal <> 0 Then
                yearRow("合計") = String.Format("{0:##0.0000}", KintaiTotal)
            Else
                yearRow("合計") = ""
            End If
            ' Total A goes to 29条4/14, B to 無休計 and C to 欠勤計, each left empty when zero.
            If KyukaGoukei(enumKyukaKintai.kintai_A) <> 0 Then
                yearRow("29条4/14") = String.Format("{0:##0.00}", KyukaGoukei(enumKyukaKintai.kintai_A))
            Else
                yearRow("29条4/14") = ""
            End If
            If KyukaGoukei(enumKyukaKintai.Kintai_B) <> 0 Then
                yearRow("無休計") = String.Format("{0:##0.0000}", KyukaGoukei(enumKyukaKintai.Kintai_B))
            Else
                yearRow("無休計") = ""
            End If
            If KyukaGoukei(enumKyukaKintai.Kintai_C) <> 0 Then
                yearRow("欠勤計") = String.Format("{0:##0.00}", KyukaGoukei(enumKyukaKintai.Kintai_C))
            Else
                yearRow("欠勤計") = ""
            End If
            insatu.Rows.Add(yearRow)
            RS.MoveNext()
        Loop

        '「SyoyoJoukin.xml」でADOのRSの内容をセーブする
        PathwayName = System.IO.Path.GetTempPath & My.Application.Info.AssemblyName
        If System.IO.Directory.Exists(PathwayName) = False Then
            System.IO.Directory.CreateDirectory(PathwayName)
        End If
        XMLFileName = PathwayName & "\SyoyoJoukin.xml"
        xmlSchema.WriteXml(XMLFileName)

    End Sub

    ''' <summary>
    ''' 賞与支給計算表（エクセル型式）
    ''' </summary>
    ''' <returns>データセットを戻す</returns>
    ''' <remarks>フォーマットの作成（対象人数 = 複数）</remarks>
    Private Function IniDataSet() As System.Data.DataSet

        ' Every column is a string, and the kintai columns follow list order between 区分 and the
        ' four total columns. Two items with the same KintaiName would make Columns.Add throw.
        Dim xmlSchema As System.Data.DataSet
        xmlSchema = New System.Data.DataSet("Syoyojoukin")
        Dim personalTable As System.Data.DataTable  'PersonalData

        personalTable = xmlSchema.Tables.Add("PersonalData")
        personalTable.Columns.Add("職員ID", GetType(String))
        personalTable.Columns.Add("所属名", GetType(String))
        personalTable.Columns.Add("配属名", GetType(String))
        personalTable.Columns.Add("氏名", GetType(String))
        personalTable.Columns.Add("区分", GetType(String))
        For Each Kintai As ClassSyoyoShiharai.stJoukinSyouyoKintai In ClassSyoyoShiharai.JoukinSyouyoKintai
            personalTable.Columns.Add(Kintai.Kintai.KintaiName, GetType(String))
        Next
        personalTable.Columns.Add("合計", GetType(String))
        personalTable.Columns.Add("29条4/14", GetType(String))
        personalTable.Columns.Add("無休計", GetType(String))
        personalTable.Columns.Add("欠勤計", GetType(String))

        Return xmlSchema

    End Function

#End Region

#Region " フォーカスが入ったときにカラーを変える("
    ''' <summary>
    ''' フォーカスが入ったときにカラーを変える("
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridSyouyo_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSyouyo.CellEnter
        ' The radio choice is compared below with the applied SikyuType.
        Dim selectType As stSikyuType
        If RadioButtonKaki.Checked Then
            selectType = ArraySikyuType(enumSikyuType.KAKI - 1)
        Else
            selectType = ArraySikyuType(enumSikyuType.TOUKI - 1)
        End If

        ' Non-numeric year text counts as 0, so it always differs from SyoriYear.
        Dim yearOfCalendar As Integer = If(IsNumeric(TextBoxYear.Text), CInt(TextBoxYear.Text), 0)
        ' If the year box or season radio differs from what is applied, the user is asked what to
        ' do. Yes restores only the year text and leaves the radio as it is. No moves focus to
        ' ButtonMonthChange and skips the highlight.
        If SyoriYear <> yearOfCalendar OrElse SikyuType.SikyuType <> selectType.SikyuType Then
            If MessageBox.Show(Me, "処理年は変更されています。変更するには年変更をクリックしてください。" & vbCrLf & _
                               "処理年を元に戻しますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                               MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                TextBoxYear.Text = SyoriYear.ToString.PadLeft(4)
            Else
                ButtonMonthChange.Focus()
                Exit Sub
            End If
        End If
        Dim gr As DataGridView = CType(sender, DataGridView)
        ' The highlight is set on the cell's own style, and gridSyouyo_CellLeave clears it.
        gr.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = ModuleControlColor.CellSelectionBackColor
        gr.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = ModuleControlColor.CellSelectionForeColor
        ' The IME is disabled for number entry.
        gr.ImeMode = ImeMode.Disable
    End Sub
#End Region

#Region " フォーカスが入ったときにカラーを変える("
    ''' <summary>
    ''' フォーカスが入ったときにカラーを変える("
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridSyouyo_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSyouyo.CellLeave
        Dim gr As DataGridView = CType(sender, DataGridView)
        ' Color.Empty removes the cell's own colour so the column default shows again.
        gr.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.Empty
        gr.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.Empty
    End Sub
#End Region

#Region " FOUCUSED WHEN SHOWN"
    ''' <summary>
    ''' フォーカスをgridSyouyo に当てる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FormSyoyo_Hijoukin_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        ' Focus is set on Shown because a control can take focus only once the form is visible.
        gridSyouyo.Focus()
    End Sub
#End Region

#Region " CALENDER SYORIYEAR CHECK LEAVE PROCESS "
    ''' <summary>
    ''' 入力された値を言語環境の日付データとする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextBoxYear_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxYear.Leave
        Try
            Dim SyoriYear As Integer = CInt(TextBoxYear.Text)
            ' Tidies the text only; the year is applied by ButtonMonthChange.
            TextBoxYear.Text = SyoriYear.ToString.PadLeft(4)
        Catch ex As Exception
            MessageBox.Show(Me, "処理年を変更できませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " CALENDER TOUKI KAKI CHANGE "
    ''' <summary>
    ''' 冬期夏期を変更するメッセージ  
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonMonthChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMonthChange.Click

        ' Non-numeric text is refused, and focus goes back to the year box.
        If IsNumeric(TextBoxYear.Text) = True Then
            Dim intYear As Integer = CInt(TextBoxYear.Text)
            Dim kikan As String
            Dim selectType As stSikyuType
            If RadioButtonKaki.Checked Then
                selectType = ArraySikyuType(enumSikyuType.KAKI - 1)
            Else
                selectType = ArraySikyuType(enumSikyuType.TOUKI - 1)
            End If
            If selectType.SikyuType = enumSikyuType.KAKI Then
                kikan = "夏期"
            Else
                kikan = "冬期"
            End If
            Dim msg As String = "賞与を" & intYear.ToString & "年" & kikan & "に変更してもよろしいですか？"
            If MessageBox.Show(Me, msg, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Only here are SyoriYear and SikyuType changed. The reload then runs
                ' SetSyoyoGetuji for the new month; for example, 2025 winter creates missing
                ' 202512 rows from 202504–202509.
                SyoriYear = intYear
                SikyuType = selectType
                If selectType.SikyuType = enumSikyuType.KAKI Then
                    LabelKikan.Text = "10月 1日～ 3月31日"
                Else
                    LabelKikan.Text = "4月 1日～ 9月30日"
                End If
                Dim Syozoku As ModuleComboListBox.ComboItem = Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex)
                Dim Haizoku As ModuleComboListBox.ComboItem = Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex)
                SetGridSyouyo(Syozoku, Haizoku)
            End If
        Else
            MessageBox.Show(Me, "処理年を確認してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBoxYear.Focus()
        End If

    End Sub
#End Region

#Region " TEXTBX SYORIYEAR NUMERIC ONLY "
    ''' <summary>
    ''' 数字だけを入力できるようにする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextBoxYear_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxYear.KeyPress
        ' Keys that ClassShare.IsKeyNumeric rejects are dropped.
        If ClassShare.IsKeyNumeric(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub
#End Region

#Region " RowPostPaint "
    ''' <summary>
    ''' (例外詳細設定 2 を使用)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridSyouyo_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles gridSyouyo.RowPostPaint
        ' Drawing after each row is painted is left to ClassDataGridViewRow.RowSelectDraw.
        ClassDataGridViewRow.RowSelectDraw(sender, e)
    End Sub
#End Region


#Region " クローズ時のサーチフォーム "
    ''' <summary>
    ''' Form Search
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FormSyoyo_Joukin_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closes the search form through ModuleSearch when this form closes.
        ModuleSearch.FormSearch_Close()

    End Sub
#End Region

#Region " Button Search Form "
    ''' <summary>
    ''' 検索画面起動 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        ' Only one search form is used. An existing one is activated; otherwise a new MDI sibling
        ' is created and given this form's handle as RecvHandle.
        Dim SearchForm As Form = ModuleSearch.FormFindSearch()
        If SearchForm Is Nothing Then
            SearchForm = New FormSyokuin_Search
            SearchForm.MdiParent = Me.MdiParent
            CType(SearchForm, FormSyokuin_Search).RecvHandle = Me.Handle
            SearchForm.Show()
        Else
            SearchForm.Activate()
        End If
    End Sub
#End Region

End Class
