' Shows one staff member's fixed attendance items as a grid with one row per item and one column
' per month, loads the values from R_勤怠①, and writes each edited cell straight back to that table.
' The caller must set SetKintai and Condition before the form loads, because Load reads both to
' build the rows and the month columns. After each edit the form recalculates derived values. When
' KinmuSyubetu is SyukkinKanri it saves a computed 出勤日数 to the database; otherwise it rewrites the
' Koukyu row in the grid. The ledger print button fills month lists on an already open
' FormOther_YukyuKanri and hands that form a recordset and two commands.
Imports System.Reflection
Imports System.Text
Public Class FormOther_YukyuKanriEdit
    ''' <summary>
    ''' Number of leading non-month columns (item ID and item name). The month at NendoList index i
    ''' sits in grid column i + 2, so the twelve month columns are 2 through 13, which is the range
    ''' the handlers test.
    ''' </summary>
    Const ColumnOffset As Integer = 2

    ''' <summary>
    ''' Column indexes of gridKintai. Yukyu4 equals ColumnOffset, so it is the first month column,
    ''' and enumGrid.KintaiID is column 0, where every row keeps its item number.
    ''' </summary>
    Private Enum enumGrid
        KintaiID = 0
        KintaiName = 1
        Yukyu4     = 2
        Yukyu5     = 3
        Yukyu6     = 4
        Yukyu7     = 5
        Yukyu8     = 6
        Yukyu9     = 7
        Yukyu10    = 8
        Yukyu11    = 9
        Yukyu12    = 10
        Yukyu1     = 11
        Yukyu2     = 12
        Yukyu3     = 13
    End Enum
    ''' <summary>
    ''' Display conditions passed in through Condition. SyoriNendo is shown as the year and used in
    ''' the ledger queries. NendoList holds FormOther_YukyuKanri.stNendo entries (yyyymm and
    ''' MaxDays), one per month column, in ascending yyyymm order, since the first and last entries
    ''' bound the load query.
    ''' </summary>
    Public Structure stSyokuin
        Public SyokuinID As Integer
        Public Name As String
        Public KinmuSyubetu As Integer
        Public SyoriNendo As Integer
        Public NendoList As ArrayList
    End Structure

    ''' <summary>
    ''' False while Load builds and fills the grid, so the values written there do not run the save
    ''' logic in gridKintai_CellValueChanged.
    ''' </summary>
    Private FromLoaded As Boolean = False

    Private kintai As ClassKintai
    Private Syokuin As stSyokuin

    ''' <summary>
    ''' Row indexes of the 出勤日数 item and the Koukyu item, recorded in Load while the rows are added.
    ''' KoukyuDaysRow is where the recalculated value is written back.
    ''' </summary>
    Private SyuKinDaysRow As Integer
    Private KoukyuDaysRow As Integer
    ''' <summary>
    ''' Gates the automatic recalculation after an edit. Nothing in this class changes it, so the
    ''' recalculation always runs.
    ''' </summary>
    Private autoSyukinKoukyu As Boolean = True

    ''' <summary>
    ''' Item lists filled by kintai.SetJoukinHijoukinKintaiList in Load. The recalculation button
    ''' uses them to restrict which rows count toward the subtraction, one list for each work type.
    ''' </summary>
    Private JoukinKintaiList As New ArrayList
    Private HiJoukinKintaiList As New ArrayList

    ''' <summary>
    ''' Set only when printing, from the open form found by GetFormYukyuKanri. CreateYukyuDaichou
    ''' reads its PrintNendoList, so it must be assigned before that call.
    ''' </summary>
    Private FormYukyuKanri As FormOther_YukyuKanri

    '--------------------------------------------------------------------------------------------------
    ' 初期情報の設定
    ' 引き数　：ClassKintai    勤怠管理クラス
    '         ：stSyokuin      対象勤怠の表示条件
    '--------------------------------------------------------------------------------------------------
    Public WriteOnly Property SetKintai() As ClassKintai
        Set(ByVal value As ClassKintai)
            ' Must be set before the form loads. Load dereferences kintai without a check.
            kintai = value
        End Set
    End Property
    Public WriteOnly Property Condition() As stSyokuin
        Set(ByVal value As stSyokuin)
            ' Stored by value as a copy of the structure. NendoList is a reference, though, so it
            ' is still shared with the caller.
            Syokuin = value
        End Set
    End Property

    '--------------------------------------------------------------------------------------------------
    ' フォームのロード処理
    ' 引き数　：sender        オブジェクト
    '         ：e             イベント
    '--------------------------------------------------------------------------------------------------
    Private Sub FormOther_YukyuKanriEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps saving switched off until the grid is fully populated at the end of this method.
        FromLoaded = False

        Me.Cursor = Cursors.WaitCursor

        ' DoubleBuffered is not public on DataGridView, so it is switched on through reflection.
        Dim PropInfo As PropertyInfo = GetType(DataGridView).GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic)
        PropInfo.SetValue(Me.gridKintai, True, Nothing)

        Try

            'ヘッダー部分設定
            LabelName.Text = Syokuin.Name
            LabelSyoriNendo.Text = Syokuin.SyoriNendo.ToString & "年度"
            ' The same button serves both work types. Its caption follows the calculation that
            ' ButtonSyukkin_Click will run.
            If Syokuin.KinmuSyubetu = ClassKintai.enumKinmu.SyukkinKanri Then
                Me.ButtonSyukkin.Text = "出勤日数計算"
            Else
                Me.ButtonSyukkin.Text = "公休計算"
            End If

            JoukinKintaiList.Clear()
            HiJoukinKintaiList.Clear()
            ' Both lists are cleared first so they are rebuilt from scratch if Load runs again.
            Call kintai.SetJoukinHijoukinKintaiList(JoukinKintaiList, HiJoukinKintaiList, 0, 0)

            ' Drawing stays suspended while rows are built. The matching call with 1 in the
            ' Finally block restores it even if loading throws.
            SetRedraw(Me.gridKintai.Handle, 0)
            Try

                gridKintai.Rows.Clear()
                Dim idx As Integer = 0
                ' Adds one grid row per fixed item in KoteiKintai order. CellFormatting relies on
                ' this order when it looks up an item by row index.
                For Each fKintai As ClassKintai.stKintai In kintai.KoteiKintai
                    Dim row As New DataGridViewRow
                    row.CreateCells(gridKintai)
                    row.Cells(0).Value = fKintai.KintaiNo
                    row.Cells(1).Value = fKintai.KintaiName
                    ' The only case that reaches the inner block is the Koukyu row when
                    ' KinmuSyubetu is not SyukkinKanri. That row becomes computed rather than
                    ' typed.
                    If fKintai.KintaiNo <> ClassKintai.enumKoteiKintaiNo.SyukkinNissuu OrElse Syokuin.KinmuSyubetu <> ClassKintai.enumKinmu.SyukkinKanri Then
                        If fKintai.KintaiNo = ClassKintai.enumKoteiKintaiNo.Koukyu AndAlso Me.Syokuin.KinmuSyubetu <> ClassKintai.enumKinmu.SyukkinKanri Then
                            row.Cells(1).Style.BackColor = ModuleControlColor.CellAutoCalcColor

                            ' Every month cell of the computed row starts at 0 and is made
                            ' read-only. CellFormatting colours a row as auto-calculated when its
                            ' column 2 cell is read-only, and SelectionChanged steps the cursor
                            ' past such cells.
                            For i As Integer = 0 To Syokuin.NendoList.Count - 1
                                row.Cells(i + ColumnOffset).Value = 0
                                row.Cells(i + ColumnOffset).ReadOnly = True
                            Next
                        End If
                    End If
                    gridKintai.Rows.Add(row)

                    ' idx matches the grid row index because each item adds exactly one row.
                    If fKintai.KintaiNo = ClassKintai.enumKoteiKintaiNo.SyukkinNissuu Then
                        SyuKinDaysRow = idx
                    ElseIf fKintai.KintaiNo = ClassKintai.enumKoteiKintaiNo.Koukyu Then
                        KoukyuDaysRow = idx
                    End If
                    idx += 1
                Next

                ' Fills the month cells from the database. It runs while FromLoaded is still
                ' False, so these values are not saved back.
                Call SetGridKintai()

            Finally
                SetRedraw(Me.gridKintai.Handle, 1)
                Me.gridKintai.Refresh()
            End Try

        Finally
            Cursor = Cursors.Default
        End Try

        ' From here on, edits in the grid are written straight to the database.
        FromLoaded = True
    End Sub

    '--------------------------------------------------------------------------------------------------
    ' 閉じるボタンクリック
    '--------------------------------------------------------------------------------------------------
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' Closing always reports OK. Values have already been saved cell by cell, so there is
        ' nothing left to commit.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    '--------------------------------------------------------------------------------------------------
    ' グリッドへの勤怠情報の設定
    '--------------------------------------------------------------------------------------------------
    Private Sub SetGridKintai()
        ' Reads every R_勤怠① record for this staff member inside the range of NendoList. It places
        ' each record's value for every fixed item into the cell at that item's row and that
        ' month's column.
        Dim Sql As StringBuilder
        Dim rs As ADODB.Recordset
        Dim ShoriYYYYMM As Integer
        Dim d As Integer
        Dim kCode As Integer

        Me.Cursor = Cursors.WaitCursor

        SetRedraw(Me.gridKintai.Handle, 0)
        Try

            Sql = New StringBuilder
            Sql.AppendLine("SELECT")
            Sql.AppendLine("  *")
            Sql.AppendLine("FROM")
            Sql.AppendLine("  R_勤怠①")
            Sql.AppendLine("WHERE")
            Sql.AppendLine("  職員ID = " & Syokuin.SyokuinID.ToString)
            ' The range uses the first and last NendoList entries, so the list must be in
            ' ascending yyyymm order and must not be empty. Otherwise NendoList(0) fails.
            Sql.AppendLine("  AND 処理年月 >= " & CType(Syokuin.NendoList(0), FormOther_YukyuKanri.stNendo).yyyymm.ToString & " AND 処理年月 <= " & CType(Syokuin.NendoList(Syokuin.NendoList.Count - 1), FormOther_YukyuKanri.stNendo).yyyymm.ToString)
            Sql.AppendLine("ORDER BY")
            Sql.AppendLine("  処理年月")
            rs = New ADODB.Recordset
            ' Opened forward-only and read-only (ADO cursor type 0, lock type 1), since the
            ' records are only read once in order.
            rs.Open(Sql.ToString, ClassDatabase.DB, 0, 1)

            Try
                Do Until rs.EOF
                    '年月から列を求める
                    ShoriYYYYMM = rs.Fields("処理年月").Value
                    ' -1 means "no column". A record whose month is inside the range but not in
                    ' NendoList leaves d below ColumnOffset and is skipped.
                    d = -1
                    For i As Integer = 0 To Syokuin.NendoList.Count - 1
                        If ShoriYYYYMM = CType(Syokuin.NendoList(i), FormOther_YukyuKanri.stNendo).yyyymm Then
                            d = i + ColumnOffset
                            Exit For
                        End If
                    Next

                    If d >= ColumnOffset Then
                        For i As Integer = 1 To kintai.KoteiKintai.Count
                            '勤怠項目IDから勤怠の行を求める
                            kCode = IIf(IsNumeric(gridKintai(enumGrid.KintaiID, i - 1).Value), gridKintai(enumGrid.KintaiID, i - 1).Value, 0)
                            ' A DBNull field leaves the cell as it was, so the zeros set on the
                            ' Koukyu row in Load survive months with no stored value.
                            If kCode > 0 AndAlso Not IsDBNull(rs.Fields("固定勤怠" & kCode.ToString).Value) Then
                                If i <= gridKintai.Rows.Count Then
                                    gridKintai(d, i - 1).Value = rs.Fields("固定勤怠" & kCode.ToString).Value
                                End If
                            End If
                        Next
                    End If
                    rs.MoveNext()
                Loop
            Finally
                ' The recordset is closed even if filling a cell throws.
                rs.Close()
            End Try

        Finally
            ' Redraw is restored and the cursor reset whatever happened while loading.
            SetRedraw(Me.gridKintai.Handle, 1)
            gridKintai.Refresh()

            Me.Cursor = Cursors.Default
        End Try
    End Sub

    '--------------------------------------------------------------------------------------------------
    ' セルフォーカス
    ' 引き数　：sender        オブジェクト
    '         ：e             イベント
    '--------------------------------------------------------------------------------------------------
    Private Sub gridKintai_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridKintai.CellEnter
        Dim grid As DataGridView = CType(sender, DataGridView)

        ' Turns the input method off whenever a cell is entered, since the month cells take
        ' numbers.
        grid.ImeMode = Windows.Forms.ImeMode.Disable
    End Sub

    '--------------------------------------------------------------------------------------------------
    ' 編集コントロールを表示する直前
    ' 引き数　：sender        オブジェクト
    '         ：e             イベント
    '--------------------------------------------------------------------------------------------------
    Private Sub gridKintai_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles gridKintai.EditingControlShowing
        Dim grid As DataGridView = CType(sender, DataGridView)
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            Dim textBox As DataGridViewTextBoxEditingControl = CType(e.Control, DataGridViewTextBoxEditingControl)
            ' The handler is removed first because the grid reuses its editing control. Without
            ' this, each edit would attach the handler once more and it would run several times
            ' per key.
            RemoveHandler textBox.KeyPress, AddressOf DataGridViewNumericWithDecimal_KeyPress
            ' The numeric key handler is attached only for the month columns, 2 through 13.
            ' Editing any other column gets no filter.
            If grid.CurrentCell.ColumnIndex >= ColumnOffset And grid.CurrentCell.ColumnIndex <= (11 + ColumnOffset) Then
                AddHandler textBox.KeyPress, AddressOf DataGridViewNumericWithDecimal_KeyPress
            End If
        End If
    End Sub

    '--------------------------------------------------------------------------------------------------
    ' 値の変更が行われた時
    ' 引き数　：sender        オブジェクト
    '         ：e             イベント
    '--------------------------------------------------------------------------------------------------
    Private Sub gridKintai_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridKintai.CellValueChanged
        Dim grid As DataGridView = CType(sender, DataGridView)
        Dim kCode As Integer
        Dim kVal As Double
        Dim nen As FormOther_YukyuKanri.stNendo

        ' Skips the values written during Load. After that, both typed edits and cells assigned in
        ' code by the recalculation pass through here.
        If FromLoaded Then
            If Not grid.CurrentCell Is Nothing Then
                If e.ColumnIndex >= ColumnOffset AndAlso e.ColumnIndex <= (ColumnOffset + 11) Then
                    ' Maps the edited column back to its month. Column 2 is NendoList(0) and
                    ' column 13 is NendoList(11).
                    nen = Syokuin.NendoList(e.ColumnIndex - ColumnOffset)
                    '列インデックスから年月を求めて保存メソッドを呼ぶ
                    kCode = grid(0, e.RowIndex).Value
                    ' A non-numeric or cleared cell is saved as 0.
                    kVal = IIf(IsNumeric(grid(e.ColumnIndex, e.RowIndex).Value), grid(e.ColumnIndex, e.RowIndex).Value, 0)
                    ' Persists the edited cell first. The derived value below is computed from the
                    ' grid, not from the database.
                    Call SaveKintai(kCode, nen.yyyymm, kVal)
                    If autoSyukinKoukyu Then
                        If Syokuin.KinmuSyubetu = ClassKintai.enumKinmu.SyukkinKanri Then
                            '出勤日数を計算する(月の上限から出勤日数加算項目を減じる)
                            Dim nenS As Double = 0.0
                            ' 出勤日数 = the month's MaxDays minus the sum of rows that
                            ' checkKintaiKasan accepts, skipping the row whose item ID is 16. For
                            ' example, with MaxDays 30 and accepted rows of 2 and 0.5, 27.5 is
                            ' saved.
                            For i As Integer = 0 To grid.Rows.Count - 1
                                If CInt(grid(0, i).Value) <> 16 Then
                                    kCode = grid(0, i).Value
                                    If ClassKintai.checkKintaiKasan(kCode) Then
                                        nenS += IIf(IsNumeric(grid(e.ColumnIndex, i).Value), grid(e.ColumnIndex, i).Value, 0)
                                    End If
                                End If
                            Next
                            ' Written straight to the 出勤日数 field of the month's record, which is
                            ' created if it does not exist yet, rather than to a grid cell.
                            Call SaveSyukkin("出勤日数", nen.yyyymm, nen.MaxDays - nenS)
                        Else
                            ' An edit to item 1 does not trigger the Koukyu recalculation. Item 1
                            ' is also left out of the sum below.
                            If kCode <> 1 Then
                                '公休を計算する(月の上限から公休加算項目を減じる)
                                Dim nenS As Double = 0.0
                                For i As Integer = 0 To grid.Rows.Count - 1
                                    Dim kintaiCode As Integer = grid(0, i).Value
                                    ' Only rows with item IDs below 17, other than 1, that hold a
                                    ' numeric value and that checkKintaiKasan accepts are added
                                    ' up.
                                    If kintaiCode < 17 AndAlso kintaiCode <> 1 Then
                                        If IsNumeric(grid(e.ColumnIndex, i).Value) Then
                                            If ClassKintai.checkKintaiKasan(kintaiCode) Then
                                                nenS += IIf(IsNumeric(grid(e.ColumnIndex, i).Value), grid(e.ColumnIndex, i).Value, 0)
                                            End If
                                        End If
                                    End If
                                Next
                                ' Koukyu = MaxDays minus the sum. For example, a month of 31 days
                                ' with accepted rows summing to 9 gives 22. Assigning the cell
                                ' raises CellValueChanged for the Koukyu row, which is how the new
                                ' value is saved.
                                If nenS > 0 Then
                                    '(使っている有給は減らす)
                                    grid(e.ColumnIndex, KoukyuDaysRow).Value = CType(Syokuin.NendoList(e.ColumnIndex - ColumnOffset), FormOther_YukyuKanri.stNendo).MaxDays - nenS
                                Else
                                    ' When nothing is accepted, Koukyu is set to 0 rather than to
                                    ' the full MaxDays.
                                    grid(e.ColumnIndex, KoukyuDaysRow).Value = 0.0
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    '--------------------------------------------------------------------------------------------------
    ' 勤怠情報の保存
    ' 引き数　：int KintaiNo           勤怠項目
    '         ：int Month              対象年月
    '         ：double value           設定値
    '--------------------------------------------------------------------------------------------------
    Private Sub SaveKintai(ByVal KintaiNo As Integer, ByVal Month As Integer, ByVal value As Double)
        ' Upserts one fixed item value. It selects the single R_勤怠① record for this staff member
        ' and month, creates it when absent, then sets the field 固定勤怠 followed by KintaiNo.
        Dim rs As ADODB.Recordset
        Dim sql As StringBuilder

        Me.Cursor = Cursors.WaitCursor
        Try

            sql = New StringBuilder
            sql.AppendLine("SELECT")
            sql.AppendLine("  職員ID,")
            sql.AppendLine("  処理年月,")
            sql.AppendLine("  固定勤怠" & KintaiNo.ToString)
            sql.AppendLine("FROM")
            sql.AppendLine("  R_勤怠①")
            sql.AppendLine("WHERE")
            sql.AppendLine("  職員ID = " & Syokuin.SyokuinID.ToString)
            sql.AppendLine("  AND 処理年月 = " & Month.ToString)
            rs = New ADODB.Recordset
            ' A keyset cursor with pessimistic locking allows AddNew and Update on the selected
            ' record.
            rs.Open(sql.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)
            Try
                ' No record yet for this month: a new one is started with its key fields filled
                ' before the item value is set.
                If rs.EOF Then
                    rs.AddNew()
                    rs.Fields("職員ID").Value = Syokuin.SyokuinID
                    rs.Fields("処理年月").Value = Month
                End If
                ' Only the one field is written. The other fields of an existing record are left
                ' as they were.
                rs.Fields("固定勤怠" & KintaiNo.ToString).Value = value
                rs.Update()

            Finally
                rs.Close()
            End Try

        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    '--------------------------------------------------------------------------------------------------
    ' 出勤日数の保存
    ' 引き数　：String  fieldName     フィールド名
    '         ：int Month              対象年月
    '         ：double  value           設定値
    '--------------------------------------------------------------------------------------------------
    Private Sub SaveSyukkin(ByVal fieldName As String, ByVal Month As Integer, ByVal value As Double)
        ' Same upsert as SaveKintai, but for a field named by the caller. fieldName is inserted
        ' into the select list and used as the field name, so it must be an exact column of R_勤怠①.
        Dim rs As ADODB.Recordset
        Dim sql As StringBuilder

        Me.Cursor = Cursors.WaitCursor
        Try

            sql = New StringBuilder
            sql.AppendLine("SELECT")
            sql.AppendLine("  職員ID,")
            sql.AppendLine("  氏名,")
            sql.AppendLine("  処理年月,")
            sql.AppendLine(fieldName)
            sql.AppendLine("FROM")
            sql.AppendLine("  R_勤怠①")
            sql.AppendLine("WHERE")
            sql.AppendLine("  職員ID = " & Syokuin.SyokuinID.ToString)
            sql.AppendLine("  AND 処理年月 = " & Month.ToString)
            rs = New ADODB.Recordset
            rs.Open(sql.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)
            Try
                If rs.EOF Then
                    rs.AddNew()
                    rs.Fields("職員ID").Value = Syokuin.SyokuinID
                    rs.Fields("処理年月").Value = Month
                End If
                ' The staff name is rewritten on every save, not only when the record is created.
                rs.Fields("氏名").Value = Syokuin.Name                 '環境によっては名前が空になることがある為
                rs.Fields(fieldName).Value = value
                rs.Update()

            Finally
                rs.Close()
            End Try

        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    '--------------------------------------------------------------------------------------------------
    ' セル書式の設定
    ' 引き数　：sender        オブジェクト
    '         ：e             イベント
    '--------------------------------------------------------------------------------------------------
    Private Sub gridKintai_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridKintai.CellFormatting
        Dim grid As DataGridView = CType(sender, DataGridView)
        Dim intval As Integer
        Dim sngVal As Single
        Dim kaiFormat As ClassKintai.stKetaFormat

        ' Formatting applies only to the month columns. Columns 0 and 1 keep their raw values.
        If e.ColumnIndex >= ColumnOffset AndAlso e.ColumnIndex <= (ColumnOffset + 11) Then
            If IsNumeric(e.Value) Then
                ' intval is the row's item ID. It must lie between 1 and the number of fixed items
                ' for the value to be formatted. A numeric value outside that range is left
                ' unchanged.
                intval = grid(enumGrid.KintaiID, e.RowIndex).Value
                If intval > 0 AndAlso intval <= kintai.KoteiKintai.Count Then
                    'ここで表示形式を変更する
                    '勤怠項目の設定値によって処理を変える
                    '?回のみ　整数のみ
                    If e.RowIndex < kintai.KoteiKintai.Count Then
                        Dim row As ClassKintai.stKintai = kintai.KoteiKintai(e.RowIndex)
                        kaiFormat = ClassKintai.SetKetaFormat(row.Keta)
                        sngVal = CType(e.Value, Single)
                        ' Zero is shown as an empty cell, so unused months look blank even though
                        ' 0 is stored.
                        If sngVal <> 0 Then
                            e.Value = String.Format(kaiFormat.ketaFormat, CType(e.Value, Single))
                        Else
                            e.Value = ""
                        End If
                    Else
                        e.Value = ""
                    End If
                End If
            Else
                e.Value = ""
            End If
            ' Column 2's read-only flag marks the whole row as computed, matching Load, which
            ' makes all month cells of that row read-only together.
            If grid(enumGrid.Yukyu4, e.RowIndex).ReadOnly Then
                e.CellStyle.BackColor = ModuleControlColor.CellAutoCalcColor
            End If
        End If

        'カレントセル
        If e.ColumnIndex = grid.CurrentCell.ColumnIndex Then
            e.CellStyle.SelectionBackColor = ModuleControlColor.CellSelectionBackColor
            e.CellStyle.SelectionForeColor = ModuleControlColor.CellSelectionForeColor
        End If
    End Sub

    '--------------------------------------------------------------------------------------------------
    ' フォームの表示後に行う処理
    ' 引き数　：sender        オブジェクト
    '         ：e             イベント
    '--------------------------------------------------------------------------------------------------
    Private Sub FormOther_YukyuKanriEdit_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Sets the starting cell once the form is visible: row 0 in SyukkinKanri mode, row 1
        ' otherwise. Column 2 is always the first month.
        If gridKintai.Rows.Count > 0 Then
            If Syokuin.KinmuSyubetu = ClassKintai.enumKinmu.SyukkinKanri Then
                gridKintai.CurrentCell = gridKintai.Rows(0).Cells(2)
            Else
                gridKintai.CurrentCell = gridKintai.Rows(1).Cells(2)
            End If
        End If
    End Sub

    '--------------------------------------------------------------------------------------------------
    ' パネルの枠線を書く
    ' 引き数　：sender        オブジェクト
    '         ：e             イベント
    '--------------------------------------------------------------------------------------------------
    Private Sub PanelName_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelName.Paint
        Dim Panel As Panel = CType(sender, Panel)
        ' The width and height are reduced by one because DrawRectangle draws one pixel beyond
        ' them. Without this, the right and bottom edges would fall outside the painted area.
        Dim r As Rectangle = e.ClipRectangle
        r.Width -= 1
        r.Height -= 1

        'コントロールの枠線を描く
        Dim p As New Pen(Color.DarkGreen, 1.0F)
        e.Graphics.DrawRectangle(p, r)
        p.Dispose()
    End Sub
    Private Sub PanelSyoriNendo_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelSyoriNendo.Paint
        Dim Panel As Panel = CType(sender, Panel)
        ' Same border drawing as PanelName_Paint.
        Dim r As Rectangle = e.ClipRectangle
        r.Width -= 1
        r.Height -= 1

        'コントロールの枠線を描く
        Dim p As New Pen(Color.DarkGreen, 1.0F)
        e.Graphics.DrawRectangle(p, r)
        p.Dispose()
    End Sub
    Private Sub LabelName_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles LabelName.Paint
        Dim Label As Label = CType(sender, Label)
        Dim r As Rectangle = e.ClipRectangle

        'コントロールの枠線を描く(左だけ)
        Dim p As New Pen(Color.DarkGreen, 1.0F)
        ' Draws a single vertical line along the label's left edge.
        e.Graphics.DrawLine(Pens.PaleGoldenrod, r.Left, r.Top, r.Left, r.Height)
        p.Dispose()
    End Sub

    '--------------------------------------------------------------------------------------------------
    ' セル選択時に行う処理
    ' 引き数　：sender        オブジェクト
    '         ：e             イベント
    '--------------------------------------------------------------------------------------------------
    Private Sub gridKintai_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridKintai.SelectionChanged
        Dim grid As DataGridView = CType(sender, DataGridView)

        ' Keeps the cursor on editable month cells. Setting CurrentCell raises this event again,
        ' so consecutive read-only cells are passed in turn until an editable cell or the last row
        ' is reached.
        If Not grid.CurrentCell Is Nothing Then
            ' The ID and name columns are never left selected. The cursor jumps to the first month
            ' column of the same row.
            If grid.CurrentCell.ColumnIndex < 2 Then
                grid.CurrentCell = grid(2, grid.CurrentCell.RowIndex)
            End If
            ' On the last row a read-only cell stays selected, because there is no row below to
            ' move to.
            If grid.CurrentCell.ReadOnly Then
                If grid.CurrentCell.RowIndex + 1 < grid.Rows.Count Then
                    grid.CurrentCell = grid(grid.CurrentCell.ColumnIndex, grid.CurrentCell.RowIndex + 1)
                End If
            End If
        End If
    End Sub

    '--------------------------------------------------------------------------------------------------
    ' キー押下時に行う処理
    ' 引き数　：sender        オブジェクト
    '         ：e             イベント
    '--------------------------------------------------------------------------------------------------
    Private Sub FormOther_YukyuKanriEdit_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Escape goes through the close button, so closing always yields DialogResult OK.
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.ButtonClose.PerformClick()
        End If
    End Sub

    '--------------------------------------------------------------------------------------------------
    ' 定昇対象の出勤日数減算項目の調査
    ' 引き数　：int   KintaiNo                 調査する勤怠項目
    ' 戻り値　：Boolean                        減算項目であればTrue
    '--------------------------------------------------------------------------------------------------
    Private Function checkJoukinSyukkinNisu(ByVal KintaiNo As Integer) As Boolean
        ' Linear search of JoukinKintaiList by item number. It returns False for an item that is
        ' not listed.
        Dim rtn As Boolean = False
        For Each kintai As ClassKintai.stKintai In JoukinKintaiList
            If kintai.KintaiNo = KintaiNo Then
                rtn = True
                Exit For
            End If
        Next
        Return rtn
    End Function
    Private Function checkHijoukinKoukyu(ByVal KintaiNo As Integer) As Boolean
        ' Same search over HiJoukinKintaiList, used by the Koukyu recalculation.
        Dim rtn As Boolean = False
        For Each kintai As ClassKintai.stKintai In HiJoukinKintaiList
            If kintai.KintaiNo = KintaiNo Then
                rtn = True
                Exit For
            End If
        Next
        Return rtn
    End Function

    '--------------------------------------------------------------------------------------------------
    ' 出勤日数再計算ボタンクリック
    ' 引き数　：sender        オブジェクト
    '         ：e             イベント
    '--------------------------------------------------------------------------------------------------
    Private Sub ButtonSyukkin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSyukkin.Click
        Dim msg As String

        ' The wording of the first prompt follows the calculation that will run.
        If Syokuin.KinmuSyubetu = ClassKintai.enumKinmu.SyukkinKanri Then
            msg = Syokuin.SyoriNendo.ToString & "年度の出勤日数を再計算します。よろしいですか？"
        Else
            msg = Syokuin.SyoriNendo.ToString & "年度の公休を再計算します。よろしいですか？"
        End If
        ' Two separate confirmations are required. Answering No at either one leaves everything
        ' unchanged.
        If MessageBox.Show(Me, msg, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        If MessageBox.Show(Me, "再計算を開始します。よろしいですか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Try
            Dim grid As DataGridView = Me.gridKintai
            Dim nen As FormOther_YukyuKanri.stNendo
            If Syokuin.KinmuSyubetu = ClassKintai.enumKinmu.SyukkinKanri Then
                '出勤日数を計算する
                For idx As Integer = 2 To 13
                    nen = Syokuin.NendoList(idx - 2)
                    Dim nenS As Double = 0.0
                    Dim kCode As Integer
                    For i As Integer = 0 To grid.Rows.Count - 1
                        ' Unlike the per-edit calculation, a row counts only when it is both in
                        ' JoukinKintaiList and accepted by checkKintaiKasan. The row whose item ID
                        ' is 16 is still skipped.
                        If CInt(grid(0, i).Value) <> 16 Then
                            kCode = grid(0, i).Value
                            If checkJoukinSyukkinNisu(kCode) AndAlso ClassKintai.checkKintaiKasan(kCode) Then
                                nenS += IIf(IsNumeric(grid(idx, i).Value), grid(idx, i).Value, 0)
                            End If
                        End If
                    Next
                    ' A month whose sum is 0 is not saved at all, so any earlier 出勤日数 value for it
                    ' stays in place.
                    If nenS <> 0.0 Then
                        Call SaveSyukkin("出勤日数", nen.yyyymm, nen.MaxDays - nenS)
                    End If
                Next
            Else
                ' Recalculates the Koukyu row of every month column with the same rule as the edit
                ' handler, restricted to HiJoukinKintaiList items. Each assignment raises
                ' CellValueChanged, which saves the cell.
                For cIdx As Integer = 2 To 13
                    Dim nenKAS As Double = 0.0

                    For i As Integer = 0 To grid.Rows.Count - 1
                        Dim kintaiCode As Integer = grid(0, i).Value
                        ' Item IDs below 17, other than 1, with a numeric cell are the only
                        ' candidates, as in gridKintai_CellValueChanged.
                        If kintaiCode < 17 AndAlso kintaiCode <> 1 Then
                            If IsNumeric(grid(cIdx, i).Value) Then
                                If checkHijoukinKoukyu(kintaiCode) AndAlso ClassKintai.checkKintaiKasan(kintaiCode) Then
                                    nenKAS += IIf(IsNumeric(grid(cIdx, i).Value), grid(cIdx, i).Value, 0)
                                End If
                            End If
                        End If
                    Next
                    ' A positive sum gives MaxDays minus the sum. Otherwise the row is set to 0.
                    If nenKAS > 0.0 Then
                        '(使っている有給は減らす)
                        grid(cIdx, KoukyuDaysRow).Value = CType(Syokuin.NendoList(cIdx - 2), FormOther_YukyuKanri.stNendo).MaxDays - nenKAS
                    Else
                        grid(cIdx, KoukyuDaysRow).Value = 0.0
                    End If
                Next
            End If
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    '----------------------------------------------------------------------------------------------
    ' 有給管理台帳作成
    ' 引き数：DaichoMode      enumDaichoMode        対象台帳
    '       ：SyokuinID       Integer               対象職員ID
    '       ：YUKYU_CMD       Command               有給明細取得用コマンド
    '       ：JIYU_CMD        Command               有給事由取得用コマンド
    ' 戻り値：Recordset
    '----------------------------------------------------------------------------------------------
    Private Function CreateYukyuDaichou(ByVal DaichoMode As FormOther_YukyuKanri.enumDaichoMode, ByVal SyokuinID As Integer, ByRef YUKYU_CMD As ADODB.Command, ByVal JIYU_CMD As ADODB.Command) As ADODB.Recordset
        ' Builds the inputs for ledger printing: an open recordset of R_有給管理 records for
        ' SyoriNendo and this staff member, plus command texts for the monthly detail and reason
        ' lookups. It reads FormYukyuKanri.PrintNendoList, so that list must already be filled.
        Dim outDataset As ADODB.Recordset
        Dim Sql As StringBuilder
        Dim whereList As New ArrayList

        '抽出条件
        whereList.Add("LINK_職員マスター.職員ID = " & SyokuinID.ToString)

        'SQL文作成
        Sql = New StringBuilder
        Sql.AppendLine("SELECT")
        Sql.AppendLine("  R_有給管理.*,")
        Sql.AppendLine("  LINK_職員マスター.職員ID,")
        Sql.AppendLine("  LINK_職員マスター.所属名,")
        Sql.AppendLine("  LINK_職員マスター.配属名,")
        Sql.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 職員氏名,")
        Sql.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ,")
        Sql.AppendLine("  LINK_職員マスター.勤務種別,")
        Sql.AppendLine("  M_職員.採用年月日")
        Sql.AppendLine("FROM")
        Sql.AppendLine("  (((R_有給管理")
        Sql.AppendLine("  LEFT JOIN LINK_職員マスター ON R_有給管理.職員ID = LINK_職員マスター.職員ID)")
        Sql.AppendLine("  LEFT JOIN M_職員 ON R_有給管理.職員ID = M_職員.職員ID)")
        Sql.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
        Sql.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名")
        Sql.AppendLine("WHERE")
        ' The year filter applies to R_有給管理. The joined staff and section tables only add columns
        ' and ordering keys.
        Sql.AppendLine("  R_有給管理.処理年度 = " & Syokuin.SyoriNendo.ToString)
        If whereList.Count > 0 Then
            For i As Integer = 0 To whereList.Count - 1
                Sql.AppendLine("  AND " & whereList(i).ToString)
            Next
        End If
        Sql.AppendLine("ORDER BY")
        Sql.AppendLine("  LINK_所属マスター.所属ID,")
        Sql.AppendLine("  LINK_配属マスター.配属ID,")
        Sql.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")

        'SQL発行
        outDataset = New ADODB.Recordset
        ' Forward-only and read-only (ADO cursor type 0, lock type 1). The caller checks EOF to
        ' decide whether there is anything to print.
        outDataset.Open(Sql.ToString, ClassDatabase.DB, 0, 1)

        '有給明細情報取得用コマンド
        Sql = New StringBuilder
        Sql.AppendLine("SELECT")
        Sql.AppendLine("  *")
        Sql.AppendLine("FROM")
        Sql.AppendLine("  R_勤怠①")
        Sql.AppendLine("WHERE")
        Sql.AppendLine("  職員ID = @職員ID")
        ' The month range comes from the first and last PrintNendoList entries, which the print
        ' handler adds in ascending order.
        Sql.AppendLine("  AND 処理年月 >= " & CType(FormYukyuKanri.PrintNendoList(0), FormOther_YukyuKanri.stNendo).yyyymm.ToString)
        Sql.AppendLine("  AND 処理年月 <=" & CType(FormYukyuKanri.PrintNendoList(FormYukyuKanri.PrintNendoList.Count - 1), FormOther_YukyuKanri.stNendo).yyyymm.ToString)
        Sql.AppendLine("ORDER BY")
        Sql.AppendLine("  処理年月")
        ' @職員ID is left as a placeholder in the text. The staff ID for each query is supplied when
        ' the command is run.
        YUKYU_CMD.CommandText = Sql.ToString
        YUKYU_CMD.CreateParameter("@職員ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0)

        '有給事由取得用コマンド
        Sql = New StringBuilder
        Sql.AppendLine("SELECT")
        Sql.AppendLine("  LINK_職員マスター.職員ID,")
        Sql.AppendLine("  R_契約勤務形態.*,")
        Sql.AppendLine("  R_有給事由.*")
        Sql.AppendLine("FROM")
        Sql.AppendLine("  (LINK_職員マスター")
        Sql.AppendLine("  LEFT JOIN R_契約勤務形態 ON LINK_職員マスター.職員ID = R_契約勤務形態.職員ID)")
        Sql.AppendLine("  LEFT JOIN R_有給事由 ON LINK_職員マスター.職員ID = R_有給事由.職員ID")
        Sql.AppendLine("WHERE")
        Sql.AppendLine("  LINK_職員マスター.職員ID = @職員ID")
        ' The IS NULL alternatives keep staff members who have no contract or reason record.
        ' Because the joins are LEFT JOINs, those columns come back NULL rather than removing the
        ' row.
        Sql.AppendLine("  AND (R_契約勤務形態.処理年度 IS NULL OR R_契約勤務形態.処理年度 = " & Syokuin.SyoriNendo.ToString & ")")
        Sql.AppendLine("  AND (R_有給事由.処理年度 IS NULL OR R_有給事由.処理年度 = " & Syokuin.SyoriNendo.ToString & ")")
        Sql.AppendLine("ORDER BY")
        Sql.AppendLine("  R_有給事由.年月日")
        JIYU_CMD.CommandText = Sql.ToString
        JIYU_CMD.CreateParameter("@職員ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0)

        ' The recordset is returned open. Closing it is up to the code that prints it.
        Return outDataset
    End Function

    ''' <summary>
    ''' Returns the first open FormOther_YukyuKanri found in Application.OpenForms, or Nothing when
    ''' none is open. In that case printing reports failure.
    ''' </summary>
    Private Function GetFormYukyuKanri() As Form
        Dim form As Form = Nothing

        '既に表示されている
        For Each f As Form In Application.OpenForms
            If TypeOf f Is FormOther_YukyuKanri Then
                form = f
                Exit For
            End If
        Next
        Return form
    End Function

    '----------------------------------------------------------------------------------------------
    ' 台帳印刷ボタンクリック
    ' 引き数　：sender        オブジェクト
    '         ：e             イベント
    '----------------------------------------------------------------------------------------------
    Private Sub ButtonDaichoPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDaichoPrint.Click
        Dim printCons As FormOther_YukyuEditPrint
        Dim result As DialogResult
        Dim PrintSelect As FormOther_YukyuKanri.enumDaichoMode

        ' The options dialog is told the work type so it can offer matching choices.
        printCons = New FormOther_YukyuEditPrint
        printCons.KinmuSyubetu = Syokuin.KinmuSyubetu
        result = printCons.ShowDialog(Me)
        '年度設定値保持
        PrintSelect = printCons.PrintSelect
        printCons.Close()
        ' Lets pending window messages be processed, such as repainting where the dialog was,
        ' before printing starts.
        Application.DoEvents()

        If result = Windows.Forms.DialogResult.OK Then
            ' Only the One and Three modes are handled. Any other choice does nothing.
            Select Case PrintSelect
                Case FormOther_YukyuKanri.enumDaichoMode.One
                    '一年度
                    Dim form As Form
                    form = Me.GetFormYukyuKanri
                    If Not form Is Nothing Then
                        FormYukyuKanri = CType(form, FormOther_YukyuKanri)

                        FormYukyuKanri.SetYukyuKintaiList(ClassKintai.enumPattern.SyukkinKanriYukyuKanriKiso, 12)
                        '印刷する項目を設定します。
                        FormYukyuKanri.PrintNendoList.Clear()
                        ' Twelve months starting on 1 April of SyoriNendo. yyyymm = year × 100 +
                        ' month, so month 12 of year Y gives Y × 100 + 12, and AddMonths then
                        ' rolls over to (Y + 1) × 100 + 1, keeping the values ascending.
                        Dim sDate As DateTime = DateTime.Parse(Syokuin.SyoriNendo.ToString & "/4/1")
                        For i As Integer = 1 To 12
                            Dim nen As FormOther_YukyuKanri.stNendo
                            nen.yyyymm = sDate.Year * 100 + sDate.Month
                            ' DaysInMonth supplies each month's MaxDays, including 29 for a
                            ' leap-year February.
                            nen.MaxDays = DateTime.DaysInMonth(sDate.Year, sDate.Month)
                            FormYukyuKanri.PrintNendoList.Add(nen)
                            sDate = sDate.AddMonths(1)
                        Next

                        ' Both commands share the application connection. CreateYukyuDaichou fills
                        ' in their text before they are passed on.
                        Dim YUKYU_CMD As New ADODB.Command
                        YUKYU_CMD.ActiveConnection = ClassDatabase.DB
                        Dim JIYU_CMD As New ADODB.Command
                        JIYU_CMD.ActiveConnection = ClassDatabase.DB

                        Dim outDataset As ADODB.Recordset
                        outDataset = CreateYukyuDaichou(PrintSelect, Syokuin.SyokuinID, YUKYU_CMD, JIYU_CMD)

                        ' An empty result means there is no R_有給管理 record for this staff member
                        ' and year, so a message is shown instead of printing.
                        If Not outDataset.EOF Then
                            FormYukyuKanri.YukyuDaicho_XLSPrint(PrintSelect, outDataset, YUKYU_CMD, JIYU_CMD, Me)
                        Else
                            MessageBox.Show(Me, "有給管理台帳は印刷できませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        MessageBox.Show(Me, "有給管理台帳は印刷できませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Case FormOther_YukyuKanri.enumDaichoMode.Three
                    '三年度
                    Dim form As Form
                    form = Me.GetFormYukyuKanri
                    If Not form Is Nothing Then
                        FormYukyuKanri = CType(form, FormOther_YukyuKanri)

                        FormYukyuKanri.SetYukyuKintaiList(ClassKintai.enumPattern.SyukkinKanriYukyuKanriKiso, 10)
                        FormYukyuKanri.PrintNendoList.Clear()
                        ' Three years: 36 months starting on 1 April two years before SyoriNendo,
                        ' ending with the last month of SyoriNendo's year.
                        Dim sDate As DateTime = DateTime.Parse((Me.Syokuin.SyoriNendo - 2).ToString & "/4/1")
                        ' Everything else follows the one-year path, except for the month count
                        ' and the value passed to SetYukyuKintaiList.
                        For i As Integer = 1 To 36
                            Dim nen As FormOther_YukyuKanri.stNendo
                            nen.yyyymm = sDate.Year * 100 + sDate.Month
                            nen.MaxDays = DateTime.DaysInMonth(sDate.Year, sDate.Month)
                            FormYukyuKanri.PrintNendoList.Add(nen)
                            sDate = sDate.AddMonths(1)
                        Next

                        Dim YUKYU_CMD As New ADODB.Command
                        YUKYU_CMD.ActiveConnection = ClassDatabase.DB
                        Dim JIYU_CMD As New ADODB.Command
                        JIYU_CMD.ActiveConnection = ClassDatabase.DB

                        Dim outDataset As ADODB.Recordset
                        outDataset = CreateYukyuDaichou(PrintSelect, Syokuin.SyokuinID, YUKYU_CMD, JIYU_CMD)

                        If Not outDataset.EOF Then
                            FormYukyuKanri.YukyuDaicho_XLSPrint(PrintSelect, outDataset, YUKYU_CMD, JIYU_CMD, Me)
                        Else
                            MessageBox.Show(Me, "有給管理台帳は印刷できませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        MessageBox.Show(Me, "有給管理台帳は印刷できませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
            End Select
        End If
    End Sub
End Class
