' Shared handler for a grid's RowPostPaint event that draws a 2-pixel blue line under the row
' holding the current cell. It works from the row's bounds, the header width, the total visible
' column width and the horizontal scroll offset, so the line matches what is on screen.
Imports System.Windows.Forms
Imports System.Drawing

''' <summary>
''' DataGridView:行カスタマイズクラス
''' </summary>
Public Class ClassDataGridViewRow

    Public Shared Sub RowSelectDraw(ByVal Sender As Object, ByVal e As DataGridViewRowPostPaintEventArgs)

        ' DirectCast throws if the handler is attached to anything other than a DataGridView.
        Dim dgv As DataGridView = DirectCast(Sender, DataGridView)

        If dgv.CurrentCell IsNot Nothing Then
            If e.RowIndex >= 0 Then

                If e.RowIndex = dgv.CurrentCell.RowIndex Then

                    Dim x As Integer
                    Dim y As Integer
                    Dim rowHeaderWidth As Integer = _
                        If(dgv.RowHeadersVisible, dgv.RowHeadersWidth, 0)
                    ' Bottom pixel row of the row, e.g. Top 40 and Height 22 give y = 61.
                    y = e.RowBounds.Top + e.RowBounds.Height - 1
                    ' Right end of the visible columns in client coordinates, e.g. header 41 +
                    ' columns 300 - scroll 50 gives x = 291.
                    x = rowHeaderWidth _
                    + dgv.Columns.GetColumnsWidth( _
                        DataGridViewElementStates.Visible) _
                    - dgv.HorizontalScrollingOffset

                    Using p As New Pen(Color.Blue, 2)
                        ' The line starts at the header's right edge, so it never crosses the row
                        ' header, and it stops where the columns end.
                        e.Graphics.DrawLine(p, rowHeaderWidth, y, x, y)
                    End Using

                End If
            End If
        End If

    End Sub

End Class
