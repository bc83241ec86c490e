''' <summary>
''' Holds shared settings as public fields: SyoguKaizenBaseNendo starting at 2008, two Min/Max
''' ranges of stSyokuinMonth, the chosen PrintType combo item and SortTYpe, with enums that give
''' fixed integer codes.
''' </summary>
Module ModuleSyoguKaizen
    Public Structure stSyokuinMonth
        Dim Min As Integer
        Dim Max As Integer
    End Structure
    Public SyoguKaizenBaseNendo As Integer = 2008
    Public SakunenDoSyokuinKikan As stSyokuinMonth
    Public HonnenDoSyokuinKikan As stSyokuinMonth
    Public PrintType As ModuleComboListBox.ComboItem
    Public Enum enumPrintType
        AllPtint = 0
        SakunenTinginPrint = 1
        KonnenPrint = 2
        BasePrint = 3
        SagakuPrint = 4
        KaizenPrint = 5
    End Enum
    Public Enum enumSortType
        SyokuinID = 0
        SyokuinName = 1
    End Enum
    Public SortTYpe As enumSortType
End Module
