' Sets up the staff edit form. It binds numbered check boxes and text boxes into indexed arrays
' and wires their event handlers, and gives four grids one entry row each. It fills the
' department, 住民税納付先, Houkyu and staff-category combo boxes from database tables or in-memory
' lists. Database lists are read through a forward-only, read-only recordset that is closed in a
' Finally block, and drawing of each combo is paused while it is filled. InputClear also empties
' every combo box, so the list-filling methods must run again afterwards, and GetInputdata
' flattens every control's value into one string.
Partial Public Class FormMas_SyokuinEdit
    Inherits System.Windows.Forms.Form

    Private WithEvents ButtonPrint As System.Windows.Forms.Button

    ''' <summary>現在フォームに表示されている職員ID</summary>
    Public Property SyokuinID() As Integer = 341

    ''' <summary>
    ''' Reads and writes the _parentForm field directly, with no check or side effect on assignment.
    ''' </summary>
    Public Property CallForm As Form
        Get
            Return Me._parentForm
        End Get
        Set(ByVal value As Form)
            Me._parentForm = value
        End Set
    End Property

    Private Sub InitializeControlArray()
        Dim ctl As Control
        ' 資格 設定
        For i As Integer = 0 To Shikaku.Count
            ctl = ClassShare.FindControl(PanelShikaku, "CheckBoxShikaku_" & (i + 1).ToString)
            ' A missing control, or one of the wrong type, is skipped without error, and that
            ' slot's field is left unset.
            If Not ctl Is Nothing AndAlso TypeOf ctl Is CheckBox Then
                Shikaku(i).Check = CType(ctl, CheckBox)
                ' The zero-based index goes into Tag, so CheckBoxShikaku_3 gets Tag 2, and one
                ' handler shared by all the boxes can find the slot from its sender.
                Shikaku(i).Check.Tag = i
                AddHandler Shikaku(i).Check.CheckedChanged, AddressOf CheckBoxShikaku_CheckedChanged
            End If
            ctl = ClassShare.FindControl(PanelShikaku, "TextBoxShikakuSyutoku_" & (i + 1).ToString)
            If Not ctl Is Nothing AndAlso TypeOf ctl Is TextBox Then
                Shikaku(i).Month = CType(ctl, TextBox)
                Shikaku(i).Month.Tag = i
                ' Every month box sends Enter, Leave and KeyPress to the same three handlers.
                ' These handlers are never removed here, so running this method a second time
                ' would attach each of them twice.
                AddHandler Shikaku(i).Month.Enter, AddressOf TextBoxShikakuSyutoku_Enter
                AddHandler Shikaku(i).Month.Leave, AddressOf TextBoxShikakuSyutoku_Leave
                AddHandler Shikaku(i).Month.KeyPress, AddressOf TextBoxShikakuSyutoku_KeyPress
            End If
        Next i

        '報給／次月訂正
        For i As Integer = 0 To Houkyu.Count
            ' Binds the same way inside PanelSyoguKaizen, but the text box itself is stored in the
            ' Houkyu slot.
            ctl = ClassShare.FindControl(PanelSyoguKaizen, "TextBoxHoukyu_" & (i + 1).ToString)
            If Not ctl Is Nothing AndAlso TypeOf ctl Is TextBox Then
                Houkyu(i) = CType(ctl, TextBox)
                Houkyu(i).Tag = i
                AddHandler Houkyu(i).Enter, AddressOf TextBoxHoukyu_Enter
                AddHandler Houkyu(i).Leave, AddressOf TextBoxHoukyu_Leave
                AddHandler Houkyu(i).KeyPress, AddressOf TextBoxHoukyu_KeyPress
            End If
        Next i
    End Sub

    Private Sub InitializeGrid()
        ' Each of the four grids gets one empty row for entry, right-aligned cells and the shared
        ' focus colour for selection.
        gridJoukin_1.Rows.Add()
        Me.gridJoukin_1.DefaultCellStyle.SelectionBackColor = ModuleControlColor.FocusColor
        Me.gridJoukin_1.DefaultCellStyle.SelectionForeColor = SystemColors.ControlText
        Me.gridJoukin_1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Clearing CurrentCell after the row is added removes the default first-cell selection, so
        ' no cell shows the focus colour until the user picks one.
        Me.gridJoukin_1.CurrentCell = Nothing

        gridJoukin_2.Rows.Add()
        Me.gridJoukin_2.DefaultCellStyle.SelectionBackColor = ModuleControlColor.FocusColor
        Me.gridJoukin_2.DefaultCellStyle.SelectionForeColor = SystemColors.ControlText
        Me.gridJoukin_2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.gridJoukin_2.CurrentCell = Nothing


        Me.gridHijoukin_1.Rows.Add()
        Me.gridHijoukin_1.DefaultCellStyle.SelectionBackColor = ModuleControlColor.FocusColor
        Me.gridHijoukin_1.DefaultCellStyle.SelectionForeColor = SystemColors.ControlText
        Me.gridHijoukin_1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.gridHijoukin_1.CurrentCell = Nothing

        Me.gridHijoukin_2.Rows.Add()
        Me.gridHijoukin_2.DefaultCellStyle.SelectionBackColor = ModuleControlColor.FocusColor
        Me.gridHijoukin_2.DefaultCellStyle.SelectionForeColor = SystemColors.ControlText
        Me.gridHijoukin_2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.gridHijoukin_2.CurrentCell = Nothing

    End Sub

    Private Sub SetComboBoxBusyo()
        ' Drawing is switched off with 0 and back on with 1 in the outer Finally, so the combo is
        ' redrawn even when the query or a conversion throws.
        ModuleMessages.SetRedraw(Me.ComboBoxBusyo.Handle, 0)
        Try
            Me.ComboBoxBusyo.Items.Clear()
            Dim rs As ADODB.Recordset
            Dim Sql As New System.Text.StringBuilder
            Sql.AppendLine("SELECT")
            Sql.AppendLine("  *")
            Sql.AppendLine("FROM")
            Sql.AppendLine("  M_部署")
            Sql.AppendLine("WHERE")
            ' Leaves out rows whose department name is empty or whose 未使用 is not 0. Ordering by
            ' 部署ID fixes the list order.
            Sql.AppendLine("  部署名 <> ''")
            Sql.AppendLine("  AND 未使用 = 0")
            Sql.AppendLine("ORDER BY")
            Sql.AppendLine("  部署ID")
            rs = New ADODB.Recordset
            rs.Open(Sql.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            Try
                Do Until rs.EOF
                    ' Each item shows 部署名 and holds 部署ID as an integer. CInt throws on a null or
                    ' non-numeric ID, which ends the loop, but the recordset is still closed.
                    Me.ComboBoxBusyo.Items.Add(New AldaZo.ModuleComboListBox.ComboItem(rs("部署名").Value.ToString, CInt(rs("部署ID").Value), ""))
                    rs.MoveNext()
                Loop
            Finally
                rs.Close()
            End Try
            ' The drop-down height follows the item count, capped at 100: 7 rows show 7 items and
            ' 150 rows show 100. With no rows, the earlier setting stays as it was.
            If Me.ComboBoxBusyo.Items.Count > 0 Then
                Me.ComboBoxBusyo.MaxDropDownItems = Math.Min(Me.ComboBoxBusyo.Items.Count, 100)
            End If
        Finally
            ModuleMessages.SetRedraw(Me.ComboBoxBusyo.Handle, 1)
            Me.ComboBoxBusyo.Refresh()
        End Try
    End Sub

    Private Sub SetComboBoxJuminzeiNoufu()
        ModuleMessages.SetRedraw(Me.ComboBoxJuminZeiNoufu.Handle, 0)
        Try
            Me.ComboBoxJuminZeiNoufu.Items.Clear()
            Dim rs As ADODB.Recordset
            Dim Sql As New System.Text.StringBuilder
            Sql.AppendLine("SELECT")
            Sql.AppendLine("  自治体コード,")
            Sql.AppendLine("  市区町村名")
            Sql.AppendLine("FROM")
            Sql.AppendLine("  M_住民税納付先")
            Sql.AppendLine("ORDER BY")
            Sql.AppendLine("  自治体コード")
            rs = New ADODB.Recordset
            rs.Open(Sql.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            Try
                Do Until rs.EOF
                    ' Items show 市区町村名 and hold 自治体コード as an integer, so every code must convert
                    ' to a number.
                    Me.ComboBoxJuminZeiNoufu.Items.Add(New AldaZo.ModuleComboListBox.ComboItem(rs("市区町村名").Value.ToString, CInt(rs("自治体コード").Value), ""))
                    rs.MoveNext()
                Loop
            Finally
                rs.Close()
            End Try
            If Me.ComboBoxJuminZeiNoufu.Items.Count > 0 Then
                Me.ComboBoxJuminZeiNoufu.MaxDropDownItems = Math.Min(Me.ComboBoxJuminZeiNoufu.Items.Count, 100)
            End If
        Finally
            ModuleMessages.SetRedraw(Me.ComboBoxJuminZeiNoufu.Handle, 1)
            Me.ComboBoxJuminZeiNoufu.Refresh()
        End Try
    End Sub

    Private Sub SetComboBoxHoukyu()
        ' Fills from the in-memory ClassKyuyoToukyu.HoukyuArray in array order, with no query and
        ' no pause in drawing.
        Dim sk As ClassKyuyoToukyu.stHoukyu
        Me.ComboBoxHoukyu.Items.Clear()

        For i As Integer = 0 To ClassKyuyoToukyu.HoukyuArray.Count - 1
            sk = ClassKyuyoToukyu.HoukyuArray(i)
            Me.ComboBoxHoukyu.Items.Add(New AldaZo.ModuleComboListBox.ComboItem(sk.Name, sk.Code, ""))
        Next
    End Sub

    Private Sub SetComboBoxSyokuinKubun()
        ModuleMessages.SetRedraw(Me.ComboBoxSyokuinKubun.Handle, 0)
        Try
            Me.ComboBoxSyokuinKubun.Items.Clear()
            ' Each entry's Name becomes the item text and its Kubun the value, in the order the
            ' collection enumerates them.
            For Each sk As ModuleSyokuinKubun.stSyokuinKubun In ModuleSyokuinKubun.SyokuinKubun
                Me.ComboBoxSyokuinKubun.Items.Add(New AldaZo.ModuleComboListBox.ComboItem(sk.Name, sk.Kubun, ""))
            Next sk
        Finally
            ModuleMessages.SetRedraw(Me.ComboBoxSyokuinKubun.Handle, 1)
            Me.ComboBoxSyokuinKubun.Refresh()
        End Try
    End Sub

    Private Sub InputClear()
        ' Visits each control that GetAllControls returns. Controls of other types, grids
        ' included, keep their values.
        Dim ctlArray As Control() = ClassShare.GetAllControls(Me)
        Dim ctl As Control

        For Each ctl In ctlArray
            If TypeOf ctl Is TextBox Then
                CType(ctl, TextBox).Clear()
            ElseIf TypeOf ctl Is CheckBox Then
                CType(ctl, CheckBox).Checked = False
            ElseIf TypeOf ctl Is ComboBox Then
                ' This removes the combo's items, not just its selection, so SetComboBoxBusyo,
                ' SetComboBoxJuminzeiNoufu, SetComboBoxHoukyu and SetComboBoxSyokuinKubun must run
                ' again before a choice can be made.
                CType(ctl, ComboBox).Items.Clear()
            End If
        Next ctl
    End Sub

    ''' <summary>
    ''' Joins all input values in the order GetAllControls returns the controls, with no separators.
    ''' Text boxes holding "12" and "3" give the same result as "1" and "23".
    ''' </summary>
    Private Function GetInputdata() As String
        Dim strResult As String = ""
        Dim ctlArray As Control() = ClassShare.GetAllControls(Me)
        Dim ctl As Control

        For Each ctl In ctlArray
            If TypeOf ctl Is TextBox Then
                strResult += CType(ctl, TextBox).Text
            ElseIf TypeOf ctl Is CheckBox Then
                ' A check box adds one fixed word for each state rather than any text of its own.
                If Not CType(ctl, CheckBox).Checked Then
                    strResult += "Flase"
                Else
                    strResult += "True"
                End If
            ElseIf TypeOf ctl Is ComboBox Then
                strResult += CType(ctl, ComboBox).Text
            ElseIf TypeOf ctl Is DataGridView Then
                Dim dgv As DataGridView = CType(ctl, DataGridView)
                ' Grid cells are appended row by row and left to right. A cell whose value is
                ' Nothing adds nothing, so it cannot be told apart from an absent cell.
                If dgv.Rows.Count > 0 Then

                    Dim row As DataGridViewRow
                    For Each row In dgv.Rows
                        Dim cell As DataGridViewCell
                        For Each cell In row.Cells
                            If cell.Value IsNot Nothing Then strResult += cell.Value.ToString
                        Next cell
                    Next row

                End If

            End If
        Next ctl

        Return strResult
    End Function

End Class
