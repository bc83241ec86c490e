''' <summary>
''' Chooses another linkage database file. It is connected, kept in ENV/COOP_DATA and brought up
''' to the current version, and the payroll data is connected again as at start.
''' </summary>
Public Class FormFile_CoopData

    Private Sub FormFile_CoopData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shows the linkage file path last saved in the ini file, or an empty box when none is
        ' stored.
        TextBoxCoopData.Text = ModuleIniFile.GetiniFile(ModuleIniFile.SEC_DATA, ModuleIniFile.KEY_COOP_DATA, "")
    End Sub

    Private Sub ButtonRefer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRefer.Click
        ' Only files named DB_NAME can be chosen, as in the start-up dialog.
        Dim dialog As New OpenFileDialog()
        Try
            dialog.Title = "給与連携データを選択してください..."
            dialog.InitialDirectory = ClassDatabase.DB_DIR
            If TextBoxCoopData.Text <> "" Then
                ' A path already in the box takes precedence over DB_DIR as the starting folder.
                dialog.InitialDirectory = System.IO.Path.GetDirectoryName(TextBoxCoopData.Text)
            End If
            dialog.Filter = "給与連携データ(" & ClassDatabase.DB_NAME & ")|" & ClassDatabase.DB_NAME
            dialog.FileName = ClassDatabase.DB_NAME
            If dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Only the box changes here; nothing is connected or saved until OK is pressed.
                TextBoxCoopData.Text = dialog.FileName
            End If
        Finally
            dialog.Dispose()
        End Try
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim KyuyoDataName As String = TextBoxCoopData.Text

        ' Only a path that connects is saved.
        If ClassDatabase.Connection(KyuyoDataName) = False Then
            MessageBox.Show(Me, "給与連携データに接続できませんでした。", Me.Text, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' On failure the form stays open, and the ini entry and CoopDatabaseName keep their
            ' previous values.
            Return
        End If
        ClassDatabase.CoopDatabaseName = KyuyoDataName
        Call ModuleIniFile.PutiniFile(ModuleIniFile.SEC_DATA, ModuleIniFile.KEY_COOP_DATA, KyuyoDataName)
        Call ModuleDatabaseVersionUp.CoopVersionUp(ClassDatabase.DB)

        ' KyuyoDataConnection reads the directory of ClassDatabase.DB to find the prior-year
        ' folders, so the linkage file must be connected before the payroll data.
        If FormFile_KyuyoData.KyuyoDataConnection(ModuleIniFile.GetiniFile(ModuleIniFile.SEC_DATA, ModuleIniFile.KEY_KYUYO_DATA, "")) = False Then
            MessageBox.Show(Me, _
                        "現在使用している給与データの初期設定を行ってください。", _
                        Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Dim frm As New FormFile_KyuyoData
            ' The setup dialog runs its own StructUpdate when its OK succeeds. Its result is not
            ' checked here, and the panel below is refreshed either way.
            frm.ShowDialog(Me)
            frm.Dispose()
        Else
            ClassKyuyoDbUpdate.StructUpdate()
        End If

        ' Refreshes the panel only when the owner is the main window.
        FormFile_KyuyoData.ShowPanelKyuyoMonth(Me.Owner)
        Me.Close()
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

End Class
