' Shows each staff member's resident-tax amount for the processing month in a grid that can be
' filtered, lets the user edit the month's amount and note, and prints two reports through a
' VBReport Excel template. On load the form adds a June column to the salary master when it is
' missing, reads the tax-field setup, fills the two filter combos, builds the grid columns and
' then calls SetGridJuminzei. SetGridJuminzei queries the staff and salary data. For staff with no
' R_住民税 row for the month yet, it inserts one seeded from the salary master and last month's note.
' Each change to the amount or note cell then updates that R_住民税 row in its own transaction. The
' individual report prints the grid rows with a grand total, the monthly report prints
' per-department and per-municipality sums side by side, and both print routines share the
' XlsReport and _viewerControl objects and a line counter that breaks pages after 52 lines.
Imports System.Text
Imports PPLib
Imports AldaZo.ClassApplication
Imports AldaZo.ClassDatabase
Imports AldaZo.ClassShare
Imports AldaZo.ModuleControlColor
Imports AldaZo.ModuleComboListBox
Imports AldaZo.ModuleDataGridViewCellKey
Imports AldaZo.ClassJuminzei
Imports AldaZo.ModuleMessages
Imports AdvanceSoftware.VBReport7


Public Class FormKyuyo_JuminZei

    ''' <summary>
    ''' These hold the combo texts captured by the last grid load, and the individual report prints
    ''' them as the department and facility names, so the heading matches the rows that were loaded.
    ''' </summary>
    Private _syozokuName As String
    Private _haizokuName As String


    ''' <summary>
    ''' Both recordsets are opened by CreateJuminzeiSyukeidatabase, read to EOF by Juminzei_XLSPrint
    ''' and closed in ButtonTukibetuPrint_Click's Finally. JITITAI holds per-municipality sums and
    ''' BUMON holds per-department sums, each with its sum column named by the month number.
    ''' </summary>
    Private JUMINZEI_JITITAI_RS As ADODB.Recordset
    Private JUMINZEI_BUMON_RS As ADODB.Recordset
    ''' <summary>
    ''' Field initializers run once when the form is built, so the title uses SyoriYear and
    ''' SyoriMonth as they stand at that moment. The era name and month are converted to full-width
    ''' characters, e.g. month 6 becomes "６月".
    ''' </summary>
    Private TOUNEN_GENGO As String = StrConv(ModuleDateTime.Gengo(Date.Parse(SyoriYear.ToString & "/" & SyoriMonth.ToString & "/1")), VbStrConv.Wide)
    Private TOUGETU As String = StrConv(SyoriMonth.ToString, VbStrConv.Wide) & "月"
    Private PRINT_TITLE As String = (TOUNEN_GENGO & TOUGETU & "住民税支払表")
    ''' <summary>
    ''' Read by checkJuminzeiField and GetSQL. Its Over6gatu member names the salary-master column
    ''' that holds the amount for months other than June, and that name is spliced into SQL as a
    ''' column.
    ''' </summary>
    Private JuminzeiField As stJuminzeiField

    ''' <summary>
    ''' Column positions of gridJuminzei. SetGridColumns must add columns in exactly this order,
    ''' because cells are read and written by these indexes and, in SetGridJuminzei, by the same
    ''' numbers written out literally.
    ''' </summary>
    Private Enum enumGrid As Integer
        SyokuinID
        Bumon
        Haizoku
        Name
        KinmuKeitai
        Nohusaki
        Keisan
        JuneJuminZei
        ''' <summary>
        ''' Headed "７月" but filled from the Over6gatu salary column.
        ''' </summary>
        JulyJuminZei
        ''' <summary>
        ''' Hidden column holding the YYYYMM of the R_住民税 row shown.
        ''' </summary>
        SyoriNengetu
        ''' <summary>
        ''' The editable amount for the processing month, saved to R_住民税 on change.
        ''' </summary>
        TogtJuminZei
        Biko
    End Enum

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Adds an INTEGER 6月住民税 column to 給与マスター when the salary database lacks it, because
    ''' SetGridJuminzei's query selects that column by name. Nothing happens when the connection is
    ''' closed, and an ALTER failure is swallowed so that loading continues.
    ''' </summary>
    Private Sub SetJuneJuminZei()
        Dim db As New ADOX.Catalog
        If DB_KYUYO(0).KYUYO.State <> 0 Then
            ' ADOX reads the schema through the connection string, not the live ADO connection
            ' object.
            db.ActiveConnection = DB_KYUYO(0).KYUYO.ConnectionString
            If Not ZDBL.ClassMdbUtils.FieldExist(db, "給与マスター", "6月住民税") Then
                Try
                    DB_KYUYO(0).KYUYO.Execute("ALTER TABLE 給与マスター ADD 6月住民税 INTEGER")
                Catch ex As Exception
                End Try
            End If
        End If
        db = Nothing
    End Sub

    ''' <summary>
    ''' Order matters here: the June column must exist before the grid query runs, and the combos
    ''' must hold their "all" entry before their selected items are read.
    ''' </summary>
    Private Sub FormKyuyo_JuminZei_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Cursor = Cursors.WaitCursor
        ' The designer size becomes the minimum before the MDI-aware resize is applied.
        Me.MinimumSize = Me.Size
        ' MDIオプションに対応するための処理 2008.06.12
        Me.Size = ClassShare.MDIChientSize(Me)
        '----------------------------------------------------------
        '　描画の高速化
        '----------------------------------------------------------
        Dim controltype As Type = GetType(DataGridView)

        ' NonPublic&Instanceを指定してプロパティ情報を取得
        Dim pi As System.Reflection.PropertyInfo = controltype.GetProperty( _
                                                        "DoubleBuffered", _
                                                        System.Reflection.BindingFlags.NonPublic Or _
                                                        System.Reflection.BindingFlags.Instance)

        ' プロパティの値をセット
        pi.SetValue(gridJuminzei, True, Nothing)
        ' DoubleBuffered is a protected member of DataGridView, which is why it is reached by
        ' reflection above; turning it on for gridJuminzei cuts flicker while many rows repaint.
        Try
            Dim bln As Boolean
            ' Must come before the grid query, which selects [6月住民税].
            Call SetJuneJuminZei()
            ' JuminzeiField must be in place before checkJuminzeiField and GetSQL read its
            ' Over6gatu member.
            bln = GetJuminzeiField(JuminzeiField, SyoriYear)
            Call SetControls()
            ' The selection handlers are detached while the combos are filled, so setting
            ' SelectedIndex to 0 does not reload the grid before its columns exist. They are
            ' reattached once both lists are ready.
            RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
            Call SetComboSyozoku()
            Call SetComboHaizoku()
            AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
            ' Both combos always hold the "all" entry at index 0 with SelectedIndex set, so these
            ' lookups always find an item.
            Dim Syozoku As ComboItem = ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex)
            Dim Haizoku As ComboItem = ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex)
            ' Columns are built first because SetGridJuminzei fills cells by index, and the combo
            ' handlers do nothing while the grid has no columns.
            Call SetGridColumns()
            Call SetGridJuminzei(Syozoku, Haizoku)

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Prints the rows now in the grid, so the combo filter applies, with department, municipality,
    ''' name, current-month amount and note at 52 rows per page, followed by a total line. Nothing
    ''' happens when the grid is empty.
    ''' </summary>
    Private Sub ButtonKobetuPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonKobetuPrint.Click
        Dim bumonMei As String
        Dim r As DataGridViewRow
        Dim kingakuSum As Decimal
        Dim gridLine As Integer
        Dim pageCount As Integer
        Dim shisetuMei As String

        If gridJuminzei.Rows.Count > 0 Then
            kingakuSum = 0
            gridLine = 52 '１ページ目の行
            pageCount = 0
            bumonMei = _syozokuName
            shisetuMei = _haizokuName
            Me.Cursor = Cursors.WaitCursor
            Try
                XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
                XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\住民税.XLT"
                _viewerControl = New PPLib.frmPreview
                _viewerControl.WindowState = FormWindowState.Maximized
                _viewerControl.ViewerControl1.Clear()
                _viewerControl.DocumentTitle = "住民税支払表（個別）"
                XlsReport.Report.Start()
                XlsReport.Report.File()
                ' Each value goes to a template cell tagged "**…", moved down by gridLine rows.
                For Each r In gridJuminzei.Rows
                    ' When the page is full, draw its frame, end it, and start the next page with
                    ' a fresh header and page number.
                    If gridLine > 51 Then
                        Call KobetuSheetFormatHasNxtPage(gridLine, 4)
                        pageCount += 1
                        gridLine = 0
                        XlsReport.Page.End()
                        If KobetuPrint_NextPage(bumonMei, shisetuMei, pageCount) <> 0 Then
                            MessageBox.Show(Me, XlsReport.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If
                    XlsReport.Cell("**部門", 0, gridLine).Value = r.Cells(enumGrid.Bumon).Value
                    XlsReport.Cell("**住民税納付先", 0, gridLine).Value = r.Cells(enumGrid.Nohusaki).Value
                    XlsReport.Cell("**氏名", 0, gridLine).Value = r.Cells(enumGrid.Name).Value
                    XlsReport.Cell("**当月納付額", 0, gridLine).Value = r.Cells(enumGrid.TogtJuminZei).Value
                    XlsReport.Cell("**備考", 0, gridLine).Value = r.Cells(enumGrid.Biko).Value
                    ' Non-numeric amounts, such as an empty cell, add 0 to the total.
                    kingakuSum += CType(If(IsNumeric(r.Cells(enumGrid.TogtJuminZei).Value), r.Cells(enumGrid.TogtJuminZei).Value, 0), Decimal)
                    gridLine += 1
                Next
                ' gridLine is at least 1 here because a row is written after every reset, so the
                ' total line always prints.
                If gridLine > 0 Then
                    ' When exactly 52 rows sit on the last page, e.g. 104 rows in all, the total
                    ' line needs a page of its own.
                    If gridLine > 51 Then
                        Call KobetuSheetFormatHasNxtPage(gridLine, 4)
                        pageCount += 1
                        gridLine = 0
                        XlsReport.Page.End()
                        If KobetuPrint_NextPage(bumonMei, shisetuMei, pageCount) <> 0 Then
                            MessageBox.Show(Me, XlsReport.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If
                    ' The total line reuses the department cell for its label and puts a thin rule
                    ' under it.
                    XlsReport.Cell("**部門", 0, gridLine).Value = "合計"
                    XlsReport.Cell("**部門", 0, gridLine).Attr.LineBottom( _
                      AdvanceSoftware.VBReport7.BorderStyle.Thin, AdvanceSoftware.VBReport7.xlColor.Black)
                    XlsReport.Cell("**当月納付額", 0, gridLine).Value = kingakuSum
                    ' The frame is drawn one line deeper so that it encloses the total. For
                    ' example, gridLine 10 gives y = 11, and the extra thin rule covers B14:AL15.
                    Call KobetuSheetFormatHasNxtPage(gridLine + 1, 4)
                    WriteLineBottomThin(0, gridLine + 4, "B", "AL")
                End If
                XlsReport.Page.End()
                XlsReport.Report.End()

                ' The page count is known only after Report.End. The preview is modal, and the
                ' Finally disposes both objects even when a page failed to start and the sub
                ' exited early.
                _viewerControl.TotalPage = XlsReport.Page.TotalCount
                _viewerControl.ViewerControl1.Document = XlsReport.Document
                _viewerControl.ShowDialog(Me)
            Finally
                If _viewerControl IsNot Nothing Then _viewerControl.Dispose()
                If XlsReport IsNot Nothing Then XlsReport.Dispose()
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Covers every staff member with an R_住民税 row for the processing month, whatever the combos
    ''' select. The two summary recordsets are closed here whether or not printing succeeded.
    ''' </summary>
    Private Sub ButtonTukibetuPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonTukibetuPrint.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            If CreateJuminzeiSyukeidatabase() Then
                Call Juminzei_XLSPrint()
            End If
        Finally
            ' State 0 means closed in ADO, so only open recordsets are closed.
            If JUMINZEI_BUMON_RS IsNot Nothing AndAlso JUMINZEI_BUMON_RS.State <> 0 Then JUMINZEI_BUMON_RS.Close()
            If JUMINZEI_JITITAI_RS IsNot Nothing AndAlso JUMINZEI_JITITAI_RS.State <> 0 Then JUMINZEI_JITITAI_RS.Close()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Shows the processing year and month in disabled controls. PadLeft pads with spaces, e.g.
    ''' month 6 shows as " 6".
    ''' </summary>
    Private Sub SetControls()

        Me.Button1.Enabled = False
        Me.Button2.Enabled = False
        Me.Button3.Enabled = False

        Me.TextBoxYear.Enabled = False
        Me.TextBoxMonth.Enabled = False
        Me.LabelSyoriMonth.Enabled = False

        Me.TextBoxYear.Text = SyoriYear.ToString.PadLeft(4)
        Me.TextBoxMonth.Text = SyoriMonth.ToString.PadLeft(2)
        Me.LabelSyoriMonth.Text = SyoriYear.ToString & "年" & SyoriMonth.ToString & "月処理"

    End Sub

    ''' <summary>
    ''' Rebuilds the twelve grid columns in enumGrid order while painting is suspended. SetRedraw
    ''' with 1 in the Finally restores painting even if building a column throws.
    ''' </summary>
    Private Sub SetGridColumns()
        Call SetRedraw(Me.gridJuminzei.Handle, 0)
        Try
            Me.gridJuminzei.ColumnHeadersHeight = 36
            Me.gridJuminzei.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.gridJuminzei.Columns.Clear()

            Dim textCol As DataGridViewTextBoxColumn

            Dim maskCol As ClassDataGridViewMaskedTextBoxColumn

            textCol = New DataGridViewTextBoxColumn
            textCol.HeaderText = "職員ID"
            textCol.Width = 60
            textCol.ReadOnly = True
            textCol.DefaultCellStyle.BackColor = CellDisableColor
            Me.gridJuminzei.Columns.Add(textCol)

            textCol = New DataGridViewTextBoxColumn
            textCol.HeaderText = "所属"
            textCol.Width = 80
            textCol.ReadOnly = True
            textCol.DefaultCellStyle.BackColor = CellDisableColor
            Me.gridJuminzei.Columns.Add(textCol)

            textCol = New DataGridViewTextBoxColumn
            textCol.HeaderText = "配属"
            textCol.Width = 80
            textCol.ReadOnly = True
            textCol.DefaultCellStyle.BackColor = CellDisableColor
            Me.gridJuminzei.Columns.Add(textCol)

            textCol = New DataGridViewTextBoxColumn
            textCol.HeaderText = "氏名"
            textCol.Width = 124
            textCol.ReadOnly = True
            textCol.DefaultCellStyle.BackColor = CellDisableColor
            Me.gridJuminzei.Columns.Add(textCol)

            textCol = New DataGridViewTextBoxColumn
            textCol.HeaderText = "勤務形態"
            textCol.Width = 70
            textCol.ReadOnly = True
            textCol.DefaultCellStyle.BackColor = CellDisableColor
            Me.gridJuminzei.Columns.Add(textCol)

            textCol = New DataGridViewTextBoxColumn
            textCol.HeaderText = "住民税納付先"
            textCol.Width = 100
            textCol.ReadOnly = True
            textCol.DefaultCellStyle.BackColor = CellDisableColor
            Me.gridJuminzei.Columns.Add(textCol)

            textCol = New DataGridViewTextBoxColumn
            textCol.HeaderText = "区分"
            textCol.Width = 60
            textCol.ReadOnly = True
            textCol.DefaultCellStyle.BackColor = CellDisableColor
            Me.gridJuminzei.Columns.Add(textCol)

            textCol = New DataGridViewTextBoxColumn
            textCol.HeaderText = "６月"
            textCol.Width = 75
            textCol.ReadOnly = True
            textCol.DefaultCellStyle.BackColor = CellDisableColor
            textCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            textCol.DefaultCellStyle.Format = "#,##0"
            ' A null amount displays as 0.
            textCol.DefaultCellStyle.NullValue = "0"
            Me.gridJuminzei.Columns.Add(textCol)

            textCol = New DataGridViewTextBoxColumn
            textCol.HeaderText = "７月"
            textCol.Width = 75
            textCol.ReadOnly = True
            textCol.DefaultCellStyle.BackColor = CellDisableColor
            textCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            textCol.DefaultCellStyle.Format = "#,##0"
            textCol.DefaultCellStyle.NullValue = "0"
            Me.gridJuminzei.Columns.Add(textCol)

            ' Freezing the July column keeps it and every column to its left in place while the
            ' columns after it scroll sideways.
            Me.gridJuminzei.Columns(Me.gridJuminzei.ColumnCount - 1).Frozen = True

            ' The hidden SyoriNengetu column still takes its index slot, so the later columns line
            ' up with enumGrid.
            textCol = New DataGridViewTextBoxColumn
            textCol.ReadOnly = True
            textCol.Visible = False
            Me.gridJuminzei.Columns.Add(textCol)

            ' The current-month amount column, which the user edits. Its header is the full-width
            ' processing month.
            maskCol = New ClassDataGridViewMaskedTextBoxColumn
            maskCol.HeaderText = StrConv(SyoriMonth.ToString, VbStrConv.Wide) & "月"
            maskCol.Width = 75
            maskCol.ReadOnly = False
            maskCol.DefaultCellStyle.BackColor = CellEnableColor
            maskCol.DefaultCellStyle.SelectionBackColor = CellSelectionBackColor
            maskCol.DefaultCellStyle.SelectionForeColor = CellSelectionForeColor
            maskCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            maskCol.DefaultCellStyle.Format = "#,##0"
            Me.gridJuminzei.Columns.Add(maskCol)

            ' Free-text note column. It is editable and has no numeric format.
            maskCol = New ClassDataGridViewMaskedTextBoxColumn
            maskCol.HeaderText = "備考"
            maskCol.Width = 90
            maskCol.ReadOnly = False
            maskCol.DefaultCellStyle.BackColor = CellEnableColor
            maskCol.DefaultCellStyle.SelectionBackColor = CellSelectionBackColor
            maskCol.DefaultCellStyle.SelectionForeColor = CellSelectionForeColor
            Me.gridJuminzei.Columns.Add(maskCol)

        Finally
            Call SetRedraw(Me.gridJuminzei.Handle, 1)
            Me.gridJuminzei.Refresh()
        End Try
    End Sub

    ''' <summary>
    ''' Lists departments ordered by 所属ID after an "all" entry whose Data is -1. GetSQL filters only
    ''' on items whose Data is 0 or more, and it matches them by name.
    ''' </summary>
    Private Sub SetComboSyozoku()

        Call SetRedraw(Me.ComboBoxSyozoku.Handle, 0)

        Try
            Me.ComboBoxSyozoku.Items.Clear()
            Me.ComboBoxSyozoku.Items.Add(New ComboItem("すべての所属", -1, ""))

            Dim Sql As New System.Text.StringBuilder
            Sql.AppendLine("SELECT")
            Sql.AppendLine("  *")
            Sql.AppendLine("FROM")
            Sql.AppendLine("  LINK_所属マスター")
            Sql.AppendLine("ORDER BY")
            Sql.AppendLine("  所属ID")

            Dim RS As New ADODB.Recordset
            RS.Open(Sql.ToString, DB)
            Try
                While (RS.EOF = False)
                    ' Each item carries the department name as its text and the ID as its Data.
                    Me.ComboBoxSyozoku.Items.Add(New ComboItem(RS.Fields("所属名").Value.ToString, CInt(RS.Fields("所属ID").Value), ""))
                    RS.MoveNext()
                End While
            Finally
                RS.Close()
            End Try

        Finally
            Call SetRedraw(Me.ComboBoxSyozoku.Handle, 1)
            Me.ComboBoxSyozoku.Refresh()
        End Try

        If Me.ComboBoxSyozoku.Items.Count > 0 Then
            ' MaxDropDownItems accepts only 1 to 100, so the item count is capped at 100 here.
            Me.ComboBoxSyozoku.MaxDropDownItems = Math.Min(100, Me.ComboBoxSyozoku.Items.Count)
            Me.ComboBoxSyozoku.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Same pattern for placements from LINK_配属マスター, ordered by 配属ID. Here the selection is set
    ''' before painting resumes.
    ''' </summary>
    Private Sub SetComboHaizoku()

        Call SetRedraw(Me.ComboBoxHaizoku.Handle, 0)

        Try
            Me.ComboBoxHaizoku.Items.Clear()

            Me.ComboBoxHaizoku.Items.Add(New ComboItem("すべての配属", -1, ""))

            Dim Sql As New System.Text.StringBuilder
            Sql.AppendLine("SELECT")
            Sql.AppendLine("  *")
            Sql.AppendLine("FROM")
            Sql.AppendLine("  LINK_配属マスター")
            Sql.AppendLine("ORDER BY")
            Sql.AppendLine("  配属ID")

            Dim RS As New ADODB.Recordset
            RS.Open(Sql.ToString, DB)
            Try
                While (RS.EOF = False)
                    Me.ComboBoxHaizoku.Items.Add(New ComboItem(RS.Fields("配属名").Value.ToString, CInt(RS.Fields("配属ID").Value), ""))
                    RS.MoveNext()
                End While
            Finally
                RS.Close()
            End Try

            Me.ComboBoxHaizoku.SelectedIndex = 0
            Me.ComboBoxHaizoku.MaxDropDownItems = Math.Min(100, Me.ComboBoxHaizoku.Items.Count)

        Finally
            Call SetRedraw(Me.ComboBoxHaizoku.Handle, 1)
            Me.ComboBoxHaizoku.Refresh()
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the grid for the chosen department and placement. It lists staff whose non-June
    ''' salary tax is above zero, and for each one with no R_住民税 row for the processing month it
    ''' inserts one. Inserted rows show the seeded values, while existing rows show what R_住民税
    ''' holds, so edits survive a reload.
    ''' </summary>
    Private Sub SetGridJuminzei(ByRef Bumon As ComboItem, ByRef Haizoku As ComboItem)
        '2013

        _syozokuName = Me.ComboBoxSyozoku.Text
        _haizokuName = Me.ComboBoxHaizoku.Text

        Dim row As Integer = 0
        Dim rowUpdated As Boolean = False
        Dim comm As ADODB.Command
        ' The processing month as year × 100 + month, so its last two digits (Mod 100) give the
        ' month, e.g. 6 for June.
        Dim nowYearMonth As Integer = (SyoriYear * 100) + SyoriMonth
        Dim nowDate As Date = New DateTime(SyoriYear, SyoriMonth, 1)
        ' First day of the previous month. AddMonths rolls back over the year, so month 1 yields
        ' month 12 of the year before, and its YYYYMM picks the note to carry forward.
        Dim beforeMonth As Date = nowDate.AddMonths(-1)
        Dim RS As ADODB.Recordset
        Dim sb As System.Text.StringBuilder
        Dim msg As String
        Dim biko As String
        Dim row2 As DataGridViewRow
        Dim MonthJumin As Integer
        Dim OtherJumin As Integer


        Call SetRedraw(Me.gridJuminzei.Handle, 0)

        ' Without the non-June column name the query cannot be built, so painting is restored and
        ' the grid is left as it was.
        If checkJuminzeiField() = False Then
            msg = "住民税は取得できませんでした。" & vbCrLf & "住民税の取得列を確認してください。"
            MessageBox.Show(Me, msg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call SetRedraw(Me.gridJuminzei.Handle, 1)
            Exit Sub
        End If
        Try
            Me.gridJuminzei.Rows.Clear()
            sb = New System.Text.StringBuilder
            sb.AppendLine("SELECT")
            sb.AppendLine("  給与マスター.[6月住民税],")
            sb.AppendLine("  給与マスター." & JuminzeiField.Over6gatu)
            sb.AppendLine("FROM")
            sb.AppendLine("  給与マスター")
            sb.AppendLine("WHERE")
            sb.AppendLine("  給与マスター.職員ID = @職員ID")
            comm = New ADODB.Command
            comm.ActiveConnection = DB_KYUYO(0).KYUYO
            comm.CommandText = sb.ToString
            comm.CreateParameter("@職員ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
            sb = GetSQL(Bumon, Haizoku, "[6月住民税]", JuminzeiField.Over6gatu, nowYearMonth, beforeMonth)

            RS = New ADODB.Recordset()
            ' Cursor type 1 is a keyset cursor in ADO's CursorTypeEnum.
            RS.Open(sb.ToString(), ClassDatabase.DB, 1)
            Try
                While Not RS.EOF
                    Dim ID As Integer = CInt(RS.Fields("職員ID").Value.ToString)

                    Try

                        ' Last month's note. A Null, including the case where last month has no
                        ' row, becomes an empty string through DBNull's ToString.
                        biko = RS.Fields("前月備考").Value.ToString
                        ' Null salary amounts count as 0 when seeding.
                        MonthJumin = If(IsDBNull(RS.Fields("6月住民税").Value), 0, CInt(RS.Fields("6月住民税").Value))
                        OtherJumin = If(IsDBNull(RS.Fields(JuminzeiField.Over6gatu).Value), 0, CInt(RS.Fields(JuminzeiField.Over6gatu).Value))
                        ' True only when a new R_住民税 row was inserted just now; an existing row is
                        ' left untouched.
                        rowUpdated = IsSaveInsertJuminzei(ID, nowYearMonth, MonthJumin, OtherJumin, biko)
                        row2 = New DataGridViewRow

                        row2.CreateCells(Me.gridJuminzei)
                        row2.Cells(0).Value = RS.Fields("職員ID").Value.ToString
                        row2.Cells(1).Value = RS.Fields("所属名").Value.ToString
                        row2.Cells(2).Value = RS.Fields("配属名").Value.ToString
                        row2.Cells(3).Value = RS.Fields("職員氏名").Value.ToString
                        ' Turns the work-type code into its display name; a null code looks up 0.
                        row2.Cells(4).Value = GetSyubetuName(KinmuSyubetuArray, If(IsDBNull(RS.Fields("勤務種別").Value), 0, RS.Fields("勤務種別").Value))
                        row2.Cells(5).Value = RS.Fields("市区町村名").Value.ToString
                        ' Stored as the raw code. CellFormatting turns it into a name and a
                        ' colour.
                        row2.Cells(6).Value = If(IsDBNull(RS.Fields("在職状況").Value), 0, RS.Fields("在職状況").Value)
                        row2.Cells(7).Value = If(IsDBNull(RS.Fields("6月住民税").Value), 0, CInt(RS.Fields("6月住民税").Value))
                        row2.Cells(8).Value = If(IsDBNull(RS.Fields(JuminzeiField.Over6gatu).Value), 0, CInt(RS.Fields(JuminzeiField.Over6gatu).Value))

                        ' Newly seeded: show the values just inserted, which are the June amount
                        ' when the month part is 6 and the Over6gatu amount in any other month,
                        ' e.g. month part 7.
                        If rowUpdated Then
                            row2.Cells(9).Value = (SyoriYear * 100) + SyoriMonth
                            If (nowYearMonth Mod 100) = 6 Then
                                row2.Cells(10).Value = If(IsDBNull(RS.Fields("6月住民税").Value), CDec(0), CDec(RS.Fields("6月住民税").Value))
                            Else
                                row2.Cells(10).Value = If(IsDBNull(RS.Fields(JuminzeiField.Over6gatu).Value), CDec(0), CDec(RS.Fields(JuminzeiField.Over6gatu).Value))
                            End If
                            row2.Cells(11).Value = biko
                        Else
                            ' Already stored: show the saved month, amount and note from the
                            ' T_JUMIN join, with a null amount showing as 0.
                            row2.Cells(9).Value = If(IsDBNull(RS.Fields("処理年月").Value), 0, CInt(RS.Fields("処理年月").Value))
                            row2.Cells(10).Value = If(IsDBNull(RS.Fields("金額").Value), 0, CInt(RS.Fields("金額").Value))
                            row2.Cells(11).Value = RS.Fields("備考").Value.ToString
                        End If

                        row = row + 1
                        Me.gridJuminzei.Rows.Add(row2)

                    Finally

                    End Try

                    RS.MoveNext()
                End While

            Finally

                RS.Close()
            End Try

        Finally
            Call SetRedraw(Me.gridJuminzei.Handle, 1)
            Me.gridJuminzei.Refresh()
        End Try

        ' PadLeft(3) right-aligns counts up to 999, e.g. 7 shows as "  7".
        Me.LabelCount.Text = "表示人数（" & row.ToString.PadLeft(3) & "人）"

        ' Puts the cursor on the first row's current-month amount, ready for entry.
        If Me.gridJuminzei.Rows.Count > 0 Then
            If Me.gridJuminzei.Rows.Count > 0 Then
                Me.gridJuminzei.CurrentCell = Me.gridJuminzei.Item(10, 0)
            End If
        End If
        '2013
    End Sub

    ''' <summary>
    ''' False when JuminzeiField.Over6gatu is Nothing or empty, because that name is spliced into
    ''' SQL as a column.
    ''' </summary>
    Private Function checkJuminzeiField() As Boolean
        checkJuminzeiField = True
        If JuminzeiField.Over6gatu = Nothing Or JuminzeiField.Over6gatu = "" Then
            checkJuminzeiField = False
        End If
    End Function

    ''' <summary>
    ''' Builds the Access SQL for the grid. It joins staff to calculation status, department and
    ''' placement masters, payee municipality, this month's R_住民税 row (T_JUMIN), and the salary
    ''' master read from the salary file (T_KYUYO). nowYear carries the YYYYMM value and beforeMonth
    ''' selects last month's note.
    ''' </summary>
    Private Function GetSQL(ByRef Bumon As ComboItem, ByRef Haizoku As ComboItem, JuneJumin As String, OtherJumin As String, nowYear As Integer, ByRef beforeMonth As Date) As System.Text.StringBuilder

        Dim where As New ArrayList
        Dim Sql As System.Text.StringBuilder

        ' Data -1 is the "all" entry and adds no condition. Names are quoted with apostrophes
        ' doubled, so a name like A'B becomes A''B.
        If Bumon.Data >= 0 Then
            where.Add("LINK_職員マスター.所属名 = '" & Replace(Bumon.Text, "'", "''") & "'")
        End If
        If Haizoku.Data >= 0 Then
            where.Add("LINK_職員マスター.配属名 = '" & Replace(Haizoku.Text, "'", "''") & "'")
        End If

        Sql = New System.Text.StringBuilder
        Sql.AppendLine("SELECT")
        Sql.AppendLine("  LINK_職員マスター.職員ID,")
        Sql.AppendLine("  LINK_職員マスター.所属名,")
        Sql.AppendLine("  LINK_職員マスター.配属名,")
        Sql.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 職員氏名,")
        Sql.AppendLine("  LINK_職員マスター.勤務種別,")
        Sql.AppendLine("  M_住民税納付先.市区町村名,")
        Sql.AppendLine("  LINK_計算区分.在職状況,")
        Sql.AppendLine("  T_JUMIN.職員ID AS 住民税職員ID,")
        Sql.AppendLine("  T_JUMIN.処理年月,")
        Sql.AppendLine("  T_JUMIN.金額,")
        Sql.AppendLine("  T_JUMIN.備考,")
        ' Correlated subquery for last month's note. It must return at most one row per staff
        ' member, and the insert-only-when-absent rule in IsSaveInsertJuminzei keeps that true for
        ' rows this form writes.
        Sql.AppendLine("  (SELECT")
        Sql.AppendLine("      備考")
        Sql.AppendLine("    FROM")
        Sql.AppendLine("      R_住民税")
        Sql.AppendLine("    WHERE")
        Sql.AppendLine("      LINK_職員マスター.職員ID = R_住民税.職員ID")
        Sql.AppendLine("      AND 処理年月 = " & ((beforeMonth.Year * 100) + beforeMonth.Month).ToString)
        Sql.AppendLine("  ) AS 前月備考,")
        Sql.AppendLine("  T_KYUYO." & JuneJumin & ",")
        Sql.AppendLine("  T_KYUYO." & OtherJumin)
        Sql.AppendLine("FROM")
        ' Access needs each additional join wrapped in parentheses, which is why six open here and
        ' one closes after each of the next six joins.
        Sql.AppendLine("  ((((((LINK_職員マスター")
        Sql.AppendLine("  LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
        Sql.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
        Sql.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名)")
        Sql.AppendLine("  LEFT JOIN M_職員 ON LINK_職員マスター.職員ID = M_職員.職員ID)")
        Sql.AppendLine("  LEFT JOIN M_住民税納付先 ON M_職員.自治体コード = M_住民税納付先.自治体コード)")
        Sql.AppendLine("  LEFT JOIN")
        Sql.AppendLine("    (SELECT")
        Sql.AppendLine("      *")
        Sql.AppendLine("    FROM")
        Sql.AppendLine("      R_住民税")
        Sql.AppendLine("    WHERE")
        Sql.AppendLine("      処理年月 = " & nowYear.ToString)
        Sql.AppendLine("    ) AS T_JUMIN ON LINK_職員マスター.職員ID = T_JUMIN.職員ID)")
        Sql.AppendLine("  LEFT JOIN")
        Sql.AppendLine("    (SELECT")
        Sql.AppendLine("      *")
        Sql.AppendLine("    FROM")
        ' The IN clause reads 給与マスター straight from the file in DB_KYUYO(0)'s folder named by
        ' KYUYO, so one query spans both databases.
        Sql.AppendLine("      給与マスター IN '" & DB_KYUYO(0).FolderName & "\" & KYUYO & "') AS T_KYUYO ON LINK_職員マスター.職員ID = T_KYUYO.職員ID")
        Sql.AppendLine("WHERE")
        ' Only staff with a positive non-June amount are listed. Because this condition tests a
        ' T_KYUYO column, staff missing from the salary master drop out even though the join is a
        ' LEFT JOIN.
        Sql.AppendLine("  T_KYUYO." & OtherJumin & " > 0")

        ' The combo filters are added with AND after that base condition.
        If where.Count > 0 Then
            For i As Integer = 0 To where.Count - 1
                Sql.AppendLine("AND " & where.Item(i))
            Next
        End If

        ' Sorted by department ID, then placement ID, then the ﾌﾘｶﾞﾅ reading.
        Sql.AppendLine("ORDER BY")
        Sql.AppendLine("  LINK_所属マスター.所属ID,")
        Sql.AppendLine("  LINK_配属マスター.配属ID,")
        Sql.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")

        Return Sql

    End Function

    ''' <summary>
    ''' Writes the row's current-month amount and note back to the R_住民税 row for this staff member
    ''' and processing month. It runs inside the transaction opened by
    ''' gridJuminzei_CellValueChanged, and a blank amount or note is stored as Null.
    ''' </summary>
    Private Sub SaveJuminzei(ByRef rowData As DataGridViewRow)
        '2013
        Dim ID As Integer = CInt(rowData.Cells(enumGrid.SyokuinID).Value)
        ' Decimal.Parse accepts thousands separators, so a cell holding "12,345" stores 12345.
        Dim resistKingaku As Object = GetResistKingaku(rowData.Cells(enumGrid.TogtJuminZei).Value)
        Dim resistBiko As Object = GetResistBiko(rowData.Cells(enumGrid.Biko).Value)
        Dim comm As New ADODB.Command()

        comm.ActiveConnection = DB

        Dim sb As System.Text.StringBuilder

        sb = New System.Text.StringBuilder
        sb.AppendLine("UPDATE R_住民税 SET")
        sb.AppendLine("  金額 = @金額,")
        sb.AppendLine("  備考 = @備考")
        sb.AppendLine("WHERE")
        ' The ID and month are written into the SQL text. Every row on screen was matched to an
        ' existing R_住民税 row or had one inserted during loading, so the UPDATE has a target.
        sb.AppendLine("  職員ID = " & ID.ToString)
        sb.AppendLine("  AND 処理年月 = " & ((SyoriYear * 100) + SyoriMonth))

        comm.CommandText = sb.ToString
        comm.CreateParameter("@金額", ADODB.DataTypeEnum.adCurrency, ADODB.ParameterDirectionEnum.adParamInput)
        comm.CreateParameter("@備考", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput)
        comm.Parameters("@金額").Value = resistKingaku
        comm.Parameters("@備考").Value = resistBiko

        comm.Execute()

        '2013
    End Sub

    ''' <summary>
    ''' Inserts this month's R_住民税 row only when none exists. The amount comes from RS_KYUYO's
    ''' current record (the June column when the month part is 6, otherwise Over6gatu), or is 0 when
    ''' that recordset is at EOF. Returns True only when it inserted.
    ''' </summary>
    Private Function IsSaveInsertJuminzei(ByVal RS_KYUYO As ADODB.Recordset, ByVal ID As Integer, ByVal SyoriYearMonth As Integer, ByVal biko As String) As Boolean
        '2013  combo選択によるインサートまたはアップデート　 2013.06.10現在使用せず
        Dim result As Boolean = False
        Dim comm As New ADODB.Command()

        comm.ActiveConnection = DB

        Dim sb As New System.Text.StringBuilder

        If Check_R_JuminzeiID(ID, SyoriYearMonth) = False Then
            sb.AppendLine("INSERT INTO R_住民税 (")
            sb.AppendLine("  職員ID,")
            sb.AppendLine("  処理年月,")
            sb.AppendLine("  金額,")
            sb.AppendLine("  備考")
            sb.AppendLine(") VALUES (")
            sb.AppendLine("  @職員ID,")
            sb.AppendLine("  @処理年月,")
            sb.AppendLine("  @金額,")
            sb.AppendLine("  @備考")
            sb.AppendLine(")")

            comm.CommandText = sb.ToString
            comm.CreateParameter("@職員ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
            comm.CreateParameter("@処理年月", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
            comm.CreateParameter("@金額", ADODB.DataTypeEnum.adCurrency, ADODB.ParameterDirectionEnum.adParamInput)
            comm.CreateParameter("@備考", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput)

            comm.Parameters("@職員ID").Value = ID.ToString
            comm.Parameters("@処理年月").Value = SyoriYearMonth
            If RS_KYUYO.EOF = False Then

                comm.Parameters("@金額").Value = If(SyoriYearMonth Mod 100 = 6, If(IsDBNull(RS_KYUYO.Fields("6月住民税").Value), CDec(0), CDec(RS_KYUYO.Fields("6月住民税").Value)), If(IsDBNull(RS_KYUYO.Fields(JuminzeiField.Over6gatu).Value), CDec(0), CDec(RS_KYUYO.Fields(JuminzeiField.Over6gatu).Value)))
            Else
                comm.Parameters("@金額").Value = 0
            End If

            ' A blank or whitespace-only note is stored as Null, not as an empty string.
            If biko.Trim = "" Then
                comm.Parameters("@備考").Value = DBNull.Value
            Else
                comm.Parameters("@備考").Value = biko
            End If


            comm.Execute()
            result = True
        End If

        Return result

        '2013
    End Function

    ''' <summary>
    ''' Called for each listed staff member while loading. When no row exists for ID and
    ''' SyoriYearMonth, it inserts one with JuneJumin if the month part is 6 and OtherJumin
    ''' otherwise, e.g. month part 7 takes OtherJumin. Returns True only on insert, which tells the
    ''' caller to show the seeded values.
    ''' </summary>
    Private Function IsSaveInsertJuminzei(ByVal ID As Integer, ByVal SyoriYearMonth As Integer, ByVal JuneJumin As Integer, ByVal OtherJumin As Integer, ByVal biko As String) As Boolean
        '2013  combo選択によるインサートまたはアップデート 
        Dim result As Boolean = False
        Dim comm As New ADODB.Command()

        comm.ActiveConnection = DB

        Dim sb As New System.Text.StringBuilder

        If Check_R_JuminzeiID(ID, SyoriYearMonth) = False Then
            sb.AppendLine("INSERT INTO R_住民税 (")
            sb.AppendLine("  職員ID,")
            sb.AppendLine("  処理年月,")
            sb.AppendLine("  金額,")
            sb.AppendLine("  備考")
            sb.AppendLine(") VALUES (")
            sb.AppendLine("  @職員ID,")
            sb.AppendLine("  @処理年月,")
            sb.AppendLine("  @金額,")
            sb.AppendLine("  @備考")
            sb.AppendLine(")")

            comm.CommandText = sb.ToString
            comm.CreateParameter("@職員ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
            comm.CreateParameter("@処理年月", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
            comm.CreateParameter("@金額", ADODB.DataTypeEnum.adCurrency, ADODB.ParameterDirectionEnum.adParamInput)
            comm.CreateParameter("@備考", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput)

            comm.Parameters("@職員ID").Value = ID.ToString
            comm.Parameters("@処理年月").Value = SyoriYearMonth

            If SyoriYearMonth Mod 100 = 6 Then
                comm.Parameters("@金額").Value = JuneJumin
            Else
                comm.Parameters("@金額").Value = OtherJumin
            End If

            ' biko is last month's note, so a new row starts with it carried forward; blank
            ' becomes Null.
            If biko.Trim = "" Then
                comm.Parameters("@備考").Value = DBNull.Value
            Else
                comm.Parameters("@備考").Value = biko
            End If


            comm.Execute()
            result = True
        End If

        Return result

        '2013
    End Function

    ''' <summary>
    ''' R_住民税に職員ID・処理年月の行があればTrue
    ''' </summary>
    Private Function Check_R_JuminzeiID(ByVal ID As Integer, ByVal SyoriYearMonth As Integer) As Boolean
        Dim comm As New ADODB.Command()
        comm.ActiveConnection = DB
        comm.CommandText = "SELECT 職員ID FROM R_住民税 WHERE 職員ID = @職員ID AND 処理年月 = @処理年月"
        comm.CreateParameter("@職員ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
        comm.CreateParameter("@処理年月", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
        comm.Parameters("@職員ID").Value = ID
        comm.Parameters("@処理年月").Value = SyoriYearMonth
        ' Shared by both insert paths. The recordset is closed in the Finally after the EOF result
        ' has been taken.
        Dim RS As ADODB.Recordset = comm.Execute()
        Try
            Return Not RS.EOF
        Finally
            RS.Close()
        End Try
    End Function
    ''' <summary>
    ''' Turns the edited amount into a database value: Nothing or blank becomes Null, and otherwise
    ''' the trimmed text is parsed as a Decimal. A parsed zero, e.g. "0" or "0.00", is written back
    ''' into the current row's month cell as the integer 0.
    ''' </summary>
    Private Function GetResistKingaku(ByVal kingaku As Object) As Object
        '2013
        Dim result As Object = Nothing
        If kingaku Is Nothing Then
            result = DBNull.Value
        Else
            If kingaku.ToString.Trim = "" Then
                result = DBNull.Value
            Else
                result = Decimal.Parse(kingaku.ToString.Trim)
                If CDec(result) = 0 Then
                    Me.gridJuminzei.Item(enumGrid.TogtJuminZei, Me.gridJuminzei.CurrentCell.RowIndex).Value = 0
                End If
            End If
        End If

        Return result
        '2013
    End Function
    ''' <summary>
    ''' Trims the note; Nothing or blank becomes Null.
    ''' </summary>
    Private Function GetResistBiko(ByVal biko As Object) As Object
        '2013
        Dim result As Object = Nothing
        If biko Is Nothing Then
            result = DBNull.Value
        Else
            If biko.ToString.Trim = "" Then
                result = DBNull.Value
            Else
                result = biko.ToString.Trim
            End If
        End If

        Return result
        '2013
    End Function
    ''' <summary>
    ''' Returns the stored note for ID and YYYYMM, or Nothing when there is no row or the note is
    ''' Null. Only the first matching row is read.
    ''' </summary>
    Private Function GetBiko(ByVal ID As Integer, ByVal SyoriYearMonth As Integer) As String
        '2013
        Dim result As String = Nothing
        Dim RS_KYUYO_JUMIN As ADODB.Recordset

        Dim sb As New System.Text.StringBuilder
        sb.AppendLine("SELECT")
        sb.AppendLine("  *")
        sb.AppendLine("FROM")
        sb.AppendLine("  R_住民税")
        sb.AppendLine("WHERE")
        sb.AppendLine("  職員ID = " & ID.ToString)
        sb.AppendLine("  AND 処理年月 = " & SyoriYearMonth.ToString)

        RS_KYUYO_JUMIN = New ADODB.Recordset

        RS_KYUYO_JUMIN.Open(sb.ToString, DB)

        Try
            If RS_KYUYO_JUMIN.EOF = False Then
                result = If(IsDBNull(RS_KYUYO_JUMIN.Fields("備考").Value), Nothing, RS_KYUYO_JUMIN.Fields("備考").Value.ToString)
                RS_KYUYO_JUMIN.MoveNext()
            End If

        Finally
            RS_KYUYO_JUMIN.Close()
        End Try

        Return result
        '2013
    End Function

    ''' <summary>
    ''' True when R_住民税 already has a row for the staff ID and YYYYMM. It is the same test as
    ''' Check_R_JuminzeiID, but with the values written into the SQL text.
    ''' </summary>
    Public Function IsToNendoSyoriNengetu(ByVal ID As Integer, ByVal SyoriYearMonth As Integer) As Boolean
        '2013
        Dim result As Boolean = False
        Dim RS_KYUYO_JUMIN As ADODB.Recordset

        Dim sb As New System.Text.StringBuilder
        sb.AppendLine("SELECT")
        sb.AppendLine("  職員ID")
        sb.AppendLine("FROM")
        sb.AppendLine("  R_住民税")
        sb.AppendLine("WHERE")
        sb.AppendLine("  職員ID = " & ID.ToString)
        sb.AppendLine("  AND 処理年月 = " & SyoriYearMonth.ToString)

        RS_KYUYO_JUMIN = New ADODB.Recordset

        RS_KYUYO_JUMIN.Open(sb.ToString, DB)

        Try
            result = Not RS_KYUYO_JUMIN.EOF
        Finally
            RS_KYUYO_JUMIN.Close()
        End Try

        Return result
        '2013
    End Function

    ''' <summary>
    ''' Focus goes to the grid once the form is visible, so typing starts at the current-month cell
    ''' chosen during loading.
    ''' </summary>
    Private Sub FormKyuyo_JuminZei_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.gridJuminzei.Focus()
    End Sub

    Private Sub gridJuminzei_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles gridJuminzei.CellValidating

    End Sub

    ''' <summary>
    ''' Selected cells take their column's selection colours as their normal colours. The month
    ''' amount is shown with thousands separators, and the status column shows a name in place of
    ''' its code.
    ''' </summary>
    Private Sub gridJuminzei_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridJuminzei.CellFormatting
        Dim dataGrid As DataGridView = CType(sender, DataGridView)

        If dataGrid.Item(e.ColumnIndex, e.RowIndex).Selected Then
            e.CellStyle.BackColor = dataGrid.Columns(e.ColumnIndex).DefaultCellStyle.SelectionBackColor
            e.CellStyle.ForeColor = dataGrid.Columns(e.ColumnIndex).DefaultCellStyle.SelectionForeColor
        End If

        If e.ColumnIndex = enumGrid.TogtJuminZei Then
            Try
                If Not e.Value Is Nothing AndAlso Not e.Value Is "" Then
                    ' For example, 12345 displays as "12,345". A value that will not convert is
                    ' left as it is, because the exception is ignored.
                    Dim d As Decimal = CType(e.Value, Decimal)
                    e.Value = d.ToString("#,##0")
                End If
            Catch

            End Try
        ElseIf e.ColumnIndex = enumGrid.Keisan Then
            ' Non-numeric codes count as 0. Codes 1, 2 and 3 get green, red and blue text, and
            ' other codes keep the default colour.
            Dim index As Integer = If(IsNumeric(dataGrid.Item(e.ColumnIndex, e.RowIndex).Value), CInt(dataGrid.Item(e.ColumnIndex, e.RowIndex).Value), 0)
            e.Value = GetSyubetuName(KeisanZaisyokuArray, index)
            Select Case index
                Case 1
                    e.CellStyle.ForeColor = Color.Green
                Case 2
                    e.CellStyle.ForeColor = Color.Red
                Case 3
                    e.CellStyle.ForeColor = Color.Blue
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Keeps the cursor on the two editable columns: picking any other column moves it to the same
    ''' row's current-month amount. Setting CurrentCell raises this event again, but the column is
    ''' then the amount column and nothing moves, so it does not loop.
    ''' </summary>
    Private Sub gridJuminzei_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridJuminzei.SelectionChanged
        Dim dataGrid As DataGridView = CType(sender, DataGridView)
        If dataGrid.CurrentCell Is Nothing Then
            Exit Sub
        End If
        If dataGrid.CurrentCell.RowIndex >= 0 AndAlso _
        dataGrid.CurrentCell.ColumnIndex >= 0 AndAlso _
        dataGrid.CurrentCell.ColumnIndex <> enumGrid.TogtJuminZei AndAlso dataGrid.CurrentCell.ColumnIndex <> enumGrid.Biko Then
            dataGrid.CurrentCell = dataGrid.Item(enumGrid.TogtJuminZei, dataGrid.CurrentRow.Index)
        End If

        If dataGrid.CurrentCell.ColumnIndex = enumGrid.TogtJuminZei Then
            Dim col As ClassDataGridViewMaskedTextBoxColumn = _
                CType(dataGrid.Columns(enumGrid.TogtJuminZei), ClassDataGridViewMaskedTextBoxColumn)

        ElseIf dataGrid.CurrentCell.ColumnIndex = enumGrid.Biko Then
            Dim col As ClassDataGridViewMaskedTextBoxColumn = _
                CType(dataGrid.Columns(enumGrid.Biko), ClassDataGridViewMaskedTextBoxColumn)

        End If

    End Sub


    ''' <summary>
    ''' DataGridView reuses its editing controls, so the KeyPress handler is removed before it may
    ''' be added; otherwise the handlers would pile up with each edit. Only the masked control in
    ''' the current-month column gets DataGridViewCurrency_KeyPress, and the note column edits
    ''' without it.
    ''' </summary>
    Private Sub gridJuminzei_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles gridJuminzei.EditingControlShowing
        Dim dataGrid As DataGridView = CType(sender, DataGridView)

        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then

            ' 数値入力のみ
            Dim tb As DataGridViewTextBoxEditingControl = CType(e.Control, DataGridViewTextBoxEditingControl)
            ' False leaves the existing text unselected when editing begins.
            tb.PrepareEditingControlForEdit(False)
            RemoveHandler tb.KeyPress, AddressOf DataGridViewCurrency_KeyPress

        ElseIf TypeOf e.Control Is DataGridViewMaskedTextBoxEditingControl Then

            Dim tb As DataGridViewMaskedTextBoxEditingControl = CType(e.Control, DataGridViewMaskedTextBoxEditingControl)
            tb.PrepareEditingControlForEdit(False)
            RemoveHandler tb.KeyPress, AddressOf DataGridViewCurrency_KeyPress

            If dataGrid.CurrentCell.ColumnIndex = enumGrid.TogtJuminZei Then
                AddHandler tb.KeyPress, AddressOf DataGridViewCurrency_KeyPress
            End If

        End If
    End Sub

    ''' <summary>
    ''' Switches the grid's IME per column: off for the amount so digits go straight in, Hiragana
    ''' for the note, and no control elsewhere.
    ''' </summary>
    Private Sub gridJuminzei_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridJuminzei.CellEnter
        Dim dataGrid As DataGridView = CType(sender, DataGridView)
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then

            If e.ColumnIndex = enumGrid.TogtJuminZei Then
                dataGrid.ImeMode = ImeMode.Disable
            ElseIf e.ColumnIndex = enumGrid.Biko Then
                dataGrid.ImeMode = ImeMode.Hiragana
            Else
                dataGrid.ImeMode = ImeMode.NoControl
            End If

        End If
    End Sub

    ''' <summary>
    ''' Draws the column headers itself. The grid paints the background and border, then the header
    ''' text goes in left-aligned, vertically centred and unwrapped inside a 2-pixel inset; Handled
    ''' stops the default header drawing.
    ''' </summary>
    Private Sub gridJuminzei_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles gridJuminzei.CellPainting
        Dim dataGrid As DataGridView = CType(sender, DataGridView)
        ' DataGridView 列ヘッダの描画

        If e.ColumnIndex >= 0 And e.RowIndex < 0 Then
            ' A RowIndex below 0 is the header row. Requiring ColumnIndex of 0 or more leaves the
            ' top-left corner cell to default painting.
            e.Paint(e.ClipBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border)
            Dim format As StringFormat = New StringFormat
            format.FormatFlags = StringFormatFlags.NoWrap
            format.Alignment = StringAlignment.Near
            format.LineAlignment = StringAlignment.Center

            Dim r As Rectangle = e.CellBounds
            r.Inflate(-2, -2)

            Using brush As New SolidBrush(dataGrid.ColumnHeadersDefaultCellStyle.ForeColor)
                e.Graphics.DrawString( _
                    dataGrid.Columns(e.ColumnIndex).HeaderText, _
                    dataGrid.ColumnHeadersDefaultCellStyle.Font, _
                    brush, _
                    r, format)
            End Using
            format.Dispose()

            e.Handled = True
        End If
    End Sub

#Region "コントロールイベント"
    ''' <summary>
    ''' Reloads the grid with both combos' current selections. It does nothing until SetGridColumns
    ''' has built the columns.
    ''' </summary>
    Private Sub ComboBoxSyozoku_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSyozoku.SelectedIndexChanged

        If Me.gridJuminzei.Columns.Count <= 0 Then
            Exit Sub
        End If

        Dim Syozoku As ComboItem = Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex)
        Dim Haizoku As ComboItem = Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex)
        Call SetGridJuminzei(Syozoku, Haizoku)
    End Sub

    ''' <summary>
    ''' The same reload, for a change of placement.
    ''' </summary>
    Private Sub ComboBoxHaizoku_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxHaizoku.SelectedIndexChanged

        If Me.gridJuminzei.Columns.Count <= 0 Then
            Exit Sub
        End If

        Dim Syozoku As ComboItem = Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex)
        Dim Haizoku As ComboItem = Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex)
        Call SetGridJuminzei(Syozoku, Haizoku)
    End Sub
