' Builds either the labor-insurance wage ledger or the basic wage summary for the selected year
' and department, then prints it or writes it to a CSV file the user picks. Both button handlers
' read the current year and department combo items and choose the report from the radio buttons.
' They run the matching Create routine first, and only after that check, print or export. The
' ledger path goes on only if P_賃金台帳 holds at least one row, while the summary path has no such
' check. CSV export gives ClassCsvXslt the template and XML names from the constants together with
' the chosen save path.
Partial Public Class FormOther_RoudouSyukei
    Inherits System.Windows.Forms.Form

    ''' <summary>賃金台帳XSLTファイル名</summary>
    Private Const TEMPLATE_XSLT As String = "RoHoSanteiTinginDaicho.xslt"
    ''' <summary>賃金台帳出力XMLファイル名</summary>
    Private Const EXPORT_XML As String = "RoHoSanTngnDaicho.xml"

    ''' <summary>集計表XSLTファイル名</summary>
    Private Const SYUKEI_TEMPLATE_XSLT As String = "RoHoSyukeiSanteiTinginDaicho.xslt"
    ''' <summary>出力XMLファイル名</summary>
    Private Const SYUKEI_EXPORT_XML As String = "RoHoSyukeiSanTngnDaicho.xml"

    ''' <summary>
    ''' 所属コンボボックスに所属をセットする
    ''' </summary>
    Private Sub SetComboSyozoku()
        Try
            Me.ComboBoxSyozoku.Items.Clear()
            ' Placed first with ID -1 so that index 0 means every department, and the
            ' SelectedIndex = 0 below makes it the default.
            Me.ComboBoxSyozoku.Items.Add(New ModuleComboListBox.ComboItem("すべての所属", -1))

            Dim stbSql As New System.Text.StringBuilder
            stbSql.AppendLine("SELECT")
            stbSql.AppendLine("  *")
            stbSql.AppendLine("FROM")
            stbSql.AppendLine("  LINK_所属マスター")
            stbSql.AppendLine("ORDER BY")
            stbSql.AppendLine("  所属ID")
            Dim rs As New ADODB.Recordset
            rs.Open(stbSql.ToString, DB, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            Try
                Do Until rs.EOF
                    ' Each row adds the department name as display text and its 所属ID as the value,
                    ' in the 所属ID order set by the query.
                    Me.ComboBoxSyozoku.Items.Add(New ModuleComboListBox.ComboItem(rs.Fields("所属名").Value.ToString, CType(rs.Fields("所属ID").Value, Integer)))
                    rs.MoveNext()
                Loop
            Finally
                ' Closing in Finally releases the recordset even when reading a field throws
                ' partway through the loop.
                rs.Close()
            End Try
        Finally

        End Try

        ' Count is at least 1 here because the all-departments entry is always added first.
        If Me.ComboBoxSyozoku.Items.Count > 0 Then
            ' The drop-down shows every entry up to a cap of 100 rows, so 30 departments plus the
            ' first entry gives 31 visible rows.
            Me.ComboBoxSyozoku.MaxDropDownItems = Math.Min(Me.ComboBoxSyozoku.Items.Count, 100)
            Me.ComboBoxSyozoku.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' 賃金台帳を作成するデータがあるかを返す
    ''' </summary>
    ''' <returns>True:賃金台帳を作成するデータがある</returns>
    Private Function CheckTinginDaicho() As Boolean
        ' Stays False unless the first read finds a row.
        Dim ret As Boolean = False
        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  職員ID")
        SQL.AppendLine("FROM")
        ' There is no WHERE clause, so any row in P_賃金台帳 counts, whatever its year or department.
        SQL.AppendLine("  P_賃金台帳")

        Dim reader As New ADODB.Recordset             'クラスの定義
        ' A forward-only, read-only cursor is enough because only EOF is tested.
        reader.Open(SQL.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If reader.EOF = False Then
                ret = True
            End If
        Finally
            reader.Close()
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' 印刷クリックイベント
    ''' </summary>
    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        ' A SelectedIndex of -1 (no selection) makes Items.Item throw, so both combos need a
        ' selection before a click. SetComboSyozoku sets the department combo to 0.
        Dim YearItem As ModuleComboListBox.ComboItem = CType(Me.ComboBoxYear.Items.Item(Me.ComboBoxYear.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim SyozokuItem As ModuleComboListBox.ComboItem = CType(Me.ComboBoxSyozoku.Items.Item(Me.ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)

        If Me.RadioButtonTinginDaichou.Checked = True Then
            Me.Cursor = Cursors.WaitCursor
            Try
                '賃金台帳作成
                CreateRoudouTingindaichou(YearItem, SyozokuItem)
                ' The check runs after CreateRoudouTingindaichou so that it sees the rows that
                ' call just produced.
                If CheckTinginDaicho() = True Then
                    '賃金台帳印字
                    TinginXLSPrint(SyozokuItem)
                Else
                    ' The cursor is reset before the message box so the dialog is not shown under
                    ' a wait cursor. The Finally resets it again either way.
                    Me.Cursor = Cursors.Default
                    MessageBox.Show(Me, "印刷するデータはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Finally
                Me.Cursor = Cursors.Default
            End Try
        ElseIf Me.RadioButtonSyukei.Checked = True Then
            Me.Cursor = Cursors.WaitCursor
            Try
                '労働保険基礎集計作成
                CreateRoudouSyukei(YearItem, SyozokuItem)
                '労働保険基礎集計印刷
                SyukeiXLSPrint(YearItem, SyozokuItem)
            Finally
                Me.Cursor = Cursors.Default
            End Try
        Else
            ' Reached only when neither report type is checked, so nothing is built.
            MessageBox.Show(Me, "印刷の種類を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' ＣＳＶ出力クリックイベント
    ''' </summary>
    Private Sub ButtonCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCsv.Click
        Dim YearItem As ModuleComboListBox.ComboItem = CType(Me.ComboBoxYear.Items.Item(Me.ComboBoxYear.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim SyozokuItem As ModuleComboListBox.ComboItem = CType(Me.ComboBoxSyozoku.Items.Item(Me.ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)

        ' Unlike printing, the CSV handler does nothing and shows no message when neither option
        ' is checked.
        If Me.RadioButtonTinginDaichou.Checked = True Then
            Me.Cursor = Cursors.WaitCursor
            Try
                '賃金台帳を作成するデータがある時だけ
                CreateRoudouTingindaichou(YearItem, SyozokuItem)
                If CheckTinginDaicho() = True Then
                    '出力ファイルダイアログの設定と出力ファイル名設定
                    Me.SaveFileDialog1.Filter = "ＣＳＶ(カンマ区切り)(*.csv)|*.csv"
                    Me.SaveFileDialog1.FileName = "労働保険算定賃金台帳"

                    ' Cancelling the dialog skips the export, but the ledger data built above
                    ' stays as it is.
                    If Me.SaveFileDialog1.ShowDialog(Me) = DialogResult.OK Then
                        ' The order matters: TinginCsvOut runs before cCX.CsvExport inside the
                        ' same Try.
                        Dim cCX As New ClassCsvXslt(TEMPLATE_XSLT, EXPORT_XML, Me.SaveFileDialog1.FileName)
                        Try
                            '出力ファイル作成
                            TinginCsvOut(SyozokuItem)
                            'CSVデータ作成
                            cCX.CsvExport()
                            Me.Cursor = Cursors.Default
                            MessageBox.Show(Me, "ＣＳＶデータを作成しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Catch oExcept As Exception
                            Me.Cursor = Cursors.Default
                            MessageBox.Show(Me, "ＣＳＶデータの作成に失敗しました。" & vbNewLine & oExcept.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    End If
                Else
                    ' With no ledger rows the save dialog is never opened.
                    MessageBox.Show(Me, "ＣＳＶ出力するデータはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Finally
                Me.Cursor = Cursors.Default
            End Try

        ElseIf Me.RadioButtonSyukei.Checked = True Then
            ' The summary path has no data check, so the save dialog opens even when the summary
            ' is empty.
            Me.Cursor = Cursors.WaitCursor
            Try
                '労働保険基礎集計作成
                CreateRoudouSyukei(YearItem, SyozokuItem)
                '出力ファイルダイアログの設定と出力ファイル名設定
                Me.SaveFileDialog1.Filter = "ＣＳＶ(カンマ区切り)(*.csv)|*.csv"
                Me.SaveFileDialog1.FileName = "労働保険基礎賃金集計表"

                ' Cancel skips SyukeiXLSCsv and the export, but CreateRoudouSyukei has already
                ' run.
                If Me.SaveFileDialog1.ShowDialog(Me) = DialogResult.OK Then
                    ' Built with the summary template and XML names; SyukeiXLSCsv runs before
                    ' cCX.CsvExport.
                    Dim cCX As New ClassCsvXslt(SYUKEI_TEMPLATE_XSLT, SYUKEI_EXPORT_XML, Me.SaveFileDialog1.FileName)
                    Try
                        '集計表出力ファイル作成
                        SyukeiXLSCsv(YearItem, SyozokuItem)
                        'CSVデータ作成
                        cCX.CsvExport()

                        Me.Cursor = Cursors.Default
                        MessageBox.Show(Me, "ＣＳＶデータを作成しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Catch oExcept As Exception
                        Me.Cursor = Cursors.Default
                        MessageBox.Show(Me, "ＣＳＶデータの作成に失敗しました。" & vbNewLine & oExcept.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub


End Class
