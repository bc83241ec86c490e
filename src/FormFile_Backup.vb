''' <summary>
''' Backs up the linkage database to a file the user chooses and restores it from one. The last
''' backup file and time are kept in the BACKUP section of the ini file.
''' </summary>
Public Class FormFile_Backup

    Private Sub FormFile_Backup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBoxBackupFile.Text = ModuleIniFile.GetiniFile(ModuleIniFile.SEC_BACKUP, ModuleIniFile.KEY_BACKUP_FILE, "")
        LabelBackupDate.Text = ModuleIniFile.GetiniFile(ModuleIniFile.SEC_BACKUP, ModuleIniFile.KEY_BACKUP_DATE, "")
    End Sub

    Private Sub ButtonRefer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRefer.Click
        Dim sExt As String = System.IO.Path.GetExtension(ClassDatabase.DB_NAME)
        Dim dialog As New SaveFileDialog()
        Try
            dialog.Title = "バックアップファイルを選択してください..."
            dialog.Filter = "バックアップファイル(*" & sExt & ")|*" & sExt
            ' The same file is used to back up to and to restore from.
            dialog.OverwritePrompt = False
            If TextBoxBackupFile.Text <> "" Then
                dialog.InitialDirectory = System.IO.Path.GetDirectoryName(TextBoxBackupFile.Text)
                dialog.FileName = System.IO.Path.GetFileName(TextBoxBackupFile.Text)
            Else
                dialog.FileName = System.IO.Path.GetFileNameWithoutExtension(ClassDatabase.DB_NAME) & "_" & Now.ToString("yyyyMMdd") & sExt
            End If
            If dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                TextBoxBackupFile.Text = dialog.FileName
            End If
        Finally
            dialog.Dispose()
        End Try
    End Sub

    Private Sub ButtonBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBackup.Click
        Dim sBackupFile As String = TextBoxBackupFile.Text
        If sBackupFile = "" Then
            MessageBox.Show(Me, "バックアップファイルを指定してください。", Me.Text, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Try
            System.IO.File.Copy(ClassDatabase.DB.Properties.Item(7).Value.ToString(), sBackupFile, True)
        Catch ex As System.IO.DirectoryNotFoundException
            MessageBox.Show(Me, "バックアップ先のフォルダが見つかりませんでした。", Me.Text, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End Try

        Dim sBackupDate As String = Now.ToString("yyyy/MM/dd HH:mm:ss")
        Call ModuleIniFile.PutiniFile(ModuleIniFile.SEC_BACKUP, ModuleIniFile.KEY_BACKUP_FILE, sBackupFile)
        Call ModuleIniFile.PutiniFile(ModuleIniFile.SEC_BACKUP, ModuleIniFile.KEY_BACKUP_DATE, sBackupDate)
        LabelBackupDate.Text = sBackupDate

        MessageBox.Show(Me, "バックアップが完了しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ButtonRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRestore.Click
        Dim sBackupFile As String = TextBoxBackupFile.Text
        If System.IO.File.Exists(sBackupFile) = False Then
            MessageBox.Show(Me, "バックアップファイルが見つかりませんでした。", Me.Text, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Refused while any screen other than the button menu is open, since it would keep
        ' working on the data being replaced.
        If Me.Owner IsNot Nothing Then
            For Each frmChild As Form In Me.Owner.MdiChildren
                If Not TypeOf frmChild Is FormMainMenu Then
                    MessageBox.Show(Me, _
                                    "実行中のウィンドウを閉じてから実行してください。", _
                                    Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
            Next
        End If

        If MessageBox.Show(Me, "バックアップファイルから給与連携データを復元します。" & vbCrLf & _
                           "現在のデータは失われます。よろしいですか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) _
                         <> Windows.Forms.DialogResult.Yes Then Return

        ' The backup is connected first, so one that is refused leaves the file in use as it was;
        ' the file is then replaced while closed and connected again as at start.
        Dim KyuyoDataName As String = ClassDatabase.DB.Properties.Item(7).Value.ToString()
        If ClassDatabase.Connection(sBackupFile) = False Then
            MessageBox.Show(Me, "給与連携データに接続できませんでした。", Me.Text, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ClassDatabase.DB.Close()
        System.IO.File.Copy(sBackupFile, KyuyoDataName, True)
        ClassDatabase.Connection(KyuyoDataName)
        Call ModuleDatabaseVersionUp.CoopVersionUp(ClassDatabase.DB)
        If FormFile_KyuyoData.KyuyoDataConnection(ModuleIniFile.GetiniFile(ModuleIniFile.SEC_DATA, ModuleIniFile.KEY_KYUYO_DATA, "")) Then
            ClassKyuyoDbUpdate.StructUpdate()
        End If
        FormFile_KyuyoData.ShowPanelKyuyoMonth(Me.Owner)

        MessageBox.Show(Me, "復元が完了しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

End Class
