' Shows rows in gridSantei for a selected month (SanteiMonth) and the three months in SikyuMonth
' that end with it, filtered by the three combo boxes and a checkbox. The month comes from the
' constructor at first, and later from FormHoken_GetugakuHenkouSelect. Both paths fill SikyuMonth
' the same way, and InitializeMergeCells turns it into merged grid headers, so those headers must
' be rebuilt whenever SikyuMonth changes. Load, the select button and message 74 all end in
' SetGridGetugakuHenkou with the current combo items. Each detaches the change handlers while it
' sets combo and checkbox values, so the grid is built once rather than once per change. Disposal
' notifies the main menu form.
Option Explicit On

Imports ADODB
Imports System.Text

Partial Public Class FormHoken_GetugakuHenkou
    Inherits System.Windows.Forms.Form

#Region " Controls "
    Friend WithEvents LabelGetugakuHenkouMonth As System.Windows.Forms.Label
    Friend WithEvents ComboBoxSyozoku As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxHaizoku As System.Windows.Forms.ComboBox

    Friend WithEvents gridSantei As DataGridViewEx
    Friend WithEvents ButtonAllSelect As Button
    Friend WithEvents LabelSanteiCount As Label
    Friend WithEvents CheckBoxGetugakuHenkou As CheckBox
    Friend WithEvents ComboBoxKinmuSyubetu As ComboBox
    Friend WithEvents Column15 As DataGridViewTextBoxColumn
    Friend WithEvents Column17 As DataGridViewTextBoxColumn
    Friend WithEvents Column18 As DataGridViewTextBoxColumn
    Friend WithEvents Column19 As DataGridViewTextBoxColumn
    Friend WithEvents Column21 As DataGridViewTextBoxColumn
    Friend WithEvents Column22 As DataGridViewTextBoxColumn
    Friend WithEvents Column23 As DataGridViewTextBoxColumn
    Friend WithEvents Column28 As DataGridViewTextBoxColumn
    Friend WithEvents Column29 As DataGridViewTextBoxColumn
    Friend WithEvents Column12 As DataGridViewTextBoxColumn
    Friend WithEvents Column38 As DataGridViewTextBoxColumn
    Friend WithEvents Column39 As DataGridViewTextBoxColumn
    Friend WithEvents ButtonSearch As Button
#End Region

#Region "Declarations Userdefine"
    Private Syaho As New ClassSyakaiHoken
    Private FormLoadEnd As Boolean = False
    Private JigyousyoNoError As Boolean

    Private SanteiMonth As Integer                  '算定年月
    ''' <summary>
    ''' Oldest month first: index 2 is the selected month, index 1 the month before it and index 0
    ''' two months before it, all as yyyymm.
    ''' </summary>
    Private SikyuMonth() As Integer = New Integer(2) {} '支給年月（３ヶ月)
    Private SanteiCount As Integer = 0
    ''' <summary>
    ''' Both bounds are yyyymm values fixed when the form is constructed, e.g. SyoriYear 2024 and
    ''' SyoriMonth 6 give MinMonth 202406 and MaxMonth 202408.
    ''' </summary>
    Private MinMonth As Integer = CInt(ClassApplication.SyoriYear * 100 + ClassApplication.SyoriMonth)
    Private MaxMonth As Integer = CInt(ClassApplication.SyoriYear * 100 + ClassApplication.SyoriMonth) + 2

    Private MergeCells() As String
    Private taisyokuDate As Date

    ''' <summary>
    ''' Indexed by a 0/1 flag: 0 gives 対象外 and 1 gives 対象.
    ''' </summary>
    Private strPartKubun() As String = {"対象外", "対象"}
    ''' <summary>
    ''' Load resets this to column -1, row -1 and an empty value, which means no cell is recorded.
    ''' </summary>
    Private CellDate As stCellDate

    Private SelectMode As FormHoken_GetugakuHenkouSelect.enumSyoriMode

    Private KyuyoMeisaiList As New System.Collections.ArrayList

    ''' <summary>
    ''' Set to True after every full grid rebuild, together with the ButtonAllSelect caption and
    ''' colour.
    ''' </summary>
    Private PrintAll As Boolean = False

    Private dataGridViewComboBox As DataGridViewComboBoxEditingControl = Nothing

