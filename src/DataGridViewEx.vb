''' <summary>
''' 画面の一覧に使うDataGridView
''' </summary>
Public Class DataGridViewEx
    Inherits DataGridView

    ' 編集を始めた時、または最後にセルへ入れた時の編集中の文字列
    Private _editText As String
    ' CellValidatedの後でMonoが値を入れ直すセルと、残す値
    Private _keptCell As DataGridViewCell
    Private _keptValue As Object
    ' Monoが編集中の文字列を解析する間だけ値を外しておくセルと、その値
    Private _hiddenCell As DataGridViewCell
    Private _hiddenValue As Object
    ' 編集中のチェックボックスのセルと、最後にCellValueChangedを起こした値
    Private _checkCell As DataGridViewCell
    Private _checkValue As Object

    ''' <summary>
    ''' 編集中の値が変わっていればセルに入れる。変更がなければ何もしない。.NETのDataGridViewと同じ動きで、
    ''' CellValueChanged・CellValidatingの中から呼ぶ画面がMonoでも同じイベントを繰り返さないようにする
    ''' （MonoのCommitEditはCellValidating・CellValidatedを起こし直し、IsCurrentCellDirtyは常にFalse）。
    ''' 入れる値は.NETと同じく、CellParsingで画面が決めたもの、なければ列の型（型のない列では文字列のまま）。
    ''' </summary>
    Public Shadows Function CommitEdit(ByVal context As DataGridViewDataErrorContexts) As Boolean
        ' _editText is updated before the value is assigned because setting cell.Value raises
        ' CellValueChanged. A handler that calls CommitEdit again then sees equal text and returns
        ' at once.
        If Me.EditingControl Is Nothing OrElse Me.EditingControl.Text = _editText Then Return True
        _editText = Me.EditingControl.Text
        Dim cell As DataGridViewCell = Me.CurrentCell
        ' The args start from the edited formatted text and the cell's ValueType, so a CellParsing
        ' handler receives the same inputs as in .NET.
        Dim e As New DataGridViewCellParsingEventArgs(cell.RowIndex, cell.ColumnIndex, cell.EditedFormattedValue, cell.ValueType, cell.InheritedStyle)
        Me.OnCellParsing(e)
        If Not e.ParsingApplied Then e.Value = Hidden(Function() cell.ParseFormattedValue(e.Value, e.InheritedCellStyle, Nothing, Nothing))
        cell.Value = e.Value
        Return True
    End Function

    ''' <summary>
    ''' MonoはCellParsingを起こさず、編集中の文字列をセルの今の値の型で解析するので、数値のセルに打った文字や日付の
    ''' 区切りはDataErrorになり、編集が終わらない。.NETと同じく列の型で解析するよう、Monoが編集を終えに入る所
    ''' （Enter、クリック、セルの移動、フォーカスの移動、EndEdit）では解析の間だけセルの値を外し、CellValidatingの前に戻す。
    ''' </summary>
    Private Function Hidden(Of T)(ByVal run As Func(Of T)) As T
        Dim cell As DataGridViewCell = Me.CurrentCell
        ' Only the outermost call hides the value. A nested call made while a value is hidden sees
        ' _hiddenCell set and leaves it alone. Only text cells in edit mode that have a value
        ' qualify.
        Dim hide As Boolean = _hiddenCell Is Nothing AndAlso Me.IsCurrentCellInEditMode AndAlso TypeOf cell Is DataGridViewTextBoxCell AndAlso cell.Value IsNot Nothing
        If hide Then
            _hiddenValue = cell.Value
            _hiddenCell = cell
            cell.Value = Nothing
        End If
        Try
            Return run()
        Finally
            ' The Finally restores the value even if run throws. If OnCellValidating has already
            ' restored it, ShowHiddenValue finds _hiddenCell is Nothing and does nothing.
            If hide Then ShowHiddenValue()
        End Try
    End Function

    Private Sub ShowHiddenValue()
        If _hiddenCell Is Nothing Then Return
        _hiddenCell.Value = _hiddenValue
        _hiddenCell = Nothing
    End Sub

    Public Shadows Function EndEdit() As Boolean
        Return Hidden(Function() MyBase.EndEdit())
    End Function

    Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
        ' Only Enter is wrapped; every other key goes straight to the base.
        If e.KeyCode <> Keys.Enter Then Return MyBase.ProcessDataGridViewKey(e)
        Return Hidden(Function() MyBase.ProcessDataGridViewKey(e))
    End Function

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        ' The lambda returns True only because Hidden needs a result.
        Hidden(Function()
                   MyBase.OnMouseDown(e)
                   Return True
               End Function)
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        Hidden(Function()
                   MyBase.OnLeave(e)
                   Return True
               End Function)
    End Sub

    Protected Overrides Function SetCurrentCellAddressCore(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal setAnchorCellAddress As Boolean, ByVal validateCurrentCell As Boolean, ByVal throughMouseClick As Boolean) As Boolean
        Return Hidden(Function() MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick))
    End Function

    ''' <summary>
    ''' Restoring the value here lets CellValidating handlers see the real value, while parsing
    ''' before this point still ran without it.
    ''' </summary>
    Protected Overrides Sub OnCellValidating(ByVal e As DataGridViewCellValidatingEventArgs)
        ShowHiddenValue()
        MyBase.OnCellValidating(e)
    End Sub

    Protected Overrides Sub OnEditingControlShowing(ByVal e As DataGridViewEditingControlShowingEventArgs)
        ' Recording the starting text means CommitEdit does nothing until the user actually
        ' changes the text.
        _editText = e.Control.Text
        MyBase.OnEditingControlShowing(e)
    End Sub

    ''' <summary>
    ''' .NETは編集中の値（CellValidatingで書き換えたもの）をCellValidatedの前にセルへ入れ、CellValidatedの中で
    ''' 画面が入れた値を残す。MonoはCellValidatingの前の値をCellValidatedの後で入れるので、それを戻す。
    ''' </summary>
    Protected Overrides Sub OnCellValidated(ByVal e As DataGridViewCellEventArgs)
        ' _keptCell is cleared first so that the cell.Value write inside CommitEdit below is not
        ' intercepted by OnCellValueChanged.
        _keptCell = Nothing
        Dim editing As Boolean = Me.EditingControl IsNot Nothing
        If editing Then Me.CommitEdit(DataGridViewDataErrorContexts.Commit)
        MyBase.OnCellValidated(e)
        If editing Then
            ' The value left after the handlers ran is recorded. A later write that differs is put
            ' back by OnCellValueChanged, which raises no event for it.
            _keptCell = Me.Item(e.ColumnIndex, e.RowIndex)
            _keptValue = _keptCell.Value
        End If
    End Sub

    ''' <summary>
    ''' Monoはチェックボックスの値を画面のCommitEditで入れた後、編集を終える時にも同じ値をもう一度入れ、
    ''' CellValueChangedを二度起こす。.NETと同じく、値が変わった時だけ起こす。
    ''' </summary>
    Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
        ' The value is captured before the base raises CellBeginEdit. Tracking is dropped for
        ' cells that are not check boxes.
        _checkCell = Me.Item(e.ColumnIndex, e.RowIndex)
        _checkValue = _checkCell.Value
        If Not TypeOf _checkCell Is DataGridViewCheckBoxCell Then _checkCell = Nothing
        MyBase.OnCellBeginEdit(e)
    End Sub

    Protected Overrides Sub OnCellValueChanged(ByVal e As DataGridViewCellEventArgs)
        ' While the value is hidden, the clearing and restoring of it raise no event.
        If _hiddenCell IsNot Nothing AndAlso e.ColumnIndex = _hiddenCell.ColumnIndex AndAlso e.RowIndex = _hiddenCell.RowIndex Then Return
        If _checkCell IsNot Nothing AndAlso e.ColumnIndex = _checkCell.ColumnIndex AndAlso e.RowIndex = _checkCell.RowIndex Then
            If Object.Equals(_checkCell.Value, _checkValue) Then Return
            _checkValue = _checkCell.Value
        End If
        If _keptCell IsNot Nothing AndAlso e.ColumnIndex = _keptCell.ColumnIndex AndAlso e.RowIndex = _keptCell.RowIndex Then
            ' Putting the value back raises CellValueChanged again. That nested call finds the
            ' values equal and returns, so there is no loop.
            If Not Object.Equals(_keptCell.Value, _keptValue) Then _keptCell.Value = _keptValue
            Return
        End If
        MyBase.OnCellValueChanged(e)
    End Sub

    Protected Overrides Sub OnCellEndEdit(ByVal e As DataGridViewCellEventArgs)
        ' Both overrides end here, so later writes to the cell by code raise events normally.
        _keptCell = Nothing
        _checkCell = Nothing
        MyBase.OnCellEndEdit(e)
    End Sub
End Class
