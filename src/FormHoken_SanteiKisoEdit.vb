''' <summary>
''' A Windows Forms editor that, on load, looks up the family and given name of the employee whose
''' ID was set through SyokuinID and shows it in a label. The set button is enabled only when that
''' employee exists; otherwise the form's text boxes are cleared and the button is disabled. Shared
''' handlers change field colours on focus, filter keystrokes to numeric or currency characters, and
''' flag the form as modified. Closing, by button or Escape, asks for confirmation whenever that
''' flag is set.
''' </summary>
Public Class FormHoken_SanteiKisoEdit

    ''' <summary>
    ''' Set by any field's Validated event and never reset in this class; FormClosing reads it to
    ''' decide whether to ask before closing.
    ''' </summary>
    Private IsModified As Boolean = False
    Private _syokuinID As Integer

    ''' <summary>
    ''' Must be assigned before the form is shown, because Load runs the lookup with whatever value
    ''' is present, 0 if never set.
    ''' </summary>
    Public Property SyokuinID() As Integer
        Get
            Return _syokuinID
        End Get
        Set(ByVal value As Integer)
            _syokuinID = value
        End Set
    End Property


    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click

        Me.Close()

    End Sub

    'Load時処理
    Private Sub FormHoken_SanteiKisoEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call GetSantei()

    End Sub

    '職員取得
    Private Function GetSyokuin() As Boolean

        Dim rs As ADODB.Recordset
        Dim sql As New System.Text.StringBuilder

        sql.AppendLine("SELECT")
        sql.AppendLine("  名字,")
        sql.AppendLine("  名前")
        sql.AppendLine("FROM")
        sql.AppendLine("  基本情報")
        sql.AppendLine("WHERE")
        sql.AppendLine("  職員ID = " & _syokuinID.ToString)

        rs = New ADODB.Recordset
        ' The cursor is forward-only and read-only, which is enough because only the first row is
        ' ever read.
        rs.Open(sql.ToString, ClassDatabase.DB_KYUYO(0).SYOKUIN, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        Try
            ' If several rows match, only the first is used; for example, family name A and given
            ' name B display as "A B".
            If Not rs.EOF Then
                Me.LabelName.Text = rs.Fields("名字").Value.ToString & " " & rs.Fields("名前").Value.ToString
                Me.LabelName.ForeColor = SystemColors.ControlText
                Return True
            End If
            Me.LabelName.Text = "職員が見つかりません。"
            Me.LabelName.ForeColor = Color.Red
            Return False
        Finally
            ' The Finally block closes the recordset on both return paths and also if reading a
            ' field throws.
            rs.Close()
        End Try

    End Function

    '算定基礎届取得
    Private Sub GetSantei()

        ' A missing employee leaves nothing to edit, so the fields are emptied and saving is
        ' blocked.
        If Me.GetSyokuin Then
            Me.ButtonSet.Enabled = True
        Else
            Me.InitControl()
            Me.ButtonSet.Enabled = False
        End If

    End Sub

    'コントロール初期化
    Private Sub InitControl()

        Dim i As Integer

        ' Only the form's direct children are checked, so text boxes placed inside container
        ' controls keep their text.
        For i = 0 To Me.Controls.Count - 1
            If TypeOf (Me.Controls.Item(i)) Is TextBox Then
                CType(Me.Controls.Item(i), TextBox).Text = ""
            End If
        Next

    End Sub

    Private Sub FormHoken_SanteiKisoEdit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        If e.KeyChar = ChrW(Keys.Escape) Then
            ' Escape goes through ButtonClose so the close still passes the modified-data
            ' confirmation in FormClosing.
            Me.ButtonClose.PerformClick()
            e.Handled = True
        ElseIf e.KeyChar = Chr(13) Then
            ' Enter moves focus forward through tab-stop controls, including nested ones, and
            ' wraps from the last control to the first.
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub

    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxMonth6.Enter, TextBoxMonth5.Enter, TextBoxMonth4.Enter, TextBoxKinsen6.Enter, TextBoxKinsen5.Enter, TextBoxKinsen4.Enter, TextBoxGenbutu6.Enter, TextBoxGenbutu5.Enter, TextBoxGenbutu4.Enter, TextBoxSyoukyuMonth.Enter, TextBoxSyoukyuGetugaku.Enter, TextBoxSyuseiHeikin.Enter, TextBoxSokyu.Enter, TextBoxKousei.Enter, TextBoxKenpo.Enter, TextBoxBikou.Enter
        ModuleControlColor.SetFocusColor(sender)
    End Sub

    Private Sub TextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxMonth6.Leave, TextBoxMonth5.Leave, TextBoxMonth4.Leave, TextBoxKinsen6.Leave, TextBoxKinsen5.Leave, TextBoxKinsen4.Leave, TextBoxGenbutu6.Leave, TextBoxGenbutu5.Leave, TextBoxGenbutu4.Leave, TextBoxSyoukyuMonth.Leave, TextBoxSyoukyuGetugaku.Leave, TextBoxSyuseiHeikin.Leave, TextBoxSokyu.Leave, TextBoxKousei.Leave, TextBoxKenpo.Leave, TextBoxBikou.Leave
        ModuleControlColor.SetLostColor(sender)
    End Sub

    ''' <summary>
    ''' The month boxes also subscribe to the currency handler; both handlers run, and either one
    ''' can discard the key, so a key is accepted only if both checks return nonzero.
    ''' </summary>
    Private Sub TextBoxNumeric_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxMonth6.KeyPress, TextBoxMonth5.KeyPress, TextBoxMonth4.KeyPress, TextBoxSyoukyuMonth.KeyPress
        If ClassShare.IsKeyNumeric(e.KeyChar) = 0 Then e.Handled = True
    End Sub

    Private Sub TextBoxCurrency_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxMonth6.KeyPress, TextBoxMonth5.KeyPress, TextBoxMonth4.KeyPress, TextBoxSyoukyuMonth.KeyPress, TextBoxKinsen6.KeyPress, TextBoxKinsen5.KeyPress, TextBoxKinsen4.KeyPress, TextBoxGenbutu6.KeyPress, TextBoxGenbutu5.KeyPress, TextBoxGenbutu4.KeyPress, TextBoxSyuseiHeikin.KeyPress, TextBoxSokyu.KeyPress, TextBoxKousei.KeyPress, TextBoxKenpo.KeyPress, TextBoxSyoukyuGetugaku.KeyPress
        If ClassShare.IsKeyCurrency(e.KeyChar) = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Validated fires whenever focus leaves a field that passes validation, even with unchanged
    ''' text, so simply tabbing through a field sets the flag.
    ''' </summary>
    Private Sub TextBox_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxMonth6.Validated, TextBoxMonth5.Validated, TextBoxMonth4.Validated, TextBoxKinsen6.Validated, TextBoxKinsen5.Validated, TextBoxKinsen4.Validated, TextBoxGenbutu6.Validated, TextBoxGenbutu5.Validated, TextBoxGenbutu4.Validated, TextBoxSyoukyuMonth.Validated, TextBoxSyoukyuGetugaku.Validated, TextBoxSyuseiHeikin.Validated, TextBoxSokyu.Validated, TextBoxKousei.Validated, TextBoxKenpo.Validated, TextBoxBikou.Validated
        Me.IsModified = True
    End Sub

    Private Sub FormHoken_SanteiKisoEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' No is the default button, so pressing Enter keeps the form open; only an explicit Yes
        ' lets unsaved edits be discarded.
        If Me.IsModified = True AndAlso MessageBox.Show(Me, "データは変更されています。キャンセルしますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            e.Cancel = True
        End If

    End Sub
End Class
