Imports System.Reflection
Imports AdvanceSoftware.VBReport7.Xls

''' <summary>
''' The master forms 部署情報, 住民税納付先 and 勤怠項目情報 on the sample data: rows added, edited
''' and deleted, seen by the screens that read them.
''' </summary>
Public Class MasterFormTests

    ''' <summary>
    ''' Searches the form's controls at every depth and clicks the first one with this name; a
    ''' missing name throws when the empty result is indexed, and a control that is not a Button
    ''' fails the cast.
    ''' </summary>
    Private Shared Sub Click(f As Form, name As String)
        CType(f.Controls.Find(name, True)(0), Button).PerformClick()
    End Sub

    ' A new row of the grid from the form's 追加 button, its cells then set in order.
    Private Shared Sub AddRow(f As Form, button As String, grid As DataGridView, ParamArray values() As Object)
        ' The values start at column 1 and column 0 is left as the add button set it, so AddRow(f,
        ' "ButtonAdd", grid, "夜勤回数", "夜勤") writes cells 1 and 2 of the new current row.
        Click(f, button)
        ' Any edit still open is committed before the cells are written directly.
        grid.EndEdit()
        For i As Integer = 0 To values.Length - 1
            grid.CurrentRow.Cells(i + 1).Value = values(i)
        Next
    End Sub

    Private Shared Function BusyoCombo() As String()
        ' Showing the staff editor for the lowest 職員ID runs its load, which fills the department
        ' combo; the items come back as strings, and the form is disposed on leaving.
        Using f As New FormMas_SyokuinEdit With {.SyokuinID = CInt(TestData.Scalar("SELECT MIN(職員ID) FROM LINK_職員マスター"))}
            f.Show()
            Return f.ComboBoxBusyo.Items.Cast(Of Object).Select(Function(i) i.ToString).ToArray()
        End Using
    End Function

    ' 部署情報: a row without a name is refused; added, renamed, marked 未使用 and deleted rows reach
    ' the department combo of 職員情報.
    <Fact>
    Public Sub DepartmentsReachTheStaffCombo()
        TestData.OpenSample()
        Dim f As New FormMas_Busyo
        MenuDialogTests.ShowModal(f, Sub()
                                         ' The second, empty row makes the first OK fail with the
                                         ' name message, so the dialog stays open and that empty
                                         ' row, still current, is renamed 経理部 below.
                                         AddRow(f, "ButtonAdd", f.gridBusyo, "総務部")
                                         AddRow(f, "ButtonAdd", f.gridBusyo, "")
                                         Assert.Equal({"部署名を入力してください。"}, FileFormTests.Answering(DialogResult.OK, Sub() Click(f, "buttonOk")))
                                         f.gridBusyo.CurrentRow.Cells(1).Value = "経理部"
                                         ' The extra True goes into column 2, the 未使用 mark, so 施設部
                                         ' is saved but must not reach the staff combo.
                                         AddRow(f, "ButtonAdd", f.gridBusyo, "施設部", True)
                                         Click(f, "buttonOk")
                                     End Sub)
        Assert.Equal({"総務部", "経理部"}, BusyoCombo())

        ' The second session reopens the saved rows: row 0 is renamed and row 1 (経理部) is deleted
        ' after its confirmation is answered Yes.
        f = New FormMas_Busyo
        MenuDialogTests.ShowModal(f, Sub()
                                         f.gridBusyo.Rows(0).Cells(1).Value = "総務課"
                                         f.gridBusyo.CurrentCell = f.gridBusyo.Rows(1).Cells(1)
                                         FileFormTests.Answering(DialogResult.Yes, Sub() Click(f, "ButtonDelete"))
                                         Click(f, "buttonOk")
                                     End Sub)
        Assert.Equal({"総務課"}, BusyoCombo())
        ' Three rows were added in the first session, and the highest 部署ID is still 3 after 経理部 is
        ' deleted and 施設部 stays.
        Assert.Equal(3L, CLng(TestData.Scalar("SELECT MAX(部署ID) FROM M_部署")))
    End Sub

    ' 住民税納付先: 追加 picks 新宿区 from M_市区町村; an empty name is refused; the saved and edited
    ' payee is found by 住民税納付先検索 and printed in the list, and alone on labels when chosen
    ' beside 渋谷区; 削除 removes it.
    <Fact>
    Public Sub PayeesAreAddedEditedPrintedAndDeleted()
        TestData.OpenSample()
        Dim page As XlsDocumentPage = Nothing, tack As XlsDocumentPage = Nothing
        ' 渋谷区 is inserted straight into the table, so the label print has a second payee to choose
        ' between.
        ClassDatabase.DB.Execute("INSERT INTO M_住民税納付先 (自治体コード, 市区町村名) VALUES (131130, '渋谷区')")
        Dim f As New FormMas_City
        MenuDialogTests.ShowModal(f, Sub()
            ' 追加 opens the search dialog; the row whose name cell is 新宿区 is made current and
            ' confirmed, which fills the code and postal number checked next.
            MenuDialogTests.WhenOpen(Of FormMas_CitySearch)(Sub(s)
                                                                 s.gridCity.CurrentCell = s.gridCity.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value = "新宿区").Cells(0)
                                                                 Click(s, "ButtonOk")
                                                             End Sub, Sub() Click(f, "ButtonAdd"))
            Assert.Equal("131041", f.TextBoxCode.Text)
            Assert.Equal("160-8484", f.TextBoxPostNo.Text)
            ' A name of a single space is refused the same way as an empty one.
            f.TextBoxName.Text = " "
            Assert.Equal({"市区町村名を入力してください。"}, FileFormTests.Answering(DialogResult.OK, Sub() Click(f, "ButtonSave")))
            f.TextBoxName.Text = "新宿区"
            f.TextBoxKensakuKey.Text = "ｼﾝｼﾞｭｸ"
            Click(f, "ButtonSave")
            f.TextBoxTantou.Text = "税務課"
            f.TextBoxTel.Text = "03-1111-2222"
            ' The second save carries the contact fields added after the first save; the list
            ' print must show them.
            Click(f, "ButtonSave")
            MenuDialogTests.WhenOpen(Of FormMas_CityPrint)(Sub(p)
                                                                p.RadioButtonList.Checked = True
                                                                MenuDialogTests.WhenOpen(Of PPLib.frmPreview)(Sub(v)
                                                                                                                  page = v.ViewerControl1.Document.Pages(0)
                                                                                                                  v.Close()
                                                                                                              End Sub, Sub() Click(p, "ButtonPrint"))
                                                                ' Labels of the payee chosen only.
                                                                p.RadioButtonTack.Checked = True
                                                                ' Picking one entry of the combo limits the labels
                                                                ' to that payee, so Single() requires exactly one
                                                                ' label page.
                                                                p.ComboBoxCity.SelectedIndex = 1
                                                                MenuDialogTests.WhenOpen(Of PPLib.frmPreview)(Sub(v)
                                                                                                                  tack = v.ViewerControl1.Document.Pages.Single()
                                                                                                                  v.Close()
                                                                                                              End Sub, Sub() Click(p, "ButtonPrint"))
                                                                p.Close()
                                                            End Sub, Sub() Click(f, "ButtonPrint"))
            ' The second search form is given the kana prefix ｼﾝ; only 新宿区 has a kana key, so 渋谷区
            ' must not be listed.
            Using s2 As New FormMas_CitySearch2("ｼﾝ")
                s2.Show()
                Assert.Equal({"新宿区"}, s2.gridCity.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
            End Using
            ' Deleting is confirmed with Yes; closing the form then ends the modal session.
            FileFormTests.Answering(DialogResult.Yes, Sub() Click(f, "ButtonDelete"))
            f.Close()
        End Sub)
        Assert.Equal("住民税納付先一覧", page.SheetName)
        Assert.Equal("新宿区", page.Find("**市区町村名", 0, 0).Value)
        Assert.Equal("131041", page.Find("**自治体コード", 0, 0).Value)
        Assert.Equal("税務課", page.Find("**担当係名", 0, 0).Value)
        ' The phone cell is built as "(T) " and the number, followed by a line break.
        Assert.Equal("(T) 03-1111-2222" & vbCrLf, page.Find("**電話FAX", 0, 0).Value)
        ' The label's name placeholder holds 新宿区, and looking the same placeholder up with 4 in
        ' place of 0 finds nothing, so no second label was filled.
        Assert.Equal({"新宿区", Nothing}, {tack.Find("**市区町村名", 0, 0).Value, tack.Find("**市区町村名", 4, 0)})
        Assert.Equal(0, CInt(TestData.Scalar("SELECT COUNT(*) FROM M_住民税納付先 WHERE 自治体コード = 131041")))
    End Sub

    ' 勤怠項目情報: a renamed 勤怠① item, a new 勤怠② item and a new 任意勤怠 with one column are
    ' read back by ClassKintai and listed by 任意勤怠's selection dialog; a column without a name is
    ' refused; a deleted 勤怠② item is gone.
    <Fact>
    Public Sub AttendanceItemsReachTheirReaders()
        TestData.OpenSample()
        Dim f As New FormMas_Kintai
        MenuDialogTests.ShowModal(f, Sub()
                                         ' Renaming the first 勤怠① row must survive both saves and
                                         ' is checked again at the end.
                                         f.gridKintai1.Rows(0).Cells(1).Value = "週休"
                                         f.TabControl1.SelectedTab = f.TabPage2
                                         AddRow(f, "ButtonAdd", f.gridKintai2, "夜勤回数", "夜勤")
                                         f.TabControl1.SelectedTab = f.TabPage3
                                         AddRow(f, "ButtonAdd", f.gridKintai3, "送迎", "送迎")
                                         ' The new column row is left without a name, so OK is
                                         ' refused with the column message until it is named 回数.
                                         Click(f, "ButtonSubAdd")
                                         f.gridKintai3Sub.EndEdit()
                                         Assert.Equal({"列名を入力してください。"}, FileFormTests.Answering(DialogResult.OK, Sub() Click(f, "buttonOk")))
                                         f.gridKintai3Sub.Rows(0).Cells(0).Value = "回数"
                                         Click(f, "buttonOk")
                                     End Sub)
        ' Each Load call reads one of the three item tables; the checks below read those loaded
        ' lists.
        Dim k As New ClassKintai
        k.LoadKintai_1()
        k.LoadKintai_2()
        k.LoadKintai_3()
        Assert.Equal("週休", CType(k.KoteiKintai(0), ClassKintai.stKintai).KintaiName)
        ' The first 勤怠② item added to the empty table gets item number 1.
        Assert.Equal(1, CType(k.HendouKintai(0), ClassKintai.stKintai).KintaiNo)
        Assert.Equal("回数", CType(k.GetNiniKintai(1).KintaiSub(0), ClassKintai.stNiniKintaiDetail).KoumokuName)
        ' RetuSu counts the columns of 任意勤怠 1, which has only the one added here.
        Assert.Equal(1, k.GetNiniKintai(1).RetuSu)
        ' Showing the selection dialog fills its combo; it must list the new 任意勤怠 送迎 and nothing
        ' else.
        Using s As New FormKyuyo_Kintai_Select
            s.Show()
            Assert.Equal({"送迎"}, s.ComboBoxKintaiItem.Items.Cast(Of Object).Select(Function(i) i.ToString).ToArray())
        End Using

        f = New FormMas_Kintai
        MenuDialogTests.ShowModal(f, Sub()
                                         f.TabControl1.SelectedTab = f.TabPage2
                                         ' The only 勤怠② row is selected and deleted, so after
                                         ' saving the table must be empty.
                                         f.gridKintai2.CurrentCell = f.gridKintai2.Rows(0).Cells(1)
                                         FileFormTests.Answering(DialogResult.Yes, Sub() Click(f, "ButtonDelete"))
                                         Click(f, "buttonOk")
                                     End Sub)
        Assert.Equal(0, CInt(TestData.Scalar("SELECT COUNT(*) FROM M_勤怠項目②")))
        ' The 勤怠① rename from the first session is unchanged by the second save.
        Assert.Equal("週休", TestData.Scalar("SELECT 項目名 FROM M_勤怠項目① WHERE 項目No = 1"))
    End Sub
End Class
