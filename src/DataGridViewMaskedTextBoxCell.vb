' Text-box cell whose editing is done through a DataGridViewMaskedTextBoxEditingControl. When
' editing starts, it copies the formatted value into the control and applies the owning column's
' Mask if the column is a ClassDataGridViewMaskedTextBoxColumn.
#Region " インポート "
Imports System
Imports System.Windows.Forms

#End Region

''' <summary>
''' MaskedTextBoxで編集するセル
''' </summary>
Public Class DataGridViewMaskedTextBoxCell
    Inherits DataGridViewTextBoxCell

    ''' <summary>
    ''' The base call runs first so that the grid's EditingControl is already set up before its text
    ''' and mask are overwritten.
    ''' </summary>
    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        Call MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)

        Dim _EditingControl As DataGridViewMaskedTextBoxEditingControl = TryCast(MyBase.DataGridView.EditingControl, DataGridViewMaskedTextBoxEditingControl)
        If _EditingControl IsNot Nothing Then
            ' A Nothing or non-string value becomes an empty string rather than failing.
            _EditingControl.Text = If(TryCast(initialFormattedValue, String), "")
            Dim _Column As ClassDataGridViewMaskedTextBoxColumn = TryCast(MyBase.OwningColumn, ClassDataGridViewMaskedTextBoxColumn)
            If _Column IsNot Nothing Then
                ' The mask is only applied when the owning column is a
                ' ClassDataGridViewMaskedTextBoxColumn; other columns leave the control's mask
                ' unchanged.
                _EditingControl.Mask = _Column.Mask
            End If
        End If
    End Sub

    ''' <summary>
    ''' The grid reads EditType to decide which editing control type to host for this cell.
    ''' </summary>
    Public Overrides ReadOnly Property EditType() As System.Type
        Get
            Return GetType(DataGridViewMaskedTextBoxEditingControl)
        End Get
    End Property

    ''' <summary>
    ''' Reporting Object lets the cell hold values of any type.
    ''' </summary>
    Public Overrides ReadOnly Property ValueType() As System.Type
        Get
            Return GetType(Object)
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return MyBase.DefaultNewRowValue
        End Get
    End Property
End Class
