' Builds the outside-insurance rows and the insured row of a wage summary, once as cells in an
' XlsReport sheet and once as rows in a DataTable for CSV output. Outside-insurance rows come one
' Recordset record per call, and their amounts are added into a stTingin passed ByRef, so totals
' build up across calls. The insured row is then each pay total in Sikyu.EvverelSikyu minus those
' built-up amounts, so every outside-insurance record must be handled before either insured-row
' method runs. Sheet methods take a row index and return the next one, while CSV methods append a
' row to the table. In both outputs a zero amount is left blank and any other amount is formatted
' "#,##0".
Imports AldaZo.ModuleMain
Imports AldaZo.ModuleXlsReport
Imports AldaZo.ModuleFile
Imports AldaZo.ModulePrint
Imports ADODB
Imports System
Imports System.Data.OleDb
Imports Microsoft.VisualBasic

Partial Public Class FormOther_RoudouSyukei
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one outside-insurance record as sheet row y and adds its amounts to
    ''' EvverelHokenGaiGokei. That struct is passed ByRef so totals carry across calls. Returns y + 1
    ''' as the row for the next record.
    ''' </summary>
    Private Function EvverelHokenGaiPrint(ByVal RS As Recordset, ByRef EvverelHokenGaiGokei As stTingin, ByVal y As Integer) As Integer
        ' Holds one field's amount at a time; it is reused for each of the fourteen month and
        ' bonus fields below.
        Dim DATA As Integer
        ' The total for this record alone, reset to zero on each call, unlike
        ' EvverelHokenGaiGokei.Gokei, which keeps growing across calls.
        Dim DATA_SUM As Integer = 0

        ' A Null name field gives an empty string through DBNull.ToString, but the amount fields
        ' below must hold numbers, because CInt cannot convert a Null value.
        XlsReport.Cell("**氏名", 0, y).Value = RS.Fields("項目名").Value.ToString()


        ' Each field follows the same three steps: add to its own member, to Gokei, and to
        ' DATA_SUM. CInt rounds a fractional value to the nearest even integer, so 1234.5 becomes
        ' 1234. Sums that pass the Integer range raise OverflowException unless integer checks are
        ' turned off.
        DATA = CInt(RS.Fields("給与4").Value)
        EvverelHokenGaiGokei.Kyuyo_4 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        ' Only zero is skipped, so negative amounts are still written; a skipped cell keeps
        ' whatever the template holds. The format is set before the value on each written cell.
        If DATA <> 0 Then
            XlsReport.Cell("**給与4", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与4", 0, y).Value = DATA
        End If
        DATA = CInt(RS.Fields("給与5").Value)
        EvverelHokenGaiGokei.Kyuyo_5 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        If DATA <> 0 Then
            XlsReport.Cell("**給与5", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与5", 0, y).Value = DATA
        End If
        DATA = CInt(RS.Fields("給与6").Value)
        EvverelHokenGaiGokei.Kyuyo_6 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        If DATA <> 0 Then
            XlsReport.Cell("**給与6", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与6", 0, y).Value = DATA
        End If
        DATA = CInt(RS.Fields("給与7").Value)
        EvverelHokenGaiGokei.Kyuyo_7 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        If DATA <> 0 Then
            XlsReport.Cell("**給与7", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与7", 0, y).Value = DATA
        End If
        DATA = CInt(RS.Fields("給与8").Value)
        EvverelHokenGaiGokei.Kyuyo_8 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        If DATA <> 0 Then
            XlsReport.Cell("**給与8", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与8", 0, y).Value = DATA
        End If
        DATA = CInt(RS.Fields("給与9").Value)
        EvverelHokenGaiGokei.Kyuyo_9 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        If DATA <> 0 Then
            XlsReport.Cell("**給与9", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与9", 0, y).Value = DATA
        End If
        DATA = CInt(RS.Fields("給与10").Value)
        EvverelHokenGaiGokei.Kyuyo_10 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        If DATA <> 0 Then
            XlsReport.Cell("**給与10", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与10", 0, y).Value = DATA
        End If
        DATA = CInt(RS.Fields("給与11").Value)
        EvverelHokenGaiGokei.Kyuyo_11 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        If DATA <> 0 Then
            XlsReport.Cell("**給与11", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与11", 0, y).Value = DATA
        End If
        DATA = CInt(RS.Fields("給与12").Value)
        EvverelHokenGaiGokei.Kyuyo_12 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        If DATA <> 0 Then
            XlsReport.Cell("**給与12", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与12", 0, y).Value = DATA
        End If
        ' Months 1 to 3 are read after month 12, which matches the column order; totals do not
        ' depend on this order, since each field has its own column and member.
        DATA = CInt(RS.Fields("給与1").Value)
        EvverelHokenGaiGokei.Kyuyo_1 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        If DATA <> 0 Then
            XlsReport.Cell("**給与1", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与1", 0, y).Value = DATA
        End If
        DATA = CInt(RS.Fields("給与2").Value)
        EvverelHokenGaiGokei.Kyuyo_2 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        If DATA <> 0 Then
            XlsReport.Cell("**給与2", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与2", 0, y).Value = DATA
        End If
        DATA = CInt(RS.Fields("給与3").Value)
        EvverelHokenGaiGokei.Kyuyo_3 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        If DATA <> 0 Then
            XlsReport.Cell("**給与3", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与3", 0, y).Value = DATA
        End If


        ' Bonus amounts go into the same Gokei and DATA_SUM as pay. For example, twelve months of
        ' 200,000 plus bonuses of 300,000 and 250,000 give DATA_SUM 2,950,000.
        DATA = CInt(RS.Fields("賞与1").Value)
        EvverelHokenGaiGokei.Syouyo_1 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        If DATA <> 0 Then
            XlsReport.Cell("**賞与1", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**賞与1", 0, y).Value = DATA
        End If
        DATA = CInt(RS.Fields("賞与2").Value)
        EvverelHokenGaiGokei.Syouyo_2 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        If DATA <> 0 Then
            XlsReport.Cell("**賞与2", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**賞与2", 0, y).Value = DATA
        End If

        ' A row whose amounts cancel out, such as 500 and -500, leaves the total cell blank even
        ' though its month cells are filled.
        If DATA_SUM <> 0 Then
            XlsReport.Cell("**合計", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**合計", 0, y).Value = DATA_SUM
        End If

        ' Callers should write the next record at the returned row, since this method writes only
        ' row y and never moves past it.
        Return y + 1
    End Function


    ''' <summary>
    ''' The CSV twin of EvverelHokenGaiPrint. It adds to the same running totals, so calling both for
    ''' one record with the same totals counts that record twice.
    ''' </summary>
    Private Sub EvverelHokenGaiCsv(ByVal dtTbl As DataTable, ByVal RS As ADODB.Recordset, ByRef EvverelHokenGaiGokei As stTingin)
        Dim DATA As Integer
        Dim DATA_SUM As Integer = 0
        Dim r As DataRow
        ' NewRow gives a detached row with the table's schema; it joins the table only at Rows.Add
        ' below. dtTbl must have every column named here, or the named assignment throws
        ' ArgumentException.
        r = dtTbl.NewRow()

        r("氏名") = RS.Fields("項目名").Value.ToString()
        ' The sheet version writes nothing to this column, but the CSV row needs an explicit empty
        ' string.
        r("配属名") = ""

        DATA = CInt(RS.Fields("給与4").Value)
        EvverelHokenGaiGokei.Kyuyo_4 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        ' Amounts are stored as text with group separators from the current culture, so 1234567
        ' becomes "1,234,567", and zero becomes an empty string rather than "0".
        r("給与4") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = CInt(RS.Fields("給与5").Value)
        EvverelHokenGaiGokei.Kyuyo_5 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        r("給与5") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = CInt(RS.Fields("給与6").Value)
        EvverelHokenGaiGokei.Kyuyo_6 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        r("給与6") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = CInt(RS.Fields("給与7").Value)
        EvverelHokenGaiGokei.Kyuyo_7 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        r("給与7") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = CInt(RS.Fields("給与8").Value)
        EvverelHokenGaiGokei.Kyuyo_8 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        r("給与8") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = CInt(RS.Fields("給与9").Value)
        EvverelHokenGaiGokei.Kyuyo_9 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        r("給与9") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = CInt(RS.Fields("給与10").Value)
        EvverelHokenGaiGokei.Kyuyo_10 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        r("給与10") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = CInt(RS.Fields("給与11").Value)
        EvverelHokenGaiGokei.Kyuyo_11 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        r("給与11") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = CInt(RS.Fields("給与12").Value)
        EvverelHokenGaiGokei.Kyuyo_12 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        r("給与12") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        ' As in the sheet version, months 1 to 3 follow month 12.
        DATA = CInt(RS.Fields("給与1").Value)
        EvverelHokenGaiGokei.Kyuyo_1 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        r("給与1") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = CInt(RS.Fields("給与2").Value)
        EvverelHokenGaiGokei.Kyuyo_2 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        r("給与2") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = CInt(RS.Fields("給与3").Value)
        EvverelHokenGaiGokei.Kyuyo_3 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        r("給与3") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        ' Bonuses add to Gokei and DATA_SUM just as pay amounts do, so the row's 合計 includes them.
        DATA = CInt(RS.Fields("賞与1").Value)
        EvverelHokenGaiGokei.Syouyo_1 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        r("賞与1") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = CInt(RS.Fields("賞与2").Value)
        EvverelHokenGaiGokei.Syouyo_2 += DATA
        EvverelHokenGaiGokei.Gokei += DATA
        DATA_SUM += DATA
        r("賞与2") = If(DATA <> 0, DATA.ToString("#,##0"), "")

        ' This covers the fourteen values added to this row only. The running total is in
        ' EvverelHokenGaiGokei.Gokei.
        r("合計") = If(DATA_SUM <> 0, DATA_SUM.ToString("#,##0"), "")


        ' The row is added only after every field is read, so if a CInt conversion fails partway,
        ' no row is added but the totals already hold the fields handled before the failure.
        dtTbl.Rows.Add(r)
    End Sub

    ''' <summary>
    ''' Writes the insured row: for each column, total pay minus the accumulated outside-insurance
    ''' amount. EvverelGaiKingaku must already hold the totals from every outside-insurance row, or the
    ''' result is overstated. Returns the next free row.
    ''' </summary>
    Private Function EvverelHokenTaisyouPrint(ByVal Sikyu As stGokei, ByVal EvverelGaiKingaku As stTingin, ByVal y As Integer) As Integer
        Dim DATA As Integer
        ' Two fixed colour values made by casting integers to xlColor; at the end they are applied
        ' to every column of this row.
        Dim xcCell As AdvanceSoftware.VBReport7.xlColor = CType(1879048235, AdvanceSoftware.VBReport7.xlColor)
        Dim xcFont As AdvanceSoftware.VBReport7.xlColor = CType(1879048200, AdvanceSoftware.VBReport7.xlColor)

        ' A fixed label, not read from any record; the CSV version uses a different label.
        XlsReport.Cell("**氏名", 0, y).Value = "雇用(高齢含む)"

        ' Each column is total pay minus the outside-insurance amount for the same field. For
        ' example, 5,000,000 minus 800,000 gives 4,200,000; if the outside amount is larger, a
        ' negative value is written.
        DATA = Sikyu.EvverelSikyu.Kyuyo_4 - EvverelGaiKingaku.Kyuyo_4
        ' A zero difference leaves the cell blank, just as in EvverelHokenGaiPrint.
        If DATA <> 0 Then
            XlsReport.Cell("**給与4", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与4", 0, y).Value = DATA
        End If
        DATA = Sikyu.EvverelSikyu.Kyuyo_5 - EvverelGaiKingaku.Kyuyo_5
        If DATA <> 0 Then
            XlsReport.Cell("**給与5", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与5", 0, y).Value = DATA
        End If
        DATA = Sikyu.EvverelSikyu.Kyuyo_6 - EvverelGaiKingaku.Kyuyo_6
        If DATA <> 0 Then
            XlsReport.Cell("**給与6", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与6", 0, y).Value = DATA
        End If
        DATA = Sikyu.EvverelSikyu.Kyuyo_7 - EvverelGaiKingaku.Kyuyo_7
        If DATA <> 0 Then
            XlsReport.Cell("**給与7", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与7", 0, y).Value = DATA
        End If
        DATA = Sikyu.EvverelSikyu.Kyuyo_8 - EvverelGaiKingaku.Kyuyo_8
        If DATA <> 0 Then
            XlsReport.Cell("**給与8", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与8", 0, y).Value = DATA
        End If
        DATA = Sikyu.EvverelSikyu.Kyuyo_9 - EvverelGaiKingaku.Kyuyo_9
        If DATA <> 0 Then
            XlsReport.Cell("**給与9", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与9", 0, y).Value = DATA
        End If
        DATA = Sikyu.EvverelSikyu.Kyuyo_10 - EvverelGaiKingaku.Kyuyo_10
        If DATA <> 0 Then
            XlsReport.Cell("**給与10", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与10", 0, y).Value = DATA
        End If
        DATA = Sikyu.EvverelSikyu.Kyuyo_11 - EvverelGaiKingaku.Kyuyo_11
        If DATA <> 0 Then
            XlsReport.Cell("**給与11", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与11", 0, y).Value = DATA
        End If
        DATA = Sikyu.EvverelSikyu.Kyuyo_12 - EvverelGaiKingaku.Kyuyo_12
        If DATA <> 0 Then
            XlsReport.Cell("**給与12", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与12", 0, y).Value = DATA
        End If
        ' Months 1 to 3 come after month 12, matching the order used when the outside amounts were
        ' added up.
        DATA = Sikyu.EvverelSikyu.Kyuyo_1 - EvverelGaiKingaku.Kyuyo_1
        If DATA <> 0 Then
            XlsReport.Cell("**給与1", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与1", 0, y).Value = DATA
        End If
        DATA = Sikyu.EvverelSikyu.Kyuyo_2 - EvverelGaiKingaku.Kyuyo_2
        If DATA <> 0 Then
            XlsReport.Cell("**給与2", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与2", 0, y).Value = DATA
        End If
        DATA = Sikyu.EvverelSikyu.Kyuyo_3 - EvverelGaiKingaku.Kyuyo_3
        If DATA <> 0 Then
            XlsReport.Cell("**給与3", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与3", 0, y).Value = DATA
        End If
        ' Bonus columns are derived the same way as pay columns, from the Syouyo members of both
        ' structs.
        DATA = Sikyu.EvverelSikyu.Syouyo_1 - EvverelGaiKingaku.Syouyo_1
        If DATA <> 0 Then
            XlsReport.Cell("**賞与1", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**賞与1", 0, y).Value = DATA
        End If
        DATA = Sikyu.EvverelSikyu.Syouyo_2 - EvverelGaiKingaku.Syouyo_2
        If DATA <> 0 Then
            XlsReport.Cell("**賞与2", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**賞与2", 0, y).Value = DATA
        End If
        ' The total column subtracts the two Gokei fields rather than summing this row. It agrees
        ' with the row only while Sikyu.EvverelSikyu.Gokei equals the sum of its fourteen month and
        ' bonus fields.
        DATA = Sikyu.EvverelSikyu.Gokei - EvverelGaiKingaku.Gokei
        If DATA <> 0 Then
            XlsReport.Cell("**合計", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**合計", 0, y).Value = DATA
        End If

        ' The colours are applied to every column, including cells left blank above and 配属名, which
        ' gets no value in this method.
        XlsReport.Cell("**氏名", 0, y).Attr.BackColor = xcCell
        XlsReport.Cell("**氏名", 0, y).Attr.FontColor = xcFont
        XlsReport.Cell("**配属名", 0, y).Attr.BackColor = xcCell
        XlsReport.Cell("**配属名", 0, y).Attr.FontColor = xcFont
        XlsReport.Cell("**給与4", 0, y).Attr.BackColor = xcCell
        XlsReport.Cell("**給与4", 0, y).Attr.FontColor = xcFont
        XlsReport.Cell("**給与5", 0, y).Attr.BackColor = xcCell
        XlsReport.Cell("**給与5", 0, y).Attr.FontColor = xcFont
        XlsReport.Cell("**給与6", 0, y).Attr.BackColor = xcCell
        XlsReport.Cell("**給与6", 0, y).Attr.FontColor = xcFont
        XlsReport.Cell("**給与7", 0, y).Attr.BackColor = xcCell
        XlsReport.Cell("**給与7", 0, y).Attr.FontColor = xcFont
        XlsReport.Cell("**給与8", 0, y).Attr.BackColor = xcCell
        XlsReport.Cell("**給与8", 0, y).Attr.FontColor = xcFont
        XlsReport.Cell("**給与9", 0, y).Attr.BackColor = xcCell
        XlsReport.Cell("**給与9", 0, y).Attr.FontColor = xcFont
        XlsReport.Cell("**給与10", 0, y).Attr.BackColor = xcCell
        XlsReport.Cell("**給与10", 0, y).Attr.FontColor = xcFont
        XlsReport.Cell("**給与11", 0, y).Attr.BackColor = xcCell
        XlsReport.Cell("**給与11", 0, y).Attr.FontColor = xcFont
        XlsReport.Cell("**給与12", 0, y).Attr.BackColor = xcCell
        XlsReport.Cell("**給与12", 0, y).Attr.FontColor = xcFont
        XlsReport.Cell("**給与1", 0, y).Attr.BackColor = xcCell
        XlsReport.Cell("**給与1", 0, y).Attr.FontColor = xcFont
        XlsReport.Cell("**給与2", 0, y).Attr.BackColor = xcCell
        XlsReport.Cell("**給与2", 0, y).Attr.FontColor = xcFont
        XlsReport.Cell("**給与3", 0, y).Attr.BackColor = xcCell
        XlsReport.Cell("**給与3", 0, y).Attr.FontColor = xcFont
        XlsReport.Cell("**賞与1", 0, y).Attr.BackColor = xcCell
        XlsReport.Cell("**賞与1", 0, y).Attr.FontColor = xcFont
        XlsReport.Cell("**賞与2", 0, y).Attr.BackColor = xcCell
        XlsReport.Cell("**賞与2", 0, y).Attr.FontColor = xcFont
        XlsReport.Cell("**合計", 0, y).Attr.BackColor = xcCell
        XlsReport.Cell("**合計", 0, y).Attr.FontColor = xcFont

        ' The next free row, as with EvverelHokenGaiPrint.
        Return y + 1
    End Function

    ''' <summary>
    ''' The CSV twin of EvverelHokenTaisyouPrint, with the same preconditions on EvverelGaiKingaku. Its
    ''' name label differs from the sheet's label, so anything matching rows by name must use each
    ''' label separately.
    ''' </summary>
    Private Sub EvverelHokenTaisyouCsv(ByVal dtTbl As DataTable, ByVal Sikyu As stGokei, ByVal EvverelGaiKingaku As stTingin)
        Dim DATA As Integer
        Dim r As DataRow
        ' The row stays detached until Rows.Add at the end, so a failure before then adds nothing
        ' to dtTbl.
        r = dtTbl.NewRow()

        r("氏名") = "雇用保険有(高齢含む)"
        ' 配属名 is set to an empty string, as in EvverelHokenGaiCsv, so CSV rows have the same
        ' columns filled.
        r("配属名") = ""

        ' The same subtraction as the sheet version, stored as culture-formatted text; a shortfall
        ' of 1234 becomes "-1,234", and zero becomes an empty string.
        DATA = Sikyu.EvverelSikyu.Kyuyo_4 - EvverelGaiKingaku.Kyuyo_4
        r("給与4") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = Sikyu.EvverelSikyu.Kyuyo_5 - EvverelGaiKingaku.Kyuyo_5
        r("給与5") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = Sikyu.EvverelSikyu.Kyuyo_6 - EvverelGaiKingaku.Kyuyo_6
        r("給与6") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = Sikyu.EvverelSikyu.Kyuyo_7 - EvverelGaiKingaku.Kyuyo_7
        r("給与7") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = Sikyu.EvverelSikyu.Kyuyo_8 - EvverelGaiKingaku.Kyuyo_8
        r("給与8") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = Sikyu.EvverelSikyu.Kyuyo_9 - EvverelGaiKingaku.Kyuyo_9
        r("給与9") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = Sikyu.EvverelSikyu.Kyuyo_10 - EvverelGaiKingaku.Kyuyo_10
        r("給与10") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = Sikyu.EvverelSikyu.Kyuyo_11 - EvverelGaiKingaku.Kyuyo_11
        r("給与11") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = Sikyu.EvverelSikyu.Kyuyo_12 - EvverelGaiKingaku.Kyuyo_12
        r("給与12") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = Sikyu.EvverelSikyu.Kyuyo_1 - EvverelGaiKingaku.Kyuyo_1
        r("給与1") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = Sikyu.EvverelSikyu.Kyuyo_2 - EvverelGaiKingaku.Kyuyo_2
        r("給与2") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = Sikyu.EvverelSikyu.Kyuyo_3 - EvverelGaiKingaku.Kyuyo_3
        r("給与3") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = Sikyu.EvverelSikyu.Syouyo_1 - EvverelGaiKingaku.Syouyo_1
        r("賞与1") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        DATA = Sikyu.EvverelSikyu.Syouyo_2 - EvverelGaiKingaku.Syouyo_2
        r("賞与2") = If(DATA <> 0, DATA.ToString("#,##0"), "")
        ' As on the sheet, the total subtracts the two Gokei fields instead of summing this row's
        ' columns.
        DATA = Sikyu.EvverelSikyu.Gokei - EvverelGaiKingaku.Gokei
        r("合計") = If(DATA <> 0, DATA.ToString("#,##0"), "")

        ' No colours apply here; the CSV row differs from the other rows only in its label and
        ' values.
        dtTbl.Rows.Add(r)
    End Sub


End Class
