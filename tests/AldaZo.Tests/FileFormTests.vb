Imports System.Reflection

''' <summary>
''' The file forms (給与データ管理, 連携データ場所, バックアップ／復元), each on its own copy of the
''' sample data, driven through their controls.
''' </summary>
Public Class FileFormTests

    ' Answers each message box that the action opens (under Mono a form of its own, found among the
    ' open forms) and returns their texts in order; any other dialog it opens is handed to dialog.
    Friend Shared Function Answering(answer As DialogResult, act As Action, Optional dialog As Action(Of Form) = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Dim handled As New List(Of Form)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                                       texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                       f.DialogResult = answer
                                   ElseIf dialog IsNot Nothing AndAlso f.Modal AndAlso f.Visible AndAlso Not handled.Contains(f) Then
                                       handled.Add(f)
                                       ' Run from the dialog's loop, so this timer can answer its message boxes.
                                       Dim d As Form = f
                                       d.BeginInvoke(New MethodInvoker(Sub() dialog(d)))
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Dispose()
        End Try
        Return texts
    End Function

    Private Shared ReadOnly IniFile As String = Path.Combine(ClassApplication.UserFolder, ModuleIniFile.UserFolderName, ModuleIniFile.iniFileName)

    Private Shared Function Ini(section As String, key As String) As String
        Return ModuleIniFile.GetiniFile(section, key, "")
    End Function

    ' The current year's folder as a finished first setup leaves it (GetiniFile makes the ini's folder).
    Private Shared Sub SetKyuyoData(folder As String)
        Ini("ENV", "KYUYO_DATA")
        ModuleIniFile.PutiniFile("ENV", "KYUYO_DATA", Path.Combine(folder, "2024"))
    End Sub

    Private Shared Function Slash(path As String) As String
        Return path.Replace("\", "/")
    End Function

    <Fact>
    Public Sub FirstSetupTakesTheChosenFolderAndConnectsThreeYears()
        Dim folder As String = TestData.NewDataFolder()
        ClassDatabase.Connection(Path.Combine(folder, ClassDatabase.DB_NAME))
        ModuleDatabaseVersionUp.CoopVersionUp(ClassDatabase.DB)
        File.Delete(IniFile)
        ClassApplication.SyoriYear = 0

        Using f As New FormFile_KyuyoData
            f.Show()
            Assert.Equal("", f.TextBoxKyuyoData.Text)

            ' The folder dialog keeps a folder without the payroll files out, then takes the year folder.
            Dim texts = Answering(DialogResult.OK, Sub() f.ButtonRefer.PerformClick(),
                                  Sub(d)
                                      Dim refer = CType(d, FormFile_KyuyoDataRefer)
                                      Dim buttonSelect = refer.Controls.Find("buttonSelect", True)(0)
                                      refer.SelectedPath = folder
                                      CType(buttonSelect, Button).PerformClick()
                                      refer.SelectedPath = Path.Combine(folder, "2024")
                                      CType(buttonSelect, Button).PerformClick()
                                  End Sub)
            Assert.Equal({"指定されたフォルダ内には給与データは含まれていません。" & vbCrLf & "再度指定してください。" & vbCrLf & vbCrLf & _
                          "指定されたフォルダ" & vbCrLf & folder}, texts.ToArray())
            Assert.Equal(Path.Combine(folder, "2024"), f.TextBoxKyuyoData.Text)
            Assert.Equal("", Ini("ENV", "KYUYO_DATA"))
            Assert.Equal(0, ClassApplication.SyoriYear)

            Assert.Empty(Answering(DialogResult.OK, Sub() f.ButtonOK.PerformClick()))
            Assert.False(f.Visible)
        End Using

        Assert.Equal(Path.Combine(folder, "2024"), Ini("ENV", "KYUYO_DATA"))
        Assert.Equal(2024, ClassApplication.SyoriYear)
        Assert.Equal(7, ClassApplication.SyoriMonth)
        For i As Integer = 0 To 2
            Assert.Equal(Path.Combine(folder, CStr(2024 - i)), Slash(ClassDatabase.DB_KYUYO(i).FolderName))
            Assert.Equal(1, ClassDatabase.DB_KYUYO(i).KYUYO.State)
        Next
        Assert.Equal(6, CInt(TestData.Scalar("SELECT COUNT(*) FROM TMP_職員_退職含む")))
        ' StructUpdate added its columns to the payroll files.
        ClassDatabase.DB_KYUYO(0).SYOKUIN.Execute("SELECT 職員コード FROM 基本情報")
    End Sub

    <Fact>
    Public Sub SwitchingTheLinkageFileReconnectsThePayrollData()
        Dim first As String = TestData.OpenSample()
        SetKyuyoData(first)
        Dim second As String = TestData.NewDataFolder()
        Dim secondFile As String = Path.Combine(second, ClassDatabase.DB_NAME)

        Using f As New FormFile_CoopData
            f.Show()
            ' A file that is not a database is refused; the one in use stays connected, links and all.
            f.TextBoxCoopData.Text = Path.Combine(second, "2024", ClassDatabase.KYUYO & ".txt")
            File.WriteAllText(f.TextBoxCoopData.Text, "not a database")
            Assert.Equal({"給与連携データに接続できませんでした。"}, Answering(DialogResult.OK, Sub() f.ButtonOK.PerformClick()).ToArray())
            Assert.Equal(6, CInt(TestData.Scalar("SELECT COUNT(*) FROM LINK_職員マスター")))
            f.TextBoxCoopData.Text = secondFile
            Assert.Empty(Answering(DialogResult.OK, Sub() f.ButtonOK.PerformClick()))
        End Using

        Assert.Equal(secondFile, Ini("ENV", "COOP_DATA"))
        Assert.Equal(secondFile, Slash(ClassDatabase.DB.Properties.Item(7).Value.ToString()))
        Assert.Equal(ModuleDatabaseVersionUp.DB_VERSION, CInt(TestData.Scalar("SELECT VERSION_NO FROM VERSION WHERE ID = 1")))
        ' The staff were imported into the new file through its links to the current year, and the
        ' prior years are those beside it.
        Assert.Equal(6, CInt(TestData.Scalar("SELECT COUNT(*) FROM TMP_職員_退職含む")))
        Assert.Equal(Path.Combine(first, "2024"), Slash(ClassDatabase.DB_KYUYO(0).FolderName))
        Assert.Equal(Path.Combine(second, "2023"), Slash(ClassDatabase.DB_KYUYO(1).FolderName))
    End Sub

    <Fact>
    Public Sub RestoreBringsBackTheBackedUpData()
        Dim folder As String = TestData.OpenSample()
        SetKyuyoData(folder)
        Dim backupFile As String = Path.Combine(folder, "backup.MDB")
        ClassDatabase.DB.Execute("INSERT INTO M_部署 (部署ID, 部署名) VALUES (1, '総務')")

        Using f As New FormFile_Backup
            f.Show()
            f.TextBoxBackupFile.Text = Path.Combine(folder, "none", "backup.MDB")
            Assert.Equal({"バックアップ先のフォルダが見つかりませんでした。"}, Answering(DialogResult.OK, Sub() f.ButtonBackup.PerformClick()).ToArray())
            f.TextBoxBackupFile.Text = backupFile
            Assert.Equal({"バックアップが完了しました。"}, Answering(DialogResult.OK, Sub() f.ButtonBackup.PerformClick()).ToArray())
            Assert.Equal(f.LabelBackupDate.Text, Ini("BACKUP", "DATETIME"))
            Assert.InRange(Date.Parse(f.LabelBackupDate.Text), Now.AddMinutes(-1), Now)
        End Using
        Assert.Equal(backupFile, Ini("BACKUP", "FILENAME"))

        ClassDatabase.DB.Execute("UPDATE M_部署 SET 部署名 = '経理'")

        ' Refused while another screen is open.
        Using main As New Form With {.IsMdiContainer = True}, child As New Form With {.MdiParent = main}, f As New FormFile_Backup
            main.Show()
            child.Show()
            f.Show(main)
            Assert.Equal(backupFile, f.TextBoxBackupFile.Text)
            Assert.Equal({"実行中のウィンドウを閉じてから実行してください。"}, Answering(DialogResult.Yes, Sub() f.ButtonRestore.PerformClick()).ToArray())
        End Using
        Assert.Equal("経理", TestData.Scalar("SELECT 部署名 FROM M_部署").ToString())

        ' A backup file that is not a database is refused; the data in use stays.
        Using f As New FormFile_Backup
            f.Show()
            f.TextBoxBackupFile.Text = Path.Combine(folder, "2024", ClassDatabase.KYUYO & ".txt")
            File.WriteAllText(f.TextBoxBackupFile.Text, "not a database")
            Assert.Equal("給与連携データに接続できませんでした。", Answering(DialogResult.Yes, Sub() f.ButtonRestore.PerformClick()).Last())
        End Using
        Assert.Equal("経理", TestData.Scalar("SELECT 部署名 FROM M_部署").ToString())
        Assert.Equal(6, CInt(TestData.Scalar("SELECT COUNT(*) FROM LINK_職員マスター")))

        Using f As New FormFile_Backup
            f.Show()
            f.TextBoxBackupFile.Text = backupFile
            Dim texts = Answering(DialogResult.Yes, Sub() f.ButtonRestore.PerformClick())
            Assert.Equal("復元が完了しました。", texts.Last())
        End Using
        Assert.Equal("総務", TestData.Scalar("SELECT 部署名 FROM M_部署").ToString())
        Assert.Equal(6, CInt(TestData.Scalar("SELECT COUNT(*) FROM LINK_職員マスター")))
    End Sub

End Class
