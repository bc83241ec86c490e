' Reads the maximum payslip item number from the office data, then collects the matching item
' numbers and print names from the payslip item table into two parallel lists. The first query
' decides the upper bound for the second, so the two queries must run in this order on the same
' open connection. The private enums and structures below hold per-item headcounts and amounts,
' monthly and bonus totals, and groupings by affiliation or department.
Imports ADODB
Imports System.Text


Partial Public Class FormOther_RoudouSyukei
    Inherits System.Windows.Forms.Form

#Region "労働保険対象外共済者を取得"
    ''' <summary>
    ''' Replaces whatever lists the caller passed with new ones and returns the number of rows
    ''' added, which equals the length of each list.
    ''' </summary>
    Private Function GetKoyouHokenTaisyouGai(ByVal DB As ADODB.Connection, ByRef SikyuNo As ArrayList, ByRef SikyuTitle As ArrayList) As Integer
        Dim Count As Integer = 0
        ' Stays 20 unless the office data says otherwise.
        Dim iMeisaiMax As Integer = 20
        SikyuNo = New ArrayList
        SikyuTitle = New ArrayList
        '----- 事業所データ ------------
        Dim SQL As New StringBuilder()
        Dim MyRecordset As ADODB.Recordset
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  明細24,")
        SQL.AppendLine("  明細数")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  事業所データ")
        MyRecordset = New Recordset
        MyRecordset.Open(SQL.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Try
            ' Only the first row is read; an empty table leaves the bound at 20.
            If Not MyRecordset.EOF Then
                Try
                    ' The 24 flag wins over the item count: with 明細24 true and 明細数 30 the bound is
                    ' 24. Any conversion error, such as a null field, is swallowed and leaves the
                    ' bound at whatever value it had before the error.
                    If CBool(MyRecordset.Fields("明細24").Value) Then
                        iMeisaiMax = 24
                        Exit Try
                    End If
                    ' Only a count of exactly 30 changes the bound; a count of 24 or 25 leaves it
                    ' at 20.
                    If CInt(MyRecordset.Fields("明細数").Value) = 30 Then
                        iMeisaiMax = CInt(MyRecordset.Fields("明細数").Value)
                    End If
                Catch ex As Exception

                End Try
            End If
        Finally
            MyRecordset.Close()
        End Try

        '----- 給与明細テーブル ------------
        SQL = New StringBuilder()
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  明細項目,")
        SQL.AppendLine("  印刷明細項目名")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  給与明細テーブル")
        SQL.AppendLine("WHERE")
        ' The numeric bound and the flag are concatenated straight into the SQL text, so both must
        ' render as plain integers.
        SQL.AppendLine("  明細項目 <= " & iMeisaiMax.ToString)
        SQL.AppendLine("  AND 給与種別 = " & Me.KoyouTaisyouGaiFlag.ToString)
        SQL.AppendLine("ORDER BY")
        SQL.AppendLine("  明細項目")
        MyRecordset = New Recordset
        MyRecordset.Open(SQL.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Try
            Do Until MyRecordset.EOF
                ' Both lists get one entry per row in the same order, so index i in SikyuNo
                ' matches index i in SikyuTitle.
                SikyuNo.Add(MyRecordset.Fields("明細項目").Value.ToString)
                SikyuTitle.Add(MyRecordset.Fields("印刷明細項目名").Value.ToString)
                Count += 1
                MyRecordset.MoveNext()
            Loop
        Finally
            MyRecordset.Close()
        End Try


        Return Count
    End Function

#End Region

    Private Enum enumBunrui
        None = -1
        EvverelAri = 0
        EvverelNashi = 99
    End Enum

    Private Enum enumRoudouHoken
        None = 0
        RoudouHoken = 1
        Kourei = 2
        Saigai = 3
    End Enum

    Private Structure stItem
        Dim Ninzu As Integer
        Dim SikyuGaku As Integer
    End Structure

    ''' <summary>
    ''' Monthly fields run from 4 through 12 and then 1 through 3, followed by three bonus fields
    ''' and a total.
    ''' </summary>
    Private Structure stTingin
        Dim Kyuyo_4 As Integer
        Dim Kyuyo_5 As Integer
        Dim Kyuyo_6 As Integer
        Dim Kyuyo_7 As Integer
        Dim Kyuyo_8 As Integer
        Dim Kyuyo_9 As Integer
        Dim Kyuyo_10 As Integer
        Dim Kyuyo_11 As Integer
        Dim Kyuyo_12 As Integer
        Dim Kyuyo_1 As Integer
        Dim Kyuyo_2 As Integer
        Dim Kyuyo_3 As Integer
        Dim Syouyo_1 As Integer
        Dim Syouyo_2 As Integer
        Dim Syouyo_3 As Integer
        Dim Gokei As Integer
    End Structure

    Private Structure stRoudouSyukei
        Dim SikyuMonth As Integer
        Dim RousaiKoyou As stItem    '労災
        Dim RousaiKoyouGai As stItem '労災対象外
        Dim Koyou As stItem          '雇用
        Dim KoyouUtiRoujin As stItem
    End Structure


    Private Structure stKoumoku
        Dim KoumokuName As String '審査支払項目名
        Dim Tingin As stTingin
    End Structure


    Private Structure stSyozokuRoudouSyukei
        Dim SyozokuName As String
        Dim RoudouSyukei As ArrayList
        Dim Gokei As stRoudouSyukei
    End Structure

    Private Structure stEvverelHokenGai
        Dim BumonName As String
        Dim KoyouAriKoumoku As ArrayList
        Dim KoyouNashiKoumoku As ArrayList
    End Structure

    Private Structure stRoujin
        Dim EvverelNinzu As stTingin
        Dim EvverelSikyu As stTingin
    End Structure

    Private Structure stGokei
        Dim EvverelNinzu As stTingin
        Dim EvverelSikyu As stTingin
        Dim EvverelGaiNinzu As stTingin
        Dim EvverelGaiSikyu As stTingin
    End Structure


End Class
