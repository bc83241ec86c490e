Imports ADODB
Imports System.Text
Imports AldaZo.ModuleComboListBox
Imports AldaZo.ModuleDateTime
Imports AldaZo.ClassApplication

Partial Public Class FormMas_SyokuinList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created anew by every PrintSyokuinDaichou_XLSPrint call and held on the form while that call
    ''' fills and shows it.
    ''' </summary>
    Private XlsReport As AdvanceSoftware.VBReport7.Xls.XlsReport
    ''' <summary>
    ''' Preview window that shows the finished report; it is also replaced on every print.
    ''' </summary>
    Private _viewerControl As PPLib.frmPreview

    ''' <summary>
    ''' The order follows the designer's Columns.AddRange, because cells are indexed by these values.
    ''' </summary>
    Private Enum enumGrid
        SyokuinID
        SyozokuName
        HaizokuName
        SyokuinName
        SaiyoNengappi
        NyushokuNengappi
        TaishokuNengappi
        SyokuinKubun
        JokinKansan
        ''' <summary>
        ''' TaisyokuFlag and SyoguKaizen hold 0/1 flags that SetGridSyokuin writes and
        ''' CellFormatting reads to colour the whole row.
        ''' </summary>
        TaisyokuFlag
        SyoguKaizen
        ShikakuCount
    End Enum

