' Lists employees from R_社会保険_喪失 in a grid, filtered by the department (所属) and assignment (配属)
' combo boxes, and lets the user tick which ones to print. The printed form is built on an Excel
' template and shown in a preview window. Load fills both combos first because the grid query
' reads their selected items. Every tick change is written straight back to 印刷フラグ in the table.
' Printing then queries the table on that flag instead of reading the grid, so the grid and the
' table have to stay in step. The report places five employees on each page and writes the
' template's choice texts into the unused slots of a partial last page.
Option Explicit On

Imports ADODB
Imports System.Text
Imports AldaZo.ModuleXlsReport
Imports AldaZo.ModuleDateTime
Imports System.Reflection

Public Class FormHoken_SikakuSousitu
    ''' <summary>入社開始日</summary>
    Public Property StartDate() As Integer
    ''' <summary>入社終了日</summary>
    Public Property EndDate() As Integer

    ''' <summary>
    ''' Selects how CreateSQLSousitu filters rows: GridMode returns every row that matches the combo
    ''' selections, and PrintMode also drops rows whose stored print flag is 0.
    ''' </summary>
    Private Enum enumListMode
        GridMode
        PrintMode
    End Enum

    ''' <summary>資格喪失届専用Grid列</summary>
    Private Enum enumGrid
        ''' <summary>
        ''' Each member's value is a zero-based grid column index: Print is 0, SyokuinID is 1, and
        ''' so on. The values are used directly in Cells(...) and compared with e.ColumnIndex, so
        ''' the member order must match gridSousitu's column order.
        ''' </summary>
        Print
        SyokuinID
        SyokuinName
        SeiriNo
        KisoNenkinNo
        SeinenGappi
        Seibetu
        ''' <summary>
        ''' Filled from 資格喪失年月日 in SetGridSousitu.
        ''' </summary>
        SyutokuNenGappi
        KenpoGetugaku
        KenpoTani
        NenkinGetugaku
        NenkinTani
    End Enum

    ''' <summary>
    ''' Decides what the next bulk-select click does. Its starting value True means the first click
    ''' clears every tick; after that each click flips between clearing and ticking.
    ''' </summary>
    Private PrintAll As Boolean = True

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub


    ' 2015/3/3 大阪パート対応
    Private Function CreateSQLSousitu(ByVal Bumon As ModuleComboListBox.ComboItem, _
                                      ByVal Haizoku As ModuleComboListBox.ComboItem, _
                                      ByVal ListMode As enumListMode _
                                      ) As ADODB.Recordset

        ' Collects WHERE conditions as plain SQL fragments; CreateSQLSousitu joins them once all
        ' filters are known.
        Dim HikisuList As New ArrayList

        ' 所属指定(すべての所属ならば選択されない)
        If Bumon.Data >= 0 Then
            ' The 'すべて' entry at index 0 of each combo carries Data -1, so only a real selection
            ' adds a filter. Rows are matched on the name text, with single quotes doubled so the
            ' SQL literal stays valid.
            HikisuList.Add("R_社会保険_喪失.所属名 = '" & Replace(Bumon.Text, "'", "''") & "'")
        End If
        ' 配属指定(すべての配属ならば選択されない)
        If Haizoku.Data >= 0 Then
            ' Same rule for the assignment combo, whose 'すべての配属' entry also has Data -1.
            HikisuList.Add("R_社会保険_喪失.配属名 = '" & Replace(Haizoku.Text, "'", "''") & "'")
        End If

        If ListMode = enumListMode.PrintMode Then
            ' Printing selects rows by the flag stored in the table, which CellValueChanged saves
            ' from the grid check boxes.
            HikisuList.Add("R_社会保険_喪失.印刷フラグ <> 0")
        End If

        Dim SQL As New StringBuilder()
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  R_社会保険_喪失.職員ID,")
        SQL.AppendLine("  R_社会保険_喪失.印刷フラグ,")
        SQL.AppendLine("  R_社会保険_喪失.職員氏名,")
        SQL.AppendLine("  R_社会保険_喪失.ﾌﾘｶﾞﾅ,")
        SQL.AppendLine("  R_社会保険_喪失.性別,")
        SQL.AppendLine("  R_社会保険_喪失.生年月日,")
        SQL.AppendLine("  R_社会保険_喪失.郵便番号,")
        SQL.AppendLine("  R_社会保険_喪失.住所1,")
        SQL.AppendLine("  R_社会保険_喪失.住所2,")
        SQL.AppendLine("  M_職員.被保険者整理番号,")
        SQL.AppendLine("  M_職員.基礎年金番号,")
        SQL.AppendLine("  M_職員.資格喪失年月日,")
        ' Each standard monthly amount comes from a correlated subquery on R_社会保険_確定 keyed by
        ' 職員ID. An employee with no row there, or with no M_職員 match, gets Null, and
        ' SetGridSousitu's IsNumeric checks then leave the cell empty.
        SQL.AppendLine("  (")
        SQL.AppendLine("    SELECT")
        SQL.AppendLine("      決定報酬月額（健保）")
        SQL.AppendLine("    FROM")
        SQL.AppendLine("      R_社会保険_確定")
        SQL.AppendLine("    WHERE")
        SQL.AppendLine("      職員ID = M_職員.職員ID")
        SQL.AppendLine("  ) AS 標準報酬月額（健保）,")
        SQL.AppendLine("  (")
        SQL.AppendLine("    SELECT")
        SQL.AppendLine("      決定報酬月額（厚年）")
        SQL.AppendLine("    FROM")
        SQL.AppendLine("      R_社会保険_確定")
        SQL.AppendLine("    WHERE")
        SQL.AppendLine("      職員ID = M_職員.職員ID")
        SQL.AppendLine("  ) AS 標準報酬月額（厚年）")
        SQL.AppendLine("FROM")
        ' Left joins keep every 喪失 row even when the employee, department or assignment master has
        ' no match. The two master joins only supply 所属ID and 配属ID for ORDER BY, so rows sort by
        ' master ID and then by kana name.
        SQL.AppendLine("  (((R_社会保険_喪失")
        SQL.AppendLine("  LEFT JOIN M_職員 ON R_社会保険_喪失.職員ID = M_職員.職員ID)")
        SQL.AppendLine("  LEFT JOIN LINK_所属マスター ON R_社会保険_喪失.所属名 = LINK_所属マスター.所属名)")
        SQL.AppendLine("  LEFT JOIN LINK_配属マスター ON R_社会保険_喪失.配属名 = LINK_配属マスター.配属名)")

        '追加条件があるならば
        If HikisuList.Count > 0 Then
            ' The first condition opens the WHERE clause and each later one is prefixed with AND.
            ' Example: a chosen department in PrintMode gives "WHERE …所属名 = 'X'" followed by "AND
            ' …印刷フラグ <> 0".
            For i As Integer = 0 To HikisuList.Count - 1
                If i = 0 Then
                    SQL.AppendLine("WHERE")
                    SQL.AppendLine(HikisuList.Item(i))
                Else
                    SQL.AppendLine("AND " & HikisuList.Item(i))
                End If
            Next
        End If
        SQL.AppendLine("ORDER BY")
        SQL.AppendLine("  LINK_所属マスター.所属ID,")
        SQL.AppendLine("  LINK_配属マスター.配属ID,")
        SQL.AppendLine("  R_社会保険_喪失.ﾌﾘｶﾞﾅ")

        Dim RecordSet As New ADODB.Recordset
        ' The recordset is returned open on its first row; callers check EOF before reading and
        ' step through it with MoveNext.
        RecordSet.Open(SQL.ToString, ClassDatabase.DB)
        Return RecordSet
    End Function

    Private Sub SetGridSousitu(ByVal Syozoku As ModuleComboListBox.ComboItem, _
                               ByVal Haizoku As ModuleComboListBox.ComboItem)

        ' Redraw is switched off (0) before the rows are rebuilt, and the Finally switches it back
        ' on (1) even if the query throws.
        SetRedraw(gridSousitu.Handle, 0)
        Try

            gridSousitu.Rows.Clear()
            ' GridMode ignores 印刷フラグ, so both ticked and unticked employees appear.
            Dim RecordSet As ADODB.Recordset = CreateSQLSousitu(Syozoku, Haizoku, enumListMode.GridMode)
            If RecordSet.EOF = False Then
                While RecordSet.EOF = False
                    Dim Row As New DataGridViewRow
                    Row.CreateCells(gridSousitu)

                    ' The check box takes its state from the stored 印刷フラグ, so ticks persist in the
                    ' table between openings of the form.
                    Row.Cells(enumGrid.Print).Value = CBool(RecordSet.Fields("印刷フラグ").Value)
                    Row.Cells(enumGrid.SyokuinID).Value = CInt(RecordSet.Fields("職員ID").Value)
                    Row.Cells(enumGrid.SyokuinName).Value = RecordSet.Fields("職員氏名").Value.ToString

                    ' A Null or non-date birth date leaves the cell empty. A valid one is stored
                    ' as a Date, and CellFormatting turns it into the era display.
                    If IsDate(RecordSet.Fields("生年月日").Value) Then
                        Row.Cells(enumGrid.SeinenGappi).Value = CDate(RecordSet.Fields("生年月日").Value)
                    End If
                    ' 性別 is kept as its raw integer; CellFormatting shows 0 as 男 and any other
                    ' number as 女.
                    Row.Cells(enumGrid.Seibetu).Value = CInt(RecordSet.Fields("性別").Value)
                    Row.Cells(enumGrid.SeiriNo).Value = RecordSet.Fields("被保険者整理番号").Value.ToString
                    Row.Cells(enumGrid.KisoNenkinNo).Value = RecordSet.Fields("基礎年金番号").Value.ToString
                    ' The loss date stays an integer, the same packed form that PrintSikakuSousitu
                    ' passes straight to SeirekiToWarekiStructure.
                    If IsNumeric(RecordSet.Fields("資格喪失年月日").Value) Then
                        Row.Cells(enumGrid.SyutokuNenGappi).Value = CInt(RecordSet.Fields("資格喪失年月日").Value)
                    End If

                    ' Amounts missing from R_社会保険_確定 come back Null and are skipped, which leaves
                    ' the cell blank.
                    If IsNumeric(RecordSet.Fields("標準報酬月額（健保）").Value) Then
                        Row.Cells(enumGrid.KenpoGetugaku).Value = CInt(RecordSet.Fields("標準報酬月額（健保）").Value)
                    End If
                    If IsNumeric(RecordSet.Fields("標準報酬月額（厚年）").Value) Then
                        Row.Cells(enumGrid.NenkinGetugaku).Value = CInt(RecordSet.Fields("標準報酬月額（厚年）").Value)
                    End If

                    gridSousitu.Rows.Add(Row)
                    RecordSet.MoveNext()
                End While
            End If
        Finally
            ' Refresh after redraw is restored, so the rebuilt rows are painted in one pass.
            SetRedraw(gridSousitu.Handle, 1)
            gridSousitu.Refresh()
        End Try
    End Sub

    Private Sub FormHoken_SikakuSousitu_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' 社会保険メニューを復活させます。
        Dim Form As Form = ClassShare.FindForm(FormMainMenu)
        ' The menu is signalled only if the main menu form is still open; both message parameters
        ' are 0.
        If Form IsNot Nothing Then
            SendMessage(Form.Handle, WM_USER_SYAHO_MENU, 0, 0)
        End If
    End Sub

    Private Sub FormHoken_SikakuSousitu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The Finally at the end of Load restores the default cursor even if filling the combos or
        ' the grid throws.
        Me.Cursor = Cursors.WaitCursor

        ' これ以上小さくしない
        MinimumSize = Size

        ' MDI+メニュー対応 #2009/03/10
        Size = ClassShare.MDIChientSize(Me)

        ' 対象期間 #2009/03/07
        LabelSanteiCount.Text = ""

        ' 高速化（ちらつく為） 2008/09/18
        Dim grid As Type = GetType(System.Windows.Forms.DataGridView)
        ' DoubleBuffered is a non-public instance member of DataGridView, so it is reached through
        ' reflection and set on this grid only.
        Dim dbProp As PropertyInfo = grid.GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic)
        dbProp.SetValue(gridSousitu, True, Nothing)

        Try
            ' 事前イベント登録を解除する #2009/03/10
            RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            ' The combos are filled while these handlers are detached, so SelectedIndex = 0 inside
            ' the fill methods does not run them. They are reattached right after.
            RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged

            SetComboSyozoku()
            SetComboHaizoku()

            ' イベント登録
            AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged

            ' Both fill methods leave SelectedIndex at 0, the 'all' entry with Data -1, so the
            ' first grid load is unfiltered. The combos must be filled before this line, or
            ' SelectedIndex would be -1.
            Dim Syozoku As ModuleComboListBox.ComboItem = ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex)
            Dim Haizoku As ModuleComboListBox.ComboItem = ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex)

            ' Builds the initial grid once both combos hold a selection.
            SetGridSousitu(Syozoku, Haizoku)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub SetComboSyozoku()
        ' Same redraw bracket as SetGridSousitu; the outer Finally restores drawing even if the
        ' query fails.
        SetRedraw(ComboBoxSyozoku.Handle, 0)
        Try
            ComboBoxSyozoku.Items.Clear()
            ' 'すべての所属' with Data -1 is always at index 0, ahead of the database rows.
            ComboBoxSyozoku.Items.Add(New ModuleComboListBox.ComboItem("すべての所属", -1))

            Dim RecordSet As ADODB.Recordset
            Dim SQL As New StringBuilder(128)
            SQL.AppendLine("SELECT")
            SQL.AppendLine("  *")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  LINK_所属マスター")
            SQL.AppendLine("ORDER BY")
            SQL.AppendLine("  所属ID")

            RecordSet = New ADODB.Recordset
            RecordSet.Open(SQL.ToString, ClassDatabase.DB)
            Try
                While RecordSet.EOF = False
                    ' Each item shows the master's 所属名 and keeps 所属ID as Data. The name, not the
                    ' ID, is what CreateSQLSousitu filters on.
                    ComboBoxSyozoku.Items.Add(New ModuleComboListBox.ComboItem(RecordSet.Fields("所属名").Value.ToString, RecordSet.Fields("所属ID").Value))
                    RecordSet.MoveNext()
                End While
            Finally
                ' The inner Finally closes the recordset even when adding an item throws.
                RecordSet.Close()
            End Try

        Finally
            SetRedraw(ComboBoxSyozoku.Handle, 1)
            ComboBoxSyozoku.Refresh()
        End Try

        ' The count is at least 1 because of the 'all' entry. The drop-down height follows the
        ' count up to 100: three departments give 4 entries and show all 4, while 150 entries show
        ' 100 and scroll.
        If ComboBoxSyozoku.Items.Count > 0 Then
            ComboBoxSyozoku.MaxDropDownItems = Math.Min(ComboBoxSyozoku.Items.Count, 100)
            ComboBoxSyozoku.SelectedIndex = 0
        End If
    End Sub

    Private Sub SetComboHaizoku()
        ' This method sets its own wait cursor and resets it to Default in its Finally.
        Me.Cursor = Cursors.WaitCursor

        SetRedraw(ComboBoxHaizoku.Handle, 0)
        Try

            ComboBoxHaizoku.Items.Clear()
            ' Same 'all' entry with Data -1 at index 0, as in SetComboSyozoku.
            ComboBoxHaizoku.Items.Add(New ModuleComboListBox.ComboItem("すべての配属", -1))

            Dim RecordSet As ADODB.Recordset
            Dim SQL As New StringBuilder(128)
            SQL.AppendLine("SELECT")
            SQL.AppendLine("  *")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  LINK_配属マスター")
            SQL.AppendLine("ORDER BY")
            SQL.AppendLine("  配属ID")

            RecordSet = New ADODB.Recordset
            RecordSet.Open(SQL.ToString, ClassDatabase.DB)
            Try
                While RecordSet.EOF = False
                    ' Display text is 配属名 and Data is 配属ID; CreateSQLSousitu filters on the name.
                    ComboBoxHaizoku.Items.Add(New ModuleComboListBox.ComboItem(RecordSet.Fields("配属名").Value.ToString, RecordSet.Fields("配属ID").Value))
                    RecordSet.MoveNext()
                End While
            Finally
                RecordSet.Close()
            End Try

            ' Here SelectedIndex is set inside the redraw bracket, while SetComboSyozoku sets it
            ' after redraw is restored.
            If ComboBoxHaizoku.Items.Count > 0 Then
                ComboBoxHaizoku.SelectedIndex = 0
                ComboBoxHaizoku.MaxDropDownItems = Math.Min(ComboBoxHaizoku.Items.Count, 100)
            End If
        Finally
            SetRedraw(ComboBoxHaizoku.Handle, 1)
            ComboBoxHaizoku.Refresh()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub ComboBoxSyozoku_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSyozoku.SelectedIndexChanged

    End Sub

    Private Sub ComboBoxHaizoku_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxHaizoku.SelectedIndexChanged

    End Sub

    Private Sub ButtonAllSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAllSelect.Click

        ' Always True, so the Xor below simply flips PrintAll.
        Dim boolCOteigeppou As Boolean = True
        Dim FlugTrue As Integer '現在の状態を表すフラグ
        '現在の状態を調べる
        'PrintAllはtrueが初期値だから全部押されていない状態でPrintAllはtrueになっている
        'PrintAllはFolse現在の状態はfalse
        'PrintAllはTrue　現在の状態はtrue
        Me.Cursor = Cursors.WaitCursor

        Try
            ' Trace: PrintAll starts True, so the first click writes 0 to every row and PrintAll
            ' becomes False. The second click writes 1 and PrintAll becomes True again.
            If PrintAll = False Then
                FlugTrue = 1
            Else
                FlugTrue = 0
            End If

            ' Each cell write raises CellValueChanged, which issues one UPDATE per employee, so
            ' the table follows the bulk change.
            For Each Row As DataGridViewRow In gridSousitu.Rows
                Row.Cells(enumGrid.Print).Value = FlugTrue
            Next

            ' The toggle happens after the rows are written, so the button then shows the action
            ' the next click will take.
            PrintAll = PrintAll Xor boolCOteigeppou

            ' True means the next click clears, so the label reads 全解除 (Plum); otherwise it reads
            ' 全選択 (Aquamarine).
            If PrintAll Then
                ButtonAllSelect.Text = "印　刷" & vbNewLine & "全解除(&S)"
                ButtonAllSelect.BackColor = Color.Plum
            Else
                ButtonAllSelect.Text = "印　刷" & vbNewLine & "全選択(&S)"
                ButtonAllSelect.BackColor = Color.Aquamarine
            End If
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' 印刷する職員がいるかどうか調べる
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckPrintSyokuin() As Boolean
        ' Reads the grid, not the table. It returns True at the first ticked row and False for an
        ' empty grid.
        For Each row As DataGridViewRow In gridSousitu.Rows
            If CBool(row.Cells(enumGrid.Print).Value) = True Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Opens a new page on the template's 被保険者資格喪失届 sheet and fills the employer header from
    ''' JigyousyoData, which ButtonPrint_Click loads before printing. It returns the report's
    ''' current error number.
    ''' </summary>
    Private Function PrintSikakuSousitu_NextPage(ByVal PageCount As Integer) As AdvanceSoftware.VBReport7.ErrorNo

        ' 親か子かを表す
        Dim Oyako() As String = {"親", "子"}
        ' Oyako and Values are passed to XlsReportHyhenCell together with the '**郵便番号_' and
        ' '**電話番号_' cell-name prefixes.
        Dim Values() As String = {"1", "2", "3"}

        ' ###########################################################
        ' 初めにページ作成開始(改ページ)
        ' ###########################################################
        XlsReport.Page.Start("被保険者資格喪失届", "1")

        ' 郵便番号
        XlsReportHyhenCell(XlsReport, "**郵便番号_", Oyako, JigyousyoData.PostNo)
        ' 住所
        XlsReport.Cell("**住所").Value = JigyousyoData.Address
        ' 事業所名称
        XlsReport.Cell("**事業所名称").Value = JigyousyoData.Name
        ' 事業主氏名
        XlsReport.Cell("**事業主氏名").Value = JigyousyoData.JigyouNushiName
        ' 電話番号
        XlsReportHyhenCell(XlsReport, "**電話番号_", Values, JigyousyoData.TelNo)
        ' 事業所整理記号
        XlsReport.Cell("**事業所整理記号").Value = JigyousyoData.SeiriKigou_1
        ' 事業所番号
        XlsReport.Cell("**事業所番号").Value = JigyousyoData.JigyousyoNo

        ' The caller does not check this value.
        Return XlsReport.ErrorNo
    End Function

    ''' <summary>
    ''' Writes a PrintMode recordset onto the template, five employees per page, and shows the
    ''' result in a modal preview. The order matters: Report.Start and Report.File, then pages
    ''' (Page.Start in NextPage, Page.End here), then Report.End, and only then TotalPage and
    ''' Document are read.
    ''' </summary>
    Private Sub PrintSikakuSousitu(ByVal RS As ADODB.Recordset)
        Dim Value As Double  '一時保持
        Dim Value2 As Double '一時保持
        Dim Sorce_Value As Double = 0

        ' --- 和暦 ---
        Const Wareki As String = "明. 1" & vbNewLine & vbNewLine & _
                                 "大. 3" & vbNewLine & vbNewLine & _
                                 "昭. 5" & vbNewLine & vbNewLine & _
                                 "平. 7"
        ' Value2 = 1 and Value = 8 are the first and third AddShape arguments for the era marker;
        ' only the second and fourth change from era to era.
        Value2 = 1
        Value = Value2 + 7

        ' --- 種別 ---
        Const Syubetu As String = "１ ５" & vbNewLine & _
                                  "・ ・" & vbNewLine & _
                                  "２ ６" & vbNewLine & _
                                  "・ ・" & vbNewLine & _
                                  "３ ７"
        ' Syubetu_Y1 = 0.5 and Syubetu_Y2 = 5.5 play the same fixed role for the gender marker.
        Dim Syubetu_Y1 As Double = 0.5
        Dim Syubetu_Y2 As Double = Syubetu_Y1 + 5

        ' The loss-reason and return texts are written as plain text into each slot; no marker is
        ' drawn on them.
        Const Risiyou As String = "そ　の　他　４" & vbNewLine & _
                               "死　　　亡　５" & vbNewLine & _
                               "７０歳到達　６" & vbNewLine & _
                               "７５歳到達　７" & vbNewLine & _
                               "障害認定　　９"

        Const Kaisyuu As String = "添　付   １" & vbNewLine & _
                                  "・" & vbNewLine & _
                                  "返不能   ２" & vbNewLine & _
                                  "・" & vbNewLine & _
                                  "滅　失   ３"

        ' ###########################################################
        ' Xls初期化処理
        ' ###########################################################
        XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport()

        ' ###########################################################
        ' 標準.Xlsテンプレートを設定
        ' ###########################################################
        XlsReport.FileName = My.Application.Info.DirectoryPath + "\\P_XLT\社会保険.XLT"

        ' ###########################################################
        ' Preview作成開始
        ' ###########################################################
        _viewerControl = New PPLib.frmPreview()
        ' The preview form is created before the report so its title and page count can be set
        ' once the report ends.
        _viewerControl.WindowState = FormWindowState.Maximized
        _viewerControl.ViewerControl1.Clear()

        ' ###########################################################
        ' Preview タイトル
        ' ###########################################################
        _viewerControl.DocumentTitle = "資格喪失届"

        ' ###########################################################
        ' 帳票開始
        ' ###########################################################
        XlsReport.Report.Start()

        ' ###########################################################
        ' EXCELファイル作成開始
        ' ###########################################################
        XlsReport.Report.File()

        ' Pos is the slot, 1 to 5, on the current page and matches the numeric suffix of the
        ' template cell names. t counts pages and is passed to NextPage.
        Dim Pos As Integer, t As Integer, H As Integer
        Pos = 1
        t = 1

        While RS.EOF = False
            ' A page is opened only when slot 1 is about to be filled, so no empty page follows
            ' the last row.
            If Pos = 1 Then
                PrintSikakuSousitu_NextPage(t)
            End If

            ' 被保険者整理番号
            XlsReport.Cell("**被保険者整理番号_" & Pos.ToString).Value = RS.Fields("被保険者整理番号").Value.ToString
            ' 氏名
            XlsReport.Cell("**被保険者氏名_" & Pos.ToString).Value = RS.Fields("職員氏名").Value.ToString
            ' フリガナ
            XlsReport.Cell("**フリガナ_" & Pos.ToString).Value = RS.Fields("ﾌﾘｶﾞﾅ").Value.ToString

            ' 生年月日
            XlsReport.Cell("**和暦_" & Pos.ToString).Value = Wareki

            ' --- 生年月日 ---
            If IsDate(RS.Fields("生年月日").Value) Then
                ' 和暦変換
                Dim Date1 As Date = CDate(RS.Fields("生年月日").Value)
                ' The date is packed as yyyymmdd, so 1985-04-12 becomes 19850412, the integer form
                ' SeirekiToWarekiStructure takes.
                Dim wrk As stReturnWareki = ModuleDateTime.SeirekiToWarekiStructure(Date1.Year * 10000 + _
                                                                                    Date1.Month * 100 + _
                                                                                    Date1.Day)
                ' wrk.Code picks the marker offset over the era lines of the Wareki text, whose
                ' labels are 1, 3, 5 and 7: 1 gives 0.3, 3 gives 5.5, 5 gives 10.6 and 7 gives 16.
                ' Any other code keeps 0. Each marker spans from its offset to offset + 5.
                Sorce_Value = 0
                Select Case wrk.Code
                    Case 1 '明
                        Sorce_Value = 0.3
                    Case 3 '大
                        Sorce_Value = 5.5
                    Case 5 '昭
                        Sorce_Value = 10.6
                    Case 7 '平
                        Sorce_Value = 16
                End Select

                XlsReport.Cell("**和暦_" & Pos.ToString).Drawing.ShapeNoFill = True
                XlsReport.Cell("**和暦_" & Pos.ToString).Drawing.AddShape(AdvanceSoftware.VBReport7.xlsShapeType.DoubleQuestion, _
                                                                          Value2, _
                                                                          Sorce_Value, _
                                                                          Value, _
                                                                          Sorce_Value + 5)

                ' yymmdd is zero-padded to six characters for the split date cells, so 10412
                ' becomes "010412".
                Dim BD_Str As String = wrk.yymmdd.ToString.PadLeft(6, "0")
                XlsReportDivCell(XlsReport, "**生年月日_" & Pos.ToString, BD_Str)
            End If

            ' --- 種別 ---
            XlsReport.Cell("**種別_" & Pos.ToString).Value = Syubetu
            Sorce_Value = 0
            ' Gender 0 puts the marker at 1.2 and any other value at 8.2, the same 0/other split
            ' CellFormatting uses for 男/女.
            If CInt(RS.Fields("性別").Value) = 0 Then
                Sorce_Value = 1.2
            Else
                Sorce_Value = 8.2
            End If

            XlsReport.Cell("**種別_" & Pos.ToString).Drawing.ShapeNoFill = True
            XlsReport.Cell("**種別_" & Pos.ToString).Drawing.AddShape(AdvanceSoftware.VBReport7.xlsShapeType.DoubleQuestion, _
                                                                      Syubetu_Y1, _
                                                                      Sorce_Value, _
                                                                      Syubetu_Y2, _
                                                                      Sorce_Value + 5)

            ' 郵便番号
            XlsReport.Cell("**郵便番号_" & Pos.ToString).Value = RS.Fields("郵便番号").Value.ToString

            ' 住所
            XlsReport.Cell("**住所_" & Pos.ToString).Value = RS.Fields("住所1").Value.ToString.Trim + RS.Fields("住所2").Value.ToString.Trim

            ' 基礎年金番号
            Dim KisoNO_1 As String = RS.Fields("基礎年金番号").Value.ToString.PadLeft(10)
            ' The basic pension number is right-aligned to 10 characters with leading spaces
            ' before it is split across cells; PadLeft does not shorten a longer value.
            XlsReportDivCell(XlsReport, "**基礎年金番号_" & Pos.ToString, KisoNO_1)

            ' 喪失原因
            XlsReport.Cell("**喪失原因_" & Pos.ToString).Value = Risiyou

            ' 喪失年月日
            If IsNumeric(RS.Fields("資格喪失年月日").Value) Then
                ' 資格喪失年月日 is passed straight through, so it must already be in the packed yyyymmdd
                ' form built above for the birth date.
                Dim wrk2 As stReturnWareki = ModuleDateTime.SeirekiToWarekiStructure(CInt(RS.Fields("資格喪失年月日").Value))
                Dim Sappyou_Str As String = wrk2.yymmdd.ToString.PadLeft(6, "0")
                XlsReportDivCell(XlsReport, "**喪失年月日_" & Pos.ToString, Sappyou_Str)
            End If

            ' 回収
            XlsReport.Cell("**回収_" & Pos.ToString).Value = Kaisyuu

            Pos = Pos + 1
            ' After slot 5 the page is closed and Pos goes back to 1, so the next row triggers a
            ' new Page.Start. With 7 rows, page 1 closes here and page 2 starts at row 6.
            If Pos > 5 Then
                ' ###########################################################
                ' 初めにページ作成開始(改ページ)
                ' ###########################################################
                XlsReport.Page.End()
                Pos = 1
                t = t + 1
            End If

            RS.MoveNext()
        End While

        ' 残りを空白
        If Pos > 1 Then
            ' Only a partial last page reaches this loop. With 7 rows, page 2 has data in slots 1
            ' to 2 and gets bare choice texts in slots 3 to 5. With exactly 5 or 10 rows, Pos is
            ' already back at 1 and nothing more is closed.
            For H = Pos To 5

                ' 生年月日
                XlsReport.Cell("**和暦_" & H.ToString).Value = Wareki

                ' --- 種別 ---
                XlsReport.Cell("**種別_" & H.ToString).Value = Syubetu

                ' 喪失原因
                XlsReport.Cell("**喪失原因_" & H.ToString).Value = Risiyou

            Next

            ' ###########################################################
            ' 初めにページ作成開始(改ページ)
            ' ###########################################################
            XlsReport.Page.End()
        End If

        ' ###########################################################
        ' EXCELファイル作成終了
        ' ###########################################################
        XlsReport.Report.End()
        ' ###########################################################
        ' TotalPage設定
        ' ###########################################################
        _viewerControl.TotalPage = XlsReport.Page.TotalCount

        ' ###########################################################
        ' PreView作成
        ' ###########################################################
        _viewerControl.ViewerControl1.Document = XlsReport.Document

        ' ###########################################################
        ' PreView表示
        ' ###########################################################
        _viewerControl.ShowDialog(Me)
    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        ' Starts as an unopened recordset and is replaced by the PrintMode query result.
        Dim KojinZokugaraData As ADODB.Recordset = New ADODB.Recordset

        ' The grid check happens first; the table query below can still find nothing if the ticked
        ' rows fall outside the current filters.
        If CheckPrintSyokuin() Then
            ' 印刷する職員がいるならば処理実行

            Me.Cursor = Cursors.WaitCursor
            ' Load_Nenkin_Hoken_Jigyousyo must run before PrintSikakuSousitu, because every page
            ' header reads JigyousyoData.
            Try

                ' 社会保険・事業所情報を取得
                Load_Nenkin_Hoken_Jigyousyo()

                ' The same combo filters as the grid apply, so only ticked employees within the
                ' current department and assignment are printed.
                Dim Syozoku As ModuleComboListBox.ComboItem = ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex)
                Dim Haizoku As ModuleComboListBox.ComboItem = ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex)

                KojinZokugaraData = CreateSQLSousitu(Syozoku, Haizoku, enumListMode.PrintMode)

                ' EOF straight after opening means no flagged row matched the current filters.
                If (KojinZokugaraData.EOF = False) Then
                    ' 印刷データがあるならば印刷実行
                    PrintSikakuSousitu(KojinZokugaraData)
                Else
                    ' 印刷するデータがないならば警告
                    MessageBox.Show(Me, "資格取得を印刷する職員は見つかりませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Finally
                ' The cursor is restored even when the report or the preview throws.
                Me.Cursor = Cursors.Default
            End Try
        Else
            ' 実行する職員がいないので、警告メッセージを表示
            MessageBox.Show(Me, "印刷する職員がありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub gridSousitu_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles gridSousitu.RowPostPaint
        ' Row selection drawing is done after each row paints, by the shared helper.
        Call ClassDataGridViewRow.RowSelectDraw(sender, e)
    End Sub

    Private Sub Label27_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label27.Paint
        Dim l As Label = CType(sender, Label)
        Dim g As Graphics = e.Graphics

        ' A raised 3D border is drawn over the label's client area after the label paints itself;
        ' the local g is not used.
        Call ControlPaint.DrawBorder3D(e.Graphics, l.ClientRectangle, Border3DStyle.Raised)

    End Sub

    Private Sub gridSousitu_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSousitu.CellContentClick
        Dim grid As DataGridView = CType(sender, DataGridView)
        ' CurrentCell can be Nothing, for example when the grid has no rows.
        If grid.CurrentCell Is Nothing Then Exit Sub

        Select Case e.ColumnIndex
            Case enumGrid.Print
                ' 現在のセルを選択状態に変更し編集を終了
                Dim cell As DataGridViewCell = grid.CurrentCell
                cell.Selected = True
                ' Committing right after a check-box click puts the new value in the cell at once.
                ' CellValueChanged and its UPDATE therefore run on the click, not when the user
                ' leaves the cell.
                grid.CommitEdit(0)
        End Select
    End Sub

    Private Sub gridSousitu_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSousitu.CellEnter

        Dim grid As DataGridView = CType(sender, DataGridView)
        If grid.CurrentCell Is Nothing Then Exit Sub

        ' セル選択色を特殊な色に変更
        grid.CurrentCell.Style.SelectionBackColor = CellSelectionBackColor
        ' The colors are set on the cell's own Style, so CellLeave has to reset them or the cell
        ' would keep them after focus moves.
        grid.CurrentCell.Style.SelectionForeColor = CellSelectionForeColor
    End Sub

    Private Sub gridSousitu_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSousitu.CellLeave
        Dim grid As DataGridView = CType(sender, DataGridView)
        If grid.CurrentCell Is Nothing Then Exit Sub

        ' セル選択色をリセット
        grid.CurrentCell.Style.SelectionBackColor = Color.Empty
        ' Color.Empty removes the cell override, so the grid's default selection colors apply
        ' again.
        grid.CurrentCell.Style.SelectionForeColor = Color.Empty
    End Sub

    Private Sub gridSousitu_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles gridSousitu.EditingControlShowing
        Dim grid As DataGridView = CType(sender, DataGridView)

        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            Dim ComboBox As DataGridViewTextBoxEditingControl = DirectCast(e.Control, DataGridViewTextBoxEditingControl)

            ' The grid reuses its editing control, so these handlers are removed each time it is
            ' shown; text edits in this grid then run without these three KeyPress filters.
            RemoveHandler ComboBox.KeyPress, AddressOf DataGridViewNumeric_KeyPress
            RemoveHandler ComboBox.KeyPress, AddressOf DataGridView_KeyPress
            RemoveHandler ComboBox.KeyPress, AddressOf DataGridViewCurrency_KeyPress

            Dim ColIndex As Integer = grid.CurrentCell.ColumnIndex
        End If

    End Sub

    Private Sub gridSousitu_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles gridSousitu.Scroll
        ' Repaints the whole grid after each scroll, so rows that come into view are drawn again
        ' through RowPostPaint.
        gridSousitu.Refresh()
    End Sub

    Private Sub gridSousitu_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gridSousitu.SelectionChanged
        Dim grid As DataGridView = CType(sender, DataGridView)

        ' 選択セルが参照専用なら左、なければ右へ移動
        If grid.CurrentCell Is Nothing Then Return

        Dim ColumnIndex As Integer = grid.CurrentCell.ColumnIndex
        Dim Column As DataGridViewColumn = grid.Columns(ColumnIndex)

        ' Only a visible read-only column triggers the move. Example: if column 3 is read-only and
        ' column 0 is editable and visible, the search walks 3, 2, 1, 0 and moves focus to column
        ' 0.
        If Column.ReadOnly AndAlso Column.Visible Then
            ' 参照列なので、左へ移動
            For i As Integer = ColumnIndex To 0 Step -1
                If grid.Columns(i).ReadOnly = False AndAlso grid.Columns(i).Visible Then
                    grid.CurrentCell = grid.Rows(grid.CurrentCell.RowIndex).Cells(i)
                    Exit Sub
                End If
            Next

            ' 左に見つからなかったので、右へ
            For i As Integer = grid.CurrentCell.ColumnIndex To grid.ColumnCount - 1 Step +1
                If grid.Columns(i).ReadOnly = False AndAlso grid.Columns(i).Visible Then
                    grid.CurrentCell = grid.Rows(grid.CurrentCell.RowIndex).Cells(i)
                    Exit Sub
                End If
            Next

            ' 無理だった為, まま
        End If

    End Sub

    Private Sub gridSousitu_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSousitu.CellValueChanged
        Dim grid As DataGridView = CType(sender, DataGridView)
        ' While the form is not visible, value changes are not written back.
        If Me.Visible = False Then Exit Sub

        ' Only the Print column is saved; other columns are never written to the table.
        If e.ColumnIndex = enumGrid.Print Then
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = ClassDatabase.DB
            cmd.CommandText = "UPDATE R_社会保険_喪失 SET 印刷フラグ = @印刷フラグ WHERE 職員ID = @職員ID"
            ' The value goes in as 1 or 0, so both the True/False values from the grid and the 1/0
            ' values from ButtonAllSelect_Click store the same way. Parameters are appended in the
            ' same order as their placeholders in the statement.
            cmd.Parameters.Append(cmd.CreateParameter("@印刷フラグ", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , If(CBool(grid.Item(e.ColumnIndex, e.RowIndex).Value), 1, 0)))
            cmd.Parameters.Append(cmd.CreateParameter("@職員ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , CInt(grid.Item(enumGrid.SyokuinID, e.RowIndex).Value)))
            cmd.Execute()
        End If
    End Sub

    Private Sub gridSousitu_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridSousitu.CellFormatting
        Dim grid As DataGridView = CType(sender, DataGridView)
        Select Case e.ColumnIndex
            Case enumGrid.SeinenGappi
                If IsDate(e.Value) Then
                    With DateTime.Parse(e.Value.ToString)
                        ' The Date shown in the cell is packed to yyyymmdd again for the era
                        ' conversion, for example 19850412.
                        Dim wrk As stReturnWareki = SeirekiToWarekiStructure(.Year * 10000 + _
                                                                             .Month * 100 + _
                                                                             .Day)
                        ' A negative Code blanks the cell instead of showing an era.
                        If wrk.Code >= 0 Then
                            ' Example: yymmdd 600412 gives 600412/10000 = 60.0412, which CInt
                            ' makes 60; (600412/100) Mod 100 = 4.12, giving 4; 600412 Mod 100
                            ' gives 12. The fractions never reach .5 for valid dates, so CInt's
                            ' rounding matches truncation.
                            e.Value = wrk.Kigou & " " & _
                                      (CInt(wrk.yymmdd / 10000).ToString.PadLeft(2)) & "." & _
                                      (CInt(wrk.yymmdd / 100 Mod 100).ToString.PadLeft(2)) & "." & _
                                      ((wrk.yymmdd Mod 100).ToString.PadLeft(2))
                        Else
                            e.Value = ""
                        End If
                    End With
                Else
                    e.Value = ""
                End If


            Case enumGrid.Seibetu
                If IsNumeric(e.Value) Then
                    ' 0 shows 男 and any other number 女, the same split the print marker uses. A
                    ' non-numeric value shows blank.
                    If CInt(e.Value) = 0 Then
                        e.Value = "男"
                    Else
                        e.Value = "女"
                    End If
                Else
                    e.Value = ""
                End If
        End Select
    End Sub

End Class
