' Handles the employee edit form's load, its OK and Cancel buttons, keyboard movement between
' controls and grids, and per-field input events, and it saves the pension and social-insurance
' fields. On load the form works out the processing fiscal year, prepares its controls and combo
' boxes, loads the selected employee and snapshots the inputs into InputData. OK runs
' SaveSyokuinAll, which validates, opens a transaction on DB and calls the save routines in a
' fixed order, including SaveNenkin defined here; the form closes with OK only after a full
' commit. Text boxes share one pattern: Enter highlights the box and parks the caret, KeyPress
' filters characters, and Leave restores the color and reformats dates or derives grades.
Option Strict On

Imports AldaZo.ModuleControlColor
Imports AldaZo.ModuleDateTime
Imports AldaZo.ModuleDataGridViewCellKey

Partial Public Class FormMas_SyokuinEdit

    Inherits System.Windows.Forms.Form

    '住民税の賃貸料データ

    ''' <summary>
    ''' 年金情報の更新
    ''' </summary>
    Private Sub SaveNenkin()
        ' Each of the two blocks below builds its own command on the shared DB connection, so when
        ' called from SaveSyokuinAll both writes join that method's transaction.
        Dim Cmd1 As ADODB.Command = New ADODB.Command
        Cmd1.ActiveConnection = DB

        Dim Sql As New System.Text.StringBuilder
        Dim Rs As ADODB.Recordset

        'M_職員
        Sql.AppendLine("SELECT")
        Sql.AppendLine("  職員ID")
        Sql.AppendLine("FROM")
        Sql.AppendLine("  M_職員")
        Sql.AppendLine("WHERE")
        Sql.AppendLine("  職員ID = " & SyokuinID.ToString)

        Rs = New ADODB.Recordset
        ' A forward-only, read-only cursor is enough because the only question is whether any M_職員
        ' row with this SyokuinID exists; EOF then decides between INSERT and UPDATE.
        Rs.Open(Sql.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            ' No row yet: insert one keyed by SyokuinID. Otherwise update only the four pension
            ' columns, so other columns of the existing row keep their values.
            If Rs.EOF Then
                Sql = New System.Text.StringBuilder
                Sql.AppendLine("INSERT INTO M_職員 (")
                Sql.AppendLine("  職員ID,")
                Sql.AppendLine("  基礎年金番号,")
                Sql.AppendLine("  被保険者整理番号,")
                Sql.AppendLine("  資格取得年月日,")
                Sql.AppendLine("  資格喪失年月日")
                Sql.AppendLine(") VALUES (")
                Sql.AppendLine(SyokuinID.ToString & ",")
                Sql.AppendLine("  @基礎年金番号,")
                Sql.AppendLine("  @被保険者整理番号,")
                Sql.AppendLine("  @資格取得年月日,")
                Sql.AppendLine("  @資格喪失年月日")
                Sql.AppendLine(")")
            Else
                Sql = New System.Text.StringBuilder
                Sql.AppendLine("UPDATE M_職員 SET")
                Sql.AppendLine("  基礎年金番号 = @基礎年金番号,")
                Sql.AppendLine("  被保険者整理番号 = @被保険者整理番号,")
                Sql.AppendLine("  資格取得年月日 = @資格取得年月日,")
                Sql.AppendLine("  資格喪失年月日 = @資格喪失年月日")
                Sql.AppendLine("WHERE")
                Sql.AppendLine("  職員ID = " & SyokuinID.ToString)

            End If
            ' The SQL refers to the values by the same @ names that the parameter assignments
            ' below use.
            Cmd1.CommandText = Sql.ToString
            Cmd1.CreateParameter("@基礎年金番号", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 0)
            Cmd1.CreateParameter("@被保険者整理番号", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 0)
            Cmd1.CreateParameter("@資格取得年月日", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0)
            Cmd1.CreateParameter("@資格喪失年月日", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0)

            ' Blank or whitespace-only text is stored as NULL rather than an empty string;
            ' otherwise the trimmed text is stored.
            If Me.TextBoxNenkinNo.Text.Trim <> "" Then
                Cmd1.Parameters("@基礎年金番号").Value = Me.TextBoxNenkinNo.Text.Trim
            Else
                Cmd1.Parameters("@基礎年金番号").Value = System.DBNull.Value
            End If

            If Me.TextBoxSeiriNo.Text.Trim <> "" Then
                Cmd1.Parameters("@被保険者整理番号").Value = Me.TextBoxSeiriNo.Text.Trim
            Else
                Cmd1.Parameters("@被保険者整理番号").Value = System.DBNull.Value
            End If

            Dim Day As Integer
            ' InputDateToInteger yields a value above zero only for a date it can read; zero or
            ' less stores NULL.
            Day = InputDateToInteger(Me.TextBoxNenkinSyutokuDate.Text)
            If Day > 0 Then
                Cmd1.Parameters("@資格取得年月日").Value = Day
            Else
                Cmd1.Parameters("@資格取得年月日").Value = System.DBNull.Value
            End If

            Day = InputDateToInteger(Me.TextBoxNenkinSousituDate.Text)
            If Day > 0 Then
                Cmd1.Parameters("@資格喪失年月日").Value = Day
            Else
                Cmd1.Parameters("@資格喪失年月日").Value = System.DBNull.Value
            End If

            ' The write runs inside the Try so the Finally closes the existence-check recordset
            ' whether it succeeds or throws; an exception still reaches the caller.
            Cmd1.Execute()

        Finally
            Rs.Close()

        End Try

        '決定報酬月額等
        Cmd1 = New ADODB.Command
        ' A fresh command for the R_社会保険_確定 write, again on DB and therefore inside the same
        ' transaction.
        Cmd1.ActiveConnection = DB

        Sql = New System.Text.StringBuilder
        Sql.AppendLine("SELECT")
        Sql.AppendLine("  職員ID")
        Sql.AppendLine("FROM")
        Sql.AppendLine("  R_社会保険_確定")
        Sql.AppendLine("WHERE")
        Sql.AppendLine("  職員ID = " & SyokuinID.ToString)

        Rs = New ADODB.Recordset
        ' Same existence check as for M_職員: EOF chooses INSERT, a found row chooses UPDATE of the
        ' five columns.
        Rs.Open(Sql.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            If Rs.EOF Then
                Sql = New System.Text.StringBuilder
                Sql.AppendLine("INSERT INTO R_社会保険_確定 (")
                Sql.AppendLine("  職員ID,")
                Sql.AppendLine("  決定報酬月額（健保）,")
                Sql.AppendLine("  決定等級（健保）,")
                Sql.AppendLine("  決定報酬月額（厚年）,")
                Sql.AppendLine("  決定等級（厚年）,")
                Sql.AppendLine("  適用年月")
                Sql.AppendLine(") VALUES (")
                Sql.AppendLine(SyokuinID.ToString & ",")
                Sql.AppendLine("  @決定報酬月額（健保）,")
                Sql.AppendLine("  @決定等級（健保）,")
                Sql.AppendLine("  @決定報酬月額（厚年）,")
                Sql.AppendLine("  @決定等級（厚年）,")
                Sql.AppendLine("  @適用年月")
                Sql.AppendLine(")")
            Else
                Sql = New System.Text.StringBuilder
                Sql.AppendLine("UPDATE R_社会保険_確定 SET")
                Sql.AppendLine("  決定報酬月額（健保） = @決定報酬月額（健保）,")
                Sql.AppendLine("  決定等級（健保） = @決定等級（健保）,")
                Sql.AppendLine("  決定報酬月額（厚年） = @決定報酬月額（厚年）,")
                Sql.AppendLine("  決定等級（厚年） = @決定等級（厚年）,")
                Sql.AppendLine("  適用年月 = @適用年月")
                Sql.AppendLine("WHERE")
                Sql.AppendLine("  職員ID = " & SyokuinID.ToString)

            End If
            Cmd1.CommandText = Sql.ToString
            Cmd1.CreateParameter("@決定報酬月額（健保）", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0)
            Cmd1.CreateParameter("@決定等級（健保）", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0)
            Cmd1.CreateParameter("@決定報酬月額（厚年）", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0)
            Cmd1.CreateParameter("@決定等級（厚年）", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0)
            Cmd1.CreateParameter("@適用年月", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0)

            ' The monthly amounts are typed in thousands and stored in full units, so an entry of
            ' 280 becomes 280000. IsNumeric guards CInt, and non-numeric or empty text becomes
            ' NULL. An entry above 2147483 makes the multiplication overflow Integer and throw,
            ' which ends the save.
            If IsNumeric(Me.TextBoxKenpoGetugaku.Text) Then
                Cmd1.Parameters("@決定報酬月額（健保）").Value = CInt(Me.TextBoxKenpoGetugaku.Text) * 1000
            Else
                Cmd1.Parameters("@決定報酬月額（健保）").Value = System.DBNull.Value
            End If

            ' Grades are stored exactly as entered, without the thousands scaling used for the
            ' amounts.
            If IsNumeric(Me.TextBoxKenpoToukyu.Text) Then
                Cmd1.Parameters("@決定等級（健保）").Value = CInt(Me.TextBoxKenpoToukyu.Text)
            Else
                Cmd1.Parameters("@決定等級（健保）").Value = System.DBNull.Value
            End If

            If IsNumeric(Me.TextBoxKounenGetugaku.Text) Then
                Cmd1.Parameters("@決定報酬月額（厚年）").Value = CInt(Me.TextBoxKounenGetugaku.Text) * 1000
            Else
                Cmd1.Parameters("@決定報酬月額（厚年）").Value = System.DBNull.Value
            End If

            If IsNumeric(Me.TextBoxKounenTopukyu.Text) Then
                Cmd1.Parameters("@決定等級（厚年）").Value = CInt(Me.TextBoxKounenTopukyu.Text)
            Else
                Cmd1.Parameters("@決定等級（厚年）").Value = System.DBNull.Value
            End If

            Dim Month As Integer
            ' InputMonthToInteger gives a positive value only for a month it can read; anything
            ' else stores NULL.
            Month = InputMonthToInteger(Me.TextBoxKaiteiMonth.Text)
            If Month > 0 Then
                Cmd1.Parameters("@適用年月").Value = Month
            Else
                Cmd1.Parameters("@適用年月").Value = System.DBNull.Value
            End If

            Cmd1.Execute()

        Finally
            Rs.Close()

        End Try

    End Sub

    ''' <summary>
    ''' 職員情報を一括保存する
    ''' </summary>
    ''' <returns>保存できた場合、trueを返す</returns>
    Private Function SaveSyokuinAll() As Boolean

        Dim Result As Boolean = False

        ' Validation runs before any transaction is opened, so invalid input returns False without
        ' writing anything.
        If CheckSyokuinData() = False Then Return False

        ' All six save routines use DB, so this one transaction covers them: either every table is
        ' written or, on any exception, all are rolled back.
        DB.BeginTrans()

        Try

            ' They run in this order; the first exception skips the remaining routines and jumps
            ' straight to the rollback.
            SaveSyokuin()   '職員
            SaveNenkin()    '年金
            SaveYukyu()     '有休
            SaveBusyo()     '部署
            SaveShikaku()   '資格
            SaveSyoguKaizen()   '処遇改善

            DB.CommitTrans()

            ' Result becomes True only after the commit succeeds; an exception from CommitTrans
            ' also lands in the Catch.
            Result = True

        Catch ex As Exception
            DB.RollbackTrans()

            ' The exception text is shown to the user, and returning False keeps the form open.
            MessageBox.Show(Me, "職員情報の登録に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        Return Result

    End Function

    ''' <summary>
    ''' 画面読込時の処理
    ''' </summary>
    Private Sub FormMas_SyokuinEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Wait cursor for the whole load; the Finally restores it even if a step throws.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Try

            '処理年度(4月～翌年3月)
            SyoriNendo = SyoriYear
            ' The fiscal year runs April to March, so months 1 to 3 belong to the previous year's
            ' fiscal year: with SyoriMonth 2, SyoriNendo becomes SyoriYear minus 1, while with
            ' SyoriMonth 4 it stays equal to SyoriYear.
            If SyoriMonth >= 1 AndAlso SyoriMonth <= 3 Then
                SyoriNendo -= 1
            End If

            '処理年度の表示 
            Dim WarekiDate As stReturnWareki

            ' SyoriNendo * 10000 + 400 + 1 builds the yyyymmdd integer for April 1 of the fiscal
            ' year, which is what gets converted to the wareki structure.
            WarekiDate = SeirekiToWarekiStructure((CInt(SyoriNendo) * 10000) + 400 + 1)

            ' Dividing yymmdd by 10000 leaves the year before the decimal point, for example
            ' 120401 gives 12.0401, which CType rounds to 12; StrConv Wide turns it into
            ' full-width digits before the era text and 年度 are joined around it.
            Me.LabelSyoriNendo.Text = WarekiDate.Kanji & StrConv(CType(WarekiDate.yymmdd / 10000, Integer).ToString, VbStrConv.Wide) & "年度"

            '初期化処理
            Call InitializeControlArray()
            Call InitializeGrid()
            Call InputClear()
            Call SetComboBoxBusyo()
            Call SetComboBoxJuminzeiNoufu()
            Call SetComboBoxSyokuinKubun()

            ' The handler is detached while SetComboBoxHoukyu fills the list, so selection changes
            ' made during filling do not run ComboBoxHoukyu_SelectedIndexChanged; it is reattached
            ' straight afterwards.
            RemoveHandler Me.ComboBoxHoukyu.SelectedIndexChanged, AddressOf Me.ComboBoxHoukyu_SelectedIndexChanged
            Call SetComboBoxHoukyu()
            AddHandler Me.ComboBoxHoukyu.SelectedIndexChanged, AddressOf Me.ComboBoxHoukyu_SelectedIndexChanged

            '住民税の賃貸料データを取得
            Call GetJuminzeiField(JuminzeiField, SyoriYear)

            '編集モードであれば、選択された職員のデータを取得
            Call LoadSyokuin()

            ' The snapshot is taken after all loading, so InputData holds the loaded values rather
            ' than the cleared form.
            InputData = GetInputdata()

        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default

        End Try

    End Sub

    'キャンセルボタン
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' For a form shown with ShowDialog, setting DialogResult closes it and returns Cancel to
        ' the caller; nothing is saved.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    'OKボタン
    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click

        '職員データを保存する
        If SaveSyokuinAll() Then

            ' After a successful save the snapshot is taken again so InputData matches what was
            ' just stored; on failure DialogResult is left alone and the form stays open.
            InputData = GetInputdata()

            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub

