Imports System.Text
Imports AldaZo.ModuleComboListBox
Imports AldaZo.ModuleMessages

''' <summary>
''' 勤怠入力①②: the attendance month's 固定勤怠 (R_勤怠①) and 変動勤怠 (R_勤怠②) of each staff member on
''' one sheet, each cell saved as it changes. FormKyuyo_Kintai_1 and FormKyuyo_Kintai_2 are this sheet
''' with one part only.
''' </summary>
Public Class FormKyuyo_Kintai_12

    ''' <summary>The parts the sheet shows; FormKyuyo_Kintai_1/_2 turn one off before Load.</summary>
    Protected ShowKintai1 As Boolean = True
    ''' <summary>
    ''' ShowKintai1 decides whether the first items are ① items with their own colours. ShowKintai2
    ''' picks which item-setting dialog opens.
    ''' </summary>
    Protected ShowKintai2 As Boolean = True

    ''' <summary>
    ''' Holds the loaded item definitions. KoteiKintai.Count marks where the ① columns end within
    ''' Items.
    ''' </summary>
    Private Kintai As New ClassKintai
    ''' <summary>
    ''' The attendance month as year*100+month. SetGridKintai splits it with \ 100 and Mod 100, and
    ''' every read and write of R_勤怠① and R_勤怠② filters on it.
    ''' </summary>
    Private KintaiMonth As Integer
    ''' <summary>The items in column order (① then ②), and whether each column is shown.</summary>
    Private Items As New ArrayList
    ''' <summary>
    ''' Each entry is a Boolean running parallel to Items, so entry idx belongs to grid column
    ''' enumGrid.KintaiStart + idx.
    ''' </summary>
    Private ItemVisible As New ArrayList
    ''' <summary>
    ''' Set while the code itself fills or resets cells, so that gridKintai_CellValueChanged ignores
    ''' those changes instead of validating and saving them.
    ''' </summary>
    Private LoadingKintai As Boolean = False

    ''' <summary>
    ''' The fixed columns, in the order SetGridColumns adds them. KintaiStart is the index of the
    ''' first item column, not a column of its own.
    ''' </summary>
    Private Enum enumGrid
        SyokuinID
        Syozoku
        Haizoku
        Name
        KintaiStart
    End Enum

    ''' <summary>
    ''' WM_COPYDATA from FormSyokuin_Search: the name to narrow the sheet to, over all 所属 and 配属.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The combos are set back to their "all" entries with the handlers removed, so the two
        ' index changes do not reload the sheet twice without the name. SetGridKintai then reloads
        ' once with the received name. This message is not passed on to the base procedure.
        Select Case m.Msg
            Case ModuleSearch.WM_COPYDATA
                Dim cds As ModuleSearch.COPYDATASTRUCT = CType(m.GetLParam(GetType(ModuleSearch.COPYDATASTRUCT)), ModuleSearch.COPYDATASTRUCT)
                RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf Combo_SelectedIndexChanged
                RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf Combo_SelectedIndexChanged
                ComboBoxSyozoku.SelectedIndex = 0
                ComboBoxHaizoku.SelectedIndex = 0
                AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf Combo_SelectedIndexChanged
                AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf Combo_SelectedIndexChanged
                SetGridKintai(cds.lpData)
                gridKintai.Focus()
                Return
        End Select
        MyBase.WndProc(m)
    End Sub

    Private Sub FormKyuyo_Kintai_12_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        ' The designed size becomes the minimum before the form is resized to fill the MDI client
        ' area.
        Me.MinimumSize = New System.Drawing.Size(Me.Size)
        Me.Size = ClassShare.MDIChientSize(Me)
        ' DataGridView.DoubleBuffered is not public, so it is set through reflection with
        ' NonPublic instance binding.
        Dim pi As System.Reflection.PropertyInfo = GetType(DataGridView).GetProperty("DoubleBuffered", _
            System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
        pi.SetValue(gridKintai, True, Nothing)
        Try
            KintaiMonth = ModuleDateTime.GetKintaiSyoriMonth(ClassApplication.SyoriYear * 100 + ClassApplication.SyoriMonth)
            LabelKintaiMonth.Text = ModuleDateTime.StrKintaiSyoriMonth(KintaiMonth)
            ' ① items are added before ② items. This order must match the ITEM_DISPLAY flags and
            ' the column order that SetGridColumns builds.
            If ShowKintai1 Then
                Kintai.LoadKintai_1()
                Items.AddRange(Kintai.KoteiKintai)
            End If
            If ShowKintai2 Then
                Kintai.LoadKintai_2()
                Items.AddRange(Kintai.HendouKintai)
            End If
            ' ITEM_DISPLAY holds "1"/"0" per item, ① then ②; an item past its end is shown. The ② sheet
            ' alone has no choice and shows every item.
            Dim flags As String = GetiniFile(SEC_KINTAI, KEY_ITEM_DISPLAY)
            ' Example: flags "1101" with six items hide only the third item (idx 2). Items five
            ' and six lie past the end of the string and are shown.
            For idx As Integer = 0 To Items.Count - 1
                ItemVisible.Add(Not (ShowKintai1 AndAlso idx < flags.Length AndAlso flags.Chars(idx) = "0"c))
            Next
            ' Only sheets showing ① get the item-setting button.
            ButtonItemSet.Visible = ShowKintai1

            SetComboSyozokuHaizoku()
            ' The handlers are attached only after the combos are filled and set to index 0.
            ' Filling them therefore does not call SetGridKintai before the columns exist.
            AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf Combo_SelectedIndexChanged
            AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf Combo_SelectedIndexChanged
            ' The columns must come first, because SetGridKintai selects fields by the column
            ' names.
            SetGridColumns()
            SetGridKintai()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub SetComboSyozokuHaizoku()
        For Each combo As ComboBox In New ComboBox() {ComboBoxSyozoku, ComboBoxHaizoku}
            ' Both combos share this loop. Name turns into the table LINK_所属マスター or LINK_配属マスター
            ' and into the fields 所属ID/所属名 or 配属ID/配属名.
            Dim Name As String = If(combo Is ComboBoxSyozoku, "所属", "配属")
            combo.Items.Clear()
            ' The "all" entry carries Data -1, and SetGridKintai filters only when Data is 0 or
            ' more. Each master row carries its own ID.
            combo.Items.Add(New ComboItem("すべての" & Name, -1, ""))
            Dim RS As New ADODB.Recordset
            RS.Open("SELECT * FROM LINK_" & Name & "マスター ORDER BY " & Name & "ID", ClassDatabase.DB)
            Try
                Do Until RS.EOF
                    combo.Items.Add(New ComboItem(RS.Fields(Name & "名").Value.ToString, CInt(RS.Fields(Name & "ID").Value), ""))
                    RS.MoveNext()
                Loop
            Finally
                RS.Close()
            End Try
            combo.SelectedIndex = 0
        Next
    End Sub

    ''' <summary>
    ''' ① columns are named 固定勤怠N and ② columns 変動勤怠N after the fields they hold; each keeps its
    ''' item in Tag.
    ''' </summary>
    Private Sub SetGridColumns()
        SetRedraw(gridKintai.Handle, 0)
        Try
            gridKintai.Columns.Clear()
            AddColumn("職員ID", "職員ID", 60)
            AddColumn("所属", "所属名", 80)
            AddColumn("配属", "配属名", 80)
            ' Frozen keeps 氏名, and every column to its left, in view while the item columns
            ' scroll.
            AddColumn("氏名", "職員氏名", 110).Frozen = True
            For idx As Integer = 0 To Items.Count - 1
                Dim kin As ClassKintai.stKintai = CType(Items(idx), ClassKintai.stKintai)
                Dim col As DataGridViewColumn
                ' When ① is shown, the first KoteiKintai.Count entries of Items are ① items. With
                ' ② alone, every item takes the Else branch.
                If ShowKintai1 AndAlso idx < Kintai.KoteiKintai.Count Then
                    col = AddColumn(kin.KintaiTansyuku, "固定勤怠" & kin.KintaiNo.ToString, 64)
                    ' 休暇・出勤 / 時間・残業 / 回数 / その他の休暇 in LoadKintai_1's display order
                    col.DefaultCellStyle.BackColor = If(idx < 4, CellEnableKintai1Color1, If(idx < 10, CellEnableKintai1Color2, If(idx < 12, CellEnableKintai1Color3, CellEnableKintai1Color4)))
                Else
                    col = AddColumn(kin.KintaiTansyuku, "変動勤怠" & kin.KintaiNo.ToString, 64)
                    col.DefaultCellStyle.BackColor = CellEnableColor
                End If
                ' The item definition travels with its column. SetGoukei,
                ' gridKintai_CellValueChanged and SaveKintai all read it back from Tag.
                col.Tag = kin
                ' Item columns override AddColumn's read-only default. The display format follows
                ' the item's Keta, the same value CheckDecimal checks input against.
                col.ReadOnly = False
                col.ToolTipText = kin.KintaiName
                col.DefaultCellStyle.Format = ClassKintai.SetKetaFormat(kin.Keta).printFormat
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                col.Visible = CBool(ItemVisible(idx))
            Next
        Finally
            SetRedraw(gridKintai.Handle, 1)
            gridKintai.Refresh()
        End Try
    End Sub

    ''' <summary>
    ''' Adds a read-only, unsortable text column in the disabled colour. The Name given must be a
    ''' field or alias that SetGridKintai's query returns, since each cell is filled by that name.
    ''' </summary>
    Private Function AddColumn(ByVal HeaderText As String, ByVal Name As String, ByVal Width As Integer) As DataGridViewColumn
        Dim col As New DataGridViewTextBoxColumn
        col.HeaderText = HeaderText
        col.Name = Name
        col.Width = Width
        col.ReadOnly = True
        col.SortMode = DataGridViewColumnSortMode.NotSortable
        col.DefaultCellStyle.BackColor = CellDisableColor
        col.DefaultCellStyle.SelectionBackColor = CellSelectionBackColor
        col.DefaultCellStyle.SelectionForeColor = CellSelectionForeColor
        gridKintai.Columns.Add(col)
        Return col
    End Function

    ''' <summary>
    ''' Staff of the chosen 所属/配属 (and name) not retired before the attendance month, with their
    ''' values of the month. Each value cell also keeps its saved value in Tag. A 合計 row ends the sheet.
    ''' </summary>
    Private Sub SetGridKintai(Optional ByVal SyokuinName As String = "")
        ' The SQL is built from the current columns, so this must run after SetGridColumns. Each
        ' item column's Name is selected unqualified from the joined month rows K1 and K2.
        Dim Syozoku As ComboItem = CType(ComboBoxSyozoku.SelectedItem, ComboItem)
        Dim Haizoku As ComboItem = CType(ComboBoxHaizoku.SelectedItem, ComboItem)
        Me.Cursor = Cursors.WaitCursor
        ' LoadingKintai stays True through the whole load, including the total row, and is reset
        ' in Finally.
        LoadingKintai = True
        SetRedraw(gridKintai.Handle, 0)
        Try
            gridKintai.Rows.Clear()
            Dim Cmd As New ADODB.Command
            Cmd.ActiveConnection = ClassDatabase.DB
            Dim sb As New StringBuilder
            sb.AppendLine("SELECT")
            sb.AppendLine("  LINK_職員マスター.職員ID AS 職員ID,")
            sb.AppendLine("  LINK_職員マスター.所属名,")
            sb.AppendLine("  LINK_職員マスター.配属名,")
            sb.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 職員氏名,")
            sb.Append("  LINK_職員マスター.退職年月日")
            For idx As Integer = enumGrid.KintaiStart To gridKintai.Columns.Count - 1
                sb.AppendLine(",")
                sb.Append("  " & gridKintai.Columns(idx).Name)
            Next
            sb.AppendLine()
            sb.AppendLine("FROM")
            sb.AppendLine("  (((LINK_職員マスター")
            sb.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
            sb.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名)")
            ' The month is applied inside the subqueries, not in WHERE. Staff without a row for
            ' the month still appear, with blank values.
            sb.AppendLine("  LEFT JOIN (SELECT * FROM R_勤怠① WHERE 処理年月 = ?) AS K1 ON LINK_職員マスター.職員ID = K1.職員ID)")
            sb.AppendLine("  LEFT JOIN (SELECT * FROM R_勤怠② WHERE 処理年月 = ?) AS K2 ON LINK_職員マスター.職員ID = K2.職員ID")
            ' Parameters bind by position: the two months for K1 and K2 come first, then 所属, 配属
            ' and the name pair, in the order their ? marks appear in the text.
            Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 4, KintaiMonth))
            Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 4, KintaiMonth))
            Dim Joken As New ArrayList
            If Syozoku.Data >= 0 Then
                Joken.Add("LINK_職員マスター.所属名 = ?")
                ' Math.Max keeps the size at least 1, even for an empty text.
                Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(Syozoku.Text)), Syozoku.Text))
            End If
            If Haizoku.Data >= 0 Then
                Joken.Add("LINK_職員マスター.配属名 = ?")
                Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(Haizoku.Text)), Haizoku.Text))
            End If
            If SyokuinName <> "" Then
                ' Example: a search text S becomes S% and matches any 名字+名前 (joined without the
                ' space) or ﾌﾘｶﾞﾅ that begins with S. The size is one more than the length of S,
                ' to hold the added %.
                Joken.Add("(LINK_職員マスター.名字 + LINK_職員マスター.名前 LIKE ? OR LINK_職員マスター.ﾌﾘｶﾞﾅ LIKE ?)")
                Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Len(SyokuinName) + 1, SyokuinName & "%"))
                Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Len(SyokuinName) + 1, SyokuinName & "%"))
            End If
            For idx As Integer = 0 To Joken.Count - 1
                sb.AppendLine(If(idx = 0, "WHERE ", "AND ") & CStr(Joken(idx)))
            Next
            sb.AppendLine("ORDER BY")
            sb.AppendLine("  LINK_所属マスター.所属ID,")
            sb.AppendLine("  LINK_配属マスター.配属ID,")
            sb.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")
            Cmd.CommandText = sb.ToString

            ' The first day of the attendance month. The year is KintaiMonth \ 100 and the month
            ' is KintaiMonth Mod 100.
            Dim MonthStart As New Date(KintaiMonth \ 100, KintaiMonth Mod 100, 1)
            Dim RS As New ADODB.Recordset
            RS.Open(Cmd, , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                Do Until RS.EOF
                    ' Staff whose retirement date falls before that first day are left out. Anyone
                    ' retired on a day within the month itself, or with no date, stays on the
                    ' sheet.
                    If Not (IsDate(RS.Fields("退職年月日").Value) AndAlso CDate(RS.Fields("退職年月日").Value) < MonthStart) Then
                        Dim row As New DataGridViewRow
                        row.CreateCells(gridKintai)
                        For Each col As DataGridViewColumn In gridKintai.Columns
                            ' Every grid column, fixed or item, reads the field of the same name.
                            ' A database NULL becomes Nothing, so the cell shows blank.
                            Dim value As Object = RS.Fields(col.Name).Value
                            row.Cells(col.Index).Value = If(IsDBNull(value), Nothing, value)
                            ' Tag keeps the loaded value, which is restored after a refused edit
                            ' or a failed save.
                            row.Cells(col.Index).Tag = row.Cells(col.Index).Value
                        Next
                        gridKintai.Rows.Add(row)
                    End If
                    RS.MoveNext()
                Loop
            Finally
                RS.Close()
            End Try

            ' The 合計 row is always added last, even when no staff match. SetGoukei finds it as the
            ' final row.
            Dim GoukeiRow As New DataGridViewRow
            GoukeiRow.CreateCells(gridKintai)
            GoukeiRow.Cells(enumGrid.Name).Value = "合計"
            GoukeiRow.ReadOnly = True
            GoukeiRow.DefaultCellStyle.BackColor = CellDisableColor
            gridKintai.Rows.Add(GoukeiRow)
            For idx As Integer = enumGrid.KintaiStart To gridKintai.Columns.Count - 1
                SetGoukei(idx)
            Next
        Finally
            LoadingKintai = False
            SetRedraw(gridKintai.Handle, 1)
            gridKintai.Refresh()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>The column's total in the last row; ① items that cannot be summed stay blank.</summary>
    Private Sub SetGoukei(ByVal ColumnIndex As Integer)
        Dim col As DataGridViewColumn = gridKintai.Columns(ColumnIndex)
        ' This assumes the 合計 row is the last row, as SetGridKintai leaves it.
        Dim GoukeiRow As DataGridViewRow = gridKintai.Rows(gridKintai.Rows.Count - 1)
        ' Only ① items can opt out of summing, through checkKintaiKasan. ② columns are always
        ' totalled.
        If col.Name.StartsWith("固定勤怠") AndAlso Not ClassKintai.checkKintaiKasan(CType(col.Tag, ClassKintai.stKintai).KintaiNo) Then Return
        Dim Goukei As Double = 0
        For Each row As DataGridViewRow In gridKintai.Rows
            ' Blank and non-numeric cells are skipped. For example, 2, blank and 1.5 give 3.5.
            If row IsNot GoukeiRow AndAlso IsNumeric(row.Cells(ColumnIndex).Value) Then Goukei += CDbl(row.Cells(ColumnIndex).Value)
        Next
        GoukeiRow.Cells(ColumnIndex).Value = Goukei
    End Sub

    Private Sub gridKintai_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles gridKintai.EditingControlShowing
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            ' The editing control is reused from cell to cell, so the handler is removed before it
            ' is added and stays attached exactly once.
            RemoveHandler e.Control.KeyPress, AddressOf DataGridViewNumericWithDecimal_KeyPress
            AddHandler e.Control.KeyPress, AddressOf DataGridViewNumericWithDecimal_KeyPress
        End If
    End Sub

    ''' <summary>
    ''' A value off the item's step (CheckDecimal) or not a number is refused and the saved value comes
    ''' back; otherwise it is saved at once and the total follows.
    ''' </summary>
    Private Sub gridKintai_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridKintai.CellValueChanged
        ' Ignores changes made while loading or by this handler itself, header rows, and the four
        ' fixed columns.
        If LoadingKintai OrElse e.RowIndex < 0 OrElse e.ColumnIndex < enumGrid.KintaiStart Then Return
        Dim row As DataGridViewRow = gridKintai.Rows(e.RowIndex)
        ' The 合計 row is read-only, so the total's own updates stop here.
        If row.ReadOnly Then Return
        Dim cell As DataGridViewCell = row.Cells(e.ColumnIndex)
        Dim kin As ClassKintai.stKintai = CType(gridKintai.Columns(e.ColumnIndex).Tag, ClassKintai.stKintai)
        Dim text As String = Convert.ToString(cell.Value).Trim
        Dim msg As String = ""
        ' A blank passes both checks and clears the stored value.
        If text <> "" AndAlso Not IsNumeric(text) Then
            msg = "数値を入力してください。"
        ElseIf text <> "" AndAlso Not ClassKintai.CheckDecimal(text, kin.Keta) Then
            ' Example: Keta 0 gives 1 in the message, Keta 1 gives 0.5 and Keta 2 gives 0.25.
            msg = kin.KintaiName & "は" & (1 / 2 ^ kin.Keta).ToString & "単位で入力してください。"
        End If
        ' Set before cell.Value is written, so the write does not re-enter this handler. The
        ' Finally resets it, even after the early Return.
        LoadingKintai = True
        Try
            If msg <> "" Then
                MessageBox.Show(Me, msg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                cell.Value = cell.Tag
                Return
            End If
            ' The cell holds a Double, or Nothing for blank, which SaveKintai turns into NULL.
            cell.Value = If(text = "", Nothing, CObj(CDbl(text)))
            SaveKintai(row, gridKintai.Columns(e.ColumnIndex))
            ' Tag advances only after the save succeeds, so the Catch restores the last saved
            ' value.
            cell.Tag = cell.Value
            SetGoukei(e.ColumnIndex)
        Catch ex As Exception
            MessageBox.Show(Me, row.Cells(enumGrid.Name).Value.ToString & "さんの登録に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cell.Value = cell.Tag
        Finally
            LoadingKintai = False
        End Try
    End Sub

    ''' <summary>
    ''' Writes one value into the staff member's row of the month, made first when there is none, and
    ''' the month's R_勤怠 history row of its kind (SaveRireki). 出勤日数 (item 16) is
    ''' also kept in R_勤怠①.出勤日数, which the bonus and raise screens read.
    ''' </summary>
    Private Sub SaveKintai(ByVal row As DataGridViewRow, ByVal col As DataGridViewColumn)
        ' The column name decides the table: 固定勤怠N columns write R_勤怠①, and every other item
        ' column writes R_勤怠②. The column name is also the field being set.
        Dim Kind As Integer = If(col.Name.StartsWith("固定勤怠"), 1, 2)
        Dim Table As String = If(Kind = 1, "R_勤怠①", "R_勤怠②")
        Dim SyokuinID As Integer = CInt(row.Cells(enumGrid.SyokuinID).Value)
        Dim value As Object = If(row.Cells(col.Index).Value Is Nothing, DBNull.Value, row.Cells(col.Index).Value)

        ' The insert-if-missing, the update and the history row share one transaction. On any
        ' error it is rolled back and the exception is rethrown, so gridKintai_CellValueChanged
        ' reports it and reverts the cell.
        ClassDatabase.DB.BeginTrans()
        Try
            If Count("SELECT COUNT(*) FROM " & Table & " WHERE 職員ID = @職員ID AND 処理年月 = @処理年月", "@職員ID", SyokuinID, "@処理年月", KintaiMonth) = 0 Then
                ' A new row carries only 職員ID and 処理年月; the UPDATE below fills in the value.
                NewCommand("INSERT INTO " & Table & " (職員ID, 処理年月) VALUES (@職員ID, @処理年月)", "@職員ID", SyokuinID, "@処理年月", KintaiMonth).Execute()
            End If
            Dim sql As String = col.Name & " = @値"
            If Kind = 1 AndAlso CType(col.Tag, ClassKintai.stKintai).KintaiNo = ClassKintai.enumKoteiKintaiNo.SyukkinNissuu Then sql &= ", 出勤日数 = @値"
            ' Only ① rows take the staff name, and it is refreshed on every save.
            If Kind = 1 Then sql &= ", 氏名 = @氏名"
            NewCommand("UPDATE " & Table & " SET " & sql & " WHERE 職員ID = @職員ID AND 処理年月 = @処理年月", _
                       "@値", value, "@氏名", row.Cells(enumGrid.Name).Value, "@職員ID", SyokuinID, "@処理年月", KintaiMonth).Execute()
            SaveRireki(KintaiMonth, Kind)
            ClassDatabase.DB.CommitTrans()
        Catch
            ClassDatabase.DB.RollbackTrans()
            Throw
        End Try
    End Sub

    ''' <summary>The month's R_勤怠 history row of the kind (1:① 2:② 3:③), when it has none.</summary>
    Friend Shared Sub SaveRireki(ByVal KintaiMonth As Integer, ByVal Kind As Integer)
        ' One history row per month and kind. The insert runs only when COUNT finds none, so
        ' repeated saves add nothing more.
        If Count("SELECT COUNT(*) FROM R_勤怠 WHERE 処理年月 = @処理年月 AND 勤怠種別 = @勤怠種別", "@処理年月", KintaiMonth, "@勤怠種別", Kind) = 0 Then
            NewCommand("INSERT INTO R_勤怠 (ID, 処理年月, 勤怠種別) VALUES (@ID, @処理年月, @勤怠種別)", _
                       "@ID", New ClassKintai().GetKintaiRirekiID(KintaiMonth, Kind), "@処理年月", KintaiMonth, "@勤怠種別", Kind).Execute()
        End If
    End Sub

    ''' <summary>A command with its parameters given as name, value, name, value and so on.</summary>
    Friend Shared Function NewCommand(ByVal sql As String, ByVal ParamArray NameValues() As Object) As ADODB.Command
        ' Each name/value pair becomes an input parameter, in order. String values get adVarWChar,
        ' Integer values get adInteger, and every other value (Double, DBNull or Nothing alike)
        ' gets adDouble. The size is the value's length as text, but at least 1. NameValues must
        ' hold an even count, because i + 1 is read for each name.
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        cmd.CommandText = sql
        For i As Integer = 0 To NameValues.Length - 1 Step 2
            Dim value As Object = NameValues(i + 1)
            cmd.Parameters.Append(cmd.CreateParameter(CStr(NameValues(i)), If(TypeOf value Is String, ADODB.DataTypeEnum.adVarWChar, If(TypeOf value Is Integer, ADODB.DataTypeEnum.adInteger, ADODB.DataTypeEnum.adDouble)), _
                                                      ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(Convert.ToString(value))), value))
        Next
        Return cmd
    End Function

    ''' <summary>
    ''' Returns the first field of the first row as Integer. It is meant for SELECT COUNT(*)
    ''' queries, which always return one row.
    ''' </summary>
    Friend Shared Function Count(ByVal sql As String, ByVal ParamArray NameValues() As Object) As Integer
        Dim RS As New ADODB.Recordset
        RS.Open(NewCommand(sql, NameValues), , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            Return CInt(RS.Fields(0).Value)
        Finally
            RS.Close()
        End Try
    End Function

    ''' <summary>
    ''' Reloads without a name, so any narrowing from the search window is dropped when either combo
    ''' changes.
    ''' </summary>
    Private Sub Combo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        SetGridKintai()
    End Sub

    ''' <summary>
    ''' 表示項目: FormKyuyo_Kintai_1_ItemSet for ① alone, FormKyuyo_Kintai_12_ItemSet for ①②. The choice
    ''' is kept in ini KINTAI/ITEM_DISPLAY.
    ''' </summary>
    Private Sub ButtonItemSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItemSet.Click
        Dim dlg As Form
        ' ShowKintai2 here means the ①② sheet, because the button is visible only where ① is
        ' shown.
        If ShowKintai2 Then
            Dim f12 As New FormKyuyo_Kintai_12_ItemSet
            f12.Kintai = Items
            f12.ItemVisible = ItemVisible
            dlg = f12
        Else
            Dim f1 As New FormKyuyo_Kintai_1_ItemSet
            f1.Kintai = Items
            f1.ItemVisible = ItemVisible
            dlg = f1
        End If
        ' The dialog is disposed in Finally, after OK and after cancel alike.
        Try
            If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return
        Finally
            dlg.Dispose()
        End Try
        Dim flags As New StringBuilder
        ' After OK, the columns and the ini string are rebuilt from ItemVisible as it now stands;
        ' item idx owns column KintaiStart + idx.
        For idx As Integer = 0 To ItemVisible.Count - 1
            flags.Append(If(CBool(ItemVisible(idx)), "1", "0"))
            gridKintai.Columns(enumGrid.KintaiStart + idx).Visible = CBool(ItemVisible(idx))
        Next
        Dim saved As String = GetiniFile(SEC_KINTAI, KEY_ITEM_DISPLAY)
        ' Example: if "110111011" is saved and a ① sheet with six items writes six new flags,
        ' saved characters seven to nine are appended again. Flags stored past this sheet's items
        ' are therefore kept.
        If saved.Length > flags.Length Then flags.Append(saved.Substring(flags.Length))
        PutiniFile(SEC_KINTAI, KEY_ITEM_DISPLAY, flags.ToString)
    End Sub

    Private Sub ButtonSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        ' An open search window is reused. Otherwise a new one is given this form's Handle, which
        ' is the window whose WndProc receives its WM_COPYDATA.
        Dim FindForm As Form = ModuleSearch.FormFindSearch()
        If FindForm Is Nothing Then
            FindForm = New FormSyokuin_Search()
            FindForm.MdiParent = Me.MdiParent
            CType(FindForm, FormSyokuin_Search).RecvHandle = Me.Handle
            FindForm.Show()
        Else
            FindForm.Activate()
        End If
    End Sub

    Private Sub FormKyuyo_Kintai_12_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F3 opens the search exactly as ButtonSearch does.
        If e.KeyCode = Keys.F3 Then
            ButtonSearch.PerformClick()
            e.Handled = True
        End If
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub FormKyuyo_Kintai_12_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ModuleSearch.FormSearch_Close()
    End Sub

End Class
