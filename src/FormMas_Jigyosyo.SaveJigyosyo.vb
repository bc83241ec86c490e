' Saves the single office master record and drives this form's keys, tabs and history grids.
' SaveJigyosyo first runs checkKihon, then asks JigyosyoID_Exists whether row 1 is present and
' builds an INSERT or an UPDATE on M_事業所 over the shared ClassDatabase.DB connection, binding each
' text box to a named ADO parameter and sending blank boxes as NULL. The OK button closes the form
' only when that save returns True. Switching tabs rebuilds the matching grid from ListKenkoHoken,
' ListKouseiNenkin or ListRoudouHoken, clicks that tab's add button when the grid comes out empty,
' and on the pension tab may copy the health-insurance codes across while keeping KouseiIsModified
' unchanged.
Option Explicit On
Option Strict On

Imports ADODB
Imports System.Text

Partial Public Class FormMas_Jigyosyo
    Inherits System.Windows.Forms.Form

#Region "保存"

    ''' <summary>
    ''' Returns True only after the command has executed. It returns False when checkKihon rejects
    ''' the input, in which case no command is built, or when setting values or executing throws, in
    ''' which case an error box is shown first. Both statements address only the row with ID 1.
    ''' </summary>
    Private Function SaveJigyosyo() As Boolean

        ' Validation comes before anything touches the database, so rejected input leaves the
        ' table untouched.
        If checkKihon() = False Then Return False

        Dim cmd As New Command
        ' The command borrows the shared connection and neither opens nor closes it here.
        cmd.ActiveConnection = ClassDatabase.DB

        Dim Sql As StringBuilder

        '登録・更新処理
        If JigyosyoID_Exists(1) = False Then
            ' No row with ID 1 yet, so one is inserted. The ID is the literal 1 in the SQL rather
            ' than a parameter, which keeps it equal to the ID the UPDATE branch and the existence
            ' check look for.
            Sql = New StringBuilder
            Sql.AppendLine("INSERT INTO M_事業所 (")
            Sql.AppendLine("  ID,")
            Sql.AppendLine("  事業所名,")
            Sql.AppendLine("  事業主名,")
            Sql.AppendLine("  郵便番号,")
            Sql.AppendLine("  所在地,")
            Sql.AppendLine("  電話番号,")
            Sql.AppendLine("  健康保険_整理記号_1,")
            Sql.AppendLine("  健康保険_整理記号_2,")
            Sql.AppendLine("  健康保険_整理記号_漢字,")
            Sql.AppendLine("  健康保険_事業所番号,")
            Sql.AppendLine("  厚生年金_整理記号_1,")
            Sql.AppendLine("  厚生年金_整理記号_2,")
            Sql.AppendLine("  厚生年金_整理記号_漢字,")
            Sql.AppendLine("  厚生年金_事業所番号,")
            Sql.AppendLine("  雇用保険_事業所番号_1,")
            Sql.AppendLine("  雇用保険_事業所番号_2,")
            Sql.AppendLine("  雇用保険_事業所番号_3,")
            Sql.AppendLine("  労働保険番号_1,")
            Sql.AppendLine("  労働保険番号_2,")
            Sql.AppendLine("  労働保険番号_3,")
            Sql.AppendLine("  労働保険番号_4,")
            Sql.AppendLine("  労働保険番号_5")
            Sql.AppendLine(") VALUES (")
            Sql.AppendLine("  1,")
            Sql.AppendLine("  @事業所名,")
            Sql.AppendLine("  @事業主名,")
            Sql.AppendLine("  @郵便番号,")
            Sql.AppendLine("  @所在地,")
            Sql.AppendLine("  @電話番号,")
            Sql.AppendLine("  @健康保険_整理記号_1,")
            Sql.AppendLine("  @健康保険_整理記号_2,")
            Sql.AppendLine("  @健康保険_整理記号_漢字,")
            Sql.AppendLine("  @健康保険_事業所番号,")
            Sql.AppendLine("  @厚生年金_整理記号_1,")
            Sql.AppendLine("  @厚生年金_整理記号_2,")
            Sql.AppendLine("  @厚生年金_整理記号_漢字,")
            Sql.AppendLine("  @厚生年金_事業所番号,")
            Sql.AppendLine("  @雇用保険_事業所番号_1,")
            Sql.AppendLine("  @雇用保険_事業所番号_2,")
            Sql.AppendLine("  @雇用保険_事業所番号_3,")
            Sql.AppendLine("  @労働保険番号_1,")
            Sql.AppendLine("  @労働保険番号_2,")
            Sql.AppendLine("  @労働保険番号_3,")
            Sql.AppendLine("  @労働保険番号_4,")
            Sql.AppendLine("  @労働保険番号_5")
            Sql.AppendLine(")")

            cmd.CommandText = Sql.ToString

        Else
            ' Row 1 already exists, so all 21 columns are overwritten. The existence check and
            ' this write are separate statements with no transaction between them.
            Sql = New StringBuilder
            Sql.AppendLine("UPDATE M_事業所 SET")
            Sql.AppendLine("  事業所名 = @事業所名,")
            Sql.AppendLine("  事業主名 = @事業主名,")
            Sql.AppendLine("  郵便番号 = @郵便番号,")
            Sql.AppendLine("  所在地 = @所在地,")
            Sql.AppendLine("  電話番号 = @電話番号,")
            Sql.AppendLine("  健康保険_整理記号_1 = @健康保険_整理記号_1,")
            Sql.AppendLine("  健康保険_整理記号_2 = @健康保険_整理記号_2,")
            Sql.AppendLine("  健康保険_整理記号_漢字 = @健康保険_整理記号_漢字,")
            Sql.AppendLine("  健康保険_事業所番号 = @健康保険_事業所番号,")
            Sql.AppendLine("  厚生年金_整理記号_1 = @厚生年金_整理記号_1,")
            Sql.AppendLine("  厚生年金_整理記号_2 = @厚生年金_整理記号_2,")
            Sql.AppendLine("  厚生年金_整理記号_漢字 = @厚生年金_整理記号_漢字,")
            Sql.AppendLine("  厚生年金_事業所番号 = @厚生年金_事業所番号,")
            Sql.AppendLine("  雇用保険_事業所番号_1 = @雇用保険_事業所番号_1,")
            Sql.AppendLine("  雇用保険_事業所番号_2 = @雇用保険_事業所番号_2,")
            Sql.AppendLine("  雇用保険_事業所番号_3 = @雇用保険_事業所番号_3,")
            Sql.AppendLine("  労働保険番号_1 = @労働保険番号_1,")
            Sql.AppendLine("  労働保険番号_2 = @労働保険番号_2,")
            Sql.AppendLine("  労働保険番号_3 = @労働保険番号_3,")
            Sql.AppendLine("  労働保険番号_4 = @労働保険番号_4,")
            Sql.AppendLine("  労働保険番号_5 = @労働保険番号_5")
            Sql.AppendLine("WHERE")
            Sql.AppendLine("  ID = 1")

            cmd.CommandText = Sql.ToString
        End If

        ' These 21 parameters are appended in the same order the placeholders appear in both the
        ' INSERT and the UPDATE. That keeps names and positions aligned whichever way the provider
        ' matches them, so any new column must be added in the same place in all three lists.
        cmd.Parameters.Append(cmd.CreateParameter("@事業所名", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 0))
        cmd.Parameters.Append(cmd.CreateParameter("@事業主名", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 0))
        cmd.Parameters.Append(cmd.CreateParameter("@郵便番号", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 0))
        cmd.Parameters.Append(cmd.CreateParameter("@所在地", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 0))
        cmd.Parameters.Append(cmd.CreateParameter("@電話番号", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 0))
        cmd.Parameters.Append(cmd.CreateParameter("@健康保険_整理記号_1", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 0))
        cmd.Parameters.Append(cmd.CreateParameter("@健康保険_整理記号_2", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 0))
        cmd.Parameters.Append(cmd.CreateParameter("@健康保険_整理記号_漢字", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 0))
        cmd.Parameters.Append(cmd.CreateParameter("@健康保険_事業所番号", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 0))
        cmd.Parameters.Append(cmd.CreateParameter("@厚生年金_整理記号_1", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 0))
        cmd.Parameters.Append(cmd.CreateParameter("@厚生年金_整理記号_2", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 0))
        cmd.Parameters.Append(cmd.CreateParameter("@厚生年金_整理記号_漢字", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 0))
        cmd.Parameters.Append(cmd.CreateParameter("@厚生年金_事業所番号", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 0))
        cmd.Parameters.Append(cmd.CreateParameter("@雇用保険_事業所番号_1", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 0))
        cmd.Parameters.Append(cmd.CreateParameter("@雇用保険_事業所番号_2", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 0))
        cmd.Parameters.Append(cmd.CreateParameter("@雇用保険_事業所番号_3", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 0))
        cmd.Parameters.Append(cmd.CreateParameter("@労働保険番号_1", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 0))
        cmd.Parameters.Append(cmd.CreateParameter("@労働保険番号_2", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 0))
        cmd.Parameters.Append(cmd.CreateParameter("@労働保険番号_3", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 0))
        cmd.Parameters.Append(cmd.CreateParameter("@労働保険番号_4", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 0))
        cmd.Parameters.Append(cmd.CreateParameter("@労働保険番号_5", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 0))

        ' Only value binding and Execute are inside the Try. An error raised by JigyosyoID_Exists
        ' above is not caught here and reaches the caller.
        Try

            ' For these five free-text fields, input made only of spaces becomes NULL, but
            ' non-blank input is stored untrimmed. For example, " 東京 " is saved with both spaces.
            If TextBoxJigyousyo.Text.Trim = "" Then
                cmd.Parameters("@事業所名").Value = DBNull.Value
            Else
                cmd.Parameters("@事業所名").Value = TextBoxJigyousyo.Text
            End If

            If TextBoxJigyouNushiName.Text.Trim = "" Then
                cmd.Parameters("@事業主名").Value = DBNull.Value
            Else
                cmd.Parameters("@事業主名").Value = TextBoxJigyouNushiName.Text
            End If

            If TextBoxPostNo.Text.Trim = "" Then
                cmd.Parameters("@郵便番号").Value = DBNull.Value
            Else
                cmd.Parameters("@郵便番号").Value = TextBoxPostNo.Text
            End If

            If TextBoxAddress.Text.Trim = "" Then
                cmd.Parameters("@所在地").Value = DBNull.Value
            Else
                cmd.Parameters("@所在地").Value = TextBoxAddress.Text
            End If

            If TextBoxTelNo.Text.Trim = "" Then
                cmd.Parameters("@電話番号").Value = DBNull.Value
            Else
                cmd.Parameters("@電話番号").Value = TextBoxTelNo.Text
            End If

            ' From here on the code fields are compared without Trim, so only a truly empty box
            ' becomes NULL. A box holding a single space is stored as " ".
            If TextBoxK_SeiriKigou_1.Text = "" Then
                cmd.Parameters("@健康保険_整理記号_1").Value = DBNull.Value
            Else
                cmd.Parameters("@健康保険_整理記号_1").Value = TextBoxK_SeiriKigou_1.Text
            End If

            If TextBoxK_SeiriKigou_2.Text = "" Then
                cmd.Parameters("@健康保険_整理記号_2").Value = DBNull.Value
            Else
                cmd.Parameters("@健康保険_整理記号_2").Value = TextBoxK_SeiriKigou_2.Text
            End If

            ' The third health-insurance box is the one that feeds the 漢字 column.
            If TextBoxK_SeiriKigou_3.Text = "" Then
                cmd.Parameters("@健康保険_整理記号_漢字").Value = DBNull.Value
            Else
                cmd.Parameters("@健康保険_整理記号_漢字").Value = TextBoxK_SeiriKigou_3.Text
            End If

            If TextBoxK_JigyosyoNo.Text = "" Then
                cmd.Parameters("@健康保険_事業所番号").Value = DBNull.Value
            Else
                cmd.Parameters("@健康保険_事業所番号").Value = TextBoxK_JigyosyoNo.Text
            End If

            If TextBoxN_SeiriKigou_1.Text = "" Then
                cmd.Parameters("@厚生年金_整理記号_1").Value = DBNull.Value
            Else
                cmd.Parameters("@厚生年金_整理記号_1").Value = TextBoxN_SeiriKigou_1.Text
            End If

            If TextBoxN_SeiriKigou_2.Text = "" Then
                cmd.Parameters("@厚生年金_整理記号_2").Value = DBNull.Value
            Else
                cmd.Parameters("@厚生年金_整理記号_2").Value = TextBoxN_SeiriKigou_2.Text
            End If


            If TextBoxN_SeiriKigou_3.Text = "" Then
                cmd.Parameters("@厚生年金_整理記号_漢字").Value = DBNull.Value
            Else
                cmd.Parameters("@厚生年金_整理記号_漢字").Value = TextBoxN_SeiriKigou_3.Text
            End If

            If TextBoxN_JigyosyoNo.Text = "" Then
                cmd.Parameters("@厚生年金_事業所番号").Value = DBNull.Value
            Else
                cmd.Parameters("@厚生年金_事業所番号").Value = TextBoxN_JigyosyoNo.Text
            End If

            If TextBoxKY_JigyosyoNo_1.Text = "" Then
                cmd.Parameters("@雇用保険_事業所番号_1").Value = DBNull.Value
            Else
                cmd.Parameters("@雇用保険_事業所番号_1").Value = TextBoxKY_JigyosyoNo_1.Text
            End If

            If TextBoxKY_JigyosyoNo_2.Text = "" Then
                cmd.Parameters("@雇用保険_事業所番号_2").Value = DBNull.Value
            Else
                cmd.Parameters("@雇用保険_事業所番号_2").Value = TextBoxKY_JigyosyoNo_2.Text
            End If


            If TextBoxKY_JigyosyoNo_3.Text = "" Then
                cmd.Parameters("@雇用保険_事業所番号_3").Value = DBNull.Value
            Else
                cmd.Parameters("@雇用保険_事業所番号_3").Value = TextBoxKY_JigyosyoNo_3.Text
            End If

            If TextBoxR_No_1.Text = "" Then
                cmd.Parameters("@労働保険番号_1").Value = DBNull.Value
            Else
                cmd.Parameters("@労働保険番号_1").Value = TextBoxR_No_1.Text
            End If

            If TextBoxR_No_2.Text = "" Then
                cmd.Parameters("@労働保険番号_2").Value = DBNull.Value
            Else
                cmd.Parameters("@労働保険番号_2").Value = TextBoxR_No_2.Text
            End If


            If TextBoxR_No_3.Text = "" Then
                cmd.Parameters("@労働保険番号_3").Value = DBNull.Value
            Else
                cmd.Parameters("@労働保険番号_3").Value = TextBoxR_No_3.Text
            End If

            If TextBoxR_No_4.Text = "" Then
                cmd.Parameters("@労働保険番号_4").Value = DBNull.Value
            Else
                cmd.Parameters("@労働保険番号_4").Value = TextBoxR_No_4.Text
            End If

            If TextBoxR_No_5.Text = "" Then
                cmd.Parameters("@労働保険番号_5").Value = DBNull.Value
            Else
                cmd.Parameters("@労働保険番号_5").Value = TextBoxR_No_5.Text
            End If

            ' Runs whichever of the INSERT or the UPDATE was chosen above, with all 21 values
            ' bound.
            cmd.Execute()

            Return True

        Catch ex As Exception
            ' The box title is the form's own caption, and the exception text follows the fixed
            ' failure message on a new line.
            MessageBox.Show(Me, _
                            "事業所の登録に失敗しました。" & vbCrLf & ex.Message, _
                            Text, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
            Return False
        End Try

    End Function

#End Region

#Region "存在チェック"

    ''' <summary>
    ''' 事業所が存在するか否か判断するメソッドです
    ''' </summary>
    ''' <param name="ID">事業所ID</param>
    ''' <returns>存在すればTrue、なければFalse</returns>
    ''' <remarks></remarks>
    Private Function JigyosyoID_Exists(ByVal ID As Integer) As Boolean
        ' The query text always tests ID 1, whatever value is passed in ID.
        Dim Ret As Boolean
        Dim Sql As New StringBuilder

        Sql.AppendLine("SELECT")
        Sql.AppendLine("  ID")
        Sql.AppendLine("FROM")
        Sql.AppendLine("  M_事業所")
        Sql.AppendLine("WHERE")
        Sql.AppendLine("  ID = 1")

        ' Only the presence of a row matters, so a forward-only, read-only cursor is enough.
        Dim rs As New Recordset

        rs.Open(Sql.ToString, _
                ClassDatabase.DB, _
                CursorTypeEnum.adOpenForwardOnly, _
                LockTypeEnum.adLockReadOnly)

        ' The Try begins after Open, so Finally closes only a recordset that actually opened. A
        ' failing Open propagates to SaveJigyosyo.
        Try

            ' EOF straight after opening means the query matched no row.
            Ret = Not rs.EOF

        Finally
            rs.Close()
        End Try

        Return Ret

    End Function

#End Region

#Region "ボタン"

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Close()
    End Sub

    Private Sub buttonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOk.Click
        ' When saving fails the form stays open with the user's input intact. Any message has
        ' already been shown by SaveJigyosyo or its checks.
        If SaveJigyosyo() Then Close()
    End Sub
#End Region

#Region "Key-Press"

    ''' <summary>
    ''' Enter moves focus to the next tab-stop control, including nested ones, and wraps after the
    ''' last. Escape acts like pressing the close button. Both set Handled so the focused control
    ''' does not also process the key.
    ''' </summary>
    Private Sub FormMas_Jigyosyo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then ' Enter
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            e.Handled = True

        ElseIf e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then ' Esc
            ButtonClose.PerformClick()
            e.Handled = True
        End If
    End Sub

