''' <summary>
''' DataGridViewMaskedTextBoxCellの編集コントロール
''' </summary>
Public Class DataGridViewMaskedTextBoxEditingControl
    Inherits MaskedTextBox
    Implements IDataGridViewEditingControl

    ''' <summary>
    ''' Set by the grid through EditingControlDataGridView. OnTextChanged uses it to mark the
    ''' current cell dirty.
    ''' </summary>
    Private _DataGridView As DataGridView
    Private _RowIndex As Integer
    Private _ValueChanged As Boolean

    Public Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return _DataGridView
        End Get
        Set(ByVal value As DataGridView)
            _DataGridView = value
        End Set
    End Property

    Public Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            Return Me.Text
        End Get
        Set(ByVal value As Object)
            ' Nothing shows as empty text, and any other value goes in through ToString. The mask
            ' then applies to whatever is set.
            Me.Text = If(value Is Nothing, "", value.ToString)
        End Set
    End Property

    Public Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return _RowIndex
        End Get
        Set(ByVal value As Integer)
            _RowIndex = value
        End Set
    End Property

    Public Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return _ValueChanged
        End Get
        Set(ByVal value As Boolean)
            _ValueChanged = value
        End Set
    End Property

    Public ReadOnly Property EditingPanelCursor As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return MyBase.Cursor
        End Get
    End Property

    Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            ' False means the grid does not move or resize this control when its value changes.
            Return False
        End Get
    End Property

    Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        ' Only the font, colours and horizontal alignment are copied. Any alignment that is
        ' neither centre nor right, including NotSet, becomes Left.
        Me.Font = dataGridViewCellStyle.Font
        Me.ForeColor = dataGridViewCellStyle.ForeColor
        Me.BackColor = dataGridViewCellStyle.BackColor
        Select Case dataGridViewCellStyle.Alignment
            Case DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.BottomCenter
                Me.TextAlign = HorizontalAlignment.Center
            Case DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.BottomRight
                Me.TextAlign = HorizontalAlignment.Right
            Case Else
                Me.TextAlign = HorizontalAlignment.Left
        End Select
    End Sub

    ''' <summary>
    ''' 矢印キー等はテキストの中で動くときだけこのコントロールが受ける
    ''' </summary>
    Public Function EditingControlWantsInputKey(ByVal keyData As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
        ' And Keys.KeyCode drops the modifier bits, so Shift+Left is judged like Left. Example:
        ' with the caret at 0 and nothing selected, Left returns False and the grid moves to the
        ' previous cell.
        Select Case keyData And Keys.KeyCode
            Case Keys.Left, Keys.Home
                Return Me.SelectionStart > 0 OrElse Me.SelectionLength > 0
            Case Keys.Right, Keys.End
                ' Right and End stay in the control while the selection ends before the last
                ' character.
                Return Me.SelectionStart + Me.SelectionLength < Me.Text.Length
            Case Keys.Delete
                Return True
        End Select
        ' Any other key is taken only when the grid does not want it.
        Return Not dataGridViewWantsInputKey
    End Function

    Public Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
        ' Returns Text for every context, so what reaches the cell is whatever Text gives under
        ' the current TextMaskFormat.
        Return Me.Text
    End Function

    ''' <summary>
    ''' selectAllがTrueなら全選択、Falseならカーソルを末尾へ
    ''' </summary>
    Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
        If selectAll Then
            Me.SelectAll()
        Else
            ' Puts the caret at the end with nothing selected; for example, the text "12-3" gives
            ' SelectionStart 4.
            Me.SelectionStart = Me.Text.Length
            Me.SelectionLength = 0
        End If
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        ' Every text change, including one made through the EditingControlFormattedValue setter,
        ' sets _ValueChanged and marks the grid's current cell dirty once the grid is known.
        _ValueChanged = True
        If _DataGridView IsNot Nothing Then _DataGridView.NotifyCurrentCellDirty(True)
    End Sub
End Class
