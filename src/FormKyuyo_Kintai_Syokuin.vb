''' <summary>
''' Lets the user pick which staff belong to one optional attendance item for one processing month,
''' and saves that choice to the R_勤怠③ table. The caller sets SelectMonth and SelectKintai before
''' showing the form, because Load uses them at once to fill the right-hand grid with the current
''' members and the left-hand grid with every other staff record. Moves between the grids go into
''' two pending lists, one for added IDs and one for deleted IDs, and nothing is written until OK.
''' Saving applies both lists in one transaction. Closing with unsaved pending changes asks the user
''' first.
''' </summary>
Public Class FormKyuyo_Kintai_Syokuin

#Region "構造体の定義"
   ''' <summary>
   ''' One ID and display name pair, boxed into the pending add and delete lists. The name is only
   ''' used when inserting.
   ''' </summary>
   Private Structure stSyokuin
      Dim ID As Integer
      Dim Name As String
   End Structure
   ''' <summary>
   ''' Column positions used by both grids. Copying a row by index in ButtonMonthAdd_Click depends
   ''' on the two grids having this same layout.
   ''' </summary>
   Private Enum enumGrid As Integer
      ID = 0
      Syozoku = 1
      Haizoku = 2
      Name = 3
   End Enum
#End Region

#Region "変数の定義"
   ''' <summary>
   ''' Processing month packed as year*100+month, so the year is the value divided by 100 and the
   ''' month is the remainder.
   ''' </summary>
   Private _selectMonth As Integer
   Private _selectKintai As ClassApplication.stNiniKintai
   Private _kintaiName As String
   ''' <summary>
   ''' Holds an ID only while it is an unsaved addition. DeleteSyokuinList takes the ID out again if
   ''' the row is removed before saving.
   ''' </summary>
   Private SyokuinAddList As New ArrayList   '追加する職員のリスト
   ''' <summary>
   ''' Holds each ID removed from gridDest since the form opened. An ID stays here even if it is
   ''' added back later, which the save order handles.
   ''' </summary>
   Private SyokuinDelList As New ArrayList   '削除する職員のリスト
#End Region

#Region "プロパティ"
   Public Property SelectMonth() As Integer
      Get
         Return _selectMonth
      End Get
      Set(ByVal value As Integer)
         _selectMonth = value
      End Set
   End Property
   Public Property SelectKintai() As ClassApplication.stNiniKintai
      Get
         Return _selectKintai
      End Get
      Set(ByVal value As ClassApplication.stNiniKintai)
         _selectKintai = value
      End Set
   End Property
   Public Property KintaiName() As String
      Get
         Return _kintaiName
      End Get
      Set(ByVal value As String)
         _kintaiName = value
      End Set
   End Property
#End Region

#Region "コントロールイベント"
   Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
      Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
   End Sub

   Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
      ' With no pending additions or deletions, OK does nothing and the dialog stays open.
      If SyokuinAddList.Count > 0 Or SyokuinDelList.Count > 0 Then
         Dim msg As String
         ' The count is every row in gridDest, existing members included, not just the changes.
         ' The month shown here is _selectMonth itself, whereas the title built in Load shows the
         ' following month.
         msg = "項目名　：" & Me.SelectKintai.Name & ControlChars.CrLf & _
               "処理年月：" & CInt(Me._selectMonth / 100).ToString & "年" & (Me._selectMonth Mod 100).ToString & "月" & ControlChars.CrLf & _
               Me.gridDest.Rows.Count.ToString & "人登録します。よろしいですか？"
         If MessageBox.Show(Me, msg, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            ' DialogResult is set only after a successful save, so a failed save leaves the form
            ' open with its lists intact for a retry.
            If SaveMonthSyokuin() Then
               Me.DialogResult = System.Windows.Forms.DialogResult.OK
            End If
         End If
      End If
   End Sub

   Private Sub PanelTitle1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelTitle1.Paint
      Dim rc As Rectangle = e.ClipRectangle
      ' DrawRectangle covers Width+1 by Height+1 pixels, so shrinking by one keeps the right and
      ' bottom edges inside the area.
      rc.Width -= 1
      rc.Height -= 1
      Using p As New Pen(Color.Green)
         e.Graphics.DrawRectangle(p, rc)
      End Using
   End Sub
   Private Sub PanelTitle2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelTitle2.Paint
      Dim rc As Rectangle = e.ClipRectangle
      rc.Width -= 1
      rc.Height -= 1
      Using p As New Pen(Color.Blue)
         e.Graphics.DrawRectangle(p, rc)
      End Using
   End Sub

   Private Sub FormKyuyo_Kintai_Syokuin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Me.Cursor = Cursors.WaitCursor
      ' CInt(SelectMonth / 100) is safe for the year because the fraction is at most .12 and never
      ' rounds up. A month value of 12 makes ym2 fall in January of the next year.
      Dim ym As Date = New Date(CInt(Me.SelectMonth / 100), Me.SelectMonth Mod 100, 1)
      Dim ym1 As Date = ym
      Dim ym2 As Date = ym.AddMonths(1)
      Me.Text = ym2.Year.ToString & "年" & ym2.Month.ToString & "月分 職員選択"
      Dim buf As String = ym2.Year.ToString & "年" & ym2.Month.ToString & "月処理分の職員を選択してください。"
      Me.LabelHelp.Text = buf
      Dim boxType As Type = GetType(DataGridView)
      ' DoubleBuffered is a protected member of DataGridView, so it is reached through reflection
      ' with NonPublic and set on both grids to cut flicker during bulk fills.
      Dim pi As System.Reflection.PropertyInfo = boxType.GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
      pi.SetValue(gridDest, True, Nothing)
      pi.SetValue(gridSource, True, Nothing)

      Me.ToolTip1.SetToolTip(Me.TextBoxSearch, "氏名またはフリガナで検索を行います。" & vbCrLf & "全角および半角は関係なく検索します。")
      Me.ToolTip1.SetToolTip(Me.ButtonSearch, "検索を開始します。")

      Try
         ' The order matters: SetGridSyokuin leaves out IDs already in gridDest, so gridDest must
         ' be filled first.
         Me.InitGridMonthSyokuin()
         Me.SetGridSyokuin()
      Finally
         Me.Cursor = Cursors.Default
      End Try

   End Sub
#End Region

   Private Function SaveMonthSyokuin() As Boolean
      Me.Cursor = Cursors.WaitCursor
      Try
         ' One transaction covers all deletes and inserts, so a failure partway through rolls back
         ' the whole set.
         ClassDatabase.DB.BeginTrans()
         Dim cmd1 As New ADODB.Command
         cmd1.ActiveConnection = ClassDatabase.DB
         Try
            Dim i As Integer
            Dim s As System.Text.StringBuilder
            ' Deletes run before inserts. An ID that was deleted and then added again is removed
            ' first and then inserted once, rather than clashing with its old row.
            If Me.SyokuinDelList.Count > 0 Then
               s = New System.Text.StringBuilder
               s.AppendLine("DELETE")
               s.AppendLine("FROM")
               s.AppendLine("  R_勤怠③")
               s.AppendLine("WHERE")
               s.AppendLine("  職員ID = @職員ID")
               ' The month and attendance ID are joined into the SQL text, while the staff ID goes
               ' through the named parameter, which is reused for each loop pass.
               s.AppendLine("  AND 処理年月 = " & Me._selectMonth.ToString)
               s.AppendLine("  AND 任意勤怠ID = " & Me._selectKintai.ID.ToString)
               cmd1.CommandText = s.ToString
               cmd1.CreateParameter("@職員ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0)
               For i = 0 To Me.SyokuinDelList.Count - 1
                  With CType(Me.SyokuinDelList(i), stSyokuin)
                     cmd1.Parameters("@職員ID").Value = .ID
                  End With
                  cmd1.Execute()
               Next i
            End If
            If Me.SyokuinAddList.Count > 0 Then
               s = New System.Text.StringBuilder
               s.AppendLine("INSERT INTO R_勤怠③ (")
               s.AppendLine("  職員ID,")
               s.AppendLine("  氏名,")
               s.AppendLine("  処理年月,")
               s.AppendLine("  任意勤怠ID")
               s.AppendLine(") VALUES (")
               s.AppendLine("  @職員ID,")
               s.AppendLine("  @氏名,")
               ' The month and attendance ID are fixed for the whole dialog and written as
               ' literals. Only the ID and name change for each row.
               s.AppendLine(Me._selectMonth.ToString & ",")
               s.AppendLine(Me._selectKintai.ID.ToString)
               s.AppendLine(")")
               cmd1.CommandText = s.ToString
               cmd1.CreateParameter("@職員ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0)
               cmd1.CreateParameter("@氏名", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 0)
               For i = 0 To Me.SyokuinAddList.Count - 1
                  With CType(Me.SyokuinAddList(i), stSyokuin)
                     cmd1.Parameters("@職員ID").Value = .ID
                     cmd1.Parameters("@氏名").Value = .Name
                  End With
                  cmd1.Execute()
               Next i
            End If

            ClassDatabase.DB.CommitTrans()
            Return True
         Catch ex As Exception
            ' Any exception from a command or the commit rolls back everything and returns False.
            ' Both pending lists are kept, so the user can press OK again.
            ClassDatabase.DB.RollbackTrans()
            MessageBox.Show(Me, "登録に失敗しました。" & ControlChars.CrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
         End Try
      Finally
         Me.Cursor = Cursors.Default
      End Try
   End Function

   Private Sub InitGridMonthSyokuin()
      Me.Cursor = Cursors.WaitCursor
      ModuleMessages.SetRedraw(Me.gridDest.Handle, 0)
      Try
         ' Rebuilt from the database each time, so the grid shows only saved members and none of
         ' the unsaved changes.
         Me.gridDest.Rows.Clear()
         Dim rs As ADODB.Recordset
         Dim s As System.Text.StringBuilder = New System.Text.StringBuilder
         s.AppendLine("SELECT")
         s.AppendLine("  R_勤怠③.職員ID,")
         s.AppendLine("  LINK_職員マスター.所属名,")
         s.AppendLine("  LINK_職員マスター.配属名,")
         s.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 氏名")
         s.AppendLine("FROM")
         ' A LEFT JOIN keeps a saved member even when the staff master has no matching ID. The
         ' name columns then come back as DBNull, which ToString turns into an empty cell.
         s.AppendLine("  R_勤怠③ LEFT JOIN LINK_職員マスター ON R_勤怠③.職員ID = LINK_職員マスター.職員ID")
         s.AppendLine("WHERE")
         s.AppendLine("  処理年月 = " & Me._selectMonth.ToString)
         s.AppendLine("  AND 任意勤怠ID = " & Me._selectKintai.ID.ToString)
         rs = New ADODB.Recordset
         rs.Open(s.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
         Try
            Do Until rs.EOF
               Dim row As New DataGridViewRow
               row.CreateCells(Me.gridDest)
               row.Cells(CInt(enumGrid.ID)).Value = rs.Fields("職員ID").Value.ToString
               row.Cells(CInt(enumGrid.Syozoku)).Value = rs.Fields("所属名").Value.ToString
               row.Cells(CInt(enumGrid.Haizoku)).Value = rs.Fields("配属名").Value.ToString
               row.Cells(CInt(enumGrid.Name)).Value = rs.Fields("氏名").Value.ToString
               Me.gridDest.Rows.Add(row)
               rs.MoveNext()
            Loop
         Finally
            ' The inner Finally closes the recordset even if filling a row throws. The outer
            ' Finally then turns redraw back on and restores the cursor.
            rs.Close()
         End Try
      Finally
         ModuleMessages.SetRedraw(Me.gridDest.Handle, 1)
         Me.gridDest.Refresh()
         Me.Cursor = Cursors.Default
      End Try
   End Sub

   Private Sub SetGridSyokuin()
      ModuleMessages.SetRedraw(Me.gridSource.Handle, 0)
      Try
         Me.gridSource.Rows.Clear()
         Dim rs As ADODB.Recordset
         Dim s As System.Text.StringBuilder = New System.Text.StringBuilder
         s.AppendLine("SELECT")
         s.AppendLine("  職員ID,")
         s.AppendLine("  所属名,")
         s.AppendLine("  配属名,")
         s.AppendLine("  (名字 + ' ' + 名前) AS 氏名")
         s.AppendLine("FROM")
         s.AppendLine("  LINK_職員マスター")
         ' An empty or blank search box lists all staff. Otherwise the quotes in the keyword are
         ' doubled so it stays inside the SQL string literal.
         If Me.TextBoxSearch.Text.Trim <> "" Then
            Dim keyword As String = Me.TextBoxSearch.Text.Trim.Replace("'", "''")
            s.AppendLine("WHERE")
            ' Prefix match: the keyword must be the start of the full name or of the reading
            ' column. The results are sorted by that reading column.
            s.AppendLine("  (名字 + ' ' + 名前) LIKE '" & keyword & "%' OR ﾌﾘｶﾞﾅ LIKE '" & keyword & "%'")
         End If
         s.AppendLine("ORDER BY")
         s.AppendLine("  ﾌﾘｶﾞﾅ")
         rs = New ADODB.Recordset
         rs.Open(s.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
         Try
            Do Until rs.EOF
               ' Anyone already in gridDest, saved or pending, is left out, so no ID appears in
               ' both grids after a search.
               If Not Me.GridDestSyokuinIDExist(CInt(rs.Fields("職員ID").Value)) Then
                  Dim row As New DataGridViewRow
                  row.CreateCells(Me.gridSource)
                  row.Cells(CInt(enumGrid.ID)).Value = rs.Fields("職員ID").Value.ToString
                  row.Cells(CInt(enumGrid.Syozoku)).Value = rs.Fields("所属名").Value.ToString
                  row.Cells(CInt(enumGrid.Haizoku)).Value = rs.Fields("配属名").Value.ToString
                  row.Cells(CInt(enumGrid.Name)).Value = rs.Fields("氏名").Value.ToString
                  Me.gridSource.Rows.Add(row)
               End If
               rs.MoveNext()
            Loop
         Finally
            rs.Close()
         End Try
      Finally
         ModuleMessages.SetRedraw(Me.gridSource.Handle, 1)
         Me.gridSource.Refresh()
         Me.Cursor = Cursors.Default
      End Try
   End Sub

   ''' <summary>
   ''' A linear scan of gridDest. A cell that cannot be converted to an integer, such as an empty
   ''' ID, throws inside the Try and is silently skipped, so it never counts as a match.
   ''' </summary>
   Private Function GridDestSyokuinIDExist(ByRef SyokinID As Integer) As Boolean
      Dim row As DataGridViewRow
      For Each row In Me.gridDest.Rows
         Try
            If CInt(row.Cells(CInt(enumGrid.ID)).Value) = SyokinID Then
               Return True
            End If
         Catch ex As Exception
         End Try
      Next row
      Return False
   End Function

   Private Sub FormKyuyo_Kintai_Syokuin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
      ' Keyboard shortcuts go through PerformClick, so Esc, F12 and F3 follow exactly the same
      ' path as clicking Close, OK and Search.
      If e.KeyCode = Keys.Escape Then
         Me.ButtonClose.PerformClick()
         e.Handled = True
      ElseIf e.KeyCode = Keys.F12 Then
         Me.ButtonOk.PerformClick()
         e.Handled = True
      ElseIf e.KeyCode = Keys.F3 Then
         Me.ButtonSearch.PerformClick()
         e.Handled = True
      End If
   End Sub

#Region "グリッドコントロール"
   Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
      Me.SetGridSyokuin()
   End Sub

   Private Sub TextBoxSearch_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxSearch.KeyPress
      If e.KeyChar = ControlChars.Cr Then
         Me.ButtonSearch.PerformClick()
         ' Marking the Enter key handled stops the text box from processing it any further after
         ' the search has run.
         e.Handled = True
      End If
   End Sub

   Private Sub ButtonMonthAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMonthAdd.Click
      If Me.gridSource.SelectedRows.Count > 0 Then
         ModuleMessages.SetRedraw(Me.gridSource.Handle, 0)
         ModuleMessages.SetRedraw(Me.gridSource.Handle, 0)
         Try
            Dim row As DataGridViewRow
            Dim dstRowNo As Integer
            Dim ColIdx As Integer
            Dim syokuin As stSyokuin
            ' A row whose ID is already in gridDest is skipped and stays in gridSource.
            ' ClearSelection afterwards drops any such leftover selection.
            For Each row In Me.gridSource.SelectedRows
               syokuin.ID = CInt(row.Cells(enumGrid.ID).Value)
               syokuin.Name = row.Cells(enumGrid.Name).Value.ToString
               If Not Me.GridDestSyokuinIDExist(syokuin.ID) Then
                  Me.AddSyokuinList(syokuin)
                  ' Rows.Add with no arguments returns the index of the new empty row. The cells
                  ' are then copied across by position, which relies on the shared enumGrid
                  ' layout.
                  dstRowNo = Me.gridDest.Rows.Add
                  For ColIdx = 0 To row.Cells.Count - 1
                     Me.gridDest.Rows(dstRowNo).Cells(ColIdx).Value = row.Cells(ColIdx).Value
                  Next ColIdx
                  ' Moving the current cell to the new row's name column scrolls the latest added
                  ' staff member into view.
                  Me.gridDest.CurrentCell = Me.gridDest.Rows(dstRowNo).Cells(enumGrid.Name)
                  Me.gridSource.Rows.Remove(row)
               End If
            Next row
            Me.gridSource.ClearSelection()
         Finally
            ModuleMessages.SetRedraw(Me.gridDest.Handle, 1)
            Me.gridDest.Refresh()
            ModuleMessages.SetRedraw(Me.gridSource.Handle, 1)
            Me.gridSource.Refresh()
         End Try
      Else
         MessageBox.Show(Me, "追加する職員の選択を行ってください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
      End If
   End Sub
   ''' <summary>
   ''' The loop leaves i equal to Count only when no match is found, so i &gt; Count-1 means the ID
   ''' is not yet in the list. With an empty list the loop is skipped and i=0 &gt; -1, so the ID is
   ''' added.
   ''' </summary>
   Private Sub AddSyokuinList(ByVal Syokuin As stSyokuin)
      Dim i As Integer
      Dim syok As stSyokuin
      For i = 0 To Me.SyokuinAddList.Count - 1
         syok = CType(Me.SyokuinAddList(i), stSyokuin)
         If syok.ID = Syokuin.ID Then
            Exit For
         End If
      Next i
      If i > Me.SyokuinAddList.Count - 1 Then
         Me.SyokuinAddList.Add(Syokuin)
      End If
   End Sub

   ''' <summary>
   ''' Removed rows are not put back into gridSource. They show up there again only after the next
   ''' search rebuilds that grid.
   ''' </summary>
   Private Sub ButtonMonthDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMonthDelete.Click
      If Me.gridDest.SelectedRows.Count > 0 Then
         ModuleMessages.SetRedraw(Me.gridDest.Handle, 0)
         Try
            Dim row As DataGridViewRow
            Dim syokuin As stSyokuin
            For Each row In Me.gridDest.SelectedRows
               syokuin.ID = CInt(row.Cells(enumGrid.ID).Value)
               syokuin.Name = row.Cells(enumGrid.Name).Value.ToString
               Me.DeleteSyokuinList(syokuin)
               Me.gridDest.Rows.Remove(row)
            Next row
         Finally
            ModuleMessages.SetRedraw(Me.gridDest.Handle, 1)
            Me.gridDest.Refresh()
         End Try
      Else
         MessageBox.Show(Me, "削除する職員の選択を行ってください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
      End If
   End Sub
   ''' <summary>
   ''' The ID is recorded for deletion even if it was never saved, in which case the later DELETE
   ''' simply finds no row. It is also taken out of the add list, so an unsaved addition that is
   ''' removed again is never inserted.
   ''' </summary>
   Private Sub DeleteSyokuinList(ByVal Syokuin As stSyokuin)
      Dim i As Integer
      Dim syok As stSyokuin
      For i = 0 To Me.SyokuinDelList.Count - 1
         syok = CType(Me.SyokuinDelList(i), stSyokuin)
         If syok.ID = Syokuin.ID Then
            Exit For
         End If
      Next i
      If i > Me.SyokuinDelList.Count - 1 Then
         Me.SyokuinDelList.Add(Syokuin)
      End If
      For i = 0 To Me.SyokuinAddList.Count - 1
         syok = CType(Me.SyokuinAddList(i), stSyokuin)
         If syok.ID = Syokuin.ID Then
            Exit For
         End If
      Next i
      ' This uses the same loop-exit test as AddSyokuinList: i stays within range only when the
      ' loop exited early on a match.
      If i <= Me.SyokuinAddList.Count - 1 Then
         Me.SyokuinAddList.RemoveAt(i)
      End If
   End Sub

   Private Sub gridSource_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSource.CellDoubleClick
      ' RowIndex is -1 for the column header, so double-clicking the header does not move
      ' anything.
      If e.RowIndex >= 0 Then
         Me.ButtonMonthAdd.PerformClick()
      End If
   End Sub
   Private Sub gridDest_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridDest.CellDoubleClick
      If e.RowIndex >= 0 Then
         Me.ButtonMonthDelete.PerformClick()
      End If
   End Sub
#End Region

   Private Sub FormKyuyo_Kintai_Syokuin_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
      ' Only Cancel, set by the Close button or by closing the dialog any other way, prompts the
      ' user. After a successful OK the result is OK and the form closes without asking.
      If Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
         If Me.SyokuinAddList.Count > 0 Or Me.SyokuinDelList.Count > 0 Then
            If MessageBox.Show(Me, "職員は追加または削除されています。" & vbCrLf & _
                                   "変更はキャンセルされます。よろしいですか？", Me.Text, _
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
               ' Answering No cancels the close and keeps the pending lists, so the user's changes
               ' are still there to save.
               e.Cancel = True
            End If
         End If
      End If
   End Sub
End Class
