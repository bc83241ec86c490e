' Handles the employee part-time category record, the display-order choice, reloads on filter
' changes, row painting and the companion employee search window for the monthly-change form. The
' sort button and the work-type combo both end in SetGridGetugakuHenkou. Each passes the items
' selected in the three filter combos, the monthly-change checkbox state and an empty string. The
' shared field SyahoSort holds the current display order and changes only after the new order has
' been saved. The search window is kept to one instance through FormFindSearch and is closed when
' this form closes.
Option Strict Off
Option Explicit On

Imports adodb
Imports System.Text

Partial Public Class FormHoken_GetugakuHenkou
    Inherits System.Windows.Forms.Form

#Region "列挙値定数"
    ''----------------------------------------------
    ''列挙値定数 : enumGrid
    ''内容      : 健康保険、厚生年金の管理リスト
    ''          : 列インデックス
    ''----------------------------------------------
    Private Enum enumGrid
        ''' <summary>改訂</summary>
        Kaitei

        ''' <summary>職員番号</summary>
        SyokuinID

        ''' <summary>職員名</summary>
        Name

        ''' <summary>パート区分</summary>
        PartKubun

        ''' <summary>被保険者番号</summary>
        KenpoNo

        ''' <summary>基礎年金番号</summary>
        NenkinNo

        ''' <summary>生年月日</summary>
        SeinenGappi

        ''' <summary>性別</summary>
        Seibetu

        ''' <summary>従前健康保険 月額</summary>
        Juzen_Kenpo_Getugaku

        ''' <summary>従前健康保険 単位</summary>
        Juzen_Kenpo_Tani

        ''' <summary>従前健康保険 等級</summary>
        Juzen_Kenpo_Toukyu

        ''' <summary>従前厚生年金 月額</summary>
        Juzen_Nenkin_Getugaku

        ''' <summary>従前厚生年金 単位</summary>
        Juzen_Nenkin_Tani

        ''' <summary>従前厚生年金 等級</summary>
        Juzen_Nenkin_Toukyu

        ''' <summary>改訂年月</summary>
        Juzen_Kaitei_Month

        ''' <summary>決定健康保険 月額</summary>
        Kettei_Kenpo_Getugaku

        ''' <summary>決定健康保険 単位</summary>
        Kettei_Kenko_Tani

        ''' <summary>決定健康保険 等級</summary>
        Kettei_Kenpo_Toukyu

        ''' <summary>決定厚生年金 月額</summary>
        Kettei_Nenkin_Getugaku

        ''' <summary>決定厚生年金 単位</summary>
        Kettei_Nenkin_Tani

        ''' <summary>決定厚生年金 等級</summary>
        Kettei_Nenkin_Toukyu

        ''' <summary>適用年月</summary>
        TekiyoMonth

        ''' <summary>算定 1 日数</summary>
        Santei_1_Nissuu

        ''' <summary>算定 1 現金</summary>
        Santei_1_Genkin

        ''' <summary>算定 1 現物</summary>
        Santei_1_Genbutu

        ''' <summary>算定 2 日数</summary>
        Santei_2_Nissuu

        ''' <summary>算定 2 現金</summary>
        Santei_2_Genkin

        ''' <summary>算定 2 現物</summary>
        Santei_2_Genbutu

        ''' <summary>算定 3 日数</summary>
        Santei_3_Nissuu

        ''' <summary>算定 3 現金</summary>
        Santei_3_Genkin

        ''' <summary>算定 3 現物</summary>
        Santei_3_Genbutu

        ''' <summary>手当  総計</summary>
        Soukei

        ''' <summary>手当  平均月額</summary>
        Heikin_3Months

        ''' <summary>本来標準報酬月額</summary>
        Syusei_Heikin

        ''' <summary>補てん額</summary>
        Sokyu

        ''' <summary>初回増減月額</summary>
        SyoukyuSaGetugaku

        ''' <summary>備考</summary>
        Bikou

        ''' <summary>年金等級上限</summary>
        Nenkin

        ''' <summary>健保等級上限</summary>
        Kenpo

    End Enum

    ''----------------------------------------------
    ''列挙値定数 : stCellDate
    ''内容      : グリッドビュー座標保存用
    ''          : 構造体。
    ''----------------------------------------------
    Private Structure stCellDate
        ''' <summary>列インデックス</summary>
        Public ColIndex As Integer
        ''' <summary>行インデックス</summary>
        Public RowIndex As Integer

        ''' <summary>Value</summary>
        Public CellValue As String
    End Structure

