' Shows a city lookup dialog that queries the resident-tax payee table for rows whose city name or
' search key contains the key given to the constructor, and lists them in the grid in
' municipal-code order. The constructor must store that key before Load runs, because SetgridCity
' reads it. The OK button and a double-click on a data row both go through ClickOK, which passes
' the current grid row to the owner form and closes with OK. Cancel and Escape close with Cancel.
Imports System.Text

Public Class FormMas_CitySearch2

    '列挙
    Private Enum enumGridCity
        CityCode = 0   '自治体コード
        CityName       '市区町村名
        KensakuKey     '検索キー
    End Enum

    ''' <summary>
    ''' Read only by SetgridCity, which runs on Load, after the constructor has set this.
    ''' </summary>
    Private DefaultKensakuKey As String = ""


    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal KensakuKey As String)
    
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        DefaultKensakuKey = KensakuKey

    End Sub


    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FormMas_CitySearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The Finally restores the cursor even if the grid load throws.
        Me.Cursor = Cursors.WaitCursor
        Try

            'グリッドの初期化
            SetgridCity()

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' キャンセルボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub


    ''' <summary>
    ''' フォームキープレス
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FormMas_CitySearch_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        ' KeyChar is a Char, so the Escape key code is converted to its character before
        ' comparing.
        If e.KeyChar = ChrW(Keys.Escape) Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If

    End Sub


    ''' <summary>
    ''' 選択ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ClickOK()
    End Sub


    ''' <summary>
    ''' 市区町村グリッドセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetgridCity()
        Me.Cursor = Cursors.WaitCursor

        ' The outer Finally makes the matching SetRedraw call with 1, so this is undone even when
        ' the query fails.
        SetRedraw(gridCity.Handle, 0)
        Try

            'グリッドクリア
            gridCity.Rows.Clear()

            'レコードセットオープン
            Dim Rs As ADODB.Recordset

            '検索キーの引用符をエスケープ
            Dim sKey As String = Replace(DefaultKensakuKey, "'", "''")

            'SQL文編集
            Dim sSQL As New StringBuilder

            sSQL.AppendLine("SELECT")                           'SQL
            sSQL.AppendLine("  自治体コード,")                  '自治体コード
            sSQL.AppendLine("  市区町村名,")                    '市区町村名
            sSQL.AppendLine("  検索キー")                       '検索キー
            sSQL.AppendLine("FROM")                             'FROM
            sSQL.AppendLine("  M_住民税納付先")                 '住民税納付先
            sSQL.AppendLine("WHERE")                             'WHERE
            ' Single quotes were doubled above, so a key like ab'c becomes ab''c and stays inside
            ' the literal. The % on both sides gives a contains match on either column.
            sSQL.AppendLine("  市区町村名 LIKE '%" + sKey + "%'")
            sSQL.AppendLine("  OR 検索キー LIKE '%" + sKey + "%'")
            sSQL.AppendLine("ORDER BY")                         'ORDER BY
            sSQL.AppendLine("  自治体コード")                   '自治体コード

            Rs = New ADODB.Recordset
            ' The forward-only, read-only recordset is read once, front to back, by the MoveNext
            ' loop below.
            Rs.Open(sSQL.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try

                'データが取得できた時
                Do Until Rs.EOF

                    '明細行作成
                    Dim r As DataGridViewRow = New DataGridViewRow

                    'セル作成
                    r.CreateCells(gridCity)

                    '値セット
                    r.Cells(enumGridCity.CityCode).Value = If(IsDBNull(Rs.Fields("自治体コード").Value), "", Rs.Fields("自治体コード").Value.ToString)                   '自治体コード
                    ' A DBNull field becomes "", so every cell holds a string.
                    r.Cells(enumGridCity.CityName).Value = If(IsDBNull(Rs.Fields("市区町村名").Value), "", Rs.Fields("市区町村名").Value.ToString)             '市区町村名
                    r.Cells(enumGridCity.KensakuKey).Value = If(IsDBNull(Rs.Fields("検索キー").Value), "", Rs.Fields("検索キー").Value.ToString)             '検索キー

                    '明細行追加
                    gridCity.Rows.Add(r)

                    ' Without this call EOF is never reached and the loop never ends.
                    Rs.MoveNext()

                Loop

            Finally
                ' Closing in the inner Finally releases the recordset even if a row fails, before
                ' the outer Finally restores drawing.
                Rs.Close()
            End Try

        Finally
            SetRedraw(gridCity.Handle, 1)
            gridCity.Refresh()
            Me.Cursor = Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' グリッドダブルクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridCity_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridCity.CellDoubleClick

        'ヘッダーのダブルクリックは選択としない
        If e.RowIndex < 0 Then Exit Sub

        ' Header cells report RowIndex -1 and are filtered out above, so only data rows select.
        ClickOK()

    End Sub


    ''' <summary>
    ''' OK押下時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClickOK()
        ' With no current row, for example when the search found nothing, this returns without
        ' doing anything and the dialog stays open.
        If gridCity.CurrentRow Is Nothing Then Exit Sub

        ' DialogResult is set before the owner is updated. If Owner is not a
        ' FormMas_SyokuinJuminZei, DirectCast throws after the result is already OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        'メイン画面の情報を書き込む

        DirectCast(Me.Owner, FormMas_SyokuinJuminZei)._parentDataRow = gridCity.CurrentRow

        '自分を閉じる
        Me.Close()

    End Sub

End Class
