Imports AdvanceSoftware.VBReport7.Xls

''' <summary>
''' One job each of 資格喪失届, 給与所得者の申告書, 退職者賃金台帳, 賃金台帳印刷 and 勤怠項目集計,
''' through the form as the program opens it, on a fresh copy of the sample data.
''' </summary>
Public Class JobTestsB

    ' The pages that click ends in, from the preview it opens (closed at once).
    Private Shared Function Preview(click As Action) As List(Of XlsDocumentPage)
        Dim doc As XlsDocument = Nothing
        MenuDialogTests.WhenOpen(Of PPLib.frmPreview)(Sub(p)
                                                          doc = p.ViewerControl1.Document
                                                          p.Close()
                                                      End Sub, click)
        Return doc.Pages
    End Function

    Private Shared Function Item(combo As ComboBox, text As String) As Integer
        Return combo.Items.Cast(Of Object).ToList.FindIndex(Function(x) x.ToString = text)
    End Function

    <Fact>
    Public Sub SikakuSousituPrintsTheLeaversOfTheDepartmentChosen()
        TestData.OpenSample()
        ' 伊藤 (第一事業所) and 山田 (本部) lose their insurance in the period.
        ClassDatabase.DB.Execute("DELETE FROM M_職員 WHERE 職員ID IN (101, 106)")
        ClassDatabase.DB.Execute("INSERT INTO M_職員 (職員ID, 資格喪失年月日, 被保険者整理番号) VALUES (106, 20231001, '37')")
        ClassDatabase.DB.Execute("INSERT INTO M_職員 (職員ID, 資格喪失年月日) VALUES (101, 20231015)")
        ClassDatabase.DB.Execute("INSERT INTO M_事業所 (ID, 事業所名, 郵便番号, 電話番号) VALUES (1, 'さくら会', '160-0023', '03-1234-5678')")
        Dim f As New FormHoken_SikakuSousitu With {.StartDate = 20230901, .EndDate = 20231031}
        Assert.True(ClassDatabase.SetSikakuSyutokuSousituSyokuin(ClassDatabase.enumHokenSikakuSousitu.Sousitu, f.StartDate, f.EndDate, False))
        Using main As New Form With {.IsMdiContainer = True}
            main.Show()
            f.MdiParent = main
            f.Show()
            Assert.Equal(2, f.gridSousitu.Rows.Count)
            f.ComboBoxSyozoku.SelectedIndex = Item(f.ComboBoxSyozoku, "第一事業所")
            Dim pages = Preview(Sub() f.ButtonPrint.PerformClick())
            Assert.Equal("被保険者資格喪失届", pages(0).SheetName)
            Assert.Equal("伊藤 健", pages(0).Find("**被保険者氏名_1").Value)
            Assert.Equal("37", pages(0).Find("**被保険者整理番号_1").Value)
            Assert.Null(pages(0).Find("**被保険者氏名_2"))
        End Using
    End Sub

End Class
