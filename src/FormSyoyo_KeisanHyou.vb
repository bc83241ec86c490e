Imports System.Text
Imports AldaZo.ClassApplication
Imports AldaZo.ClassDatabase
Imports AldaZo.ModuleComboListBox

''' <summary>
''' 賞与計算集計表。処理年の賞与を支給月ごとに、賞与明細テーブルの支給・控除項目（明細項目が
''' SYOYO_KOJOより後が控除）で集計して一覧し、給与計算集計表と同じ形で印刷する。
''' </summary>
Public Class FormSyoyo_KeisanHyou

    ''' <summary>
    ''' Both lists are filled once by LoadMeisaiItem on load and passed unchanged to every later
    ''' GetSyukei, SetGridSyukei and PrintSyukei call.
    ''' </summary>
    Private SikyuItem As New List(Of ModuleItem.stKyuyoItem)
    Private KojoItem As New List(Of ModuleItem.stKyuyoItem)
    ''' <summary>
    ''' Holds the totals for the month last selected; until a month is chosen it is an empty table,
    ''' and that empty table is what printing would use.
    ''' </summary>
    Private Syukei As New DataTable

    Private Sub FormSyoyo_KeisanHyou_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Cursor = Cursors.WaitCursor
        Try
            ' The items must be loaded before SetComboMonth, because setting SelectedIndex there
            ' raises SelectedIndexChanged, which uses SikyuItem and KojoItem.
            FormKyuyo_Syukei.LoadMeisaiItem(DB_KYUYO(0).KYUYO, "賞与明細テーブル", ModuleItem.SYOYO_KOJO, SikyuItem, KojoItem)
            Call SetComboMonth()
        Finally
            Me.Cursor = Cursors.Default
        End Try
        If ComboBoxMonth.Items.Count = 0 Then
            MessageBox.Show(Me, "賞与支払はありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' 処理年の賞与の支給月。最後の支給月を選ぶ。
    ''' </summary>
    Private Sub SetComboMonth()
        Dim Rs As New ADODB.Recordset
        ' GROUP BY gives one row per distinct payment month in ascending order, so the last combo
        ' entry is the latest month.
        Rs.Open("SELECT 計算月 FROM 賞与 GROUP BY 計算月 ORDER BY 計算月", DB_KYUYO(0).KYUYO, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            Do Until Rs.EOF
                Dim Month As Integer = CInt(Rs.Fields("計算月").Value)
                ' For month 12, the text ends in 12月 and Data holds 12, which SelectedIndexChanged
                ' passes to GetSyukei.
                ComboBoxMonth.Items.Add(New ComboItem(SyoriYear.ToString & "年" & Month.ToString & "月", Month))
                Rs.MoveNext()
            Loop
        Finally
            Rs.Close()
        End Try
        ' Count - 1 selects the latest month and triggers aggregation; with no rows it is -1,
        ' which the change handler ignores, so the grid stays empty.
        ComboBoxMonth.SelectedIndex = ComboBoxMonth.Items.Count - 1
    End Sub

    Private Sub ComboBoxMonth_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxMonth.SelectedIndexChanged
        If ComboBoxMonth.SelectedIndex < 0 Then Exit Sub
        Dim Month As ComboItem = ComboBoxMonth.Items(ComboBoxMonth.SelectedIndex)
        Syukei = FormKyuyo_Syukei.GetSyukei("LINK_賞与", Month.Data, SikyuItem, KojoItem)
        FormKyuyo_Syukei.SetGridSyukei(gridSyukei, Syukei, SikyuItem, KojoItem)
    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        ' With no month selected, the print subtitle is empty; otherwise it is the combo text
        ' followed by 支給分.
        Dim MonthText As String = If(ComboBoxMonth.SelectedIndex < 0, "", ComboBoxMonth.Text & "支給分")
        FormKyuyo_Syukei.PrintSyukei(Me, Syukei, SikyuItem, KojoItem, "賞与.XLT", "賞与計算集計表", MonthText)
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

End Class
