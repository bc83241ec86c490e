' Event handlers for the staff edit form. They color each input on Enter (FocusColor) and Leave
' (LostColor), filter keystrokes through checker functions where a return of 0 cancels the key,
' format the allowance grids and keep the houkyu combo box and its text box in step. InputData
' holds a snapshot of the inputs, and comparing it with GetInputdata() decides whether closing or
' printing should first offer to save through SaveSyokuinAll. Printing is handed to the parent
' FormMas_SyokuinList.
Imports CoopUtil.ModuleDateTime
Imports CoopUtil.ModuleComboListBox
Imports CoopUtil.ModuleControlColor
Imports CoopUtil.ModuleControlKey
Imports ClassShare
Imports ClassApplication
Imports ClassKyuyoToukyu
Imports ClassKyogi
Imports ClassGengou
Imports ClassShokumu
Imports ClassKyuyoSyouyo
Imports ClassHoukyu
Imports ClassY_Syokuin_Houkyu
Imports ClassD_Syokuin_Kei
Imports ClassJuminzei

Partial Public Class FormMas_SyokuinEdit
    Inherits System.Windows.Forms.Form


#Region "定数定義"
    ''' <summary>
    ''' Pairs a CheckBox with a TextBox holding a month value.
    ''' </summary>
    Private Structure stShikaku
        Dim Check As CheckBox
        Dim Month As TextBox
    End Structure

    ''' <summary>
    ''' Column indexes counted across both joukin grids joined end to end. gridJoukin_2 adds
    ''' gridJoukin_1.ColumnCount to its own index, so if gridJoukin_1 has 8 columns, gridJoukin_2
    ''' column 1 maps to 9 (June) and column 2 maps to 10 (December).
    ''' </summary>
    Enum enumColSyouyoMonths
        June = 9
        December = 10
    End Enum
#End Region

