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

    ''' <summary>
    ''' 編集中の値が変わっていればセルに入れる。変更がなければ何もしない。.NETのDataGridViewと同じ動きで、
    ''' CellValueChanged・CellValidatingの中から呼ぶ画面がMonoでも同じイベントを繰り返さないようにする
    ''' （MonoのCommitEditはCellValidating・CellValidatedを起こし直し、IsCurrentCellDirtyは常にFalse）。
    ''' </summary>
    Public Shadows Function CommitEdit(ByVal context As DataGridViewDataErrorContexts) As Boolean
        If Me.EditingControl Is Nothing OrElse Me.EditingControl.Text = _editText Then Return True
        _editText = Me.EditingControl.Text
        Me.CurrentCell.Value = Me.CurrentCell.ParseFormattedValue(Me.CurrentCell.EditedFormattedValue, Me.CurrentCell.InheritedStyle, Nothing, Nothing)
        Return True
    End Function

    Protected Overrides Sub OnEditingControlShowing(ByVal e As DataGridViewEditingControlShowingEventArgs)
        _editText = e.Control.Text
        MyBase.OnEditingControlShowing(e)
    End Sub

    ''' <summary>
    ''' .NETは編集中の値（CellValidatingで書き換えたもの）をCellValidatedの前にセルへ入れ、CellValidatedの中で
    ''' 画面が入れた値を残す。MonoはCellValidatingの前の値をCellValidatedの後で入れるので、それを戻す。
    ''' </summary>
    Protected Overrides Sub OnCellValidated(ByVal e As DataGridViewCellEventArgs)
        _keptCell = Nothing
        Dim editing As Boolean = Me.EditingControl IsNot Nothing
        If editing Then Me.CommitEdit(DataGridViewDataErrorContexts.Commit)
        MyBase.OnCellValidated(e)
        If editing Then
            _keptCell = Me.Item(e.ColumnIndex, e.RowIndex)
            _keptValue = _keptCell.Value
        End If
    End Sub

    Protected Overrides Sub OnCellValueChanged(ByVal e As DataGridViewCellEventArgs)
        If _keptCell IsNot Nothing AndAlso e.ColumnIndex = _keptCell.ColumnIndex AndAlso e.RowIndex = _keptCell.RowIndex Then
            If Not Object.Equals(_keptCell.Value, _keptValue) Then _keptCell.Value = _keptValue
            Return
        End If
        MyBase.OnCellValueChanged(e)
    End Sub

    Protected Overrides Sub OnCellEndEdit(ByVal e As DataGridViewCellEventArgs)
        _keptCell = Nothing
        MyBase.OnCellEndEdit(e)
    End Sub
End Class
