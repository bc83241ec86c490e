' Shows a modal dialog for choosing a starting month and a processing mode. The month list covers
' up to twelve months, counting back from the application's processing year and month. A month is
' listed only when that year's payroll database connection is open and its 給与（月次） table has rows
' for that month. Rows are inserted at the top, so the newest month ends up last, and that row is
' selected on load. Selecting a row stores its yyyymm value, which the caller reads through
' SelectMonth. Closing is done with the buttons, Esc, F12 or a double-click.
Option Strict Off
Option Explicit On

Imports adodb
Imports System.Text

Public Class FormHoken_GetugakuHenkouSelect
#Region "列挙値定数"
    ''----------------------------------------------
    ''列挙値定数 : enumGrid
    ''内容      : gridMonthのカラムインデックス
    ''----------------------------------------------
    Private Enum enumGrid
        ''' <summary>年月</summary>
        yyyymm

        ''' <summary>年月</summary>
        SyoriTuki

        ''' <summary>年月</summary>
        SyoriZumi
    End Enum

#End Region

#Region "共通定数"
    ''----------------------------------------------
    ''選択した処理モード
    ''----------------------------------------------
    Public Enum enumSyoriMode
        ''' <summary>初期値</summary>
        None

        ''' <summary>前回の計算状態を継続する。</summary>
        Zenkai

        ''' <summary>処理済みのデータを破棄して、最新の状態に更新する。</summary>
        Latest

    End Enum
#End Region

