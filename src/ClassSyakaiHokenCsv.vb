''' <summary>
''' Builds a CSV text for pension filings, either one line per employee for the periodic
''' standard-remuneration report or one line per employee for a bonus-payment report, from an ADODB
''' recordset the caller supplies. Each Create method resets the public StringBuilder and counter.
''' It then writes the management record from CreateKanriRecord, a "[kanri]" marker and ",001" line,
''' the office record from CreateJigyousyo, a "[data]" marker, and finally the employee lines.
''' CreateKanriRecord must run first, because it loads the reference-symbol and office-number fields
''' that CreateJigyousyo and every data line reuse. The caller reads the finished text and line
''' count from the public fields afterwards.
''' </summary>
Public Class ClassSyakaiHokenCsv

    Public Const NENKIN_FD_NAME As String = "SHFD0006.txt"
    Public Const NENKIN_EMAIL_NAME As String = "SHFD0006.csv"
    ''' <summary>
    ''' Section marker lines. Each Create method writes [kanri] before the ",001" line and the
    ''' office record, and [data] before the first employee line.
    ''' </summary>
    Public Const KANRI_KANRI_CODE = "[kanri]"
    Public Const KANRI_DATA_CODE = "[data]"

    ''' <summary>
    ''' Loaded by CreateKanriRecord from the office master and reused by CreateJigyousyo and every
    ''' data line. If the master row is missing, they keep whatever a previous call on this instance
    ''' loaded.
    ''' </summary>
    Private SeiriKigou_1 As String = ""
    Private SeiriKigou_2 As String = ""
    Private NenkinJigyousyoNo As String = ""

    ''' <summary>
    ''' Recreated by each Create method, so the text from an earlier call on this instance is
    ''' discarded. CsvRecordCount counts only employee data lines, not header or marker lines.
    ''' </summary>
    Public CsvRecordNenkin As System.Text.StringBuilder
    Public CsvRecordCount As Integer = 0

    ''' <summary>
    ''' trkykmzから厚年ＣＳＶファイル作成
    ''' </summary>
    ''' <param name="RS"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateSanteiKisoData(ByVal RS As ADODB.Recordset, ByVal SanteiMonth As Integer, ByVal FDNo As Integer, ByVal GetugakuHenkou As Boolean) As Integer
        ' Rtn carries the CreateKanriRecord error straight back. The result of CreateJigyousyo is
        ' not checked here: rows are still written, and its HEADER_NOTHING code becomes the final
        ' return value.
        Dim Rtn As Integer = 0
        Dim HenkouTodokeGetuArr() As Integer
        Dim ksKINGAKUKIN_1, ksKINGAKUKIN_2, ksKINGAKUKIN_3 As Integer
        Dim WKSeikyu As Integer
        Dim WKGetugaku As Date
        Dim WKtxt As String
        Dim WKRec As ModuleDateTime.stReturnWareki
        CsvRecordCount = 0

        CsvRecordNenkin = New System.Text.StringBuilder
        Rtn = CreateKanriRecord(FDNo)
        If Rtn <> 0 Then
            Return Rtn
        End If

        CsvRecordNenkin.AppendLine(KANRI_KANRI_CODE)
        CsvRecordNenkin.AppendLine("," + String.Format("{0:D3}", 1))
        Rtn = CreateJigyousyo()

        CsvRecordNenkin.AppendLine(KANRI_DATA_CODE)

        ' One CSV line per recordset row, in the order the caller's query returned them. Each
        ' field is followed by a comma except the final remarks field.
        While (Not RS.EOF)
            Dim Buff As String = ""

            '①　整理書式
            Buff = enumTodokesyoCode.SanteiKiso & ","

            '②　整理記号
            Buff += SeiriKigou_1 & ","
            Buff += SeiriKigou_2 & ","

            'パート区分
            Dim iPartKBN As Integer = 0
            ' A non-numeric or zero part-time value counts as 0, and any positive value as 1. This
            ' flag is only passed to CheckPrintHeikin; field ⑭ below derives its own output
            ' separately.
            If IsNumeric(RS("パート区分").Value) Then
                If CType(RS("パート区分").Value, Integer) > 0 Then
                    iPartKBN = 1
                End If
            End If

            '④　整理番号
            Buff += RS("被保険者整理番号").Value.ToString & ","

            ' 生年月日
            Dim WKseinen As DateTime = RS("生年月日").Value
            ' The date is packed as a yyyymmdd integer, for example 1985-03-07 becomes 19850307.
            ' The era code and a zero-padded six-digit era date are then written as two fields.
            WKRec = ModuleDateTime.SeirekiToWarekiStructure(WKseinen.Year * 10000 + WKseinen.Month * 100 + WKseinen.Day)
            Buff += WKRec.Code.ToString & "," & String.Format("{0:D6}", WKRec.yymmdd) & ","

            '⑥　随時改定
            Buff += ","

            ' 適用年月
            Dim dtTekiyou As Integer = RS("適用年月").Value
            ' 適用年月 is a yyyymm integer; multiplying by 100 and adding 1 gives the first of that
            ' month, e.g. 202409 becomes 20240901. Because the day is 01, dividing yymmdd by 10000
            ' and then by 100 leaves fractions under .5, so the Integer conversion rounds to the
            ' year and month themselves.
            WKRec = ModuleDateTime.SeirekiToWarekiStructure((dtTekiyou * 100) + 1)  ' その月の一日を渡す
            Buff += WKRec.Code.ToString & "," &
                                String.Format("{0:D2}", CType(WKRec.yymmdd / 10000, Integer)) & "," &
                                String.Format("{0:D2}", CType(WKRec.yymmdd / 100 Mod 100, Integer)) & ","

            '⑦　被保険者氏名（フリガナ）
            Buff += RS("ﾌﾘｶﾞﾅ").Value.ToString & ","

            '⑧　被保険者氏名（漢字）
            If ClassShiftJISCheck.isJis(RS("職員氏名").Value.ToString) Then
                ' When ClassShiftJISCheck.isJis rejects the kanji name, the field is left empty
                ' rather than written.
                Buff += RS("職員氏名").Value.ToString & ","
            Else
                Buff += ","
            End If

            '⑨　男女
            If CType(RS("性別").Value, Integer) = 0 Then
                Buff += "1,"
            Else
                Buff += "2,"
            End If

            '⑩　健保－報酬月額
            If IsNumeric(RS("従前報酬月額（健保）").Value) AndAlso CType(RS("従前報酬月額（健保）").Value, Integer) > 0 Then
                ' The yen amount is written in thousands, e.g. 280000 becomes "0280". VB's "/"
                ' divides as floating point and CType rounds half to even, so 305500 becomes 0306.
                ' Zero, negative and non-numeric amounts leave the field empty.
                Buff += String.Format("{0:D4}", CType(CType(RS("従前報酬月額（健保）").Value, Integer) / 1000, Integer)) & ","
            Else
                Buff += ","
            End If

            '⑪　厚年－報酬月額
            If IsNumeric(RS("従前報酬月額（厚年）").Value) AndAlso CType(RS("従前報酬月額（厚年）").Value, Integer) > 0 Then
                Buff += String.Format("{0:D4}", CType(CType(RS("従前報酬月額（厚年）").Value, Integer) / 1000, Integer)) & ","
            Else
                Buff += ","
            End If

            '⑫　改定適用年月
            Dim WkYear As Integer
            Dim WkMonth As Integer
            Dim WkYear_txt As String
            Dim WkMonth_txt As String
            If Not IsDBNull(RS("従前改定年月").Value) Then
                ' Implicit Integer conversion rounds 202407/100 = 2024.07 to 2024. Since the month
                ' is at most 12, the fraction never reaches .5.
                WkYear = CType(RS("従前改定年月").Value, Integer) / 100
                WkYear_txt = WkYear.ToString
            Else
                WkYear_txt = ""
            End If
            Dim WkSeparate As String = "/"
            If Not IsDBNull(RS("従前改定年月").Value) Then
                WkMonth = CType(RS("従前改定年月").Value, Integer) Mod 100
                WkMonth_txt = WkMonth.ToString
            Else
                WkMonth_txt = ""
            End If

            WKtxt = WkYear_txt & WkSeparate & WkMonth_txt & "/1"
            ' With a NULL column both parts are empty, so WKtxt is "//1", IsDate fails and three
            ' empty fields are written for era, year and month.
            If IsDate(WKtxt) Then
                WKRec = ModuleDateTime.SeirekiToWarekiStructure(CInt(String.Format("{0:yyyyMMdd}", DateTime.Parse(WKtxt))))
                Buff += WKRec.Code.ToString & "," &
                            String.Format("{0:D2}", CType(WKRec.yymmdd / 10000, Integer)) & "," &
                            String.Format("{0:D2}", CType(WKRec.yymmdd / 100 Mod 100, Integer)) & ","
            Else
                Buff += ",,,"
            End If

            '算定処理年月
            WKSeikyu = CInt(RS("算定処理年月").Value)
            ' Splits the yyyymm processing month the same way as above and builds the first day of
            ' that month.
            WkYear = WKSeikyu / 100
            WkYear_txt = WkYear.ToString
            WkMonth = WKSeikyu Mod 100
            WkMonth_txt = WkMonth.ToString

            WKGetugaku = DateTime.Parse(WkYear_txt & WkSeparate & WkMonth_txt & "/1")
            ' The three consecutive months written next start here. For 202409 the months are
            ' 09,10,11, or 07,08,09 when GetugakuHenkou is set.
            If GetugakuHenkou Then      '月額改定の場合は-2
                WKGetugaku = WKGetugaku.AddMonths(-2)
            End If

            '⑬　昇（降）給月　イ．３月
            Buff += String.Format("{0:D2}", WKGetugaku.Month) + ","

            ' ロ　修正月
            WKGetugaku = WKGetugaku.AddMonths(1)
            Buff += String.Format("{0:D2}", WKGetugaku.Month) + ","

            ' 八　修正月
            WKGetugaku = WKGetugaku.AddMonths(1)
            Buff += String.Format("{0:D2}", WKGetugaku.Month) + ","

            '⑱変更月
            HenkouTodokeGetuArr = New Integer() {0, 0, 0}

            ' CType of a DBNull value throws, so the 変更届月 and 変更届額 columns must hold numbers for
            ' every row. Only the 現物 columns below tolerate NULL.
            HenkouTodokeGetuArr(0) = RS("変更届月_1").Value
            HenkouTodokeGetuArr(1) = RS("変更届月_2").Value
            HenkouTodokeGetuArr(2) = RS("変更届月_3").Value

            ' 月
            Buff += String.Format("{0:D2}", CType(RS("変更届月_1").Value, Integer)) & ","
            Buff += String.Format("{0:D2}", CType(RS("変更届月_2").Value, Integer)) & ","
            Buff += String.Format("{0:D2}", CType(RS("変更届月_3").Value, Integer)) & ","

            '現金
            ksKINGAKUKIN_1 = 0
            ksKINGAKUKIN_2 = 0
            ksKINGAKUKIN_3 = 0

            ' 金額

            Buff += String.Format("{0:D7}", CType(RS("変更届額_1").Value, Integer)) & ","
            Buff += String.Format("{0:D7}", CType(RS("変更届額_2").Value, Integer)) & ","
            Buff += String.Format("{0:D7}", CType(RS("変更届額_3").Value, Integer)) & ","

            ' Each month's total is its cash amount plus its in-kind amount. For example, 250000
            ' cash and 10000 in kind give 0260000.
            ksKINGAKUKIN_1 = ksKINGAKUKIN_1 + CType(RS("変更届額_1").Value, Integer)
            ksKINGAKUKIN_2 = ksKINGAKUKIN_2 + CType(RS("変更届額_2").Value, Integer)
            ksKINGAKUKIN_3 = ksKINGAKUKIN_3 + CType(RS("変更届額_3").Value, Integer)
            ' 現物 (NULL where none was entered, read as 0 as the screens read it)

            Buff += String.Format("{0:D7}", If(IsDBNull(RS("変更届現物_1").Value), 0, CInt(RS("変更届現物_1").Value))) & ","
            Buff += String.Format("{0:D7}", If(IsDBNull(RS("変更届現物_2").Value), 0, CInt(RS("変更届現物_2").Value))) & ","
            Buff += String.Format("{0:D7}", If(IsDBNull(RS("変更届現物_3").Value), 0, CInt(RS("変更届現物_3").Value))) & ","

            ksKINGAKUKIN_1 = ksKINGAKUKIN_1 + If(IsDBNull(RS("変更届現物_1").Value), 0, CInt(RS("変更届現物_1").Value))
            ksKINGAKUKIN_2 = ksKINGAKUKIN_2 + If(IsDBNull(RS("変更届現物_2").Value), 0, CInt(RS("変更届現物_2").Value))
            ksKINGAKUKIN_3 = ksKINGAKUKIN_3 + If(IsDBNull(RS("変更届現物_3").Value), 0, CInt(RS("変更届現物_3").Value))

            Buff += String.Format("{0:D7}", ksKINGAKUKIN_1) & ","
            Buff += String.Format("{0:D7}", ksKINGAKUKIN_2) & ","
            Buff += String.Format("{0:D7}", ksKINGAKUKIN_3) & ","

            ' ロ３月平均
            If ClassSyakaiHoken.CheckPrintHeikin(iPartKBN, HenkouTodokeGetuArr) Then
                Buff += String.Format("{0:D7}", 0) & ","
            Else
                Buff += String.Format("{0:D7}", CType(RS("３月平均").Value, Integer)) & ","
            End If

            If IsDBNull(RS("修正平均").Value) OrElse ClassSyakaiHoken.CheckPrintHeikin(iPartKBN, HenkouTodokeGetuArr) Then    ' 変更届がある場合は空白
                Buff += ","
            Else
                ' A corrected average of zero or less is also left empty; only a positive value is
                ' written as seven digits.
                If CType(RS("修正平均").Value, Integer) > 0 Then
                    Buff += String.Format("{0:D7}", CType(RS("修正平均").Value, Integer)) & ","
                Else
                    Buff += ","
                End If
            End If

            '⑭　パート（該当パート：0・非生益パート：1）
            If IsNumeric(RS("パート区分").Value) Then
                If CType(RS("パート区分").Value, Integer) = 0 Then
                    Buff += "0,"
                Else
                    Buff += "1,"
                End If
            Else
                Buff += "0,"
            End If

            '⑮　旧高年齢者雇用安定法適用者【該当：1】
            Buff += ","

            '⑯　二重脱退者【該当:1】
            Buff += ","

            '⑰　事業所名
            Buff += ","

            '⑲　遡及支払額
            '国保でいう過年度金額
            If IsDBNull(RS("遡及支払額").Value) OrElse CType(RS("遡及支払額").Value, Integer) = 0 Then
                Buff += ",,"
            Else
                Buff += String.Format("{0:D7}", Math.Abs(CType(RS("遡及支払額").Value, Integer))) & ","
                '過年度金額（正

                If CType(RS("遡及支払額").Value, Integer) < 0 Then
                    Buff += "1,"            '負
                Else
                    Buff += "0,"            '正
                End If
            End If

            '⑳　維持通知遡求額
            Buff += ","

            '㉑　国年時算定
            Buff += ","

            '㉒　支払基礎日数
            '日数_1,日数_2,日数_3,
            Buff += ","
            Buff += ","

            '備考
            Buff += StrConv(RS("備考").Value.ToString, VbStrConv.Wide)

            CsvRecordNenkin.AppendLine(Buff)

            RS.MoveNext()
            ' Counted only after the line is appended, so the count equals the number of data
            ' lines written.
            CsvRecordCount += 1
        End While

        Return Rtn
    End Function

    Public Function CreateSyouyoData(ByVal RS As ADODB.Recordset, ByVal SyouyoMonth As Integer, ByVal FDNo As Integer) As Integer
        Dim Rtn As Integer = 0
        Dim WkDateTime As ModuleDateTime.stReturnWareki
        ' Follows the same header sequence as CreateSanteiKisoData, including the unchecked
        ' CreateJigyousyo result.
        CsvRecordCount = 0

        CsvRecordNenkin = New System.Text.StringBuilder
        Rtn = CreateKanriRecord(FDNo)
        If Rtn <> 0 Then
            Return Rtn
        End If

        CsvRecordNenkin.AppendLine(KANRI_KANRI_CODE)
        CsvRecordNenkin.AppendLine("," + String.Format("{0:D3}", 1))
        Rtn = CreateJigyousyo()

        CsvRecordNenkin.AppendLine(KANRI_DATA_CODE)

        While (Not RS.EOF)
            Dim Buff As String = ""

            '①　整理書式
            Buff = enumTodokesyoCode.SyouyoShiharai & ","
            '②　整理記号
            Buff += SeiriKigou_1 & ","
            Buff += SeiriKigou_2 & ","

            '③　整理番号
            Buff += RS("被保険者整理番号").Value.ToString & ","

            '④　被保険者生年月日
            Dim WKseinen As DateTime = RS("生年月日").Value
            WkDateTime = ModuleDateTime.SeirekiToWarekiStructure(WKseinen.Year * 10000 + WKseinen.Month * 100 + WKseinen.Day)
            Buff += WkDateTime.Code.ToString & "," & String.Format("{0:D6}", WkDateTime.yymmdd) & ","

            '賞与支払日
            Dim dtShiharaiBi As Integer = RS("賞与支払日").Value
            WkDateTime = ModuleDateTime.SeirekiToWarekiStructure(dtShiharaiBi)
            Buff += WkDateTime.Code.ToString & "," & String.Format("{0:D6}", WkDateTime.yymmdd) & ","

            '⑥　被保険者氏名（フリガナ）
            Buff += RS("ﾌﾘｶﾞﾅ").Value.ToString & ","

            '⑦　被保険者氏名（漢字）
            If ClassShiftJISCheck.isJis(RS("職員氏名").Value.ToString) Then
                Buff += RS("職員氏名").Value.ToString & ","
            Else
                Buff += ","
            End If

            '⑧　男女
            If CType(RS("性別").Value, Integer) = 0 Then
                Buff += "1,"
            Else
                Buff += "2,"
            End If

            '現金
            Dim iKinsya As Integer = 0
            ' A non-numeric cash amount writes an unpadded "0" and adds nothing to the total
            ' below. The same applies to the in-kind amount.
            If IsNumeric(RS("現金支給額").Value) Then
                iKinsya = CType(RS("現金支給額").Value, Integer)
                Buff += String.Format("{0:D7}", iKinsya) & ","
            Else
                Buff += "0" & ","
            End If

            '現物
            Dim iGenbutu As Integer = 0
            If IsNumeric(RS("現物支給額").Value) Then
                iGenbutu = CType(RS("現物支給額").Value, Integer)
                Buff += String.Format("{0:D7}", iGenbutu) & ","
            Else
                Buff += "0" & ","
            End If

            '一般賃金
            If iKinsya + iGenbutu > 0 Then
                Buff += String.Format("{0:D7}", (iKinsya + iGenbutu)) & ","
            Else
                Buff += "0" & ","
            End If

            '団体労使協定届等
            Buff += ","

            '整理番号
            Buff += ","

            CsvRecordNenkin.AppendLine(Buff)

            RS.MoveNext()
            CsvRecordCount += 1
        End While

    End Function

    ''' <summary>
    ''' Writes the office record from the single M_事業所 row with ID 1, reusing the symbols and number
    ''' loaded by CreateKanriRecord. Returns HEADER_NOTHING when that row is absent. The Finally
    ''' block closes the recordset even if reading a column throws.
    ''' </summary>
    Private Function CreateJigyousyo() As Integer
        Dim Rtn As Integer = 0
        Dim Buff As String = ""
        Dim RS As ADODB.Recordset

        Dim SB As New System.Text.StringBuilder
        SB.AppendLine("SELECT")
        SB.AppendLine("  事業所名,")
        SB.AppendLine("  事業主名,")
        SB.AppendLine("  郵便番号,")
        SB.AppendLine("  所在地,")
        SB.AppendLine("  電話番号")
        SB.AppendLine("FROM")
        SB.AppendLine("  M_事業所")
        SB.AppendLine("WHERE")
        SB.AppendLine("  ID = 1")

        RS = New ADODB.Recordset
        RS.Open(SB.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            If Not RS.EOF Then

                Buff = SeiriKigou_1 & ","
                Buff += SeiriKigou_2 & ","
                Buff += NenkinJigyousyoNo & ","

                Dim sTegusy As String = RS("郵便番号").Value.ToString
                ' Splits the postal code at the hyphen, so "123-4567" gives 123 and 4567. A code
                ' without a hyphen fills only the first field. String.Split returns at least one
                ' element, so the first branch always takes one.
                Dim aTegusy As String() = sTegusy.Split("-"c)
                If aTegusy.Length >= 1 Then
                    Buff += aTegusy(0) & ","
                Else
                    Buff += ","
                End If
                If aTegusy.Length >= 2 Then
                    Buff += aTegusy(1) & ","
                Else
                    Buff += ","
                End If

                Buff += RS("所在地").Value.ToString & ","

                ' The office and owner names are converted to full-width characters. The address
                ' and phone number are written as stored.
                Buff += StrConv(RS("事業所名").Value.ToString, VbStrConv.Wide) & ","

                Buff += StrConv(RS("事業主名").Value.ToString, VbStrConv.Wide) & ","

                Buff += RS("電話番号").Value.ToString

                CsvRecordNenkin.AppendLine(Buff)
            Else
                Rtn = enumSyahoCsvError.HEADER_NOTHING
            End If

        Finally
            RS.Close()
        End Try

        Return Rtn
    End Function

    ''' <summary>
    ''' Reads the pension reference symbols and office number from the M_事業所 row with ID 1 into the
    ''' shared fields. It then writes the management record: both symbols, FDNo as three digits (5
    ''' becomes 005), today's date as yyyyMMdd, and a fixed trailing code.
    ''' </summary>
    Private Function CreateKanriRecord(ByVal FDNo As Integer) As Integer
        Dim Rtn As Integer = 0
        Dim Buff As String = ""
        Dim RS As ADODB.Recordset

        Dim SB As New System.Text.StringBuilder
        SB.AppendLine("SELECT")
        SB.AppendLine("  厚生年金_整理記号_1,")
        SB.AppendLine("  厚生年金_整理記号_2,")
        SB.AppendLine("  厚生年金_事業所番号")
        SB.AppendLine("FROM")
        SB.AppendLine("  M_事業所")
        SB.AppendLine("WHERE")
        SB.AppendLine("  ID = 1")

        RS = New ADODB.Recordset
        RS.Open(SB.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' If no row exists, Rtn stays 0 and nothing is written or loaded. HEADER_NOTHING is
        ' returned only when the row exists but either symbol is empty.
        If Not RS.EOF Then
            If RS("厚生年金_整理記号_1").Value.ToString <> "" And _
               RS("厚生年金_整理記号_2").Value.ToString <> "" Then
                SeiriKigou_1 = RS("厚生年金_整理記号_1").Value.ToString
                SeiriKigou_2 = RS("厚生年金_整理記号_2").Value.ToString
                NenkinJigyousyoNo = RS("厚生年金_事業所番号").Value.ToString

                Buff = RS("厚生年金_整理記号_1").Value.ToString & ","

                Buff += RS("厚生年金_整理記号_2").Value.ToString & ","
                Buff += String.Format("{0:D3}", FDNo) & ","
                Buff += String.Format("{0:yyyyMMdd}", Now) & ","
                Buff += "22223"
                CsvRecordNenkin.AppendLine(Buff)
            Else
                Rtn = enumSyahoCsvError.HEADER_NOTHING
            End If
        End If

        Return Rtn
    End Function

    ''' <summary>
    ''' HEADER_NOTHING is the nonzero code both header helpers return. The Create methods pass it on
    ''' to their caller.
    ''' </summary>
    Enum enumSyahoCsvError
        NONE = 0
        HEADER_NOTHING = 1
    End Enum

    ''' <summary>
    ''' Each value is concatenated as a number into the first field of every data line, selecting
    ''' the report form for that line.
    ''' </summary>
    Public Enum enumTodokesyoCode
        SanteiKiso = 22257041
        SyouyoShiharai = 22657041
    End Enum

End Class