#End Region

    ''' <summary>
    ''' Writes the part-time category for one employee as an upsert: it looks up M_職員 by ID, then
    ''' inserts or updates. The column written is パート区分. Both values are integers rendered with
    ''' ToString, so they enter the SQL as numeric literals. For example, ID 15 with value 1 gives
    ''' INSERT (15, 1) when the row is missing, or UPDATE パート区分 = 1 WHERE 職員ID = 15 when it exists.
    ''' </summary>
    Private Sub SaveSyokuinPartKubun(ByVal SyokuinID As Integer, ByVal FieldName As String, ByVal Value As Integer)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB

        Dim sql As New StringBuilder

        Dim rs As ADODB.Recordset

        sql.AppendLine("SELECT")
        sql.AppendLine("  職員ID")
        sql.AppendLine("FROM")
        sql.AppendLine("  M_職員")
        sql.AppendLine("WHERE")
        sql.AppendLine("  職員ID = " & SyokuinID.ToString)
        rs = New ADODB.Recordset
        ' A forward-only, read-only cursor is enough, since the only thing read is whether any row
        ' came back.
        rs.Open(sql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Try
            ' EOF means no M_職員 row has this ID, so the inserted row carries only the ID and the
            ' category.
            If rs.EOF = True Then
                '新規追加
                sql = New StringBuilder()
                sql.AppendLine("INSERT INTO M_職員 (")
                sql.AppendLine("  職員ID,")
                sql.AppendLine("  パート区分")
                sql.AppendLine(") VALUES (")
                sql.AppendLine(SyokuinID.ToString & ",")
                sql.AppendLine(Value.ToString)
                sql.AppendLine(")")
                cmd.CommandText = sql.ToString
                cmd.Execute()
            Else
                '更新
                sql = New StringBuilder()
                sql.AppendLine("UPDATE M_職員 SET")
                sql.AppendLine("  パート区分 = " & Value.ToString)
                sql.AppendLine("WHERE")
                sql.AppendLine("  職員ID = " & SyokuinID.ToString)
                cmd.CommandText = sql.ToString
                cmd.Execute()
            End If

        Finally
            ' The recordset is closed even if Execute throws. Because Open runs before the Try, a
            ' failed Open propagates without reaching this Close.
            rs.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick a new display order in a modal dialog. The order is saved, and the grid
    ''' is reloaded, only when the choice actually changed.
    ''' </summary>
    Private Sub ButtonSortOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSortOrder.Click
        ' The current order is captured before the dialog opens so it can be compared with the
        ' dialog's result afterwards.
        Dim OldSort As ModuleSortDisplay.enumSyahoSort = SyahoSort
        Dim frm As New FormHoken_Sort
        Try
            frm.SelectSort = SyahoSort
            If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                Dim NewSort As ModuleSortDisplay.enumSyahoSort = CType(frm.SelectSort, ModuleSortDisplay.enumSyahoSort)
                ' If the user confirms the same order, nothing is saved and the grid is left as it
                ' is.
                If OldSort <> frm.SelectSort Then
                    ' SyahoSort is assigned only after SaveSyahoSort returns True, which keeps the
                    ' stored setting and the in-memory order in step. On failure, the error
                    ' message is shown and the grid keeps its old order.
                    If SaveSyahoSort(NewSort) Then
                        SyahoSort = NewSort
                        ' Every combo must have a selected index here, because each one is read
                        ' through Items(SelectedIndex).
                        SetGridGetugakuHenkou(CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem), _
                                              CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem), _
                                              CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem), _
                                              CheckBoxGetugakuHenkou.Checked, "")
                    Else
                        MessageBox.Show(Me, "表示順番の設定に失敗しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            End If
        Finally
            ' The dialog is disposed whether it ended with OK, with Cancel or with an exception.
            frm.Dispose()
        End Try
    End Sub

    Private Sub ComboBoxKinmuSyubetu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxKinmuSyubetu.SelectedIndexChanged
        ' The grid is reloaded only when checkComboBox returns True. It uses the same argument
        ' pattern as the sort-order reload.
        If checkComboBox() Then
            SetGridGetugakuHenkou(CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem), _
                                  CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem), _
                                  CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem), _
                                  CheckBoxGetugakuHenkou.Checked, "")
        End If
    End Sub

    Private Sub gridSantei_RowPostPaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles gridSantei.RowPostPaint
        ' Painting of the selected row is delegated to the shared row-drawing helper.
        ClassDataGridViewRow.RowSelectDraw(sender, e)
    End Sub

    Private Sub FormHoken_GetugakuHenkou_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closes the companion search window along with this form.
        FormSearch_Close()
    End Sub

    Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        ' FormFindSearch returns the already open search window or Nothing, so at most one window
        ' is created from here.
        Dim frm As Form = FormFindSearch()
        If frm Is Nothing Then
            frm = New FormSyokuin_Search
            ' The new window gets this form's MDI parent, so it opens as a sibling child window.
            frm.MdiParent = Me.MdiParent
            ' The search window is given this form's window handle through RecvHandle.
            CType(frm, FormSyokuin_Search).RecvHandle = Me.Handle
            frm.Show()
        Else
            ' An existing search window is brought forward instead of opening a second one.
            frm.Activate()
        End If
    End Sub

End Class
