' A dialog for choosing a processing year and month and one 任意勤怠 item, which the caller reads
' through SyoriMonth and SelectKintaiNo after DialogResult becomes OK. On load it fills the year
' and month boxes from ClassApplication and the item combo from ClassKintai. The OK button checks
' the date, stores the yyyymm value and the chosen item, then counts R_勤怠③ rows for that item in
' the month that GetKintaiSyoriMonth returns. If that month is empty but the month before it has
' rows, it offers to copy them with CopyMonthKintai_3 inside one database transaction. Once the
' date check passes, only a failed copy keeps the dialog open.
Option Explicit On

Public Class FormKyuyo_Kintai_Select
    ''' <summary>
    ''' Holds year * 100 + month, so 2024 and 3 give 202403; it stays 0 until an OK click passes the
    ''' date check.
    ''' </summary>
    Private _syoriMonth As Integer = 0
    ''' <summary>選択された処理年月</summary>
    ReadOnly Property SyoriMonth() As Integer
        Get
            Return _syoriMonth
        End Get
    End Property

    ''' <summary>選択された項目</summary>
    Private _selectKintai As ClassApplication.stNiniKintai
    ''' <summary>
    ''' Filled only by the OK click, so it is meaningful only after DialogResult is OK; after Cancel
    ''' or a failed check it keeps whatever it held before.
    ''' </summary>
    ReadOnly Property SelectKintaiNo() As ClassApplication.stNiniKintai
        Get
            Return _selectKintai
        End Get
    End Property

    ''' <summary>
    ''' LoadKintai_3 is called on it during Load, and SetComboNiniKintai then reads its NiniKintai
    ''' list, so that load must come first.
    ''' </summary>
    Private kintai As New ClassKintai

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' Setting DialogResult on a form shown with ShowDialog closes it; the caller sees Cancel
        ' and should ignore SyoriMonth and SelectKintaiNo.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ' Becomes True only when the user accepted the copy and CopyMonthKintai_3 returned False;
        ' that keeps the dialog open.
        Dim copyFlg As Boolean = False

        ' An empty combo leaves SelectedIndex at -1, so OK then returns silently and nothing is
        ' stored.
        If Me.ComboBoxKintaiItem.SelectedIndex < 0 Then
            Exit Sub
        End If

        ' The text is built as "year/month/1", so the day is always valid and only the year and
        ' month are tested; a month of 13 or an empty box fails here.
        If Not IsDate(Me.TextBoxYear.Text & "/" & Me.TextBoxMonth.Text & "/1") Then
            MessageBox.Show(Me, "処理年月を確認してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.TextBoxYear.Focus()
            Exit Sub
        End If

        ' This is safe to convert only because IsDate accepted both boxes; for example "2025" and
        ' "1" give 202501.
        Me._syoriMonth = CInt(Me.TextBoxYear.Text) * 100 + CInt(Me.TextBoxMonth.Text)
        ' ID, Name and Tansyuku all come from the same selected ComboItem, read from its Data,
        ' Text and OptionText.
        Me._selectKintai.ID = CType(Me.ComboBoxKintaiItem.Items(Me.ComboBoxKintaiItem.SelectedIndex), ModuleComboListBox.ComboItem).Data
        Me._selectKintai.Name = CType(Me.ComboBoxKintaiItem.Items(Me.ComboBoxKintaiItem.SelectedIndex), ModuleComboListBox.ComboItem).Text
        Me._selectKintai.Tansyuku = CType(Me.ComboBoxKintaiItem.Items(Me.ComboBoxKintaiItem.SelectedIndex), ModuleComboListBox.ComboItem).OptionText


        ' This month is used both for the count below and, through the same call inside
        ' CopyMonthKintai_3, as the month the copied rows are written to.
        Dim syoruiMonth As Integer = GetKintaiSyoriMonth(Me._syoriMonth)

        ' The copy is offered only when the selected item has no rows in that month, so this path
        ' never adds to a month that already has data.
        If checkMonthKintai_3(Me._selectKintai.ID, syoruiMonth) = 0 Then
            ' Integer division by CInt and Mod split the yyyymm value; 202501 gives 2025.01, which
            ' rounds to 2025, and 1, so 2025/1/1 minus one month is 2024/12, which becomes 202412
            ' below. The fraction is at most .12, so CInt always rounds it down.
            Dim copyMonth As DateTime = DateTime.Parse(CInt(syoruiMonth / 100).ToString & "/" & (syoruiMonth Mod 100).ToString & "/1").AddMonths(-1)
            ' If the previous month also has no rows, nothing is asked and the dialog closes with
            ' OK.
            If Me.checkMonthKintai_3(Me._selectKintai.ID, copyMonth.Year * 100 + copyMonth.Month) > 0 Then
                Dim mes As String = "前月分（" & copyMonth.Year.ToString & "年" & copyMonth.Month.ToString & "月分）をコピーしますか？"
                If MessageBox.Show(Me, mes, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                    MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                    ' True from the copy leaves copyFlg False so the dialog closes; False means
                    ' the copy was rolled back and its error already shown.
                    If Not Me.CopyMonthKintai_3(Me._selectKintai.ID, copyMonth.Year * 100 + copyMonth.Month) Then
                        copyFlg = True
                    End If
                End If
            End If
        End If

        ' Answering No, or finding nothing to copy, also reaches this with copyFlg False.
        If Not copyFlg Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If


    End Sub

    ''' <summary>
    ''' 前月の任意勤怠項目をコピーする
    ''' </summary>
    ''' <param name="KintaiNo">任意勤怠項目番号</param>
    Private Function CopyMonthKintai_3(ByVal KintaiNo As Integer, ByVal beforeMonth As Integer) As Boolean
        ' One command is built once and then executed again for each source row, with only its
        ' parameter values changed.
        Dim CopyCmd As New ADODB.Command
        CopyCmd.ActiveConnection = ClassDatabase.DB

        ' The cursor is restored in the outer Finally, so it resets on success, on a handled
        ' failure, and on an error from BeginTrans.
        Me.Cursor = Cursors.WaitCursor
        Try
            ' All inserts share this transaction and are committed only after every source row has
            ' been written.
            CopyCmd.ActiveConnection.BeginTrans()

            Try
                Dim sql As New System.Text.StringBuilder
                ' The column list, the placeholder list and the order of the parameter appends
                ' below all follow the same sequence and must stay in step.
                sql.AppendLine("INSERT INTO R_勤怠③ (")
                sql.AppendLine("  職員ID,")
                sql.AppendLine("  氏名,")
                sql.AppendLine("  処理年月,")
                sql.AppendLine("  任意勤怠ID,")
                sql.AppendLine("  任意勤怠1,")
                sql.AppendLine("  任意勤怠2,")
                sql.AppendLine("  任意勤怠3,")
                sql.AppendLine("  任意勤怠4,")
                sql.AppendLine("  任意勤怠5,")
                sql.AppendLine("  任意勤怠6,")
                sql.AppendLine("  任意勤怠7,")
                sql.AppendLine("  任意勤怠8,")
                sql.AppendLine("  任意勤怠9,")
                sql.AppendLine("  任意勤怠10,")
                sql.AppendLine("  任意勤怠11,")
                sql.AppendLine("  任意勤怠12,")
                sql.AppendLine("  任意勤怠13,")
                sql.AppendLine("  任意勤怠14,")
                sql.AppendLine("  任意勤怠15,")
                sql.AppendLine("  任意勤怠16,")
                sql.AppendLine("  任意勤怠17,")
                sql.AppendLine("  任意勤怠18,")
                sql.AppendLine("  任意勤怠19,")
                sql.AppendLine("  任意勤怠20")
                sql.AppendLine(") VALUES (")
                sql.AppendLine("  @職員ID,")
                sql.AppendLine("  @氏名,")
                sql.AppendLine("  @処理年月,")
                sql.AppendLine("  @任意勤怠ID,")
                sql.AppendLine("  @任意勤怠1,")
                sql.AppendLine("  @任意勤怠2,")
                sql.AppendLine("  @任意勤怠3,")
                sql.AppendLine("  @任意勤怠4,")
                sql.AppendLine("  @任意勤怠5,")
                sql.AppendLine("  @任意勤怠6,")
                sql.AppendLine("  @任意勤怠7,")
                sql.AppendLine("  @任意勤怠8,")
                sql.AppendLine("  @任意勤怠9,")
                sql.AppendLine("  @任意勤怠10,")
                sql.AppendLine("  @任意勤怠11,")
                sql.AppendLine("  @任意勤怠12,")
                sql.AppendLine("  @任意勤怠13,")
                sql.AppendLine("  @任意勤怠14,")
                sql.AppendLine("  @任意勤怠15,")
                sql.AppendLine("  @任意勤怠16,")
                sql.AppendLine("  @任意勤怠17,")
                sql.AppendLine("  @任意勤怠18,")
                sql.AppendLine("  @任意勤怠19,")
                sql.AppendLine("  @任意勤怠20")
                sql.AppendLine(")")

                ' With Prepared set, ADO asks the provider to compile the statement once so that
                ' the repeated Execute calls reuse it.
                CopyCmd.Prepared = True
                CopyCmd.CommandText = sql.ToString

                ' Parameters are appended in the order of their placeholders; 氏名 is sized at 50
                ' characters, and the twenty values are doubles.
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@職員ID", ADODB.DataTypeEnum.adInteger, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@氏名", ADODB.DataTypeEnum.adVarChar, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput, 50))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@処理年月", ADODB.DataTypeEnum.adInteger, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@任意勤怠ID", ADODB.DataTypeEnum.adInteger, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@任意勤怠1", ADODB.DataTypeEnum.adDouble, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@任意勤怠2", ADODB.DataTypeEnum.adDouble, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@任意勤怠3", ADODB.DataTypeEnum.adDouble, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@任意勤怠4", ADODB.DataTypeEnum.adDouble, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@任意勤怠5", ADODB.DataTypeEnum.adDouble, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@任意勤怠6", ADODB.DataTypeEnum.adDouble, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@任意勤怠7", ADODB.DataTypeEnum.adDouble, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@任意勤怠8", ADODB.DataTypeEnum.adDouble, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@任意勤怠9", ADODB.DataTypeEnum.adDouble, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@任意勤怠10", ADODB.DataTypeEnum.adDouble, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@任意勤怠11", ADODB.DataTypeEnum.adDouble, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@任意勤怠12", ADODB.DataTypeEnum.adDouble, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@任意勤怠13", ADODB.DataTypeEnum.adDouble, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@任意勤怠14", ADODB.DataTypeEnum.adDouble, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@任意勤怠15", ADODB.DataTypeEnum.adDouble, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@任意勤怠16", ADODB.DataTypeEnum.adDouble, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@任意勤怠17", ADODB.DataTypeEnum.adDouble, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@任意勤怠18", ADODB.DataTypeEnum.adDouble, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@任意勤怠19", ADODB.DataTypeEnum.adDouble, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))
                CopyCmd.Parameters.Append(CopyCmd.CreateParameter("@任意勤怠20", ADODB.DataTypeEnum.adDouble, _
                                                                    ADODB.ParameterDirectionEnum.adParamInput))

                ' The sql builder is replaced for the source query; both filter values are
                ' Integers formatted into the text.
                sql = New System.Text.StringBuilder
                sql.AppendLine("SELECT")
                sql.AppendLine("  *")
                sql.AppendLine("FROM")
                sql.AppendLine("  R_勤怠③")
                sql.AppendLine("WHERE")
                sql.AppendLine("  処理年月 = " & beforeMonth.ToString)
                sql.AppendLine("  AND 任意勤怠ID = " & KintaiNo.ToString)

                Dim OrgRs As New ADODB.Recordset
                ' A forward-only, read-only recordset is enough because the rows are read once, in
                ' a single pass.
                OrgRs.Open(sql.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                Try
                    Do While Not OrgRs.EOF
                        ' Every source column is copied as it is; only 処理年月 is replaced, so each
                        ' employee's row reappears under the target month.
                        CopyCmd.Parameters("@職員ID").Value = OrgRs.Fields("職員ID").Value
                        CopyCmd.Parameters("@氏名").Value = OrgRs.Fields("氏名").Value

                        ' Copied rows go into the attendance month found empty (the month before
                        ' the one entered), so _syoriMonth must be set before this function is called.
                        CopyCmd.Parameters("@処理年月").Value = GetKintaiSyoriMonth(Me._syoriMonth).ToString
                        CopyCmd.Parameters("@任意勤怠ID").Value = OrgRs.Fields("任意勤怠ID").Value

                        CopyCmd.Parameters("@任意勤怠1").Value = OrgRs.Fields("任意勤怠1").Value
                        CopyCmd.Parameters("@任意勤怠2").Value = OrgRs.Fields("任意勤怠2").Value
                        CopyCmd.Parameters("@任意勤怠3").Value = OrgRs.Fields("任意勤怠3").Value
                        CopyCmd.Parameters("@任意勤怠4").Value = OrgRs.Fields("任意勤怠4").Value
                        CopyCmd.Parameters("@任意勤怠5").Value = OrgRs.Fields("任意勤怠5").Value
                        CopyCmd.Parameters("@任意勤怠6").Value = OrgRs.Fields("任意勤怠6").Value
                        CopyCmd.Parameters("@任意勤怠7").Value = OrgRs.Fields("任意勤怠7").Value
                        CopyCmd.Parameters("@任意勤怠8").Value = OrgRs.Fields("任意勤怠8").Value
                        CopyCmd.Parameters("@任意勤怠9").Value = OrgRs.Fields("任意勤怠9").Value
                        CopyCmd.Parameters("@任意勤怠10").Value = OrgRs.Fields("任意勤怠10").Value
                        CopyCmd.Parameters("@任意勤怠11").Value = OrgRs.Fields("任意勤怠11").Value
                        CopyCmd.Parameters("@任意勤怠12").Value = OrgRs.Fields("任意勤怠12").Value
                        CopyCmd.Parameters("@任意勤怠13").Value = OrgRs.Fields("任意勤怠13").Value
                        CopyCmd.Parameters("@任意勤怠14").Value = OrgRs.Fields("任意勤怠14").Value
                        CopyCmd.Parameters("@任意勤怠15").Value = OrgRs.Fields("任意勤怠15").Value
                        CopyCmd.Parameters("@任意勤怠16").Value = OrgRs.Fields("任意勤怠16").Value
                        CopyCmd.Parameters("@任意勤怠17").Value = OrgRs.Fields("任意勤怠17").Value
                        CopyCmd.Parameters("@任意勤怠18").Value = OrgRs.Fields("任意勤怠18").Value
                        CopyCmd.Parameters("@任意勤怠19").Value = OrgRs.Fields("任意勤怠19").Value
                        CopyCmd.Parameters("@任意勤怠20").Value = OrgRs.Fields("任意勤怠20").Value

                        ' An error on any row jumps past the commit to the Catch, which rolls back
                        ' the rows already inserted in this call.
                        CopyCmd.Execute()

                        OrgRs.MoveNext()
                    Loop
                Finally
                    ' The recordset is closed even when an insert throws, and the exception then
                    ' goes on to the rollback.
                    OrgRs.Close()
                End Try

                ' With no source rows the loop does not run, and this commits an empty transaction
                ' and returns True.
                CopyCmd.ActiveConnection.CommitTrans()
                Return True

            Catch ex As Exception
                ' Rolling back keeps the target month empty, so a later OK finds zero rows again
                ' and can offer the copy again.
                CopyCmd.ActiveConnection.RollbackTrans()
                MessageBox.Show(Me, "前月分任意勤怠のコピーに失敗しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try

        Finally
            ' This runs after either Return in the inner block.
            Me.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' 任意勤怠ID・処理年月のデータ数を返す
    ''' </summary>
    ''' <param name="KintaiNo">任意勤怠項目番号</param>
    ''' <param name="month">処理年月</param>
    Private Function checkMonthKintai_3(ByVal KintaiNo As Integer, ByVal month As Integer) As Integer
        ' COUNT of 職員ID counts only rows where that column is not NULL, matching both 処理年月 and
        ' 任意勤怠ID.
        Dim sql As New System.Text.StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  COUNT(R_勤怠③.職員ID) AS COUNT_ID")
        sql.AppendLine("FROM")
        sql.AppendLine("  R_勤怠③")
        sql.AppendLine("WHERE")
        sql.AppendLine("  R_勤怠③.処理年月 = " & month.ToString)
        sql.AppendLine("  AND R_勤怠③.任意勤怠ID = " & KintaiNo.ToString)

        Dim CopyTable As New ADODB.Recordset
        CopyTable.Open(sql.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            ' An aggregate query without GROUP BY returns one row, so the EOF branch is only a
            ' fallback returning 0.
            If Not CopyTable.EOF Then
                Return CInt(CopyTable.Fields("COUNT_ID").Value)
            Else
                Return 0
            End If
        Finally
            CopyTable.Close()
        End Try

    End Function

    Private Sub FormKyuyo_Kintai_Select_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Defaults come from ClassApplication, so the dialog opens on the application's current
        ' processing year and month.
        Me.TextBoxYear.Text = ClassApplication.SyoriYear.ToString
        Me.TextBoxMonth.Text = ClassApplication.SyoriMonth.ToString

        ' This must run before SetComboNiniKintai, which lists kintai.NiniKintai.
        Me.kintai.LoadKintai_3()

        Me.SetComboNiniKintai()

    End Sub

    Private Sub SetComboNiniKintai()
        ' The call with 0 is paired with the call with 1 in Finally, so the second one runs even
        ' if adding items throws.
        SetRedraw(Me.ComboBoxKintaiItem.Handle, 0)
        Try
            Me.ComboBoxKintaiItem.Items.Clear()

            For Each rec As ClassKintai.stNiniKintai In Me.kintai.NiniKintai
                Me.ComboBoxKintaiItem.Items.Add(New ModuleComboListBox.ComboItem(rec.KintaiName, rec.KintaiNo, rec.KintaiTansyuku))
            Next
        Finally
            SetRedraw(Me.ComboBoxKintaiItem.Handle, 1)
            Me.ComboBoxKintaiItem.Refresh()
        End Try
        ' The first item is preselected only when the list has items; an empty list leaves no
        ' selection, and OK then does nothing.
        If Me.ComboBoxKintaiItem.Items.Count > 0 Then
            Me.ComboBoxKintaiItem.SelectedIndex = 0
        End If
    End Sub

    Private Sub FormKyuyo_Kintai_Select_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape and F12 go through PerformClick, so they follow exactly the same paths as the
        ' Close and OK buttons.
        If e.KeyCode = Keys.Escape Then
            Me.ButtonClose.PerformClick()
            e.Handled = True
        ElseIf e.KeyCode = Keys.F12 Then
            Me.ButtonOk.PerformClick()
            e.Handled = True
        End If
    End Sub

    Private Sub FormKyuyo_Kintai_Select_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Focus is set in Shown rather than Load because the control must be visible to take
        ' focus.
        Me.ComboBoxKintaiItem.Focus()
    End Sub

    ''' <summary>
    ''' 翌年月日付を取得する
    ''' </summary>
    Private Sub ButtonNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNext.Click
        Try
            ' A year or month that will not parse raises an exception here, and the Catch shows a
            ' message and leaves both boxes unchanged.
            Dim d As DateTime = DateTime.Parse(Me.TextBoxYear.Text & "/" & Me.TextBoxMonth.Text & "/1")
            d = d.AddMonths(1)
            ' AddMonths carries into the year, so 2024/12 becomes 2025/1; PadLeft pads with
            ' spaces, so month 1 shows as " 1".
            Me.TextBoxYear.Text = d.Year.ToString.PadLeft(4)
            Me.TextBoxMonth.Text = d.Month.ToString.PadLeft(2)
        Catch ex As Exception
            MessageBox.Show(Me, "処理年月を変更できませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 前年月日付を取得する
    ''' </summary>
    Private Sub ButtonBefore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ' This is the same as ButtonNext_Click but one month back, so 2025/1 becomes 2024/12;
            ' it handles Button2.Click.
            Dim d As DateTime = DateTime.Parse(Me.TextBoxYear.Text & "/" & Me.TextBoxMonth.Text & "/1")
            d = d.AddMonths(-1)
            Me.TextBoxYear.Text = d.Year.ToString.PadLeft(4)
            Me.TextBoxMonth.Text = d.Month.ToString.PadLeft(2)
        Catch ex As Exception
            MessageBox.Show(Me, "処理年月を変更できませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
