' Draws a two-tier header for the gridSantei grid and turns its stored cell values into display
' text. In each group of three adjacent columns, the top half of the header shows one shared
' caption, taken from MergeCells by column index, and the bottom half shows each column's own
' HeaderText. In some groups the first two columns share one lower caption. Entering and leaving a
' cell set and then clear per-cell selection colors and switch the IME by column. Formatting
' converts dates to Japanese-era text, codes to gender labels and amounts to comma-grouped
' numbers. Every branch relies on fixed column indexes, so the grid's column order must match
' them.
Partial Public Class FormHoken_GetugakuHenkou
    Inherits Form

#Region " 全ての月額変更 - 判定区分別一覧 - 個別用 - CellPaintingイベント "

    Private Sub gridSantei_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles gridSantei.CellPainting

        Dim grid As DataGridView = CType(sender, DataGridView)

        Dim colorCol As Color = System.Drawing.SystemColors.Window
        Dim colorRow As Color = Color.LavenderBlush

        ' Only column header cells are custom-painted. Data cells (RowIndex >= 0) and the top-left
        ' corner cell (ColumnIndex = -1) fall through to normal grid painting.
        If e.ColumnIndex >= 0 AndAlso e.RowIndex < 0 Then

            ' ブラシペンを作成
            Dim bg As New SolidBrush(grid.ColumnHeadersDefaultCellStyle.BackColor)
            Dim fg As New Pen(grid.GridColor)

            ' フォント、色の設定
            Dim fClr As Brush
            Dim fnt As Font = grid.DefaultCellStyle.Font

            Dim rc As Rectangle

            ' 文字をセンタリングして描画する
            Dim sf As StringFormat
            sf = New StringFormat
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center


            ' Each header cell repaints its whole group's shared band. The band therefore looks
            ' complete whichever cell of the group is repainted, for example when only one column
            ' is invalidated during scrolling or resizing.
            Select Case e.ColumnIndex

                Case 22, 23, 24  ' 国保 全ての月額変更 個別用

                    ' Cell の描画
                    e.Graphics.FillRectangle(bg, e.CellBounds)
                    rc = e.CellBounds
                    rc.X = rc.X + 1
                    rc.Y = rc.Y - 1
                    rc.Width = rc.Width - 1
                    ' ヘッダー右下に隙間ができるため微調整
                    ' 調整後の描画範囲で描画
                    e.Paint(rc, e.PaintParts And DataGridViewPaintParts.Background)

                    '結合ヘッダー部分の描画
                    rc = e.CellBounds
                    ' The band must start at column 22 even when the cell being painted is 23 or
                    ' 24. The loop walks back from the current cell's X by the width of each
                    ' earlier column in the group. Example: widths 80, 90 and 100 with column 24
                    ' at X=500 give X = 500 - 80 - 90 = 330.
                    rc.Width = grid.Columns(22).Width
                    For i As Integer = 22 To e.ColumnIndex - 1
                        rc.X = rc.X - grid.Columns(i).Width
                    Next
                    ' The band is inset one pixel from the left, two from the top and four overall
                    ' in width. It fills the top half minus 4 pixels, so the 3D border sits inside
                    ' the header cells. With the widths above and a header height of 40: X=331,
                    ' width 80+90+100-4=266, height CInt(40/2)-4=16.
                    rc.X = rc.X + 1
                    rc.Y = rc.Y + 2
                    rc.Width = rc.Width + grid.Columns(23).Width
                    rc.Width = rc.Width + grid.Columns(24).Width
                    rc.Width = rc.Width - 4
                    rc.Height = CInt(rc.Height / 2) - 4

                    e.Graphics.FillRectangle(bg, rc)
                    ControlPaint.DrawBorder3D(e.Graphics, rc, Border3DStyle.RaisedInner, Border3DSide.Bottom)
                    fClr = New SolidBrush(grid.ColumnHeadersDefaultCellStyle.ForeColor)
                    ' The shared caption comes from MergeCells by the current column index. Any
                    ' index of the group must therefore yield the same text, or the band would
                    ' change as different cells repaint it.
                    e.Graphics.DrawString(MergeCells(e.ColumnIndex), fnt, fClr, rc, sf)
                    fClr.Dispose()

                    '非結合ヘッダー部分の描画
                    rc = e.CellBounds
                    ' The lower half holds this column's own caption. CInt rounds halves to even,
                    ' so an odd height such as 45 gives CInt(22.5)=22 for both Y and height.
                    rc.Y = CInt(rc.Height / 2)
                    rc.Height = CInt(rc.Height / 2)

                    e.Graphics.DrawString(grid.Columns(e.ColumnIndex).HeaderText, fnt, New SolidBrush(grid.ColumnHeadersDefaultCellStyle.ForeColor), rc, sf)

                Case 25, 26, 27  ' 国保 全ての月額変更 個別用

                    ' Cell の描画
                    e.Graphics.FillRectangle(bg, e.CellBounds)
                    rc = e.CellBounds
                    rc.X = rc.X + 1
                    rc.Y = rc.Y - 1
                    rc.Width = rc.Width - 1
                    ' ヘッダー右下に隙間ができるため微調整
                    ' 調整後の描画範囲で描画
                    e.Paint(rc, e.PaintParts And DataGridViewPaintParts.Background)

                    '結合ヘッダー部分の描画
                    rc = grid.GetCellDisplayRectangle(25, e.RowIndex, False)
                    rc.X = rc.X + 1
                    rc.Y = rc.Y + 2
                    rc.Width = rc.Width + grid.Columns(26).Width
                    rc.Width = rc.Width + grid.Columns(27).Width
                    rc.Width = rc.Width - 4
                    rc.Height = CInt(rc.Height / 2) - 4

                    e.Graphics.FillRectangle(bg, rc)
                    ControlPaint.DrawBorder3D(e.Graphics, rc, Border3DStyle.RaisedInner, Border3DSide.Bottom)
                    ' Same layout as the first group. The band is the three columns' combined
                    ' width minus 4, drawn with only a bottom 3D edge.
                    e.Graphics.DrawString(MergeCells(e.ColumnIndex), fnt, New SolidBrush(grid.ColumnHeadersDefaultCellStyle.ForeColor), rc, sf)

                    '非結合ヘッダー部分の描画
                    rc = e.CellBounds
                    rc.Y = CInt(rc.Height / 2)
                    rc.Height = CInt(rc.Height / 2)

                    e.Graphics.DrawString(grid.Columns(e.ColumnIndex).HeaderText, fnt, New SolidBrush(grid.ColumnHeadersDefaultCellStyle.ForeColor), rc, sf)

                Case 28, 29, 30  ' 国保 全ての月額変更 個別用

                    ' Cell の描画
                    e.Graphics.FillRectangle(bg, e.CellBounds)
                    rc = e.CellBounds
                    rc.X = rc.X + 1
                    rc.Y = rc.Y - 1
                    rc.Width = rc.Width - 1
                    ' ヘッダー右下に隙間ができるため微調整
                    ' 調整後の描画範囲で描画
                    e.Paint(rc, e.PaintParts And DataGridViewPaintParts.Background)

                    '結合ヘッダー部分の描画
                    rc = grid.GetCellDisplayRectangle(28, e.RowIndex, False)
                    rc.X = rc.X + 1
                    rc.Y = rc.Y + 2
                    rc.Width = rc.Width + grid.Columns(29).Width
                    rc.Width = rc.Width + grid.Columns(30).Width
                    rc.Width = rc.Width - 4
                    rc.Height = CInt(rc.Height / 2) - 4

                    e.Graphics.FillRectangle(bg, rc)
                    ControlPaint.DrawBorder3D(e.Graphics, rc, Border3DStyle.RaisedInner, Border3DSide.Bottom)
                    e.Graphics.DrawString(MergeCells(e.ColumnIndex), fnt, New SolidBrush(grid.ColumnHeadersDefaultCellStyle.ForeColor), rc, sf)

                    '非結合ヘッダー部分の描画
                    rc = e.CellBounds
                    rc.Y = CInt(rc.Height / 2)
                    rc.Height = CInt(rc.Height / 2)

                    e.Graphics.DrawString(grid.Columns(e.ColumnIndex).HeaderText, fnt, New SolidBrush(grid.ColumnHeadersDefaultCellStyle.ForeColor), rc, sf)


                ' This group uses a different lower tier. Columns 8 and 9 share one lower caption,
                ' taken from column 8's HeaderText, and column 10 keeps its own. Whichever of the
                ' three cells is painted, all three regions are redrawn.
                Case 8 To 10  ' 一般 現行

                    '非結合ヘッダー部分の描画
                    e.Graphics.FillRectangle(bg, e.CellBounds)
                    rc = e.CellBounds
                    rc.X = rc.X + 1
                    rc.Y = rc.Y - 1
                    rc.Width = rc.Width - 1
                    ' ヘッダー右下に隙間ができるため微調整

                    ' 調整後の描画範囲で描画
                    e.Paint(rc, e.PaintParts And DataGridViewPaintParts.Background)

                    '結合ヘッダー部分の描画
                    rc = grid.GetCellDisplayRectangle(8, e.RowIndex, False)
                    rc.X = rc.X + 1
                    rc.Y = rc.Y + 2
                    rc.Width = rc.Width + grid.GetCellDisplayRectangle(9, e.RowIndex, False).Width
                    rc.Width = rc.Width + grid.GetCellDisplayRectangle(10, e.RowIndex, False).Width
                    ' Only 2 pixels come off the total width here, against 4 in the 22–30 groups.
                    ' The band is also drawn with a 3D border on all sides rather than only the
                    ' bottom.
                    rc.Width = rc.Width - 2
                    rc.Height = CInt(rc.Height / 2) - 4

                    e.Graphics.FillRectangle(bg, rc)
                    ControlPaint.DrawBorder3D(e.Graphics, rc, Border3DStyle.RaisedInner, Border3DSide.All)
                    e.Graphics.DrawString(MergeCells(8), fnt, New SolidBrush(grid.ColumnHeadersDefaultCellStyle.ForeColor), rc, sf)

                    ' The lower-left region spans columns 8 and 9 together. It is filled with the
                    ' header background first so any grid line between the two columns is covered
                    ' before the shared caption is drawn.
                    rc = grid.GetCellDisplayRectangle(8, e.RowIndex, False)
                    rc.Y = CInt(rc.Height / 2)
                    rc.Height = CInt(rc.Height / 2)
                    rc.Width = rc.Width + grid.GetCellDisplayRectangle(9, e.RowIndex, False).Width

                    '結合ヘッダー部分の描画
                    e.Graphics.FillRectangle(bg, rc)
                    ControlPaint.DrawBorder3D(e.Graphics, rc, Border3DStyle.RaisedInner, Border3DSide.All)
                    e.Graphics.DrawString(grid.Columns(8).HeaderText, fnt, New SolidBrush(grid.ColumnHeadersDefaultCellStyle.ForeColor), rc, sf)

                    '非結合ヘッダー部分の描画
                    rc = grid.GetCellDisplayRectangle(10, e.RowIndex, False)
                    rc.X = rc.X + 1
                    rc.Y = CInt(rc.Height / 2)
                    rc.Height = CInt(rc.Height / 2)
                    rc.Width = rc.Width - 2

                    e.Graphics.FillRectangle(bg, rc)
                    ControlPaint.DrawBorder3D(e.Graphics, rc, Border3DStyle.RaisedInner, Border3DSide.All)
                    e.Graphics.DrawString(grid.Columns(10).HeaderText, fnt, New SolidBrush(grid.ColumnHeadersDefaultCellStyle.ForeColor), rc, sf)

                ' The layout matches the 8–10 group: a three-column band, a merged lower caption
                ' for 11 and 12, and a separate one for 13. Here the band gets only a bottom 3D
                ' edge.
                Case 11 To 13  ' 一般 全ての月額変更 個別用

                    '非結合ヘッダー部分の描画
                    e.Graphics.FillRectangle(bg, e.CellBounds)
                    rc = e.CellBounds
                    rc.X = rc.X + 1
                    rc.Y = rc.Y - 1
                    rc.Width = rc.Width - 1
                    ' ヘッダー右下に隙間ができるため微調整
                    ' 調整後の描画範囲で描画
                    e.Paint(rc, e.PaintParts And DataGridViewPaintParts.Background)

                    '結合ヘッダー部分の描画
                    rc = grid.GetCellDisplayRectangle(11, e.RowIndex, False)
                    rc.X = rc.X + 1
                    rc.Y = rc.Y + 2
                    rc.Width = rc.Width + grid.GetCellDisplayRectangle(12, e.RowIndex, False).Width
                    rc.Width = rc.Width + grid.GetCellDisplayRectangle(13, e.RowIndex, False).Width
                    ' The 2 pixels are subtracted once from the combined width of columns 11 to
                    ' 13. The 15–17 and 18–20 groups instead subtract 2 per added column, 4 in
                    ' total.
                    rc.Width = rc.Width - 2
                    rc.Height = CInt(rc.Height / 2) - 4

                    e.Graphics.FillRectangle(bg, rc)
                    ControlPaint.DrawBorder3D(e.Graphics, rc, Border3DStyle.RaisedInner, Border3DSide.Bottom)
                    e.Graphics.DrawString(MergeCells(11), fnt, New SolidBrush(grid.ColumnHeadersDefaultCellStyle.ForeColor), rc, sf)

                    rc = grid.GetCellDisplayRectangle(11, e.RowIndex, False)
                    rc.Y = CInt(rc.Height / 2)
                    rc.Height = CInt(rc.Height / 2)
                    rc.Width = rc.Width + grid.GetCellDisplayRectangle(12, e.RowIndex, False).Width

                    '結合ヘッダー部分の描画
                    e.Graphics.FillRectangle(bg, rc)
                    ControlPaint.DrawBorder3D(e.Graphics, rc, Border3DStyle.RaisedInner, Border3DSide.All)
                    e.Graphics.DrawString(grid.Columns(11).HeaderText, fnt, New SolidBrush(grid.ColumnHeadersDefaultCellStyle.ForeColor), rc, sf)

                    '非結合ヘッダー部分の描画
                    rc = grid.GetCellDisplayRectangle(13, e.RowIndex, False)
                    rc.X = rc.X + 1
                    rc.Y = CInt(rc.Height / 2)
                    rc.Height = CInt(rc.Height / 2)
                    rc.Width = rc.Width - 2
                    e.Graphics.FillRectangle(bg, rc)
                    ControlPaint.DrawBorder3D(e.Graphics, rc, Border3DStyle.RaisedInner, Border3DSide.All)
                    e.Graphics.DrawString(grid.Columns(13).HeaderText, fnt, New SolidBrush(grid.ColumnHeadersDefaultCellStyle.ForeColor), rc, sf)

                Case 15 To 17  ' 一般 全ての月額変更 個別用

                    '非結合ヘッダー部分の描画
                    ' Cell の描画
                    e.Graphics.FillRectangle(bg, e.CellBounds)
                    rc = e.CellBounds
                    rc.X = rc.X + 1
                    rc.Y = rc.Y - 1
                    rc.Width = rc.Width - 1
                    ' ヘッダー右下に隙間ができるため微調整
                    ' 調整後の描画範囲で描画
                    e.Paint(rc, e.PaintParts And DataGridViewPaintParts.Background)

                    '結合ヘッダー部分の描画
                    'ヘッダー背景の描画
                    rc = grid.GetCellDisplayRectangle(15, e.RowIndex, False)
                    rc.X = rc.X + 1
                    rc.Y = rc.Y + 2
                    ' Each added column contributes its width minus 2. Example: widths 70, 80 and
                    ' 90 give 70 + 78 + 88 = 246, with no further reduction afterwards.
                    rc.Width = rc.Width + (grid.GetCellDisplayRectangle(16, e.RowIndex, False).Width - 2)
                    rc.Width = rc.Width + (grid.GetCellDisplayRectangle(17, e.RowIndex, False).Width - 2)
                    rc.Height = CInt(rc.Height / 2) - 4

                    e.Graphics.FillRectangle(bg, rc)
                    ControlPaint.DrawBorder3D(e.Graphics, rc, Border3DStyle.RaisedInner, Border3DSide.Bottom)
                    e.Graphics.DrawString(MergeCells(15), fnt, New SolidBrush(grid.ColumnHeadersDefaultCellStyle.ForeColor), rc, sf)

                    ' The lower tier merges columns 15 and 16 under column 15's HeaderText. Column
                    ' 17 follows with its own caption.
                    rc = grid.GetCellDisplayRectangle(15, e.RowIndex, False)
                    rc.Y = CInt(rc.Height / 2)
                    rc.Height = CInt(rc.Height / 2)
                    rc.Width = rc.Width + grid.GetCellDisplayRectangle(16, e.RowIndex, False).Width

                    '結合ヘッダー部分の描画
                    e.Graphics.FillRectangle(bg, rc)
                    ControlPaint.DrawBorder3D(e.Graphics, rc, Border3DStyle.RaisedInner, Border3DSide.All)
                    e.Graphics.DrawString(grid.Columns(15).HeaderText, fnt, New SolidBrush(grid.ColumnHeadersDefaultCellStyle.ForeColor), rc, sf)

                    '非結合ヘッダー部分の描画
                    rc = grid.GetCellDisplayRectangle(17, e.RowIndex, False)
                    rc.X = rc.X + 1
                    rc.Y = CInt(rc.Height / 2)
                    rc.Height = CInt(rc.Height / 2)
                    rc.Width = rc.Width - 2

                    e.Graphics.FillRectangle(bg, rc)
                    ControlPaint.DrawBorder3D(e.Graphics, rc, Border3DStyle.RaisedInner, Border3DSide.All)
                    e.Graphics.DrawString(grid.Columns(17).HeaderText, fnt, New SolidBrush(grid.ColumnHeadersDefaultCellStyle.ForeColor), rc, sf)

                ' Same arrangement as 15–17, anchored on column 18. Columns 18 and 19 share a
                ' lower caption and column 20 has its own.
                Case 18 To 20  ' 一般 全ての月額変更 個別用

                    '非結合ヘッダー部分の描画
                    ' Cell の描画
                    e.Graphics.FillRectangle(bg, e.CellBounds)
                    rc = e.CellBounds
                    rc.X = rc.X + 1
                    rc.Y = rc.Y - 1
                    rc.Width = rc.Width - 1
                    ' ヘッダー右下に隙間ができるため微調整
                    ' 調整後の描画範囲で描画
                    e.Paint(rc, e.PaintParts And DataGridViewPaintParts.Background)

                    '結合ヘッダー部分の描画
                    rc = grid.GetCellDisplayRectangle(18, e.RowIndex, False)
                    rc.X = rc.X + 1
                    rc.Y = rc.Y + 2
                    rc.Width = rc.Width + (grid.GetCellDisplayRectangle(19, e.RowIndex, False).Width - 2)
                    rc.Width = rc.Width + (grid.GetCellDisplayRectangle(20, e.RowIndex, False).Width - 2)
                    rc.Height = CInt(rc.Height / 2) - 4

                    e.Graphics.FillRectangle(bg, rc)
                    ControlPaint.DrawBorder3D(e.Graphics, rc, Border3DStyle.RaisedInner, Border3DSide.Bottom)
                    e.Graphics.DrawString(MergeCells(18), fnt, New SolidBrush(grid.ColumnHeadersDefaultCellStyle.ForeColor), rc, sf)

                    rc = grid.GetCellDisplayRectangle(18, e.RowIndex, False)
                    rc.Y = CInt(rc.Height / 2)
                    rc.Height = CInt(rc.Height / 2)
                    rc.Width = rc.Width + grid.GetCellDisplayRectangle(19, e.RowIndex, False).Width

                    '結合ヘッダー部分の描画
                    e.Graphics.FillRectangle(bg, rc)
                    ControlPaint.DrawBorder3D(e.Graphics, rc, Border3DStyle.RaisedInner, Border3DSide.All)
                    e.Graphics.DrawString(grid.Columns(18).HeaderText, fnt, New SolidBrush(grid.ColumnHeadersDefaultCellStyle.ForeColor), rc, sf)

                    '非結合ヘッダー部分の描画
                    rc = grid.GetCellDisplayRectangle(20, e.RowIndex, False)
                    rc.X = rc.X + 1
                    rc.Y = CInt(rc.Height / 2)
                    rc.Height = CInt(rc.Height / 2)
                    rc.Width = rc.Width - 2
                    e.Graphics.FillRectangle(bg, rc)
                    ControlPaint.DrawBorder3D(e.Graphics, rc, Border3DStyle.RaisedInner, Border3DSide.All)
                    e.Graphics.DrawString(grid.Columns(20).HeaderText, fnt, New SolidBrush(grid.ColumnHeadersDefaultCellStyle.ForeColor), rc, sf)

                Case Else
                    ' Headers outside the grouped ranges are painted normally in full. They still
                    ' count as handled below.
                    e.Paint(e.CellBounds, e.PaintParts)
            End Select

            bg.Dispose()
            fg.Dispose()
            sf.Dispose()

            ' Handled must be set for every header cell, including the default branch. Otherwise
            ' the grid would paint its standard header over the custom drawing after this handler
            ' returns.
            e.Handled = True

        End If

    End Sub

