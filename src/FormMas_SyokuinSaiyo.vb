' Shows a filterable grid of staff records and lets the user edit one date column per staff
' member, writing each edit straight to the M_職員 table. On load, five combo boxes are filled from
' fixed code arrays and from the LINK_所属マスター and LINK_配属マスター tables, and then SetGridSyokuin runs
' one joined query. Any later change to a combo, or a name prefix sent back from the search window
' as a WM_COPYDATA message, reruns that query with the current filters. Dates are held in the grid
' as YYYYMMDD integers and are turned into display text only in CellFormatting. When the
' SaiyoNengappi column changes, CellParsing, CellValueChanged and SaveSaiyoNengappi run in turn to
' save the new date inside a transaction.
Imports ADODB
Imports System.Text

Public Class FormMas_SyokuinSaiyo
    ''' <summary>
    ''' Pairs an integer code with its display text. The arrays below use it to turn code values
    ''' from the database into grid text, and to supply the combo filter values.
    ''' </summary>
    Private Structure stSyubetu
        Public ID As Integer
        Public Name As String
        Public Sub New(ByVal _id As Integer, ByVal _name As String)
            ID = _id
            Name = _name
        End Sub
    End Structure
    ''' <summary>
    ''' Used only to turn the 給与計算 column into text. It is never offered as a filter.
    ''' </summary>
    Private KyuyoSyubetuArray() As stSyubetu = New stSyubetu() {New stSyubetu(0, "月給"), _
                                                                New stSyubetu(1, "日給"), _
                                                                New stSyubetu(2, "時給"), _
                                                                New stSyubetu(3, "年俸")}
    ''' <summary>
    ''' Feeds both the KinmuSyubetu combo, whose IDs go straight into the WHERE clause, and the grid
    ''' column text for 勤務種別.
    ''' </summary>
    Private KinmuSyubetuArray() As stSyubetu = New stSyubetu() {New stSyubetu(0, "常勤"), _
                                                                New stSyubetu(1, "非常勤"), _
                                                                New stSyubetu(2, "嘱託")}
    Private KinmuKeitaiArray() As stSyubetu = New stSyubetu() {New stSyubetu(0, "主勤"), _
                                                                New stSyubetu(1, "従勤")}
    ''' <summary>
    ''' Feeds the KyuyoKaizen combo only. SetGridSyokuin treats ID 0 as also matching rows where
    ''' M_職員.給与改善 is NULL.
    ''' </summary>
    Private KyuyoKaizenArray() As stSyubetu = New stSyubetu() {New stSyubetu(0, "有"), _
                                                                New stSyubetu(1, "無")}

    Private SELECTION_CELL_COLOR As Color = FocusColor
    ''' <summary>
    ''' True while SetGridSyokuin is adding rows, so that CellValueChanged ignores the cell values
    ''' set during a load instead of saving them to the database.
    ''' </summary>
    Private LoadingSyokuin As Boolean = False

    ''' <summary>
    ''' Column indexes of GridSyokuin. The order must match the grid's column order, because cells
    ''' are addressed by these values cast to integers.
    ''' </summary>
    Private Enum enumGrid
        SyokuinID
        SyozokuName
        HaizokuName
        SyokuinName
        KyuyoKeisan
        KinmuSyubetu
        KinmuKeitai
        NyushokuNengappi
        TaishokuNengappi
        SaiyoNengappi
    End Enum

    ''' <summary>
    ''' Catches the WM_COPYDATA message sent by FormSyokuin_Search, whose RecvHandle is set to this
    ''' form's handle. The text it carries becomes a staff name prefix filter. All other messages go
    ''' to the base WndProc.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_COPYDATA As Integer = &H4A

        Select Case m.Msg
            Case WM_COPYDATA
                ' lpData is read as a String and used as the name prefix further down.
                Dim cds As ModuleSearch.COPYDATASTRUCT = CType(m.GetLParam(GetType(ModuleSearch.COPYDATASTRUCT)), ModuleSearch.COPYDATASTRUCT)
                ' The handlers are detached so that resetting each combo to index 0 does not start
                ' five separate grid reloads; only the single search-driven reload below runs.
                RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
                RemoveHandler ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf ComboBoxKinmuSyubetu_SelectedIndexChanged
                RemoveHandler ComboBoxKinmuKeitai.SelectedIndexChanged, AddressOf ComboBoxKinmuKeitai_SelectedIndexChanged
                RemoveHandler ComboBoxKyuyoKaizen.SelectedIndexChanged, AddressOf ComboBoxKyuyoKaizen_SelectedIndexChanged
                ' Index 0 of every combo is the catch-all entry with data -1, so the name prefix
                ' from the search window is applied with no other filter.
                ComboBoxSyozoku.SelectedIndex = 0
                ComboBoxHaizoku.SelectedIndex = 0
                ComboBoxKinmuSyubetu.SelectedIndex = 0
                ComboBoxKinmuKeitai.SelectedIndex = 0
                ComboBoxKyuyoKaizen.SelectedIndex = 0
                AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
                AddHandler ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf ComboBoxKinmuSyubetu_SelectedIndexChanged
                AddHandler ComboBoxKinmuKeitai.SelectedIndexChanged, AddressOf ComboBoxKinmuKeitai_SelectedIndexChanged
                AddHandler ComboBoxKyuyoKaizen.SelectedIndexChanged, AddressOf ComboBoxKyuyoKaizen_SelectedIndexChanged

                Dim SyozokuItem As ModuleComboListBox.ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
                Dim HaizokuItem As ModuleComboListBox.ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
                Dim KinmuSyubetuItem As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
                Dim KinmuKeitaiItem As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuKeitai.Items(ComboBoxKinmuKeitai.SelectedIndex), ModuleComboListBox.ComboItem)
                Dim KyuyoKaizenItem As ModuleComboListBox.ComboItem = CType(ComboBoxKyuyoKaizen.Items(ComboBoxKyuyoKaizen.SelectedIndex), ModuleComboListBox.ComboItem)
                ' Unlike the combo handlers, which always pass an empty name, this call passes the
                ' received text. Its rows are therefore those whose combined surname and given
                ' name, or whose ﾌﾘｶﾞﾅ, starts with it.
                SetGridSyokuin(SyozokuItem, HaizokuItem, KinmuSyubetuItem, KinmuKeitaiItem, KyuyoKaizenItem, CType(cds.lpData, String))
                GridSyokuin.Focus()
                ' Returning here stops the base WndProc from handling the message a second time.
                Return

        End Select
        MyBase.WndProc(m)
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Prepares the form and then fills the combos and the grid once. The wait cursor is restored
    ''' in Finally even if a database read throws.
    ''' </summary>
    Private Sub FormMas_Syokuin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        ' The size at design time becomes the smallest size allowed, and the form is then enlarged
        ' to the size that ClassShare.MDIChientSize returns.
        Me.MinimumSize = New System.Drawing.Size(Me.Size)
        Me.Size = ClassShare.MDIChientSize(Me)
        ' DoubleBuffered プロパティを True にすることで、描画をスムーズにする
        Dim t As Type = GetType(DataGridView)
        ' DoubleBuffered is a non-public instance property of DataGridView, so it can only be set
        ' through reflection with NonPublic binding flags.
        Dim pi As System.Reflection.PropertyInfo = t.GetProperty( _
            "DoubleBuffered", _
            System.Reflection.BindingFlags.Instance Or _
            System.Reflection.BindingFlags.NonPublic)
        pi.SetValue(GridSyokuin, True, Nothing)
        Try
        Catch ex As Exception
        End Try
        Try
            ' While the combos are being filled, each SetCombo method sets SelectedIndex to 0,
            ' which would otherwise fire the change handlers before the other combos had items.
            RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
            RemoveHandler ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf ComboBoxKinmuSyubetu_SelectedIndexChanged
            RemoveHandler ComboBoxKinmuKeitai.SelectedIndexChanged, AddressOf ComboBoxKinmuKeitai_SelectedIndexChanged
            RemoveHandler ComboBoxKyuyoKaizen.SelectedIndexChanged, AddressOf ComboBoxKyuyoKaizen_SelectedIndexChanged
            SetComboSyozoku()
            SetComboHaizoku()
            SetComboKinmuSyubetu()
            SetComboKinmuKeitai()
            SetComboKyuyoKaizen()
            AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
            AddHandler ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf ComboBoxKinmuSyubetu_SelectedIndexChanged
            AddHandler ComboBoxKinmuKeitai.SelectedIndexChanged, AddressOf ComboBoxKinmuKeitai_SelectedIndexChanged
            AddHandler ComboBoxKyuyoKaizen.SelectedIndexChanged, AddressOf ComboBoxKyuyoKaizen_SelectedIndexChanged

            Dim SyozokuItem As ModuleComboListBox.ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim HaizokuItem As ModuleComboListBox.ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim KinmuSyubetuItem As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim KinmuKeitaiItem As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuKeitai.Items(ComboBoxKinmuKeitai.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim KyuyoKaizenItem As ModuleComboListBox.ComboItem = CType(ComboBoxKyuyoKaizen.Items(ComboBoxKyuyoKaizen.SelectedIndex), ModuleComboListBox.ComboItem)
            ' The single initial load, with every filter at its catch-all entry and an empty name,
            ' so all staff rows are requested.
            SetGridSyokuin(SyozokuItem, HaizokuItem, KinmuSyubetuItem, KinmuKeitaiItem, KyuyoKaizenItem, "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the KyuyoKaizen combo: a catch-all entry first, then one entry per KyuyoKaizenArray
    ''' element with that element's ID as its data. The two SetComboKinmu methods below follow the
    ''' same pattern with their own arrays.
    ''' </summary>
    Private Sub SetComboKyuyoKaizen()
        Me.Cursor = Cursors.WaitCursor
        ' Painting is suspended while the items are replaced and is resumed in Finally, so the
        ' control never stays frozen after an exception.
        SetRedraw(ComboBoxKyuyoKaizen.Handle, 0)
        Try
            ComboBoxKyuyoKaizen.Items.Clear()
            ' Data -1 is the catch-all value: SetGridSyokuin adds a condition only when Data is 0
            ' or more.
            ComboBoxKyuyoKaizen.Items.Add(New ModuleComboListBox.ComboItem("すべての給与改善", -1, ""))
            For idx As Integer = 0 To KyuyoKaizenArray.Length - 1
                ComboBoxKyuyoKaizen.Items.Add(New ModuleComboListBox.ComboItem(KyuyoKaizenArray(idx).Name, KyuyoKaizenArray(idx).ID, ""))
            Next
            ComboBoxKyuyoKaizen.SelectedIndex = 0
        Finally
            SetRedraw(ComboBoxKyuyoKaizen.Handle, 1)
            ComboBoxKyuyoKaizen.Refresh()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub SetComboKinmuSyubetu()
        Me.Cursor = Cursors.WaitCursor
        SetRedraw(ComboBoxKinmuSyubetu.Handle, 0)
        Try
            ComboBoxKinmuSyubetu.Items.Clear()
            ComboBoxKinmuSyubetu.Items.Add(New ModuleComboListBox.ComboItem("すべての勤務種別", -1, ""))
            For idx As Integer = 0 To KinmuSyubetuArray.Length - 1
                ComboBoxKinmuSyubetu.Items.Add(New ModuleComboListBox.ComboItem(KinmuSyubetuArray(idx).Name, KinmuSyubetuArray(idx).ID, ""))
            Next
            ComboBoxKinmuSyubetu.SelectedIndex = 0
        Finally
            SetRedraw(ComboBoxKinmuSyubetu.Handle, 1)
            ComboBoxKinmuSyubetu.Refresh()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub SetComboKinmuKeitai()
        Me.Cursor = Cursors.WaitCursor
        SetRedraw(ComboBoxKinmuKeitai.Handle, 0)
        Try
            ComboBoxKinmuKeitai.Items.Clear()
            ComboBoxKinmuKeitai.Items.Add(New ModuleComboListBox.ComboItem("すべての勤務形態", -1, ""))
            For idx As Integer = 0 To KinmuKeitaiArray.Length - 1
                ComboBoxKinmuKeitai.Items.Add(New ModuleComboListBox.ComboItem(KinmuKeitaiArray(idx).Name, KinmuKeitaiArray(idx).ID, ""))
            Next
            ComboBoxKinmuKeitai.SelectedIndex = 0
        Finally
            SetRedraw(ComboBoxKinmuKeitai.Handle, 1)
            ComboBoxKinmuKeitai.Refresh()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fills the Syozoku combo from LINK_所属マスター in 所属ID order, after a catch-all entry.
    ''' SetComboHaizoku does the same for LINK_配属マスター.
    ''' </summary>
    Private Sub SetComboSyozoku()
        Me.Cursor = Cursors.WaitCursor
        SetRedraw(ComboBoxSyozoku.Handle, 0)
        Try
            ComboBoxSyozoku.Items.Clear()
            ComboBoxSyozoku.Items.Add(New ModuleComboListBox.ComboItem("すべての所属", -1, ""))
            Dim MyRecordset As ADODB.Recordset
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("SELECT")
            sb.AppendLine("  *")
            sb.AppendLine("FROM")
            sb.AppendLine("  LINK_所属マスター")
            sb.AppendLine("ORDER BY")
            sb.AppendLine("  所属ID")
            MyRecordset = New ADODB.Recordset
            ' A static, read-only cursor on the shared ClassDatabase.DB connection; rows are only
            ' read here.
            MyRecordset.Open(sb.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
            Try
                Do Until MyRecordset.EOF
                    ' The text shown is 所属名, and SetGridSyokuin filters on that text, not on 所属ID.
                    ' The ID is kept only as item data, where any value of 0 or more turns the
                    ' filter on.
                    ComboBoxSyozoku.Items.Add(New ModuleComboListBox.ComboItem(MyRecordset.Fields("所属名").Value.ToString, CInt(MyRecordset.Fields("所属ID").Value), ""))
                    MyRecordset.MoveNext()
                Loop
            Finally
                ' The recordset is closed in an inner Finally, so it is released even if a field
                ' read fails partway through the loop.
                MyRecordset.Close()
            End Try
            ' 最大数を設定
            If ComboBoxSyozoku.Items.Count > 0 Then
                ComboBoxSyozoku.SelectedIndex = 0
                ' The catch-all entry makes the count at least one here. The drop-down shows up to
                ' 100 items; for example, 12 departments plus the catch-all gives 13.
                ComboBoxSyozoku.MaxDropDownItems = Math.Min(ComboBoxSyozoku.Items.Count, 100)
            End If
        Finally
            SetRedraw(ComboBoxSyozoku.Handle, 1)
            ComboBoxSyozoku.Refresh()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as SetComboSyozoku, but reads LINK_配属マスター ordered by 配属ID and shows 配属名.
    ''' </summary>
    Private Sub SetComboHaizoku()
        Me.Cursor = Cursors.WaitCursor
        SetRedraw(ComboBoxHaizoku.Handle, 0)
        Try
            ComboBoxHaizoku.Items.Clear()
            ComboBoxHaizoku.Items.Add(New ModuleComboListBox.ComboItem("すべての配属", -1, ""))
            Dim MyRecordset As ADODB.Recordset
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("SELECT")
            sb.AppendLine("  *")
            sb.AppendLine("FROM")
            sb.AppendLine("  LINK_配属マスター")
            sb.AppendLine("ORDER BY")
            sb.AppendLine("  配属ID")
            MyRecordset = New ADODB.Recordset
            MyRecordset.Open(sb.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
            Try
                Do Until MyRecordset.EOF
                    ComboBoxHaizoku.Items.Add(New ModuleComboListBox.ComboItem(MyRecordset.Fields("配属名").Value.ToString, CInt(MyRecordset.Fields("配属ID").Value), ""))
                    MyRecordset.MoveNext()
                Loop
            Finally
                MyRecordset.Close()
            End Try
            ' 最大数を設定
            If ComboBoxHaizoku.Items.Count > 0 Then
                ComboBoxHaizoku.SelectedIndex = 0
                ComboBoxHaizoku.MaxDropDownItems = Math.Min(ComboBoxHaizoku.Items.Count, 100)
            End If
        Finally
            SetRedraw(ComboBoxHaizoku.Handle, 1)
            ComboBoxHaizoku.Refresh()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Clears and refills GridSyokuin from one joined query, built from the five filter items and
    ''' an optional name prefix, then updates the count label and puts the current cell on the first
    ''' row's SaiyoNengappi column. Painting is suspended and LoadingSyokuin is raised for the whole
    ''' load.
    ''' </summary>
    Private Sub SetGridSyokuin(ByRef Bumon As ModuleComboListBox.ComboItem, ByRef Haizoku As ModuleComboListBox.ComboItem, ByRef KinmuSyubetu As ModuleComboListBox.ComboItem, _
                                ByRef KinmuKeitai As ModuleComboListBox.ComboItem, ByRef KyuyoKaizen As ModuleComboListBox.ComboItem, Optional ByVal SyokuinName As String = "")
        Dim count As Integer = 0
        Me.Cursor = Cursors.WaitCursor
        SetRedraw(GridSyokuin.Handle, 0)
        LoadingSyokuin = True
        ' SelectionChanged is detached during the load so it cannot move the current cell while
        ' rows are added. RowValidated is detached alongside it. Both are reattached in the
        ' Finally block.
        RemoveHandler GridSyokuin.SelectionChanged, AddressOf GridSyokuin_SelectionChanged
        RemoveHandler GridSyokuin.RowValidated, AddressOf GridSyokuin_RowValidated
        Try
            ' Rows are cleared before the query runs, so if the query fails the grid is left
            ' empty.
            GridSyokuin.Rows.Clear()
            Dim MyRecordset As ADODB.Recordset
            Dim sb As System.Text.StringBuilder
            ' Joken holds WHERE fragments and JokenParams holds the values for their ?
            ' placeholders. Values must be appended in the same order as their placeholders appear
            ' in the joined text, because ADO binds them by position.
            Dim Joken As New System.Collections.ArrayList
            Dim JokenParams As New System.Collections.ArrayList
            ' Department and assignment filters compare against the combo text, which is passed as
            ' a parameter. For example, choosing a department shown as "X" adds "LINK_職員マスター.所属名 =
            ' ?" and the value "X".
            If Bumon.Data >= 0 Then
                Joken.Add("LINK_職員マスター.所属名 = ?")
                JokenParams.Add(Bumon.Text)
            End If
            If Haizoku.Data >= 0 Then
                Joken.Add("LINK_職員マスター.配属名 = ?")
                JokenParams.Add(Haizoku.Text)
            End If
            If KinmuSyubetu.Data >= 0 Then
                ' Work-type codes are integers from the fixed arrays, so they are written into the
                ' SQL text directly rather than passed as parameters.
                Joken.Add("LINK_職員マスター.勤務種別 = " & KinmuSyubetu.Data.ToString)
            End If
            If KinmuKeitai.Data >= 0 Then
                Joken.Add("LINK_職員マスター.勤務形態 = " & KinmuKeitai.Data.ToString)
            End If
            If SyokuinName <> "" Then
                ' A single fragment holds two placeholders, one for the combined surname and given
                ' name and one for ﾌﾘｶﾞﾅ. That is why the same prefix plus "%" is added twice.
                Dim Joken_syokuin_name As String = "(LINK_職員マスター.名字 + LINK_職員マスター.名前 LIKE ? OR LINK_職員マスター.ﾌﾘｶﾞﾅ LIKE ?)"
                Joken.Add(Joken_syokuin_name)
                JokenParams.Add(SyokuinName & "%")
                JokenParams.Add(SyokuinName & "%")
            End If
            ' For code 0 the condition also accepts NULL. That covers staff who have no M_職員 row
            ' yet, because M_職員 is LEFT JOINed and its columns are NULL for them.
            If KyuyoKaizen.Data >= 0 Then
                If KyuyoKaizen.Data = 0 Then
                    Joken.Add("(M_職員.給与改善 IS NULL OR M_職員.給与改善 = " & KyuyoKaizen.Data.ToString & ")")
                Else
                    Joken.Add("M_職員.給与改善 = " & KyuyoKaizen.Data.ToString)
                End If
            End If
            sb = New System.Text.StringBuilder
            sb.AppendLine("SELECT")
            sb.AppendLine("  LINK_職員マスター.*,")
            sb.AppendLine("  LINK_計算区分.給与計算,")
            sb.AppendLine("  M_職員.*")
            sb.AppendLine("FROM")
            ' Every join is a LEFT JOIN, so each LINK_職員マスター row appears even when it has no M_職員,
            ' 計算区分, department or assignment match. The last two joins exist only to supply the ID
            ' columns used for sorting.
            sb.AppendLine("  (((LINK_職員マスター LEFT JOIN M_職員 ON LINK_職員マスター.職員ID = M_職員.職員ID)")
            sb.AppendLine("  LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
            sb.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
            sb.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名")
            ' The fragments are joined with AND. For example, department "X" plus work-type code 1
            ' gives "WHERE" / "LINK_職員マスター.所属名 = ?" / "AND LINK_職員マスター.勤務種別 = 1" with one
            ' parameter.
            If Joken.Count > 0 Then
                sb.AppendLine("WHERE")
                For idx As Integer = 0 To Joken.Count - 1
                    If idx > 0 Then
                        sb.AppendLine("AND " & CStr(Joken(idx)))
                    Else
                        sb.AppendLine(CStr(Joken(idx)))
                    End If
                Next
            End If
            ' Rows sort by department ID, then assignment ID, then ﾌﾘｶﾞﾅ.
            sb.AppendLine("ORDER BY")
            sb.AppendLine("  LINK_所属マスター.所属ID,")
            sb.AppendLine("  LINK_配属マスター.配属ID,")
            sb.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")
            Dim Cmd As New ADODB.Command
            Cmd.ActiveConnection = ClassDatabase.DB
            Cmd.CommandText = sb.ToString
            For Each JokenParam As Object In JokenParams
                ' Each parameter is an input adVarWChar sized to its text length. Math.Max keeps
                ' the size at 1 or more when the text is empty.
                Cmd.Parameters.Append(Cmd.CreateParameter("", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, Len(JokenParam)), JokenParam))
            Next
            MyRecordset = New ADODB.Recordset
            ' A forward-only, read-only cursor is enough, because the rows are read once from
            ' start to end.
            MyRecordset.Open(Cmd, , CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            Try
                Do Until MyRecordset.EOF
                    ' A failure while building one row is written to the console and that row is
                    ' skipped; the rest of the load goes on.
                    Try
                        Dim NewDataGridViewRow As New System.Windows.Forms.DataGridViewRow
                        NewDataGridViewRow.CreateCells(GridSyokuin)
                        ' The ID column is read with its table name, because M_職員.* also returns a
                        ' 職員ID column.
                        NewDataGridViewRow.Cells(enumGrid.SyokuinID).Value = MyRecordset.Fields("LINK_職員マスター.職員ID").Value.ToString
                        NewDataGridViewRow.Cells(enumGrid.SyozokuName).Value = MyRecordset.Fields("所属名").Value.ToString
                        NewDataGridViewRow.Cells(enumGrid.HaizokuName).Value = MyRecordset.Fields("配属名").Value.ToString
                        NewDataGridViewRow.Cells(enumGrid.SyokuinName).Value = MyRecordset.Fields("名字").Value.ToString & " " & _
                                                                                MyRecordset.Fields("名前").Value.ToString
                        ' Code columns are turned into text through the arrays. A NULL or unknown
                        ' code gives an empty string.
                        NewDataGridViewRow.Cells(enumGrid.KyuyoKeisan).Value = GetSyubetuName(KyuyoSyubetuArray, MyRecordset.Fields("給与計算").Value())
                        NewDataGridViewRow.Cells(enumGrid.KinmuSyubetu).Value = GetSyubetuName(KinmuSyubetuArray, MyRecordset.Fields("勤務種別").Value())
                        NewDataGridViewRow.Cells(enumGrid.KinmuKeitai).Value = GetSyubetuName(KinmuKeitaiArray, MyRecordset.Fields("勤務形態").Value())
                        If IsDate(MyRecordset.Fields("入職年月日").Value) = True Then
                            Dim InpuDate As Date = CDate(MyRecordset.Fields("入職年月日").Value)
                            ' Dates are stored as YYYYMMDD integers; for example, 15 April 2023
                            ' gives 2023*10000 + 4*100 + 15 = 20230415. CellFormatting turns these
                            ' into display text, and CellValueChanged reads them back in the same
                            ' form.
                            NewDataGridViewRow.Cells(enumGrid.NyushokuNengappi).Value = InpuDate.Year * 10000 + _
                                                                                        InpuDate.Month * 100 + _
                                                                                        InpuDate.Day
                        Else
                            ' A missing or non-date value is stored as 0, which CellFormatting
                            ' shows as a blank cell.
                            NewDataGridViewRow.Cells(enumGrid.NyushokuNengappi).Value = 0
                        End If
                        If IsDate(MyRecordset.Fields("退職年月日").Value) = True Then
                            Dim TaishokuDate As Date = CDate(MyRecordset.Fields("退職年月日").Value)
                            NewDataGridViewRow.Cells(enumGrid.TaishokuNengappi).Value = TaishokuDate.Year * 10000 + _
                                                                                        TaishokuDate.Month * 100 + _
                                                                                        TaishokuDate.Day
                        Else
                            NewDataGridViewRow.Cells(enumGrid.TaishokuNengappi).Value = 0
                        End If
                        If IsDate(MyRecordset.Fields("採用年月日").Value) = True Then
                            Dim SaiyoDate As Date = CDate(MyRecordset.Fields("採用年月日").Value)
                            NewDataGridViewRow.Cells(enumGrid.SaiyoNengappi).Value = SaiyoDate.Year * 10000 + _
                                                                                        SaiyoDate.Month * 100 + _
                                                                                        SaiyoDate.Day
                        Else
                            NewDataGridViewRow.Cells(enumGrid.SaiyoNengappi).Value = 0
                        End If
                        GridSyokuin.Rows.Add(NewDataGridViewRow)
                    Catch ex As Exception
                        Console.Write(ex.Message)
                    End Try
                    ' The count goes up for every record read, including one whose row was skipped
                    ' by the catch above.
                    count += 1
                    MyRecordset.MoveNext()
                Loop
            Finally
                MyRecordset.Close()
            End Try
            If GridSyokuin.Rows.Count > 1 Then
                GridSyokuin.Rows(0).Selected = True
            End If
        Finally
            ' Everything suspended or detached at the start is restored here, whether the load
            ' succeeded or not.
            LoadingSyokuin = False
            SetRedraw(GridSyokuin.Handle, 1)
            GridSyokuin.Refresh()
            Me.Cursor = Cursors.Default
            AddHandler GridSyokuin.SelectionChanged, AddressOf GridSyokuin_SelectionChanged
            AddHandler GridSyokuin.RowValidated, AddressOf GridSyokuin_RowValidated
        End Try
        ' The count is padded to three characters, so 7 is shown as "  7" between the label's
        ' brackets.
        Me.LabelCount.Text = "表示人数（" & count.ToString.PadLeft(3) & "人）"
        If GridSyokuin.Rows.Count > 0 Then
            ' This runs after SelectionChanged has been reattached, and it leaves the editable
            ' date column of the first row as the current cell.
            GridSyokuin.CurrentCell = GridSyokuin.Item(CInt(enumGrid.SaiyoNengappi), 0)
        End If
    End Sub

    ''' <summary>
    ''' Returns False if any of the five combos has no selection. The change handlers call it first
    ''' because they index Items with SelectedIndex, which would fail at -1.
    ''' </summary>
    Private Function checkComboBox() As Boolean
        If ComboBoxSyozoku.SelectedIndex < 0 Then
            Return False
        End If
        If ComboBoxHaizoku.SelectedIndex < 0 Then
            Return False
        End If
        If ComboBoxKinmuSyubetu.SelectedIndex < 0 Then
            Return False
        End If
        If ComboBoxKinmuKeitai.SelectedIndex < 0 Then
            Return False
        End If
        If ComboBoxKyuyoKaizen.SelectedIndex < 0 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' This handler and the four below it all do the same thing: when any filter changes, they
    ''' rebuild the grid from all five current selections and clear any name prefix.
    ''' </summary>
    Private Sub ComboBoxSyozoku_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxSyozoku.SelectedIndexChanged
        If Not checkComboBox() Then Return
        Dim SyozokuItem As ModuleComboListBox.ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim HaizokuItem As ModuleComboListBox.ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim KinmuSyubetuItem As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim KinmuKeitaiItem As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuKeitai.Items(ComboBoxKinmuKeitai.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim KyuyoKaizenItem As ModuleComboListBox.ComboItem = CType(ComboBoxKyuyoKaizen.Items(ComboBoxKyuyoKaizen.SelectedIndex), ModuleComboListBox.ComboItem)
        SetGridSyokuin(SyozokuItem, HaizokuItem, KinmuSyubetuItem, KinmuKeitaiItem, KyuyoKaizenItem, "")
    End Sub

    Private Sub ComboBoxHaizoku_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxHaizoku.SelectedIndexChanged
        If Not checkComboBox() Then Return
        Dim SyozokuItem As ModuleComboListBox.ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim HaizokuItem As ModuleComboListBox.ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim KinmuSyubetuItem As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim KinmuKeitaiItem As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuKeitai.Items(ComboBoxKinmuKeitai.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim KyuyoKaizenItem As ModuleComboListBox.ComboItem = CType(ComboBoxKyuyoKaizen.Items(ComboBoxKyuyoKaizen.SelectedIndex), ModuleComboListBox.ComboItem)
        SetGridSyokuin(SyozokuItem, HaizokuItem, KinmuSyubetuItem, KinmuKeitaiItem, KyuyoKaizenItem, "")
    End Sub

    Private Sub ComboBoxKinmuSyubetu_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxKinmuSyubetu.SelectedIndexChanged
        If Not checkComboBox() Then Return
        Dim SyozokuItem As ModuleComboListBox.ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim HaizokuItem As ModuleComboListBox.ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim KinmuSyubetuItem As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim KinmuKeitaiItem As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuKeitai.Items(ComboBoxKinmuKeitai.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim KyuyoKaizenItem As ModuleComboListBox.ComboItem = CType(ComboBoxKyuyoKaizen.Items(ComboBoxKyuyoKaizen.SelectedIndex), ModuleComboListBox.ComboItem)
        SetGridSyokuin(SyozokuItem, HaizokuItem, KinmuSyubetuItem, KinmuKeitaiItem, KyuyoKaizenItem, "")
    End Sub

    Private Sub ComboBoxKinmuKeitai_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxKinmuKeitai.SelectedIndexChanged
        If Not checkComboBox() Then Return
        Dim SyozokuItem As ModuleComboListBox.ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim HaizokuItem As ModuleComboListBox.ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim KinmuSyubetuItem As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim KinmuKeitaiItem As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuKeitai.Items(ComboBoxKinmuKeitai.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim KyuyoKaizenItem As ModuleComboListBox.ComboItem = CType(ComboBoxKyuyoKaizen.Items(ComboBoxKyuyoKaizen.SelectedIndex), ModuleComboListBox.ComboItem)
        SetGridSyokuin(SyozokuItem, HaizokuItem, KinmuSyubetuItem, KinmuKeitaiItem, KyuyoKaizenItem, "")
    End Sub

    Private Sub ComboBoxKyuyoKaizen_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxKyuyoKaizen.SelectedIndexChanged
        If Not checkComboBox() Then Return
        Dim SyozokuItem As ModuleComboListBox.ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim HaizokuItem As ModuleComboListBox.ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim KinmuSyubetuItem As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim KinmuKeitaiItem As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuKeitai.Items(ComboBoxKinmuKeitai.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim KyuyoKaizenItem As ModuleComboListBox.ComboItem = CType(ComboBoxKyuyoKaizen.Items(ComboBoxKyuyoKaizen.SelectedIndex), ModuleComboListBox.ComboItem)
        SetGridSyokuin(SyozokuItem, HaizokuItem, KinmuSyubetuItem, KinmuKeitaiItem, KyuyoKaizenItem, "")
    End Sub

    ''' <summary>
    ''' Writes the hire date for one staff member to M_職員. ClassShare.Check_M_SyokuinID chooses
    ''' between an INSERT for a new row and an UPDATE of the existing one. The staff ID is an
    ''' integer and is placed directly into the SQL text. The caller provides the transaction.
    ''' </summary>
    Private Sub SaveSaiyoNengappi(ByVal SyokuinID As Integer, ByVal SaiyoDate As Date)
        Dim Cmd As New ADODB.Command
        Cmd.ActiveConnection = ClassDatabase.DB
        Dim sb As New System.Text.StringBuilder
        If ClassShare.Check_M_SyokuinID(SyokuinID) = False Then
            'INSERT
            sb.AppendLine("INSERT INTO M_職員 (")
            sb.AppendLine("  職員ID,")
            sb.AppendLine("  採用年月日")
            sb.AppendLine(") VALUES (")
            sb.AppendLine(SyokuinID.ToString & ",")
            sb.AppendLine("  @採用年月日")
            sb.AppendLine(")")
            Cmd.CommandText = sb.ToString
        Else
            'UPDATE
            sb.AppendLine("UPDATE M_職員 SET")
            sb.AppendLine("  採用年月日 = @採用年月日")
            sb.AppendLine("WHERE")
            sb.AppendLine("  職員ID = " & SyokuinID.ToString)
            Cmd.CommandText = sb.ToString
        End If
        Cmd.CreateParameter("@採用年月日", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput)
        Cmd.Parameters.Item("@採用年月日").Value = SaiyoDate
        Cmd.Execute()
    End Sub

#Region "グリッド関連"
    ''' <summary>
    ''' Shows the three date columns, which hold YYYYMMDD integers, as converted text, and gives the
    ''' current cell the selection colours.
    ''' </summary>
    Private Sub GridSyokuin_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles GridSyokuin.CellFormatting
        Dim dgv As DataGridView = CType(sender, DataGridView)
        Select Case e.ColumnIndex
            Case enumGrid.NyushokuNengappi, enumGrid.TaishokuNengappi, enumGrid.SaiyoNengappi
                If IsNumeric(e.Value) = True Then
                    If CInt(e.Value) <> 0 Then
                        ' The converted value's yymmdd is split into three parts, each padded to
                        ' two characters. For example, 50415 gives 5, 4 and 15, so after Kigou the
                        ' text is " 5. 4.15". If Code is 0 or less, the raw integer is shown
                        ' unchanged.
                        Dim tmpWareki As stReturnWareki = SeirekiToWarekiStructure(CInt(e.Value))
                        If tmpWareki.Code > 0 Then
                            e.Value = tmpWareki.Kigou & _
                                    CInt(tmpWareki.yymmdd / 10000).ToString.PadLeft(2) & "." & _
                                    (CInt(tmpWareki.yymmdd / 100) Mod 100).ToString.PadLeft(2) & "." & _
                                    (tmpWareki.yymmdd Mod 100).ToString.PadLeft(2)
                        End If
                    Else
                        ' Zero is the "no date" value set in SetGridSyokuin and is shown as a
                        ' blank cell.
                        e.Value = ""
                    End If
                Else
                    ' Any value that is not numeric, such as text that CellParsing did not
                    ' convert, is shown with the error background colour.
                    e.CellStyle.BackColor = CellErrorColor
                End If

        End Select
        ' 現在のセルの色設定
        If e.ColumnIndex = dgv.CurrentCell.ColumnIndex AndAlso e.RowIndex = dgv.CurrentCell.RowIndex Then
            ' The current cell is painted with the selection colours of its column even when it is
            ' not selected, so the position of the cursor is always visible.
            e.CellStyle.BackColor = dgv.Columns(e.ColumnIndex).DefaultCellStyle.SelectionBackColor
            e.CellStyle.ForeColor = dgv.Columns(e.ColumnIndex).DefaultCellStyle.SelectionForeColor
        End If
    End Sub

    Private Sub GridSyokuin_RowValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridSyokuin.RowValidated

    End Sub

    ''' <summary>
    ''' Returns the Name of the first array entry whose ID equals the value. It returns "" for a
    ''' missing array, Nothing, DBNull or a code with no match. For example, a 給与計算 value of 2 gives
    ''' the entry with ID 2 in KyuyoSyubetuArray.
    ''' </summary>
    Private Function GetSyubetuName(ByVal arrayValue() As stSyubetu, ByVal value As Object) As String
        GetSyubetuName = ""
        If arrayValue IsNot Nothing AndAlso value IsNot Nothing AndAlso Not IsDBNull(value) Then
            For idx As Integer = 0 To arrayValue.Length - 1
                If arrayValue(idx).ID = CInt(value) Then
                    GetSyubetuName = arrayValue(idx).Name
                    Exit For
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' The IME is turned off when entering the date column, where digits are typed as YYYYMMDD.
    ''' </summary>
    Private Sub GridSyokuin_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridSyokuin.CellEnter
        Dim dgv As DataGridView = CType(sender, DataGridView)
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Select Case e.ColumnIndex
                Case enumGrid.SaiyoNengappi 'YYYYMMDD
                    dgv.ImeMode = Windows.Forms.ImeMode.Disable
            End Select
        End If
    End Sub

    Private Sub GridSyokuin_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridSyokuin.CellLeave
        Dim dgv As DataGridView = CType(sender, DataGridView)
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
        End If
    End Sub

    ''' <summary>
    ''' Keeps the current cell in the SaiyoNengappi column: choosing any other cell moves focus to
    ''' the date cell of the same row.
    ''' </summary>
    Private Sub GridSyokuin_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridSyokuin.SelectionChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)
        If dgv.CurrentCell IsNot Nothing Then
            If dgv.CurrentCell.RowIndex >= 0 AndAlso dgv.CurrentCell.ColumnIndex >= 0 Then
                If dgv.CurrentCell.ColumnIndex <> enumGrid.SaiyoNengappi Then
                    ' Setting CurrentCell raises SelectionChanged again, but by then the column
                    ' already matches, so the handler makes no further change.
                    dgv.CurrentCell = dgv.Item(enumGrid.SaiyoNengappi, dgv.CurrentRow.Index)
                End If
            End If
        End If
    End Sub

    Private Sub FormMas_Syokuin_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        GridSyokuin.Focus()
    End Sub

    ''' <summary>
    ''' Only date cells get the DataGridViewDate_KeyPress filter on their text box editor.
    ''' </summary>
    Private Sub GridSyokuin_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles GridSyokuin.EditingControlShowing
        Dim dgv As DataGridView = CType(sender, DataGridView)
        If TypeOf (e.Control) Is DataGridViewTextBoxEditingControl Then
            Dim DataGridTextBoxControl As DataGridViewTextBoxEditingControl = CType(e.Control, DataGridViewTextBoxEditingControl)
            ' The grid reuses the same editing control across cells, so the handler is always
            ' removed first. This stops it from building up and stops it from applying to other
            ' columns.
            RemoveHandler DataGridTextBoxControl.KeyPress, AddressOf DataGridViewDate_KeyPress
            Select Case dgv.CurrentCell.ColumnIndex
                Case enumGrid.SaiyoNengappi
                    AddHandler DataGridTextBoxControl.KeyPress, AddressOf DataGridViewDate_KeyPress
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Saves an edited hire date. For the SaiyoNengappi column it rebuilds a date from the YYYYMMDD
    ''' integer and saves it through SaveSaiyoNengappi inside a transaction on ClassDatabase.DB.
    ''' </summary>
    Private Sub GridSyokuin_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridSyokuin.CellValueChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' -1 cast to DataGridViewDataErrorContexts sets every flag of the error context, and the
        ' edit is committed before the value is read.
        Me.GridSyokuin.CommitEdit(CType(-1, DataGridViewDataErrorContexts))
        ' During a grid load, cell values are set from the database and must not be written back.
        If LoadingSyokuin = True Then Return
        If GridSyokuin.CurrentRow Is Nothing = True Then Return
        Dim NewDataGridViewRow As System.Windows.Forms.DataGridViewRow = GridSyokuin.CurrentRow
        ' The transaction begins for every column, and it is committed even when no save was
        ' needed.
        ClassDatabase.DB.BeginTrans()
        Try
            Select Case e.ColumnIndex
                Case enumGrid.SaiyoNengappi
                    Dim SyokuinID As Integer = CInt(dgv.Item(enumGrid.SyokuinID, e.RowIndex).Value)
                    ' A value that is not numeric counts as 0, which gives "0/0/0". That fails
                    ' IsDate, so nothing is saved.
                    Dim SaiyoNengappi As Integer = If(IsNumeric(NewDataGridViewRow.Cells(e.ColumnIndex).Value) = True, CInt(NewDataGridViewRow.Cells(e.ColumnIndex).Value), 0)
                    ' The integer is split into year, month and day and checked as a date first;
                    ' for example, 20230415 becomes "2023/4/15". A value such as 20230231 fails
                    ' here, and the database is left unchanged.
                    If IsDate(CInt(SaiyoNengappi / 10000).ToString & "/" & _
                                (CInt(SaiyoNengappi / 100) Mod 100).ToString & "/" & _
                                (SaiyoNengappi Mod 100).ToString) Then
                        Dim SaiyoDate As Date = Date.Parse(CInt(SaiyoNengappi / 10000).ToString & "/" & (CInt(SaiyoNengappi / 100) Mod 100).ToString & "/" & (SaiyoNengappi Mod 100).ToString)
                        SaveSaiyoNengappi(SyokuinID, SaiyoDate)
                    End If
                Case Else
            End Select
            ClassDatabase.DB.CommitTrans()
        Catch ex As Exception
            ' On failure the save is rolled back, the staff member's name is shown with the error,
            ' and the cell is cleared.
            ClassDatabase.DB.RollbackTrans()
            MessageBox.Show(Me, NewDataGridViewRow.Cells(enumGrid.SyokuinName).Value.ToString & "さんの登録に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Clearing the cell raises this handler again. The empty value becomes 0, which fails
            ' the date check, so no second save is attempted.
            GridSyokuin.CurrentCell.Value = ""
        End Try
    End Sub

    ''' <summary>
    ''' Turns the text typed in the date column into a YYYYMMDD string using
    ''' ModuleDateTime.InputDateToInteger. When the result is 0 or less, or the text is empty,
    ''' ParsingApplied stays False and the grid's default parsing handles the text.
    ''' </summary>
    Private Sub GridSyokuin_CellParsing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellParsingEventArgs) Handles GridSyokuin.CellParsing
        Dim value As Integer
        Select Case e.ColumnIndex
            Case enumGrid.SaiyoNengappi
                If e.Value.ToString <> "" Then
                    value = ModuleDateTime.InputDateToInteger(e.Value.ToString)
                    If value > 0 Then
                        e.Value = value.ToString
                        e.ParsingApplied = True
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Opens the staff search window, or brings it to the front if ModuleSearch.FormFindSearch
    ''' finds one already open.
    ''' </summary>
    Private Sub ButtonSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        Dim FindForm As Form = ModuleSearch.FormFindSearch()
        If FindForm Is Nothing Then
            FindForm = New FormSyokuin_Search()
            FindForm.MdiParent = Me.MdiParent
            ' RecvHandle gives the search window this form's handle, so its result comes back as
            ' WM_COPYDATA to WndProc, which reloads the grid with that name prefix.
            CType(FindForm, FormSyokuin_Search).RecvHandle = Me.Handle
            FindForm.Show()
        Else
            FindForm.Activate()
        End If
    End Sub
#End Region

End Class
