''' <summary>
''' 画面の一覧に使うDataGridView
''' </summary>
Public Class DataGridViewEx
    Inherits DataGridView
End Class
