''' <summary>
''' 画面の一覧に使うDataGridView
''' </summary>
Public Class DataGridViewEx
    Inherits DataGridView

    ''' <summary>
    ''' 編集中の値に変更がなければ何もしない。.NETのDataGridViewと同じ動きで、CellValueChangedの中から呼ぶ画面が
    ''' Monoでも値を入れ直して同じイベントを繰り返さないようにする。
    ''' </summary>
    Public Shadows Function CommitEdit(ByVal context As DataGridViewDataErrorContexts) As Boolean
        If Not Me.IsCurrentCellDirty Then Return True
        Return MyBase.CommitEdit(context)
    End Function
End Class
