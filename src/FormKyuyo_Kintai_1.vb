''' <summary>
''' 勤怠入力①: the sheet of FormKyuyo_Kintai_12 with its 固定勤怠 (R_勤怠①) part only.
''' </summary>
Public Class FormKyuyo_Kintai_1

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ShowKintai2 = False
    End Sub

End Class