#End Region

#Region " WndProc "
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Select Case m.Msg
            Case 74

                'パラメータを取得する
                Dim _gridType As ModuleSearch.COPYDATASTRUCT
                ' lpData becomes the last argument of SetGridGetugakuHenkou; the other callers
                ' pass "" there.
                _gridType = m.GetLParam(_gridType.GetType)

                ' Handlers are detached so that resetting the three combos to their first item
                ' does not start one rebuild per combo before the single rebuild below.
                RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
                RemoveHandler ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf ComboBoxKinmuSyubetu_SelectedIndexChanged
                ComboBoxSyozoku.SelectedIndex = 0
                ComboBoxHaizoku.SelectedIndex = 0
                ComboBoxKinmuSyubetu.SelectedIndex = 0
                AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
                AddHandler ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf ComboBoxKinmuSyubetu_SelectedIndexChanged

                ' Reading Items(SelectedIndex) assumes each combo has at least one item; the
                ' work-type combo always has its leading all-types entry.
                Dim currentSyozokuItem As ModuleComboListBox.ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
                Dim currentHaizokuItem As ModuleComboListBox.ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
                Dim currentKinmuSyubetuItem As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)

                SetGridGetugakuHenkou(currentSyozokuItem, currentHaizokuItem, currentKinmuSyubetuItem, _
                                       CheckBoxGetugakuHenkou.Checked, CStr(_gridType.lpData))

                ' The grid gets focus after the rebuild.
                gridSantei.Focus()

            Case Else
                ' Every other message must reach the base form, or normal window handling would
                ' stop.
                MyBase.WndProc(m)
        End Select

    End Sub

#End Region

#Region "New"
    Public Sub New(ByVal _selectMonth As Integer, ByVal _selectMode As FormHoken_GetugakuHenkouSelect.enumSyoriMode)

        ' デザイナ サポートに必要です。
        InitializeComponent()

        SanteiMonth = _selectMonth
        SikyuMonth(2) = _selectMonth

        Dim wkDate As Date

        ' Example: 202402 parses as 2024/2/1; stepping back one month gives 202401 and two months
        ' gives 202312, so a year boundary is handled by AddMonths rather than by arithmetic on
        ' the yyyymm value.
        wkDate = Date.Parse(CInt(_selectMonth / 100).ToString & "/" & (_selectMonth Mod 100).ToString & "/1")
        wkDate = wkDate.AddMonths(-1)
        SikyuMonth(1) = wkDate.Year * 100 + wkDate.Month
        wkDate = wkDate.AddMonths(-1)
        SikyuMonth(0) = wkDate.Year * 100 + wkDate.Month

        SelectMode = _selectMode

    End Sub
#End Region

