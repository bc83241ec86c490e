''' <summary>
''' Payroll data management and initial setup. The chosen current-year folder is connected together
''' with the two prior years and kept in ENV/KYUYO_DATA, which the next start reads.
''' </summary>
Public Class FormFile_KyuyoData

    Private Sub FormFile_KyuyoData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBoxKyuyoData.Text = ModuleIniFile.GetiniFile(ModuleIniFile.SEC_DATA, ModuleIniFile.KEY_KYUYO_DATA, "")
    End Sub

    Private Sub ButtonRefer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRefer.Click
        Dim frm As New FormFile_KyuyoDataRefer
        frm.Description = "現在使用している給与データの場所を選択してください。"
        If TextBoxKyuyoData.Text <> "" Then
            frm.SelectedPath = TextBoxKyuyoData.Text
        End If
        ' The folder dialog itself accepts only a folder holding the three payroll files.
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            TextBoxKyuyoData.Text = frm.SelectedPath
        End If
        frm.Dispose()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim sKyuyoDataFolder As String = TextBoxKyuyoData.Text

        ' Only a folder that connects is saved.
        If KyuyoDataConnection(sKyuyoDataFolder) = False Then
            MessageBox.Show(Me, "給与データに接続できませんでした。", Me.Text, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Call ModuleIniFile.PutiniFile(ModuleIniFile.SEC_DATA, ModuleIniFile.KEY_KYUYO_DATA, sKyuyoDataFolder)
        ClassKyuyoDbUpdate.StructUpdate()

        ShowPanelKyuyoMonth(Me.Owner)
        Me.Close()
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Connects the payroll data the way the main window does at start: the current year from the
    ''' given folder, then the prior years from the year-named folders beside the linkage data.
    ''' False when the current year does not connect; the prior years do not change the result.
    ''' </summary>
    Public Shared Function KyuyoDataConnection(ByVal sKyuyoDataFolder As String) As Boolean
        If ClassDatabase.KyuyoConnection(ClassApplication.enumDB_SELECT.NOW_YEAR, sKyuyoDataFolder) = False Then
            Return False
        End If
        ClassShare.GetSyoriYearMonth()
        ClassDatabase.ImportKihon()

        Dim sDirectoryStem As String = System.IO.Path.GetDirectoryName(ClassDatabase.DB.Properties.Item(7).Value.ToString())
        ClassDatabase.KyuyoConnection(ClassApplication.enumDB_SELECT.ONE_YEAR, sDirectoryStem & "\" & (ClassApplication.SyoriYear - 1))
        ClassDatabase.KyuyoConnection(ClassApplication.enumDB_SELECT.TWO_YEAR, sDirectoryStem & "\" & (ClassApplication.SyoriYear - 2))
        Return True
    End Function

    ''' <summary>
    ''' Refreshes the processing-month panel of the main window that owns the dialog.
    ''' </summary>
    Public Shared Sub ShowPanelKyuyoMonth(ByVal frmOwner As Form)
        If TypeOf frmOwner Is FormMain Then
            CType(frmOwner, FormMain).ShowPanelKyuyoMonth()
        End If
    End Sub

End Class
