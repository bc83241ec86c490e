''' <summary>
''' 月次入力の勤怠番号(R_勤怠①の固定勤怠の番号)
''' </summary>
Public Class ClassMonthlyInput

    ''' <summary>
    ''' 休暇の区分: A=6,7 B=5,8,9,11,13 C=14 (FormSyoyo_Joukin.SetKyukaGoukei)
    ''' </summary>
    Public Enum enumKyuyoKintaiColumn1
        Nenkyu = 5
        Tiko = 6
        Souzyou = 7
        Kekkin = 8
        Tokukyu = 9
        Rikyuu = 11
        SyugyouKyuusyoku = 13
        Sitai = 14
        ShukkinHiSuu = ClassKintai.enumKoteiKintaiNo.SyukkinNissuu
    End Enum

End Class
