''' <summary>
''' Rounds a Double to Digits decimal places by scaling by 10^Digits, applying Floor or Ceiling, and
''' scaling back, with the sign choosing which one. RoundDown cuts toward zero: -1.29 at 1 digit
''' gives Ceiling(-12.9) = -12, so -1.2. RoundUp goes away from zero. RoundHalf rounds halves away
''' from zero: 1.25 gives Floor(13)/10 = 1.3, and -1.25 gives -1.3.
''' </summary>
Module ModuleRound
    ''#########################################################################
    ''######　　　　☆☆☆☆☆切り捨て　四捨五入　切り上げ☆☆☆☆☆　　　　　#####
    ''#########################################################################
    Public Function RoundDown(ByVal Value As Double, ByVal Digits As Integer) As Double
        Dim d As Double = Math.Pow(10, Digits)
        If Value > 0 Then
            Return Math.Floor(Value * d) / d
        Else
            Return Math.Ceiling(Value * d) / d
        End If
    End Function
    Public Function RoundUp(ByVal dValue As Double, ByVal Digits As Integer) As Double
        Dim dCoef As Double = Math.Pow(10, Digits)
        If dValue > 0 Then
            Return Math.Ceiling(dValue * dCoef) / dCoef
        Else
            Return Math.Floor(dValue * dCoef) / dCoef
        End If
    End Function
    Public Function RoundHalf(ByVal dValue As Double, ByVal Digits As Integer) As Double
        Dim dCoef As Double = Math.Pow(10, Digits)
        If dValue > 0 Then
            Return Math.Floor(dValue * dCoef + 0.5) / dCoef
        Else
            Return Math.Ceiling(dValue * dCoef - 0.5) / dCoef
        End If
    End Function
End Module
