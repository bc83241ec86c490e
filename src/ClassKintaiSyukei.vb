' Builds a shared, ordered list of attendance items for the simple attendance-book output by
' picking fixed item numbers out of a caller-supplied list of ClassKintai.stKintai records.
' InitJoukinKintai and InitHiJoukinKintai each reset the same shared KyuyoKintai list and refill
' it with a different fixed set of numbers, so whichever ran last decides its contents. Callers
' must run one of them before reading KyuyoKintai.
Option Explicit On

Imports System.Collections.ArrayList

Public Class ClassKintaiSyukei
    '------------------------------------------------------------------
    '   簡易版 出勤簿出力用の勤怠項目取得
    '
    Public Structure stKyuyoKintai
        Dim KintaiNo As Integer
        Dim Kintai As ClassKintai.stKintai
        Dim Keta As Integer
    End Structure

    ''' <summary>
    ''' Stays Nothing until the first Init call; afterwards it holds boxed stKyuyoKintai values in
    ''' the order they were added.
    ''' </summary>
    Public Shared KyuyoKintai As ArrayList

    ''' <summary>
    ''' Linear search that returns the first record whose KintaiNo matches. When nothing matches,
    ''' including an empty Kintai list, it returns a default stKintai instead of Nothing, so every
    ''' fixed number still gets an entry. Each element must be an stKintai or the typed For Each
    ''' cast throws.
    ''' </summary>
    Private Shared Function SetKoteiKintai(ByVal KintaiNo As Integer, ByVal Kintai As ArrayList) As ClassKintai.stKintai

        For Each f As ClassKintai.stKintai In Kintai
            If f.KintaiNo = KintaiNo Then
                Return f
            End If
        Next

        Return New ClassKintai.stKintai
    End Function

    Public Shared Sub InitJoukinKintai(ByVal Kintai As ArrayList)

        If KyuyoKintai Is Nothing Then
            KyuyoKintai = New ArrayList
        End If
        ' Clearing here keeps repeated calls from appending duplicates; the result is exactly 9
        ' entries in the order 1, 2, 3, 8, 18, 19, 20, 21, 22.
        KyuyoKintai.Clear()

        ' f is a structure, so each Add boxes a copy, and reusing f for the next item leaves the
        ' entries already added unchanged.
        Dim f As stKyuyoKintai

        f.KintaiNo = 1
        f.Kintai = SetKoteiKintai(1, Kintai)
        KyuyoKintai.Add(f)

        f.KintaiNo = 2
        f.Kintai = SetKoteiKintai(2, Kintai)
        KyuyoKintai.Add(f)

        f.KintaiNo = 3
        f.Kintai = SetKoteiKintai(3, Kintai)
        KyuyoKintai.Add(f)

        f.KintaiNo = 8
        f.Kintai = SetKoteiKintai(8, Kintai)
        KyuyoKintai.Add(f)

        f.KintaiNo = 18
        f.Kintai = SetKoteiKintai(18, Kintai)
        KyuyoKintai.Add(f)

        f.KintaiNo = 19
        f.Kintai = SetKoteiKintai(19, Kintai)
        KyuyoKintai.Add(f)

        f.KintaiNo = 20
        f.Kintai = SetKoteiKintai(20, Kintai)
        KyuyoKintai.Add(f)

        f.KintaiNo = 21
        f.Kintai = SetKoteiKintai(21, Kintai)
        KyuyoKintai.Add(f)

        f.KintaiNo = 22
        f.Kintai = SetKoteiKintai(22, Kintai)
        KyuyoKintai.Add(f)
    End Sub

    Public Shared Sub InitHiJoukinKintai(ByVal Kintai As ArrayList)

        If KyuyoKintai Is Nothing Then
            KyuyoKintai = New ArrayList
        End If
        ' This variant yields exactly 11 entries in the order 2, 8, 16 through 24, replacing
        ' whatever the other Init left behind.
        KyuyoKintai.Clear()

        Dim f As stKyuyoKintai

        f.KintaiNo = 2
        f.Kintai = SetKoteiKintai(2, Kintai)
        KyuyoKintai.Add(f)

        f.KintaiNo = 8
        f.Kintai = SetKoteiKintai(8, Kintai)
        KyuyoKintai.Add(f)

        f.KintaiNo = 16
        f.Kintai = SetKoteiKintai(16, Kintai)
        KyuyoKintai.Add(f)

        f.KintaiNo = 17
        f.Kintai = SetKoteiKintai(17, Kintai)
        KyuyoKintai.Add(f)

        f.KintaiNo = 18
        f.Kintai = SetKoteiKintai(18, Kintai)
        KyuyoKintai.Add(f)

        f.KintaiNo = 19
        f.Kintai = SetKoteiKintai(19, Kintai)
        KyuyoKintai.Add(f)

        f.KintaiNo = 20
        f.Kintai = SetKoteiKintai(20, Kintai)
        KyuyoKintai.Add(f)

        f.KintaiNo = 21
        f.Kintai = SetKoteiKintai(21, Kintai)
        KyuyoKintai.Add(f)

        f.KintaiNo = 22
        f.Kintai = SetKoteiKintai(22, Kintai)
        KyuyoKintai.Add(f)

        f.KintaiNo = 23
        f.Kintai = SetKoteiKintai(23, Kintai)
        KyuyoKintai.Add(f)

        f.KintaiNo = 24
        f.Kintai = SetKoteiKintai(24, Kintai)
        KyuyoKintai.Add(f)

    End Sub

End Class