#End Region

#Region " 全ての月額変更 - 判定区分別一覧 - 個別用 - CellContentClickイベント "

    ''' <summary>
    ''' Clicking cell content selects the current cell and commits the pending edit at once. A
    ''' changed value therefore reaches the grid without the user leaving the cell.
    ''' </summary>
    Private Sub gridSantei_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSantei.CellContentClick

        Dim grid As DataGridView = CType(sender, DataGridView)

        ' クリック時にすぐ反転表示する
        If grid.CurrentCell IsNot Nothing Then
            Dim CellStyle As DataGridViewCell = grid.CurrentCell
            CellStyle.Selected = True
            ' Committing here means CellValueChanged-type handling sees the new value on the click
            ' itself rather than only when the current cell changes.
            grid.CommitEdit(CType(0, DataGridViewDataErrorContexts))
        End If

    End Sub

#End Region

#Region " 全ての月額変更 - 判定区分別一覧 - 個別用 - CellEnterイベント "

    ''' <summary>
    ''' Each cell gets the form's selection colors through its own Style while it is current.
    ''' CellLeave clears them, so only one cell carries them at a time.
    ''' </summary>
    Private Sub gridSantei_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSantei.CellEnter
        Dim grid As DataGridView = CType(sender, DataGridView)

        grid.CurrentCell.Style.SelectionBackColor = CellSelectionBackColor
        grid.CurrentCell.Style.SelectionForeColor = CellSelectionForeColor
        ' Column 36 is the only column that switches the IME to Hiragana. Everywhere else the IME
        ' is disabled, so numeric and date cells take direct keyboard input.
        If e.ColumnIndex = 36 Then
            grid.ImeMode = ImeMode.Hiragana
        Else
            grid.ImeMode = ImeMode.Disable
        End If
    End Sub

