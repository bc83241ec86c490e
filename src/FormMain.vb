' Main MDI window of the application. At startup it finds and opens the coop database, from the
' COOP_DATA INI value, a default path or a file dialog. It then opens the current-year database
' named by the KYUYO_DATA key, plus the databases of the two years before it. It shows a centred
' panel with the business name and the processing month. Menu handlers build child forms and pass
' them to MdiFormShow, which activates an open child with the same Name or else shows the new form
' modally or docked. Shown must finish connecting before the panel and menu form appear, because
' ShowPanelKyuyoMonth reads the first salary database slot and the year and month that
' GetIniDataFolder loads.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Text
Imports System.IO
Imports System.Linq
Imports VB = Microsoft.VisualBasic
Imports ExpTreeLib

Public Class FormMain

    ''' <summary>
    ''' Base caption, also used in the version label. ShowPanelKyuyoMonth appends the connected
    ''' month to it once a salary database is open.
    ''' </summary>
    Private FormTitle As String = "給与連携システム"
    Private IsFormActive As Boolean = False

    ''' <summary>
    ''' Set only in Shown from GetIniDataFolder. False means the salary data location still needs
    ''' its initial setup.
    ''' </summary>
    Private DbConnectOk As Boolean = False

    ''' <summary>
    ''' Compared with HiddenKey, so the maintenance dialog opens only when the last four characters
    ''' typed on the form equal this constant.
    ''' </summary>
    Private Const MENT_KEY_WORD As String = "1234"
    ''' <summary>
    ''' Rolling buffer filled by FormMain_KeyPress and trimmed back to four characters whenever it
    ''' reaches five. It is cleared after the maintenance dialog closes.
    ''' </summary>
    Private HiddenKey As String = ""

    ''' <summary>
    ''' Created with the form and shown as an MDI child at the end of Shown. The reload handler
    ''' excludes it when it counts open windows.
    ''' </summary>
    Private frmMainMenu As New FormMainMenu

    Private Sub バックアップ復元ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles バックアップ復元ToolStripMenuItem.Click
        MdiFormShow(New FormFile_Backup())
    End Sub

    Private Sub その他項目情報CToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 給与明細項目情報CToolStripMenuItem.Click
        MdiFormShow(New FormMas_Items)
    End Sub

    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub 給与データ管理ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 給与データ管理ToolStripMenuItem.Click
        ' Restores the frame and removes the minimize and maximize boxes before the
        ' data-management form opens. Nothing in this class turns those boxes back on.
        Me.WindowState = FormWindowState.Normal
        Me.MinimizeBox = False
        Me.MaximizeBox = False

        MdiFormShow(New FormFile_KyuyoData())
    End Sub

    ''' <summary>
    ''' Returns True only when the KYUYO_DATA INI value is non-empty and the NOW_YEAR connection
    ''' opens. An empty value skips the whole block and returns the default False, which Shown
    ''' treats as "initial setup required".
    ''' </summary>
    Private Function GetIniDataFolder() As Boolean
        Dim sKyuyoDataFolder As String = ModuleIniFile.GetiniFile("ENV", "COOP_DATA", "")
        Dim sKyuyoDataFolder_Old As String = ModuleIniFile.GetiniFile("ENV", "KYUYO_DATA", "")

        If sKyuyoDataFolder_Old <> "" Then
            Dim blSuccessOpen As Boolean = False
            If ClassDatabase.KyuyoConnection(ClassApplication.enumDB_SELECT.NOW_YEAR, sKyuyoDataFolder_Old) = False Then
                Return False
            End If
            ' The processing year has to be loaded here, before the folder arithmetic below,
            ' because the prior-year paths are built from SyoriYear.
            ClassShare.GetSyoriYearMonth()
            ClassDatabase.ImportKihon()

            Dim sFullPathOldDB As String
            Dim sDirectoryStem As String
            Dim KyuyoDirectory As String

            ' Takes the directory of the path held in connection property index 7. Prior years are
            ' looked up as sibling subfolders named by the year number.
            sFullPathOldDB = ClassDatabase.DB.Properties.Item(7).Value.ToString()
            sDirectoryStem = System.IO.Path.GetDirectoryName(sFullPathOldDB)

            ' Because & binds looser than -, the subtraction runs first. For example, with stem
            ' D:\K and SyoriYear 10, the two lookups are D:\K\9 and D:\K\8.
            KyuyoDirectory = sDirectoryStem & "\" & ClassApplication.SyoriYear - 1
            ' The results of the ONE_YEAR and TWO_YEAR connections are stored but never change the
            ' return value, so the function still returns True when those folders fail to open.
            blSuccessOpen = ClassDatabase.KyuyoConnection(ClassApplication.enumDB_SELECT.ONE_YEAR, KyuyoDirectory)

            KyuyoDirectory = sDirectoryStem & "\" & ClassApplication.SyoriYear - 2
            blSuccessOpen = ClassDatabase.KyuyoConnection(ClassApplication.enumDB_SELECT.TWO_YEAR, KyuyoDirectory)

            Return True
        End If
    End Function

    Private Sub FormMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Saves location, size and state on every close. FormMain_Load reads them back through
        ' GetFormPosition.
        SetFormPosition(Me.Name, Me.Location, Me.Size, WindowState)
    End Sub

    ''' <summary>
    ''' Shows or hides every top-level menu except the file-level items in one call.
    ''' </summary>
    Private Sub MenuVisible(ByVal value As Boolean)
        マスターFToolStripMenuItem.Visible = value
        給与処理KToolStripMenuItem.Visible = value
        賞与処理SStripMenuItem.Visible = value
        社会保険SToolStripMenuItem.Visible = value
        年末処理NToolStripMenuItem.Visible = value
        会計処理CStripMenuItem.Visible = value
        その他OToolStripMenuItem.Visible = value
    End Sub

    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'フレームの大きさを極端に小さくされない為の設定
        MinimumSize = Me.Size

        Me.Text = FormTitle
        Dim objFormPos As stFormPosition

        ' The saved window state is always applied when a record exists. Location and size are
        ' restored only for the Normal state, so a maximized window keeps its designer bounds for
        ' when it is restored.
        If ModuleFormSettings.GetFormPosition(Me.Name, objFormPos) Then
            Me.WindowState = objFormPos.WindowState
            If objFormPos.WindowState = FormWindowState.Normal Then
                Me.Location = New Point(objFormPos.FormLocation.X, objFormPos.FormLocation.Y)
                Me.Size = New Size(objFormPos.FormSize.Width, objFormPos.FormSize.Height)
            End If
        End If

        Dim ofVer As FileVersionInfo = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
        ' The displayed version comes from the assembly info, not from the FileVersionInfo read
        ' just above.
        ToolStripStatusLabelVersion.Text = FormTitle & "  バージョン：" & My.Application.Info.Version.ToString()
        ToolStripStatusLabelClient.Text = ""

        ' Stays hidden until Shown has connected and calls ShowPanelKyuyoMonth.
        PanelKyuyoMonth.Visible = False
    End Sub

    ''' <summary>
    ''' Keeps the connecting message visible until the stopwatch's Seconds component reaches 2, then
    ''' closes it. If the watch already shows 2 seconds or more, the loop exits after one check. The
    ''' loop spins on the UI thread without pumping messages. Callers ignore the return value, which
    ''' is always the default False.
    ''' </summary>
    Private Function checkTimerMessageClose(ByVal sw As Stopwatch, ByVal frm As Form) As Boolean
        Dim Waitseconds As Integer = 2

        If sw.IsRunning = False Then
            sw.Start()
        End If
        Dim ts As TimeSpan
        Do
            ts = sw.Elapsed
        Loop Until ts.Seconds >= Waitseconds
        frm.Close()
    End Function

    ''' <summary>
    ''' Runs after the window is first displayed, so the message form and the dialogs below have a
    ''' visible owner.
    ''' </summary>
    Private Sub FormMain_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim TimerSw As New Stopwatch
        TimerSw.Start()

        Dim messageFrom As New FormMessage
        messageFrom.Message = "データベースに接続しています..."
        messageFrom.Show(Me)
        ' Lets the message form paint before the blocking connection work starts.
        Application.DoEvents()

        ' The INI value may hold either a file path or a folder. For a folder X, the code falls
        ' back to X\DB_NAME when X itself is not a file. An empty value uses DB_DIR\DB_NAME.
        Dim KyuyoDataName As String = ModuleIniFile.GetiniFile("ENV", "COOP_DATA", "")
        If KyuyoDataName = "" Then
            KyuyoDataName = ClassDatabase.DB_DIR & "\" & ClassDatabase.DB_NAME
        End If
        ' This is assigned before the folder fallback is resolved, so it can hold the folder
        ' rather than the file path.
        ClassDatabase.CoopDatabaseName = KyuyoDataName
        Dim blResultExists As Boolean = System.IO.File.Exists(KyuyoDataName)
        If blResultExists = False Then
            blResultExists = System.IO.File.Exists(KyuyoDataName & "\" & ClassDatabase.DB_NAME)
            If blResultExists = True Then
                KyuyoDataName = KyuyoDataName & "\" & ClassDatabase.DB_NAME
            End If
        End If
        If blResultExists Then
            ' End stops the process at once, so the FormClosing confirmation never appears on this
            ' path.
            If ClassDatabase.Connection(KyuyoDataName) = False Then
                Call checkTimerMessageClose(TimerSw, messageFrom)
                MessageBox.Show(Me, Application.ProductName & "データに接続できないため起動できません。", Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            Else
                ' Writes the resolved file path back, so the next start finds the file directly,
                ' then runs CoopVersionUp on the opened database.
                Call ModuleIniFile.PutiniFile("ENV", "COOP_DATA", KyuyoDataName)
                Call ModuleDatabaseVersionUp.CoopVersionUp(ClassDatabase.DB)
            End If
        Else
            ' Closes the connecting message before the prompt so the two windows do not overlap.
            Call checkTimerMessageClose(TimerSw, messageFrom)
            If MessageBox.Show(Me, "給与連携データが見つかりませんでした。" & vbNewLine & _
                            "データを選択しますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                MessageBox.Show(Me, "キャンセルされたためアプリケーションを終了します。", Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                End
            End If
            Application.DoEvents()
            Dim dialog As New OpenFileDialog()
            Try
                dialog.Title = "給与連携データを選択してください..."
                dialog.InitialDirectory = ClassDatabase.DB_DIR     'はじめのパスを指定する
                dialog.Filter = "給与連携データ(" & ClassDatabase.DB_NAME & ")|" & ClassDatabase.DB_NAME
                dialog.FileName = ClassDatabase.DB_NAME
                If dialog.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                    MessageBox.Show(Me, "キャンセルされたためアプリケーションを終了します。", Me.Text, _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End
                    Exit Try
                End If
                ' On a failed connection only a message is shown and startup continues into
                ' GetIniDataFolder. CoopVersionUp is not run for a file picked here.
                If ClassDatabase.Connection(dialog.FileName) = True Then
                    Call ModuleIniFile.PutiniFile("ENV", "COOP_DATA", dialog.FileName)
                Else
                    MessageBox.Show(Me, "給与連携データに接続できませんでした。", Me.Text, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Finally
                dialog.Dispose()
            End Try
        End If

        ' On failure the message closes before the setup prompt and the data-management form
        ' opens. On success StructUpdate runs while the connecting message is still visible.
        DbConnectOk = GetIniDataFolder()
        If DbConnectOk = False Then
            Call checkTimerMessageClose(TimerSw, messageFrom)
            MessageBox.Show(Me, _
                        "現在使用している給与データの初期設定を行ってください。", _
                        Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            MdiFormShow(New FormFile_KyuyoData())
        Else
            ClassKyuyoDbUpdate.StructUpdate()
            Call checkTimerMessageClose(TimerSw, messageFrom)
        End If

        ' Runs in both branches. When slot 0 is not open it shows the coral "not connected" state.
        ShowPanelKyuyoMonth()
        frmMainMenu.StartPosition = FormStartPosition.Manual
        frmMainMenu.Left = 0
        frmMainMenu.Top = 0
        frmMainMenu.MdiParent = Me
        frmMainMenu.Show()
    End Sub

    ''' <summary>
    ''' A caller always passes a fresh instance. If an open child has the same Name, that instance
    ''' is never shown and the existing child is activated instead. Non-Sizable forms, such as print
    ''' dialogs, open centred and modal and are disposed afterwards. Sizable forms become MDI
    ''' children docked at the top-left of the client area.
    ''' </summary>
    Public Sub MdiFormShow(ByVal frm As Form)
        Dim blFormOpen As Boolean = False
        Dim frmChild As Form = Nothing
        For Each frmChild In Me.MdiChildren
            If frmChild.Name = frm.Name Then
                blFormOpen = True
                Exit For
            End If
        Next

        If blFormOpen = False Then
            Application.DoEvents()
            '印刷ダイアログはモーダルで。
            If frm.FormBorderStyle <> FormBorderStyle.Sizable Then
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog(Me)
                frm.Dispose()
            Else
                frm.StartPosition = FormStartPosition.Manual
                frm.Left = 0
                frm.Top = 0
                frm.MdiParent = Me
                frm.Show()
            End If
        Else
            ' frmChild still refers to the matching child because the loop left through Exit For.
            frmChild.Activate()
        End If
    End Sub

    Private Sub 職員情報SToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 職員情報SToolStripMenuItem.Click
    End Sub

    Private Sub toolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 勤怠項目情報KToolStripMenuItem.Click
        MdiFormShow(New FormMas_Kintai())
    End Sub

    Private Sub FormMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        e.Cancel = False
        ' The default button is the second one, so pressing Enter cancels the close. After
        ' confirmation, each MDI child is closed and disposed before FormClosed saves the frame
        ' position.
        If (MessageBox.Show(Me, "システムを終了します。よろしいですか？", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
            MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No) Then
            e.Cancel = True
        Else
            Dim frm As Form
            For Each frm In Me.MdiChildren
                frm.Close()
                frm.Dispose()
            Next
        End If
    End Sub

    Private Sub 連携データ場所CToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 連携データ場所CToolStripMenuItem.Click
        MdiFormShow(New FormFile_CoopData())
    End Sub

    Public Sub ShowPanelKyuyoMonth()

        ' Centres the panel in the client area. The / result is a Double, converted to Integer
        ' under Option Strict Off; for example, width 800 and panel 300 give Left 250.
        PanelKyuyoMonth.Left = (Me.ClientSize.Width - PanelKyuyoMonth.Width) / 2
        PanelKyuyoMonth.Top = (Me.ClientSize.Height - PanelKyuyoMonth.Height) / 2
        PanelKyuyoMonth.Visible = True

        Dim sKyuyoMonthText As String
        Dim sMsg As String
        Dim blConnect As Boolean
        ' Connection state is judged only from the first salary slot: missing or closed counts as
        ' not connected.
        If ClassDatabase.DB_KYUYO(0).KYUYO Is Nothing OrElse _
            (ClassDatabase.DB_KYUYO(0).KYUYO.State = ObjectStateEnum.adStateClosed) Then
            blConnect = False
            sMsg = "給与データ未接続"
            sKyuyoMonthText = sMsg
            LabelKyuyoMonth.BackColor = Color.Coral
        Else
            blConnect = True
            sKyuyoMonthText = ClassApplication.KyuyoJigyousyoName & _
                        " - " & ClassApplication.SyoriYear.ToString() & "年" & ClassApplication.SyoriMonth.ToString.PadLeft(2) & "月"
            sMsg = sKyuyoMonthText
            LabelKyuyoMonth.BackColor = Color.DodgerBlue
        End If
        LabelKyuyoMonth.Text = sMsg
        ' The caption is updated only when connected. A disconnected refresh leaves the previous
        ' caption in place.
        If blConnect Then
            Me.Text = FormTitle & " - " & sMsg & "処理"
        End If
    End Sub

    Private Sub FormMain_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        ' Re-centres the panel after the user finishes dragging the frame.
        ShowPanelKyuyoMonth()
    End Sub

    Private Sub 給与改善支給台帳DToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 給与改善支給台帳DToolStripMenuItem.Click
        MdiFormShow(New FormOther_KyuyoKaizenSikyuDaicho)
    End Sub

    Private Sub 給与改善集計表SToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 給与改善集計表SToolStripMenuItem.Click
        MdiFormShow(New FormOther_KyuyoKaizenSyukei)
    End Sub

    Private Sub 支払証拠書類SToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 支払証拠書類SToolStripMenuItem.Click
        MdiFormShow(New FormKaikei_Shiharai())
    End Sub

    Private Sub 法定調書合計HToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 法定調書合計HToolStripMenuItem.Click
        MdiFormShow(New FormNen_HouteiChosyo())
    End Sub

    Private Sub 保険料控除の申告書HToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 給与所得者の申告書SToolStripMenuItem.Click
        MdiFormShow(New FormNen_Sinkoku())
    End Sub

    Private Sub 確定保険料算定基礎賃金集計表KToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 確定保険料算定基礎賃金集計表KToolStripMenuItem.Click
        MdiFormShow(New FormOther_RoudouSyukei)
    End Sub

    Private Sub 賞与支払報告書ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 賞与支払報告書ToolStripMenuItem.Click
        MdiFormShow(New FormHoken_SyoyoShiharai())
    End Sub

    Private Sub 事業所情報GToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 事業所情報GToolStripMenuItem.Click
        MdiFormShow(New FormMas_Jigyosyo)
    End Sub

    Private Function GetGetugakuHenkouItem() As Boolean
        Dim sql As New StringBuilder
        Dim rs As ADODB.Recordset

        sql.AppendLine("SELECT")
        sql.AppendLine("  *")
        sql.AppendLine("FROM")
        sql.AppendLine("  M_給与明細項目")
        sql.AppendLine("ORDER BY")

        rs = New ADODB.Recordset
        rs.Open(sql.ToString, ClassDatabase.DB)

    End Function

    Private Sub 月額変更届GToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 月額変更届GToolStripMenuItem.Click
        ' Checks for an open window by type rather than by Name. When none is open, it first asks
        ' for month and mode in a modal dialog whose values go into the constructor.
        Dim blFormOpen As Boolean = False
        Dim frmChild As Form = Nothing
        For Each frmChild In Me.MdiChildren
            If TypeOf frmChild Is FormHoken_GetugakuHenkou Then
                blFormOpen = True
                Exit For
            End If
        Next

        If blFormOpen = False Then
            Dim frmGetugakuSelect As New FormHoken_GetugakuHenkouSelect
            ' Month and mode are read even after a cancel, but the window opens only on OK.
            Dim SelectResult As System.Windows.Forms.DialogResult = frmGetugakuSelect.ShowDialog(Me)
            Dim SelectMonth As Integer = frmGetugakuSelect.SelectMonth
            Dim SelectMode As FormHoken_GetugakuHenkouSelect.enumSyoriMode = frmGetugakuSelect.SelectMode

            If SelectResult = Windows.Forms.DialogResult.OK Then
                MdiFormShow(New FormHoken_GetugakuHenkou(SelectMonth, SelectMode))
            End If
        Else
            If Not frmChild Is Nothing Then
                frmChild.Activate()
            End If
        End If
    End Sub

    Private Sub 算定基礎届SToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 算定基礎届SToolStripMenuItem.Click
        MdiFormShow(New FormHoken_SanteiKiso_1())
    End Sub

    Private Sub 住民税納付先JToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 住民税納付先JToolStripMenuItem.Click
        MdiFormShow(New FormMas_City())
    End Sub

    Private Sub 賃金台帳TToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 賃金台帳TToolStripMenuItem.Click
        MdiFormShow(New FormOther_RoudouTinginDaicho())
    End Sub

    Private Sub 給与改善KToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 給与改善KToolStripMenuItem1.Click
        MdiFormShow(New FormMas_SyokuinKyuyoKaizen())
    End Sub

    Private Sub 住民税JToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 住民税JToolStripMenuItem.Click
        MdiFormShow(New FormMas_SyokuinJuminZei())
    End Sub

    Private Sub 年金保険ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 年金保険ToolStripMenuItem.Click
        MdiFormShow(New FormMas_SyokuinHoken())
    End Sub

    Private Sub 勤怠入力ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 勤怠入力ToolStripMenuItem.Click
        MdiFormShow(New FormKyuyo_Kintai_1())
    End Sub

    Private Sub 勤怠入力ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 勤怠入力ToolStripMenuItem1.Click
        MdiFormShow(New FormKyuyo_Kintai_2())
    End Sub

    Private Sub 任意ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 任意ToolStripMenuItem.Click

        ' The initial year×100+month value (for example, year 5 and month 3 give 503) is always
        ' overwritten by the dialog's SyoriMonth before it is used.
        Dim SelectNinikintaiMonth As Integer = ClassApplication.SyoriYear * 100 + ClassApplication.SyoriMonth
        Dim frm As New FormKyuyo_Kintai_Select
        Dim dgResult As DialogResult = frm.ShowDialog(Me)
        ' The shared selection is stored even when the dialog is cancelled. The window opens only
        ' on OK with an ID of 0 or more.
        ClassApplication.SelectNiniKintai = frm.SelectKintaiNo
        SelectNinikintaiMonth = frm.SyoriMonth
        frm.Dispose()
        If dgResult = Windows.Forms.DialogResult.OK AndAlso ClassApplication.SelectNiniKintai.ID >= 0 Then
            MdiFormShow(New FormKyuyo_Kintai_3(SelectNinikintaiMonth))
        End If
    End Sub

    Private Sub 採用SToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 採用SToolStripMenuItem.Click
        MdiFormShow(New FormMas_SyokuinSaiyo())
    End Sub

    Private Sub 給与計算集計表SToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 給与計算集計表SToolStripMenuItem.Click
        MdiFormShow(New FormKyuyo_Syukei())
    End Sub

    Private Sub 社会保険SToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 社会保険SToolStripMenuItem1.Click
        MdiFormShow(New FormKyuyo_Syaho())
    End Sub

    Private Sub 住民JToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 住民JToolStripMenuItem.Click
        MdiFormShow(New FormKyuyo_JuminZei())
    End Sub

    Private Sub 個別ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 個別ToolStripMenuItem.Click
        MdiFormShow(New FormKyuyo_JuminzeiKobetu())
    End Sub

    Private Sub 月別ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 月別ToolStripMenuItem.Click
        MdiFormShow(New FormKyuyo_JuminzeiTukibetu())
    End Sub

    Private Sub FormMain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Keeps only the latest four characters. For example, buffer "abcd" plus "e" becomes
        ' "abcde", which is trimmed to "bcde".
        HiddenKey = HiddenKey & e.KeyChar
        If HiddenKey.Length >= 5 Then
            HiddenKey = HiddenKey.Substring(HiddenKey.Length - 4, 4)
        End If
    End Sub

    Private Sub ToolStripStatusLabel3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel3.DoubleClick
        ' Opens the maintenance form modally when the typed buffer matches, then clears the
        ' buffer, so the key must be typed again for the next opening.
        If HiddenKey = MENT_KEY_WORD Then
            Dim frm As New FormMentenance
            frm.ShowDialog(Me)
            frm.Dispose()
            HiddenKey = ""
        End If
    End Sub

    Private Sub ToolStripStatusLabel3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel3.Click
        ' Same check as the double-click handler, so a single click on the label is enough.
        If HiddenKey = MENT_KEY_WORD Then
            Dim frm As New FormMentenance
            frm.ShowDialog(Me)
            frm.Dispose()
            HiddenKey = ""
        End If
    End Sub

    Private Sub ToolStripStatusLabel3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel3.MouseEnter
        ' Hand cursor over the hidden maintenance label.
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub ToolStripStatusLabel3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel3.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub 賞与計算集計表HToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 賞与計算集計表HToolStripMenuItem.Click
        MdiFormShow(New FormSyoyo_KeisanHyou)
    End Sub

    Private Sub 住民税支払表ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 住民税支払表ToolStripMenuItem.Click
        ' Opens the same form type as the 個別 item, so MdiFormShow's Name check makes both items
        ' share one window.
        MdiFormShow(New FormKyuyo_JuminzeiKobetu)
    End Sub

    Private Sub 非常勤HToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 非常勤HToolStripMenuItem1.Click
        MdiFormShow(New FormSyoyo_Hijoukin())
    End Sub

    Private Sub 常勤ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 常勤ToolStripMenuItem.Click
        MdiFormShow(New FormSyoyo_Joukin())
    End Sub

    Private Sub 有休付与サブToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 有休付与サブToolStripMenuItem.Click
        MdiFormShow(New FormOther_YukyuFuyo())
    End Sub

    Private Sub 有休管理サブToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 有休管理サブToolStripMenuItem.Click
        MdiFormShow(New FormOther_YukyuKanri())
    End Sub

    Private Sub 定期昇給TToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 定期昇給TToolStripMenuItem.Click
        MdiFormShow(New FormOther_TeikiSyoukyu())
    End Sub

    Private Sub 勤怠項目集計IToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 勤怠項目集計IToolStripMenuItem.Click
        MdiFormShow(New FormOther_KintaiSyukei())
    End Sub

    Private Sub 賃金台帳DToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 賃金台帳DToolStripMenuItem.Click
        MdiFormShow(New FormOther_TinginDaichoPrint())
    End Sub

    Private Sub 最新の処理年月を取得ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 最新の処理年月を取得ToolStripMenuItem.Click

        Dim frm As Form = Nothing

        ' Reloading is refused while any child window other than the button menu is open. Then the
        ' month is reloaded and the panel is refreshed.
        If Me.MdiChildren.Count(Function(f) f IsNot frmMainMenu) > 0 Then
            MessageBox.Show(Me, _
                            "実行中のウィンドウを閉じてから実行してください。", _
                            Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Reloads only the processing year and month, then refreshes the panel and caption.
        ' GetIniDataFolder is not called again, so the prior-year connections stay on the folders
        ' computed at startup.
        Call ClassShare.GetSyoriYearMonth()
        ShowPanelKyuyoMonth()
    End Sub

    Private Sub バージョン情報VToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles バージョン情報VToolStripMenuItem.Click
        ' Modal version dialog, disposed once closed.
        Dim frmVer As New FormHelp_Version()
        frmVer.ShowDialog(Me)
        frmVer.Dispose()
    End Sub

End Class
