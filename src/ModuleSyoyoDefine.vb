Imports System.Runtime.CompilerServices
Public Module ModuleSyoyoDefine
    Public Structure stSyouyoTouroku
        Dim KenkoHoken As Integer
        Dim KouseiNenkin As Integer
    End Structure
    ''' <summary>
    ''' Shared state that stays zero until SyouyoNenkinItemNo runs, so call that before reading it.
    ''' </summary>
    Public SyouyoTouroku As stSyouyoTouroku
    ''' <summary>
    ''' 事業所マスタに登録されている控除項目数によって、賞与台帳の保険料、
    ''' 厚生年金の項目番号を決定する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SyouyoNenkinItemNo(ByVal DB As ADODB.Connection)
        Dim MeisaiCount As Integer = ModuleMeisai.GetMeisaiCount(DB)
        ' Only a count of exactly 30 selects items 27 and 28; any other count, such as 25 or 31,
        ' gives 21 and 22.
        If MeisaiCount = 30 Then
            SyouyoTouroku.KenkoHoken = 27
            SyouyoTouroku.KouseiNenkin = 28
        Else
            SyouyoTouroku.KenkoHoken = 21
            SyouyoTouroku.KouseiNenkin = 22
        End If
    End Sub
End Module