#Region "改定月"
    ''' <summary>
    ''' Normalises the month on exit. When InputMonthToInteger returns a value above 0, the text is
    ''' rewritten by ConvertWarekiMonth. For 0 or less the typed text stays as is. The background
    ''' color is restored either way.
    ''' </summary>
    Private Sub TextBoxKaiteiDate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxKaiteiMonth.Leave
        Dim txtBox As TextBox = CType(sender, TextBox)

        Dim intMonth As Integer = InputMonthToInteger(txtBox.Text)

        If intMonth > 0 Then
            txtBox.Text = ConvertWarekiMonth(intMonth)
        End If

        txtBox.BackColor = LostColor

    End Sub

    Private Sub TextBoxKaiteiDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxKaiteiMonth.KeyPress
        Dim txtBox As TextBox = CType(sender, TextBox)

        ' IsKeyDate judges the key against the box's current text; a 0 result sets Handled so the
        ' character never reaches the box.
        If IsKeyDate(txtBox, e.KeyChar) = 0 Then
            e.Handled = True
        End If

    End Sub
#End Region

#Region "有給付与・繰越"
    Private Sub TextBoxYukyuFuyo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxYukyuFuyo.Enter
        Dim txtBox As TextBox = CType(sender, TextBox)
        ' Puts the caret after the last character with nothing selected, so typing appends to the
        ' value instead of replacing a selection.
        txtBox.SelectionStart = txtBox.Text.Length
        txtBox.SelectionLength = 0
        txtBox.BackColor = FocusColor
    End Sub

    Private Sub TextBoxYukyuFuyo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxYukyuFuyo.Leave
        Dim txtBox As TextBox = CType(sender, TextBox)

        txtBox.BackColor = LostColor

    End Sub

    Private Sub TextBoxYukyuFuyo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxYukyuFuyo.KeyPress
        '小数点を許可
        If IsKeyNumericWithDecimal(e.KeyChar) = 0 Then
            ' Setting Handled drops the keystroke before the TextBox inserts it.
            e.Handled = True
        End If

    End Sub

    Private Sub TextBoxYukyuKurikosi_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxYukyuKurikosi.Enter
        Dim txtBox As TextBox = CType(sender, TextBox)
        ' Same caret-at-end behaviour as the grant field, so typed digits are added to the
        ' existing value.
        txtBox.SelectionStart = txtBox.Text.Length
        txtBox.SelectionLength = 0
        txtBox.BackColor = FocusColor
    End Sub

    Private Sub TextBoxYukyuKurikosi_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxYukyuKurikosi.Leave
        Dim txtBox As TextBox = CType(sender, TextBox)

        txtBox.BackColor = LostColor

    End Sub

    Private Sub TextBoxYukyuKurikosi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxYukyuKurikosi.KeyPress
        '小数点を許可
        If IsKeyNumericWithDecimal(e.KeyChar) = 0 Then
            ' Rejected keys are swallowed here, so only what IsKeyNumericWithDecimal accepts can
            ' be typed.
            e.Handled = True
        End If

    End Sub
#End Region

#Region "部課"
    Private Sub ComboBoxBusyo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxBusyo.Enter
        Dim cBox As ComboBox = CType(sender, ComboBox)
        ' ComboBox fields use the same focus coloring as the text boxes but have no caret
        ' handling.
        cBox.BackColor = FocusColor
    End Sub

    Private Sub ComboBoxBusyo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxBusyo.Leave
        Dim cBox As ComboBox = CType(sender, ComboBox)
        cBox.BackColor = LostColor
    End Sub
#End Region

#Region "常勤"
    Private Sub TextBoxJoukinKanzan_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxJoukinKanzan.Enter
        Dim txtBox As TextBox = CType(sender, TextBox)
        txtBox.SelectionStart = txtBox.Text.Length
        txtBox.SelectionLength = 0
        ' Highlights the field while it has focus; the Leave handler below puts back LostColor.
        txtBox.BackColor = FocusColor
    End Sub

    Private Sub TextBoxJoukinKanzan_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxJoukinKanzan.Leave
        Dim txtBox As TextBox = CType(sender, TextBox)

        txtBox.BackColor = LostColor

    End Sub

    Private Sub TextBoxJoukinKanzan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxJoukinKanzan.KeyPress
        '小数点を許可
        If IsKeyNumericWithDecimal(e.KeyChar) = 0 Then
            ' Same decimal-permitting filter as the paid-leave fields.
            e.Handled = True
        End If
    End Sub
#End Region

#Region "処理年度"
    Private Sub LabelSyoriNendo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles LabelSyoriNendo.Paint
        Dim l As Label = CType(sender, Label)
        Dim g As Graphics
        g = e.Graphics

        ' Draws a raised 3D frame over the label's client area on every repaint, after the label
        ' has drawn its own content.
        ControlPaint.DrawBorder3D(e.Graphics, l.ClientRectangle, Border3DStyle.Raised)

    End Sub
#End Region

#Region "備考"
    Private Sub TextBoxBiko_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxBiko.KeyPress
        Dim txtBox As TextBox = CType(sender, TextBox)

        ' Keystrokes are checked with IsMaxLength against the box and the typed key; a 0 result
        ' discards the key.
        If IsMaxLength(txtBox, e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBoxBiko_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxBiko.Enter
        Dim txtBox As TextBox = CType(sender, TextBox)
        ' Only colors are handled for this box; the caret is left where the click or tab put it.
        txtBox.BackColor = FocusColor
    End Sub

    Private Sub TextBoxBiko_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxBiko.Leave
        Dim txtBox As TextBox = CType(sender, TextBox)
        txtBox.BackColor = LostColor
    End Sub
#End Region

#Region "扶養親族等の数"
    Private Sub TextBoxFuyoDays_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxFuyoDays.Enter
        Dim txtBox As TextBox = CType(sender, TextBox)
        txtBox.SelectionStart = txtBox.Text.Length
        txtBox.SelectionLength = 0
        ' Caret goes to the end so new digits extend the current count.
        txtBox.BackColor = FocusColor
    End Sub

    Private Sub TextBoxFuyoDays_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxFuyoDays.Leave
        Dim txtBox As TextBox = CType(sender, TextBox)

        txtBox.BackColor = LostColor

    End Sub

    Private Sub TextBoxFuyoDays_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxFuyoDays.KeyPress
        '小数点を許可
        If IsKeyNumericWithDecimal(e.KeyChar) = 0 Then
            ' The decimal-permitting checker is used here as well, so fractional counts can be
            ' typed.
            e.Handled = True
        End If

    End Sub
#End Region

#Region "FormClosing"
    Private Sub FormMas_SyokuinEdit_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The strings are compared as a whole, so any changed field triggers the prompt. Because
        ' e.Cancel is never set, the form closes whichever button is chosen. The default button is
        ' No, so pressing Enter closes without saving.
        If InputData <> GetInputdata() Then
            If MessageBox.Show(Me, "データは変更されています。" & vbCrLf & "登録しますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) _
                            = Windows.Forms.DialogResult.Yes Then
                SaveSyokuinAll()
            End If
        End If

    End Sub
#End Region

#Region "常勤グリッド"

    Private Sub gridJoukin_1_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridJoukin_1.CellFormatting
        ' Right alignment is applied to every cell, including empty or non-numeric ones.
        e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The IsNumeric guard keeps the CType conversions below from running on blanks or text.
        If IsNumeric(e.Value) Then
            Select Case e.ColumnIndex
            Case enumColSyouyoMonths.June, _
                    enumColSyouyoMonths.December
                ' The bonus-month columns keep fractions. With "##0.##0", 2.5 shows as "2.500" and
                ' 0.1234 shows as "0.123".
                e.Value = CType(e.Value, Double).ToString("##0.##0")
            Case Else
                ' Other columns are converted to Integer and grouped. For example, 1234567 shows
                ' as "1,234,567", and a fractional value is rounded to a whole number first.
                e.Value = CType(e.Value, Integer).ToString("#,##0")
            End Select
        End If

    End Sub

    Private Sub gridJoukin_2_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridJoukin_2.CellFormatting

        e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        If IsNumeric(e.Value) Then
            ' Offsets the local column index by the first grid's column count, so the enum values
            ' match the combined numbering.
            Select Case e.ColumnIndex + gridJoukin_1.ColumnCount
            Case enumColSyouyoMonths.June, _
                    enumColSyouyoMonths.December
                e.Value = CType(e.Value, Double).ToString("##0.##0")
            Case Else
                e.Value = CType(e.Value, Integer).ToString("#,##0")
            End Select
        End If

    End Sub

#End Region

#Region "非常勤"

    Private Sub gridHijoukin_1_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridHijoukin_1.CellFormatting
        e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        If IsNumeric(e.Value) Then
            ' Both non-joukin grids format every numeric cell as a grouped integer; they have no
            ' fractional columns.
            e.Value = CType(e.Value, Integer).ToString("#,##0")
        End If

    End Sub

    Private Sub gridHijoukin_2_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridHijoukin_2.CellFormatting
        e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        If IsNumeric(e.Value) Then
            e.Value = CType(e.Value, Integer).ToString("#,##0")
        End If

    End Sub

    Private Sub gridHijoukin_1_EditingControlShowing(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) _
    Handles gridHijoukin_1.EditingControlShowing
        ' The DataGridView editing control is reused from cell to cell, so this event can fire
        ' many times for the same TextBox instance.
        Dim dgv As DataGridView = CType(sender, DataGridView)
        'テキストボックスのキー入力を制限する
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            Dim tb As DataGridViewTextBoxEditingControl = _
                CType(e.Control, DataGridViewTextBoxEditingControl)

            '何度も呼び出されることを防ぐため、いったんイベントハンドラを削除
            RemoveHandler tb.KeyPress, AddressOf DataGridViewCurrency_KeyPress
            'イベントハンドラを追加
            AddHandler tb.KeyPress, AddressOf DataGridViewCurrency_KeyPress
        End If
    End Sub

    Private Sub gridHijoukin_2_EditingControlShowing(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) _
    Handles gridHijoukin_2.EditingControlShowing
        ' Same wiring as the first grid; both grids attach DataGridViewCurrency_KeyPress to their
        ' editing control.
        Dim dgv As DataGridView = CType(sender, DataGridView)
        'テキストボックスのキー入力を制限する
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            Dim tb As DataGridViewTextBoxEditingControl = _
                CType(e.Control, DataGridViewTextBoxEditingControl)

            '何度も呼び出されることを防ぐため、いったんイベントハンドラを削除
            RemoveHandler tb.KeyPress, AddressOf DataGridViewCurrency_KeyPress
            'イベントハンドラを追加
            AddHandler tb.KeyPress, AddressOf DataGridViewCurrency_KeyPress
        End If
    End Sub

#End Region

#Region "俸給"

    Private Sub ComboBoxHoukyu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxHoukyu.SelectedIndexChanged
        Dim cBox As ComboBox = CType(sender, ComboBox)
        ' Takes the Data value of the selected ComboItem. Writing it into TextBoxHoukyu_1 fires
        ' that box's TextChanged handler, which searches the combo back for the same value.
        Dim intHoukyu As Integer = CType(cBox.Items(cBox.SelectedIndex), ComboItem).Data

        TextBoxHoukyu_1.Text = intHoukyu.ToString()
    End Sub

    Private Sub TextBoxHoukyu_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxHoukyu_1.KeyPress
        Dim txtBox As TextBox = CType(sender, TextBox)
        ' These houkyu boxes use IsKeyNumeric rather than the decimal-permitting checker used
        ' elsewhere on the form.
        If IsKeyNumeric(e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBoxHoukyu_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxHoukyu_2.KeyPress
        Dim txtBox As TextBox = CType(sender, TextBox)
        If IsKeyNumeric(e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBoxHoukyu_3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxHoukyu_3.KeyPress
        Dim txtBox As TextBox = CType(sender, TextBox)
        If IsKeyNumeric(e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBoxHoukyu_1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxHoukyu_1.Enter
        Dim txtBox As TextBox = CType(sender, TextBox)
        ' The same caret and color handling is repeated for each of the three houkyu boxes.
        txtBox.SelectionStart = txtBox.Text.Length
        txtBox.SelectionLength = 0
        txtBox.BackColor = FocusColor
    End Sub

    Private Sub TextBoxHoukyu_2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxHoukyu_2.Enter
        Dim txtBox As TextBox = CType(sender, TextBox)
        txtBox.SelectionStart = txtBox.Text.Length
        txtBox.SelectionLength = 0
        txtBox.BackColor = FocusColor
    End Sub

    Private Sub TextBoxHoukyu_3_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxHoukyu_3.Enter
        Dim txtBox As TextBox = CType(sender, TextBox)
        txtBox.SelectionStart = txtBox.Text.Length
        txtBox.SelectionLength = 0
        txtBox.BackColor = FocusColor
    End Sub

    Private Sub TextBoxHoukyu_1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxHoukyu_1.Leave
        Dim txtBox As TextBox = CType(sender, TextBox)

        ' Restores the unfocused color; the value itself is not reformatted on exit.
        txtBox.BackColor = LostColor
    End Sub

    Private Sub TextBoxHoukyu_2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxHoukyu_2.Leave
        Dim txtBox As TextBox = CType(sender, TextBox)

        txtBox.BackColor = LostColor
    End Sub

    Private Sub TextBoxHoukyu_3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxHoukyu_3.Leave
        Dim txtBox As TextBox = CType(sender, TextBox)

        txtBox.BackColor = LostColor
    End Sub

    ''' <summary>
    ''' Runs on every change, including each keystroke, and selects the first combo item whose Data
    ''' equals the typed number. For example, typing "25" tries 2 and then 25. If nothing matches,
    ''' the combo keeps its previous selection. Non-numeric text skips the lookup entirely.
    ''' </summary>
    Private Sub TextBoxHoukyu_1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxHoukyu_1.TextChanged
        Dim txtBox As TextBox = CType(sender, TextBox)
        Dim intHoukyu As Integer
        Dim i As Integer

        If IsNumeric(txtBox.Text) Then
            intHoukyu = CType(txtBox.Text, Integer)


            ' The handler is detached while SelectedIndex is set, so the combo does not write its
            ' value back into the text box during typing. Without this, the two handlers would
            ' call each other.
            RemoveHandler ComboBoxHoukyu.SelectedIndexChanged, AddressOf ComboBoxHoukyu_SelectedIndexChanged
            For i = 0 To ComboBoxHoukyu.Items.Count - 1
                If intHoukyu = CType(ComboBoxHoukyu.Items(i), ModuleComboListBox.ComboItem).Data Then
                    ComboBoxHoukyu.SelectedIndex = i
                    Exit For
                End If
            Next
            ' Reattached after the loop, including when no item matched.
            AddHandler ComboBoxHoukyu.SelectedIndexChanged, AddressOf ComboBoxHoukyu_SelectedIndexChanged
        End If
    End Sub

