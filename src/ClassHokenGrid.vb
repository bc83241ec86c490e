''' <summary>
''' Names the cell positions of a grid record that spans four lines: MultiLine holds the line count,
''' and each enum indexes one line's cells.
''' </summary>
Public Class ClassHokenGrid
    ''' <summary>
    ''' Lines per record, one for each of enumLine0 to enumLine3.
    ''' </summary>
    Public MultiLine As Integer = 4

    ' --- MultiRow 健保Gridを新たに定数を加えた
    Enum enumLine0
        ''' <summary>
        ''' Kaitei is 0 in all four enums, so the first cell shares one index on every line.
        ''' </summary>
        Kaitei
        KenpoNo
        KikinNo
        Name1
        Name2
        SeinenGappi
        Syubetu
        KenpoJuuzen
        NenkinJuuzen
        Bikou
    End Enum
    ''' <summary>
    ''' Members take default values from 0 upward, so inserting one shifts every later index.
    ''' </summary>
    Enum enumLine1
        Kaitei
        TaisyouMonth
        KisoNissuu
        KinsenKingaku
        GenbutuKingaku
        Goukei1
        Goukei2
        Soukei
        KaiteiNengetu
        SokyuSiharaiGaku
    End Enum
    Enum enumLine2
        Kaitei
        TaisyouMonth
        KisoNissuu
        KinsenKingaku
        GenbutuKingaku
        Goukei1
        Goukei2
        HeikinGaku
        SyuseiHeikinGaku
        SyoukyuSa
    End Enum
    Enum enumLine3
        Kaitei
        TaisyouMonth
        KisoNissuu
        KinsenKingaku
        GenbutuKingaku
        Goukei1
        Goukei2
        KenpoKettei
        NenkinKettei
        ''' <summary>
        ''' Each enum ends at 9, giving ten cells per line.
        ''' </summary>
        SyoukyuMonth
    End Enum


End Class
