''' <summary>
''' Dialog that lists every department from LINK_所属マスター plus a catch-all row with ID 9999, each with
''' an output checkbox, and saves the choices to S_給与改善所属 as an exclusion flag. Load fills the grid
''' through SetGridSyozoku. OK (or F12) calls SavesetSyozoku and returns OK only when the save
''' succeeds. Close (or Esc) returns Cancel. Loading and saving both index cells through enumGrid,
''' so the two stay consistent only while the grid columns keep that order.
''' </summary>
Public Class FormOther_KyuyoKaizenSyozoku

    ''' <summary>
    ''' Values are cell indexes: output checkbox 0, ID 1, name 2; they must match the grid's column
    ''' order.
    ''' </summary>
    Private Enum enumGrid As Integer
        OutPut      '出力
        SyozokuID   '所属ID
        SyozokuName '所属名
    End Enum

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Writes one S_給与改善所属 record per grid row, keyed by 所属ID, updating a match or adding a new
    ''' one. Returns True only if every row was written; rows updated before a failure stay saved.
    ''' </summary>
    Private Function SavesetSyozoku() As Boolean
        SavesetSyozoku = False
        Dim rs As New ADODB.Recordset
        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  *")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  S_給与改善所属")
        ' A keyset cursor with pessimistic locking lets Filter, AddNew and Update all work on this
        ' one open recordset.
        rs.Open(SQL.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenKeyset _
            , ADODB.LockTypeEnum.adLockPessimistic)
        Try
            For Each r As DataGridViewRow In Me.gridSyozoku.Rows
                ' The ID is appended unquoted, so it must be numeric. With no match the filter
                ' leaves EOF true and a record is added; otherwise the first match is edited.
                rs.Filter = "所属ID = " & r.Cells(enumGrid.SyozokuID).Value.ToString
                If rs.EOF Then
                    rs.AddNew()
                End If
                rs.Fields("所属ID").Value = r.Cells(enumGrid.SyozokuID).Value.ToString
                rs.Fields("所属名").Value = r.Cells(enumGrid.SyozokuName).Value.ToString
                ' The checkbox is stored inverted. A checked True passes IsNumeric, and CInt gives
                ' -1, so 除外 = 0. Unchecked or empty gives 0, so 除外 = 1.
                If CInt(IIf(IsNumeric(r.Cells(enumGrid.OutPut).Value) = True, r.Cells(enumGrid.OutPut).Value, 0)) = 0 Then
                    rs.Fields("除外").Value = 1
                Else
                    rs.Fields("除外").Value = 0
                End If
                rs.Update()
            Next
            SavesetSyozoku = True
        Catch ex As Exception
            SavesetSyozoku = False
            MessageBox.Show("所属設定の登録に失敗しました。" & vbCrLf & ex.Message, Me.Text _
                           , MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on success and failure alike, so the recordset is never left open.
            rs.Close()
        End Try
    End Function

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ' On failure the dialog stays open so the user can retry.
        If SavesetSyozoku() = True Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub FormOther_KyuyoKaizenSyozoku_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' PerformClick reuses the button handlers, so keyboard and mouse share one path.
        If e.KeyChar = Chr(Keys.Escape) Then
            Me.ButtonClose.PerformClick()
            e.Handled = True
        End If
    End Sub

    Private Sub FormOther_KyuyoKaizenSyozoku_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F12 Then
            Me.ButtonOk.PerformClick()
            e.Handled = True
        End If
    End Sub

    Private Sub FormOther_KyuyoKaizenSyozoku_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The Finally restores the cursor even if loading throws.
        Cursor = Windows.Forms.Cursors.WaitCursor
        Try
            SetGridSyozoku()
        Finally
            Cursor = Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the master in ID order, looks up each department's saved flag, and
    ''' appends the 9999 row last.
    ''' </summary>
    Private Sub SetGridSyozoku()
        '-----------------------------------------------------------------------
        'スプレッドの描画を抑止する（これをしないと点滅する）
        '-----------------------------------------------------------------------
        SetRedraw(gridSyozoku.Handle, 0)
        Try
            gridSyozoku.Rows.Clear()
            Dim rs As ADODB.Recordset
            Dim rsKyuyo As ADODB.Recordset
            Dim SQL As New System.Text.StringBuilder
            SQL.AppendLine("SELECT")
            SQL.AppendLine("  *")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  S_給与改善所属")
            rsKyuyo = New ADODB.Recordset
            ' Settings are opened once as a keyset so Filter can be reapplied for each department
            ' without a new query.
            rsKyuyo.Open(SQL.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenKeyset _
                , ADODB.LockTypeEnum.adLockReadOnly)
            SQL = New System.Text.StringBuilder
            SQL.AppendLine("SELECT")
            SQL.AppendLine("  *")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  LINK_所属マスター")
            SQL.AppendLine("ORDER BY")
            SQL.AppendLine("  所属ID")
            rs = New ADODB.Recordset
            Try
                rs.Open(SQL.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly _
                    , ADODB.LockTypeEnum.adLockReadOnly)
            Catch
                ' Closes the already open settings recordset before rethrowing, because the inner
                ' Finally below is not yet in force.
                rsKyuyo.Close()
                Throw
            End Try
            Try
                Do Until rs.EOF
                    Dim row As New DataGridViewRow
                    row.CreateCells(gridSyozoku)
                    row.Cells(enumGrid.SyozokuID).Value = rs.Fields("所属ID").Value.ToString()
                    row.Cells(enumGrid.SyozokuName).Value = rs.Fields("所属名").Value.ToString()
                    rsKyuyo.Filter = "所属ID = " & rs.Fields("所属ID").Value.ToString
                    If Not rsKyuyo.EOF Then
                        ' A null 除外 counts as 0, so the box is checked; 除外 = 1 leaves it
                        ' unchecked.
                        row.Cells(enumGrid.OutPut).Value = IIf(CInt(IIf(IsDBNull(rsKyuyo.Fields("除外").Value) = True, 0, rsKyuyo.Fields("除外").Value)) = 0, True, False)
                    Else
                        ' A department with no saved setting defaults to output.
                        row.Cells(enumGrid.OutPut).Value = True
                    End If
                    gridSyozoku.Rows.Add(row)
                    rs.MoveNext()
                Loop
                Dim row1 As New DataGridViewRow
                row1.CreateCells(gridSyozoku)
                ' This cell holds an Integer while other rows hold strings; saving calls ToString,
                ' so both work.
                row1.Cells(enumGrid.SyozokuID).Value = 9999
                row1.Cells(enumGrid.SyozokuName).Value = "上記以外の所属"
                rsKyuyo.Filter = "所属ID = 9999"
                If Not rsKyuyo.EOF Then
                    row1.Cells(enumGrid.OutPut).Value = IIf(CInt(IIf(IsDBNull(rsKyuyo.Fields("除外").Value) = True, 0, rsKyuyo.Fields("除外").Value)) = 0, True, False)
                Else
                    row1.Cells(enumGrid.OutPut).Value = True
                End If
                gridSyozoku.Rows.Add(row1)
            Finally
                rs.Close()
                rsKyuyo.Close()
            End Try
        Finally

            '-----------------------------------------------------------------------
            '描画抑止解除
            '-----------------------------------------------------------------------
            SetRedraw(gridSyozoku.Handle, 1)
            '-----------------------------------------------------------------------
            '再描画
            '-----------------------------------------------------------------------
            gridSyozoku.Refresh()
        End Try
    End Sub

End Class