#Region "フィールド"
    ''----------------------------------------------
    ''フィールド
    ''----------------------------------------------

    ''' <summary>選択した集計開始月</summary>
    Private _selectMonth As Integer = -1
#End Region

#Region "プロパティ"
    ''----------------------------------------------
    ''プロパティ : SelectMonth
    ''内容      : Readonly。選択された集計開始月を
    ''          : 返す。
    ''----------------------------------------------
    Public ReadOnly Property SelectMonth() As Integer
        Get
            ' Stays -1 until a grid row becomes selected, so with no months listed OK returns -1.
            SelectMonth = _selectMonth
        End Get
    End Property

    ''----------------------------------------------
    ''プロパティ : SelectMode
    ''内容      : 選択モードを返す。
    ''----------------------------------------------
    Public ReadOnly Property SelectMode() As enumSyoriMode
        Get
            ' The radio buttons are read at call time. Load checks RadioButtonZenkai, so None
            ' comes back only if both buttons end up unchecked.
            If RadioButtonZenkai.Checked = True Then
                Return enumSyoriMode.Zenkai
            ElseIf RadioButtonNew.Checked = True Then
                Return enumSyoriMode.Latest
            Else
                Return enumSyoriMode.None
            End If
        End Get
    End Property
#End Region

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' Setting DialogResult closes the modal dialog. Esc is routed here as well.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ' Closes the dialog with OK, which F12 and a valid double-click also trigger.
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' The wait cursor is restored in Finally even if loading the months fails.
    ''' </summary>
    Private Sub FormHoken_GetugakuHenkouSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor

        Try
            ' Continuing from the previous calculation is the default mode.
            RadioButtonZenkai.Checked = True
            setGridKyuyoMonth()

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub setGridKyuyoMonth()
        Dim Index As Integer
        Dim CellMaxVisibleDate As DateTime
        Dim Sql As StringBuilder
        Dim RsTmp As ADODB.Recordset
        Dim row As DataGridViewRow
        Dim val As Integer
        Dim DBNO As Integer

        ' 処理対象年月の起算開始 (集計結果開始年月と一致する)
        CellMaxVisibleDate = Date.Parse(ClassApplication.SyoriYear.ToString() & "/" & ClassApplication.SyoriMonth.ToString() & "/1")

        ' Redraw is switched off before the rows are rebuilt and switched back on in the outer
        ' Finally, so a failed query does not leave it off.
        SetRedraw(Me.gridMonth.Handle, 0)

        Try
            Sql = New StringBuilder
            Try
                gridMonth.Rows.Clear()
                ' Exactly twelve iterations are made, and each one steps back one month whether or
                ' not a row was added.
                For Index = 1 To 12
                    ' DBNO is the number of years back from the processing year. With a processing
                    ' month of 3, the first three passes use 0. The fourth pass reaches month 12
                    ' of the previous year and uses 1.
                    DBNO = ClassApplication.SyoriYear - CellMaxVisibleDate.Year
                    ' Years whose payroll connection is Nothing or closed are skipped without a
                    ' query.
                    If ClassDatabase.DB_KYUYO(DBNO).KYUYO IsNot Nothing AndAlso ClassDatabase.DB_KYUYO(DBNO).KYUYO.State <> ObjectStateEnum.adStateClosed Then
                        ' 給与システムが起動していない年は検索しない
                        Sql = New StringBuilder
                        Sql.AppendLine("SELECT")
                        Sql.AppendLine("  1")
                        Sql.AppendLine("FROM")
                        Sql.AppendLine("  給与（月次）")
                        Sql.AppendLine("WHERE")
                        ' Only the month is filtered, because each year is queried through its own
                        ' connection.
                        Sql.AppendLine("  給与（月次）.計算月 = " & CellMaxVisibleDate.Month.ToString())
                        RsTmp = New ADODB.Recordset
                        RsTmp.Open(Sql.ToString, ClassDatabase.DB_KYUYO(DBNO).KYUYO, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                        Try
                            If RsTmp.EOF = False Then
                                row = New DataGridViewRow()
                                ' The stored key is year*100+month, so month 12 of year Y gives
                                ' Y*100+12. SelectMonth later returns this value.
                                val = CellMaxVisibleDate.Year * 100 + CellMaxVisibleDate.Month
                                row.CreateCells(gridMonth)
                                row.Cells(0).Value = val
                                ' The label joins the Gengo text for the date with the month,
                                ' padded with a leading space to two characters.
                                row.Cells(1).Value = Gengo(CellMaxVisibleDate) & CellMaxVisibleDate.Month.ToString().PadLeft(2) & "月度"
                                ' 逆順にあつめる.
                                gridMonth.Rows.Insert(0, row)
                            End If
                        Finally
                            ' Each per-month recordset is closed before the next month is queried.
                            RsTmp.Close()
                        End Try
                    End If
                    CellMaxVisibleDate = CellMaxVisibleDate.AddMonths(-1)
                Next
            Finally
            End Try
            If gridMonth.Rows.Count > 0 Then
                ' The last row is the newest listed month. Selecting it raises SelectionChanged,
                ' which sets _selectMonth.
                gridMonth.Rows(gridMonth.Rows.Count - 1).Selected = True
            End If

        Finally
            SetRedraw(Me.gridMonth.Handle, 1)
            gridMonth.Refresh()
        End Try
    End Sub

    Private Sub FormHoken_GetugakuHenkouSelect_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Focus goes to the month grid once the dialog is visible.
        gridMonth.Focus()
    End Sub

    Private Sub gridMonth_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gridMonth.SelectionChanged
        Dim targetgrid As DataGridView
        targetgrid = CType(sender, DataGridView)
        If targetgrid.SelectedCells.Count > 0 Then
            ' Column 0 of the first selected cell's row holds the yyyymm value. With Option Strict
            ' Off, it is converted to Integer implicitly.
            _selectMonth = targetgrid.Item(0, targetgrid.SelectedCells(0).RowIndex).Value
        End If
    End Sub

    Private Sub FormHoken_GetugakuHenkouSelect_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            ' Esc behaves the same as the close button, and the key is marked handled.
            Me.ButtonClose.PerformClick()
            e.Handled = True
        End If
    End Sub

    Private Sub FormHoken_GetugakuHenkouSelect_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F12 raises no KeyPress, so it is read here from the key code.
        If e.KeyCode = Keys.F12 Then
            ' F12 confirms the dialog the same way as the OK button.
            Me.ButtonOk.PerformClick()
            e.Handled = True
        End If
    End Sub

    Private Sub gridMonth_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMonth.CellDoubleClick
        Dim targetgrid As DataGridView
        targetgrid = CType(sender, DataGridView)
        ' A negative RowIndex means the header was clicked. The numeric check on column 0 makes
        ' sure only a month row confirms the dialog.
        If e.RowIndex >= 0 AndAlso IsNumeric(targetgrid.Item(0, e.RowIndex).Value) = True Then
            ButtonOk.PerformClick()
        End If
    End Sub
End Class