#Region "Button_Click"
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub ButtonSyuukei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSyuukei.Click

        ' Using disposes the dialog once its selection has been read, whether or not OK was
        ' chosen.
        Using _selectDialog As New FormHoken_GetugakuHenkouSelect

            Dim _diagResult As DialogResult

            _diagResult = _selectDialog.ShowDialog

            If _diagResult = Windows.Forms.DialogResult.OK Then
                Dim _selectListIndex As Integer = _selectDialog.SelectMonth
                SelectMode = _selectDialog.SelectMode
                SanteiMonth = _selectListIndex
                SikyuMonth(2) = _selectListIndex

                Dim wkDate As Date

                wkDate = Date.Parse(CInt(_selectListIndex / 100).ToString & "/" & (_selectListIndex Mod 100).ToString & "/1")
                wkDate = wkDate.AddMonths(-1)
                SikyuMonth(1) = wkDate.Year * 100 + wkDate.Month
                wkDate = wkDate.AddMonths(-1)
                SikyuMonth(0) = wkDate.Year * 100 + wkDate.Month

                LabelGetugakuHenkouMonth.ForeColor = SystemColors.ControlText
                LabelGetugakuHenkouMonth.Text = Gengo(Date.Parse(CInt(SanteiMonth / 100).ToString & "/" & (SanteiMonth Mod 100).ToString & "/1")) & (SanteiMonth Mod 100).ToString.PadLeft(2) & "月"

                ' SetGetugakuHenkou runs after SanteiMonth, SikyuMonth and SelectMode have taken
                ' the dialog's values.
                SetGetugakuHenkou()

                ' Only the affiliation and assignment combos are reset here; the work-type combo
                ' keeps its current selection, and its item is read below.
                RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
                RemoveHandler Me.CheckBoxGetugakuHenkou.CheckedChanged, AddressOf CheckBoxGetugakuHenkou_CheckedChanged

                If ComboBoxSyozoku.Items.Count > 0 Then ComboBoxSyozoku.SelectedIndex = 0
                If ComboBoxHaizoku.Items.Count > 0 Then ComboBoxHaizoku.SelectedIndex = 0
                ' The checkbox is set False while its handler is detached and then True below
                ' while detached again, so it ends checked and CheckedChanged never fires.
                Me.CheckBoxGetugakuHenkou.Checked = False

                Dim currentSyozokuItem As ModuleComboListBox.ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
                Dim currentHaizokuItem As ModuleComboListBox.ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
                Dim currentKinmuSyubetuItem As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)

                AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
                AddHandler Me.CheckBoxGetugakuHenkou.CheckedChanged, AddressOf CheckBoxGetugakuHenkou_CheckedChanged

                RemoveHandler Me.CheckBoxGetugakuHenkou.CheckedChanged, AddressOf CheckBoxGetugakuHenkou_CheckedChanged
                Me.CheckBoxGetugakuHenkou.Checked = True
                AddHandler Me.CheckBoxGetugakuHenkou.CheckedChanged, AddressOf CheckBoxGetugakuHenkou_CheckedChanged

                ' Merged headers carry the month names from SikyuMonth, so they are rebuilt before
                ' the grid is redrawn.
                Call InitializeMergeCells()
                SetGridGetugakuHenkou(currentSyozokuItem, currentHaizokuItem, currentKinmuSyubetuItem, Me.CheckBoxGetugakuHenkou.Checked, "")

                PrintAll = True
                ButtonAllSelect.Text = "改　定" & vbCrLf & "全解除(&S)"
                ButtonAllSelect.BackColor = Color.Aquamarine

                ' SelectMode from the dialog is in effect only for the calls above; it is reset to
                ' Zenkai, as at Load.
                SelectMode = FormHoken_GetugakuHenkouSelect.enumSyoriMode.Zenkai

            End If

        End Using
    End Sub
#End Region

#Region " SetGridColumn "
    Private Sub SetGridColumn()

        ' Columns 0 to 21 must exist. Read-only ones among them get the disabled background so
        ' that uneditable cells stand out.
        For CellIndex As Integer = 0 To 21
            If gridSantei.Columns(CellIndex).ReadOnly = True Then
                gridSantei.Columns(CellIndex).DefaultCellStyle.BackColor = ModuleControlColor.CellDisableColor
            End If
        Next

        ' WrapMode lets the vbCrLf in the header text split it over two lines.
        gridSantei.Columns(14).HeaderCell.Style.WrapMode = DataGridViewTriState.True
        gridSantei.Columns(14).HeaderText = "従前の" & vbCrLf & "改定年月"

    End Sub
#End Region

