' Shared KeyPress handlers for DataGridView cell editing controls, each filtering typed characters
' for one kind of column: plain text, formula, currency, currency with decimals, numeric, numeric
' with decimals and date. Most handlers uppercase the key, test it against an allowed set using
' ClassShare.IsKeyNumeric or CheckDateKey, then ask ClassShare.IsMaxLength about the editing
' control. Setting e.Handled to True discards the key, while leaving it alone lets the possibly
' uppercased character into the cell. With Option Strict Off, results of the ClassShare checks are
' compared with 0 in some places and used directly as conditions in others.
Option Strict Off
Option Explicit On

Module ModuleDataGridViewCellKey

    ''' <summary>
    ''' 半角英数(英字大文字)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub DataGridView_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim dataGridView As System.Windows.Forms.DataGridViewTextBoxEditingControl

        ' Expects a text box editing control as sender; CType fails for any other sender type.
        dataGridView = CType(sender, DataGridViewTextBoxEditingControl)

        ' Only a length check applies here: a zero result from IsMaxLength discards the key, and
        ' otherwise any character goes into the cell with its case unchanged.
        If ClassShare.IsMaxLength(dataGridView, e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' 数式ｶﾗﾑ専用(半角英数(英字大文字))
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub DataGridView_Siki_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim dataGridView As System.Windows.Forms.DataGridViewTextBoxEditingControl

        dataGridView = CType(sender, DataGridViewTextBoxEditingControl)

        ' The length check runs before uppercasing, so IsMaxLength sees the key as typed.
        If ClassShare.IsMaxLength(dataGridView, e.KeyChar) = 0 Then
            e.Handled = True
        Else
            ' Uppercasing first means a lowercase c becomes C and is then kept, and the character
            ' written to the cell is the uppercase one.
            e.KeyChar = Char.ToUpper(e.KeyChar)
            ' Besides what IsKeyNumeric accepts, only C, space, the four arithmetic operators and
            ' parentheses pass; for example '+' is kept, while 'x' becomes 'X' and is discarded.
            If ClassShare.IsKeyNumeric(e.KeyChar) = 0 AndAlso _
              e.KeyChar <> "C" AndAlso _
              e.KeyChar <> " " AndAlso _
              e.KeyChar <> "+" AndAlso _
              e.KeyChar <> "-" AndAlso _
              e.KeyChar <> "*" AndAlso _
              e.KeyChar <> "/" AndAlso _
              e.KeyChar <> "(" AndAlso _
              e.KeyChar <> ")" Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' 通貨
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub DataGridViewCurrency_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim dataGridView As System.Windows.Forms.DataGridViewTextBoxEditingControl
        Dim MaskedTextBox As DataGridViewMaskedTextBoxEditingControl

        ' Plain text and masked text editing controls get the same rules; a sender of any other
        ' type leaves e untouched, so the key goes through.
        If TypeOf sender Is DataGridViewTextBoxEditingControl Then
            dataGridView = CType(sender, DataGridViewTextBoxEditingControl)

            e.KeyChar = Char.ToUpper(e.KeyChar)
            ' The empty Then branch sends rejected characters to the final e.Handled = True;
            ' characters IsKeyNumeric accepts, plus comma, plus sign and minus sign, go on to the
            ' length check.
            If ClassShare.IsKeyNumeric(e.KeyChar) = 0 AndAlso _
                e.KeyChar <> "," AndAlso _
                e.KeyChar <> "+" AndAlso _
                e.KeyChar <> "-" Then
            Else
                ' A nonzero IsMaxLength result accepts the key and returns early, skipping the
                ' discard below.
                If ClassShare.IsMaxLength(dataGridView, e.KeyChar) Then
                    'OK
                    e.Handled = False
                    Exit Sub
                End If
            End If
            ' Reached when the character is outside the allowed set or IsMaxLength returns zero.
            e.Handled = True

        ElseIf TypeOf sender Is DataGridViewMaskedTextBoxEditingControl Then
            MaskedTextBox = CType(sender, DataGridViewMaskedTextBoxEditingControl)

            e.KeyChar = Char.ToUpper(e.KeyChar)
            ' Same allowed set as the text box branch, with the length check made against the
            ' masked control.
            If ClassShare.IsKeyNumeric(e.KeyChar) = 0 AndAlso _
                e.KeyChar <> "," AndAlso _
                e.KeyChar <> "+" AndAlso _
                e.KeyChar <> "-" Then
            Else
                If ClassShare.IsMaxLength(MaskedTextBox, e.KeyChar) Then
                    'OK
                    e.Handled = False
                    Exit Sub
                End If
            End If
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' 通貨(小数点有)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub DataGridViewCurrencyWithDecimal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim dataGridView As System.Windows.Forms.DataGridViewTextBoxEditingControl
        Dim MaskedTextBox As DataGridViewMaskedTextBoxEditingControl

        If TypeOf sender Is DataGridViewTextBoxEditingControl Then
            dataGridView = CType(sender, DataGridViewTextBoxEditingControl)

            e.KeyChar = Char.ToUpper(e.KeyChar)
            ' Matches the currency handler except that a period is also allowed, so a period is
            ' kept here where the currency handler discards it.
            If ClassShare.IsKeyNumeric(e.KeyChar) = 0 AndAlso _
                e.KeyChar <> "," AndAlso _
                e.KeyChar <> "." AndAlso _
                e.KeyChar <> "+" AndAlso _
                e.KeyChar <> "-" Then
            Else
                ' Unlike the currency handler, acceptance does not reset e.Handled and leaves it
                ' at whatever value it arrived with.
                If ClassShare.IsMaxLength(dataGridView, e.KeyChar) Then
                    'OK
                    Exit Sub
                End If
            End If
            ' Reached for a character outside the set or a zero IsMaxLength result.
            e.Handled = True
        ElseIf TypeOf sender Is DataGridViewMaskedTextBoxEditingControl Then
            MaskedTextBox = CType(sender, DataGridViewMaskedTextBoxEditingControl)

            e.KeyChar = Char.ToUpper(e.KeyChar)
            If ClassShare.IsKeyNumeric(e.KeyChar) = 0 AndAlso _
                e.KeyChar <> "," AndAlso _
                e.KeyChar <> "." AndAlso _
                e.KeyChar <> "+" AndAlso _
                e.KeyChar <> "-" Then
            Else
                If ClassShare.IsMaxLength(MaskedTextBox, e.KeyChar) Then
                    'OK
                    Exit Sub
                End If
            End If
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' 節用 前7.2
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub DataGridViewNumeric_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim dataGridView As DataGridViewTextBoxEditingControl
        ' Only text box editing controls are handled here; CType fails for any other sender type.
        dataGridView = CType(sender, DataGridViewTextBoxEditingControl)

        e.KeyChar = Char.ToUpper(e.KeyChar)
        ' Only characters IsKeyNumeric accepts pass, with no comma, sign or period, so for example
        ' '-' is discarded before the length check.
        If ClassShare.IsKeyNumeric(e.KeyChar) Then
            If ClassShare.IsMaxLength(dataGridView, e.KeyChar) Then
                'OK
                Exit Sub
            End If
        End If
        ' Reached for a key IsKeyNumeric rejects or a zero IsMaxLength result.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' 節用 前7.2(小数点有)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub DataGridViewNumericWithDecimal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim dataGridView As System.Windows.Forms.DataGridViewTextBoxEditingControl
        Dim MaskedTextBox As DataGridViewMaskedTextBoxEditingControl

        If TypeOf sender Is DataGridViewTextBoxEditingControl Then
            dataGridView = CType(sender, DataGridViewTextBoxEditingControl)

            e.KeyChar = Char.ToUpper(e.KeyChar)
            ' The allowed set is what IsKeyNumeric accepts plus the period; signs and commas are
            ' discarded.
            If ClassShare.IsKeyNumeric(e.KeyChar) = 0 AndAlso _
                e.KeyChar <> "." Then
            Else
                If ClassShare.IsMaxLength(dataGridView, e.KeyChar) Then
                    'OK
                    Exit Sub
                End If
            End If
            e.Handled = True
        ElseIf TypeOf sender Is DataGridViewMaskedTextBoxEditingControl Then
            MaskedTextBox = CType(sender, DataGridViewMaskedTextBoxEditingControl)

            e.KeyChar = Char.ToUpper(e.KeyChar)
            If ClassShare.IsKeyNumeric(e.KeyChar) = 0 AndAlso _
                e.KeyChar <> "." Then
            Else
                ' Same rules as the text box branch, with the length check made against the masked
                ' control.
                If ClassShare.IsMaxLength(MaskedTextBox, e.KeyChar) Then
                    'OK
                    Exit Sub
                End If
            End If
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' 節用 日付
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub DataGridViewDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim dataGridView As DataGridViewTextBoxEditingControl
        dataGridView = CType(sender, DataGridViewTextBoxEditingControl)

        ' Uppercasing happens before CheckDateKey, so that check never sees a lowercase letter.
        e.KeyChar = Char.ToUpper(e.KeyChar)
        ' Or does not short-circuit, so CheckDateKey is called even when an earlier test already
        ' matched; slash and period are accepted alongside whatever the two ClassShare checks
        ' allow.
        If ClassShare.IsKeyNumeric(e.KeyChar) _
            Or e.KeyChar = "/" _
            Or e.KeyChar = "." _
            Or ClassShare.CheckDateKey(e.KeyChar) Then
            If ClassShare.IsMaxLength(dataGridView, e.KeyChar) Then
                'OK
                Exit Sub
            End If
        End If
        ' Reached for a key outside the date set or a zero IsMaxLength result.
        e.Handled = True
    End Sub

End Module
