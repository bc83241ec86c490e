' Keeps employees' standard monthly remuneration for health insurance and welfare pension in an
' ADODB database and computes the related premiums. SetSanteiData and SetGetugakuHenkouData
' average three months of pay and call GetHousyuGetugaku to turn that average into amounts and
' grades from M_社会保険料額. They then insert or update one R_社会保険_月額変更届 row per staff ID, processing
' month and filing kind (enumSyahoSantei). ReNewSyahoKakutei and ReNewSyahoJuzen write decided and
' previous values to R_社会保険_確定, and SyahoUnyou moves decided values into the previous columns once
' their application month is reached. The rate getters read the latest master row for a month and
' feed CalcKyuyoSyakaiHokenRyo, while the shared helpers decide by payment basis days which of
' three months count.
Imports ADODB

''' <summary>
''' Instance members run their SQL on the shared ClassDatabase.DB connection, with months as
''' year×100+month integers as the date parsing in the save methods expects; the Shared helpers near
''' the end issue no queries themselves and can be called without an instance.
''' </summary>
Public Class ClassSyakaiHoken
    ''' <summary>
    ''' 保険率ｸﾗｽ
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure stKenpoRitu        '健康保険料率
        ''' <summary>
        ''' GetKenpoRitu fills these from master-table integers divided by 1000.
        ''' CalcKyuyoSyakaiHokenRyo adds the employer and individual pay pair and divides again by
        ''' 1000, so they are not plain multipliers. The Syouyo fields are only filled here, never
        ''' read by the shown premium calculation.
        ''' </summary>
        Dim KenpoKyuyoKojin As Single               '給与／個人
        Dim KenpoKyuyoJigyounushi As Single         '給与／事業主
        Dim KenpoSyouyoKojin As Single              '賞与／個人
        Dim KenpoSyouyoJigyounushi As Single        '賞与／事業主

        ''' <summary>
        ''' Care-insurance rates; CalcKyuyoSyakaiHokenRyo adds the pay pair to the health rate only
        ''' when its Kaigo argument is exactly 1.
        ''' </summary>
        Dim KaigoKyuyoKojin As Single               '給与／個人
        Dim KaigoKyuyoJigyounusi As Single          '給与／事業主
        Dim KaigoSyouyoKojin As Single              '賞与／個人
        Dim KaigoSyouyoJigyounushi As Single        '賞与／事業主
    End Structure

    ''' <summary>
    ''' Welfare pension rates in the same divided-by-1000 form as stKenpoRitu; only KyuyoKojin and
    ''' KyuyoJigyounushi enter CalcKyuyoSyakaiHokenRyo.
    ''' </summary>
    Public Structure stNenkinRitu       '厚生年金料率
        Dim KyuyoKojin As Single                    '給与／個人
        Dim KyuyoJigyounushi As Single              '給与／事業主
        Dim SyouyoKojin As Single                   '賞与／個人
        Dim SyouyoJigyounushi As Single             '賞与／事業主
    End Structure

    ''' <summary>
    ''' Rate holders on the instance. CalcKyuyoSyakaiHokenRyo declares parameters with these same
    ''' names, which shadow the fields inside it, so the rates must be passed in as arguments there.
    ''' </summary>
    Public KenpoRitu As stKenpoRitu
    Public NenkinRitu As stNenkinRitu

    ''' <summary>
    ''' 等級証格ｸﾗｽ
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure stHousyuGetugaku
        ''' <summary>
        ''' Amount and grade pairs for health insurance and pension. GetHousyuGetugaku leaves a pair
        ''' at 0 when the matching insurance flag is not 1, and SetGetugakuHenkouData treats a
        ''' previous grade of 0 as unknown when deciding on a revision.
        ''' </summary>
        Dim KenpoGetugaku As Integer
        Dim KenpoToukyu As Integer
        Dim NenkinGetugaku As Integer
        Dim NenkinToukyu As Integer
    End Structure
    ''' <summary>
    ''' 社保CSV出力構造定義
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum enumSyahoCsv
        ''' <summary>
        ''' Members are numbered from 0 in declaration order, so CsvMax equals the column count, 52,
        ''' and can size a per-column array. The SyahoCsv table lists the same members in the same
        ''' order, keeping SyahoCsv(i).KoumokuNo equal to i; a member added here needs its table
        ''' entry at the same position.
        ''' </summary>
        Jigyousyo_Fugou             '事業所整理記号 郡市区符号     
        Jigyousyo_Kigou             '事業所整理記号 事業所記号
        SeiriNo                     '被保険者整理番号
        Name_Kana                   '被保険者氏名(ｶﾅ) 
        Name_Kanji                  '被保険者氏名(漢字)
        SeinenGappi_Gengo           '生年月日 元号
        SeinenGappi                 '生年月日 年月日 
        Syubetu                     '種別
        KisoNoFugou                 '基礎年金番号 課所符号    
        KisoNoBangou                '基礎年金番号 一連番号
        PostNo_Oya                  '郵便番号 親番号
        PostNo_Ko                   '郵便番号 子番号
        Addr_Kana                   '被保険者住所(ｶﾅ)
        Addr_Kanji                  '被保険者住所(漢字)
        Sikaku_Gengou               '資格取得年月日　元号
        SikakuGappi                 '資格取得年月日　年月日
        '月変用       
        JuzenGetugaku_Kenpo         '従前の標準報酬月額(健保)
        JuzenGetugaku_Kousei        '従前の標準報酬月額(厚年)

        Juzen_Gengo                 '従前の改定月　元号
        Juzen_Year                  '従前の改定月　年
        Juzen_Month                 '従前の改定月　月

        '健保組合項目
        Kenpo_HokenSyouNo           '被保険者証番号（組数が２０以内は省略可）
        '厚生年金基金項目
        Kenpo_KanyuNo               '加入員番号

        Kousei_Kasan                '加算適用
        Kousei_Kasan_Getugaku       '加算給与月額
        Kousei_Kyuyo_Getugaku       '標準給与月額
        Kousei_Kasan_Getugaku_2     '第２加算給与月額
        Kousei_Kyuyo_Getugaku_2     '第２標準給与月額

        '算定基礎届項目   ４月
        Santei_Kiso_Nissuu_4        '算定・４月・支払基礎日数
        Santei_Kiso_Kingaku_4       '算定・４月・通貨によるものの額
        Santei_Kiso_Genbutu_4       '算定・４月・現物によるものの額

        '算定基礎届項目   ５月
        Santei_Kiso_Nissuu_5        '算定・５月・支払基礎日数
        Santei_Kiso_Kingaku_5       '算定・５月・通貨によるものの額
        Santei_Kiso_Genbutu_5       '算定・５月・現物によるものの額

        '算定基礎届項目   ６月
        Santei_Kiso_Nissuu_6        '算定・６月・支払基礎日数
        Santei_Kiso_Kingaku_6       '算定・６月・通貨によるものの額
        Santei_Kiso_Genbutu_6       '算定・６月・現物によるものの額

        '算定基礎届項目
        Santei_Kiso_Heikin          '算定・修正平均額
        Santei_Kiso_Sokyu           '算定・遡及支払い額
        Santei_Kiso_SyoukyuKubun    '算定・昇(降)給区分
        Santei_Kiso_Kyusa           '算定・昇(降)給差の月額
        Santei_Kiso_SyoukyuYear     '算定・昇(降)給月(年)
        Santei_Kiso_SyoukyuMonth    '算定・昇(降)給月(月)
        Santei_Kiso_Bikou           '算定・備考

        '賞与支払い届
        Santei_Kiso_SyouyoKingaku   '賞与・通貨によるものの額
        Santei_Kiso_Syouyo_Genbutu  '賞与・現物によるものの額


        Koyou_No_4                  '雇用
        Koyou_No_6                  '雇用
        Koyou_Code                  '雇用 個人コード




        Seibetu                     '性別
        RoudouHour                  '１週間の所定労働時間(時間)
        RoudouMinut                 '１週間の所定労働時間(分)

        CsvMax
    End Enum

    ''' <summary>
    ''' Values stored in the 月額変更 column: SanteiKiso is 0 and GetugakuHenkou is 1. Queries for
    ''' SanteiKiso also accept NULL, so a row with no kind counts as a calculation-basis filing but
    ''' never as a monthly-change filing.
    ''' </summary>
    Public Enum enumSyahoSantei
        SanteiKiso                  '算定基礎届月
        GetugakuHenkou              '月額変更届月
    End Enum

    ''' <summary>
    ''' Pairs each CSV column number with its Japanese caption, one entry per enumSyahoCsv member
    ''' before CsvMax, in enum order.
    ''' </summary>
    Public SyahoCsv() As stSyahoCsv = {
        New stSyahoCsv(enumSyahoCsv.Jigyousyo_Fugou, "事業所整理記号　郡市区符号"),
        New stSyahoCsv(enumSyahoCsv.Jigyousyo_Kigou, "事業所整理記号　事業所記号"),
        New stSyahoCsv(enumSyahoCsv.SeiriNo, "被保険者整理番号"),
        New stSyahoCsv(enumSyahoCsv.Name_Kana, "被保険者氏名(ｶﾅ)"),
        New stSyahoCsv(enumSyahoCsv.Name_Kanji, "被保険者氏名(漢字)"),
        New stSyahoCsv(enumSyahoCsv.SeinenGappi_Gengo, "生年月日　元号"),
        New stSyahoCsv(enumSyahoCsv.SeinenGappi, "生年月日　年月日"),
        New stSyahoCsv(enumSyahoCsv.Syubetu, "種別"),
        New stSyahoCsv(enumSyahoCsv.KisoNoFugou, "基礎年金番号　課所符号"),
        New stSyahoCsv(enumSyahoCsv.KisoNoBangou, "基礎年金番号　一連番号"),
        New stSyahoCsv(enumSyahoCsv.PostNo_Oya, "郵便番号　親番号"),
        New stSyahoCsv(enumSyahoCsv.PostNo_Ko, "郵便番号　子番号"),
        New stSyahoCsv(enumSyahoCsv.Addr_Kana, "被保険者住所(ｶﾅ)"),
        New stSyahoCsv(enumSyahoCsv.Addr_Kanji, "被保険者住所(漢字)"),
        New stSyahoCsv(enumSyahoCsv.Sikaku_Gengou, "資格取得年月日　元号"),
        New stSyahoCsv(enumSyahoCsv.SikakuGappi, "資格取得年月日　年月日"),
        New stSyahoCsv(enumSyahoCsv.JuzenGetugaku_Kenpo, "従前の標準報酬月額(健保)"),
        New stSyahoCsv(enumSyahoCsv.JuzenGetugaku_Kousei, "従前の標準報酬月額(厚年)"),
        New stSyahoCsv(enumSyahoCsv.Juzen_Gengo, "従前の改定月　元号"),
        New stSyahoCsv(enumSyahoCsv.Juzen_Year, "従前の改定月　年"),
        New stSyahoCsv(enumSyahoCsv.Juzen_Month, "従前の改定月　月"),
        New stSyahoCsv(enumSyahoCsv.Kenpo_HokenSyouNo, "健保組合項目　被保険者証番号"),
        New stSyahoCsv(enumSyahoCsv.Kenpo_KanyuNo, "厚生年金基金項目　加入員番号"),
        New stSyahoCsv(enumSyahoCsv.Kousei_Kasan, "厚生年金基金項目　加算適用の有無"),
        New stSyahoCsv(enumSyahoCsv.Kousei_Kasan_Getugaku, "厚生年金基金項目　加算給与月額"),
        New stSyahoCsv(enumSyahoCsv.Kousei_Kyuyo_Getugaku, "厚生年金基金項目　標準給与月額"),
        New stSyahoCsv(enumSyahoCsv.Kousei_Kasan_Getugaku_2, "厚生年金基金項目　第２加算給与月額"),
        New stSyahoCsv(enumSyahoCsv.Kousei_Kyuyo_Getugaku_2, "厚生年金基金項目　第２標準給与月額"),
        New stSyahoCsv(enumSyahoCsv.Santei_Kiso_Nissuu_4, "算定基礎届項目　算定・支払基礎日数(４月)"),
        New stSyahoCsv(enumSyahoCsv.Santei_Kiso_Kingaku_4, "算定基礎届項目　算定・通貨によるものの額(４月)"),
        New stSyahoCsv(enumSyahoCsv.Santei_Kiso_Genbutu_4, "算定基礎届項目　算定・現物によるものの額(４月)"),
        New stSyahoCsv(enumSyahoCsv.Santei_Kiso_Nissuu_5, "算定基礎届項目　算定・支払基礎日数(５月)"),
        New stSyahoCsv(enumSyahoCsv.Santei_Kiso_Kingaku_5, "算定基礎届項目　算定・通貨によるものの額(５月)"),
        New stSyahoCsv(enumSyahoCsv.Santei_Kiso_Genbutu_5, "算定基礎届項目　算定・現物によるものの額(５月)"),
        New stSyahoCsv(enumSyahoCsv.Santei_Kiso_Nissuu_6, "算定基礎届項目　算定・支払基礎日数(６月)"),
        New stSyahoCsv(enumSyahoCsv.Santei_Kiso_Kingaku_6, "算定基礎届項目　算定・通貨によるものの額(６月)"),
        New stSyahoCsv(enumSyahoCsv.Santei_Kiso_Genbutu_6, "算定基礎届項目　算定・現物によるものの額(６月)"),
        New stSyahoCsv(enumSyahoCsv.Santei_Kiso_Heikin, "算定基礎届項目　算定・修正平均額"),
        New stSyahoCsv(enumSyahoCsv.Santei_Kiso_Sokyu, "算定基礎届項目　算定・遡及支払額"),
        New stSyahoCsv(enumSyahoCsv.Santei_Kiso_SyoukyuKubun, "算定基礎届項目　算定・昇(降)給区分"),
        New stSyahoCsv(enumSyahoCsv.Santei_Kiso_Kyusa, "算定基礎届項目　算定・昇(降)給差の月額"),
        New stSyahoCsv(enumSyahoCsv.Santei_Kiso_SyoukyuYear, "算定基礎届項目　算定・昇(降)給月(年)"),
        New stSyahoCsv(enumSyahoCsv.Santei_Kiso_SyoukyuMonth, "算定基礎届項目　算定・昇(降)給月(月)"),
        New stSyahoCsv(enumSyahoCsv.Santei_Kiso_Bikou, "算定基礎届項目　算定・備考"),
        New stSyahoCsv(enumSyahoCsv.Santei_Kiso_SyouyoKingaku, "賞与支払届項目　賞与・通貨によるものの額"),
        New stSyahoCsv(enumSyahoCsv.Santei_Kiso_Syouyo_Genbutu, "賞与支払届項目　賞与・現物によるものの額"),
        New stSyahoCsv(enumSyahoCsv.Koyou_No_4, "雇用保険被保険者番号４桁"),
        New stSyahoCsv(enumSyahoCsv.Koyou_No_6, "雇用保険被保険者番号６桁"),
        New stSyahoCsv(enumSyahoCsv.Koyou_Code, "雇用保険被保険者番号ＣＤ"),
        New stSyahoCsv(enumSyahoCsv.Seibetu, "性別"),
        New stSyahoCsv(enumSyahoCsv.RoudouHour, "１週間の所定労働時間(時間)"),
        New stSyahoCsv(enumSyahoCsv.RoudouMinut, "１週間の所定労働時間(分)")
    }
    ''' <summary>
    ''' One CSV column definition; the constructor only copies both arguments, and a default
    ''' instance holds KoumokuNo 0 (Jigyousyo_Fugou) with Nothing as the name.
    ''' </summary>
    Public Structure stSyahoCsv
        Dim KoumokuNo As enumSyahoCsv
        Dim KoumokuName As String
        ''' <summary>
        ''' ｺﾝｽﾄﾗｸﾀ
        ''' </summary>
        ''' <param name="_koumokuNo"></param>
        ''' <param name="_koumokuName"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _koumokuNo As enumSyahoCsv, ByVal _koumokuName As String)
            KoumokuNo = _koumokuNo
            KoumokuName = _koumokuName
        End Sub
    End Structure

    ''' <summary>
    ''' 算定基礎届登録済みかを確認する
    ''' </summary>
    ''' <param name="SyokuinID"></param>
    ''' <param name="SanteiMonth"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SanteiKisoSyokuin(ByVal SyokuinID As Integer, ByVal SanteiMonth As Integer) As Boolean
        ' Tells SetSanteiData whether to insert or update: True when at least one row exists for
        ' this staff ID and processing month whose kind is NULL or SanteiKiso. The filter matches
        ' the WHERE clause of the update in SetSanteiData, so the check and the update address the
        ' same rows.
        Dim Query As New System.Text.StringBuilder
        Query.AppendLine("SELECT")
        Query.AppendLine("  職員ID")
        Query.AppendLine("FROM")
        Query.AppendLine("  R_社会保険_月額変更届")
        Query.AppendLine("WHERE")
        Query.AppendLine("  職員ID = " + SyokuinID.ToString)
        Query.AppendLine("  AND 算定処理年月 = " + SanteiMonth.ToString)
        Query.AppendLine("  AND (月額変更 IS NULL OR 月額変更 = " + CStr(enumSyahoSantei.SanteiKiso) + ")")

        Dim rs As New ADODB.Recordset
        ' Opened forward-only and read-only because only EOF is tested; the Finally closes the
        ' recordset after either Return.
        rs.Open(Query.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Try
            If Not rs.EOF Then
                Return True
            Else
                Return False
            End If
        Finally
            rs.Close()
        End Try
    End Function

    ''' <summary>
    ''' 月額変更届登録済みかを確認する
    ''' </summary>
    ''' <param name="SyokuinID"></param>
    ''' <param name="SanteiMonth"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetugakuHenkouSyokuin(ByVal SyokuinID As Integer, ByVal SanteiMonth As Integer) As Boolean
        ' Counterpart used by SetGetugakuHenkouData; it matches only 月額変更 = GetugakuHenkou, so
        ' NULL-kind rows are not seen here, in step with that method's UPDATE filter.
        Dim Query As New System.Text.StringBuilder
        Query.AppendLine("SELECT")
        Query.AppendLine("  職員ID")
        Query.AppendLine("FROM")
        Query.AppendLine("  R_社会保険_月額変更届")
        Query.AppendLine("WHERE")
        Query.AppendLine("  職員ID = " + SyokuinID.ToString)
        Query.AppendLine("  AND 算定処理年月 = " + SanteiMonth.ToString)
        Query.AppendLine("  AND 月額変更 = " + CStr(enumSyahoSantei.GetugakuHenkou))

        Dim rs As New ADODB.Recordset
        rs.Open(Query.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Try
            If Not rs.EOF Then
                Return True
            Else
                Return False
            End If
        Finally
            rs.Close()
        End Try
    End Function
    ''' <summary>
    ''' 算定基礎届作成回数を取得する
    ''' </summary>
    ''' <param name="SanteiMonth"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSanteiKaisu(ByVal SanteiMonth As Integer) As Integer

        ' Gives the next filing count for a processing month among calculation-basis rows (kind
        ' NULL or SanteiKiso): one more than the highest stored 回数. With stored counts 1 and 2 the
        ' result is 3.
        Dim Query As New System.Text.StringBuilder
        Query.AppendLine("SELECT")
        Query.AppendLine("  MAX(回数) AS 最大回数")
        Query.AppendLine("FROM")
        Query.AppendLine("  R_社会保険_月額変更届")
        Query.AppendLine("WHERE")
        Query.AppendLine("  算定処理年月 = " + SanteiMonth.ToString)
        Query.AppendLine("  AND (月額変更 IS NULL OR 月額変更 = " + CStr(enumSyahoSantei.SanteiKiso) + ")")

        Dim rs As New ADODB.Recordset
        rs.Open(Query.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Try
            If Not rs.EOF Then
                ' MAX over no matching rows still returns one row holding NULL, read as 0, so the
                ' first filing gets 1; the EOF branch yields the same 1 if no row comes back at
                ' all.
                Return If(IsDBNull(rs.Fields("最大回数").Value), 0, CInt(rs.Fields("最大回数").Value)) + 1
            Else
                Return 1
            End If
        Finally
            rs.Close()
        End Try
    End Function
    ''' <summary>
    ''' 算定基礎届データ保存
    ''' </summary>
    ''' <param name="Nenkin"></param>
    ''' <param name="Kenpo"></param>
    ''' <param name="SanteiMonth"></param>
    ''' <param name="SanteiKingaku"></param>
    ''' <param name="Count"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetSanteiData(ByVal SyokuinID As Integer, ByVal Nenkin As Integer, ByVal Kenpo As Integer, ByVal SanteiMonth As Integer, ByVal SanteiKingaku() As Integer, ByVal Count As Integer, ByVal TekiyouMonth As Integer, ByVal Juzen As stHousyuGetugaku, ByVal JuzenMonth As Integer) As Boolean
        ' Saves a calculation-basis filing for one staff member. SanteiKingaku needs at least
        ' three amounts: SanteiMonth itself and the two months after it. Returns True after
        ' writing, or False without touching the database when the amounts sum to zero or less.
        Dim bRtn As Boolean = False
        ' SanteiMonth is split as year×100+month. CInt of the Double quotient rounds rather than
        ' truncates, which still yields the year because the month part, at most 12, keeps the
        ' fraction below .5. Day 1 is used so AddMonths below never has to clamp a day.
        Dim SanteiDate As Date = Date.Parse(CInt(SanteiMonth / 100).ToString + "/" + (SanteiMonth Mod 100).ToString + "/1")
        Dim total As Integer = 0
        Dim zyugyouin As Integer = 0
        ' Months with a positive amount are counted and all amounts summed, so the average skips
        ' unpaid months: amounts 300000, 0 and 330000 give total 630000 over 2 months, and 315000
        ' goes to RoundDown.
        For i As Integer = 0 To SanteiKingaku.Length - 1
            If SanteiKingaku(i) > 0 Then
                zyugyouin += 1
            End If
            total += SanteiKingaku(i)
        Next
        Dim heikin As Integer = 0
        If zyugyouin > 0 Then
            ' total / zyugyouin is floating-point division; the zyugyouin check avoids dividing by
            ' zero when no month is positive.
            heikin = RoundDown(total / zyugyouin, 0)
        Else
            heikin = 0
        End If
        ' Grades for the average are looked up here; the update branch writes this result, and the
        ' insert branch repeats the same call with the same arguments.
        Dim Housyuu As stHousyuGetugaku = GetHousyuGetugaku(Nenkin, Kenpo, heikin, SanteiMonth)

        '算定した場合
        If total > 0 Then
            Dim Command As New ADODB.Command
            Command.ActiveConnection = ClassDatabase.DB
            ' Repeated calls for the same staff and month rewrite the row found by
            ' SanteiKisoSyokuin instead of inserting another.
            If Not SanteiKisoSyokuin(SyokuinID, SanteiMonth) Then
                Dim Insert As New System.Text.StringBuilder
                Insert.AppendLine("INSERT INTO R_社会保険_月額変更届 (")
                Insert.AppendLine("  改定,")
                Insert.AppendLine("  確定,")
                Insert.AppendLine("  職員ID,")
                Insert.AppendLine("  算定処理年月,")
                Insert.AppendLine("  変更届月_1,")
                Insert.AppendLine("  変更届額_1,")
                Insert.AppendLine("  変更届月_2,")
                Insert.AppendLine("  変更届額_2,")
                Insert.AppendLine("  変更届月_3,")
                Insert.AppendLine("  変更届額_3,")
                Insert.AppendLine("  総計,")
                Insert.AppendLine("  3月平均,")
                Insert.AppendLine("  修正平均,")
                Insert.AppendLine("  適用年月,")
                Insert.AppendLine("  従前報酬月額（健保）,")
                Insert.AppendLine("  従前等級（健保）,")
                Insert.AppendLine("  従前報酬月額（厚年）,")
                Insert.AppendLine("  従前等級（厚年）,")
                Insert.AppendLine("  従前改定年月,")
                Insert.AppendLine("  決定報酬月額（健保）,")
                Insert.AppendLine("  決定等級（健保）,")
                Insert.AppendLine("  決定報酬月額（厚年）,")
                Insert.AppendLine("  決定等級（厚年）,")
                Insert.AppendLine("  回数,")
                Insert.AppendLine("  作成済,")
                Insert.AppendLine("  月額変更")
                Insert.AppendLine(") VALUES (")
                ' CStr(True) places the text True directly in the SQL for both 改定 and 確定; the
                ' update branch sets 改定 only and leaves 確定 as stored.
                Insert.AppendLine(CStr(True) + ",") '改定
                Insert.AppendLine(CStr(True) + ",") '確定
                Insert.AppendLine(SyokuinID.ToString + ",") '職員ID
                Dim tekiyou As Integer
                ' Each 変更届月_n column receives the day count of that calendar month when its amount
                ' is positive, and 0 otherwise.
                If SanteiKingaku(0) > 0 Then
                    tekiyou = System.DateTime.DaysInMonth(SanteiDate.Year, SanteiDate.Month)
                Else
                    tekiyou = 0
                End If
                Insert.AppendLine(SanteiMonth.ToString + ",") '算定処理年月
                Insert.AppendLine(tekiyou.ToString + ",") '変更届月_1
                Insert.AppendLine(SanteiKingaku(0).ToString + ",") '変更届額_1
                ' Advances to the next month; AddMonths rolls December over into January of the
                ' following year.
                SanteiDate = SanteiDate.AddMonths(1)
                If SanteiKingaku(1) > 0 Then
                    tekiyou = System.DateTime.DaysInMonth(SanteiDate.Year, SanteiDate.Month)
                Else
                    tekiyou = 0
                End If
                Insert.AppendLine(tekiyou.ToString + ",") '変更届月_2
                Insert.AppendLine(SanteiKingaku(1).ToString + ",") '変更届額_2
                SanteiDate = SanteiDate.AddMonths(1)
                If SanteiKingaku(2) > 0 Then
                    tekiyou = System.DateTime.DaysInMonth(SanteiDate.Year, SanteiDate.Month)
                Else
                    tekiyou = 0
                End If
                Insert.AppendLine(tekiyou.ToString + ",") '変更届月_3
                Insert.AppendLine(SanteiKingaku(2).ToString + ",") '変更届額_3
                Insert.AppendLine(total.ToString + ",") '総計
                Insert.AppendLine(heikin.ToString + ",") '３平均
                ' The insert stores 0 in 修正平均, whereas the update branch stores heikin there; 3月平均
                ' gets heikin in both.
                Insert.AppendLine(CStr(0) + ",") '修正平均
                Insert.AppendLine(TekiyouMonth.ToString + ",") '適用年月
                Insert.AppendLine(Juzen.KenpoGetugaku.ToString + ",") '従前報酬月額（健保）
                Insert.AppendLine(Juzen.KenpoToukyu.ToString + ",") '従前等級（健保）
                Insert.AppendLine(Juzen.NenkinGetugaku.ToString + ",") '従前報酬月額（厚年）
                Insert.AppendLine(Juzen.NenkinToukyu.ToString + ",") '従前厚生年金等級
                Insert.AppendLine(JuzenMonth.ToString + ",") '従前年月
                Housyuu = GetHousyuGetugaku(Nenkin, Kenpo, heikin, SanteiMonth)
                Insert.AppendLine(Housyuu.KenpoGetugaku.ToString + ",") '決定報酬月額（健保）
                Insert.AppendLine(Housyuu.KenpoToukyu.ToString + ",") '決定等級（健保）
                Insert.AppendLine(Housyuu.NenkinGetugaku.ToString + ",") '決定報酬月額（厚年）
                Insert.AppendLine(Housyuu.NenkinToukyu.ToString + ",") '決定厚生年金等級
                ' Count is stored as passed; GetSanteiKaisu is the method here that derives one
                ' past the highest stored 回数.
                Insert.AppendLine(Count.ToString + ",") '回数
                Insert.AppendLine("0,") '作成済
                ' Writes kind SanteiKiso (0) explicitly, so rows created here never carry the NULL
                ' kind that the queries also accept.
                Insert.AppendLine(CStr(enumSyahoSantei.SanteiKiso))
                Insert.AppendLine(")")
                Command.CommandText = Insert.ToString
            Else
                ' Rewrites every filing column except 確定 and 職員ID; the month walk starts again at
                ' SanteiMonth because this branch begins from the date as parsed.
                Dim Update As New System.Text.StringBuilder
                Update.AppendLine("UPDATE R_社会保険_月額変更届 SET")
                Update.AppendLine("  改定 = " + CStr(True) + ",") '改定
                Dim tekiyou As Integer
                If SanteiKingaku(0) > 0 Then
                    tekiyou = System.DateTime.DaysInMonth(SanteiDate.Year, SanteiDate.Month)
                Else
                    tekiyou = 0
                End If
                Update.AppendLine("  変更届月_1 = " + tekiyou.ToString + ",") '変更届月_1
                Update.AppendLine("  変更届額_1 = " + SanteiKingaku(0).ToString + ",") '変更届額_1
                SanteiDate = SanteiDate.AddMonths(1)
                If SanteiKingaku(1) > 0 Then
                    tekiyou = System.DateTime.DaysInMonth(SanteiDate.Year, SanteiDate.Month)
                Else
                    tekiyou = 0
                End If
                Update.AppendLine("  変更届月_2 = " + tekiyou.ToString + ",") '変更届月_2
                Update.AppendLine("  変更届額_2 = " + SanteiKingaku(1).ToString + ",") '変更届額_2
                SanteiDate = SanteiDate.AddMonths(1)
                If SanteiKingaku(2) > 0 Then
                    tekiyou = System.DateTime.DaysInMonth(SanteiDate.Year, SanteiDate.Month)
                Else
                    tekiyou = 0
                End If
                Update.AppendLine("  変更届月_3 = " + tekiyou.ToString + ",") '変更届月_3
                Update.AppendLine("  変更届額_3 = " + SanteiKingaku(2).ToString + ",") '変更届額_3
                Update.AppendLine("  総計 = " + total.ToString + ",") '総計
                Update.AppendLine("  3月平均 = " + heikin.ToString + ",") '３平均
                Update.AppendLine("  修正平均 = " + heikin.ToString + ",") '修正平均
                Update.AppendLine("  適用年月 = " + TekiyouMonth.ToString + ",") '適用年月
                Update.AppendLine("  従前報酬月額（健保） = " + Juzen.KenpoGetugaku.ToString + ",") '従前報酬月額（健保）
                Update.AppendLine("  従前等級（健保） = " + Juzen.KenpoToukyu.ToString + ",") '従前等級（健保）
                Update.AppendLine("  従前報酬月額（厚年） = " + Juzen.NenkinGetugaku.ToString + ",") '従前報酬月額（厚年）
                Update.AppendLine("  従前等級（厚年）= " + Juzen.NenkinToukyu.ToString + ",") '従前厚生年金等級
                Update.AppendLine("  従前改定年月 = " + JuzenMonth.ToString + ",") '従前年月
                Update.AppendLine("  決定報酬月額（健保） = " + Housyuu.KenpoGetugaku.ToString + ",") '決定報酬月額（健保）
                Update.AppendLine("  決定等級（健保） = " + Housyuu.KenpoToukyu.ToString + ",") '決定等級（健保）
                Update.AppendLine("  決定報酬月額（厚年） = " + Housyuu.NenkinGetugaku.ToString + ",") '決定報酬月額（厚年）
                Update.AppendLine("  決定等級（厚年）= " + Housyuu.NenkinToukyu.ToString + ",") '決定厚生年金等級
                Update.AppendLine("  回数 = " + Count.ToString + ",") '回数
                Update.AppendLine("  作成済 = 0,") '作成済
                Update.AppendLine("  月額変更 = " + CStr(enumSyahoSantei.SanteiKiso))

                Update.AppendLine("WHERE")
                Update.AppendLine("  職員ID = " + SyokuinID.ToString)
                Update.AppendLine("  AND 算定処理年月 = " + SanteiMonth.ToString)
                ' Same kind filter as SanteiKisoSyokuin; a matching NULL-kind row is turned into
                ' an explicit SanteiKiso row by the SET above.
                Update.AppendLine("  AND (月額変更 IS NULL OR 月額変更 = " + CStr(enumSyahoSantei.SanteiKiso) + ")")

                Command.CommandText = Update.ToString
            End If

            ' Runs on the shared connection without a transaction of its own, so a transaction the
            ' caller opened on ClassDatabase.DB decides whether this write is kept.
            Command.Execute()

            bRtn = True

        End If
        Return bRtn
    End Function
    ''' <summary>
    ''' 月額変更届データ保存
    ''' </summary>
    ''' <param name="SyokuinID"></param>
    ''' <param name="Nenkin"></param>
    ''' <param name="Kenpo"></param>
    ''' <param name="SanteiMonth"></param>
    ''' <param name="SanteiKingaku"></param>
    ''' <param name="Count"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetGetugakuHenkouData(ByVal SyokuinID As Integer, ByVal Nenkin As Integer, ByVal Kenpo As Integer, ByVal SanteiMonth As Integer, ByVal SanteiKingaku() As Integer, ByVal Count As Integer, ByVal TekiyouMonth As Integer, ByVal Juzen As stHousyuGetugaku, ByVal JuzenMonth As Integer) As Boolean
        ' Saves a monthly-change filing. Unlike SetSanteiData, SanteiKingaku covers the three
        ' months ending at SanteiMonth, and 改定 comes from the grade change instead of being fixed
        ' to True. Returns False without writing when the amounts sum to zero or less.
        Dim bRtn As Boolean = False
        Dim Kaitei As Boolean = False

        Dim SanteiDate As Date = Date.Parse(CInt(SanteiMonth / 100).ToString + "/" + (SanteiMonth Mod 100).ToString + "/1")
        ' Stepping back two months makes the three amounts end at SanteiMonth: a processing month
        ' of March takes day counts from January, February and March, and January reaches into
        ' November and December of the year before.
        SanteiDate = SanteiDate.AddMonths(-2)

        Dim total As Integer = 0
        Dim zyugyouin As Integer = 0

        For i As Integer = 0 To SanteiKingaku.Length - 1
            If SanteiKingaku(i) > 0 Then
                zyugyouin += 1
            End If
            total += SanteiKingaku(i)
        Next
        Dim heikin As Integer = 0
        If zyugyouin > 0 Then
            heikin = RoundDown(total / zyugyouin, 0)
        Else
            heikin = 0
        End If
        Dim Housyuu As stHousyuGetugaku = GetHousyuGetugaku(Nenkin, Kenpo, heikin, SanteiMonth)
        ' A revision applies when either insurance's grade moves by two or more from a known
        ' previous grade: previous 20 against new 22 or 18 sets Kaitei, against 21 it does not. A
        ' previous grade of 0 never triggers it.
        If Juzen.KenpoToukyu > 0 AndAlso Math.Abs(Juzen.KenpoToukyu - Housyuu.KenpoToukyu) >= 2 Then
            Kaitei = True
        End If
        If Juzen.NenkinToukyu > 0 AndAlso Math.Abs(Juzen.NenkinToukyu - Housyuu.NenkinToukyu) >= 2 Then
            Kaitei = True
        End If

        '算定した場合
        If total > 0 Then
            Dim Command As New ADODB.Command
            Command.ActiveConnection = ClassDatabase.DB
            ' The choice rests on GetugakuHenkouSyokuin, which sees only GetugakuHenkou rows, so a
            ' calculation-basis row for the same staff and month is never overwritten here.
            If Not GetugakuHenkouSyokuin(SyokuinID, SanteiMonth) Then
                Dim Insert As New System.Text.StringBuilder

                Insert.AppendLine("INSERT INTO R_社会保険_月額変更届 (")
                Insert.AppendLine("  改定,")
                Insert.AppendLine("  職員ID,")
                Insert.AppendLine("  算定処理年月,")
                Insert.AppendLine("  変更届月_1,")
                Insert.AppendLine("  変更届額_1,")
                Insert.AppendLine("  変更届月_2,")
                Insert.AppendLine("  変更届額_2,")
                Insert.AppendLine("  変更届月_3,")
                Insert.AppendLine("  変更届額_3,")
                Insert.AppendLine("  総計,")
                Insert.AppendLine("  3月平均,")
                Insert.AppendLine("  修正平均,")
                Insert.AppendLine("  適用年月,")
                Insert.AppendLine("  従前報酬月額（健保）,")
                Insert.AppendLine("  従前等級（健保）,")
                Insert.AppendLine("  従前報酬月額（厚年）,")
                Insert.AppendLine("  従前等級（厚年）,")
                Insert.AppendLine("  従前改定年月,")
                Insert.AppendLine("  決定報酬月額（健保）,")
                Insert.AppendLine("  決定等級（健保）,")
                Insert.AppendLine("  決定報酬月額（厚年）,")
                Insert.AppendLine("  決定等級（厚年）,")
                Insert.AppendLine("  回数,")
                Insert.AppendLine("  作成済,")
                Insert.AppendLine("  月額変更")
                Insert.AppendLine(") VALUES (")
                ' Kaitei goes into the SQL as the text True or False; this insert names no 確定
                ' column.
                Insert.AppendLine(CStr(Kaitei) + ",") '改定
                Insert.AppendLine(SyokuinID.ToString + ",") '職員ID
                Dim tekiyou As Integer
                If SanteiKingaku(0) > 0 Then
                    tekiyou = System.DateTime.DaysInMonth(SanteiDate.Year, SanteiDate.Month)
                Else
                    tekiyou = 0
                End If
                Insert.AppendLine(SanteiMonth.ToString + ",") '算定処理年月
                Insert.AppendLine(tekiyou.ToString + ",") '変更届月_1
                Insert.AppendLine(SanteiKingaku(0).ToString + ",") '変更届額_1
                SanteiDate = SanteiDate.AddMonths(1)

                If SanteiKingaku(1) > 0 Then
                    tekiyou = System.DateTime.DaysInMonth(SanteiDate.Year, SanteiDate.Month)
                Else
                    tekiyou = 0
                End If
                Insert.AppendLine(tekiyou.ToString + ",") '変更届月_2
                Insert.AppendLine(SanteiKingaku(1).ToString + ",") '変更届額_2
                SanteiDate = SanteiDate.AddMonths(1)

                If SanteiKingaku(2) > 0 Then
                    tekiyou = System.DateTime.DaysInMonth(SanteiDate.Year, SanteiDate.Month)
                Else
                    tekiyou = 0
                End If
                Insert.AppendLine(tekiyou.ToString + ",") '変更届月_3
                Insert.AppendLine(SanteiKingaku(2).ToString + ",") '変更届額_3
                Insert.AppendLine(total.ToString + ",") '総計
                Insert.AppendLine(heikin.ToString + ",") '３平均
                ' Here both 3月平均 and 修正平均 receive heikin.
                Insert.AppendLine(heikin.ToString + ",") '修正平均
                Insert.AppendLine(TekiyouMonth.ToString + ",") '適用年月
                Insert.AppendLine(Juzen.KenpoGetugaku.ToString + ",") '従前報酬月額（健保）
                Insert.AppendLine(Juzen.KenpoToukyu.ToString + ",") '従前等級（健保）
                Insert.AppendLine(Juzen.NenkinGetugaku.ToString + ",") '従前報酬月額（厚年）
                Insert.AppendLine(Juzen.NenkinToukyu.ToString + ",") '従前厚生年金等級
                Insert.AppendLine(JuzenMonth.ToString + ",") '従前年月
                Insert.AppendLine(Housyuu.KenpoGetugaku.ToString + ",") '決定報酬月額（健保）
                Insert.AppendLine(Housyuu.KenpoToukyu.ToString + ",") '決定等級（健保）
                Insert.AppendLine(Housyuu.NenkinGetugaku.ToString + ",") '決定報酬月額（厚年）
                Insert.AppendLine(Housyuu.NenkinToukyu.ToString + ",") '決定厚生年金等級
                Insert.AppendLine(Count.ToString + ",") '回数
                Insert.AppendLine("0,") '作成済
                Insert.AppendLine(CStr(enumSyahoSantei.GetugakuHenkou))
                Insert.AppendLine(")")

                Command.CommandText = Insert.ToString
            Else
                Dim Update As New System.Text.StringBuilder
                Update.AppendLine("UPDATE R_社会保険_月額変更届 SET")
                Update.AppendLine("  改定 = " + CStr(Kaitei) + ",") '改定
                Dim tekiyou As Integer
                ' The If operator evaluates only the chosen branch, so DaysInMonth is skipped for
                ' months whose amount is not positive.
                tekiyou = If(SanteiKingaku(0) > 0, System.DateTime.DaysInMonth(SanteiDate.Year, SanteiDate.Month), 0)
                Update.AppendLine("  変更届月_1 = " + tekiyou.ToString + ",") '変更届月_1
                Update.AppendLine("  変更届額_1 = " + SanteiKingaku(0).ToString + ",") '変更届額_1
                SanteiDate = SanteiDate.AddMonths(1)
                tekiyou = If(SanteiKingaku(1) > 0, System.DateTime.DaysInMonth(SanteiDate.Year, SanteiDate.Month), 0)
                Update.AppendLine("  変更届月_2 = " + tekiyou.ToString + ",") '変更届月_2
                Update.AppendLine("  変更届額_2 = " + SanteiKingaku(1).ToString + ",") '変更届額_2
                SanteiDate = SanteiDate.AddMonths(1)
                tekiyou = If(SanteiKingaku(2) > 0, System.DateTime.DaysInMonth(SanteiDate.Year, SanteiDate.Month), 0)
                Update.AppendLine("  変更届月_3 = " + tekiyou.ToString + ",") '変更届月_3
                Update.AppendLine("  変更届額_3 = " + SanteiKingaku(2).ToString + ",") '変更届額_3
                Update.AppendLine("  総計 = " + total.ToString + ",") '総計
                Update.AppendLine("  3月平均 = " + heikin.ToString + ",") '３平均
                Update.AppendLine("  修正平均 = " + heikin.ToString + ",") '修正平均
                Update.AppendLine("  適用年月 = " + TekiyouMonth.ToString + ",") '適用年月
                Update.AppendLine("  従前報酬月額（健保） = " + Juzen.KenpoGetugaku.ToString + ",") '従前報酬月額（健保）
                Update.AppendLine("  従前等級（健保） = " + Juzen.KenpoToukyu.ToString + ",") '従前等級（健保）
                Update.AppendLine("  従前報酬月額（厚年） = " + Juzen.NenkinGetugaku.ToString + ",") '従前報酬月額（厚年）
                Update.AppendLine("  従前等級（厚年）= " + Juzen.NenkinToukyu.ToString + ",") '従前厚生年金等級
                Update.AppendLine("  従前改定年月 = " + JuzenMonth.ToString + ",") '従前年月

                ' Same arguments as the call before the branch, so the decided values equal the
                ' ones computed there.
                Housyuu = GetHousyuGetugaku(Nenkin, Kenpo, heikin, SanteiMonth)
                Update.AppendLine("  決定報酬月額（健保） = " + Housyuu.KenpoGetugaku.ToString + ",") '決定報酬月額（健保）
                Update.AppendLine("  決定等級（健保） = " + Housyuu.KenpoToukyu.ToString + ",") '決定等級（健保）
                Update.AppendLine("  決定報酬月額（厚年） = " + Housyuu.NenkinGetugaku.ToString + ",") '決定報酬月額（厚年）
                Update.AppendLine("  決定等級（厚年）= " + Housyuu.NenkinToukyu.ToString + ",") '決定厚生年金等級
                Update.AppendLine("  回数 = " + Count.ToString + ",") '回数
                Update.AppendLine("  作成済 = 0,") '作成済
                ' Kind stays GetugakuHenkou, matching the WHERE filter below and
                ' GetugakuHenkouSyokuin.
                Update.AppendLine("  月額変更 = " + CStr(enumSyahoSantei.GetugakuHenkou))
                Update.AppendLine("WHERE")
                Update.AppendLine("  職員ID = " + SyokuinID.ToString)
                Update.AppendLine("  AND 算定処理年月 = " + SanteiMonth.ToString)
                Update.AppendLine("  AND 月額変更 = " + CStr(enumSyahoSantei.GetugakuHenkou))
                Command.CommandText = Update.ToString
            End If

            Command.Execute()

            bRtn = True

        End If
        Return bRtn
    End Function

    ''' <summary>
    ''' Finds the M_社会保険料額 bracket valid for SyoriMonth whose range holds Kingaku, with 報酬月額MIN
    ''' inclusive and 報酬月額MAX exclusive, so an amount equal to a bracket's MAX is not matched by
    ''' that bracket. Kenpo and Nenkin act as flags: only the value 1 fills the matching amount and
    ''' grade, any other value leaves them 0.
    ''' </summary>
    Public Function GetHousyuGetugaku(ByVal Nenkin As Integer, ByVal Kenpo As Integer, ByVal Kingaku As Integer, ByVal SyoriMonth As Integer) As stHousyuGetugaku
        '等級表を見る
        Dim KenpoOBbyNenkin As New stHousyuGetugaku

        Dim Query As New System.Text.StringBuilder
        Query.AppendLine("SELECT")
        Query.AppendLine("  報酬月額,")
        Query.AppendLine("  健康保険等級,")
        Query.AppendLine("  厚生年金等級")
        Query.AppendLine("FROM")
        Query.AppendLine("  M_社会保険料額")
        Query.AppendLine("WHERE")
        Query.AppendLine("  開始年月 <= " + SyoriMonth.ToString + " AND 終了年月 >= " + SyoriMonth.ToString)
        Query.AppendLine("  AND 報酬月額MIN <= " + Kingaku.ToString + " AND 報酬月額MAX > " + Kingaku.ToString)

        Dim CSPStaff As New ADODB.Recordset
        CSPStaff.Open(Query.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Try
            If Not CSPStaff.EOF Then
                ' The health pair is taken straight from the matched bracket row.
                If Kenpo = 1 Then
                    KenpoOBbyNenkin.KenpoGetugaku = CType(CSPStaff.Fields("報酬月額").Value, Integer)
                    KenpoOBbyNenkin.KenpoToukyu = CType(CSPStaff.Fields("健康保険等級").Value, Integer)
                Else
                    KenpoOBbyNenkin.KenpoGetugaku = 0
                    KenpoOBbyNenkin.KenpoToukyu = 0
                End If
                If Nenkin = 1 Then
                    ' The pension grade comes from the matched row, but its amount is fetched by a
                    ' second query over all rows carrying that grade in the same period, since
                    ' several bracket rows can share one pension grade.
                    KenpoOBbyNenkin.NenkinToukyu = CType(CSPStaff.Fields("厚生年金等級").Value, Integer)
                    Query = New System.Text.StringBuilder
                    Query.AppendLine("SELECT")
                    Query.AppendLine("  報酬月額 AS 厚生年金_報酬月額")
                    Query.AppendLine("FROM")
                    Query.AppendLine("  M_社会保険料額")
                    Query.AppendLine("WHERE")
                    Query.AppendLine("  開始年月 <= " + SyoriMonth.ToString + " AND 終了年月 >= " + SyoriMonth.ToString)
                    Query.AppendLine("  AND 厚生年金等級 = " + KenpoOBbyNenkin.NenkinToukyu.ToString)
                    Query.AppendLine("ORDER BY")
                    ' Only the first row is read: for pension grade 1 the rows sort highest amount
                    ' first, for other grades lowest first. If grade 1 sits on rows with amounts A
                    ' < B < C, C is taken; for any other grade the smallest amount is.
                    If KenpoOBbyNenkin.NenkinToukyu = 1 Then
                        Query.AppendLine("  報酬月額 DESC")
                    Else
                        Query.AppendLine("  報酬月額")
                    End If
                    Dim CSPStaff2 As New ADODB.Recordset
                    CSPStaff2.Open(Query.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                    Try
                        If Not CSPStaff2.EOF Then
                            ' If no row has that grade, NenkinGetugaku keeps its default 0; a NULL
                            ' amount also becomes 0.
                            KenpoOBbyNenkin.NenkinGetugaku = If(IsDBNull(CSPStaff2.Fields("厚生年金_報酬月額").Value), 0, CType(CSPStaff2.Fields("厚生年金_報酬月額").Value, Integer))
                        End If
                    Finally
                        CSPStaff2.Close()
                    End Try

                Else
                    KenpoOBbyNenkin.NenkinGetugaku = 0
                    KenpoOBbyNenkin.NenkinToukyu = 0
                End If
            Else
                ' Reached when no bracket holds Kingaku. The aggregate takes the largest amount
                ' and grades among rows whose MIN is at or below Kingaku, which picks the top
                ' bracket for an amount above the table. Each MAX is taken separately, so the
                ' three values need not come from one row.
                Query = New System.Text.StringBuilder
                Query.AppendLine("SELECT")
                Query.AppendLine("  MAX(報酬月額) AS 健康保険_報酬月額,")
                Query.AppendLine("  MAX(健康保険等級) AS 健康保険等級,")
                Query.AppendLine("  MAX(厚生年金等級) AS 厚生年金等級")
                Query.AppendLine("FROM")
                Query.AppendLine("  M_社会保険料額")
                Query.AppendLine("WHERE")
                Query.AppendLine("  開始年月 <= " + SyoriMonth.ToString + " AND 終了年月 >= " + SyoriMonth.ToString)
                Query.AppendLine("  AND 報酬月額MIN <= " + Kingaku.ToString)

                Dim CSPStaff2 As New ADODB.Recordset
                CSPStaff2.Open(Query.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                Try
                    ' An aggregate without GROUP BY returns one row even when nothing matches; for
                    ' an amount below every MIN its values are NULL and become 0.
                    If Not CSPStaff2.EOF Then
                        If Kenpo = 1 Then
                            KenpoOBbyNenkin.KenpoGetugaku = If(IsDBNull(CSPStaff2.Fields("健康保険_報酬月額").Value), 0, CType(CSPStaff2.Fields("健康保険_報酬月額").Value, Integer))
                            KenpoOBbyNenkin.KenpoToukyu = If(IsDBNull(CSPStaff2.Fields("健康保険等級").Value), 0, CType(CSPStaff2.Fields("健康保険等級").Value, Integer))
                        Else
                            KenpoOBbyNenkin.KenpoGetugaku = 0
                            KenpoOBbyNenkin.KenpoToukyu = 0
                        End If
                        If Nenkin = 1 Then
                            KenpoOBbyNenkin.NenkinToukyu = If(IsDBNull(CSPStaff2.Fields("厚生年金等級").Value), 0, CType(CSPStaff2.Fields("厚生年金等級").Value, Integer))
                            Query = New System.Text.StringBuilder
                            Query.AppendLine("SELECT")
                            Query.AppendLine("  報酬月額 AS 厚生年金_報酬月額")
                            Query.AppendLine("FROM")
                            Query.AppendLine("  M_社会保険料額")
                            Query.AppendLine("WHERE")
                            Query.AppendLine("  開始年月 <= " + SyoriMonth.ToString + " AND 終了年月 >= " + SyoriMonth.ToString)
                            Query.AppendLine("  AND 厚生年金等級 = " + KenpoOBbyNenkin.NenkinToukyu.ToString)
                            Query.AppendLine("ORDER BY")
                            ' Unlike the in-bracket path, this lookup sorts ascending for every
                            ' grade, grade 1 included, so the smallest amount of the grade is
                            ' taken; a grade of 0 read from NULL finds no row and the amount stays
                            ' 0.
                            Query.AppendLine("  報酬月額")
                            Dim CSPStaff3 As New ADODB.Recordset
                            CSPStaff3.Open(Query.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                            Try
                                If Not CSPStaff3.EOF Then
                                    KenpoOBbyNenkin.NenkinGetugaku = If(IsDBNull(CSPStaff3.Fields("厚生年金_報酬月額").Value), 0, CType(CSPStaff3.Fields("厚生年金_報酬月額").Value, Integer))
                                End If
                            Finally
                                CSPStaff3.Close()
                            End Try
                        Else
                            KenpoOBbyNenkin.NenkinGetugaku = 0
                            KenpoOBbyNenkin.NenkinToukyu = 0
                        End If
                    End If
                Finally
                    CSPStaff2.Close()
                End Try

            End If
        Finally
            ' Each inner recordset is closed by its own Finally before this outer one, so all are
            ' released even when a cast of a NULL field throws.
            CSPStaff.Close()
        End Try
        Return KenpoOBbyNenkin
    End Function

    ''' <summary>
    ''' Decision state for the two ReNew methods: Node means no write, Append an INSERT and Edit an
    ''' UPDATE of R_社会保険_確定.
    ''' </summary>
    Private Enum enumMode
        Node
        Append
        Edit
    End Enum
    ''' <summary>
    ''' 確定処理を行う処理
    ''' </summary>
    ''' <param name="SyokuinID"></param>
    ''' <param name="Kettei"></param>
    ''' <remarks></remarks>
    Public Sub ReNewSyahoKakutei(ByVal SyokuinID As Integer, ByVal Kettei As stHousyuGetugaku, ByVal TekiyouMonth As Integer)
        ' Stores the decided amounts, grades and application month for one staff member in
        ' R_社会保険_確定, inserting when no row has the staff ID and updating otherwise. Previous-value
        ' columns are not touched here; SyahoUnyou copies decided values into them once the
        ' application month is reached.
        Dim Mode As enumMode = enumMode.Node
        Dim Command As New ADODB.Command
        Command.ActiveConnection = ClassDatabase.DB

        Dim rs As New Recordset
        Dim Sql As New System.Text.StringBuilder
        Sql.AppendLine("SELECT")
        Sql.AppendLine("  *")
        Sql.AppendLine("FROM")
        Sql.AppendLine("  R_社会保険_確定")
        Sql.AppendLine("WHERE")
        Sql.AppendLine("  職員ID = " + SyokuinID.ToString)
        ' Read only to test for a row; EOF sets Append or Edit, so Node never survives in this
        ' method.
        rs.Open(Sql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Try
            If rs.EOF Then
                Mode = enumMode.Append
            Else
                Mode = enumMode.Edit
            End If
        Finally
            rs.Close()
        End Try
        If Mode = enumMode.Append Then '追加処理
            Sql = New System.Text.StringBuilder
            Sql.AppendLine("INSERT INTO R_社会保険_確定 (")
            Sql.AppendLine("  職員ID,")
            Sql.AppendLine("  決定報酬月額（健保）,")
            Sql.AppendLine("  決定等級（健保）,")
            Sql.AppendLine("  決定報酬月額（厚年）,")
            Sql.AppendLine("  決定等級（厚年）,")
            Sql.AppendLine("  適用年月")
            Sql.AppendLine(") VALUES (")
            Sql.AppendLine(SyokuinID.ToString + ",")
            Sql.AppendLine(Kettei.KenpoGetugaku.ToString + ",")
            Sql.AppendLine(Kettei.KenpoToukyu.ToString + ",")
            Sql.AppendLine(Kettei.NenkinGetugaku.ToString + ",")
            Sql.AppendLine(Kettei.NenkinToukyu.ToString + ",")
            Sql.AppendLine(TekiyouMonth.ToString)
            Sql.AppendLine(")")

            Command.CommandText = Sql.ToString
            Command.Execute()

        ElseIf Mode = enumMode.Edit Then
            ' The UPDATE filters by staff ID only, so every row with that ID receives the same
            ' values.
            Sql = New System.Text.StringBuilder
            Sql.AppendLine("UPDATE R_社会保険_確定 SET")
            Sql.AppendLine("  決定報酬月額（健保） = " + Kettei.KenpoGetugaku.ToString + ",")
            Sql.AppendLine("  決定等級（健保） = " + Kettei.KenpoToukyu.ToString + " ,")
            Sql.AppendLine("  決定報酬月額（厚年） = " + Kettei.NenkinGetugaku.ToString + ",")
            Sql.AppendLine("  決定等級（厚年） = " + Kettei.NenkinToukyu.ToString + ",")
            Sql.AppendLine("  適用年月 = " + TekiyouMonth.ToString)
            Sql.AppendLine("WHERE")
            Sql.AppendLine("  職員ID = " + SyokuinID.ToString)

            Command.CommandText = Sql.ToString
            Command.Execute()
        End If
    End Sub
    ''' <summary>
    ''' 従前情報を更新
    ''' </summary>
    ''' <param name="SyokuinID"></param>
    ''' <param name="Juzen"></param>
    ''' <param name="JuzenMonth"></param>
    ''' <remarks></remarks>
    Public Sub ReNewSyahoJuzen(ByVal SyokuinID As Integer, ByVal Juzen As stHousyuGetugaku, ByVal JuzenMonth As Integer)
        ' Stores the previous amounts, grades and revision month. An existing row is overwritten
        ' only when JuzenMonth is not earlier than its stored 従前改定年月; a NULL stored month counts
        ' as 0, so any month replaces it. With no row, a new one holds only the previous-value
        ' columns.
        Dim Mode As enumMode = enumMode.Node
        Dim Command As New ADODB.Command
        Command.ActiveConnection = ClassDatabase.DB

        Dim rs As New Recordset
        Dim Sql As New System.Text.StringBuilder
        Sql.AppendLine("SELECT")
        Sql.AppendLine("  *")
        Sql.AppendLine("FROM")
        Sql.AppendLine("  R_社会保険_確定")
        Sql.AppendLine("WHERE")
        Sql.AppendLine("  職員ID = " + SyokuinID.ToString)
        rs.Open(Sql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Try
            If Not rs.EOF Then
                Dim KanriJuzen As Integer = If(IsDBNull(rs.Fields("従前改定年月").Value), 0, CType(rs.Fields("従前改定年月").Value, Integer))
                ' The empty Then branch leaves Mode at Node, so neither statement below runs and
                ' the newer stored values stay.
                If JuzenMonth < KanriJuzen Then '登録データの方が新しい場合は更新しない

                Else
                    Mode = enumMode.Edit
                End If
            Else
                Mode = enumMode.Append
            End If
        Finally
            rs.Close()
        End Try
        If Mode = enumMode.Append Then '追加処理
            Sql = New System.Text.StringBuilder
            Sql.AppendLine("INSERT INTO R_社会保険_確定 (")
            Sql.AppendLine("  職員ID,")
            Sql.AppendLine("  従前報酬月額（健保）,")
            Sql.AppendLine("  従前等級（健保）,")
            Sql.AppendLine("  従前報酬月額（厚年）,")
            Sql.AppendLine("  従前等級（厚年）,")
            Sql.AppendLine("  従前改定年月")
            Sql.AppendLine(") VALUES (")
            Sql.AppendLine(SyokuinID.ToString + ",")
            Sql.AppendLine(Juzen.KenpoGetugaku.ToString + ",")
            Sql.AppendLine(Juzen.KenpoToukyu.ToString + ",")
            Sql.AppendLine(Juzen.NenkinGetugaku.ToString + ",")
            Sql.AppendLine(Juzen.NenkinToukyu.ToString + ",")
            Sql.AppendLine(JuzenMonth.ToString)
            Sql.AppendLine(")")

            Command.CommandText = Sql.ToString
            Command.Execute()

        ElseIf Mode = enumMode.Edit Then
            Sql = New System.Text.StringBuilder
            Sql.AppendLine("UPDATE R_社会保険_確定 SET")
            Sql.AppendLine("  従前報酬月額（健保） = " + Juzen.KenpoGetugaku.ToString + ",")
            Sql.AppendLine("  従前等級（健保） = " + Juzen.KenpoToukyu.ToString + " ,")
            Sql.AppendLine("  従前報酬月額（厚年） = " + Juzen.NenkinGetugaku.ToString + ",")
            Sql.AppendLine("  従前等級（厚年） = " + Juzen.NenkinToukyu.ToString + ",")
            Sql.AppendLine("  従前改定年月 = " + JuzenMonth.ToString)

            Sql.AppendLine("WHERE")
            Sql.AppendLine("  職員ID = " + SyokuinID.ToString)

            Command.CommandText = Sql.ToString
            Command.Execute()
        End If
    End Sub
    ''' <summary>
    ''' Rolls decided values forward inside one transaction on ClassDatabase.DB: each R_社会保険_確定 row
    ''' whose application month is set and not after SyoriMonth gets its decided amounts, grades and
    ''' application month copied into the previous-value columns, then the decided columns are
    ''' cleared. Returns the number of rows changed, or 0 after a rollback.
    ''' </summary>
    Private Function SyahoUnyou(ByVal SyoriMonth As Integer) As Integer
        ClassDatabase.DB.BeginTrans()

        Dim count As Integer
        Try

            Dim RecordStaff As ADODB.Recordset
            Dim Query As System.Text.StringBuilder
            Query = New System.Text.StringBuilder
            Query.AppendLine("SELECT")
            Query.AppendLine("  *")
            Query.AppendLine("FROM")
            Query.AppendLine("  R_社会保険_確定")
            Query.AppendLine("WHERE")
            Query.AppendLine("  適用年月 NOT IS NULL AND 適用年月 <= " + SyoriMonth.ToString)
            RecordStaff = New ADODB.Recordset
            ' Pessimistic locking makes the recordset updatable, so the field assignments below
            ' are written back by Update one row at a time.
            RecordStaff.Open(Query.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockPessimistic)
            Try
                Do Until RecordStaff.EOF
                    Dim De As Boolean = False
                    Try
                        ' De becomes True only if SyoriMonth parses as a date. That depends on
                        ' SyoriMonth alone, so the outcome is the same for every row: an
                        ' unparsable month leaves all rows unchanged and the transaction still
                        ' commits with count 0.
                        Dim Tekiyou As Date = Date.Parse(CInt(SyoriMonth / 100).ToString + "/" + (SyoriMonth Mod 100).ToString + "/1")
                        De = True
                    Catch ex As Exception
                    End Try
                    If De Then
                        ' Copying comes before the clearing below; reversing the order would put
                        ' NULL into the previous-value columns.
                        RecordStaff.Fields("従前報酬月額（健保）").Value = RecordStaff.Fields("決定報酬月額（健保）").Value
                        RecordStaff.Fields("従前等級（健保）").Value = RecordStaff.Fields("決定等級（健保）").Value
                        RecordStaff.Fields("従前報酬月額（厚年）").Value = RecordStaff.Fields("決定報酬月額（厚年）").Value
                        RecordStaff.Fields("従前等級（厚年）").Value = RecordStaff.Fields("決定等級（厚年）").Value
                        RecordStaff.Fields("従前改定年月").Value = RecordStaff.Fields("適用年月").Value

                        ' Clearing 適用年月 drops the row from this method's selection, so a second
                        ' run for the same month does not roll it again.
                        RecordStaff.Fields("決定報酬月額（健保）").Value = System.DBNull.Value
                        RecordStaff.Fields("決定等級（健保）").Value = System.DBNull.Value
                        RecordStaff.Fields("決定報酬月額（厚年）").Value = System.DBNull.Value
                        RecordStaff.Fields("決定等級（厚年）").Value = System.DBNull.Value
                        RecordStaff.Fields("適用年月").Value = System.DBNull.Value
                        RecordStaff.Update()
                        count += 1
                    End If
                    RecordStaff.MoveNext()
                Loop
            Finally
                RecordStaff.Close()
            End Try
            ClassDatabase.DB.CommitTrans()
        Catch ex As Exception
            ' Any error while opening, updating or moving undoes every row changed in this run,
            ' shows the message in a box and makes the return value 0.
            ClassDatabase.DB.RollbackTrans()
            count = 0
            MsgBox("社会保険の確定処理に失敗しました。" & vbNewLine & ex.Message, MsgBoxStyle.Critical)
        End Try

        Return count
    End Function

    ''' <summary>
    ''' 健康保険率を取得する。
    ''' </summary>
    ''' <param name="month"></param>
    ''' <remarks></remarks>
    Public Function GetKenpoRitu(ByVal month As Integer) As stKenpoRitu
        '戻り値
        Dim strRtn As New stKenpoRitu
        ' Every rate starts at 0 and stays 0 when no master row starts at or before month.
        strRtn.KenpoKyuyoKojin = 0
        strRtn.KenpoKyuyoJigyounushi = 0
        strRtn.KenpoSyouyoKojin = 0
        strRtn.KenpoSyouyoJigyounushi = 0

        strRtn.KaigoKyuyoKojin = 0
        strRtn.KaigoKyuyoJigyounusi = 0
        strRtn.KaigoSyouyoKojin = 0
        strRtn.KaigoSyouyoJigyounushi = 0

        'SQL文の組み立て
        Dim Query As New System.Text.StringBuilder
        Query.AppendLine("SELECT")
        Query.AppendLine("  *")
        Query.AppendLine("FROM")
        Query.AppendLine("  M_健康保険")
        Query.AppendLine("WHERE")
        ' Sorting by start month descending and reading only the first row selects the rate set in
        ' force for month, the latest one starting at or before it.
        Query.AppendLine("  開始年月 <= " + month.ToString)
        Query.AppendLine("ORDER BY")
        Query.AppendLine("  開始年月 DESC")

        'SQLの実行
        Dim rec As New Recordset
        rec.Open(Query.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        Try
            ' Each stored integer is divided by 1000 as a Double and kept as Single: a stored
            ' 49500 becomes 49.5. CType rounds a fractional column value to Integer before the
            ' division, and a NULL column makes the cast throw.
            If Not rec.EOF Then
                '該当レコードがある。
                strRtn.KenpoKyuyoKojin = CType(rec.Fields("健康保険_給与_個人").Value, Integer) / 1000
                strRtn.KenpoKyuyoJigyounushi = CType(rec.Fields("健康保険_給与_事業主").Value, Integer) / 1000
                strRtn.KenpoSyouyoKojin = CType(rec.Fields("健康保険_賞与_個人").Value, Integer) / 1000
                strRtn.KenpoSyouyoJigyounushi = CType(rec.Fields("健康保険_賞与_事業主").Value, Integer) / 1000

                strRtn.KaigoKyuyoKojin = CType(rec.Fields("介護保険_給与_個人").Value, Integer) / 1000
                strRtn.KaigoKyuyoJigyounusi = CType(rec.Fields("介護保険_給与_事業主").Value, Integer) / 1000
                strRtn.KaigoSyouyoKojin = CType(rec.Fields("介護保険_賞与_個人").Value, Integer) / 1000
                strRtn.KaigoSyouyoJigyounushi = CType(rec.Fields("介護保険_賞与_事業主").Value, Integer) / 1000
            End If
        Finally
            rec.Close()
        End Try

        Return strRtn
    End Function
    ''' <summary>
    ''' 厚生年金率を取得する。
    ''' </summary>
    ''' <param name="month"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetNenkinRitu(ByVal month As Integer) As stNenkinRitu
        '戻り値
        Dim strRtn As New stNenkinRitu
        ' Zeros are returned when M_厚生年金 has no row starting at or before month; otherwise the
        ' latest such row is read, as in GetKenpoRitu.
        strRtn.KyuyoKojin = 0
        strRtn.KyuyoJigyounushi = 0
        strRtn.SyouyoKojin = 0
        strRtn.SyouyoJigyounushi = 0

        'SQL文の組み立て
        Dim Query As New System.Text.StringBuilder
        Query.AppendLine("SELECT")
        Query.AppendLine("  *")
        Query.AppendLine("FROM")
        Query.AppendLine("  M_厚生年金")
        Query.AppendLine("WHERE")
        Query.AppendLine("  開始年月 <= " + month.ToString)
        Query.AppendLine("ORDER BY")
        Query.AppendLine("  開始年月 DESC")

        'SQLの実行
        Dim rec As New Recordset
        rec.Open(Query.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        Try
            ' Same divide-by-1000 conversion as the health rates; a NULL column makes the Integer
            ' cast throw.
            If Not rec.EOF Then
                '該当レコードがある。
                strRtn.KyuyoKojin = CType(rec.Fields("厚生年金_給与_個人").Value, Integer) / 1000
                strRtn.KyuyoJigyounushi = CType(rec.Fields("厚生年金_給与_事業主").Value, Integer) / 1000
                strRtn.SyouyoKojin = CType(rec.Fields("厚生年金_賞与_個人").Value, Integer) / 1000
                strRtn.SyouyoJigyounushi = CType(rec.Fields("厚生年金_賞与_事業主").Value, Integer) / 1000
            End If
        Finally
            rec.Close()
        End Try

        Return strRtn
    End Function
    ''' <summary>
    ''' 児童手当保険率を取得する
    ''' </summary>
    ''' <param name="month"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetJidouTeateRitu(ByVal month As Integer) As Double
        ' Reads the employer child contribution from the same M_健康保険 row that GetKenpoRitu
        ' selects, divided by 1000 as a Double, or returns 0 when no row applies.
        Dim strRtn As Double = 0

        'SQL文の組み立て
        Dim Query As New System.Text.StringBuilder
        Query.AppendLine("SELECT")
        Query.AppendLine("  *")
        Query.AppendLine("FROM")
        Query.AppendLine("  M_健康保険")
        Query.AppendLine("WHERE")
        Query.AppendLine("  開始年月 <= " + month.ToString)
        Query.AppendLine("ORDER BY")
        Query.AppendLine("  開始年月 DESC")

        'SQLの実行
        Dim rec As New Recordset
        rec.Open(Query.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        Try
            If Not rec.EOF Then
                '該当レコードがある。
                strRtn = CType(rec.Fields("児童拠出金_事業主").Value, Integer) / 1000
            End If
        Finally
            rec.Close()
        End Try

        Return strRtn
    End Function

    ''' <summary>
    ''' Premium amounts from CalcKyuyoSyakaiHokenRyo; each holds half of the combined employer and
    ''' individual amount, rounded there.
    ''' </summary>
    Public Structure stSyakaiHokenGaku
        Dim Kenpo As Integer
        Dim Nenkin As Integer
    End Structure

    ''' <summary>
    ''' 社会保険料額を計算する。 
    ''' </summary>
    ''' <param name="KenpoRitu"></param>
    ''' <param name="NenkinRitu"></param>
    ''' <param name="KenpoGetuGaku"></param>
    ''' <param name="NenkinGetuGaku"></param>
    ''' <param name="kenpo"></param>
    ''' <param name="kaigo"></param>
    ''' <param name="nenkin"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CalcKyuyoSyakaiHokenRyo(ByVal KenpoRitu As ClassSyakaiHoken.stKenpoRitu, ByVal NenkinRitu As ClassSyakaiHoken.stNenkinRitu, ByVal KenpoGetugaku As Integer, ByVal NenkinGetuGaku As Integer, ByVal Kenpo As Integer, ByVal Kaigo As Integer, ByVal Nenkin As Integer) As stSyakaiHokenGaku
        ' Kenpo and Nenkin act as non-zero flags, while Kaigo must equal 1 for care insurance to
        ' be added. With KenpoGetugaku 300000 and rates 49.5 plus 49.5, kenpoGaku is 300000 × 99 /
        ' 1000 = 29700, and the health result is Fix(14850 + 0.49) = 14850.
        Dim houkokuGaku As New stSyakaiHokenGaku
        houkokuGaku.Kenpo = 0
        houkokuGaku.Nenkin = 0
        If Kenpo <> 0 Then
            Dim kenpoRt As Single = KenpoRitu.KenpoKyuyoJigyounushi + KenpoRitu.KenpoKyuyoKojin
            If Kaigo = 1 Then
                kenpoRt += KenpoRitu.KaigoKyuyoJigyounusi + KenpoRitu.KaigoKyuyoKojin
            End If
            ' The product and division run in Single, since kenpoRt is Single, and the result is
            ' only then widened to Double.
            Dim kenpoGaku As Double = KenpoGetugaku * kenpoRt / 1000
            ' Halving and adding 0.49 before Fix rounds a half share up only when its fraction is
            ' 0.51 or more: 14850.50 gives 14850, 14850.51 gives 14851.
            houkokuGaku.Kenpo = Fix(kenpoGaku / 2 + 0.49)
        End If
        If Nenkin <> 0 Then
            ' Pension uses the same half-share rounding, with no care-insurance addition.
            Dim nenkinRt As Single = NenkinRitu.KyuyoJigyounushi + NenkinRitu.KyuyoKojin
            Dim nenkinGaku As Double = NenkinGetuGaku * nenkinRt / 1000
            houkokuGaku.Nenkin = Fix(nenkinGaku / 2 + 0.49)
        End If
        Return houkokuGaku
    End Function
    ''' <summary>
    ''' ３ヶ月の部分での合計
    ''' </summary>
    ''' <param name="partKubun"></param>
    ''' <param name="day_no"></param>
    ''' <param name="days"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CheckPrintSyahoMonthGokei(ByVal partKubun As Integer, ByVal day_no As Integer, ByVal days() As Integer) As Boolean
        ' days holds the payment basis days of three months and day_no picks one of them, 0 to 2;
        ' the result says whether that month's figures print. With partKubun 0 a month needs 17
        ' days. Otherwise the 17-day rule holds when any month reaches 17, and only when all three
        ' fall short of 17 does the lower 15-day bar apply.
        Dim bPrint As Boolean = True
        If partKubun = 0 Then
            If days(day_no) < 17 Then
                bPrint = False
            End If
        Else
            If days(0) >= 17 OrElse days(1) >= 17 OrElse days(2) >= 17 Then
                If days(day_no) < 17 Then
                    bPrint = False
                End If
            Else
                ' Example for non-zero partKubun: days 16, 15 and 14 are all under 17, so months 0
                ' and 1 print and month 2, below 15, does not. These are the months
                ' SyahoTaisyouKingaku adds to its total.
                If days(0) < 17 AndAlso days(1) < 17 AndAlso days(2) < 17 AndAlso days(day_no) < 15 Then
                    bPrint = False
                End If
            End If
        End If
        Return bPrint
    End Function

    ''' <summary>
    ''' Says whether an average applies: only when all three months are under 17 days, and for
    ''' partKubun above 0 only when all three are also under 15. Days 16, 14 and 10 give True for
    ''' partKubun 0 but False for 1. A negative partKubun follows the partKubun 0 path here, while
    ''' the other two helpers treat any non-zero value alike.
    ''' </summary>
    Public Shared Function CheckPrintHeikin(ByVal partKubun As Integer, ByVal days() As Integer) As Boolean
        Dim bPrint As Boolean = False
        If days(0) < 17 AndAlso days(1) < 17 AndAlso days(2) < 17 Then
            bPrint = True
        End If
        If partKubun > 0 Then
            If bPrint Then
                If days(0) < 15 AndAlso days(1) < 15 AndAlso days(2) < 15 Then
                    bPrint = True
                Else
                    bPrint = False
                End If
            End If
        End If
        Return bPrint
    End Function

    ''' <summary>
    ''' Result of SyahoTaisyouKingaku: Soukei sums the counted months, MonthCount says how many were
    ''' counted, and Month3 is their average via RoundDown, left at 0 when no month counts.
    ''' </summary>
    Public Structure stSyahoTaisyouKingaku
        Dim Soukei As Integer
        Dim Month3 As Integer
        Dim MonthCount As Integer
    End Structure
    ''' <summary>
    ''' Adds cash and in-kind pay per month and sums the months that qualify by basis days, by the
    ''' same rules as CheckPrintSyahoMonthGokei. genkin and genbutu need at least three entries and
    ''' days exactly three, because the loops index the three-element wkKingaku by the length of
    ''' days.
    ''' </summary>
    Public Shared Function SyahoTaisyouKingaku(ByVal partKubun As Integer, ByVal days() As Integer, ByVal genkin() As Integer, ByVal genbutu() As Integer) As stSyahoTaisyouKingaku
        Dim wkKingaku() As Integer = {0, 0, 0}
        Dim Kingaku As Integer = 0
        Dim strRtn As New stSyahoTaisyouKingaku
        wkKingaku(0) = genkin(0) + genbutu(0)
        wkKingaku(1) = genkin(1) + genbutu(1)
        wkKingaku(2) = genkin(2) + genbutu(2)

        ' With partKubun 0 each month with 17 or more days counts on its own.
        If partKubun = 0 Then
            For i As Integer = 0 To days.Length - 1
                If days(i) >= 17 Then
                    strRtn.Soukei += wkKingaku(i)
                    strRtn.MonthCount += 1
                End If
            Next
        Else
            ' For non-zero partKubun, three months all at 17 days or more are taken together. Days
            ' 20, 16 and 18 fall to the mixed case below, which keeps months 0 and 2: amounts
            ' 200000, 180000 and 210000 give Soukei 410000 and MonthCount 2.
            If days(0) >= 17 AndAlso days(1) >= 17 AndAlso days(2) >= 17 Then
                strRtn.Soukei += wkKingaku(0)
                strRtn.Soukei += wkKingaku(1)
                strRtn.Soukei += wkKingaku(2)
                strRtn.MonthCount = 3
            Else
                ' When every month is under 17 days the bar drops to 15; in the mixed case months
                ' under 17 are left out.
                If days(0) < 17 AndAlso days(1) < 17 AndAlso days(2) < 17 Then
                    For i As Integer = 0 To days.Length - 1
                        If days(i) >= 15 Then
                            strRtn.Soukei += wkKingaku(i)
                            strRtn.MonthCount += 1
                        End If
                    Next
                Else
                    For i As Integer = 0 To days.Length - 1
                        If days(i) >= 17 Then
                            strRtn.Soukei += wkKingaku(i)
                            strRtn.MonthCount += 1
                        End If
                    Next
                End If
            End If
        End If
        ' The count check avoids dividing by zero; Soukei / MonthCount is floating-point division
        ' before RoundDown, so 410000 / 2 passes 205000.
        If strRtn.MonthCount > 0 Then
            strRtn.Month3 = RoundDown(strRtn.Soukei / strRtn.MonthCount, 0)
        End If
        Return strRtn
    End Function
End Class