#End Region

#Region "Janiolink_Xls"

#Region "住民税_XLSPrint"


    ''' <summary>
    ''' Draws the individual sheet's frame for y data lines from sheet row StartLine: a medium
    ''' bottom rule, a thin rule under the header, medium left borders across B to AM, then thin
    ''' left borders on columns B and AM. With y = 52 and StartLine = 4 the ranges are B3:AL56,
    ''' B3:AL4, B4:AM56, B4:B56 and AM4:AM56.
    ''' </summary>
    Private Sub KobetuSheetFormatHasNxtPage(ByVal y As Integer, ByVal StartLine As Integer)
        'ｼｰﾄのフォーマット
        'ExcelのVBAをVBRにコンバート

        Call WriteLineBottom(y, StartLine - 1, "B", "AL")

        'ThinLine
        Call WriteLineBottomThin(0, StartLine - 1, "B", "AL")

        Call WriteLineLeft(y, StartLine, "B", "AM")
        Call WriteLineLeftThin(y, StartLine, "B")
        Call WriteLineLeftThin(y, StartLine, "AM")
    End Sub

    ''' <summary>
    ''' The same frame for the department table in columns B to S and T. For example, y = 52 gives
    ''' B3:S56, B3:S4, B4:T56, B4:B56 and T4:T56.
    ''' </summary>
    Private Sub SyukeiBumonSheetFormatHasNxtPage(ByVal y As Integer, ByVal StartLine As Integer)
        'ｼｰﾄのフォーマット
        'ExcelのVBAをVBRにコンバート

        Call WriteLineBottom(y, StartLine - 1, "B", "S")

        'ThinLine
        Call WriteLineBottomThin(0, StartLine - 1, "B", "S")

        Call WriteLineLeft(y, StartLine, "B", "T")
        Call WriteLineLeftThin(y, StartLine, "B")
        Call WriteLineLeftThin(y, StartLine, "T")
    End Sub

    ''' <summary>
    ''' The frame for the municipality table in columns U to AL and AM. Its closing edge is a thin
    ''' right border on AL, not a thin left border on AM; y = 52 gives U3:AL56, U3:AL4, U4:AM56,
    ''' U4:U56 and AL4:AL56.
    ''' </summary>
    Private Sub SyukeiJititaiSheetFormatHasNxtPage(ByVal y As Integer, ByVal StartLine As Integer)
        'ｼｰﾄのフォーマット
        'ExcelのVBAをVBRにコンバート

        Call WriteLineBottom(y, StartLine - 1, "U", "AL")

        'ThinLine
        Call WriteLineBottomThin(0, StartLine - 1, "U", "AL")

        Call WriteLineLeft(y, StartLine, "U", "AM")
        Call WriteLineLeftThin(y, StartLine, "U")
        Call WriteLineRightThin(y, StartLine, "AL")
    End Sub

    Private Sub WriteLineTopThin(ByRef line As Integer, ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
        Dim CellStr As String = ""
        ' In VB, + binds tighter than &, so the row numbers are added before they are joined to
        ' the column letters.
        CellStr = StartColLine & line + StartLine & ":" & EndColLine & line + StartLine '開始行、終了行を足す
        XlsReport.Cell(CellStr).Attr.LineTop( _
                            AdvanceSoftware.VBReport7.BorderStyle.Thin, AdvanceSoftware.VBReport7.xlColor.Black)

    End Sub

    Private Sub WriteLineBottomThin(ByRef line As Integer, ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
        Dim CellStr As String = ""
        CellStr = StartColLine & StartLine & ":" & EndColLine & line + StartLine + 1 '開始行、終了行を足す
        XlsReport.Cell(CellStr).Attr.LineBottom( _
                               AdvanceSoftware.VBReport7.BorderStyle.Thin, AdvanceSoftware.VBReport7.xlColor.Black)


    End Sub

    ''' <summary>
    ''' Medium-weight border over the same range that WriteLineBottomThin would use.
    ''' </summary>
    Private Sub WriteLineBottom(ByRef line As Integer, ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
        Dim CellStr As String = ""
        CellStr = StartColLine & StartLine & ":" & EndColLine & line + StartLine + 1 '開始行、終了行を足す
        XlsReport.Cell(CellStr).Attr.LineBottom( _
                                       AdvanceSoftware.VBReport7.BorderStyle.Medium, AdvanceSoftware.VBReport7.xlColor.Black)


    End Sub

    Private Sub WriteLineLeft(ByRef line As Integer, ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
        Dim CellStr As String = ""
        CellStr = StartColLine & StartLine & ":" & EndColLine & line + StartLine '開始行、終了行を足す
        XlsReport.Cell(CellStr).Attr.LineLeft( _
                                       AdvanceSoftware.VBReport7.BorderStyle.Medium, AdvanceSoftware.VBReport7.xlColor.Black)
    End Sub

    ''' <summary>
    ''' Thin left border down the single column Cl, from StartLine to line + StartLine.
    ''' </summary>
    Private Sub WriteLineLeftThin(ByRef line As Integer, ByVal StartLine As Integer, ByVal Cl As String)
        Dim CellStr As String = ""

        CellStr = Cl & StartLine & ":" & Cl & line + StartLine '開始行、終了行を足す
        XlsReport.Cell(CellStr).Attr.LineLeft( _
                                        AdvanceSoftware.VBReport7.BorderStyle.Thin, AdvanceSoftware.VBReport7.xlColor.Black)
    End Sub

    ''' <summary>
    ''' Thin right border down the single column Cl, over the same rows as WriteLineLeftThin.
    ''' </summary>
    Private Sub WriteLineRightThin(ByRef line As Integer, ByVal StartLine As Integer, ByVal Cl As String)
        Dim CellStr As String = ""

        CellStr = Cl & StartLine & ":" & Cl & line + StartLine '開始行、終了行を足す
        XlsReport.Cell(CellStr).Attr.LineRight( _
                                        AdvanceSoftware.VBReport7.BorderStyle.Thin, AdvanceSoftware.VBReport7.xlColor.Black)
    End Sub


    ''' <summary>
    ''' Starts a new page of the individual sheet and fills its header cells. It returns
    ''' XlsReport.ErrorNo, and the callers treat any non-zero value as a failure and show
    ''' ErrorMessage.
    ''' </summary>
    Public Function KobetuPrint_NextPage(ByVal bumonMei As String, ByVal shisetuMei As String, ByVal PageCount As Integer) As AdvanceSoftware.VBReport7.ErrorNo
        XlsReport.Page.Start(_viewerControl.DocumentTitle, "1")
        XlsReport.Cell("**タイトル").Value = PRINT_TITLE
        ' The literal prefix sits inside the format string ahead of yyyy-MM-dd, so a single call
        ' yields the whole label.
        XlsReport.Cell("**印刷日").Value = String.Format("{0:印刷日：yyyy-MM-dd}", Now)
        XlsReport.Cell("**ページ").Value = "ﾍﾟｰｼﾞ：" & PageCount.ToString
        ' The Label1 and Label2 captions go in front of the department and facility names.
        XlsReport.Cell("**部門名").Value = Me.Label1.Text & "：" & bumonMei
        XlsReport.Cell("**施設名").Value = Me.Label2.Text & "：" & shisetuMei
        XlsReport.Cell("**当月").Value = TOUGETU

        Return XlsReport.ErrorNo

    End Function


    ''' <summary>
    ''' Prints the department sums in the left table and the municipality sums in the right table on
    ''' the same lines, 52 lines per page, with each table's total on the line after its last row.
    ''' Both recordsets must already be open from CreateJuminzeiSyukeidatabase.
    ''' </summary>
    Private Sub Juminzei_XLSPrint()

        Dim SUM_RS_Bumon As Decimal = CDec(0)
        Dim SUM_RS_Jititai As Decimal = CDec(0)


        Dim bGoukeiKakikoumi As Boolean
        Dim bZitaiGoukeiKakikoumi As Boolean
        bGoukeiKakikoumi = False
        bZitaiGoukeiKakikoumi = False

        ' Starting above 51 makes the first pass open page 1 through the page-break branch.
        Dim gridLine As Integer = 52 '１ページ目の行

        XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\住民税.XLT"

        _viewerControl = New PPLib.frmPreview
        _viewerControl.WindowState = FormWindowState.Maximized
        _viewerControl.ViewerControl1.Clear()

        _viewerControl.DocumentTitle = "住民税支払表（月別）"


        XlsReport.Report.Start()
        XlsReport.Report.File()

        ' Runs while either table has rows left; each pass prints one line holding the next
        ' department row on the left and the next municipality row on the right.
        Do While Not JUMINZEI_BUMON_RS.EOF Or Not JUMINZEI_JITITAI_RS.EOF
            '２ページ目印字

            If gridLine > 51 Then
                '２０１１０４２５追加　
                If bGoukeiKakikoumi = False Then
                    ' Only a table whose total has not been printed still runs to the bottom of
                    ' the page being closed, so only that table gets its frame drawn here.
                    Call SyukeiBumonSheetFormatHasNxtPage(gridLine, 4) '部門合計
                End If
                If bZitaiGoukeiKakikoumi = False Then
                    Call SyukeiJititaiSheetFormatHasNxtPage(gridLine, 4) '自治体合計
                End If
                gridLine = 0 '５行目から印字をするため
                XlsReport.Page.End()
                ' The no-argument header fills both tables' headings.
                If TukibetuPrint_NextPage() <> 0 Then
                    MessageBox.Show(Me, XlsReport.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            ' When the department rows run out, the very next line takes the department total and
            ' the flag stops any further writing on that side, while the municipality side may go
            ' on printing.
            If Not JUMINZEI_BUMON_RS.EOF And Not bGoukeiKakikoumi Then

                XlsReport.Cell("**部門", 0, gridLine).Value = JUMINZEI_BUMON_RS.Fields("所属名").Value
                ' The amount field is named by the month number, which must match the alias set in
                ' CreateJuminzeiSyukeidatabase.
                XlsReport.Cell("**当月納付額1", 0, gridLine).Value = JUMINZEI_BUMON_RS.Fields(SyoriMonth.ToString).Value
                SUM_RS_Bumon = GoukeiKingaku(SUM_RS_Bumon, JUMINZEI_BUMON_RS.Fields(SyoriMonth.ToString).Value)

                JUMINZEI_BUMON_RS.MoveNext()
            ElseIf JUMINZEI_BUMON_RS.EOF And Not bGoukeiKakikoumi Then '2013.06.03

                XlsReport.Cell("**部門", 0, gridLine).Attr.HorizontalAlignment = AdvanceSoftware.VBReport7.HorizontalAlignment.Center
                XlsReport.Cell("**部門", 0, gridLine).Value = "合　　　計" '文字列の最後がスペースの場合、スペースが中央より最大で2文字分右にずれる為　2013.06.03
                XlsReport.Cell("**当月納付額1", 0, gridLine).Value = SUM_RS_Bumon
                Call SyukeiBumonSheetFormatHasNxtPage(gridLine + 1, 4) '部門合計
                WriteLineBottomThin(0, gridLine + 4, "B", "S")
                bGoukeiKakikoumi = True

            End If

            If Not JUMINZEI_JITITAI_RS.EOF And Not bZitaiGoukeiKakikoumi Then
                ' A null municipality name, from staff with no matching payee, prints as "市町村なし".
                XlsReport.Cell("**自治体名", 0, gridLine).Value = If(IsDBNull(JUMINZEI_JITITAI_RS.Fields("市区町村名").Value), "市町村なし", JUMINZEI_JITITAI_RS.Fields("市区町村名").Value.ToString)
                XlsReport.Cell("**当月納付額2", 0, gridLine).Value = JUMINZEI_JITITAI_RS.Fields(SyoriMonth.ToString).Value
                SUM_RS_Jititai = GoukeiKingaku(SUM_RS_Jititai, JUMINZEI_JITITAI_RS.Fields(SyoriMonth.ToString).Value)

                JUMINZEI_JITITAI_RS.MoveNext() '2013.06.03
            ElseIf JUMINZEI_JITITAI_RS.EOF And Not bZitaiGoukeiKakikoumi Then
                XlsReport.Cell("**自治体名", 0, gridLine).Attr.HorizontalAlignment = AdvanceSoftware.VBReport7.HorizontalAlignment.Center
                XlsReport.Cell("**自治体名", 0, gridLine).Value = "合　　　計"
                XlsReport.Cell("**当月納付額2", 0, gridLine).Value = SUM_RS_Jititai
                Call SyukeiJititaiSheetFormatHasNxtPage(gridLine + 1, 4) '自治体合計
                WriteLineBottomThin(0, gridLine + 4, "U", "AL")
                bZitaiGoukeiKakikoumi = True
            End If
            gridLine = gridLine + 1
        Loop
        If bGoukeiKakikoumi = False Then
            If gridLine > 51 Then
                Call SyukeiBumonSheetFormatHasNxtPage(gridLine, 4) '部門合計
                gridLine = 0
                XlsReport.Page.End()
                ' A new page here gets only the department heading when the municipality total is
                ' already on the previous page, and both headings otherwise.
                If If(bZitaiGoukeiKakikoumi, TukibetuPrint_NextPage(True), TukibetuPrint_NextPage()) <> 0 Then
                    MessageBox.Show(Me, XlsReport.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
            XlsReport.Cell("**部門", 0, gridLine).Attr.HorizontalAlignment = AdvanceSoftware.VBReport7.HorizontalAlignment.Center
            XlsReport.Cell("**部門", 0, gridLine).Value = "合　　　計"
            XlsReport.Cell("**当月納付額1", 0, gridLine).Value = SUM_RS_Bumon
            Call SyukeiBumonSheetFormatHasNxtPage(gridLine + 1, 4) '部門合計
            WriteLineBottomThin(0, gridLine + 4, "B", "S")
        End If
        If bZitaiGoukeiKakikoumi = False Then
            ' When both totals are pending and the page is full, the department branch above has
            ' already started a new page and reset gridLine, so this break is not taken a second
            ' time.
            If gridLine > 51 Then
                Call SyukeiJititaiSheetFormatHasNxtPage(gridLine, 4) '自治体合計
                gridLine = 0
                XlsReport.Page.End()
                If TukibetuPrint_NextPage(False) <> 0 Then
                    MessageBox.Show(Me, XlsReport.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
            XlsReport.Cell("**自治体名", 0, gridLine).Attr.HorizontalAlignment = AdvanceSoftware.VBReport7.HorizontalAlignment.Center
            XlsReport.Cell("**自治体名", 0, gridLine).Value = "合　　　計"
            XlsReport.Cell("**当月納付額2", 0, gridLine).Value = SUM_RS_Jititai
            Call SyukeiJititaiSheetFormatHasNxtPage(gridLine + 1, 4) '自治体合計
            WriteLineBottomThin(0, gridLine + 4, "U", "AL")
        End If
        ' Closes the last page and the report, then shows the preview modally and disposes both
        ' objects after it closes.
        XlsReport.Page.End()
        XlsReport.Report.End()

        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document
        _viewerControl.ShowDialog(Me)
        _viewerControl.Dispose()
        XlsReport.Dispose()

    End Sub

    ''' <summary>
    ''' Adds a recordset value to a running total, counting Null or non-numeric values as 0. For
    ''' example, 1000 plus DBNull stays 1000.
    ''' </summary>
    Private Function GoukeiKingaku(ByVal kingaku As Decimal, ByVal RsFieldValue As Object) As Decimal

        kingaku = kingaku + (CType(If(IsNumeric(RsFieldValue), RsFieldValue, 0), Decimal))
        Return kingaku

    End Function

    ''' <summary>
    ''' Opens the two summary recordsets for the processing month: R_住民税 amounts summed by
    ''' department and by payee municipality, each with the sum aliased to the month number, e.g.
    ''' "6". Returns False after showing a message if either query fails.
    ''' </summary>
    Private Function CreateJuminzeiSyukeidatabase() As Boolean
        '2013.06.05

        Dim isResult As Boolean
        Dim Now_Date As Date = Date.Parse(SyoriYear.ToString & "/" & SyoriMonth.ToString & "/1")

        Dim sql As New System.Text.StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine(" LINK_所属マスター.所属ID,")
        sql.AppendLine(" LINK_所属マスター.所属名,")
        sql.AppendLine(" SUM(R_住民税.金額) AS " & Now_Date.Month.ToString)
        sql.AppendLine("FROM")
        sql.AppendLine(" ((LINK_職員マスター")
        sql.AppendLine(" LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
        sql.AppendLine(" LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
        '2013.06.07　MOD ST
        sql.AppendLine(" LEFT JOIN R_住民税 ON LINK_職員マスター.職員ID = R_住民税.職員ID")
        '2013.06.07　MOD ED

        sql.AppendLine("WHERE")
        ' This condition on R_住民税 keeps only staff who have a row for the month, so the LEFT JOIN
        ' to that table acts as an inner join.
        sql.AppendLine(" (R_住民税.処理年月 = " & ((Now_Date.Year * 100) + Now_Date.Month).ToString & ")")
        sql.AppendLine("GROUP BY")
        sql.AppendLine(" LINK_所属マスター.所属ID,")
        sql.AppendLine(" LINK_所属マスター.所属名")
        sql.AppendLine("ORDER BY")
        ' IIF(IsNULL(...),1,0) sorts the group with no matching department last, with the rest in
        ' ascending ID order.
        sql.AppendLine(" IIF(IsNULL(LINK_所属マスター.所属ID),1,0)")
        sql.AppendLine(" ,LINK_所属マスター.所属ID ASC")

        Dim sql2 As New System.Text.StringBuilder
        sql2.AppendLine("SELECT")
        sql2.AppendLine(" M_住民税納付先.自治体コード,")
        sql2.AppendLine(" M_住民税納付先.市区町村名,")
        sql2.AppendLine(" SUM(R_住民税.金額) AS " & Now_Date.Month.ToString)
        sql2.AppendLine("FROM")
        sql2.AppendLine(" (((LINK_職員マスター")
        sql2.AppendLine(" LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
        sql2.AppendLine(" LEFT JOIN M_職員 ON LINK_職員マスター.職員ID = M_職員.職員ID)")
        sql2.AppendLine(" LEFT JOIN M_住民税納付先 ON M_職員.自治体コード = M_住民税納付先.自治体コード)")

        '2013.06.07　MOD ST
        sql2.AppendLine(" LEFT JOIN R_住民税 ON LINK_職員マスター.職員ID = R_住民税.職員ID")
        '2013.06.07　MOD ED
        sql2.AppendLine("WHERE")
        sql2.AppendLine(" (R_住民税.処理年月 = " & ((Now_Date.Year * 100) + Now_Date.Month).ToString & ")")
        sql2.AppendLine("GROUP BY")
        sql2.AppendLine(" M_住民税納付先.自治体コード,")
        sql2.AppendLine(" M_住民税納付先.市区町村名")
        sql2.AppendLine("ORDER BY")
        ' As above, staff with no matching municipality are grouped together and sorted last.
        sql2.AppendLine(" IIF(IsNULL(M_住民税納付先.自治体コード),1,0)")
        sql2.AppendLine(" ,M_住民税納付先.自治体コード ASC")

        Try
            JUMINZEI_BUMON_RS = New ADODB.Recordset
            ' A keyset cursor with lock type 1, which is read-only in ADO's LockTypeEnum.
            JUMINZEI_BUMON_RS.Open(sql.ToString, DB, ADODB.CursorTypeEnum.adOpenKeyset, 1)
            JUMINZEI_JITITAI_RS = New ADODB.Recordset
            JUMINZEI_JITITAI_RS.Open(sql2.ToString, DB, ADODB.CursorTypeEnum.adOpenKeyset, 1)
            isResult = True
        Catch ex As Exception
            MessageBox.Show("R_住民税データの作成エラーです。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            isResult = False
        End Try

        Return isResult

    End Function
    ''' <summary>
    ''' Starts a monthly-summary page with the headings of both tables filled and centred.
    ''' </summary>
    Public Function TukibetuPrint_NextPage() As AdvanceSoftware.VBReport7.ErrorNo
        '20110412
        XlsReport.Page.Start(_viewerControl.DocumentTitle, "1")
        XlsReport.Cell("**タイトル").Value = PRINT_TITLE
        XlsReport.Cell("**会計").Value = "所　　属　　名"
        XlsReport.Cell("**当月1").Value = TOUGETU
        XlsReport.Cell("**市町村").Value = "自　治　体　名"
        XlsReport.Cell("**当月2").Value = TOUGETU
        XlsReport.Cell("**会計タイトル").Value = "所　属 別 集 計 表"
        XlsReport.Cell("**自治体タイトル").Value = "自 治 体 別 集 計 表"

        XlsReport.Cell("**会計").Attr.HorizontalAlignment = AdvanceSoftware.VBReport7.HorizontalAlignment.Center
        XlsReport.Cell("**当月1").Attr.HorizontalAlignment = AdvanceSoftware.VBReport7.HorizontalAlignment.Center
        XlsReport.Cell("**市町村").Attr.HorizontalAlignment = AdvanceSoftware.VBReport7.HorizontalAlignment.Center
        XlsReport.Cell("**当月2").Attr.HorizontalAlignment = AdvanceSoftware.VBReport7.HorizontalAlignment.Center

        Return XlsReport.ErrorNo

    End Function

    ''' <summary>
    ''' Starts a continuation page for one table: True fills the department-side headings and False
    ''' fills the municipality side. All four heading cells are centred either way.
    ''' </summary>
    Public Function TukibetuPrint_NextPage(ByVal isBumonGokei As Boolean) As AdvanceSoftware.VBReport7.ErrorNo
        '20110412
        XlsReport.Page.Start(_viewerControl.DocumentTitle, "1")
        XlsReport.Cell("**タイトル").Value = PRINT_TITLE
        If isBumonGokei Then
            XlsReport.Cell("**会計").Value = "会計"
            XlsReport.Cell("**当月1").Value = TOUGETU
            XlsReport.Cell("**会計タイトル").Value = "所属別別集計"
        Else
            XlsReport.Cell("**市町村").Value = "市町村"
            XlsReport.Cell("**当月2").Value = TOUGETU
            XlsReport.Cell("**自治体タイトル").Value = "自治体別集計"
        End If


        XlsReport.Cell("**会計").Attr.HorizontalAlignment = AdvanceSoftware.VBReport7.HorizontalAlignment.Center
        XlsReport.Cell("**当月1").Attr.HorizontalAlignment = AdvanceSoftware.VBReport7.HorizontalAlignment.Center
        XlsReport.Cell("**市町村").Attr.HorizontalAlignment = AdvanceSoftware.VBReport7.HorizontalAlignment.Center
        XlsReport.Cell("**当月2").Attr.HorizontalAlignment = AdvanceSoftware.VBReport7.HorizontalAlignment.Center

        Return XlsReport.ErrorNo

    End Function


#End Region


#End Region

    ''' <summary>
    ''' On entry, the caret goes after the text with nothing selected.
    ''' </summary>
    Private Sub TextBoxYear_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxYear.Enter
        Dim tb As TextBox = DirectCast(sender, TextBox)
        tb.SelectionStart = tb.Text.Length
        tb.SelectionLength = 0
    End Sub

    Private Sub TextBoxMonth_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMonth.Enter
        Dim tb As TextBox = DirectCast(sender, TextBox)
        tb.SelectionStart = tb.Text.Length
        tb.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Keys that ClassShare.IsKeyNumeric does not accept are marked handled, so they never reach
    ''' the box.
    ''' </summary>
    Private Sub TextBoxYear_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxYear.KeyPress

        If ClassShare.IsKeyNumeric(e.KeyChar) = False Then
            e.Handled = True
        End If

    End Sub
    Private Sub TextBoxMonth_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxMonth.KeyPress

        If ClassShare.IsKeyNumeric(e.KeyChar) = False Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Saves the edited row as soon as a value changes. CommitEdit with the Formatting context
    ''' first pushes the edited text into the cell so that SaveJuminzei reads the new value.
    ''' </summary>
    Private Sub gridJuminzei_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridJuminzei.CellValueChanged
        '2013.06.03

        Me.gridJuminzei.CommitEdit(DataGridViewDataErrorContexts.Formatting)

        If Me.gridJuminzei.CurrentRow Is Nothing Then
            Exit Sub
        End If

        Dim rowData As DataGridViewRow = Me.gridJuminzei.CurrentRow

        ' Each cell edit is its own transaction. Any exception, such as an amount that will not
        ' parse, rolls the update back and is shown in a message here.
        DB.BeginTrans()
        Try

            ' Both editable columns save the amount and the note together; a change in any other
            ' column commits an empty transaction.
            Select Case e.ColumnIndex
                Case enumGrid.TogtJuminZei
                    ' 更新Juminzei
                    Call SaveJuminzei(rowData)
                Case enumGrid.Biko
                    ' 更新Juminzei
                    Call SaveJuminzei(rowData)
            End Select

            DB.CommitTrans()

        Catch ex As Exception

            DB.RollbackTrans()
            MessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
End Class
