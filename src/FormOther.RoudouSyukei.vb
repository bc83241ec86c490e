' Finds where an entry sits in the form's per-department summary arrays by a linear scan,
' returning its zero-based position or -1 when absent. The two department lookups search separate
' arrays, for salary (RoudouKyuyoSyukeiArray) and for bonus (RoudouSyouyoSyukeiArray), by
' SyozokuName. The month lookup then searches one department's RoudouSyukei entries by SikyuMonth.
Partial Public Class FormOther_RoudouSyukei
    Inherits System.Windows.Forms.Form

    Private Function GetBumonKyuyoIndex(ByVal SyozokuName As String) As Integer
        Dim stWork As stSyozokuRoudouSyukei

        ' Stays -1 when the array is Nothing or no name matches.
        GetBumonKyuyoIndex = -1

        With Me
            Dim BumonKyuyoLoop As Integer = 0
            If RoudouKyuyoSyukeiArray Is Nothing = False Then
                For Each stWork In RoudouKyuyoSyukeiArray
                    ' The first match wins, so any later duplicate name is never returned.
                    If stWork.SyozokuName = SyozokuName Then
                        GetBumonKyuyoIndex = BumonKyuyoLoop
                        Exit Function
                    End If
                    ' The counter advances only past non-matching elements, keeping it equal to
                    ' the For Each position.
                    BumonKyuyoLoop += 1
                Next
            End If
        End With
    End Function
    Private Function GetBumonSyoyoIndex(ByVal SyozokuName As String) As Integer
        Dim stWork As stSyozokuRoudouSyukei

        GetBumonSyoyoIndex = -1

        With Me
            Dim BumonSyoyoLoop As Integer = 0
            If RoudouSyouyoSyukeiArray Is Nothing = False Then
                For Each stWork In RoudouSyouyoSyukeiArray
                    If stWork.SyozokuName = SyozokuName Then
                        GetBumonSyoyoIndex = BumonSyoyoLoop
                        Exit Function
                    End If
                    BumonSyoyoLoop += 1
                Next
            End If
        End With
    End Function

    Private Function GetKyuyoIndex(ByVal SyozokuSyukei As stSyozokuRoudouSyukei, ByVal yyyymm As Integer) As Integer
        Dim stWork As stRoudouSyukei

        GetKyuyoIndex = -1

        With Me
            Dim KyuyoLoop As Integer = 0
            If SyozokuSyukei.RoudouSyukei Is Nothing = False Then
                For Each stWork In SyozokuSyukei.RoudouSyukei
                    ' This is an exact integer match, so a yyyymm of 202404 finds only an entry
                    ' whose SikyuMonth is 202404.
                    If stWork.SikyuMonth = yyyymm Then
                        GetKyuyoIndex = KyuyoLoop
                        Exit Function
                    End If
                    KyuyoLoop += 1
                Next
            End If
        End With
    End Function

End Class