#Region " InitializeMergeCells "
    Private Sub InitializeMergeCells()

        ' ReDim n creates n + 1 elements, and indexes up to 30 are written below, so the grid
        ' needs at least 30 columns. Unassigned slots stay Nothing.
        ReDim MergeCells(gridSantei.Columns.Count)
        MergeCells(22) = StrConv(CInt(SikyuMonth(0) / 100).ToString & "年" & (SikyuMonth(0) Mod 100).ToString.PadLeft(2), VbStrConv.Wide) & "月"
        MergeCells(23) = MergeCells(22)
        MergeCells(24) = MergeCells(22)
        MergeCells(25) = StrConv(CInt(SikyuMonth(1) / 100).ToString & "年" & (SikyuMonth(1) Mod 100).ToString.PadLeft(2), VbStrConv.Wide) & "月"
        MergeCells(26) = MergeCells(25)
        MergeCells(27) = MergeCells(25)
        MergeCells(28) = StrConv(CInt(SikyuMonth(2) / 100).ToString & "年" & (SikyuMonth(2) Mod 100).ToString.PadLeft(2), VbStrConv.Wide) & "月"
        MergeCells(29) = MergeCells(28)
        MergeCells(30) = MergeCells(28)

        ' Pairs of equal text, such as 8 and 10, mark the span of one merged header; column 9 and
        ' the others between them are left Nothing.
        MergeCells(8) = "現在の健保"
        MergeCells(10) = MergeCells(8)
        MergeCells(11) = "現在の厚年"
        MergeCells(13) = MergeCells(11)
        MergeCells(15) = "改定予定の健保"
        MergeCells(17) = MergeCells(15)
        MergeCells(18) = "改定予定の厚年"
        MergeCells(20) = MergeCells(18)

    End Sub
#End Region

#Region " 従前の改定年月データ取得 "
    Private Sub GetKoteiTekiTingin()

        ' Clearing first keeps repeated calls from duplicating entries.
        KyuyoMeisaiList.Clear()

        Dim Rs As Recordset
        Dim SQL As New StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  給与明細ID,")
        SQL.AppendLine("  給与明細項目名")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_明細項目設定")
        SQL.AppendLine("WHERE")
        ' Only settings rows whose 明細項目種類 is 3 are read.
        SQL.AppendLine("  明細項目種類 = " & 3)

        Rs = New Recordset
        ' A forward-only, read-only cursor suffices because the rows are read once, in order.
        Rs.Open(SQL.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        Try
            With Rs
                Do Until .EOF

                    ' Rows with a non-numeric ID or an empty name are skipped rather than added
                    ' with defaults.
                    If IsNumeric(.Fields("給与明細ID").Value) Then
                        If .Fields("給与明細項目名").Value.ToString <> "" Then
                            Dim strMeisaimei As New ModuleItem.stKyuyoItem(CInt(.Fields("給与明細ID").Value), .Fields("給与明細項目名").Value.ToString)
                            KyuyoMeisaiList.Add(strMeisaimei)
                        End If
                    End If

                    .MoveNext()
                Loop
            End With
        Finally
            ' The recordset is closed in Finally, even when building an item throws.
            Rs.Close()
        End Try

    End Sub
#End Region

#Region "Disposed"
    Private Sub FormHoken_GetugakuHenkou_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' On disposal the main menu form, if it is open, is sent WM_USER_SYAHO_MENU.
        Dim _form As Form = ClassShare.FindForm(FormMainMenu)
        If _form IsNot Nothing Then
            ModuleMessages.SendMessage(_form.Handle, ModuleMessages.WM_USER_SYAHO_MENU, 0, 0)
        End If
    End Sub
#End Region


#Region "Load"
    Private Sub FormHoken_GetugakuHenkou_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Cursor = Cursors.WaitCursor

        ' The designer size becomes the minimum before the form is enlarged to the MDI client
        ' size.
        Me.MinimumSize = Me.Size

        Me.Size = ClassShare.MDIChientSize(Me)

        LabelSanteiCount.Text = ""

        taisyokuDate = Date.Parse((CInt(MaxMonth / 100)).ToString & "/" & (MinMonth Mod 100).ToString & "/1")

        SetGridColumn()     'DataGridViewの設定

        InitializeMergeCells()

        Call GetKoteiTekiTingin()

        GetSyahoSort()      'ソートを取得

        ' DoubleBuffered is a protected member of Control, so it is set through reflection with
        ' Instance and NonPublic flags to reduce grid flicker.
        Dim wdocProperty As Type = GetType(Windows.Forms.DataGridView)
        Dim wpropertyInfo As System.Reflection.PropertyInfo = wdocProperty.GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or _
                                                          System.Reflection.BindingFlags.NonPublic)
        wpropertyInfo.SetValue(Me.gridSantei, True, Nothing)

        ' Finally restores the default cursor even if the combo fill or grid build throws.
        Try

            '初期化
            CellDate.ColIndex = -1
            CellDate.RowIndex = -1
            CellDate.CellValue = ""

            JigyousyoNoError = ClassMasterHoken.GetKenkoHokenJigyousyoNo

            ' Handlers are detached while the combos are filled, because each fill sets
            ' SelectedIndex to 0 and would otherwise rebuild the grid early.
            RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
            RemoveHandler ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf ComboBoxKinmuSyubetu_SelectedIndexChanged

            SetComboSyozoku()
            SetComboHaizoku()
            SetComboKinmuSyubetu()

            AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
            AddHandler ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf ComboBoxKinmuSyubetu_SelectedIndexChanged

            ' The checkbox starts checked without raising CheckedChanged; the initial rebuild
            ' below passes its value directly.
            RemoveHandler Me.CheckBoxGetugakuHenkou.CheckedChanged, AddressOf CheckBoxGetugakuHenkou_CheckedChanged
            Me.CheckBoxGetugakuHenkou.Checked = True
            AddHandler Me.CheckBoxGetugakuHenkou.CheckedChanged, AddressOf CheckBoxGetugakuHenkou_CheckedChanged


            LabelGetugakuHenkouMonth.ForeColor = SystemColors.ControlText
            LabelGetugakuHenkouMonth.Text = Gengo(Date.Parse(CInt(SanteiMonth / 100).ToString & "/" & (SanteiMonth Mod 100).ToString & "/1")) & (SanteiMonth Mod 100).ToString.PadLeft(2) & "月"

            ' Each fill leaves index 0 selected, so the first grid shows every entry's leading
            ' item.
            Dim currentSyozokuItem As ModuleComboListBox.ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim currentHaizokuItem As ModuleComboListBox.ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim currentKinmuSyubetuItem As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)

            SetGridGetugakuHenkou(currentSyozokuItem, currentHaizokuItem, currentKinmuSyubetuItem, Me.CheckBoxGetugakuHenkou.Checked, "")

            ' The grid starts in the all-selected state, so the button offers 全解除.
            PrintAll = True
            ButtonAllSelect.Text = "改　定" & vbCrLf & "全解除(&S)"
            ButtonAllSelect.BackColor = Color.Aquamarine

            SelectMode = FormHoken_GetugakuHenkouSelect.enumSyoriMode.Zenkai

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
#End Region

