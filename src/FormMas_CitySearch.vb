' Shows a picker of municipalities from the M_市区町村 table and hands the chosen one back to the
' caller. The caller passes a postal-code prefix to the constructor and may set ViewMode before
' showing the form. On load, name mode turns the prefix into a prefecture and selects it in the
' combo, and the combo's change handler then lists that prefecture's municipalities. Postal-code
' mode instead lists every municipality whose postal code starts with the prefix. OK or a
' double-click re-reads the full row into Jititai and closes with OK, while Cancel or Escape
' closes with Cancel.
Imports System.Text

Imports ADODB

Public Class FormMas_CitySearch

    ''' <summary>
    '''     グリッドカラム定義
    ''' </summary>
    Private Enum enumGridCity
        ''' <summary>
        ''' Values are the column indexes used with Row.Cells and gridCity.Item, so their order must
        ''' match the column order of gridCity.
        ''' </summary>
        CityCode = 0            ' 自治体コード
        CityName                ' 市区町村名
        PostNo                  ' 郵便番号
    End Enum

    ''' <summary>
    ''' Compared with the Integer ViewMode; since _viewMode starts at zero, a form whose ViewMode is
    ''' never set runs in name mode.
    ''' </summary>
    Public Enum enumViewMode
        Name    ' 名称検索
        PostNo  ' 郵便番号検索
    End Enum

    ''' <summary>
    ''' The prefix is only stored here and is first used when Load runs, by GetKenCode or
    ''' PostNoSearch.
    ''' </summary>
    Sub New(ByVal PostNo As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.DefaultPostNo = PostNo
    End Sub

    Dim DefaultPostNo As String = ""

    ''' <summary>
    '''     table view mode
    ''' </summary>
    Property ViewMode() As Integer
        Get
            Return _viewMode
        End Get
        Set(ByVal value As Integer)
            _viewMode = value
        End Set
    End Property

    ''' <summary>
    '''     市区町村住所構造体
    ''' </summary>
    ReadOnly Property Jititai() As stJititai
        Get
            ' stJititai is a Structure, so callers get a copy; its fields stay Nothing unless
            ' ButtonOk_Click found the row, which is also the only path that sets DialogResult to
            ' OK.
            Return _Jititai
        End Get
    End Property

    Dim _viewMode As Integer
    Dim _Jititai As stJititai

    ''' <summary>
    '''     市区町村住所構造体
    ''' </summary>
    Public Structure stJititai
        Dim Name As String
        Dim Code As String
        Dim PostNo As String
        Dim Address As String
    End Structure

    Private Sub FormMas_CitySearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Try
            ' The handler is detached while the combo is filled so filling it cannot start the
            ' grid query, and it is reattached before the selection below so that selecting a
            ' prefecture does fill the grid.
            RemoveHandler ComboBoxPref.SelectedIndexChanged, AddressOf ComboBoxPref_SelectedIndexChanged
            SetComboBoxPref()
            AddHandler ComboBoxPref.SelectedIndexChanged, AddressOf ComboBoxPref_SelectedIndexChanged

            ' 名称検索モードのとき
            If Me.ViewMode = enumViewMode.Name Then
                Dim KenCode As Integer = GetKenCode()
                ' -1 means no postal code matched the prefix; then, as when no combo item carries
                ' the code, nothing is selected and the grid stays empty.
                If KenCode > 0 Then
                    For Each KenItem As ModuleComboListBox.ComboItem In ComboBoxPref.Items
                        If KenItem.Data = KenCode Then
                            ' Setting SelectedItem raises SelectedIndexChanged, which loads the
                            ' grid.
                            ComboBoxPref.SelectedItem = KenItem
                            Exit For
                        End If
                    Next
                End If
            Else
                Call PostNoSearch()
            End If


        Finally
            ' This also resets the wait cursor set inside PostNoSearch.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    '''     初期郵便番号から引数の表示すべき都道府県コード取得
    ''' </summary>
    Private Function GetKenCode() As Integer
        ' Stays -1 when no municipality's postal code starts with DefaultPostNo.
        Dim RtnCode As Integer = -1
        Dim Sql As New StringBuilder

        Sql.AppendLine("SELECT")
        Sql.AppendLine("  市区町村コード")
        Sql.AppendLine("FROM")
        Sql.AppendLine("  M_市区町村")
        Sql.AppendLine("WHERE")
        ' Single quotes are doubled so the prefix stays inside the SQL string literal, and the
        ' trailing % makes it a prefix match.
        Sql.AppendLine("  郵便番号 LIKE '" & Replace(Me.DefaultPostNo, "'", "''") & "%'")

        Dim Rs As New ADODB.Recordset
        Rs.Open(Sql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Try
            If Not Rs.EOF Then
                Dim code As Integer = CInt(Rs.Fields("市区町村コード").Value)
                ' With no ORDER BY, whichever matching row comes first is used; its code is
                ' integer-divided by 10000 to get the prefecture code, so 131016 \ 10000 = 13.
                RtnCode = code \ 10000
            End If
        Finally
            Rs.Close()
        End Try

        Return RtnCode
    End Function

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub FormMas_CitySearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape closes with Cancel, the same as ButtonCancel.
        If e.KeyChar = ChrW(Keys.Escape) Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    Private Sub SetComboBoxPref()
        ComboBoxPref.Items.Clear()
        Dim Sql As New StringBuilder
        With Sql
            .AppendLine("SELECT")
            .AppendLine("  都道府県コード,")
            .AppendLine("  都道府県名")
            .AppendLine("FROM")
            .AppendLine("  M_市区町村")
            .AppendLine("WHERE")
            ' Rows with a prefecture code are the prefecture entries; the prefecture-change query
            ' selects the opposite, rows where this column is NULL.
            .AppendLine("  NOT 都道府県コード IS NULL")
            .AppendLine("ORDER BY")
            .AppendLine("  都道府県コード")
        End With

        Dim Rs As New ADODB.Recordset
        Rs.Open(Sql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        Try
            While Not Rs.EOF
                ' The prefecture name is the display text, and the code is the value the other
                ' handlers compare through Data.
                ComboBoxPref.Items.Add(New ModuleComboListBox.ComboItem( _
                                            Rs.Fields("都道府県名").Value.ToString, _
                                            CInt(Rs.Fields("都道府県コード").Value), _
                                            "") _
                                       )
                Rs.MoveNext()
            End While
        Finally
            Rs.Close()
        End Try
    End Sub

    Private Sub PostNoSearch()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' Redraw is switched off with 0 here and back on with 1 in the Finally, so it is restored
        ' even if the query throws. The grid is not cleared first because this is only called
        ' once, from Load.
        SetRedraw(gridCity.Handle, 0)
        Try
            Dim Sql As New StringBuilder
            With Sql
                .AppendLine("SELECT")
                .AppendLine("  市区町村コード,")
                .AppendLine("  市区町村名,")
                .AppendLine("  郵便番号")
                .AppendLine("FROM")
                .AppendLine("  M_市区町村")
                .AppendLine("WHERE")
                .AppendLine("  郵便番号 LIKE '" & Replace(Me.DefaultPostNo, "'", "''") & "%'")
                .AppendLine("ORDER BY")
                .AppendLine("  都道府県コード,")
                .AppendLine("  市区町村コード")
            End With

            Dim Rs As New ADODB.Recordset
            Rs.Open(Sql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

            Try
                While Not Rs.EOF

                    Dim Row As New DataGridViewRow
                    Row.CreateCells(gridCity)

                    ' D6 pads the code to six digits, so 11002 shows as 011002; ButtonOk_Click
                    ' later puts this cell text into its query.
                    Row.Cells(enumGridCity.CityCode).Value = String.Format("{0:D6}", Rs.Fields("市区町村コード").Value)
                    Row.Cells(enumGridCity.CityName).Value = Rs.Fields("市区町村名").Value.ToString
                    Row.Cells(enumGridCity.PostNo).Value = Rs.Fields("郵便番号").Value.ToString

                    gridCity.Rows.Add(Row)

                    Rs.MoveNext()
                End While
            Finally
                Rs.Close()
            End Try


        Finally
            ' The wait cursor set above is not reset here; Load's Finally resets it.
            SetRedraw(gridCity.Handle, 1)
            gridCity.Refresh()

        End Try
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ' Without a current row nothing happens and the dialog stays open.
        If gridCity.CurrentRow Is Nothing Then Exit Sub

        Dim Sql As New StringBuilder
        With Sql
            .AppendLine("SELECT")
            .AppendLine("  *")
            .AppendLine("FROM")
            .AppendLine("  M_市区町村")
            .AppendLine("WHERE")
            ' The row is re-read with SELECT * because the grid lacks the 住所 column needed for
            ' Address.
            .AppendLine("  市区町村コード = " & gridCity.Item(enumGridCity.CityCode, gridCity.CurrentRow.Index).Value.ToString)
        End With

        Dim Rs As New ADODB.Recordset
        Rs.Open(Sql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Try
            If Not Rs.EOF Then
                _Jititai.Name = Rs.Fields("市区町村名").Value.ToString
                _Jititai.Code = Rs.Fields("市区町村コード").Value.ToString
                _Jititai.PostNo = Rs.Fields("郵便番号").Value.ToString
                _Jititai.Address = Rs.Fields("住所").Value.ToString
                ' Setting DialogResult closes a modally shown form, and it is set only after
                ' Jititai is filled.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                ' If no row has that code, the error shows the code and the dialog stays open for
                ' another choice.
                Dim Msg As String = "市区町村の設定に失敗しました。" & vbCrLf & _
                                    "市区町村コード：" & gridCity.Item(enumGridCity.CityCode, gridCity.CurrentRow.Index).Value.ToString
                MessageBox.Show(Me, Msg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If
        Finally
            Rs.Close()
        End Try
    End Sub

    Private Sub ComboBoxPref_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxPref.SelectedIndexChanged
        Dim Combo As ComboBox = CType(sender, ComboBox)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        SetRedraw(gridCity.Handle, 0)
        Try
            ' Cleared first because each prefecture change replaces the whole list.
            gridCity.Rows.Clear()

            Dim prefCode As Integer = CType(Combo.Items(Combo.SelectedIndex), ModuleComboListBox.ComboItem).Data
            Dim Sql As New StringBuilder
            With Sql
                .AppendLine("SELECT")
                .AppendLine("  市区町村コード,")
                .AppendLine("  市区町村名,")
                .AppendLine("  郵便番号")
                .AppendLine("FROM")
                .AppendLine("  M_市区町村")
                .AppendLine("WHERE")
                ' Dividing by 10000 gives the same prefecture part that GetKenCode derives, so
                ' prefecture 13 matches codes 130000 through 139999; the NULL test drops the
                ' prefecture rows that fill the combo.
                .AppendLine("  INT(市区町村コード / 10000) = " & prefCode.ToString)
                .AppendLine("  AND 都道府県コード IS NULL")
                .AppendLine("ORDER BY")
                .AppendLine("  市区町村コード")
            End With

            Dim Rs As New ADODB.Recordset
            Rs.Open(Sql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

            Try
                While Not Rs.EOF

                    Dim Row As New DataGridViewRow
                    Row.CreateCells(gridCity)

                    Row.Cells(enumGridCity.CityCode).Value = String.Format("{0:D6}", Rs.Fields("市区町村コード").Value)
                    Row.Cells(enumGridCity.CityName).Value = Rs.Fields("市区町村名").Value.ToString
                    Row.Cells(enumGridCity.PostNo).Value = Rs.Fields("郵便番号").Value.ToString

                    gridCity.Rows.Add(Row)

                    Rs.MoveNext()
                End While
            Finally
                Rs.Close()
            End Try


        Finally
            SetRedraw(gridCity.Handle, 1)
            gridCity.Refresh()
            ' Unlike PostNoSearch, this resets the cursor itself because it also runs on user
            ' selection, outside Load.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub gridCity_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridCity.CellDoubleClick
        ' A double-click goes through the same lookup and close logic as the OK button.
        ButtonOk.PerformClick()
    End Sub

End Class
