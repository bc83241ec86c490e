''' <summary>
''' The program as it starts (Application.Run of FormMain, as Program.Main) on a fresh copy of the
''' sample data, driven through FormMain's menu and the button menu; closing is answered Yes.
''' </summary>
Public Class MainFormTests

    ' Runs FormMain until drive, called once the start-up has finished, returns; then closes it.
    ' The message boxes' texts come back in order; other dialogs go to dialog (one that fails is
    ' closed, and its failure thrown once the program has ended).
    Friend Shared Function RunMain(kyuyoData As Boolean, drive As Action(Of FormMain), Optional dialog As Action(Of Form) = Nothing) As List(Of String)
        Dim folder As String = TestData.NewDataFolder()
        ModuleIniFile.GetiniFile("ENV", "COOP_DATA")
        File.Delete(Path.Combine(ClassApplication.UserFolder, ModuleIniFile.UserFolderName, ModuleIniFile.iniFileName))
        ModuleIniFile.PutiniFile("ENV", "COOP_DATA", Path.Combine(folder, ClassDatabase.DB_NAME))
        If kyuyoData Then ModuleIniFile.PutiniFile("ENV", "KYUYO_DATA", Path.Combine(folder, "2024"))
        Dim main As New FormMain
        Dim failed As Exception = Nothing
        AddHandler main.Shown, Sub() main.BeginInvoke(New MethodInvoker(Sub()
                                                                            Try
                                                                                drive(main)
                                                                            Catch ex As Exception
                                                                                failed = ex
                                                                            End Try
                                                                            main.Close()
                                                                        End Sub))
        Dim answer As Action(Of Form) = Sub(d)
                                            Try
                                                dialog(d)
                                            Catch ex As Exception
                                                failed = ex
                                                d.Close()
                                            End Try
                                        End Sub
        Dim texts = FileFormTests.Answering(DialogResult.Yes, Sub() Application.Run(main), If(dialog Is Nothing, Nothing, answer))
        If failed IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failed).Throw()
        Return texts
    End Function

    Private Shared Function MainMenu(main As FormMain) As FormMainMenu
        Return main.MdiChildren.OfType(Of FormMainMenu).SingleOrDefault(Function(f) f.Visible)
    End Function

    ' First start: no payroll data set, so it asks for it; the folder chosen in 給与データ管理 is
    ' kept, the processing month shows with the button menu, and closing saves the window's place.
    <Fact>
    Public Sub FirstStartAsksForThePayrollDataAndShowsTheMonth()
        Dim month As String = Nothing
        Dim folder As String = Nothing
        Dim texts = RunMain(False, Sub(main)
                                       Assert.NotNull(MainMenu(main))
                                       Assert.True(main.PanelKyuyoMonth.Visible)
                                       month = main.LabelKyuyoMonth.Text
                                   End Sub,
                            Sub(d)
                                Dim f = CType(d, FormFile_KyuyoData)
                                folder = Path.Combine(Path.GetDirectoryName(ModuleIniFile.GetiniFile("ENV", "COOP_DATA")), "2024")
                                f.TextBoxKyuyoData.Text = folder
                                f.ButtonOK.PerformClick()
                            End Sub)
        Assert.Equal({"現在使用している給与データの初期設定を行ってください。", "システムを終了します。よろしいですか？"}, texts.ToArray())
        Assert.EndsWith(" - 2024年 7月", month)
        Assert.Equal(folder, ModuleIniFile.GetiniFile("ENV", "KYUYO_DATA"))
        Assert.True(ModuleFormSettings.GetFormPosition("FormMain", New ModuleFormSettings.stFormPosition))
    End Sub

    ' 最新の処理年月を取得 reads the month again while only the button menu is open, and refuses
    ' while another screen is open.
    <Fact>
    Public Sub ReloadOfTheMonthWaitsOnlyForOtherScreens()
        Dim texts = RunMain(True, Sub(main)
                                      ClassApplication.SyoriMonth = 1
                                      main.最新の処理年月を取得ToolStripMenuItem.PerformClick()
                                      Assert.Equal(7, ClassApplication.SyoriMonth)
                                      main.有休付与サブToolStripMenuItem.PerformClick()
                                      main.最新の処理年月を取得ToolStripMenuItem.PerformClick()
                                  End Sub)
        Assert.Equal({"実行中のウィンドウを閉じてから実行してください。", "システムを終了します。よろしいですか？"}, texts.ToArray())
    End Sub

    ' 有休管理 → 有給付与 opens the grants screen; closing it brings the paid-leave menu back once
    ' (WM_USER_YUKYU_MENU), while a toolkit message in the WM_USER range opens nothing.
    <Fact>
    Public Sub PaidLeaveGrantsReturnToTheirMenu()
        Dim menus As Integer = 0
        RunMain(True, Sub(main)
                          Dim menu As FormMainMenu = MainMenu(main)
                          ModuleMessages.SendMessage(menu.Handle, &H401, 0, 0)
                          Application.DoEvents()
                          Assert.Equal(0, menus)
                          menu.ButtonSonota_5.PerformClick()
                          Dim f = main.MdiChildren.OfType(Of FormOther_YukyuFuyo).Single()
                          Assert.True(f.gridYukyu.Rows.Count > 0)
                          Assert.Equal(1, menus)
                          f.Close()
                          Application.DoEvents()
                          Assert.Equal(2, menus)
                      End Sub,
                Sub(d)
                    menus += 1
                    If menus = 1 Then CType(d, FormOther_YukyuMenu).ButtonFuyo.PerformClick() Else d.Close()
                End Sub)
    End Sub

End Class
