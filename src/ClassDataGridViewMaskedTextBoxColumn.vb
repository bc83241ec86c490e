''' <summary>
''' MaskedTextBoxで編集する列(セルはDataGridViewMaskedTextBoxCell)
''' </summary>
Public Class ClassDataGridViewMaskedTextBoxColumn
    Inherits DataGridViewColumn

    ''' <summary>
    ''' 編集時のマスク(DataGridViewMaskedTextBoxCellが編集コントロールへ渡す)
    ''' </summary>
    Public Property Mask As String = ""

    Public Sub New()
        ' Each cell the grid adds to this column is copied from this template cell.
        MyBase.New(New DataGridViewMaskedTextBoxCell)
    End Sub

    ''' <summary>
    ''' The base copy leaves Mask at its initial value, so Mask is copied here; without it, a cloned
    ''' column would edit with no mask.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim Column As ClassDataGridViewMaskedTextBoxColumn = CType(MyBase.Clone(), ClassDataGridViewMaskedTextBoxColumn)
        Column.Mask = Me.Mask
        Return Column
    End Function
End Class