#Region " Combo KinmuSyubetu "
    Private Sub SetComboKinmuSyubetu()
        Me.Cursor = Cursors.WaitCursor
        ' Redraw is turned off while items are added so the list is not repainted once per item.
        ModuleMessages.SetRedraw(ComboBoxKinmuSyubetu.Handle, 0)
        Try
            ComboBoxKinmuSyubetu.Items.Clear()

            ' ID -1 is the first entry and stands for every work type. Because of it, the combo is
            ' never empty.
            ComboBoxKinmuSyubetu.Items.Add(New ModuleComboListBox.ComboItem("すべての種別", -1, ""))

            ' Each entry of KinmuSyubetuArray adds one item, in array order, with its Name and ID.
            For Each k As ModuleKyuyoDefine.stSyubetu In ModuleKyuyoDefine.KinmuSyubetuArray
                ComboBoxKinmuSyubetu.Items.Add(New ModuleComboListBox.ComboItem(k.Name, k.ID, ""))
            Next

            ComboBoxKinmuSyubetu.SelectedIndex = 0
            ' MaxDropDownItems is capped at 100, the property's upper limit. With at least one
            ' item, the value stays between 1 and 100.
            ComboBoxKinmuSyubetu.MaxDropDownItems = Math.Min(ComboBoxKinmuSyubetu.Items.Count, 100)

        Finally
            ' Redraw is restored in Finally, so the combo repaints even when filling fails.
            ModuleMessages.SetRedraw(ComboBoxKinmuSyubetu.Handle, 1)
            ComboBoxKinmuSyubetu.Refresh()
            Me.Cursor = Cursors.Default

        End Try
    End Sub
#End Region

End Class