#Region "グリッド関連"

    ''' <summary>
    ''' Builds the WHERE conditions of the grid's filters. The values go into JokenParams in the
    ''' order of the ? placeholders.
    ''' </summary>
    Private Function CreateJoken(ByVal Syozoku As ComboItem, ByVal Haizoku As ComboItem, ByVal KinmuSyubetu As ComboItem, _
                                 ByVal SearchText As String, ByVal JokenParams As ArrayList) As String
        ' Each condition adds its values to JokenParams in the same step, so the values always
        ' line up with the ? marks in the order the text is joined.
        Dim Joken As New ArrayList
        ' A negative Data adds no condition, so such a combo item leaves that column unfiltered.
        If Syozoku.Data >= 0 Then
            Joken.Add("TMP_職員_退職含む.所属ID = ?")
            JokenParams.Add(Syozoku.Data)
        End If
        If Haizoku.Data >= 0 Then
            Joken.Add("TMP_職員_退職含む.配属ID = ?")
            JokenParams.Add(Haizoku.Data)
        End If
        If KinmuSyubetu.Data >= 0 Then
            Joken.Add("TMP_職員_退職含む.勤務種別 = ?")
            JokenParams.Add(KinmuSyubetu.Data)
        End If
        ' This condition has no ?, so JokenParams is left as it is.
        If CheckBoxSyoguKaizen.Checked Then
            Joken.Add("NOT TMP_職員_退職含む.処遇改善フラグ IS NULL")
        End If
        If SearchText <> "" Then
            ' A prefix match on the name or its reading, so "山" finds "山田 太郎".
            Joken.Add("(TMP_職員_退職含む.職員氏名 LIKE ? OR TMP_職員_退職含む.ﾌﾘｶﾞﾅ LIKE ?)")
            ' Two values, one for each ? in the OR above.
            JokenParams.Add(SearchText & "%")
            JokenParams.Add(SearchText & "%")
        End If
        ' An empty string lets callers append the result between FROM and ORDER BY with no filter
        ' at all.
        If Joken.Count = 0 Then Return ""
        ' Example: 所属 3 and search "山" give "WHERE 所属ID = ? AND (職員氏名 LIKE ? OR ﾌﾘｶﾞﾅ LIKE ?)"
        ' with the values {3, "山%", "山%"}.
        Return "WHERE" & vbCrLf & "  " & String.Join(vbCrLf & "  AND ", CType(Joken.ToArray(GetType(String)), String()))
    End Function

    ''' <summary>
    ''' Binds the values positionally, so JokenParams must follow the order of the ? marks in SQL.
    ''' The recordset uses a static, read-only cursor, which the print later narrows with Filter per
    ''' 職員ID.
    ''' </summary>
    Private Function OpenJoken(ByVal SQL As String, ByVal JokenParams As ArrayList) As Recordset
        Dim Cmd As New Command
        Cmd.ActiveConnection = ClassDatabase.DB
        Cmd.CommandText = SQL
        For Each JokenParam As Object In JokenParams
            If TypeOf JokenParam Is String Then
                ' Strings are bound as adVarWChar. The length is at least 1, so an empty string
                ' still gets a valid parameter size.
                Cmd.Parameters.Append(Cmd.CreateParameter("", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, Len(JokenParam)), JokenParam))
            Else
                ' Every value that is not a String is bound as an integer.
                Cmd.Parameters.Append(Cmd.CreateParameter("", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , JokenParam))
            End If
        Next
        Dim Rs As New Recordset
        Rs.Open(Cmd, , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        Return Rs
    End Function

    ''' <summary>
    ''' True when the staff member left before April 1 of the business year Nendo.
    ''' </summary>
    Private Function IsTaisyokuMae(ByVal TaisyokuNengappi As Object, ByVal Nendo As Integer) As Boolean
        ' A value that is not a date, such as Null for a staff member still employed, gives False.
        ' With Nendo 2024, a leaving date of 2024-03-31 gives True and 2024-04-01 gives False.
        Return IsDate(TaisyokuNengappi) AndAlso CDate(TaisyokuNengappi) < New Date(Nendo, 4, 1)
    End Function

    ''' <summary>
    ''' Staff who left in an earlier business year are hidden; those who left last business year are
    ''' shown only with CheckBoxZennen.
    ''' </summary>
    Private Function IsHyoji(ByVal TaisyokuNengappi As Object) As Boolean
        ' With SyoriNendo 2024 and the box ticked, only those who left before 2023-04-01 are
        ' hidden. Unticked, anyone who left before 2024-04-01 is hidden. Staff who left during the
        ' current business year are shown either way.
        If CheckBoxZennen.Checked Then Return Not IsTaisyokuMae(TaisyokuNengappi, SyoriNendo - 1)
        Return Not IsTaisyokuMae(TaisyokuNengappi, SyoriNendo)
    End Function

    ''' <summary>
    ''' 2024-04-01 gives 20240401. Null or non-date text gives 0.
    ''' </summary>
    Private Function DateToInteger(ByVal Value As Object) As Integer
        If IsDate(Value) = False Then Return 0
        Dim D As Date = CDate(Value)
        Return D.Year * 10000 + D.Month * 100 + D.Day
    End Function

    Private Sub SetGridSyokuin(ByVal Syozoku As ComboItem, ByVal Haizoku As ComboItem, ByVal KinmuSyubetu As ComboItem, ByVal SearchText As String)
        Dim count As Integer = 0
        ' Redraw stays off and LoadingSyokuin stays True while the rows are added; the Finally
        ' below restores both even when the query fails.
        Me.Cursor = Cursors.WaitCursor
        SetRedraw(GridSyokuin.Handle, 0)
        LoadingSyokuin = True
        Try
            ' The rows are cleared before the query runs, so a failure leaves the grid empty
            ' rather than stale.
            GridSyokuin.Rows.Clear()

            Dim JokenParams As New ArrayList
            Dim SQL As New StringBuilder
            SQL.AppendLine("SELECT")
            SQL.AppendLine("  TMP_職員_退職含む.職員ID,")
            SQL.AppendLine("  TMP_職員_退職含む.所属名,")
            SQL.AppendLine("  TMP_職員_退職含む.配属名,")
            SQL.AppendLine("  TMP_職員_退職含む.職員氏名,")
            SQL.AppendLine("  TMP_職員_退職含む.入職年月日,")
            SQL.AppendLine("  TMP_職員_退職含む.退職年月日,")
            SQL.AppendLine("  TMP_職員_退職含む.処遇改善フラグ,")
            SQL.AppendLine("  M_職員.採用年月日,")
            SQL.AppendLine("  M_職員.職員区分,")
            SQL.AppendLine("  M_職員_部署.常勤換算")
            SQL.AppendLine("FROM")
            ' The parentheses nest the joins as Access SQL needs when a query has more than one
            ' JOIN.
            SQL.AppendLine("  (TMP_職員_退職含む")
            SQL.AppendLine("  LEFT JOIN M_職員 ON TMP_職員_退職含む.職員ID = M_職員.職員ID)")
            SQL.AppendLine("  LEFT JOIN M_職員_部署 ON TMP_職員_退職含む.職員ID = M_職員_部署.職員ID")
            ' The filter's values are the only parameters of this query, so JokenParams is passed
            ' to OpenJoken unchanged.
            SQL.AppendLine(CreateJoken(Syozoku, Haizoku, KinmuSyubetu, SearchText, JokenParams))
            SQL.AppendLine("ORDER BY")
            SQL.AppendLine("  TMP_職員_退職含む.所属ID,")
            SQL.AppendLine("  TMP_職員_退職含む.配属ID,")
            SQL.AppendLine("  TMP_職員_退職含む.ﾌﾘｶﾞﾅ")

            Dim Rs As Recordset = OpenJoken(SQL.ToString, JokenParams)
            Try
                Do Until Rs.EOF
                    ' Leavers are dropped here, after the fetch, so count and the label below
                    ' count only the rows actually shown.
                    If IsHyoji(Rs.Fields("退職年月日").Value) Then
                        Dim SyokuinID As Integer = CInt(Rs.Fields("職員ID").Value)
                        Dim NewRow As New DataGridViewRow
                        NewRow.CreateCells(GridSyokuin)
                        NewRow.Cells(enumGrid.SyokuinID).Value = SyokuinID
                        NewRow.Cells(enumGrid.SyozokuName).Value = Rs.Fields("所属名").Value.ToString
                        NewRow.Cells(enumGrid.HaizokuName).Value = Rs.Fields("配属名").Value.ToString
                        NewRow.Cells(enumGrid.SyokuinName).Value = Rs.Fields("職員氏名").Value.ToString
                        ' Dates are held as yyyymmdd integers; CellFormatting shows them in the era
                        ' calendar and 0 as blank.
                        NewRow.Cells(enumGrid.SaiyoNengappi).Value = DateToInteger(Rs.Fields("採用年月日").Value)
                        NewRow.Cells(enumGrid.NyushokuNengappi).Value = DateToInteger(Rs.Fields("入職年月日").Value)
                        NewRow.Cells(enumGrid.TaishokuNengappi).Value = DateToInteger(Rs.Fields("退職年月日").Value)
                        ' The raw code is stored; CellFormatting turns it into a name only while
                        ' the cell is painted.
                        NewRow.Cells(enumGrid.SyokuinKubun).Value = Rs.Fields("職員区分").Value
                        NewRow.Cells(enumGrid.JokinKansan).Value = Rs.Fields("常勤換算").Value
                        ' Only rows that IsHyoji let through get here, so a 1 marks someone who
                        ' left in the previous business year and is shown because CheckBoxZennen
                        ' is ticked.
                        NewRow.Cells(enumGrid.TaisyokuFlag).Value = If(IsTaisyokuMae(Rs.Fields("退職年月日").Value, SyoriNendo), 1, 0)
                        ' 1 whenever 処遇改善フラグ holds any value, matching the NOT IS NULL condition
                        ' that CheckBoxSyoguKaizen adds.
                        NewRow.Cells(enumGrid.SyoguKaizen).Value = If(IsDBNull(Rs.Fields("処遇改善フラグ").Value), 0, 1)
                        ' One GetShikakuCount call per shown staff member.
                        NewRow.Cells(enumGrid.ShikakuCount).Value = GetShikakuCount(SyokuinID)
                        GridSyokuin.Rows.Add(NewRow)
                        count += 1
                    End If
                    Rs.MoveNext()
                Loop
            Finally
                Rs.Close()
            End Try
        Finally
            LoadingSyokuin = False
            SetRedraw(GridSyokuin.Handle, 1)
            GridSyokuin.Refresh()
            Me.Cursor = Cursors.Default
        End Try
        ' PadLeft(3) keeps the label width steady up to 999: 7 shows as "  7".
        Me.LabelCount.Text = "表示人数（" & count.ToString.PadLeft(3) & "人）"
    End Sub

    Private Sub ReloadGridSyokuin()
        ' Does nothing until all three combos have a selection, so events raised while the form is
        ' still loading are ignored.
        If ComboBoxSyozoku.SelectedIndex < 0 OrElse ComboBoxHaizoku.SelectedIndex < 0 OrElse ComboBoxKinmuSyubetu.SelectedIndex < 0 Then Return
        ' The search text is always empty here, so a reload never keeps a name search.
        SetGridSyokuin(CType(ComboBoxSyozoku.SelectedItem, ComboItem), CType(ComboBoxHaizoku.SelectedItem, ComboItem), _
                       CType(ComboBoxKinmuSyubetu.SelectedItem, ComboItem), "")
    End Sub

    ''' <summary>
    ''' Each filter change queries the database again and rebuilds the whole grid.
    ''' </summary>
    Private Sub ComboBoxSyozoku_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ReloadGridSyokuin()
    End Sub

    Private Sub ComboBoxHaizoku_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ReloadGridSyokuin()
    End Sub

    Private Sub ComboBoxKinmuSyubetu_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ReloadGridSyokuin()
    End Sub

    Private Sub CheckBoxZennen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxZennen.CheckedChanged
        ' The choice is stored in the ini file under SYOKUIN / ZENNEN_TAISYOKU_VIEW before the
        ' grid is reloaded.
        ModuleIniFile.PutiniFile("SYOKUIN", "ZENNEN_TAISYOKU_VIEW", If(CheckBoxZennen.Checked, "1", "0"))
        ' Load sets the box before the combos are filled; ReloadGridSyokuin waits for them.
        ReloadGridSyokuin()
    End Sub

    Private Sub CheckBoxSyoguKaizen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxSyoguKaizen.CheckedChanged
        ReloadGridSyokuin()
    End Sub

    ''' <summary>
    ''' Dates in the era calendar, 職員区分 by name and 常勤換算 with two decimals. Staff who left last
    ''' business year take PanelZennen's colour and 処遇改善 staff CheckBoxSyoguKaizen's.
    ''' </summary>
    Private Sub GridSyokuin_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles GridSyokuin.CellFormatting
        ' Header cells have RowIndex -1 and need no formatting.
        If e.RowIndex < 0 Then Exit Sub
        Dim Row As DataGridViewRow = GridSyokuin.Rows(e.RowIndex)
        Select Case e.ColumnIndex
            ' These cells hold yyyymmdd integers from DateToInteger, so they are converted only
            ' for display and still sort as numbers.
            Case enumGrid.SaiyoNengappi, enumGrid.NyushokuNengappi, enumGrid.TaishokuNengappi
                If IsNumeric(e.Value) Then
                    e.Value = ConvertWarekiDate(CInt(e.Value))
                    e.FormattingApplied = True
                End If
            Case enumGrid.SyokuinKubun
                ' A code outside the SyokuinKubun table is left as the raw number instead of being
                ' looked up.
                If IsNumeric(e.Value) AndAlso CInt(e.Value) >= 0 AndAlso CInt(e.Value) < ModuleSyokuinKubun.SyokuinKubun.Length Then
                    e.Value = ModuleSyokuinKubun.SyokuinKubun(CInt(e.Value)).Name
                    e.FormattingApplied = True
                End If
            Case enumGrid.JokinKansan
                If IsNumeric(e.Value) Then
                    ' A value of 1.5 shows as "1.50".
                    e.Value = CDbl(e.Value).ToString("0.00")
                    e.FormattingApplied = True
                End If
        End Select
        ' The row's flag cells are checked for every cell, so the colours cover the whole row. An
        ' empty flag converts to 0 and gives no colour.
        If CInt(Row.Cells(enumGrid.TaisyokuFlag).Value) = 1 Then e.CellStyle.BackColor = PanelZennen.BackColor
        If CInt(Row.Cells(enumGrid.SyoguKaizen).Value) = 1 Then e.CellStyle.ForeColor = CheckBoxSyoguKaizen.ForeColor
    End Sub

    Private Sub GridSyokuin_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridSyokuin.CellDoubleClick
        ' Double-clicking a header (RowIndex -1) does not open the editor.
        If e.RowIndex >= 0 Then ButtonEdit.PerformClick()
    End Sub

    ''' <summary>
    ''' Serves both legend panels, so each one gets the same raised border.
    ''' </summary>
    Private Sub PanelZennen_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelZennen.Paint, PanelSyoguKaizen.Paint
        ControlPaint.DrawBorder3D(e.Graphics, CType(sender, Panel).ClientRectangle, Border3DStyle.Raised)
    End Sub

#End Region

#Region "ボタン・キー"

    Private Sub ButtonEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEdit.Click
        ' Nothing happens when the grid has no current row, such as when it is empty.
        If GridSyokuin.CurrentRow Is Nothing Then Exit Sub
        Dim SyokuinID As Integer = CInt(GridSyokuin.CurrentRow.Cells(enumGrid.SyokuinID).Value)
        Dim frm As New FormMas_SyokuinEdit
        Try
            frm.SyokuinID = SyokuinID
            frm.CallForm = Me
            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' After a save the grid is rebuilt, and the edited staff member is then found
                ' again by ID. If the current filters no longer show them, no row is chosen here.
                ReloadGridSyokuin()
                For Each Row As DataGridViewRow In GridSyokuin.Rows
                    If CInt(Row.Cells(enumGrid.SyokuinID).Value) = SyokuinID Then
                        GridSyokuin.CurrentCell = Row.Cells(enumGrid.SyokuinName)
                        Exit For
                    End If
                Next
            End If
        Finally
            frm.Dispose()
        End Try
    End Sub

    Private Sub ButtonSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        ' FormFindSearch returns the search form that is already open, if any, so only one is
        ' opened and a second F3 just brings it forward.
        Dim FindForm As Form = ModuleSearch.FormFindSearch()
        If FindForm Is Nothing Then
            FindForm = New FormSyokuin_Search()
            FindForm.MdiParent = Me.MdiParent
            ' The search form is given this form's window handle through RecvHandle.
            CType(FindForm, FormSyokuin_Search).RecvHandle = Me.Handle
            FindForm.Show()
        Else
            FindForm.Activate()
        End If
    End Sub

    Private Sub FormMas_SyokuinList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.ButtonClose.PerformClick()
            e.Handled = True
        ElseIf e.KeyCode = Keys.F3 Then
            Me.ButtonSearch.PerformClick()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Enter AndAlso Me.ActiveControl Is GridSyokuin Then
            Me.ButtonEdit.PerformClick()
            e.Handled = True
        End If
    End Sub

    ' Enter is a key for the form (編集 above), not a dialog key that the grid takes first.
    Private Sub GridSyokuin_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles GridSyokuin.PreviewKeyDown
        If e.KeyCode = Keys.Enter Then e.IsInputKey = True
    End Sub

    Private Sub FormMas_SyokuinList_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        GridSyokuin.Focus()
    End Sub

    Private Sub FormMas_SyokuinList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing the list also closes its search form through ModuleSearch.
        ModuleSearch.FormSearch_Close()
    End Sub

#End Region

#Region "CSV"

    Private Sub ButtonCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCsv.Click
        ' Checks the rows on screen, not the database.
        If GridSyokuin.Rows.Count = 0 Then
            MessageBox.Show(Me, "ＣＳＶ出力するデータはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim SaveFileDialog1 As New SaveFileDialog
        SaveFileDialog1.Filter = "ＣＳＶ(カンマ区切り)(*.csv)|*.csv"
        ' The suggested file name is the window title.
        SaveFileDialog1.FileName = Me.Text
        If SaveFileDialog1.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Try
            ' The grid is first written as XML and then turned into the chosen CSV file through
            ' SyokuinList.xslt.
            XmlExport("SyokuinList.xml")
            Dim CSV As New ClassCsvXslt("SyokuinList.xslt", "SyokuinList.xml", SaveFileDialog1.FileName)
            CSV.CsvExport()
            MessageBox.Show(Me, "ＣＳＶデータを作成しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(Me, "ＣＳＶデータの作成に失敗しました。" & vbNewLine & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the grid as shown (heading row first) to the work folder that ClassCsvXslt reads.
    ''' </summary>
    Private Sub XmlExport(ByVal FileName As String)
        Dim ds As New DataSet("SyokuinList")
        Dim Table As DataTable = ds.Tables.Add("PersonalData")
        Dim Columns As New List(Of DataGridViewColumn)
        ' Only visible columns are exported, in the order of the Columns collection. Column.Index
        ' keeps the link back to the grid cells.
        For Each Column As DataGridViewColumn In GridSyokuin.Columns
            If Column.Visible Then
                Columns.Add(Column)
                Table.Columns.Add(Column.Name)
            End If
        Next
        ' The headings go in as an ordinary first data row, so they end up as the first line of
        ' the CSV.
        Dim NewRow As DataRow = Table.NewRow()
        For Each Column As DataGridViewColumn In Columns
            NewRow.Item(Column.Name) = Column.HeaderText
        Next
        Table.Rows.Add(NewRow)
        For Each Row As DataGridViewRow In GridSyokuin.Rows
            NewRow = Table.NewRow()
            For Each Column As DataGridViewColumn In Columns
                ' FormattedValue takes the text after CellFormatting, so the CSV holds era dates
                ' and 職員区分 names as shown on screen.
                NewRow.Item(Column.Name) = Row.Cells(Column.Index).FormattedValue.ToString
            Next
            Table.Rows.Add(NewRow)
        Next
        ' The work folder is the assembly name under the user's temp folder; it is created the
        ' first time it is needed.
        Dim WorkPath As String = System.IO.Path.GetTempPath() & My.Application.Info.AssemblyName
        If System.IO.Directory.Exists(WorkPath) = False Then System.IO.Directory.CreateDirectory(WorkPath)
        ds.WriteXml(WorkPath & "\" & FileName)
    End Sub

#End Region

#Region "印刷（職員台帳）"

    Private Sub ButtonPrintSyogu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrintSyogu.Click
        ' With an empty grid no data is read and no preview opens.
        If GridSyokuin.Rows.Count = 0 Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Try
            ' The resident tax columns and the grades are read again before every print, as the
            ' edit form does.
            ClassJuminzei.GetJuminzeiField(JuminzeiField, SyoriYear)
            ClassKyuyoToukyu.CopyToukyu(SyoriNendo)
            Dim JokenParams As New ArrayList
            ' The same combo filters as the grid, but without a name search. Leavers are filtered
            ' later in the print loop by the same IsHyoji test.
            Dim Joken As String = CreateJoken(CType(ComboBoxSyozoku.SelectedItem, ComboItem), CType(ComboBoxHaizoku.SelectedItem, ComboItem), _
                                              CType(ComboBoxKinmuSyubetu.SelectedItem, ComboItem), "", JokenParams)
            ' Both recordsets are opened here and passed on; PrintSyokuinDaichou_XLSPrint closes
            ' both.
            PrintSyokuinDaichou_XLSPrint(CreatePrintSyokuinList(Joken, JokenParams), CreateSyokuinShikakuSyogu(Joken, JokenParams))
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Public Function SyokuinEditCreatePrintSyokuinList(ByVal SyokuinID As Integer) As Recordset
        ' Lets the edit form print one staff member with the same queries: the condition has a
        ' single ? and its one value is the ID.
        Return CreatePrintSyokuinList("WHERE TMP_職員_退職含む.職員ID = ?", New ArrayList(New Object() {SyokuinID}))
    End Function

    Public Function SyokuinEditCreateSyokuinShikakuSyogu(ByVal SyokuinID As Integer) As Recordset
        Return CreateSyokuinShikakuSyogu("WHERE TMP_職員_退職含む.職員ID = ?", New ArrayList(New Object() {SyokuinID}))
    End Function

    ''' <summary>
    ''' One row per staff member: the payroll data, M_職員, M_職員_部署, the latest confirmed social
    ''' insurance, paid leave and the June resident tax.
    ''' </summary>
    Private Function CreatePrintSyokuinList(ByVal Joken As String, ByVal JokenParams As ArrayList) As Recordset
        Dim SQL As New StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  TMP_職員_退職含む.職員ID, TMP_職員_退職含む.職員氏名, TMP_職員_退職含む.ﾌﾘｶﾞﾅ,")
        SQL.AppendLine("  TMP_職員_退職含む.所属名, TMP_職員_退職含む.配属名,")
        SQL.AppendLine("  TMP_職員_退職含む.入職年月日, TMP_職員_退職含む.退職年月日,")
        SQL.AppendLine("  M_職員.採用年月日, M_職員.基礎年金番号, M_職員.被保険者整理番号,")
        SQL.AppendLine("  M_職員.資格取得年月日, M_職員.資格喪失年月日, M_職員.職員区分, M_職員.備考,")
        SQL.AppendLine("  M_職員_部署.部署名, M_職員_部署.常勤換算,")
        SQL.AppendLine("  T_SYAHO.適用年月, T_SYAHO.決定報酬月額（健保）, T_SYAHO.決定等級（健保）,")
        SQL.AppendLine("  T_SYAHO.決定報酬月額（厚年）, T_SYAHO.決定等級（厚年）,")
        SQL.AppendLine("  T_YUKYU.付与日数, T_YUKYU.繰越日数, T_YUKYU.合計日数,")
        ' A configured column for months after June is selected as 住民税. Without one, 6月住民税 fills
        ' in, so the 住民税 field always exists for the print.
        If JuminzeiField.Over6gatu <> "" Then
            SQL.AppendLine("  T_KIHON." & JuminzeiField.Over6gatu & " AS 住民税,")
        Else
            SQL.AppendLine("  T_KIHON.[6月住民税] AS 住民税,")
        End If
        SQL.AppendLine("  T_KIHON.[6月住民税]")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  (((((TMP_職員_退職含む")
        SQL.AppendLine("  LEFT JOIN M_職員 ON TMP_職員_退職含む.職員ID = M_職員.職員ID)")
        SQL.AppendLine("  LEFT JOIN M_職員_部署 ON TMP_職員_退職含む.職員ID = M_職員_部署.職員ID)")
        SQL.AppendLine("  LEFT JOIN")
        SQL.AppendLine("    (SELECT * FROM R_社会保険_確定 AS T")
        ' The correlated subquery keeps each staff member's rows with the highest 適用年月. Staff with
        ' no row still appear through the LEFT JOIN, with Null social insurance fields.
        SQL.AppendLine("     WHERE T.適用年月 = (SELECT MAX(適用年月) FROM R_社会保険_確定 WHERE 職員ID = T.職員ID)")
        SQL.AppendLine("    ) AS T_SYAHO ON TMP_職員_退職含む.職員ID = T_SYAHO.職員ID)")
        SQL.AppendLine("  LEFT JOIN")
        ' The only ? before the WHERE text, which is why CreatePrintSyokuinList puts SyoriNendo
        ' first in the parameter list.
        SQL.AppendLine("    (SELECT * FROM R_有給管理 WHERE 処理年度 = ?) AS T_YUKYU ON TMP_職員_退職含む.職員ID = T_YUKYU.職員ID)")
        SQL.AppendLine("  LEFT JOIN")
        ' 給与マスター is read straight from the payroll database file at DB_KYUYO(0)'s folder, using
        ' the Access IN clause.
        SQL.AppendLine("    (SELECT * FROM 給与マスター IN '" & ClassDatabase.DB_KYUYO(0).FolderName & "\" & ClassDatabase.KYUYO & "') AS T_KIHON ON TMP_職員_退職含む.職員ID = T_KIHON.職員ID)")
        SQL.AppendLine(Joken)
        SQL.AppendLine("ORDER BY")
        SQL.AppendLine("  TMP_職員_退職含む.所属ID,")
        SQL.AppendLine("  TMP_職員_退職含む.配属ID,")
        SQL.AppendLine("  TMP_職員_退職含む.ﾌﾘｶﾞﾅ")
        ' 処理年度 comes first: its ? stands before the WHERE conditions.
        Dim Params As New ArrayList(New Object() {SyoriNendo})
        Params.AddRange(JokenParams)
        Return OpenJoken(SQL.ToString, Params)
    End Function

    ''' <summary>
    ''' One row per staff member: qualifications 1 to 6 and the 処遇改善 data, kept under
    ''' ModuleSyoguKaizen.SyoguKaizenBaseNendo as FormMas_SyokuinEdit saves it.
    ''' </summary>
    Private Function CreateSyokuinShikakuSyogu(ByVal Joken As String, ByVal JokenParams As ArrayList) As Recordset
        Dim SQL As New StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  TMP_職員_退職含む.職員ID,")
        ' Qualifications 1 to 6 match the loop in the print that marks them.
        For i As Integer = 1 To 6
            SQL.AppendLine("  M_職員_資格.資格_" & i.ToString & ", M_職員_資格.資格_" & i.ToString & "_取得年月,")
        Next
        ' 20 処遇改善 columns, matching the loop that prints them.
        For i As Integer = 1 To 20
            SQL.AppendLine("  T_SYOGU.処遇改善_" & i.ToString & ",")
        Next
        SQL.AppendLine("  T_SYOGU.俸給_コード, T_SYOGU.俸給_級, T_SYOGU.俸給_号")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  (TMP_職員_退職含む")
        SQL.AppendLine("  LEFT JOIN M_職員_資格 ON TMP_職員_退職含む.職員ID = M_職員_資格.職員ID)")
        SQL.AppendLine("  LEFT JOIN")
        SQL.AppendLine("    (SELECT * FROM M_職員_処遇改善 WHERE 処理年度 = ?) AS T_SYOGU ON TMP_職員_退職含む.職員ID = T_SYOGU.職員ID")
        SQL.AppendLine(Joken)
        ' The base year fills the subquery's ? and comes before the filter values for the same
        ' reason as in CreatePrintSyokuinList.
        Dim Params As New ArrayList(New Object() {ModuleSyoguKaizen.SyoguKaizenBaseNendo})
        Params.AddRange(JokenParams)
        Return OpenJoken(SQL.ToString, Params)
    End Function

    ''' <summary>
    ''' 職員台帳: one page of the "職員台帳" sheet per staff member, with the qualifications and
    ''' 処遇改善 data of the same staff member from RsShikakuSyogu.
    ''' </summary>
    Public Sub PrintSyokuinDaichou_XLSPrint(ByVal RsList As Recordset, ByVal RsShikakuSyogu As Recordset)

        ' A new report and a new preview are built on every call, so nothing from an earlier print
        ' is carried over.
        XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\職員.XLT"

        _viewerControl = New PPLib.frmPreview
        _viewerControl.WindowState = FormWindowState.Maximized
        _viewerControl.ViewerControl1.Clear()
        _viewerControl.DocumentTitle = "職員台帳"
        XlsReport.Report.Start()
        XlsReport.Report.File()

        Try
            Do Until RsList.EOF
                ' The same IsHyoji test as the grid, so the pages match the staff the grid shows
                ' for the current CheckBoxZennen setting.
                If IsHyoji(RsList.Fields("退職年月日").Value) Then
                    Dim SyokuinID As Integer = CInt(RsList.Fields("職員ID").Value)
                    XlsReport.Page.Start("職員台帳", "1")
                    ' The print date here is the Western date of today, unlike the era dates
                    ' below.
                    XlsReport.Cell("**印刷日").Value = "印刷日：" & String.Format("{0:yyyy-MM-dd}", Today)
                    XlsReport.Cell("**職員ID").Value = SyokuinID
                    XlsReport.Cell("**氏名").Value = RsList.Fields("職員氏名").Value.ToString
                    XlsReport.Cell("**ﾌﾘｶﾞﾅ").Value = RsList.Fields("ﾌﾘｶﾞﾅ").Value.ToString
                    XlsReport.Cell("**所属名").Value = RsList.Fields("所属名").Value.ToString
                    XlsReport.Cell("**配属名").Value = RsList.Fields("配属名").Value.ToString
                    XlsReport.Cell("**部署名").Value = RsList.Fields("部署名").Value.ToString
                    XlsReport.Cell("**就職年月日").Value = ConvertWarekiDate(DateToInteger(RsList.Fields("入職年月日").Value))
                    XlsReport.Cell("**退職年月日").Value = ConvertWarekiDate(DateToInteger(RsList.Fields("退職年月日").Value))
                    XlsReport.Cell("**採用年月日").Value = ConvertWarekiDate(DateToInteger(RsList.Fields("採用年月日").Value))
                    If IsNumeric(RsList.Fields("職員区分").Value) Then
                        XlsReport.Cell("**職員区分").Value = ModuleSyokuinKubun.SyokuinKubun(CInt(RsList.Fields("職員区分").Value)).Name
                    End If
                    If IsNumeric(RsList.Fields("常勤換算").Value) Then
                        XlsReport.Cell("**常勤換算").Value = CDbl(RsList.Fields("常勤換算").Value).ToString("0.00")
                    End If
                    ' The grade comes from the tables that ButtonPrintSyogu_Click copies with
                    ' CopyToukyu just before printing.
                    XlsReport.Cell("**等級").Value = ClassKyuyoToukyu.GetKyuyoToukyu(SyokuinID.ToString, True)
                    XlsReport.Cell("**基礎年金番号").Value = RsList.Fields("基礎年金番号").Value.ToString
                    XlsReport.Cell("**整理番号").Value = RsList.Fields("被保険者整理番号").Value.ToString
                    ' 資格取得/喪失年月日 are yyyymmdd numbers.
                    XlsReport.Cell("**資格取得年月日").Value = ConvertWarekiDate(If(IsNumeric(RsList.Fields("資格取得年月日").Value), CInt(RsList.Fields("資格取得年月日").Value), 0))
                    XlsReport.Cell("**資格喪失年月日").Value = ConvertWarekiDate(If(IsNumeric(RsList.Fields("資格喪失年月日").Value), CInt(RsList.Fields("資格喪失年月日").Value), 0))
                    ' 適用年月 is a yyyymm number, so ConvertWarekiMonth is used instead of
                    ' ConvertWarekiDate.
                    If IsNumeric(RsList.Fields("適用年月").Value) Then
                        XlsReport.Cell("**改定年月").Value = ConvertWarekiMonth(CInt(RsList.Fields("適用年月").Value))
                    End If
                    XlsReport.Cell("**健保月額").Value = RsList.Fields("決定報酬月額（健保）").Value.ToString
                    XlsReport.Cell("**健保等級").Value = RsList.Fields("決定等級（健保）").Value.ToString
                    XlsReport.Cell("**厚年月額").Value = RsList.Fields("決定報酬月額（厚年）").Value.ToString
                    XlsReport.Cell("**厚年等級").Value = RsList.Fields("決定等級（厚年）").Value.ToString
                    XlsReport.Cell("**付与日数").Value = RsList.Fields("付与日数").Value.ToString
                    XlsReport.Cell("**繰越日数").Value = RsList.Fields("繰越日数").Value.ToString
                    XlsReport.Cell("**合計日数").Value = RsList.Fields("合計日数").Value.ToString
                    XlsReport.Cell("**住民税").Value = RsList.Fields("住民税").Value.ToString
                    XlsReport.Cell("**6月住民税").Value = RsList.Fields("6月住民税").Value.ToString
                    XlsReport.Cell("**備考").Value = RsList.Fields("備考").Value.ToString

                    ' The Filter narrows the second recordset to this staff member's row. EOF
                    ' means there is no such row, and those cells stay empty.
                    RsShikakuSyogu.Filter = "職員ID = " & SyokuinID.ToString
                    If Not RsShikakuSyogu.EOF Then
                        For i As Integer = 1 To 6
                            ' Only the value 1 marks a qualification as held; any other value
                            ' prints nothing for it.
                            If IsNumeric(RsShikakuSyogu.Fields("資格_" & i.ToString).Value) AndAlso CInt(RsShikakuSyogu.Fields("資格_" & i.ToString).Value) = 1 Then
                                ' Each qualification is placed i - 1 steps from the **資格 cell, and
                                ' its month is placed the same way from **資格取得年月.
                                XlsReport.Cell("**資格", 0, i - 1).Value = "○"
                                If IsNumeric(RsShikakuSyogu.Fields("資格_" & i.ToString & "_取得年月").Value) Then
                                    XlsReport.Cell("**資格取得年月", 0, i - 1).Value = ConvertWarekiMonth(CInt(RsShikakuSyogu.Fields("資格_" & i.ToString & "_取得年月").Value))
                                End If
                            End If
                        Next
                        For i As Integer = 1 To 20
                            If IsNumeric(RsShikakuSyogu.Fields("処遇改善_" & i.ToString).Value) Then
                                ' The 20 values are offset along the other axis from the **処遇改善
                                ' cell than the qualifications are.
                                XlsReport.Cell("**処遇改善", i - 1, 0).Value = CInt(RsShikakuSyogu.Fields("処遇改善_" & i.ToString).Value)
                            End If
                        Next
                        ' 俸給 prints as code-級-号, for example "3-2-15", only when the code is
                        ' numeric.
                        If IsNumeric(RsShikakuSyogu.Fields("俸給_コード").Value) Then
                            XlsReport.Cell("**俸給").Value = RsShikakuSyogu.Fields("俸給_コード").Value.ToString & "-" & _
                                                            RsShikakuSyogu.Fields("俸給_級").Value.ToString & "-" & _
                                                            RsShikakuSyogu.Fields("俸給_号").Value.ToString
                        End If
                    End If
                    XlsReport.Page.End()
                End If
                RsList.MoveNext()
            Loop
        Finally
            ' Both recordsets are closed even when the loop throws. The exception then skips the
            ' preview.
            RsList.Close()
            RsShikakuSyogu.Close()
        End Try

        XlsReport.Report.End()
        '帳票プレビュー画面に設定
        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document
        ' The preview is modal, so this method returns only after the user closes it.
        _viewerControl.ShowDialog(Me)
    End Sub

#End Region

End Class
