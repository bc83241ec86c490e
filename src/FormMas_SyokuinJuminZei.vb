' Lists employees from the linked staff master, joined with the local staff table and the
' resident-tax payee table, and lets the user set each employee's payee municipality in the grid.
' The list is filtered by the affiliation and assignment combos, and by a name prefix that arrives
' in a WM_COPYDATA message from the separate search form. An edit to the municipality cell runs in
' order: CellBeginEdit sets a flag, CellValidating rejects text that GetJititai cannot resolve,
' and CellValidated resolves it again. A single match, or an empty cell, is saved straight away;
' several matches open the city search dialog, whose choice is read from _parentDataRow. Every
' save goes through ResistJuminzei, which inserts or updates the M_職員 row for that staff ID.
Option Explicit On

Imports ADODB
Imports System.Text

Public Class FormMas_SyokuinJuminZei

#Region "定数宣言"
    ''' <summary>
    ''' Column indexes of GridSyokuin. Code reads the municipality cell through these names but
    ''' fills rows by raw number, so the two must keep the same order.
    ''' </summary>
    Private Enum enumGrid As Integer
        SyokuinID = 0
        SyozokuName = 1
        HaizokuName = 2
        SyokuinName = 3
        PostNo = 4
        Address = 5
        JititaiCode = 6
        JuminZei = 7
        KensakuButton = 8
    End Enum

    ''' <summary>
    ''' Column indexes into _parentDataRow, the row chosen in the city search dialog, not into this
    ''' form's grid.
    ''' </summary>
    Private Enum enumGridFrmKsChld As Integer
        JititaiCode = 0
        JuminZei = 1
    End Enum

    ''' <summary>
    ''' Compared with stSyubetu.kensakuCnt in CellValidated: exactly one match is saved directly,
    ''' more than one opens the search dialog.
    ''' </summary>
    Const KENSAKU_KENSU_0 As Integer = 0
    Const KENSAKU_KENSU_1 As Integer = 1

    ''' <summary>
    ''' A municipality ID equal to this is written to the database as NULL by both SQL builders,
    ''' which is how a cleared cell removes the payee.
    ''' </summary>
    Const JTITAI_ID_NOT_SET_VALUE As Integer = 0
#End Region

#Region "構造体"
    ''' <summary>
    ''' Result of one municipality lookup: the resolved code and name, the text searched by, and how
    ''' many payee rows matched.
    ''' </summary>
    Private Structure stSyubetu
        Public ID As Integer
        Public Name As String
        ''' <summary>
        ''' Holds the cell text when it is not numeric; it is then matched against the city name
        ''' exactly or anywhere inside 検索キー.
        ''' </summary>
        Public kensakuKey As String
        ''' <summary>
        ''' Left at 0 when the cell is empty, so CellValidated treats that case as a save that
        ''' clears the payee.
        ''' </summary>
        Public kensakuCnt As Integer
    End Structure