#End Region

#Region "TextBoxのKey-Press"

    ''' <summary>
    ''' This handler has no Handles clause, so it acts only on controls whose KeyPress is attached
    ''' to it. The keystroke is discarded when ClassShare.IsKeyNumeric returns 0.
    ''' </summary>
    Private Sub TextBox_Numeric_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If ClassShare.IsKeyNumeric(e.KeyChar) = 0 Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Attached to the five free-text boxes only. A 0 from ClassShare.IsMaxLength cancels the
    ''' keystroke before it reaches the box.
    ''' </summary>
    Private Sub TextBox_MaxLength_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
            Handles TextBoxJigyousyo.KeyPress, TextBoxJigyouNushiName.KeyPress, TextBoxPostNo.KeyPress, TextBoxAddress.KeyPress, TextBoxTelNo.KeyPress

        If ClassShare.IsMaxLength(CType(sender, TextBox), e.KeyChar) = 0 Then e.Handled = True

    End Sub

#End Region

#Region "TabControl1"

    ''' <summary>
    ''' Each visit rebuilds the grid from its in-memory list before Rows.Count is tested, so the add
    ''' button is clicked only when the list itself is empty. Focus then goes to that tab's first
    ''' code box.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        Dim TabControlSender As TabControl = CType(sender, TabControl)

        Select Case TabControlSender.SelectedIndex
            Case 0   '健康保険
                '一覧の更新
                Me.RirekiGridKenkoHoken()
                If gridKenkoHoken.Rows.Count = 0 Then
                    '履歴が存在しない場合、仮の履歴項目を挿入
                    ButtonKenkoAdd.PerformClick()
                End If
                '初期フォーカス
                TextBoxK_SeiriKigou_1.Focus()

            Case 1   '厚生年金
                '一覧の更新
                Me.RirekiGridKouseiNenkin()
                ' The three conditions are joined with And, so all are evaluated. The copy happens
                ' only when all three pension boxes are blank. TextBoxN_SeiriKigou_3 is not among
                ' them, yet it is overwritten by the copy.
                If TextBoxN_SeiriKigou_1.Text.Trim = "" And _
                   TextBoxN_SeiriKigou_2.Text.Trim = "" And _
                   TextBoxN_JigyosyoNo.Text.Trim = "" Then
                    '厚生年金タブの入力が空だったら健康保険の内容を複写
                    ' The copy is no change by the user: the tab's modified flag stays as it was.
                    Dim Modified As Boolean = KouseiIsModified
                    ' Assigning Text can raise the boxes' change events. Restoring the saved flag
                    ' afterwards undoes any change those events make to KouseiIsModified.
                    TextBoxN_SeiriKigou_1.Text = TextBoxK_SeiriKigou_1.Text
                    TextBoxN_SeiriKigou_2.Text = TextBoxK_SeiriKigou_2.Text
                    TextBoxN_SeiriKigou_3.Text = TextBoxK_SeiriKigou_3.Text
                    TextBoxN_JigyosyoNo.Text = TextBoxK_JigyosyoNo.Text
                    KouseiIsModified = Modified
                End If
                If gridKouseiNenkin.Rows.Count = 0 Then
                    '履歴が存在しない場合、仮の履歴項目を挿入
                    ButtonKouseiAdd.PerformClick()
                End If
                '初期フォーカス
                TextBoxN_SeiriKigou_1.Focus()

            Case 2   '労働保険
                '一覧の更新
                Me.RirekiGridRoudouHoken()
                If gridRoudouHoken.Rows.Count = 0 Then
                    '履歴が存在しない場合、仮の履歴項目を挿入
                    ButtonRoudouAdd.PerformClick()
                End If
                '初期フォーカス
                TextBoxKY_JigyosyoNo_1.Focus()

        End Select

    End Sub

