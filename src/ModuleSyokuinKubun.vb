''' <summary>
''' Defines the enumSyokuinKubun codes and a table that pairs each code with its display label.
''' </summary>
Module ModuleSyokuinKubun
    Public Enum enumSyokuinKubun
        None = 0
        Kaigo = 1
        Syougai = 2
        Sonota = 3
    End Enum
    Public Structure stSyokuinKubun
        Dim Kubun As Integer
        Dim Name As String

        Public Sub New(ByVal _kubun As enumSyokuinKubun, ByVal _name As String)
            ' The enum is stored as its Integer value.
            Kubun = _kubun
            Name = _name
        End Sub
    End Structure
    ''' <summary>
    ''' Entries are in code order, so SyokuinKubun(n).Kubun equals n for n = 0 to 3; None has an
    ''' empty label.
    ''' </summary>
    Public SyokuinKubun() As stSyokuinKubun = { _
                                            New stSyokuinKubun(enumSyokuinKubun.None, ""), _
                                            New stSyokuinKubun(enumSyokuinKubun.Kaigo, "介護"), _
                                            New stSyokuinKubun(enumSyokuinKubun.Syougai, "障害"), _
                                            New stSyokuinKubun(enumSyokuinKubun.Sonota, "その他") _
                                           }

End Module