#End Region

    ''' <summary>
    ''' Must hold the chosen dialog row when FormMas_CitySearch2 closes with OK, because
    ''' KensakuGridSyokuinCell reads the code and name from it at that point.
    ''' </summary>
    Public _parentDataRow As DataGridViewRow

    ''' <summary>
    ''' True while SetGridSyokuin rebuilds the rows, so that CellValidating, which may fire as rows
    ''' are cleared and the current cell moves, skips lookups.
    ''' </summary>
    Dim LoadingSyokuin As Boolean = False

    ''' <summary>
    ''' True once the municipality cell has entered edit mode, so that CellValidated only looks up
    ''' and saves input that the user has edited.
    ''' </summary>
    Dim JuminZeiEdited As Boolean = False

    Private Sub GridSyokuin_CellBeginEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles GridSyokuin.CellBeginEdit
        If e.ColumnIndex = enumGrid.JuminZei Then
            JuminZeiEdited = True
        End If
    End Sub
    ''' <summary>
    ''' The design-time size becomes the minimum size before the form is resized to fit the MDI
    ''' client area.
    ''' </summary>
    Private Sub FormMas_SyokuinJuminZei_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Me.Cursor = Cursors.WaitCursor
        Me.MinimumSize = Me.Size
        Me.Size = ClassShare.MDIChientSize(Me)
        ' DoubleBuffered is not public on DataGridView, so reflection is used to turn it on for
        ' the staff grid.
        Dim t As Type = GetType(DataGridView)
        Dim pi = t.GetProperty("DoubleBuffered", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        pi.SetValue(Me.GridSyokuin, True, Nothing)

        Try
            '部門コンボ
            RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
            ' With both handlers detached, setting SelectedIndex to 0 inside the fill methods
            ' cannot start a grid reload before the columns are styled; one explicit load follows
            ' instead.
            SetComboSyozoku()
            SetComboHaizoku()
            AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged

            'Gridの初期設定
            SetGridColumns()

            'グリッドの初期設定
            Dim syozoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim Haizoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
            ' Both combos now select their "all" entry, so the first load shows every employee.
            SetGridSyokuin(syozoku, Haizoku)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub FormMas_SyokuinJuminZei_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        GridSyokuin.Focus()
    End Sub

    Private Sub SetGridColumns()
        For Each col As DataGridViewColumn In GridSyokuin.Columns
            col.DefaultCellStyle.SelectionBackColor = ModuleControlColor.CellSelectionBackColor
            col.DefaultCellStyle.SelectionForeColor = ModuleControlColor.CellSelectionForeColor
        Next
    End Sub

    ''' <summary>
    ''' Builds a SELECT from the combo selections and an optional name prefix, then refills the grid
    ''' row by row from a forward-only read-only recordset.
    ''' </summary>
    Private Sub SetGridSyokuin(ByRef Bumon As ModuleComboListBox.ComboItem, ByRef Haizoku As ModuleComboListBox.ComboItem, Optional ByVal SyokuinName As String = "")

        Dim mCount As Integer = 0
        Cursor = Cursors.WaitCursor
        SetRedraw(GridSyokuin.Handle, 0)
        ' Set before the rows are cleared and reset in the outer Finally, so validation stays
        ' suppressed for the whole reload even if the query fails.
        LoadingSyokuin = True

        LabelCount.Text = "表示人数（" & mCount.ToString.PadLeft(3) & "人）"

        Try
            'GRIDをクリア
            GridSyokuin.Rows.Clear()

            'SQL文を作成
            Dim rsMaster As Recordset
            Dim sb As StringBuilder

            '各種条件によって、追加するWHERE句を格納する配列作成
            Dim InsertWhere As New ArrayList

            '所属・部門未定の場合は、設定しない
            If Bumon.Data >= 0 Then
                ' Data of -1 marks the "all" entry added first to each combo, so only a real
                ' affiliation or assignment adds a condition; quotes are doubled inside the
                ' literal.
                InsertWhere.Add("LINK_職員マスター.所属名 = '" & Replace(Bumon.Text, "'", "''") & "'")
            End If
            If Haizoku.Data >= 0 Then
                InsertWhere.Add("LINK_職員マスター.配属名 = '" & Replace(Haizoku.Text, "'", "''") & "'")
            End If

            If SyokuinName <> "" Then
                '社員名を作成
                Dim SyokuinNameWhere As String
                ' Prefix match on surname plus given name, or on furigana; for example the text
                ' "ヤマ" matches any employee whose furigana begins with it.
                SyokuinNameWhere = "(LINK_職員マスター.名字 + LINK_職員マスター.名前 LIKE '" & Replace(SyokuinName, "'", "''") & "%' OR LINK_職員マスター.ﾌﾘｶﾞﾅ LIKE '" & Replace(SyokuinName, "'", "''") & "%')"
                InsertWhere.Add(SyokuinNameWhere)
            End If

            sb = New System.Text.StringBuilder()
            sb.AppendLine("SELECT")
            sb.AppendLine("  LINK_職員マスター.職員ID,")
            sb.AppendLine("  LINK_職員マスター.所属名,")
            sb.AppendLine("  LINK_職員マスター.配属名,")
            sb.AppendLine("  LINK_職員マスター.名字,")
            sb.AppendLine("  LINK_職員マスター.名前,")
            sb.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ,")
            sb.AppendLine("  LINK_職員マスター.郵便番号,")
            sb.AppendLine("  LINK_職員マスター.住所１,")
            sb.AppendLine("  LINK_職員マスター.住所２,")
            sb.AppendLine("  M_職員.自治体コード,")
            sb.AppendLine("  M_住民税納付先.市区町村名")
            sb.AppendLine("FROM")
            ' Left joins keep employees with no M_職員 row or no payee; their code and city name
            ' come back as NULL and are handled when the rows are built.
            sb.AppendLine("  (((LINK_職員マスター LEFT JOIN M_職員 ON LINK_職員マスター.職員ID = M_職員.職員ID)")
            sb.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
            sb.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名)")
            sb.AppendLine("  LEFT JOIN M_住民税納付先 ON M_職員.自治体コード = M_住民税納付先.自治体コード")

            ' The first condition follows WHERE alone and each later one is prefixed with AND.
            If InsertWhere.Count > 0 Then
                sb.AppendLine("WHERE")
                For i As Integer = 0 To InsertWhere.Count - 1
                    If i > 0 Then
                        sb.AppendLine("AND " & CStr(InsertWhere(i)))
                    Else
                        sb.AppendLine(InsertWhere(i))
                    End If
                Next
            End If
            ' The master tables are joined only so that rows sort by affiliation ID, then
            ' assignment ID, then furigana.
            sb.AppendLine("ORDER BY")
            sb.AppendLine("  LINK_所属マスター.所属ID,")
            sb.AppendLine("  LINK_配属マスター.配属ID,")
            sb.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")

            rsMaster = New Recordset
            rsMaster.Open(sb.ToString(), ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
            Try
                Do Until rsMaster.EOF
                    Try
                        Dim dataRow As DataGridViewRow = New DataGridViewRow
                        dataRow.CreateCells(GridSyokuin)
                        dataRow.Cells(0).Value = rsMaster.Fields("職員ID").Value.ToString
                        dataRow.Cells(1).Value = rsMaster.Fields("所属名").Value.ToString
                        dataRow.Cells(2).Value = rsMaster.Fields("配属名").Value.ToString
                        dataRow.Cells(3).Value = rsMaster.Fields("名字").Value.ToString & " " & rsMaster.Fields("名前").Value.ToString
                        dataRow.Cells(4).Value = rsMaster.Fields("郵便番号").Value.ToString
                        ' The two address fields are shown on two lines of one cell.
                        dataRow.Cells(5).Value = rsMaster.Fields("住所１").Value.ToString & ControlChars.NewLine & rsMaster.Fields("住所２").Value.ToString


                        ' Only a positive numeric code is displayed; NULL or 0 leaves the code
                        ' cell blank.
                        If IsNumeric(rsMaster.Fields("自治体コード").Value) AndAlso rsMaster.Fields("自治体コード").Value > 0 Then
                            dataRow.Cells(6).Value = rsMaster.Fields("自治体コード").Value
                        Else
                            dataRow.Cells(6).Value = ""
                        End If

                        ' When no payee row matches, the municipality cell falls back to the code
                        ' itself, or to blank when there is no code.
                        If IsDBNull(rsMaster.Fields("市区町村名").Value) Then
                            If IsNumeric(rsMaster.Fields("自治体コード").Value) AndAlso rsMaster.Fields("自治体コード").Value > 0 Then
                                dataRow.Cells(7).Value = rsMaster.Fields("自治体コード").Value.ToString
                            Else
                                dataRow.Cells(7).Value = ""
                            End If


                        Else
                            dataRow.Cells(7).Value = rsMaster.Fields("市区町村名").Value.ToString
                        End If

                        dataRow.Cells(8).Value = "検索"
                        GridSyokuin.Rows.Add(dataRow)
                    Catch ex As Exception
                        Console.Write(ex.Message)
                    End Try
                    mCount += 1
                    rsMaster.MoveNext()
                Loop
            Finally
                rsMaster.Close()
            End Try
            ' The first row is selected only when there is more than one row.
            If GridSyokuin.Rows.Count > 1 Then
                GridSyokuin.Rows(0).Selected = True
            End If

        Finally
            LoadingSyokuin = False
            ' The redraw switched off with 0 at the start is switched back on with 1 here, even
            ' when the query throws.
            SetRedraw(GridSyokuin.Handle, 1)
            GridSyokuin.Refresh()
            Cursor = Cursors.Default
        End Try

        LabelCount.Text = "表示人数（" & mCount.ToString.PadLeft(3) & "人）"

        '表示される最初のデータを選択する
        If GridSyokuin.Rows.Count > 0 AndAlso GridSyokuin.Rows.Count > 0 Then
            ' Puts the current cell on the municipality column of the first row, so editing can
            ' start without a click.
            GridSyokuin.CurrentCell = GridSyokuin.Item(7, 0)
        End If

    End Sub

    ''' <summary>
    ''' 所属マスターのコンボ項目を設定します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetComboSyozoku()
        Cursor = Cursors.WaitCursor
        SetRedraw(ComboBoxSyozoku.Handle, 0)

        Try
            ComboBoxSyozoku.Items.Clear()
            ' The "all" entry has Data -1, which SetGridSyokuin reads as no affiliation filter.
            ComboBoxSyozoku.Items.Add(New ModuleComboListBox.ComboItem("すべての所属", -1, ""))

            Dim sb As New System.Text.StringBuilder()
            sb.AppendLine("SELECT")
            sb.AppendLine("  *")
            sb.AppendLine("FROM")
            sb.AppendLine("  LINK_所属マスター")
            sb.AppendLine("ORDER BY")
            sb.AppendLine("  所属ID")
            Dim rs As New ADODB.Recordset
            rs.Open(sb.ToString(), ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
            Try
                Do Until rs.EOF = True
                    ' Each real affiliation stores its 所属ID as Data, so it always passes the Data
                    ' >= 0 test in SetGridSyokuin.
                    Dim item As New ModuleComboListBox.ComboItem(rs.Fields("所属名").Value.ToString(), CInt(rs.Fields("所属ID").Value), "")
                    ComboBoxSyozoku.Items.Add(item)
                    rs.MoveNext()
                Loop
            Finally
                rs.Close()
            End Try
            If ComboBoxSyozoku.Items.Count > 0 Then
                ComboBoxSyozoku.SelectedIndex = 0
                ' The drop-down list shows every item, up to at most 100 at once.
                ComboBoxSyozoku.MaxDropDownItems = Math.Min(ComboBoxSyozoku.Items.Count, 100)
            End If

        Finally
            SetRedraw(ComboBoxSyozoku.Handle, 1)
            ComboBoxSyozoku.Refresh()
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' 配属マスターのコンボ項目を設定します。
    ''' </summary>
    Private Sub SetComboHaizoku()

        Cursor = Cursors.WaitCursor
        SetRedraw(ComboBoxHaizoku.Handle, 0)
        Try
            ComboBoxHaizoku.Items.Clear()
            ' As with affiliations, the first entry carries -1 so that choosing it removes the
            ' assignment filter.
            ComboBoxHaizoku.Items.Add(New ModuleComboListBox.ComboItem("すべての配属", -1, ""))

            Dim sb As New System.Text.StringBuilder()
            sb.AppendLine("SELECT")
            sb.AppendLine("  *")
            sb.AppendLine("FROM")
            sb.AppendLine("  LINK_配属マスター")
            sb.AppendLine("ORDER BY")
            sb.AppendLine("  配属ID")
            Dim rs As New ADODB.Recordset
            rs.Open(sb.ToString(), ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
            Try
                Do Until rs.EOF = True
                    Dim item As New ModuleComboListBox.ComboItem(rs.Fields("配属名").Value.ToString(), CInt(rs.Fields("配属ID").Value), "")
                    ComboBoxHaizoku.Items.Add(item)
                    rs.MoveNext()
                Loop
            Finally
                rs.Close()
            End Try
            If ComboBoxHaizoku.Items.Count > 0 Then
                ComboBoxHaizoku.SelectedIndex = 0
                ComboBoxHaizoku.MaxDropDownItems = Math.Min(ComboBoxHaizoku.Items.Count, 100)
            End If
        Finally
            SetRedraw(ComboBoxHaizoku.Handle, 1)
            ComboBoxHaizoku.Refresh()
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub ComboBoxSyozoku_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBoxSyozoku.SelectedIndexChanged
        ' Both combos must have a selection, since reading Items(SelectedIndex) with -1 would
        ' throw.
        If checkComboBox() Then
            '部門が未選択ならすべて再表示
            Dim syozoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim Haizoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
            SetGridSyokuin(syozoku, Haizoku)
        End If
    End Sub

    Private Sub ComboBoxHaizoku_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBoxHaizoku.SelectedIndexChanged
        If checkComboBox() Then
            Dim syozoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim Haizoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
            SetGridSyokuin(syozoku, Haizoku)
        End If
    End Sub

    ''' <summary>
    ''' Returns False when either combo has no selected item, which can happen while the items are
    ''' being cleared and refilled.
    ''' </summary>
    Private Function checkComboBox() As Boolean

        Dim idx As Integer = ComboBoxSyozoku.SelectedIndex
        If idx < 0 Then
            Return False
        End If

        idx = ComboBoxHaizoku.SelectedIndex
        If idx < 0 Then
            Return False
        End If

        Return True
    End Function

    Private Sub GridSyokuin_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles GridSyokuin.CellFormatting
    End Sub

    ''' <summary>
    ''' Resolves the municipality cell text to a payee row and returns True when the cell is empty
    ''' or at least one row matches. It returns False for a zero or negative number, for text with
    ''' no match, and when the query finds nothing.
    ''' </summary>
    Private Function GetJititai(ByRef rowData As System.Windows.Forms.DataGridViewRow, ByRef value As stSyubetu) As Boolean
        Dim kensakuSyubetuID As Boolean = False
        Dim kensakuSyubetuNm As Boolean = False

        Dim res As Boolean = False
        ' An empty or blank cell counts as valid and leaves value with ID 0 and kensakuCnt 0,
        ' which later saves NULL.
        If rowData.Cells(enumGrid.JuminZei).Value Is Nothing Then
            res = True
        ElseIf rowData.Cells(enumGrid.JuminZei).Value.ToString.Trim = "" Then
            res = True
        Else
            '入力された自治体コードの数値で居るかを判定する
            If IsNumeric(rowData.Cells(enumGrid.JuminZei).Value) Then
                ' A positive number is taken as a code and looked up by exact equality; 0 or a
                ' negative number starts no search, so res stays False.
                If rowData.Cells(enumGrid.JuminZei).Value > 0 Then
                    value.ID = CInt(rowData.Cells(enumGrid.JuminZei).Value)
                    kensakuSyubetuID = True
                End If
            ElseIf rowData.Cells(enumGrid.JuminZei).Value.ToString <> "" Then
                ' Non-numeric text becomes the search key for a name or key search.
                value.kensakuKey = rowData.Cells(enumGrid.JuminZei).Value
                kensakuSyubetuNm = True
            End If

            '数値に変換できる時および文字列の時は検索する
            If kensakuSyubetuID Or kensakuSyubetuNm Then
                If kensakuSyubetuID Then
                    value.ID = CInt(value.ID.ToString)
                Else
                    value.kensakuKey = value.kensakuKey.ToString
                End If

                'SQL文を作成
                Dim rsMaster As Recordset

                Dim sb As New System.Text.StringBuilder()
                sb.AppendLine("SELECT")
                sb.AppendLine("  自治体コード,")
                sb.AppendLine("  市区町村名")
                sb.AppendLine("FROM")
                sb.AppendLine("  M_住民税納付先")
                sb.AppendLine("WHERE")
                If kensakuSyubetuID Then
                    sb.AppendLine("  自治体コード = " & value.ID.ToString)
                Else
                    ' Text matches either the exact city name or any 検索キー that contains it, so
                    ' short text can return several rows.
                    sb.AppendLine("  市区町村名 = '" & Replace(value.kensakuKey.ToString, "'", "''") & "'")
                    sb.AppendLine("  OR 検索キー LIKE '%" & Replace(value.kensakuKey.ToString, "'", "''") & "%'")
                End If

                rsMaster = New Recordset
                ' A keyset cursor is opened here, unlike the other queries, because a forward-only
                ' cursor does not give a usable RecordCount.
                rsMaster.Open(sb.ToString(), ClassDatabase.DB, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, -1)
                Try
                    ' With no match the function leaves with res still False, and the Finally
                    ' closes the recordset.
                    If rsMaster.EOF Then Exit Function
                    ' Moving to the last row and back makes sure RecordCount covers every match
                    ' before it is stored.
                    rsMaster.MoveLast()
                    rsMaster.MoveFirst()
                    value.kensakuCnt = rsMaster.RecordCount
                    If Not rsMaster.EOF Then
                        ' The first matching row supplies the code and name; with several matches
                        ' these are later replaced by the dialog's choice.
                        value.ID = CInt(rsMaster.Fields("自治体コード").Value.ToString)
                        value.Name = rsMaster.Fields("市区町村名").Value.ToString
                        res = True
                    End If
                Finally
                    rsMaster.Close()
                End Try
            End If
        End If
        Return res
    End Function

    Private Sub GridSyokuin_CellValidating(sender As Object, e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles GridSyokuin.CellValidating
        '入力されたデータのチェック
        GridSyokuin.CommitEdit(CType(-1, DataGridViewDataErrorContexts))
        ' CommitEdit first pushes the edited text into the cell value, so GetJititai reads what
        ' the user typed rather than the old value.
        If Not LoadingSyokuin And Not GridSyokuin.CurrentRow Is Nothing Then
            Dim rowData As System.Windows.Forms.DataGridViewRow = GridSyokuin.CurrentRow
            Dim ID As Integer
            Dim Jititai As stSyubetu

            Try
                Select Case e.ColumnIndex
                    Case enumGrid.JuminZei
                        ID = rowData.Cells(enumGrid.SyokuinID).Value
                        Jititai = New stSyubetu
                        ' Cancelling keeps focus in the cell until the text resolves to at least
                        ' one payee or is cleared.
                        If Not GetJititai(rowData, Jititai) Then
                            e.Cancel = True
                        End If

                End Select
            Catch ex As Exception
                ' Any exception during the check, such as a failed conversion, also keeps the user
                ' in the cell.
                e.Cancel = True
            End Try
        End If
    End Sub

    Private Sub GridSyokuin_CellValidated(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridSyokuin.CellValidated
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)
        Dim Jititai As stSyubetu
        ' Runs only after a real edit of the municipality cell; the flag is cleared at once, so
        ' each edit is saved at most once.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = enumGrid.JuminZei AndAlso JuminZeiEdited Then
            JuminZeiEdited = False
            Cursor = Cursors.WaitCursor
            Try
                Dim rowData As System.Windows.Forms.DataGridViewRow = dgv.Rows(e.RowIndex)
                Dim ID As Integer = CInt(rowData.Cells(enumGrid.SyokuinID).Value)
                Try
                    Jititai = New stSyubetu
                    If GetJititai(rowData, Jititai) Then
                        ' One match saves that municipality. Several open the dialog, which saves
                        ' by itself. Zero happens only for an empty cell and saves NULL.
                        If Jititai.kensakuCnt = KENSAKU_KENSU_1 Then
                            '登録/更新処理 
                            ResistJuminzei(ID, Jititai)
                        ElseIf (Jititai.kensakuCnt > KENSAKU_KENSU_0) Then
                            ' The typed text becomes the dialog's initial search word. The method
                            ' returns early because the dialog path writes the cells and saves on
                            ' its own.
                            Me.KensakuGridSyokuinCell(If(GridSyokuin.Item(enumGrid.JuminZei, (e.RowIndex)).Value Is Nothing, "", GridSyokuin.Item(enumGrid.JuminZei, (e.RowIndex)).Value.ToString()), e.ColumnIndex, e.RowIndex, ID)
                            Exit Sub
                        Else
                            '登録/更新処理 
                            ResistJuminzei(ID, Jititai)
                        End If
                    End If

                    ' After a single match the cell shows the canonical name and code, replacing
                    ' the text that was typed.
                    If Jititai.kensakuCnt = KENSAKU_KENSU_1 Then
                        rowData.Cells(enumGrid.JititaiCode).Value = Jititai.ID
                        rowData.Cells(enumGrid.JuminZei).Value = Jititai.Name
                    End If
                Finally
                End Try
            Finally
                Cursor = Cursors.Default
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Writes the municipality for one staff ID: it inserts when Check_M_SyokuinID reports no M_職員
    ''' row yet, and updates otherwise.
    ''' </summary>
    Private Sub ResistJuminzei(ID As Integer, Jititai As stSyubetu)
        Dim cmd As Command
        Dim sb As StringBuilder


        If Not (ClassShare.Check_M_SyokuinID(ID)) Then
            sb = GetInsertSQL(ID, Jititai)
        Else
            sb = GetUpdateSQL(ID, Jititai)
        End If

        cmd = New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        cmd.CommandText = sb.ToString()
        cmd.Execute()

    End Sub

    Private Function GetUpdateSQL(ID As Integer, Jititai As stSyubetu) As StringBuilder

        'SQL作成
        Dim sb As New StringBuilder
        sb.AppendLine("UPDATE M_職員 SET")
        ' For example, Jititai.ID 0 gives "自治体コード = NULL", while 13101 gives "自治体コード = 13101".
        sb.AppendLine("  自治体コード = " & IIf(Jititai.ID = JTITAI_ID_NOT_SET_VALUE, "NULL", Jititai.ID.ToString))
        sb.AppendLine("WHERE")
        sb.AppendLine("  職員ID = " & ID.ToString)

        Return sb
    End Function
    ''' <summary>
    ''' Creates the M_職員 row for an employee who has none yet, using the same NULL rule for an unset
    ''' ID.
    ''' </summary>
    Private Function GetInsertSQL(ID As Integer, Jititai As stSyubetu) As StringBuilder

        'SQL作成
        Dim sb As New StringBuilder
        sb.AppendLine("INSERT INTO M_職員 (")
        sb.AppendLine("  職員ID,")
        sb.AppendLine("  自治体コード")
        sb.AppendLine(") VALUES (")
        sb.AppendLine(ID.ToString & ",")
        sb.AppendLine(IIf(Jititai.ID = JTITAI_ID_NOT_SET_VALUE, "NULL", Jititai.ID.ToString))
        sb.AppendLine(")")

        Return sb
    End Function

    '住民税納付先名　検索ボタン押下時
    Private Sub GridSyokuin_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridSyokuin.CellClick
        ' Only a click on the search button column of a data row opens the dialog; a header click
        ' has RowIndex -1.
        If e.ColumnIndex = enumGrid.KensakuButton And e.RowIndex >= 0 Then   '検索マーク
            Dim dgv As DataGridView = DirectCast(sender, DataGridView)
            Dim ID As Integer
            Dim rowData As System.Windows.Forms.DataGridViewRow = dgv.Rows(e.RowIndex)
            ID = CInt(rowData.Cells(enumGrid.SyokuinID).Value)

            ' The current municipality text is passed as the dialog's starting search word, or an
            ' empty string when the cell is Nothing.
            Me.KensakuGridSyokuinCell(If(GridSyokuin.Item(enumGrid.JuminZei, (e.RowIndex)).Value Is Nothing, "", GridSyokuin.Item(enumGrid.JuminZei, (e.RowIndex)).Value.ToString()), e.ColumnIndex, e.RowIndex, ID)
        End If
    End Sub

    ''' <summary>
    ''' Shows the city search dialog modally and acts on its result. OK copies the chosen code and
    ''' name into the row and saves them. Cancel after an edit clears the row and saves NULL; Cancel
    ''' from the button leaves the row as it was.
    ''' </summary>
    Private Sub KensakuGridSyokuinCell(ByVal searchKnWrd As String, ByVal eColIndexGrdSyokuin As Integer, ByVal eRowIndexGrdSyokuin As Integer, ByVal ID As Integer)
        Dim frm As New FormMas_CitySearch2(searchKnWrd)
        Dim ts As stSyubetu = New stSyubetu

        frm.Owner = Me
        frm.ShowDialog()

        If frm.DialogResult = DialogResult.OK Then
            GridSyokuin.Item(enumGrid.JititaiCode, eRowIndexGrdSyokuin).Value = _parentDataRow.Cells(enumGridFrmKsChld.JititaiCode).Value
            GridSyokuin.Item(enumGrid.JuminZei, eRowIndexGrdSyokuin).Value = _parentDataRow.Cells(enumGridFrmKsChld.JuminZei).Value '選択した納付先

            ' ts is a fresh stSyubetu, so only its ID is set from the chosen row before saving.
            ts.ID = CInt(_parentDataRow.Cells(enumGridFrmKsChld.JititaiCode).Value)
            ResistJuminzei(ID, ts)

            ' Moving the current cell is put off with BeginInvoke until the running grid event has
            ' finished; the row index is checked again because the grid may have been reloaded
            ' meanwhile.
            Me.BeginInvoke(New MethodInvoker(Sub() If eRowIndexGrdSyokuin < GridSyokuin.Rows.Count Then Me.GridSyokuin.CurrentCell = GridSyokuin.Item(enumGrid.JuminZei, eRowIndexGrdSyokuin)))
        End If

        ' The button column is excluded, so cancelling a search started by the button changes
        ' nothing. Cancelling one started by an edit clears the cells and saves ts with ID 0,
        ' which becomes NULL.
        If (enumGrid.KensakuButton <> eColIndexGrdSyokuin AndAlso frm.DialogResult = System.Windows.Forms.DialogResult.Cancel) Then
            GridSyokuin.Item(enumGrid.JititaiCode, eRowIndexGrdSyokuin).Value = ""
            GridSyokuin.Item(enumGrid.JuminZei, eRowIndexGrdSyokuin).Value = ""
            ResistJuminzei(ID, ts)
        End If
        frm.Dispose()
    End Sub
    ''' <summary>メニューバーの絞込ボタンが押されたときのイベントハンドラ</summary>
    Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click

        ' An already open search form is reused and brought to the front instead of opening a
        ' second one.
        Dim slctFrm As System.Windows.Forms.Form = ModuleSearch.FormFindSearch()
        If slctFrm Is Nothing Then
            slctFrm = New FormSyokuin_Search
            slctFrm.MdiParent = Me.MdiParent
            ' The search form gets this window's handle; WndProc below handles the WM_COPYDATA
            ' message that carries the search text.
            DirectCast(slctFrm, FormSyokuin_Search).RecvHandle = Me.Handle
            slctFrm.Show()
        Else
            slctFrm.Activate()
        End If
    End Sub

    Private Sub ButtonClose_Click(sender As Object, e As System.EventArgs) Handles ButtonClose.Click
        Close()
    End Sub

#Region "- Windows メッセージ -"

    ''' <summary>すべてのウィンドウメッセージが通過するウィンドウプロシージャ</summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        Select Case m.Msg

            ' The message's lParam is read as a COPYDATASTRUCT, and its lpData is used as the
            ' employee name prefix.
            Case ModuleSearch.WM_COPYDATA

                Dim st As New ModuleSearch.COPYDATASTRUCT

                Dim objRecv As Object = m.GetLParam(st.GetType())
                st = CType(objRecv, ModuleSearch.COPYDATASTRUCT)
                ' Both combos are reset to "all" with their handlers detached, so the reset does
                ' not trigger two extra reloads before the filtered one.
                RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged

                ComboBoxSyozoku.SelectedIndex = 0
                ComboBoxHaizoku.SelectedIndex = 0

                AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged

                Dim bumon As ModuleComboListBox.ComboItem = DirectCast(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
                Dim Haizoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
                ' The name filter from the search form replaces the affiliation and assignment
                ' filters for this load.
                SetGridSyokuin(bumon, Haizoku, st.lpData)
                GridSyokuin.Focus()

            Case Else

                ' Any other message goes to the base window procedure.
                MyBase.WndProc(m)

        End Select

    End Sub

#End Region
End Class
