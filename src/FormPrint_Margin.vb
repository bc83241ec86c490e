''' <summary>
''' Lets the user view and change a left and top print offset, kept in separate settings sections
''' depending on which form owns the dialog. On Load, PrintMargin is filled from section NENCHO when
''' the owner is FormNen_Sinkoku, or from CITY_TACK when it is FormMas_CityPrint, and both values
''' are shown in the text boxes. OK parses the boxes back into PrintMargin, checks them against
''' MarginMin and MarginMax, writes them to the same section and closes with OK. Cancel and Escape
''' close without writing. Owner must be set before showing; with any other owner both boxes show 0
''' and OK saves nothing but still returns OK.
''' </summary>
Public Class FormPrint_Margin
    Public XlsMargin As Integer = 10 '2011.01.27
    ''' <summary>
    ''' MarginMin and MarginMax are inclusive bounds checked only in ButtonOk_Click, so a caller may
    ''' change them before showing the dialog; with the defaults, -10 and 10 pass while 11 or -11 is
    ''' rejected.
    ''' </summary>
    Public MarginMin As Integer = -10 '2011.01.27
    Public MarginMax As Integer = +10 '2011.01.27

    ''' <summary>
    ''' Shared by Load, which fills it from the settings, and ButtonOk_Click, which overwrites it
    ''' with the typed values before saving.
    ''' </summary>
    Private PrintMargin As stMargin

    Private Structure stMargin
        Dim Left As Integer
        Dim Top As Integer
    End Structure

    '----------------------------------------------------------------------
    '（概要）キャンセルボタンクリック
    '（引数）sender
    '       ：イベントを発生させたオブジェクト 
    '       ：Object
    '       e
    '       ：何らかのデータを含んでいるEventArgs
    '       ：EventArgs
    '（備考）
    '----------------------------------------------------------------------
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        'キャンセル
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    '----------------------------------------------------------------------
    '（概要）OKボタンクリック
    '（引数）sender
    '       ：イベントを発生させたオブジェクト 
    '       ：Object
    '       e
    '       ：何らかのデータを含んでいるEventArgs
    '       ：EventArgs
    '（備考）
    '----------------------------------------------------------------------
    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click

        ' Text that IsNumeric rejects, including an empty box, becomes 0, so clearing a box saves
        ' a zero offset; CInt rounds half to even, so "2.5" would become 2.
        PrintMargin.Left = If(IsNumeric(TextBoxLeft.Text), CInt(TextBoxLeft.Text), 0)
        PrintMargin.Top = If(IsNumeric(TextBoxTop.Text), CInt(TextBoxTop.Text), 0)
        ' Both values are checked before either is written, so a rejected entry saves nothing and
        ' the dialog stays open for correction.
        If PrintMargin.Left < MarginMin OrElse PrintMargin.Left > MarginMax Then
            MessageBox.Show(Me, "左位置の設定範囲を超えています。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If PrintMargin.Top < MarginMin OrElse PrintMargin.Top > MarginMax Then
            MessageBox.Show(Me, "上位置の設定範囲を超えています。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' The section chosen here must match the one read in FormPrintMargin_Load, or the saved
        ' value would not be shown next time.
        If TypeOf Me.Owner Is FormNen_Sinkoku Then
            Call PutiniFile("NENCHO", "MARGIN_LEFT", PrintMargin.Left.ToString())
            Call PutiniFile("NENCHO", "MARGIN_TOP", PrintMargin.Top.ToString())
        ElseIf TypeOf Me.Owner Is FormMas_CityPrint Then
            Call PutiniFile("CITY_TACK", "MARGIN_LEFT", PrintMargin.Left.ToString())
            Call PutiniFile("CITY_TACK", "MARGIN_TOP", PrintMargin.Top.ToString())
        End If
        ' Assigning DialogResult closes the modal dialog and returns OK to the caller.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    '----------------------------------------------------------------------
    '（概要）フォームキープレス
    '（引数）sender
    '       ：イベントを発生させたオブジェクト 
    '       ：Object
    '       e
    '       ：KeyPressPressEventArgs
    '（備考）
    '----------------------------------------------------------------------
    Private Sub FormPrintMargin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' In WinForms, the form's KeyPress only sees keys typed in the text boxes when KeyPreview
        ' is set.
        If e.KeyChar = ChrW(Keys.Escape) Then
            DialogResult = Windows.Forms.DialogResult.Cancel
        ElseIf e.KeyChar = ChrW(Keys.Return) Then
            ' Return acts like Tab: it moves forward through tab-stop controls, including nested
            ' ones, and wraps from the last control back to the first.
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub
    '----------------------------------------------------------------------
    '（概要）TEXTBOX（左位置）キープレス
    '（引数）sender
    '       ：イベントを発生させたオブジェクト 
    '       ：Object
    '       e
    '       ：KeyPressEventArgs
    '（備考）
    '----------------------------------------------------------------------
    Private Sub TextBoxLeft_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxLeft.KeyPress
        ' When the value from IsKeyNumeric equals a carriage return, the key is marked handled so
        ' the text box takes no action on it.
        Dim key As Char = ChrW(IsKeyNumeric(e.KeyChar))
        If key = vbCr Then
            e.Handled = True
            Return
        End If
        ' A zero result means the key is rejected.
        If IsMaxLength(TextBoxLeft, e.KeyChar) = 0 Then
            e.Handled = True
            Return
        End If
    End Sub
    '----------------------------------------------------------------------
    '（概要）TEXTBOX（上位置）キープレス
    '（引数）sender
    '       ：イベントを発生させたオブジェクト 
    '       ：Object
    '       e
    '       ：KeyPressEventArgs
    '（備考）
    '----------------------------------------------------------------------
    Private Sub TextBoxTop_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxTop.KeyPress
        ' Same filtering as TextBoxLeft_KeyPress, applied to the top offset box.
        Dim key As Char = ChrW(IsKeyNumeric(e.KeyChar))
        If key = vbCr Then
            e.Handled = True
            Return
        End If
        If IsMaxLength(TextBoxTop, e.KeyChar) = 0 Then
            e.Handled = True
            Return
        End If
    End Sub
    '----------------------------------------------------------------------
    '（概要）印刷位置調整ロード時の処理
    '（引数）sender
    '       ：イベントを発生させたオブジェクト 
    '       ：object
    '       e
    '       ：何らかのデータを含んでいるEventArgs
    '       ：EventArgs
    '（備考）
    '----------------------------------------------------------------------
    Private Sub FormPrintMargin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim str As String = ""
        ' Only these two owner types are recognised; for any other owner PrintMargin keeps its
        ' default of 0 for both values.
        If TypeOf Me.Owner Is FormNen_Sinkoku Then
            '年調・総括の印刷位置を取得する
            str = GetiniFile("NENCHO", "MARGIN_LEFT", "")
            ' A missing key returns the empty default, which IsNumeric rejects, so an unset or
            ' unreadable value loads as 0.
            PrintMargin.Left = If(IsNumeric(str), CInt(str), 0)
            str = GetiniFile("NENCHO", "MARGIN_TOP", "")
            PrintMargin.Top = If(IsNumeric(str), CInt(str), 0)
        ElseIf TypeOf Me.Owner Is FormMas_CityPrint Then
            '給与住民税の印刷位置を取得する'2014/02/06
            str = GetiniFile("CITY_TACK", "MARGIN_LEFT", "")
            ' Same parsing as the NENCHO branch, reading from the CITY_TACK section instead.
            PrintMargin.Left = If(IsNumeric(str), CInt(str), 0)
            str = GetiniFile("CITY_TACK", "MARGIN_TOP", "")
            PrintMargin.Top = If(IsNumeric(str), CInt(str), 0)
        End If
        ' "##0" prints the whole number with at least one digit, so 0 shows as "0" and -5 as "-5".
        TextBoxLeft.Text = String.Format("{0:##0}", PrintMargin.Left)
        TextBoxTop.Text = String.Format("{0:##0}", PrintMargin.Top)
    End Sub
    '----------------------------------------------------------------------
    '（概要）Formが表示された時に発生する
    '（引数）sender
    '       ：イベントを発生させたオブジェクト 
    '       ：object
    '       e
    '       ：何らかのデータを含んでいるEventArgs
    '       ：EventArgs
    '（備考）
    '----------------------------------------------------------------------
    Private Sub FormPrintMargin_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        '左位置テキストボックスにフォーカスを移動する
        TextBoxLeft.Focus()
    End Sub
    '----------------------------------------------------------------------
    '（概要）フォーカスイベント
    '（引数）sender
    '       ：イベントを発生させたオブジェクト 
    '       ：Object
    '       e
    '       ：EventArgs
    '（備考）
    '----------------------------------------------------------------------
    Private Sub TextBoxLeft_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxLeft.Enter
        ' Paired with TextBoxLeft_Leave: SetFocusColor runs when a box gains focus and
        ' SetLostColor when it loses it.
        SetFocusColor(sender)
    End Sub
    '----------------------------------------------------------------------
    '（概要）ロストフォーカスイベント
    '（引数）sender
    '       ：イベントを発生させたオブジェクト 
    '       ：Object
    '       e
    '       ：EventArgs
    '（備考）
    '----------------------------------------------------------------------
    Private Sub TextBoxLeft_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxLeft.Leave
        ' Undoes the focus styling applied in TextBoxLeft_Enter.
        SetLostColor(sender)
    End Sub
    '----------------------------------------------------------------------
    '（概要）フォーカスイベント
    '（引数）sender
    '       ：イベントを発生させたオブジェクト 
    '       ：Object
    '       e
    '       ：EventArgs
    '（備考）
    '----------------------------------------------------------------------
    Private Sub TextBoxTop_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTop.Enter
        ' Same focus styling as TextBoxLeft_Enter, applied to the top offset box.
        SetFocusColor(sender)
    End Sub
    '----------------------------------------------------------------------
    '（概要）ロストフォーカスイベント
    '（引数）sender
    '       ：イベントを発生させたオブジェクト 
    '       ：Object
    '       e
    '       ：EventArgs
    '（備考）
    '----------------------------------------------------------------------
    Private Sub TextBoxTop_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTop.Leave
        ' Undoes the focus styling applied in TextBoxTop_Enter.
        SetLostColor(sender)
    End Sub
End Class
