' Row header cell that paints exactly like the standard one except that the ContentBackground part
' is never drawn; only the Paint override differs, so every other behaviour of the base cell is
' kept.
Imports System.Windows.Forms
Imports System.Drawing

''' <summary>
''' DataGridViewの行ヘッダーセルの描画をカスタマイズするクラス
''' </summary>
Public Class ClassDataGridViewHeaderCell
    Inherits DataGridViewRowHeaderCell

    ''' <summary>
    ''' Receives the paint request for each row header cell and forwards all arguments unchanged
    ''' apart from the paintParts mask.
    ''' </summary>
    Protected Overrides Sub Paint( _
        ByVal graphics As System.Drawing.Graphics, _
        ByVal clipBounds As System.Drawing.Rectangle, _
        ByVal cellBounds As System.Drawing.Rectangle, _
        ByVal rowIndex As Integer, _
        ByVal cellState As System.Windows.Forms.DataGridViewElementStates, _
        ByVal value As Object, _
        ByVal formattedValue As Object, _
        ByVal errorText As String, _
        ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, _
        ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, _
        ByVal paintParts As System.Windows.Forms.DataGridViewPaintParts)

        ' The And Not mask clears only the ContentBackground bit. Background, border, foreground,
        ' error icon and selection bits pass through as requested, so clearing this one bit is the
        ' whole customisation.
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, _
            cellState, value, formattedValue, errorText, cellStyle, _
            advancedBorderStyle, _
            paintParts And Not DataGridViewPaintParts.ContentBackground)

    End Sub

End Class