#End Region

#Region "印刷"

    ''' <summary>
    ''' Prints the staff ledger. Unlike closing, answering No to the save prompt cancels printing.
    ''' </summary>
    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click


        '変更されていたら登録をするようにする。
        If InputData <> GetInputdata() Then
            If MessageBox.Show("データは変更されています。登録して印刷を行いますか？", Me.Text, _
                            MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                ' Lets pending window messages run, such as repainting where the dialog was,
                ' before the save starts.
                Application.DoEvents()
                SaveSyokuinAll()

                ' Refreshes the snapshot after saving, so a later close or print does not prompt
                ' again for the same edits.
                InputData = GetInputdata()
            Else
                Exit Sub
            End If
        End If

        ' Loads JuminzeiField for SyoriYear and runs CopyToukyu for SyoriNendo before the parent
        ' is asked to build the print data.
        GetJuminzeiField(JuminzeiField, SyoriYear)
        CopyToukyu(SyoriNendo)

        ' Only a FormMas_SyokuinList parent receives JuminzeiField, builds the two recordsets for
        ' SyokuinID and prints them; with any other parent nothing is printed.
        If TypeOf _parentForm Is FormMas_SyokuinList Then
            CType(_parentForm, FormMas_SyokuinList).JuminzeiField = JuminzeiField

            Dim RecordsetSyokuinList As ADODB.Recordset = _
                    CType(_parentForm, FormMas_SyokuinList).SyokuinEditCreatePrintSyokuinList(SyokuinID)
            Dim RecordsetSyokuinShikakuSyogu As ADODB.Recordset = _
                    CType(_parentForm, FormMas_SyokuinList).SyokuinEditCreateSyokuinShikakuSyogu(SyokuinID)

            CType(_parentForm, FormMas_SyokuinList).PrintSyokuinDaichou_XLSPrint(RecordsetSyokuinList, RecordsetSyokuinShikakuSyogu)
        End If

    End Sub

#End Region


End Class