#Region "gridJoukin_1のイベント"

    Private Sub gridJoukin_1_EditingControlShowing(ByVal sender As Object, ByVal e As _
        System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles gridJoukin_1.EditingControlShowing
        Dim dgv As DataGridView = CType(sender, DataGridView)

        ' The grid reuses one editing control across cells, so the handler is removed before it is
        ' added; without the removal every edit would attach another copy and the filter would run
        ' several times per key.
        If TypeOf (e.Control) Is DataGridViewTextBoxEditingControl Then

            With CType(e.Control, DataGridViewTextBoxEditingControl)
                RemoveHandler .KeyPress, AddressOf DataGridViewCurrency_KeyPress
                AddHandler .KeyPress, AddressOf DataGridViewCurrency_KeyPress
            End With

        End If

    End Sub

    Private Sub gridJoukin_1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridJoukin_1.Enter
        Dim dgv As DataGridView = CType(sender, DataGridView)

        ' IME input is switched off while the grid has focus, so typed characters go straight to
        ' the KeyPress filters.
        dgv.ImeMode = Windows.Forms.ImeMode.Disable
    End Sub

    Private Sub gridJoukin_1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridJoukin_1.Leave
        Dim dgv As DataGridView = CType(sender, DataGridView)

        ' Clearing CurrentCell drops the current-cell highlight once focus moves away from the
        ' grid.
        dgv.CurrentCell = Nothing
    End Sub

#End Region

#Region "gridJoukin_2のイベント"

    Private Sub gridJoukin_2_EditingControlShowing(ByVal sender As Object, ByVal e As _
        System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles gridJoukin_2.EditingControlShowing
        Dim dgv As DataGridView = CType(sender, DataGridView)

        If TypeOf (e.Control) Is DataGridViewTextBoxEditingControl Then

            With CType(e.Control, DataGridViewTextBoxEditingControl)
                ' nextColumn numbers gridJoukin_2's columns as if they continued after
                ' gridJoukin_1's: if gridJoukin_1 has N columns, column c here counts as N + c.
                ' Combined columns 9 and 10 accept decimal numbers, and every other column uses
                ' the currency filter.
                Dim nextColumn As Integer = dgv.CurrentCell.ColumnIndex + gridJoukin_1.ColumnCount

                ' Both filters are removed first because which one is attached depends on the
                ' column of the previous edit.
                RemoveHandler .KeyPress, AddressOf DataGridViewCurrency_KeyPress
                RemoveHandler .KeyPress, AddressOf DataGridViewNumericWithDecimal_KeyPress
                If nextColumn = 9 OrElse nextColumn = 10 Then
                    AddHandler .KeyPress, AddressOf DataGridViewNumericWithDecimal_KeyPress
                Else
                    AddHandler .KeyPress, AddressOf DataGridViewCurrency_KeyPress
                End If

            End With

        End If

    End Sub

    Private Sub gridJoukin_2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridJoukin_2.Enter
        Dim dgv As DataGridView = CType(sender, DataGridView)

        dgv.ImeMode = Windows.Forms.ImeMode.Disable
    End Sub

    Private Sub gridJoukin_2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridJoukin_2.Leave
        Dim dgv As DataGridView = CType(sender, DataGridView)

        dgv.CurrentCell = Nothing
    End Sub

#End Region

#Region "GridHiJoukin_1のイベント"

    Private Sub gridHiJoukin_1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridHijoukin_1.Enter
        Dim dgv As DataGridView = CType(sender, DataGridView)

        dgv.ImeMode = Windows.Forms.ImeMode.Disable
    End Sub

    Private Sub gridHiJoukin_1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridHijoukin_1.Leave
        Dim dgv As DataGridView = CType(sender, DataGridView)

        dgv.CurrentCell = Nothing
    End Sub

#End Region

#Region "gridHiJoukin_2のイベント"

    Private Sub gridHiJoukin_2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridHijoukin_2.Enter
        Dim dgv As DataGridView = CType(sender, DataGridView)

        dgv.ImeMode = Windows.Forms.ImeMode.Disable
    End Sub

    Private Sub gridHiJoukin_2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridHijoukin_2.Leave
        Dim dgv As DataGridView = CType(sender, DataGridView)

        dgv.CurrentCell = Nothing
    End Sub

#End Region

    Private Sub FormMas_SyokuinEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Enter and Right both move forward. In the first three grids, only the last column hands
        ' focus to the next grid, in the order gridJoukin_1, gridJoukin_2, gridHijoukin_1,
        ' gridHijoukin_2; in other columns the key is left to the grid.
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Right Then
#Region "Enter"

            If Me.ActiveControl Is gridJoukin_1 Then
                If gridJoukin_1.CurrentCell.ColumnIndex = gridJoukin_1.Columns.Count - 1 Then
                    gridJoukin_2.Focus()
                    e.Handled = True
                End If
            ElseIf Me.ActiveControl Is gridJoukin_2 Then
                If gridJoukin_2.CurrentCell.ColumnIndex = gridJoukin_2.Columns.Count - 1 Then
                    gridHijoukin_1.Focus()
                    e.Handled = True
                End If
            ElseIf Me.ActiveControl Is gridHijoukin_1 Then
                If gridHijoukin_1.CurrentCell.ColumnIndex = gridHijoukin_1.Columns.Count - 1 Then
                    gridHijoukin_2.Focus()
                    e.Handled = True
                End If
            ElseIf Me.ActiveControl Is gridHijoukin_2 Then
                ' From gridHijoukin_2, and from every other control except TextBoxBiko, the key
                ' moves to the next control in tab order, or to the previous one when Shift is
                ' held; e.Handled is not set on this path.
                ProcessTabKey(Not e.Shift)
            Else
                ' TextBoxBiko is left out, so Enter and Right keep their normal behaviour inside
                ' that box.
                If Not Me.ActiveControl Is TextBoxBiko Then
                    ProcessTabKey(Not e.Shift)
                End If
            End If

#End Region

        ElseIf e.KeyCode = Keys.Left Then

            ' Left walks the grids backwards, but only from column 0; gridJoukin_1 has no grid
            ' before it, so it is not handled.
            If Me.ActiveControl Is gridHijoukin_2 Then
                '非常勤-2の列の先頭であれば、非常勤-1の列に動かす
                If gridHijoukin_2.CurrentCell.ColumnIndex = 0 Then
                    gridHijoukin_1.Focus()
                    e.Handled = True
                End If
            ElseIf Me.ActiveControl Is gridHijoukin_1 Then
                '非常勤-1の列の先頭であれば、常勤-2の列に動かす
                If gridHijoukin_1.CurrentCell.ColumnIndex = 0 Then
                    gridJoukin_2.Focus()
                    e.Handled = True
                End If
            ElseIf Me.ActiveControl Is gridJoukin_2 Then
                '常勤-2の列の先頭であれば、常勤-１の列に動かす
                If gridJoukin_2.CurrentCell.ColumnIndex = 0 Then
                    gridJoukin_1.Focus()
                    e.Handled = True
                End If
            End If

        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape goes through the Cancel button, so it has exactly the same effect as clicking
            ' it.
            Me.ButtonCancel.PerformClick()

        End If

    End Sub

    Private Sub CheckBoxShikaku_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim CTL As CheckBox = CType(sender, CheckBox)
        Dim Index As Integer = CType(CTL.Tag, Integer)

    End Sub

    '資格取得日付
    Private Sub TextBoxShikakuSyutoku_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' This handler has no Handles clause, so it runs only for text boxes it is attached to
        ' with AddHandler; the same holds for the other TextBoxShikakuSyutoku and TextBoxHoukyu
        ' handlers.
        Dim CTL As TextBox = CType(sender, TextBox)

        ' Putting the caret at the end with nothing selected lets the user extend an existing
        ' value instead of typing over it.
        CTL.SelectionStart = CTL.Text.Length         'カーソルを末端へ移動
        CTL.SelectionLength = 0
        CTL.BackColor = FocusColor
    End Sub

    Private Sub TextBoxShikakuSyutoku_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim CTL As TextBox = CType(sender, TextBox)

        ' This field holds a year-month rather than a full date: a month that can be read is
        ' rewritten through ConvertWarekiMonth, and other text stays as typed.
        Dim Month As Integer = InputMonthToInteger(CTL.Text)
        If Month > 0 Then
            CTL.Text = ConvertWarekiMonth(Month)
        End If

        CTL.BackColor = LostColor
    End Sub

    Private Sub TextBoxShikakuSyutoku_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim CTL As TextBox = CType(sender, TextBox)

        ' IsKeyDate receives the control as well as the key, and any key for which it returns 0 is
        ' discarded by setting Handled.
        If IsKeyDate(CTL, e.KeyChar) = 0 Then e.Handled = True
    End Sub

    Private Sub TextBoxHoukyu_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim CTL As TextBox = CType(sender, TextBox)

        CTL.BackColor = FocusColor
    End Sub

    Private Sub TextBoxHoukyu_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim CTL As TextBox = CType(sender, TextBox)

        CTL.BackColor = LostColor
    End Sub

    Private Sub TextBoxHoukyu_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim CTL As TextBox = CType(sender, TextBox)

        ' Only keys accepted by IsKeyNumeric reach the box.
        If IsKeyNumeric(e.KeyChar) = 0 Then e.Handled = True
    End Sub

    Private Sub TextBoxSaiyouDate_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSaiyouDate.Enter
        Dim CTL As TextBox = CType(sender, TextBox)

        CTL.SelectionStart = CTL.Text.Length         'カーソルを末端へ移動
        CTL.SelectionLength = 0
        CTL.BackColor = FocusColor
    End Sub

    Private Sub TextBoxSaiyouDate_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSaiyouDate.Leave
        Dim CTL As TextBox = CType(sender, TextBox)

        ' A date that InputDateToInteger can read is rewritten as the wareki text from
        ' ConvertWarekiDate; a zero or negative result leaves the typed text unchanged. The two
        ' pension date boxes below follow the same rule.
        Dim Day As Integer = InputDateToInteger(CTL.Text)
        If Day > 0 Then
            CTL.Text = ConvertWarekiDate(Day)
        End If

        CTL.BackColor = LostColor
    End Sub

    Private Sub TextBoxSaiyouDate_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxSaiyouDate.KeyPress
        Dim CTL As TextBox = CType(sender, TextBox)

        If IsKeyDate(CTL, e.KeyChar) = 0 Then e.Handled = True
    End Sub

    Private Sub TextBoxNenkinNo_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxNenkinNo.Enter
        Dim CTL As TextBox = CType(sender, TextBox)

        CTL.SelectionStart = CTL.Text.Length         'カーソルを末端へ移動
        CTL.SelectionLength = 0
        CTL.BackColor = FocusColor
    End Sub

    Private Sub TextBoxNenkinNo_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxNenkinNo.Leave
        Dim CTL As TextBox = CType(sender, TextBox)

        CTL.BackColor = LostColor
    End Sub

    Private Sub TextBoxNenkinNo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxNenkinNo.KeyPress
        ' Only keys accepted by IsKeyNumeric get through, although SaveNenkin stores this value as
        ' text.
        If IsKeyNumeric(e.KeyChar) = 0 Then e.Handled = True

    End Sub

    Private Sub TextBoxSeiriNo_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSeiriNo.Enter
        Dim CTL As TextBox = CType(sender, TextBox)

        CTL.SelectionStart = CTL.Text.Length         'カーソルを末端へ移動
        CTL.SelectionLength = 0
        CTL.BackColor = FocusColor
    End Sub

    Private Sub TextBoxSeiriNo_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSeiriNo.Leave
        Dim CTL As TextBox = CType(sender, TextBox)

        CTL.BackColor = LostColor
    End Sub

    Private Sub TextBoxSeiriNo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxSeiriNo.KeyPress
        If IsKeyNumeric(e.KeyChar) = 0 Then e.Handled = True

    End Sub

    Private Sub TextBoxNenkinSyutokuDate_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxNenkinSyutokuDate.Enter
        Dim CTL As TextBox = CType(sender, TextBox)

        CTL.SelectionStart = CTL.Text.Length         'カーソルを末端へ移動
        CTL.SelectionLength = 0
        CTL.BackColor = FocusColor
    End Sub

    Private Sub TextBoxNenkinSyutokuDate_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxNenkinSyutokuDate.Leave
        Dim CTL As TextBox = CType(sender, TextBox)

        Dim Day As Integer = InputDateToInteger(CTL.Text)
        If Day > 0 Then
            CTL.Text = ConvertWarekiDate(Day)
        End If

        CTL.BackColor = LostColor
    End Sub

    Private Sub TextBoxNenkinSyutokuDate_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxNenkinSyutokuDate.KeyPress
        Dim CTL As TextBox = CType(sender, TextBox)

        If IsKeyDate(CTL, e.KeyChar) = 0 Then e.Handled = True

    End Sub

    Private Sub TextBoxNenkinSousituDate_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxNenkinSousituDate.Enter
        Dim CTL As TextBox = CType(sender, TextBox)

        CTL.SelectionStart = CTL.Text.Length         'カーソルを末端へ移動
        CTL.SelectionLength = 0
        CTL.BackColor = FocusColor
    End Sub

    Private Sub TextBoxNenkinSousituDate_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxNenkinSousituDate.Leave
        Dim CTL As TextBox = CType(sender, TextBox)

        Dim Day As Integer = InputDateToInteger(CTL.Text)
        If Day > 0 Then
            CTL.Text = ConvertWarekiDate(Day)
        End If

        CTL.BackColor = LostColor
    End Sub

    Private Sub TextBoxNenkinSousituDate_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxNenkinSousituDate.KeyPress
        Dim CTL As TextBox = CType(sender, TextBox)

        If IsKeyDate(CTL, e.KeyChar) = 0 Then e.Handled = True
    End Sub

    Private Sub TextBoxKenpoGetugaku_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxKenpoGetugaku.Enter
        Dim CTL As TextBox = CType(sender, TextBox)

        CTL.SelectionStart = CTL.Text.Length         'カーソルを末端へ移動
        CTL.SelectionLength = 0
        CTL.BackColor = FocusColor
    End Sub

    Private Sub TextBoxKenpoGetugaku_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxKenpoGetugaku.Leave
        Dim CTL As TextBox = CType(sender, TextBox)

        '適用年月を取得
        Dim Month As Integer = InputMonthToInteger(TextBoxKaiteiMonth.Text)

        ' The grade is recalculated only when the user has edited this box (Modified) and
        ' TextBoxKaiteiMonth holds a valid month, so leaving an untouched box keeps a grade typed
        ' by hand. Modified is not reset here, so after one edit every later Leave recalculates.
        If CTL.Modified AndAlso Month > 0 Then

            ' Same thousands scaling as SaveNenkin, so 300 becomes 300000; non-numeric text
            ' becomes 0 and skips the lookup.
            Dim wageAmount As Integer = If(IsNumeric(TextBoxKenpoGetugaku.Text), CType(TextBoxKenpoGetugaku.Text, Integer), 0) * 1000

            If wageAmount > 0 Then
                Dim Syakai As New ClassSyakaiHoken
                Dim HousyuGetugaku As ClassSyakaiHoken.stHousyuGetugaku

                ' The lookup takes the full amount and the 適用年月 month; only KenpoToukyu from the
                ' result is used, and it overwrites TextBoxKenpoToukyu.
                HousyuGetugaku = Syakai.GetHousyuGetugaku(1, 1, wageAmount, Month)

                Me.TextBoxKenpoToukyu.Text = HousyuGetugaku.KenpoToukyu.ToString
            End If

        End If

        CTL.BackColor = LostColor
    End Sub

    Private Sub TextBoxKenpoGetugaku_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxKenpoGetugaku.KeyPress

        ' Keys that IsKeyCurrency rejects are discarded.
        If IsKeyCurrency(e.KeyChar) = 0 Then e.Handled = True

    End Sub

    Private Sub TextBoxKounenGetugaku_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxKounenGetugaku.Enter
        Dim CTL As TextBox = CType(sender, TextBox)

        CTL.SelectionStart = CTL.Text.Length         'カーソルを末端へ移動
        CTL.SelectionLength = 0
        CTL.BackColor = FocusColor
    End Sub

    Private Sub TextBoxKounenGetugaku_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxKounenGetugaku.Leave
        Dim CTL As TextBox = CType(sender, TextBox)

        Dim Month As Integer = InputMonthToInteger(TextBoxKaiteiMonth.Text)

        ' Same rule as the other amount box, but here NenkinToukyu from the lookup fills
        ' TextBoxKounenTopukyu.
        If CTL.Modified AndAlso Month > 0 Then

            Dim wageAmount As Integer = If(IsNumeric(TextBoxKounenGetugaku.Text), CType(TextBoxKounenGetugaku.Text, Integer), 0) * 1000

            If wageAmount > 0 Then

                Dim Syakai As New ClassSyakaiHoken
                Dim HousyuGetugaku As ClassSyakaiHoken.stHousyuGetugaku

                HousyuGetugaku = Syakai.GetHousyuGetugaku(1, 1, wageAmount, Month)

                Me.TextBoxKounenTopukyu.Text = HousyuGetugaku.NenkinToukyu.ToString
            End If

        End If

        CTL.BackColor = LostColor
    End Sub

    Private Sub TextBoxKounenGetugaku_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxKounenGetugaku.KeyPress

        If IsKeyCurrency(e.KeyChar) = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Despite its Date name, this handles TextBoxKaiteiMonth.Enter, the month box that both amount
    ''' Leave handlers and SaveNenkin read.
    ''' </summary>
    Private Sub TextBoxKaiteiDate_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxKaiteiMonth.Enter
        Dim CTL As TextBox = CType(sender, TextBox)

        CTL.SelectionStart = CTL.Text.Length         'カーソルを末端へ移動
        CTL.SelectionLength = 0
        CTL.BackColor = FocusColor
    End Sub

End Class
