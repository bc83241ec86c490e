''' <summary>
''' Lets the user choose which items are shown. Load fills a checked list box from the Kintai list
''' of ClassKintai.stKintai entries and checks each one from the ItemVisible flag at the same index.
''' The user can change items one at a time or all at once, and the check events compare each change
''' with the original flag to set IsModified. The set button copies the check states back into
''' ItemVisible and closes with OK. Cancel or Escape closes with Cancel, and if anything changed the
''' user is asked to confirm first.
''' </summary>
Public Class FormKyuyo_Kintai_12_ItemSet
    Private _ItemVisible As ArrayList           'ｺﾝﾄﾛｰﾙの表示/非表示
    '***************************************************************
    Private _Kintai As ArrayList
    ''' <summary>
    ''' Direction of the next bulk toggle. True means the button reads 全解除 and the next click
    ''' unchecks everything. Load resets it to True.
    ''' </summary>
    Private AllSelect As Boolean = True
    ''' <summary>
    ''' The check events set this to True when an item differs from its original flag, and nothing
    ''' in this class sets it back to False. Only FormClosing reads it.
    ''' </summary>
    Private IsModified As Boolean = False
    ''' <summary>
    ''' Stays False while Load fills the list, so the initial checks are not counted as user edits.
    ''' </summary>
    Private FormLoaded As Boolean = False
    '***************************************************************
    '項目の表示/非表示設定
    '***************************************************************
    Public Property ItemVisible() As ArrayList
        Get
            Return _ItemVisible
        End Get
        Set(ByVal value As ArrayList)
            _ItemVisible = value
        End Set
    End Property
    ''' <summary>
    ''' Set this and ItemVisible before showing the form. Load reads ItemVisible at every index of
    ''' this list, so ItemVisible needs at least as many entries.
    ''' </summary>
    Public WriteOnly Property Kintai() As ArrayList
        Set(ByVal value As ArrayList)
            _Kintai = value
        End Set
    End Property
    '***************************************************************
    'ｷｬﾝｾﾙﾎﾞﾀﾝ
    '***************************************************************
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
    '***************************************************************
    'ﾌｫｰﾑｸﾛｰｼﾞﾝｸﾞ
    '***************************************************************
    Private Sub FormKyuyo_Kintai_1_ItemSet_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The dialog asks only when closing with Cancel after a change. Answering No sets e.Cancel
        ' and keeps it open. An OK close from the set button never asks.
        If IsModified = True AndAlso Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
            If MessageBox.Show(Me, "設定項目は変更されています。キャンセルしますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub
    '***************************************************************
    'ESCｷｰ　＝　Cancel
    '***************************************************************
    Private Sub FormKintai_1_ItemSet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            ' Escape goes through the cancel button, so it gets the same Cancel result and the
            ' same confirmation.
            ButtonClose.PerformClick()
        End If
    End Sub
    '***************************************************************
    '設定ボタン
    '***************************************************************
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The loop runs to the ItemVisible count, so the list box must have at least that many
        ' items. Each flag is overwritten in place in the same ArrayList the caller passed in, so
        ' the caller sees the new values.
        For idx As Integer = 0 To _ItemVisible.Count - 1
            If CheckedListBoxItem.GetItemCheckState(idx) = Windows.Forms.CheckState.Checked Then
                _ItemVisible(idx) = True
            Else
                _ItemVisible(idx) = False
            End If
        Next
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub FormKyuyo_Kintai_1_ItemSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim kintaiItem As ClassKintai.stKintai
        FormLoaded = False
        AllSelect = True
        ButtonAllSelect.Text = "全解除(&A)"

        CheckedListBoxItem.Items.Clear()
        For idx As Integer = 0 To _Kintai.Count - 1
            kintaiItem = CType(_Kintai.Item(idx), ClassKintai.stKintai)
            ' Position idx in the list box matches index idx in ItemVisible. The set button and
            ' the check handlers depend on this.
            CheckedListBoxItem.Items.Add(kintaiItem.KintaiName, CBool(_ItemVisible(idx)))
        Next
        FormLoaded = True
    End Sub

    Private Sub ButtonAllSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAllSelect.Click
        ' Example: on the first click AllSelect goes from True to False, the caption becomes 全選択,
        ' and every item is unchecked. A second click reverses both.
        If AllSelect = True Then
            AllSelect = False
            ButtonAllSelect.Text = "全選択(&A)"
        Else
            AllSelect = True
            ButtonAllSelect.Text = "全解除(&A)"
        End If

        ' SetItemChecked raises ItemCheck for each item, so a bulk change also marks the form as
        ' modified wherever a state differs from its original flag.
        For idx As Integer = 0 To CheckedListBoxItem.Items.Count - 1
            CheckedListBoxItem.SetItemChecked(idx, AllSelect)
        Next
    End Sub

    Private Sub CheckedListBoxItem_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedListBoxItem.SelectedValueChanged
        Dim idx As Integer
        Dim chk As CheckedListBox
        chk = CType(sender, CheckedListBox)
        idx = chk.SelectedIndex
        ' ItemVisible keeps its opening values until the set button runs, so this compares the
        ' selected item's current check with the value the dialog opened with.
        If CBool(ItemVisible.Item(idx)) <> chk.GetItemChecked(idx) Then
            IsModified = True
        End If
    End Sub

    Private Sub CheckedListBoxItem_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles CheckedListBoxItem.ItemCheck
        ' ItemCheck fires before the state changes, so NewValue is the state about to be applied.
        ' Example: an item that opened unchecked and is now being checked gives False <> True,
        ' which sets IsModified.
        If FormLoaded AndAlso CBool(ItemVisible.Item(e.Index)) <> (e.NewValue = Windows.Forms.CheckState.Checked) Then
            IsModified = True
        End If
    End Sub

End Class
