' Loads ClassKintai's data through three load calls, then reads item numbers and print names from
' 給与明細テーブル into two lists split by number range. This runs on form load under a wait cursor, which
' is restored even if a call throws.
Imports ADODB
Imports System.Text

Public Class FormOther_CsvOut

    '***************************************
    'クラス
    '***************************************
    Private kintai As New ClassKintai

    '***************************************
    '構造体
    '***************************************
    Private Structure stKyuuyoItem
        Dim ItemNo As Integer           '項目番号
        Dim ItemName As String          '項目名
    End Structure

    '***************************************
    '変数
    '***************************************
    Private KyuuyoSikyuItem As New ArrayList()
    ''' <summary>
    ''' Both lists hold boxed stKyuuyoItem values, and SeiKyuyoItem clears and refills them on each
    ''' call.
    ''' </summary>
    Private KyuuyoKoujoItem As New ArrayList()

    Private Sub FormOther_CsvOut_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '初期化
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.Cursor = Cursors.WaitCursor
        Try
            '勤怠情報ロード
            kintai.LoadKintai_1(False)
            kintai.LoadKintai_2()
            kintai.LoadKintai_3()

            '給与明細項目読込
            Call SeiKyuyoItem()

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub SeiKyuyoItem()
        '明細項目初期化
        Call KyuuyoSikyuItem.Clear()
        Call KyuuyoKoujoItem.Clear()

        '給与明細項目(項目名)を読込む
        Dim Sql As New System.Text.StringBuilder
        Sql.AppendLine("SELECT")
        Sql.AppendLine("  明細項目,")
        Sql.AppendLine("  印刷明細項目名")
        Sql.AppendLine("FROM")
        Sql.AppendLine("  給与明細テーブル")

        Dim rs As New ADODB.Recordset

        ' The cursor is forward-only and read-only, so rows are read once, in order, from the
        ' first DB_KYUYO entry's connection.
        Call rs.Open(Sql.ToString, ClassDatabase.DB_KYUYO(0).KYUYO, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            Do Until rs.EOF

                Dim kyuuyoItem As stKyuuyoItem

                ' A null item number becomes 0, which falls outside both ranges below, so the row
                ' is skipped.
                kyuuyoItem.ItemNo = If(IsDBNull(rs.Fields("明細項目").Value), 0, CInt(rs.Fields("明細項目").Value))
                kyuuyoItem.ItemName = rs.Fields("印刷明細項目名").Value.ToString

                ' Both ranges are inclusive: 24 goes to KyuuyoSikyuItem, 25 goes to
                ' KyuuyoKoujoItem, and 0 or 49 goes to neither.
                If kyuuyoItem.ItemNo >= 1 AndAlso kyuuyoItem.ItemNo <= 24 Then
                    '支給項目追加
                    KyuuyoSikyuItem.Add(kyuuyoItem)
                ElseIf kyuuyoItem.ItemNo >= 25 AndAlso kyuuyoItem.ItemNo <= 48 Then
                    '控除項目追加
                    KyuuyoKoujoItem.Add(kyuuyoItem)
                End If

                rs.MoveNext()
            Loop
        Finally
            ' Closing in Finally releases the recordset even if a field read or conversion throws
            ' partway through the loop.
            rs.Close()
        End Try

    End Sub

    '閉じるボタン
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

End Class
