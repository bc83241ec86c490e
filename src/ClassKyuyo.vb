''' <summary>
''' 給与計算(LINK_計算区分.給与計算)の区分のうち、ModuleKyuyoDefine.enumKyuyoKeisan(月給・日給・時給・年俸)にないもの
''' </summary>
Public Class ClassKyuyo

    Public Enum enumKyuyoKeisan
        ''' <summary>
        ''' Teiji is numbered one past ModuleKyuyoDefine's Nenpou.
        ''' </summary>
        Teiji = ModuleKyuyoDefine.enumKyuyoKeisan.Nenpou + 1
    End Enum

End Class
