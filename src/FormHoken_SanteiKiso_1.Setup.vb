' Sets up and refreshes the insurance calculation form: Load sizes the form, builds the grid
' headers, loads the list and lookup values, and fills the grid through SetGridSanteiKiso with an
' empty fourth argument. WndProc accepts WM_COPYDATA from another window, resets the three filter
' combos, and reloads the grid with the received lpData instead. MinMonth must be set before Load,
' because taisyokuDate and the month headers are derived from it. SanteiMonth and taisyokuDate are
' form-level values set in Load and read later by GetTaisyouNinzu.
Imports System.Text
Partial Public Class FormHoken_SanteiKiso_1
    Inherits System.Windows.Forms.Form

#Region "変数"
    ''' <summary>
    ''' Shared, so a single slot is kept across every instance of this form.
    ''' </summary>
    Private Shared FormSearch As FormSyokuin_Search = Nothing
#End Region

    '''------------------------------------------------------------------------------------
    ''' <summary>
    '''     ウィンドウ プロシージャ（Windows フックを受け取る）</summary>
    ''' <param name="m">
    '''     Windows メッセージ</param>
    ''' <remarks>
    ''' </remarks>
    '''------------------------------------------------------------------------------------
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Select Case m.Msg
            ' &H4A is WM_COPYDATA; its LParam points to a COPYDATASTRUCT sent by the other window.
            Case &H4A
                Dim data As New ModuleSearch.COPYDATASTRUCT
                ' GetLParam marshals the structure that LParam points to into a managed
                ' COPYDATASTRUCT value.
                Dim buf As ModuleSearch.COPYDATASTRUCT = m.GetLParam(data.GetType())
                data = buf


                ' Handlers are detached so that forcing SelectedIndex below does not run the
                ' change handlers; they are reattached right after.
                RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
                RemoveHandler ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf ComboBoxKinmuSyubetu_SelectedIndexChanged

                ' Index 0 requires each combo to hold at least one item, otherwise the Items
                ' lookups below fail.
                ComboBoxSyozoku.SelectedIndex = 0
                ComboBoxHaizoku.SelectedIndex = 0
                ComboBoxKinmuSyubetu.SelectedIndex = 0

                AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
                AddHandler ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf ComboBoxKinmuSyubetu_SelectedIndexChanged

                Dim Kariageben1 As ModuleComboListBox.ComboItem
                Kariageben1 = ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex)
                Dim Kariageben2 As ModuleComboListBox.ComboItem
                Kariageben2 = ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex)
                Dim Kariageben3 As ModuleComboListBox.ComboItem
                Kariageben3 = ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex)
                ' Unlike Load, which passes "", this passes the string received in the message.
                SetGridSanteiKiso(Kariageben1, Kariageben2, Kariageben3, data.lpData)

                gridSantei.Focus()

            ' WM_COPYDATA is handled here and not passed to the base; every other message keeps
            ' its normal processing.
            Case Else
                '元の処理へ
                MyBase.WndProc(m)
        End Select
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Close()
    End Sub

    Private Sub GetKyuyoSanteiGai()
        ' The list is cleared first, so calling this again does not duplicate entries.
        KyuyoSanteiGaiList.Clear()
        Dim rs As ADODB.Recordset
        Dim sql As New StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  給与明細ID,")
        sql.AppendLine("  給与明細項目名")
        sql.AppendLine("FROM")
        sql.AppendLine("  M_明細項目設定")
        sql.AppendLine("WHERE")
        sql.AppendLine("  明細項目種類 = " & CStr(4))
        rs = New ADODB.Recordset
        rs.Open(sql.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            Do While Not rs.EOF
                ' A row is skipped when the ID is not numeric or the name is empty; a null name
                ' becomes "" through DBNull.ToString and is skipped too.
                If IsNumeric(rs.Fields("給与明細ID").Value) AndAlso rs.Fields("給与明細項目名").Value.ToString() <> "" Then
                    Dim item As New ModuleItem.stKyuyoItem(CInt(rs.Fields("給与明細ID").Value), rs.Fields("給与明細項目名").Value.ToString())
                    KyuyoSanteiGaiList.Add(item)
                End If
                rs.MoveNext()
            Loop
        Finally
            ' The recordset is closed even when reading a row throws; Open sits outside the Try,
            ' so a failed Open leaves nothing to close.
            rs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns -1 when no row matches; otherwise the WHERE clause fixes 入力区分 to 6, so the result is
    ''' either -1 or 6.
    ''' </summary>
    Private Function GetKenkoHokenPosition() As Integer
        Dim position As Integer = -1
        Dim rs As ADODB.Recordset
        Dim sql As New StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  給与登録テーブル.入力区分")
        sql.AppendLine("FROM")
        sql.AppendLine("  給与登録テーブル")
        sql.AppendLine("WHERE")
        sql.AppendLine("  給与登録テーブル.入力区分 = " & CStr(6))
        rs = New ADODB.Recordset
        ' Reads through the DB_KYUYO(0).KYUYO connection, not ClassDatabase.DB like the other
        ' queries here.
        rs.Open(sql.ToString(), ClassDatabase.DB_KYUYO(0).KYUYO, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If Not rs.EOF Then
                position = CInt(rs.Fields("入力区分").Value)
            End If
        Finally
            rs.Close()
        End Try
        Return position
    End Function

    Private Sub SetGridColumn()
        ' Only columns 0 through 8 are checked; read-only ones among them get the disabled
        ' background color.
        For i As Integer = 0 To 8
            If gridSantei.Columns(i).ReadOnly Then
                gridSantei.Columns(i).DefaultCellStyle.BackColor = ModuleControlColor.CellDisableColor
            End If
        Next
        ' Wrap mode is needed for the vbCrLf in the header text to show as two lines.
        gridSantei.Columns(27).HeaderCell.Style.WrapMode = DataGridViewTriState.True
        gridSantei.Columns(27).HeaderText = "従前の" & vbCrLf & "改定年月"
    End Sub

    Private Sub InitializeMergeCells()
        ' In VB the bound is the upper index, so the array has Columns.Count + 1 entries, and
        ' unset entries stay Nothing.
        MergeCells = New String(gridSantei.Columns.Count) {}
        ' Columns 9–17 form three groups of three, each labeled with a full-width month; for
        ' example, MinMonth 4 gives "４月", "５月" and "６月".
        MergeCells(9) = StrConv(MinMonth.ToString(), VbStrConv.Wide) & "月"
        MergeCells(10) = MergeCells(9)
        MergeCells(11) = MergeCells(9)
        MergeCells(12) = StrConv((MinMonth + 1).ToString(), VbStrConv.Wide) & "月"
        MergeCells(13) = MergeCells(12)
        MergeCells(14) = MergeCells(12)
        MergeCells(15) = StrConv((MinMonth + 2).ToString(), VbStrConv.Wide) & "月"
        MergeCells(16) = MergeCells(15)
        MergeCells(17) = MergeCells(15)
        ' Only the outer columns of each pair (21/23, 24/26, 28/30, 31/33) are labeled; 22, 25, 29
        ' and 32 stay Nothing.
        MergeCells(21) = "従前の健保"
        MergeCells(23) = MergeCells(21)
        MergeCells(24) = "従前の厚年"
        MergeCells(26) = MergeCells(24)
        MergeCells(28) = "決定の健保"
        MergeCells(30) = MergeCells(28)
        MergeCells(31) = "決定の厚年"
        MergeCells(33) = MergeCells(31)
    End Sub

    ''' <summary>
    ''' Counts staff who have a record for SanteiMonth, where 月額変更 is null or 0, 年金 or 医療保険 is 1, 改定
    ''' is nonzero, and who have no retirement date or retire on or after taisyokuDate.
    ''' </summary>
    Private Function GetTaisyouNinzu() As Integer
        Dim count As Integer = 0
        Dim rs As ADODB.Recordset
        Dim sql As New StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  COUNT(LINK_職員マスター.職員ID) AS 職員数")
        sql.AppendLine("FROM")
        sql.AppendLine("  (LINK_職員マスター")
        sql.AppendLine("  LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
        sql.AppendLine("  LEFT JOIN R_社会保険_月額変更届 ON LINK_職員マスター.職員ID = R_社会保険_月額変更届.職員ID")
        sql.AppendLine("WHERE")
        sql.AppendLine("  R_社会保険_月額変更届.算定処理年月 = " & SanteiMonth.ToString())
        sql.AppendLine("  AND (R_社会保険_月額変更届.月額変更 IS NULL OR R_社会保険_月額変更届.月額変更 = " & CStr(0) & ")")
        sql.AppendLine("  AND (LINK_計算区分.年金 = 1 OR LINK_計算区分.医療保険 = 1)")
        ' taisyokuDate is written as a literal between # marks using its CStr form, so it must be
        ' set in Load before this runs.
        sql.AppendLine("  AND (LINK_職員マスター.退職年月日 IS NULL OR LINK_職員マスター.退職年月日 >= #" & CStr(taisyokuDate) & "#)")
        sql.AppendLine("  AND R_社会保険_月額変更届.改定 <> 0")
        rs = New ADODB.Recordset
        rs.Open(sql.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If Not rs.EOF Then
                ' COUNT returns a row even when nothing matches, and the DBNull check keeps the
                ' result at 0 in that case.
                count = If(IsDBNull(rs.Fields("職員数").Value), 0, CInt(rs.Fields("職員数").Value))
            End If
        Finally
            rs.Close()
        End Try
        Return count
    End Function

    Private Sub FormHoken_SanteiKiso_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        ' The designed size becomes the minimum before the form is resized to the MDI client size.
        MinimumSize = Size
        Size = ClassShare.MDIChientSize(Me)
        LabelSanteiCount.Text = ""
        ' Builds the first day of MinMonth in the processing year; for example, MinMonth 4 gives
        ' year/4/1.
        taisyokuDate = DateTime.Parse(ClassApplication.SyoriYear.ToString() & "/" & MinMonth.ToString() & "/1")
        SetGridColumn()
        InitializeMergeCells()
        GetKyuyoSanteiGai()
        ModuleSortDisplay.GetSyahoSort()
        Dim gridType As Type = GetType(DataGridView)
        Dim prop As System.Reflection.PropertyInfo = gridType.GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
        ' DoubleBuffered is non-public on DataGridView, so it is set through reflection to turn on
        ' double buffering for this grid.
        prop.SetValue(gridSantei, True, Nothing)
        Try
            ' -1 indexes mean that no cell is recorded yet.
            CellDate.ColIndex = -1
            CellDate.RowIndex = -1
            CellDate.CellValue = ""
            KenkoHokenPosition = GetKenkoHokenPosition()
            JigyousyoNoError = ClassMasterHoken.GetKenkoHokenJigyousyoNo()

            RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
            RemoveHandler ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf ComboBoxKinmuSyubetu_SelectedIndexChanged
            SetComboSyozoku()
            SetComboHaizoku()
            SetComboKinmuSyubetu()
            AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
            AddHandler ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf ComboBoxKinmuSyubetu_SelectedIndexChanged

            ' Encodes April of the processing year as year*100+4.
            SanteiMonth = ClassApplication.SyoriYear * 100 + 4
            LabelSanteiStart.ForeColor = SystemColors.ControlText
            ' SanteiMonth/100 is floating division, so Y*100+4 gives Y.04, which CInt rounds to Y;
            ' Mod 100 gives 4, and PadLeft(2) turns it into " 4".
            LabelSanteiStart.Text = ModuleDateTime.Gengo(DateTime.Parse(CInt(SanteiMonth / 100).ToString() & "/" & (SanteiMonth Mod 100).ToString() & "/1")) & (SanteiMonth Mod 100).ToString().PadLeft(2) & "月"
            ButtonPrint.Enabled = True
            ButtonCsv.Enabled = True

            Dim syozokuItem As ModuleComboListBox.ComboItem
            syozokuItem = ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex)
            Dim haizokuItem As ModuleComboListBox.ComboItem
            haizokuItem = ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex)
            Dim kinmuItem As ModuleComboListBox.ComboItem
            kinmuItem = ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex)
            SetGridSanteiKiso(syozokuItem, haizokuItem, kinmuItem, "")
            PrintAll = False
            ButtonAllSelect.Text = "確　定" & vbCrLf & "全選択(&S)"
            ButtonAllSelect.BackColor = Color.Aquamarine
        Finally
            ' The cursor is restored even if loading inside the Try throws.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The SanteiMonth parameter shadows the form field of the same name; the method returns True
    ''' when at least one matching row exists.
    ''' </summary>
    Private Function checkSanteiData(ByVal SyokuinID As Integer, ByVal SanteiMonth As Integer) As Boolean
        Dim exists As Boolean
        Dim rs As ADODB.Recordset
        Dim sql As New StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  職員ID")
        sql.AppendLine("FROM")
        sql.AppendLine("  R_社会保険_月額変更届")
        sql.AppendLine("WHERE")
        sql.AppendLine("  職員ID = " & SyokuinID.ToString())
        sql.AppendLine("  AND 算定処理年月 = " & SanteiMonth.ToString())
        sql.AppendLine("  AND (月額変更 IS NULL OR 月額変更 = " & CStr(0) & ")")
        rs = New ADODB.Recordset
        rs.Open(sql.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            exists = Not rs.EOF
        Finally
            rs.Close()
        End Try
        Return exists
    End Function

End Class
