''' <summary>
''' Shows and edits the payment days for one year in two grids: gridKyuyo has one row per month, and
''' gridSyoyo has one row per Syoyo slot. SyoriYear must be set before the form loads, because every
''' query filters or indexes by it. On load, checkShiharaiBi picks the source. An existing
''' P_賃金台帳_支払日 row fills the grids through SetGridShiharaiBi; otherwise SetGridKyuyoShiharaiBi seeds
''' them from 事業所データ in the DB_KYUYO connection chosen by the year offset. Each validated Day edit
''' is written back at once by SaveShiharaiBi, which stores every day as month * 100 + day.
''' </summary>
Public Class FormOther_TinginDaichoShiharaiBi
    Public Property SyoriYear() As Integer
        Get
            Return _SyoriYear
        End Get
        Set(ByVal value As Integer)
            _SyoriYear = value
        End Set
    End Property
    ''' <summary>
    ''' Year the form works on. ClassApplication.SyoriYear minus this value is the index into
    ''' ClassDatabase.DB_KYUYO, so a year equal to the application's uses index 0.
    ''' </summary>
    Private _SyoriYear As Integer

    Private FormLoaded As Boolean = False

    ''' <summary>
    ''' Column indexes shared by both grids: column 0 holds year * 100 + month as an Integer, and
    ''' column 1 holds the day of month.
    ''' </summary>
    Private Enum enumGrid
        Month
        Day
    End Enum
    ''' <summary>
    ''' Selects which field family SaveShiharaiBi writes: 給与支払日 followed by a month number, or 賞与支払日
    ''' followed by a slot number.
    ''' </summary>
    Private Enum enumShiharaiType
        Kyuyo
        Syoyo
    End Enum

    ''' <summary>
    ''' True when P_賃金台帳_支払日 already has a row for SyoriYear. Only the existence of a row matters,
    ''' so the selected column's value is never read.
    ''' </summary>
    Private Function checkShiharaiBi() As Boolean

        Dim result As Boolean = False
        Dim rs As ADODB.Recordset

        Dim SQL As New System.Text.StringBuilder()
        With SQL
            .AppendLine("SELECT")
            .AppendLine("  処理年")
            .AppendLine("FROM")
            .AppendLine("  P_賃金台帳_支払日")
            .AppendLine("WHERE")
            .AppendLine("  処理年 = " & Me.SyoriYear.ToString)
        End With

        rs = New ADODB.Recordset
        rs.Open(SQL.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If rs.EOF = False Then result = True
            ' Returning inside Try still runs the Finally, so the recordset is closed on both
            ' outcomes.
            Return result
        Finally
            rs.Close()
        End Try

    End Function

    '**************************************************************
    '賞与支払日カウント数を返す
    '**************************************************************
    Private Function GetSyoyoCount() As ArrayList

        Dim sa As New ArrayList
        ' The offset between the application year and this form's year selects the DB_KYUYO entry;
        ' for example, a form one year behind the application reads index 1.
        Dim sainen As Integer = ClassApplication.SyoriYear - Me.SyoriYear
        ' If that connection is closed, the list comes back empty, and SetGridShiharaiBi then adds
        ' no Syoyo rows.
        If ClassDatabase.DB_KYUYO(sainen).KYUYO.State = ADODB.ObjectStateEnum.adStateClosed Then Return sa

        Dim rs As ADODB.Recordset
        Dim SQL As New System.Text.StringBuilder()
        With SQL
            .AppendLine("SELECT")
            .AppendLine("  賞与支給日１（月）,")
            .AppendLine("  賞与支給日１（日）,")
            .AppendLine("  賞与支給日２（月）,")
            .AppendLine("  賞与支給日２（日）,")
            .AppendLine("  賞与支給日３（月）,")
            .AppendLine("  賞与支給日３（日）")
            .AppendLine("FROM")
            .AppendLine("  事業所データ")
        End With

        rs = New ADODB.Recordset
        rs.Open(SQL.ToString, ClassDatabase.DB_KYUYO(sainen).KYUYO, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            ' Only the first row of 事業所データ is read. Each of the three slots is added only when
            ' year/month/day parses as a date, so an empty or impossible slot (month 2, day 30) is
            ' skipped and the later slots move up in the list.
            If rs.EOF = False Then
                If IsDate(Me.SyoriYear.ToString & "/" & rs.Fields("賞与支給日１（月）").Value.ToString & "/" & rs.Fields("賞与支給日１（日）").Value.ToString) Then
                    ' Encoded as month * 100 + day; for example, month 7 day 10 gives 710, the
                    ' same form SaveShiharaiBi stores.
                    sa.Add(CType(rs.Fields("賞与支給日１（月）").Value, Integer) * 100 + CType(rs.Fields("賞与支給日１（日）").Value, Integer))

                End If
                If IsDate(Me.SyoriYear.ToString & "/" & rs.Fields("賞与支給日２（月）").Value.ToString & "/" & rs.Fields("賞与支給日２（日）").Value.ToString) Then
                    sa.Add(CType(rs.Fields("賞与支給日２（月）").Value, Integer) * 100 + CType(rs.Fields("賞与支給日２（日）").Value, Integer))
                End If
                If IsDate(Me.SyoriYear.ToString & "/" & rs.Fields("賞与支給日３（月）").Value.ToString & "/" & rs.Fields("賞与支給日３（日）").Value.ToString) Then
                    sa.Add(CType(rs.Fields("賞与支給日３（月）").Value, Integer) * 100 + CType(rs.Fields("賞与支給日３（日）").Value, Integer))
                End If
            End If
        Finally
            rs.Close()
        End Try

        Return sa

    End Function


    '**************************************************************
    'Gridデータセット(支払日DBより)
    '**************************************************************
    Private Sub SetGridShiharaiBi()

        ' Redraw of both grids is switched off while rows are added and switched back on in the
        ' outer Finally, so an exception while reading still restores drawing and the cursor.
        Me.Cursor = Cursors.WaitCursor
        SetRedraw(Me.gridKyuyo.Handle, 0)
        SetRedraw(Me.gridSyoyo.Handle, 0)
        Try
            Dim rs As ADODB.Recordset

            Dim SQL As New System.Text.StringBuilder()
            With SQL
                .AppendLine("SELECT")
                .AppendLine("  *")
                .AppendLine("FROM")
                .AppendLine("  P_賃金台帳_支払日")
                .AppendLine("WHERE")
                .AppendLine("  処理年 = " & Me.SyoriYear.ToString)
            End With

            rs = New ADODB.Recordset
            rs.Open(SQL.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                If rs.EOF = False Then

                    ' Always builds twelve rows from 給与支払日1 to 給与支払日12, with column 0 set to
                    ' SyoriYear * 100 + i.
                    For i As Integer = 1 To 12
                        Dim shiharaibi As Integer = If(IsDBNull(rs.Fields("給与支払日" & i.ToString).Value), 0, CInt(rs.Fields("給与支払日" & i.ToString).Value))

                        Dim gRow As New DataGridViewRow
                        gRow.CreateCells(Me.gridKyuyo)
                        gRow.Cells(0).Value = Me.SyoriYear * 100 + i
                        ' Stored values are month * 100 + day, so Mod 100 keeps the day; for
                        ' example, 125 gives 25. A null field becomes 0.
                        gRow.Cells(1).Value = shiharaibi Mod 100
                        Me.gridKyuyo.Rows.Add(gRow)
                    Next

                    '2)賞与の支払日
                    Dim sa As ArrayList = GetSyoyoCount()
                    ' The count of valid Syoyo slots from 事業所データ decides how many rows appear,
                    ' while the days come from the stored 賞与支払日 fields, with list index i reading
                    ' slot i + 1.
                    If sa.Count > 0 Then
                        For i As Integer = 0 To sa.Count - 1

                            Dim shiharaibi As Integer = If(IsDBNull(rs.Fields("賞与支払日" & (i + 1).ToString).Value), 0, CInt(rs.Fields("賞与支払日" & (i + 1).ToString).Value))
                            Dim gRow As New DataGridViewRow
                            gRow.CreateCells(Me.gridSyoyo)
                            ' The division gives a Double. For a day up to 31 the fraction stays
                            ' below .5, so CInt returns the month; for example, 710 / 100 = 7.1
                            ' gives 7. A null field yields month 0.
                            gRow.Cells(0).Value = Me.SyoriYear * 100 + CInt(shiharaibi / 100)
                            gRow.Cells(1).Value = shiharaibi Mod 100
                            Me.gridSyoyo.Rows.Add(gRow)

                        Next
                    End If

                End If
            Finally
                rs.Close()
            End Try

        Finally
            '再表示
            SetRedraw(Me.gridKyuyo.Handle, 1)
            Me.gridKyuyo.Refresh()
            SetRedraw(Me.gridSyoyo.Handle, 1)
            Me.gridSyoyo.Refresh()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    '**************************************************************
    'Gridデータセット(支払日DBから取得できなかった場合、事業所データより)
    '**************************************************************
    Private Sub SetGridKyuyoShiharaiBi()
        ' Used when no stored row exists for SyoriYear. Nothing is written here; the first Day
        ' edit makes SaveShiharaiBi copy every grid row into a new record.
        Dim sainen As Integer = ClassApplication.SyoriYear - Me.SyoriYear

        Me.Cursor = Cursors.WaitCursor
        SetRedraw(Me.gridKyuyo.Handle, 0)
        SetRedraw(Me.gridSyoyo.Handle, 0)
        Try
            ' Exit Try skips the query but still runs the Finally, leaving both grids empty with
            ' drawing and cursor restored.
            If ClassDatabase.DB_KYUYO(sainen).KYUYO.State = ADODB.ObjectStateEnum.adStateClosed Then Exit Try

            Dim rs As ADODB.Recordset

            Dim SQL As New System.Text.StringBuilder()
            With SQL
                .AppendLine("SELECT")
                .AppendLine("  *")
                .AppendLine("FROM")
                .AppendLine("  事業所データ")
            End With

            rs = New ADODB.Recordset
            rs.Open(SQL.ToString, ClassDatabase.DB_KYUYO(sainen).KYUYO, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                If rs.EOF = False Then

                    ' Every month gets the same 給与支給日 day, and a null value becomes 0.
                    For i As Integer = 1 To 12

                        Dim gRow As New DataGridViewRow
                        gRow.CreateCells(Me.gridKyuyo)
                        gRow.Cells(0).Value = Me.SyoriYear * 100 + i
                        gRow.Cells(1).Value = If(IsDBNull(rs.Fields("給与支給日").Value), 0, CInt(rs.Fields("給与支給日").Value))
                        Me.gridKyuyo.Rows.Add(gRow)

                    Next


                    ' Each Syoyo slot becomes a row only when year/month/day parses as a date, the
                    ' same filter GetSyoyoCount applies.
                    If IsDate(Me.SyoriYear.ToString & "/" & rs.Fields("賞与支給日１（月）").Value.ToString & "/" & rs.Fields("賞与支給日１（日）").Value.ToString) Then
                        Dim gRow As New DataGridViewRow
                        gRow.CreateCells(Me.gridSyoyo)
                        gRow.Cells(0).Value = Me.SyoriYear * 100 + CInt(rs.Fields("賞与支給日１（月）").Value)
                        gRow.Cells(1).Value = CInt(rs.Fields("賞与支給日１（日）").Value)
                        Me.gridSyoyo.Rows.Add(gRow)

                    End If

                    If IsDate(Me.SyoriYear.ToString & "/" & rs.Fields("賞与支給日２（月）").Value.ToString & "/" & rs.Fields("賞与支給日２（日）").Value.ToString) Then
                        Dim gRow As New DataGridViewRow
                        gRow.CreateCells(Me.gridSyoyo)
                        gRow.Cells(0).Value = Me.SyoriYear * 100 + CInt(rs.Fields("賞与支給日２（月）").Value)
                        gRow.Cells(1).Value = CInt(rs.Fields("賞与支給日２（日）").Value)
                        Me.gridSyoyo.Rows.Add(gRow)

                    End If

                    If IsDate(Me.SyoriYear.ToString & "/" & rs.Fields("賞与支給日３（月）").Value.ToString & "/" & rs.Fields("賞与支給日３（日）").Value.ToString) Then
                        Dim gRow As New DataGridViewRow
                        gRow.CreateCells(Me.gridSyoyo)
                        gRow.Cells(0).Value = Me.SyoriYear * 100 + CInt(rs.Fields("賞与支給日３（月）").Value)
                        gRow.Cells(1).Value = CInt(rs.Fields("賞与支給日３（日）").Value)
                        Me.gridSyoyo.Rows.Add(gRow)

                    End If


                End If
            Finally
                rs.Close()
            End Try

        Finally
            SetRedraw(Me.gridKyuyo.Handle, 1)
            Me.gridKyuyo.Refresh()
            SetRedraw(Me.gridSyoyo.Handle, 1)
            Me.gridSyoyo.Refresh()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Both grids get plain window colours; the colours of the selected cell are set separately in
    ''' grid_CellFormatting.
    ''' </summary>
    Private Sub SetGridColumns()
        Me.gridKyuyo.DefaultCellStyle.BackColor = SystemColors.Window
        Me.gridKyuyo.DefaultCellStyle.ForeColor = SystemColors.ControlText

        Me.gridSyoyo.DefaultCellStyle.BackColor = SystemColors.Window
        Me.gridSyoyo.DefaultCellStyle.ForeColor = SystemColors.ControlText

    End Sub

    Private Sub FormOther_TinginDaichoShiharaiBi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        FormLoaded = True
        Me.Cursor = Cursors.WaitCursor
        Try
            '表示カラムの設定
            SetGridColumns()

            ' Without a stored row for SyoriYear, the grids are seeded from 事業所データ; otherwise the
            ' stored row is shown.
            If Not checkShiharaiBi() Then
                SetGridKyuyoShiharaiBi()
            Else
                SetGridShiharaiBi()
            End If

        Finally
            Me.Cursor = Cursors.Default

        End Try

        FormLoaded = True

    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Close()
    End Sub

    Private Sub gridSyoyo_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSyoyo.CellValueChanged
        Dim grid As DataGridView = DirectCast(sender, DataGridView)

        ' Row indexes start at 0, so e.RowIndex + 1 below maps grid row 0 to 賞与支払日1.
        If (e.RowIndex >= 0 AndAlso e.ColumnIndex = enumGrid.Day) Then

            If IsNumeric(grid(e.ColumnIndex, e.RowIndex).Value) Then
                Dim row As Integer = e.RowIndex '対象年月のLinkを変数に格納
                Dim yyyymm As Integer = grid(0, e.RowIndex).Value
                Dim shiharaiday As Integer = grid(e.ColumnIndex, e.RowIndex).Value
                '支払日の保存
                SaveShiharaiBi(enumShiharaiType.Syoyo, yyyymm, shiharaiday, e.RowIndex + 1)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Keeps the current cell in the Day column, so clicking or moving onto the Month column lands
    ''' on the same row's Day cell. The Nothing check covers a grid whose current cell was cleared
    ''' by the other grid's CellEnter.
    ''' </summary>
    Private Sub grid_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridKyuyo.SelectionChanged, gridSyoyo.SelectionChanged
        Dim grid As DataGridView = DirectCast(sender, DataGridView)

        If Not (grid.CurrentCell Is Nothing) AndAlso (grid.CurrentCell.ColumnIndex <> enumGrid.Day) Then
            grid.CurrentCell = grid.Rows(grid.CurrentCell.RowIndex).Cells(enumGrid.Day)
        End If

    End Sub

    Private Sub grid_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridKyuyo.Enter, gridSyoyo.Enter
        Dim grid As DataGridView = DirectCast(sender, DataGridView)

        ' Turns off the input method when a grid gets focus, so typed days arrive as plain digits.
        grid.ImeMode = ImeMode.Disable
    End Sub

    Private Sub grid_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridKyuyo.CellFormatting, gridSyoyo.CellFormatting

        Dim grid As DataGridView = DirectCast(sender, DataGridView)

        Select Case e.ColumnIndex
            Case enumGrid.Month '年月の文字をセット
                If IsNumeric(e.Value) Then
                    ' A value of Y * 100 + 7 shows as the year padded to width 4, then 年, then "
                    ' 7", then 月. PadLeft pads with spaces, not zeros.
                    e.Value = CInt(CInt(e.Value) / 100).ToString.PadLeft(4) & "年" & (CInt(e.Value) Mod 100).ToString.PadLeft(2) & "月"
                End If
            Case enumGrid.Day
                '何もしない
        End Select

        ' The other grid's current cell is cleared on CellEnter, so this skips the selection
        ' colouring for the grid that is not in use.
        If grid.CurrentCell Is Nothing Then Exit Sub

        '選択されているセル色の設定
        If Me.ActiveControl Is grid AndAlso _
        e.ColumnIndex = grid.CurrentCell.ColumnIndex AndAlso _
        e.RowIndex = grid.CurrentCell.RowIndex Then
            ' Only the current cell of the grid that holds focus gets these selection colours.
            e.CellStyle.SelectionBackColor = CellSelectionBackColor
            e.CellStyle.SelectionForeColor = CellSelectionForeColor
        End If

    End Sub

    ''' <summary>
    ''' Runs before a Day edit is committed, so CellValueChanged, and with it SaveShiharaiBi, only
    ''' follows when the typed text forms a valid date with the row's year and month.
    ''' </summary>
    Private Sub grid_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles gridKyuyo.CellValidating, gridSyoyo.CellValidating
        Dim grid As DataGridView = DirectCast(sender, DataGridView)

        If e.ColumnIndex = enumGrid.Day Then
            If IsNumeric(grid(0, e.RowIndex).Value) Then
                Dim yyyymm As Integer = CInt(grid(0, e.RowIndex).Value)
                '日付妥当性の確認
                If Not IsDate(CStr(CInt(yyyymm / 100)) & "/" & (yyyymm Mod 100).ToString & "/" & e.FormattedValue.ToString) Then
                    MessageBox.Show(Me, "支払日を確認してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    e.Cancel = True
                End If
            End If
        End If

    End Sub

    Private Sub gridKyuyo_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridKyuyo.CellValueChanged

        Dim grid As DataGridView = DirectCast(sender, DataGridView)

        ' Month rows are saved by their month number, so SyoyoNo stays at its default of -1.
        If (e.RowIndex >= 0 AndAlso e.ColumnIndex = enumGrid.Day) Then

            If IsNumeric(grid(e.ColumnIndex, e.RowIndex).Value) Then
                Dim row As Integer = e.RowIndex '対象年月のLinkを変数に格納
                Dim yyyymm As Integer = grid(0, e.RowIndex).Value
                Dim shiharaiday As Integer = grid(e.ColumnIndex, e.RowIndex).Value
                '支払日の保存
                SaveShiharaiBi(enumShiharaiType.Kyuyo, yyyymm, shiharaiday)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Writes one edited day to the P_賃金台帳_支払日 row for SyoriYear. The keyset cursor with a
    ''' pessimistic lock lets that row be added or changed in place.
    ''' </summary>
    Private Sub SaveShiharaiBi(ByVal shiharaiType As enumShiharaiType, ByVal yyyymm As Integer, ByVal shiharaiDay As Integer, Optional ByVal SyoyoNo As Integer = -1)

        Dim mm As Integer = yyyymm Mod 100

        Dim rs As ADODB.Recordset

        Dim SQL As New System.Text.StringBuilder()
        With SQL
            .AppendLine("SELECT")
            .AppendLine("  *")
            .AppendLine("FROM")
            .AppendLine("  P_賃金台帳_支払日")
            .AppendLine("WHERE")
            .AppendLine("  処理年 = " & Me.SyoriYear.ToString)
        End With

        rs = New ADODB.Recordset
        rs.Open(SQL.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)
        Try
            ' On the first save for the year, a new row is filled from every grid row, so values
            ' seeded from 事業所データ are stored alongside the edited one.
            If rs.EOF Then
                rs.AddNew()
                rs.Fields("処理年").Value = Me.SyoriYear
                '給与
                For Each row As DataGridViewRow In gridKyuyo.Rows
                    Dim rowMM As Integer = CInt(row.Cells(enumGrid.Month).Value) Mod 100
                    Dim rowDD As Integer = CInt(row.Cells(enumGrid.Day).Value)

                    ' Each Kyuyo row writes 給与支払日 plus its own month. The edited month takes
                    ' shiharaiDay rather than the grid cell's value.
                    If shiharaiType = enumShiharaiType.Kyuyo AndAlso rowMM = mm Then
                        rs.Fields("給与支払日" & mm.ToString).Value = rowMM * 100 + shiharaiDay
                    Else
                        rs.Fields("給与支払日" & rowMM.ToString).Value = rowMM * 100 + rowDD
                    End If
                Next '給与のRow

                ' Syoyo slots are numbered by grid order starting at 1, matching the e.RowIndex +
                ' 1 passed from gridSyoyo_CellValueChanged.
                Dim i As Integer = 1
                '賞与
                For Each row As DataGridViewRow In gridSyoyo.Rows

                    Dim rowMM As Integer = CInt(row.Cells(enumGrid.Month).Value) Mod 100
                    Dim rowDD As Integer = CInt(row.Cells(enumGrid.Day).Value)


                    If shiharaiType = enumShiharaiType.Syoyo AndAlso i = SyoyoNo Then
                        rs.Fields("賞与支払日" & i.ToString).Value = rowMM * 100 + shiharaiDay
                    Else
                        rs.Fields("賞与支払日" & i.ToString).Value = rowMM * 100 + rowDD
                    End If

                    i += 1 '番号

                Next '賞与のRow
            Else

                ' With an existing row, only one field changes; for example, month 3 with day 25
                ' stores 325 in 給与支払日3.
                If shiharaiType = enumShiharaiType.Kyuyo Then
                    rs.Fields("給与支払日" & mm.ToString).Value = (yyyymm Mod 100) * 100 + shiharaiDay
                Else
                    ' The default SyoyoNo of -1 writes nothing here.
                    If SyoyoNo > 0 Then
                        rs.Fields("賞与支払日" & SyoyoNo.ToString).Value = (yyyymm Mod 100) * 100 + shiharaiDay
                    End If
                End If

            End If
            ' Update commits either the new row or the single changed field.
            rs.Update()

        Finally
            rs.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Clearing the other grid's current cell leaves at most one grid with a current cell, which
    ''' grid_SelectionChanged and grid_CellFormatting check for.
    ''' </summary>
    Private Sub gridKyuyo_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridKyuyo.CellEnter
        Me.gridSyoyo.CurrentCell = Nothing
    End Sub

    ''' <summary>
    ''' Does the same as gridKyuyo_CellEnter in the other direction.
    ''' </summary>
    Private Sub gridSyoyo_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSyoyo.CellEnter
        Me.gridKyuyo.CurrentCell = Nothing
    End Sub

End Class
