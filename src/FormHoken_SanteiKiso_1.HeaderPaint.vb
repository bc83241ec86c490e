' Draws the column headers of gridSantei as two-tier headers and reruns the aggregation behind the
' grid. For each header cell in columns 9–17, 21–26 and 28–33, the CellPainting handler draws an
' upper caption band across a group of three columns and then the column captions in the lower
' half. All other header cells get default painting, and body cells are left to the grid. The
' handler for ComboBoxSyozoku's selection change and the re-aggregation button both end by
' reloading the grid through SetGridSanteiKiso, passing the selected items of the Syozoku, Haizoku
' and KinmuSyubetu combos in that order. The button first asks FormHoken_ReSyukei for a mode, then
' confirms with the user before it changes anything.
Partial Public Class FormHoken_SanteiKiso_1
    Inherits System.Windows.Forms.Form

    '算定処理年月
    '統合するセル名
#Region " Designer "
#End Region

#Region "日数末締が同じセルを統合して描画する"
    ''' <summary>
    ''' Runs once for each cell the grid paints. Body cells (RowIndex &gt;= 0) skip the If block and
    ''' keep default painting. Each header cell is drawn here in three steps: the grid paints its
    ''' background, the upper band is drawn from the first column of the group, and the captions are
    ''' drawn into the lower half. Setting e.Handled at the end stops the grid from painting its own
    ''' header text over the custom drawing.
    ''' </summary>
    Private Sub gridSantei_CellPainting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles gridSantei.CellPainting

        'グリッドを取得
        Dim grid As System.Windows.Forms.DataGridView = CType(sender, System.Windows.Forms.DataGridView)

        'ヘッダーを描画する
        If e.ColumnIndex >= 0 AndAlso e.RowIndex < 0 Then

            'ヘッダーの背景色ブラシを決定
            Dim backColorBrush As New SolidBrush(grid.ColumnHeadersDefaultCellStyle.BackColor)
            Dim linePen As New Pen(grid.GridColor)
            Dim foreBrush As New SolidBrush(grid.ColumnHeadersDefaultCellStyle.ForeColor)
            ' The captions use the body cells' font (DefaultCellStyle), not the header style's
            ' font, while the colours come from ColumnHeadersDefaultCellStyle.
            Dim gridFont As Font = grid.DefaultCellStyle.Font

            Dim sf As New StringFormat() '文字描画設定
            '中央寄せにする
            sf.Alignment = StringAlignment.Center
            ' Both axes are centred, so every caption sits in the middle of whatever rectangle it
            ' is drawn into.
            sf.LineAlignment = StringAlignment.Center

            ' One rectangle variable is reused and overwritten for each area drawn in turn.
            Dim cellBound As Rectangle = Nothing

            '隣のセルを統合する
            Select Case e.ColumnIndex
                ' Whichever of columns 9, 10 or 11 is being painted, the band is built from column
                ' 9's rectangle and widened by the widths of 10 and 11. Each of the three cells
                ' therefore redraws the same shared band.
                Case 9, 10, 11        '同じ値を統合する

                    'Graphicsオブジェクトを取得
                    Dim g As Graphics = e.Graphics
                    ' Wipes the cell with the header back colour first, so no earlier text remains
                    ' under the new drawing.
                    g.FillRectangle(backColorBrush, e.CellBounds)

                    cellBound = e.CellBounds
                    cellBound.X += 1                                        '境界線半ピクセル分を修正
                    cellBound.Y -= 1                                        '境界線半ピクセル分を修正
                    cellBound.Width -= 1                                    '境界線半ピクセル分を修正
                    ' Masking PaintParts down to Background lets the grid paint only the cell
                    ' background, so its own caption text is not drawn. For example, bounds
                    ' (100,0,80,40) become (101,-1,79,40).
                    e.Paint(cellBound, (e.PaintParts And DataGridViewPaintParts.Background))

                    ' With RowIndex = -1, this returns column 9's header rectangle, which anchors
                    ' the band's left edge for the whole group.
                    cellBound = grid.GetCellDisplayRectangle(9, e.RowIndex, False)
                    cellBound.X += 1
                    cellBound.Y += 2
                    cellBound.Width += grid.Columns(10).Width
                    cellBound.Width += grid.Columns(11).Width
                    cellBound.Width -= 4
                    ' The VB "/" operator yields a Double, and CInt rounds it half-to-even. With
                    ' width 80 for each column and a header height of 40, the band is 80+80+80-4 =
                    ' 236 wide and 20-4 = 16 high, starting 2 px below the header top. A height of
                    ' 41 also gives CInt(20.5) = 20.
                    cellBound.Height = CInt(cellBound.Height / 2) - 4
                    g.FillRectangle(backColorBrush, cellBound)
                    ' Only the bottom edge is drawn, which makes a line between the band and the
                    ' lower captions. The caption drawn next is MergeCells(e.ColumnIndex), so
                    ' MergeCells must hold an entry at each of indexes 9, 10 and 11; each painted
                    ' cell writes its own entry over the same band.
                    ControlPaint.DrawBorder3D(g, cellBound, Border3DStyle.RaisedInner, Border3DSide.Bottom)

                    '小さい方のセル
                    g.DrawString(MergeCells(e.ColumnIndex), gridFont, foreBrush, cellBound, sf)

                    cellBound = e.CellBounds
                    ' Y is set to half the height itself, not offset from the cell's top. This
                    ' lands in the lower half only while the header row begins at y = 0. A 40 px
                    ' header gives Y = 20 and Height = 20. The Double-to-Integer assignment rounds
                    ' half-to-even.
                    cellBound.Y = cellBound.Height / 2
                    cellBound.Height = cellBound.Height / 2
                    '小さい方のセル
                    g.DrawString(grid.Columns(e.ColumnIndex).HeaderText, gridFont, foreBrush, cellBound, sf)

                ' Same drawing as columns 9–11, anchored on column 12. MergeCells must hold
                ' entries at indexes 12–14.
                Case 12, 13, 14        '同じ値を統合する

                    'Graphicsオブジェクトを取得
                    Dim g As Graphics = e.Graphics
                    g.FillRectangle(backColorBrush, e.CellBounds)

                    cellBound = e.CellBounds
                    cellBound.X += 1                                        '境界線半ピクセル分を修正
                    cellBound.Y -= 1                                        '境界線半ピクセル分を修正
                    cellBound.Width -= 1                                    '境界線半ピクセル分を修正
                    e.Paint(cellBound, (e.PaintParts And DataGridViewPaintParts.Background))

                    cellBound = grid.GetCellDisplayRectangle(12, e.RowIndex, False)
                    cellBound.X += 1
                    cellBound.Y += 2
                    cellBound.Width += grid.Columns(13).Width
                    cellBound.Width += grid.Columns(14).Width
                    cellBound.Width -= 4
                    cellBound.Height = CInt(cellBound.Height / 2) - 4
                    g.FillRectangle(backColorBrush, cellBound)
                    ControlPaint.DrawBorder3D(g, cellBound, Border3DStyle.RaisedInner, Border3DSide.Bottom)

                    '小さい方のセル
                    g.DrawString(MergeCells(e.ColumnIndex), gridFont, foreBrush, cellBound, sf)

                    cellBound = e.CellBounds
                    cellBound.Y = cellBound.Height / 2
                    cellBound.Height = cellBound.Height / 2
                    '小さい方のセル
                    g.DrawString(grid.Columns(e.ColumnIndex).HeaderText, gridFont, foreBrush, cellBound, sf)

                ' Same drawing again, anchored on column 15, with MergeCells entries needed at
                ' indexes 15–17.
                Case 15, 16, 17        '同じ値を統合する

                    'Graphicsオブジェクトを取得
                    Dim g As Graphics = e.Graphics
                    g.FillRectangle(backColorBrush, e.CellBounds)

                    cellBound = e.CellBounds
                    cellBound.X += 1                                        '境界線半ピクセル分を修正
                    cellBound.Y -= 1                                        '境界線半ピクセル分を修正
                    cellBound.Width -= 1                                    '境界線半ピクセル分を修正
                    e.Paint(cellBound, (e.PaintParts And DataGridViewPaintParts.Background))

                    cellBound = grid.GetCellDisplayRectangle(15, e.RowIndex, False)
                    cellBound.X += 1
                    cellBound.Y += 2
                    cellBound.Width += grid.Columns(16).Width
                    cellBound.Width += grid.Columns(17).Width
                    cellBound.Width -= 4
                    cellBound.Height = CInt(cellBound.Height / 2) - 4
                    g.FillRectangle(backColorBrush, cellBound)
                    ControlPaint.DrawBorder3D(g, cellBound, Border3DStyle.RaisedInner, Border3DSide.Bottom)

                    '小さい方のセル
                    g.DrawString(MergeCells(e.ColumnIndex), gridFont, foreBrush, cellBound, sf)

                    cellBound = e.CellBounds
                    cellBound.Y = cellBound.Height / 2
                    cellBound.Height = cellBound.Height / 2
                    '小さい方のセル
                    g.DrawString(grid.Columns(e.ColumnIndex).HeaderText, gridFont, foreBrush, cellBound, sf)

                ' This group differs from 9–17 in three ways. The widths come from the display
                ' rectangles of columns 22 and 23. The band has a border on all four sides. The
                ' band text is always MergeCells(21), whichever of the three cells is painted. The
                ' lower half is also split into two boxes: columns 21+22 share column 21's
                ' caption, and column 23 has its own.
                Case 21, 22, 23        '同じ値を統合する

                    'Graphicsオブジェクトを取得
                    Dim g As Graphics = e.Graphics
                    g.FillRectangle(backColorBrush, e.CellBounds)

                    cellBound = e.CellBounds
                    cellBound.X += 1                                        '境界線半ピクセル分を修正
                    cellBound.Y -= 1                                        '境界線半ピクセル分を修正
                    cellBound.Width -= 1
                    e.Paint(cellBound, (e.PaintParts And DataGridViewPaintParts.Background))

                    cellBound = grid.GetCellDisplayRectangle(21, e.RowIndex, False)
                    cellBound.X += 1
                    cellBound.Y += 2
                    cellBound.Width += grid.GetCellDisplayRectangle(22, e.RowIndex, False).Width
                    cellBound.Width += grid.GetCellDisplayRectangle(23, e.RowIndex, False).Width
                    ' With three 80 px columns, the band is 80+80+80-2 = 238 wide. It is 2 px
                    ' wider than in the 9–17 groups, which subtract 4.
                    cellBound.Width -= 2
                    cellBound.Height = CInt(cellBound.Height / 2) - 4
                    g.FillRectangle(backColorBrush, cellBound)
                    ControlPaint.DrawBorder3D(g, cellBound, Border3DStyle.RaisedInner, Border3DSide.All)
                    '小さい方のセル
                    g.DrawString(MergeCells(21), gridFont, foreBrush, cellBound, sf)

                    ' The lower-left box starts from column 21's full rectangle and is widened by
                    ' column 22's width, so it spans both columns. For example, 80+80 gives 160.
                    cellBound = grid.GetCellDisplayRectangle(21, e.RowIndex, False)
                    cellBound.Y = cellBound.Height / 2
                    cellBound.Height = cellBound.Height / 2
                    cellBound.Width += grid.GetCellDisplayRectangle(22, e.RowIndex, False).Width
                    g.FillRectangle(backColorBrush, cellBound)
                    ' The box is filled and bordered before its text is drawn, so it covers the
                    ' grid's per-column lines between 21 and 22. Column 22's own HeaderText is
                    ' never drawn.
                    ControlPaint.DrawBorder3D(g, cellBound, Border3DStyle.RaisedInner, Border3DSide.All)

                    '小さい方のセル
                    g.DrawString(grid.Columns(21).HeaderText, gridFont, foreBrush, cellBound, sf)

                    ' Column 23's lower box is inset 1 px on the left and 1 px on the right (X+1,
                    ' Width-2), so its border stays inside the column.
                    cellBound = grid.GetCellDisplayRectangle(23, e.RowIndex, False)
                    cellBound.X += 1
                    cellBound.Y = cellBound.Height / 2
                    cellBound.Height = cellBound.Height / 2
                    cellBound.Width -= 2
                    g.FillRectangle(backColorBrush, cellBound)
                    ControlPaint.DrawBorder3D(g, cellBound, Border3DStyle.RaisedInner, Border3DSide.All)
                    '小さい方のセル
                    g.DrawString(grid.Columns(23).HeaderText, gridFont, foreBrush, cellBound, sf)

                ' Same layout as 21–23, anchored on column 24 with MergeCells(24). Only the bottom
                ' edge of the upper band is bordered here. The lower boxes still get borders on
                ' all sides.
                Case 24, 25, 26        '同じ値を統合する

                    'Graphicsオブジェクトを取得
                    Dim g As Graphics = e.Graphics
                    g.FillRectangle(backColorBrush, e.CellBounds)

                    cellBound = e.CellBounds
                    cellBound.X += 1                                        '境界線半ピクセル分を修正
                    cellBound.Y -= 1                                        '境界線半ピクセル分を修正
                    cellBound.Width -= 1
                    e.Paint(cellBound, (e.PaintParts And DataGridViewPaintParts.Background))

                    cellBound = grid.GetCellDisplayRectangle(24, e.RowIndex, False)
                    cellBound.X += 1
                    cellBound.Y += 2
                    cellBound.Width += grid.GetCellDisplayRectangle(25, e.RowIndex, False).Width
                    cellBound.Width += grid.GetCellDisplayRectangle(26, e.RowIndex, False).Width
                    cellBound.Width -= 2
                    cellBound.Height = CInt(cellBound.Height / 2) - 4
                    g.FillRectangle(backColorBrush, cellBound)
                    ControlPaint.DrawBorder3D(g, cellBound, Border3DStyle.RaisedInner, Border3DSide.Bottom)
                    '小さい方のセル
                    g.DrawString(MergeCells(24), gridFont, foreBrush, cellBound, sf)

                    cellBound = grid.GetCellDisplayRectangle(24, e.RowIndex, False)
                    cellBound.Y = cellBound.Height / 2
                    cellBound.Height = cellBound.Height / 2
                    cellBound.Width += grid.GetCellDisplayRectangle(25, e.RowIndex, False).Width
                    g.FillRectangle(backColorBrush, cellBound)
                    ControlPaint.DrawBorder3D(g, cellBound, Border3DStyle.RaisedInner, Border3DSide.All)
                    '小さい方のセル
                    g.DrawString(grid.Columns(24).HeaderText, gridFont, foreBrush, cellBound, sf)

                    cellBound = grid.GetCellDisplayRectangle(26, e.RowIndex, False)
                    cellBound.X += 1
                    cellBound.Y = cellBound.Height / 2
                    cellBound.Height = cellBound.Height / 2
                    cellBound.Width -= 2
                    g.FillRectangle(backColorBrush, cellBound)
                    ControlPaint.DrawBorder3D(g, cellBound, Border3DStyle.RaisedInner, Border3DSide.All)
                    '小さい方のセル
                    g.DrawString(grid.Columns(26).HeaderText, gridFont, foreBrush, cellBound, sf)

                Case 28, 29, 30        '同じ値を統合する

                    'Graphicsオブジェクトを取得
                    Dim g As Graphics = e.Graphics
                    g.FillRectangle(backColorBrush, e.CellBounds)

                    cellBound = e.CellBounds
                    cellBound.X += 1                                        '境界線半ピクセル分を修正
                    cellBound.Y -= 1                                        '境界線半ピクセル分を修正
                    cellBound.Width -= 1
                    e.Paint(cellBound, (e.PaintParts And DataGridViewPaintParts.Background))

                    cellBound = grid.GetCellDisplayRectangle(28, e.RowIndex, False)
                    cellBound.X += 1
                    cellBound.Y += 2
                    ' Here 2 px is taken from each added column's width instead of from the total.
                    ' With 80 px columns this gives 80+78+78 = 236, the same result as the 9–17
                    ' groups.
                    cellBound.Width += (grid.GetCellDisplayRectangle(29, e.RowIndex, False).Width - 2)
                    cellBound.Width += (grid.GetCellDisplayRectangle(30, e.RowIndex, False).Width - 2)
                    cellBound.Height = CInt(cellBound.Height / 2) - 4
                    g.FillRectangle(backColorBrush, cellBound)
                    ControlPaint.DrawBorder3D(g, cellBound, Border3DStyle.RaisedInner, Border3DSide.Bottom)
                    '小さい方のセル
                    g.DrawString(MergeCells(28), gridFont, foreBrush, cellBound, sf)

                    ' Columns 28 and 29 share one lower box with column 28's caption. Column 30
                    ' gets the separate box below.
                    cellBound = grid.GetCellDisplayRectangle(28, e.RowIndex, False)
                    cellBound.Y = cellBound.Height / 2
                    cellBound.Height = cellBound.Height / 2
                    cellBound.Width += grid.GetCellDisplayRectangle(29, e.RowIndex, False).Width
                    g.FillRectangle(backColorBrush, cellBound)
                    ControlPaint.DrawBorder3D(g, cellBound, Border3DStyle.RaisedInner, Border3DSide.All)
                    '小さい方のセル
                    g.DrawString(grid.Columns(28).HeaderText, gridFont, foreBrush, cellBound, sf)

                    cellBound = grid.GetCellDisplayRectangle(30, e.RowIndex, False)
                    cellBound.X += 1
                    cellBound.Y = cellBound.Height / 2
                    cellBound.Height = cellBound.Height / 2
                    cellBound.Width -= 2
                    g.FillRectangle(backColorBrush, cellBound)
                    ControlPaint.DrawBorder3D(g, cellBound, Border3DStyle.RaisedInner, Border3DSide.All)
                    '小さい方のセル
                    g.DrawString(grid.Columns(30).HeaderText, gridFont, foreBrush, cellBound, sf)

                ' Same layout as 28–30, anchored on column 31 with MergeCells(31). Columns 31+32
                ' share column 31's caption, and column 33 has its own.
                Case 31, 32, 33        '同じ値を統合する

                    'Graphicsオブジェクトを取得
                    Dim g As Graphics = e.Graphics
                    g.FillRectangle(backColorBrush, e.CellBounds)

                    cellBound = e.CellBounds
                    cellBound.X += 1                                        '境界線半ピクセル分を修正
                    cellBound.Y -= 1                                        '境界線半ピクセル分を修正
                    cellBound.Width -= 1
                    e.Paint(cellBound, (e.PaintParts And DataGridViewPaintParts.Background))

                    cellBound = grid.GetCellDisplayRectangle(31, e.RowIndex, False)
                    cellBound.X += 1
                    cellBound.Y += 2
                    cellBound.Width += (grid.GetCellDisplayRectangle(32, e.RowIndex, False).Width - 2)
                    cellBound.Width += (grid.GetCellDisplayRectangle(33, e.RowIndex, False).Width - 2)
                    cellBound.Height = CInt(cellBound.Height / 2) - 4
                    g.FillRectangle(backColorBrush, cellBound)
                    ControlPaint.DrawBorder3D(g, cellBound, Border3DStyle.RaisedInner, Border3DSide.Bottom)
                    '小さい方のセル
                    g.DrawString(MergeCells(31), gridFont, foreBrush, cellBound, sf)

                    cellBound = grid.GetCellDisplayRectangle(31, e.RowIndex, False)
                    cellBound.Y = cellBound.Height / 2
                    cellBound.Height = cellBound.Height / 2
                    cellBound.Width += grid.GetCellDisplayRectangle(32, e.RowIndex, False).Width
                    g.FillRectangle(backColorBrush, cellBound)
                    ControlPaint.DrawBorder3D(g, cellBound, Border3DStyle.RaisedInner, Border3DSide.All)
                    '小さい方のセル
                    g.DrawString(grid.Columns(31).HeaderText, gridFont, foreBrush, cellBound, sf)

                    cellBound = grid.GetCellDisplayRectangle(33, e.RowIndex, False)
                    cellBound.X += 1
                    cellBound.Y = cellBound.Height / 2
                    cellBound.Height = cellBound.Height / 2
                    cellBound.Width -= 2
                    g.FillRectangle(backColorBrush, cellBound)
                    ControlPaint.DrawBorder3D(g, cellBound, Border3DStyle.RaisedInner, Border3DSide.All)
                    '小さい方のセル
                    g.DrawString(grid.Columns(33).HeaderText, gridFont, foreBrush, cellBound, sf)

                ' Columns 0–8, 18–20, 27 and 34 onward are painted with all their parts as usual.
                ' They still end with e.Handled = True, because the grid has already drawn them
                ' here.
                Case Else
                    e.Paint(e.CellBounds, e.PaintParts)
            End Select

            'リソースを解放する
            backColorBrush.Dispose()
            linePen.Dispose()
            foreBrush.Dispose()
            ' gridFont is not disposed because it belongs to the grid's cell style and is only
            ' borrowed. The brushes, pen and StringFormat are created anew on each header paint,
            ' so each one is released here.
            sf.Dispose()

            'セルの描画が完了したことを知らせる
            e.Handled = True
        End If

    End Sub
#End Region

#Region " 所属・職種・勤務地その他が変わったとき "
    ''' <summary>
    ''' Reloads the grid for the new selection. Items(SelectedIndex) throws when an index is -1, so
    ''' the three casts run only after checkComboBox() returns True. The fourth argument is always
    ''' an empty string here.
    ''' </summary>
    Private Sub ComboBoxSyozoku_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxSyozoku.SelectedIndexChanged
        If checkComboBox() Then
            Dim ComboItem1 As ModuleComboListBox.ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim ComboItem2 As ModuleComboListBox.ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim ComboItem3 As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
            SetGridSanteiKiso(ComboItem1, ComboItem2, ComboItem3, "")
        End If
    End Sub
