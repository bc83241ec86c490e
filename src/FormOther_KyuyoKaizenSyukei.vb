''' <summary>
''' 給与改善集計表。給与改善支給台帳と同じ処理年の本俸・給与改善手当（除外する所属を除く）を所属ごとに
''' 人数・支給額で集計し、全体の合計を付けて一覧・印刷する。
''' </summary>
Public Class FormOther_KyuyoKaizenSyukei

    ' 所属ごとの集計（所属名、人数、本俸、給与改善手当、合計）。最後の行が全体の合計。
    Private Syukei As New List(Of Object())

    ''' <summary>
    ''' The year label is set before the grid is filled, and the grid is filled once when the form
    ''' opens.
    ''' </summary>
    Private Sub FormOther_KyuyoKaizenSyukei_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelSyoriYear.Text = ClassApplication.SyoriYear.ToString & "年分"
        Call SetGridSyukei()
    End Sub

    ''' <summary>
    ''' Rows are grouped by comparing each 所属名 with the previous row only, so the rows from
    ''' GetKyuyoKaizen must arrive with each department together; a department split across the rows
    ''' gets two entries.
    ''' </summary>
    Private Sub SetGridSyukei()
        Dim Kaizen As DataTable = FormOther_KyuyoKaizenSikyuDaicho.GetKyuyoKaizen(Me)
        Syukei.Clear()
        Dim Goukei As Object() = {"合計", 0, 0, 0, 0}
        Dim Syokuin As New List(Of Integer)
        Dim AllSyokuin As New List(Of Integer)
        Dim Row As Object() = Nothing
        For Each r As DataRow In Kaizen.Rows
            If Row Is Nothing OrElse CStr(Row(0)) <> r("所属名").ToString Then
                Row = New Object() {r("所属名").ToString, 0, 0, 0, 0}
                Syukei.Add(Row)
                ' Staff are counted once per department and, through AllSyokuin, once overall. For
                ' example, rows A(ID 1), A(ID 1) and B(ID 1) give A 1 person, B 1 person and a
                ' total of 1, while the amounts add up on every row.
                Syokuin.Clear()
            End If
            If Not Syokuin.Contains(CInt(r("職員ID"))) Then
                Syokuin.Add(CInt(r("職員ID")))
                Row(1) = CInt(Row(1)) + 1
            End If
            If Not AllSyokuin.Contains(CInt(r("職員ID"))) Then
                AllSyokuin.Add(CInt(r("職員ID")))
                Goukei(1) = CInt(Goukei(1)) + 1
            End If
            ' Each row's amounts go into both its department entry and the running total in one
            ' pass.
            For Each Target As Object() In New Object()() {Row, Goukei}
                Target(2) = CInt(Target(2)) + CInt(r("本俸"))
                Target(3) = CInt(Target(3)) + CInt(r("給与改善手当"))
                Target(4) = CInt(Target(4)) + CInt(r("本俸")) + CInt(r("給与改善手当"))
            Next
        Next
        ' The total is added only when a department exists, so with no data Syukei stays empty and
        ' printing stops early.
        If Syukei.Count > 0 Then Syukei.Add(Goukei)

        ' The 0 call is paired with the 1 call in Finally, so it is undone even when adding a row
        ' throws.
        SetRedraw(gridSyukei.Handle, 0)
        Try
            gridSyukei.Rows.Clear()
            For Each r As Object() In Syukei
                gridSyukei.Rows.Add(r)
            Next
        Finally
            SetRedraw(gridSyukei.Handle, 1)
            gridSyukei.Refresh()
        End Try
    End Sub

    Private Sub ButtonSyozoku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSyozoku.Click
        Using frm As New FormOther_KyuyoKaizenSyozoku
            ' The grid is rebuilt only after OK; on cancel the current list stays as it is.
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End Using
        Call SetGridSyukei()
    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        ' Printing uses the Syukei list from the last grid fill, with no new query.
        If Syukei.Count = 0 Then
            MessageBox.Show(Me, "印刷するデータがありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Try
            XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
            XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\その他台帳.XLT"
            _viewerControl = New PPLib.frmPreview
            _viewerControl.WindowState = FormWindowState.Maximized
            _viewerControl.ViewerControl1.Clear()
            _viewerControl.DocumentTitle = "給与改善集計表"
            XlsReport.Report.Start()
            XlsReport.Report.File()
            XlsReport.Page.Start("給与改善集計表", "1")
            XlsReport.Cell("**タイトル").Value = ClassApplication.SyoriYear.ToString & "年 給与改善集計表"
            ' Entry i goes to row offset i of each named template cell, so the total row prints
            ' last.
            For i As Integer = 0 To Syukei.Count - 1
                XlsReport.Cell("**所属名", 0, i).Value = Syukei(i)(0)
                XlsReport.Cell("**人数", 0, i).Value = Syukei(i)(1)
                XlsReport.Cell("**本俸", 0, i).Value = Syukei(i)(2)
                XlsReport.Cell("**給与改善手当", 0, i).Value = Syukei(i)(3)
                XlsReport.Cell("**合計", 0, i).Value = Syukei(i)(4)
            Next
            XlsReport.Page.End()
            XlsReport.Report.End()

            _viewerControl.TotalPage = XlsReport.Page.TotalCount
            _viewerControl.ViewerControl1.Document = XlsReport.Document
            _viewerControl.ShowDialog(Me)
            _viewerControl.Dispose()
            XlsReport.Dispose()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

End Class
