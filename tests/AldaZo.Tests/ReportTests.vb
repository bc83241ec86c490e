Imports System.Text

Public Class ReportTests
    ' The CSV export writes the caller's DataSet (title rows, heading row, one row per person) as
    ' Shift-JIS lines through the template in P_XLT; a null column stays an empty field in place.
    <Fact>
    Public Sub CsvExportWritesEachRowAsOneLine()
        Dim ds As New DataSet("Kintai.xslt")
        Dim dt As DataTable = ds.Tables.Add("PersonalData")
        For Each c In {"職員ID", "所属名", "氏名", "202404", "合計"}
            dt.Columns.Add(c)
        Next
        dt.Rows.Add("令和6年度 勤怠集計一覧表")
        dt.Rows.Add("職員ID", "所属名", "氏名", "2024年4月", "合計")
        dt.Rows.Add("1", Nothing, "山田 太郎", "1,234", "1,234")
        Dim dir As String = Path.GetTempPath() & GetType(ClassCsvXslt).Assembly.GetName().Name
        Directory.CreateDirectory(dir)
        ds.WriteXml(dir & "\Kintai.xml")
        Dim csv As String = Path.GetTempFileName()
        Try
            Dim x As New ClassCsvXslt("Kintai.xslt", "Kintai.xml", csv)
            x.CsvExport()
            Assert.Equal({"令和6年度 勤怠集計一覧表,,,,", "職員ID,所属名,氏名,2024年4月,合計", "1,,山田 太郎,""1,234"",""1,234"""},
                         File.ReadAllLines(csv, Encoding.GetEncoding("shift-jis")))
        Finally
            File.Delete(csv)
        End Try
    End Sub
End Class
