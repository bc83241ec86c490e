Imports System.Text

''' <summary>
''' 住民税納付先（M_住民税納付先）の一覧と登録。新しい納付先は M_市区町村 から FormMas_CitySearch で選ぶ。
''' </summary>
Public Class FormMas_City

    ''' <summary>
    ''' These values are the column indexes of gridCity and must follow the designer's column order.
    ''' </summary>
    Private Enum enumGridCity
        CityCode = 0    ' 自治体コード
        CityName        ' 市区町村名
        KensakuKey      ' 検索キー
    End Enum

    ''' <summary>
    ''' True while the boxes hold a municipality picked by 追加 and not yet in M_住民税納付先.
    ''' </summary>
    Private AddMode As Boolean = False

    Private Sub FormMas_City_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        Try
            For Each ctrl As Control In GroupBox1.Controls
                If TypeOf ctrl Is TextBox Then
                    ' Every TextBox in GroupBox1 gets the shared focus and lost-focus colour
                    ' handlers, so a new box added there picks them up automatically.
                    AddHandler ctrl.Enter, Sub(s As Object, ev As EventArgs) ModuleControlColor.SetFocusColor(s)
                    AddHandler ctrl.Leave, Sub(s As Object, ev As EventArgs) ModuleControlColor.SetLostColor(s)
                End If
            Next
            gridCity.DefaultCellStyle.SelectionBackColor = ModuleControlColor.CellSelectionBackColor
            gridCity.DefaultCellStyle.SelectionForeColor = ModuleControlColor.CellSelectionForeColor
            ' -1 tells SetGridCity to select the first row.
            SetGridCity(-1)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' 一覧を読み直し、SelectCode の行（無ければ先頭）を表示する。
    ''' </summary>
    Private Sub SetGridCity(ByVal SelectCode As Integer)
        ' The handler is detached so that clearing and filling the grid does not call DisplayCity
        ' for every row. DisplayCity runs once at the end instead.
        RemoveHandler gridCity.SelectionChanged, AddressOf gridCity_SelectionChanged
        Try
            gridCity.Rows.Clear()
            Dim Sql As New StringBuilder
            Sql.AppendLine("SELECT")
            Sql.AppendLine("  自治体コード,")
            Sql.AppendLine("  市区町村名,")
            Sql.AppendLine("  検索キー")
            Sql.AppendLine("FROM")
            Sql.AppendLine("  M_住民税納付先")
            Sql.AppendLine("ORDER BY")
            Sql.AppendLine("  自治体コード")

            Dim Rs As New ADODB.Recordset
            Rs.Open(Sql.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                Do Until Rs.EOF
                    ' Codes are shown zero-padded to six digits, for example 1234 as "001234".
                    ' Later code reads them back with CInt.
                    Dim idx As Integer = gridCity.Rows.Add(String.Format("{0:D6}", CInt(Rs.Fields("自治体コード").Value)), _
                                                           Rs.Fields("市区町村名").Value.ToString, Rs.Fields("検索キー").Value.ToString)
                    If CInt(Rs.Fields("自治体コード").Value) = SelectCode Then
                        gridCity.CurrentCell = gridCity.Rows(idx).Cells(enumGridCity.CityCode)
                    End If
                    Rs.MoveNext()
                Loop
            Finally
                Rs.Close()
            End Try
            ' Only -1 falls back to the first row, and only when the grid has rows.
            If gridCity.Rows.Count > 0 AndAlso SelectCode = -1 Then
                gridCity.CurrentCell = gridCity.Rows(0).Cells(enumGridCity.CityCode)
            End If
        Finally
            ' The handler is reattached in Finally, so it comes back even if the query throws.
            AddHandler gridCity.SelectionChanged, AddressOf gridCity_SelectionChanged
        End Try
        DisplayCity()
    End Sub

    ''' <summary>
    ''' 一覧で選ばれている納付先を入力欄に表示する。
    ''' </summary>
    Private Sub DisplayCity()
        ' Showing a stored row always leaves add mode. The boxes are cleared first, so with no
        ' current row they stay empty.
        AddMode = False
        For Each ctrl As Control In GroupBox1.Controls
            If TypeOf ctrl Is TextBox Then ctrl.Text = ""
        Next
        If gridCity.CurrentRow Is Nothing Then Exit Sub

        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        cmd.CommandText = "SELECT * FROM M_住民税納付先 WHERE 自治体コード = @自治体コード"
        ' The padded grid text is turned back into a number, for example "001234" into 1234.
        cmd.Parameters.Append(cmd.CreateParameter("@自治体コード", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , _
                                                  CInt(gridCity.CurrentRow.Cells(enumGridCity.CityCode).Value)))
        Dim Rs As ADODB.Recordset = cmd.Execute()
        Try
            ' If the row is no longer in the table, the boxes stay empty.
            If Not Rs.EOF Then
                TextBoxCode.Text = String.Format("{0:D6}", CInt(Rs.Fields("自治体コード").Value))
                TextBoxName.Text = Rs.Fields("市区町村名").Value.ToString
                TextBoxKensakuKey.Text = Rs.Fields("検索キー").Value.ToString
                ' Null columns come back as "" because DBNull.ToString is empty.
                TextBoxPostNo.Text = Rs.Fields("郵便番号").Value.ToString
                TextBoxAddress1.Text = Rs.Fields("住所1").Value.ToString
                TextBoxAddress2.Text = Rs.Fields("住所2").Value.ToString
                TextBoxTantou.Text = Rs.Fields("担当係名").Value.ToString
                TextBoxSitei.Text = Rs.Fields("指定番号").Value.ToString
                TextBoxTel.Text = Rs.Fields("電話番号").Value.ToString
                TextBoxFax.Text = Rs.Fields("FAX番号").Value.ToString
            End If
        Finally
            Rs.Close()
        End Try
    End Sub

    Private Sub gridCity_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        DisplayCity()
    End Sub

    ''' <summary>
    ''' 市区町村を選び、未登録なら新しい納付先として入力欄に出す（登録で保存）。
    ''' </summary>
    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        ' The current postal code box is passed to the search form, and the search form is shown
        ' in name mode.
        Dim frm As New FormMas_CitySearch(TextBoxPostNo.Text)
        Try
            frm.ViewMode = FormMas_CitySearch.enumViewMode.Name
            If frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

            Dim Code As Integer = CInt(frm.Jititai.Code)
            ' The grid holds every stored 納付先, so a code already in it is refused and that row is
            ' selected instead.
            For Each row As DataGridViewRow In gridCity.Rows
                If CInt(row.Cells(enumGridCity.CityCode).Value) = Code Then
                    MessageBox.Show(Me, frm.Jititai.Name & "は既に登録されています。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    gridCity.CurrentCell = row.Cells(enumGridCity.CityCode)
                    Exit Sub
                End If
            Next

            ' The selection is cleared with the handler detached. Otherwise DisplayCity would run,
            ' empty the boxes and reset AddMode.
            RemoveHandler gridCity.SelectionChanged, AddressOf gridCity_SelectionChanged
            gridCity.ClearSelection()
            AddHandler gridCity.SelectionChanged, AddressOf gridCity_SelectionChanged
            ' Only code, name, postal code and address 1 come from the chosen municipality. The
            ' other boxes stay blank for the user to fill in.
            For Each ctrl As Control In GroupBox1.Controls
                If TypeOf ctrl Is TextBox Then ctrl.Text = ""
            Next
            TextBoxCode.Text = String.Format("{0:D6}", Code)
            TextBoxName.Text = frm.Jititai.Name
            TextBoxPostNo.Text = frm.Jititai.PostNo
            TextBoxAddress1.Text = frm.Jititai.Address
            ' AddMode is set last, and ButtonSave_Click then INSERTs instead of UPDATE.
            AddMode = True
            TextBoxKensakuKey.Focus()
        Finally
            frm.Dispose()
        End Try
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        ' An empty code box means nothing is shown, so there is nothing to save.
        If TextBoxCode.Text = "" Then Exit Sub
        If TextBoxName.Text.Trim = "" Then
            MessageBox.Show(Me, "市区町村名を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBoxName.Focus()
            Exit Sub
        End If

        Dim Sql As String
        ' Both statements list the nine text parameters in the same order as the dictionary below,
        ' with @自治体コード last. Any new field has to be added in the same position in all three
        ' places.
        If AddMode Then
            Sql = "INSERT INTO M_住民税納付先 (市区町村名, 検索キー, 郵便番号, 住所1, 住所2, 担当係名, 指定番号, 電話番号, FAX番号, 自治体コード)" & _
                  " VALUES (@市区町村名, @検索キー, @郵便番号, @住所1, @住所2, @担当係名, @指定番号, @電話番号, @FAX番号, @自治体コード)"
        Else
            Sql = "UPDATE M_住民税納付先 SET 市区町村名 = @市区町村名, 検索キー = @検索キー, 郵便番号 = @郵便番号, 住所1 = @住所1, 住所2 = @住所2," & _
                  " 担当係名 = @担当係名, 指定番号 = @指定番号, 電話番号 = @電話番号, FAX番号 = @FAX番号 WHERE 自治体コード = @自治体コード"
        End If
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        cmd.CommandText = Sql
        For Each p As KeyValuePair(Of String, TextBox) In New Dictionary(Of String, TextBox) From { _
                {"@市区町村名", TextBoxName}, {"@検索キー", TextBoxKensakuKey}, {"@郵便番号", TextBoxPostNo}, {"@住所1", TextBoxAddress1}, _
                {"@住所2", TextBoxAddress2}, {"@担当係名", TextBoxTantou}, {"@指定番号", TextBoxSitei}, {"@電話番号", TextBoxTel}, {"@FAX番号", TextBoxFax}}
            ' Each text parameter is sized by its box's MaxLength and gets the trimmed text.
            cmd.Parameters.Append(cmd.CreateParameter(p.Key, ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, p.Value.MaxLength, p.Value.Text.Trim))
        Next
        cmd.Parameters.Append(cmd.CreateParameter("@自治体コード", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , CInt(TextBoxCode.Text)))
        Try
            cmd.Execute()
        Catch ex As Exception
            MessageBox.Show(Me, "登録に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' Reloading selects the saved code. This calls DisplayCity and so leaves add mode.
        SetGridCity(CInt(TextBoxCode.Text))
    End Sub

    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        If TextBoxCode.Text = "" Then Exit Sub
        ' An entry picked with 追加 has nothing stored yet, so there is no confirmation and no
        ' DELETE.
        If AddMode Then
            ' 未登録の納付先は表示を戻すだけ
            DisplayCity()
            Exit Sub
        End If
        ' No is the default button, so pressing Enter does not delete.
        If MessageBox.Show(Me, "「" & TextBoxName.Text & "」を削除してもよろしいですか？", Me.Text, MessageBoxButtons.YesNo, _
                           MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        cmd.CommandText = "DELETE FROM M_住民税納付先 WHERE 自治体コード = @自治体コード"
        cmd.Parameters.Append(cmd.CreateParameter("@自治体コード", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , CInt(TextBoxCode.Text)))
        cmd.Execute()
        ' After a delete, the list reloads with its first row selected.
        SetGridCity(-1)
    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        ' The print form is disposed in Finally, however it closes.
        Dim frm As New FormMas_CityPrint
        Try
            frm.ShowDialog(Me)
        Finally
            frm.Dispose()
        End Try
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub FormMas_City_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Keys.Escape is converted to its character with ChrW, so that pressing Esc closes the
        ' form.
        If e.KeyChar = ChrW(Keys.Escape) Then
            Me.Close()
        End If
    End Sub

End Class
