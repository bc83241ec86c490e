Public Class WindowsCallsTests

    ' Settings kept in coop.ini under the user folder: a key never written gives the caller's
    ' default, a written key reads back and a rewritten one gives its new value.
    <Fact>
    Public Sub IniKeysReadBackWhatWasWritten()
        Assert.Equal("0", GetiniFile("TEST_INI", KEY_DAICHO_MODE, "0"))
        Assert.Equal("", GetiniFile("NO_SECTION", KEY_DAICHO_MODE))
        Assert.NotEqual(0, PutiniFile("TEST_INI", KEY_MARGIN_LEFT, "10"))
        Assert.NotEqual(0, PutiniFile("TEST_INI", KEY_MARGIN_TOP, "テスト"))
        PutiniFile("TEST_INI", KEY_MARGIN_LEFT, "25")
        Assert.Equal("25", GetiniFile("TEST_INI", KEY_MARGIN_LEFT))
        Assert.Equal("テスト", GetiniFile("TEST_INI", KEY_MARGIN_TOP, "0"))
        Assert.True(File.Exists(Path.Combine(ClassApplication.UserFolder, UserFolderName, iniFileName)))
    End Sub

    ' A form never saved reads as not found (FormMain then keeps its designed place); once saved,
    ' its place, size and window state come back.
    <Fact>
    Public Sub FormPositionRoundTripsThroughTheIniFile()
        Assert.False(GetFormPosition("TestForm", New stFormPosition))
        SetFormPosition("TestForm", New Drawing.Point(12, 34), New Drawing.Size(640, 480), FormWindowState.Maximized)
        Dim pos As New stFormPosition
        Assert.True(GetFormPosition("TestForm", pos))
        Assert.Equal(New Drawing.Point(12, 34), pos.FormLocation)
        Assert.Equal(New Drawing.Size(640, 480), pos.FormSize)
        Assert.Equal(FormWindowState.Maximized, pos.WindowState)
    End Sub

    ' The e-filing CSV dialog opens with the saved format and the folder saved for its own kind of
    ' notice; a kind with no folder saved starts in My Documents, an unknown format at the first.
    <Fact>
    Public Sub CsvDialogRestoresSavedFormatAndFolder()
        GetiniFile(SEC_SYAHO, KEY_OUT_TYPE) ' as at start-up, a first read makes the settings folder
        PutiniFile(SEC_SYAHO, KEY_OUT_TYPE, "1")
        PutiniFile(SEC_SYAHO, KEY_SYOYO_OUT_FOLDER, Path.GetTempPath())
        Using f As New FormHoken_SanteiKiso_CsvSelect(FormHoken_SanteiKiso_CsvSelect.enumSyahoType.Syouyo)
            f.Show()
            Assert.Equal(1, f.ComboBoxType.SelectedIndex)
            Assert.Equal(Path.GetTempPath(), f.TextBoxFolder.Text)
        End Using
        PutiniFile(SEC_SYAHO, KEY_OUT_TYPE, "2")
        Using f As New FormHoken_SanteiKiso_CsvSelect(FormHoken_SanteiKiso_CsvSelect.enumSyahoType.Getugaku)
            f.Show()
            Assert.Equal(0, f.ComboBoxType.SelectedIndex)
            Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), f.TextBoxFolder.Text)
        End Using
    End Sub

    ' The staff search, kept on top, narrows the social-insurance staff list that opened it to the
    ' furigana or name that starts with the text, and 解除 brings the whole list back.
    <Fact>
    Public Sub StaffSearchNarrowsTheStaffList()
        OpenSample()
        Using f As New FormMas_SyokuinHoken
            f.Show()
            Dim all As Integer = f.GridSyokuin.Rows.Count
            f.ButtonSearch.PerformClick()
            Dim search As FormSyokuin_Search = CType(FormFindSearch(), FormSyokuin_Search)
            Assert.True(search.TopMost)
            search.TextBoxSearch.Text = "ｻﾄｳ"
            search.ButtonExec.PerformClick()
            Assert.Equal({"佐藤 花子"}, f.GridSyokuin.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("SyokuinName").Value)).ToArray())
            search.ButtonKaijo.PerformClick()
            Assert.Equal(all, f.GridSyokuin.Rows.Count)
            Assert.True(all > 1)
            Assert.Null(FormFindSearch())
        End Using
    End Sub

    ' Closing a social-insurance screen tells the button menu (WM_USER_SYAHO_MENU), which opens the
    ' 社会保険 menu again.
    <Fact>
    Public Sub ClosingAnInsuranceScreenReopensTheInsuranceMenu()
        Dim folder As String = TestData.NewDataFolder()
        GetiniFile(SEC_DATA, KEY_COOP_DATA) ' as at start-up, a first read makes the settings folder
        PutiniFile(SEC_DATA, KEY_COOP_DATA, Path.Combine(folder, ClassDatabase.DB_NAME))
        PutiniFile(SEC_DATA, KEY_KYUYO_DATA, Path.Combine(folder, "2024"))
        Using main As New FormMain
            main.Show()
            Dim until As Date = Now.AddSeconds(30)
            Do Until main.MdiChildren.OfType(Of FormMainMenu).Any() OrElse Now > until
                Application.DoEvents()
            Loop
            Dim reopened As Integer = 0
            Dim timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       For Each d As Form In Application.OpenForms
                                           If TypeOf d Is FormHoken_Menu AndAlso d.Visible Then
                                               timer.Stop()
                                               reopened += 1
                                               d.Close()
                                               Exit For
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            Dim screen As New FormHoken_SikakuSyutoku
            screen.Dispose()
            Application.DoEvents()
            timer.Dispose()
            Assert.Equal(1, reopened)
        End Using
    End Sub

    ' A form whose designer loads a picture from its resources builds with the placeholder.
    <Fact>
    Public Sub DesignerPictureComesFromTheFormResources()
        Using f As New FormHoken_Menu
            Assert.Equal(16, f.PictureBox1.Image.Width)
        End Using
    End Sub

End Class