#End Region

#Region "新しい履歴項目を挿入"

    ''' <summary>
    ''' Appends one 28-pixel row whose second cell is a khaki button labelled 履歴追加. Setting column
    ''' 1's default style centres the content of every cell in that column, not just this button.
    ''' </summary>
    Private Sub CreateNewRirekiButton(ByRef Grid As DataGridView)
        Dim dgvRow As New DataGridViewRow
        Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        dgvRow = New DataGridViewRow
        dgvRow.Height = 28
        dgvRow.CreateCells(Grid)
        ' Cell 0 gets -1 here, while the rows built from the history lists carry the record's ID.
        dgvRow.Cells(0).Value = -1

        Dim btncell_Rireki As New DataGridViewButtonCell
        btncell_Rireki.Value = "履歴追加"
        btncell_Rireki.Style.BackColor = Color.Khaki
        ' Swapping in a button cell after CreateCells makes this row's second cell a button
        ' whatever cell type column 1 normally uses.
        dgvRow.Cells(1) = btncell_Rireki

        Grid.Rows.Add(dgvRow)
    End Sub

#End Region

#Region "履歴一覧の更新"

    ''' <summary>
    ''' Painting is suspended with SetRedraw(handle, 0) while the rows are cleared and refilled.
    ''' Finally re-enables it and refreshes even if filling throws, so the grid is never left
    ''' frozen.
    ''' </summary>
    Private Sub RirekiGridKenkoHoken()

        SetRedraw(Me.gridKenkoHoken.Handle, 0)
        Try
            gridKenkoHoken.Rows.Clear()
            Dim dgvRow As DataGridViewRow
            Dim st As ClassMasterHoken.stHistory

            For Each st In ListKenkoHoken
                dgvRow = New DataGridViewRow
                dgvRow.CreateCells(gridKenkoHoken)
                dgvRow.Cells(0).Value = st.ID
                dgvRow.Cells(1).Value = st.yyyymm
                ' Cell 1 keeps the raw yyyymm and cell 2 shows it padded. For example, 123405
                ' gives CInt(1234.05) = 1234 and 123405 Mod 100 = 5, which displays as "1234年 5月".
                ' For months 1–12 the fraction is at most .12, so CInt's rounding always lands on
                ' the year.
                dgvRow.Cells(2).Value = (CInt(st.yyyymm / 100)).ToString.PadLeft(4) & "年" & (st.yyyymm Mod 100).ToString.PadLeft(2) & "月"
                gridKenkoHoken.Rows.Add(dgvRow)
            Next

        Finally
            SetRedraw(Me.gridKenkoHoken.Handle, 1)
            gridKenkoHoken.Refresh()
        End Try
    End Sub

    ''' <summary>
    ''' Same rebuild as the health-insurance grid, filled from ListKouseiNenkin, with redraw
    ''' suspended until Finally.
    ''' </summary>
    Private Sub RirekiGridKouseiNenkin()

        SetRedraw(Me.gridKouseiNenkin.Handle, 0)
        Try
            gridKouseiNenkin.Rows.Clear()
            Dim dgvRow As DataGridViewRow
            Dim st As ClassMasterHoken.stHistory

            For Each st In ListKouseiNenkin
                dgvRow = New DataGridViewRow
                dgvRow.CreateCells(gridKouseiNenkin)
                dgvRow.Cells(0).Value = st.ID
                dgvRow.Cells(1).Value = st.yyyymm
                dgvRow.Cells(2).Value = (CInt(st.yyyymm / 100)).ToString.PadLeft(4) & "年" & (st.yyyymm Mod 100).ToString.PadLeft(2) & "月"
                gridKouseiNenkin.Rows.Add(dgvRow)
            Next

        Finally
            SetRedraw(Me.gridKouseiNenkin.Handle, 1)
            gridKouseiNenkin.Refresh()
        End Try

    End Sub

    ''' <summary>
    ''' Same rebuild again, filled from ListRoudouHoken, with the same year-month formatting in cell
    ''' 2.
    ''' </summary>
    Private Sub RirekiGridRoudouHoken()

        SetRedraw(Me.gridRoudouHoken.Handle, 0)

        Try

            gridRoudouHoken.Rows.Clear()
            Dim dgvRow As DataGridViewRow
            Dim st As ClassMasterHoken.stHistory

            For Each st In ListRoudouHoken
                dgvRow = New DataGridViewRow
                dgvRow.CreateCells(gridRoudouHoken)
                dgvRow.Cells(0).Value = st.ID
                dgvRow.Cells(1).Value = st.yyyymm
                dgvRow.Cells(2).Value = (CInt(st.yyyymm / 100)).ToString.PadLeft(4) & "年" & (st.yyyymm Mod 100).ToString.PadLeft(2) & "月"
                gridRoudouHoken.Rows.Add(dgvRow)
            Next

        Finally
            SetRedraw(Me.gridRoudouHoken.Handle, 1)
            gridRoudouHoken.Refresh()
        End Try

    End Sub

#End Region

    Private Sub gridKenkoHoken_CellPainting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles gridKenkoHoken.CellPainting


    End Sub
End Class
