' Recomputes and saves the standard remuneration figures for the month in SanteiMonth, and drives
' the grid that shows them. Syukei3Month reads each record of R_社会保険_月額変更届 for that month whose
' 月額変更 is null or 0. It derives the total and three-month average through ClassSyakaiHoken, fixes
' the health and pension amounts and grades, writes them back, and reloads the grid through
' SetGridSanteiKiso using the three filter combo boxes. The grid handlers format raw values for
' display, keep the current cell on an editable column and switch the IME per column.
' SaveSanteiData writes one edited value in a transaction and, for two groups of grade columns,
' passes the row's values to Syaho.ReNewSyahoJuzen before committing.
Imports ADODB
Imports System.Text

Partial Public Class FormHoken_SanteiKiso_1
    Inherits System.Windows.Forms.Form

#Region "３ヶ月平均"
    ''' <summary>
    ''' For each matching row, a stored correction that equals the stored average is cleared first.
    ''' The new total and average are then written, together with grades computed from either the
    ''' new average or a remaining positive correction. Rows whose total is not positive get their
    ''' previous grades copied into the decided fields instead.
    ''' </summary>
    Private Sub Syukei3Month()

        ' The wait cursor is reset in the outer Finally, so it returns to normal even when a query
        ' or the grid reload throws.
        Me.Cursor = Cursors.WaitCursor

        Try
            '修正平均をクリアする
            Dim cmm1 As New ADODB.Command
            Dim sql As New StringBuilder

            sql.AppendLine("UPDATE R_社会保険_月額変更届 SET")
            sql.AppendLine("  修正平均 = @修正平均")
            sql.AppendLine("WHERE")
            sql.AppendLine("  職員ID = @職員ID")
            sql.AppendLine("  AND 算定処理年月 = " & SanteiMonth.ToString)
            ' Every statement in this method repeats the same filter: month equal to SanteiMonth
            ' and 月額変更 null or 0. The updates therefore touch the same rows the SELECT reads.
            sql.AppendLine("  AND (R_社会保険_月額変更届.月額変更 IS NULL OR R_社会保険_月額変更届.月額変更 = " & 0 & ")")

            ' Both commands are built once before the loop and reused for every row; only their
            ' parameter values change per employee.
            cmm1.ActiveConnection = ClassDatabase.DB
            cmm1.CommandText = sql.ToString
            cmm1.CreateParameter("@職員ID", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0)
            cmm1.CreateParameter("@修正平均", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0)

            sql = New StringBuilder
            sql.AppendLine("UPDATE R_社会保険_月額変更届 SET")
            sql.AppendLine("  総計 = @総計,")
            sql.AppendLine("  3月平均 = @3月平均,")
            sql.AppendLine("  決定報酬月額（健保） = @決定報酬月額（健保）,")
            sql.AppendLine("  決定等級（健保） = @決定等級（健保）,")
            sql.AppendLine("  決定報酬月額（厚年） = @決定報酬月額（厚年）,")
            sql.AppendLine("  決定等級（厚年） = @決定等級（厚年）")
            sql.AppendLine("WHERE")
            sql.AppendLine("  職員ID = @職員ID")
            sql.AppendLine("  AND 算定処理年月 = " & SanteiMonth.ToString)
            sql.AppendLine("  AND (R_社会保険_月額変更届.月額変更 IS NULL OR R_社会保険_月額変更届.月額変更 = " & 0 & ")")

            ' cmm2 writes all six computed columns at once, and both branches below fill every
            ' parameter before executing it.
            Dim cmm2 As New ADODB.Command
            cmm2.ActiveConnection = ClassDatabase.DB
            cmm2.CommandText = sql.ToString
            cmm2.CreateParameter("@職員ID", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0)
            cmm2.CreateParameter("@総計", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0)
            cmm2.CreateParameter("@3月平均", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0)
            cmm2.CreateParameter("@決定報酬月額（健保）", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0)
            cmm2.CreateParameter("@決定等級（健保）", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0)
            cmm2.CreateParameter("@決定報酬月額（厚年）", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0)
            cmm2.CreateParameter("@決定等級（厚年）", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0)

            sql = New StringBuilder
            sql.AppendLine("SELECT")
            sql.AppendLine("  R_社会保険_月額変更届.*,")
            sql.AppendLine("  M_職員.パート区分,")
            sql.AppendLine("  LINK_計算区分.年金,")
            sql.AppendLine("  LINK_計算区分.医療保険")
            sql.AppendLine("FROM")
            ' The LEFT JOINs keep records that have no matching M_職員 or LINK_計算区分 row. Their
            ' joined columns then come back null, which is why パート区分, 年金 and 医療保険 default to 0
            ' below.
            sql.AppendLine("  (R_社会保険_月額変更届")
            sql.AppendLine("  LEFT JOIN M_職員 ON R_社会保険_月額変更届.職員ID = M_職員.職員ID)")
            sql.AppendLine("  LEFT JOIN LINK_計算区分 ON R_社会保険_月額変更届.職員ID = LINK_計算区分.職員ID")
            sql.AppendLine("WHERE")
            sql.AppendLine("  算定処理年月 = " & SanteiMonth.ToString)
            sql.AppendLine("  AND (R_社会保険_月額変更届.月額変更 IS NULL OR R_社会保険_月額変更届.月額変更 = " & 0 & ")")

            Dim rec As New ADODB.Recordset
            ' A forward-only, read-only cursor is enough because rows are changed through the
            ' separate commands, not through the recordset. It also means the recordset keeps the
            ' values read before those commands run.
            rec.Open(sql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

            Try
                While rec.EOF = False

                    Dim SyokuinID As Integer = rec.Fields("職員ID").Value

                    'まず修正平均を総計に反映、新しい修正平均はゼロではじめる
                    Dim Cleared As Boolean = False
                    ' A stored correction equal to the stored three-month average is treated as no
                    ' correction: it is reset to 0 in the table and Cleared is set. Cleared is
                    ' needed because the recordset still holds the old value, which would
                    ' otherwise override the new average further down. Example: 3月平均 300000 with
                    ' 修正平均 300000 is cleared; 修正平均 280000 is kept.
                    If Not IsDBNull(rec.Fields("3月平均").Value) AndAlso Not IsDBNull(rec.Fields("修正平均").Value) AndAlso CInt(rec.Fields("3月平均").Value) = CInt(rec.Fields("修正平均").Value) Then
                        cmm1.Parameters("@職員ID").Value = SyokuinID
                        cmm1.Parameters("@修正平均").Value = 0
                        cmm1.Execute()
                        Cleared = True
                    End If

                    Dim PartKbn As Integer = If(IsDBNull(rec.Fields("パート区分").Value), 0, CInt(rec.Fields("パート区分").Value))

                    ' The three reporting months, their amounts and their in-kind amounts are
                    ' passed as parallel arrays, with index 0 to 2 matching the _1 to _3 columns.
                    ' Only the in-kind amounts treat null as 0.
                    Dim YM(2) As Integer
                    YM(0) = rec.Fields("変更届月_1").Value
                    YM(1) = rec.Fields("変更届月_2").Value
                    YM(2) = rec.Fields("変更届月_3").Value

                    Dim GK(2) As Integer
                    GK(0) = rec.Fields("変更届額_1").Value
                    GK(1) = rec.Fields("変更届額_2").Value
                    GK(2) = rec.Fields("変更届額_3").Value

                    Dim GP(2) As Integer
                    GP(0) = If(IsDBNull(rec.Fields("変更届現物_1").Value), 0, CInt(rec.Fields("変更届現物_1").Value))
                    GP(1) = If(IsDBNull(rec.Fields("変更届現物_2").Value), 0, CInt(rec.Fields("変更届現物_2").Value))
                    GP(2) = If(IsDBNull(rec.Fields("変更届現物_3").Value), 0, CInt(rec.Fields("変更届現物_3").Value))

                    ' Only the Soukei and Month3 fields of this result are used in this method.
                    Dim Syahogaku As ClassSyakaiHoken.stSyahoTaisyouKingaku = ClassSyakaiHoken.SyahoTaisyouKingaku(PartKbn, YM, GK, GP)

                    cmm2.Parameters("@職員ID").Value = SyokuinID
                    cmm2.Parameters("@総計").Value = Syahogaku.Soukei
                    cmm2.Parameters("@3月平均").Value = Syahogaku.Month3
                    ' A positive total yields newly computed grades. A total of 0 or less keeps
                    ' the previous (従前) amounts and grades as the decided ones, so the row is
                    ' written in either case.
                    If Syahogaku.Soukei > 0 Then

                        Dim syahoCalc As New ClassSyakaiHoken


                        Dim nenkin_kbn As Integer = If(IsDBNull(rec.Fields("年金").Value), 0, CInt(rec.Fields("年金").Value))
                        Dim iryo_kbn As Integer = If(IsDBNull(rec.Fields("医療保険").Value), 0, CInt(rec.Fields("医療保険").Value))

                        Dim keisan_gaku As Integer = Syahogaku.Month3
                        ' A positive correction average replaces the new three-month average as
                        ' the basis for the grades, unless it was just cleared above. Example:
                        ' Month3 310000 with 修正平均 290000 gives keisan_gaku 290000; with 修正平均 null
                        ' or 0 it stays 310000.
                        If Not Cleared AndAlso Not IsDBNull(rec.Fields("修正平均").Value) AndAlso CInt(rec.Fields("修正平均").Value) > 0 Then
                            keisan_gaku = rec.Fields("修正平均").Value
                        End If
                        '報酬額計算に計算区分追加 2018/02/19
                        Dim HS As ClassSyakaiHoken.stHousyuGetugaku = syahoCalc.GetHousyuGetugaku(nenkin_kbn, iryo_kbn, keisan_gaku, SanteiMonth)

                        ' GetHousyuGetugaku returns a separate amount and grade for health
                        ' insurance and pension, computed from the employee's 年金 and 医療保険
                        ' classification and SanteiMonth.
                        cmm2.Parameters("@決定報酬月額（健保）").Value = HS.KenpoGetugaku
                        cmm2.Parameters("@決定等級（健保）").Value = HS.KenpoToukyu
                        cmm2.Parameters("@決定報酬月額（厚年）").Value = HS.NenkinGetugaku
                        cmm2.Parameters("@決定等級（厚年）").Value = HS.NenkinToukyu

                        ' データベースの更新
                        cmm2.Execute()

                    Else

                        'データベースに従前のデータを入れる
                        cmm2.Parameters("@決定報酬月額（健保）").Value = rec.Fields("従前報酬月額（健保）").Value
                        cmm2.Parameters("@決定等級（健保）").Value = rec.Fields("従前等級（健保）").Value
                        cmm2.Parameters("@決定報酬月額（厚年）").Value = rec.Fields("従前報酬月額（厚年）").Value
                        cmm2.Parameters("@決定等級（厚年）").Value = rec.Fields("従前等級（厚年）").Value

                        ' データベースの更新
                        cmm2.Execute()

                    End If

                    ' MoveNext is the last step of the loop body, so both branches advance the
                    ' cursor.
                    rec.MoveNext()

                End While
            Finally
                ' The recordset is closed even if a command fails mid-loop. Rows already updated
                ' stay updated, since no transaction wraps this loop.
                rec.Close()
            End Try

            Dim items As ModuleComboListBox.ComboItem
            Dim itemHaizoku As ModuleComboListBox.ComboItem
            Dim itemKinmu As ModuleComboListBox.ComboItem

            ' The reload uses the current selection of the three filter combo boxes, so each must
            ' have a selected item when this runs. A SelectedIndex of -1 makes the item lookup
            ' throw.
            items = DirectCast(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
            itemHaizoku = DirectCast(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
            itemKinmu = DirectCast(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)


            SetGridSanteiKiso(items, itemHaizoku, itemKinmu, "")

        Finally

            Me.Cursor = Cursors.Default

        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Draws a raised 3D border around the label's client area on every repaint.
    ''' </summary>
    Private Sub Label27_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label27.Paint

        Dim lb As Label = DirectCast(sender, Label)
        Dim gr As Graphics = e.Graphics

        Const Style As Border3DStyle = Border3DStyle.Raised

        ControlPaint.DrawBorder3D(e.Graphics, lb.ClientRectangle, Style)

    End Sub

    Private Sub gridSantei_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles gridSantei.Scroll

        ' Repaints the whole grid on each scroll step, so its content is redrawn completely at the
        ' new position.
        gridSantei.Refresh()

    End Sub

    ''' <summary>
    ''' Only the displayed text changes here. The cell's Value keeps the raw stored number, which
    ''' SaveSanteiData later reads back with IsNumeric.
    ''' </summary>
    Private Sub gridSantei_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridSantei.CellFormatting

        Dim grid As DataGridView = DirectCast(sender, DataGridView)

        Select Case e.ColumnIndex

            Case 7
                ' 生年月日
                If IsDate(e.Value) Then
                    ' The date is packed as yyyymmdd for the conversion, so 1985-04-15 becomes
                    ' 19850415. The returned yymmdd is split with division and Mod: for 600415 the
                    ' parts are 60, 4 and 15, each padded to width 2, giving Kigou followed by "
                    ' 60. 4.15".
                    Dim dt As Date = DateTime.Parse(e.Value.ToString)
                    Dim wa As ModuleDateTime.stReturnWareki = ModuleDateTime.SeirekiToWarekiStructure(dt.Year * 10000 + dt.Month * 100 + dt.Day)
                    ' A negative Code means the conversion failed, and the cell is then shown
                    ' blank.
                    If wa.Code >= 0 Then
                        e.Value = wa.Kigou & " " & CInt(wa.yymmdd / 10000).ToString.PadLeft(2) & "." & CInt(wa.yymmdd / 100 Mod 100).ToString.PadLeft(2) & "." & (wa.yymmdd Mod 100).ToString.PadLeft(2)
                    Else
                        e.Value = ""
                    End If
                Else
                    e.Value = ""
                End If

            Case 8
                ' 性別
                If IsNumeric(e.Value) Then
                    ' 0 displays as 男 and any other number as 女; non-numeric values show blank.
                    If CInt(e.Value) = 0 Then
                        e.Value = "男"
                    Else
                        e.Value = "女"
                    End If
                Else
                    e.Value = ""
                End If

            Case 27, 34
                ' 決定日
                Try
                    ' A nonzero stored year-month goes through InputMonthToInteger and is shown in
                    ' wareki as year and month, using the first day of that month. A failed
                    ' conversion keeps the raw value and colours the cell as an error. Unlike the
                    ' birth date column, only a Code above 0 counts as success here.
                    If e.Value.ToString <> "" AndAlso IsNumeric(e.Value) AndAlso CInt(e.Value) <> 0 Then
                        Dim YM As Integer = ModuleDateTime.InputMonthToInteger(e.Value.ToString)
                        If YM > 0 Then
                            Dim wa As ModuleDateTime.stReturnWareki = ModuleDateTime.SeirekiToWarekiStructure(YM * 100 + 1)
                            If wa.Code > 0 Then
                                e.Value = wa.Kigou & " " & CInt(wa.yymmdd / 10000).ToString.PadLeft(2) & "." & CInt(wa.yymmdd / 100 Mod 100).ToString.PadLeft(2)
                            Else
                                e.CellStyle.BackColor = ModuleControlColor.CellErrorColor
                            End If
                        Else
                            e.CellStyle.BackColor = ModuleControlColor.CellErrorColor
                        End If
                    Else
                        ' Zero means no date and shows blank, while any other non-empty text left
                        ' here gets the error colour. A Nothing value throws on ToString and is
                        ' caught below as a blank cell.
                        If IsNumeric(e.Value) AndAlso CInt(e.Value) = 0 Then
                            e.Value = ""
                        End If
                        If e.Value.ToString <> "" Then
                            e.CellStyle.BackColor = ModuleControlColor.CellErrorColor
                        End If
                    End If
                Catch ex As Exception
                    e.Value = ""
                End Try

            Case 10, 11, 13, 14, 16, 17
                ' 第１５号の金額
                If IsNumeric(e.Value) Then
                    ' Amounts get thousands separators, so 300000 shows as 300,000. Non-numeric
                    ' values are left unchanged.
                    e.Value = String.Format("{0:#,0}", CInt(e.Value))
                End If

            Case 18, 19, 20
                ' 第１６号　ＡＢＣの金額
                If IsNumeric(e.Value) Then
                    e.Value = String.Format("{0:#,0}", CInt(e.Value))
                End If

            Case 21, 24, 28, 31
                ' 保険報酬、報酬月額
                If IsNumeric(e.Value) Then
                    e.Value = String.Format("{0:#,0}", CInt(e.Value))
                End If

            Case 35
                ' 決定等級
                If IsNumeric(e.Value) Then
                    e.Value = String.Format("{0:#,0}", CInt(e.Value))
                End If

        End Select

    End Sub

    Private Sub gridSantei_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridSantei.SelectionChanged

        Dim grid As DataGridView = DirectCast(sender, DataGridView)

        If grid.CurrentCell Is Nothing Then
            Exit Sub
        End If

        ' The current cell is never moved away from column 0.
        If grid.CurrentCell.ColumnIndex = 0 Then
            Exit Sub
        End If

        ' A visible read-only current cell is moved to the nearest visible editable column,
        ' looking left first and then right. Setting CurrentCell raises this event again, but the
        ' new cell is editable, so the second call changes nothing.
        If grid.Columns(grid.CurrentCell.ColumnIndex).ReadOnly = True AndAlso grid.Columns(grid.CurrentCell.ColumnIndex).Visible = True Then
            ' カレントセルがリードオンリーの場合、入力可にする
            For i As Integer = grid.CurrentCell.ColumnIndex To 0 Step -1
                If Not grid.Columns(i).ReadOnly AndAlso grid.Columns(i).Visible = True Then
                    grid.CurrentCell = grid.Rows(grid.CurrentCell.RowIndex).Cells(i)
                    Exit Sub
                End If
            Next

            ' This is reached only when no visible editable column exists at or left of the
            ' current one. If none exists to the right either, the cell stays where it is.
            Dim c As Integer = grid.CurrentCell.ColumnIndex
            For i As Integer = c To grid.ColumnCount - 1
                If Not grid.Columns(i).ReadOnly AndAlso grid.Columns(i).Visible = True Then
                    grid.CurrentCell = grid.Rows(grid.CurrentCell.RowIndex).Cells(i)
                    Exit Sub
                End If
            Next
        End If

    End Sub

    Private Sub gridSantei_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSantei.CellEnter

        Dim grid As DataGridView = DirectCast(sender, DataGridView)

        ' The highlight is set on the cell's own style and removed again in CellLeave.
        grid.CurrentCell.Style.SelectionBackColor = ModuleControlColor.CellSelectionBackColor
        grid.CurrentCell.Style.SelectionForeColor = ModuleControlColor.CellSelectionForeColor

        ' Column 36 takes Japanese entry with the hiragana IME; every other column disables the
        ' IME, so keys go in directly.
        If e.ColumnIndex = 36 Then
            grid.ImeMode = ImeMode.Hiragana
        Else
            grid.ImeMode = ImeMode.Disable
        End If

    End Sub

    Private Sub gridSantei_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSantei.CellLeave

        Dim grid As DataGridView = DirectCast(sender, DataGridView)

        ' Color.Empty drops the per-cell override, so the grid's default selection colours apply
        ' again.
        grid.CurrentCell.Style.SelectionBackColor = Color.Empty
        grid.CurrentCell.Style.SelectionForeColor = Color.Empty

    End Sub

    Private Sub CreateSanteiData(ByVal FileName As String)

    End Sub

    Private Sub gridSantei_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSantei.CellValidated

    End Sub

    Private Sub FormHoken_SanteiKiso_1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' FormLoadEnd is set only once the form is first shown, after loading has finished.
        FormLoadEnd = True

        gridSantei.Focus()

    End Sub

    ''' <summary>
    ''' 算定処理年月に入力した項目を保存します。
    ''' </summary>
    ''' <param name="SyokuinID">職員ID</param>
    ''' <param name="Col">セルの列</param>
    ''' <param name="Row">セルの行</param>
    ''' <param name="FieldName">フィールド名</param>
    ''' <param name="Value">値</param>
    Private Function SaveSanteiData(ByVal SyokuinID As Integer, ByVal Col As Integer, ByVal Row As Integer, ByVal FieldName As String, ByVal Value As Integer) As Boolean

        Me.Cursor = Cursors.WaitCursor

        Try
            ' The existence check, the insert or update and the ReNewSyahoJuzen call all run
            ' inside this one transaction. Any exception rolls them all back, shows the message,
            ' and the function then ends without a Return, giving False.
            ClassDatabase.DB.BeginTrans()

            Try
                Dim cmm As New ADODB.Command
                cmm.ActiveConnection = ClassDatabase.DB

                Dim sql As StringBuilder

                Dim rec As ADODB.Recordset
                sql = New StringBuilder
                sql.AppendLine("SELECT")
                sql.AppendLine("  1")
                sql.AppendLine("FROM")
                sql.AppendLine("  R_社会保険_月額変更届")
                sql.AppendLine("WHERE")
                sql.AppendLine("  職員ID = " & SyokuinID.ToString)
                sql.AppendLine("  AND 算定処理年月 = " & SanteiMonth.ToString)
                sql.AppendLine("  AND (月額変更 IS NULL OR 月額変更 = " & 0 & ")")

                rec = New ADODB.Recordset
                rec.Open(sql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                Try
                    ' With no matching row, a new one is inserted with 月額変更 = 0. Otherwise the
                    ' existing row is updated with 月額変更 forced to 0. Either way the row stays
                    ' within the set Syukei3Month reads, and FieldName and Value go into the SQL
                    ' text as they are.
                    If rec.EOF Then
                        sql = New StringBuilder
                        sql.AppendLine("INSERT INTO R_社会保険_月額変更届 (")
                        sql.AppendLine("  職員ID,")
                        sql.AppendLine("  算定処理年月,")
                        sql.AppendLine(FieldName & ",")
                        sql.AppendLine("  月額変更")
                        sql.AppendLine(") VALUES (")
                        sql.AppendLine(SyokuinID.ToString & ",")
                        sql.AppendLine(SanteiMonth.ToString & ",")
                        sql.AppendLine(Value.ToString & ",")
                        sql.AppendLine(CStr(0))
                        sql.AppendLine(")")
                    Else
                        sql = New StringBuilder
                        sql.AppendLine("UPDATE R_社会保険_月額変更届 SET")
                        sql.AppendLine(FieldName & " = " & Value.ToString & ",")
                        sql.AppendLine("  月額変更 = " & 0)
                        sql.AppendLine("WHERE")
                        sql.AppendLine("  職員ID = " & SyokuinID.ToString)
                        sql.AppendLine("  AND 算定処理年月 = " & SanteiMonth.ToString)
                        sql.AppendLine("  AND (月額変更 IS NULL OR 月額変更 = " & 0 & ")")
                    End If
                Finally
                    rec.Close()
                End Try

                cmm.CommandText = sql.ToString
                cmm.Execute()

                Dim grid As DataGridView = gridSantei

                Dim 現在等級 As Integer
                Dim HS As ClassSyakaiHoken.stHousyuGetugaku

                ' Edits in columns 21, 23, 24, 26 or 27 form one group, and 28, 30, 31, 33 or 34
                ' the other. The group's amounts and grades, plus the value in its column 27 or
                ' 34, are read from the grid row and passed to ReNewSyahoJuzen; non-numeric cells
                ' count as 0. Example: editing column 24 reads columns 21, 23, 24, 26 and 27.
                ' Edits in other columns only save the field.
                If Col = 27 OrElse Col = 21 OrElse Col = 23 OrElse Col = 24 OrElse Col = 26 Then

                    現在等級 = If(IsNumeric(grid(27, Row).Value), CInt(grid(27, Row).Value), 0)

                    HS.KenpoGetugaku = If(IsNumeric(grid(21, Row).Value), CInt(grid(21, Row).Value), 0)
                    HS.KenpoToukyu = If(IsNumeric(grid(23, Row).Value), CInt(grid(23, Row).Value), 0)
                    HS.NenkinGetugaku = If(IsNumeric(grid(24, Row).Value), CInt(grid(24, Row).Value), 0)
                    HS.NenkinToukyu = If(IsNumeric(grid(26, Row).Value), CInt(grid(26, Row).Value), 0)

                    Syaho.ReNewSyahoJuzen(SyokuinID, HS, 現在等級)

                ElseIf Col = 34 OrElse Col = 28 OrElse Col = 30 OrElse Col = 31 OrElse Col = 33 Then
                    現在等級 = If(IsNumeric(grid(34, Row).Value), CInt(grid(34, Row).Value), 0)

                    HS.KenpoGetugaku = If(IsNumeric(grid(28, Row).Value), CInt(grid(28, Row).Value), 0)
                    HS.KenpoToukyu = If(IsNumeric(grid(30, Row).Value), CInt(grid(30, Row).Value), 0)
                    HS.NenkinGetugaku = If(IsNumeric(grid(31, Row).Value), CInt(grid(31, Row).Value), 0)
                    HS.NenkinToukyu = If(IsNumeric(grid(33, Row).Value), CInt(grid(33, Row).Value), 0)

                    Syaho.ReNewSyahoJuzen(SyokuinID, HS, 現在等級)

                End If

                ClassDatabase.DB.CommitTrans()
                Return True

            Catch ex As Exception
                ClassDatabase.DB.RollbackTrans()
                MessageBox.Show(Me, "算定データの保存に失敗しました。" & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        Finally
            ' The cursor is restored whether the save committed or rolled back.
            Me.Cursor = Cursors.Default
        End Try

    End Function

End Class
