' Shows a grid of employees filtered by the 所属 and 配属 combos, and optionally by a name sent back
' from a search window, joined with their M_職員 and R_社会保険_確定 rows. Each committed cell edit is
' written straight back to R_社会保険_確定 or M_職員 by GridSyokuin_CellValueChanged. The combo handlers
' and WndProc all rebuild the grid through SetGridSyokuin. CreatePrintList reruns the same join
' limited to rows whose 印刷 flag is NULL or 0, and its recordset feeds the list report, the notice
' report and the CSV export. Monthly amounts are stored in yen but shown and typed in thousands,
' and dates are stored as integers and shown through SeirekiToWarekiStructure. Notice printing
' needs PrintConmdition, TutiMsg, RiyuMsg and JigyoshoData to be filled by ButtonPrintTuti_Click
' before PrintTuti_XLSPrint reads them.
Imports ADODB
Imports System.Text

Public Class FormMas_SyokuinHoken
	''' <summary>
	''' Column indexes of GridSyokuin, used directly as Cells and Columns indexes, so the order must
	''' match the designer's column order. KenpoGetugaku, KenpoTani and KenpoToukyu (7, 8, 9) and
	''' NenkinGetugaku, NenkinTani and NenkinToukyu (10, 11, 12) must stay adjacent, because
	''' MergeCells and the merged header drawing in GridSyokuin_CellPainting depend on that.
	''' </summary>
	Private Enum enumGrid
		''' <summary>
		''' Check box cell: True when the stored 印刷 is NULL or 0, the same condition CreatePrintList
		''' uses to pick rows for printing and CSV output.
		''' </summary>
		Print
		SyokuinID
		SyozokuName
		HaizokuName
		SyokuinName
		SeiriNo
		SikakuDate
		KenpoGetugaku
		KenpoTani
		KenpoToukyu
		NenkinGetugaku
		NenkinTani
		NenkinToukyu
		KaiteiDate
		''' <summary>
		''' Nenkin and Kenpo hold the raw LINK_計算区分 年金 and 医療保険 flags of the row; CellValueChanged
		''' passes them to GetHousyuGetugaku when a monthly amount is edited.
		''' </summary>
		Nenkin
		Kenpo
	End Enum

	''' <summary>
	''' Divisor between yen in the database and thousands in the grid: a stored 280000 shows as 280,
	''' and a typed 300 is saved as 300000. The division uses /, so CInt rounds halves to even:
	''' 280500 shows as 280 and 281500 as 282.
	''' </summary>
	Private Const HOUSYU_GETUGAKU As Integer = 1000

	''' <summary>
	''' Used by GridSyokuin_CellValueChanged to look up the grade that goes with a newly entered
	''' monthly amount.
	''' </summary>
	Private Syaho As New ClassSyakaiHoken

	'連続印刷選択項目
	Private Structure stCellDate
		Dim ColIndex As Integer
		Dim RowIndex As Integer
		Dim CellValue As String
	End Structure

	''' <summary>
	''' Office details read from M_事業所 by LoadJigyosho; Name and JigyouNushiName are written onto
	''' each notice by PrintTuti_XLSPrint.
	''' </summary>
	Private Structure stJigyosho
		Dim Name As String
		Dim JigyouNushiName As String
		Dim PostNo As String
		Dim Address As String
		Dim TelNo As String
	End Structure

	''' <summary>
	''' Choices from FormMas_SyokuinHokenPrintSelect, copied by ButtonPrintTuti_Click and read by
	''' PrintTuti_XLSPrint. SyoriMonth is treated as yyyymm (it gets day 01 appended before
	''' conversion), PrintType holds reason codes that are unboxed as Integer, and PrintDate is the
	''' text printed as the notice date.
	''' </summary>
	Private Structure stPrintCondition
		Dim Comment As String
		Dim SyoriMonth As Integer
		Dim PrintType As ArrayList
		Dim PrintDate As String
	End Structure

	''' <summary>
	''' Set True while SetGridSyokuin rebuilds the rows and reset in its Finally, so it is cleared
	''' even when loading fails.
	''' </summary>
	Private LoadingSyokuin As Boolean = False

	''' <summary>
	''' Header captions indexed by enumGrid; the caption of each three-column group is stored at the
	''' group's first column and drawn across all three by GridSyokuin_CellPainting.
	''' </summary>
	Private MergeCells() As String
	Private CellDate As stCellDate
	Private JigyoshoData As stJigyosho
	Private PrintConmdition As stPrintCondition

	''' <summary>
	''' Toggled by ButtonAllSelect_Click; its value before the toggle is what gets written into
	''' every Print cell.
	''' </summary>
	Private PrintAll As Boolean = False

	'通知印刷文言
	Private Const MSG_TUTI_1 As String = "あなたの標準報酬月額および社会保険料について、"
	Private Const MSG_TUTI_2 As String = "分給与より次の通り"
	Private Const MSG_TUTI_3 As String = "となりましたので通知します。"

	''' <summary>
	''' Second notice line, rebuilt on each notice print from the processing month and from whether
	''' a 決定 reason was chosen; PrintTuti_XLSPrint writes it unchanged into every notice.
	''' </summary>
	Private TutiMsg As String = ""
	''' <summary>
	''' The chosen reasons concatenated, each padded to 24 characters so they line up in the
	''' notice's reason cell.
	''' </summary>
	Private RiyuMsg As String = ""

	''' <summary>
	''' 終了クリック
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
		Me.Close()
	End Sub

	''' <summary>
	''' 合併セル用配列設定
	''' </summary>
	''' <remarks></remarks>
	Private Sub InitializeMergeCells()
		' ReDim takes the upper bound, so the array has one element more than there are columns
		' and every enumGrid value is a valid index.
		ReDim MergeCells(GridSyokuin.Columns.Count)

		MergeCells(enumGrid.KenpoGetugaku) = "健康保険"
		' +2 reaches KenpoToukyu, the third column of the health-insurance group.
		MergeCells(enumGrid.KenpoGetugaku + 2) = MergeCells(enumGrid.KenpoGetugaku)

		MergeCells(enumGrid.NenkinGetugaku) = "厚生年金"
		MergeCells(enumGrid.NenkinGetugaku + 2) = MergeCells(enumGrid.NenkinGetugaku)

	End Sub

	''' <summary>
	''' グリッドの初期化
	''' </summary>
	''' <remarks></remarks>
	Private Sub SetGridColumn()
		Dim C As Integer

		' Read-only columns get CellDisableColor as their default background;
		' GridSyokuin_SelectionChanged also uses ReadOnly to keep the current cell off these
		' columns.
		For C = 0 To GridSyokuin.Columns.Count - 1
			If GridSyokuin.Columns(C).ReadOnly Then
				GridSyokuin.Columns(C).DefaultCellStyle.BackColor = CellDisableColor
			End If
		Next

	End Sub

	''' <summary>
	''' フォームロード
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub FormMas_SyokuinHoken_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim pi As System.Reflection.PropertyInfo
		Dim xHaizoku As ModuleComboListBox.ComboItem
		Dim xSyozoku As ModuleComboListBox.ComboItem
		Dim myType As System.Type

		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

		' The designer size becomes the minimum size, then the form is resized by
		' ClassShare.MDIChientSize.
		Me.MinimumSize = New System.Drawing.Size(Me.Size.Width, Me.Size.Height)
		Me.Size = ClassShare.MDIChientSize(Me)

		CellDate.ColIndex = -1
		CellDate.RowIndex = -1
		CellDate.CellValue = ""

		' DoubleBuffered is a protected member of Control, so it is set through reflection with
		' NonPublic binding; this reduces flicker while the grid and its hand-drawn headers
		' repaint.
		myType = GetType(DataGridView)
		pi = myType.GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
		pi.SetValue(GridSyokuin, True, Nothing)

		Try

			'グリッドの初期化
			Call SetGridColumn()

			'合併セル用配列設定
			Call InitializeMergeCells()

			'所属COMBO
			RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged

			'配属COMBO
			RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged

			' The combo handlers are detached while both lists are filled, because each SetCombo
			' method sets SelectedIndex to 0, which would otherwise reload the grid while the
			' other combo is still empty. One explicit SetGridSyokuin call follows once both
			' combos are filled and the handlers are back.
			Call SetComboSyozoku()
			Call SetComboHaizoku()

			AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
			AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged

			' Both combos start on their 'all' item with Data -1, so the first load has no 所属 or
			' 配属 filter.
			xSyozoku = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
			xHaizoku = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)

			Call SetGridSyokuin(xSyozoku, xHaizoku)

		Finally
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try

	End Sub

	''' <summary>
	''' フォーム表示後処理
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub FormMas_SyokuinHoken_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

		' Focus is given here rather than in Load, because a control can only take focus once the
		' form is visible.
		GridSyokuin.Focus()

	End Sub

	''' <summary>
	''' Receives the search window's result: ButtonSearch_Click gives FormSyokuin_Search this form's
	''' Handle, and the reply arrives as WM_COPYDATA with the name text in lpData. Every other
	''' message goes to the base class.
	''' </summary>
	Protected Overloads Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
		Dim xHaizoku As ModuleComboListBox.ComboItem
		Dim xSyozoku As ModuleComboListBox.ComboItem
		Dim cd As ModuleSearch.COPYDATASTRUCT

		Select Case m.Msg

			Case ModuleSearch.WM_COPYDATA

				cd = New ModuleSearch.COPYDATASTRUCT
				' GetLParam marshals the unmanaged COPYDATASTRUCT that LParam points to into a
				' managed copy of the structure.
				cd = CType(m.GetLParam(cd.GetType), ModuleSearch.COPYDATASTRUCT)

				'所属COMBO
				RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged

				'配属COMBO
				RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged

				' Both combos go back to their 'all' items with the handlers detached, so the grid
				' is rebuilt just once, by the call below, filtered only by the received name.
				ComboBoxSyozoku.SelectedIndex = 0
				ComboBoxHaizoku.SelectedIndex = 0

				AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
				AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged

				xSyozoku = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
				xHaizoku = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)

				Call SetGridSyokuin(xSyozoku, xHaizoku, cd.lpData)

				GridSyokuin.Focus()
			Case Else
				MyBase.WndProc(m)
		End Select
	End Sub

	''' <summary>
	''' 職員グリッドにデータを表示する
	''' </summary>
	''' <param name="Bumon">所属COMBO</param>
	''' <param name="Haizoku">配属COMBO</param>
	''' <param name="SyokuinName">職員名</param>
	''' <remarks></remarks>
	Private Sub SetGridSyokuin(ByRef Bumon As ModuleComboListBox.ComboItem, ByRef Haizoku As ModuleComboListBox.ComboItem, Optional ByVal SyokuinName As String = "")
		' Rebuilds GridSyokuin from one query: staff whose LINK_計算区分 年金 or 医療保険 is 1, left-joined
		' to M_職員 and R_社会保険_確定 and ordered by 所属ID, 配属ID and ﾌﾘｶﾞﾅ. Cnt counts the rows added and
		' is shown in LabelCount at the end.
		Dim Cnt As Integer = 0
		Dim RS As Recordset
		Dim SQL As StringBuilder
		Dim WhereList As New ArrayList
		Dim ParamList As New ArrayList
		Dim I As Integer
		Dim RW As DataGridViewRow
		Dim Teki As String

		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

		' Drawing is suspended while rows are added; the outer Finally resumes it and restores
		' LoadingSyokuin and the cursor on every exit path.
		Call SetRedraw(GridSyokuin.Handle, 0)

		Me.LoadingSyokuin = True

		' The label shows zero while loading; PadLeft(3) right-aligns the count, so 7 becomes '
		' 7'.
		Me.LabelCount.Text = "表示人数（" & Cnt.ToString.PadLeft(3) & "人）"

		Try
			GridSyokuin.Rows.Clear()

			'基本検索条件
			WhereList.Add("(LINK_計算区分.年金 = 1 OR LINK_計算区分.医療保険 = 1)")

			' Data -1 marks the 'all' entry from SetComboSyozoku; any other entry filters by the
			' displayed name in Text, not by the ID held in Data.
			If Bumon.Data >= 0 Then
				WhereList.Add("LINK_職員マスター.所属名 = ?")
				' ParamList must receive its values in the same order as the ? marks appear in
				' WhereList, because CreateCommand binds parameters by position.
				ParamList.Add(Bumon.Text)
			End If

			If Haizoku.Data >= 0 Then
				WhereList.Add("LINK_職員マスター.配属名 = ?")
				ParamList.Add(Haizoku.Text)
			End If

			' Only WndProc passes a name. The text is used as a prefix: 'ヤマ' becomes 'ヤマ%' and is
			' matched against 名字 and 名前 joined without a space, or against ﾌﾘｶﾞﾅ, so it is added
			' twice for the two ? marks.
			If SyokuinName <> "" Then
				Teki = "(LINK_職員マスター.名字 + LINK_職員マスター.名前 LIKE ? OR LINK_職員マスター.ﾌﾘｶﾞﾅ LIKE ?)"
				WhereList.Add(Teki)
				ParamList.Add(SyokuinName & "%")
				ParamList.Add(SyokuinName & "%")
			End If

			SQL = New System.Text.StringBuilder()
			SQL.AppendLine("SELECT")
			SQL.AppendLine("  LINK_職員マスター.職員ID AS 職員ID,")
			SQL.AppendLine("  LINK_職員マスター.所属名,")
			SQL.AppendLine("  LINK_職員マスター.配属名,")
			SQL.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 職員氏名,")
			SQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ,")
			SQL.AppendLine("  LINK_計算区分.年金,")
			SQL.AppendLine("  LINK_計算区分.医療保険,")
			SQL.AppendLine("  M_職員.被保険者整理番号,")
			SQL.AppendLine("  M_職員.資格取得年月日,")
			' R_社会保険_確定.* supplies 印刷, the 従前 and 決定 amounts and grades, and 適用年月. The LEFT JOINs
			' keep staff who have no row there, and those fields come back NULL.
			SQL.AppendLine("  R_社会保険_確定.*")
			SQL.AppendLine("FROM")
			SQL.AppendLine("  ((((LINK_職員マスター LEFT JOIN M_職員 ON LINK_職員マスター.職員ID = M_職員.職員ID)")
			SQL.AppendLine("  LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
			SQL.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
			SQL.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名)")
			SQL.AppendLine("  LEFT JOIN R_社会保険_確定 ON LINK_職員マスター.職員ID = R_社会保険_確定.職員ID")
			' WhereList always holds the base condition, so WHERE is always written; later entries
			' are joined with AND.
			If WhereList.Count > 0 Then
				SQL.AppendLine("WHERE")
				For I = 0 To WhereList.Count - 1
					If I > 0 Then
						SQL.AppendLine("AND " & WhereList.Item(I))
					Else
						SQL.AppendLine(WhereList.Item(I))
					End If
				Next

			End If
			SQL.AppendLine("ORDER BY")
			SQL.AppendLine("  LINK_所属マスター.所属ID,")
			SQL.AppendLine("  LINK_配属マスター.配属ID,")
			SQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")

			RS = New Recordset
			' Opened from a Command so that the ? parameters are bound; see CreateCommand.
			RS.Open(CreateCommand(SQL.ToString, ParamList))

			Try
				Do Until RS.EOF
					Try
						RW = New DataGridViewRow()
						RW.CreateCells(GridSyokuin)

						' Checked when 印刷 is NULL or 0, unchecked for any other value.
						RW.Cells(enumGrid.Print).Value = (If(IsDBNull(RS.Fields("印刷").Value), 0, CInt(RS.Fields("印刷").Value)) = 0)
						RW.Cells(enumGrid.SyokuinID).Value = RS.Fields("職員ID").Value.ToString
						RW.Cells(enumGrid.SyozokuName).Value = RS.Fields("所属名").Value.ToString
						RW.Cells(enumGrid.HaizokuName).Value = RS.Fields("配属名").Value.ToString
						RW.Cells(enumGrid.SyokuinName).Value = RS.Fields("職員氏名").Value.ToString
						RW.Cells(enumGrid.SeiriNo).Value = RS.Fields("被保険者整理番号").Value.ToString
						' IsNumeric screens out NULL and non-numeric values, which become empty
						' cells. Dates stay stored integers and are turned into display text only
						' by GridSyokuin_CellFormatting.
						If IsNumeric(RS.Fields("資格取得年月日").Value) Then
							RW.Cells(enumGrid.SikakuDate).Value = CInt(RS.Fields("資格取得年月日").Value)
						Else
							RW.Cells(enumGrid.SikakuDate).Value = Nothing
						End If
						If IsNumeric(RS.Fields("決定報酬月額（健保）").Value) Then
							' Stored yen are shown in thousands: CInt(280000 / HOUSYU_GETUGAKU)
							' gives 280.
							RW.Cells(enumGrid.KenpoGetugaku).Value = CInt(CInt(RS.Fields("決定報酬月額（健保）").Value) / HOUSYU_GETUGAKU)
						Else
							RW.Cells(enumGrid.KenpoGetugaku).Value = Nothing
						End If
						If IsNumeric(RS.Fields("決定報酬月額（厚年）").Value) Then
							RW.Cells(enumGrid.NenkinGetugaku).Value = CInt(CInt(RS.Fields("決定報酬月額（厚年）").Value) / HOUSYU_GETUGAKU)
						Else
							RW.Cells(enumGrid.NenkinGetugaku).Value = Nothing
						End If
						If IsNumeric(RS.Fields("決定等級（健保）").Value) Then
							RW.Cells(enumGrid.KenpoToukyu).Value = CType(RS.Fields("決定等級（健保）").Value, Integer)
						Else
							RW.Cells(enumGrid.KenpoToukyu).Value = Nothing
						End If
						If IsNumeric(RS.Fields("決定等級（厚年）").Value) Then
							RW.Cells(enumGrid.NenkinToukyu).Value = CType(RS.Fields("決定等級（厚年）").Value, Integer)
						Else
							RW.Cells(enumGrid.NenkinToukyu).Value = Nothing
						End If
						If IsNumeric(RS.Fields("適用年月").Value) Then
							RW.Cells(enumGrid.KaiteiDate).Value = CInt(RS.Fields("適用年月").Value)
						Else
							RW.Cells(enumGrid.KaiteiDate).Value = Nothing
						End If
						' Raw field values, kept so CellValueChanged can pass the row's flags to
						' the grade lookup.
						RW.Cells(enumGrid.Nenkin).Value = RS.Fields("年金").Value
						RW.Cells(enumGrid.Kenpo).Value = RS.Fields("医療保険").Value

						GridSyokuin.Rows.Add(RW)

					Catch ex As Exception
						MessageBox.Show(Me, "職員情報（年金・保険）の読み込みに失敗しました。" & vbNewLine & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
						Exit Sub
					End Try

					Cnt = Cnt + 1

					RS.MoveNext()
				Loop
			Finally
				RS.Close()
			End Try

			If GridSyokuin.Rows.Count > 1 Then
				GridSyokuin.Rows(0).Selected = True
			End If

		Finally
			Me.LoadingSyokuin = False
			Call SetRedraw(GridSyokuin.Handle, 1)
			GridSyokuin.Refresh()

			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try

		Me.LabelCount.Text = "表示人数（" & Cnt.ToString.PadLeft(3) & "人）"

		' Setting CurrentCell raises SelectionChanged; GridSyokuin_SelectionChanged only moves the
		' cell when its column is read-only.
		If GridSyokuin.Rows.Count > 0 AndAlso GridSyokuin.Rows.Count > 0 Then
			GridSyokuin.CurrentCell = GridSyokuin(enumGrid.SeiriNo, 0)
		End If

	End Sub

	''' <summary>
	''' 並び順COMBOにデータを表示する
	''' </summary>
	''' <remarks></remarks>
	Private Sub SetComboSyozoku()
		' Fills ComboBoxSyozoku with an 'all' item whose Data is -1, then one item per LINK_所属マスター
		' row in 所属ID order with that ID as Data, and selects the 'all' item.
		Dim RS As Recordset
		Dim SQL As StringBuilder

		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

		' Drawing is suspended during the refill and resumed in Finally.
		Call SetRedraw(ComboBoxSyozoku.Handle, False)

		Dim Temp As ModuleComboListBox.ComboItem

		Try
			ComboBoxSyozoku.Items.Clear()

			' Data -1 is what SetGridSyokuin and CreatePrintList treat as no filter, so real IDs
			' must be 0 or more to be used as filters.
			Temp = New ModuleComboListBox.ComboItem("すべての所属", -1, "")
			ComboBoxSyozoku.Items.Add(Temp)

			SQL = New System.Text.StringBuilder()
			SQL.AppendLine("SELECT")
			SQL.AppendLine("  *")
			SQL.AppendLine("FROM")
			SQL.AppendLine("  LINK_所属マスター")
			SQL.AppendLine("ORDER BY")
			SQL.AppendLine("  所属ID")

			RS = New Recordset
			RS.Open(SQL.ToString, ClassDatabase.DB)
			Try
				Do Until RS.EOF
					Temp = New ModuleComboListBox.ComboItem(RS.Fields("所属名").Value.ToString, CInt(RS.Fields("所属ID").Value), "")
					ComboBoxSyozoku.Items.Add(Temp)
					RS.MoveNext()
				Loop
			Finally
				RS.Close()
			End Try

			' Items always contains at least the 'all' entry at this point. MaxDropDownItems
			' accepts only 1 to 100, hence the Math.Min cap.
			If ComboBoxSyozoku.Items.Count > 0 Then
				ComboBoxSyozoku.SelectedIndex = 0
				ComboBoxSyozoku.MaxDropDownItems = Math.Min(ComboBoxSyozoku.Items.Count, 100)
			End If
		Finally
			Call SetRedraw(ComboBoxSyozoku.Handle, True)
			ComboBoxSyozoku.Refresh()
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try
	End Sub

	''' <summary>
	''' 並び順COMBOにデータを表示する
	''' </summary>
	''' <remarks></remarks>
	Private Sub SetComboHaizoku()
		' Same scheme as SetComboSyozoku, for LINK_配属マスター ordered by 配属ID, with 'すべての配属' as the
		' Data -1 entry.
		Dim RS As Recordset
		Dim SQL As StringBuilder

		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

		Call SetRedraw(ComboBoxHaizoku.Handle, False)

		Dim Temp As ModuleComboListBox.ComboItem

		Try
			ComboBoxHaizoku.Items.Clear()

			Temp = New ModuleComboListBox.ComboItem("すべての配属", -1, "")
			ComboBoxHaizoku.Items.Add(Temp)

			SQL = New System.Text.StringBuilder()
			SQL.AppendLine("SELECT")
			SQL.AppendLine("  *")
			SQL.AppendLine("FROM")
			SQL.AppendLine("  LINK_配属マスター")
			SQL.AppendLine("ORDER BY")
			SQL.AppendLine("  配属ID")

			RS = New Recordset
			RS.Open(SQL.ToString, ClassDatabase.DB)
			Try
				Do Until RS.EOF
					Temp = New ModuleComboListBox.ComboItem(RS.Fields("配属名").Value.ToString, CInt(RS.Fields("配属ID").Value), "")
					ComboBoxHaizoku.Items.Add(Temp)
					RS.MoveNext()
				Loop
			Finally
				RS.Close()
			End Try

			If ComboBoxHaizoku.Items.Count > 0 Then
				ComboBoxHaizoku.SelectedIndex = 0
				ComboBoxHaizoku.MaxDropDownItems = Math.Min(ComboBoxHaizoku.Items.Count, 100)
			End If
		Finally
			Call SetRedraw(ComboBoxHaizoku.Handle, True)
			ComboBoxHaizoku.Refresh()
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try
	End Sub

	''' <summary>
	''' Turns stored values into display text without changing the cell values: a unit label for the
	''' two Tani columns, and converted dates for SikakuDate and KaiteiDate, with CellErrorColor
	''' marking values that cannot be shown as dates. Selected cells also get the selection colours.
	''' </summary>
	Private Sub GridSyokuin_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles GridSyokuin.CellFormatting
		Dim Grid As DataGridView = DirectCast(sender, DataGridView)
		Dim stWareki1 As ModuleDateTime.stReturnWareki
		Dim stWareki2 As ModuleDateTime.stReturnWareki
		Dim iMonth As Integer

		If Grid.Item(e.ColumnIndex, e.RowIndex).Selected Then
			e.CellStyle.BackColor = CellSelectionBackColor
			e.CellStyle.ForeColor = CellSelectionForeColor
		End If

		Select Case e.ColumnIndex
			Case enumGrid.NenkinTani, enumGrid.KenpoTani
				' The unit cells hold no data; every row shows 千円 because the amounts beside them
				' are in thousands.
				e.Value = "千円"
			Case enumGrid.SikakuDate
				Try
					' SikakuDate holds an integer date in the same yyyymmdd form KaiteiDate builds
					' below, and it is passed to SeirekiToWarekiStructure; a Code above 0 means
					' the conversion succeeded.
					If e.Value.ToString() <> "" AndAlso IsNumeric(e.Value) AndAlso CInt(e.Value) <> 0 Then
						'取得日
						stWareki1 = SeirekiToWarekiStructure(CInt(e.Value))
						If stWareki1.Code > 0 Then
							' yymmdd is split with /, Mod and CInt. For 51203: 51203/10000 =
							' 5.1203 gives 5; (51203/100) Mod 100 = 12.03 gives 12 because / is
							' evaluated before Mod; and 51203 Mod 100 = 3. The display is Kigou &
							' ' 5.12. 3'. The dropped fractions never reach one half, so CInt
							' never rounds a part up.
							e.Value = stWareki1.Kigou & CInt(stWareki1.yymmdd / 10000).ToString.PadLeft(2) & "." & CInt(stWareki1.yymmdd / 100 Mod 100).ToString.PadLeft(2) & "." & (stWareki1.yymmdd Mod 100).ToString.PadLeft(2)
						Else
							e.CellStyle.BackColor = CellErrorColor
						End If
					Else
						' A stored 0 shows as blank. Any other value that failed the test above is
						' non-numeric text, which stays visible with the error colour.
						If IsNumeric(e.Value) AndAlso CInt(e.Value) = 0 Then
							e.Value = ""
						End If

						If e.Value.ToString() <> "" Then
							e.CellStyle.BackColor = CellErrorColor
						End If
					End If
				Catch
					e.Value = ""
				End Try

			Case enumGrid.KaiteiDate
				Try
					' KaiteiDate holds yyyymm. It is checked with InputMonthToInteger, then day 01
					' is appended (yyyymm * 100 + 1) so SeirekiToWarekiStructure can convert it,
					' and only the year and month are shown.
					If e.Value.ToString() <> "" AndAlso IsNumeric(e.Value) AndAlso CInt(e.Value) <> 0 Then
						iMonth = InputMonthToInteger(e.Value.ToString)
						If iMonth > 0 Then
							stWareki2 = SeirekiToWarekiStructure(CInt(e.Value) * 100 + 1)
							If stWareki2.Code > 0 Then
								e.Value = stWareki2.Kigou & CInt(stWareki2.yymmdd / 10000).ToString.PadLeft(2) & "." & CInt(stWareki2.yymmdd / 100 Mod 100).ToString.PadLeft(2)
							Else
								e.CellStyle.BackColor = CellErrorColor
							End If
						Else
							e.CellStyle.BackColor = CellErrorColor
						End If
					Else
						If IsNumeric(e.Value) AndAlso CInt(e.Value) = 0 Then
							e.Value = ""
						End If

						If e.Value.ToString() <> "" Then
							e.CellStyle.BackColor = CellErrorColor
						End If
					End If
				Catch
					e.Value = ""
				End Try

		End Select
	End Sub

	''' <summary>
	''' 集計表示順変更
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub ComboBoxSyozoku_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSyozoku.SelectedIndexChanged
		Dim xHaizoku As ModuleComboListBox.ComboItem
		Dim xSyozoku As ModuleComboListBox.ComboItem

		' Guards against SelectedIndex -1, which Items() would not accept. Both combo handlers
		' reload the grid with the current selection of both combos.
		If Not checkComboBox() Then Exit Sub

		xSyozoku = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
		xHaizoku = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)

		Call SetGridSyokuin(xSyozoku, xHaizoku)

	End Sub

	''' <summary>
	''' 集計表示順変更
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub ComboBoxHaizoku_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxHaizoku.SelectedIndexChanged
		Dim xHaizoku As ModuleComboListBox.ComboItem
		Dim xSyozoku As ModuleComboListBox.ComboItem

		If Not checkComboBox() Then Exit Sub

		xSyozoku = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
		xHaizoku = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)

		Call SetGridSyokuin(xSyozoku, xHaizoku)

	End Sub

	''' <summary>
	''' True only when both combos have a selection.
	''' </summary>
	Private Function checkComboBox() As Boolean

		If ComboBoxSyozoku.SelectedIndex < 0 Then Return False
		If ComboBoxHaizoku.SelectedIndex < 0 Then Return False

		Return True
	End Function

	''' <summary>
	''' 社会保険データ更新
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub GridSyokuin_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridSyokuin.CellValueChanged
		' Saves each committed cell straight to the database, one case per editable column. Print,
		' the amounts, the grades and KaiteiDate go to R_社会保険_確定 through SaveSyakaiHoken; SeiriNo
		' and SikakuDate go to M_職員 through SaveSyokuin. Nothing is batched, and each change is
		' written when the grid commits the value.
		Dim Grid As DataGridView = DirectCast(sender, DataGridView)
		Dim SyokuinID As Integer
		Dim FieldName As String = ""
		Dim count As Integer

		' Header cells report index -1 and are ignored.
		If e.RowIndex < 0 Then Exit Sub
		If e.ColumnIndex < 0 Then Exit Sub

		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

		Try
			SyokuinID = CInt(Grid(enumGrid.SyokuinID, e.RowIndex).Value)

			Select Case e.ColumnIndex

				Case enumGrid.Print
					FieldName = "印刷"
					' count is 0 when the box was cleared. The stored value is the inverse test,
					' so a checked row keeps 0, which is what CreatePrintList and SetGridSyokuin
					' treat as 'print'.
					count = CInt(Grid(e.ColumnIndex, e.RowIndex).Value)
					Call SaveSyakaiHoken(SyokuinID, FieldName, CInt(count = 0))

				Case enumGrid.SeiriNo
					FieldName = "被保険者整理番号"
					' An empty cell is passed as an empty String, which SaveSyokuin stores as
					' NULL; any other text is trimmed and bound as a parameter.
					Dim seirino As String = If(Grid(e.ColumnIndex, e.RowIndex).Value Is Nothing, "", Grid(e.ColumnIndex, e.RowIndex).Value.ToString)
					Call SaveSyokuin(SyokuinID, FieldName, seirino)

				Case enumGrid.SikakuDate
					FieldName = "資格取得年月日"
					Dim Sikaku As Integer

					' Holds the integer that CellParsing produced; text that could not be parsed
					' is saved as 0, which CellFormatting then shows blank.
					Sikaku = If(IsNumeric(Grid(e.ColumnIndex, e.RowIndex).Value), CInt(Grid(e.ColumnIndex, e.RowIndex).Value), 0)

					Call SaveSyokuin(SyokuinID, FieldName, Sikaku)

				Case enumGrid.KenpoGetugaku

					FieldName = "決定報酬月額（健保）"
					' Typed in thousands and saved in yen: 300 becomes 300000. A non-numeric entry
					' saves 0.
					Dim Getugaku As Integer = If(IsNumeric(Grid(e.ColumnIndex, e.RowIndex).Value), CInt(Grid(e.ColumnIndex, e.RowIndex).Value), 0)
					Getugaku = Getugaku * HOUSYU_GETUGAKU

					Call SaveSyakaiHoken(SyokuinID, FieldName, Getugaku)

					'健保等級取得
					Dim intTekiyou As Integer = If(IsNumeric(Grid(enumGrid.KaiteiDate, e.RowIndex).Value), CInt(Grid(enumGrid.KaiteiDate, e.RowIndex).Value), 0)
					If intTekiyou = 0 Then intTekiyou = Now.Year * 100 + Now.Month
					Dim intNenkinRyo As Integer = If(IsNumeric(Grid(enumGrid.Nenkin, e.RowIndex).Value), CInt(Grid(enumGrid.Nenkin, e.RowIndex).Value), 0)
					Dim intKenpoRyo As Integer = If(IsNumeric(Grid(enumGrid.Kenpo, e.RowIndex).Value), CInt(Grid(enumGrid.Kenpo, e.RowIndex).Value), 0)

					Dim ret As ClassSyakaiHoken.stHousyuGetugaku = Syaho.GetHousyuGetugaku(intNenkinRyo, intKenpoRyo, Getugaku, intTekiyou)

					' Assigning the grade raises CellValueChanged again for KenpoToukyu, which
					' saves 決定等級（健保） in its own transaction, so one amount edit causes two writes.
					Grid(enumGrid.KenpoToukyu, e.RowIndex).Value = ret.KenpoToukyu

				' Mirror of the KenpoGetugaku case for 決定報酬月額（厚年）. The result's NenkinToukyu is
				' written to the grid and saved through the NenkinToukyu case.
				Case enumGrid.NenkinGetugaku

					FieldName = "決定報酬月額（厚年）"
					Dim Getugaku As Integer = If(IsNumeric(Grid(e.ColumnIndex, e.RowIndex).Value), CInt(Grid(e.ColumnIndex, e.RowIndex).Value), 0)
					Getugaku = Getugaku * HOUSYU_GETUGAKU

					Call SaveSyakaiHoken(SyokuinID, FieldName, Getugaku)

					'年金等級取得
					Dim intTekiyou As Integer = If(IsNumeric(Grid(enumGrid.KaiteiDate, e.RowIndex).Value), CInt(Grid(enumGrid.KaiteiDate, e.RowIndex).Value), 0)
					If intTekiyou = 0 Then intTekiyou = Now.Year * 100 + Now.Month
					Dim intNenkinRyo As Integer = If(IsNumeric(Grid(enumGrid.Nenkin, e.RowIndex).Value), CInt(Grid(enumGrid.Nenkin, e.RowIndex).Value), 0)
					Dim intKenpoRyo As Integer = If(IsNumeric(Grid(enumGrid.Kenpo, e.RowIndex).Value), CInt(Grid(enumGrid.Kenpo, e.RowIndex).Value), 0)

					Dim ret As ClassSyakaiHoken.stHousyuGetugaku = Syaho.GetHousyuGetugaku(intNenkinRyo, intKenpoRyo, Getugaku, intTekiyou)

					Grid(enumGrid.NenkinToukyu, e.RowIndex).Value = ret.NenkinToukyu

				Case enumGrid.KenpoToukyu

					FieldName = "決定等級（健保）"
					' Grade typed directly under the numeric key filter; a blank cell saves 0.
					Dim Toukyu As Integer = If(IsNumeric(Grid(e.ColumnIndex, e.RowIndex).Value), CInt(Grid(e.ColumnIndex, e.RowIndex).Value), 0)

					Call SaveSyakaiHoken(SyokuinID, FieldName, Toukyu)

				Case enumGrid.NenkinToukyu

					FieldName = "決定等級（厚年）"
					Dim Toukyu As Integer = If(IsNumeric(Grid(e.ColumnIndex, e.RowIndex).Value), CInt(Grid(e.ColumnIndex, e.RowIndex).Value), 0)

					Call SaveSyakaiHoken(SyokuinID, FieldName, Toukyu)

				Case enumGrid.KaiteiDate

					FieldName = "適用年月"
					' yyyymm from CellParsing; a blank cell saves 0, which CellFormatting shows
					' blank.
					Dim Tekiyou As Integer = If(IsNumeric(Grid(e.ColumnIndex, e.RowIndex).Value), CInt(Grid(e.ColumnIndex, e.RowIndex).Value), 0)

					Call SaveSyakaiHoken(SyokuinID, FieldName, Tekiyou)

			End Select

		Finally
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try

	End Sub

	''' <summary>
	''' 健保・年金データ更新
	''' </summary>
	''' <param name="SyokuinID">職員ID</param>
	''' <param name="FieldName"></param>
	''' <param name="Value"></param>
	''' <remarks></remarks>
	Private Sub SaveSyakaiHoken(ByVal SyokuinID As Integer, ByVal FieldName As String, ByVal Value As Object)
		' Writes one field of R_社会保険_確定 for one employee inside a transaction on ClassDatabase.DB.
		' It runs an INSERT with only 職員ID and that field when CheckSyakaiHokenSyokuin finds no
		' row, and an UPDATE otherwise. Errors are rolled back and reported in a message box, not
		' thrown.
		Dim COM As ADODB.Command
		Dim SQL As StringBuilder
		Dim ParamList As New ArrayList

		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

		Try
			ClassDatabase.DB.BeginTrans()
			Try

				' The existence check runs inside the transaction, before the statement is chosen.
				If Not CheckSyakaiHokenSyokuin(SyokuinID) Then
					'新規

					SQL = New StringBuilder
					SQL.AppendLine("INSERT INTO R_社会保険_確定 (")
					SQL.AppendLine("  職員ID,")
					SQL.AppendLine(FieldName)
					SQL.AppendLine(") VALUES (")
					SQL.AppendLine(SyokuinID.ToString & ",")
					' Strings are trimmed and bound as a ? parameter, and a blank string becomes
					' NULL. Any other value is written into the SQL text with ToString, so Integer
					' 300000 yields '決定報酬月額（健保） = 300000'. FieldName is always one of the literal
					' column names set in CellValueChanged.
					If TypeOf (Value) Is String Then
						If Value.ToString.Trim = "" Then
							SQL.AppendLine("NULL")
						Else
							SQL.AppendLine("?")
							ParamList.Add(Value.ToString.Trim)
						End If
					Else
						SQL.AppendLine(Value.ToString)
					End If
					SQL.AppendLine(")")
				Else
					'更新
					SQL = New StringBuilder
					SQL.AppendLine("UPDATE R_社会保険_確定 SET")
					If TypeOf (Value) Is String Then
						If Value.ToString.Trim = "" Then
							SQL.AppendLine(FieldName & " = NULL")
						Else
							SQL.AppendLine(FieldName & " = ?")
							ParamList.Add(Value.ToString.Trim)
						End If
					Else
						SQL.AppendLine(FieldName & " = " & Value.ToString)
					End If
					SQL.AppendLine("WHERE")
					SQL.AppendLine("  職員ID = " & SyokuinID.ToString)
				End If

				COM = CreateCommand(SQL.ToString, ParamList)
				COM.Execute()

				ClassDatabase.DB.CommitTrans()
			Catch ex As Exception
				ClassDatabase.DB.RollbackTrans()
				MessageBox.Show(Me, "社会保険データの更新に失敗しました。" & vbNewLine & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
			End Try
		Finally
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try
	End Sub

	''' <summary>
	''' 社会保険チェック
	''' </summary>
	''' <param name="SyokuinID">職員ID</param>
	''' <remarks></remarks>
	Private Function CheckSyakaiHokenSyokuin(ByVal SyokuinID As Integer) As Boolean
		' True when R_社会保険_確定 already has a row for the ID, which decides INSERT versus UPDATE in
		' SaveSyakaiHoken. The recordset is closed even if reading EOF fails.
		Dim RS As Recordset
		Dim SQL As StringBuilder

		Dim Ret As Boolean = False

		SQL = New StringBuilder
		SQL.AppendLine("SELECT")
		SQL.AppendLine("  職員ID")
		SQL.AppendLine("FROM")
		SQL.AppendLine("  R_社会保険_確定")
		SQL.AppendLine("WHERE")
		SQL.AppendLine("  職員ID = " & SyokuinID.ToString)

		RS = New Recordset
		RS.Open(SQL.ToString, ClassDatabase.DB)

		Try
			Ret = Not RS.EOF
		Finally
			RS.Close()
		End Try


		Return Ret
	End Function

	''' <summary>
	''' 職員データ更新
	''' </summary>
	''' <param name="SyokuinID">職員ID</param>
	''' <param name="FieldName"></param>
	''' <param name="Value"></param>
	''' <remarks></remarks>
	Private Sub SaveSyokuin(ByVal SyokuinID As Integer, ByVal FieldName As String, ByVal Value As Object)
		' Same INSERT-or-UPDATE scheme as SaveSyakaiHoken, for M_職員, with
		' ClassShare.Check_M_SyokuinID as the existence test. It opens no transaction and catches
		' nothing, so a database error passes out of CellValueChanged, whose Try only restores the
		' cursor.
		Dim COM As ADODB.Command
		Dim SQL As StringBuilder
		Dim ParamList As New ArrayList

		If Not ClassShare.Check_M_SyokuinID(SyokuinID) Then
			'新規
			SQL = New StringBuilder
			SQL.AppendLine("INSERT INTO M_職員 (")
			SQL.AppendLine("  職員ID,")
			SQL.AppendLine(FieldName)
			SQL.AppendLine(") VALUES (")
			SQL.AppendLine(SyokuinID.ToString & ",")
			' In this form only the 被保険者整理番号 edit passes a String. SikakuDate passes an Integer,
			' which is written into the SQL text, so 0 is stored as 0, not NULL.
			If TypeOf (Value) Is String Then
				If Value.ToString.Trim = "" Then
					SQL.AppendLine("NULL")
				Else
					SQL.AppendLine("?")
					ParamList.Add(Value.ToString.Trim)
				End If
			Else
				SQL.AppendLine(Value.ToString)
			End If
			SQL.AppendLine(")")
		Else
			'更新
			SQL = New StringBuilder
			SQL.AppendLine("UPDATE M_職員 SET")
			If TypeOf (Value) Is String Then
				If Value.ToString.Trim = "" Then
					SQL.AppendLine(FieldName & " = NULL")
				Else
					SQL.AppendLine(FieldName & " = ?")
					ParamList.Add(Value.ToString.Trim)
				End If
			Else
				SQL.AppendLine(FieldName & " = " & Value.ToString)
			End If
			SQL.AppendLine("WHERE")
			SQL.AppendLine("  職員ID = " & SyokuinID.ToString)
		End If


		COM = CreateCommand(SQL.ToString, ParamList)
		COM.Execute()

	End Sub

	''' <summary>
	''' パラメータ付きコマンド作成
	''' </summary>
	''' <param name="CommandText">SQL文</param>
	''' <param name="ParamList">パラメータ値</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Private Function CreateCommand(ByVal CommandText As String, ByVal ParamList As ArrayList) As ADODB.Command
		' Builds an ADODB.Command on ClassDatabase.DB with the parameters appended in ParamList
		' order, which is the order in which they fill the ? marks from left to right. Each value
		' is sent as adVarWChar text, with the size set to the text length but at least 1, so an
		' empty string still gets a size of 1.
		Dim COM As ADODB.Command
		Dim I As Integer
		Dim ParamValue As String

		COM = New ADODB.Command
		COM.ActiveConnection = ClassDatabase.DB
		COM.CommandText = CommandText

		For I = 0 To ParamList.Count - 1
			ParamValue = ParamList(I).ToString
			COM.Parameters.Append(COM.CreateParameter("", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, ParamValue.Length), ParamValue))
		Next

		Return COM
	End Function

	''' <summary>
	''' 取込
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub ButtonImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImport.Click
		' Opens the import dialog modally and disposes it afterwards; this handler does not reload
		' the grid.
		Dim Form As New FormMas_SyokuinHokenImport
		Form.ShowDialog(Me)
		Form.Dispose()
	End Sub


	''' <summary>
	''' Draws two-level column headers for the two three-column groups. A top band carries the group
	''' caption from MergeCells across all three columns; below it, the amount caption spans the
	''' amount and unit columns and the grade caption sits under the grade column. Painting any
	''' header cell of a group redraws the whole group, and e.Handled stops the default header
	''' drawing. Data cells are left to the grid.
	''' </summary>
	Private Sub GridSyokuin_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles GridSyokuin.CellPainting
		Dim Grid As DataGridView = DirectCast(sender, DataGridView)

		'ヘッダー
		If e.ColumnIndex >= 0 AndAlso e.RowIndex < 0 Then
			'背景
			Dim backColorBrush As New SolidBrush(Grid.ColumnHeadersDefaultCellStyle.BackColor)
			Dim gridLineBrush As New Pen(Grid.GridColor)
			Dim foreColorBrush As New SolidBrush(Grid.ColumnHeadersDefaultCellStyle.ForeColor)
			'項目名
			Dim redrawFont As Font = Grid.DefaultCellStyle.Font
			Dim redrawRectangle As Rectangle

			' 文字列描画に関する情報を設定
			Dim sf As New StringFormat()
			sf.Alignment = StringAlignment.Center
			sf.LineAlignment = StringAlignment.Center

			Select Case e.ColumnIndex
				Case enumGrid.KenpoGetugaku, enumGrid.KenpoTani, enumGrid.KenpoToukyu

					'背景を塗りつぶす
					e.Graphics.FillRectangle(backColorBrush, e.CellBounds)
					redrawRectangle = e.CellBounds
					redrawRectangle.X = redrawRectangle.X + 1
					redrawRectangle.Y = redrawRectangle.Y - 1
					redrawRectangle.Width = redrawRectangle.Width - 1
					e.Paint(redrawRectangle, (e.PaintParts And DataGridViewPaintParts.Background))

					' Top band: it starts at the group's first column, is widened by the unit and
					' grade column widths less 2 pixels, and is half the header height minus 4
					' tall. For example, a 40-pixel header gives a 16-pixel band starting 2 pixels
					' down.
					redrawRectangle = Grid.GetCellDisplayRectangle(enumGrid.KenpoGetugaku, e.RowIndex, False)
					redrawRectangle.X = redrawRectangle.X + 1
					redrawRectangle.Y = redrawRectangle.Y + 2
					redrawRectangle.Width = redrawRectangle.Width + Grid.GetCellDisplayRectangle(enumGrid.KenpoTani, e.RowIndex, False).Width
					redrawRectangle.Width = redrawRectangle.Width + Grid.GetCellDisplayRectangle(enumGrid.KenpoToukyu, e.RowIndex, False).Width
					redrawRectangle.Width = redrawRectangle.Width - 2
					redrawRectangle.Height = CInt(redrawRectangle.Height / 2) - 4
					e.Graphics.FillRectangle(backColorBrush, redrawRectangle)

					' データ グリッド ビュー セルの描画に関する情報を設定
					System.Windows.Forms.ControlPaint.DrawBorder3D( _
					e.Graphics, redrawRectangle, Border3DStyle.RaisedInner, Border3DSide.All)

					e.Graphics.DrawString(MergeCells(enumGrid.KenpoGetugaku), redrawFont, foreColorBrush, redrawRectangle, sf)

					' Lower-left box spanning the amount and unit columns. Y is set to half the
					' header height in grid coordinates, which lands in the lower half because the
					' header row begins at the top of the grid; a 40-pixel header gives Y = 20 and
					' height 20.
					redrawRectangle = Grid.GetCellDisplayRectangle(enumGrid.KenpoGetugaku, e.RowIndex, False)
					redrawRectangle.Y = redrawRectangle.Height / 2
					redrawRectangle.Height = (redrawRectangle.Height / 2)
					redrawRectangle.Width = redrawRectangle.Width + Grid.GetCellDisplayRectangle(enumGrid.KenpoTani, e.RowIndex, False).Width
					e.Graphics.FillRectangle(backColorBrush, redrawRectangle)

					System.Windows.Forms.ControlPaint.DrawBorder3D( _
					e.Graphics, redrawRectangle, Border3DStyle.RaisedInner, Border3DSide.All)

					e.Graphics.DrawString(Grid.Columns(enumGrid.KenpoGetugaku).HeaderText, redrawFont, foreColorBrush, redrawRectangle, sf)

					' Lower-right box under the grade column only, inset by 1 pixel on each side.
					redrawRectangle = Grid.GetCellDisplayRectangle(enumGrid.KenpoToukyu, e.RowIndex, False)
					redrawRectangle.X = redrawRectangle.X + 1
					redrawRectangle.Y = redrawRectangle.Height / 2
					redrawRectangle.Height = (redrawRectangle.Height / 2)
					redrawRectangle.Width = redrawRectangle.Width - 2

					e.Graphics.FillRectangle(backColorBrush, redrawRectangle)

					System.Windows.Forms.ControlPaint.DrawBorder3D( _
					e.Graphics, redrawRectangle, Border3DStyle.RaisedInner, Border3DSide.All)

					e.Graphics.DrawString(Grid.Columns(enumGrid.KenpoToukyu).HeaderText, redrawFont, foreColorBrush, redrawRectangle, sf)

				' Same layout for the pension group, from NenkinGetugaku to NenkinToukyu.
				Case enumGrid.NenkinGetugaku, enumGrid.NenkinTani, enumGrid.NenkinToukyu

					'背景を塗りつぶす
					e.Graphics.FillRectangle(backColorBrush, e.CellBounds)
					redrawRectangle = e.CellBounds
					redrawRectangle.X = redrawRectangle.X + 1
					redrawRectangle.Y = redrawRectangle.Y - 1
					redrawRectangle.Width = redrawRectangle.Width - 1
					e.Paint(redrawRectangle, (e.PaintParts And DataGridViewPaintParts.Background))

					redrawRectangle = Grid.GetCellDisplayRectangle(enumGrid.NenkinGetugaku, e.RowIndex, False)
					redrawRectangle.X = redrawRectangle.X + 1
					redrawRectangle.Y = redrawRectangle.Y + 2
					redrawRectangle.Width = redrawRectangle.Width + Grid.GetCellDisplayRectangle(enumGrid.NenkinTani, e.RowIndex, False).Width
					redrawRectangle.Width = redrawRectangle.Width + Grid.GetCellDisplayRectangle(enumGrid.NenkinToukyu, e.RowIndex, False).Width
					redrawRectangle.Width = redrawRectangle.Width - 2
					redrawRectangle.Height = CInt(redrawRectangle.Height / 2) - 4

					e.Graphics.FillRectangle(backColorBrush, redrawRectangle)

					' データ グリッド ビュー セルの描画に関する情報を設定
					System.Windows.Forms.ControlPaint.DrawBorder3D( _
					e.Graphics, redrawRectangle, Border3DStyle.RaisedInner, Border3DSide.All)

					e.Graphics.DrawString(MergeCells(enumGrid.NenkinGetugaku), redrawFont, foreColorBrush, redrawRectangle, sf)

					redrawRectangle = Grid.GetCellDisplayRectangle(enumGrid.NenkinGetugaku, e.RowIndex, False)
					redrawRectangle.Y = redrawRectangle.Height / 2
					redrawRectangle.Height = (redrawRectangle.Height / 2)
					redrawRectangle.Width = redrawRectangle.Width + Grid.GetCellDisplayRectangle(enumGrid.NenkinTani, e.RowIndex, False).Width
					e.Graphics.FillRectangle(backColorBrush, redrawRectangle)

					System.Windows.Forms.ControlPaint.DrawBorder3D( _
					e.Graphics, redrawRectangle, Border3DStyle.RaisedInner, Border3DSide.All)

					e.Graphics.DrawString(Grid.Columns(enumGrid.NenkinGetugaku).HeaderText, redrawFont, foreColorBrush, redrawRectangle, sf)

					redrawRectangle = Grid.GetCellDisplayRectangle(enumGrid.NenkinToukyu, e.RowIndex, False)
					redrawRectangle.X = redrawRectangle.X + 1
					redrawRectangle.Y = redrawRectangle.Height / 2
					redrawRectangle.Height = (redrawRectangle.Height / 2)
					redrawRectangle.Width = redrawRectangle.Width - 2

					e.Graphics.FillRectangle(backColorBrush, redrawRectangle)

					System.Windows.Forms.ControlPaint.DrawBorder3D( _
					e.Graphics, redrawRectangle, Border3DStyle.RaisedInner, Border3DSide.All)

					e.Graphics.DrawString(Grid.Columns(enumGrid.NenkinToukyu).HeaderText, redrawFont, foreColorBrush, redrawRectangle, sf)

				Case Else

					' Other header cells get the default painting and are still marked as handled
					' below.
					e.Paint(e.CellBounds, e.PaintParts)

			End Select

			' The brushes, pen and StringFormat are created on every paint call, so they are
			' disposed here.
			backColorBrush.Dispose()
			gridLineBrush.Dispose()
			foreColorBrush.Dispose()
			sf.Dispose()

			e.Handled = True
		End If

	End Sub

	''' <summary>
	''' 制約用コード
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub GridSyokuin_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridSyokuin.CellEnter
		' Turns the input method off whenever a cell is entered, so keystrokes go straight to the
		' editing control and its KeyPress filter.
		Dim Grid As DataGridView = DirectCast(sender, DataGridView)

		Grid.ImeMode = System.Windows.Forms.ImeMode.Disable

	End Sub

	''' <summary>
	''' 制約用コード
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub GridSyokuin_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridSyokuin.CellLeave

	End Sub

	''' <summary>
	''' 入力可セル以外選択不可
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub GridSyokuin_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridSyokuin.SelectionChanged
		' Keeps the current cell on editable columns. If the user lands on a read-only column, the
		' nearest visible editable column to the left in the same row is chosen, otherwise the
		' nearest one to the right. Setting CurrentCell raises this event again, which then stops
		' because the new column is editable; if no column qualifies, the cell stays where it is.
		Dim Grid As DataGridView = DirectCast(sender, DataGridView)
		Dim C As Integer

		If Grid.CurrentCell Is Nothing Then Exit Sub

		If Grid.CurrentCell.RowIndex >= 0 AndAlso Grid.Columns(Grid.CurrentCell.ColumnIndex).ReadOnly Then
			For C = Grid.CurrentCell.ColumnIndex To 0 Step -1
				If Not Grid.Columns(C).ReadOnly AndAlso Grid.Columns(C).Visible Then
					Grid.CurrentCell = Grid.Rows(Grid.CurrentCell.RowIndex).Cells(C)
					Exit Sub
				End If
			Next

			For C = Grid.CurrentCell.ColumnIndex To Grid.ColumnCount - 1
				If Not Grid.Columns(C).ReadOnly AndAlso Grid.Columns(C).Visible Then
					Grid.CurrentCell = Grid.Rows(Grid.CurrentCell.RowIndex).Cells(C)
					Exit Sub
				End If
			Next

		End If
	End Sub

	''' <summary>
	''' TextBoxに数字以外入力できないようにする
	''' セルがコントロールされたときに実行されます。
	''' </summary>   
	Private Sub GridSyokuin_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles GridSyokuin.EditingControlShowing
		' The grid reuses one editing control for many cells, so the KeyPress filters left from
		' the previous cell are removed before the one for this column is added; otherwise the
		' filters would pile up. SeiriNo, the amounts, the grades and the dates each get their own
		' filter, and other columns get none.
		Dim dgv As System.Windows.Forms.DataGridView = DirectCast(sender, DataGridView)

		If dgv.CurrentCell Is Nothing Then Exit Sub

		If TypeOf e.Control Is System.Windows.Forms.DataGridViewTextBoxEditingControl Then

			Dim tb As System.Windows.Forms.DataGridViewTextBoxEditingControl = DirectCast(e.Control, System.Windows.Forms.DataGridViewTextBoxEditingControl)

			'KeyPressイベントハンドラを削除する
			RemoveHandler tb.KeyPress, AddressOf DataGridViewNumeric_KeyPress
			RemoveHandler tb.KeyPress, AddressOf DataGridView_KeyPress
			RemoveHandler tb.KeyPress, AddressOf DataGridViewCurrency_KeyPress
			RemoveHandler tb.KeyPress, AddressOf DataGridViewDate_KeyPress

			Select Case dgv.CurrentCell.ColumnIndex
				Case enumGrid.SeiriNo
					AddHandler tb.KeyPress, AddressOf DataGridView_KeyPress
				Case enumGrid.KenpoGetugaku, enumGrid.NenkinGetugaku
					AddHandler tb.KeyPress, AddressOf DataGridViewCurrency_KeyPress
				Case enumGrid.KenpoToukyu, enumGrid.NenkinToukyu
					AddHandler tb.KeyPress, AddressOf DataGridViewNumeric_KeyPress
				Case enumGrid.SikakuDate, enumGrid.KaiteiDate
					AddHandler tb.KeyPress, AddressOf DataGridViewDate_KeyPress
				Case Else

			End Select

		End If

		' Masked editing controls are prepared with selectAll False, so their existing text is not
		' selected when editing starts.
		If TypeOf e.Control Is System.Windows.Forms.DataGridViewTextBoxEditingControl Then

		ElseIf TypeOf e.Control Is DataGridViewMaskedTextBoxEditingControl Then
			Dim maskedTB As DataGridViewMaskedTextBoxEditingControl = DirectCast(e.Control, DataGridViewMaskedTextBoxEditingControl)

			maskedTB.PrepareEditingControlForEdit(False)
		End If

	End Sub

	Private Sub GridSyokuin_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles GridSyokuin.CellValidating

	End Sub

	Private Sub GridSyokuin_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridSyokuin.CellValidated

	End Sub

	''' <summary>
	''' データセット作成
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Private Function CreatePrintList(ByVal Syozoku As ModuleComboListBox.ComboItem, ByVal Haizoku As ModuleComboListBox.ComboItem) As Recordset
		' Runs the same join as SetGridSyokuin, adds 介護保険, and keeps only rows whose 印刷 is NULL or
		' 0, which are the rows shown as checked. Only the combo filters apply; a name received
		' from the search window is not used. The caller owns the open recordset and must close
		' it.
		Dim SQL As StringBuilder
		Dim WhereList As New ArrayList
		Dim ParamList As New ArrayList
		Dim I As Integer
		Dim RS As Recordset

		WhereList.Add("(LINK_計算区分.年金 = 1 OR LINK_計算区分.医療保険 = 1)")
		WhereList.Add("(R_社会保険_確定.印刷 IS NULL OR R_社会保険_確定.印刷 = 0)")

		If Syozoku.Data >= 0 Then
			WhereList.Add("LINK_職員マスター.所属名 = ?")
			ParamList.Add(Syozoku.Text)
		End If

		If Haizoku.Data >= 0 Then
			WhereList.Add("LINK_職員マスター.配属名 = ?")
			ParamList.Add(Haizoku.Text)
		End If

		'SQL文を作成する
		SQL = New System.Text.StringBuilder()
		SQL.AppendLine("SELECT")
		SQL.AppendLine("  LINK_職員マスター.職員ID AS 職員ID,")
		SQL.AppendLine("  LINK_職員マスター.所属名,")
		SQL.AppendLine("  LINK_職員マスター.配属名,")
		SQL.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 職員氏名,")
		SQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ,")
		SQL.AppendLine("  LINK_計算区分.医療保険,")
		SQL.AppendLine("  LINK_計算区分.年金,")
		SQL.AppendLine("  LINK_計算区分.介護保険,")
		SQL.AppendLine("  M_職員.被保険者整理番号,")
		SQL.AppendLine("  M_職員.資格取得年月日,")
		SQL.AppendLine("  R_社会保険_確定.*")
		SQL.AppendLine("FROM")
		SQL.AppendLine("  ((((LINK_職員マスター LEFT JOIN M_職員 ON LINK_職員マスター.職員ID = M_職員.職員ID)")
		SQL.AppendLine("  LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
		SQL.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
		SQL.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名)")
		SQL.AppendLine("  LEFT JOIN R_社会保険_確定 ON LINK_職員マスター.職員ID = R_社会保険_確定.職員ID")
		If WhereList.Count > 0 Then
			SQL.AppendLine("WHERE")
			For I = 0 To WhereList.Count - 1
				If I > 0 Then
					SQL.AppendLine("AND " & WhereList(I))
				Else
					SQL.AppendLine(WhereList(I))
				End If
			Next
		End If
		SQL.AppendLine("ORDER BY")
		SQL.AppendLine("  LINK_所属マスター.所属ID,")
		SQL.AppendLine("  LINK_配属マスター.配属ID,")
		SQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")

		'SQL文の実行
		RS = New Recordset()
		RS.Open(CreateCommand(SQL.ToString, ParamList))

		Return RS

	End Function

	''' <summary>
	''' 一覧印刷クリック
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLisyPrint.Click
		' Prints the list report for the checked rows in the current 所属 and 配属. The Finally closes
		' the recordset, including when Exit Sub leaves early.
		Dim RS As Recordset
		Dim xHaizoku As ModuleComboListBox.ComboItem
		Dim xSyozoku As ModuleComboListBox.ComboItem

		xSyozoku = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
		xHaizoku = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)

		RS = CreatePrintList(xSyozoku, xHaizoku)

		Try
			If Not RS.EOF Then
				Call PrintList_XLSPrint(RS)
			Else
				MessageBox.Show(Me, "印刷するデータはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
				Exit Sub
			End If
		Finally
			RS.Close()
		End Try

	End Sub

	''' <summary>
	''' 通知印刷クリック
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub ButtonPrintTuti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrintTuti.Click
		' Prints one notice per row returned by CreatePrintList. At least one Print box must be
		' checked before the options dialog opens. The dialog's choices fill PrintConmdition,
		' TutiMsg, RiyuMsg and JigyoshoData, which PrintTuti_XLSPrint reads afterwards, so all of
		' them must be set before it runs.
		Dim Form As FormMas_SyokuinHokenPrintSelect
		Dim RS As Recordset
		Dim xHaizoku As ModuleComboListBox.ComboItem
		Dim xSyozoku As ModuleComboListBox.ComboItem
		Dim PrintSet As Boolean = False
		Dim stWareki As ModuleDateTime.stReturnWareki
		Dim KetteiHenkouFlg As Boolean
		Dim I As Integer
		Dim RW As DataGridViewRow

		For Each RW In GridSyokuin.Rows
			' A checked cell holds True, which CInt turns into -1, as do the cells set by
			' ButtonAllSelect_Click.
			If CInt(RW.Cells(enumGrid.Print).Value) <> 0 Then
				PrintSet = True
				Exit For
			End If
		Next

		If Not PrintSet Then
			System.Windows.Forms.MessageBox.Show(Me, "１人以上の印刷をチェックしてください。", Me.Text,
					MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If

		Form = New FormMas_SyokuinHokenPrintSelect()

		If Form.ShowDialog(Me) = DialogResult.OK Then

			PrintConmdition.SyoriMonth = Form.SyoriMonth
			PrintConmdition.PrintType = Form.PrintType
			PrintConmdition.PrintDate = Form.PrintDate

			RiyuMsg = ""

			' SyoriMonth is yyyymm; day 01 is appended for the conversion.
			stWareki = SeirekiToWarekiStructure(PrintConmdition.SyoriMonth * 100 + 1)

			' Here CInt is applied before Mod. For yymmdd 50401, CInt(50401/10000) is 5 and
			' CInt(504.01) Mod 100 is 4, giving Kanji & '5年4月分給与より次の通り'.
			TutiMsg = stWareki.Kanji & CInt(stWareki.yymmdd / 10000).ToString & "年" & (CInt(stWareki.yymmdd / 100) Mod 100).ToString & "月分給与より次の通り"

			KetteiHenkouFlg = False
			' Reason codes 0 and 1 make the notice say 『決定』, while codes 2 and 3 alone make it
			' 『変更』. Each chosen reason is padded to 24 characters, so 料率変更 gets 20 trailing
			' spaces. DirectCast needs each item to be a boxed Integer.
			For I = 0 To PrintConmdition.PrintType.Count - 1
				Select Case DirectCast(PrintConmdition.PrintType(I), Integer)
					Case 0
						RiyuMsg = RiyuMsg & "資格取得時決（改）定".ToString.PadRight(24)
						KetteiHenkouFlg = True
					Case 1
						RiyuMsg = RiyuMsg & "定時決定・随時決定".ToString.PadRight(24)
						KetteiHenkouFlg = True
					Case 2
						RiyuMsg = RiyuMsg & "料率変更".ToString.PadRight(24)
					Case 3
						RiyuMsg = RiyuMsg & "介護保険該当年齢到達".ToString.PadRight(24)
				End Select
			Next

			If KetteiHenkouFlg Then
				TutiMsg = TutiMsg & "『決定』となりましたので通知します。"
			Else
				TutiMsg = TutiMsg & "『変更』となりましたので通知します。"
			End If

			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

			Try

				' LoadJigyosho refreshes JigyoshoData; if M_事業所 has no row with ID 1, the values
				' from an earlier load remain.
				Call LoadJigyosho()

			Finally
				Me.Cursor = System.Windows.Forms.Cursors.Default
			End Try

			xSyozoku = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
			xHaizoku = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)

			' The recordset holds the rows whose 印刷 is stored as 0 or NULL, so the check-box edits
			' already saved by CellValueChanged decide who gets a notice.
			RS = CreatePrintList(xSyozoku, xHaizoku)

			Try
				If Not RS.EOF Then
					Call PrintTuti_XLSPrint(RS)
				Else
					MessageBox.Show(Me, "印刷するデータはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
				End If
			Finally
				RS.Close()
			End Try

		End If

		' The dialog is disposed on both the OK and the cancel path.
		Form.Dispose()

	End Sub

	''' <summary>
	''' Reads the M_事業所 row with ID 1 into JigyoshoData, trimming every field except 事業主名.
	''' </summary>
	Private Function LoadJigyosho() As Boolean
		Dim RS As Recordset
		Dim SQL As StringBuilder
		Dim result As Boolean

		SQL = New StringBuilder
		SQL.AppendLine("SELECT")
		SQL.AppendLine("  *")
		SQL.AppendLine("FROM")
		SQL.AppendLine("  M_事業所")
		SQL.AppendLine("WHERE")
		SQL.AppendLine("  ID = 1")

		RS = New Recordset
		RS.Open(SQL.ToString, ClassDatabase.DB)

		Try
			If Not RS.EOF Then
				JigyoshoData.Name = RS.Fields("事業所名").Value.ToString.Trim
				JigyoshoData.JigyouNushiName = RS.Fields("事業主名").Value.ToString
				JigyoshoData.PostNo = RS.Fields("郵便番号").Value.ToString.Trim
				JigyoshoData.Address = RS.Fields("所在地").Value.ToString.Trim
				JigyoshoData.TelNo = RS.Fields("電話番号").Value.ToString.Trim
			End If
		Finally
			RS.Close()
		End Try

		Return result
	End Function

	''' <summary>
	''' 通知印刷
	''' </summary>
	''' <param name="RS"></param>
	''' <remarks></remarks>
	Private Sub PrintTuti_XLSPrint(ByVal RS As Recordset)
		' Fills the 社会保険.XLT template with two notices per sheet, in slots _1 and _2 chosen by
		' Page, and shows the result in a maximised preview. Each notice gets the shared texts,
		' the office, the 配属 and name, the previous and decided monthly amounts in full-width
		' thousands, and the premiums computed for SyoriMonth. RS is read to the end but closed by
		' the caller.
		Dim PageCount As Integer = 1
		Dim SyakaiRyo As ClassSyakaiHoken
		Dim SyakaiGaku As ClassSyakaiHoken.stSyakaiHokenGaku
		Dim saveSyoriMonth As Integer
		Dim Syozoku As String
		Dim Page As Integer = 1
		Dim Kenpo As Integer
		Dim Kaigo As Integer
		Dim Nenkin As Integer
		Dim Ryogaku As Integer
		Dim NenkinRyogaku As Integer

		Syozoku = ""
		SyakaiRyo = New ClassSyakaiHoken
		saveSyoriMonth = -1

		XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
		' The template is loaded from the P_XLT folder under the application's directory.
		XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\" & "社会保険.XLT"

		_viewerControl = New PPLib.frmPreview()
		_viewerControl.WindowState = FormWindowState.Maximized
		_viewerControl.ViewerControl1.Clear()
		_viewerControl.DocumentTitle = "社会保険通知"

		' Report.Start and File open the report. Each sheet is then opened by Page.Start in
		' PrintTuti_NextPage and closed by Page.End.
		XlsReport.Report.Start()

		'ファイルの前処理
		XlsReport.Report.File()

		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

		Try

			If Not RS.EOF Then
				Syozoku = RS.Fields("所属名").Value.ToString
			End If

			Do Until RS.EOF

				' When 所属 changes while the open sheet already holds one notice, that sheet is
				' closed first, so each 所属 starts on a sheet of its own.
				If Syozoku <> RS.Fields("所属名").Value.ToString AndAlso Page = 2 Then
					Page = 1
					PageCount = PageCount + 1
					XlsReport.Page.End()
				End If

				If Page = 1 Then
					Call PrintTuti_NextPage(PageCount)
				End If

				' Kenpo, Kaigo and Nenkin are LINK_計算区分 flags. A 0 flag blanks the matching amount
				' on the notice, and all three are passed to the premium calculation.
				Kenpo = CInt(RS.Fields("医療保険").Value)
				Kaigo = CInt(RS.Fields("介護保険").Value)
				Nenkin = CInt(RS.Fields("年金").Value)

				XlsReport.Cell("**通知_" & Page.ToString & "_1").Value = MSG_TUTI_1

				XlsReport.Cell("**通知_" & Page.ToString & "_2").Value = TutiMsg

				XlsReport.Cell("**理由_" & Page.ToString).Value = RiyuMsg

				XlsReport.Cell("**事業所_" & Page.ToString).Value = JigyoshoData.Name
				XlsReport.Cell("**事業主名_" & Page.ToString).Value = JigyoshoData.JigyouNushiName

				XlsReport.Cell("**印刷年月日_" & Page.ToString).Value = PrintConmdition.PrintDate

				XlsReport.Cell("**所属_" & Page.ToString).Value = RS.Fields("配属名").Value.ToString

				XlsReport.Cell("**氏名_" & Page.ToString).Value = RS.Fields("職員氏名").Value.ToString & "　様"

				' An amount prints only when it is above 0 and its flag is set. 280000 becomes
				' CInt(280), formatted with '0,#' as '280', widened by StrConv to full-width
				' characters, with ' 千円' appended; 1500000 gives '１，５００ 千円'.
				Ryogaku = If(IsDBNull(RS.Fields("従前報酬月額（健保）").Value), 0, CInt(RS.Fields("従前報酬月額（健保）").Value))
				If Ryogaku > 0 AndAlso Kenpo <> 0 Then
					XlsReport.Cell("**健保標準月額_前回_" & Page.ToString).Value = _
						StrConv(String.Format("{0:0,#}", CInt(Ryogaku / 1000)), VbStrConv.Wide) _
						& " 千円"
				Else
					XlsReport.Cell("**健保標準月額_前回_" & Page.ToString).Value = ""
				End If

				NenkinRyogaku = If(IsDBNull(RS.Fields("従前報酬月額（厚年）").Value), 0, CInt(RS.Fields("従前報酬月額（厚年）").Value))
				If NenkinRyogaku > 0 AndAlso Nenkin <> 0 Then
					XlsReport.Cell("**年金標準月額_前回_" & Page.ToString).Value = _
						StrConv(String.Format("{0:0,#}", CInt(NenkinRyogaku / 1000)), VbStrConv.Wide) _
						& " 千円"
				Else
					XlsReport.Cell("**年金標準月額_前回_" & Page.ToString).Value = ""
				End If

				' Ryogaku and NenkinRyogaku end up holding the decided (決定) amounts, and those are
				' the amounts passed to the premium calculation below.
				Ryogaku = If(IsDBNull(RS.Fields("決定報酬月額（健保）").Value), 0, CInt(RS.Fields("決定報酬月額（健保）").Value))
				If Ryogaku > 0 AndAlso Kenpo <> 0 Then
					XlsReport.Cell("**健保標準月額_今回_" & Page.ToString).Value = _
						StrConv(String.Format("{0:0,#}", CInt(Ryogaku / 1000)), VbStrConv.Wide) _
						& " 千円"
				Else
					XlsReport.Cell("**健保標準月額_今回_" & Page.ToString).Value = ""
				End If

				NenkinRyogaku = If(IsDBNull(RS.Fields("決定報酬月額（厚年）").Value), 0, CInt(RS.Fields("決定報酬月額（厚年）").Value))
				If NenkinRyogaku > 0 AndAlso Nenkin <> 0 Then
					XlsReport.Cell("**年金標準月額_今回_" & Page.ToString).Value =
						StrConv(String.Format("{0:0,#}", CInt(NenkinRyogaku / 1000)), VbStrConv.Wide) _
						& " 千円"
				Else
					XlsReport.Cell("**年金標準月額_今回_" & Page.ToString).Value = ""
				End If

				'保険料率取得
				Dim iSyoriMonth As Integer = PrintConmdition.SyoriMonth
				If saveSyoriMonth <> iSyoriMonth Then
					SyakaiRyo.KenpoRitu = SyakaiRyo.GetKenpoRitu(iSyoriMonth)
					SyakaiRyo.NenkinRitu = SyakaiRyo.GetNenkinRitu(iSyoriMonth)
				End If

				SyakaiGaku = SyakaiRyo.CalcKyuyoSyakaiHokenRyo(SyakaiRyo.KenpoRitu, SyakaiRyo.NenkinRitu, Ryogaku, NenkinRyogaku, Kenpo, Kaigo, Nenkin)

				' The health premium prints when it is non-zero and the pension premium only when
				' it is positive, with full-width grouped digits, so 14000 shows as '１４，０００ 円'.
				If SyakaiGaku.Kenpo <> 0 Then
					XlsReport.Cell("**健保保険料_今回_" & Page.ToString).Value = StrConv(String.Format("{0:#,0}", SyakaiGaku.Kenpo), VbStrConv.Wide) & " 円"
				Else
					XlsReport.Cell("**健保保険料_今回_" & Page.ToString).Value = ""
				End If

				If SyakaiGaku.Nenkin > 0 Then
					XlsReport.Cell("**年金保険料_今回_" & Page.ToString).Value = StrConv(String.Format("{0:#,0}", SyakaiGaku.Nenkin), VbStrConv.Wide) & " 円"
				Else
					XlsReport.Cell("**年金保険料_今回_" & Page.ToString).Value = ""
				End If

				Syozoku = RS.Fields("所属名").Value.ToString

				' After the second slot the sheet is closed, and the next row opens a new one. For
				' three rows in one 所属, rows 1 and 2 fill sheet 1 and row 3 takes slot _1 of sheet
				' 2, which the Page.End after the loop closes.
				Page = Page + 1

				If Page > 2 Then
					Page = 1
					PageCount = PageCount + 1
					XlsReport.Page.End()
				End If

				RS.MoveNext()
			Loop
		Finally
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try

		XlsReport.Page.End()

		XlsReport.Report.End()

		_viewerControl.TotalPage = XlsReport.Page.TotalCount
		_viewerControl.ViewerControl1.Document = XlsReport.Document

		_viewerControl.ShowDialog(Me)

	End Sub

	''' <summary>
	''' List report with up to 52 rows per sheet (Row 0 to 51) and a new sheet whenever 所属 changes.
	''' Each sheet is headed by PrintList_NextPage with the 所属, the print date and the page number.
	''' Cells are addressed by name plus a row offset.
	''' </summary>
	Private Sub PrintList_XLSPrint(ByVal RS As Recordset)
		Dim PageCount As Integer = 1
		Dim Row As Integer = 0
		Dim Syozoku As String

		Dim Ryogaku As Integer
		Dim Toukyu As Integer
		Dim stWareki As ModuleDateTime.stReturnWareki

		Syozoku = ""

		XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
		XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\" & "社会保険.XLT"

		_viewerControl = New PPLib.frmPreview()
		_viewerControl.WindowState = FormWindowState.Maximized
		_viewerControl.ViewerControl1.Clear()
		_viewerControl.DocumentTitle = "社会保険一覧"

		XlsReport.Report.Start()

		'ファイルの前処理
		XlsReport.Report.File()

		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

		Try

			If Not RS.EOF Then
				Syozoku = RS.Fields("所属名").Value.ToString
			End If

			Do Until RS.EOF

				' A 所属 change closes the current sheet, so each sheet carries a single 所属.
				If Syozoku <> RS.Fields("所属名").Value.ToString Then
					PageCount = PageCount + 1
					XlsReport.Page.End()
					Row = 0
				End If

				If Row = 0 Then
					Call PrintList_NextPage(PageCount, RS.Fields("所属名").Value.ToString)
				End If

				XlsReport.Cell("**配属", , Row).Value = RS.Fields("配属名").Value.ToString

				XlsReport.Cell("**氏名", , Row).Value = RS.Fields("職員氏名").Value.ToString

				XlsReport.Cell("**整理番号", , Row).Value = RS.Fields("被保険者整理番号").Value.ToString

				' Previous (従前) and decided (決定) amounts and grades follow; NULL or 0 prints
				' blank. Amounts are in thousands, so 280000 gives '280', and grades are
				' right-aligned to two characters, so 5 gives ' 5'.
				Ryogaku = If(IsDBNull(RS.Fields("従前報酬月額（健保）").Value), 0, CInt(RS.Fields("従前報酬月額（健保）").Value))
				If Ryogaku > 0 Then
					XlsReport.Cell("**健保報酬月額（前回）", , Row).Value = String.Format("{0:0,#}", CInt(Ryogaku / 1000))
				Else
					XlsReport.Cell("**健保報酬月額（前回）", , Row).Value = ""
				End If

				Toukyu = If(IsDBNull(RS.Fields("従前等級（健保）").Value), 0, CInt(RS.Fields("従前等級（健保）").Value))
				If Toukyu > 0 Then
					XlsReport.Cell("**健保等級（前回）", , Row).Value = Toukyu.ToString.PadLeft(2)
				Else
					XlsReport.Cell("**健保等級（前回）", , Row).Value = ""
				End If

				Ryogaku = If(IsDBNull(RS.Fields("従前報酬月額（厚年）").Value), 0, CInt(RS.Fields("従前報酬月額（厚年）").Value))
				If Ryogaku > 0 Then
					XlsReport.Cell("**年金報酬月額（前回）", , Row).Value = String.Format("{0:0,#}", CInt(Ryogaku / 1000))
				Else
					XlsReport.Cell("**年金報酬月額（前回）", , Row).Value = ""
				End If

				Toukyu = If(IsDBNull(RS.Fields("従前等級（厚年）").Value), 0, CInt(RS.Fields("従前等級（厚年）").Value))
				If Toukyu > 0 Then
					XlsReport.Cell("**年金等級（前回）", , Row).Value = Toukyu.ToString.PadLeft(2)
				Else
					XlsReport.Cell("**年金等級（前回）", , Row).Value = ""
				End If

				Ryogaku = If(IsDBNull(RS.Fields("決定報酬月額（健保）").Value), 0, CInt(RS.Fields("決定報酬月額（健保）").Value))
				If Ryogaku > 0 Then
					XlsReport.Cell("**健保報酬月額", , Row).Value = String.Format("{0:0,#}", CInt(Ryogaku / 1000))
				Else
					XlsReport.Cell("**健保報酬月額", , Row).Value = ""
				End If

				Toukyu = If(IsDBNull(RS.Fields("決定等級（健保）").Value), 0, CInt(RS.Fields("決定等級（健保）").Value))
				If Toukyu > 0 Then
					XlsReport.Cell("**健保等級", , Row).Value = Toukyu.ToString.PadLeft(2)
				Else
					XlsReport.Cell("**健保等級", , Row).Value = ""
				End If

				Ryogaku = If(IsDBNull(RS.Fields("決定報酬月額（厚年）").Value), 0, CInt(RS.Fields("決定報酬月額（厚年）").Value))
				If Ryogaku > 0 Then
					XlsReport.Cell("**年金報酬月額", , Row).Value = String.Format("{0:0,#}", CInt(Ryogaku / 1000))
				Else
					XlsReport.Cell("**年金報酬月額", , Row).Value = ""
				End If

				Toukyu = If(IsDBNull(RS.Fields("決定等級（厚年）").Value), 0, CInt(RS.Fields("決定等級（厚年）").Value))
				If Toukyu > 0 Then
					XlsReport.Cell("**年金等級", , Row).Value = Toukyu.ToString.PadLeft(2)
				Else
					XlsReport.Cell("**年金等級", , Row).Value = ""
				End If

				' 適用年月 (yyyymm) gets day 01 for the conversion and is shown as Kigou followed by
				' the year and the month, each padded to two characters, without separators.
				If IsNumeric(RS.Fields("適用年月").Value) Then
					stWareki = SeirekiToWarekiStructure(CInt(RS.Fields("適用年月").Value) * 100 + 1)
					If stWareki.Code >= 0 Then
						XlsReport.Cell("**改定年月", , Row).Value = stWareki.Kigou & CInt(stWareki.yymmdd / 10000).ToString.PadLeft(2) & CInt(stWareki.yymmdd / 100 Mod 100).ToString.PadLeft(2)
					Else
						XlsReport.Cell("**改定年月", , Row).Value = ""
					End If
				Else
					XlsReport.Cell("**改定年月", , Row).Value = ""
				End If

				Syozoku = RS.Fields("所属名").Value.ToString

				Row = Row + 1

				' For 60 rows in one 所属, rows 0 to 51 fill page 1; Row then reaches 52, the page
				' ends, and the remaining 8 rows go on page 2.
				If Row > 51 Then
					Row = 0
					PageCount = PageCount + 1
					XlsReport.Page.End()
				End If

				RS.MoveNext()
			Loop
		Finally
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try

		' Closes the last sheet and then the report before the document is handed to the preview.
		XlsReport.Page.End()

		XlsReport.Report.End()

		_viewerControl.TotalPage = XlsReport.Page.TotalCount
		_viewerControl.ViewerControl1.Document = XlsReport.Document

		_viewerControl.ShowDialog(Me)

	End Sub

	''' <summary>
	''' 通知印刷ヘッド
	''' </summary>
	''' <param name="PageCount"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Private Function PrintTuti_NextPage(ByVal PageCount As Integer) As AdvanceSoftware.VBReport7.ErrorNo
		' Opens a new notice sheet for the next pair of notices.
		XlsReport.Page.Start("社会保険料について（控え）", "1")

		Return XlsReport.ErrorNo
	End Function

	Private Function PrintList_NextPage(ByVal PageCount As Integer, ByVal SyozokuName As String) As AdvanceSoftware.VBReport7.ErrorNo

		' Opens a list sheet and writes its header: the 所属 name, today's date as yyyy-MM-dd, and
		' the page number.
		XlsReport.Page.Start("社会保険一覧", "1")

		XlsReport.Cell("**所属名").Value = SyozokuName

		XlsReport.Cell("**印刷日").Value = "印刷日：" & String.Format("{0:yyyy-MM-dd}", Now)

		XlsReport.Cell("**ページ番号").Value = "ﾍﾟｰｼﾞ番号：" & PageCount.ToString

		Return XlsReport.ErrorNo

	End Function

	''' <summary>
	''' 全選択・全解除クリック
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub ButtonAllSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAllSelect.Click
		Dim Row As DataGridViewRow
		Dim [Set] As Boolean

		' The first click writes False (unchecked) to every row, matching the designer text 全解除;
		' later clicks alternate. Each assignment raises CellValueChanged, so every row's 印刷 flag is
		' saved one at a time. True (checked) saves 0 and False saves -1.
		[Set] = PrintAll

		For Each Row In Me.GridSyokuin.Rows
			Row.Cells(enumGrid.Print).Value = [Set]
		Next

		' The caption names what the next click will do: after clearing all rows it reads 全選択, and
		' after checking all rows it reads 全解除.
		PrintAll = Not PrintAll

		If Not PrintAll Then
			ButtonAllSelect.Text = "全解除(&S)"
			ButtonAllSelect.BackColor = Color.Plum
		Else
			ButtonAllSelect.Text = "全選択(&S)"
			ButtonAllSelect.BackColor = Color.Aquamarine
		End If
	End Sub

	''' <summary>
	''' CSV出力クリック
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub ButtonCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCsv.Click
		' Exports the checked rows of the current 所属 and 配属. XmlExport writes the rows to
		' SyokuinSyaho.xml in a temp folder, and CSV.CsvExport runs afterwards. The ClassCsvXslt
		' constructor is given that same XML name, the XSLT name and the chosen output path.
		' Errors during the export are reported, not thrown.
		Dim xHaizoku As ModuleComboListBox.ComboItem
		Dim xSyozoku As ModuleComboListBox.ComboItem
		Dim RS As Recordset

		xSyozoku = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
		xHaizoku = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)

		RS = CreatePrintList(xSyozoku, xHaizoku)

		' When there is nothing to export, the recordset is closed and no save dialog appears.
		If Not RS.EOF Then

			SaveFileDialog1.Filter = "ＣＳＶ(カンマ区切り)(*.csv)|*.csv"
			SaveFileDialog1.FileName = Me.Text

			If SaveFileDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

				Dim CSV As ClassCsvXslt = New ClassCsvXslt("SyokuinSyaho.xslt", "SyokuinSyaho.xml", SaveFileDialog1.FileName)

				Try

					Call XmlExport(RS)

					CSV.CsvExport()

					Me.Cursor = System.Windows.Forms.Cursors.Default
					MessageBox.Show(Me, "ＣＳＶデータを作成しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
				Catch ex As Exception
					Me.Cursor = System.Windows.Forms.Cursors.Default
					System.Windows.Forms.MessageBox.Show(Me, "ＣＳＶデータの作成に失敗しました。" & vbNewLine & ex.Message, Me.Text, _
									MessageBoxButtons.OK, MessageBoxIcon.Error)
				End Try
			End If

		Else
			MessageBox.Show(Me, "ＣＳＶ出力するデータはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
			RS.Close()
			Exit Sub
		End If

		RS.Close()

	End Sub

	Private Sub XmlExport(ByVal RS As Recordset)
		' Copies the recordset into the DataSet built by IniDataSet and writes it as XML. The
		' first DataRow holds the column names as its values, and every value is text.
		Dim ds As DataSet = IniDataSet()
		Dim TargetTable As DataTable = Nothing

		TargetTable = ds.Tables.Item("PersonalData")

		Dim NewDeleteRow As DataRow = Nothing

		'見出し
		NewDeleteRow = TargetTable.NewRow()

		NewDeleteRow.Item("職員ID") = "職員ID"
		NewDeleteRow.Item("所属名") = "所属名"
		NewDeleteRow.Item("配属名") = "配属名"
		NewDeleteRow.Item("氏名") = "氏名"
		NewDeleteRow.Item("整理番号") = "整理番号"
		NewDeleteRow.Item("取得年月日") = "取得年月日"
		NewDeleteRow.Item("前回標準報酬月額（健康保険）") = "前回標準報酬月額（健康保険）"
		NewDeleteRow.Item("前回標準報酬月額（健康保険）等級") = "前回標準報酬月額（健康保険）等級"
		NewDeleteRow.Item("前回標準報酬月額（厚生年金）") = "前回標準報酬月額（厚生年金）"
		NewDeleteRow.Item("前回標準報酬月額（厚生年金）等級") = "前回標準報酬月額（厚生年金）等級"
		NewDeleteRow.Item("標準報酬月額（健康保険）") = "標準報酬月額（健康保険）"
		NewDeleteRow.Item("標準報酬月額（健康保険）等級") = "標準報酬月額（健康保険）等級"
		NewDeleteRow.Item("標準報酬月額（厚生年金）") = "標準報酬月額（厚生年金）"
		NewDeleteRow.Item("標準報酬月額（厚生年金）等級") = "標準報酬月額（厚生年金）等級"
		NewDeleteRow.Item("改定年月") = "改定年月"

		TargetTable.Rows.Add(NewDeleteRow)

		Do Until RS.EOF

			NewDeleteRow = TargetTable.NewRow()

			NewDeleteRow.Item("職員ID") = RS.Fields("職員ID").Value.ToString
			NewDeleteRow.Item("所属名") = RS.Fields("所属名").Value.ToString
			NewDeleteRow.Item("配属名") = RS.Fields("配属名").Value.ToString
			NewDeleteRow.Item("氏名") = RS.Fields("職員氏名").Value.ToString
			NewDeleteRow.Item("整理番号") = RS.Fields("被保険者整理番号").Value.ToString

			' A NULL 資格取得年月日 becomes 0. A Code not above 0, or any exception during conversion,
			' leaves the field blank; yymmdd 51203 gives Kanji & '5年12月3日'.
			Dim sikaku As Integer = If(IsDBNull(RS.Fields("資格取得年月日").Value), 0, CInt(RS.Fields("資格取得年月日").Value))
			Try
				Dim W As ModuleDateTime.stReturnWareki = SeirekiToWarekiStructure(sikaku)
				If W.Code > 0 Then
					NewDeleteRow.Item("取得年月日") = W.Kanji & CInt(W.yymmdd / 10000).ToString & "年" & (CInt(W.yymmdd / 100) Mod 100).ToString & "月" & (W.yymmdd Mod 100).ToString & "日"
				Else
					NewDeleteRow.Item("取得年月日") = ""
				End If

			Catch
				NewDeleteRow.Item("取得年月日") = ""
			End Try

			If IsNumeric(RS.Fields("従前報酬月額（健保）").Value) Then
				' Amounts are in thousands with grouping, so 1500000 gives '1,500'. The grades are
				' integers placed into string columns.
				NewDeleteRow.Item("前回標準報酬月額（健康保険）") = String.Format("{0:#,0}", CInt(CInt(RS.Fields("従前報酬月額（健保）").Value) / 1000))
			Else
				NewDeleteRow.Item("前回標準報酬月額（健康保険）") = ""
			End If

			If IsNumeric(RS.Fields("従前等級（健保）").Value) Then
				NewDeleteRow.Item("前回標準報酬月額（健康保険）等級") = CInt(RS.Fields("従前等級（健保）").Value)
			Else
				NewDeleteRow.Item("前回標準報酬月額（健康保険）等級") = ""
			End If

			If IsNumeric(RS.Fields("従前報酬月額（厚年）").Value) Then
				NewDeleteRow.Item("前回標準報酬月額（厚生年金）") = String.Format("{0:#,0}", CInt(CInt(RS.Fields("従前報酬月額（厚年）").Value) / 1000))
			Else
				NewDeleteRow.Item("前回標準報酬月額（厚生年金）") = ""
			End If

			If IsNumeric(RS.Fields("従前等級（厚年）").Value) Then
				NewDeleteRow.Item("前回標準報酬月額（厚生年金）等級") = CInt(RS.Fields("従前等級（厚年）").Value)
			Else
				NewDeleteRow.Item("前回標準報酬月額（厚生年金）等級") = ""
			End If

			If IsNumeric(RS.Fields("決定報酬月額（健保）").Value) Then
				NewDeleteRow.Item("標準報酬月額（健康保険）") = String.Format("{0:#,0}", CInt(CInt(RS.Fields("決定報酬月額（健保）").Value) / 1000))
			Else
				NewDeleteRow.Item("標準報酬月額（健康保険）") = ""
			End If

			If IsNumeric(RS.Fields("決定等級（健保）").Value) Then
				NewDeleteRow.Item("標準報酬月額（健康保険）等級") = CInt(RS.Fields("決定等級（健保）").Value)
			Else
				NewDeleteRow.Item("標準報酬月額（健康保険）等級") = ""
			End If

			If IsNumeric(RS.Fields("決定報酬月額（厚年）").Value) Then
				NewDeleteRow.Item("標準報酬月額（厚生年金）") = String.Format("{0:#,0}", CInt(CInt(RS.Fields("決定報酬月額（厚年）").Value) / 1000))
			Else
				NewDeleteRow.Item("標準報酬月額（厚生年金）") = ""
			End If

			If IsNumeric(RS.Fields("決定等級（厚年）").Value) Then
				NewDeleteRow.Item("標準報酬月額（厚生年金）等級") = CInt(RS.Fields("決定等級（厚年）").Value)
			Else
				NewDeleteRow.Item("標準報酬月額（厚生年金）等級") = ""
			End If

			If IsNumeric(RS.Fields("適用年月").Value) Then
				' yyyymm gains day 01 for the conversion, and only the year and month are written.
				Dim tekiyou As Integer = CInt(RS.Fields("適用年月").Value) * 100 + 1
				Dim W As ModuleDateTime.stReturnWareki = SeirekiToWarekiStructure(tekiyou)
				If W.Code > 0 Then
					NewDeleteRow.Item("改定年月") = W.Kanji & CInt(W.yymmdd / 10000).ToString & "年" & (CInt(W.yymmdd / 100) Mod 100).ToString & "月"
				Else
					NewDeleteRow.Item("改定年月") = ""
				End If
			Else
				NewDeleteRow.Item("改定年月") = ""
			End If

			TargetTable.Rows.Add(NewDeleteRow)

			RS.MoveNext()
		Loop

		' GetTempPath ends with a separator, so this gives a folder named after the assembly
		' inside the temp folder, created when missing. WriteXml overwrites the XML file on every
		' export.
		Dim Path As String = System.IO.Path.GetTempPath() & My.Application.Info.AssemblyName

		If Not System.IO.Directory.Exists(Path) Then System.IO.Directory.CreateDirectory(Path)

		ds.WriteXml(Path & "\SyokuinSyaho.xml")

	End Sub

	''' <summary>
	''' Builds the SyakaiHoken DataSet with one table, PersonalData, of 15 string columns. XmlExport
	''' sets these columns by name, so a rename must be made in both places.
	''' </summary>
	Private Function IniDataSet() As DataSet
		Dim DS As DataSet
		Dim DT As DataTable

		DS = New DataSet("SyakaiHoken")

		DT = DS.Tables.Add("PersonalData")

		With DT.Columns
			.Add("職員ID", GetType(String))
			.Add("所属名", GetType(String))
			.Add("配属名", GetType(String))
			.Add("氏名", GetType(String))
			.Add("整理番号", GetType(String))
			.Add("取得年月日", GetType(String))
			.Add("前回標準報酬月額（健康保険）", GetType(String))
			.Add("前回標準報酬月額（健康保険）等級", GetType(String))
			.Add("前回標準報酬月額（厚生年金）", GetType(String))
			.Add("前回標準報酬月額（厚生年金）等級", GetType(String))
			.Add("標準報酬月額（健康保険）", GetType(String))
			.Add("標準報酬月額（健康保険）等級", GetType(String))
			.Add("標準報酬月額（厚生年金）", GetType(String))
			.Add("標準報酬月額（厚生年金）等級", GetType(String))
			.Add("改定年月", GetType(String))
		End With

		Return DS
	End Function

	''' <summary>
	'''パース処理（セルに値が入った時）
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub GridSyokuin_CellParsing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellParsingEventArgs) Handles GridSyokuin.CellParsing
		' Turns typed text into the stored integer before the value is committed: SikakuDate
		' through InputDateToInteger and KaiteiDate through InputMonthToInteger. Only a result
		' above 0 is applied; otherwise ParsingApplied stays False and the grid's own parsing
		' handles the text.
		Dim Grid As DataGridView = DirectCast(sender, DataGridView)
		Dim iDate As Integer
		Dim iMonth As Integer

		Select Case e.ColumnIndex
			Case enumGrid.SikakuDate
				If e.Value.ToString() <> "" Then
					iDate = InputDateToInteger(e.Value.ToString)
					If iDate > 0 Then
						e.Value = iDate.ToString
						e.ParsingApplied = True
					End If
				End If

			Case enumGrid.KaiteiDate
				If e.Value.ToString() <> "" Then
					iMonth = InputMonthToInteger(e.Value.ToString)
					If iMonth > 0 Then
						e.Value = iMonth
						e.ParsingApplied = True
					End If
				End If
		End Select
	End Sub

	''' <summary>
	''' 絞込条件
	''' </summary>
	''' <param name="sender">このイベントを発生させたオブジェクト</param>
	''' <param name="e">イベントのデータ</param>
	''' <remarks></remarks>
	Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
		' Keeps a single search window. ModuleSearch.FormFindSearch returns an open one, which is
		' activated, or Nothing, in which case a new FormSyokuin_Search opens as an MDI child with
		' RecvHandle set to this form's Handle; WndProc receives the reply as WM_COPYDATA.
		Dim Form As System.Windows.Forms.Form
		Dim F As FormSyokuin_Search

		Form = ModuleSearch.FormFindSearch()

		If Form Is Nothing Then
			F = New FormSyokuin_Search
			F.MdiParent = Me.MdiParent
			F.RecvHandle = Me.Handle
			F.Show()
		Else
			Form.Activate()
		End If

	End Sub

End Class
