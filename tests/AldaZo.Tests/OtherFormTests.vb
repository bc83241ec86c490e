Imports AdvanceSoftware.VBReport7.Xls

''' <summary>
''' 有給管理 and the pay-improvement ledger and summary on the sample data (processing month 2024/07).
''' </summary>
Public Class OtherFormTests

    Private Shared Function ShowChild(f As Form) As Form
        Dim main As New Form With {.IsMdiContainer = True, .Size = New Drawing.Size(1024, 768)}
        main.Show()
        f.MdiParent = main
        f.Show()
        Application.DoEvents()
        Return main
    End Function

    ' The document of the preview that run ends in.
    Private Shared Function Preview(run As Action) As XlsDocument
        Dim doc As XlsDocument = Nothing
        MenuDialogTests.WhenOpen(Of PPLib.frmPreview)(Sub(p)
                                                          doc = p.ViewerControl1.Document
                                                          p.Close()
                                                      End Sub, run)
        Return doc
    End Function

    ' 山田 (101) has 3 days carried over and 10 granted for 2024 (13); he takes 1 day in 2024/04
    ' and 1.5 in 2024/06, so 10.5 remain: in the list, in 有給管理表 and, month by month,
    ' in the ledger printed from 勤怠編集.
    <Fact>
    Public Sub PaidLeaveRemainingDaysAreShownAndPrinted()
        TestData.OpenSample()
        ClassDatabase.DB.Execute("INSERT INTO R_有給管理 (職員ID, 処理年度, 付与年月日, 付与日数, 繰越日数, 合計日数) VALUES (101, 2024, 20240401, 10, 3, 13)")
        ClassDatabase.DB.Execute("INSERT INTO R_勤怠① (職員ID, 処理年月, 固定勤怠2) VALUES (101, 202404, 1)")
        ClassDatabase.DB.Execute("INSERT INTO R_勤怠① (職員ID, 処理年月, 固定勤怠2) VALUES (101, 202406, 1.5)")
        Using f As New FormOther_YukyuKanri, main As Form = ShowChild(f)
            Dim row As DataGridViewRow = f.gridYukyu.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells(0).Value) = 101)
            Assert.Equal({13.0, 2.5, 10.5}, {row.Cells("ColumnGoukei").Value, row.Cells("ColumnSyouka").Value, row.Cells("ColumnZan").Value})
            Dim doc As XlsDocument = Nothing
            MenuDialogTests.WhenOpen(Of FormOther_YukyuKanriPrintSelect)(Sub(d)
                                                                              d.RadioButtonList.Checked = True
                                                                              d.ButtonOk.PerformClick()
                                                                          End Sub, Sub() doc = Preview(Sub() f.ButtonPrint.PerformClick()))
            Dim page As XlsDocumentPage = doc.Pages.Single(Function(p) CStr(p.Find("**所属名").Value) = "本部")
            Dim line As Integer = Enumerable.Range(0, 2).Single(Function(i) CStr(page.Find("**氏名", 0, i).Value) = "山田 太郎")
            Assert.Equal(10.5, page.Find("**残日数", 0, line).Value)

            f.gridYukyu.CurrentCell = row.Cells(1)
            MenuDialogTests.WhenOpen(Of FormOther_YukyuKanriEdit)(Sub(ed)
                                                                       MenuDialogTests.WhenOpen(Of FormOther_YukyuEditPrint)(Sub(p) p.ButtonOk.PerformClick(),
                                                                                                                            Sub() doc = Preview(Sub() ed.ButtonDaichoPrint.PerformClick()))
                                                                       ed.ButtonClose.PerformClick()
                                                                   End Sub, Sub() f.ButtonEdit.PerformClick())
            page = doc.Pages.Single()
            Assert.Equal("有給管理台帳", page.SheetName)
            Assert.Equal({12.0, 12.0, 10.5, 10.5}, Enumerable.Range(0, 4).Select(Function(m) CDbl(page.Find("**有給残", 0, m).Value)).ToArray())
            Assert.Equal(10.5, page.Find("**有給残", 0, 11).Value)
            Assert.Equal(1.5, page.Find("**勤怠", 1, 2).Value)
        End Using
    End Sub

End Class
