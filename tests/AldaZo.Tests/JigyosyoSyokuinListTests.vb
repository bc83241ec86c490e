Public Class JigyosyoSyokuinListTests
    ' Acts once on the first open form that matches, from a timer: a modal dialog that the code
    ' under test opens (message box, edit form, preview) is read and closed this way.
    Private Shared Sub OnModal(match As Func(Of Form, Boolean), act As Action(Of Form))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If match(f) Then
                                       t.Stop()
                                       t.Dispose()
                                       act(f)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    ' The form's own buttons, found by name (some are Private).
    Private Shared Sub Click(f As Form, name As String)
        CType(f.Controls.Find(name, True)(0), Button).PerformClick()
    End Sub

    Private Answered As Integer

    Private Sub AnswerMessageBox(answer As DialogResult)
        OnModal(Function(f) f.GetType().Name = "MessageBoxForm",
                Sub(f)
                    Answered += 1
                    f.DialogResult = answer
                End Sub)
    End Sub

    ' 事業所情報: a health-insurance rate row is saved from the empty history (its per-mille rates
    ' stored times 1000), a second one is deleted after confirmation, and 完了 saves the office row,
    ' the employment-insurance office number included.
    <Fact>
    Public Sub OfficeSavesRateHistoryAndOfficeData()
        TestData.OpenSample()
        Dim f As New FormMas_Jigyosyo
        MenuDialogTests.ShowModal(f,
            Sub()
                f.TextBoxJigyousyo.Text = "テスト福祉会"
                f.TextBoxJigyouNushiName.Text = "理事長 山田"
                f.TextBoxPostNo.Text = "160-0023"
                f.TextBoxAddress.Text = "東京都新宿区西新宿1-1-1"
                f.TextBoxTelNo.Text = "03-1234-5678"
                f.TextBoxK_SeiriKigou_1.Text = "12"
                f.TextBoxK_SeiriKigou_2.Text = "ｱｲｳ"
                f.TextBoxK_JigyosyoNo.Text = "345"
                ' The empty history starts a new entry.
                f.TextBoxKenkoYear.Text = "2024"
                f.TextBoxKenkoMonth.Text = "3"
                f.TextBoxKenko_1_K.Text = "49.9"
                f.TextBoxKenko_1_J.Text = "49.9"
                Click(f, "ButtonKenkoSave")
                Assert.Equal(49900, CInt(TestData.Scalar("SELECT 健康保険_給与_個人 FROM M_健康保険 WHERE 開始年月 = 202403")))
                Assert.Equal(1, f.gridKenkoHoken.Rows.Count)

                Click(f, "ButtonKenkoAdd")
                f.TextBoxKenkoYear.Text = "2025"
                f.TextBoxKenkoMonth.Text = "3"
                Click(f, "ButtonKenkoSave")
                Assert.Equal(2, f.gridKenkoHoken.Rows.Count)
                AnswerMessageBox(DialogResult.Yes)
                Click(f, "ButtonKenkoDel")
                Assert.Equal(0, CInt(TestData.Scalar("SELECT COUNT(*) FROM M_健康保険 WHERE 開始年月 = 202503")))
                Assert.Equal(1, CInt(TestData.Scalar("SELECT COUNT(*) FROM M_健康保険")))

                ' The first switch to 厚生年金 copies the codes into its empty boxes: no change by the user.
                Assert.Empty(FileFormTests.Answering(DialogResult.No, Sub() f.TabControl1.SelectedIndex = 1))
                Assert.Equal("ｱｲｳ", f.TextBoxN_SeiriKigou_2.Text)
                f.TextBoxKY_JigyosyoNo_1.Text = "1301"

                Click(f, "buttonOk")
            End Sub)
        Assert.Equal("テスト福祉会", TestData.Scalar("SELECT 事業所名 FROM M_事業所 WHERE ID = 1"))
        Assert.Equal("1301", TestData.Scalar("SELECT 雇用保険_事業所番号_1 FROM M_事業所 WHERE ID = 1"))
    End Sub

    ' A rate row for a month already in the history is refused; ｷｬﾝｾﾙ shows the stored row again;
    ' leaving a modified tab is refused on No; 削除 answered No keeps the row.
    <Fact>
    Public Sub OfficeRefusesDuplicateMonthAndKeepsRowOnNo()
        TestData.OpenSample()
        Dim f As New FormMas_Jigyosyo
        MenuDialogTests.ShowModal(f,
            Sub()
                f.TextBoxK_SeiriKigou_1.Text = "12"
                f.TextBoxK_SeiriKigou_2.Text = "ｱｲｳ"
                f.TextBoxK_JigyosyoNo.Text = "345"
                f.TextBoxKenkoYear.Text = "2024"
                f.TextBoxKenkoMonth.Text = "4"
                f.TextBoxKenko_1_K.Text = "50"
                Click(f, "ButtonKenkoSave")
                Click(f, "ButtonKenkoAdd")
                f.TextBoxKenkoYear.Text = "2024"
                f.TextBoxKenkoMonth.Text = "4"
                AnswerMessageBox(DialogResult.OK)
                Click(f, "ButtonKenkoSave")
                Assert.Equal(1, Answered)
                AnswerMessageBox(DialogResult.Yes)
                Click(f, "ButtonKenkoCancel")
                Assert.Equal(2, Answered)
                Assert.Equal("2024", f.TextBoxKenkoYear.Text)
                Assert.Equal("50.000", f.TextBoxKenko_1_K.Text)

                f.TextBoxKenko_1_K.Text = "51"
                AnswerMessageBox(DialogResult.No)
                f.TabControl1.SelectedIndex = 1
                Assert.Equal(3, Answered)
                Assert.Equal(0, f.TabControl1.SelectedIndex)
                AnswerMessageBox(DialogResult.Yes)
                Click(f, "ButtonKenkoCancel")
                AnswerMessageBox(DialogResult.No)
                Click(f, "ButtonKenkoDel")
                Assert.Equal(5, Answered)
                f.Close()
            End Sub)
        Assert.Equal(1, CInt(TestData.Scalar("SELECT COUNT(*) FROM M_健康保険")))
    End Sub

    Private Shared Function Ids(f As FormMas_SyokuinList) As List(Of Integer)
        Return f.GridSyokuin.Rows.Cast(Of DataGridViewRow).Select(Function(r) CInt(r.Cells(0).Value)).ToList()
    End Function

    ' 職員登録一覧: the grid lists the sample staff (last year's leavers on request), the 所属 combo
    ' filters it, a double-click opens FormMas_SyokuinEdit for that staff member, 印刷 prints one
    ' 職員台帳 page per listed person, and 絞込 finds by reading.
    <Fact>
    Public Sub StaffListFiltersOpensEditAndPrintsRegister()
        TestData.OpenSample()
        ' 101's 処遇改善 where the edit form saves it, and 資格取得年月日 as the yyyymmdd number it is.
        ClassDatabase.DB.Execute("INSERT INTO M_職員_処遇改善 (職員ID, 処理年度, 処遇改善_1) VALUES (101, " & ModuleSyoguKaizen.SyoguKaizenBaseNendo & ", 3)")
        ClassDatabase.DB.Execute("INSERT INTO M_職員 (職員ID, 資格取得年月日) VALUES (101, 20000401)")
        Using f As New FormMas_SyokuinList
            f.Show()
            Application.DoEvents()
            Dim all As List(Of Integer) = Ids(f)
            Assert.Contains(101, all)
            Assert.Contains(102, all)
            ' 106 left in September of the last business year: shown only with 前年度の退職者.
            Assert.DoesNotContain(106, all)
            f.CheckBoxZennen.Checked = True
            Assert.Contains(106, Ids(f))

            f.ComboBoxSyozoku.SelectedIndex = f.ComboBoxSyozoku.FindStringExact("本部")
            Assert.Equal({101, 105}, Ids(f).OrderBy(Function(i) i).ToArray())
            For Each r As DataGridViewRow In f.GridSyokuin.Rows
                Assert.Equal("本部", r.Cells(1).Value)
            Next

            ' The edit form prints its one staff member through this list.
            Dim opened As Integer = 0
            Dim one As AdvanceSoftware.VBReport7.Xls.XlsDocument = Nothing
            OnModal(Function(x) TypeOf x Is FormMas_SyokuinEdit,
                    Sub(x)
                        opened = CType(x, FormMas_SyokuinEdit).SyokuinID
                        OnModal(Function(p) TypeOf p Is PPLib.frmPreview,
                                Sub(p)
                                    one = CType(p, PPLib.frmPreview).ViewerControl1.Document
                                    p.Close()
                                End Sub)
                        Click(x, "ButtonPrint")
                        x.Close()
                    End Sub)
            f.GridSyokuin.CurrentCell = f.GridSyokuin.Rows(1).Cells(3)
            Dim id As Integer = CInt(f.GridSyokuin.Rows(1).Cells(0).Value)
            GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
                .Invoke(f.GridSyokuin, New Object() {New DataGridViewCellEventArgs(3, 1)})
            Assert.Equal(id, opened)
            Assert.Equal(1, one.Pages.Count)
            Assert.Equal(id, CInt(one.Pages(0).Find("**職員ID").Value))
            ' So does Enter on the list (the key as the message loop hands it on).
            opened = 0
            OnModal(Function(x) TypeOf x Is FormMas_SyokuinEdit,
                    Sub(x)
                        opened = CType(x, FormMas_SyokuinEdit).SyokuinID
                        x.Close()
                    End Sub)
            f.ActiveControl = f.GridSyokuin
            Dim enter As Message = Message.Create(f.GridSyokuin.Handle, &H100, New IntPtr(Keys.Enter), IntPtr.Zero)
            If f.GridSyokuin.PreProcessControlMessage(enter) <> PreProcessControlState.MessageProcessed Then
                GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.GridSyokuin, New Object() {enter})
            End If
            Assert.Equal(id, opened)

            Dim doc As AdvanceSoftware.VBReport7.Xls.XlsDocument = Nothing
            OnModal(Function(x) TypeOf x Is PPLib.frmPreview,
                    Sub(x)
                        doc = CType(x, PPLib.frmPreview).ViewerControl1.Document
                        x.Close()
                    End Sub)
            f.ButtonPrintSyogu.PerformClick()
            Assert.Equal(2, doc.Pages.Count)
            Assert.All(doc.Pages, Sub(p) Assert.Equal("職員台帳", p.SheetName))
            Assert.Equal(f.GridSyokuin.Rows(0).Cells(3).Value, doc.Pages(0).Find("**氏名").Value)
            Assert.Equal("本部", doc.Pages(0).Find("**所属名").Value)
            Dim page101 = doc.Pages.First(Function(p) CInt(p.Find("**職員ID").Value) = 101)
            Assert.Equal(3, page101.Find("**処遇改善")?.Value)
            Assert.Equal(ModuleDateTime.ConvertWarekiDate(20000401), page101.Find("**資格取得年月日").Value)

            ' 絞込: the search window sends a reading; every filter goes back to "all".
            f.ButtonSearch.PerformClick()
            Dim search As FormSyokuin_Search = Application.OpenForms.OfType(Of FormSyokuin_Search).Single()
            search.TextBoxSearch.Text = "ｽｽﾞｷ"
            search.ButtonExec.PerformClick()
            Assert.Equal({103}, Ids(f).ToArray())
            f.Close()
            Assert.Empty(Application.OpenForms.OfType(Of FormSyokuin_Search))
        End Using
    End Sub
End Class
