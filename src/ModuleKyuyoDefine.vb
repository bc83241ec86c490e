''' <summary>
''' Holds the codes and labels for employee and pay classifications. stSyubetu pairs a stored ID
''' with its display name, and the arrays list those pairs for selection. Several enums name the
''' same codes: KyuyoSyubetuArray IDs 0 to 3 match enumKyuyoKeisan, KeisanZaisyokuArray matches
''' enumZaisyokuKubun, and KinmuSyubetuArray matches enumKinmuSyubetu. Changing an ID in one place
''' means changing its partner.
''' </summary>
Public Module ModuleKyuyoDefine

    Public Structure stSyubetu
        Public ID As Integer
        Public Name As String

        Public Sub New(ByVal _id As Integer, ByVal _name As String)
            ID = _id
            Name = _name
        End Sub
    End Structure

    ''' <summary>
    ''' Values are not contiguous (5, 9 and 10 are absent), so they cannot be walked as a simple
    ''' range.
    ''' </summary>
    Public Enum enumKyuyoTouroku
        KYI_NYURYOKU = 1
        KYI_KEISAN = 2
        KYI_HONPO = 3
        KYI_TUKIN = 4
        KYI_KENPO = 6
        KYI_NENKIN = 7
        KYI_JUMIN = 8
        KYI_KINGAKU = 11
    End Enum

    ''' <summary>
    ''' Each ID equals its array index, so the array can be indexed by code.
    ''' </summary>
    Public KyuyoSyubetuArray() As stSyubetu = {
        New stSyubetu(0, "月給"),
        New stSyubetu(1, "日給"),
        New stSyubetu(2, "時給"),
        New stSyubetu(3, "年俸")
    }

    Public KinmuSyubetuArray() As stSyubetu = {
        New stSyubetu(0, "常勤"),
        New stSyubetu(1, "非常勤"),
        New stSyubetu(2, "嘱託")
    }

    Public KinmuKeitaiArray() As stSyubetu = {
        New stSyubetu(0, "主勤"),
        New stSyubetu(1, "従勤")
    }

    ''' <summary>
    ''' 0 means present (有) and 1 means none (無).
    ''' </summary>
    Public KyuyoKaizenArray() As stSyubetu = {
        New stSyubetu(0, "有"),
        New stSyubetu(1, "無")
    }

    Public KeisanZaisyokuArray() As stSyubetu = {
        New stSyubetu(0, "在職"),
        New stSyubetu(1, "休職"),
        New stSyubetu(2, "退職"),
        New stSyubetu(3, "保留")
    }

    Public Enum enumKyuyoKeisan
        Gekyu = 0
        Nikyu = 1
        Jikyu = 2
        Nenpou = 3
    End Enum

    Public Enum enumRoudouHoken

        None = 0
        HokenAri = 1
        Koureisya = 2
        Rousai = 3

    End Enum

    Public Enum enumZaisyokuKubun
        Zaisyoku = 0
        Kyusyoku = 1
        Taisyoku = 2
        Horyu = 3

    End Enum

    Public Enum enumKinmuSyubetu
        Jokin = 0
        HiJokin = 1
        Syokutaku = 2

    End Enum


    Public Enum enumKintaiInputKubun
        KTI_KAISU = 1
        KTI_NITIJI = 2
        KTI_JIFUN = 3
        KTI_NITI6 = 4
        KTI_NITIJIFUN = 5
        KTI_NITI4 = 6
    End Enum

    Public Enum enumKyuyoSyubetu
        KYUYO_IPPAN = 0
        KYUYO_SYAHO = 1
        KYUYO_TUKIN = 2
        KYUYO_RODO = 3
        KYUYO_KANPU = 4
        KYUYO_KOYOUGAI = 5

    End Enum

    ''' <summary>
    ''' None is 5 rather than 0; 0 is cash payment.
    ''' </summary>
    Public Enum enumSyouyo
        Genkin = 0
        Furikomi = 1
        Furikomi_1 = 2
        Furikomi_2 = 3
        Furikomi_3 = 4
        None = 5
    End Enum

    Public Enum enumZeikin
        Sonota = 0
        Kouran = 1
        Oturan = 2
    End Enum

End Module
