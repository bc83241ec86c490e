' Shows a read-only grid of monthly hours for one staff member across a range of months. The
' caller sets the two column-name fields and StartMonth and EndMonth as yyyymm integers, then
' calls GetRoudouJikan. That method adds one grid row per month and fills the cells from matching
' R_勤怠① records. When the form is shown, a label displays the period from the first day of the
' start month to the last day of the end month. The grid handlers format the cells and hide
' selection and focus.
Imports ADODB
Imports ZClass
Imports ZOOM.Win.Utility
Imports System.Text
Imports ZControls

Public Class FormSyoyo_HijoukinJikanView

    ''' <summary>
    ''' Column names are spliced directly into the SELECT and reused to read fields, so they must
    ''' name real R_勤怠① columns before GetRoudouJikan runs.
    ''' </summary>
    Public KeiyakuJikanName As String
    Public Zangyo100Name As String

    Public SikyuType As FormSyoyo_Hijoukin.stSikyuType

    Public SyoriYear As Integer
    Public StartMonth As Integer
    Public EndMonth As Integer

    ''' <summary>
    ''' Member values 0, 1 and 2 are used as column indexes and must match the grid's column order.
    ''' </summary>
    Private Enum enumGrid
        SyoriMonth
        RoudouJikan
        Zangyo100
    End Enum

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Rows are created for every month first and values are filled in afterwards, so a month with
    ''' no record keeps a row whose hour cells stay empty.
    ''' </summary>
    Public Sub GetRoudouJikan(ByVal ID As Integer)

        Me.Cursor = Cursors.WaitCursor
        ModuleMessages.SetRedraw(gridRoudouJikan.Handle, 1)

        Try
            gridRoudouJikan.Rows.Clear()

            Dim row As DataGridViewRow

            ' If StartMonth is greater than EndMonth, no rows are added.
            Dim uzuki As Integer = StartMonth
            Do While uzuki <= EndMonth

                row = New DataGridViewRow
                row.CreateCells(gridRoudouJikan)
                row.Cells(0).Value = uzuki
                gridRoudouJikan.Rows.Add(row)

                ' Splits yyyymm into year and month and steps one calendar month, e.g. 202412
                ' becomes 2024/12/1, then 2025/1/1, giving 202501.
                Dim wk As Date = Date.Parse(CInt(uzuki / 100).ToString & "/" & (uzuki Mod 100).ToString & "/1")
                wk = wk.AddMonths(1)
                uzuki = wk.Year * 100 + wk.Month
            Loop


            Dim sql As New StringBuilder

            sql.AppendLine("SELECT")
            sql.AppendLine("  処理年月,")
            sql.AppendLine(KeiyakuJikanName & ",")
            sql.AppendLine(Zangyo100Name)
            sql.AppendLine("FROM")
            sql.AppendLine("  R_勤怠①")
            sql.AppendLine("WHERE")
            sql.AppendLine("  職員ID = " & ID.ToString)
            sql.AppendLine("  AND 処理年月 >= " & StartMonth.ToString & " AND 処理年月 <= " & EndMonth.ToString)
            sql.AppendLine("ORDER BY")
            sql.AppendLine("  処理年月")

            Dim rs As New ADODB.Recordset

            ' A forward-only, read-only cursor suits the single pass below.
            rs.Open(sql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

            Try

                Do Until rs.EOF

                    ' Each record is matched to the grid row with the same month, and records for
                    ' months outside the grid are skipped. A null value is shown as 0.
                    For Each rowCurrent As DataGridViewRow In gridRoudouJikan.Rows
                        If CInt(rowCurrent.Cells(enumGrid.SyoriMonth).Value) = CInt(rs.Fields("処理年月").Value) Then
                            rowCurrent.Cells(enumGrid.RoudouJikan).Value = If(IsDBNull(rs.Fields(KeiyakuJikanName).Value), CDbl(0), CDbl(rs.Fields(KeiyakuJikanName).Value))
                            rowCurrent.Cells(enumGrid.Zangyo100).Value = If(IsDBNull(rs.Fields(Zangyo100Name).Value), CDbl(0), CDbl(rs.Fields(Zangyo100Name).Value))
                            Exit For
                        End If
                    Next

                    rs.MoveNext()
                Loop

            Finally
                ' Runs even if a value conversion throws, so the recordset is always closed.
                rs.Close()
            End Try


        Finally
            ModuleMessages.SetRedraw(gridRoudouJikan.Handle, 1)
            gridRoudouJikan.Refresh()

            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub FormSyoyo_HijoukinJikanView_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Kaishi is always the 1st of StartMonth. Shuryo becomes the last day of EndMonth, e.g.
        ' 202402 gives 2024/03/01 minus one day, which is 2024/02/29.
        Dim Kaishi As Date = Date.Parse(CInt(StartMonth / 100).ToString & "/" & (StartMonth Mod 100).ToString & "/1")
        Dim Shuryo As Date = Date.Parse(CInt(EndMonth / 100).ToString & "/" & (EndMonth Mod 100).ToString & "/1")
        Shuryo = Shuryo.AddMonths(1)
        Shuryo = Shuryo.AddDays(-1)

        Me.LabelKikan.Text = Kaishi.Month.ToString.PadLeft(2) & "月" & Kaishi.Day.ToString.PadLeft(2) & "～" _
        & Shuryo.Month.ToString.PadLeft(2) & "月" & Shuryo.Day.ToString.PadLeft(2) & "日"


    End Sub

    Private Sub gridRoudouJikan_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridRoudouJikan.CellFormatting

        ' Only numeric values are reformatted. The stored cell values stay numeric.
        Select Case e.ColumnIndex

            Case enumGrid.SyoriMonth
                If IsNumeric(e.Value) Then
                    Dim saikanSyori = CInt(e.Value)
                    ' For example, 202404 is displayed as "2024年 4月", because PadLeft pads the
                    ' month with a space.
                    e.Value = (CInt(saikanSyori / 100)).ToString.PadLeft(2) & "年" & (saikanSyori Mod 100).ToString.PadLeft(2) & "月"
                End If

            Case enumGrid.RoudouJikan
                If IsNumeric(e.Value) Then
                    ' For example, 162 is displayed as "162.0".
                    e.Value = String.Format("{0:##0.0}", CDbl(e.Value))
                End If

            Case enumGrid.Zangyo100
                If IsNumeric(e.Value) Then
                    e.Value = String.Format("{0:##0.0}", CDbl(e.Value))
                End If

        End Select

    End Sub

    Private Sub FormSyoyo_HijoukinJikanView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        For Each column As DataGridViewColumn In gridRoudouJikan.Columns
            ' Setting the selection colours equal to the normal colours makes selected cells look
            ' unselected.
            column.DefaultCellStyle.SelectionBackColor = column.DefaultCellStyle.BackColor
            column.DefaultCellStyle.SelectionForeColor = column.DefaultCellStyle.ForeColor
        Next

    End Sub

    Private Sub gridRoudouJikan_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridRoudouJikan.SelectionChanged
        Dim grid As DataGridView = CType(sender, DataGridView)
        ' Clears the selection on the current cell's row whenever the selection changes.
        grid.Rows(grid.CurrentCell.RowIndex).Selected = False
    End Sub

    Private Sub gridRoudouJikan_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles gridRoudouJikan.CellPainting
        ' Header cells have index -1 and keep their default painting.
        If e.ColumnIndex >= 0 And e.RowIndex >= 0 Then

            Dim PAINT_PARTS As DataGridViewPaintParts
            ' Paints every part except the focus rectangle. Setting Handled stops the default
            ' painting from drawing the cell again.
            PAINT_PARTS = e.PaintParts And Not DataGridViewPaintParts.Focus

            e.Paint(e.ClipBounds, PAINT_PARTS)
            e.Handled = True

        End If
    End Sub

End Class
