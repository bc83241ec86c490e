''' <summary>
''' 勤怠入力②: the sheet of FormKyuyo_Kintai_12 with its 変動勤怠 (R_勤怠②) part only.
''' </summary>
Public Class FormKyuyo_Kintai_2

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ShowKintai1 = False
    End Sub

End Class
