' Builds labor-insurance totals by department and by payment month for one selected year. The
' results go into the form's RoudouKyuyoSyukeiArray for monthly pay and RoudouSyouyoSyukeiArray
' for bonuses. For each month in SikyuMonthArray it picks that year's pay database, reads the
' month's pay rows and then its bonus rows, sorts each employee into an insurance class, and adds
' the headcount and amount to both the month entry and the department's Gokei. When no single
' department is chosen, every department is then summed month by month into a 全部門集計 entry placed
' first in each list. GetSyukeiMonthIndex finds a month entry by its month number alone, ignoring
' the year part of the key.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VB = Microsoft.VisualBasic

Partial Public Class FormOther_RoudouSyukei
	Inherits System.Windows.Forms.Form
	

    '**********************************************************************************
    '　関数名     : Sub CreateRoudouSyukei()
    '　機能       : 労働保険料集計のデータを作成
    '　戻り値     : 
    '　備考       : 
    '**********************************************************************************
    Private Sub CreateRoudouSyukei(ByVal syoriYear As ModuleComboListBox.ComboItem, ByVal Syozoku As ModuleComboListBox.ComboItem)
        Dim KyuyoRs As ADODB.Recordset
        Dim KeisanRs As ADODB.Recordset
        Dim Idx As Integer
        Dim sql As System.Text.StringBuilder
        Dim RoudouKyuyoSyukei As stSyozokuRoudouSyukei
        Dim RoudouSyoyoSyukei As stSyozokuRoudouSyukei
        Dim BumonKyuyoSyukei As stSyozokuRoudouSyukei
        Dim RoudouSyukei As stRoudouSyukei
        Dim KyuyoMonthSyukei As stRoudouSyukei
        Dim SyoyoMonthSyukei As stRoudouSyukei
        Dim SikyuMonthIdx As Integer
        Dim SikyuMonth As Integer
        Dim IsKoyou As Boolean
        Dim KoyouHokensyaNo As Integer
        Dim SyoyoKoyouHokensyaNo As Integer
        Dim SyoyoIsKoyou As Boolean
        Dim SikyuGaku As Integer
        Dim JIdx As Integer
        Dim Find As String
        Dim Found As Boolean
        Dim year As Integer
        Dim taisyoGai As ArrayList
        Dim hosyouNin As ArrayList
        Dim SikyuIdx As Integer

        Dim year2 As Integer
        Dim kyuyoMonthIndex As Integer
        Dim bumonKyuyoIndex As Integer
        Dim SyoyoMonthIndex As Integer
        Dim SyoyoIndex As Integer
        Dim bumonSyoyoIndex As Integer
        Dim SyoyoHoukoku As Integer

        ' year2 is the DB_KYUYO index of the selected year, taken as its offset from
        ' ClassApplication.SyoriYear. Both result lists are cleared so a rerun starts from zero.
        ' taisyoGai and hosyouNin start empty once per run and are filled inside the month loop.
        year2 = ClassApplication.SyoriYear - syoriYear.Data
        taisyoGai = New ArrayList
        hosyouNin = New ArrayList
        RoudouKyuyoSyukeiArray.Clear()
        RoudouSyouyoSyukeiArray.Clear()
        
        '**********************************************************************************
        '給与
        '**********************************************************************************
        For Each monthIndex As Integer In Me.SikyuMonthArray

            ' April to December read index year2, and January to March read year2 - 1. Because the
            ' month key below is (SyoriYear - year) * 100 + month, the lower index gives January
            ' to March the later year, so one run covers an April-to-March span.
            If monthIndex >= 4 And monthIndex <= 12 Then
                year = 0 + year2
            Else
                year = 0 + year2 - 1
            End If
            ' A month is skipped entirely if its index is outside DB_KYUYO, or if its staff or pay
            ' connection has State 0, which ADO uses for closed. A skipped month adds neither rows
            ' nor month entries.
            If year < 0 OrElse year >= ClassDatabase.DB_KYUYO.Length OrElse ClassDatabase.DB_KYUYO(year).SYOKUIN.State = 0 OrElse ClassDatabase.DB_KYUYO(year).KYUYO.State = 0 Then Continue For


            '市町への報告用
            If monthIndex = 4 OrElse monthIndex = 1 Then
                ' On months 4 and 1, the lists of pay items excluded from the premium base are
                ' refreshed from that year's pay database. Other months reuse whatever the last
                ' refresh left. The lists drive both the extra SELECT columns and the deduction
                ' further down.
                GetKoyouHokenTaisyouGai(ClassDatabase.DB_KYUYO(year).KYUYO, taisyoGai, hosyouNin)
            End If

            '計算区分から保険区分を取得
            sql = New System.Text.StringBuilder
            sql.AppendLine("SELECT")
            sql.AppendLine("  職員ID,")
            sql.AppendLine("  雇用保険")
            sql.AppendLine("FROM")
            sql.AppendLine("  計算区分")
            KeisanRs = New ADODB.Recordset
            ' Holds each employee's default 雇用保険 class from the staff database. It stays open
            ' through both the pay and bonus loops of the month and is consulted only when a row
            ' has no numeric class of its own.
            KeisanRs.Open(sql.ToString(), ClassDatabase.DB_KYUYO(year).SYOKUIN, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, -1)
            Try

                sql = New System.Text.StringBuilder
                sql.AppendLine("SELECT")
                sql.AppendLine("  給与（月次）.職員ID,")
                sql.AppendLine("  給与（月次）.所属名,")
                sql.AppendLine("  給与（月次）.雇用保険 AS 給与雇用保険,")
                sql.AppendLine("  給与（月次）.支給合計 AS 給与支給,")
                sql.AppendLine("  給与（月次）.労働保険料 AS 給与労働保険料")
                ' Each excluded item name is appended as a column named 支給 followed by that name,
                ' with commas between them. The same names are read back from each row when
                ' deducting.
                If taisyoGai.Count > 0 Then
                    sql.AppendLine(",")
                    For Idx = 0 To taisyoGai.Count - 1
                        sql.AppendLine("支給" & taisyoGai(Idx).ToString())
                        If Idx < taisyoGai.Count - 1 Then
                            sql.AppendLine(",")
                        End If
                    Next
                End If
                sql.AppendLine("FROM")
                sql.AppendLine("  給与（月次）")
                ' The department master is in a separate database file, reached with Jet's IN
                ' clause using the folder of that year's database. The LEFT JOIN keeps pay rows
                ' whose department is not in the master, and the join is used only for ordering by
                ' 所属ID.
                sql.AppendLine("  LEFT JOIN (")
                sql.AppendLine("    SELECT")
                sql.AppendLine("      *")
                sql.AppendLine("    FROM")
                sql.AppendLine("      所属マスター IN '" & ClassDatabase.DB_KYUYO(year).FolderName & "\" & ClassDatabase.KIHON & "'")
                sql.AppendLine("    ) AS T_SYOZOKU ON 給与（月次）.所属名 = T_SYOZOKU.所属名")
                sql.AppendLine("WHERE")
                sql.AppendLine("  給与（月次）.計算月 = " & monthIndex.ToString)
                ' A Data of 0 or more means one department was chosen, and its name is compared
                ' with single quotes doubled. A negative Data means all departments, and that also
                ' turns on the grand total at the end.
                If Syozoku.Data >= 0 Then
                    sql.AppendLine("  AND 給与（月次）.所属名 = '" & Syozoku.Text.Replace("'", "''") & "'")
                End If
                sql.AppendLine("ORDER BY")
                sql.AppendLine("  T_SYOZOKU.所属ID,")
                sql.AppendLine("  給与（月次）.所属名")

                KyuyoRs = New ADODB.Recordset
                KyuyoRs.Open(sql.ToString, ClassDatabase.DB_KYUYO(year).KYUYO, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                Try
                    ' Year-month key for this month. For example, when SyoriYear - year is 30 and
                    ' the month is 4, SikyuMonth is 3004, and GetSyukeiMonthIndex later gets 4
                    ' back with Mod 100.
                    SikyuMonth = (ClassApplication.SyoriYear - year) * 100 + monthIndex
                    If KyuyoRs.EOF = False Then
                        Do Until KyuyoRs.EOF
                            ' Finds or creates the department entry. A new entry gets its name and
                            ' an empty month list so the month lookup that follows has a list to
                            ' search.
                            bumonKyuyoIndex = GetBumonKyuyoIndex(KyuyoRs.Fields("所属名").Value.ToString)
                            If bumonKyuyoIndex < 0 Then
                                bumonKyuyoIndex = Me.RoudouKyuyoSyukeiArray.Add(New stSyozokuRoudouSyukei)
                                RoudouKyuyoSyukei = DirectCast(Me.RoudouKyuyoSyukeiArray(bumonKyuyoIndex), stSyozokuRoudouSyukei)
                                RoudouKyuyoSyukei.SyozokuName = KyuyoRs.Fields("所属名").Value.ToString
                                RoudouKyuyoSyukei.RoudouSyukei = New ArrayList
                            Else
                                RoudouKyuyoSyukei = DirectCast(Me.RoudouKyuyoSyukeiArray(bumonKyuyoIndex), stSyozokuRoudouSyukei)
                            End If
                            '月毎の集計
                            kyuyoMonthIndex = GetKyuyoIndex(RoudouKyuyoSyukei, SikyuMonth)
                            ' GetKyuyoIndex is given the full SikyuMonth. A negative result means
                            ' the department has no entry for it yet, so a new one is appended
                            ' carrying that key.
                            If kyuyoMonthIndex < 0 Then
                                kyuyoMonthIndex = RoudouKyuyoSyukei.RoudouSyukei.Add(New stRoudouSyukei)
                                RoudouSyukei = DirectCast(RoudouKyuyoSyukei.RoudouSyukei(kyuyoMonthIndex), stRoudouSyukei)
                                RoudouSyukei.SikyuMonth = SikyuMonth
                            Else
                                RoudouSyukei = DirectCast(RoudouKyuyoSyukei.RoudouSyukei(kyuyoMonthIndex), stRoudouSyukei)
                            End If
                            ' A numeric 給与雇用保険 on the pay row is used as the class and sets
                            ' IsKoyou. Otherwise the class comes from 計算区分, or is 0 when the
                            ' employee is not found there.
                            IsKoyou = False
                            If IsNumeric(KyuyoRs.Fields("給与雇用保険").Value) = True Then
                                KoyouHokensyaNo = KyuyoRs.Fields("給与雇用保険").Value
                                IsKoyou = True
                            Else
                                Find = "職員ID = " & KyuyoRs.Fields("職員ID").Value.ToString
                                ' The recordset returned by ADOFindFirst replaces KeisanRs, so
                                ' later lookups and the final Close act on whatever it returns.
                                KeisanRs = ADOFindFirst(KeisanRs, Find)
                                If KeisanRs.EOF = False Then
                                    KoyouHokensyaNo = KeisanRs.Fields("雇用保険").Value
                                Else
                                    KoyouHokensyaNo = 0
                                End If
                            End If
                            '202010 C#の処理をコピー
                            If IsKoyou = False AndAlso KoyouHokensyaNo <> 2 Then
                                ' The row's own figures override the class only when the class
                                ' came from 計算区分 and is not 2. Pay without a premium gives 0, and
                                ' pay with a premium gives 1. With no pay, a class of 3 becomes 0
                                ' and any other class stays as it is. For example, default class 3
                                ' with pay 200000 and premium 1200 becomes class 1.
                                If (CInt(KyuyoRs.Fields("給与支給").Value) <> 0) AndAlso (CInt(KyuyoRs.Fields("給与労働保険料").Value) = 0) Then
                                    KoyouHokensyaNo = 0
                                ElseIf (CInt(KyuyoRs.Fields("給与支給").Value) <> 0) AndAlso (CInt(KyuyoRs.Fields("給与労働保険料").Value) <> 0) Then
                                    KoyouHokensyaNo = 1
                                Else
                                    If (KoyouHokensyaNo = 3) Then
                                        KoyouHokensyaNo = 0
                                    End If
                                End If
                            End If
                            '支給総額を取得
                            SikyuGaku = KyuyoRs.Fields("給与支給").Value
                            '保険料対象外
                            For JIdx = 0 To taisyoGai.Count - 1
                                ' The premium base is the pay total minus every excluded item
                                ' column on the row. For example, a total of 300000 with one
                                ' excluded item of 20000 gives 280000.
                                SikyuGaku -= CInt(KyuyoRs.Fields("支給" & taisyoGai(JIdx).ToString).Value)
                            Next
                            ' Class 0 or 3 counts under RousaiKoyouGai. Class 1 counts under both
                            ' RousaiKoyou and Koyou, and class 2 under Koyou and KoyouUtiRoujin.
                            ' Any other value is counted nowhere. Each count and amount goes into
                            ' both the month entry and the department Gokei.
                            Select Case KoyouHokensyaNo
                                Case 0, 3
                                    RoudouSyukei.RousaiKoyouGai.Ninzu += 1
                                    RoudouSyukei.RousaiKoyouGai.SikyuGaku += SikyuGaku
                                    RoudouKyuyoSyukei.Gokei.RousaiKoyouGai.Ninzu += 1
                                    RoudouKyuyoSyukei.Gokei.RousaiKoyouGai.SikyuGaku += SikyuGaku
                                Case 1
                                    RoudouSyukei.RousaiKoyou.Ninzu += 1
                                    RoudouSyukei.RousaiKoyou.SikyuGaku += SikyuGaku
                                    RoudouKyuyoSyukei.Gokei.RousaiKoyou.Ninzu += 1
                                    RoudouKyuyoSyukei.Gokei.RousaiKoyou.SikyuGaku += SikyuGaku
                                    RoudouSyukei.Koyou.Ninzu += 1
                                    RoudouSyukei.Koyou.SikyuGaku += SikyuGaku
                                    RoudouKyuyoSyukei.Gokei.Koyou.Ninzu += 1
                                    RoudouKyuyoSyukei.Gokei.Koyou.SikyuGaku += SikyuGaku
                                Case 2
                                    RoudouSyukei.Koyou.Ninzu += 1
                                    RoudouSyukei.Koyou.SikyuGaku += SikyuGaku
                                    RoudouKyuyoSyukei.Gokei.Koyou.Ninzu += 1
                                    RoudouKyuyoSyukei.Gokei.Koyou.SikyuGaku += SikyuGaku
                                    RoudouSyukei.KoyouUtiRoujin.Ninzu += 1
                                    RoudouSyukei.KoyouUtiRoujin.SikyuGaku += SikyuGaku
                                    RoudouKyuyoSyukei.Gokei.KoyouUtiRoujin.Ninzu += 1
                                    RoudouKyuyoSyukei.Gokei.KoyouUtiRoujin.SikyuGaku += SikyuGaku
                            End Select
                            ' The updated month entry and department entry are written back into
                            ' their lists. If these st types are structures, DirectCast handed
                            ' back copies, and the additions would be lost without this step.
                            RoudouKyuyoSyukei.RoudouSyukei(kyuyoMonthIndex) = RoudouSyukei
                            RoudouKyuyoSyukeiArray(bumonKyuyoIndex) = RoudouKyuyoSyukei
                            KyuyoRs.MoveNext()
                        Loop
                    End If

                Finally
                    ' Closing in Finally releases the recordset even if reading fails, before the
                    ' bonus query reuses the same variable.
                    KyuyoRs.Close()
                End Try

                '賞与
                sql = New System.Text.StringBuilder
                ' Mirrors the pay query but reads 賞与 and has no excluded-item columns, so each
                ' bonus is counted at its full 支給合計.
                sql.AppendLine("SELECT")
                sql.AppendLine("  賞与.職員ID,")
                sql.AppendLine("  賞与.所属名,")
                sql.AppendLine("  賞与.雇用保険 AS 賞与雇用保険,")
                sql.AppendLine("  賞与.支給合計 AS 賞与支給,")
                sql.AppendLine("  賞与.労働保険料 AS 賞与労働保険料")
                sql.AppendLine("FROM")
                sql.AppendLine("  賞与")
                sql.AppendLine("  LEFT JOIN (")
                sql.AppendLine("    SELECT")
                sql.AppendLine("      *")
                sql.AppendLine("    FROM")
                sql.AppendLine("      所属マスター IN '" & ClassDatabase.DB_KYUYO(year).FolderName & "\" & ClassDatabase.KIHON & "'")
                sql.AppendLine("    ) AS T_SYOZOKU ON 賞与.所属名 = T_SYOZOKU.所属名")
                sql.AppendLine("WHERE")
                sql.AppendLine("  賞与.計算月 = " & monthIndex.ToString)
                If Syozoku.Data >= 0 Then
                    sql.AppendLine("  AND 賞与.所属名 = '" & Syozoku.Text.Replace("'", "''") & "'")
                End If
                sql.AppendLine("ORDER BY")
                sql.AppendLine("  T_SYOZOKU.所属ID,")
                sql.AppendLine("  賞与.所属名")
                KyuyoRs = New ADODB.Recordset
                KyuyoRs.Open(sql.ToString, ClassDatabase.DB_KYUYO(year).KYUYO, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                Try
                    If KyuyoRs.EOF = False Then
                        ' Uses the same year-month key as the pay rows, so a month's pay entry and
                        ' bonus entry share one key.
                        SyoyoMonthIndex = (ClassApplication.SyoriYear - year) * 100 + monthIndex
                        Do Until KyuyoRs.EOF
                            ' Bonus departments are kept in their own list, with the same
                            ' find-or-create step as for pay.
                            bumonSyoyoIndex = GetBumonSyoyoIndex(KyuyoRs.Fields("所属名").Value.ToString)
                            If bumonSyoyoIndex < 0 Then
                                bumonSyoyoIndex = RoudouSyouyoSyukeiArray.Add(New stSyozokuRoudouSyukei)
                                RoudouSyoyoSyukei = DirectCast(RoudouSyouyoSyukeiArray(bumonSyoyoIndex), stSyozokuRoudouSyukei)
                                RoudouSyoyoSyukei.SyozokuName = KyuyoRs.Fields("所属名").Value.ToString
                                RoudouSyoyoSyukei.RoudouSyukei = New ArrayList
                            Else
                                RoudouSyoyoSyukei = DirectCast(RoudouSyouyoSyukeiArray(bumonSyoyoIndex), stSyozokuRoudouSyukei)
                                RoudouSyoyoSyukei = DirectCast(RoudouSyouyoSyukeiArray(bumonSyoyoIndex), stSyozokuRoudouSyukei)
                            End If
                            SyoyoIndex = GetKyuyoIndex(RoudouSyoyoSyukei, SyoyoMonthIndex)
                            If SyoyoIndex < 0 Then
                                SyoyoIndex = RoudouSyoyoSyukei.RoudouSyukei.Add(New stRoudouSyukei)
                                RoudouSyukei = DirectCast(RoudouSyoyoSyukei.RoudouSyukei(SyoyoIndex), stRoudouSyukei)
                                RoudouSyukei.SikyuMonth = SyoyoMonthIndex
                            Else
                                RoudouSyukei = DirectCast(RoudouSyoyoSyukei.RoudouSyukei(SyoyoIndex), stRoudouSyukei)
                            End If
                            SyoyoIsKoyou = False
                            ' Unlike the pay path, a numeric 賞与雇用保険 is used as it is. The
                            ' pay/premium override runs only inside the fallback branch, when the
                            ' class came from 計算区分. SyoyoIsKoyou stays False throughout.
                            If IsNumeric(KyuyoRs.Fields("賞与雇用保険").Value) = True Then
                                SyoyoKoyouHokensyaNo = KyuyoRs.Fields("賞与雇用保険").Value
                            Else
                                Find = "職員ID = " & KyuyoRs.Fields("職員ID").Value.ToString
                                KeisanRs = ADOFindFirst(KeisanRs, Find)
                                If KeisanRs.EOF = False Then
                                    SyoyoKoyouHokensyaNo = KeisanRs.Fields("雇用保険").Value
                                Else
                                    SyoyoKoyouHokensyaNo = 0
                                End If
                                If SyoyoIsKoyou = False AndAlso SyoyoKoyouHokensyaNo <> 2 Then
                                    If (CInt(KyuyoRs.Fields("賞与支給").Value) <> 0) AndAlso (CInt(KyuyoRs.Fields("賞与労働保険料").Value) = 0) Then
                                        SyoyoKoyouHokensyaNo = 0
                                    ElseIf (CInt(KyuyoRs.Fields("賞与支給").Value) <> 0) AndAlso (CInt(KyuyoRs.Fields("賞与労働保険料").Value) <> 0) Then
                                        SyoyoKoyouHokensyaNo = 1
                                    Else
                                        If (SyoyoKoyouHokensyaNo = 3) Then
                                            SyoyoKoyouHokensyaNo = 0
                                        End If
                                    End If
                                End If
                            End If
                            SyoyoHoukoku = KyuyoRs.Fields("賞与支給").Value
                            ' Same class mapping as for pay, but the department Gokei receives
                            ' amounts only. Bonus headcounts are kept only in the month entries.
                            Select Case SyoyoKoyouHokensyaNo
                                Case 0, 3
                                    RoudouSyukei.RousaiKoyouGai.Ninzu += 1
                                    RoudouSyukei.RousaiKoyouGai.SikyuGaku += SyoyoHoukoku
                                    RoudouSyoyoSyukei.Gokei.RousaiKoyouGai.SikyuGaku += SyoyoHoukoku
                                Case 1
                                    RoudouSyukei.RousaiKoyou.Ninzu += 1
                                    RoudouSyukei.RousaiKoyou.SikyuGaku += SyoyoHoukoku
                                    RoudouSyoyoSyukei.Gokei.RousaiKoyou.SikyuGaku += SyoyoHoukoku
                                    RoudouSyukei.Koyou.Ninzu += 1
                                    RoudouSyukei.Koyou.SikyuGaku += SyoyoHoukoku
                                    RoudouSyoyoSyukei.Gokei.Koyou.SikyuGaku += SyoyoHoukoku
                                Case 2
                                    RoudouSyukei.Koyou.Ninzu += 1
                                    RoudouSyukei.Koyou.SikyuGaku += SyoyoHoukoku
                                    RoudouSyoyoSyukei.Gokei.Koyou.SikyuGaku += SyoyoHoukoku
                                    RoudouSyukei.KoyouUtiRoujin.Ninzu += 1
                                    RoudouSyukei.KoyouUtiRoujin.SikyuGaku += SyoyoHoukoku
                                    RoudouSyoyoSyukei.Gokei.KoyouUtiRoujin.SikyuGaku += SyoyoHoukoku
                            End Select
                            ' Written back for the same reason as the pay entries.
                            RoudouSyoyoSyukei.RoudouSyukei(SyoyoIndex) = RoudouSyukei
                            Me.RoudouSyouyoSyukeiArray(bumonSyoyoIndex) = RoudouSyoyoSyukei
                            KyuyoRs.MoveNext()
                        Loop
                    End If
                Finally
                    KyuyoRs.Close()
                End Try
            Finally
                ' Closed once per month after both loops, since pay rows and bonus rows both fall
                ' back on it.
                KeisanRs.Close()
            End Try
        Next
        '全集計
        If Syozoku.Data < 0 Then
            RoudouKyuyoSyukei = New stSyozokuRoudouSyukei
            RoudouKyuyoSyukei.SyozokuName = "全部門集計"
            RoudouKyuyoSyukei.RoudouSyukei = New ArrayList
            RoudouSyoyoSyukei = New stSyozokuRoudouSyukei
            RoudouSyoyoSyukei.SyozokuName = "全部門集計"
            RoudouSyoyoSyukei.RoudouSyukei = New ArrayList
            ' Departments are matched through GetSyukeiMonthIndex, that is by SikyuMonth Mod 100,
            ' and the total takes the SikyuMonth of the last department that matched. A month that
            ' no department has adds no entry.
            For Each SikyuMonthIdx In Me.SikyuMonthArray
                Found = False
                RoudouSyukei = New stRoudouSyukei
                '合計（月毎の合計）
                For Each kyuyo As stSyozokuRoudouSyukei In Me.RoudouKyuyoSyukeiArray
                    SikyuIdx = Me.GetSyukeiMonthIndex(kyuyo, SikyuMonthIdx)
                    If SikyuIdx >= 0 Then
                        KyuyoMonthSyukei = DirectCast(kyuyo.RoudouSyukei(SikyuIdx), stRoudouSyukei)
                        RoudouSyukei.SikyuMonth = KyuyoMonthSyukei.SikyuMonth
                        RoudouSyukei.Koyou.Ninzu += KyuyoMonthSyukei.Koyou.Ninzu
                        RoudouSyukei.Koyou.SikyuGaku += KyuyoMonthSyukei.Koyou.SikyuGaku
                        RoudouSyukei.KoyouUtiRoujin.Ninzu += KyuyoMonthSyukei.KoyouUtiRoujin.Ninzu
                        RoudouSyukei.KoyouUtiRoujin.SikyuGaku += KyuyoMonthSyukei.KoyouUtiRoujin.SikyuGaku
                        RoudouSyukei.RousaiKoyou.Ninzu += KyuyoMonthSyukei.RousaiKoyou.Ninzu
                        RoudouSyukei.RousaiKoyou.SikyuGaku += KyuyoMonthSyukei.RousaiKoyou.SikyuGaku
                        RoudouSyukei.RousaiKoyouGai.Ninzu += KyuyoMonthSyukei.RousaiKoyouGai.Ninzu
                        RoudouSyukei.RousaiKoyouGai.SikyuGaku += KyuyoMonthSyukei.RousaiKoyouGai.SikyuGaku
                        ' The pay grand total's Gokei collects the counts and amounts of every
                        ' department month.
                        RoudouKyuyoSyukei.Gokei.Koyou.Ninzu += KyuyoMonthSyukei.Koyou.Ninzu
                        RoudouKyuyoSyukei.Gokei.Koyou.SikyuGaku += KyuyoMonthSyukei.Koyou.SikyuGaku
                        RoudouKyuyoSyukei.Gokei.KoyouUtiRoujin.Ninzu += KyuyoMonthSyukei.KoyouUtiRoujin.Ninzu
                        RoudouKyuyoSyukei.Gokei.KoyouUtiRoujin.SikyuGaku += KyuyoMonthSyukei.KoyouUtiRoujin.SikyuGaku
                        RoudouKyuyoSyukei.Gokei.RousaiKoyou.Ninzu += KyuyoMonthSyukei.RousaiKoyou.Ninzu
                        RoudouKyuyoSyukei.Gokei.RousaiKoyou.SikyuGaku += KyuyoMonthSyukei.RousaiKoyou.SikyuGaku
                        RoudouKyuyoSyukei.Gokei.RousaiKoyouGai.Ninzu += KyuyoMonthSyukei.RousaiKoyouGai.Ninzu
                        RoudouKyuyoSyukei.Gokei.RousaiKoyouGai.SikyuGaku += KyuyoMonthSyukei.RousaiKoyouGai.SikyuGaku
                        Found = True
                    End If
                Next
                If Found = True Then
                    RoudouKyuyoSyukei.RoudouSyukei.Add(RoudouSyukei)
                End If
                ' Reset before the bonus pass, so the pay month entry already added to the list is
                ' not changed.
                Found = False
                RoudouSyukei = New stRoudouSyukei

                '合計（月毎の合計）
                For Each syoyo As stSyozokuRoudouSyukei In Me.RoudouSyouyoSyukeiArray
                    SyoyoIndex = Me.GetSyukeiMonthIndex(syoyo, SikyuMonthIdx)
                    If SyoyoIndex >= 0 Then
                        SyoyoMonthSyukei = DirectCast(syoyo.RoudouSyukei(SyoyoIndex), stRoudouSyukei)
                        RoudouSyukei.SikyuMonth = SyoyoMonthSyukei.SikyuMonth
                        RoudouSyukei.Koyou.Ninzu += SyoyoMonthSyukei.Koyou.Ninzu
                        RoudouSyukei.Koyou.SikyuGaku += SyoyoMonthSyukei.Koyou.SikyuGaku
                        RoudouSyukei.KoyouUtiRoujin.Ninzu += SyoyoMonthSyukei.KoyouUtiRoujin.Ninzu
                        RoudouSyukei.KoyouUtiRoujin.SikyuGaku += SyoyoMonthSyukei.KoyouUtiRoujin.SikyuGaku
                        RoudouSyukei.RousaiKoyou.Ninzu += SyoyoMonthSyukei.RousaiKoyou.Ninzu
                        RoudouSyukei.RousaiKoyou.SikyuGaku += SyoyoMonthSyukei.RousaiKoyou.SikyuGaku
                        RoudouSyukei.RousaiKoyouGai.Ninzu += SyoyoMonthSyukei.RousaiKoyouGai.Ninzu
                        RoudouSyukei.RousaiKoyouGai.SikyuGaku += SyoyoMonthSyukei.RousaiKoyouGai.SikyuGaku

                        ' Bonus amounts, but not bonus headcounts, are added to the pay grand
                        ' total's Gokei. They are also added to the Gokei of the pay department
                        ' with the same name, so those pay totals end up holding pay plus bonus
                        ' amounts. The bonus grand total's Gokei receives nothing here.
                        RoudouKyuyoSyukei.Gokei.Koyou.SikyuGaku += SyoyoMonthSyukei.Koyou.SikyuGaku
                        RoudouKyuyoSyukei.Gokei.KoyouUtiRoujin.SikyuGaku += SyoyoMonthSyukei.KoyouUtiRoujin.SikyuGaku
                        RoudouKyuyoSyukei.Gokei.RousaiKoyou.SikyuGaku += SyoyoMonthSyukei.RousaiKoyou.SikyuGaku
                        RoudouKyuyoSyukei.Gokei.RousaiKoyouGai.SikyuGaku += SyoyoMonthSyukei.RousaiKoyouGai.SikyuGaku
                        ' A department that has bonus rows but no pay entry gets no share of these
                        ' amounts.
                        bumonKyuyoIndex = Me.GetBumonKyuyoIndex(syoyo.SyozokuName)
                        If bumonKyuyoIndex >= 0 Then
                            BumonKyuyoSyukei = DirectCast(Me.RoudouKyuyoSyukeiArray(bumonKyuyoIndex), stSyozokuRoudouSyukei)
                            BumonKyuyoSyukei.Gokei.Koyou.SikyuGaku += SyoyoMonthSyukei.Koyou.SikyuGaku
                            BumonKyuyoSyukei.Gokei.KoyouUtiRoujin.SikyuGaku += SyoyoMonthSyukei.KoyouUtiRoujin.SikyuGaku
                            BumonKyuyoSyukei.Gokei.RousaiKoyou.SikyuGaku += SyoyoMonthSyukei.RousaiKoyou.SikyuGaku
                            BumonKyuyoSyukei.Gokei.RousaiKoyouGai.SikyuGaku += SyoyoMonthSyukei.RousaiKoyouGai.SikyuGaku
                            Me.RoudouKyuyoSyukeiArray(bumonKyuyoIndex) = BumonKyuyoSyukei
                        End If
                        Found = True
                    End If
                Next
                If Found = True Then
                    RoudouSyoyoSyukei.RoudouSyukei.Add(RoudouSyukei)
                End If
            Next
            ' Inserted at position 0, so the grand totals come first in both lists, ahead of the
            ' departments in query order.
            Me.RoudouKyuyoSyukeiArray.Insert(0, RoudouKyuyoSyukei)
            Me.RoudouSyouyoSyukeiArray.Insert(0, RoudouSyoyoSyukei)
        End If

    End Sub
    '**********************************************************************************
    '　関数名     : Sub GetSyukeiMonthIndex()
    '　機能       : 労働保険集計の配列インデックスを返す
    '　戻り値     : 
    '　備考       : 
    '**********************************************************************************
    Private Function GetSyukeiMonthIndex(ByVal Syukei As stSyozokuRoudouSyukei, ByVal mm As Integer) As Integer
        ' Returns the index of the first month entry in Syukei whose SikyuMonth Mod 100 equals mm,
        ' or -1 when nothing matches or the list is empty. The year part is ignored, so for
        ' example 3004 and 3104 both match mm = 4.
        Dim Idx As Integer

        GetSyukeiMonthIndex = -1
        For Idx = 0 To Syukei.RoudouSyukei.Count - 1
            If DirectCast(Syukei.RoudouSyukei(Idx), stRoudouSyukei).SikyuMonth Mod 100 = mm Then
                GetSyukeiMonthIndex = Idx
                Exit For
            End If
        Next
    End Function
End Class
