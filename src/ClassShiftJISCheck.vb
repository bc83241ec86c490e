Imports System.Text

''' <summary>
''' Shift_JIS(JIS X 0208)の文字だけでできているかの判定
''' </summary>
Public Class ClassShiftJISCheck

    ''' <summary>
    ''' Shift_JISで表せない文字、NEC・IBMの拡張文字や外字を含むときはFalse
    ''' </summary>
    Public Shared Function isJis(ByVal Text As String) As Boolean
        Dim SJIS As Encoding = Encoding.GetEncoding("Shift_JIS")
        Dim Bytes() As Byte = SJIS.GetBytes(Text)
        ' A round trip that changes the text means some character had no Shift_JIS mapping and was
        ' replaced.
        If SJIS.GetString(Bytes) <> Text Then Return False
        Dim i As Integer = 0
        While i < Bytes.Length
            Dim b As Integer = Bytes(i)
            ' A lead byte advances i by two, so its trail byte is never tested as a lead byte.
            ' Single bytes advance by one.
            If (b >= &H81 AndAlso b <= &H9F) OrElse (b >= &HE0 AndAlso b <= &HFC) Then
                If b = &H87 OrElse b >= &HED Then Return False
                i += 2
            Else
                i += 1
            End If
        End While
        Return True
    End Function

End Class
