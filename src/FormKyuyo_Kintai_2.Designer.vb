<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormKyuyo_Kintai_2
    Inherits FormKyuyo_Kintai_12

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'FormKyuyo_Kintai_2
        '
        Me.Name = "FormKyuyo_Kintai_2"
        Me.Text = "月次処理 - 勤怠入力②"
        Me.ResumeLayout(False)

    End Sub
End Class
