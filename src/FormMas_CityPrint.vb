' Lets the user browse the municipalities registered in M_住民税納付先 and print them either as a
' numbered list or as two-column address labels. Both layouts are filled into the 住民税.XLT template
' through VBReport and shown in a modal preview window. Loading fills the municipality combo box
' and reads print margins from the ini file, and the print button then branches on the selected
' radio button. The combo box choice and the stored margins are used only by the label path, which
' is why those controls are enabled only while the label option is checked.
Imports PPLib
Imports AdvanceSoftware.VBReport7
Imports AdvanceSoftware.VBReport7.Xls

Public Class FormMas_CityPrint
    ''' <summary>
    ''' 印刷余白用
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure stMargin
        
        ''' <summary>
        ''' 左
        ''' </summary>
        Public Left As Integer

        ''' <summary>
        ''' 上
        ''' </summary>
        Public Top As Integer
    End Structure
    ''' <summary>
    ''' Holds the row count from the last LoadCity call; it only decides which first item the combo
    ''' box receives.
    ''' </summary>
    Private JititaiCount As Integer = 0
    ''' <summary>
    ''' 印刷余白用
    ''' </summary>
    ''' <remarks></remarks>
    Private PrintMargin As stMargin

    ''' <summary>
    ''' Order matters: controls are enabled first, then the combo box is filled, then margins are
    ''' read so label pages can use them; the wait cursor is restored in Finally even if a query
    ''' throws.
    ''' </summary>
    Private Sub FormMas_CityPrint_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor

        Try
            Call InitControl()
            LoadCity()
            GetPrintMargin()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub LoadCity()

        ' Rebuilds the list from scratch, so calling it again does not duplicate entries.
        Me.ComboBoxCity.Items.Clear()
        Dim RS As ADODB.Recordset
        Dim SQL As New System.Text.StringBuilder()

        ' A separate count query supplies the number shown in the first "all" entry before the
        ' rows themselves are read.
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  COUNT(自治体コード) AS 自治体数")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_住民税納付先")
        RS = New ADODB.Recordset
        RS.Open(SQL.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        Try
            JititaiCount = RS.Fields("自治体数").Value

        Finally
            RS.Close()
            RS = Nothing
        End Try
        ' With no rows the first item is a plain string, not a ComboItem, so Tack_XLSPrint reads
        ' it as -1 (all).
        If JititaiCount = 0 Then
            Me.ComboBoxCity.Items.Add("自治体の登録がありません。")
        Else
            ' Data -1 marks "all"; with 12 registered rows the text reads すべて（12件）.
            Me.ComboBoxCity.Items.Add(New ComboItem("すべて（" & JititaiCount & "件）", -1))
        End If

        SQL = New System.Text.StringBuilder()

        SQL.AppendLine("SELECT")
        SQL.AppendLine("  自治体コード,")
        SQL.AppendLine("  市区町村名")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_住民税納付先")
        SQL.AppendLine("ORDER BY")
        SQL.AppendLine("  自治体コード")

        RS = New ADODB.Recordset
        RS.Open(SQL.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Try
            Do Until RS.EOF

                ' Each entry carries its 自治体コード as Data, which Tack_XLSPrint uses as the query
                ' filter.
                Me.ComboBoxCity.Items.Add(New ComboItem(RS.Fields("市区町村名").Value.ToString(), RS.Fields("自治体コード").Value))
                RS.MoveNext()
            Loop
        Finally
            RS.Close()
            RS = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Setting DialogResult closes the form when it was shown modally and reports Cancel to the
    ''' caller.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
    ''' <summary>
    ''' 印刷ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        ' If neither option is checked, nothing is printed.
        If Me.RadioButtonList.Checked = True Then
            List_XLSPrint()
        ElseIf Me.RadioButtonTack.Checked = True Then
            Tack_XLSPrint()
        End If
    End Sub
    ''' <summary>
    ''' 一覧表
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub List_XLSPrint()

        ' Line is the row within the current page (0 to 18); Count is the running number printed
        ' in the first column and is not reset between pages.
        Dim page As Integer = 0
        Dim Line As Integer = 0
        Dim Count As Integer = 0

        Dim RS As ADODB.Recordset
        Dim SQL As New System.Text.StringBuilder()


        SQL.AppendLine("SELECT")
        SQL.AppendLine("  *")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_住民税納付先")
        SQL.AppendLine("ORDER BY")
        SQL.AppendLine("  自治体コード")

        RS = New ADODB.Recordset
        RS.Open(SQL.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            ' An empty table shows an information message instead of opening an empty preview.
            If Not RS.EOF Then

                XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport

                ' Each run creates a new report and preview window, replacing whatever instances
                ' the shared fields held before.
                XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\住民税.XLT"

                _viewerControl = New frmPreview
                _viewerControl.WindowState = FormWindowState.Maximized
                _viewerControl.ViewerControl1.Clear()
                _viewerControl.DocumentTitle = "住民税納付先一覧"
                XlsReport.Report.Start()
                XlsReport.Report.File()


                ''最初のページ作成
                If List_NextPage(page) <> ErrorNo.None Then
                    ' On a page start failure the method returns; the Finally block still closes
                    ' the recordset.
                    MessageBox.Show(Me, XlsReport.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                Do Until RS.EOF
                    ' Nineteen rows fit on a page: the 20th record arrives with Line = 19, ends
                    ' page 1 and is written at row 0 of the next page.
                    If Line > 18 Then
                        Line = 0
                        page = page + 1
                        XlsReport.Page.End()
                        If List_NextPage(page) <> ErrorNo.None Then
                            MessageBox.Show(Me, XlsReport.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If
                    Count = Count + 1

                    XlsReport.Cell("**番号", 0, Line).Value = Count.ToString
                    XlsReport.Cell("**市区町村名", 0, Line).Value = RS.Fields("市区町村名").Value.ToString
                    ' The code is zero-padded to six digits, so 12345 prints as 012345.
                    XlsReport.Cell("**自治体コード", 0, Line).Value = CInt(RS.Fields("自治体コード").Value).ToString("D6")
                    XlsReport.Cell("**指定番号", 0, Line).Value = RS.Fields("指定番号").Value.ToString
                    XlsReport.Cell("**郵便番号", 0, Line).Value = RS.Fields("郵便番号").Value.ToString
                    Dim strAddr As String = RS.Fields("住所1").Value.ToString
                    ' The second address line is appended after a line break only when present, so
                    ' single-line addresses leave no blank line.
                    If RS.Fields("住所2").Value.ToString <> "" Then
                        strAddr = strAddr & vbCrLf & RS.Fields("住所2").Value.ToString
                    End If
                    XlsReport.Cell("**住所", 0, Line).Value = strAddr
                    XlsReport.Cell("**担当係名", 0, Line).Value = RS.Fields("担当係名").Value.ToString
                    ' The phone/FAX cell always has the phone on the first line: when the phone
                    ' number is blank an empty first line is kept, so a FAX-only row prints a
                    ' blank line and then "(F) number".
                    Dim strTel As String = ""
                    If RS.Fields("電話番号").Value.ToString.Trim <> "" Then
                        strTel = strTel & "(T) " & RS.Fields("電話番号").Value.ToString & vbCrLf
                    Else
                        strTel = strTel & vbCrLf
                    End If
                    If RS.Fields("FAX番号").Value.ToString.Trim <> "" Then
                        strTel = strTel & "(F) " & RS.Fields("FAX番号").Value.ToString
                    End If
                    XlsReport.Cell("**電話FAX", 0, Line).Value = strTel


                    Line = Line + 1
                    RS.MoveNext()
                Loop


                ' The last page is closed after the loop, since the loop only ends a page when the
                ' next record needs a new one.
                XlsReport.Page.End()
                XlsReport.Report.End()
                ' The page count and finished document are handed to the preview, which is shown
                ' modally and disposed once closed.
                _viewerControl.TotalPage = XlsReport.Page.TotalCount
                _viewerControl.ViewerControl1.Document = XlsReport.Document
                _viewerControl.ShowDialog(Me)
                _viewerControl.Dispose()

            Else
                MessageBox.Show(Me, "住民税納付先データはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Finally
            RS.Close()
        End Try
    End Sub
    ''' <summary>
    ''' 一覧表1ページ作成
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function List_NextPage(ByVal page As Integer) As ErrorNo
        ' Starts a new page from the 住民税納付先一覧 sheet of the template and returns the report's error
        ' state to the caller.
        XlsReport.Page.Start("住民税納付先一覧", "1")

        Return XlsReport.ErrorNo
    End Function

    Private Sub Tack_XLSPrint()
        Dim Line As Integer = 0
        Dim side As Integer = 0
        Dim x As Integer = 0
        Dim y As Integer = 0

        Dim RS As ADODB.Recordset
        Dim SQL As New System.Text.StringBuilder()

        ' A municipality chosen (not すべて) prints its own labels only.
        Dim City As Integer = If(TypeOf Me.ComboBoxCity.SelectedItem Is ComboItem, CType(Me.ComboBoxCity.SelectedItem, ComboItem).Data, -1)
        ' A Command is used so the selected code is passed as a parameter rather than spliced into
        ' the SQL text.
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  *")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_住民税納付先")
        ' -1 means all municipalities; any other value restricts the result to the single matching
        ' 自治体コード.
        If City <> -1 Then
            SQL.AppendLine("WHERE")
            SQL.AppendLine("  自治体コード = @自治体コード")
            cmd.Parameters.Append(cmd.CreateParameter("@自治体コード", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , City))
        End If
        SQL.AppendLine("ORDER BY")
        SQL.AppendLine("  自治体コード")
        cmd.CommandText = SQL.ToString()

        RS = New ADODB.Recordset
        RS.Open(cmd, , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try

            If Not RS.EOF Then

                XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport

                XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\住民税.XLT"

                _viewerControl = New frmPreview
                _viewerControl.WindowState = FormWindowState.Maximized
                _viewerControl.ViewerControl1.Clear()
                _viewerControl.DocumentTitle = "住民税納付先一覧"
                XlsReport.Report.Start()
                XlsReport.Report.File()


                ''最初のページ作成
                If Tack_NextPage() <> ErrorNo.None Then
                    MessageBox.Show(Me, XlsReport.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                x = 0
                y = 0
                Do Until RS.EOF

                    ' A page break happens only at the start of a row: after 12 labels Line is 6
                    ' and side is 0, so the 13th label starts the next page at x = 0, y = 0.
                    If Line > 5 And side = 0 Then
                        Line = 0
                        side = 0
                        x = 0
                        y = 0
                        XlsReport.Page.End()
                        If Tack_NextPage() <> ErrorNo.None Then
                            MessageBox.Show(Me, XlsReport.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If

                    End If
                    x = (side Mod 2) * 4
                    y = Line * 9
                    XlsReport.Cell("**市区町村名", x, y).Value = RS.Fields("市区町村名").Value.ToString
                    XlsReport.Cell("**自治体コード", x, y).Value = CInt(RS.Fields("自治体コード").Value).ToString("D6")
                    XlsReport.Cell("**指定番号", x, y).Value = RS.Fields("指定番号").Value.ToString
                    XlsReport.Cell("**郵便番号", x, y).Value = RS.Fields("郵便番号").Value.ToString
                    XlsReport.Cell("**住所1", x, y).Value = RS.Fields("住所1").Value.ToString
                    XlsReport.Cell("**住所2", x, y).Value = RS.Fields("住所2").Value.ToString


                    ' A full-width space and 御中 are added to the section name for label
                    ' addressing.
                    XlsReport.Cell("**担当係名", x, y).Value = RS.Fields("担当係名").Value.ToString & "　御中"
                    ' After the right-hand label the row advances and the next label returns to
                    ' the left column.
                    If side Mod 2 = 1 Then
                        Line = Line + 1
                        side = 0
                    Else
                        side = side + 1
                    End If
                    RS.MoveNext()
                Loop


                ' Closes the final, possibly partly filled page, then builds the preview the same
                ' way as the list path.
                XlsReport.Page.End()
                XlsReport.Report.End()
                _viewerControl.TotalPage = XlsReport.Page.TotalCount
                _viewerControl.ViewerControl1.Document = XlsReport.Document
                _viewerControl.ShowDialog(Me)
                _viewerControl.Dispose()
            Else
                MessageBox.Show(Me, "住民税納付先データはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Finally
            RS.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Starts a label page from the 住民税納付先タック sheet and applies the stored left and top margins;
    ''' every label page, including the first, passes through here, so PrintMargin must be loaded
    ''' before printing.
    ''' </summary>
    Private Function Tack_NextPage() As ErrorNo
        XlsReport.Page.Start("住民税納付先タック", "1")

        ' Centering is turned off so the margins alone fix the label positions on the sheet.
        XlsReport.Page.Attr.Center = PageCenter.None
        XlsReport.Page.Attr.Margin(PrintMargin.Left, 0, PrintMargin.Top, 0, 0, 0)
        Return XlsReport.ErrorNo
    End Function

    ''' <summary>
    ''' The combo box and margin button only affect label printing, so they follow the label radio
    ''' button.
    ''' </summary>
    Private Sub RadioButtonTack_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonTack.CheckedChanged
        Me.ComboBoxCity.Enabled = RadioButtonTack.Checked
        Me.ButtonSetMargin.Enabled = RadioButtonTack.Checked
    End Sub

    ''' <summary>
    ''' Applies the same enabling as the radio button handler for the state the form opens in.
    ''' </summary>
    Private Sub InitControl()
        Me.ComboBoxCity.Enabled = RadioButtonTack.Checked
        Me.ButtonSetMargin.Enabled = RadioButtonTack.Checked
    End Sub
    ''' <summary>
    ''' 印刷余白取得
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetPrintMargin()
        ' Reads both margins from the NENCHO section of the ini file; a missing or non-numeric
        ' value becomes 0, and a decimal value is rounded by CInt.
        Dim wkstr As String = ""
        wkstr = GetiniFile("NENCHO", "MARGIN_LEFT", "")
        PrintMargin.Left = If(IsNumeric(wkstr), CInt(wkstr), 0)


        wkstr = GetiniFile("NENCHO", "MARGIN_TOP", "")
        PrintMargin.Top = If(IsNumeric(wkstr), CInt(wkstr), 0)

    End Sub
    Private Sub ButtonSetMargin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSetMargin.Click
        Dim ChildForm As FormPrint_Margin
        ChildForm = New FormPrint_Margin
        Try
            ChildForm.Owner = Me
            Dim res As System.Windows.Forms.DialogResult = ChildForm.ShowDialog()
            ' Margins are reloaded only on OK, so a cancelled dialog leaves PrintMargin unchanged.
            If res = Windows.Forms.DialogResult.OK Then
                Call GetPrintMargin()


            End If

        Finally
            ' The dialog is disposed in Finally because a form shown with ShowDialog is not
            ' disposed when it closes.
            ChildForm.Dispose()

        End Try

    End Sub
End Class
