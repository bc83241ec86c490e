''' <summary>
''' The key rules that the input screens and the grid editing controls rest on (ClassShare and
''' ModuleDataGridViewCellKey): a key is dropped when its KeyPress handler sets Handled.
''' </summary>
Public Class KeyCheckTests

    ''' <summary>
    ''' Calls the handler directly with a fresh KeyPressEventArgs and reports Handled, so True means
    ''' the key would be thrown away. The sender is passed through because the handlers read the
    ''' editing control's text, selection and MaxLength.
    ''' </summary>
    Private Shared Function Dropped(ByVal handler As KeyPressEventHandler, ByVal sender As Object, ByVal key As Char) As Boolean
        Dim e As New KeyPressEventArgs(key)
        handler(sender, e)
        Return e.Handled
    End Function

    <Fact>
    Public Sub CharacterChecksAcceptTheirKeysAndControlKeys()
        ' IsKeyNumeric returns the key's own character code when it accepts it, and 0 when it
        ' refuses it. Backspace (8) and Enter (13) are accepted along with the digits.
        For Each c As Char In "0123456789" & ChrW(8) & vbCr
            Assert.Equal(AscW(c), ClassShare.IsKeyNumeric(c))
        Next
        ' A full-width digit, a space, letters and separators are all refused.
        For Each c As Char In "a.,-/ １"
            Assert.Equal(0, ClassShare.IsKeyNumeric(c))
        Next
        ' Only the decimal check takes "." and only the currency check takes ",". Each refuses the
        ' other's separator.
        Assert.NotEqual(0, ClassShare.IsKeyNumericWithDecimal("."c))
        Assert.Equal(0, ClassShare.IsKeyNumericWithDecimal(","c))
        Assert.NotEqual(0, ClassShare.IsKeyCurrency(","c))
        Assert.Equal(0, ClassShare.IsKeyCurrency("."c))

        ' Dates take digits, "/", "." and the era letters of ModuleDateTime.Gen_Data.
        Using tb As New TextBox With {.MaxLength = 10}
            For Each c As Char In "2024/4.1HsR"
                Assert.NotEqual(0, ClassShare.IsKeyDate(tb, c))
            Next
            Assert.Equal(0, ClassShare.IsKeyDate(tb, "X"c))
            ' With MaxLength 10 filled by "2024/04/01" and the caret at the end, even a digit is
            ' refused. IsKeyDate therefore also keeps the length limit.
            tb.Text = "2024/04/01"
            tb.SelectionStart = tb.Text.Length
            Assert.Equal(0, ClassShare.IsKeyDate(tb, "1"c))
        End Using
    End Sub

    <Fact>
    Public Sub MaxLengthCountsShiftJisBytesLessTheSelection()
        ' "あ1" is 3 Shift-JIS bytes. Adding "2" makes 4, which fits in 4, but "い" makes 5. After
        ' SelectAll the 3 selected bytes are not counted, so "い" gives 2 and fits.
        Using tb As New TextBox With {.MaxLength = 4, .Text = "あ1"}
            tb.SelectionStart = 3
            Assert.NotEqual(0, ClassShare.IsMaxLength(tb, "2"c))
            Assert.Equal(0, ClassShare.IsMaxLength(tb, "い"c))
            tb.SelectAll()
            Assert.NotEqual(0, ClassShare.IsMaxLength(tb, "い"c))
            tb.Text = "1234"
            tb.SelectionStart = 4
            ' At the limit a digit is refused, but backspace still passes.
            Assert.Equal(0, ClassShare.IsMaxLength(tb, "5"c))
            Assert.NotEqual(0, ClassShare.IsMaxLength(tb, ChrW(8)))
        End Using
        ' 備考 is cut to 255 bytes before it is saved; a double-byte character is not split.
        Assert.Equal("あ", ClassShare.MidB("あい", 1, 3))
        ' From byte 3, "1" takes one byte and い the next two, which fills the 3 bytes exactly.
        Assert.Equal("1い", ClassShare.MidB("あ1い", 3, 3))
    End Sub

    <Fact>
    Public Sub GridEditingControlsFilterKeysAsTheirColumns()
        Using grid As New DataGridViewEx, tb As New DataGridViewTextBoxEditingControl With {.MaxLength = 3}
            grid.Controls.Add(tb)
            Assert.False(Dropped(AddressOf ModuleDataGridViewCellKey.DataGridViewNumeric_KeyPress, tb, "5"c))
            ' Numeric refuses "-", and currency takes it but refuses ".". The decimal currency
            ' handler takes ".". Dates take "h" but not "x".
            Assert.True(Dropped(AddressOf ModuleDataGridViewCellKey.DataGridViewNumeric_KeyPress, tb, "-"c))
            Assert.False(Dropped(AddressOf ModuleDataGridViewCellKey.DataGridViewCurrency_KeyPress, tb, "-"c))
            Assert.True(Dropped(AddressOf ModuleDataGridViewCellKey.DataGridViewCurrency_KeyPress, tb, "."c))
            Assert.False(Dropped(AddressOf ModuleDataGridViewCellKey.DataGridViewCurrencyWithDecimal_KeyPress, tb, "."c))
            Assert.False(Dropped(AddressOf ModuleDataGridViewCellKey.DataGridViewDate_KeyPress, tb, "h"c))
            Assert.True(Dropped(AddressOf ModuleDataGridViewCellKey.DataGridViewDate_KeyPress, tb, "x"c))
            tb.Text = "123"
            tb.SelectionStart = 3
            ' With 3 of MaxLength 3 already typed, a digit is dropped but backspace is not.
            Assert.True(Dropped(AddressOf ModuleDataGridViewCellKey.DataGridViewNumeric_KeyPress, tb, "4"c))
            Assert.False(Dropped(AddressOf ModuleDataGridViewCellKey.DataGridViewNumeric_KeyPress, tb, ChrW(8)))
        End Using
        Using mtb As New DataGridViewMaskedTextBoxEditingControl
            Assert.False(Dropped(AddressOf ModuleDataGridViewCellKey.DataGridViewCurrency_KeyPress, mtb, "7"c))
            Assert.True(Dropped(AddressOf ModuleDataGridViewCellKey.DataGridViewCurrency_KeyPress, mtb, "a"c))
        End Using
    End Sub

End Class
