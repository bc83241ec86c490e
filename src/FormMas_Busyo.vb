Imports System.Text

''' <summary>
''' 部署情報（M_部署）。給与の所属とは別に、職員情報の部署コンボに並ぶ部署を登録する。
''' </summary>
Public Class FormMas_Busyo

    ''' <summary>
    ''' These values are the column indexes of gridBusyo, so their order must match the designer's
    ''' column order.
    ''' </summary>
    Private Enum enumGridBusyo
        BusyoID = 0     ' 部署ID
        BusyoName       ' 部署名
        Misiyou         ' 未使用
    End Enum

    Private Sub FormMas_Busyo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        Try
            gridBusyo.DefaultCellStyle.SelectionBackColor = ModuleControlColor.CellSelectionBackColor
            gridBusyo.DefaultCellStyle.SelectionForeColor = ModuleControlColor.CellSelectionForeColor
            ' The ID column is greyed out because ButtonAdd_Click assigns IDs and the user only
            ' edits name and the unused flag.
            gridBusyo.Columns(enumGridBusyo.BusyoID).DefaultCellStyle.BackColor = ModuleControlColor.CellDisableColor
            SetGridBusyo()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the grid from M_部署 in ID order. Nothing is written back until SaveBusyo runs.
    ''' </summary>
    Private Sub SetGridBusyo()
        gridBusyo.Rows.Clear()
        Dim Sql As New StringBuilder
        Sql.AppendLine("SELECT")
        Sql.AppendLine("  *")
        Sql.AppendLine("FROM")
        Sql.AppendLine("  M_部署")
        Sql.AppendLine("ORDER BY")
        Sql.AppendLine("  部署ID")

        Dim Rs As New ADODB.Recordset
        Rs.Open(Sql.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            Do Until Rs.EOF
                ' 未使用 is shown as a checkbox. Null or 0 gives False, and any other number gives
                ' True.
                gridBusyo.Rows.Add(CInt(Rs.Fields("部署ID").Value), Rs.Fields("部署名").Value.ToString, _
                                   Not IsDBNull(Rs.Fields("未使用").Value) AndAlso CInt(Rs.Fields("未使用").Value) <> 0)
                Rs.MoveNext()
            Loop
        Finally
            Rs.Close()
        End Try
    End Sub

    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        ' The new ID is one more than the highest ID in the grid, or 1 for an empty grid. For
        ' example, IDs 1, 2 and 5 give 6. An unsaved highest row that is deleted lets its ID be
        ' handed out again.
        Dim NewID As Integer = 1
        For Each row As DataGridViewRow In gridBusyo.Rows
            NewID = Math.Max(NewID, CInt(row.Cells(enumGridBusyo.BusyoID).Value) + 1)
        Next
        ' The new row starts with a blank name and unchecked 未使用. The name cell is put straight
        ' into edit mode.
        Dim idx As Integer = gridBusyo.Rows.Add(NewID, "", False)
        gridBusyo.CurrentCell = gridBusyo.Rows(idx).Cells(enumGridBusyo.BusyoName)
        gridBusyo.BeginEdit(True)
    End Sub

    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        If gridBusyo.CurrentRow Is Nothing Then Exit Sub
        Dim row As DataGridViewRow = gridBusyo.CurrentRow
        If MessageBox.Show(Me, "「" & Convert.ToString(row.Cells(enumGridBusyo.BusyoName).Value) & "」を削除してもよろしいですか？", Me.Text, _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            ' This removes the row from the grid only. M_部署 changes when OK runs SaveBusyo.
            gridBusyo.Rows.Remove(row)
        End If
    End Sub

    Private Sub buttonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonClose.Click
        Me.Close()
    End Sub

    Private Sub buttonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOk.Click
        ' EndEdit commits a cell that is still being edited, so its value is seen by the check and
        ' the save below.
        gridBusyo.EndEdit()
        For Each row As DataGridViewRow In gridBusyo.Rows
            ' The first row with a blank or whitespace-only name stops the save, and focus moves
            ' to that cell.
            If Convert.ToString(row.Cells(enumGridBusyo.BusyoName).Value).Trim = "" Then
                MessageBox.Show(Me, "部署名を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                gridBusyo.CurrentCell = row.Cells(enumGridBusyo.BusyoName)
                Exit Sub
            End If
        Next
        ' The dialog closes with OK only after a successful save. On failure it stays open with
        ' the user's edits.
        If SaveBusyo() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' 一覧の内容でM_部署を入れ替える。
    ''' </summary>
    Private Function SaveBusyo() As Boolean
        ' The table is replaced as a whole: every row is deleted, then each grid row is inserted,
        ' all in one transaction. A failure rolls back to the previous contents.
        Me.Cursor = Cursors.WaitCursor
        ClassDatabase.DB.BeginTrans()
        Try
            ClassDatabase.DB.Execute("DELETE FROM M_部署")

            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = ClassDatabase.DB
            cmd.CommandText = "INSERT INTO M_部署 (部署ID, 部署名, 未使用) VALUES (@部署ID, @部署名, @未使用)"
            cmd.Parameters.Append(cmd.CreateParameter("@部署ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput))
            ' The name parameter is sized 50, so the name column should allow at least that
            ' length.
            cmd.Parameters.Append(cmd.CreateParameter("@部署名", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50))
            cmd.Parameters.Append(cmd.CreateParameter("@未使用", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput))
            For Each row As DataGridViewRow In gridBusyo.Rows
                cmd.Parameters("@部署ID").Value = CInt(row.Cells(enumGridBusyo.BusyoID).Value)
                cmd.Parameters("@部署名").Value = Convert.ToString(row.Cells(enumGridBusyo.BusyoName).Value).Trim
                ' In VB, CInt(True) is -1 and CInt(False) is 0, so a checked row stores -1.
                ' SetGridBusyo reads any nonzero value back as checked.
                cmd.Parameters("@未使用").Value = CInt(CBool(row.Cells(enumGridBusyo.Misiyou).Value))
                cmd.Execute()
            Next
            ClassDatabase.DB.CommitTrans()
            Me.Cursor = Cursors.Default
            Return True
        Catch ex As Exception
            ' The rollback undoes the DELETE as well, so a failed insert never leaves M_部署 empty.
            ClassDatabase.DB.RollbackTrans()
            Me.Cursor = Cursors.Default
            MessageBox.Show(Me, "登録に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
