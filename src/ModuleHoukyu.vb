''' <summary>
''' Maps the codes 1 to 6 to the Roman numeral characters Ⅰ to Ⅵ through a fixed list searched in
''' order.
''' </summary>
Module ModuleHoukyu
    Private Structure stHoukyu
        Public HoukyuCode As Integer
        Public HoukyuName As String
        Public Sub New(ByVal _houkyuCode As Integer, ByVal _HoukyuName As String)
            HoukyuCode = _houkyuCode
            HoukyuName = _HoukyuName
        End Sub
    End Structure

    Private HoukyuList() As stHoukyu = New stHoukyu() {New stHoukyu(1, "Ⅰ"), _
                                                       New stHoukyu(2, "Ⅱ"), _
                                                       New stHoukyu(3, "Ⅲ"), _
                                                       New stHoukyu(4, "Ⅳ"), _
                                                       New stHoukyu(5, "Ⅴ"), _
                                                       New stHoukyu(6, "Ⅵ")}

    ''' <summary>
    ''' Scans the list for the first matching code and returns its numeral. Any other code, e.g. 0
    ''' or 7, gives an empty string.
    ''' </summary>
    Public Function GetHoukyuNo(ByVal HoukyuCode As Integer) As String
        Dim chkHouKyu As stHoukyu, rValue As String = ""
        For Each chkHouKyu In HoukyuList
            If chkHouKyu.HoukyuCode = HoukyuCode Then
                rValue = chkHouKyu.HoukyuName
                Exit For
            End If
        Next
        Return rValue
    End Function
End Module
