Imports System.Text
Imports AldaZo.ModuleComboListBox
Imports AldaZo.ModuleMessages

''' <summary>
''' 任意勤怠入力: the values of the optional item chosen in FormKyuyo_Kintai_Select
''' (ClassApplication.SelectNiniKintai) for the staff registered for the attendance month (R_勤怠③,
''' 任意勤怠1-20 by the position of the item's columns). Columns with a 計算式 are worked out from the
''' others by their 列名 ([列名] in the formula) and are not typed. Each row is saved as it changes.
''' </summary>
Public Class FormKyuyo_Kintai_3

    ''' <summary>The month as chosen (the pay month); the rows are of the attendance month before it.</summary>
    Private _syoriMonth As Integer
    ''' <summary>
    ''' The attendance month worked out from the pay month by ModuleDateTime.GetKintaiSyoriMonth. It
    ''' is the 処理年月 in every query, every save and the history write; only the CSV export gets
    ''' _syoriMonth.
    ''' </summary>
    Private KintaiMonth As Integer
    ''' <summary>
    ''' Filled by LoadKintai_3 in Load and searched there for the selected item.
    ''' </summary>
    Private Kintai As New ClassKintai
    ''' <summary>
    ''' The position of each entry in KintaiSub ties three things together: detail i is grid column
    ''' KintaiStart + i, Siki column i, and database field 任意勤怠(i + 1).
    ''' </summary>
    Private NiniKintai As ClassKintai.stNiniKintai
    ''' <summary>One row whose columns are the item's columns by 列名, the formula columns with their Expression.</summary>
    Private Siki As DataTable
    ''' <summary>
    ''' While True, CellValueChanged ignores changes. This covers grid filling and the handler's own
    ''' writes of formula results or restored values, which would otherwise re-enter it.
    ''' </summary>
    Private LoadingKintai As Boolean = False

    ''' <summary>
    ''' Indexes of the fixed columns in the order SetGridColumns adds them. KintaiStart (4) is the
    ''' first value column.
    ''' </summary>
    Private Enum enumGrid
        SyokuinID
        Syozoku
        Haizoku
        Name
        KintaiStart
    End Enum

    ''' <summary>
    ''' yyyymm is the pay month. The attendance month is derived from it once here.
    ''' </summary>
    Public Sub New(ByVal yyyymm As Integer)
        InitializeComponent()
        _syoriMonth = yyyymm
        KintaiMonth = ModuleDateTime.GetKintaiSyoriMonth(yyyymm)
    End Sub

    ''' <summary>
    ''' DoubleBuffered is a non-public property of DataGridView, so it is set through reflection to
    ''' cut flicker when the grid is repainted.
    ''' </summary>
    Private Sub FormKyuyo_Kintai_3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        Me.MinimumSize = New System.Drawing.Size(Me.Size)
        Me.Size = ClassShare.MDIChientSize(Me)
        Dim pi As System.Reflection.PropertyInfo = GetType(DataGridView).GetProperty("DoubleBuffered", _
            System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
        pi.SetValue(gridKintai, True, Nothing)
        Try
            LabelKintaiMonth.Text = ModuleDateTime.StrKintaiSyoriMonth(KintaiMonth) & "　" & ClassApplication.SelectNiniKintai.Name
            Kintai.LoadKintai_3()
            ' If more than one item matches the selected ID, the last one is kept. If none
            ' matches, the empty KintaiSub set just below leaves the grid with no value columns.
            For no As Integer = 1 To Kintai.NiniKintai.Count
                If Kintai.GetNiniKintai(no).KintaiNo = ClassApplication.SelectNiniKintai.ID Then NiniKintai = Kintai.GetNiniKintai(no)
            Next
            If NiniKintai.KintaiSub Is Nothing Then NiniKintai.KintaiSub = New ArrayList

            ' Both filter combos are built the same way from LINK_所属マスター or LINK_配属マスター. The first
            ' entry, with data -1, means no filter; SetGridKintai only filters when Data >= 0.
            For Each combo As ComboBox In New ComboBox() {ComboBoxSyozoku, ComboBoxHaizoku}
                Dim Name As String = If(combo Is ComboBoxSyozoku, "所属", "配属")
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
                ' The handler is attached after SelectedIndex = 0, so the initial selection does
                ' not fill the grid before its columns exist.
                AddHandler combo.SelectedIndexChanged, AddressOf Combo_SelectedIndexChanged
            Next
            SetGridColumns()
            SetGridKintai()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The fixed columns are read-only and greyed, and the name column is frozen so it stays in
    ''' view while the value columns scroll. Each detail then adds a grid column and a Double column
    ''' of the same name to Siki.
    ''' </summary>
    Private Sub SetGridColumns()
        gridKintai.Columns.Clear()
        AddColumn("職員ID", 60).ReadOnly = True
        AddColumn("所属", 80).ReadOnly = True
        AddColumn("配属", 80).ReadOnly = True
        AddColumn("氏名", 110).ReadOnly = True
        gridKintai.Columns(enumGrid.Name).Frozen = True
        For Each col As DataGridViewColumn In gridKintai.Columns
            col.DefaultCellStyle.BackColor = CellDisableColor
        Next
        Siki = New DataTable
        Try
            For Each kinsub As ClassKintai.stNiniKintaiDetail In NiniKintai.KintaiSub
                Dim col As DataGridViewColumn = AddColumn(kinsub.KoumokuName, 80)
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                If kinsub.KingakuFormat <> 0 Then col.DefaultCellStyle.Format = "#,##0"
                col.ReadOnly = (kinsub.Shiki <> "")
                col.DefaultCellStyle.BackColor = If(col.ReadOnly, CellSikiBackColor, CellEnableColor)
                Siki.Columns.Add(kinsub.KoumokuName, GetType(Double))
            Next
            ' Siki holds one row. The typed values are written into it, and the DataTable works
            ' out the Expression columns when they are read.
            Siki.Rows.Add(Siki.NewRow)
            For i As Integer = 0 To NiniKintai.KintaiSub.Count - 1
                Dim kinsub As ClassKintai.stNiniKintaiDetail = CType(NiniKintai.KintaiSub(i), ClassKintai.stNiniKintaiDetail)
                ' Expressions are set in a second pass, after every column exists, so a formula
                ' can name a column that comes later. A duplicate name or a bad formula throws,
                ' and Siki becomes Nothing; the grid keeps the columns added so far.
                If kinsub.Shiki <> "" Then Siki.Columns(i).Expression = kinsub.Shiki
            Next
        Catch ex As Exception
            Siki = Nothing
            MessageBox.Show(Me, "計算式を確認してください。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Columns are not sortable, so the rows keep the query's order of 所属ID, 配属ID and ﾌﾘｶﾞﾅ. The
    ''' column is returned so callers can set ReadOnly, alignment and format.
    ''' </summary>
    Private Function AddColumn(ByVal HeaderText As String, ByVal Width As Integer) As DataGridViewColumn
        Dim col As New DataGridViewTextBoxColumn
        col.HeaderText = HeaderText
        col.Width = Width
        col.SortMode = DataGridViewColumnSortMode.NotSortable
        col.DefaultCellStyle.SelectionBackColor = CellSelectionBackColor
        col.DefaultCellStyle.SelectionForeColor = CellSelectionForeColor
        gridKintai.Columns.Add(col)
        Return col
    End Function

    ''' <summary>The staff registered for the month and item, of the chosen 所属/配属; each value cell keeps its saved value in Tag.</summary>
    Private Sub SetGridKintai()
        Dim Syozoku As ComboItem = CType(ComboBoxSyozoku.SelectedItem, ComboItem)
        Dim Haizoku As ComboItem = CType(ComboBoxHaizoku.SelectedItem, ComboItem)
        Me.Cursor = Cursors.WaitCursor
        LoadingKintai = True
        ' Redraw is off while rows are added. The Finally block turns it back on and clears
        ' LoadingKintai, even if the query fails.
        SetRedraw(gridKintai.Handle, 0)
        Try
            gridKintai.Rows.Clear()
            Dim sb As New StringBuilder
            sb.AppendLine("SELECT")
            sb.AppendLine("  R_勤怠③.*,")
            sb.AppendLine("  LINK_職員マスター.所属名,")
            sb.AppendLine("  LINK_職員マスター.配属名,")
            sb.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 職員氏名")
            sb.AppendLine("FROM")
            ' LEFT JOINs keep R_勤怠③ rows whose staff has no master record. Filtering is by 所属名 and
            ' 配属名 text because the join is on names, not IDs.
            sb.AppendLine("  ((R_勤怠③ LEFT JOIN LINK_職員マスター ON R_勤怠③.職員ID = LINK_職員マスター.職員ID)")
            sb.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
            sb.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名")
            sb.AppendLine("WHERE")
            sb.AppendLine("  R_勤怠③.処理年月 = @処理年月")
            sb.AppendLine("  AND R_勤怠③.任意勤怠ID = @任意勤怠ID")
            If Syozoku.Data >= 0 Then sb.AppendLine("  AND LINK_職員マスター.所属名 = @所属名")
            If Haizoku.Data >= 0 Then sb.AppendLine("  AND LINK_職員マスター.配属名 = @配属名")
            sb.AppendLine("ORDER BY")
            sb.AppendLine("  LINK_所属マスター.所属ID,")
            sb.AppendLine("  LINK_配属マスター.配属ID,")
            sb.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")
            ' Name/value pairs are listed in the same order as their placeholders appear in the
            ' SQL, with the optional filters appended last just as their WHERE lines are.
            Dim NameValues As New ArrayList(New Object() {"@処理年月", KintaiMonth, "@任意勤怠ID", NiniKintai.KintaiNo})
            If Syozoku.Data >= 0 Then NameValues.AddRange(New Object() {"@所属名", Syozoku.Text})
            If Haizoku.Data >= 0 Then NameValues.AddRange(New Object() {"@配属名", Haizoku.Text})
            Dim RS As New ADODB.Recordset
            RS.Open(FormKyuyo_Kintai_12.NewCommand(sb.ToString, NameValues.ToArray), , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                Do Until RS.EOF
                    Dim row As New DataGridViewRow
                    row.CreateCells(gridKintai)
                    row.Cells(enumGrid.SyokuinID).Value = RS.Fields("職員ID").Value
                    row.Cells(enumGrid.Syozoku).Value = RS.Fields("所属名").Value.ToString
                    row.Cells(enumGrid.Haizoku).Value = RS.Fields("配属名").Value.ToString
                    ' When the joined staff name is null, for example for staff missing from
                    ' LINK_職員マスター, the 氏名 stored in R_勤怠③ is shown instead.
                    row.Cells(enumGrid.Name).Value = If(IsDBNull(RS.Fields("職員氏名").Value), RS.Fields("氏名").Value.ToString, RS.Fields("職員氏名").Value.ToString)
                    For i As Integer = 0 To NiniKintai.KintaiSub.Count - 1
                        Dim value As Object = RS.Fields("任意勤怠" & (i + 1).ToString).Value
                        ' A DBNull field shows as an empty cell. Tag keeps the loaded value, so a
                        ' refused or failed edit can be put back.
                        row.Cells(enumGrid.KintaiStart + i).Value = If(IsDBNull(value), Nothing, value)
                        row.Cells(enumGrid.KintaiStart + i).Tag = row.Cells(enumGrid.KintaiStart + i).Value
                    Next
                    gridKintai.Rows.Add(row)
                    RS.MoveNext()
                Loop
            Finally
                RS.Close()
            End Try
        Finally
            LoadingKintai = False
            SetRedraw(gridKintai.Handle, 1)
            gridKintai.Refresh()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The editing TextBox is reused from cell to cell. The key handler is removed before it is
    ''' added, so it is never attached twice.
    ''' </summary>
    Private Sub gridKintai_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles gridKintai.EditingControlShowing
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            RemoveHandler e.Control.KeyPress, AddressOf DataGridViewNumericWithDecimal_KeyPress
            AddHandler e.Control.KeyPress, AddressOf DataGridViewNumericWithDecimal_KeyPress
        End If
    End Sub

    ''' <summary>A number is saved with the row's formula columns worked out again; anything else is refused.</summary>
    Private Sub gridKintai_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridKintai.CellValueChanged
        ' Only value columns of real rows react, and nothing reacts during loading. LoadingKintai
        ' is set so the writes below do not call this handler again.
        If LoadingKintai OrElse e.RowIndex < 0 OrElse e.ColumnIndex < enumGrid.KintaiStart Then Return
        Dim row As DataGridViewRow = gridKintai.Rows(e.RowIndex)
        Dim cell As DataGridViewCell = row.Cells(e.ColumnIndex)
        Dim text As String = Convert.ToString(cell.Value).Trim
        LoadingKintai = True
        Try
            ' For example, "abc" is refused and the cell goes back to its Tag. An empty cell is
            ' stored as Nothing and saved as DBNull. "12.5" becomes the Double 12.5.
            If text <> "" AndAlso Not IsNumeric(text) Then
                MessageBox.Show(Me, "数値を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                cell.Value = cell.Tag
                Return
            End If
            cell.Value = If(text = "", Nothing, CObj(CDbl(text)))
            ' Formulas are recomputed before saving so their results are saved with the row. Tags
            ' move to the new values only after the save succeeds. On a failure, every cell
            ' returns to the last saved state.
            SetSiki(row)
            SaveKintai(row)
            For Each c As DataGridViewCell In row.Cells
                c.Tag = c.Value
            Next
        Catch ex As Exception
            MessageBox.Show(Me, row.Cells(enumGrid.Name).Value.ToString & "さんの登録に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            For Each c As DataGridViewCell In row.Cells
                c.Value = c.Tag
            Next
        Finally
            LoadingKintai = False
        End Try
    End Sub

    ''' <summary>The formula columns of the row from its typed columns (an empty one counts as 0).</summary>
    Private Sub SetSiki(ByVal row As DataGridViewRow)
        ' If the formulas could not be built, nothing is computed and formula cells keep their
        ' values. For example, with typed A = 8, empty B and formula C = [A]*2+[B], the Siki row
        ' gets A = 8 and B = 0, and C reads 16.
        If Siki Is Nothing Then Return
        For i As Integer = 0 To Siki.Columns.Count - 1
            If Siki.Columns(i).Expression = "" Then
                Dim value As Object = row.Cells(enumGrid.KintaiStart + i).Value
                Siki.Rows(0)(i) = If(IsNumeric(value), CDbl(value), 0.0)
            End If
        Next
        For i As Integer = 0 To Siki.Columns.Count - 1
            If Siki.Columns(i).Expression <> "" Then
                Dim value As Object = Siki.Rows(0)(i)
                ' A DBNull formula result is shown as an empty cell and then saved as DBNull.
                row.Cells(enumGrid.KintaiStart + i).Value = If(IsDBNull(value), Nothing, value)
            End If
        Next
    End Sub

    Private Sub SaveKintai(ByVal row As DataGridViewRow)
        Dim sql As New StringBuilder("UPDATE R_勤怠③ SET ")
        Dim NameValues As New ArrayList
        For i As Integer = 1 To NiniKintai.KintaiSub.Count
            sql.Append(If(i > 1, ", ", "") & "任意勤怠" & i.ToString & " = @任意勤怠" & i.ToString)
            Dim value As Object = row.Cells(enumGrid.KintaiStart + i - 1).Value
            NameValues.AddRange(New Object() {"@任意勤怠" & i.ToString, If(value Is Nothing, DBNull.Value, value)})
        Next
        sql.Append(" WHERE 職員ID = @職員ID AND 処理年月 = @処理年月 AND 任意勤怠ID = @任意勤怠ID")
        NameValues.AddRange(New Object() {"@職員ID", CInt(row.Cells(enumGrid.SyokuinID).Value), "@処理年月", KintaiMonth, "@任意勤怠ID", NiniKintai.KintaiNo})
        ' The update and the history record (SaveRireki with 3) commit or roll back together. The
        ' exception is rethrown so CellValueChanged can restore the row.
        ClassDatabase.DB.BeginTrans()
        Try
            FormKyuyo_Kintai_12.NewCommand(sql.ToString, NameValues.ToArray).Execute()
            FormKyuyo_Kintai_12.SaveRireki(KintaiMonth, 3)
            ClassDatabase.DB.CommitTrans()
        Catch
            ClassDatabase.DB.RollbackTrans()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Changing either filter reloads the grid from the database.
    ''' </summary>
    Private Sub Combo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        SetGridKintai()
    End Sub

    ''' <summary>職員選択: the staff registered for the month and item (FormKyuyo_Kintai_Syokuin).</summary>
    Private Sub ButtonSyokuin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSyokuin.Click
        Using frm As New FormKyuyo_Kintai_Syokuin
            frm.SelectMonth = KintaiMonth
            frm.SelectKintai = ClassApplication.SelectNiniKintai
            frm.KintaiName = ClassApplication.SelectNiniKintai.Name
            ' The grid is reloaded only when the staff dialog returns OK.
            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then SetGridKintai()
        End Using
    End Sub

    ''' <summary>
    ''' The print object gets the same filters as the grid, with "" standing for all. Print and CSV
    ''' share it.
    ''' </summary>
    Private Function NewPrintKintai() As ClassPrintKintai.ClassPrintKintai_3
        Dim Syozoku As ComboItem = CType(ComboBoxSyozoku.SelectedItem, ComboItem)
        Dim Haizoku As ComboItem = CType(ComboBoxHaizoku.SelectedItem, ComboItem)
        Return New ClassPrintKintai.ClassPrintKintai_3(Me, NiniKintai.KintaiNo, KintaiMonth, If(Syozoku.Data >= 0, Syozoku.Text, ""), If(Haizoku.Data >= 0, Haizoku.Text, ""))
    End Function

    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        Dim Print As ClassPrintKintai.ClassPrintKintai_3 = NewPrintKintai()
        If Print.Eof Then
            MessageBox.Show(Me, "印刷するデータはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Print.Print()
        End If
    End Sub

    Private Sub ButtonCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCsv.Click
        Using SaveFileDialog1 As New SaveFileDialog
            SaveFileDialog1.Filter = "ＣＳＶ(カンマ区切り)(*.csv)|*.csv"
            SaveFileDialog1.FileName = ClassApplication.SelectNiniKintai.Name
            If SaveFileDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then CsvOut(SaveFileDialog1.FileName)
        End Using
    End Sub

    Private Sub CsvOut(ByVal FileName As String)
        Dim Csv As ClassPrintKintai.ClassPrintKintai_3 = NewPrintKintai()
        If Csv.Eof Then
            MessageBox.Show(Me, "ＣＳＶ出力するデータはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Csv.CsvOut(FileName, "Kintai", _syoriMonth) Then
            MessageBox.Show(Me, "ＣＳＶデータを作成しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(Me, "ＣＳＶデータの作成に失敗しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

End Class
