' Lets the user link each item of four lists (salary, bonus, 算定基礎 and 月額変更) to salary-slip items
' read from 給与明細テーブル and 賞与明細テーブル, and stores those links in M_明細項目設定. On load, SetGridKyuyoItem()
' reads the slip items into four ArrayLists. SetGridCoopItem then fills the four left-hand grids
' and restores the saved links. Moving the current cell in a left-hand grid rebuilds the matching
' right-hand grid from those ArrayLists, chosen by the thousands group of the row's item ID.
' Double-clicking a right-hand name copies it into the current left-hand row, and OK saves all
' four grids in one transaction.
Imports ADODB

Public Class FormMas_Items

    ''' <summary>
    ''' Columns of the right-hand grids (gridKyuyoItem, gridSyoyoItem, gridSanteiKisoItem,
    ''' gridGetugakuHenkouItem). Index 0 holds the slip item ID and index 1 its printed name. Index
    ''' 1 is the only column the double-click handlers react to.
    ''' </summary>
    Private Enum enumGridKyuyoItem
        itemNo
        itemName
    End Enum
    ''' <summary>
    ''' Columns of the four left-hand grids: 0 is the item ID, 1 its name, 2 the linked slip item
    ''' ID, 3 the linked slip item name and 4 the clear button. The SelectionChanged handlers use
    ''' the literals 3 and 4, so these positions must stay in step with those handlers and with the
    ''' designer's column order.
    ''' </summary>
    Private Enum enumGridCoopItem
        coopItemNo
        coopItemName
        KyuyoItemNo
        KyuyoItemName
        Clear
    End Enum
    Private Enum enumSaveMode
        AddMode = 0
        EditMode = 1
        DeleteMode = 2
    End Enum

    ''' <summary>
    ''' SetGridCoopItem uses only ItemNo of this structure, to hold the ID read from each saved
    ''' record before looking up its row.
    ''' </summary>
    Private Structure stKyuyo
        Public ItemNo As Integer
        Public ItemName As String
    End Structure
    Private KintaiItem As New ArrayList
    ''' <summary>
    ''' Each element is a boxed ModuleItem.stKyuyoItem filled by SetGridKyuyoItem().
    ''' KyuyoInComeMeisai gets IDs in the first half of the salary range and KyuyoExpendMeisai the
    ''' second half. They are cast back when the right-hand grids are built.
    ''' </summary>
    Private KyuyoInComeMeisai As New ArrayList
    Private KyuyoExpendMeisai As New ArrayList
    ''' <summary>
    ''' Same split for bonus slip items, using a fixed range of 1 to 40 in place of the salary
    ''' range.
    ''' </summary>
    Private SyoyoInComeMeisai As New ArrayList
    Private SyoyoExpendMeisai As New ArrayList
    ''' <summary>
    ''' Starts at -1. Each SetGrid...Item(value) method compares its argument with this and skips
    ''' clearing and rebuilding its grid when they are equal.
    ''' </summary>
    Private ViewGridItem As Integer = -1
    ''' <summary>
    ''' Thousands group (ID \ 1000) of the left-hand row whose list was last built on the right. One
    ''' value serves all four tabs, and it is -1 until the first selection.
    ''' </summary>
    Private ViewKyuyoMeisayType As Integer = -1
    ''' <summary>
    ''' Set by every link or clear edit and reset only after a successful save. FormClosing reads it
    ''' to decide whether to warn about unsaved changes.
    ''' </summary>
    Private IsModified As Boolean = False
 
    Private Sub FormMas_Items_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.Cursor = Cursors.WaitCursor

        ' The Try has only a Finally, so an exception from any fill step still leaves Load, but
        ' the wait cursor is reset first.
        Try
            TAB()

            ' Greys the read-only columns of the four left-hand grids before any rows are added,
            ' so new rows pick up the column style.
            Me.SetGridColumns(gridAldaZoItem)
            Me.SetGridColumns(gridCoopSyoyoItem)
            Me.SetGridColumns(gridCoopSanteiKisoItem)
            Me.SetGridColumns(gridCoopGetugakuHenkouItem)
            ' SetGridKyuyoItem() must run before SetGridCoopItem. Setting the first current cell
            ' there raises SelectionChanged, which builds the right-hand grid from the ArrayLists
            ' filled here. In the other order the grid would be built from empty lists and, with
            ' ViewKyuyoMeisayType already recorded, not rebuilt until the group changed.
            Me.SetGridKyuyoItem()
            Me.SetGridCoopItem()
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub buttonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonClose.Click
        Me.Close()
    End Sub

    Private Sub buttonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOk.Click
        ' Closing waits for a successful save. On failure SaveCoopItem has already shown its
        ' error, and the form stays open with the edits intact. On success IsModified is False, so
        ' FormClosing lets the close through without asking.
        If Me.SaveCoopItem() Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Sets the back colour of each read-only column of the given grid to CellDisableColor, so
    ''' users can see which cells cannot be typed into. Editable columns keep the colour set in the
    ''' designer.
    ''' </summary>
    Private Sub SetGridColumns(ByVal grid As DataGridView)
        '読み取り専用列はバックカラーをグレーにする
        For col_no As Integer = 0 To grid.Columns.Count - 1
            If grid.Columns(col_no).ReadOnly = True Then
                grid.Columns(col_no).DefaultCellStyle.BackColor = CellDisableColor
            End If
        Next

    End Sub
    ''' <summary>
    ''' Rewrites M_明細項目設定 from the four left-hand grids and returns True on success. It deletes
    ''' every row, then inserts one row per linked pair, all in a single transaction on
    ''' ClassDatabase.DB. A failure partway through rolls back to the previous contents instead of
    ''' leaving a half-written table. On failure it shows the error and returns False.
    ''' </summary>
    Private Function SaveCoopItem() As Boolean

        Me.Cursor = Cursors.WaitCursor
        ' BeginTrans is outside the Try, so if it throws, no rollback is attempted and the
        ' exception leaves the method with the wait cursor still set.
        ClassDatabase.DB.BeginTrans()

        Try
            Dim sb As New System.Text.StringBuilder
            Dim adoCommand As Command

            '
            ' 明細項目テーブル
            '
            sb = New System.Text.StringBuilder()
            ' The DELETE has no WHERE clause. It clears all four item kinds at once, which is why
            ' all four grids are written back within the same call.
            sb.AppendLine("DELETE")
            sb.AppendLine("FROM")
            sb.AppendLine("  M_明細項目設定")
            adoCommand = New CommandClass()
            adoCommand.ActiveConnection = ClassDatabase.DB
            adoCommand.CommandText = sb.ToString()
            adoCommand.Execute()

            '
            ' 給与項目
            sb = New System.Text.StringBuilder()
            ' The command object from the DELETE is reused. Its text is switched to this
            ' parameterised INSERT, and it runs once per linked pair, with the parameter values
            ' set by name before each Execute.
            sb.AppendLine("INSERT INTO M_明細項目設定 (")
            sb.AppendLine("  明細項目種類,")
            sb.AppendLine("  項目ID,")
            sb.AppendLine("  項目名,")
            sb.AppendLine("  給与明細ID,")
            sb.AppendLine("  給与明細項目名")
            sb.AppendLine(") VALUES (")
            sb.AppendLine("  @明細項目種類,")
            sb.AppendLine("  @項目ID,")
            sb.AppendLine("  @項目名,")
            sb.AppendLine("  @給与明細ID,")
            sb.AppendLine("  @給与明細項目名")
            sb.AppendLine(")")
            adoCommand.Prepared = True
            adoCommand.CommandText = sb.ToString()
            adoCommand.CreateParameter("@明細項目種類", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput)
            adoCommand.CreateParameter("@項目ID", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput)
            adoCommand.CreateParameter("@項目名", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput)
            adoCommand.CreateParameter("@給与明細ID", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput)
            adoCommand.CreateParameter("@給与明細項目名", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput)

            Dim row As DataGridViewRow
            Dim ItemString() As String
            Dim CoorItemString() As String

            ' The kind value is set once per grid block and stays fixed while that grid's rows are
            ' inserted. The next block overwrites it.
            adoCommand.Parameters("@明細項目種類").Value = ClassApplication.enumMeisaiItemType.KYUYO

            ' Rows whose linked ID cell is empty, cleared to "" or never set fail IsNumeric and
            ' are skipped. An unlinked item therefore has no row in the table after the save.
            For Each row In Me.gridAldaZoItem.Rows
                If IsNumeric(row.Cells(enumGridCoopItem.KyuyoItemNo).Value) Then
                    adoCommand.Parameters("@項目ID").Value = row.Cells(enumGridCoopItem.coopItemNo).Value
                    adoCommand.Parameters("@項目名").Value = row.Cells(enumGridCoopItem.coopItemName).Value
                    ' The linked ID and name cells are split on carriage return and paired by
                    ' position. For example, an ID cell splitting into three parts with a name
                    ' cell splitting into two gives two inserts; the bound check below drops the
                    ' third ID.
                    CoorItemString = row.Cells(enumGridCoopItem.KyuyoItemNo).Value.ToString().Split(New Char() {Chr(13)})
                    ItemString = row.Cells(enumGridCoopItem.KyuyoItemName).Value.ToString().Split(New Char() {Chr(13)})
                    For i As Integer = 0 To CoorItemString.Count - 1
                        If i < ItemString.Count Then
                            adoCommand.Parameters("@給与明細ID").Value = CoorItemString(i)
                            adoCommand.Parameters("@給与明細項目名").Value = ItemString(i)
                            adoCommand.Execute()
                        End If
                    Next i

                End If
            Next row

            ' Bonus block. It matches the salary block but reads gridCoopSyoyoItem and stores the
            ' SYOYO kind.
            adoCommand.Parameters("@明細項目種類").Value = ClassApplication.enumMeisaiItemType.SYOYO
            For Each row In Me.gridCoopSyoyoItem.Rows
                If IsNumeric(row.Cells(enumGridCoopItem.KyuyoItemNo).Value) Then
                    adoCommand.Parameters("@項目ID").Value = row.Cells(enumGridCoopItem.coopItemNo).Value
                    adoCommand.Parameters("@項目名").Value = row.Cells(enumGridCoopItem.coopItemName).Value
                    CoorItemString = row.Cells(enumGridCoopItem.KyuyoItemNo).Value.ToString().Split(New Char() {Chr(13)})
                    ItemString = row.Cells(enumGridCoopItem.KyuyoItemName).Value.ToString().Split(New Char() {Chr(13)})
                    For i As Integer = 0 To CoorItemString.Count - 1
                        If i < ItemString.Count Then
                            adoCommand.Parameters("@給与明細ID").Value = CoorItemString(i)
                            adoCommand.Parameters("@給与明細項目名").Value = ItemString(i)
                            adoCommand.Execute()
                        End If
                    Next i
                End If
            Next row


            ' 算定基礎 block, reading gridCoopSanteiKisoItem and storing the SANTEI_KISO kind.
            adoCommand.Parameters("@明細項目種類").Value = ClassApplication.enumMeisaiItemType.SANTEI_KISO
            For Each row In Me.gridCoopSanteiKisoItem.Rows
                If IsNumeric(row.Cells(enumGridCoopItem.KyuyoItemNo).Value) Then
                    adoCommand.Parameters("@項目ID").Value = row.Cells(enumGridCoopItem.coopItemNo).Value
                    adoCommand.Parameters("@項目名").Value = row.Cells(enumGridCoopItem.coopItemName).Value
                    CoorItemString = row.Cells(enumGridCoopItem.KyuyoItemNo).Value.ToString().Split(New Char() {Chr(13)})
                    ItemString = row.Cells(enumGridCoopItem.KyuyoItemName).Value.ToString().Split(New Char() {Chr(13)})
                    For i As Integer = 0 To CoorItemString.Count - 1
                        If i < ItemString.Count Then
                            adoCommand.Parameters("@給与明細ID").Value = CoorItemString(i)
                            adoCommand.Parameters("@給与明細項目名").Value = ItemString(i)
                            adoCommand.Execute()
                        End If
                    Next i

                End If
            Next row

            ' 月額変更 block, reading gridCoopGetugakuHenkouItem and storing the GETUGAKU_HENKOU kind.
            adoCommand.Parameters("@明細項目種類").Value = ClassApplication.enumMeisaiItemType.GETUGAKU_HENKOU
            For Each row In Me.gridCoopGetugakuHenkouItem.Rows
                If IsNumeric(row.Cells(enumGridCoopItem.KyuyoItemNo).Value) Then
                    adoCommand.Parameters("@項目ID").Value = row.Cells(enumGridCoopItem.coopItemNo).Value
                    adoCommand.Parameters("@項目名").Value = row.Cells(enumGridCoopItem.coopItemName).Value
                    CoorItemString = row.Cells(enumGridCoopItem.KyuyoItemNo).Value.ToString().Split(New Char() {Chr(13)})
                    ItemString = row.Cells(enumGridCoopItem.KyuyoItemName).Value.ToString().Split(New Char() {Chr(13)})
                    For i As Integer = 0 To CoorItemString.Count - 1
                        If i < ItemString.Count Then
                            adoCommand.Parameters("@給与明細ID").Value = CoorItemString(i)
                            adoCommand.Parameters("@給与明細項目名").Value = ItemString(i)
                            adoCommand.Execute()
                        End If
                    Next i

                End If
            Next row

            ' The commit comes only after all four grids are written. Clearing IsModified lets the
            ' Close in buttonOk_Click skip the unsaved-changes prompt.
            ClassDatabase.DB.CommitTrans()
            Me.IsModified = False
            Me.Cursor = Cursors.Default

            Return True
        Catch ex As Exception
            ' An exception from the DELETE or from any INSERT lands here. The rollback undoes the
            ' whole batch, the DELETE included, so the table keeps its earlier links.
            ClassDatabase.DB.RollbackTrans()
            Me.Cursor = Cursors.Default
            MessageBox.Show(Me, "登録に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Fills the four left-hand grids from their item lists, then overlays the links saved in
    ''' M_明細項目設定. For each grid it builds rows from a ModuleItem list, reads the records of that
    ''' grid's kind and writes each record onto the row with the matching ID. It then makes the
    ''' first row's link-name cell current so the right-hand list appears. Painting is suspended for
    ''' all four grids until the Finally.
    ''' </summary>
    Private Sub SetGridCoopItem()

        ' Redraw is turned off on all four grid handles before any change and back on in the
        ' Finally. The Finally also runs on the early Return and on a failed query, so painting
        ' resumes in those cases too.
        SetRedraw(Me.gridAldaZoItem.Handle, 0)
        SetRedraw(Me.gridCoopSyoyoItem.Handle, 0)
        SetRedraw(Me.gridCoopSanteiKisoItem.Handle, 0)
        SetRedraw(Me.gridCoopGetugakuHenkouItem.Handle, 0)

        Me.gridAldaZoItem.Rows.Clear()
        Me.gridCoopSyoyoItem.Rows.Clear()
        Me.gridCoopSanteiKisoItem.Rows.Clear()
        Me.gridGetugakuHenkouItem.Rows.Clear()
        Try
            Dim recordset As Recordset
            Dim sb As System.Text.StringBuilder
            Dim gridRow As DataGridViewRow
            Dim KyuyoCoopItem As ModuleItem.stKyuyoItem
            Dim SyoyoCoopItem As ModuleItem.stKyuyoItem
            Dim SanteiKisoCoopItem As ModuleItem.stKyuyoItem
            Dim GetugakuHenkouCoopItem As ModuleItem.stKyuyoItem
            Dim KyuyoData As stKyuyo
            Dim SyoyoData As stKyuyo
            Dim SanteiKisoData As stKyuyo
            Dim GetugakuHenkouData As stKyuyo

            Dim GridRowIndex As Integer

            ' The salary grid gets one row per entry of ModuleItem.KyuyoItemList, with only ID and
            ' name set. The link columns stay empty unless a saved record matches.
            For Each KyuyoCoopItem In ModuleItem.KyuyoItemList
                gridRow = New DataGridViewRow()

                gridRow.CreateCells(Me.gridAldaZoItem)
                gridRow.Cells(enumGridCoopItem.coopItemNo).Value = KyuyoCoopItem.ItemNo
                gridRow.Cells(enumGridCoopItem.coopItemName).Value = KyuyoCoopItem.ItemName
                Me.gridAldaZoItem.Rows.Add(gridRow)
            Next
            ' With the database closed the method returns here. The salary grid keeps its rows
            ' with no links, and the other three grids get no rows because they are built further
            ' down. The Finally still turns painting back on.
            If Not (ClassDatabase.DB.State = ObjectStateEnum.adStateOpen) Then
                Return
            End If

            sb = New System.Text.StringBuilder()
            sb.AppendLine("SELECT")
            sb.AppendLine("  *")
            sb.AppendLine("FROM")
            sb.AppendLine("  M_明細項目設定")
            sb.AppendLine("WHERE")
            ' Only records of the salary kind are read. The three later queries differ only in the
            ' kind value appended here.
            sb.AppendLine("  明細項目種類 = " & ClassApplication.enumMeisaiItemType.KYUYO)
            Debug.WriteLine(sb.ToString)
            recordset = New RecordsetClass
            recordset.Open(sb.ToString, ClassDatabase.DB)
            Try

                While (recordset.EOF = False)
                    ' DirectCast needs the field value to be a boxed Integer. Any other type, such
                    ' as a null field, throws. The exception then leaves the method after this
                    ' recordset is closed and painting is restored.
                    KyuyoData.ItemNo = DirectCast(recordset.Fields("項目ID").Value, Integer)
                    ' A saved record whose ID has no row in the grid gets -1 and is ignored. Its
                    ' link is not shown, and the next save's DELETE removes it.
                    GridRowIndex = Me.GetGridAldaZoRow(KyuyoData.ItemNo)
                    If GridRowIndex >= 0 Then
                        ' When several records share an ID, each one writes to the same row, so
                        ' the grid shows the last one read.
                        Me.gridAldaZoItem.Item(enumGridCoopItem.KyuyoItemNo, GridRowIndex).Value = DirectCast(recordset.Fields("給与明細ID").Value, Integer)
                        Me.gridAldaZoItem.Item(enumGridCoopItem.KyuyoItemName, GridRowIndex).Value = recordset.Fields("給与明細項目名").Value.ToString
                    End If
                    recordset.MoveNext()
                End While
            Finally
                recordset.Close()
            End Try
            ' カレントセルを設定
            If Me.gridAldaZoItem.Rows.Count > 0 Then
                ' Clearing first makes the next assignment a real change even if row 0's cell was
                ' already current, so SelectionChanged fires and builds the right-hand list for
                ' row 0. Column 3 passes the handler's column check, so the handler does not
                ' redirect.
                Me.gridAldaZoItem.CurrentCell = Nothing
                Me.gridAldaZoItem.CurrentCell = Me.gridAldaZoItem.Rows(0).Cells(enumGridCoopItem.KyuyoItemName)
            End If
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '賞与
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            For Each SyoyoCoopItem In ModuleItem.KyuyoItemList
                ' Bonus rows are built from ModuleItem.KyuyoItemList, the same list as the salary
                ' grid, so both grids show the same IDs and names.
                gridRow = New DataGridViewRow()

                gridRow.CreateCells(Me.gridCoopSyoyoItem)
                gridRow.Cells(enumGridCoopItem.coopItemNo).Value = SyoyoCoopItem.ItemNo
                gridRow.Cells(enumGridCoopItem.coopItemName).Value = SyoyoCoopItem.ItemName
                Me.gridCoopSyoyoItem.Rows.Add(gridRow)
            Next

            sb = New System.Text.StringBuilder()
            sb.AppendLine("SELECT")
            sb.AppendLine("  *")
            sb.AppendLine("FROM")
            sb.AppendLine("  M_明細項目設定")
            sb.AppendLine("WHERE")
            sb.AppendLine("  明細項目種類 = " & ClassApplication.enumMeisaiItemType.SYOYO)
            Debug.WriteLine(sb.ToString)
            recordset = New RecordsetClass
            recordset.Open(sb.ToString, ClassDatabase.DB)
            Try

                While (recordset.EOF = False)
                    SyoyoData.ItemNo = DirectCast(recordset.Fields("項目ID").Value, Integer)
                    ' GetGridCoopSyoyoRow, like the salary lookup, ignores whether the row is
                    ' already linked. A later record with the same ID overwrites an earlier one.
                    GridRowIndex = Me.GetGridCoopSyoyoRow(SyoyoData.ItemNo)
                    If GridRowIndex >= 0 Then
                        Me.gridCoopSyoyoItem.Item(enumGridCoopItem.KyuyoItemNo, GridRowIndex).Value = DirectCast(recordset.Fields("給与明細ID").Value, Integer)
                        Me.gridCoopSyoyoItem.Item(enumGridCoopItem.KyuyoItemName, GridRowIndex).Value = recordset.Fields("給与明細項目名").Value.ToString
                    End If
                    recordset.MoveNext()
                End While
            Finally
                recordset.Close()
            End Try
            ' カレントセルを設定
            If Me.gridCoopSyoyoItem.Rows.Count > 0 Then
                Me.gridCoopSyoyoItem.CurrentCell = Nothing
                Me.gridCoopSyoyoItem.CurrentCell = Me.gridCoopSyoyoItem.Rows(0).Cells(enumGridCoopItem.KyuyoItemName)
            End If

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '算定基礎
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            For Each SanteiKisoCoopItem In ModuleItem.SanteiKisoSanteiGaiList
                ' 算定基礎 rows are built from ModuleItem.SanteiKisoSanteiGaiList.
                gridRow = New DataGridViewRow()

                gridRow.CreateCells(Me.gridCoopSanteiKisoItem)
                gridRow.Cells(enumGridCoopItem.coopItemNo).Value = SanteiKisoCoopItem.ItemNo
                gridRow.Cells(enumGridCoopItem.coopItemName).Value = SanteiKisoCoopItem.ItemName
                Me.gridCoopSanteiKisoItem.Rows.Add(gridRow)
            Next

            sb = New System.Text.StringBuilder()
            sb.AppendLine("SELECT")
            sb.AppendLine("  *")
            sb.AppendLine("FROM")
            sb.AppendLine("  M_明細項目設定")
            sb.AppendLine("WHERE")
            sb.AppendLine("  明細項目種類 = " & ClassApplication.enumMeisaiItemType.SANTEI_KISO)
            Debug.WriteLine(sb.ToString)
            recordset = New RecordsetClass
            recordset.Open(sb.ToString, ClassDatabase.DB)
            Try

                While (recordset.EOF = False)
                    SanteiKisoData.ItemNo = DirectCast(recordset.Fields("項目ID").Value, Integer)
                    ' This lookup accepts only a row whose linked ID is not yet numeric. When two
                    ' records carry the same ID, the first one read fills the row and the second
                    ' gets -1 and is skipped, unless the list has a second row with that ID.
                    GridRowIndex = Me.GetGridCoopSanteiKisoRow(SanteiKisoData.ItemNo)
                    If GridRowIndex >= 0 Then
                        Me.gridCoopSanteiKisoItem.Item(enumGridCoopItem.KyuyoItemNo, GridRowIndex).Value = DirectCast(recordset.Fields("給与明細ID").Value, Integer)
                        Me.gridCoopSanteiKisoItem.Item(enumGridCoopItem.KyuyoItemName, GridRowIndex).Value = recordset.Fields("給与明細項目名").Value.ToString
                    End If
                    recordset.MoveNext()
                End While
            Finally
                recordset.Close()
            End Try
            ' カレントセルを設定
            If Me.gridCoopSanteiKisoItem.Rows.Count > 0 Then
                Me.gridCoopSanteiKisoItem.CurrentCell = Nothing
                Me.gridCoopSanteiKisoItem.CurrentCell = Me.gridCoopSanteiKisoItem.Rows(0).Cells(enumGridCoopItem.KyuyoItemName)
            End If

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '月額変更
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            For Each GetugakuHenkouCoopItem In ModuleItem.GetugakuHenkouItemList
                ' 月額変更 rows are built from ModuleItem.GetugakuHenkouItemList.
                gridRow = New DataGridViewRow()

                gridRow.CreateCells(Me.gridCoopGetugakuHenkouItem)
                gridRow.Cells(enumGridCoopItem.coopItemNo).Value = GetugakuHenkouCoopItem.ItemNo
                gridRow.Cells(enumGridCoopItem.coopItemName).Value = GetugakuHenkouCoopItem.ItemName
                Me.gridCoopGetugakuHenkouItem.Rows.Add(gridRow)
            Next

            sb = New System.Text.StringBuilder()
            sb.AppendLine("SELECT")
            sb.AppendLine("  *")
            sb.AppendLine("FROM")
            sb.AppendLine("  M_明細項目設定")
            sb.AppendLine("WHERE")
            sb.AppendLine("  明細項目種類 = " & ClassApplication.enumMeisaiItemType.GETUGAKU_HENKOU)
            Debug.WriteLine(sb.ToString)
            recordset = New RecordsetClass
            recordset.Open(sb.ToString, ClassDatabase.DB)
            Try

                While (recordset.EOF = False)
                    GetugakuHenkouData.ItemNo = DirectCast(recordset.Fields("項目ID").Value, Integer)
                    ' Uses the same first-record-wins lookup as the 算定基礎 grid.
                    GridRowIndex = Me.GetGridCoopGetugakuHenkouRow(GetugakuHenkouData.ItemNo)
                    If GridRowIndex >= 0 Then
                        Me.gridCoopGetugakuHenkouItem.Item(enumGridCoopItem.KyuyoItemNo, GridRowIndex).Value = DirectCast(recordset.Fields("給与明細ID").Value, Integer)
                        Me.gridCoopGetugakuHenkouItem.Item(enumGridCoopItem.KyuyoItemName, GridRowIndex).Value = recordset.Fields("給与明細項目名").Value.ToString
                    End If
                    recordset.MoveNext()
                End While
            Finally
                recordset.Close()
            End Try
            ' カレントセルを設定
            If Me.gridCoopGetugakuHenkouItem.Rows.Count > 0 Then
                Me.gridCoopGetugakuHenkouItem.CurrentCell = Nothing
                Me.gridCoopGetugakuHenkouItem.CurrentCell = Me.gridCoopGetugakuHenkouItem.Rows(0).Cells(enumGridCoopItem.KyuyoItemName)
            End If
        Finally
            ' Each grid has redraw turned back on and is then refreshed, so everything changed
            ' while painting was off is drawn in one pass.
            SetRedraw(Me.gridAldaZoItem.Handle, 1)
            Me.gridAldaZoItem.Refresh()
            SetRedraw(Me.gridCoopSyoyoItem.Handle, 1)
            Me.gridCoopSyoyoItem.Refresh()
            SetRedraw(Me.gridCoopSanteiKisoItem.Handle, 1)
            Me.gridCoopSanteiKisoItem.Refresh()
            SetRedraw(Me.gridCoopGetugakuHenkouItem.Handle, 1)
            Me.gridCoopGetugakuHenkouItem.Refresh()
        End Try
    End Sub
    ''' <summary>
    ''' Searches the salary grid in order and returns the index of the first row whose ID cell
    ''' equals item_id, or -1. The counter is advanced outside the Try, so it stays equal to the row
    ''' index even when a row's cell cannot be cast; such a row is passed over instead of ending the
    ''' search.
    ''' </summary>
    Private Function GetGridAldaZoRow(ByVal item_id As Integer) As Integer
        Dim gridRowIndex As Integer
        Dim retValue As Integer


        retValue = -1 'NOT FOUND
        'AldaZoItemの中でKyuyoItemNOと等しいレコードのインデックスを求める
        gridRowIndex = 0
        For Each row As DataGridViewRow In Me.gridAldaZoItem.Rows
            Try
                If item_id = DirectCast(row.Cells(enumGridCoopItem.coopItemNo).Value, Integer) Then
                    retValue = gridRowIndex
                    Exit For
                End If
            Catch

            End Try
            gridRowIndex += 1

        Next
        Return retValue
    End Function
    ''' <summary>
    ''' Same search over the bonus grid. Like the salary version, it ignores whether the row already
    ''' has a link.
    ''' </summary>
    Private Function GetGridCoopSyoyoRow(ByVal item_id As Integer) As Integer
        Dim gridRowIndex As Integer
        Dim retValue As Integer


        retValue = -1 'NOT FOUND
        'CoopSyoyoItemの中でKyuyoItemNOと等しいレコードのインデックスを求める
        gridRowIndex = 0
        For Each row As DataGridViewRow In Me.gridCoopSyoyoItem.Rows
            Try
                If item_id = DirectCast(row.Cells(enumGridCoopItem.coopItemNo).Value, Integer) Then
                    retValue = gridRowIndex
                    Exit For
                End If
            Catch

            End Try
            gridRowIndex += 1

        Next
        Return retValue
    End Function
    ''' <summary>
    ''' Same search over the 算定基礎 grid, but a row counts only while its linked ID cell is not
    ''' numeric (Nothing, empty or ""). Example: the list holds ID 6100 once and two records carry
    ''' 6100. The first fills the row; the second finds the row numeric and gets -1.
    ''' </summary>
    Private Function GetGridCoopSanteiKisoRow(ByVal item_id As Integer) As Integer
        Dim gridRowIndex As Integer
        Dim retValue As Integer


        retValue = -1 'NOT FOUND
        'CoopSanteiKisoItemの中でKyuyoItemNOと等しいレコードのインデックスを求める
        gridRowIndex = 0
        For Each row As DataGridViewRow In Me.gridCoopSanteiKisoItem.Rows
            Try
                If item_id = DirectCast(row.Cells(enumGridCoopItem.coopItemNo).Value, Integer) _
                  AndAlso (IsNumeric(row.Cells(enumGridCoopItem.KyuyoItemNo).Value) = False) Then
                    retValue = gridRowIndex
                    Exit For
                End If
            Catch

            End Try
            gridRowIndex += 1

        Next
        Return retValue
    End Function
    ''' <summary>
    ''' Same rule as GetGridCoopSanteiKisoRow, applied to the 月額変更 grid.
    ''' </summary>
    Private Function GetGridCoopGetugakuHenkouRow(ByVal item_id As Integer) As Integer
        Dim gridRowIndex As Integer
        Dim retValue As Integer


        retValue = -1 'NOT FOUND
        'CoopGetugakuHenkouの中でKyuyoItemNOと等しいレコードのインデックスを求める
        gridRowIndex = 0
        For Each row As DataGridViewRow In Me.gridCoopGetugakuHenkouItem.Rows
            Try
                If item_id = DirectCast(row.Cells(enumGridCoopItem.coopItemNo).Value, Integer) _
                  AndAlso (IsNumeric(row.Cells(enumGridCoopItem.KyuyoItemNo).Value) = False) Then
                    retValue = gridRowIndex
                    Exit For
                End If
            Catch

            End Try
            gridRowIndex += 1

        Next
        Return retValue
    End Function
    ''' <summary>
    ''' Reads the salary and bonus slip items from ClassDatabase.DB_KYUYO(0).KYUYO into the four
    ''' ArrayLists behind the right-hand grids. It also sets ModuleItem.MAX_MEISAI_ITEM, which lives
    ''' in the module and is visible to other code. If that connection is not open, the lists stay
    ''' empty and MAX_MEISAI_ITEM is left as it was.
    ''' </summary>
    Private Sub SetGridKyuyoItem()
        Dim KyuyoTable As Connection
        KyuyoTable = ClassDatabase.DB_KYUYO(0).KYUYO
        Debug.Print("FormMas_Items_Load")

        '結果
        Me.KyuyoInComeMeisai.Clear()
        Me.KyuyoExpendMeisai.Clear()
        Me.SyoyoInComeMeisai.Clear()
        Me.SyoyoExpendMeisai.Clear()
        If KyuyoTable.State = ObjectStateEnum.adStateOpen Then
            '給与項目数は給与と賞与の合計
            ModuleItem.MAX_MEISAI_ITEM = ModuleMeisai.GetMeisaiCount(KyuyoTable)
            ModuleItem.MAX_MEISAI_ITEM *= 2
            Dim recordset As Recordset

            Dim sb As New System.Text.StringBuilder()
            sb.AppendLine("SELECT")
            sb.AppendLine("  明細項目,")
            sb.AppendLine("  印刷明細項目名")
            sb.AppendLine("FROM")
            sb.AppendLine("  給与明細テーブル")
            ' Ordering by item ID keeps each list, and so each right-hand grid, in ascending ID
            ' order.
            sb.AppendLine("ORDER BY")
            sb.AppendLine("  明細項目")

            recordset = New RecordsetClass
            recordset.Open(sb.ToString, KyuyoTable)
            Try

                While (recordset.EOF = False)
                    ' An error on one record, such as a 明細項目 value that cannot convert to Integer,
                    ' is swallowed. That record is skipped and reading goes on with the next one.
                    Try
                        Dim Item As ModuleItem.stKyuyoItem

                        Item.ItemNo = CType(recordset.Fields("明細項目").Value, Integer)
                        Item.ItemName = recordset.Fields("印刷明細項目名").Value.ToString

                        ' Items with a blank printed name go into neither list, so they cannot be
                        ' linked.
                        If Item.ItemName <> "" Then
                            ' The "/" operator gives a Double. With the limit of 60 from the
                            ' example, the halfway point is 30, so ID 30 is income and ID 31 a
                            ' deduction. IDs below 1 or above the limit go into neither list.
                            If (Item.ItemNo >= 1 And Item.ItemNo <= ModuleItem.MAX_MEISAI_ITEM / 2) Then
                                Me.KyuyoInComeMeisai.Add(Item)
                            ElseIf (Item.ItemNo >= ModuleItem.MAX_MEISAI_ITEM / 2 + 1 And Item.ItemNo <= ModuleItem.MAX_MEISAI_ITEM) Then
                                Me.KyuyoExpendMeisai.Add(Item)
                            End If
                        End If
                    Catch
                    End Try
                    recordset.MoveNext()
                End While
            Finally
                recordset.Close()
            End Try
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '賞与
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            sb = New System.Text.StringBuilder()
            sb.AppendLine("SELECT")
            sb.AppendLine("  明細項目,")
            sb.AppendLine("  印刷明細項目名")
            sb.AppendLine("FROM")
            sb.AppendLine("  賞与明細テーブル")
            sb.AppendLine("ORDER BY")
            sb.AppendLine("  明細項目")

            recordset = New RecordsetClass
            recordset.Open(sb.ToString, KyuyoTable)
            Try
                ' The bonus split does not use MAX_MEISAI_ITEM. IDs 1 to 20 are income, 21 to 40
                ' are deductions, and IDs above 40 are left out.
                Dim SyoyoItemMax As Integer = 40
                While (recordset.EOF = False)
                    Try
                        Dim Item As ModuleItem.stKyuyoItem

                        Item.ItemNo = CType(recordset.Fields("明細項目").Value, Integer)
                        Item.ItemName = recordset.Fields("印刷明細項目名").Value.ToString

                        If Item.ItemName <> "" Then
                            If (Item.ItemNo >= 1 And Item.ItemNo <= SyoyoItemMax / 2) Then
                                Me.SyoyoInComeMeisai.Add(Item)
                            ElseIf (Item.ItemNo >= SyoyoItemMax / 2 + 1 And Item.ItemNo <= SyoyoItemMax) Then
                                Me.SyoyoExpendMeisai.Add(Item)
                            End If
                        End If
                    Catch
                    End Try
                    recordset.MoveNext()
                End While
            Finally
                recordset.Close()
            End Try
        End If

    End Sub


    ''' <summary>
    ''' Rebuilds gridSanteiKisoItem for a left-hand ID. Only IDs from 6000 to 6999 show a list, the
    ''' salary income items. Any other ID leaves the grid empty because it is cleared first.
    ''' Example: 6200 lists the income items, and 5200 shows nothing.
    ''' </summary>
    Private Sub SetGridSanteiKisoItem(ByVal value As Integer)
        If (value <> ViewGridItem) Then
            Me.gridSanteiKisoItem.Rows.Clear()
            Select Case value
                Case 6000 To 6999
                    '給与支給項目
                    SetRedraw(Me.gridSanteiKisoItem.Handle, 0)
                    Try
                        For Each KyuyoSanteiKisoItem In Me.KyuyoInComeMeisai
                            Dim KyuyoData As ModuleItem.stKyuyoItem
                            Dim gridRow As DataGridViewRow

                            KyuyoData = CType(KyuyoSanteiKisoItem, ModuleItem.stKyuyoItem)

                            gridRow = New DataGridViewRow()

                            gridRow.CreateCells(Me.gridSanteiKisoItem)
                            gridRow.Cells(enumGridKyuyoItem.itemNo).Value = KyuyoData.ItemNo
                            gridRow.Cells(enumGridKyuyoItem.itemName).Value = KyuyoData.ItemName
                            Me.gridSanteiKisoItem.Rows.Add(gridRow)
                        Next
                    Finally
                        SetRedraw(Me.gridSanteiKisoItem.Handle, 1)
                        Me.gridSanteiKisoItem.Refresh()
                    End Try


                Case Else
                    '何もしない

            End Select
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds gridGetugakuHenkouItem the same way. Only IDs from 5000 to 5999 list the salary
    ''' income items; any other ID leaves the cleared grid empty.
    ''' </summary>
    Private Sub SetGridGetugakuHenkouItem(ByVal value As Integer)
        If (value <> ViewGridItem) Then
            Me.gridGetugakuHenkouItem.Rows.Clear()
            Select Case value
                Case 5000 To 5999
                    '給与支給項目
                    SetRedraw(Me.gridGetugakuHenkouItem.Handle, 0)
                    Try
                        For Each KyuyoGetugakuHenkouItem In Me.KyuyoInComeMeisai
                            Dim KyuyoData As ModuleItem.stKyuyoItem
                            Dim gridRow As DataGridViewRow

                            KyuyoData = CType(KyuyoGetugakuHenkouItem, ModuleItem.stKyuyoItem)

                            gridRow = New DataGridViewRow()

                            gridRow.CreateCells(Me.gridGetugakuHenkouItem)
                            gridRow.Cells(enumGridKyuyoItem.itemNo).Value = KyuyoData.ItemNo
                            gridRow.Cells(enumGridKyuyoItem.itemName).Value = KyuyoData.ItemName
                            Me.gridGetugakuHenkouItem.Rows.Add(gridRow)
                        Next
                    Finally
                        SetRedraw(Me.gridGetugakuHenkouItem.Handle, 1)
                        Me.gridGetugakuHenkouItem.Refresh()
                    End Try


                Case Else
                    '何もしない

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Overloads the loader above by taking an Integer. It rebuilds gridKyuyoItem from the group of
    ''' the selected salary ID. 2000 to 2999 list salary income items and 3000 to 3999 list salary
    ''' deductions. 1000 to 1999, 4000 and any other value leave the cleared grid empty. Example:
    ''' 2400 gives the income list and 3100 the deduction list.
    ''' </summary>
    Private Sub SetGridKyuyoItem(ByVal value As Integer)
        If (value <> ViewGridItem) Then
            Me.gridKyuyoItem.Rows.Clear()
            Select Case value
                Case 1000 To 1999
                    '給与項目
                Case 2000 To 2999
                    '給与支給項目
                    SetRedraw(Me.gridKyuyoItem.Handle, 0)
                    Try
                        For Each KyuyoInComeItem In Me.KyuyoInComeMeisai
                            Dim KyuyoData As ModuleItem.stKyuyoItem
                            Dim gridRow As DataGridViewRow

                            KyuyoData = CType(KyuyoInComeItem, ModuleItem.stKyuyoItem)

                            gridRow = New DataGridViewRow()

                            gridRow.CreateCells(Me.gridKyuyoItem)
                            gridRow.Cells(enumGridKyuyoItem.itemNo).Value = KyuyoData.ItemNo
                            gridRow.Cells(enumGridKyuyoItem.itemName).Value = KyuyoData.ItemName
                            Me.gridKyuyoItem.Rows.Add(gridRow)
                        Next
                    Finally
                        SetRedraw(Me.gridKyuyoItem.Handle, 1)
                        Me.gridKyuyoItem.Refresh()
                    End Try


                Case 3000 To 3999
                    '給与控除項目

                    Dim RowIndex As Integer

                    ' Deduction rows are added empty and then filled by index. Each row ends up
                    ' with the same two cells as in the income branch.
                    For Each KyuyoExpend As ModuleItem.stKyuyoItem In Me.KyuyoExpendMeisai
                        RowIndex = Me.gridKyuyoItem.Rows.Add()
                        Me.gridKyuyoItem.Rows(RowIndex).Cells(enumGridKyuyoItem.itemNo).Value = KyuyoExpend.ItemNo
                        Me.gridKyuyoItem.Rows(RowIndex).Cells(enumGridKyuyoItem.itemName).Value = KyuyoExpend.ItemName
                    Next
                Case 4000
                    '勤怠項目
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Bonus version of the overload above, with the same ID groups. Income comes from
    ''' SyoyoInComeMeisai and deductions from SyoyoExpendMeisai, so 2500 lists bonus income items
    ''' and 3500 bonus deductions.
    ''' </summary>
    Private Sub SetGridSyoyoItem(ByVal value As Integer)
        If (value <> ViewGridItem) Then
            Me.gridSyoyoItem.Rows.Clear()
            Select Case value
                Case 1000 To 1999
                    '給与項目

                Case 2000 To 2999
                    '賞与支給項目
                    SetRedraw(Me.gridSyoyoItem.Handle, 0)
                    Try
                        For Each SyoyoInComeItem In Me.SyoyoInComeMeisai
                            Dim KyuyoData As ModuleItem.stKyuyoItem
                            Dim gridRow As DataGridViewRow

                            KyuyoData = CType(SyoyoInComeItem, ModuleItem.stKyuyoItem)

                            gridRow = New DataGridViewRow()

                            gridRow.CreateCells(Me.gridSyoyoItem)
                            gridRow.Cells(enumGridKyuyoItem.itemNo).Value = KyuyoData.ItemNo
                            gridRow.Cells(enumGridKyuyoItem.itemName).Value = KyuyoData.ItemName
                            Me.gridSyoyoItem.Rows.Add(gridRow)
                        Next
                    Finally
                        SetRedraw(Me.gridSyoyoItem.Handle, 1)
                        Me.gridSyoyoItem.Refresh()
                    End Try

                Case 3000 To 3999
                    '賞与控除項目
                    Dim RowIndex As Integer
                    For Each SyoyoExpend As ModuleItem.stKyuyoItem In Me.SyoyoExpendMeisai
                        RowIndex = Me.gridSyoyoItem.Rows.Add()
                        Me.gridSyoyoItem.Rows(RowIndex).Cells(enumGridKyuyoItem.itemNo).Value = SyoyoExpend.ItemNo
                        Me.gridSyoyoItem.Rows(RowIndex).Cells(enumGridKyuyoItem.itemName).Value = SyoyoExpend.ItemName
                    Next
                Case 4000
                    '勤怠項目
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Handles selection moves in the salary grid. A current cell outside columns 3 and 4 is moved
    ''' to column 3 of the same row. That assignment raises SelectionChanged again and the nested
    ''' call does the work, so the outer call just exits. The row's ID then picks the right-hand
    ''' list.
    ''' </summary>
    Private Sub gridCoopItem_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridAldaZoItem.SelectionChanged

        Dim grid As DataGridView = CType(sender, DataGridView)

        If grid.CurrentCell Is Nothing Then
            Exit Sub
        End If

        'カレントセルを明細項目列にする
        If grid.CurrentCell.ColumnIndex <> 3 And grid.CurrentCell.ColumnIndex <> 4 Then
            grid.CurrentCell = grid.Rows(grid.CurrentCell.RowIndex).Cells(3)
            Exit Sub
        End If

        Dim row As DataGridViewRow = grid.Rows(grid.CurrentCell.RowIndex)
        Try
            Me.Cursor = Cursors.WaitCursor
            ' DirectCast throws for an ID cell that is not a boxed Integer. The empty Catch
            ' swallows it, leaving the right-hand grid and ViewKyuyoMeisayType as they were.
            Dim value As Integer = DirectCast(row.Cells(enumGridCoopItem.coopItemNo).Value, Integer)
            ' Integer division gives the thousands group, so 2400, 2500 and 2600 all give
            ' 2. The right-hand list is rebuilt only when this group differs from the last
            ' one shown, and that group value is shared by all four tabs.
            If Me.ViewKyuyoMeisayType <> value \ 1000 Then
                '給与項目表示閲覧中の場合、表示項目の大別が変わった場合は表示をする
                SetGridKyuyoItem(value)
                Me.ViewKyuyoMeisayType = value \ 1000
            End If
        Catch
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Bonus-grid version of the salary handler. It keeps the cell in column 3 or 4 and rebuilds
    ''' gridSyoyoItem when the thousands group changes.
    ''' </summary>
    Private Sub gridCoopSyoyoItem_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridCoopSyoyoItem.SelectionChanged

        Dim grid As DataGridView = CType(sender, DataGridView)

        If grid.CurrentCell Is Nothing Then
            Exit Sub
        End If

        'カレントセルを明細項目列にする
        If grid.CurrentCell.ColumnIndex <> 3 And grid.CurrentCell.ColumnIndex <> 4 Then
            grid.CurrentCell = grid.Rows(grid.CurrentCell.RowIndex).Cells(3)
            Exit Sub
        End If

        Dim row As DataGridViewRow = grid.Rows(grid.CurrentCell.RowIndex)
        Try
            Me.Cursor = Cursors.WaitCursor
            ' A cast failure here is swallowed by the empty Catch below, just as in the salary
            ' handler.
            Dim value As Integer = DirectCast(row.Cells(enumGridCoopItem.coopItemNo).Value, Integer)
            ' Same grouping as on the salary tab: 2600 \ 1000 gives 2, so it counts as
            ' a different group from 3000 and rebuilds the list.
            If Me.ViewKyuyoMeisayType <> value \ 1000 Then
                '給与項目表示閲覧中の場合、表示項目の大別が変わった場合は表示をする
                SetGridSyoyoItem(value)
                Me.ViewKyuyoMeisayType = value \ 1000
            End If
        Catch
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' 月額変更 version. It calls SetGridGetugakuHenkouItem, which builds a list only for IDs from 5000
    ''' to 5999.
    ''' </summary>
    Private Sub gridGetugakuHenkou_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridCoopGetugakuHenkouItem.SelectionChanged

        Dim grid As DataGridView = CType(sender, DataGridView)

        If grid.CurrentCell Is Nothing Then
            Exit Sub
        End If

        'カレントセルを明細項目列にする
        If grid.CurrentCell.ColumnIndex <> 3 And grid.CurrentCell.ColumnIndex <> 4 Then
            grid.CurrentCell = grid.Rows(grid.CurrentCell.RowIndex).Cells(3)
            Exit Sub
        End If

        Dim row As DataGridViewRow = grid.Rows(grid.CurrentCell.RowIndex)
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim value As Integer = DirectCast(row.Cells(enumGridCoopItem.coopItemNo).Value, Integer)
            ' Same grouping as on the salary tab; the list is refilled only when the group
            ' changes.
            If Me.ViewKyuyoMeisayType <> value \ 1000 Then
                '給与項目表示閲覧中の場合、表示項目の大別が変わった場合は表示をする
                SetGridGetugakuHenkouItem(value)
                Me.ViewKyuyoMeisayType = value \ 1000
            End If
        Catch
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Draws the 1-based row number into the row header after each row paints. The index is
    ''' incremented, padded to two characters, right-aligned and vertically centred in the header
    ''' rectangle (column -1). It uses the grid's default cell font and the header text colour. Row
    ''' index 0 draws " 1" and index 11 draws "12".
    ''' </summary>
    Private Sub gridCoopItem_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles gridAldaZoItem.RowPostPaint

        Dim grid As DataGridView = CType(sender, DataGridView)
        Using strBrush As New SolidBrush(grid.RowHeadersDefaultCellStyle.ForeColor)
            Dim strFnt As New Font("ＭＳ　ゴシック", 9)
            Dim strFmt As New StringFormat
            strFmt.Alignment = StringAlignment.Far
            strFmt.LineAlignment = StringAlignment.Center

            Dim strRow As String = (e.RowIndex + 1).ToString().PadLeft(2)
            Dim strRect As RectangleF = grid.GetCellDisplayRectangle(-1, e.RowIndex, False)
            e.Graphics.DrawString(strRow.ToString, grid.DefaultCellStyle.Font, strBrush, strRect, strFmt)
        End Using

    End Sub
    ''' <summary>
    ''' Same row-number drawing for the bonus grid.
    ''' </summary>
    Private Sub gridCoopSyoyoItem_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles gridCoopSyoyoItem.RowPostPaint

        Dim grid As DataGridView = CType(sender, DataGridView)
        Using strBrush As New SolidBrush(grid.RowHeadersDefaultCellStyle.ForeColor)
            Dim strFnt As New Font("ＭＳ　ゴシック", 9)
            Dim strFmt As New StringFormat
            strFmt.Alignment = StringAlignment.Far
            strFmt.LineAlignment = StringAlignment.Center

            Dim strRow As String = (e.RowIndex + 1).ToString().PadLeft(2)
            Dim strRect As RectangleF = grid.GetCellDisplayRectangle(-1, e.RowIndex, False)
            e.Graphics.DrawString(strRow.ToString, grid.DefaultCellStyle.Font, strBrush, strRect, strFmt)
        End Using
    End Sub

    ''' <summary>
    ''' Same row-number drawing for the 月額変更 left-hand grid.
    ''' </summary>
    Private Sub gridGetugakuHenkou_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles gridCoopGetugakuHenkouItem.RowPostPaint

        Dim grid As DataGridView = CType(sender, DataGridView)
        Using strBrush As New SolidBrush(grid.RowHeadersDefaultCellStyle.ForeColor)
            Dim strFnt As New Font("ＭＳ　ゴシック", 9)
            Dim strFmt As New StringFormat
            strFmt.Alignment = StringAlignment.Far
            strFmt.LineAlignment = StringAlignment.Center

            Dim strRow As String = (e.RowIndex + 1).ToString().PadLeft(2)
            Dim strRect As RectangleF = grid.GetCellDisplayRectangle(-1, e.RowIndex, False)
            e.Graphics.DrawString(strRow.ToString, grid.DefaultCellStyle.Font, strBrush, strRect, strFmt)
        End Using

    End Sub
    ''' <summary>
    ''' Same row-number drawing for the salary slip-item grid on the right.
    ''' </summary>
    Private Sub gridKyuyoItem_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles gridKyuyoItem.RowPostPaint
        Dim grid As DataGridView = CType(sender, DataGridView)
        Using strBrush As New SolidBrush(grid.RowHeadersDefaultCellStyle.ForeColor)
            Dim strFnt As New Font("ＭＳ　ゴシック", 9)
            Dim strFmt As New StringFormat
            strFmt.Alignment = StringAlignment.Far
            strFmt.LineAlignment = StringAlignment.Center

            Dim strRow As String = (e.RowIndex + 1).ToString().PadLeft(2)
            Dim strRect As RectangleF = grid.GetCellDisplayRectangle(-1, e.RowIndex, False)
            e.Graphics.DrawString(strRow.ToString, grid.DefaultCellStyle.Font, strBrush, strRect, strFmt)
        End Using
    End Sub
    ''' <summary>
    ''' Same row-number drawing for the bonus slip-item grid on the right.
    ''' </summary>
    Private Sub gridSyoyoItem_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles gridSyoyoItem.RowPostPaint
        Dim grid As DataGridView = CType(sender, DataGridView)
        Using strBrush As New SolidBrush(grid.RowHeadersDefaultCellStyle.ForeColor)
            Dim strFnt As New Font("ＭＳ　ゴシック", 9)
            Dim strFmt As New StringFormat
            strFmt.Alignment = StringAlignment.Far
            strFmt.LineAlignment = StringAlignment.Center

            Dim strRow As String = (e.RowIndex + 1).ToString().PadLeft(2)
            Dim strRect As RectangleF = grid.GetCellDisplayRectangle(-1, e.RowIndex, False)
            e.Graphics.DrawString(strRow.ToString, grid.DefaultCellStyle.Font, strBrush, strRect, strFmt)
        End Using
    End Sub
    ''' <summary>
    ''' Same row-number drawing for the 月額変更 slip-item grid on the right.
    ''' </summary>
    Private Sub gridGetugakuHenkouItem_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles gridGetugakuHenkouItem.RowPostPaint
        Dim grid As DataGridView = CType(sender, DataGridView)
        Using strBrush As New SolidBrush(grid.RowHeadersDefaultCellStyle.ForeColor)
            Dim strFnt As New Font("ＭＳ　ゴシック", 9)
            Dim strFmt As New StringFormat
            strFmt.Alignment = StringAlignment.Far
            strFmt.LineAlignment = StringAlignment.Center

            Dim strRow As String = (e.RowIndex + 1).ToString().PadLeft(2)
            Dim strRect As RectangleF = grid.GetCellDisplayRectangle(-1, e.RowIndex, False)
            e.Graphics.DrawString(strRow.ToString, grid.DefaultCellStyle.Font, strBrush, strRect, strFmt)
        End Using

    End Sub
    ''' <summary>
    ''' Links the double-clicked slip item to the current row of the salary grid, reacting only to
    ''' the name column. If the item ID already appears among the row's linked IDs (split on
    ''' carriage return), nothing changes. Otherwise both link cells are overwritten, the current
    ''' cell moves down one row so repeated double clicks fill successive rows, and IsModified is
    ''' set.
    ''' </summary>
    Private Sub gridKyuyoItem_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridKyuyoItem.CellDoubleClick

        Dim grid As DataGridView = CType(sender, DataGridView)
        Dim isCoopItem As Boolean = True
        If e.ColumnIndex = enumGridKyuyoItem.itemName Then

            Dim KyuyoItemNo As Integer = CType(grid(enumGridKyuyoItem.itemNo, e.RowIndex).Value, Integer)

            '選択されているCoopItem行で重複していない場合は登録(コピー)
            Dim selectRow As DataGridViewRow
            selectRow = Me.gridAldaZoItem.CurrentRow

            ' A row that was never linked holds Nothing here and skips the duplicate check. A
            ' cleared row holds "", which splits into one non-numeric part that IsNumeric ignores.
            If selectRow.Cells(enumGridCoopItem.KyuyoItemNo).Value Is Nothing = False Then
                Dim selectCell = selectRow.Cells(enumGridCoopItem.KyuyoItemNo).Value.ToString()
                Dim selectString = selectCell.Split(New Char() {Chr(13)})
                For i As Integer = 0 To selectString.Count - 1
                    If IsNumeric(selectString(i)) Then
                        If KyuyoItemNo = CType(selectString(i), Integer) Then
                            isCoopItem = False
                            Exit For
                        End If
                    End If

                Next i
            End If
            If isCoopItem = True Then
                ' The new link replaces the existing one rather than being appended to it, so the
                ' row holds a single linked item after this.
                selectRow.Cells(enumGridCoopItem.KyuyoItemNo).Value = KyuyoItemNo
                selectRow.Cells(enumGridCoopItem.KyuyoItemName).Value = grid(enumGridKyuyoItem.itemName, e.RowIndex).Value
                If Me.gridAldaZoItem.CurrentCell Is Nothing = False Then
                    ' On the last row the current cell stays put. Moving it raises
                    ' SelectionChanged, which rebuilds the right-hand list if the next row's ID is
                    ' in another thousands group.
                    If Me.gridAldaZoItem.CurrentCell.RowIndex < Me.gridAldaZoItem.Rows.Count - 1 Then
                        Me.gridAldaZoItem.CurrentCell = Me.gridAldaZoItem.Rows(Me.gridAldaZoItem.CurrentCell.RowIndex + 1).Cells(enumGridCoopItem.KyuyoItemName)
                    End If
                End If
                IsModified = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Bonus version. It links the double-clicked item to the current row of gridCoopSyoyoItem and
    ''' follows the same duplicate, replace and move-down rules.
    ''' </summary>
    Private Sub gridSyoyoItem_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSyoyoItem.CellDoubleClick

        Dim grid As DataGridView = CType(sender, DataGridView)
        Dim isCoopItem As Boolean = True
        If e.ColumnIndex = enumGridKyuyoItem.itemName Then

            Dim KyuyoItemNo As Integer = CType(grid(enumGridKyuyoItem.itemNo, e.RowIndex).Value, Integer)

            '選択されているCoopItem行で重複していない場合は登録(コピー)
            Dim selectRow As DataGridViewRow
            selectRow = Me.gridCoopSyoyoItem.CurrentRow

            ' Nothing skips the duplicate check, and a cleared "" fails IsNumeric, as in the
            ' salary handler.
            If selectRow.Cells(enumGridCoopItem.KyuyoItemNo).Value Is Nothing = False Then

                Dim selectCell = selectRow.Cells(enumGridCoopItem.KyuyoItemNo).Value.ToString()
                Dim selectString = selectCell.Split(New Char() {Chr(13)})
                For i As Integer = 0 To selectString.Count - 1
                    If IsNumeric(selectString(i)) Then
                        If KyuyoItemNo = CType(selectString(i), Integer) Then
                            isCoopItem = False
                            Exit For
                        End If
                    End If

                Next i
            End If
            If isCoopItem = True Then
                selectRow.Cells(enumGridCoopItem.KyuyoItemNo).Value = KyuyoItemNo
                selectRow.Cells(enumGridCoopItem.KyuyoItemName).Value = grid(enumGridKyuyoItem.itemName, e.RowIndex).Value
                If Me.gridCoopSyoyoItem Is Nothing = False Then
                    If Me.gridCoopSyoyoItem.CurrentCell.RowIndex < Me.gridCoopSyoyoItem.Rows.Count - 1 Then
                        Me.gridCoopSyoyoItem.CurrentCell = Me.gridCoopSyoyoItem.Rows(Me.gridCoopSyoyoItem.CurrentCell.RowIndex + 1).Cells(enumGridCoopItem.KyuyoItemName)
                    End If
                End If
                IsModified = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' 月額変更 version. It links the double-clicked item to the current row of
    ''' gridCoopGetugakuHenkouItem with the same rules.
    ''' </summary>
    Private Sub gridGetugakuHenkouItem_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridGetugakuHenkouItem.CellDoubleClick

        Dim grid As DataGridView = CType(sender, DataGridView)
        Dim isCoopItem As Boolean = True
        If e.ColumnIndex = enumGridKyuyoItem.itemName Then

            Dim KyuyoItemNo As Integer = CType(grid(enumGridKyuyoItem.itemNo, e.RowIndex).Value, Integer)

            '選択されているCoopItem行で重複していない場合は登録(コピー)
            Dim selectRow As DataGridViewRow
            selectRow = Me.gridCoopGetugakuHenkouItem.CurrentRow

            If selectRow.Cells(enumGridCoopItem.KyuyoItemNo).Value Is Nothing = False Then

                Dim selectCell = selectRow.Cells(enumGridCoopItem.KyuyoItemNo).Value.ToString()
                Dim selectString = selectCell.Split(New Char() {Chr(13)})
                For i As Integer = 0 To selectString.Count - 1
                    If IsNumeric(selectString(i)) Then
                        If KyuyoItemNo = CType(selectString(i), Integer) Then
                            isCoopItem = False
                            Exit For
                        End If
                    End If

                Next i
            End If
            If isCoopItem = True Then
                selectRow.Cells(enumGridCoopItem.KyuyoItemNo).Value = KyuyoItemNo
                selectRow.Cells(enumGridCoopItem.KyuyoItemName).Value = grid(enumGridKyuyoItem.itemName, e.RowIndex).Value
                If Me.gridCoopGetugakuHenkouItem Is Nothing = False Then
                    If Me.gridCoopGetugakuHenkouItem.CurrentCell.RowIndex < Me.gridCoopGetugakuHenkouItem.Rows.Count - 1 Then
                        Me.gridCoopGetugakuHenkouItem.CurrentCell = Me.gridCoopGetugakuHenkouItem.Rows(Me.gridCoopGetugakuHenkouItem.CurrentCell.RowIndex + 1).Cells(enumGridCoopItem.KyuyoItemName)
                    End If
                End If
                IsModified = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' On a tab change, the right-hand list is rebuilt from the current row of that tab's left-hand
    ''' grid, whatever ViewKyuyoMeisayType holds, because the four tabs share that one value.
    ''' ViewKyuyoMeisayType itself is not updated here.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged


        Dim value As Integer
        ' Indexes 0 to 3 must follow the designer's tab order: salary, bonus, 算定基礎, 月額変更.
        Select Case Me.TabControl1.SelectedIndex
            Case 0  '俸給項目
                value = DirectCast(Me.gridAldaZoItem.CurrentRow.Cells(enumGridCoopItem.coopItemNo).Value, Integer)
                SetGridKyuyoItem(value)

            Case 1  '期末勤勉項目
                value = DirectCast(Me.gridCoopSyoyoItem.CurrentRow.Cells(enumGridCoopItem.coopItemNo).Value, Integer)
                SetGridSyoyoItem(value)

            Case 2  '算定基礎
                value = DirectCast(Me.gridCoopSanteiKisoItem.CurrentRow.Cells(enumGridCoopItem.coopItemNo).Value, Integer)
                SetGridSanteiKisoItem(value)
            Case 3  '月額変更項目
                value = DirectCast(Me.gridCoopGetugakuHenkouItem.CurrentRow.Cells(enumGridCoopItem.coopItemNo).Value, Integer)
                SetGridGetugakuHenkouItem(value)

        End Select
    End Sub

    ''' <summary>
    ''' Clicking the Clear button (column 4) sets both link cells to "", which SaveCoopItem skips
    ''' because "" fails IsNumeric. The current cell returns to the link-name column, and IsModified
    ''' is set so closing without saving asks first.
    ''' </summary>
    Private Sub gridAldaZoItem_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridAldaZoItem.CellContentClick
        Dim grid As DataGridView = CType(sender, DataGridView)
        If e.ColumnIndex = enumGridCoopItem.Clear Then
            'クリアボタン押下
            grid(enumGridCoopItem.KyuyoItemNo, e.RowIndex).Value = ""
            grid(enumGridCoopItem.KyuyoItemName, e.RowIndex).Value = ""
            '紐づけ項目欄にカレントセルを設定する
            grid.CurrentCell = grid.Rows(e.RowIndex).Cells(enumGridCoopItem.KyuyoItemName)
            Me.IsModified = True
        End If
    End Sub

    ''' <summary>
    ''' Clear-button handling for the bonus grid, with the same effect as on the salary grid.
    ''' </summary>
    Private Sub gridCoopSyoyoItem_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridCoopSyoyoItem.CellContentClick
        Dim grid As DataGridView = CType(sender, DataGridView)
        If e.ColumnIndex = enumGridCoopItem.Clear Then
            'クリアボタン押下
            grid(enumGridCoopItem.KyuyoItemNo, e.RowIndex).Value = ""
            grid(enumGridCoopItem.KyuyoItemName, e.RowIndex).Value = ""
            '紐づけ項目欄にカレントセルを設定する
            grid.CurrentCell = grid.Rows(e.RowIndex).Cells(enumGridCoopItem.KyuyoItemName)
            Me.IsModified = True
        End If
    End Sub

    ''' <summary>
    ''' Clear-button handling for the 月額変更 grid, with the same effect as on the salary grid.
    ''' </summary>
    Private Sub gridCoopGetugakuHenkouItem_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridCoopGetugakuHenkouItem.CellContentClick
        Dim grid As DataGridView = CType(sender, DataGridView)
        If e.ColumnIndex = enumGridCoopItem.Clear Then
            'クリアボタン押下
            grid(enumGridCoopItem.KyuyoItemNo, e.RowIndex).Value = ""
            grid(enumGridCoopItem.KyuyoItemName, e.RowIndex).Value = ""
            '紐づけ項目欄にカレントセルを設定する
            grid.CurrentCell = grid.Rows(e.RowIndex).Cells(enumGridCoopItem.KyuyoItemName)
            Me.IsModified = True
        End If
    End Sub

    ''' <summary>
    ''' Asks only while IsModified is set. Yes lets the form close and the edits are lost; No
    ''' cancels the close. After a successful save IsModified is False, so the Close from buttonOk
    ''' closes without asking. buttonClose asks only if edits remain.
    ''' </summary>
    Private Sub FormMas_Items_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If Me.IsModified = True Then
            Dim result As System.Windows.Forms.DialogResult = MessageBox.Show(Me, "設定内容は変更されています。内容は登録されませんがよろしいですか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If result = Windows.Forms.DialogResult.Yes Then
                Return
            End If

            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Clear-button handling for the 算定基礎 grid. Clearing also makes the row eligible again for
    ''' GetGridCoopSanteiKisoRow, which accepts only non-numeric link cells.
    ''' </summary>
    Private Sub gridCoopSanteiKisoItem_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridCoopSanteiKisoItem.CellContentClick

        Dim grid As DataGridView = CType(sender, DataGridView)
        If e.ColumnIndex = enumGridCoopItem.Clear Then
            'クリアボタン押下
            grid(enumGridCoopItem.KyuyoItemNo, e.RowIndex).Value = ""
            grid(enumGridCoopItem.KyuyoItemName, e.RowIndex).Value = ""
            '紐づけ項目欄にカレントセルを設定する
            grid.CurrentCell = grid.Rows(e.RowIndex).Cells(enumGridCoopItem.KyuyoItemName)
            Me.IsModified = True
        End If

    End Sub

    ''' <summary>
    ''' Same row-number drawing for the 算定基礎 left-hand grid.
    ''' </summary>
    Private Sub gridCoopSanteiKisoItem_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles gridCoopSanteiKisoItem.RowPostPaint

        Dim grid As DataGridView = CType(sender, DataGridView)
        Using strBrush As New SolidBrush(grid.RowHeadersDefaultCellStyle.ForeColor)
            Dim strFnt As New Font("ＭＳ　ゴシック", 9)
            Dim strFmt As New StringFormat
            strFmt.Alignment = StringAlignment.Far
            strFmt.LineAlignment = StringAlignment.Center

            Dim strRow As String = (e.RowIndex + 1).ToString().PadLeft(2)
            Dim strRect As RectangleF = grid.GetCellDisplayRectangle(-1, e.RowIndex, False)
            e.Graphics.DrawString(strRow.ToString, grid.DefaultCellStyle.Font, strBrush, strRect, strFmt)
        End Using
    End Sub

    ''' <summary>
    ''' 算定基礎 version of the selection handler. It calls SetGridSanteiKisoItem, which builds a list
    ''' only for IDs from 6000 to 6999.
    ''' </summary>
    Private Sub gridCoopSanteiKisoItem_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridCoopSanteiKisoItem.SelectionChanged

        Dim grid As DataGridView = CType(sender, DataGridView)

        If grid.CurrentCell Is Nothing Then
            Exit Sub
        End If

        'カレントセルを明細項目列にする
        If grid.CurrentCell.ColumnIndex <> 3 And grid.CurrentCell.ColumnIndex <> 4 Then
            grid.CurrentCell = grid.Rows(grid.CurrentCell.RowIndex).Cells(3)
            Exit Sub
        End If

        Dim row As DataGridViewRow = grid.Rows(grid.CurrentCell.RowIndex)
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim value As Integer = DirectCast(row.Cells(enumGridCoopItem.coopItemNo).Value, Integer)
            ' Same grouping as on the other tabs; the shared group value also decides
            ' whether this tab refreshes after another tab was used.
            If Me.ViewKyuyoMeisayType <> value \ 1000 Then
                '給与項目表示閲覧中の場合、表示項目の大別が変わった場合は表示をする
                SetGridSanteiKisoItem(value)
                Me.ViewKyuyoMeisayType = value \ 1000
            End If
        Catch
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' 算定基礎 version of the double-click link. It writes into the current row of
    ''' gridCoopSanteiKisoItem with the same duplicate check, replacement, move-down and IsModified
    ''' rules.
    ''' </summary>
    Private Sub gridSanteiKisoItem_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSanteiKisoItem.CellDoubleClick


        Dim grid As DataGridView = CType(sender, DataGridView)
        Dim isCoopItem As Boolean = True
        If e.ColumnIndex = enumGridKyuyoItem.itemName Then

            Dim KyuyoItemNo As Integer = CType(grid(enumGridKyuyoItem.itemNo, e.RowIndex).Value, Integer)

            '選択されているCoopItem行で重複していない場合は登録(コピー)
            Dim selectRow As DataGridViewRow
            selectRow = Me.gridCoopSanteiKisoItem.CurrentRow

            If selectRow.Cells(enumGridCoopItem.KyuyoItemNo).Value Is Nothing = False Then
                Dim selectCell = selectRow.Cells(enumGridCoopItem.KyuyoItemNo).Value.ToString()
                Dim selectString = selectCell.Split(New Char() {Chr(13)})
                For i As Integer = 0 To selectString.Count - 1
                    If IsNumeric(selectString(i)) Then
                        If KyuyoItemNo = CType(selectString(i), Integer) Then
                            isCoopItem = False
                            Exit For
                        End If
                    End If

                Next i
            End If
            If isCoopItem = True Then
                selectRow.Cells(enumGridCoopItem.KyuyoItemNo).Value = KyuyoItemNo
                selectRow.Cells(enumGridCoopItem.KyuyoItemName).Value = grid(enumGridKyuyoItem.itemName, e.RowIndex).Value
                If Me.gridCoopSanteiKisoItem Is Nothing = False Then
                    If Me.gridCoopSanteiKisoItem.CurrentCell.RowIndex < Me.gridCoopSanteiKisoItem.Rows.Count - 1 Then
                        Me.gridCoopSanteiKisoItem.CurrentCell = Me.gridCoopSanteiKisoItem.Rows(Me.gridCoopSanteiKisoItem.CurrentCell.RowIndex + 1).Cells(enumGridCoopItem.KyuyoItemName)
                    End If
                End If
                Me.IsModified = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same row-number drawing for the 算定基礎 slip-item grid on the right.
    ''' </summary>
    Private Sub gridSanteiKisoItem_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles gridSanteiKisoItem.RowPostPaint
        Dim grid As DataGridView = CType(sender, DataGridView)
        Using strBrush As New SolidBrush(grid.RowHeadersDefaultCellStyle.ForeColor)
            Dim strFnt As New Font("ＭＳ　ゴシック", 9)
            Dim strFmt As New StringFormat
            strFmt.Alignment = StringAlignment.Far
            strFmt.LineAlignment = StringAlignment.Center

            Dim strRow As String = (e.RowIndex + 1).ToString().PadLeft(2)
            Dim strRect As RectangleF = grid.GetCellDisplayRectangle(-1, e.RowIndex, False)
            e.Graphics.DrawString(strRow.ToString, grid.DefaultCellStyle.Font, strBrush, strRect, strFmt)
        End Using
    End Sub
End Class
