''' <summary>
''' Holds the attendance (勤怠) item definitions in three in-memory lists and moves them to and from
''' master tables over the shared ADODB connection ClassDatabase.DB. KoteiKintai holds the fixed
''' items from M_勤怠項目①, HendouKintai the variable items from M_勤怠項目②, and NiniKintai the optional
''' items from M_勤怠項目③ with their columns from M_勤怠項目③_SUB. Each Load method clears its list and
''' refills it from its table. Each Save method runs one INSERT per list entry, and the matching
''' Delete method empties the tables, so rewriting a table means calling Delete before Save.
''' SelectKintai_1, SetJoukinHijoukinKintaiList and SetTinginDaichoKintaiist all read KoteiKintai,
''' so LoadKintai_1 must run first; the shared helpers check values and build format strings from a
''' digit count.
''' </summary>
Public Class ClassKintai

    ''' <summary>
    ''' Result type of SetKetaFormat: the digit count, a composite format such as "{0:##0.00}" for
    ''' String.Format, and the bare pattern "##0.00" for ToString-style printing.
    ''' </summary>
    Public Structure stKetaFormat
        Dim keta As Integer
        Dim ketaFormat As String
        Dim printFormat As String
    End Structure

    ''' <summary>
    ''' Same digit count and composite format as stKetaFormat, without the bare print pattern.
    ''' </summary>
    Public Structure stPrintKetaFormat
        Dim keta As Integer
        Dim ketaFormat As String
    End Structure

    ''' <summary>
    ''' One attendance item: its number, full name, short name and digit count. A default instance
    ''' has KintaiNo 0 and KintaiName Nothing, and LoadKintai_1, SelectKintai_1 and
    ''' SetJoukinHijoukinKintaiList treat that as "no item".
    ''' </summary>
    Public Structure stKintai
        Dim KintaiNo As Integer
        Dim KintaiName As String
        Dim KintaiTansyuku As String
        Dim Keta As Integer

        ''' <summary>
        ''' The item number arrives as an enumKoteiKintaiNo but is stored as its Integer value,
        ''' which is what the numeric Case labels elsewhere compare against.
        ''' </summary>
        Public Sub New(ByVal _kintaiNo As enumKoteiKintaiNo, ByVal _kintaiName As String, ByVal _kintaiTansyuku As String, ByVal _keta As Integer)
            KintaiNo = _kintaiNo
            KintaiName = _kintaiName
            KintaiTansyuku = _kintaiTansyuku
            Keta = _keta
        End Sub
    End Structure

    ''' <summary>
    ''' Fixed items as stKintai values. After LoadKintai_1 they are in display order, not in number
    ''' order.
    ''' </summary>
    Public KoteiKintai As New ArrayList
    ''' <summary>
    ''' Variable items as stKintai in 順番 order. LoadKintai_2 always sets their Keta to 0.
    ''' </summary>
    Public HendouKintai As New ArrayList
    ''' <summary>勤怠③へ情報を追加していく.[GetNiniKintai()]を使用して情報を取得してください.</summary>
    Public NiniKintai As New ArrayList
    Public Enum enumKinteiItemNo
        KoteiKintai = 0
        HendouKintai = 1
        NiniKintai = 2
    End Enum

    ''' <summary>
    ''' Koukyu is 1 and each following member counts up by one, so Kekkin is 8, SyukkinNissuu 16,
    ''' KeiyakuKinmuJikan 17, HiYukyuSyokaTani 24 and KintaiEnd 25. The bare numbers in the Select
    ''' Case blocks below are these values.
    ''' </summary>
    Public Enum enumKoteiKintaiNo
        Koukyu = 1
        Yukyu
        Tokubetu
        KonoKangoYukyu
        KonoKangoMukyu
        Sankyu
        GyoumuByouketu
        Kekkin
        SyoubyouKyuka
        SyoubyouKyukaKokyu
        IkuKyu_Kaigo
        IkuKyu_KaigoKokyu
        IkujiTanJikan
        MisaiyouKikan
        MisaiyouKikanKokyu
        SyukkinNissuu
        KeiyakuKinmuJikan
        Zangyou100
        Zangyou125
        Zangyou135
        Zangyou150
        Zangyou60H
        Tukinkaisu
        HiYukyuSyokaTani
        KintaiEnd
    End Enum

    ''' <summary>
    ''' 有給管理で出勤日数を計算する勤務種別(それ以外は公休を計算する)
    ''' </summary>
    Public Enum enumKinmu
        SyukkinKanri = ModuleKyuyoDefine.enumKinmuSyubetu.HiJokin
    End Enum

    ''' <summary>
    ''' 有給管理表の勤怠の並び
    ''' </summary>
    Public Enum enumPattern
        SyukkinKanriYukyuKanriKiso
    End Enum

    ''' <summary>
    ''' 勤怠履歴テーブル(R_勤怠)の次にインサートするIDを返します
    ''' </summary>
    ''' <param name="SyoriMonth">処理月</param>
    ''' <param name="KintaiSyubetu">1:①勤怠 2:②勤怠 3:③勤怠</param>
    ''' <returns>勤怠履歴テーブルの次のID</returns>
    Public Function GetKintaiRirekiID(ByVal SyoriMonth As Integer, ByVal KintaiSyubetu As Integer) As Integer
        ' Stays 1 when the recordset has no row.
        Dim NextID As Integer = 1

        ' The ID is the highest ID over the whole R_勤怠 table plus one. For example, a highest ID
        ' of 41 gives 42, and an empty table, where MAX returns NULL, gives 0 + 1 = 1.
        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()
        sb.AppendLine("SELECT")
        sb.AppendLine("  MAX(ID) AS MAX_ID")
        sb.AppendLine("FROM")
        sb.AppendLine("  R_勤怠")

        Dim cmd As New ADODB.Recordset
        cmd.Open(sb.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If cmd.EOF = False Then
                NextID = If(IsDBNull(cmd.Fields("MAX_ID").Value), 0, CInt(cmd.Fields("MAX_ID").Value)) + 1
            End If
        Finally
            ' Runs in Finally, so the recordset is closed even if reading or converting MAX_ID
            ' throws.
            cmd.Close()
        End Try
        Return NextID
    End Function

    ''' <summary>
    ''' Rebuilds KoteiKintai from M_勤怠項目① in 項目No order. If the table has no rows, it uses the 24
    ''' built-in definitions instead. It then moves the items into the fixed display order below.
    ''' </summary>
    Public Sub LoadKintai_1(Optional ByVal AllKintai As Boolean = False)
        KoteiKintai.Clear()

        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()
        sb.AppendLine("SELECT")
        sb.AppendLine("  *")
        sb.AppendLine("FROM")
        sb.AppendLine("  M_勤怠項目①")
        sb.AppendLine("ORDER BY")
        sb.AppendLine("  項目No")

        Dim DB_RECORD As New ADODB.Recordset
        DB_RECORD.Open(sb.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If DB_RECORD.EOF = False Then
                Do Until DB_RECORD.EOF
                    ' tmp stays a default value (KintaiName Nothing) unless the row is item 11 or
                    ' 12 and carries a name other than the expected one. In that case the row's
                    ' names and digit count are replaced by the built-in values, with Keta 1.
                    Dim tmp As New stKintai
                    If CInt(DB_RECORD.Fields("項目No").Value) = enumKoteiKintaiNo.IkuKyu_Kaigo Then
                        If DB_RECORD.Fields("項目名").Value.ToString <> "育児・介護休業" Then
                            tmp = New stKintai(enumKoteiKintaiNo.IkuKyu_Kaigo, "育児・介護休業", "育介休業", CInt(1))
                        End If
                    ElseIf CInt(DB_RECORD.Fields("項目No").Value) = enumKoteiKintaiNo.IkuKyu_KaigoKokyu Then
                        If DB_RECORD.Fields("項目名").Value.ToString <> "（育児・介護休業）公休" Then
                            tmp = New stKintai(enumKoteiKintaiNo.IkuKyu_KaigoKokyu, "（育児・介護休業）公休", "育介公休", CInt(1))
                        End If
                    End If

                    ' A Nothing name means no override was made, so the row is taken as stored; a
                    ' NULL 桁数 becomes 0 digits.
                    If tmp.KintaiName Is Nothing = True Then
                        KoteiKintai.Add(New stKintai(DB_RECORD.Fields("項目No").Value, DB_RECORD.Fields("項目名").Value.ToString, DB_RECORD.Fields("短縮名").Value.ToString, If(IsDBNull(DB_RECORD.Fields("桁数").Value) = True, 0, CInt(DB_RECORD.Fields("桁数").Value))))
                    Else
                        KoteiKintai.Add(tmp)
                    End If

                    DB_RECORD.MoveNext()
                Loop
            Else
                ' Used only when the table is empty: one entry for each number from 1 to 24, in
                ' number order. Items 11 and 12 carry the same names that the override above
                ' enforces.
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.Koukyu, "公休", "公休", CInt(3)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.Yukyu, "有給休暇", "有給休暇", CInt(2)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.Tokubetu, "特別休暇", "特別休暇", CInt(3)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.KonoKangoYukyu, "子の看護有給", "看護有給", CInt(3)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.KonoKangoMukyu, "子の看護無給", "看護無給", CInt(3)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.Sankyu, "産休", "産休", CInt(1)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.GyoumuByouketu, "業務上の病欠", "業務病欠", CInt(2)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.Kekkin, "欠勤", "欠勤", CInt(4)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.SyoubyouKyuka, "私傷病休暇", "傷病休暇", CInt(1)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.SyoubyouKyukaKokyu, "（私傷病休暇）公休", "傷病公休", CInt(1)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.IkuKyu_Kaigo, "育児・介護休業", "育介休業", CInt(1)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.IkuKyu_KaigoKokyu, "（育児・介護休業）公休", "育介公休", CInt(1)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.IkujiTanJikan, "育児短時間勤務", "育児短勤", CInt(3)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.MisaiyouKikan, "未採用期間", "未採用", CInt(2)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.MisaiyouKikanKokyu, "（未採用期間）公休", "未採公休", CInt(1)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.SyukkinNissuu, "出勤日数", "出勤日数", CInt(4)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.KeiyakuKinmuJikan, "労働時間", "労働時間", CInt(1)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.Zangyou100, "残業１００％", "残業100%", CInt(1)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.Zangyou125, "残業１２５％", "残業125%", CInt(1)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.Zangyou135, "残業１３５％", "残業135%", CInt(1)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.Zangyou150, "残業１５０％", "残業150%", CInt(1)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.Zangyou60H, "残業６０時間超え", "残業60超", CInt(1)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.Tukinkaisu, "通勤回数", "通勤回数", CInt(1)))
                KoteiKintai.Add(New stKintai(enumKoteiKintaiNo.HiYukyuSyokaTani, "非・有休消化時間", "消化時間", CInt(1)))

            End If
        Finally
            DB_RECORD.Close()
        End Try
        ' tmpList starts as a copy so that every index already exists before the slots are
        ' overwritten.
        Dim tmpList As ArrayList = New ArrayList
        tmpList = CType(KoteiKintai.Clone(), ArrayList)

        Try
            ' Puts each item into its display slot. Slots 0 to 11 take items 1, 2, 8 and 16 to 24,
            ' and slots 12 to 23 take items 3 to 7 and 9 to 15. For example, 出勤日数 (16) sits at
            ' index 15 in number order and ends up at index 3.
            For i = 0 To KoteiKintai.Count - 1
                Dim kin As stKintai = CType(KoteiKintai(i), stKintai)
                Select Case kin.KintaiNo
                    Case 1 '公休
                        tmpList(0) = kin
                    Case 2 '有給休暇
                        tmpList(1) = kin
                    Case 8 '欠勤
                        tmpList(2) = kin
                    Case 16 '出勤日数
                        tmpList(3) = kin
                    Case 17 '契約勤務時間
                        tmpList(4) = kin
                    Case 18 '残業１００％
                        tmpList(5) = kin
                    Case 19 '残業１２５％
                        tmpList(6) = kin
                    Case 20 '残業１３５％
                        tmpList(7) = kin
                    Case 21 '残業１５０％
                        tmpList(8) = kin
                    Case 22 '残業６０時間超え
                        tmpList(9) = kin
                    Case 23 '通勤回数
                        tmpList(10) = kin
                    Case 24 '非・有休消化時間
                        tmpList(11) = kin
                    Case 3
                        tmpList(12) = kin
                    Case 4
                        tmpList(13) = kin
                    Case 5
                        tmpList(14) = kin
                    Case 6
                        tmpList(15) = kin
                    Case 7
                        tmpList(16) = kin
                    Case 9
                        tmpList(17) = kin
                    Case 10
                        tmpList(18) = kin
                    Case 11
                        tmpList(19) = kin
                    Case 12
                        tmpList(20) = kin
                    Case 13
                        tmpList(21) = kin
                    Case 14
                        tmpList(22) = kin
                    Case 15
                        tmpList(23) = kin
                End Select
            Next
        Catch ex As Exception
            Console.Write(ex.Message)
            tmpList = KoteiKintai
        End Try
        ' stKintai is a structure, so the copied list holds the items by value.
        KoteiKintai = tmpList.Clone()

    End Sub

    ''' <summary>
    ''' Runs one INSERT per KoteiKintai entry, in the current list order. It deletes nothing first,
    ''' so DeleteKintai_1 has to run before it to replace the table's contents.
    ''' </summary>
    Public Function SaveKintai_1() As Boolean
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()
        sb.AppendLine("INSERT INTO M_勤怠項目① (")
        sb.AppendLine("  項目No,")
        sb.AppendLine("  項目名,")
        sb.AppendLine("  短縮名,")
        sb.AppendLine("  桁数")
        sb.AppendLine(") VALUES (")
        sb.AppendLine("  @項目NO,")
        sb.AppendLine("  @項目名,")
        sb.AppendLine("  @短縮名,")
        sb.AppendLine("  @桁数")
        sb.AppendLine(")")
        ' Marked as prepared because the same command runs once per item, with only the parameter
        ' values changing.
        cmd.Prepared = True
        cmd.CommandText = sb.ToString()

        cmd.CreateParameter("@項目No", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
        cmd.CreateParameter("@項目名", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput)
        cmd.CreateParameter("@短縮名", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput)
        cmd.CreateParameter("@桁数", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)

        For Each tmp As stKintai In KoteiKintai
            cmd.Parameters("@項目No").Value = tmp.KintaiNo
            cmd.Parameters("@項目名").Value = tmp.KintaiName
            cmd.Parameters("@短縮名").Value = tmp.KintaiTansyuku
            cmd.Parameters("@桁数").Value = tmp.Keta
            cmd.Execute()
        Next
    End Function

    ''' <summary>
    ''' Returns False only when value is numeric and is not a whole multiple of the step for keta 1
    ''' to 4, which is 0.5, 0.25, 0.125 or 0.0625 (one over two to the keta). Non-numeric text, and
    ''' any other keta, return True. For example, "7.75" with keta 2 gives 7.75 Mod 0.25 = 0, so
    ''' True; with keta 1 it gives 0.25, so False.
    ''' </summary>
    Public Shared Function CheckDecimal(ByVal value As String, ByVal keta As Integer) As Boolean
        Dim ret As Boolean = True
        If IsNumeric(value) Then
            Dim tmp As Double = CDbl(value)
            Select Case (keta)
                Case 1
                    If (tmp Mod 0.5) <> 0 Then
                        ret = False
                    End If
                Case 2
                    If (tmp Mod 0.25) <> 0 Then
                        ret = False
                    End If
                Case 3
                    If (tmp Mod 0.125) <> 0 Then
                        ret = False
                    End If
                Case 4
                    If (tmp Mod 0.0625) <> 0 Then
                        ret = False
                    End If
            End Select
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Returns the first item with the given number. If none matches, the function value is never
    ''' assigned and a default stKintai comes back (KintaiNo 0, KintaiName Nothing).
    ''' </summary>
    Public Function SelectKintai_1(ByVal kintaiNo As enumKoteiKintaiNo) As ClassKintai.stKintai
        For Each tmp As stKintai In KoteiKintai
            If tmp.KintaiNo = kintaiNo Then
                SelectKintai_1 = tmp
                Exit For
            End If
        Next
        Return SelectKintai_1
    End Function

    ''' <summary>
    ''' Removes every row from M_勤怠項目①. A later LoadKintai_1 then falls back to the built-in
    ''' definitions.
    ''' </summary>
    Public Sub DeleteKintai_1()
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()
        sb.AppendLine("DELETE")
        sb.AppendLine("FROM")
        sb.AppendLine("  M_勤怠項目①")
        cmd.CommandText = sb.ToString()
        cmd.Execute()
    End Sub

    ''' <summary>
    ''' Rebuilds HendouKintai from M_勤怠項目② in 順番 order. An empty table leaves the list empty.
    ''' </summary>
    Public Sub LoadKintai_2()
        HendouKintai.Clear()
        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()
        sb.AppendLine("SELECT")
        sb.AppendLine("  *")
        sb.AppendLine("FROM")
        sb.AppendLine("  M_勤怠項目②")
        sb.AppendLine("ORDER BY")
        sb.AppendLine("  順番")

        Dim cmd As New ADODB.Recordset
        cmd.Open(sb.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If cmd.EOF = False Then
                Do Until cmd.EOF
                    HendouKintai.Add(New stKintai(cmd.Fields("項目No").Value, cmd.Fields("項目名").Value.ToString, cmd.Fields("短縮名").Value.ToString, 0))
                    cmd.MoveNext()
                Loop
            End If
        Finally
            cmd.Close()
        End Try
    End Sub

    Public Function SaveKintai_2() As Boolean
        ' An empty list runs no SQL at all.
        If HendouKintai.Count > 0 Then
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = ClassDatabase.DB
            Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()
            sb.AppendLine("INSERT INTO M_勤怠項目② (")
            sb.AppendLine("  項目No,")
            sb.AppendLine("  項目名,")
            sb.AppendLine("  短縮名,")
            sb.AppendLine("  順番")
            sb.AppendLine(") VALUES (")
            sb.AppendLine("  @項目NO,")
            sb.AppendLine("  @項目名,")
            sb.AppendLine("  @短縮名,")
            sb.AppendLine("  @順番")
            sb.AppendLine(")")
            cmd.Prepared = True
            cmd.CommandText = sb.ToString()

            cmd.CreateParameter("@項目No", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
            cmd.CreateParameter("@項目名", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput)
            cmd.CreateParameter("@短縮名", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput)
            cmd.CreateParameter("@順番", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)

            ' 順番 is written as the 1-based position in HendouKintai, so the list order is what
            ' LoadKintai_2 reads back. For example, the third entry is stored with 順番 3.
            Dim cnt As Integer = 1
            For Each tmp As stKintai In HendouKintai
                cmd.Parameters("@項目No").Value = tmp.KintaiNo
                cmd.Parameters("@項目名").Value = tmp.KintaiName
                cmd.Parameters("@短縮名").Value = tmp.KintaiTansyuku
                cmd.Parameters("@順番").Value = cnt
                cmd.Execute()
                cnt += 1

            Next
        End If
    End Function

    ''' <summary>
    ''' Removes every row from M_勤怠項目②, ready for a full rewrite with SaveKintai_2.
    ''' </summary>
    Public Sub DeleteKintai_2()
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()
        sb.AppendLine("DELETE")
        sb.AppendLine("FROM")
        sb.AppendLine("  M_勤怠項目②")
        cmd.CommandText = sb.ToString()
        cmd.Execute()
    End Sub

    ''' <summary>
    ''' Rebuilds NiniKintai. Every sub row is read once, in 列No order, and that recordset is then
    ''' filtered for each item so that each item gets only its own columns.
    ''' </summary>
    Public Sub LoadKintai_3()
        NiniKintai.Clear()
        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()
        sb.AppendLine("SELECT")
        sb.AppendLine("  *")
        sb.AppendLine("FROM")
        sb.AppendLine("  M_勤怠項目③_SUB")
        sb.AppendLine("ORDER BY")
        sb.AppendLine("  列No")

        Dim cmdsub As New ADODB.Recordset
        ' Opened with a keyset cursor because its Filter is set again for every header row of the
        ' second query.
        cmdsub.Open(sb.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        sb = New System.Text.StringBuilder()
        sb.AppendLine("SELECT")
        sb.AppendLine("  *")
        sb.AppendLine("FROM")
        sb.AppendLine("  M_勤怠項目③")
        sb.AppendLine("ORDER BY")
        sb.AppendLine("  項目No")
        Dim DB_RECORD As New ADODB.Recordset
        DB_RECORD.Open(sb.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            Do Until DB_RECORD.EOF
                Dim kin As stNiniKintai
                kin.KintaiNo = DB_RECORD.Fields("項目No").Value
                kin.KintaiName = DB_RECORD.Fields("項目名").Value.ToString
                kin.KintaiTansyuku = DB_RECORD.Fields("短縮名").Value.ToString
                kin.RetuSu = If(IsDBNull(DB_RECORD.Fields("列数").Value) = True, 0, CInt(DB_RECORD.Fields("列数").Value))
                kin.KintaiSub = New ArrayList
                ' Setting Filter moves to the first matching record. An item with no sub rows hits
                ' EOF at once and keeps an empty KintaiSub.
                cmdsub.Filter = "項目No = " & kin.KintaiNo.ToString
                Do Until cmdsub.EOF
                    Dim kinsub As stNiniKintaiDetail
                    kinsub.No = cmdsub.Fields("列No").Value
                    kinsub.KoumokuName = cmdsub.Fields("列名").Value.ToString
                    kinsub.Shiki = cmdsub.Fields("計算式").Value.ToString
                    ' A NULL or non-numeric 金額形式 is stored as 0.
                    kinsub.KingakuFormat = If(IsNumeric(cmdsub.Fields("金額形式").Value) = False, 0, cmdsub.Fields("金額形式").Value)

                    kin.KintaiSub.Add(kinsub)
                    cmdsub.MoveNext()
                Loop
                ' The structure is added by value, but its KintaiSub ArrayList is a reference that
                ' the list entry shares.
                NiniKintai.Add(kin)
                DB_RECORD.MoveNext()
            Loop
        Finally
            cmdsub.Close()
            DB_RECORD.Close()
        End Try
    End Sub

    ''' <summary>
    ''' One optional item: its number, names, column count RetuSu, and KintaiSub holding its
    ''' stNiniKintaiDetail columns.
    ''' </summary>
    Public Structure stNiniKintai
        Dim KintaiNo As Integer
        Dim KintaiName As String
        Dim KintaiTansyuku As String
        Dim RetuSu As Integer
        Dim KintaiSub As ArrayList
    End Structure

    ''' <summary>
    ''' One column of an optional item: its column number, column name, formula text Shiki and the
    ''' integer 金額形式 setting.
    ''' </summary>
    Public Structure stNiniKintaiDetail
        Dim No As Integer
        Dim KoumokuName As String
        Dim Shiki As String
        Dim KingakuFormat As Integer
    End Structure

    ''' <summary>
    ''' For each item, inserts its header row and then each of its columns. Every column is written
    ''' with the header's KintaiNo as 項目No, which is the link LoadKintai_3 filters on. Run
    ''' DeleteKintai_3 first to replace the stored set.
    ''' </summary>
    Public Function SaveKintai_3() As Boolean
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()
        sb.AppendLine("INSERT INTO M_勤怠項目③ (")
        sb.AppendLine("  項目No,")
        sb.AppendLine("  項目名,")
        sb.AppendLine("  短縮名,")
        sb.AppendLine("  列数")
        sb.AppendLine(") VALUES (")
        sb.AppendLine("  @項目NO,")
        sb.AppendLine("  @項目名,")
        sb.AppendLine("  @短縮名,")
        sb.AppendLine("  @列数")
        sb.AppendLine(")")
        cmd.Prepared = True
        cmd.CommandText = sb.ToString()

        cmd.CreateParameter("@項目No", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
        cmd.CreateParameter("@項目名", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput)
        cmd.CreateParameter("@短縮名", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput)
        cmd.CreateParameter("@列数", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)

        Dim cmdsub As New ADODB.Command
        cmdsub.ActiveConnection = ClassDatabase.DB
        sb = New System.Text.StringBuilder()
        sb.AppendLine("INSERT INTO M_勤怠項目③_SUB (")
        sb.AppendLine("  項目No,")
        sb.AppendLine("  列No,")
        sb.AppendLine("  列名,")
        sb.AppendLine("  計算式,")
        sb.AppendLine("  金額形式")
        sb.AppendLine(") VALUES (")
        sb.AppendLine("  @項目No,")
        sb.AppendLine("  @列No,")
        sb.AppendLine("  @列名,")
        sb.AppendLine("  @計算式,")
        sb.AppendLine("  @金額形式")
        sb.AppendLine(")")
        cmdsub.Prepared = True
        cmdsub.CommandText = sb.ToString()

        cmdsub.CreateParameter("@項目No", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
        cmdsub.CreateParameter("@列No", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
        cmdsub.CreateParameter("@列名", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput)
        cmdsub.CreateParameter("@計算式", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput)
        cmdsub.CreateParameter("@金額形式", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
        For Each tmp As stNiniKintai In NiniKintai
            cmd.Parameters("@項目No").Value = tmp.KintaiNo
            cmd.Parameters("@項目名").Value = tmp.KintaiName
            cmd.Parameters("@短縮名").Value = tmp.KintaiTansyuku
            cmd.Parameters("@列数").Value = tmp.RetuSu
            cmd.Execute()
            For Each tmpsub As stNiniKintaiDetail In tmp.KintaiSub
                cmdsub.Parameters("@項目No").Value = tmp.KintaiNo
                cmdsub.Parameters("@列No").Value = tmpsub.No
                cmdsub.Parameters("@列名").Value = tmpsub.KoumokuName
                ' An empty formula is stored as NULL. On load, DBNull's ToString gives an empty
                ' string, so the value comes back as "".
                If tmpsub.Shiki = "" Then
                    cmdsub.Parameters("@計算式").Value = DBNull.Value
                Else
                    cmdsub.Parameters("@計算式").Value = tmpsub.Shiki
                End If

                cmdsub.Parameters("@金額形式").Value = tmpsub.KingakuFormat

                cmdsub.Execute()
            Next
        Next
    End Function

    ''' <summary>
    ''' Next free optional item number: the highest 項目No plus one. For example, a highest value of 3
    ''' gives 4, and an empty table, where MAX returns NULL, gives 1.
    ''' </summary>
    Public Function MaxIdKintai_3() As Integer
        MaxIdKintai_3 = 0
        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()
        sb.AppendLine("SELECT")
        sb.AppendLine("  MAX(項目No) AS MAX_ID")
        sb.AppendLine("FROM")
        sb.AppendLine("  M_勤怠項目③")

        Dim cmd As New ADODB.Recordset
        cmd.Open(sb.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If cmd.EOF = False Then
                Return CInt(If(IsDBNull(cmd.Fields("MAX_ID").Value), 0, cmd.Fields("MAX_ID").Value)) + 1
            Else
                Return 1
            End If
        Finally
            cmd.Close()
        End Try
    End Function

    ''' <summary>
    ''' Clears both the header table and the column table with the same command object, changing
    ''' only its CommandText between the two runs.
    ''' </summary>
    Public Sub DeleteKintai_3()
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()
        sb.AppendLine("DELETE")
        sb.AppendLine("FROM")
        sb.AppendLine("  M_勤怠項目③")
        cmd.CommandText = sb.ToString()
        cmd.Execute()

        sb = New System.Text.StringBuilder()
        sb.AppendLine("DELETE")
        sb.AppendLine("FROM")
        sb.AppendLine("  M_勤怠項目③_SUB")
        cmd.CommandText = sb.ToString()
        cmd.Execute()
    End Sub

  
    ''' <summary>
    ''' 取得した[ArrayList]の値から[NiniKintai(stNiniKintai)]を取得します.
    ''' </summary>
    Public Function GetNiniKintai(ByVal no As Integer) As ClassKintai.stNiniKintai
        ' no is a 1-based position in NiniKintai (load order, by 項目No), not a 項目No. no = 1 returns
        ' element 0, and a position past the end throws.
        Return CType(NiniKintai(no - 1), stNiniKintai)
    End Function


    ''' <summary>
    ''' Builds both formats from the digit count. For example, Keta 2 pads "0" to "00", giving
    ''' "{0:##0.00}" and "##0.00". A Keta of 0 or below gives the whole-number formats.
    ''' </summary>
    Public Shared Function SetKetaFormat(Keta As Integer) As stKetaFormat
        SetKetaFormat.keta = Keta
        If Keta > 0 Then
            SetKetaFormat.ketaFormat = "{0:##0." & 0.ToString.PadLeft(Keta, "0"c) & "}"
            SetKetaFormat.printFormat = "##0." & 0.ToString.PadLeft(Keta, "0"c)
        Else
            SetKetaFormat.ketaFormat = "{0:##0}"
            SetKetaFormat.printFormat = "##0"
        End If

    End Function

    ''' <summary>
    ''' Appends fixed items, in KoteiKintai order, to the 常勤 and 非常勤 lists, creating a list that is
    ''' passed as Nothing. Items 1, 2, 4, 7, 8, 11 and 12 go to both lists. Items 3, 5, 6, 9, 10,
    ''' 13, 14 and 15 go only to the 常勤 list, and 17 to 24 go to neither. 出勤日数 (16) is held back and
    ''' placed last, or at the given 1-based position.
    ''' </summary>
    Public Sub SetJoukinHijoukinKintaiList(ByRef JoukinKintaiList As ArrayList, ByRef HiJoukinKintaiList As ArrayList _
                                           , Optional ByVal JoukinSyukkinPos As Integer = 0 _
                                           , Optional ByVal HijoukinSyukkinPos As Integer = 0)
        ' If KoteiKintai has no item 16, these stay default empty items, and it is that empty item
        ' that gets placed.
        Dim syukkinitem_joukin As stKintai = New stKintai
        Dim syukkinitem_hijoukin As stKintai = New stKintai

        If JoukinKintaiList Is Nothing = True Then
            JoukinKintaiList = New ArrayList()
        End If
        If HiJoukinKintaiList Is Nothing = True Then
            HiJoukinKintaiList = New ArrayList()
        End If
        For Each tmp As stKintai In KoteiKintai
            Select Case tmp.KintaiNo
                Case 1
                    JoukinKintaiList.Add(tmp)
                    HiJoukinKintaiList.Add(tmp)
                Case 2
                    JoukinKintaiList.Add(tmp)
                    HiJoukinKintaiList.Add(tmp)
                Case 3
                    JoukinKintaiList.Add(tmp)
                Case 4
                    JoukinKintaiList.Add(tmp)
                    HiJoukinKintaiList.Add(tmp)
                Case 5
                    JoukinKintaiList.Add(tmp)
                Case 6
                    JoukinKintaiList.Add(tmp)
                Case 7
                    JoukinKintaiList.Add(tmp)
                    HiJoukinKintaiList.Add(tmp)
                Case 8
                    JoukinKintaiList.Add(tmp)
                    HiJoukinKintaiList.Add(tmp)
                Case 9
                    JoukinKintaiList.Add(tmp)
                Case 10
                    JoukinKintaiList.Add(tmp)
                Case 11
                    JoukinKintaiList.Add(tmp)
                    HiJoukinKintaiList.Add(tmp)
                Case 12
                    JoukinKintaiList.Add(tmp)
                    HiJoukinKintaiList.Add(tmp)
                Case 13
                    JoukinKintaiList.Add(tmp)
                Case 14
                    JoukinKintaiList.Add(tmp)
                Case 15
                    JoukinKintaiList.Add(tmp)
                Case 16
                    syukkinitem_joukin = tmp
                    syukkinitem_hijoukin = tmp
                Case 17, 18, 19, 20, 21, 22, 23, 24
                    '何もしない
            End Select
        Next

        ' Puts 出勤日数 at 1-based position JoukinSyukkinPos by padding with empty items (KintaiNo 0,
        ' KintaiName Nothing). For example, with 15 entries and position 20, four blanks go at
        ' indexes 15 to 18 and 出勤日数 goes at index 19. If the list already reaches the position,
        ' 出勤日数 is inserted there and the items from it move one place on.
        If JoukinSyukkinPos > 0 Then
            '出勤日数項目位置が指定されていたら上記で追加された後
            For i As Integer = Math.Min(JoukinKintaiList.Count, JoukinSyukkinPos - 1) To JoukinSyukkinPos '指定位置まで0で追加する
                Dim EmptyItem As stKintai = Nothing
                If i < (JoukinSyukkinPos - 1) Then
                    '項目位置-1まで0で追加
                    JoukinKintaiList.Add(EmptyItem)
                Else
                    '項目位置まできたら
                    EmptyItem = syukkinitem_joukin
                    JoukinKintaiList.Insert(JoukinSyukkinPos - 1, syukkinitem_joukin)
                    Exit For
                End If
            Next
        Else
            ' With no position given, 出勤日数 goes at the end of the 常勤 list.
            JoukinKintaiList.Add(syukkinitem_joukin)
        End If

        ' The 非常勤 loop starts at the current count and appends 出勤日数 rather than inserting it. For
        ' example, with 7 entries and position 10, blanks go at indexes 7 and 8, and 出勤日数 goes at
        ' index 9, which is position 10.
        If HijoukinSyukkinPos > 0 Then
            '出勤日数項目位置が指定されていたら上記で追加された後
            For i As Integer = HiJoukinKintaiList.Count To HijoukinSyukkinPos '指定位置まで0で追加する
                Dim EmptyItem As stKintai = Nothing
                If i < (HijoukinSyukkinPos - 1) Then
                    '項目位置-1まで0で追加
                    HiJoukinKintaiList.Add(EmptyItem)
                Else
                    '項目位置まできたら
                    HiJoukinKintaiList.Add(syukkinitem_hijoukin)
                    Exit For
                End If
            Next
        Else
            ' With no position given, 出勤日数 goes at the end of the 非常勤 list.
            HiJoukinKintaiList.Add(syukkinitem_hijoukin)
        End If


    End Sub


    ''' <summary>
    ''' Appends items 2, 8, 16, 17, 18, 19, 20 and 21 in KoteiKintai order, not in Case order. After
    ''' LoadKintai_1 that is 有給休暇, 欠勤, 出勤日数, item 17 and then the four 残業 rates.
    ''' </summary>
    Public Sub SetTinginDaichoKintaiist(ByRef TinginKitaiList As ArrayList)
        If TinginKitaiList Is Nothing Then
            TinginKitaiList = New ArrayList
        End If
        For Each tmp As stKintai In KoteiKintai
            Select Case tmp.KintaiNo
                Case 16
                    TinginKitaiList.Add(tmp)
                Case 17
                    TinginKitaiList.Add(tmp)
                Case 2
                    TinginKitaiList.Add(tmp)
                Case 8
                    TinginKitaiList.Add(tmp)
                Case 18
                    TinginKitaiList.Add(tmp)
                Case 19
                    TinginKitaiList.Add(tmp)
                Case 20
                    TinginKitaiList.Add(tmp)
                Case 21
                    TinginKitaiList.Add(tmp)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' [①勤怠]の加算できない項目であるか
    ''' </summary>
    Public Shared Function checkKintaiKasan(ByVal itemNo As Integer) As Boolean

        ' Items 10, 12, 15 and 17 return False. Every other number, including numbers outside the
        ' enum, returns True.
        Select Case itemNo
            Case enumKoteiKintaiNo.SyoubyouKyukaKokyu, enumKoteiKintaiNo.IkuKyu_KaigoKokyu, enumKoteiKintaiNo.MisaiyouKikanKokyu, enumKoteiKintaiNo.KeiyakuKinmuJikan
                Return False
        End Select
        Return True
    End Function

End Class