#End Region

#Region " 全ての月額変更 - 判定区分別一覧 - 個別用 - CellFormattingイベント "

    ''' <summary>
    ''' Formatting runs on every display of a cell and changes only the shown text and style. The
    ''' value stored in the underlying cell is left as it is.
    ''' </summary>
    Private Sub gridSantei_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridSantei.CellFormatting

        Dim grid As DataGridView = CType(sender, DataGridView)

        Dim df As DateTime
        Dim w As stReturnWareki
        Dim YYYYMM As Integer
        Dim W2 As stReturnWareki
        Select Case e.ColumnIndex


            Case 6  ' 生年月日
                If IsDate(e.Value) = True Then
                    ' The date is packed into a yyyymmdd integer for SeirekiToWarekiStructure. For
                    ' example, 1985-04-03 becomes 19850403.
                    df = DateTime.Parse(e.Value.ToString)
                    w = SeirekiToWarekiStructure(df.Year * 10000 + df.Month * 100 + df.Day)
                    If w.Code >= 0 Then
                        ' The returned yymmdd is split by floating division and CInt. Example:
                        ' 600403 gives 60, CInt(6004.03 Mod 100)=4 and 3, shown after the era
                        ' symbol as "60. 4. 3", with PadLeft(2) giving each part width two.
                        ' Rounding never carries, because month and day stay below 50 in those
                        ' fractions. A negative Code blanks the cell.
                        e.Value = w.Kigou & " " & CInt(w.yymmdd / 10000).ToString.PadLeft(2) & "." & CInt((w.yymmdd / 100) Mod 100).ToString.PadLeft(2) & "." & (w.yymmdd Mod 100).ToString.PadLeft(2)
                    Else
                        e.Value = ""
                    End If
                Else
                    e.Value = ""
                End If

            Case 7  ' 性別
                If IsNumeric(e.Value) = True Then
                    ' A numeric 0 shows as "男", and any other number as "女". Non-numeric values,
                    ' including empty ones, show blank.
                    If CInt(e.Value) = 0 Then
                        e.Value = "男"
                    Else
                        e.Value = "女"
                    End If
                Else
                    e.Value = ""
                End If

            Case 14, 21 ' 該当月
                Try

                    ' Only a non-empty, numeric, non-zero value is converted. InputMonthToInteger
                    ' turns the text into a yyyymm integer, and a non-positive result is marked
                    ' with the error color.
                    If e.Value.ToString <> "" AndAlso IsNumeric(e.Value) = True AndAlso CInt(e.Value) <> 0 Then

                        YYYYMM = InputMonthToInteger(e.Value.ToString)

                        If YYYYMM > 0 Then

                            ' Day 1 is appended to form a full yyyymmdd date; for example, 202404
                            ' becomes 20240401. Only the era symbol, year and month are displayed.
                            ' Unlike the birth-date column, a Code of exactly 0 counts as a
                            ' failure here and colors the cell as an error.
                            W2 = SeirekiToWarekiStructure(YYYYMM * 100 + 1)
                            If W2.Code > 0 Then
                                e.Value = W2.Kigou & " " & CInt(W2.yymmdd / 10000).ToString.PadLeft(2) & "." & CInt((W2.yymmdd / 100) Mod 100).ToString.PadLeft(2)

                            Else
                                e.CellStyle.BackColor = CellErrorColor
                            End If

                        Else
                            e.CellStyle.BackColor = CellErrorColor
                        End If

                    Else

                        ' A stored 0 means no month and shows blank without the error color. Any
                        ' other leftover text, such as a non-numeric entry, keeps its value and is
                        ' highlighted as an error.
                        If IsNumeric(e.Value) = True AndAlso CInt(e.Value) = 0 Then
                            e.Value = ""
                        End If
                        If e.Value.ToString <> "" Then
                            e.CellStyle.BackColor = CellErrorColor
                        End If

                    End If

                Catch

                    ' Any exception in the branch blanks the display instead of failing the paint.
                    ' Examples are a Nothing value on ToString or a number too large for CInt.
                    e.Value = ""

                End Try

            ' Amount columns get comma grouping; for example, 1234567 shows as "1,234,567". CInt
            ' rounds fractional values to the nearest integer, with halves going to even, before
            ' formatting. Non-numeric text is shown unchanged.
            Case 23, 24, 26, 27, 29, 30 ' 全ての月額変更 月額・額

                If IsNumeric(e.Value) = True Then
                    e.Value = String.Format("{0:#,0}", CInt(e.Value))
                End If
            Case 31, 32, 33  ' 全ての月額変更 月額・額
                If IsNumeric(e.Value) = True Then
                    e.Value = String.Format("{0:#,0}", CInt(e.Value))
                End If

            ' These are the first columns of the 8–10, 11–13, 15–17 and 18–20 header groups. They
            ' use the same comma grouping as the amount columns.
            Case 8, 11, 15, 18  ' 全ての月額変更 現行
                If IsNumeric(e.Value) = True Then
                    e.Value = String.Format("{0:#,0}", CInt(e.Value))
                End If

            Case 34  ' 全ての月額変更 月額・額
                If IsNumeric(e.Value) = True Then
                    e.Value = String.Format("{0:#,0}", CInt(e.Value))
                End If

        End Select

    End Sub

#End Region

#Region " 全ての月額変更 - 判定区分別一覧 - 個別用 - CellLeaveイベント "

    ''' <summary>
    ''' This undoes the colors set in CellEnter. Color.Empty makes the cell fall back to the grid's
    ''' inherited selection colors.
    ''' </summary>
    Private Sub gridSantei_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSantei.CellLeave

        Dim grid As DataGridView = CType(sender, DataGridView)

        grid.CurrentCell.Style.SelectionBackColor = Color.Empty
        grid.CurrentCell.Style.SelectionForeColor = Color.Empty

    End Sub

#End Region

#Region " 全ての月額変更 - 判定区分別一覧 - 個別用 - CellValidatingイベント "

    Private Sub gridSantei_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles gridSantei.CellValidating
    End Sub

#End Region

End Class
