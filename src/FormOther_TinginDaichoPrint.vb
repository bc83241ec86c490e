' Prints a yearly wage ledger, or an attendance-only ledger, for the staff of one processing year
' into a VBReport7 Excel template and shows it in a modal preview. ButtonOk_Click checks the
' choices, then GetKyuyoSikyuDay fills the pay and bonus date lists and sets MeisaiCount.
' PrintOutTinginDaicho then loads the item lists with LoadKyuyoItem, builds a recordset with
' CreateTinginDaicho or CreateTinginDaichoKintai, and passes it to TinginDaicho_XLSPrint. The item
' lists, date lists, title and era year are form fields that earlier steps fill and later steps
' read, so the order of these calls matters. The year combo drives the department and section
' combos, and the two radio-button choices are restored from and saved to the ini file.
Option Strict Off
Option Explicit On

Imports AdvanceSoftware
Imports System.Text

Public Class FormOther_TinginDaichoPrint

    ''' <summary>
    ''' Era form of January 1 of the printed year. TinginDaicho_TitleSet sets it and
    ''' TinginDaicho_NextPage reads it for the twelve month labels, so the title has to be set
    ''' before the first page starts.
    ''' </summary>
    Private WarekiSyoriYear As ModuleDateTime.stReturnWareki            ' 処理年（和暦変換）

    Private PrintMode As enumPrintMode                      ' 0=給与項目 1=勤怠項目
    Private ZaisyokuMode As enumZaisyokuMode                ' 0=在職者 1=退職・その他者

    ''' <summary>
    ''' Attendance items from the year's 勤怠登録テーブル, as stKintaiItem. LoadKyuyoItem keeps only rows
    ''' with a positive number and a name, and the number picks both the 勤怠N column and the sheet
    ''' row No - 1.
    ''' </summary>
    Private KyuyoKintaiItem As New ArrayList                ' 給与勤怠テーブル
    ''' <summary>
    ''' Pay-slip items as stKyuyoItem, split at MeisaiCount by LoadKyuyoItem. Numbers up to the
    ''' count stay here and the rest go to KyuyoKojoItem, renumbered from 1. No is both the column
    ''' suffix in the query and the row offset plus one on the sheet.
    ''' </summary>
    Private KyuyoSikyuItem As New ArrayList                 ' 給与支給項目
    Private KyuyoKojoItem As New ArrayList                  ' 給与控除項目
    ''' <summary>
    ''' Bonus items split at 20 into pay and deduction lists. Blank-named entries are later removed
    ''' by TinginDaicho_SyoyoItem so that the named ones print on consecutive rows.
    ''' </summary>
    Private SyoyoSikyuItem As New ArrayList                 ' 賞与支給項目
    Private SyoyoKojoItem As New ArrayList                  ' 賞与控除項目
    ''' <summary>
    ''' Pay date per month stored as month * 100 + day, with index 0 for January. GetKyuyoSikyuDay
    ''' leaves twelve entries whichever source it uses. A value of 0 means no date, and no date cell
    ''' is printed for it.
    ''' </summary>
    Private KyuyoSikyuDate As New ArrayList                 ' 給与支払月日 
    ''' <summary>
    ''' Bonus dates in the same month * 100 + day form. The position plus one is the bonus round
    ''' that GetSyoyoNo returns, and that round number suffixes the bonus cells and the 第N回 labels.
    ''' </summary>
    Private SyoyoSikyuDate As New ArrayList                 ' 賞与支払月日 

    ''' <summary>
    ''' Loaded once in the Load handler. Its KoteiKintai and HendouKintai lists give the fixed and
    ''' variable attendance columns, and their list positions give the sheet rows on the
    ''' attendance-only ledger.
    ''' </summary>
    Private kintai As New ClassKintai                       ' 勤怠クラス

    ''' <summary>
    ''' Progress window created by PrintOutTinginDaicho. Its Cancel flag is polled once per employee
    ''' during printing, and the window is closed and disposed on the exit paths of the print.
    ''' </summary>
    Private frmMessage As FormMessagePrint                  ' 経過表示フォーム

    ''' <summary>
    ''' Title with a space after each character. It is prefixed to the subtitle of every sheet.
    ''' </summary>
    Private PrintTitle As String                            ' タイトル
    ''' <summary>
    ''' ClassKintai.stKintai entries for the linked-attendance columns, filled through kintai in the
    ''' Load handler. List order gives each item's sheet row, the column order of the
    ''' linked-attendance command, and the size of the per-employee total array.
    ''' </summary>
    Private DaichoKintaiList As New ArrayList               ' 台帳印刷する勤怠項目一覧
    ''' <summary>
    ''' Zero until GetKyuyoSikyuDay reads it from the year's payroll file for each print.
    ''' LoadKyuyoItem reads it afterwards.
    ''' </summary>
    Private MeisaiCount As Integer = 0                      ' 給与明細項目数

    ''' <summary>
    ''' None means neither status button is checked. ButtonOk_Click accepts that only when a name is
    ''' typed, because the name then replaces the status filter.
    ''' </summary>
    Private Enum enumZaisyokuMode
        None = 0
        Zaisyoku = 1
        Taisyoku = 2
    End Enum

    ''' <summary>
    ''' Stored under ini key KINTAI_MODE. RenkeiKintai reads previous-month values from R_勤怠①
    ''' through a prepared command. KyuyoKintai reads the 勤怠N columns of the monthly pay record
    ''' itself.
    ''' </summary>
    Private Enum enumKintaiSelect
        RenkeiKintai = 1
        KyuyoKintai = 2
    End Enum

    ''' <summary>
    ''' Selects which template sheet a page uses. Kyuyo is the pay sheet, Syouyo the
    ''' attendance-and-bonus sheet, and Kintai the attendance-only sheet. None is the state before
    ''' the first page of a print.
    ''' </summary>
    Private Enum enumPrintMode
        None = 0
        Kyuyo = 1
        Syouyo = 2
        Kintai = 3
    End Enum

    ''' <summary>
    ''' Stored under ini key DAICHO_MODE. KintaiOnly prints the attendance-only ledger and
    ''' TinginDaicho the full two-page wage ledger.
    ''' </summary>
    Private Enum enumDaichoSelect
        KintaiOnly = 1
        TinginDaicho = 2
    End Enum

    ''' <summary>
    ''' Attendance item read from the pay file. No is the column suffix of 勤怠N and also the row
    ''' offset plus one on the sheet.
    ''' </summary>
    Private Structure stKintaiItem
        Dim No As Integer
        Dim Name As String
        Dim KintaiType As Integer
    End Structure

    Private Structure stKyuyoItem
        Dim No As Integer
        Dim Name As String
    End Structure

    ''' <summary>
    ''' ReportLine starts equal to No. TinginDaicho_SyoyoItem lowers it when blank items above it
    ''' are removed, so bonus rows print without gaps while No still names the database column.
    ''' </summary>
    Private Structure stSyoyoItem
        Dim No As Integer
        Dim Name As String
        Dim ReportLine As Integer
    End Structure

    ' 閉じる
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    ' 終了
    Private Sub FormOther_KintaiSyukei_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Escape closes the form by clicking the close button, so both ways of closing share one
        ' handler.
        If e.KeyChar = Chr(Keys.Escape) Then
            ButtonClose.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Loads attendance definitions, offers up to three years whose payroll files are open, and
    ''' restores the two radio choices from the ini file. The wait cursor is reset in Finally even
    ''' if a load step throws.
    ''' </summary>
    Private Sub FormOther_TinginDaichoPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.WindowState = FormWindowState.Normal
		Me.MinimizeBox = False
		Me.MaximizeBox = False
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

		Try

			Me.TextBoxName.Text = ""

			' 勤怠項目
			kintai.LoadKintai_1(False)
			' DaichoKintaiList is passed to kintai here, after both attendance loads, and no other
			' code in this form fills it. Its contents decide the linked-attendance columns used
			' later.
			kintai.LoadKintai_2()
			kintai.SetTinginDaichoKintaiist(DaichoKintaiList)

			' ------------------------------------------------------------------------------------------------
            '  処理年をコンボボックスにセット
            ' ------------------------------------------------------------------------------------------------
            Dim i As Integer
			Dim str As String
			' Offsets 0, 1 and 2 of DB_KYUYO hold this year and the two before it, and a year is
			' listed only when its payroll connection is open. For example, with SyoriYear 2021
			' and only last year's file closed, the list is 2021年 then 2019年. Item Data keeps the
			' year as a number for the offset arithmetic used later.
			i = ClassApplication.SyoriYear
			Me.ComboBoxYear.Items.Clear()
			If ClassDatabase.DB_KYUYO(0).KYUYO.State Then
				Me.ComboBoxYear.Items.Add(New ModuleComboListBox.ComboItem(i.ToString & "年", i, ""))
			End If
			i = i - 1
			If ClassDatabase.DB_KYUYO(1).KYUYO.State Then
				Me.ComboBoxYear.Items.Add(New ModuleComboListBox.ComboItem(i.ToString & "年", i, ""))
			End If
			i = i - 1
			If ClassDatabase.DB_KYUYO(2).KYUYO.State Then
				Me.ComboBoxYear.Items.Add(New ModuleComboListBox.ComboItem(i.ToString & "年", i, ""))
			End If
			If Me.ComboBoxYear.Items.Count > 0 Then
				' Selecting the first year raises SelectedIndexChanged, which fills the department
				' and section combos for that year.
				Me.ComboBoxYear.SelectedIndex = 0
			End If

			' ------------------------------------------------------------------------------------------------
            '  ラジオボタン
            ' ------------------------------------------------------------------------------------------------
            str = ModuleIniFile.GetiniFile("TINGIN", "DAICHO_MODE", "")
			' A missing, non-numeric or unknown value falls back to the full wage ledger.
			If IsNumeric(str) = True Then
				Select Case CInt(str)
					Case enumDaichoSelect.KintaiOnly
						Me.RadioButtonKintaoOnly.Checked = True
					Case enumDaichoSelect.TinginDaicho
						Me.RadioButtonTinginDaicho.Checked = True
					Case Else
						Me.RadioButtonTinginDaicho.Checked = True
				End Select
			Else
				Me.RadioButtonTinginDaicho.Checked = True
			End If

			str = ModuleIniFile.GetiniFile("TINGIN", "KINTAI_MODE", "")
			' A missing or unknown value falls back to attendance taken from the pay record.
			If IsNumeric(str) = True Then
				Select Case CInt(str)
					Case enumKintaiSelect.KyuyoKintai
						Me.RadioButtonKyuyoKintai.Checked = True
					Case enumKintaiSelect.RenkeiKintai
						Me.RadioButtonRenkeiKintai.Checked = True
					Case Else
						Me.RadioButtonKyuyoKintai.Checked = True
				End Select
			Else
				Me.RadioButtonKyuyoKintai.Checked = True
			End If

		Finally
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try

	End Sub

	' ---------------------------------------------------------------------------
	'   Function 給与・賞与支給日配列の設定
	' ---------------------------------------------------------------------------
	Public Function GetKyuyoSikyuDay(ByVal Year As Integer) As Integer
		' Rebuilds both date lists for Year and sets MeisaiCount, so it must run before
		' LoadKyuyoItem, whose pay/deduction split depends on that count. Dates come from
		' P_賃金台帳_支払日 in the shared database when that table has a row for the year. Otherwise they
		' come from 事業所データ in the year's payroll file.
		Dim i As Integer
		Dim day As Integer
		Dim diff As Integer
		Dim RS As ADODB.Recordset
		Dim RS_JIGYOSYO As ADODB.Recordset

		' 給与・賞与支払日配列の初期化
		KyuyoSikyuDate.Clear()
		SyoyoSikyuDate.Clear()

		' 指定した年と現在年の差
		diff = ClassApplication.SyoriYear - Year

		' diff picks the year's payroll file: 0 is SyoriYear, 1 the year before, and so on. For
		' example, SyoriYear 2021 and Year 2019 give DB_KYUYO(2).
		' Set whichever way the pay days are found. LoadKyuyoItem splits pay items from deduction
		' items at this count, and TinginDaicho_NextPage picks the 30-item sheet when it is 30.
		MeisaiCount = ModuleMeisai.GetMeisaiCount(ClassDatabase.DB_KYUYO(diff).KYUYO)

		Dim strSql As New System.Text.StringBuilder
		strSql.AppendLine("SELECT")
        strSql.AppendLine("  *")
        strSql.AppendLine("FROM")
        strSql.AppendLine("  P_賃金台帳_支払日")
        strSql.AppendLine("WHERE")
        strSql.AppendLine("  処理年 = " & Year.ToString)
        RS = New ADODB.Recordset
        ' Opened forward-only and read-only (cursor 0, lock 1), since only one row is read once.
        RS.Open(strSql.ToString, ClassDatabase.DB, 0, 1)

		Try

            ' 給与支払日配列にセット
            If Not RS.EOF Then

                ' A saved row gives twelve monthly pay dates and three bonus dates, with null
                ' stored as 0. Every position is kept, so index i - 1 always stands for month or
                ' round i, even when a date is empty.
                For i = 1 To 12
                    day = If(IsDBNull(RS.Fields("給与支払日" & i.ToString).Value), 0, CInt(RS.Fields("給与支払日" & i.ToString).Value))
                    KyuyoSikyuDate.Add(day)
                Next

                For i = 1 To 3
                    day = If(IsDBNull(RS.Fields("賞与支払日" & i.ToString).Value), 0, CInt(RS.Fields("賞与支払日" & i.ToString).Value))
                    SyoyoSikyuDate.Add(day)
                Next

            Else
                ' 給与支払日配列に事業所データの給与支払日をセット

                strSql = New System.Text.StringBuilder
                strSql.AppendLine("SELECT")
                strSql.AppendLine("  *")
                strSql.AppendLine("FROM")
                strSql.AppendLine("  事業所データ")

                RS_JIGYOSYO = New ADODB.Recordset
                ' Fallback source: the office record in the payroll file of the chosen year, found
                ' through the same year offset.
                RS_JIGYOSYO.Open(strSql.ToString, ClassDatabase.DB_KYUYO(diff).KYUYO, 0, 1)

                Try
                    If Not RS_JIGYOSYO.EOF Then

                        ' One pay day applies to every month. Day 20 gives 120, 220 and so on up
                        ' to 1220.
                        day = CInt(RS_JIGYOSYO.Fields("給与支給日").Value)

                        For i = 1 To 12
                            KyuyoSikyuDate.Add(i * 100 + day)
                        Next

                        ' Up to six bonus dates, each built as month * 100 + day with nulls as 0;
                        ' for example month 7 and day 10 give 710. Only positive values are added,
                        ' so rounds are numbered in the order of the configured ones. Any error
                        ' while reading, such as a missing column, is swallowed and keeps the
                        ' dates already added.
                        Try
                            day = If(IsDBNull(RS_JIGYOSYO.Fields("賞与支給日１（月）").Value), 0, CInt(RS_JIGYOSYO.Fields("賞与支給日１（月）").Value)) * 100 + If(IsDBNull(RS_JIGYOSYO.Fields("賞与支給日１（日）").Value), 0, CInt(RS_JIGYOSYO.Fields("賞与支給日１（日）").Value))
                            If day > 0 Then SyoyoSikyuDate.Add(day)
                            day = If(IsDBNull(RS_JIGYOSYO.Fields("賞与支給日２（月）").Value), 0, CInt(RS_JIGYOSYO.Fields("賞与支給日２（月）").Value)) * 100 + If(IsDBNull(RS_JIGYOSYO.Fields("賞与支給日２（日）").Value), 0, CInt(RS_JIGYOSYO.Fields("賞与支給日２（日）").Value))
                            If day > 0 Then SyoyoSikyuDate.Add(day)
                            day = If(IsDBNull(RS_JIGYOSYO.Fields("賞与支給日３（月）").Value), 0, CInt(RS_JIGYOSYO.Fields("賞与支給日３（月）").Value)) * 100 + If(IsDBNull(RS_JIGYOSYO.Fields("賞与支給日３（日）").Value), 0, CInt(RS_JIGYOSYO.Fields("賞与支給日３（日）").Value))
                            If day > 0 Then SyoyoSikyuDate.Add(day)
                            day = If(IsDBNull(RS_JIGYOSYO.Fields("賞与支給日４（月）").Value), 0, CInt(RS_JIGYOSYO.Fields("賞与支給日４（月）").Value)) * 100 + If(IsDBNull(RS_JIGYOSYO.Fields("賞与支給日４（日）").Value), 0, CInt(RS_JIGYOSYO.Fields("賞与支給日４（日）").Value))
                            If day > 0 Then SyoyoSikyuDate.Add(day)
                            day = If(IsDBNull(RS_JIGYOSYO.Fields("賞与支給日５（月）").Value), 0, CInt(RS_JIGYOSYO.Fields("賞与支給日５（月）").Value)) * 100 + If(IsDBNull(RS_JIGYOSYO.Fields("賞与支給日５（日）").Value), 0, CInt(RS_JIGYOSYO.Fields("賞与支給日５（日）").Value))
                            If day > 0 Then SyoyoSikyuDate.Add(day)
                            day = If(IsDBNull(RS_JIGYOSYO.Fields("賞与支給日６（月）").Value), 0, CInt(RS_JIGYOSYO.Fields("賞与支給日６（月）").Value)) * 100 + If(IsDBNull(RS_JIGYOSYO.Fields("賞与支給日６（日）").Value), 0, CInt(RS_JIGYOSYO.Fields("賞与支給日６（日）").Value))
                            If day > 0 Then SyoyoSikyuDate.Add(day)
                        Catch
                        End Try

                    Else
                        ' With no office record, every month falls back to day 25 (for example 325
                        ' for March) and no bonus date is added.
                        For i = 1 To 12
                            KyuyoSikyuDate.Add(i * 100 + 25)
                        Next
                    End If
                Finally
                    RS_JIGYOSYO.Close()
                End Try
            End If
        Finally
            RS.Close()
        End Try

	End Function

	' ---------------------------------------------------------------------------
	'   Function  所属コンボをセットする
	' ---------------------------------------------------------------------------
	Private Sub SetComboSyozoku(ByVal year As Integer)
		' Refills the department combo from 所属マスター in the chosen year's basic file, after an
		' all-departments entry whose Data is -1; the queries filter on department only when Data
		' is positive. Painting is suspended while the combo is refilled and restored in Finally.
		Dim RS As ADODB.Recordset
		Dim diff As Integer
		Dim strSql As System.Text.StringBuilder

		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		ModuleMessages.SetRedraw(Me.ComboBoxSyozoku.Handle, False)

		Try

			Me.ComboBoxSyozoku.Items.Clear()

			diff = ClassApplication.SyoriYear - year
			' A closed basic file leaves the combo empty. Exit Sub still runs the Finally below,
			' but the selection code after it is skipped.
			If ClassDatabase.DB_KYUYO(diff).KIHON.State = 0 Then Exit Sub

			Me.ComboBoxSyozoku.Items.Add(New ModuleComboListBox.ComboItem("すべての所属", -1, ""))

			strSql = New System.Text.StringBuilder
			strSql.AppendLine("SELECT")
			strSql.AppendLine("  *")
			strSql.AppendLine("FROM")
			strSql.AppendLine("  所属マスター")
			strSql.AppendLine("ORDER BY")
			strSql.AppendLine("  所属ID")

			RS = New ADODB.Recordset
			RS.Open(strSql.ToString, ClassDatabase.DB_KYUYO(diff).KIHON, 0, 1)

			Try
				Do Until RS.EOF
					Me.ComboBoxSyozoku.Items.Add(New ModuleComboListBox.ComboItem(RS.Fields("所属名").Value.ToString, RS.Fields("所属ID").Value, ""))
					RS.MoveNext()
				Loop
			Finally
				RS.Close()
			End Try

		Finally
			ModuleMessages.SetRedraw(Me.ComboBoxSyozoku.Handle, True)
			Me.ComboBoxSyozoku.Refresh()
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try

		If Me.ComboBoxSyozoku.Items.Count > 0 Then
			' At most 100 entries drop down at once, fewer for a shorter list. The all-departments
			' entry is selected first.
			Me.ComboBoxSyozoku.MaxDropDownItems = Math.Min(Me.ComboBoxSyozoku.Items.Count, 100)
			Me.ComboBoxSyozoku.SelectedIndex = 0
		End If

	End Sub

	' ---------------------------------------------------------------------------
	'   Function  配属コンボをセットする
	' ---------------------------------------------------------------------------
	Private Sub SetComboHaizoku(ByVal year As Integer)
		' Same refill as SetComboSyozoku, but for 配属マスター. Here the first entry, all sections with
		' Data -1, is selected inside the Try.
		Dim RS As ADODB.Recordset
		Dim diff As Integer
		Dim strSql As System.Text.StringBuilder

		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		ModuleMessages.SetRedraw(Me.ComboBoxHaizoku.Handle, False)

		Try
			Me.ComboBoxHaizoku.Items.Clear()

			diff = ClassApplication.SyoriYear - year
			If ClassDatabase.DB_KYUYO(diff).KIHON.State = 0 Then Exit Sub

			Me.ComboBoxHaizoku.Items.Add(New ModuleComboListBox.ComboItem("すべての配属", -1, ""))

			strSql = New System.Text.StringBuilder
			strSql.AppendLine("SELECT")
			strSql.AppendLine("  *")
			strSql.AppendLine("FROM")
			strSql.AppendLine("  配属マスター")
			strSql.AppendLine("ORDER BY")
			strSql.AppendLine("  配属ID")

			RS = New ADODB.Recordset
			RS.Open(strSql.ToString, ClassDatabase.DB_KYUYO(diff).KIHON)
			Try
				While RS.EOF = False
					Me.ComboBoxHaizoku.Items.Add(New ModuleComboListBox.ComboItem(RS.Fields("配属名").Value.ToString, RS.Fields("配属ID").Value, ""))
					RS.MoveNext()
				End While
			Finally
				RS.Close()
			End Try

			Me.ComboBoxHaizoku.SelectedIndex = 0
			Me.ComboBoxHaizoku.MaxDropDownItems = Math.Min(Me.ComboBoxHaizoku.Items.Count, 100)

		Finally
			ModuleMessages.SetRedraw(Me.ComboBoxHaizoku.Handle, True)
			Me.ComboBoxHaizoku.Refresh()
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try

	End Sub

	' ---------------------------------------------------------------------------
	'   Function  印刷処理
	' ---------------------------------------------------------------------------
	Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
		' Disables the whole form while checking and printing. Finally re-enables it on every
		' exit, including the early Exit Sub paths.
		Dim i As Integer
		Dim Mode As enumPrintMode
		Dim Year As ModuleComboListBox.ComboItem
		Dim Syozoku As ModuleComboListBox.ComboItem
		Dim Haizoku As ModuleComboListBox.ComboItem
		Dim Zaisyoku As enumZaisyokuMode
		Dim msg As String

		Me.Enabled = False

		Try

			' ------------------------------------------------------------------------------------------------
            '  在職状況のチェック
            ' ------------------------------------------------------------------------------------------------
            Mode = enumPrintMode.None
			Zaisyoku = enumZaisyokuMode.None
			If Me.RadioButtonZaisyoku.Checked = True Then
				Zaisyoku = enumZaisyokuMode.Zaisyoku
			ElseIf Me.RadioButtonTaisyoku.Checked = True Then
				Zaisyoku = enumZaisyokuMode.Taisyoku
			End If
			' Without a status choice a name is required, because a typed name replaces the
			' department, section and status filters in both queries.
			If Zaisyoku = enumZaisyokuMode.None Then
				If Me.TextBoxName.Text.Trim = "" Then
					msg = "在職または退職を選択してください。"
					MessageBox.Show(Me, msg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
					Exit Sub
				End If
			End If

			' The attendance source matters only for the full ledger. The attendance-only ledger
			' reads its own tables and ignores it.
			If Me.RadioButtonTinginDaicho.Checked = True Then
				If Me.RadioButtonRenkeiKintai.Checked = False AndAlso Me.RadioButtonKyuyoKintai.Checked = False Then
					msg = "勤怠項目を選択してください。"
					MessageBox.Show(Me, msg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
					Exit Sub
				End If
			End If

            ' ---------------------------------------
            '  処理範囲情報を取得
            ' ---------------------------------------
            Year = DirectCast(Me.ComboBoxYear.Items(Me.ComboBoxYear.SelectedIndex), ModuleComboListBox.ComboItem)
            ' Each combo item's Data holds a year, or an ID where -1 means all.
            Syozoku = DirectCast(Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
            Haizoku = DirectCast(Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)

            ' 賃金台帳
            i = ClassApplication.SyoriYear - Year.Data

            ' i is the year offset into DB_KYUYO; SyoriYear 2021 with 2020 chosen gives 1.
            ' GetKyuyoSikyuDay has to run before PrintOutTinginDaicho because it sets MeisaiCount,
            ' which LoadKyuyoItem needs to split pay items, and fills the date lists the print
            ' reads.
            If i < ClassDatabase.DB_KYUYO.Length Then
                ' 給与・賞与支払日配列のセット
                GetKyuyoSikyuDay(Year.Data)
                ' 賃金台帳の印刷
                PrintOutTinginDaicho(ClassDatabase.DB_KYUYO(i).KYUYO, Year, Syozoku, Haizoku, Me.TextBoxName.Text)
            Else
                MessageBox.Show(Me, "給与データに接続できませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            ' ------------------------------------------------------------------------------------------------
            '  ラジオボタン
            ' ------------------------------------------------------------------------------------------------
            If Me.RadioButtonKintaoOnly.Checked = True Then
                ' The choices are saved after the print attempt, whether or not anything was
                ' printed.
                ModuleIniFile.PutiniFile("TINGIN", "DAICHO_MODE", CInt(enumDaichoSelect.KintaiOnly).ToString)
            Else
                ModuleIniFile.PutiniFile("TINGIN", "DAICHO_MODE", CInt(enumDaichoSelect.TinginDaicho).ToString)
            End If

            If Me.RadioButtonKyuyoKintai.Checked = True Then
                ModuleIniFile.PutiniFile("TINGIN", "KINTAI_MODE", CInt(enumKintaiSelect.KyuyoKintai).ToString)
            Else
                ModuleIniFile.PutiniFile("TINGIN", "KINTAI_MODE", CInt(enumKintaiSelect.RenkeiKintai).ToString)
            End If

        Finally
            Me.Enabled = True
        End Try

	End Sub

	' ---------------------------------------------------------------------------
	'   勤怠項目データ
	' ---------------------------------------------------------------------------
	Private Function CreateTinginDaichoKintai(ByVal Year As ModuleComboListBox.ComboItem, ByVal Syozoku As ModuleComboListBox.ComboItem, ByVal Haizoku As ModuleComboListBox.ComboItem, _
											  ByVal Zaisyoku As Boolean, ByVal SyokuinName As String) As ADODB.Recordset
		' Builds and opens the attendance-only query on the shared database. It joins R_勤怠① and
		' R_勤怠② by staff and month and takes name, department and section from files in the year's
		' payroll folder. When the year's payroll connection is closed it returns an unopened
		' recordset, which PrintOutTinginDaicho detects through State.
		Dim diff As Integer
		Dim kyuyoFolder As String
		Dim kyuyo_DB As ADODB.Connection
		Dim strwhere As ArrayList
		Dim strSql As System.Text.StringBuilder

		Dim RS As New ADODB.Recordset

		diff = ClassApplication.SyoriYear - Year.Data

		If ClassDatabase.DB_KYUYO(diff).KYUYO.State <> 0 Then

			kyuyoFolder = ClassDatabase.DB_KYUYO(diff).FolderName
			kyuyo_DB = ClassDatabase.DB_KYUYO(diff).KYUYO

			' ------------------------------------
			' where 
			' ------------------------------------
			strwhere = New ArrayList

			' The name search is a prefix match on the full name or the kana, with single quotes
			' doubled so that a quote in the name stays inside the literal. When a name is given,
			' the department, section and status filters are not added.
			If SyokuinName <> "" Then
				strwhere.Add("(T_KIHON.職員氏名 LIKE '" & SyokuinName.Replace("'", "''") & "%' OR T_KIHON.ﾌﾘｶﾞﾅ LIKE '" & SyokuinName.Replace("'", "''") & "%')")
			Else
				' 所属・配属
				If Syozoku.Data > 0 Then strwhere.Add("T_SYOZOKU.所属ID = " & Syozoku.Data.ToString)
				If Haizoku.Data > 0 Then strwhere.Add("T_HAIZOKU.配属ID = " & Haizoku.Data.ToString)

				' 在職区分
				If Zaisyoku = True Then
					' Status 0 in 計算区分 selects current staff. Any other value selects retired and
					' other staff.
					strwhere.Add("T_KEISAN.在職状況 = " & 0)
				Else
					strwhere.Add("T_KEISAN.在職状況 <> " & 0)
				End If
			End If

			' ----------------------------------------------------------------------------------------------
			'    データの取得
			' ----------------------------------------------------------------------------------------------

			' SQL文の作成・実行
			strSql = New System.Text.StringBuilder
			strSql.AppendLine("SELECT")
			strSql.AppendLine("  T_KINTAI_1.処理年月,")
            ' One column per defined fixed item (KintaiNo above 0). Each line ends with a comma
            ' because more columns always follow.
            For Each k As ClassKintai.stKintai In kintai.KoteiKintai
                If k.KintaiNo > 0 Then
                    strSql.AppendLine("  T_KINTAI_1.固定勤怠" & k.KintaiNo.ToString & ",")
                End If
            Next

            strSql.AppendLine("  T_KINTAI_2.処理年月,")
            For Each k As ClassKintai.stKintai In kintai.HendouKintai
                If k.KintaiNo > 0 Then
                    strSql.AppendLine("  T_KINTAI_2.変動勤怠" & k.KintaiNo.ToString & ",")
                End If
            Next

            strSql.AppendLine("  T_KIHON.職員ID AS 職員ID,")
			strSql.AppendLine("  T_KIHON.職員氏名,")
			strSql.AppendLine("  T_KIHON.ﾌﾘｶﾞﾅ,")
			strSql.AppendLine("  T_KIHON.所属名,")
			strSql.AppendLine("  T_KIHON.配属名")
			strSql.AppendLine("FROM")
			' Jet SQL needs each join nested in its own parentheses, so the opening count matches
			' the number of joins. The IN clauses read tables from other database files in the
			' payroll folder.
			strSql.AppendLine("  (((((R_勤怠① AS T_KINTAI_1")
			strSql.AppendLine("  LEFT JOIN R_勤怠② AS T_KINTAI_2 ON (T_KINTAI_1.職員ID = T_KINTAI_2.職員ID AND T_KINTAI_1.処理年月 = T_KINTAI_2.処理年月))")
			strSql.AppendLine("  LEFT JOIN")
			strSql.AppendLine("    (SELECT")
			strSql.AppendLine("      職員ID,")
			strSql.AppendLine("      (名字 + ' ' + 名前) AS 職員氏名,")
			strSql.AppendLine("      ﾌﾘｶﾞﾅ,")
			strSql.AppendLine("      所属名,")
			strSql.AppendLine("      配属名")
			strSql.AppendLine("    FROM")
			strSql.AppendLine("      基本情報 IN '" & kyuyoFolder & "\" & ClassDatabase.SYOKUIN & "') AS T_KIHON ON T_KINTAI_1.職員ID = T_KIHON.職員ID)")
			strSql.AppendLine("  LEFT JOIN")
			strSql.AppendLine("    (SELECT")
			strSql.AppendLine("      所属ID,")
			strSql.AppendLine("      所属名")
			strSql.AppendLine("    FROM")
			strSql.AppendLine("      所属マスター IN '" & kyuyoFolder & "\" & ClassDatabase.KIHON & "') AS T_SYOZOKU ON T_KIHON.所属名 = T_SYOZOKU.所属名)")
			strSql.AppendLine("  LEFT JOIN")
			strSql.AppendLine("    (SELECT")
			strSql.AppendLine("      配属ID,")
			strSql.AppendLine("      配属名")
			strSql.AppendLine("    FROM")
			strSql.AppendLine("      配属マスター IN '" & kyuyoFolder & "\" & ClassDatabase.KIHON & "') AS T_HAIZOKU ON T_KIHON.配属名 = T_HAIZOKU.配属名)")
			strSql.AppendLine("  LEFT JOIN")
			strSql.AppendLine("    (SELECT")
			strSql.AppendLine("      *")
			strSql.AppendLine("    FROM")
			strSql.AppendLine("      計算区分 IN '" & kyuyoFolder & "\" & ClassDatabase.SYOKUIN & "') AS T_KEISAN ON T_KINTAI_1.職員ID = T_KEISAN.職員ID)")
			strSql.AppendLine("WHERE")
			' Limits rows to the months of the year, for example 202101 to 202112 for 2021. Any
			' extra filters follow as AND terms.
			strSql.AppendLine("  T_KINTAI_1.処理年月 >= " & (Year.Data * 100 + 1).ToString & " AND T_KINTAI_1.処理年月 <= " & (Year.Data * 100 + 12).ToString)
			If strwhere.Count > 0 Then
				For i As Integer = 0 To strwhere.Count - 1
					strSql.AppendLine("AND " & strwhere(i).ToString)
				Next
			End If
			' Sorted by department, section, kana, staff ID and month so that each employee's
			' months are adjacent and in order. The per-employee page breaks in
			' TinginDaicho_XLSPrint depend on this.
			strSql.AppendLine("ORDER BY")
			strSql.AppendLine("  T_SYOZOKU.所属ID,")
			strSql.AppendLine("  T_HAIZOKU.配属ID,")
			strSql.AppendLine("  T_KIHON.ﾌﾘｶﾞﾅ,")
			strSql.AppendLine("  T_KIHON.職員ID,")
			strSql.AppendLine("  T_KINTAI_1.処理年月")

			RS = New ADODB.Recordset

			' Keyset cursor, read-only (1, 1), on the shared connection, because the attendance
			' tables live there.
			RS.Open(strSql.ToString, ClassDatabase.DB, 1, 1)

		End If

		' Either an open recordset, or the never-opened one created at the top when the payroll
		' connection was closed.
		Return RS

	End Function

	' ---------------------------------------------------------------------------
	'   賃金台帳データ
	' ---------------------------------------------------------------------------
	Private Function CreateTinginCoopKintai(ByVal Syozoku As ModuleComboListBox.ComboItem, ByVal Haizoku As ModuleComboListBox.ComboItem) As ADODB.Command
		' Prepares a command, without running it, that reads one employee's linked attendance for
		' one month from R_勤怠①. TinginDaicho_XLSPrint sets @職員ID and @処理年月 and executes it once
		' per month row.
		Dim i As Integer
		Dim no As Integer
		Dim strSql As System.Text.StringBuilder
		Dim CMD As ADODB.Command

        ' SQL文の作成・実行
        strSql = New System.Text.StringBuilder
        strSql.AppendLine("SELECT")
        strSql.AppendLine("  職員ID,")
        strSql.AppendLine("  処理年月,")
        ' Columns follow DaichoKintaiList order. The last one gets no trailing comma because FROM
        ' follows directly.
        For i = 0 To DaichoKintaiList.Count - 1
            no = CType(DaichoKintaiList.Item(i), ClassKintai.stKintai).KintaiNo
            If i < DaichoKintaiList.Count - 1 Then
                strSql.AppendLine("固定勤怠" & no.ToString & ",")
            Else
                strSql.AppendLine("固定勤怠" & no.ToString)
            End If
        Next
        strSql.AppendLine("FROM")
        strSql.AppendLine("  R_勤怠①")
        strSql.AppendLine("WHERE")
        strSql.AppendLine("  職員ID = @職員ID")
        strSql.AppendLine("  AND 処理年月 = @処理年月")

        CMD = New ADODB.Command
		With CMD
			.ActiveConnection = ClassDatabase.DB
			.CommandText = strSql.ToString
			.CreateParameter("@職員ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
			.CreateParameter("@処理年月", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
		End With

		Return CMD

	End Function

	' ---------------------------------------------------------------------------
	'   Function 賃金台帳データ
	' ---------------------------------------------------------------------------
	Private Function CreateTinginDaicho(ByVal Year As ModuleComboListBox.ComboItem, ByVal Syozoku As ModuleComboListBox.ComboItem, ByVal Haizoku As ModuleComboListBox.ComboItem, _
							ByVal Zaisyoku As Boolean, ByVal SyokuinName As String) As ADODB.Recordset
		' Builds the full-ledger query on the year's payroll connection. Monthly pay rows are
		' left-joined to the bonus for the same staff and month, plus personal, department,
		' section, calculation, self and family data from the payroll folder files, and hire data
		' from M_職員 in the shared database. Only named items become columns, aliased 給与支給N, 給与控除N,
		' 賞与支給N, 賞与控除N and 勤怠N, which are the names TinginDaicho_XLSPrint reads. LoadKyuyoItem
		' must therefore fill the item lists first.
		Dim i As Integer
		Dim diff As Integer
		Dim kyuyoFolder As String
		Dim kyuyo_DB As ADODB.Connection
		Dim strwhere As ArrayList
		Dim strSql As System.Text.StringBuilder

		Dim stKyuyoItem As stKyuyoItem
		Dim stSyoyoItem As stSyoyoItem
		Dim stKintai As FormOther_TinginDaichoPrint.stKintaiItem

		Dim RS As New ADODB.Recordset

		diff = ClassApplication.SyoriYear - Year.Data

		If ClassDatabase.DB_KYUYO(diff).KYUYO.State <> 0 Then

			kyuyoFolder = ClassDatabase.DB_KYUYO(diff).FolderName
			kyuyo_DB = ClassDatabase.DB_KYUYO(diff).KYUYO

			' ------------------------------------
			' where 
			' ------------------------------------
			strwhere = New ArrayList

			If SyokuinName <> "" Then
				strwhere.Add("(T_KIHON.職員氏名 LIKE '" & SyokuinName.Replace("'", "''") & "%' OR T_KIHON.ﾌﾘｶﾞﾅ LIKE '" & SyokuinName.Replace("'", "''") & "%')")
			Else
				' 所属・配属
				If Syozoku.Data > 0 Then strwhere.Add("T_SYOZOKU.所属ID = " & Syozoku.Data.ToString)
				If Haizoku.Data > 0 Then strwhere.Add("T_HAIZOKU.配属ID = " & Haizoku.Data.ToString)

				' 在職区分
				If Zaisyoku = True Then
					strwhere.Add("T_KEISAN.在職状況 = " & 0)
				Else
					strwhere.Add("T_KEISAN.在職状況 <> " & 0)
				End If
			End If

			' SQL文の作成・実行
			strSql = New System.Text.StringBuilder
			strSql.AppendLine("SELECT")
			strSql.AppendLine("  T_GETUJI.職員ID AS 給与職員ID,")
			strSql.AppendLine("  T_GETUJI.計算月 AS 給与月,")
			' The pay record's 勤怠N columns are selected only when attendance comes from the pay
			' record. Linked attendance is fetched later, per month.
			If Me.RadioButtonKyuyoKintai.Checked = True Then
				For Each stKintai In KyuyoKintaiItem
					If stKintai.Name <> "" Then
						strSql.AppendLine("T_GETUJI.勤怠" & stKintai.No.ToString & " AS 勤怠" & stKintai.No.ToString & ",")
					End If
				Next
			End If
			For Each stKyuyoItem In KyuyoSikyuItem
				If stKyuyoItem.Name <> "" Then
					strSql.AppendLine("T_GETUJI.支給" & stKyuyoItem.No.ToString & " AS 給与支給" & stKyuyoItem.No.ToString & ",")
				End If
			Next
			For Each stKyuyoItem In KyuyoKojoItem
				If stKyuyoItem.Name <> "" Then
					strSql.AppendLine("T_GETUJI.控除" & stKyuyoItem.No.ToString & " AS 給与控除" & stKyuyoItem.No.ToString & ",")
				End If
			Next
			strSql.AppendLine("  T_GETUJI.差引支給額 AS 給与差引支給,")
			strSql.AppendLine("  T_GETUJI.振込支給額 AS 給与振込支給,")
			strSql.AppendLine("  T_GETUJI.現金支給額 AS 給与現金支給,")

			strSql.AppendLine("  T_SYOYO.職員ID AS 賞与職員ID,")
			strSql.AppendLine("  T_SYOYO.計算月 AS 賞与月,")
			For Each stSyoyoItem In SyoyoSikyuItem
				If stSyoyoItem.Name <> "" Then
					strSql.AppendLine("T_SYOYO.支給" & stSyoyoItem.No.ToString & " AS 賞与支給" & stSyoyoItem.No.ToString & ",")
				End If
			Next
			For Each stSyoyoItem In SyoyoKojoItem
				If stSyoyoItem.Name <> "" Then
					strSql.AppendLine("T_SYOYO.控除" & stSyoyoItem.No.ToString & " AS 賞与控除" & stSyoyoItem.No.ToString & ",")
				End If
			Next
			strSql.AppendLine("  T_SYOYO.差引支給額 AS 賞与差引支給,")
			strSql.AppendLine("  T_SYOYO.振込支給額 AS 賞与振込支給,")
			strSql.AppendLine("  T_SYOYO.現金支給額 AS 賞与現金支給,")

			strSql.AppendLine("  T_KIHON.職員氏名,")
			strSql.AppendLine("  T_KIHON.ﾌﾘｶﾞﾅ,")
            strSql.AppendLine("  T_KIHON.所属名,")
            strSql.AppendLine("  T_KIHON.配属名,")
			strSql.AppendLine("  T_KIHON.性別,")        ' 2008/10/29追加
			strSql.AppendLine("  T_KIHON.生年月日,")    ' 2008/10/29追加
			strSql.AppendLine("  T_KIHON.入職年月日,")  ' 2008/10/29追加
			strSql.AppendLine("  T_KIHON.退職年月日,")  ' 2008/10/29追加
			strSql.AppendLine("  T_KIHON.郵便番号,")    ' 2008/10/29追加
			strSql.AppendLine("  T_KIHON.住所１,")      ' 2008/10/29追加
			strSql.AppendLine("  T_KIHON.住所２,")      ' 2008/10/31追加

			strSql.AppendLine("  T_COOP.採用年月日,")   ' 2008/10/29追加
			strSql.AppendLine("  T_COOP.被保険者整理番号,")  ' 2008/10/31追加

			strSql.AppendLine("  T_KEISAN.*,")          ' 2008/10/29追加
			strSql.AppendLine("  T_HONNIN.*,")          ' 2008/10/29追加
			strSql.AppendLine("  T_KAZOKU.*")           ' 2008/10/29追加
			strSql.AppendLine("FROM")
			' Eight joins and eight opening parentheses. Each join closes one of them, as Jet's
			' nested syntax requires.
			strSql.AppendLine("  ((((((((給与（月次） AS T_GETUJI")
			' A month without a bonus leaves every T_SYOYO column null. The print tests 賞与職員ID for
			' null to skip the bonus cells.
			strSql.AppendLine("  LEFT JOIN 賞与 AS T_SYOYO ON (T_GETUJI.職員ID = T_SYOYO.職員ID AND T_GETUJI.計算月 = T_SYOYO.計算月))")
			strSql.AppendLine("  LEFT JOIN")
			strSql.AppendLine("    (SELECT")
			strSql.AppendLine("      職員ID,")
			strSql.AppendLine("      (名字 + ' ' + 名前) AS 職員氏名,")
			strSql.AppendLine("      ﾌﾘｶﾞﾅ,")
			strSql.AppendLine("      所属名,")
            strSql.AppendLine("      配属名,")
			strSql.AppendLine("      性別,")               ' 2008/10/29追加
			strSql.AppendLine("      生年月日,")           ' 2008/10/29追加
			strSql.AppendLine("      入職年月日,")         ' 2008/10/29追加
			strSql.AppendLine("      退職年月日,")         ' 2008/10/29追加
			strSql.AppendLine("      郵便番号,")           ' 2008/10/29追加
			strSql.AppendLine("      住所１,")             ' 2008/10/31追加
			strSql.AppendLine("      住所２")              ' 2008/10/31追加
			strSql.AppendLine("    FROM")
			strSql.AppendLine("      基本情報 IN '" & kyuyoFolder & "\" & ClassDatabase.SYOKUIN & "') AS T_KIHON ON T_GETUJI.職員ID = T_KIHON.職員ID)")

			strSql.AppendLine("  LEFT JOIN")
			strSql.AppendLine("    (SELECT")
			strSql.AppendLine("      所属ID,")
			strSql.AppendLine("      所属名")
			strSql.AppendLine("    FROM")
			strSql.AppendLine("      所属マスター IN '" & kyuyoFolder & "\" & ClassDatabase.KIHON & "') AS T_SYOZOKU ON T_KIHON.所属名 = T_SYOZOKU.所属名)")

			strSql.AppendLine("  LEFT JOIN")
			strSql.AppendLine("    (SELECT")
			strSql.AppendLine("      配属ID,")
			strSql.AppendLine("      配属名")
			strSql.AppendLine("    FROM")
			strSql.AppendLine("      配属マスター IN '" & kyuyoFolder & "\" & ClassDatabase.KIHON & "') AS T_HAIZOKU ON T_KIHON.配属名 = T_HAIZOKU.配属名)")

			strSql.AppendLine("  LEFT JOIN")
			strSql.AppendLine("    (SELECT")
			strSql.AppendLine("      *")
			strSql.AppendLine("    FROM")
			strSql.AppendLine("      計算区分 IN '" & kyuyoFolder & "\" & ClassDatabase.SYOKUIN & "') AS T_KEISAN ON T_GETUJI.職員ID = T_KEISAN.職員ID)")

			strSql.AppendLine("  LEFT JOIN")
			strSql.AppendLine("    (SELECT")
			strSql.AppendLine("      *")
			strSql.AppendLine("    FROM")
			strSql.AppendLine("      本人区分 IN '" & kyuyoFolder & "\" & ClassDatabase.SYOKUIN & "') AS T_HONNIN ON T_GETUJI.職員ID = T_HONNIN.職員ID)")

			strSql.AppendLine("  LEFT JOIN")
			strSql.AppendLine("    (SELECT")
			strSql.AppendLine("      *")
			strSql.AppendLine("    FROM")
			strSql.AppendLine("      家族区分 IN '" & kyuyoFolder & "\" & ClassDatabase.SYOKUIN & "') AS T_KAZOKU ON T_GETUJI.職員ID = T_KAZOKU.職員ID)")


			strSql.AppendLine("  LEFT JOIN")
			strSql.AppendLine("    (SELECT")
			strSql.AppendLine("      職員ID,")
			strSql.AppendLine("      採用年月日,")
			strSql.AppendLine("      被保険者整理番号")
			strSql.AppendLine("    FROM")
			' The database file holding M_職員 is named by an entry of the shared connection's
			' Properties collection, so hire date and insured number come from the shared data,
			' not the payroll file.
			strSql.AppendLine("      M_職員 IN '" & ClassDatabase.DB.Properties.Item(7).Value.ToString & "') AS T_COOP ON T_GETUJI.職員ID = T_COOP.職員ID)")

			' No year condition is added here because rows come from the connection picked by the
			' year offset. The first filter therefore needs its own WHERE. With no name given, the
			' status filter is always present.
			If strwhere.Count > 0 Then
				For i = 0 To strwhere.Count - 1
					If i = 0 Then
						strSql.AppendLine("WHERE")
						strSql.AppendLine(strwhere(i).ToString)
					Else
						strSql.AppendLine("AND " & strwhere(i).ToString)
					End If
				Next
			End If
			' Same ordering as the attendance query, with month last, so one employee's months
			' arrive together and in order.
			strSql.AppendLine("ORDER BY")
			strSql.AppendLine("  T_SYOZOKU.所属ID,")
			strSql.AppendLine("  T_HAIZOKU.配属ID,")
			strSql.AppendLine("  T_KIHON.ﾌﾘｶﾞﾅ,")
			strSql.AppendLine("  T_KIHON.職員ID,")
			strSql.AppendLine("  T_GETUJI.計算月")

			RS = New ADODB.Recordset
            ' Keyset cursor, read-only (1, 1). The print moves back to a saved Bookmark to walk
            ' each employee twice, which a forward-only cursor would not allow.
            RS.Open(strSql.ToString, kyuyo_DB, 1, 1)

        End If

		Return RS

	End Function

	' ---------------------------------------------------------------------------
	'   Sub 賃金台帳の印刷条件（タイトル）をセット
	' ---------------------------------------------------------------------------
	Private Sub TinginDaicho_TitleSet(ByVal year As Integer)
		' Converts January 1 of the year (year * 10000 + 101, for example 20210101) to era form.
		' It builds the title from the era name, the era year yymmdd / 10000 and 年分賃金台帳.
		Dim i As Integer
		Dim Title As String

		PrintTitle = ""
		' 処理年月から和暦年月を求める
		WarekiSyoriYear = ModuleDateTime.SeirekiToWarekiStructure(year * 10000 + 101)
		Title = WarekiSyoriYear.Kanji & CInt(WarekiSyoriYear.yymmdd / 10000).ToString & "年分賃金台帳"
		' A space follows every character and the last one is trimmed, so 賃金 becomes 賃 金.
		For i = 0 To Title.Length - 1
			PrintTitle = PrintTitle & Title.Chars(i) & " "
		Next
		PrintTitle = PrintTitle.TrimEnd()
	End Sub

	' ---------------------------------------------------------------------------
	'   Sub 受給年月日 ＆ 賞与項目の配列整理
	' ---------------------------------------------------------------------------
	Private Sub TinginDaicho_SyoyoItem()
		' Removes bonus items with no name so the named ones take consecutive sheet rows.
		' ReportLine of every item after a removed one is lowered. Walking backwards keeps the
		' remaining indexes valid after RemoveAt.
		Dim i As Integer
		Dim cnt As Integer
		Dim msitem As FormOther_TinginDaichoPrint.stSyoyoItem               ' 配列検索用
		Dim msitem_1 As FormOther_TinginDaichoPrint.stSyoyoItem

		' ------------------------------------------------------------------------------------------------
		' 賞与受給項目をスキップする
		' ------------------------------------------------------------------------------------------------
		cnt = 0
		For i = SyoyoSikyuItem.Count - 1 To 0 Step -1
			msitem = CType(SyoyoSikyuItem.Item(i), FormOther_TinginDaichoPrint.stSyoyoItem)
			If msitem.Name = "" Then
				SyoyoSikyuItem.RemoveAt(i)
				' Example: ReportLines 1 to 5 with item 2 blank become 1 to 4, and the old item 3
				' now prints on row 2. No is unchanged, so the column read stays 賞与支給3 and the
				' total array slot follows the new ReportLine.
				For j As Integer = i To SyoyoSikyuItem.Count - 1
					msitem_1 = CType(SyoyoSikyuItem.Item(j), FormOther_TinginDaichoPrint.stSyoyoItem)
					msitem_1.ReportLine = msitem_1.ReportLine - 1
					SyoyoSikyuItem.Item(j) = msitem_1
				Next
				cnt = cnt + 1
				' At most eight blank items are removed from each list. Any further blank items
				' keep their rows and, having no name, leave those rows empty.
				If cnt >= 8 Then
					Exit For
				End If
			End If
		Next

		' ------------------------------------------------------------------------------------------------
		' 賞与控除項目をスキップする
		' ------------------------------------------------------------------------------------------------
		cnt = 0
		For i = SyoyoKojoItem.Count - 1 To 0 Step -1
			msitem = CType(SyoyoKojoItem.Item(i), FormOther_TinginDaichoPrint.stSyoyoItem)
			If msitem.Name = "" Then
				SyoyoKojoItem.RemoveAt(i)
				For j As Integer = i To SyoyoKojoItem.Count - 1
					msitem_1 = CType(SyoyoKojoItem.Item(j), FormOther_TinginDaichoPrint.stSyoyoItem)
					msitem_1.ReportLine = msitem_1.ReportLine - 1
					SyoyoKojoItem.Item(j) = msitem_1
				Next
				cnt = cnt + 1
				If cnt >= 8 Then
					Exit For
				End If
			End If
		Next

	End Sub

	' ---------------------------------------------------------------------------
	'   Sub 賃金台帳のタイトル印字
	' ---------------------------------------------------------------------------
	Private Function TinginDaicho_NextPage(ByVal PrintMode As enumPrintMode, ByVal PageCount As Integer) As VBReport7.ErrorNo
		' 賃金台帳
		If PrintMode = enumPrintMode.Kyuyo AndAlso MeisaiCount = 30 Then
			' Starts a page on the template sheet for the mode, writes its title and page label,
			' then fills the column headings. Month labels are always written, followed by pay
			' items, or attendance and bonus items, or fixed and variable attendance items. The
			' caller treats a nonzero ErrorNo as failure and stops the print. The 30-item pay
			' sheet is chosen only when MeisaiCount is exactly 30.
			XlsReport.Page.Start("賃金台帳_1(30)", "1")
			XlsReport.Cell("**タイトル").Value = PrintTitle & "＜給与手当等＞"
			XlsReport.Cell("**タイトル").Attr.FontULine = VBReport7.FontULine.Single
			XlsReport.Cell("**ページ番号").Value = "No.1"
		ElseIf PrintMode = enumPrintMode.Kyuyo Then
			XlsReport.Page.Start("賃金台帳_1", "1")
			XlsReport.Cell("**タイトル").Value = PrintTitle & "＜給与手当等＞"
			XlsReport.Cell("**タイトル").Attr.FontULine = VBReport7.FontULine.Single
			XlsReport.Cell("**ページ番号").Value = "No.1"

		ElseIf PrintMode = enumPrintMode.Syouyo Then
			XlsReport.Page.Start("賃金台帳_2", "1")
			XlsReport.Cell("**タイトル").Value = PrintTitle & "＜勤怠・賞与等・扶養控除＞"
			XlsReport.Cell("**タイトル").Attr.FontULine = VBReport7.FontULine.Single
			XlsReport.Cell("**ページ番号").Value = "No.2"
		Else
			XlsReport.Page.Start("賃金台帳_3", "1")
			XlsReport.Cell("**タイトル").Value = PrintTitle & "＜勤怠項目＞"
			XlsReport.Cell("**タイトル").Attr.FontULine = VBReport7.FontULine.Single
			XlsReport.Cell("**ページ番号").Value = "No.3"
		End If
		' ------------------------------------------------------------------------------------------------
		'   項目セット
		' ------------------------------------------------------------------------------------------------
		Dim i As Integer
		Dim stKyuyo As FormOther_TinginDaichoPrint.stKyuyoItem
		Dim stKintai As FormOther_TinginDaichoPrint.stKintaiItem
		Dim No As Integer
		Dim No2 As Integer
		Dim kintaiItem As ClassKintai.stKintai = Nothing
		Dim kintaiItem2 As ClassKintai.stKintai = Nothing
		Dim stSyoyoItem As stSyoyoItem

		' 給与項目
		If PrintMode = enumPrintMode.Kyuyo Then
			For i = 1 To 12
				' Month labels are the era name, then the era year padded to two, then the month
				' padded to two. For example, era year 3 and month 4 give " 3年 4月" after the era
				' name.
				XlsReport.Cell("**処理年月" & i.ToString).Value = WarekiSyoriYear.Kanji & CInt(WarekiSyoriYear.yymmdd / 10000).ToString.PadLeft(2) & "年" & i.ToString.PadLeft(2) & "月"
			Next
			For Each stKyuyo In KyuyoSikyuItem
				If stKyuyo.Name <> "" Then
					' Item No - 1 is the row offset inside the named block, so item 1 lands on the
					' first row and unnamed numbers leave gaps.
					XlsReport.Cell("**給与支給項目", 0, stKyuyo.No - 1).Value = stKyuyo.Name
				End If
			Next
			For Each stKyuyo In KyuyoKojoItem
				If stKyuyo.Name <> "" Then
					XlsReport.Cell("**給与控除項目", 0, stKyuyo.No - 1).Value = stKyuyo.Name
				End If
			Next
		ElseIf PrintMode = enumPrintMode.Syouyo Then
			For i = 1 To 12
				XlsReport.Cell("**処理年月" & i.ToString).Value = WarekiSyoriYear.Kanji & CInt(WarekiSyoriYear.yymmdd / 10000).ToString.PadLeft(2) & "年" & i.ToString.PadLeft(2) & "月"
			Next
			If Me.RadioButtonKyuyoKintai.Checked = True Then
				For Each stKintai In KyuyoKintaiItem
					If stKintai.Name <> "" Then
						XlsReport.Cell("**勤怠項目", 0, stKintai.No - 1).Value = stKintai.Name
					End If
				Next
			Else
				' Linked attendance shows its total column under this label. Rows follow
				' DaichoKintaiList positions, not item numbers, matching how values and totals are
				' written later.
				XlsReport.Cell("**処理年月合計").Value = "勤怠合計"
				For No = 0 To DaichoKintaiList.Count - 1
					kintaiItem2 = DaichoKintaiList.Item(No)
					If kintaiItem2.KintaiNo > 0 Then
						XlsReport.Cell("**勤怠項目", 0, No).Value = kintaiItem2.KintaiName
					End If
				Next
			End If

			' A round label such as 第２回 is written only for rounds that have a date. StrConv with
			' Wide turns the digit full-width.
			For No = 0 To SyoyoSikyuDate.Count - 1
				No2 = SyoyoSikyuDate.Item(No)
				If No2 > 0 Then
					XlsReport.Cell("**賞与処理年月" & (No + 1).ToString).Value = "第" & StrConv((No + 1).ToString, VbStrConv.Wide) & "回"
				End If
			Next

			For Each stSyoyoItem In SyoyoSikyuItem
				If stSyoyoItem.Name <> "" Then
					' ReportLine, already compacted by TinginDaicho_SyoyoItem, places the names
					' without gaps. Values and totals use the same row.
					XlsReport.Cell("**賞与支給項目", 0, stSyoyoItem.ReportLine - 1).Value = stSyoyoItem.Name
				End If
			Next
			For Each stSyoyoItem In SyoyoKojoItem
				If stSyoyoItem.Name <> "" Then
					XlsReport.Cell("**賞与控除項目", 0, stSyoyoItem.ReportLine - 1).Value = stSyoyoItem.Name
				End If
			Next
		Else
			For i = 1 To 12
				XlsReport.Cell("**処理年月" & i.ToString).Value = WarekiSyoriYear.Kanji & CInt(WarekiSyoriYear.yymmdd / 10000).ToString.PadLeft(2) & "年" & i.ToString.PadLeft(2) & "月"
			Next

			' Fixed and variable items are placed by list position, matching PrintKintaiKoumoku
			' and PrintKintaiKoumokuSum. Only items with KintaiNo above 0 get a name.
			For i = 0 To kintai.KoteiKintai.Count - 1
				kintaiItem = CType(kintai.KoteiKintai.Item(i), ClassKintai.stKintai)
				If kintaiItem.KintaiNo > 0 Then
					XlsReport.Cell("**勤怠項目①", 0, i).Value = kintaiItem.KintaiName
				End If
			Next

			For i = 0 To kintai.HendouKintai.Count - 1
				kintaiItem = CType(kintai.HendouKintai.Item(i), ClassKintai.stKintai)
				If kintaiItem.KintaiNo > 0 Then
					XlsReport.Cell("**勤怠項目②", 0, i).Value = kintaiItem.KintaiName
				End If
			Next

		End If

		Return XlsReport.ErrorNo

	End Function

	' ---------------------------------------------------------------------------
	'   Sub 所属・配属の印刷情報セット
	' ---------------------------------------------------------------------------
	Private Sub PageKintaiSyouyo(ByVal JigyosyoName As String, ByVal RS As ADODB.Recordset)
		' Fills the header of the attendance-and-bonus page from the current row of the
		' full-ledger recordset. It writes staff identity, birth and employment dates, address,
		' pension number, tax column, spouse and dependants. The row is the employee's first
		' month, reached through the Bookmark.
		Dim strTmp As String

		' 所属・配属
		XlsReport.Cell("**事業所名").Value = JigyosyoName
		XlsReport.Cell("**所属名").Value = "（ 所属：" & RS.Fields("所属名").Value.ToString & " ）"
		XlsReport.Cell("**配属名").Value = "（ 配属：" & RS.Fields("配属名").Value.ToString & " ）"

		' 職員ID＆氏名
		XlsReport.Cell("**氏名").Value = "（ 氏名：" & RS.Fields("給与職員ID").Value.ToString & "    " & RS.Fields("職員氏名").Value.ToString & " ）"

		' 基本
		XlsReport.Cell("**職員氏名").Value = RS.Fields("給与職員ID").Value.ToString & "    " & RS.Fields("職員氏名").Value.ToString        ' 職員ID＆氏名

		' 性別・生年月日・採用年月日・入社年月日・退職年月日
		If CInt(RS.Fields("性別").Value) = 0 Then
			' Sex 0 prints 男 and any other value prints 女.
			XlsReport.Cell("**性別").Value = "男"
		Else
			XlsReport.Cell("**性別").Value = "女"
		End If

		Dim myymd As DateTime

		Dim myWareki As ModuleDateTime.stReturnWareki

		If IsDate(RS.Fields("生年月日").Value) Then

			myymd = CType(RS.Fields("生年月日").Value, DateTime)

			' Dates become yyyymmdd integers, so 15 April 1985 gives 19850415. They print only
			' when the conversion returns a positive era Code.
			myWareki = ModuleDateTime.SeirekiToWarekiStructure(myymd.Year * 10000 + myymd.Month * 100 + myymd.Day)

			If myWareki.Code > 0 Then
				' The era yymmdd splits into yy = /10000, mm = /100 mod 100 and dd = mod 100, each
				' padded to three characters. Era year 3, month 4, day 15 prints as "  3年  4月 15日"
				' after the era name. CInt rounds here, but the dropped fraction is at most .1231
				' or .31, so the results are exact.
				XlsReport.Cell("**生年月日").Value = myWareki.Kanji & CInt(myWareki.yymmdd / 10000).ToString.PadLeft(3) & "年" & _
				(CInt(myWareki.yymmdd / 100) Mod 100).ToString.PadLeft(3) & "月" & _
				(myWareki.yymmdd Mod 100).ToString.PadLeft(3) & "日"
            End If

        End If

		If IsDate(RS.Fields("採用年月日").Value) Then

			myymd = CType(RS.Fields("採用年月日").Value, DateTime)

			myWareki = ModuleDateTime.SeirekiToWarekiStructure(myymd.Year * 10000 + myymd.Month * 100 + myymd.Day)

			If myWareki.Code > 0 Then

				XlsReport.Cell("**採用年月日").Value = myWareki.Kanji & CInt(myWareki.yymmdd / 10000).ToString.PadLeft(3) & "年" & _
					(CInt(myWareki.yymmdd / 100) Mod 100).ToString.PadLeft(3) & "月" & _
					(myWareki.yymmdd Mod 100).ToString.PadLeft(3) & "日"

			End If


		End If

		If IsDate(RS.Fields("入職年月日").Value) Then

			myymd = CType(RS.Fields("入職年月日").Value, DateTime)

			myWareki = ModuleDateTime.SeirekiToWarekiStructure(myymd.Year * 10000 + myymd.Month * 100 + myymd.Day)

			If myWareki.Code > 0 Then
				XlsReport.Cell("**入職年月日").Value = myWareki.Kanji & CInt(myWareki.yymmdd / 10000).ToString.PadLeft(3) & "年" & _
					(CInt(myWareki.yymmdd / 100) Mod 100).ToString.PadLeft(3) & "月" & _
					(myWareki.yymmdd Mod 100).ToString.PadLeft(3) & "日"

            End If

		End If

		If IsDate(RS.Fields("退職年月日").Value) Then

			myymd = CType(RS.Fields("退職年月日").Value, DateTime)

			myWareki = ModuleDateTime.SeirekiToWarekiStructure(myymd.Year * 10000 + myymd.Month * 100 + myymd.Day)

			If myWareki.Code > 0 Then
				XlsReport.Cell("**退職年月日").Value = myWareki.Kanji & CInt(myWareki.yymmdd / 10000).ToString.PadLeft(3) & "年" & _
					(CInt(myWareki.yymmdd / 100) Mod 100).ToString.PadLeft(3) & "月" & _
					(myWareki.yymmdd Mod 100).ToString.PadLeft(3) & "日"

            End If

		End If

		' 住所
		strTmp = ""
		' Postal code first, with each address part added on a new line via vbCrLf.
		If RS.Fields("郵便番号").Value.ToString <> "" Then
			strTmp = "〒" & RS.Fields("郵便番号").Value.ToString
		End If
		If RS.Fields("住所１").Value.ToString.Trim <> "" Then
			strTmp = strTmp & vbCrLf & RS.Fields("住所１").Value.ToString & RS.Fields("住所２").Value.ToString     ' 2008/10/31変更
		End If
		If RS.Fields("住所２").Value.ToString.Trim <> "" Then
			strTmp = strTmp & vbCrLf & RS.Fields("住所２").Value.ToString
		End If
		XlsReport.Cell("**住所").Value = strTmp

        ' 被保険者整理番号
        XlsReport.Cell("**厚年整理番号").Value = RS.Fields("被保険者整理番号").Value.ToString                   ' 2008/10/31変更

        ' 税金
        Select Case CType(RS.Fields("税金欄").Value, Integer)
            ' Tax column 1 prints 甲欄 and 2 prints 乙欄. Other values leave the cell blank.
            Case 1
                XlsReport.Cell("**税区分").Value = "甲欄"
            Case 2
                XlsReport.Cell("**税区分").Value = "乙欄"
        End Select
        ' Spouse codes 0 to 3 pick a label. Any other value leaves the cell blank.
        Select Case CType(RS.Fields("配偶者").Value, Integer)
            Case 0
                XlsReport.Cell("**配偶者区分").Value = "無し"
            Case 1
                XlsReport.Cell("**配偶者区分").Value = "有    控除無し"
            Case 2
                XlsReport.Cell("**配偶者区分").Value = "控除有り"
            Case 3
                XlsReport.Cell("**配偶者区分").Value = "老人控除有り"
        End Select

        ' 扶養親族・障害者
        XlsReport.Cell("**一般扶養親族").Value = RS.Fields("その他扶養者").Value.ToString & " 人"
        ' Dependant and disability counts print as the stored value followed by 人. A null prints
        ' as just the unit.
        XlsReport.Cell("**特定扶養親族").Value = RS.Fields("特定扶養者").Value.ToString & " 人"
        XlsReport.Cell("**年少扶養親族").Value = RS.Fields("年少扶養親族").Value.ToString & " 人"
        XlsReport.Cell("**老人扶養親族").Value = RS.Fields("老人扶養").Value.ToString & "人"
        XlsReport.Cell("**内同居老親等").Value = RS.Fields("同居老親等").Value.ToString & " 人"
        XlsReport.Cell("**一般障害者").Value = RS.Fields("一般障害者").Value.ToString & " 人"
        XlsReport.Cell("**特別障害者").Value = RS.Fields("特別障害者").Value.ToString & " 人"
        XlsReport.Cell("**内同居特別障害").Value = RS.Fields("同居特別障害者").Value.ToString & " 人"

    End Sub

	' ---------------------------------------------------------------------------
	'   Sub 所属・配属の印刷情報セット
	' ---------------------------------------------------------------------------
	Private Sub PageKintaiKoumoku(ByVal JigyosyoName As String, ByVal RS As ADODB.Recordset)

		' Header of the attendance-only page. It reads 職員ID, the alias from
		' CreateTinginDaichoKintai, where the full ledger reads 給与職員ID.
		XlsReport.Cell("**事業所名").Value = JigyosyoName

		XlsReport.Cell("**所属名").Value = "（ 所属：" & RS.Fields("所属名").Value.ToString & " ）"

		XlsReport.Cell("**配属名").Value = "（ 配属：" & RS.Fields("配属名").Value.ToString & " ）"

		' 職員ID＆氏名
		XlsReport.Cell("**氏名").Value = "（ 氏名：" & RS.Fields("職員ID").Value.ToString & "    " & RS.Fields("職員氏名").Value.ToString & " ）"

	End Sub

	' ---------------------------------------------------------------------------
	'   Function 賃金台帳の印刷処理
	' ---------------------------------------------------------------------------
	Private Sub TinginDaicho_XLSPrint(ByVal Year As Integer, ByVal RS As ADODB.Recordset, ByVal KINTAI_RS As ADODB.Recordset, ByVal KINTAI_CMD As ADODB.Command)
		' Renders every page into a new report from the template その他台帳.XLT and shows it in a
		' maximised preview. In full-ledger mode each employee gets two pages from two passes over
		' the same rows: first a pay page, then, after rewinding to a saved Bookmark, an
		' attendance-and-bonus page. In attendance-only mode each employee gets one page from
		' KINTAI_RS. Per-employee totals live in local arrays that are cleared at each employee
		' break.
		Dim i As Integer
		Dim n As Integer
		Dim kyuyoMonth As Integer
		Dim jigyousyo As String

		Dim stKyuyo As FormOther_TinginDaichoPrint.stKyuyoItem
		Dim stKintai As FormOther_TinginDaichoPrint.stKintaiItem
		Dim stSyoyo As FormOther_TinginDaichoPrint.stSyoyoItem
		Dim kintaiItem As ClassKintai.stKintai

        Dim CurrentKintaiMode As enumPrintMode
        Dim bmk As Object = Nothing
        Dim PageCount As Integer = 1
        Dim syoyoPage As Boolean = False

        ' ---------------------------------------
        '   印刷開始を確認
        ' --------------------------------------
        If Not (Me.frmMessage Is Nothing) Then
			Me.frmMessage.LabelWaitMessage.Text = "印刷中です．．．"
			Me.frmMessage.Refresh()
		End If

		jigyousyo = ClassShare.GetJigyousyoName()

		' The title and era year must be set, and blank bonus items compacted, before the first
		' page uses them.
		TinginDaicho_TitleSet(Year)
		TinginDaicho_SyoyoItem()

		' XLSレポートの初期設定
		ModuleXlsReport.XlsReport = New VBReport7.Xls.XlsReport
		' The template is looked up in the P_XLT folder under the application directory.
		ModuleXlsReport.XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\その他台帳.XLT"

		' ビューアコントロールの設定
		ModuleXlsReport._viewerControl = New PPLib.frmPreview
		ModuleXlsReport._viewerControl.WindowState = FormWindowState.Maximized
		ModuleXlsReport._viewerControl.ViewerControl1.Clear()

		ModuleXlsReport._viewerControl.DocumentTitle = "賃金台帳"

		' XLSレポートの設定
		ModuleXlsReport.XlsReport.Report.Start()
		ModuleXlsReport.XlsReport.Report.File()

		Dim cnt As Integer = 0

		' データの配列
		Dim KyuyoSum(KyuyoSikyuItem.Count) As Integer
		' Pay totals are indexed by item No and bonus totals by ReportLine. A VB bound of Count
		' gives Count + 1 slots, numbered 0 to Count. getuji_1 and SyoyoSum hold the net, transfer
		' and cash totals in slots 0 to 2.
		Dim KojoSum(KyuyoKojoItem.Count) As Integer
		Dim getuji_1(3) As Integer
		Dim SyoyoSumSikyu(SyoyoSikyuItem.Count) As Integer
		Dim SyoyoSumKojo(SyoyoKojoItem.Count) As Integer
		Dim KintaiSum_1(DaichoKintaiList.Count) As Double
		Dim SyoyoSum(3) As Integer

		' n is the staff ID of the employee being printed. It starts at -1 so the first row always
		' breaks. bmk will mark the current employee's first row.
		n = -1
		CurrentKintaiMode = enumPrintMode.None

        ' ----------------------------------------
        '   給与項目からの出力
        ' ----------------------------------------
        If Me.RadioButtonTinginDaicho.Checked = True Then

			' 給与（月次）
			While RS.EOF = False

				' *** Break ***
				If n <> CType(RS.Fields("給与職員ID").Value, Integer) Then

					' 前の職員の給与データの合計を印刷し、賞与ページへ
					If Not (bmk Is Nothing) AndAlso CurrentKintaiMode = enumPrintMode.Kyuyo Then

						' A break occurs when a row's 給与職員ID differs from n. If the pay pass was
						' running, the pay page is finished with its totals, the recordset is
						' rewound to the employee's first row, and the second page starts. n is
						' left unchanged, so the same rows are walked again until the next
						' employee's row reaches the other branch.
						For Each stKyuyo In KyuyoSikyuItem
							If stKyuyo.Name <> "" Then
								XlsReport.Cell("**給与支給合計", 0, stKyuyo.No - 1).Attr.Format = "#,##0"
								XlsReport.Cell("**給与支給合計", 0, stKyuyo.No - 1).Value = KyuyoSum(stKyuyo.No)
							End If
						Next
						For Each stKyuyo In KyuyoKojoItem
							If stKyuyo.Name <> "" Then
								XlsReport.Cell("**給与控除合計", 0, stKyuyo.No - 1).Attr.Format = "#,##0"
								XlsReport.Cell("**給与控除合計", 0, stKyuyo.No - 1).Value = KojoSum(stKyuyo.No)
							End If
						Next

						XlsReport.Cell("**給与差引支給合計").Attr.Format = "#,##0"
						XlsReport.Cell("**給与差引支給合計").Value = getuji_1(0)
						XlsReport.Cell("**給与振込支給合計").Attr.Format = "#,##0"
						XlsReport.Cell("**給与振込支給合計").Value = getuji_1(1)
						XlsReport.Cell("**給与現金支給合計").Attr.Format = "#,##0"
						XlsReport.Cell("**給与現金支給合計").Value = getuji_1(2)

						XlsReport.Page.End()

						'*** 給与（月次）の合計クリア ***
						getuji_1(0) = 0
						getuji_1(1) = 0
						getuji_1(2) = 0

						' After the rewind the current row is again the employee's first month.
						' The code below the break then prints that row in Syouyo mode.
						RS.Bookmark = bmk
						CurrentKintaiMode = enumPrintMode.Syouyo
						If TinginDaicho_NextPage(CurrentKintaiMode, PageCount) <> 0 Then
							MessageBox.Show(Me, ModuleXlsReport.XlsReport.ErrorMessage, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
							Exit Sub
						End If

						' 所属配属
						PageKintaiSyouyo(jigyousyo, RS)

					Else

						' 賞与データの合計を印字
						If Not (bmk Is Nothing) AndAlso CurrentKintaiMode = enumPrintMode.Syouyo Then

							' Reached when the previous employee's attendance-and-bonus pass ends.
							' Linked-attendance totals print only when at least one of them is
							' nonzero.
							If Me.RadioButtonKyuyoKintai.Checked = False Then
								Dim blnSet As Boolean = True    ' 全て０の場合 True
								For i = 0 To DaichoKintaiList.Count - 1
									If KintaiSum_1(i) <> 0 Then
										blnSet = False
										Exit For
									End If
								Next
								If blnSet = False Then
									For i = 0 To DaichoKintaiList.Count - 1
										kintaiItem = CType(DaichoKintaiList.Item(i), ClassKintai.stKintai)
										If kintaiItem.KintaiNo > 0 Then
											XlsReport.Cell("**勤怠合計", 0, i).Attr.Format = ClassKintai.SetKetaFormat(kintaiItem.Keta).printFormat
											XlsReport.Cell("**勤怠合計", 0, i).Value = KintaiSum_1(i)
										End If
									Next
								End If
							End If

							'*** 賞与の合計出力 ***
							If syoyoPage = True Then
								' Bonus totals print only if some month of this employee matched a
								' bonus round.
								For Each stSyoyo In SyoyoSikyuItem
									If stSyoyo.Name <> "" Then
										XlsReport.Cell("**賞与支給合計", 0, stSyoyo.ReportLine - 1).Attr.Format = "#,##0"
										XlsReport.Cell("**賞与支給合計", 0, stSyoyo.ReportLine - 1).Value = SyoyoSumSikyu(stSyoyo.ReportLine)
									End If
								Next
								For Each stSyoyo In SyoyoKojoItem
									If stSyoyo.Name <> "" Then
										XlsReport.Cell("**賞与控除合計", 0, stSyoyo.ReportLine - 1).Attr.Format = "#,##0"
										XlsReport.Cell("**賞与控除合計", 0, stSyoyo.ReportLine - 1).Value = SyoyoSumKojo(stSyoyo.ReportLine)
									End If
								Next
								XlsReport.Cell("**賞与差引支給合計").Attr.Format = "#,##0"
								XlsReport.Cell("**賞与差引支給合計").Value = SyoyoSum(0)
								XlsReport.Cell("**賞与振込支給合計").Attr.Format = "#,##0"
								XlsReport.Cell("**賞与振込支給合計").Value = SyoyoSum(1)
								XlsReport.Cell("**賞与現金支給合計").Attr.Format = "#,##0"
								XlsReport.Cell("**賞与現金支給合計").Value = SyoyoSum(2)
							End If
							syoyoPage = False

							'*** 賞与の合計クリア ***
							SyoyoSum(0) = 0
							SyoyoSum(1) = 0
							SyoyoSum(2) = 0
						End If

						' This branch also runs for the very first row, when bmk is still Nothing
						' and no totals are written. From here on, the new employee's pay page is
						' started.
						XlsReport.Page.End()

						' Per-employee totals restart at zero for the new employee. getuji_1 was
						' already cleared when the previous pay page ended.
						System.Array.Clear(KyuyoSum, 0, System.Linq.Enumerable.Count(Of Integer)(KyuyoSum))     ' 月次の合計値初期化
						System.Array.Clear(KojoSum, 0, System.Linq.Enumerable.Count(Of Integer)(KojoSum))     ' 月次の合計値初期化

						' 賞与の合計値初期化
						System.Array.Clear(SyoyoSumSikyu, 0, System.Linq.Enumerable.Count(Of Integer)(SyoyoSumSikyu))
						System.Array.Clear(SyoyoSumKojo, 0, System.Linq.Enumerable.Count(Of Integer)(SyoyoSumKojo))
						System.Array.Clear(KintaiSum_1, 0, System.Linq.Enumerable.Count(Of Double)(KintaiSum_1))

						' The new employee's first row is saved for the later rewind, and the mode
						' switches back to pay.
						bmk = RS.Bookmark
						CurrentKintaiMode = enumPrintMode.Kyuyo
						n = CType(RS.Fields("給与職員ID").Value, Integer)
						If TinginDaicho_NextPage(CurrentKintaiMode, PageCount) <> 0 Then
							MessageBox.Show(Me, ModuleXlsReport.XlsReport.ErrorMessage, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
							Exit Sub
						End If
						XlsReport.Cell("**事業所名").Value = jigyousyo
						XlsReport.Cell("**所属名").Value = "（ 所属：" & RS.Fields("所属名").Value.ToString & " ）"
						XlsReport.Cell("**配属名").Value = "（ 配属：" & RS.Fields("配属名").Value.ToString & " ）"
						XlsReport.Cell("**氏名").Value = "（ 氏名：" & RS.Fields("給与職員ID").Value.ToString & "    " & RS.Fields("職員氏名").Value.ToString & " ）"

						' cnt counts employees for the progress label. Cancel is checked once per
						' employee; on cancel the progress window is closed and the print ends
						' without a preview.
						cnt = cnt + 1
						If Not (Me.frmMessage Is Nothing) Then
							If Me.frmMessage.Cancel = True Then
								Me.frmMessage.Close()
								Me.frmMessage.Dispose()
								Exit Sub
							Else
								Me.frmMessage.LabelCount.Text = cnt.ToString
							End If
						End If
						' DoEvents lets the progress window repaint and register its cancel button
						' during the long loop.
						Application.DoEvents()

					End If

				End If

                ' CurrentKintaiMode decides what the current row fills: pay amounts during the
                ' first pass, attendance and bonus during the second.
                If CurrentKintaiMode = enumPrintMode.Kyuyo Then

                    kyuyoMonth = CType(RS.Fields("給与月").Value, Integer)

                    ' Prints the pay date for the row's month, so 325 prints as " 3月25日". Month 0,
                    ' months beyond the list and dates of 0 are skipped.
                    If kyuyoMonth > 0 AndAlso kyuyoMonth <= KyuyoSikyuDate.Count Then
                        Dim day As Integer = CType(KyuyoSikyuDate(kyuyoMonth - 1), Integer)
                        If day > 0 Then      ' 支給日00を避ける
                            XlsReport.Cell("**支給月日" & kyuyoMonth.ToString).Value = CInt(day / 100).ToString.PadLeft(2) & "月" & (day Mod 100).ToString.PadLeft(2) & "日"
                        End If
                    End If

                    ' 支給した場合
                    For Each stKyuyo In KyuyoSikyuItem
                        If stKyuyo.Name <> "" Then
                            Dim Sikyu As Integer
                            ' Null amounts count as 0 and still print. Each month writes to cells
                            ' suffixed with its number, for example **給与支給4 for April, and the
                            ' amount also adds to the item's yearly total.
                            Sikyu = If(IsDBNull(RS.Fields("給与支給" & stKyuyo.No.ToString).Value), 0, CInt(RS.Fields("給与支給" & stKyuyo.No.ToString).Value))

                            XlsReport.Cell("**給与支給" & kyuyoMonth.ToString, 0, stKyuyo.No - 1).Attr.Format = "#,##0"
                            XlsReport.Cell("**給与支給" & kyuyoMonth.ToString, 0, stKyuyo.No - 1).Value = Sikyu
                            '給与計の合計
                            KyuyoSum(stKyuyo.No) = KyuyoSum(stKyuyo.No) + Sikyu
                        End If
                    Next
                    For Each stKyuyo In KyuyoKojoItem
                        If stKyuyo.Name <> "" Then
                            Dim Kojo As Integer
                            Kojo = If(IsDBNull(RS.Fields("給与控除" & stKyuyo.No.ToString).Value), 0, CInt(RS.Fields("給与控除" & stKyuyo.No.ToString).Value))
                            XlsReport.Cell("**給与控除" & kyuyoMonth.ToString, 0, stKyuyo.No - 1).Attr.Format = "#,##0"
                            XlsReport.Cell("**給与控除" & kyuyoMonth.ToString, 0, stKyuyo.No - 1).Value = Kojo

                            '給与計の合計
                            KojoSum(stKyuyo.No) = KojoSum(stKyuyo.No) + Kojo
                        End If
                    Next

                    '給与（月次）の出力
                    i = CType(RS.Fields("給与差引支給").Value, Integer)
                    XlsReport.Cell("**給与差引支給" & kyuyoMonth.ToString, 0, 0).Attr.Format = "#,##0"
                    XlsReport.Cell("**給与差引支給" & kyuyoMonth.ToString, 0, 0).Value = i
                    getuji_1(0) = getuji_1(0) + i

                    i = CType(RS.Fields("給与振込支給").Value, Integer)
                    XlsReport.Cell("**給与振込支給" & kyuyoMonth.ToString).Attr.Format = "#,##0"
                    XlsReport.Cell("**給与振込支給" & kyuyoMonth.ToString).Value = i
                    getuji_1(1) = getuji_1(1) + i

                    i = CType(RS.Fields("給与現金支給").Value, Integer)
                    XlsReport.Cell("**給与現金支給" & kyuyoMonth.ToString).Attr.Format = "#,##0"
                    XlsReport.Cell("**給与現金支給" & kyuyoMonth.ToString).Value = i
                    getuji_1(2) = getuji_1(2) + i
                Else
                    ' 勤怠項目
                    kyuyoMonth = CType(RS.Fields("給与月").Value, Integer)
                    If kyuyoMonth > 0 AndAlso kyuyoMonth <= KyuyoSikyuDate.Count Then
                        Dim day As Integer = CType(KyuyoSikyuDate(kyuyoMonth - 1), Integer)
                        If day > 0 Then      ' 支給日00を避ける
                            XlsReport.Cell("**勤怠月日" & kyuyoMonth.ToString).Value = CInt(day / 100).ToString.PadLeft(2) & "月" & (day Mod 100).ToString.PadLeft(2) & "日"
                        End If
                    End If
                    ' Attendance from the pay record prints every named item with a fixed
                    ' two-decimal format. No totals are kept for this source.
                    If Me.RadioButtonKyuyoKintai.Checked = True Then
                        ' 給与勤怠
                        For Each stKintai In KyuyoKintaiItem
                            If stKintai.Name <> "" Then
                                Dim val As Double
                                val = CType(RS.Fields("勤怠" & stKintai.No.ToString).Value, Double)     ' 2008/05/07
                                XlsReport.Cell("**勤怠" & kyuyoMonth.ToString, 0, stKintai.No - 1).Attr.Format = "#,##0.00"
                                XlsReport.Cell("**勤怠" & kyuyoMonth.ToString, 0, stKintai.No - 1).Value = val
                            End If
                        Next
                    Else
                        ' 連携勤怠・前月
                        Dim d As New DateTime(Year, kyuyoMonth, 1)
                        d = d.AddMonths(-1)
                        KINTAI_CMD.Parameters("@職員ID").Value = n
                        KINTAI_CMD.Parameters("@処理年月").Value = d.Year * 100 + d.Month

                        ' SQL実行
                        Dim irs As ADODB.Recordset = KINTAI_CMD.Execute

                        Try

                            ' If any item is nonzero, the whole month prints, zeros included. Only
                            ' nonzero values add to KintaiSum_1, at the item's list position.
                            If Not irs.EOF Then

                                ' 勤怠初期化
                                Dim kintai(DaichoKintaiList.Count) As Double
                                Dim Alldata As Boolean = True
                                Dim stKintai2 As ClassKintai.stKintai
                                For i = 0 To DaichoKintaiList.Count - 1
                                    stKintai2 = CType(DaichoKintaiList.Item(i), ClassKintai.stKintai)
                                    If stKintai2.KintaiNo > 0 Then
                                        If IsDBNull(irs.Fields("固定勤怠" & stKintai2.KintaiNo.ToString).Value) = False Then
                                            Dim value As Double = If(IsDBNull(irs.Fields("固定勤怠" & stKintai2.KintaiNo.ToString).Value), 0, CDbl(irs.Fields("固定勤怠" & stKintai2.KintaiNo.ToString).Value))
                                            If value <> 0 Then
                                                kintai(i) = value
                                                KintaiSum_1(i) = KintaiSum_1(i) + value
                                                Alldata = False
                                            End If
                                        End If
                                    End If
                                Next

                                If Alldata = False Then
                                    For i = 0 To DaichoKintaiList.Count - 1
                                        kintaiItem = CType(DaichoKintaiList.Item(i), ClassKintai.stKintai)
                                        If kintaiItem.KintaiNo > 0 Then
                                            XlsReport.Cell("**勤怠" & kyuyoMonth.ToString, 0, i).Attr.Format = ClassKintai.SetKetaFormat(kintaiItem.Keta).printFormat
                                            XlsReport.Cell("**勤怠" & kyuyoMonth.ToString, 0, i).Value = kintai(i)
                                        End If
                                    Next
                                End If

                            End If

                        Finally

                            irs.Close()

                        End Try

                    End If

                    ' 賞与項目
                    If Not IsDBNull(RS.Fields("賞与職員ID").Value) Then
                        ' A null 賞与職員ID means the bonus join found nothing for this month. SNo is
                        ' the round whose date falls in this month, or -1 when none does, in which
                        ' case the month's bonus data is not printed.
                        Dim SNo As Integer = GetSyoyoNo(kyuyoMonth)              ' 支給月に対する賞与No(戻り値は賞与順番・通常１から)
                        If SNo > 0 Then

                            syoyoPage = True                         ' 賞与データありフラグON

                            If SNo <= SyoyoSikyuDate.Count Then

                                Dim day As Integer = CType(SyoyoSikyuDate(SNo - 1), Integer)
                                If day > 0 Then      ' 支給日00を避ける
                                    ' The bonus day is not padded, unlike the pay date, so 705
                                    ' prints as " 7月5日".
                                    XlsReport.Cell("**賞与月日" & SNo.ToString).Value = CInt(day / 100).ToString.PadLeft(2) & "月" & (day Mod 100).ToString & "日"
                                End If
                            End If

                            ' 支給項目を出力
                            For Each stSyoyo In SyoyoSikyuItem
                                If stSyoyo.Name <> "" Then
                                    Dim Sikyu As Integer
                                    Sikyu = If(IsDBNull(RS.Fields("賞与支給" & stSyoyo.No.ToString).Value), 0, CInt(RS.Fields("賞与支給" & stSyoyo.No.ToString).Value))

                                    XlsReport.Cell("**賞与支給" & SNo.ToString, 0, stSyoyo.ReportLine - 1).Attr.Format = "#,##0"
                                    XlsReport.Cell("**賞与支給" & SNo.ToString, 0, stSyoyo.ReportLine - 1).Value = Sikyu
                                    ' Bonus totals are indexed by ReportLine so they land on the
                                    ' same compacted rows as the names.
                                    SyoyoSumSikyu(stSyoyo.ReportLine) = SyoyoSumSikyu(stSyoyo.ReportLine) + Sikyu
                                End If
                            Next
                            ' 控除項目を出力
                            For Each stSyoyo In SyoyoKojoItem
                                If stSyoyo.Name <> "" Then
                                    Dim Kojo As Integer
                                    Kojo = If(IsDBNull(RS.Fields("賞与控除" & stSyoyo.No.ToString).Value), 0, CInt(RS.Fields("賞与控除" & stSyoyo.No.ToString).Value))
                                    XlsReport.Cell("**賞与控除" & SNo.ToString, 0, stSyoyo.ReportLine - 1).Attr.Format = "#,##0"
                                    XlsReport.Cell("**賞与控除" & SNo.ToString, 0, stSyoyo.ReportLine - 1).Value = Kojo
                                    SyoyoSumKojo(stSyoyo.ReportLine) = SyoyoSumKojo(stSyoyo.ReportLine) + Kojo
                                End If
                            Next

                            i = CType(RS.Fields("賞与差引支給").Value, Integer)
                            XlsReport.Cell("**賞与差引支給" & SNo.ToString).Attr.Format = "#,##0"
                            XlsReport.Cell("**賞与差引支給" & SNo.ToString).Value = i
                            SyoyoSum(0) = SyoyoSum(0) + i

                            i = CType(RS.Fields("賞与振込支給").Value, Integer)
                            XlsReport.Cell("**賞与振込支給" & SNo.ToString).Attr.Format = "#,##0"
                            XlsReport.Cell("**賞与振込支給" & SNo.ToString).Value = i
                            SyoyoSum(1) = SyoyoSum(1) + i
                            i = CType(RS.Fields("賞与現金支給").Value, Integer)
                            XlsReport.Cell("**賞与現金支給" & SNo.ToString).Attr.Format = "#,##0"
                            XlsReport.Cell("**賞与現金支給" & SNo.ToString).Value = i
                            SyoyoSum(2) = SyoyoSum(2) + i

                        End If
                    End If

                End If

                RS.MoveNext()

            End While

            ' 最終レコードの出力
            If Not (bmk Is Nothing) AndAlso CurrentKintaiMode = enumPrintMode.Kyuyo Then

                ' After the loop, the last employee has had only the pay pass. Its pay totals are
                ' written here, and its second page is printed by a further loop from the Bookmark
                ' to the end.
                For Each stKyuyo In KyuyoSikyuItem
					If stKyuyo.Name <> "" Then
						XlsReport.Cell("**給与支給合計", 0, stKyuyo.No - 1).Attr.Format = "#,##0"
						XlsReport.Cell("**給与支給合計", 0, stKyuyo.No - 1).Value = KyuyoSum(stKyuyo.No)
					End If
				Next
				For Each stKyuyo In KyuyoKojoItem
					If stKyuyo.Name <> "" Then
						XlsReport.Cell("**給与控除合計", 0, stKyuyo.No - 1).Attr.Format = "#,##0"
						XlsReport.Cell("**給与控除合計", 0, stKyuyo.No - 1).Value = KojoSum(stKyuyo.No)
					End If
				Next
				XlsReport.Cell("**給与差引支給合計").Attr.Format = "#,##0"
				XlsReport.Cell("**給与差引支給合計").Value = getuji_1(0)
				XlsReport.Cell("**給与振込支給合計").Attr.Format = "#,##0"
				XlsReport.Cell("**給与振込支給合計").Value = getuji_1(1)
				XlsReport.Cell("**給与現金支給合計").Attr.Format = "#,##0"
				XlsReport.Cell("**給与現金支給合計").Value = getuji_1(2)

				XlsReport.Page.End()

				'*** 給与（月次）の合計クリア ***
				getuji_1(0) = 0
				getuji_1(1) = 0
				getuji_1(2) = 0

				' Rewinds to the last employee's first row for the attendance-and-bonus pass.
				RS.Bookmark = bmk
				CurrentKintaiMode = enumPrintMode.Syouyo
				TinginDaicho_NextPage(CurrentKintaiMode, PageCount)

				' 所属配属
                PageKintaiSyouyo(jigyousyo, RS)

                ' Cleared so that bonus totals print only if this final pass finds a bonus month.
                syoyoPage = False

                ' 最終レコードの賞与データ出力
                While Not RS.EOF

                    ' Same per-row attendance and bonus output as the Syouyo branch inside the
                    ' main loop, applied to the last employee's rows.
                    kyuyoMonth = CType(RS.Fields("給与月").Value, Integer)

                    If kyuyoMonth > 0 AndAlso kyuyoMonth <= KyuyoSikyuDate.Count Then
                        Dim day As Integer = CType(KyuyoSikyuDate(kyuyoMonth - 1), Integer)
                        If day > 0 Then      ' 支給日00を避ける
                            XlsReport.Cell("**勤怠月日" & kyuyoMonth.ToString).Value = CInt(day / 100).ToString.PadLeft(2) & "月" & (day Mod 100).ToString.PadLeft(2) & "日"
                        End If
                    End If

                    ' 勤怠項目
                    If Me.RadioButtonKyuyoKintai.Checked = True Then
                        ' 給与勤怠
                        For Each stKintai In KyuyoKintaiItem
                            If stKintai.Name <> "" Then
                                Dim val As Double
                                val = CType(RS.Fields("勤怠" & stKintai.No.ToString).Value, Double)     ' 2008/05/07
                                XlsReport.Cell("**勤怠" & kyuyoMonth.ToString, 0, stKintai.No - 1).Attr.Format = "#,##0.00"
                                XlsReport.Cell("**勤怠" & kyuyoMonth.ToString, 0, stKintai.No - 1).Value = val
                            End If
                        Next
                    Else
                        ' 連携勤怠・前月
                        Dim d As New DateTime(Year, kyuyoMonth, 1)
                        d = d.AddMonths(-1)
                        KINTAI_CMD.Parameters("@職員ID").Value = n
                        KINTAI_CMD.Parameters("@処理年月").Value = d.Year * 100 + d.Month

                        ' SQL実行
                        Dim irs As ADODB.Recordset = KINTAI_CMD.Execute

                        Try

                            If Not irs.EOF Then

                                ' 勤怠初期化
                                Dim kintai(DaichoKintaiList.Count) As Double
                                Dim Alldata As Boolean = True
                                Dim stKintai2 As ClassKintai.stKintai
                                For i = 0 To DaichoKintaiList.Count - 1
                                    stKintai2 = CType(DaichoKintaiList.Item(i), ClassKintai.stKintai)
                                    If stKintai2.KintaiNo > 0 Then
                                        If IsDBNull(irs.Fields("固定勤怠" & stKintai2.KintaiNo.ToString).Value) = False Then
                                            Dim value As Double = If(IsDBNull(irs.Fields("固定勤怠" & stKintai2.KintaiNo.ToString).Value), 0, CDbl(irs.Fields("固定勤怠" & stKintai2.KintaiNo.ToString).Value))
                                            If value <> 0 Then
                                                kintai(i) = value
                                                KintaiSum_1(i) = KintaiSum_1(i) + value
                                                Alldata = False
                                            End If
                                        End If
                                    End If
                                Next

                                If Alldata = False Then
                                    For i = 0 To DaichoKintaiList.Count - 1
                                        kintaiItem = CType(DaichoKintaiList.Item(i), ClassKintai.stKintai)
                                        If kintaiItem.KintaiNo > 0 Then
                                            XlsReport.Cell("**勤怠" & kyuyoMonth.ToString, 0, i).Attr.Format = ClassKintai.SetKetaFormat(kintaiItem.Keta).printFormat
                                            XlsReport.Cell("**勤怠" & kyuyoMonth.ToString, 0, i).Value = kintai(i)
                                        End If
                                    Next
                                End If

                            End If

                        Finally

                            irs.Close()

                        End Try

                    End If

                    ' 賞与項目
                    If Not IsDBNull(RS.Fields("賞与職員ID").Value) Then
                        Dim SNo As Integer = GetSyoyoNo(kyuyoMonth)              ' 支給月に対する賞与No(戻り値は賞与順番・通常１から)
                        If SNo > 0 Then

                            syoyoPage = True                         ' 賞与データありフラグON

                            If SNo <= SyoyoSikyuDate.Count Then

                                Dim day As Integer = CType(SyoyoSikyuDate(SNo - 1), Integer)
                                If day > 0 Then      ' 支給日00を避ける
                                    XlsReport.Cell("**賞与月日" & SNo.ToString).Value = CInt(day / 100).ToString.PadLeft(2) & "月" & (day Mod 100).ToString & "日"
                                End If
                            End If

                            ' 支給項目を出力
                            For Each stSyoyo In SyoyoSikyuItem
                                If stSyoyo.Name <> "" Then
                                    Dim Sikyu As Integer
                                    Sikyu = If(IsDBNull(RS.Fields("賞与支給" & stSyoyo.No.ToString).Value), 0, CInt(RS.Fields("賞与支給" & stSyoyo.No.ToString).Value))

                                    XlsReport.Cell("**賞与支給" & SNo.ToString, 0, stSyoyo.ReportLine - 1).Attr.Format = "#,##0"
                                    XlsReport.Cell("**賞与支給" & SNo.ToString, 0, stSyoyo.ReportLine - 1).Value = Sikyu
                                    SyoyoSumSikyu(stSyoyo.ReportLine) = SyoyoSumSikyu(stSyoyo.ReportLine) + Sikyu
                                End If
                            Next
                            ' 控除項目を出力
                            For Each stSyoyo In SyoyoKojoItem
                                If stSyoyo.Name <> "" Then
                                    Dim Kojo As Integer
                                    Kojo = If(IsDBNull(RS.Fields("賞与控除" & stSyoyo.No.ToString).Value), 0, CInt(RS.Fields("賞与控除" & stSyoyo.No.ToString).Value))
                                    XlsReport.Cell("**賞与控除" & SNo.ToString, 0, stSyoyo.ReportLine - 1).Attr.Format = "#,##0"
                                    XlsReport.Cell("**賞与控除" & SNo.ToString, 0, stSyoyo.ReportLine - 1).Value = Kojo
                                    SyoyoSumKojo(stSyoyo.ReportLine) = SyoyoSumKojo(stSyoyo.ReportLine) + Kojo
                                End If
                            Next

                            i = CType(RS.Fields("賞与差引支給").Value, Integer)
                            XlsReport.Cell("**賞与差引支給" & SNo.ToString).Attr.Format = "#,##0"
                            XlsReport.Cell("**賞与差引支給" & SNo.ToString).Value = i
                            SyoyoSum(0) = SyoyoSum(0) + i

                            i = CType(RS.Fields("賞与振込支給").Value, Integer)
                            XlsReport.Cell("**賞与振込支給" & SNo.ToString).Attr.Format = "#,##0"
                            XlsReport.Cell("**賞与振込支給" & SNo.ToString).Value = i
                            SyoyoSum(1) = SyoyoSum(1) + i
                            i = CType(RS.Fields("賞与現金支給").Value, Integer)
                            XlsReport.Cell("**賞与現金支給" & SNo.ToString).Attr.Format = "#,##0"
                            XlsReport.Cell("**賞与現金支給" & SNo.ToString).Value = i
                            SyoyoSum(2) = SyoyoSum(2) + i

                        End If
                    End If

                    RS.MoveNext()
                End While

                ' 勤怠項目
                If Me.RadioButtonKyuyoKintai.Checked = False Then

                    ' Linked-attendance totals for the last employee, written only when some value
                    ' is nonzero.
                    Dim DataOn As Boolean = True    ' 全て０の場合 True

                    For i = 0 To DaichoKintaiList.Count - 1
                        If KintaiSum_1(i) <> 0 Then
                            DataOn = False
                            Exit For
                        End If
                    Next

                    If DataOn = False Then
                        For i = 0 To DaichoKintaiList.Count - 1
                            kintaiItem = CType(DaichoKintaiList.Item(i), ClassKintai.stKintai)
                            If kintaiItem.KintaiNo > 0 Then
                                XlsReport.Cell("**勤怠合計", 0, i).Attr.Format = ClassKintai.SetKetaFormat(kintaiItem.Keta).printFormat
                                XlsReport.Cell("**勤怠合計", 0, i).Value = KintaiSum_1(i)
                            End If
                        Next
                    End If

                End If

                If syoyoPage = True Then

                    For Each stSyoyo In SyoyoSikyuItem
                        If stSyoyo.Name <> "" Then
                            XlsReport.Cell("**賞与支給合計", 0, stSyoyo.ReportLine - 1).Attr.Format = "#,##0"
                            XlsReport.Cell("**賞与支給合計", 0, stSyoyo.ReportLine - 1).Value = SyoyoSumSikyu(stSyoyo.ReportLine)
                        End If
                    Next
                    For Each stSyoyo In SyoyoKojoItem
                        If stSyoyo.Name <> "" Then
                            XlsReport.Cell("**賞与控除合計", 0, stSyoyo.ReportLine - 1).Attr.Format = "#,##0"
                            XlsReport.Cell("**賞与控除合計", 0, stSyoyo.ReportLine - 1).Value = SyoyoSumKojo(stSyoyo.ReportLine)
                        End If
                    Next
                    XlsReport.Cell("**賞与差引支給合計").Attr.Format = "#,##0"
                    XlsReport.Cell("**賞与差引支給合計").Value = SyoyoSum(0)
                    XlsReport.Cell("**賞与振込支給合計").Attr.Format = "#,##0"
                    XlsReport.Cell("**賞与振込支給合計").Value = SyoyoSum(1)
                    XlsReport.Cell("**賞与現金支給合計").Attr.Format = "#,##0"
                    XlsReport.Cell("**賞与現金支給合計").Value = SyoyoSum(2)

                End If
            End If
            ' ------------------------------------------
            '   勤怠出力
            ' ------------------------------------------
        Else

            ' 勤怠項目数セット
            Dim ColKintai_1(kintai.KoteiKintai.Count) As Double
            ' Attendance-only mode: one page per employee, with totals per fixed and variable item
            ' kept by list position.
            Dim ColKintai_2(kintai.HendouKintai.Count) As Double

            While Not KINTAI_RS.EOF

                ' *** Break ***
                If n <> CType(KINTAI_RS.Fields("職員ID").Value, Integer) Then

                    ' A new employee starts a page on the attendance sheet, writes the header, and
                    ' clears the column totals.
                    PageCount = PageCount + 1
                    If TinginDaicho_NextPage(enumPrintMode.Kintai, PageCount) <> 0 Then
                        MessageBox.Show(Me, ModuleXlsReport.XlsReport.ErrorMessage, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                    ' 所属配属
                    PageKintaiKoumoku(jigyousyo, KINTAI_RS)

                    System.Array.Clear(ColKintai_1, 0, ColKintai_1.Length)
                    System.Array.Clear(ColKintai_2, 0, ColKintai_2.Length)

                    cnt = cnt + 1
                    If Not (Me.frmMessage Is Nothing) Then
                        If Me.frmMessage.Cancel = True Then
                            Me.frmMessage.Close()
                            Me.frmMessage.Dispose()
                            Exit Sub
                        Else
                            Me.frmMessage.LabelCount.Text = cnt.ToString
                        End If
                    End If
                    Application.DoEvents()

				End If

				' Prints this month's values and adds them into the totals. n then records the
				' employee just printed.
				PrintKintaiKoumoku(KINTAI_RS, ColKintai_1, ColKintai_2)

				n = CType(KINTAI_RS.Fields("職員ID").Value, Integer)

				KINTAI_RS.MoveNext()
				' After moving on, the page closes with its totals when the rows end or the next
				' row belongs to another employee. OrElse skips reading the staff ID once the
				' recordset is at EOF.
				If KINTAI_RS.EOF = True OrElse n <> CType(KINTAI_RS.Fields("職員ID").Value, Integer) Then
					PrintKintaiKoumokuSum(ColKintai_1, ColKintai_2)
					XlsReport.Page.End()
				End If

			End While

		End If

		' Closes the progress window before the preview dialog opens.
		If Not (Me.frmMessage Is Nothing) Then
			Me.frmMessage.Close()
			Me.frmMessage.Dispose()
		End If

		' ------------------------------------------------------------------------------------------------
		'	画面表示 
		' ------------------------------------------------------------------------------------------------
		XlsReport.Page.End()
		' Ends the report. Page.TotalCount then gives the page count shown by the preview.
		XlsReport.Report.End()
		' -------------------------------------
		'   表示処理
		' -------------------------------------
		' 総ページ
		ModuleXlsReport._viewerControl.TotalPage = XlsReport.Page.TotalCount
		' 表示
		ModuleXlsReport._viewerControl.ViewerControl1.Document = XlsReport.Document
		' The preview is modal and is disposed once the user closes it.
		ModuleXlsReport._viewerControl.ShowDialog(Me)
		ModuleXlsReport._viewerControl.Dispose()

	End Sub

	''' <summary>
	''' Writes one employee's totals at each item's list position. Zero totals and undefined items
	''' stay blank. Fixed items use that item's digit format and variable items a plain #,##0.
	''' </summary>
	Private Sub PrintKintaiKoumokuSum(ByVal SumKintai_1 As Double(), ByVal SumKintai_2 As Double())
		Dim i As Integer
		Dim kintaiItem_1 As ClassKintai.stKintai = Nothing
		Dim kintaiItem_2 As ClassKintai.stKintai = Nothing

		For i = 0 To kintai.KoteiKintai.Count - 1
			kintaiItem_1 = CType(kintai.KoteiKintai.Item(i), ClassKintai.stKintai)

			If kintaiItem_1.KintaiNo > 0 Then

				If SumKintai_1(i) <> 0 Then
					' 固定勤怠
					Dim kFormat As ClassKintai.stKetaFormat = ClassKintai.SetKetaFormat(kintaiItem_1.Keta)
					XlsReport.Cell("**勤怠項目①合計", 0, i).Attr.Format = kFormat.printFormat
					XlsReport.Cell("**勤怠項目①合計", 0, i).Value = SumKintai_1(i)
				End If

			End If

		Next

		For i = 0 To kintai.HendouKintai.Count - 1
			kintaiItem_2 = CType(kintai.HendouKintai.Item(i), ClassKintai.stKintai)
			If kintaiItem_2.KintaiNo > 0 Then

				If SumKintai_2(i) <> 0 Then
					' 変動勤怠
					XlsReport.Cell("**勤怠項目②合計", 0, i).Attr.Format = "#,##0"
					XlsReport.Cell("**勤怠項目②合計", 0, i).Value = SumKintai_2(i)
				End If

			End If
		Next

	End Sub

	''' <summary>
	''' Writes one month row of the attendance-only ledger and adds every value, zero or not, into
	''' the caller's total arrays. Arrays are reference types, so the additions reach the caller
	''' through the ByVal parameter as well as the ByRef one.
	''' </summary>
	Private Sub PrintKintaiKoumoku(ByVal RS As ADODB.Recordset, ByRef SumKintai_1 As Double(), ByVal SumKintai_2 As Double())
		Dim i As Integer
		Dim k As Integer
		Dim DataOn As Boolean = False
		' The month is 処理年月 mod 100, so 202104 gives 4. The field is read with its T_KINTAI_1
		' prefix because both joined tables return a 処理年月 column.
		Dim requream As Integer = CType(RS.Fields("T_KINTAI_1.処理年月").Value, Integer) Mod 100
		Dim kintaiItem_1 As ClassKintai.stKintai = Nothing
		Dim kintaiItem_2 As ClassKintai.stKintai = Nothing

		' 固定勤怠
		For i = 0 To kintai.KoteiKintai.Count - 1
			kintaiItem_1 = CType(kintai.KoteiKintai.Item(i), ClassKintai.stKintai)
			If kintaiItem_1.KintaiNo > 0 Then
				Dim kFormat As ClassKintai.stKetaFormat = ClassKintai.SetKetaFormat(kintaiItem_1.Keta)
				' Non-numeric values, nulls included, count as 0. Only nonzero values print, and
				' the cell receives the raw field value.
				Dim value As Double = If(IsNumeric(RS.Fields("固定勤怠" & kintaiItem_1.KintaiNo.ToString).Value), CDbl(RS.Fields("固定勤怠" & kintaiItem_1.KintaiNo.ToString).Value), 0)
				If value <> 0 Then
					XlsReport.Cell("**勤怠項目①" & requream.ToString, 0, i).Attr.Format = kFormat.printFormat
					XlsReport.Cell("**勤怠項目①" & requream.ToString, 0, i).Value = RS.Fields("固定勤怠" & kintaiItem_1.KintaiNo.ToString).Value
					DataOn = True
				End If
				SumKintai_1(i) = SumKintai_1(i) + value
			End If
		Next

		' 変動勤怠など
		For k = 0 To kintai.HendouKintai.Count - 1
			kintaiItem_2 = CType(kintai.HendouKintai.Item(k), ClassKintai.stKintai)
			If kintaiItem_2.KintaiNo > 0 Then
				Dim value As Double = If(IsNumeric(RS.Fields("変動勤怠" & kintaiItem_2.KintaiNo.ToString).Value), CDbl(RS.Fields("変動勤怠" & kintaiItem_2.KintaiNo.ToString).Value), 0)
				If value <> 0 Then
					XlsReport.Cell("**勤怠項目②" & requream.ToString, 0, k).Attr.Format = "#,##0"
					XlsReport.Cell("**勤怠項目②" & requream.ToString, 0, k).Value = RS.Fields("変動勤怠" & kintaiItem_2.KintaiNo.ToString).Value
					DataOn = True
				End If
				SumKintai_2(k) = SumKintai_2(k) + value
			End If
		Next

		' The month's pay date prints only when the month has some nonzero value. requream has to
		' be 1 to 12 to index the twelve dates.
		If DataOn = True Then
			Dim day As Integer
			day = KyuyoSikyuDate(requream - 1)
			If day > 0 Then
				XlsReport.Cell("**支給月日" & requream.ToString).Value = CInt(day / 100).ToString.PadLeft(2) & "月" & (day Mod 100).ToString.PadLeft(2) & "日"
			End If
		End If

	End Sub

	' ---------------------------------------------------------------------------
	'   Function 指定月の賞与番号を抽出
	' ---------------------------------------------------------------------------
	Private Function GetSyoyoNo(ByVal month As Integer) As Integer
		' Finds the bonus round whose date falls in month, where CInt(date / 100) is the date's
		' month. With dates 710 and 1210, month 12 returns 2. Returns -1 when no date matches, and
		' the first match wins when two rounds share a month.
		Dim i As Integer
		GetSyoyoNo = -1     ' Defaultは賞与ない場合の-1をセット
		' 賞与一覧から月に対する賞与Noを抽出
		For i = 0 To SyoyoSikyuDate.Count - 1       ' i = 賞与順番（順次）                                  
			If CInt(CType(SyoyoSikyuDate.Item(i), Integer) / 100) = month Then      ' 無事発見した場合にNoを設定
				GetSyoyoNo = i + 1                  ' i + 1 = 賞与順番（通常１から）
				Exit For
			End If
		Next
	End Function

	' ---------------------------------------------------------------------------
	'   賃金台帳の印刷
	' ---------------------------------------------------------------------------
	Private Sub PrintOutTinginDaicho(ByVal KYUYO_DB As ADODB.Connection, ByVal Year As ModuleComboListBox.ComboItem, ByVal Syozoku As ModuleComboListBox.ComboItem, ByVal Haizoku As ModuleComboListBox.ComboItem, ByVal SyokuinName As String)
		' Loads the item lists, builds the data for the chosen ledger and prints it, showing a
		' progress window meanwhile that is closed on each exit path. GetKyuyoSikyuDay must
		' already have run for the same year.
		Dim RS As New ADODB.Recordset
		Dim CMD As New ADODB.Command
		Dim RS_KINTAI As New ADODB.Recordset

		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

		Try
			' If the year's items cannot be loaded, nothing prints and an error message is shown.
			If LoadKyuyoItem(KYUYO_DB, Year) = True Then

				' 経過表示フォームの表示
				Me.frmMessage = New FormMessagePrint
				Me.frmMessage.StartPosition = FormStartPosition.CenterScreen
				Me.frmMessage.LabelWaitMessage.Text = "印刷の準備中です．．．"
				Me.frmMessage.TopLevel = True
				Me.frmMessage.Show(Me)
				Application.DoEvents()

                ' ----------------------------------------------------------------------------------------------
                '   賃金台帳のときのみ
                ' ----------------------------------------------------------------------------------------------
                If Me.RadioButtonTinginDaicho.Checked = True Then
                    ' 賃金台帳のデータを取得
                    RS = CreateTinginDaicho(Year, Syozoku, Haizoku, Me.RadioButtonZaisyoku.Checked, SyokuinName)
                    ' The full ledger also gets the linked-attendance command. It is built
                    ' whichever attendance source is selected.
                    CMD = CreateTinginCoopKintai(Syozoku, Haizoku)
                ElseIf Me.RadioButtonKintaoOnly.Checked = True Then
                    ' 勤怠項目のデータをセットする
                    RS_KINTAI = CreateTinginDaichoKintai(Year, Syozoku, Haizoku, Me.RadioButtonZaisyoku.Checked, SyokuinName)
                Else
                    If Not (Me.frmMessage Is Nothing) Then
                        Me.frmMessage.Close()
                        Me.frmMessage.Dispose()
                    End If
                    MessageBox.Show(Me, "勤怠項目の出力方法を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Only the recordset for the chosen ledger can be open. Both stay closed when the
                ' year's payroll connection was closed, and that case is reported as no data.
                If RS_KINTAI.State <> 0 OrElse RS.State <> 0 Then
                    TinginDaicho_XLSPrint(Year.Data, RS, RS_KINTAI, CMD)
                    If Not (Me.frmMessage Is Nothing) Then
                        Me.frmMessage.Close()
                        Me.frmMessage.Dispose()
                    End If
                Else
                    If Not (Me.frmMessage Is Nothing) Then
                        Me.frmMessage.Close()
                        Me.frmMessage.Dispose()
                    End If
                    MessageBox.Show(Me, "印刷するデータはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

            Else
                MessageBox.Show(Me, "給与の項目が取得できませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

	' ---------------------------------------------------------------------------
	'   Function 指定年の給与項目を取得する
	' ---------------------------------------------------------------------------
	Private Function LoadKyuyoItem(ByVal KYUYO_DB As ADODB.Connection, ByVal Year As ModuleComboListBox.ComboItem) As Boolean
		' Clears and reloads the five item lists from the year's payroll file. It returns True
		' once the pay-slip items are read. The bonus table is read afterwards, and an error there
		' propagates to the caller.
		Dim RS As ADODB.Recordset
		Dim stKintai As FormOther_TinginDaichoPrint.stKintaiItem
		Dim stKyuyo As FormOther_TinginDaichoPrint.stKyuyoItem
		Dim stSyoyo As FormOther_TinginDaichoPrint.stSyoyoItem

		LoadKyuyoItem = False

		' ----------------------------------------------------------------------------------------------
		'	それぞれの項目配列をクリア
		' ----------------------------------------------------------------------------------------------
		KyuyoKintaiItem.Clear()
		KyuyoSikyuItem.Clear()
		KyuyoKojoItem.Clear()
		SyoyoSikyuItem.Clear()
		SyoyoKojoItem.Clear()

		' ----------------------------------------------------------------------------------------------
		'	勤怠項目
		' ----------------------------------------------------------------------------------------------

		' SQL文の作成・実行
        Dim strSql As New System.Text.StringBuilder
        strSql.AppendLine("SELECT")
        strSql.AppendLine("  *")
        strSql.AppendLine("FROM")
        strSql.AppendLine("  勤怠登録テーブル")
        strSql.AppendLine("ORDER BY")
        strSql.AppendLine("  勤怠項目番号")

        RS = New ADODB.Recordset
		RS.Open(strSql.ToString, KYUYO_DB, 0, 1)

		Try
			Do Until RS.EOF
				' 勤怠項目番号、勤怠項目名
				stKintai.No = If(IsDBNull(RS.Fields("勤怠項目番号").Value), 0, CInt(RS.Fields("勤怠項目番号").Value))
				stKintai.Name = RS.Fields("勤怠項目名").Value.ToString
				' Only attendance items with a positive number and a name are kept.
				If stKintai.No > 0 AndAlso stKintai.Name <> "" Then
					KyuyoKintaiItem.Add(stKintai)
				End If
				' 次のレコードを処理
				RS.MoveNext()
			Loop
		Finally
			RS.Close()
		End Try

		' --------------------------------
		'   給与明細項目
		' --------------------------------

		' SQL文の作成・実行
        strSql = New System.Text.StringBuilder
        strSql.AppendLine("SELECT")
        strSql.AppendLine("  *")
        strSql.AppendLine("FROM")
        strSql.AppendLine("  給与明細テーブル")
        strSql.AppendLine("ORDER BY")
        strSql.AppendLine("  明細項目")

        RS = New ADODB.Recordset
		RS.Open(strSql.ToString, KYUYO_DB, 0, 1)

		Try
			Do Until RS.EOF
				' 明細項目、印刷明細項目名
				stKyuyo.No = If(IsDBNull(RS.Fields("明細項目").Value), 0, CInt(RS.Fields("明細項目").Value))
				stKyuyo.Name = RS.Fields("印刷明細項目名").Value.ToString
				' With MeisaiCount 30, item 12 stays pay item 12 and item 35 becomes deduction
				' item 5. A null number becomes 0 and lands in the pay list. Blank-named items are
				' kept here and skipped wherever Name is tested.
				If stKyuyo.No <= MeisaiCount Then
					KyuyoSikyuItem.Add(stKyuyo)
				Else
					stKyuyo.No = stKyuyo.No - MeisaiCount
					KyuyoKojoItem.Add(stKyuyo)
				End If
				' 次のレコードを処理
				RS.MoveNext()
			Loop
			LoadKyuyoItem = True
		Finally
			RS.Close()
		End Try

		' --------------------------------
		'   賞与明細項目
		' --------------------------------

		' SQL文の作成・実行
        strSql = New System.Text.StringBuilder
        strSql.AppendLine("SELECT")
        strSql.AppendLine("  *")
        strSql.AppendLine("FROM")
        strSql.AppendLine("  賞与明細テーブル")
        strSql.AppendLine("ORDER BY")
        strSql.AppendLine("  明細項目")

        RS = New ADODB.Recordset
		RS.Open(strSql.ToString, KYUYO_DB, 0, 1)

		Try
			Do Until RS.EOF
				' 明細項目、印刷明細項目名
				stSyoyo.No = If(IsDBNull(RS.Fields("明細項目").Value), 0, CInt(RS.Fields("明細項目").Value))
				stSyoyo.Name = RS.Fields("印刷明細項目名").Value.ToString
				stSyoyo.ReportLine = stSyoyo.No
				' Bonus items split at 20: item 23 becomes deduction item 3 with ReportLine 3,
				' before TinginDaicho_SyoyoItem compacts the rows.
				If stSyoyo.No <= 20 Then
					SyoyoSikyuItem.Add(stSyoyo)
				Else
					stSyoyo.No = stSyoyo.No - 20
					stSyoyo.ReportLine = stSyoyo.ReportLine - 20
					SyoyoKojoItem.Add(stSyoyo)
				End If
				' 次のレコードを処理
				RS.MoveNext()
			Loop
			LoadKyuyoItem = True
		Finally
			RS.Close()
		End Try

	End Function

	' ---------------------------------------------------------------------------
	'   Sub 支払い日選択ダイヤログを開く
	' ---------------------------------------------------------------------------
	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		' Opens the pay-date dialog modally for the selected year, passed through its SyoriYear,
		' and disposes it after it closes.
		Dim frm As New FormOther_TinginDaichoShiharaiBi
		frm.SyoriYear = DirectCast(Me.ComboBoxYear.Items(Me.ComboBoxYear.SelectedIndex), ModuleComboListBox.ComboItem).Data
		frm.ShowDialog(Me)
		frm.Dispose()
	End Sub

	' ---------------------------------------------------------------------------
	'   Sub Form.Shown イベント
	' ---------------------------------------------------------------------------
	Private Sub FormOther_TinginDaichoPrint_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
		' Selects the newest year again once the form is visible.
		If Me.ComboBoxYear.Items.Count > 0 Then
			Me.ComboBoxYear.SelectedIndex = 0
		End If
	End Sub

	' ---------------------------------------------------------------------------
	'   Sub 年度が選択された
	' ---------------------------------------------------------------------------
	Private Sub ComboBoxYear_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxYear.SelectedIndexChanged
		' Each year change refills department and section from that year's basic file and resets
		' both to all.
		Dim combo As System.Windows.Forms.ComboBox = CType(sender, System.Windows.Forms.ComboBox)
		If combo.SelectedIndex >= 0 Then
			Dim year As Integer = CType(combo.Items(combo.SelectedIndex), ModuleComboListBox.ComboItem).Data
			Me.SetComboSyozoku(year)
			Me.SetComboHaizoku(year)
		End If
	End Sub

	''' <summary>
	''' Disables the attendance-source group for the attendance-only ledger, which does not use the
	''' source.
	''' </summary>
	Private Sub RadioButtonKintaiOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonKintaoOnly.CheckedChanged
		Dim obj As System.Windows.Forms.RadioButton = CType(sender, RadioButton)
		If obj.Checked = True Then
			Me.GroupBoxKintai.Enabled = False
		End If
	End Sub

	''' <summary>
	''' Enables the group again for the full ledger, where ButtonOk_Click requires an attendance
	''' source to be chosen.
	''' </summary>
	Private Sub RadioButtonTinginDaicho_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonTinginDaicho.CheckedChanged
		Dim obj As System.Windows.Forms.RadioButton = CType(sender, RadioButton)
		If obj.Checked = True Then
			Me.GroupBoxKintai.Enabled = True
		End If
	End Sub
End Class