#End Region

#Region " ボタンイベント "
    ''' <summary>
    ''' The mode stays None unless the dialog closes with OK. In that case no prompt is shown and no
    ''' branch runs; only the grid regains focus.
    ''' </summary>
    Private Sub ButtonSyuukei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSyuukei.Click

        Dim Mode As FormHoken_ReSyukei.enumSyukeiMode = FormHoken_ReSyukei.enumSyukeiMode.None
        Dim f As New FormHoken_ReSyukei()
        Try
            Dim r As DialogResult = f.ShowDialog(Me)
            If r = Windows.Forms.DialogResult.OK Then
                Mode = f.Mode
            End If
        Finally
            ' The dialog is closed and disposed in Finally, so it is released even if ShowDialog
            ' throws. DoEvents lets the form repaint the area the dialog covered before any
            ' message boxes or long work start.
            f.Close()
            f.Dispose()
            Application.DoEvents()
        End Try

        ' Month_3 needs one confirmation. Syukei needs two, and the first defaults to No
        ' (Button2). A No at any prompt returns focus to the grid and leaves the data untouched.
        If Mode = FormHoken_ReSyukei.enumSyukeiMode.Month_3 Then
            If MessageBox.Show(Me, "３月平均等を修正します。" & vbCrLf & "よろしいですか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                gridSantei.Focus()
                Exit Sub
            End If
        ElseIf Mode = FormHoken_ReSyukei.enumSyukeiMode.Syukei Then
            If MessageBox.Show(Me, "算定基礎を再集計します。よろしいですか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                gridSantei.Focus()
                Exit Sub
            End If
            If MessageBox.Show(Me, "修正されている場合には元に戻ります。" & vbCrLf & "再集計を開始します。よろしいですか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                gridSantei.Focus()
                Exit Sub
            End If
        End If

        ' Month_3 calls Syukei3Month with no transaction opened here. Only the Syukei path wraps
        ' its work in BeginTrans/CommitTrans.
        If Mode = FormHoken_ReSyukei.enumSyukeiMode.Month_3 Then
            Syukei3Month()
        ElseIf Mode = FormHoken_ReSyukei.enumSyukeiMode.Syukei Then
            ' The two deletes, the copy and SetSanteiKiso are committed together. If any step
            ' throws, all of them are undone.
            ClassDatabase.DB.BeginTrans()
            Try

                Dim sb As System.Text.StringBuilder

                'TMP_社会保険_月額変更を削除
                sb = New System.Text.StringBuilder()
                sb.AppendLine("DELETE")
                sb.AppendLine("FROM")
                sb.AppendLine("  TMP_社会保険_月額変更")
                ClassDatabase.DB.Execute(sb.ToString)

                'TMP_社会保険_月額変更へ退避
                sb = New System.Text.StringBuilder()
                ' The INSERT has no column list, so TMP_社会保険_月額変更 must have columns matching this
                ' select list in number and order. The WHERE clause matches the DELETE that
                ' follows, so exactly the rows about to be removed are saved first.
                sb.AppendLine("INSERT INTO TMP_社会保険_月額変更")
                sb.AppendLine("SELECT")
                sb.AppendLine("  職員ID,")
                sb.AppendLine("  算定処理年月,")
                sb.AppendLine("  改定,")
                sb.AppendLine("  変更届日数_1,")
                sb.AppendLine("  変更届月_1,")
                sb.AppendLine("  変更届額_1,")
                sb.AppendLine("  変更届現物_1,")
                sb.AppendLine("  変更届日数_2,")
                sb.AppendLine("  変更届月_2,")
                sb.AppendLine("  変更届額_2,")
                sb.AppendLine("  変更届現物_2,")
                sb.AppendLine("  変更届日数_3,")
                sb.AppendLine("  変更届月_3,")
                sb.AppendLine("  変更届額_3,")
                sb.AppendLine("  変更届現物_3,")
                sb.AppendLine("  遡及支払額,")
                sb.AppendLine("  備考,")
                sb.AppendLine("  月額変更")
                sb.AppendLine("FROM")
                sb.AppendLine("  R_社会保険_月額変更届")
                sb.AppendLine("WHERE")
                ' The month is concatenated into the SQL as an unquoted literal. CStr(0) turns
                ' into the literal 0, so rows whose 月額変更 is NULL or 0 are chosen.
                sb.AppendLine("  算定処理年月 = " + Me.SanteiMonth.ToString())
                sb.AppendLine("  AND (月額変更 IS NULL OR 月額変更 = " + CStr(0) + ")")
                ClassDatabase.DB.Execute(sb.ToString)

                '月額変更のデータを消します。
                sb = New System.Text.StringBuilder()
                ' Removes only the current month's rows with 月額変更 NULL or 0. Rows with any other
                ' 月額変更 value survive the re-aggregation.
                sb.AppendLine("DELETE")
                sb.AppendLine("FROM")
                sb.AppendLine("  R_社会保険_月額変更届")
                sb.AppendLine("WHERE")
                sb.AppendLine("  算定処理年月 = " + Me.SanteiMonth.ToString())
                sb.AppendLine("  AND (月額変更 IS NULL OR 月額変更 = " + CStr(0) + ")")
                ClassDatabase.DB.Execute(sb.ToString())

                '再集計
                SetSanteiKiso()

                ' The commit happens only after SetSanteiKiso returns without throwing.
                ClassDatabase.DB.CommitTrans()
            Catch ex As Exception
                ' Rolling back restores the deleted rows and the earlier contents of the work
                ' table. The error is reported, and the code still continues on to reload the
                ' grid.
                ClassDatabase.DB.RollbackTrans()
                MessageBox.Show(Me, "再集計に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' The grid is reloaded after both success and failure. The local names differ from the
            ' combo handler, but the arguments are still passed in Syozoku, Haizoku, KinmuSyubetu
            ' order. No checkComboBox() call precedes these casts, so each of the three combos
            ' must have a selection at this point.
            Dim ComboItem3 As ModuleComboListBox.ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim ComboItem1 As ModuleComboListBox.ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim ComboItem2 As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
            SetGridSanteiKiso(ComboItem3, ComboItem1, ComboItem2, "")

        End If
        ' Every path that reaches the end, including Month_3 and None, gives focus back to the
        ' grid.
        gridSantei.Focus()
    End Sub
#End Region

End Class
