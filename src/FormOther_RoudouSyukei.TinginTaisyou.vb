' Builds the 対象額 rows of the summary report in two forms: as styled cells in the report sheet and
' as text rows in a DataTable for CSV export. Each amount is a per-column difference. It is either
' the chosen insured or uninsured total minus an excluded-items total, or a chain of such
' differences built with TinginSa for the breakdown rows. The print methods write at row y and
' hand back the next free row. The breakdown printer also asks CheckMaxLines after each row
' whether to go on. Each CSV method follows its print counterpart's labels and row order.
Imports AdvanceSoftware.VBReport7

Partial Public Class FormOther_RoudouSyukei
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one 対象額 row at sheet row y and returns y + 1, so the caller can place the next row
    ''' directly below. Columns run 4 through 12, then 1 through 3, then the two bonus columns and
    ''' the total.
    ''' </summary>
    Private Function TinginTaisyouPrint(ByVal EvverelHoken As Integer, ByVal Sikyu As stGokei, _
                                        ByVal EvverelGai As stTingin, ByVal y As Integer) As Integer
        Dim sa As Integer

        ' These are the background and font colours for the whole row. The font is white in both
        ' branches; only the background differs.
        Dim clrTitleB As xlColor
        Dim clrTitleT As xlColor
        Dim Tbl As stTingin
        ' Only 0 selects the employment-insured totals in green; any other value, not just 1,
        ' selects EvverelGaiSikyu in red.
        If EvverelHoken = 0 Then
            clrTitleB = xlColor.Green
            clrTitleT = xlColor.White
            Tbl = Sikyu.EvverelSikyu
        Else
            clrTitleB = xlColor.Red
            clrTitleT = xlColor.White
            Tbl = Sikyu.EvverelGaiSikyu
        End If
        ' The name column holds the row label. The department column gets only the border and the
        ' colour, no value.
        XlsReport.Cell("**氏名", 0, y).Value = "対象額"
        XlsReport.Cell("**氏名", 0, y).Attr.LineBottom(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)
        XlsReport.Cell("**配属名", 0, y).Attr.LineBottom(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)

        ' Each cell is the chosen total minus EvverelGai for the same column, e.g. 300,000 - 50,000 =
        ' 250,000, shown as "250,000". A negative result is still written, with a minus sign.
        sa = Tbl.Kyuyo_4 - EvverelGai.Kyuyo_4
        ' A zero difference leaves the cell unwritten, so it shows blank rather than 0. The cell
        ' still gets the bottom border here and the row colour further down.
        If sa <> 0 Then
            XlsReport.Cell("**給与4", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与4", 0, y).Value = sa
        End If
        XlsReport.Cell("**給与4", 0, y).Attr.LineBottom(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)

        sa = Tbl.Kyuyo_5 - EvverelGai.Kyuyo_5
        If sa <> 0 Then
            XlsReport.Cell("**給与5", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与5", 0, y).Value = sa
        End If
        XlsReport.Cell("**給与5", 0, y).Attr.LineBottom(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)

        sa = Tbl.Kyuyo_6 - EvverelGai.Kyuyo_6
        If sa <> 0 Then
            XlsReport.Cell("**給与6", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与6", 0, y).Value = sa
        End If
        XlsReport.Cell("**給与6", 0, y).Attr.LineBottom(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)

        sa = Tbl.Kyuyo_7 - EvverelGai.Kyuyo_7
        If sa <> 0 Then
            XlsReport.Cell("**給与7", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与7", 0, y).Value = sa
        End If
        XlsReport.Cell("**給与7", 0, y).Attr.LineBottom(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)

        sa = Tbl.Kyuyo_8 - EvverelGai.Kyuyo_8
        If sa <> 0 Then
            XlsReport.Cell("**給与8", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与8", 0, y).Value = sa
        End If
        XlsReport.Cell("**給与8", 0, y).Attr.LineBottom(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)

        sa = Tbl.Kyuyo_9 - EvverelGai.Kyuyo_9
        If sa <> 0 Then
            XlsReport.Cell("**給与9", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与9", 0, y).Value = sa
        End If
        XlsReport.Cell("**給与9", 0, y).Attr.LineBottom(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)

        sa = Tbl.Kyuyo_10 - EvverelGai.Kyuyo_10
        If sa <> 0 Then
            XlsReport.Cell("**給与10", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与10", 0, y).Value = sa
        End If
        XlsReport.Cell("**給与10", 0, y).Attr.LineBottom(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)

        sa = Tbl.Kyuyo_11 - EvverelGai.Kyuyo_11
        If sa <> 0 Then
            XlsReport.Cell("**給与11", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与11", 0, y).Value = sa
        End If
        XlsReport.Cell("**給与11", 0, y).Attr.LineBottom(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)

        sa = Tbl.Kyuyo_12 - EvverelGai.Kyuyo_12
        If sa <> 0 Then
            XlsReport.Cell("**給与12", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与12", 0, y).Value = sa
        End If
        XlsReport.Cell("**給与12", 0, y).Attr.LineBottom(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)

        sa = Tbl.Kyuyo_1 - EvverelGai.Kyuyo_1
        If sa <> 0 Then
            XlsReport.Cell("**給与1", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与1", 0, y).Value = sa
        End If
        XlsReport.Cell("**給与1", 0, y).Attr.LineBottom(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)

        sa = Tbl.Kyuyo_2 - EvverelGai.Kyuyo_2
        If sa <> 0 Then
            XlsReport.Cell("**給与2", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与2", 0, y).Value = sa
        End If
        XlsReport.Cell("**給与2", 0, y).Attr.LineBottom(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)

        sa = Tbl.Kyuyo_3 - EvverelGai.Kyuyo_3
        If sa <> 0 Then
            XlsReport.Cell("**給与3", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与3", 0, y).Value = sa
        End If
        XlsReport.Cell("**給与3", 0, y).Attr.LineBottom(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)

        sa = Tbl.Syouyo_1 - EvverelGai.Syouyo_1
        If sa <> 0 Then
            XlsReport.Cell("**賞与1", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**賞与1", 0, y).Value = sa
        End If
        XlsReport.Cell("**賞与1", 0, y).Attr.LineBottom(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)

        sa = Tbl.Syouyo_2 - EvverelGai.Syouyo_2
        If sa <> 0 Then
            XlsReport.Cell("**賞与2", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**賞与2", 0, y).Value = sa
        End If
        XlsReport.Cell("**賞与2", 0, y).Attr.LineBottom(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)

        ' The total column is Gokei minus Gokei, not the sum of the printed cells. It agrees with
        ' them only when each structure's Gokei equals the sum of its own columns.
        sa = Tbl.Gokei - EvverelGai.Gokei
        If sa <> 0 Then
            XlsReport.Cell("**合計", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**合計", 0, y).Value = sa
        End If
        XlsReport.Cell("**合計", 0, y).Attr.LineBottom(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)

        ' Colours are applied after all values and borders, to every cell of the row including
        ' blank ones, so the row reads as one coloured band.
        XlsReport.Cell("**氏名", 0, y).Attr.BackColor = clrTitleB
        XlsReport.Cell("**氏名", 0, y).Attr.FontColor = clrTitleT
        XlsReport.Cell("**配属名", 0, y).Attr.BackColor = clrTitleB
        XlsReport.Cell("**配属名", 0, y).Attr.FontColor = clrTitleT
        XlsReport.Cell("**給与4", 0, y).Attr.BackColor = clrTitleB
        XlsReport.Cell("**給与4", 0, y).Attr.FontColor = clrTitleT
        XlsReport.Cell("**給与5", 0, y).Attr.BackColor = clrTitleB
        XlsReport.Cell("**給与5", 0, y).Attr.FontColor = clrTitleT
        XlsReport.Cell("**給与6", 0, y).Attr.BackColor = clrTitleB
        XlsReport.Cell("**給与6", 0, y).Attr.FontColor = clrTitleT
        XlsReport.Cell("**給与7", 0, y).Attr.BackColor = clrTitleB
        XlsReport.Cell("**給与7", 0, y).Attr.FontColor = clrTitleT
        XlsReport.Cell("**給与8", 0, y).Attr.BackColor = clrTitleB
        XlsReport.Cell("**給与8", 0, y).Attr.FontColor = clrTitleT
        XlsReport.Cell("**給与9", 0, y).Attr.BackColor = clrTitleB
        XlsReport.Cell("**給与9", 0, y).Attr.FontColor = clrTitleT
        XlsReport.Cell("**給与10", 0, y).Attr.BackColor = clrTitleB
        XlsReport.Cell("**給与10", 0, y).Attr.FontColor = clrTitleT
        XlsReport.Cell("**給与11", 0, y).Attr.BackColor = clrTitleB
        XlsReport.Cell("**給与11", 0, y).Attr.FontColor = clrTitleT
        XlsReport.Cell("**給与12", 0, y).Attr.BackColor = clrTitleB
        XlsReport.Cell("**給与12", 0, y).Attr.FontColor = clrTitleT
        XlsReport.Cell("**給与1", 0, y).Attr.BackColor = clrTitleB
        XlsReport.Cell("**給与1", 0, y).Attr.FontColor = clrTitleT
        XlsReport.Cell("**給与2", 0, y).Attr.BackColor = clrTitleB
        XlsReport.Cell("**給与2", 0, y).Attr.FontColor = clrTitleT
        XlsReport.Cell("**給与3", 0, y).Attr.BackColor = clrTitleB
        XlsReport.Cell("**給与3", 0, y).Attr.FontColor = clrTitleT
        XlsReport.Cell("**賞与1", 0, y).Attr.BackColor = clrTitleB
        XlsReport.Cell("**賞与1", 0, y).Attr.FontColor = clrTitleT
        XlsReport.Cell("**賞与2", 0, y).Attr.BackColor = clrTitleB
        XlsReport.Cell("**賞与2", 0, y).Attr.FontColor = clrTitleT
        XlsReport.Cell("**合計", 0, y).Attr.BackColor = clrTitleB
        XlsReport.Cell("**合計", 0, y).Attr.FontColor = clrTitleT

        ' The returned value is the next free row. A caller that ignores it and reuses y would
        ' write over this row.
        Return y + 1

    End Function

    ''' <summary>
    ''' Adds the same 対象額 row as TinginTaisyouPrint to dtTbl, as text. dtTbl must already have
    ''' columns named 氏名, 配属名, 給与1 to 給与12, 賞与1, 賞与2 and 合計. Assigning to a missing column throws
    ''' before the row is added.
    ''' </summary>
    Private Sub TinginTaisyouCsv(ByVal dtTbl As DataTable, ByVal EvverelHoken As Integer, ByVal Sikyu As stGokei, _
                                        ByVal EvverelGai As stTingin)
        Dim sa As Integer

        Dim clrTitleB As xlColor
        Dim clrTitleT As xlColor
        Dim Tbl As stTingin
        Dim dtRow As DataRow
        ' NewRow gives a row with the table's schema that stays detached until Rows.Add at the
        ' end. A failure part-way through therefore leaves dtTbl unchanged.
        dtRow = dtTbl.NewRow()
        ' The flag is tested the same way as in TinginTaisyouPrint, so the printed report and the
        ' CSV show the same figures for the same arguments.
        If EvverelHoken = 0 Then
            clrTitleB = xlColor.Green
            clrTitleT = xlColor.White
            Tbl = Sikyu.EvverelSikyu
        Else
            clrTitleB = xlColor.Red
            clrTitleT = xlColor.White
            Tbl = Sikyu.EvverelGaiSikyu
        End If
        dtRow("氏名") = "対象額"
        ' 配属名 is set to an empty string rather than left as DBNull.
        dtRow("配属名") = ""

        sa = Tbl.Kyuyo_4 - EvverelGai.Kyuyo_4
        ' Values are stored as already-formatted strings, for example -12,500 becomes "-12,500".
        ' Zero becomes an empty string, matching the blank cell in the printed report. The group
        ' separator follows the current culture.
        dtRow("給与4") = If(sa <> 0, sa.ToString("#,##0"), "")

        sa = Tbl.Kyuyo_5 - EvverelGai.Kyuyo_5
        dtRow("給与5") = If(sa <> 0, sa.ToString("#,##0"), "")

        sa = Tbl.Kyuyo_6 - EvverelGai.Kyuyo_6
        dtRow("給与6") = If(sa <> 0, sa.ToString("#,##0"), "")

        sa = Tbl.Kyuyo_7 - EvverelGai.Kyuyo_7
        dtRow("給与7") = If(sa <> 0, sa.ToString("#,##0"), "")

        sa = Tbl.Kyuyo_8 - EvverelGai.Kyuyo_8
        dtRow("給与8") = If(sa <> 0, sa.ToString("#,##0"), "")

        sa = Tbl.Kyuyo_9 - EvverelGai.Kyuyo_9
        dtRow("給与9") = If(sa <> 0, sa.ToString("#,##0"), "")

        sa = Tbl.Kyuyo_10 - EvverelGai.Kyuyo_10
        dtRow("給与10") = If(sa <> 0, sa.ToString("#,##0"), "")

        sa = Tbl.Kyuyo_11 - EvverelGai.Kyuyo_11
        dtRow("給与11") = If(sa <> 0, sa.ToString("#,##0"), "")

        sa = Tbl.Kyuyo_12 - EvverelGai.Kyuyo_12
        dtRow("給与12") = If(sa <> 0, sa.ToString("#,##0"), "")

        sa = Tbl.Kyuyo_1 - EvverelGai.Kyuyo_1
        dtRow("給与1") = If(sa <> 0, sa.ToString("#,##0"), "")

        sa = Tbl.Kyuyo_2 - EvverelGai.Kyuyo_2
        dtRow("給与2") = If(sa <> 0, sa.ToString("#,##0"), "")

        sa = Tbl.Kyuyo_3 - EvverelGai.Kyuyo_3
        dtRow("給与3") = If(sa <> 0, sa.ToString("#,##0"), "")


        sa = Tbl.Syouyo_1 - EvverelGai.Syouyo_1
        dtRow("賞与1") = If(sa <> 0, sa.ToString("#,##0"), "")

        sa = Tbl.Syouyo_2 - EvverelGai.Syouyo_2
        dtRow("賞与2") = If(sa <> 0, sa.ToString("#,##0"), "")

        sa = Tbl.Gokei - EvverelGai.Gokei
        ' The total is derived the same way as in the print version, from the two Gokei fields
        ' rather than from the cells above.
        dtRow("合計") = If(sa <> 0, sa.ToString("#,##0"), "")

        ' The row is appended after any rows the caller added earlier, so row order in dtTbl
        ' follows call order.
        dtTbl.Rows.Add(dtRow)

    End Sub

    ''' <summary>
    ''' 支給額の内訳: 雇用保険ありの対象額(対象外の項目を除く)を高年齢者(雇用保険 = 2)とそれ以外に分け、高年齢者の人数と、
    ''' 雇用保険なしの対象額を続ける。行ごとに改ページを判定する。
    ''' </summary>
    Private Sub TinginTaisyoUtiwakePrint(ByVal RS As ADODB.Recordset, ByVal Sikyu As stGokei, ByVal EvverelGai As stTingin, _
                                         ByVal EvverelGaiNashi As stTingin, ByVal Roujin As stRoujin, ByRef y As Integer, _
                                         ByVal maxLines As Integer, ByRef PageCount As Integer, ByVal SyozokuName As String)
        ' The non-elderly amount is the insured total minus the excluded items minus the elderly
        ' share. For example, 1,000,000 - 100,000 - 200,000 = 700,000, computed per column
        ' including Gokei. Each TinginGokeiPrint call returns the next row, which is stored back
        ' into the ByRef y so the caller sees where the block ended.
        y = TinginGokeiPrint("うち高年齢者以外", 0, TinginSa(TinginSa(Sikyu.EvverelSikyu, EvverelGai), Roujin.EvverelSikyu), "#,##0", y)
        ' When CheckMaxLines returns False, the remaining rows of the block are skipped. y then
        ' holds the row after the last one written.
        If CheckMaxLines(RS, y, maxLines, PageCount, SyozokuName) = False Then Exit Sub
        y = TinginGokeiPrint("うち高年齢者", 0, Roujin.EvverelSikyu, "#,##0", y)
        If CheckMaxLines(RS, y, maxLines, PageCount, SyozokuName) = False Then Exit Sub
        ' The headcount row goes through the same writer and the same "#,##0" format string as the
        ' amount rows.
        y = TinginGokeiPrint("高年齢者人数", 0, Roujin.EvverelNinzu, "#,##0", y)
        If CheckMaxLines(RS, y, maxLines, PageCount, SyozokuName) = False Then Exit Sub
        ' The uninsured row is EvverelGaiSikyu minus EvverelGaiNashi, per column. No CheckMaxLines
        ' call follows this last row.
        y = TinginGokeiPrint("雇用保険なし", 1, TinginSa(Sikyu.EvverelGaiSikyu, EvverelGaiNashi), "#,##0", y)
    End Sub

    ''' <summary>
    ''' TinginTaisyoUtiwakePrintのCSV版(同じ行を同じ順に追加する)
    ''' </summary>
    Private Sub TinginTaisyoUtiwakeCsv(ByVal dtTbl As DataTable, ByVal RS As ADODB.Recordset, ByVal Sikyu As stGokei, ByVal EvverelGai As stTingin, _
                                       ByVal EvverelGaiNashi As stTingin, ByVal Roujin As stRoujin, ByVal SyozokuName As String)
        ' There are no page-break checks here, so all four rows are added in one run, whereas the
        ' print version can stop after any row. The non-elderly figure uses the same nested
        ' subtraction as the print version.
        TinginGokeiCsv(dtTbl, "うち高年齢者以外", 0, TinginSa(TinginSa(Sikyu.EvverelSikyu, EvverelGai), Roujin.EvverelSikyu), "#,##0")
        TinginGokeiCsv(dtTbl, "うち高年齢者", 0, Roujin.EvverelSikyu, "#,##0")
        TinginGokeiCsv(dtTbl, "高年齢者人数", 0, Roujin.EvverelNinzu, "#,##0")
        TinginGokeiCsv(dtTbl, "雇用保険なし", 1, TinginSa(Sikyu.EvverelGaiSikyu, EvverelGaiNashi), "#,##0")
    End Sub

    ''' <summary>
    ''' 列ごとの差 a - b
    ''' </summary>
    Private Function TinginSa(ByVal a As stTingin, ByVal b As stTingin) As stTingin
        ' Each field of the result is a minus b for that field, including Syouyo_3. For example,
        ' a.Gokei 500,000 and b.Gokei 120,000 give 380,000. Nested calls subtract left to right,
        ' so TinginSa(TinginSa(x, y), z) is x - y - z field by field.
        Dim r As stTingin
        r.Kyuyo_4 = a.Kyuyo_4 - b.Kyuyo_4 : r.Kyuyo_5 = a.Kyuyo_5 - b.Kyuyo_5 : r.Kyuyo_6 = a.Kyuyo_6 - b.Kyuyo_6
        r.Kyuyo_7 = a.Kyuyo_7 - b.Kyuyo_7 : r.Kyuyo_8 = a.Kyuyo_8 - b.Kyuyo_8 : r.Kyuyo_9 = a.Kyuyo_9 - b.Kyuyo_9
        r.Kyuyo_10 = a.Kyuyo_10 - b.Kyuyo_10 : r.Kyuyo_11 = a.Kyuyo_11 - b.Kyuyo_11 : r.Kyuyo_12 = a.Kyuyo_12 - b.Kyuyo_12
        r.Kyuyo_1 = a.Kyuyo_1 - b.Kyuyo_1 : r.Kyuyo_2 = a.Kyuyo_2 - b.Kyuyo_2 : r.Kyuyo_3 = a.Kyuyo_3 - b.Kyuyo_3
        r.Syouyo_1 = a.Syouyo_1 - b.Syouyo_1 : r.Syouyo_2 = a.Syouyo_2 - b.Syouyo_2 : r.Syouyo_3 = a.Syouyo_3 - b.Syouyo_3
        ' Gokei is subtracted like the other fields, not recomputed from the differences above.
        r.Gokei = a.Gokei - b.Gokei
        Return r
    End Function

End Class
