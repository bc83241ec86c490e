''' <summary>
''' 画面の一覧に使うDataGridView
''' </summary>
Public Class DataGridViewEx
    Inherits DataGridView

    ''' <summary>
    ''' 編集中の値をセルに入れる。変更がなければ何もしない。.NETのDataGridViewと同じ動きで、CellValueChanged・
    ''' CellValidatingの中から呼ぶ画面がMonoでも同じイベントを繰り返さないようにする（MonoのCommitEditは
    ''' CellValidating・CellValidatedを起こし直し、IsCurrentCellDirtyは常にFalse）。
    ''' </summary>
    Public Shadows Function CommitEdit(ByVal context As DataGridViewDataErrorContexts) As Boolean
        If Me.EditingControl Is Nothing Then Return True
        Dim value As Object = Me.CurrentCell.ParseFormattedValue(Me.CurrentCell.EditedFormattedValue, Me.CurrentCell.InheritedStyle, Nothing, Nothing)
        If Not Object.Equals(value, Me.CurrentCell.Value) Then Me.CurrentCell.Value = value
        Return True
    End Function

    Private _keptCell As DataGridViewCell
    Private _keptValue As Object

    ''' <summary>
    ''' MonoのCommitEditはCellValidatedの後で編集中の値をセルに入れ直し、CellValidatedの中で画面が入れた値を
    ''' 消す。.NETと同じく画面が入れた値を残す。
    ''' </summary>
    Protected Overrides Sub OnCellValidated(ByVal e As DataGridViewCellEventArgs)
        Dim before As Object = Me.CurrentCell.Value
        MyBase.OnCellValidated(e)
        If Not Object.Equals(before, Me.CurrentCell.Value) Then
            _keptCell = Me.CurrentCell
            _keptValue = Me.CurrentCell.Value
        End If
    End Sub

    Protected Overrides Sub OnCellValueChanged(ByVal e As DataGridViewCellEventArgs)
        If _keptCell IsNot Nothing AndAlso e.ColumnIndex = _keptCell.ColumnIndex AndAlso e.RowIndex = _keptCell.RowIndex Then
            Dim cell As DataGridViewCell = _keptCell
            _keptCell = Nothing
            cell.Value = _keptValue
            Return
        End If
        MyBase.OnCellValueChanged(e)
    End Sub

    Protected Overrides Sub OnCellEndEdit(ByVal e As DataGridViewCellEventArgs)
        _keptCell = Nothing
        MyBase.OnCellEndEdit(e)
    End Sub
End Class
