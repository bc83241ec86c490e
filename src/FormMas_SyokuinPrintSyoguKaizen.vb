''' <summary>
''' Lets the user map each item of ModuleItem.SyoguKaizenItemList to a salary-registration item, and
''' prints a wage report from an Excel template through VBReport, previewed in PPLib.frmPreview. On
''' load the form builds the print-type list, reads salary items into KyuyoMaster, fills both grids,
''' sets the period bounds and staff list, and restores the saved print type and sort order from
''' SET_環境設定, which FormClosed writes back. Double-clicking a salary item stores the mapping for the
''' current row in M_明細項目設定, and the Clear column deletes it. Printing first rebuilds
''' KyuyoMasterItem from those saved mappings, then PrintOutSakunen walks the staff recordset from
''' CreateSakunenDatabase and looks up salary and qualification rows for each staff member through
''' reusable commands.
''' </summary>
Public Class FormMas_SyokuinPrintSyoguKaizen

    ''' <summary>
    ''' Names a pair of columns in M_職員_資格, a flag column and its month column, together with the
    ''' template cell that receives a 1 when the flag is set and the month falls within the period.
    ''' </summary>
    Private Structure stShikakuFields
        Public Check As String
        Public Month As String
        Public Excel As String
        Public Sub New(ByVal _check As String, _
                       ByVal _month As String, _
                       ByVal _excel As String)
            Check = _check
            Month = _month
            Excel = _excel
        End Sub
    End Structure
    ''' <summary>
    ''' Each entry is handled on its own in PrintOutSakunen, so the Excel member alone decides the
    ''' target cell; the digit in a column name need not match the digit in its cell name (資格_5
    ''' feeds **資格_2).
    ''' </summary>
    Private ShikakuFields() As stShikakuFields = _
        New stShikakuFields() { _
            New stShikakuFields("資格_3", "資格_3_取得年月", "**資格_1"), _
            New stShikakuFields("資格_5", "資格_5_取得年月", "**資格_2"), _
            New stShikakuFields("資格_4", "資格_4_取得年月", "**資格_3"), _
            New stShikakuFields("資格_6", "資格_6_取得年月", "**資格_4") _
        }

    ''' <summary>
    ''' Upper bound for salary-registration item numbers; the SQL WHERE clause and the per-row check
    ''' in SetGridKyuyoMasterItem both use it, so items numbered above 20 never reach KyuyoMaster.
    ''' </summary>
    Private Const MAX_KYUYO_MASTER_ITEM As Integer = 20
    ''' <summary>
    ''' Holds ModuleItem.stKyuyoItem records filled once by SetGridKyuyoMasterItem; SetGridKyuyoItem
    ''' rebuilds gridKyuyoItem from this list without going back to the database.
    ''' </summary>
    Private KyuyoMaster As New ArrayList

    Private ViewGridItem As Integer = -1
    ''' <summary>
    ''' One entry per SyoguKaizenItemList element, rebuilt by GetKyuyoMaster before every print;
    ''' entry i feeds template cell **支給月額_(i+1), and KyuyoItem stays 0 where no mapping is saved.
    ''' </summary>
    Private KyuyoMasterItem() As stKyuyoMaster

    ''' <summary>
    ''' Reads salary-registration items 1 to 20 from the current-year salary file into KyuyoMaster;
    ''' the list is cleared first, so a closed connection leaves it empty rather than stale.
    ''' </summary>
    Private Sub SetGridKyuyoMasterItem()
        Dim cn As ADODB.Connection = ClassDatabase.DB_KYUYO(0).KYUYO
        KyuyoMaster.Clear()
        If cn.State = ADODB.ObjectStateEnum.adStateOpen Then
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("SELECT")
            sb.AppendLine("  給与登録項目番号,")
            sb.AppendLine("  給与登録項目名")
            sb.AppendLine("FROM")
            ' The IN clause sends the query to the file at FolderName\KYUYO, not to the
            ' connection's own default database.
            sb.AppendLine("  給与登録テーブル IN '" & ClassDatabase.DB_KYUYO(0).FolderName & "\" & ClassDatabase.KYUYO & "'")
            sb.AppendLine("WHERE")
            sb.AppendLine("  給与登録項目番号 >= 1 AND 給与登録項目番号 <= " & MAX_KYUYO_MASTER_ITEM.ToString)
            sb.AppendLine("ORDER BY")
            sb.AppendLine("  給与登録項目番号")
            Dim rs As New ADODB.Recordset
            rs.Open(sb.ToString, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                Do While rs.EOF = False
                    Dim record As ModuleItem.stKyuyoItem
                    ' A row whose number cannot be converted to Integer throws here and is skipped
                    ' by the empty Catch, so one bad row does not stop the load.
                    Try
                        record.ItemNo = CType(rs.Fields("給与登録項目番号").Value, Integer)
                        ' DBNull.ToString gives an empty string, so a null name arrives as "" and
                        ' the next test drops the row.
                        record.ItemName = rs.Fields("給与登録項目名").Value.ToString
                        If record.ItemName <> "" Then
                            If record.ItemNo >= 1 And record.ItemNo <= MAX_KYUYO_MASTER_ITEM Then
                                KyuyoMaster.Add(record)
                            End If
                        End If
                    Catch
                    End Try
                    ' MoveNext sits outside the inner Try, so the cursor still advances after a
                    ' row that failed to convert.
                    rs.MoveNext()
                Loop
            Finally
                rs.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds gridAldaZoItem in two passes: one row per SyoguKaizenItemList item, then the saved
    ''' salary-item mapping is overlaid on the row with the same item number. Redraw is suspended
    ''' for the whole rebuild and restored in the Finally block.
    ''' </summary>
    Private Sub SetGridCoopItem()
        ModuleMessages.SetRedraw(gridAldaZoItem.Handle, 0)
        gridAldaZoItem.Rows.Clear()
        Try
            Dim rowIndex As Integer
            For Each item As ModuleItem.stKyuyoItem In ModuleItem.SyoguKaizenItemList
                Dim newRow As New DataGridViewRow
                newRow.CreateCells(gridAldaZoItem)
                newRow.Cells(enumGridCoopItem.coopItemNo).Value = item.ItemNo
                newRow.Cells(enumGridCoopItem.coopItemName).Value = item.ItemName
                gridAldaZoItem.Rows.Add(newRow)
            Next
            ' If the main database is closed, the grid keeps its item rows with empty mapping
            ' columns and no current cell is set.
            If ClassDatabase.DB.State = ADODB.ObjectStateEnum.adStateOpen Then
                Dim sb As System.Text.StringBuilder
                Dim rs As ADODB.Recordset
                sb = New System.Text.StringBuilder
                sb.AppendLine("SELECT")
                sb.AppendLine("  *")
                sb.AppendLine("FROM")
                sb.AppendLine("  M_明細項目設定")
                sb.AppendLine("WHERE")
                sb.AppendLine("  明細項目種類 = " & ClassApplication.enumMeisaiItemType.KYUYO_MASTER)

                rs = New ADODB.Recordset
                rs.Open(sb.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                Try
                    Dim item As stKyuyo
                    Do While rs.EOF = False
                        ' DirectCast succeeds only when the field is boxed as Integer; any other
                        ' type raises InvalidCastException, and the Finally blocks still close the
                        ' recordset and restore redraw.
                        item.ItemNo = DirectCast(rs.Fields("項目ID").Value, Integer)
                        rowIndex = GetGridAldaZoRow(item.ItemNo)
                        ' Saved mappings whose 項目ID has no row in the grid (GetGridAldaZoRow
                        ' returns -1) are ignored.
                        If rowIndex >= 0 Then
                            gridAldaZoItem.Item(enumGridCoopItem.KyuyoItemNo, rowIndex).Value = DirectCast(rs.Fields("給与明細ID").Value, Integer)
                            gridAldaZoItem.Item(enumGridCoopItem.KyuyoItemName, rowIndex).Value = rs.Fields("給与明細項目名").Value.ToString
                        End If
                        rs.MoveNext()
                    Loop
                Finally
                    rs.Close()
                End Try
                If gridAldaZoItem.Rows.Count > 0 Then
                    ' Clearing CurrentCell first means the next assignment is a change even when
                    ' row 0 was already current; landing on KyuyoItemName also matches the column
                    ' SelectionChanged allows.
                    gridAldaZoItem.CurrentCell = Nothing
                    gridAldaZoItem.CurrentCell = gridAldaZoItem.Rows(0).Cells(enumGridCoopItem.KyuyoItemName)
                End If
            End If
        Finally
            ' Redraw must be turned back on even when a query throws; otherwise the grid would
            ' stop painting.
            ModuleMessages.SetRedraw(gridAldaZoItem.Handle, 1)
            gridAldaZoItem.Refresh()
        End Try
    End Sub

    ''' <summary>
    ''' Linear scan of column 0, which holds coopItemNo by the enumGridCoopItem order; returns the
    ''' index of the first matching row or -1. For example, with item numbers 1, 2, 3 in rows 0 to
    ''' 2, an item_id of 3 returns 2.
    ''' </summary>
    Private Function GetGridAldaZoRow(ByVal item_id As Integer) As Integer
        Dim ret As Integer = -1
        Dim rowIndex As Integer = 0
        For Each row As System.Windows.Forms.DataGridViewRow In gridAldaZoItem.Rows
            ' The Try skips rows whose first cell is empty or not a boxed Integer, so such rows
            ' never match and the scan continues.
            Try
                If item_id = DirectCast(row.Cells(0).Value, Integer) Then
                    ret = rowIndex
                    Exit For
                End If
            Catch
            End Try
            rowIndex += 1
        Next
        Return ret
    End Function

    Private Sub FormMas_SyokuinPrintSyoguKaizen_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape goes through the Close button, so both paths end with the same DialogResult.
        If e.KeyChar = ChrW(Keys.Escape) Then
            ButtonClose.PerformClick()
        End If
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' Setting DialogResult on a form shown with ShowDialog closes it; FormClosed then saves
        ' the settings.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        ' A print type must be chosen; with no selection only the warning at the end of this
        ' method is shown.
        If ComboBoxPrintType.SelectedIndex >= 0 Then
            Dim printType As ModuleComboListBox.ComboItem = CType(ComboBoxPrintType.Items(ComboBoxPrintType.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim sortOrder As enumSortOrder
            If RadioButtonSyokuinID.Checked Then
                sortOrder = enumSortOrder.SyokuinID
            Else
                sortOrder = enumSortOrder.SyokuinName
            End If
            Dim PrintTypeFrom As ModuleSyoguKaizen.enumPrintType
            Dim PrintTypeTo As ModuleSyoguKaizen.enumPrintType
            ' Data 0 is the "全形式一括印刷" entry added in Load and runs every type from
            ' SakunenTinginPrint to KaizenPrint; any other Data value is cast to enumPrintType and
            ' run alone, so combo Data values must match the enum values. If From is greater than
            ' To, the loop body never runs.
            If printType.Data = 0 Then
                PrintTypeFrom = enumPrintType.SakunenTinginPrint
                PrintTypeTo = enumPrintType.KaizenPrint
            Else
                PrintTypeFrom = CType(printType.Data, enumPrintType)
                PrintTypeTo = CType(printType.Data, enumPrintType)
            End If
            ' The message form is shown modeless and owned by this form, and Refresh paints it
            ' before the long work starts on the UI thread.
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            Dim frmMessage As New FormMessagePrint
            frmMessage.StartPosition = FormStartPosition.CenterScreen
            frmMessage.LabelWaitMessage.Text = "印刷の準備を行っています。"
            frmMessage.Show(Me)
            frmMessage.Refresh()
            Try
                ' GetKyuyoMaster must run before PrintOutSakunen, which reads KyuyoMasterItem to
                ' fill the monthly amount cells.
                GetKyuyoMaster()
                ' A fresh report and preview window are created on every click, so pages from an
                ' earlier print do not carry over.
                XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
                XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\処遇改善.XLT"
                XlsReport.ExcelMode = True
                _viewerControl = New PPLib.frmPreview
                _viewerControl.WindowState = FormWindowState.Maximized
                _viewerControl.ViewerControl1.Clear()
                _viewerControl.DocumentTitle = "処遇改善"
                For pt As enumPrintType = PrintTypeFrom To PrintTypeTo
                    Select Case pt
                        Case enumPrintType.SagakuPrint
                        Case enumPrintType.KaizenPrint
                        Case enumPrintType.SakunenTinginPrint
                            ' Reads the combo entry at the position equal to the enum value, so
                            ' combo item order must follow the enum order; its OptionText becomes
                            ' the report title.
                            Dim cmbItem As ModuleComboListBox.ComboItem = CType(ComboBoxPrintType.Items(pt), ModuleComboListBox.ComboItem)
                            PrintOutSakunen(frmMessage, sortOrder, cmbItem.OptionText)
                        Case enumPrintType.KonnenPrint
                        Case enumPrintType.BasePrint
                    End Select
                Next
                frmMessage.LabelWaitMessage.Text = "印刷データの表示準備中です。"
                frmMessage.LabelWaitMessage.Refresh()
                Me.Cursor = Windows.Forms.Cursors.Default
                ' The page count and document come from the finished report; the preview is modal,
                ' so the Finally block runs only after the user closes it.
                _viewerControl.TotalPage = XlsReport.Page.TotalCount
                _viewerControl.ViewerControl1.Document = XlsReport.Document
                _viewerControl.ShowDialog(Me)
            Finally
                ' Runs whether printing succeeds or throws, so the wait cursor and the message
                ' form never outlive the operation.
                Me.Cursor = Windows.Forms.Cursors.Default
                frmMessage.Close()
                frmMessage.Dispose()
            End Try
        Else
            MessageBox.Show(Me, "出力形式を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Holds an item number; SetGridCoopItem uses only ItemNo while reading saved mappings.
    ''' </summary>
    Private Structure stKyuyo
        Public ItemNo As Integer
        Public ItemName As String
    End Structure

    ''' <summary>
    ''' Pairs an item from SyoguKaizenItemList with the salary-detail number mapped to it; KyuyoItem
    ''' keeps its default 0 when nothing is mapped.
    ''' </summary>
    Private Structure stKyuyoMaster
        Public CoopItem As stKyuyoItem
        Public KyuyoItem As Integer
    End Structure

    ''' <summary>
    ''' Rebuilds KyuyoMasterItem from SyoguKaizenItemList, then fills each KyuyoItem from the 給与明細ID
    ''' saved in M_明細項目設定 for that item's 項目ID.
    ''' </summary>
    Private Sub GetKyuyoMaster()
        KyuyoMasterItem = Nothing
        For i As Integer = 0 To ModuleItem.SyoguKaizenItemList.Count - 1
            ' ReDim Preserve grows the array by one element per pass while keeping earlier
            ' entries, so the array ends with the same length as the list.
            ReDim Preserve KyuyoMasterItem(i)
            KyuyoMasterItem(i).CoopItem = ModuleItem.SyoguKaizenItemList(i)
        Next
        Dim sb As New Text.StringBuilder
        sb.AppendLine("SELECT")
        sb.AppendLine("  項目ID,")
        sb.AppendLine("  給与明細ID")
        sb.AppendLine("FROM")
        sb.AppendLine("  M_明細項目設定")
        sb.AppendLine("WHERE")
        sb.AppendLine("  明細項目種類 = " & ClassApplication.enumMeisaiItemType.KYUYO_MASTER)
        sb.AppendLine("ORDER BY")
        sb.AppendLine("  項目ID")
        Dim rs As New ADODB.Recordset
        rs.Open(sb.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            Dim union As stKyuyoMaster
            Do While rs.EOF = False
                ' Rows with a null or non-numeric 給与明細ID leave the matching entry at 0.
                If IsNumeric(rs.Fields("給与明細ID").Value) Then
                    For i As Integer = 0 To KyuyoMasterItem.Count - 1
                        ' Structures are copied by value, so the changed copy must be written back
                        ' to the array; without that assignment the mapping would be lost.
                        union = KyuyoMasterItem(i)
                        If union.CoopItem.ItemNo = CType(rs.Fields("項目ID").Value, Integer) Then
                            union.KyuyoItem = CType(rs.Fields("給与明細ID").Value, Integer)
                            KyuyoMasterItem(i) = union
                            ' Only the first entry with that ItemNo receives the mapping.
                            Exit For
                        End If
                    Next
                End If
                rs.MoveNext()
            Loop
        Finally
            rs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Builds one Jet SQL statement that joins the staff list with department names, work type and
    ''' month counts read from the previous-year and current-year salary files, and returns the
    ''' opened forward-only recordset; the caller owns it and must close it.
    ''' </summary>
    Private Function CreateSakunenDatabase(ByVal SortOrder As enumSortOrder, _
                                           ByVal KikanMin As Integer, _
                                           ByVal KikanMax As Integer) As ADODB.Recordset
        ' DB_KYUYO(0) is the current year's folder and DB_KYUYO(1) the previous year's; every
        ' cross-file reference below is written as an IN clause with one of these folders.
        Dim folder_current As String = ClassDatabase.DB_KYUYO(0).FolderName
        Dim folder_prev As String = ClassDatabase.DB_KYUYO(1).FolderName
        Dim prev_exists As Boolean = True
        ' When the previous-year salary file is absent, each previous-year subquery is replaced
        ' with the literal 0 and the previous-year UNION branches are dropped, so the result
        ' always has the same columns.
        prev_exists = System.IO.File.Exists(folder_prev & "\" & ClassDatabase.KYUYO)

        Dim sb As New Text.StringBuilder
        sb.AppendLine("SELECT")
        sb.AppendLine("  TMP_職員_退職含む.職員ID,")
        sb.AppendLine("  TMP_職員_退職含む.職員氏名,")
        sb.AppendLine("  TMP_職員_退職含む.ﾌﾘｶﾞﾅ,")
        sb.AppendLine("  TMP_職員_退職含む.入職年月日,")
        sb.AppendLine("  TMP_職員_退職含む.退職年月日,")
        sb.AppendLine("  TMP_職員_退職含む.所属ID,")
        sb.AppendLine("  T_GETUJI.所属名,")
        sb.AppendLine("  TMP_職員_退職含む.配属ID,")
        sb.AppendLine("  T_GETUJI.配属名,")
        sb.AppendLine("  T_KINMU.勤務種別,")
        sb.AppendLine("  M_職員.職員区分,")
        sb.AppendLine("  M_職員_部署.常勤換算,")
        sb.AppendLine("  M_職員.備考,")
        ' 前年度の就労月数を求める
        If prev_exists Then
            ' Counts monthly salary rows in the previous year from month KikanMin Mod 100 through
            ' 12 for the same staff member and the same 所属名 and 配属名 as the T_GETUJI row. With
            ' KikanMin = (SyoriYear − 1) × 100 + 6 this is months 6 to 12, at most 7 rows.
            sb.AppendLine("  (")
            sb.AppendLine("    SELECT")
            sb.AppendLine("      COUNT(職員ID)")
            sb.AppendLine("    FROM")
            sb.AppendLine("      給与（月次） IN '" & folder_prev & "\" & ClassDatabase.KYUYO & "'")
            sb.AppendLine("    WHERE")
            sb.AppendLine("      職員ID = TMP_職員_退職含む.職員ID")
            sb.AppendLine("      AND 計算月 >= " & (KikanMin Mod 100).ToString & " AND 計算月 <= 12")
            sb.AppendLine("      AND 所属名 = ")
            sb.AppendLine("      (")
            sb.AppendLine("        SELECT")
            sb.AppendLine("          所属名")
            sb.AppendLine("        FROM")
            sb.AppendLine("          所属マスター IN '" & folder_prev & "\" & ClassDatabase.KIHON & "'")
            sb.AppendLine("        WHERE")
            sb.AppendLine("          所属名 = T_GETUJI.所属名")
            sb.AppendLine("  " & vbTab & "  )")
            sb.AppendLine("       AND 配属名 = T_GETUJI.配属名")
            sb.AppendLine("  ) AS 前年月数,")
        Else
            sb.AppendLine("  0 AS 前年月数,")
        End If
        ' 本年度の就労月数を求める
        sb.AppendLine("  (")
        sb.AppendLine("    SELECT")
        sb.AppendLine("      COUNT(職員ID)")
        sb.AppendLine("    FROM")
        sb.AppendLine("      給与（月次） IN '" & folder_current & "\" & ClassDatabase.KYUYO & "'")
        sb.AppendLine("    WHERE")
        sb.AppendLine("      職員ID = TMP_職員_退職含む.職員ID")
        ' KikanMax Mod 100 is 3 for KikanMax = SyoriYear × 100 + 3, so months 1 to 3 of the
        ' current file are counted.
        sb.AppendLine("      AND 計算月 >= 1 AND 計算月 <= " & (KikanMax Mod 100).ToString)
        sb.AppendLine("      AND 所属名 = T_GETUJI.所属名 AND 配属名 = T_GETUJI.配属名")
        sb.AppendLine("  ) AS 本年月数,")
        ' 賞与について
        If prev_exists Then
            ' 賞与6月の計算
            sb.AppendLine("  (")
            sb.AppendLine("    SELECT")
            sb.AppendLine("      算定率")
            sb.AppendLine("    FROM")
            sb.AppendLine("      賞与 IN '" & folder_prev & "\" & ClassDatabase.KYUYO & "'")
            sb.AppendLine("    WHERE")
            sb.AppendLine("      職員ID = TMP_職員_退職含む.職員ID")
            sb.AppendLine("      AND 計算月 = 6")
            sb.AppendLine("  ) AS 賞与6月,")
            ' 賞与12月の計算
            sb.AppendLine("  (")
            sb.AppendLine("    SELECT")
            sb.AppendLine("      算定率")
            sb.AppendLine("    FROM")
            sb.AppendLine("      賞与 IN '" & folder_prev & "\" & ClassDatabase.KYUYO & "'")
            sb.AppendLine("    WHERE")
            sb.AppendLine("      職員ID = TMP_職員_退職含む.職員ID")
            sb.AppendLine("      AND 計算月 = 12")
            ' The last select column carries no trailing comma; both branches must keep that,
            ' because FROM follows directly.
            sb.AppendLine("  ) AS 賞与12月")
        Else
            sb.AppendLine("  0 AS 賞与6月,")
            sb.AppendLine("  0 AS 賞与12月")
        End If

        sb.AppendLine("FROM")
        ' Jet needs each extra JOIN wrapped in parentheses, so the four opening brackets here pair
        ' with the four closing brackets after the following joins.
        sb.AppendLine("  ((((TMP_職員_退職含む")
        sb.AppendLine("  LEFT JOIN M_職員 ON TMP_職員_退職含む.職員ID = M_職員.職員ID)")
        sb.AppendLine("  LEFT JOIN M_職員_部署 ON TMP_職員_退職含む.職員ID = M_職員_部署.職員ID)")
        sb.AppendLine("  LEFT JOIN")
        sb.AppendLine("  (")
        If prev_exists Then
            ' Previous-year part of T_GETUJI: month 6 to 12 salary rows grouped by staff. The 所属名
            ' is matched by name in the previous master (TEMP_1) and then by 所属ID in the current
            ' master (T_SYOZOKU_1), so the current year's name for that 所属ID is shown.
            sb.AppendLine("    SELECT")
            sb.AppendLine("      T_GETUJI_1.職員ID,")
            sb.AppendLine("      T_SYOZOKU_1.所属名,")
            sb.AppendLine("      T_HAIZOKU_1.配属名")
            sb.AppendLine("    FROM")
            sb.AppendLine("      ((((")
            sb.AppendLine("      (")
            sb.AppendLine("        SELECT")
            sb.AppendLine("          *")
            sb.AppendLine("      FROM")
            sb.AppendLine("          給与（月次） IN '" & folder_prev & "\" & ClassDatabase.KYUYO & "'")
            sb.AppendLine("      ) AS T_GETUJI_1)")
            sb.AppendLine("      LEFT JOIN")
            sb.AppendLine("      (")
            sb.AppendLine("        SELECT")
            sb.AppendLine("          *")
            sb.AppendLine("        FROM")
            sb.AppendLine("            所属マスター IN '" & folder_prev & "\" & ClassDatabase.KIHON & "'")
            sb.AppendLine("      ) AS TEMP_1 ON T_GETUJI_1.所属名 = TEMP_1.所属名)")
            sb.AppendLine("      LEFT JOIN")
            sb.AppendLine("      (")
            sb.AppendLine("        SELECT")
            sb.AppendLine("          *")
            sb.AppendLine("        FROM")
            sb.AppendLine("          所属マスター IN '" & folder_current & "\" & ClassDatabase.KIHON & "'")
            sb.AppendLine("      ) AS T_SYOZOKU_1 ON TEMP_1.所属ID = T_SYOZOKU_1.所属ID)")
            sb.AppendLine("      LEFT JOIN")
            sb.AppendLine("      (")
            sb.AppendLine("        SELECT")
            sb.AppendLine("          *")
            sb.AppendLine("        FROM")
            sb.AppendLine("          配属マスター IN '" & folder_prev & "\" & ClassDatabase.KIHON & "'")
            sb.AppendLine("      ) AS T_HAIZOKU_1 ON T_GETUJI_1.配属名 = T_HAIZOKU_1.配属名)")
            sb.AppendLine("    WHERE")
            sb.AppendLine("      T_GETUJI_1.計算月 >= 6 AND T_GETUJI_1.計算月 <= 12")
            sb.AppendLine("    GROUP BY")
            sb.AppendLine("      T_GETUJI_1.職員ID,")
            sb.AppendLine("      T_SYOZOKU_1.所属名,")
            sb.AppendLine("      T_HAIZOKU_1.配属名")
            ' UNION removes duplicate rows between the two years, but a staff member who appears
            ' under different 所属名 or 配属名 keeps one row per combination, which gives several report
            ' rows for that staff member.
            sb.AppendLine("    UNION")
        End If
        sb.AppendLine("    SELECT")
        sb.AppendLine("      T_GETUJI_2.職員ID,")
        sb.AppendLine("      T_SYOZOKU_2.所属名,")
        sb.AppendLine("      T_HAIZOKU_2.配属名")
        sb.AppendLine("    FROM")
        sb.AppendLine("      ((((")
        sb.AppendLine("      (")
        sb.AppendLine("        SELECT")
        sb.AppendLine("          *")
        sb.AppendLine("        FROM")
        sb.AppendLine("          給与（月次） IN '" & folder_current & "\" & ClassDatabase.KYUYO & "'")
        sb.AppendLine("      ) AS T_GETUJI_2)")
        sb.AppendLine("      LEFT JOIN")
        sb.AppendLine("      (")
        sb.AppendLine("        SELECT")
        sb.AppendLine("          *")
        sb.AppendLine("        FROM")
        sb.AppendLine("          所属マスター IN '" & folder_current & "\" & ClassDatabase.KIHON & "'")
        sb.AppendLine("      ) AS TEMP_2 ON T_GETUJI_2.所属名 = TEMP_2.所属名)")
        sb.AppendLine("      LEFT JOIN")
        sb.AppendLine("      (")
        sb.AppendLine("        SELECT")
        sb.AppendLine("          *")
        sb.AppendLine("        FROM")
        sb.AppendLine("          所属マスター IN '" & folder_current & "\" & ClassDatabase.KIHON & "'")
        sb.AppendLine("      ) AS T_SYOZOKU_2 ON TEMP_2.所属ID = T_SYOZOKU_2.所属ID)")
        sb.AppendLine("      LEFT JOIN")
        sb.AppendLine("      (")
        sb.AppendLine("        SELECT")
        sb.AppendLine("          *")
        sb.AppendLine("        FROM")
        sb.AppendLine("          配属マスター IN '" & folder_current & "\" & ClassDatabase.KIHON & "'")
        sb.AppendLine("      ) AS T_HAIZOKU_2 ON T_GETUJI_2.配属名 = T_HAIZOKU_2.配属名)")
        sb.AppendLine("    WHERE")
        ' Current-year part of T_GETUJI covers months 1 to 5, the same bounds Load writes to
        ' HonnenDoSyokuinKikan; the SQL uses literals, so changing one does not change the other.
        sb.AppendLine("      計算月 >= 1 AND 計算月 <= 5")
        sb.AppendLine("    GROUP BY")
        sb.AppendLine("      T_GETUJI_2.職員ID,")
        sb.AppendLine("      T_SYOZOKU_2.所属名,")
        sb.AppendLine("      T_HAIZOKU_2.配属名")
        sb.AppendLine("  ) AS T_GETUJI ON TMP_職員_退職含む.職員ID = T_GETUJI.職員ID)")
        sb.AppendLine("  LEFT JOIN")
        sb.AppendLine("  (")
        ' 勤務種別をを得る（前年度・本年度） 
        If prev_exists Then
            ' Work type is taken from both years; UNION removes only identical pairs, so a staff
            ' member whose 勤務種別 differs between years joins twice.
            sb.AppendLine("    SELECT")
            sb.AppendLine("      職員ID,")
            sb.AppendLine("      勤務種別")
            sb.AppendLine("    FROM")
            sb.AppendLine("      基本情報 IN '" & folder_prev & "\" & ClassDatabase.SYOKUIN & "'")
            sb.AppendLine("    UNION")
        End If
        sb.AppendLine("    SELECT")
        sb.AppendLine("      職員ID,")
        sb.AppendLine("      勤務種別")
        sb.AppendLine("    FROM")
        sb.AppendLine("      基本情報 IN '" & folder_current & "\" & ClassDatabase.SYOKUIN & "'")
        sb.AppendLine("  ) AS T_KINMU ON TMP_職員_退職含む.職員ID = T_KINMU.職員ID)")

        sb.AppendLine("WHERE")
        ' Only staff with a non-null 処遇改善フラグ are printed.
        sb.AppendLine("  NOT TMP_職員_退職含む.処遇改善フラグ IS NULL")
        sb.AppendLine("ORDER BY")
        sb.AppendLine("  TMP_職員_退職含む.所属ID,")
        sb.AppendLine("  TMP_職員_退職含む.配属ID,")
        sb.AppendLine("  M_職員.職員区分,")
        ' Rows are grouped by 所属ID, 配属ID and 職員区分 whichever sort is chosen; SortOrder only decides
        ' the last key.
        If SortOrder = enumSortOrder.SyokuinID Then
            sb.AppendLine("  TMP_職員_退職含む.職員ID")
        Else
            sb.AppendLine("  TMP_職員_退職含む.ﾌﾘｶﾞﾅ")
        End If
        Dim rs As New ADODB.Recordset
        rs.Open(sb.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Return rs
    End Function

    Private Function CreateShikakuDatabase() As ADODB.Command
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        Dim sb As New Text.StringBuilder
        sb.AppendLine("SELECT")
        sb.AppendLine("  *")
        sb.AppendLine("FROM")
        sb.AppendLine("  M_職員_資格")
        sb.AppendLine("WHERE")
        sb.AppendLine("  M_職員_資格.職員ID = @職員ID")
        cmd.CommandText = sb.ToString
        cmd.Parameters.Append(cmd.CreateParameter("@職員ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput))
        Return cmd
    End Function

    ''' <summary>
    ''' When the previous-year salary connection is closed, the Command is returned with no text and
    ''' no parameters; PrintOutSakunen checks Parameters.Count and then skips every salary lookup.
    ''' </summary>
    Private Function CreateSakunenKihonDatabase() As ADODB.Command
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        If ClassDatabase.DB_KYUYO(1).KYUYO.State <> ADODB.ObjectStateEnum.adStateClosed Then
            Dim sb As New Text.StringBuilder
            sb.AppendLine("SELECT")
            sb.AppendLine("  *")
            sb.AppendLine("FROM")
            sb.AppendLine("  給与マスター IN '" & ClassDatabase.DB_KYUYO(1).FolderName & "\" & ClassDatabase.KYUYO & "'")
            sb.AppendLine("WHERE")
            sb.AppendLine("  職員ID = @職員ID")
            cmd.CommandText = sb.ToString()
            cmd.Parameters.Append(cmd.CreateParameter("@職員ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput))
        End If
        Return cmd
    End Function

    ''' <summary>
    ''' Writes one template row per staff record from CreateSakunenDatabase, adding previous-year
    ''' grade and amounts from the salary master and qualification flags from M_職員_資格, and breaks to
    ''' a new page after 98 rows.
    ''' </summary>
    Private Sub PrintOutSakunen(ByVal frmMessage As FormMessagePrint, _
                                ByVal SortOrder As enumSortOrder, _
                                ByVal printTitle As String)
        ' Despite its name this counts detail rows on the current page; it is the row offset given
        ' to every XlsReport.Cell call and is reset to 0 on each new page.
        Dim CurrentPageNo As Integer = 0
        Dim page As Integer = 1
        ' Periods written as year × 100 + month: for SyoriYear Y, KikanMin = (Y − 1) × 100 + 6 and
        ' KikanMax = Y × 100 + 3. These values are compared with qualification months, and their
        ' Mod 100 parts, 6 and 3, bound the SQL month counts.
        Dim KikanMin As Integer = (ClassApplication.SyoriYear - 1) * 100 + 6
        Dim KikanMax As Integer = ClassApplication.SyoriYear * 100 + 3
        ' 支給項目の給与登録項目番号を求める
        Dim stWareki As ModuleDateTime.stReturnWareki = ModuleDateTime.SeirekiToWarekiStructure((ClassApplication.SyoriYear - 1) * 10000 + 601)
        ' yymmdd / 10000 leaves the era year plus a fraction of 0.0601, and CInt rounds to
        ' nearest, so the fraction always rounds down to the year.
        frmMessage.LabelWaitMessage.Text = stWareki.Kanji & CInt(stWareki.yymmdd / 10000).ToString & "年度の賃金データを作成中です．．．"
        frmMessage.LabelWaitMessage.Refresh()
        ' Field names for the pay-scale code, 級 and 号 columns are taken from the previous-year
        ' salary database; they index rsKyuyo further down.
        Dim FieldData As ModuleHoukyuHyou.stHoukyuHyouField = ModuleHoukyuHyou.GetKyuyoHoukyuField(ClassDatabase.DB_KYUYO(1).KYUYO)
        ' 昨年のデータベースを作成
        Dim rsSakunen As ADODB.Recordset = CreateSakunenDatabase(SortOrder, KikanMin, KikanMax)
        ' 各昨年の職員の資格データベースを開く
        Dim cmdShikaku As ADODB.Command = CreateShikakuDatabase()
        ' 給与メインデータベースを開くためのコマンド
        Dim cmdSakunen As ADODB.Command = CreateSakunenKihonDatabase()
        Try
            ' 印刷の開始
            XlsReport.Report.Start()
            XlsReport.Report.File()
            XlsReport.Page.Start("昨年賃金データ", "1")
            XlsReport.Page.Repeat(1)
            Do While rsSakunen.EOF = False
                ' Title, print date and page number are written only for the first row of each
                ' page.
                If CurrentPageNo = 0 Then
                    ' 印刷タイトル、印刷日、ページ番号を印刷
                    Dim titleText As String = ""
                    For i As Integer = 0 To printTitle.Count - 1
                        titleText &= printTitle(i)
                        If i < printTitle.Count - 1 Then titleText &= "　"
                    Next
                    XlsReport.Cell("**タイトル").Value = titleText
                    XlsReport.Cell("**印刷日").Value = "印刷日：" & String.Format("{0:yyyy-MM-dd}", Now)
                    ' PadLeft(2) right-aligns the page number in two characters, so page 3 prints
                    ' as " 3".
                    XlsReport.Cell("**ページ番号").Value = "ﾍﾟｰｼﾞ番号：" & page.ToString.PadLeft(2)
                End If
                Dim nShokuinID As Integer = CType(rsSakunen.Fields("職員ID").Value, Integer)
                Dim rsKyuyo As New ADODB.Recordset
                ' A Recordset that was never opened stays closed, and every later use of rsKyuyo
                ' first checks State, so staff are still printed when no previous-year salary file
                ' is available.
                If cmdSakunen.Parameters.Count > 0 Then
                    CType(cmdSakunen.Parameters("@職員ID"), ADODB.Parameter).Value = nShokuinID
                    rsKyuyo = cmdSakunen.Execute()
                End If
                Try
                    ' 職員区分を求める
                    If IsNumeric(rsSakunen.Fields("職員区分").Value) Then
                        Dim item_sk As ModuleSyokuinKubun.stSyokuinKubun
                        ' Takes the name of the first entry in ModuleSyokuinKubun.SyokuinKubun
                        ' whose Kubun matches; with no match the cell stays blank.
                        For Each item_sk In ModuleSyokuinKubun.SyokuinKubun
                            If item_sk.Kubun = CType(rsSakunen.Fields("職員区分").Value, Integer) Then
                                XlsReport.Cell("**職員区分", 0, CurrentPageNo).Value = item_sk.Name
                                Exit For
                            End If
                        Next
                    End If
                    XlsReport.Cell("**職員氏名", 0, CurrentPageNo).Value = rsSakunen.Fields("職員氏名").Value.ToString
                    XlsReport.Cell("**所属", 0, CurrentPageNo).Value = rsSakunen.Fields("所属名").Value.ToString
                    XlsReport.Cell("**配属", 0, CurrentPageNo).Value = rsSakunen.Fields("配属名").Value.ToString
                    ' 勤務形態が常勤の場合は"常勤"を印刷し，給与データがあればその給与データ
                    If CType(rsSakunen.Fields("勤務種別").Value, Integer) = enumKinmuSyubetu.Jokin Then
                        XlsReport.Cell("**勤務形態", 0, CurrentPageNo).Value = "常勤"
                        If rsKyuyo.State <> ADODB.ObjectStateEnum.adStateClosed AndAlso rsKyuyo.EOF = False Then
                            Dim houkyuW(2) As Integer
                            houkyuW(0) = 0 : houkyuW(1) = 0 : houkyuW(2) = 0
                            ' A DBNull field counts as 0, and when all three values are 0 the
                            ' pay-scale cells are left blank.
                            houkyuW(0) = If(IsDBNull(rsKyuyo.Fields(FieldData.CodeField).Value), 0, CType(rsKyuyo.Fields(FieldData.CodeField).Value, Integer))
                            houkyuW(1) = If(IsDBNull(rsKyuyo.Fields(FieldData.KyuField).Value), 0, CType(rsKyuyo.Fields(FieldData.KyuField).Value, Integer))
                            houkyuW(2) = If(IsDBNull(rsKyuyo.Fields(FieldData.GoField).Value), 0, CType(rsKyuyo.Fields(FieldData.GoField).Value, Integer))
                            If houkyuW(0) <> 0 OrElse houkyuW(1) <> 0 OrElse houkyuW(2) <> 0 Then
                                ' 所属名を給与表に追加
                                XlsReport.Cell("**職種給与表", 0, CurrentPageNo).Value = rsSakunen.Fields("配属名").Value.ToString & GetHoukyuNo(houkyuW(0))
                                XlsReport.Cell("**給与表", 0, CurrentPageNo).Value = GetHoukyuNo(houkyuW(0))
                                XlsReport.Cell("**給与等級", 0, CurrentPageNo).Value = houkyuW(1)
                                XlsReport.Cell("**給与号俸", 0, CurrentPageNo).Attr.Format = "000"
                                XlsReport.Cell("**給与号俸", 0, CurrentPageNo).Value = houkyuW(2)
                                ' Joins the GetHoukyuNo text, the 級 and the 号 padded to three
                                ' digits; 級 2 and 号 5 give that text followed by "2005".
                                XlsReport.Cell("**給与号級", 0, CurrentPageNo).Value = GetHoukyuNo(houkyuW(0)) & houkyuW(1).ToString & houkyuW(2).ToString("000")
                            End If
                        End If
                    Else
                        XlsReport.Cell("**勤務形態", 0, CurrentPageNo).Value = "非常勤"
                    End If
                    If IsNumeric(rsSakunen.Fields("常勤換算").Value) Then
                        ' Format "#.0" always shows one decimal, so 1 prints as 1.0 and 0.5 as .5.
                        XlsReport.Cell("**常勤換算", 0, CurrentPageNo).Attr.Format = "#.0"
                        XlsReport.Cell("**常勤換算", 0, CurrentPageNo).Value = CType(rsSakunen.Fields("常勤換算").Value, Double)
                    End If
                    ' Sum of the previous-year and current-year month counts, 7 + 3 = 10 at most
                    ' for one department row; a total of 0 leaves the cell blank.
                    Dim sNum As Integer = CType(rsSakunen.Fields("前年月数").Value, Integer) + CType(rsSakunen.Fields("本年月数").Value, Integer)
                    If sNum > 0 Then
                        XlsReport.Cell("**在籍月数", 0, CurrentPageNo).Value = sNum
                    End If
                    ' 賞与６月
                    If IsNumeric(rsSakunen.Fields("賞与6月").Value) Then
                        Dim ss As Single = CType(rsSakunen.Fields("賞与6月").Value, Single)
                        ' Rates of 0 or below leave the cell blank; positive values pass through
                        ' ModuleRound.RoundHalf with 1 and are shown with one decimal.
                        If ss > 0 Then
                            XlsReport.Cell("**賞与月数_1", 0, CurrentPageNo).Attr.Format = "##0.0"
                            XlsReport.Cell("**賞与月数_1", 0, CurrentPageNo).Value = ModuleRound.RoundHalf(ss, 1)
                        End If
                    End If
                    ' 賞与12月
                    If IsNumeric(rsSakunen.Fields("賞与12月").Value) Then
                        Dim ss As Double = CType(rsSakunen.Fields("賞与12月").Value, Double)
                        If ss > 0 Then
                            XlsReport.Cell("**賞与月数_2", 0, CurrentPageNo).Attr.Format = "##0.0"
                            XlsReport.Cell("**賞与月数_2", 0, CurrentPageNo).Value = ModuleRound.RoundHalf(ss, 1)
                        End If
                    End If
                    If CType(rsSakunen.Fields("勤務種別").Value, Integer) = enumKinmuSyubetu.Jokin Then
                        ' 資格取得年月を求める
                        CType(cmdShikaku.Parameters("@職員ID"), ADODB.Parameter).Value = nShokuinID
                        ' Only the first M_職員_資格 row for the staff member is examined.
                        Dim rsShikaku As ADODB.Recordset = cmdShikaku.Execute
                        Try
                            If rsShikaku.EOF = False Then
                                For Each item_Sh As stShikakuFields In ShikakuFields
                                    If IsNumeric(rsShikaku.Fields(item_Sh.Check).Value) AndAlso IsNumeric(rsShikaku.Fields(item_Sh.Month).Value) Then
                                        If CType(rsShikaku.Fields(item_Sh.Check).Value, Integer) = 1 Then
                                            Dim month As Integer = CType(rsShikaku.Fields(item_Sh.Month).Value, Integer)
                                            ' 対象の年月が前年度、または当該年度の1月から3月ならば資格取得年月をレポートに追加
                                            If month <= KikanMin OrElse (month >= KikanMin AndAlso month <= KikanMax) Then
                                                XlsReport.Cell(item_Sh.Excel, 0, CurrentPageNo).Value = 1
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                        Finally
                            rsShikaku.Close()
                        End Try
                    End If ' 勤務形態の判定 If End
                    If rsKyuyo.State <> ADODB.ObjectStateEnum.adStateClosed AndAlso rsKyuyo.EOF = False Then
                        ' Entry i with a mapped number n reads column 単価金額n; for example KyuyoItem
                        ' 7 at index 2 fills **支給月額_3 from 単価金額7. Entries with 0 are skipped.
                        For i As Integer = 0 To KyuyoMasterItem.Count - 1
                            If IsNumeric(KyuyoMasterItem(i).KyuyoItem) Then
                                Dim intKyuyoMeisaiCode As Integer = KyuyoMasterItem(i).KyuyoItem
                                If intKyuyoMeisaiCode > 0 Then
                                    Dim fName As String = "単価金額" & intKyuyoMeisaiCode.ToString
                                    ' 数字ならば
                                    If IsNumeric(rsKyuyo.Fields(fName).Value) = True Then
                                        XlsReport.Cell("**支給月額_" & (i + 1).ToString, 0, CurrentPageNo).Attr.Format = "#,##0"
                                        XlsReport.Cell("**支給月額_" & (i + 1).ToString, 0, CurrentPageNo).Value = CType(rsKyuyo.Fields(fName).Value, Integer)
                                    End If
                                End If
                            End If
                        Next
                    End If
                    XlsReport.Cell("**備考", 0, CurrentPageNo).Value = rsSakunen.Fields("備考").Value.ToString
                Finally
                    ' Closes only a recordset that was actually opened; the new Recordset created
                    ' when the command is empty is still closed.
                    If rsKyuyo.State <> ADODB.ObjectStateEnum.adStateClosed Then rsKyuyo.Close()
                End Try
                CurrentPageNo += 1
                ' Rows 0 to 97 fill one page: after the 98th record the counter reaches 98, a new
                ' page is opened with the same repeat setting, and the page number goes up.
                If CurrentPageNo > 97 Then
                    XlsReport.Page.Next(True)
                    XlsReport.Page.Repeat(1)
                    CurrentPageNo = 0
                    page += 1
                End If
                rsSakunen.MoveNext()
            Loop
            XlsReport.Page.End()
            XlsReport.Report.End()
        Finally
            rsSakunen.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Restores two settings saved by FormClosed, using the form name and an enumSetting number as
    ''' the key. It must run after the combo box is filled, because the saved index is checked
    ''' against the item count.
    ''' </summary>
    Private Sub LoadSetting()
        Dim sb As New Text.StringBuilder
        sb.AppendLine("SELECT")
        sb.AppendLine("  設定1")
        sb.AppendLine("FROM")
        sb.AppendLine("  SET_環境設定")
        sb.AppendLine("WHERE")
        sb.AppendLine("  フォーム名 = '" & Me.Name & "'")
        sb.AppendLine("  AND 番号 = " & enumSetting.PrintType)

        Dim rs As New ADODB.Recordset
        rs.Open(sb.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If rs.EOF = False Then
                ' A saved index equal to or above the item count falls back to 0; for example, a
                ' saved 6 with six items selects the first entry.
                If ComboBoxPrintType.Items.Count > CType(rs.Fields("設定1").Value, Integer) Then
                    ComboBoxPrintType.SelectedIndex = CType(rs.Fields("設定1").Value, Integer)
                Else
                    ComboBoxPrintType.SelectedIndex = 0
                End If
            Else
                ComboBoxPrintType.SelectedIndex = 0
            End If
        Finally
            rs.Close()
        End Try

        sb = New Text.StringBuilder
        sb.AppendLine("SELECT")
        sb.AppendLine("  設定1")
        sb.AppendLine("FROM")
        sb.AppendLine("  SET_環境設定")
        sb.AppendLine("WHERE")
        sb.AppendLine("  フォーム名 = '" & Me.Name & "'")
        sb.AppendLine("  AND 番号 = " & enumSetting.SortOrder)
        rs = New ADODB.Recordset
        rs.Open(sb.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If rs.EOF = False Then
                ' Only a saved 0 (SyokuinID) checks the ID button; any other stored value selects
                ' furigana, and a missing row defaults to ID.
                If CType(rs.Fields("設定1").Value, Integer) = enumSortOrder.SyokuinID Then
                    RadioButtonSyokuinID.Checked = True
                Else
                    RadioButtonFurigana.Checked = True
                End If
            Else
                RadioButtonSyokuinID.Checked = True
            End If
        Finally
            rs.Close()
        End Try
    End Sub

    Private Sub FormMas_SyokuinPrintSyoguKaizen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor = Cursors.WaitCursor
        Try
            ComboBoxPrintType.Items.Clear()
            Dim CoopFromYear As Integer
            Dim CoopToYear As Integer
            Dim wareki As ModuleDateTime.stReturnWareki
            Dim item As ModuleComboListBox.ComboItem
            item = New ModuleComboListBox.ComboItem("全形式一括印刷", 0, "")
            ComboBoxPrintType.Items.Add(item)
            ' Before April the print years shift back one more year: with SyoriMonth 2
            ' CoopFromYear is SyoriYear − 2, with SyoriMonth 4 it is SyoriYear − 1.
            If ClassApplication.SyoriMonth <= 3 Then
                CoopFromYear = ClassApplication.SyoriYear - 2
            Else
                CoopFromYear = ClassApplication.SyoriYear - 1
            End If
            wareki = ModuleDateTime.SeirekiToWarekiStructure(CoopFromYear * 10000 + 101)
            ' Data 1; the OptionText becomes the report title when this type is printed, and the
            ' era year is padded to two characters.
            item = New ModuleComboListBox.ComboItem(wareki.Kanji & CType(wareki.yymmdd / 10000, Integer).ToString.PadLeft(2) & "年度賃金印刷", 1, wareki.Kanji & CType(wareki.yymmdd / 10000, Integer).ToString.PadLeft(2) & "年度処遇改善賃金表")
            ComboBoxPrintType.Items.Add(item)
            If ClassApplication.SyoriMonth <= 3 Then
                CoopToYear = ClassApplication.SyoriYear - 1
            Else
                CoopToYear = ClassApplication.SyoriYear
            End If
            wareki = ModuleDateTime.SeirekiToWarekiStructure(CoopToYear * 10000 + 101)
            LabelHelp.Text = wareki.Kanji & CType(wareki.yymmdd / 10000, Integer).ToString & "年度の処遇改善を印刷します。"
            ' Items are added so that each position equals its Data value for the entries given as
            ' plain numbers, which ButtonPrint_Click relies on when it indexes Items by enum
            ' value.
            item = New ModuleComboListBox.ComboItem(wareki.Kanji & CType(wareki.yymmdd / 10000, Integer).ToString.PadLeft(2) & "年度賃金印刷", 2, CoopFromYear.ToString)
            ComboBoxPrintType.Items.Add(item)
            CoopFromYear = ModuleSyoguKaizen.SyoguKaizenBaseNendo
            wareki = ModuleDateTime.SeirekiToWarekiStructure(CoopFromYear * 10000 + 101)
            item = New ModuleComboListBox.ComboItem(CType(wareki.yymmdd / 10000, Integer).ToString.PadLeft(2) & "年度賃金印刷", 3, CoopToYear.ToString)
            ComboBoxPrintType.Items.Add(item)
            item = New ModuleComboListBox.ComboItem("賃金改善印刷", enumPrintType.KaizenPrint, CoopToYear.ToString)
            ComboBoxPrintType.Items.Add(item)
            item = New ModuleComboListBox.ComboItem("賃金改善見込額算定表", 5, "")
            ComboBoxPrintType.Items.Add(item)
            wareki = ModuleDateTime.SeirekiToWarekiStructure(CoopToYear * 10000 + 101)
            LabelHelp.Text = wareki.Kanji & CType(wareki.yymmdd / 10000, Integer).ToString & "年度処遇改善を印刷します。"
            ' KyuyoMaster must be loaded before SetGridKyuyoItem renders it; the mapping grid is
            ' built last.
            SetGridKyuyoMasterItem()
            SetGridKyuyoItem()
            SetGridCoopItem()
            ' Previous-year staff months run 6 to 12 and current-year months 1 to 5;
            ' CreateSakunenDatabase writes the same bounds as SQL literals.
            ModuleSyoguKaizen.SakunenDoSyokuinKikan.Min = 6
            ModuleSyoguKaizen.SakunenDoSyokuinKikan.Max = 12
            ModuleSyoguKaizen.HonnenDoSyokuinKikan.Min = 1
            ModuleSyoguKaizen.HonnenDoSyokuinKikan.Max = 5
            ' Month 6, day 1 of the year before SyoriYear; the existing comment notes the staff
            ' list is set as of that point.
            Dim TaishoGetsujiPrev As New Date(ClassApplication.SyoriYear - 1, 6, 1)
            ' 前年度６月１日時点における職員リストを設定する
            ClassDatabase.SetSyokuinList(TaishoGetsujiPrev)
            ' Runs last so the combo box already holds all six items when the saved index is
            ' applied.
            LoadSetting()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The values are column indexes and must follow the column order of gridAldaZoItem.
    ''' </summary>
    Private Enum enumGridCoopItem
        coopItemNo
        coopItemName
        KyuyoItemNo
        KyuyoItemName
        ''' <summary>
        ''' Index 4, the column whose content click clears the row's mapping.
        ''' </summary>
        [Clear]
    End Enum

    ''' <summary>
    ''' Column indexes of gridKyuyoItem: 0 is the salary item number and 1 its name.
    ''' </summary>
    Private Enum enumGridKyuyoItem
        itemNo
        itemName
    End Enum

    ''' <summary>
    ''' Values stored in the 番号 column of SET_環境設定: 1 for the print type and 2 for the sort order.
    ''' </summary>
    Private Enum enumSetting
        PrintType = 1
        SortOrder
    End Enum

    ''' <summary>
    ''' SyokuinID = 0 and SyokuinName = 1; the number is saved as 設定1 and also chooses the final
    ''' ORDER BY key.
    ''' </summary>
    Private Enum enumSortOrder
        SyokuinID
        SyokuinName
    End Enum

    ''' <summary>
    ''' Returns True when SET_環境設定 already has a row for this form and setting number, so FormClosed
    ''' can choose UPDATE or INSERT.
    ''' </summary>
    Private Function CheckSetting(ByVal value As enumSetting) As Boolean
        Dim bRet As Boolean = False
        Dim sb As New Text.StringBuilder
        sb.AppendLine("SELECT")
        sb.AppendLine("  番号")
        sb.AppendLine("FROM")
        sb.AppendLine("  SET_環境設定")
        sb.AppendLine("WHERE")
        sb.AppendLine("  フォーム名 = '" & Me.Name & "'")
        sb.AppendLine("  AND 番号 = " & value)
        Dim rs As New ADODB.Recordset
        rs.Open(sb.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            bRet = Not rs.EOF
        Finally
            rs.Close()
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' Saves the print type and sort order, inserting the row the first time and updating it
    ''' afterwards; one Command is reused with new text for each statement.
    ''' </summary>
    Private Sub FormMas_SyokuinPrintSyoguKaizen_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        If CheckSetting(enumSetting.PrintType) = False Then
            Dim sb As New Text.StringBuilder
            sb.AppendLine("INSERT INTO SET_環境設定 (")
            sb.AppendLine("  フォーム名,")
            sb.AppendLine("  番号,")
            sb.AppendLine("  設定1")
            sb.AppendLine(") VALUES (")
            sb.AppendLine("'" & Me.Name & "',")
            sb.AppendLine(enumSetting.PrintType & ",")
            ' With no selection SelectedIndex is -1 and is stored as is; LoadSetting then finds -1
            ' below the item count and leaves the combo unselected.
            sb.AppendLine(ComboBoxPrintType.SelectedIndex.ToString)
            sb.AppendLine(")")
            cmd.CommandText = sb.ToString
        Else
            Dim sb As New Text.StringBuilder
            sb.AppendLine("UPDATE SET_環境設定 SET")
            sb.AppendLine("  設定1 = " & ComboBoxPrintType.SelectedIndex.ToString)
            sb.AppendLine("WHERE")
            sb.AppendLine("  フォーム名 = '" & Me.Name & "'")
            sb.AppendLine("  AND 番号 = " & enumSetting.PrintType)
            cmd.CommandText = sb.ToString
        End If
        cmd.Execute()

        If CheckSetting(enumSetting.SortOrder) = False Then
            Dim sb As New Text.StringBuilder
            sb.AppendLine("INSERT INTO SET_環境設定 (")
            sb.AppendLine("  フォーム名,")
            sb.AppendLine("  番号,")
            sb.AppendLine("  設定1")
            sb.AppendLine(") VALUES (")
            sb.AppendLine("'" & Me.Name & "',")
            sb.AppendLine(enumSetting.SortOrder & ",")
            If RadioButtonSyokuinID.Checked Then
                sb.AppendLine(CInt(enumSortOrder.SyokuinID).ToString)
            Else
                sb.AppendLine(CInt(enumSortOrder.SyokuinName).ToString)
            End If
            sb.AppendLine(")")
            cmd.CommandText = sb.ToString
        Else
            Dim sb As New Text.StringBuilder
            sb.AppendLine("UPDATE SET_環境設定 SET")
            If RadioButtonSyokuinID.Checked Then
                sb.AppendLine("  設定1 = " & CInt(enumSortOrder.SyokuinID).ToString)
            Else
                sb.AppendLine("  設定1 = " & CInt(enumSortOrder.SyokuinName).ToString)
            End If
            sb.AppendLine("WHERE")
            sb.AppendLine("  フォーム名 = '" & Me.Name & "'")
            sb.AppendLine("  AND 番号 = " & enumSetting.SortOrder)
            cmd.CommandText = sb.ToString
        End If
        cmd.Execute()
    End Sub

    ''' <summary>
    ''' Assigns the double-clicked salary item to the current row of gridAldaZoItem, saves it, and
    ''' moves to the next row. Clicks on the number column or the header row (RowIndex -1) do
    ''' nothing.
    ''' </summary>
    Private Sub gridKyuyoItem_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridKyuyoItem.CellDoubleClick
        Dim grid As DataGridView = CType(sender, DataGridView)
        Dim newCoopItem As Boolean = True
        If e.ColumnIndex = enumGridKyuyoItem.itemName AndAlso e.RowIndex >= 0 Then
            Dim kyuyoItemNo As Integer = CType(grid.Item(enumGridKyuyoItem.itemNo, e.RowIndex).Value, Integer)
            Dim currentRow As DataGridViewRow = gridAldaZoItem.CurrentRow
            If currentRow.Cells(enumGridCoopItem.KyuyoItemNo).Value Is Nothing = False Then
                ' CType of the two-character vbCrLf to Char keeps only its first character, so the
                ' text is split on carriage returns; a single number yields one element.
                Dim ss() As String = currentRow.Cells(enumGridCoopItem.KyuyoItemNo).Value.ToString.Split(CType(vbCrLf, Char))
                Dim i As Integer
                For i = 0 To ss.Count - 1
                    If IsNumeric(ss(i)) Then
                        If kyuyoItemNo = CType(ss(i), Integer) Then
                            newCoopItem = False
                            Exit For
                        End If
                    End If
                Next
            End If
            ' Assigning the number already shown does nothing, so no write reaches the database.
            If newCoopItem = True Then
                currentRow.Cells(enumGridCoopItem.KyuyoItemNo).Value = kyuyoItemNo
                currentRow.Cells(enumGridCoopItem.KyuyoItemName).Value = grid.Item(enumGridKyuyoItem.itemName, e.RowIndex).Value
                SaveCoopItem(gridAldaZoItem.CurrentRow.Index(), kyuyoItemNo, grid.Item(enumGridKyuyoItem.itemName, e.RowIndex).Value.ToString)
                If gridAldaZoItem.CurrentCell IsNot Nothing Then
                    If gridAldaZoItem.CurrentCell.RowIndex < (gridAldaZoItem.Rows.Count - 1) Then
                        ' Moving to the next row's name cell lets repeated double-clicks fill rows
                        ' in order; on the last row the cursor stays.
                        gridAldaZoItem.CurrentCell = gridAldaZoItem.Rows(gridAldaZoItem.CurrentCell.RowIndex + 1).Cells(enumGridCoopItem.KyuyoItemName)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the saved mapping for the row's item number; when that cell is not numeric nothing
    ''' is deleted.
    ''' </summary>
    Private Sub DeleteCoopItem(ByVal rowIndex As Integer)
        Dim currentRow As DataGridViewRow = gridAldaZoItem.Rows(rowIndex)
        Dim coopItemNo As Integer
        If IsNumeric(currentRow.Cells(enumGridCoopItem.coopItemNo).Value) Then
            coopItemNo = CType(currentRow.Cells(enumGridCoopItem.coopItemNo).Value, Integer)
            Dim sb As New Text.StringBuilder
            sb.AppendLine("DELETE")
            sb.AppendLine("FROM")
            sb.AppendLine("  M_明細項目設定")
            sb.AppendLine("WHERE")
            sb.AppendLine("  明細項目種類 = " & ClassApplication.enumMeisaiItemType.KYUYO_MASTER)
            sb.AppendLine("  AND 項目ID = " & coopItemNo.ToString)
            ClassDatabase.DB.Execute(sb.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Inserts or updates the mapping row for the grid row's item number. Names go through ADO
    ''' parameters, which are bound by position, so the Append order must follow the order of the
    ''' placeholders in the SQL.
    ''' </summary>
    Private Function SaveCoopItem(ByVal rowIndex As Integer, _
                                  ByVal KyuyoItemNo As Integer, _
                                  ByVal KyuyoItemName As String) As Boolean
        Dim currentRow As DataGridViewRow = gridAldaZoItem.Rows(rowIndex)
        Dim coopItemNo As Integer
        If IsNumeric(currentRow.Cells(enumGridCoopItem.coopItemNo).Value) Then
            coopItemNo = CType(currentRow.Cells(enumGridCoopItem.coopItemNo).Value, Integer)
            Dim sb As New Text.StringBuilder
            sb.AppendLine("SELECT")
            sb.AppendLine("  項目ID")
            sb.AppendLine("FROM")
            sb.AppendLine("  M_明細項目設定")
            sb.AppendLine("WHERE")
            sb.AppendLine("  明細項目種類 = " & ClassApplication.enumMeisaiItemType.KYUYO_MASTER)
            sb.AppendLine("  AND 項目ID = " & coopItemNo.ToString)
            Dim rs As New ADODB.Recordset
            rs.Open(sb.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                Dim cmd As New ADODB.Command
                cmd.ActiveConnection = ClassDatabase.DB
                If rs.EOF Then
                    sb = New Text.StringBuilder
                    sb.AppendLine("INSERT INTO M_明細項目設定 (")
                    sb.AppendLine("  明細項目種類,")
                    sb.AppendLine("  項目ID,")
                    sb.AppendLine("  項目名,")
                    sb.AppendLine("  給与明細ID,")
                    sb.AppendLine("  給与明細項目名")
                    sb.AppendLine(") VALUES (")
                    sb.AppendLine(ClassApplication.enumMeisaiItemType.KYUYO_MASTER & ",")
                    sb.AppendLine(coopItemNo.ToString & ",")
                    sb.AppendLine("@項目名,")
                    sb.AppendLine(KyuyoItemNo.ToString & ",")
                    sb.AppendLine("@給与明細項目名")
                    sb.AppendLine(")")
                    cmd.Parameters.Append(cmd.CreateParameter("@項目名", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, currentRow.Cells(enumGridCoopItem.coopItemName).Value.ToString))
                    cmd.Parameters.Append(cmd.CreateParameter("@給与明細項目名", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, KyuyoItemName))
                Else
                    sb = New Text.StringBuilder
                    sb.AppendLine("UPDATE M_明細項目設定 SET")
                    sb.AppendLine("  給与明細ID = " & KyuyoItemNo.ToString & ",")
                    sb.AppendLine("  給与明細項目名 = @給与明細項目名")
                    sb.AppendLine("WHERE")
                    sb.AppendLine("  明細項目種類 = " & ClassApplication.enumMeisaiItemType.KYUYO_MASTER)
                    sb.AppendLine("  AND 項目ID = " & coopItemNo.ToString)
                    cmd.Parameters.Append(cmd.CreateParameter("@給与明細項目名", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, KyuyoItemName))
                End If
                cmd.CommandText = sb.ToString
                cmd.Execute()
            Finally
                rs.Close()
            End Try
        End If
    End Function

    ''' <summary>
    ''' Blanking the cells to "" lets a later double-click treat the row as unmapped, since ""
    ''' splits to one non-numeric element.
    ''' </summary>
    Private Sub gridAldaZoItem_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridAldaZoItem.CellContentClick
        Dim grid As DataGridView = CType(sender, DataGridView)
        If e.ColumnIndex = enumGridCoopItem.Clear Then
            grid.Item(enumGridCoopItem.KyuyoItemNo, e.RowIndex).Value = ""
            grid.Item(enumGridCoopItem.KyuyoItemName, e.RowIndex).Value = ""
            DeleteCoopItem(e.RowIndex)
            grid.CurrentCell = grid.Rows(e.RowIndex).Cells(enumGridCoopItem.KyuyoItemName)
        End If
    End Sub

    ''' <summary>
    ''' Draws the 1-based row number, padded to two characters, right-aligned and vertically centred
    ''' in the row header rectangle (column -1).
    ''' </summary>
    Private Sub gridAldaZoItem_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles gridAldaZoItem.RowPostPaint
        Dim grid As DataGridView = CType(sender, DataGridView)
        Using brush As New SolidBrush(grid.RowHeadersDefaultCellStyle.ForeColor)
            Dim rowNo As String
            rowNo = (e.RowIndex + 1).ToString.PadLeft(2)
            ' 行ヘッダーに行番号を描画（行番号は1から始める）
            Dim rect As RectangleF = grid.GetCellDisplayRectangle(-1, e.RowIndex, False)
            Dim fontTobuzure As New Font("ＭＳ　ゴシック", 9)
            Dim format As New StringFormat
            format.Alignment = StringAlignment.Far
            format.LineAlignment = StringAlignment.Center
            e.Graphics.DrawString(rowNo.ToString, _
                grid.DefaultCellStyle.Font, brush, rect, format)
            format.Dispose()
            fontTobuzure.Dispose()
        End Using
    End Sub

    ''' <summary>
    ''' Keeps the cursor on the KyuyoItemName or Clear column; any other column is redirected to the
    ''' same row's name cell and the handler returns.
    ''' </summary>
    Private Sub gridAldaZoItem_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridAldaZoItem.SelectionChanged
        Dim grid As DataGridView = CType(sender, DataGridView)
        If grid.CurrentCell Is Nothing = False Then
            ' 項目名　及び　項目名クリアセル以外であれば
            If grid.CurrentCell.ColumnIndex <> enumGridCoopItem.KyuyoItemName And _
               grid.CurrentCell.ColumnIndex <> enumGridCoopItem.Clear Then
                ' 給与項目名にカーソル移動
                grid.CurrentCell = grid.Rows(grid.CurrentCell.RowIndex).Cells(enumGridCoopItem.KyuyoItemName)
                Exit Sub
            End If
            Dim currentRow As DataGridViewRow = grid.Rows(grid.CurrentCell.RowIndex)
            Try
                Cursor = Cursors.WaitCursor
                Try
                    ' DirectCast throws for a row whose item number is not a boxed Integer; the
                    ' outer empty Catch swallows it, so SetGridKyuyoItem is skipped for that row.
                    Dim coopItemNo As Integer = DirectCast(currentRow.Cells(enumGridCoopItem.coopItemNo).Value, Integer)
                    SetGridKyuyoItem()
                Finally
                    Cursor = Cursors.Default
                End Try
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds gridKyuyoItem from KyuyoMaster as loaded at form load; nothing is re-read from the
    ''' database here.
    ''' </summary>
    Private Sub SetGridKyuyoItem()
        gridKyuyoItem.Rows.Clear()
        ModuleMessages.SetRedraw(gridKyuyoItem.Handle, 0)
        Try
            For Each item As ModuleItem.stKyuyoItem In KyuyoMaster
                Dim newRow As New DataGridViewRow
                newRow.CreateCells(gridKyuyoItem)
                newRow.Cells(enumGridKyuyoItem.itemNo).Value = item.ItemNo
                newRow.Cells(enumGridKyuyoItem.itemName).Value = item.ItemName
                gridKyuyoItem.Rows.Add(newRow)
            Next
        Finally
            ModuleMessages.SetRedraw(gridKyuyoItem.Handle, 1)
            gridKyuyoItem.Refresh()
        End Try
    End Sub
End Class
