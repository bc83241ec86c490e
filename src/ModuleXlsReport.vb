''' <summary>
''' Holds the template and XML folder names, a shared XlsReport and preview form, and helpers that
''' spread one string over several report cells.
''' </summary>
Module ModuleXlsReport
    Public Const XLT_Dir As String = "\P_XLT\"
    Public Const XLM_Dir As String = "\XML\"
    Public XlsReport As AdvanceSoftware.VBReport7.Xls.XlsReport
    Public _viewerControl As PPLib.frmPreview

    Public Sub XlsReportDivCell(ByVal XlsReport As AdvanceSoftware.VBReport7.Xls.XlsReport, _
                            ByVal VarName As String, _
                            ByVal Value As String)
        ' Writes one character per cell along the first index, so "123" puts "1", "2" and "3" in
        ' cells 0, 1 and 2 of VarName.
        For i As Integer = 0 To Value.Length - 1
            XlsReport.Cell(VarName, i, 0).Value = Value(i)
        Next
    End Sub
    Public Sub XlsReportHyhenCell(ByVal XlsReport As AdvanceSoftware.VBReport7.Xls.XlsReport, _
                                  ByVal cell As String, _
                                  ByVal suffixCell() As String, _
                                  ByVal printItem As String)
        If (printItem.Contains("-")) Then
            Dim strID() As String = printItem.Split("-")
            ' With fewer parts than suffixes, or with no hyphen, nothing is written; parts beyond
            ' suffixCell are ignored.
            If strID.Length < suffixCell.Length Then Exit Sub
            Dim iID As Integer = 0
            For Each suffix In suffixCell
                XlsReport.Cell(cell & suffix).Value = strID(iID)
                iID += 1
            Next
        End If
    End Sub

End Module
