''' <summary>
''' Shows a dialog where the user picks an output format and an existing folder before one of three
''' kinds of report data is generated; the kind comes from the enum passed to the constructor. On
''' load, the kind sets the title, the prompt and which key in the ini file's SYAHO section holds
''' the remembered folder. The last format index is restored from the shared OUT_TYPE key. OK checks
''' that the folder exists and asks for confirmation. It then saves the format index and the folder
''' back to the ini file and closes with DialogResult.OK. Escape and F12 act as the Close and OK
''' buttons.
''' </summary>
Public Class FormHoken_SanteiKiso_CsvSelect
    Enum enumSyahoType
        Kyuyo
        Syouyo
        Getugaku
    End Enum
    ''' <summary>
    ''' Set once by the constructor. Any value other than Kyuyo or Syouyo is handled as Getugaku in
    ''' every branch below.
    ''' </summary>
    Dim SyahoType As enumSyahoType

    Public Sub New(ByVal _type As enumSyahoType)
        InitializeComponent()
        SyahoType = _type
    End Sub
    Private Sub FormHoken_SanteiKiso_CsvSelect_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape goes through the Close button's handler, so the dialog returns Cancel and nothing
        ' is saved.
        If e.KeyChar = ChrW(Keys.Escape) Then
            Call ButtonClose.PerformClick()
            e.Handled = True
        End If
    End Sub
    Private Sub FormHoken_SanteiKiso_CsvSelect_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F12 runs the same folder check and confirmation as clicking OK.
        If e.KeyCode = Keys.F12 Then
            Call ButtonOk.PerformClick()
            e.Handled = True
        End If
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ' The folder is only checked, never created, so a missing path keeps the dialog open with
        ' no settings written.
        If System.IO.Directory.Exists(Me.TextBoxFolder.Text) = False Then
            MessageBox.Show(Me, Me.TextBoxFolder.Text & "は存在しないため作成できません。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim msg As String
        If Me.SyahoType = enumSyahoType.Kyuyo Then
            msg = "算定基礎データの作成を開始します。"
        ElseIf Me.SyahoType = enumSyahoType.Syouyo Then
            msg = "賞与支払報告書データの作成を開始します。"
        Else
            msg = "月額変更データの作成を開始します。"
        End If

        If MessageBox.Show(Me, msg & vbCrLf & "よろしいですか？", Me.Text, _
                            MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question, _
                            MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

            ' Settings are written only after the user answers Yes. OUT_TYPE is stored as the
            ' index text, e.g. "1" for the second combo entry, and is shared by all three kinds.
            Call PutiniFile("SYAHO", "OUT_TYPE", Me.ComboBoxType.SelectedIndex.ToString)
            Dim key As String = ""
            If Me.SyahoType = enumSyahoType.Kyuyo Then
                key = "KYUYO_OUT_FOLDER"
            ElseIf Me.SyahoType = enumSyahoType.Syouyo Then
                key = "SYOYO_OUT_FOLDER"
            Else
                key = "GETUGAKU_FOLDER"
            End If
            Call PutiniFile("SYAHO", key, Me.TextBoxFolder.Text)
            ' Assigning DialogResult closes the modal dialog and reports OK to its caller.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
    Private Sub ButtonRefer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRefer.Click
        Dim d As New FolderBrowserDialog
        d.ShowNewFolderButton = True
        ' Starting from the current text opens the browser at the remembered folder.
        d.SelectedPath = Me.TextBoxFolder.Text

        Dim Res As DialogResult = d.ShowDialog(Me)

        Try
            If Res = Windows.Forms.DialogResult.OK Then
                Me.TextBoxFolder.Text = d.SelectedPath
            End If
        Finally
            d.Dispose()
        End Try
    End Sub

    Private Sub FormHoken_SanteiKiso_CsvSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim key, def As String

        If Me.SyahoType = enumSyahoType.Kyuyo Then
            Me.Text = "算定基礎届の作成"
            Me.LabelMsg.Text = "算定基礎届データ作成の形式を選択してください。"
            key = "KYUYO_OUT_FOLDER"
        ElseIf Me.SyahoType = enumSyahoType.Syouyo Then
            Me.Text = "賞与支払報告書の作成"
            Me.LabelMsg.Text = "賞与支払報告書データ作成の形式を選択してください。"
            key = "SYOYO_OUT_FOLDER"
        Else
            Me.Text = "月額変更届の作成"
            Me.LabelMsg.Text = "月額変更届データ作成の形式を選択してください。"
            key = "GETUGAKU_FOLDER"
        End If

        '出力タイプ
        Dim outType As String = GetiniFile("SYAHO", "OUT_TYPE", "0")
        ' A stored value that is not numeric or not below the item count falls back to the first
        ' entry, e.g. "5" with three items selects index 0.
        If IsNumeric(outType) = True Then
            If CInt(outType) < Me.ComboBoxType.Items.Count Then
                Me.ComboBoxType.SelectedIndex = CInt(outType)
            Else
                Me.ComboBoxType.SelectedIndex = 0
            End If
        Else
            Me.ComboBoxType.SelectedIndex = 0
        End If

        'CSV出力場所取得
        def = GetiniFile("SYAHO", key, "")
        ' An empty value means no folder was saved for this kind, so the user's Documents folder
        ' is offered instead.
        If def = "" Then
            def = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        End If
        Me.TextBoxFolder.Text = def
    End Sub
End Class
