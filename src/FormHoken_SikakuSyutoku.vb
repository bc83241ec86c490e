''' <summary>
''' Lists staff whose qualification acquisition date falls between StartDate and EndDate, lets the
''' user edit some of their values in gridSyutoku, and prints the chosen ones onto a spreadsheet
''' template, four people per sheet. Load builds the period title, fills the two filter combos and
''' then fills the grid through CreateSQLSyutoku in GridMode. Each edit to the print flag,
''' acquisition kind, the two monthly pay columns or the dependant column is written straight back
''' to R_社会保険_資格 by gridSyutoku_CellValueChanged through SaveShikaku. Printing relies on those saved
''' flags, because ButtonPrint_Click queries again in PrintMode, keeping only rows whose 印刷フラグ is
''' non-zero, and hands that recordset to PrintSikakuSyutoku. StartDate and EndDate must be set
''' before the form loads, since the title and every query read them.
''' </summary>
Public Class FormHoken_SikakuSyutoku
    '資格取得届
    'グリッド用
    Private Enum enumGrid
        ''' <summary>
        ''' Each member is a grid column index, so the order here must match the column order of
        ''' gridSyutoku. SetGridColumn reaches the acquisition kind column with the literal 5, which
        ''' is SyutokuKubun in this order.
        ''' </summary>
        Print = 0       '印刷選択
        SyokuinID       '職員ID
        SyokuinName     '職員名
        SeinenGappi     '生年月日
        Seibetu         '性別
        SyutokuKubun    '取得区分
        SeiriNo         '整理番号
        KisoNenkinNo    '基礎年金番号
        SyutokuNenGappi '資格取得年月日
        KenpoGetugaku   '標準報酬月額（健康保険）
        KenpoTani       '単位
        NenkinGetugaku  '標準報酬月額（厚生年金）
        NenkinTani      '単位
        Fuyo            '被扶養者
        Furigana        'フリガナ
    End Enum
    'リスト用
    Private Enum enumListMode
        ''' <summary>
        ''' GridMode returns every row in the period that matches the filters. PrintMode adds the
        ''' condition that 印刷フラグ is non-zero.
        ''' </summary>
        GridMode        'テーブル
        PrintMode       '印刷
    End Enum
    '資格取得処理の期間
    Private _startDate As Integer
    ''' <summary>
    ''' Both bounds are integers. Load passes them to SeirekiToWarekiStructure, and CreateSQLSyutoku
    ''' compares them, inclusively, with 資格取得年月日. Elsewhere in this file the same conversion
    ''' receives year * 10000 + month * 100 + day, so the bounds are expected in that form.
    ''' </summary>
    Property StartDate() As Integer
        Set(ByVal value As Integer)
            _startDate = value
        End Set
        Get
            Return _startDate
        End Get
    End Property
    Private _endDate As Integer
    ''' <summary>
    ''' The upper bound of the period, included in the range like the lower one.
    ''' </summary>
    Property EndDate() As Integer
        Set(ByVal value As Integer)
            _endDate = value
        End Set
        Get
            Return _endDate
        End Get
    End Property

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub
    '
    Private Sub FormHoken_SikakuSyutoku_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        'FormMainMenuにMDIの終了を伝える
        Dim frmMainMenu As Form
        ' The WM_USER_SYAHO_MENU message, with both parameters zero, goes to FormMainMenu's window
        ' handle only when that form is found. Otherwise nothing is sent.
        frmMainMenu = ClassShare.FindForm(FormMainMenu)
        If frmMainMenu IsNot Nothing Then
            SendMessage(frmMainMenu.Handle, WM_USER_SYAHO_MENU, 0, 0)
        End If
    End Sub
    '
    'グリッドコントロール
    '
    Private Sub SetGridColumn()
        ' Builds a two-column table of display text and integer value, so the acquisition kind
        ' combo column shows 新１ for a stored 1 and 再２ for a stored 2.
        Dim objTable As DataTable
        objTable = New DataTable
        objTable.Columns.Add("Display", GetType(String))
        objTable.Columns.Add("Value", GetType(Integer))

        objTable.Rows.Add("新１", 1)
        objTable.Rows.Add("再２", 2)

        Dim DgvColStatus As DataGridViewComboBoxColumn
        DgvColStatus = New DataGridViewComboBoxColumn
        ' Column 5 is enumGrid.SyutokuKubun. Because the variable is assigned the grid's existing
        ' column, the settings below change the designer's column rather than a new one.
        DgvColStatus = gridSyutoku.Columns.Item(5)

        DgvColStatus.DataSource = objTable
        DgvColStatus.ValueMember = "Value"
        DgvColStatus.DisplayMember = "Display"
    End Sub

    Private Sub InitializeMergeCells()

        'フォームの幅を変更するとセル幅も変わるのでセルのマージ処理は必要なし。
    End Sub

    Private Sub FormHoken_SikakuSyutoku_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim templateFileName As String

        Me.Cursor = Cursors.WaitCursor
        ' The designer size becomes the minimum size before the form is resized to the MDI client
        ' area, so the user cannot shrink it below its layout.
        Me.MinimumSize = Me.Size
        Me.Size = ClassShare.MDIChientSize(Me)
        LabelSanteiCount.Text = ""

        Dim stWareki As ModuleDateTime.stReturnWareki

        'タイトルを表示
        stWareki = ModuleDateTime.SeirekiToWarekiStructure(_startDate)
        ' Each part of yymmdd is taken out with division and Mod. CInt rounds, but the dropped
        ' fraction is at most 0.1231 for the year and 0.31 for the month, so rounding equals
        ' truncation. For example, 310401 gives 31, 4 and 1, each padded with a space to two
        ' characters, producing 31年 4月 1日 after the era text.
        templateFileName = stWareki.Kanji & CInt(stWareki.yymmdd / 10000).ToString.PadLeft(2) _
        & "年" & (CInt(stWareki.yymmdd / 100) Mod 100).ToString.PadLeft(2) & "月" _
        & (stWareki.yymmdd Mod 100).ToString.PadLeft(2) & "日"

        templateFileName &= "～"
        stWareki = ModuleDateTime.SeirekiToWarekiStructure(_endDate)
        templateFileName = templateFileName & stWareki.Kanji & CInt(stWareki.yymmdd / 10000).ToString.PadLeft(2) _
        & "年" & (CInt(stWareki.yymmdd / 100) Mod 100).ToString.PadLeft(2) & "月" _
        & (stWareki.yymmdd Mod 100).ToString.PadLeft(2) & "日"
        LabelSanteiStart.Text = templateFileName

        ' DoubleBuffered is not public on DataGridView, so it is switched on through reflection to
        ' cut flicker while the grid repaints.
        Dim t As Type = GetType(DataGridView)
        Dim p As System.Reflection.PropertyInfo = t.GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
        p.SetValue(gridSyutoku, True, Nothing)

        Try
            SetGridColumn()

            'デフォルトコンボボックス
            RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
            SetComboSyozoku()
            SetComboHaizoku()

            AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
            Dim itemSyozoku As ModuleComboListBox.ComboItem
            Dim itemHaizoku As ModuleComboListBox.ComboItem
            ' After its fill method, each combo holds at least its leading "all" item with Data -1
            ' and sits at index 0. The first grid load therefore shows every row in the period.
            itemSyozoku = ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex)
            itemHaizoku = ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex)

            SetGridSyutoku(itemSyozoku, itemHaizoku)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' 資格取得データ
    ''' </summary>
    Private Function CreateSQLSyutoku(ByVal Bumon As ModuleComboListBox.ComboItem, ByVal Haizoku As ModuleComboListBox.ComboItem, ByVal ListMode As enumListMode) As ADODB.Recordset
        ' Builds and opens one SELECT over R_社会保険_資格, joined to M_職員 and the two master link
        ' tables, limited to the StartDate–EndDate range. The recordset is returned still open,
        ' and the caller must close it.
        Dim recData As ADODB.Recordset
        Dim objList As ArrayList
        objList = New ArrayList()
        ' A Data value of -1, the leading "all" entry, adds no condition. Any other selection
        ' filters by its Text, with single quotes doubled so a name that contains ' stays one
        ' literal.
        If Bumon.Data >= 0 Then
            objList.Add("R_社会保険_資格.所属名 = '" & Replace(Bumon.Text, "'", "''") & "'")
        End If
        If Haizoku.Data >= 0 Then
            objList.Add("R_社会保険_資格.配属名 = '" & Replace(Haizoku.Text, "'", "''") & "'")
        End If
        If ListMode = enumListMode.PrintMode Then
            objList.Add("R_社会保険_資格.印刷フラグ <> 0")
        End If

        Dim SQL As System.Text.StringBuilder
        SQL = New System.Text.StringBuilder

        SQL.AppendLine("SELECT")
        SQL.AppendLine("  R_社会保険_資格.職員ID,")
        SQL.AppendLine("  R_社会保険_資格.印刷フラグ,")
        SQL.AppendLine("  R_社会保険_資格.職員氏名,")
        SQL.AppendLine("  R_社会保険_資格.ﾌﾘｶﾞﾅ,")
        SQL.AppendLine("  R_社会保険_資格.性別,")
        SQL.AppendLine("  R_社会保険_資格.生年月日,")
        SQL.AppendLine("  R_社会保険_資格.郵便番号,")
        SQL.AppendLine("  R_社会保険_資格.住所1,")
        SQL.AppendLine("  R_社会保険_資格.住所2,")
        SQL.AppendLine("  R_社会保険_資格.取得区分,")
        SQL.AppendLine("  R_社会保険_資格.扶養者有無,")
        SQL.AppendLine("  M_職員.被保険者整理番号,")
        SQL.AppendLine("  M_職員.基礎年金番号,")
        SQL.AppendLine("  M_職員.資格取得年月日,")
        ' A monthly pay saved on this screen comes first. Without one, each subquery is used as a
        ' single value, so more than one R_社会保険_確定 row for a staff ID makes the query fail. A
        ' staff member with no row gets Null, and the pay cell stays empty.
        SQL.AppendLine("  IIf(IsNull(R_社会保険_資格.標準報酬月額（健保）), (")
        SQL.AppendLine("    SELECT")
        SQL.AppendLine("      決定報酬月額（健保）")
        SQL.AppendLine("    FROM")
        SQL.AppendLine("      R_社会保険_確定")
        SQL.AppendLine("    WHERE")
        SQL.AppendLine("      職員ID = M_職員.職員ID")
        SQL.AppendLine("  ), R_社会保険_資格.標準報酬月額（健保）) AS 標準報酬月額（健保）,")
        SQL.AppendLine("  IIf(IsNull(R_社会保険_資格.標準報酬月額（厚年）), (")
        SQL.AppendLine("    SELECT")
        SQL.AppendLine("      決定報酬月額（厚年）")
        SQL.AppendLine("    FROM")
        SQL.AppendLine("      R_社会保険_確定")
        SQL.AppendLine("    WHERE")
        SQL.AppendLine("      職員ID = M_職員.職員ID")
        SQL.AppendLine("  ), R_社会保険_資格.標準報酬月額（厚年）) AS 標準報酬月額（厚年）")
        SQL.AppendLine("FROM")
        ' Each join sits in its own parentheses. The LEFT JOINs keep a 資格 row even when the staff,
        ' 所属 or 配属 master has no match; such a row gets Null in the joined columns, including the
        ' sort keys.
        SQL.AppendLine("  (((R_社会保険_資格")
        SQL.AppendLine("  LEFT JOIN M_職員 ON R_社会保険_資格.職員ID = M_職員.職員ID)")
        SQL.AppendLine("  LEFT JOIN LINK_所属マスター ON R_社会保険_資格.所属名 = LINK_所属マスター.所属名)")
        SQL.AppendLine("  LEFT JOIN LINK_配属マスター ON R_社会保険_資格.配属名 = LINK_配属マスター.配属名)")
        SQL.AppendLine("WHERE")
        ' Both bounds are inclusive and written in as plain integers, so a row dated exactly
        ' EndDate is listed.
        SQL.AppendLine("  R_社会保険_資格.資格取得年月日 >= " & Me.StartDate.ToString & _
                                    " AND R_社会保険_資格.資格取得年月日 <= " & Me.EndDate.ToString)
        ' Each collected condition is appended with its own AND after the date range. With no
        ' conditions, the WHERE holds only the range.
        If (objList.Count > 0) Then
            For i As Integer = 0 To objList.Count - 1
                SQL.AppendLine("AND " & CStr(objList(i)))
            Next
        End If
        ' Rows are ordered by the same master IDs that order the combo lists, then by furigana
        ' within each group.
        SQL.AppendLine("ORDER BY")
        SQL.AppendLine("  LINK_所属マスター.所属ID,")
        SQL.AppendLine("  LINK_配属マスター.配属ID,")
        SQL.AppendLine("  R_社会保険_資格.ﾌﾘｶﾞﾅ")

        recData = New ADODB.Recordset
        recData.Open(SQL.ToString, DB)

        Return recData
    End Function
    ''' <summary>
    ''' 表示を行う
    ''' </summary>
    Private Sub SetGridSyutoku(ByVal Syozoku As ModuleComboListBox.ComboItem, ByVal Haizoku As ModuleComboListBox.ComboItem)
        ' Redraw is off for the whole reload. The Finally block turns it back on and closes the
        ' recordset, so both happen even on the early return for an empty result or on an
        ' exception in the loop.
        ModuleMessages.SetRedraw(gridSyutoku.Handle, 0)
        Dim recRead As ADODB.Recordset = Nothing
        Try
            ' This runs only from Load, before the form is visible, so
            ' gridSyutoku_CellValueChanged returns early and nothing is saved back while rows are
            ' added.
            gridSyutoku.Rows.Clear()
            'データサーチ
            recRead = CreateSQLSyutoku(Syozoku, Haizoku, enumListMode.GridMode)
            If recRead.EOF = True Then
                Return
            End If
            Dim rowData As DataGridViewRow
            rowData = Nothing
            Do Until recRead.EOF
                rowData = New DataGridViewRow
                rowData.CreateCells(gridSyutoku)
                ' CBool turns any non-zero flag into a ticked check box.
                rowData.Cells(enumGrid.Print).Value = CBool(recRead.Fields("印刷フラグ").Value)                             '印刷
                rowData.Cells(enumGrid.SyokuinID).Value = CInt(recRead.Fields("職員ID").Value)                              '職員ＩＤ
                rowData.Cells(enumGrid.SyokuinName).Value = recRead.Fields("職員氏名").Value.ToString                           '職員氏名
                ' The birth and acquisition dates are set only when they convert, and the cell
                ' stays empty otherwise. The birth date is kept as a Date and the acquisition date
                ' as the stored integer; gridSyutoku_CellFormatting turns both into era text only
                ' for display.
                If IsDate(recRead.Fields("生年月日").Value) Then
                    rowData.Cells(enumGrid.SeinenGappi).Value = CDate(recRead.Fields("生年月日").Value)    '生年月日
                End If
                rowData.Cells(enumGrid.Seibetu).Value = CInt(recRead.Fields("性別").Value)                                  '性別
                rowData.Cells(enumGrid.SyutokuKubun).Value = CInt(recRead.Fields("取得区分").Value)                         '取得区分
                rowData.Cells(enumGrid.SeiriNo).Value = recRead.Fields("被保険者整理番号").Value.ToString                     '整理番号
                rowData.Cells(enumGrid.KisoNenkinNo).Value = recRead.Fields("基礎年金番号").Value.ToString                    '基礎年金番号
                If IsNumeric(recRead.Fields("資格取得年月日").Value) Then
                    rowData.Cells(enumGrid.SyutokuNenGappi).Value = CInt(recRead.Fields("資格取得年月日").Value) '年月日（和暦）
                End If
                If IsNumeric(recRead.Fields("標準報酬月額（健保）").Value) Then
                    ' Pay is shown in thousands, so 280000 becomes 280. CInt rounds half to even,
                    ' so 280500 also shows 280. CellValueChanged multiplies by 1000 when saving,
                    ' so an edit stores whole thousands only.
                    rowData.Cells(enumGrid.KenpoGetugaku).Value = CInt(CInt(recRead.Fields("標準報酬月額（健保）").Value) / 1000)
                End If
                If IsNumeric(recRead.Fields("標準報酬月額（厚年）").Value) Then
                    rowData.Cells(enumGrid.NenkinGetugaku).Value = CInt(CInt(recRead.Fields("標準報酬月額（厚年）").Value) / 1000)
                End If
                rowData.Cells(enumGrid.Fuyo).Value = CInt(recRead.Fields("扶養者有無").Value)                       '被扶養者有無
                rowData.Cells(enumGrid.Furigana).Value = recRead.Fields("ﾌﾘｶﾞﾅ").Value.ToString                 'フリガナ
                gridSyutoku.Rows.Add(rowData)
                recRead.MoveNext()
            Loop
        Finally
            ModuleMessages.SetRedraw(gridSyutoku.Handle, 1)
            gridSyutoku.Refresh()
            If recRead IsNot Nothing Then recRead.Close()
        End Try
    End Sub

    '所属および配属コンボ
    Private Sub SetComboSyozoku()
        ' The first item, すべての所属 with Data -1, is the no-filter choice that CreateSQLSyutoku
        ' recognises. The rest follow 所属ID order with the ID as Data, so the list order matches
        ' the grid's sort.
        ModuleMessages.SetRedraw(ComboBoxSyozoku.Handle, 0)
        Try
            Dim recData As ADODB.Recordset
            ComboBoxSyozoku.Items.Clear()
            ComboBoxSyozoku.Items.Add(New ModuleComboListBox.ComboItem("すべての所属", -1, ""))
            Dim SQL As System.Text.StringBuilder
            SQL = New System.Text.StringBuilder
            SQL.AppendLine("SELECT")
            SQL.AppendLine("  *")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  LINK_所属マスター")
            SQL.AppendLine("ORDER BY")
            SQL.AppendLine("  所属ID")

            recData = New ADODB.Recordset
            recData.Open(SQL.ToString, DB)
            Try
                Do Until recData.EOF
                    ComboBoxSyozoku.Items.Add(New ModuleComboListBox.ComboItem(recData.Fields("所属名").Value.ToString, _
                                                         recData.Fields("所属ID").Value, ""))
                    recData.MoveNext()
                Loop
            Finally
                recData.Close()
                recData = Nothing
            End Try
        Finally
            ModuleMessages.SetRedraw(ComboBoxSyozoku.Handle, 1)
            ComboBoxSyozoku.Refresh()
        End Try
        ' The leading item means the list is never empty, so index 0 is always selected. The
        ' drop-down shows up to 100 items at once.
        If ComboBoxSyozoku.Items.Count > 0 Then
            ComboBoxSyozoku.MaxDropDownItems = Math.Min(ComboBoxSyozoku.Items.Count, 100)
            ComboBoxSyozoku.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Works like SetComboSyozoku for 配属, but it also sets the wait cursor and resets it to Default
    ''' in Finally. When called from Load, the cursor therefore returns to normal before the grid is
    ''' filled.
    ''' </summary>
    Private Sub SetComboHaizoku()
        Me.Cursor = Cursors.WaitCursor
        '一旦ＲＥＣからクリア
        ModuleMessages.SetRedraw(ComboBoxHaizoku.Handle, 0)
        Try
            Dim recData As ADODB.Recordset
            ComboBoxHaizoku.Items.Clear()
            ComboBoxHaizoku.Items.Add(New ModuleComboListBox.ComboItem("すべての配属", -1, ""))

            Dim SQL As System.Text.StringBuilder
            SQL = New System.Text.StringBuilder
            SQL.AppendLine("SELECT")
            SQL.AppendLine("  *")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  LINK_配属マスター")
            SQL.AppendLine("ORDER BY")
            SQL.AppendLine("  配属ID")
            recData = New ADODB.Recordset
            recData.Open(SQL.ToString, DB)
            Try
                Do Until recData.EOF
                    ComboBoxHaizoku.Items.Add(New ModuleComboListBox.ComboItem( _
                         recData.Fields("配属名").Value.ToString, recData.Fields("配属ID").Value, ""))
                    recData.MoveNext()
                Loop
            Finally
                recData.Close()
            End Try
            If ComboBoxHaizoku.Items.Count > 0 Then
                ComboBoxHaizoku.SelectedIndex = 0
                ComboBoxHaizoku.MaxDropDownItems = Math.Min(ComboBoxHaizoku.Items.Count, 100)
            End If
        Finally
            ModuleMessages.SetRedraw(ComboBoxHaizoku.Handle, 1)
            ComboBoxHaizoku.Refresh()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub ComboBoxSyozoku_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSyozoku.SelectedIndexChanged

    End Sub
    Private Sub ComboBoxHaizoku_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxHaizoku.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Records which way the next click of ButtonAllSelect goes. Because it starts at True, the
    ''' first click clears every print tick.
    ''' </summary>
    Private PrintAll As Boolean = True
    '印刷全選択
    Private Sub ButtonAllSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAllSelect.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim flg As Integer
            ' True writes 0 (untick) and False writes 1 (tick) into column 0, the Print column.
            ' Each change raises gridSyutoku_CellValueChanged, which saves the flag row by row.
            If PrintAll = False Then
                flg = 1
            Else
                flg = 0
            End If
            Dim row As DataGridViewRow
            For Each row In gridSyutoku.Rows
                row.Cells(0).Value = flg
            Next
            ' Xor True flips the flag, and the caption and colour then offer the opposite action.
            ' After the first click, for example, PrintAll is False and the button reads 全選択.
            PrintAll = PrintAll Xor True
            If PrintAll Then
                ButtonAllSelect.Text = "印　刷" & vbCrLf & "全解除(&S)"
                ButtonAllSelect.BackColor = Color.Plum
            Else
                ButtonAllSelect.Text = "印　刷" & vbCrLf & "全選択(&S)"
                ButtonAllSelect.BackColor = Color.Aquamarine
            End If
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    '印刷対象の職員が一人でもいたらTrue
    Private Function CheckPrintSyokuin() As Boolean
        ' Checks only the grid, not the table. The later PrintMode query depends on each flag
        ' having been saved when it was ticked.
        Dim row As DataGridViewRow
        For Each row In gridSyutoku.Rows
            If CBool(row.Cells(0).Value) Then
                Return True
            End If
        Next
        Return False
    End Function
    '資格取得届の印刷
    '１シート（4名）単位
    Private Function PrintSikakuSyutoku_NextPage(ByVal PageCount As Integer) As AdvanceSoftware.VBReport7.ErrorNo
        ' Starts a new sheet from the template sheet 被保険者資格取得届 and writes the office fields from
        ' JigyousyoData, which ButtonPrint_Click loads before printing. The caller fills the
        ' person slots afterwards.
        Dim strOyaKo() As String
        ReDim strOyaKo(1)
        strOyaKo(0) = "親"
        strOyaKo(1) = "子"
        Dim FusyousyaHantei() As String
        ReDim FusyousyaHantei(2)
        FusyousyaHantei(0) = "1"
        FusyousyaHantei(1) = "2"
        FusyousyaHantei(2) = "3"

        'シートスタート
        XlsReport.Page.Start("被保険者資格取得届", "1")
        '事業所関係
        XlsReportHyhenCell(XlsReport, "**郵便番号_", strOyaKo, JigyousyoData.PostNo)
        XlsReport.Cell("**住所").Value = JigyousyoData.Address
        XlsReport.Cell("**事業所名称").Value = JigyousyoData.Name
        XlsReport.Cell("**事業主氏名").Value = JigyousyoData.JigyouNushiName
        XlsReportHyhenCell(XlsReport, "**電話番号_", FusyousyaHantei, JigyousyoData.TelNo)
        XlsReport.Cell("**事業所整理記号").Value = JigyousyoData.SeiriKigou_1
        XlsReport.Cell("**事業所番号").Value = JigyousyoData.JigyousyoNo

        Return XlsReport.ErrorNo
    End Function
    '資格取得届の印刷
    '一人単位（左側）
    Private Sub PrintSikakuSyutoku(ByVal RS As ADODB.Recordset)
        'ファイルレイアウトの資格取得届の縦配置
        Dim yoko_top As Double
        'ファイルレイアウトの資格取得届の横配置
        Dim tate_tenntyo As String
        Dim tate_top As Double
        Dim yoko_syuhenn As String
        Dim seinengappi_yoko As Double
        Dim seinengappi_tate As Double
        Dim seinengappi_yoko_syuhenn As Double
        Dim strWareki As String

        ' This text goes into each 和暦 cell so the form shows the four era choices; the circle
        ' drawn later marks one of them.
        yoko_syuhenn = "明. 1" & vbCrLf & _
                        "大. 3" & vbCrLf & _
                        "昭. 5" & vbCrLf & _
                        "平. 7"
        ' The era circle spans horizontally from 1 to 12.7.
        seinengappi_yoko = 1
        seinengappi_yoko_syuhenn = seinengappi_yoko + 11.7
        tate_tenntyo = "１ ５" & vbCrLf & _
                        "・ ・" & vbCrLf & _
                        "２ ６" & vbCrLf & _
                        "・ ・" & vbCrLf & _
                        "３ ７"

        ' The values 2.3 and 7.3 bound the circle drawn in the 種別 cell.
        tate_top = 2.3 '5.3フォントなので5は高さを取っておく
        seinengappi_tate = tate_top + 5
        Dim syutokukubun_top As String
        ' The acquisition kind and dependant texts are printed unchanged for every person; only
        ' the era and the sex get a circle.
        syutokukubun_top = "新1・共3" & vbCrLf & _
                                vbCrLf & _
                            "再2・船4"

        Dim hifuyousya_top As String
        hifuyousya_top = "無" & vbCrLf & _
                            "・" & vbCrLf & _
                            "有"

        ' Creates a fresh report on 社会保険.XLT in the P_XLT folder under the application directory,
        ' plus a maximised preview window. Each person fills the slot whose number, 1 to 4, is
        ' appended to every cell name, so four people share one sheet.
        XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\社会保険.XLT"

        _viewerControl = New PPLib.frmPreview
        _viewerControl.WindowState = FormWindowState.Maximized
        _viewerControl.ViewerControl1.Clear()
        _viewerControl.DocumentTitle = "資格取得届"

        XlsReport.Report.Start()
        XlsReport.Report.File()

        Dim row As Integer
        Dim PageCount As Integer
        row = 1
        PageCount = 1
        ' row counts the slot, 1 to 4, on the current sheet. A new sheet starts whenever row is
        ' back at 1, including before the first person.
        Do Until RS.EOF
            'シートスタート
            If row = 1 Then
                PrintSikakuSyutoku_NextPage(PageCount)
            End If

            XlsReport.Cell("**被保険者整理番号_" & row.ToString).Value = RS.Fields("被保険者整理番号").Value.ToString
            XlsReport.Cell("**被保険者氏名_" & row.ToString).Value = RS.Fields("職員氏名").Value.ToString
            ' StrConv with VbStrConv.Wide turns half-width characters, such as half-width kana,
            ' into full-width ones for the form.
            XlsReport.Cell("**フリガナ_" & row.ToString).Value = StrConv(RS.Fields("ﾌﾘｶﾞﾅ").Value.ToString, VbStrConv.Wide)
            XlsReport.Cell("**和暦_" & row.ToString).Value = yoko_syuhenn

            If IsDate(RS.Fields("生年月日").Value) Then
                Dim seinengappi As Date
                seinengappi = RS.Fields("生年月日").Value
                Dim WarekiSeinengappi As ModuleDateTime.stReturnWareki
                ' The Date is rebuilt as year * 10000 + month * 100 + day, the integer form that
                ' SeirekiToWarekiStructure takes.
                WarekiSeinengappi = ModuleDateTime.SeirekiToWarekiStructure(seinengappi.Year * 10000 + seinengappi.Month * 100 + seinengappi.Day)
                yoko_top = 0
                ' Codes 1, 3, 5 and 7 match the labels 明. 1, 大. 3, 昭. 5 and 平. 7 in yoko_syuhenn,
                ' and each case moves the circle to that label's offset. Any other code leaves the
                ' offset at 0.
                Select Case WarekiSeinengappi.Code
                    Case 1
                        yoko_top = 1.8
                    Case 3
                        yoko_top = 6.1
                    Case 5
                        yoko_top = 9.1
                    Case 7
                        yoko_top = 12.4
                End Select
                '2人目は0.5ミリ下に
                If row = 2 Then
                    yoko_top += 0.5
                End If
                XlsReport.Cell("**和暦_" & row.ToString).Drawing.ShapeNoFill = True
                ' Shape type 50 is drawn with no fill. Its second and fourth arguments, yoko_top
                ' and yoko_top + 5, are the offsets that change with the era.
                XlsReport.Cell("**和暦_" & row.ToString).Drawing.AddShape(CType(50, AdvanceSoftware.VBReport7.xlsShapeType), _
                                                                            seinengappi_yoko, _
                                                                            yoko_top, _
                                                                            seinengappi_yoko_syuhenn, _
                                                                            yoko_top + 5)
                '6桁に0埋め
                strWareki = WarekiSeinengappi.yymmdd.ToString.PadLeft(6, "0"c)
                ' An era date such as 50401 becomes 050401 before it is passed to XlsReportDivCell
                ' under this slot's 生年月日 cell name.
                ModuleXlsReport.XlsReportDivCell(XlsReport, "**生年月日_" & row.ToString, strWareki)
            End If
            '性別
            XlsReport.Cell("**種別_" & row.ToString).Value = tate_tenntyo
            yoko_top = 0

            ' A 性別 of 0 puts the circle at offset 1, and any other value puts it at 7. This is the
            ' same 0-versus-other split the grid uses for 男 and 女.
            If CInt(RS.Fields("性別").Value) = 0 Then
                yoko_top = 1
            Else
                yoko_top = 7
            End If

            '2人目は0.5ミリ下に
            If row = 2 Then
                yoko_top += 0.5
            End If

            XlsReport.Cell("**種別_" & row.ToString).Drawing.ShapeNoFill = True
            XlsReport.Cell("**種別_" & row.ToString).Drawing.AddShape(CType(50, AdvanceSoftware.VBReport7.xlsShapeType), _
                                                                        tate_top, _
                                                                        yoko_top, _
                                                                        seinengappi_tate, _
                                                                        yoko_top + 5)

            XlsReport.Cell("**郵便番号_" & row.ToString).Value = RS.Fields("郵便番号").Value.ToString
            ' Both address parts are trimmed and joined with nothing between them.
            XlsReport.Cell("**住所_" & row.ToString).Value = RS.Fields("住所1").Value.ToString.Trim & RS.Fields("住所2").Value.ToString.Trim
            XlsReport.Cell("**取得区分_" & row.ToString).Value = syutokukubun_top
            Dim KisoNenkinNo As String
            ' PadLeft(10) pads with spaces, so a shorter number lines up on the right of a
            ' ten-character field.
            KisoNenkinNo = RS.Fields("基礎年金番号").Value.ToString.PadLeft(10)
            ModuleXlsReport.XlsReportDivCell(XlsReport, "**基礎年金番号_" & row.ToString, KisoNenkinNo)

            ' The acquisition date is stored in the same integer form as StartDate. It is
            ' converted to era yymmdd and zero-padded to six digits, like the birth date.
            If IsNumeric(RS.Fields("資格取得年月日").Value) Then
                Dim shitokubi As ModuleDateTime.stReturnWareki
                Dim value2 As String
                shitokubi = ModuleDateTime.SeirekiToWarekiStructure(CInt(RS.Fields("資格取得年月日").Value))
                value2 = shitokubi.yymmdd.ToString.PadLeft(6, "0"c)
                ModuleXlsReport.XlsReportDivCell(XlsReport, "**取得年月日_" & row.ToString, value2)
            End If

            XlsReport.Cell("**被扶養者_" & row.ToString).Value = hifuyousya_top

            row += 1

            ' After the fourth person the sheet is closed and row returns to 1.
            If row > 4 Then
                XlsReport.Page.End()
                row = 1
                PageCount += 1
            End If
            RS.MoveNext()
        Loop

        ' With 6 people, sheet one takes slots 1 to 4 and sheet two takes slots 1 and 2, leaving
        ' row at 3. Slots 3 and 4 then get only the option texts, so the unused forms still show
        ' the choices, and the sheet is closed. With a multiple of 4, row is already 1 and no
        ' extra sheet is made.
        If row > 1 Then
            For i As Integer = row To 4
                '空の欄を作る
                XlsReport.Cell("**和暦_" & i.ToString).Value = yoko_syuhenn
                XlsReport.Cell("**種別_" & i.ToString).Value = tate_tenntyo
                XlsReport.Cell("**取得区分_" & i.ToString).Value = syutokukubun_top
                XlsReport.Cell("**被扶養者_" & i.ToString).Value = hifuyousya_top
            Next

            XlsReport.Page.End()
        End If
        XlsReport.Report.End()

        ' The preview is shown modally and disposed when the user closes it. ButtonPrint_Click
        ' closes the recordset afterwards.
        _viewerControl.TotalPage = XlsReport.Page.TotalCount

        _viewerControl.ViewerControl1.Document = XlsReport.Document

        _viewerControl.ShowDialog(Me)
        _viewerControl.Dispose()
    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click

        Dim recShakaiHokenShikaku As ADODB.Recordset
        ' A new Recordset is created here instead of leaving the variable Nothing, so the Finally
        ' block can read State even if CreateSQLSyutoku throws before returning.
        recShakaiHokenShikaku = New ADODB.Recordset
        '印刷データを作成
        If CheckPrintSyokuin() Then
            Me.Cursor = Cursors.WaitCursor
            Try
                ' Loads the office data that PrintSikakuSyutoku_NextPage writes on each sheet.
                ModuleNenkinHoken.Load_Nenkin_Hoken_Jigyousyo()

                Dim itemSyozoku As ModuleComboListBox.ComboItem
                Dim itemHaizoku As ModuleComboListBox.ComboItem
                ' The query reuses the combos' current selections.
                itemSyozoku = ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex)
                itemHaizoku = ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex)
                recShakaiHokenShikaku = CreateSQLSyutoku(itemSyozoku, itemHaizoku, enumListMode.PrintMode)
                If recShakaiHokenShikaku.EOF = False Then
                    PrintSikakuSyutoku(recShakaiHokenShikaku)
                Else
                    MessageBox.Show(Me, "資格取得を印刷する職員は見つかりませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Finally
                Me.Cursor = Cursors.Default
                If recShakaiHokenShikaku.State = ADODB.ObjectStateEnum.adStateOpen Then recShakaiHokenShikaku.Close()
            End Try
        Else
            MessageBox.Show(Me, "印刷する職員がありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Changes only what is shown: the cells keep a Date, an integer sex code and an integer date.
    ''' Nothing is formatted while no cell is current.
    ''' </summary>
    Private Sub gridSyutoku_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridSyutoku.CellFormatting
        Dim dgrid As DataGridView
        dgrid = CType(sender, DataGridView)
        If dgrid.CurrentCell Is Nothing Then
            Exit Sub
        End If

        Select Case e.ColumnIndex
            Case enumGrid.SeinenGappi
                If IsDate(e.Value) Then
                    Dim WareKi As ModuleDateTime.stReturnWareki
                    Dim Dt As Date = CDate(e.Value)
                    WareKi = ModuleDateTime.SeirekiToWarekiStructure(Dt.Year * 10000 + Dt.Month * 100 + Dt.Day)
                    ' Shows Kigou followed by yy.mm.dd, each part padded with a space. For yymmdd
                    ' 310401 this gives 31. 4. 1 after the Kigou. The same rounding argument as in
                    ' Load makes CInt act as truncation.
                    e.Value = WareKi.Kigou & CInt(WareKi.yymmdd / 10000).ToString.PadLeft(2) & "." _
                                           & (CInt(WareKi.yymmdd / 100) Mod 100).ToString.PadLeft(2) & "." _
                                           & (WareKi.yymmdd Mod 100).ToString.PadLeft(2)
                End If

            Case enumGrid.Seibetu
                If IsNumeric(e.Value) Then
                    ' 0 shows 男 in blue, and any other number shows 女 in red.
                    If CInt(e.Value) = 0 Then
                        '男
                        e.CellStyle.ForeColor = Color.Blue
                        e.Value = "男"
                    Else
                        e.CellStyle.ForeColor = Color.Red
                        e.Value = "女"
                    End If
                End If

            Case enumGrid.SyutokuNenGappi
                If IsNumeric(e.Value) Then
                    Dim WareKiSyutoku As ModuleDateTime.stReturnWareki

                    ' The cell holds the stored integer date, which is converted the same way as
                    ' in the print path.
                    WareKiSyutoku = ModuleDateTime.SeirekiToWarekiStructure(CInt(e.Value))
                    e.Value = WareKiSyutoku.Kigou & CInt(WareKiSyutoku.yymmdd / 10000).ToString.PadLeft(2) & "." _
                                           & (CInt(WareKiSyutoku.yymmdd / 100) Mod 100).ToString.PadLeft(2) & "." _
                                           & (WareKiSyutoku.yymmdd Mod 100).ToString.PadLeft(2)
                End If

        End Select

    End Sub
    '데이터 변경 -> DB변경
    '텍스트 필드에 입력 -> DB변경
    Public Sub SaveShikaku(ByVal SyokuinID As Integer, ByVal FieldName As String, ByVal Value As Integer)
        ' Issues one UPDATE that sets FieldName to Value on every R_社会保険_資格 row with this 職員ID.
        ' FieldName goes into the SQL text as written, so callers pass the exact column name. A
        ' failure is shown in a message box and not rethrown, so the grid keeps the edited value
        ' either way.
        Dim cmd As ADODB.Command
        cmd = New ADODB.Command
        Dim strSQL As System.Text.StringBuilder
        strSQL = New System.Text.StringBuilder
        Try
            strSQL.AppendLine("UPDATE R_社会保険_資格 SET")
            strSQL.AppendLine(FieldName & " = " & Value)
            strSQL.AppendLine("WHERE")
            strSQL.AppendLine("  職員ID = " & SyokuinID.ToString)

            cmd.ActiveConnection = DB
            cmd.CommandText = strSQL.ToString
            cmd.Execute()
        Catch ex As Exception
            MessageBox.Show(Me, "被保険者資格届の保存に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub gridSyutoku_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSyutoku.CellValueChanged
        Dim grid As DataGridView

        grid = CType(sender, DataGridView)
        ' Skips changes made before the form is shown, which covers the grid being filled during
        ' Load.
        If Me.Visible = 0 Then Exit Sub
        Dim intId As Integer
        ' The staff ID in the row's SyokuinID column decides which rows the update touches.
        intId = CInt(grid.Item(enumGrid.SyokuinID, e.RowIndex).Value)
        Select Case e.ColumnIndex
            Case enumGrid.Print
                Dim flg As Integer
                flg = 0
                ' Check box states are stored as 1 or 0.
                If CBool(grid.Item(e.ColumnIndex, e.RowIndex).Value) Then flg = 1
                SaveShikaku(intId, "印刷フラグ", flg)
            Case enumGrid.SyutokuKubun
                Dim kubun As Integer
                kubun = CInt(grid.Item(e.ColumnIndex, e.RowIndex).Value)
                SaveShikaku(intId, "取得区分", kubun)
            Case enumGrid.KenpoGetugaku
                Dim Kenpo As Integer
                ' A non-numeric or cleared cell saves 0. Because 0 is not Null, the query's
                ' fallback to R_社会保険_確定 no longer applies, and the next load shows 0. A valid
                ' entry of 280 is stored as 280000.
                Kenpo = If(IsNumeric(grid.Item(e.ColumnIndex, e.RowIndex).Value) = True, CInt(grid.Item(e.ColumnIndex, e.RowIndex).Value), 0)
                Kenpo = Kenpo * 1000
                SaveShikaku(intId, "標準報酬月額（健保）", Kenpo)
            Case enumGrid.NenkinGetugaku
                Dim Nenkin As Integer
                Nenkin = If(IsNumeric(grid.Item(e.ColumnIndex, e.RowIndex).Value) = True, CInt(grid.Item(e.ColumnIndex, e.RowIndex).Value), 0)
                Nenkin = Nenkin * 1000
                SaveShikaku(intId, "標準報酬月額（厚年）", Nenkin)
            Case enumGrid.Fuyo
                Dim fuyou As Integer
                fuyou = 0
                ' The dependant cell is converted with CBool and stored as 1 or 0, in the same way
                ' as the print flag.
                If CBool(grid.Item(e.ColumnIndex, e.RowIndex).Value) = True Then
                    fuyou = 1
                End If
                SaveShikaku(intId, "扶養者有無", fuyou)
        End Select

    End Sub

    ''' <summary>
    ''' Draws a raised 3D border around the label's client area each time the label paints.
    ''' </summary>
    Private Sub Label27_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label27.Paint
        Dim label As Label
        label = CType(sender, Label)
        Dim gr As Graphics = e.Graphics
        '立体の枠を描画する
        ControlPaint.DrawBorder3D(e.Graphics, _
                                  label.ClientRectangle, _
                                  System.Windows.Forms.Border3DStyle.Raised)
    End Sub

    Private Sub gridSyutoku_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles gridSyutoku.RowPostPaint
        ClassDataGridViewRow.RowSelectDraw(sender, e)
    End Sub
    ''' <summary>
    ''' A check box click stays an uncommitted edit until the cell is left. Committing here makes
    ''' CellValueChanged fire, and so saves the print flag, on the click itself.
    ''' </summary>
    Private Sub gridSyutoku_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSyutoku.CellContentClick
        Dim grid As DataGridView
        grid = CType(sender, DataGridView)
        If grid.CurrentCell Is Nothing Then
            Exit Sub
        End If
        Dim c As DataGridViewCell

        Select Case e.ColumnIndex
            Case enumGrid.Print
                c = grid.CurrentCell
                c.Selected = True
                grid.CommitEdit(CType(0, DataGridViewDataErrorContexts))
        End Select
    End Sub
    '選択されたCellのカラーを変更
    Private Sub gridSyutoku_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSyutoku.CellEnter
        ' The colours are set on the cell's own style, so CellLeave must clear them, or the cell
        ' keeps them after it is left.
        Dim grid As DataGridView
        grid = CType(sender, DataGridView)
        If grid.CurrentCell Is Nothing Then
            Exit Sub
        End If
        With grid.CurrentCell.Style
            .SelectionBackColor = ModuleControlColor.CellSelectionBackColor
            .SelectionForeColor = ModuleControlColor.CellSelectionForeColor
        End With
    End Sub
    '選択されたCellのカラーを解除
    Private Sub gridSyutoku_CellLeave(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSyutoku.CellLeave
        Dim grid As DataGridView
        grid = CType(sender, DataGridView)
        If grid.CurrentCell Is Nothing Then
            Exit Sub
        End If

        With grid.CurrentCell.Style
            ' Assigning Nothing gives Color.Empty, which lets the cell fall back to the inherited
            ' selection colours.
            .SelectionBackColor = Nothing
            .SelectionForeColor = Nothing
        End With
    End Sub
    '編集中のキー入力制御を解除
    Private Sub gridSyutoku_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles gridSyutoku.EditingControlShowing

        Dim grid As DataGridView
        grid = CType(sender, DataGridView)
        'DataGridViewTextBoxEditingControlの場合
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            '編集のためのコントロールを取得
            Dim textbox As DataGridViewTextBoxEditingControl
            textbox = CType(e.Control, DataGridViewTextBoxEditingControl)
            ' The grid reuses one editing text box across cells, so a KeyPress handler attached
            ' elsewhere would stay on it. Removing these three lets text cells take any key, and
            ' removing a handler that is not attached has no effect.
            RemoveHandler textbox.KeyPress, AddressOf DataGridViewNumeric_KeyPress
            RemoveHandler textbox.KeyPress, AddressOf DataGridView_KeyPress
            RemoveHandler textbox.KeyPress, AddressOf DataGridViewCurrency_KeyPress
        End If
    End Sub
    Private Sub gridSyutoku_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles gridSyutoku.Scroll
        'スクロール時にきちんと再描画されない不具合対策
        gridSyutoku.Refresh()
    End Sub
    ''' <summary>
    ''' When the current cell lands in a visible read-only column, it moves to the nearest visible
    ''' editable column on its left, or failing that on its right. For example, from read-only
    ''' column 3 with column 1 editable, it goes to column 1 even if column 4 is editable. Setting
    ''' CurrentCell raises this event again, which stops at once because the new column is editable.
    ''' When no column qualifies, nothing changes.
    ''' </summary>
    Private Sub gridSyutoku_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridSyutoku.SelectionChanged
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        If dgv.CurrentCell Is Nothing Then
            Return
        End If

        '選択されたセルが使用不可であれば使用可にする
        '※セルの色より、セルの状態に着目
        If dgv.Columns(dgv.CurrentCell.ColumnIndex).ReadOnly AndAlso dgv.Columns(dgv.CurrentCell.ColumnIndex).Visible Then
            For index As Integer = dgv.CurrentCell.ColumnIndex To 0 Step -1
                If dgv.Columns(index).ReadOnly = False AndAlso dgv.Columns(index).Visible Then
                    dgv.CurrentCell = dgv.Rows(dgv.CurrentCell.RowIndex).Cells(index)
                    Exit Sub
                End If
            Next
            ' This loop is reached only when no column to the left qualifies.
            For index As Integer = dgv.CurrentCell.ColumnIndex To dgv.ColumnCount - 1
                If dgv.Columns(index).ReadOnly = False AndAlso dgv.Columns(index).Visible Then
                    dgv.CurrentCell = dgv.Rows(dgv.CurrentCell.RowIndex).Cells(index)
                    Exit Sub
                End If
            Next
        End If
    End Sub

End Class
