' Shows and edits the bonus hours and bonus amounts of non-full-time staff for one year and one
' season (summer or winter), and also prints and exports them as CSV. All data is keyed by
' SyoriYear and SikyuType, combined as SyoriYear*100+KeisanMonth into the 処理年月 value of R_賞与非常勤.
' These two fields change only during load (through the radio button handlers) and in
' ButtonMonthChange_Click. Every grid refresh goes through SetGridSyouyo: it first has
' SetSyoyoGetuji insert missing rows built from summed attendance hours, then reads the rows back
' through CreateSyouyoSQL and keeps those that ClassSyoyoShiharai.checkHijoukinSyouyo accepts.
' Grid edits are saved cell by cell through SaveSyouyo. The bulk calculation multiplies a saved
' rate by the corrected hours, or by the actual hours when no correction is set.
Imports ADODB
Imports ZDBL
Imports ZUTL
Imports ZUTL.ModuleComboListBox
Imports ZUTL.ModuleDataGridView
Imports ZUTL.ModuleMessages
Imports ZUTL.ModuleShare
Imports ZUTL.ModuleControlColor
Imports ZUTL.ModuleLinkList
Imports ZUTL.ModuleDateTime
Imports System.Text
Imports System.Xml
Imports AldaZo.ClassKintai
Imports System.IO
Imports PPLib
Imports ZUTL.ModuleDataGridViewCellKey

''' --------------------------------------------------------------------
''' <summary>
'''   非常勤賞与計算画面
''' </summary>
''' <remarks>
''' </remarks>
''' --------------------------------------------------------------------
Public Class FormSyoyo_Hijoukin

    '----------------------------------------------------------------------
    ' フォーム変数定義
    '----------------------------------------------------------------------
#Region "フォーム変数定義"
    ''' <summary>
    ''' False until FormSyoyo_Hijoukin_Load finishes. The radio button handlers act only while this
    ''' is False, so after load a change of season takes effect only through
    ''' ButtonMonthChange_Click.
    ''' </summary>
    Private FormLoaded As Boolean = False
    ''' <summary>
    ''' Column names in R_勤怠①, built from "固定勤怠" plus the enum's number. SetSyoyoGetuji sums both
    ''' columns, and both names are handed to the hours history form.
    ''' </summary>
    Private KeiyakuJikanName As String = "固定勤怠" & CStr(enumKoteiKintaiNo.KeiyakuKinmuJikan)            '契約時間
    Private Zangyo100Name As String = "固定勤怠" & CStr(enumKoteiKintaiNo.Zangyou100)
    ''' <summary>
    ''' Digit format for hour values. It is filled at load from the fixed attendance item with
    ''' KintaiNo 17 and used by the grid formatting, the printout and the XML export.
    ''' </summary>
    Private keiyakuKintaiFormat As stKetaFormat
    Private kintai As New ClassKintai

    ''' <summary>
    ''' One entry per season, indexed by the enumSikyuType value minus 1. Summer (1) is keyed to
    ''' month 6 and collects months 10 through 3; winter (2) is keyed to month 12 and collects
    ''' months 4 through 9. The constructor sets only the first four fields.
    ''' </summary>
    Public ArraySikyuType() As stSikyuType = {New stSikyuType(1, 6, 10, 3), New stSikyuType(2, 12, 4, 9)}
    Public Structure stSikyuType
        Public SikyuType As Integer
        Public KeisanMonth As Integer       ' 計算月
        ''' <summary>
        ''' SyukeiStartDate and SyukeiEndDate hold month numbers, not dates. They are combined with
        ''' a year as year*100+month, so for year Y month 10 becomes Y*100+10.
        ''' </summary>
        Public SyukeiStartDate As Integer
        Public SyukeiEndDate As Integer
        Public TaisyokuKijun As Integer

        Public Sub New(ByVal _sikyuTYpe As Integer, ByVal _keisanMonth As Integer, ByVal _syukeiStartDate As Integer, ByVal _syukeiEndDate As Integer)
            SikyuType = _sikyuTYpe
            KeisanMonth = _keisanMonth
            SyukeiStartDate = _syukeiStartDate
            SyukeiEndDate = _syukeiEndDate
        End Sub

    End Structure

    ''' <summary>
    ''' The period that is currently applied. TextBoxYear and the radio buttons can hold a different
    ''' pending choice until ButtonMonthChange_Click copies it here, and gridSyouyo_CellEnter warns
    ''' while the two differ.
    ''' </summary>
    Private SikyuType As stSikyuType
    Private SyoriYear As Integer

    ''' <summary>
    ''' Grid column indices. SetGridSyouyo writes cells by the literal indices 0 to 9 in this same
    ''' order, so moving a column requires changing both places.
    ''' </summary>
    Private Enum enumGrid
        SyokuinID = 0
        SyozokuName = 1
        HaizokuName = 2
        Name = 3
        Kubun = 4
        SaiyoDate = 5
        Jisseki = 6
        Syusei = 7
        Sikyu = 8
        JikanView = 9
    End Enum

    ''' <summary>
    ''' The values 1 and 2 match stSikyuType.SikyuType. Several methods test SikyuType.SikyuType = 1
    ''' directly to mean summer.
    ''' </summary>
    Private Enum enumSikyuType
        KAKI = 1
        TOUKI = 2
    End Enum

#End Region

    ''' <summary>
    ''' Greys every read-only column with CellDisableColor and clears the colour of editable ones,
    ''' so the designer's ReadOnly flags decide which columns look editable.
    ''' </summary>
    Private Sub SetGridColumns()
        '再描画中断
        SetRedraw(gridSyouyo.Handle, 0)
        ' The Finally block turns redraw back on even if the colouring loop throws; otherwise the
        ' grid would stay frozen.
        Try
            For Each oColumn As DataGridViewColumn In gridSyouyo.Columns
                If oColumn.ReadOnly = True Then
                    oColumn.DefaultCellStyle.BackColor = CellDisableColor
                Else
                    oColumn.DefaultCellStyle.BackColor = System.Drawing.Color.Empty
                End If
            Next
        Finally
            '再描画再開
            SetRedraw(gridSyouyo.Handle, 1)
            'かならず１回再描画
            gridSyouyo.Refresh()
        End Try
    End Sub

#Region "フォームロード処理"
    ''' --------------------------------------------------------------------
    ''' <summary>
    '''   フォームロード処理
    ''' </summary>
    ''' <param name="sender">呼び出し元コントロール</param>
    ''' <param name="e">イベントハンドラ</param>
    ''' <remarks>
    '''   Change History
    ''' </remarks>
    ''' --------------------------------------------------------------------
    Private Sub FormSyoyo_Hijoukin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load order matters. The season is chosen first, then the hour format, then the combo
        ' boxes, and only then is the grid filled.
        FormLoaded = False
        Cursor = Cursors.WaitCursor
        '最小サイズをデザインサイズに設定
        MinimumSize = Size
        ' MinimumSize is taken from the designer size before the form is resized to the MDI client
        ' area, so the form cannot shrink below its design layout.
        Size = ClassShare.MDIChientSize(Me)
        SyoriYear = ClassApplication.SyoriYear

        ' Month 6 or earlier selects summer, later months select winter. Setting Checked raises
        ' CheckedChanged while FormLoaded is still False when the state actually changes, and that
        ' handler sets SikyuType and the rate box that SetGridSyouyo relies on. For example,
        ' SyoriMonth 6 gives key Y*100+6, and SyoriMonth 7 gives key Y*100+12.
        If ClassApplication.SyoriMonth <= 6 Then
            RadioButtonKaki.Checked = True
            LabelKikan.Text = "10月 1日～ 3月31日"
        Else
            RadioButtonTouki.Checked = True
            LabelKikan.Text = "4月 1日～ 9月30日"
        End If
        TextBoxYear.Text = SyoriYear.ToString

        ' DoubleBuffered is a non-public property of DataGridView, so it is set through reflection
        ' to cut flicker when the whole grid is rebuilt.
        Dim dgvType As Type = GetType(DataGridView)
        Dim dgvPropertyInfo As System.Reflection.PropertyInfo = dgvType.GetProperty("DoubleBuffered", _
                       System.Reflection.BindingFlags.Instance Or _
                       System.Reflection.BindingFlags.NonPublic)
        dgvPropertyInfo.SetValue(gridSyouyo, True, Nothing)


        ' Loads the fixed attendance definitions. The loop stops at the first item numbered 17; if
        ' none matches, keiyakuKintaiFormat keeps the structure's default value.
        kintai.LoadKintai_1(False)

        For Each KoteiItem As stKintai In kintai.KoteiKintai
            If KoteiItem.KintaiNo = 17 Then
                keiyakuKintaiFormat = SetKetaFormat(KoteiItem.Keta)
                Exit For
            End If
        Next

        Try
            ' The handlers are detached while the combos are filled, so setting SelectedIndex to 0
            ' inside the fill does not rebuild the grid before everything is ready. They are
            ' re-attached before the single initial load.
            RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged


            SetComboSyozoku()
            SetComboHaizoku()

            AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged

            SetGridColumns()

            ' Both combos are at index 0 here, the "all" items whose Data is -1, so the first load
            ' applies no section or placement filter.
            Dim oSyozoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ComboItem)
            Dim oHaizoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ComboItem)

            SetGridSyouyo(oSyozoku, oHaizoku)
        Finally
            Cursor = Cursors.Default
        End Try

        FormLoaded = True
    End Sub
#End Region

#Region "設定マスターより賞与集計データ(R_賞与非常勤)作成"
    ''' --------------------------------------------------------------------
    ''' <summary>
    '''   集計期間内の契約時間を職員ごとに集計し、賞与集計データを作成します。
    ''' </summary>
    ''' <param name="SyoriMonth">処理年月</param>
    ''' <remarks>
    ''' 	Change History
    ''' </remarks>
    ''' --------------------------------------------------------------------
    Private Sub SetSyoyoGetuji(ByVal SyoriMonth As Integer)
        Dim rsSyouyoHijoukin As Recordset
        Dim rsKinmuHijoukin As Recordset

        Dim SyukeiMonth As Integer
        Dim SyukeiMonthFrom As Integer

        ' The summer period starts in the previous year. For SyoriYear Y, summer reads
        ' (Y-1)*100+10 through Y*100+3, and winter reads Y*100+4 through Y*100+9.
        If SikyuType.SikyuType = enumSikyuType.KAKI Then
            SyukeiMonthFrom = (SyoriYear - 1) * 100 + SikyuType.SyukeiStartDate
            SyukeiMonth = SyoriYear * 100 + SikyuType.SyukeiEndDate
        Else
            SyukeiMonthFrom = SyoriYear * 100 + SikyuType.SyukeiStartDate
            SyukeiMonth = SyoriYear * 100 + SikyuType.SyukeiEndDate
        End If

        ' Reads the existing rows of the target month. The keyset cursor with pessimistic locking
        ' is what lets the loop below add new rows through the same recordset.
        Dim SQL As New StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  職員ID,")
        SQL.AppendLine("  処理年月,")
        SQL.AppendLine("  実績労働時間")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  R_賞与非常勤")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  処理年月 = " & SyoriMonth.ToString)

        rsSyouyoHijoukin = New Recordset
        ' This Open runs before the Try. A failure here reaches the caller's Catch in
        ' SetGridSyouyo, while failures inside the Try are handled and reported by this method
        ' itself.
        rsSyouyoHijoukin.Open(SQL.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)

        ClassDatabase.DB.BeginTrans()
        Try

            '賞与の指定月に該当する指定期間内の総労働時間取得（全員分）
            Dim JikanName() As String = {"R_勤怠①." & KeiyakuJikanName, "R_勤怠①." & Zangyo100Name}

            SQL = New StringBuilder
            SQL.AppendLine("SELECT")
            SQL.AppendLine("  LINK_職員マスター.職員ID,")
            ' IIF(ISNULL(...)) turns a null column into 0 so that one missing value does not make
            ' the month's sum null. The total is contract hours plus 100% overtime, added over
            ' every month in the range.
            SQL.AppendLine("  SUM(IIF(ISNULL(" & JikanName(0) & "), 0, " & JikanName(0) & ") + IIF(ISNULL(" & JikanName(1) & "), 0, " & JikanName(1) & ")) AS 契約時間合計")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  (LINK_職員マスター")
            SQL.AppendLine("  LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
            SQL.AppendLine("  LEFT JOIN R_勤怠① ON LINK_職員マスター.職員ID = R_勤怠①.職員ID")
            SQL.AppendLine("WHERE")
            ' Because these conditions test R_勤怠① columns, employees with no attendance rows in
            ' the range drop out despite the LEFT JOIN. Months whose contract hours are null or 0
            ' drop out entirely, together with their overtime.
            SQL.AppendLine("  (R_勤怠①.処理年月 >= " & SyukeiMonthFrom.ToString & " AND R_勤怠①.処理年月 <= " & SyukeiMonth.ToString & ")")
            SQL.AppendLine("  AND (NOT R_勤怠①." & KeiyakuJikanName & " IS NULL AND R_勤怠①." & KeiyakuJikanName & " <> 0)")
            ' Same eligibility rules as CreateSyouyoSQL: employees with no bonus flag, full-time
            ' employees and employees on the Teiji salary method are excluded.
            SQL.AppendLine("  AND LINK_計算区分.賞与支給 <> " & CStr(enumSyouyo.None))
            SQL.AppendLine("  AND LINK_職員マスター.勤務種別 <> " & CStr(enumKinmuSyubetu.Jokin))
            SQL.AppendLine("  AND LINK_計算区分.給与計算 <> " & CStr(ClassKyuyo.enumKyuyoKeisan.Teiji))
            SQL.AppendLine("GROUP BY")
            SQL.AppendLine("  LINK_職員マスター.職員ID")

            rsKinmuHijoukin = New Recordset
            rsKinmuHijoukin.Open(SQL.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

            Try
                ' For each summed employee, the existing recordset is filtered by ID. A row is
                ' added only when none exists for the month, so rows already present keep their
                ' earlier hours even if attendance has changed since; ButtonReCalc_Click deletes
                ' them so they get rebuilt.
                While rsKinmuHijoukin.EOF = False
                    rsSyouyoHijoukin.Filter = "職員ID = " & rsKinmuHijoukin("職員ID").Value.ToString
                    If rsSyouyoHijoukin.EOF Then
                        rsSyouyoHijoukin.AddNew()
                        rsSyouyoHijoukin.Fields("職員ID").Value = rsKinmuHijoukin("職員ID").Value
                        rsSyouyoHijoukin.Fields("処理年月").Value = SyoriMonth
                        rsSyouyoHijoukin.Fields("実績労働時間").Value = rsKinmuHijoukin("契約時間合計").Value
                        rsSyouyoHijoukin.Update()
                    End If
                    rsKinmuHijoukin.MoveNext()
                End While

            Finally
                rsKinmuHijoukin.Close()
            End Try

            '-------------------------------------------------------------
            ClassDatabase.DB.CommitTrans()
        Catch ex As Exception
            ' Rolls back and shows the error without rethrowing, so SetGridSyouyo carries on,
            ' commits its own transaction and shows the grid.
            ClassDatabase.DB.RollbackTrans()
            MessageBox.Show(Me, "賞与計算の登録に失敗しました。" & vbCrLf & ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "賞与集録SQL作成"
    ''' --------------------------------------------------------------------
    ''' <summary>
    '''   賞与データのSQL作成
    ''' </summary>
    ''' <returns></returns>
    ''' <param name="Syozoku"></param>
    ''' <param name="Haizoku"></param>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------
    Private Function CreateSyouyoSQL(ByVal Syozoku As ComboItem, ByVal Haizoku As ComboItem, ByVal SyokuinName As String) As Recordset
        ' Returns an open forward-only, read-only recordset; every caller closes it in a Finally
        ' block.
        CreateSyouyoSQL = New Recordset

        Dim SQL As System.Text.StringBuilder

        Dim WhereAl As New ArrayList()


        ' The "all" combo items carry Data -1 and add no filter. Specific items carry their master
        ' ID, but the filter compares the displayed name text, with single quotes doubled for the
        ' SQL literal.
        If Syozoku.Data >= 0 Then
            WhereAl.Add("LINK_職員マスター.所属名 = '" & Replace(Syozoku.Text, "'", "''") & "'")
        End If
        If Haizoku.Data >= 0 Then
            WhereAl.Add("LINK_職員マスター.配属名 = '" & Replace(Haizoku.Text, "'", "''") & "'")
        End If
        ' Prefix match on the surname and given name joined without a space, or on the furigana
        ' column. The search form's text arrives here through WndProc.
        If SyokuinName <> "" Then
            Dim SafeName As String = Replace(SyokuinName, "'", "''")
            Dim NameSql = "(LINK_職員マスター.名字 + LINK_職員マスター.名前 LIKE '" & SafeName & "%' OR LINK_職員マスター.ﾌﾘｶﾞﾅ LIKE '" & SafeName & "%')"
            WhereAl.Add(NameSql)
        End If
        ' Excludes full-time staff and the Teiji salary method; the no-bonus exclusion is written
        ' into the main WHERE clause further down.
        WhereAl.Add("LINK_職員マスター.勤務種別 <> " & CStr(enumKinmuSyubetu.Jokin))
        WhereAl.Add("LINK_計算区分.給与計算 <> " & CStr(ClassKyuyo.enumKyuyoKeisan.Teiji))


        SQL = New System.Text.StringBuilder()

        SQL.AppendLine("SELECT")
        SQL.AppendLine("  LINK_職員マスター.職員ID,")
        SQL.AppendLine("  LINK_職員マスター.所属名,")
        SQL.AppendLine("  LINK_職員マスター.配属名,")
        SQL.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 職員氏名,")
        SQL.AppendLine("  LINK_職員マスター.生年月日,")
        SQL.AppendLine("  LINK_職員マスター.勤務種別,")
        SQL.AppendLine("  M_職員.採用年月日,")
        SQL.AppendLine("  LINK_計算区分.賞与支給,")

        ' Three correlated subqueries each fetch one field of the employee's row for the key
        ' month, so the result carries actual hours, corrected hours and bonus amount side by
        ' side.
        SQL.AppendLine("  (")
        SQL.AppendLine("    SELECT")
        SQL.AppendLine("      R_賞与非常勤.実績労働時間")
        SQL.AppendLine("    FROM")
        SQL.AppendLine("      R_賞与非常勤")
        SQL.AppendLine("    WHERE")
        SQL.AppendLine("      処理年月 = " & (SyoriYear * 100 + SikyuType.KeisanMonth).ToString)
        SQL.AppendLine("      AND R_賞与非常勤.職員ID = LINK_職員マスター.職員ID")
        SQL.AppendLine("  ) AS 実績労働時間,")

        SQL.AppendLine("  (")
        SQL.AppendLine("    SELECT")
        SQL.AppendLine("      R_賞与非常勤.修正労働時間")
        SQL.AppendLine("    FROM")
        SQL.AppendLine("      R_賞与非常勤")
        SQL.AppendLine("    WHERE")
        SQL.AppendLine("      処理年月 = " & (SyoriYear * 100 + SikyuType.KeisanMonth).ToString)
        SQL.AppendLine("      AND R_賞与非常勤.職員ID = LINK_職員マスター.職員ID")
        SQL.AppendLine("  ) AS 修正労働時間,")

        SQL.AppendLine("  (")
        SQL.AppendLine("    SELECT")
        SQL.AppendLine("      R_賞与非常勤.賞与支給額")
        SQL.AppendLine("    FROM")
        SQL.AppendLine("      R_賞与非常勤")
        SQL.AppendLine("    WHERE")
        SQL.AppendLine("      処理年月 = " & (SyoriYear * 100 + SikyuType.KeisanMonth).ToString)
        SQL.AppendLine("      AND R_賞与非常勤.職員ID = LINK_職員マスター.職員ID")
        SQL.AppendLine("  ) AS 賞与支給額")

        SQL.AppendLine("FROM")
        ' The WHERE condition on R_賞与非常勤.処理年月 turns its LEFT JOIN into a required match. Only
        ' employees that already have a row for the key month appear, which is why SetGridSyouyo
        ' runs SetSyoyoGetuji first.
        SQL.AppendLine("  ((((LINK_職員マスター")
        SQL.AppendLine("  LEFT JOIN R_賞与非常勤 ON LINK_職員マスター.職員ID = R_賞与非常勤.職員ID)")
        SQL.AppendLine("  LEFT JOIN M_職員 ON LINK_職員マスター.職員ID = M_職員.職員ID)")
        SQL.AppendLine("  LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
        SQL.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
        SQL.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  LINK_計算区分.賞与支給 <> " & CStr(enumSyouyo.None))
        SQL.AppendLine("  AND R_賞与非常勤.処理年月 = " & CStr(SyoriYear * 100 + SikyuType.KeisanMonth).ToString)
        ' Keeps employees with no valid retirement date, or with one on or after the first day of
        ' KeisanMonth. In summer, someone who left before day 1 of month 6 of SyoriYear is
        ' excluded.
        SQL.AppendLine("  AND (NOT ISDATE(LINK_職員マスター.退職年月日) OR LINK_職員マスター.退職年月日 >= #" & New Date(SyoriYear, SikyuType.KeisanMonth, 1) & "#)")

        If WhereAl.Count > 0 Then
            For ii As Integer = 0 To WhereAl.Count - 1
                SQL.AppendLine("  AND " & WhereAl(ii).ToString)
            Next

        End If

        ' Rows come out grouped by section ID. PrintList_XLSPrint starts a new page whenever the
        ' section name changes, so this order decides the page breaks.
        SQL.AppendLine("ORDER BY")
        SQL.AppendLine("  LINK_所属マスター.所属ID,")
        SQL.AppendLine("  LINK_配属マスター.配属ID,")
        SQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")

        CreateSyouyoSQL.Open(SQL.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

    End Function

    ''' --------------------------------------------------------------------
    ''' <summary>
    '''   賞与データの表示
    ''' </summary>
    ''' <returns></returns>
    ''' <param name="Syozoku"></param>
    ''' <param name="Haizoku"></param>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------
    Private Sub SetGridSyouyo(ByVal Syozoku As ComboItem, ByVal HaiZoku As ComboItem, Optional SyokuinName As String = "")
        ' Redraw stays off until the Finally block at the end, so the grid is repainted once after
        ' all rows are in.
        Cursor = Cursors.WaitCursor
        SetRedraw(gridSyouyo.Handle, 0)

        ' Creates any missing rows for the key month first. On failure, redraw and the cursor are
        ' restored and the method returns before the grid is cleared, so the rows already shown
        ' stay visible.
        ClassDatabase.DB.BeginTrans()
        Try
            SetSyoyoGetuji(SyoriYear * 100 + SikyuType.KeisanMonth)
            ClassDatabase.DB.CommitTrans()
        Catch ex As Exception
            ClassDatabase.DB.RollbackTrans()
            MessageBox.Show(Me, "賞与非常勤の作成に失敗しました。" & vbCrLf & ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            SetRedraw(gridSyouyo.Handle, 1)
            Cursor = Cursors.Default
            Return
        End Try

        Dim rsSyouyou As Recordset

        Dim row As DataGridViewRow = Nothing

        Try
            ' The current cell is cleared first, so an edit in progress ends in its own row.
            gridSyouyo.CurrentCell = Nothing
            ' All rows are rebuilt on every call. A name filter survives only if the caller passes
            ' it again.
            gridSyouyo.Rows.Clear()

            rsSyouyou = CreateSyouyoSQL(Syozoku, HaiZoku, SyokuinName)

            Dim SaiyouDate As Date
            Dim SaiyouWareki As ModuleDateTime.stReturnWareki
            Try
                While rsSyouyou.EOF = False
                    ' Only employees accepted by checkHijoukinSyouyo get a row, tested with 1
                    ' April of SyoriYear for both seasons. The printout and the CSV export use the
                    ' same call, so all three show the same set of people.
                    If ClassSyoyoShiharai.checkHijoukinSyouyo(rsSyouyou, DateTime.Parse(SyoriYear.ToString + "/4/1")) Then
                        row = New DataGridViewRow
                        row.CreateCells(gridSyouyo)

                        row.Cells(0).Value = rsSyouyou.Fields("職員ID").Value
                        row.Cells(1).Value = rsSyouyou.Fields("所属名").Value.ToString
                        row.Cells(2).Value = rsSyouyou.Fields("配属名").Value.ToString
                        row.Cells(3).Value = rsSyouyou.Fields("職員氏名").Value.ToString

                        ' Converts the hire date to the Japanese era form. For example, yymmdd
                        ' 30401 gives year CInt(3.0401) = 3, month CInt(304.01 Mod 100) = 4 and
                        ' day 1, shown as Kigou & "3. 4. 1". Month and day are space-padded to two
                        ' characters and the year is not. Because mmdd stays at most 1231 and the
                        ' day at most 31, the fractions stay below .5, so CInt's rounding gives
                        ' the same result as truncation.
                        If IsDate(rsSyouyou.Fields("採用年月日").Value) Then
                            SaiyouDate = CDate(rsSyouyou.Fields("採用年月日").Value)
                            SaiyouWareki = ModuleDateTime.SeirekiToWarekiStructure(SaiyouDate.Year * 10000 + SaiyouDate.Month * 100 + SaiyouDate.Day)
                            row.Cells(5).Value = SaiyouWareki.Kigou & CInt(SaiyouWareki.yymmdd / 10000).ToString & "." & CInt((SaiyouWareki.yymmdd / 100) Mod 100).ToString.PadLeft(2) & "." & (SaiyouWareki.yymmdd Mod 100).ToString.PadLeft(2)
                        Else
                            row.Cells(5).Value = ""
                        End If

                        ' Unknown work type values show a blank category instead of throwing.
                        Select Case CInt(rsSyouyou.Fields("勤務種別").Value)
                            Case CInt(enumKinmuSyubetu.Jokin)
                                row.Cells(4).Value = KinmuSyubetuArray(enumKinmuSyubetu.Jokin).Name
                            Case CInt(enumKinmuSyubetu.HiJokin)
                                row.Cells(4).Value = KinmuSyubetuArray(enumKinmuSyubetu.HiJokin).Name
                            Case CInt(enumKinmuSyubetu.Syokutaku)
                                row.Cells(4).Value = KinmuSyubetuArray(enumKinmuSyubetu.Syokutaku).Name
                            Case Else
                                row.Cells(4).Value = ""
                        End Select

                        ' Null values become 0. gridSyouyo_CellFormatting shows 0 as a blank cell,
                        ' so an empty record and a true zero look the same.
                        row.Cells(6).Value = If(IsDBNull(rsSyouyou.Fields("実績労働時間").Value), 0, CDbl(rsSyouyou.Fields("実績労働時間").Value))
                        row.Cells(7).Value = If(IsDBNull(rsSyouyou.Fields("修正労働時間").Value), 0, CDbl(rsSyouyou.Fields("修正労働時間").Value))
                        row.Cells(8).Value = If(IsDBNull(rsSyouyou.Fields("賞与支給額").Value), 0, CInt(rsSyouyou.Fields("賞与支給額").Value))
                        ' Caption of the history button column; clicking it is handled in
                        ' gridSyouyo_CellContentClick.
                        row.Cells(9).Value = "実績履歴"

                        gridSyouyo.Rows.Add(row)
                    End If

                    rsSyouyou.MoveNext()
                End While
            Finally
                rsSyouyou.Close()
            End Try

        Finally
            SetRedraw(gridSyouyo.Handle, 1)
            gridSyouyo.Refresh()
            Cursor = Cursors.Default
        End Try

        ' Counts only the rows that passed the eligibility check, not every row the query
        ' returned.
        LabelCount.Text = "表示人数 " & gridSyouyo.Rows.Count.ToString & "人"
    End Sub
#End Region

#Region "所属コンボボックスにデータをセットする"
    ''' --------------------------------------------------------------------
    ''' <summary>
    '''   所属コンボボックスにデータをセットする
    ''' </summary>
    ''' <remarks>
    '''   Change History
    ''' </remarks>
    ''' --------------------------------------------------------------------
    Private Sub SetComboSyozoku()
        SetRedraw(ComboBoxSyozoku.Handle, 0)
        Try
            ComboBoxSyozoku.Items.Clear()
            ' The first entry means "all sections". Its Data of -1 is what makes CreateSyouyoSQL
            ' skip the section filter.
            ComboBoxSyozoku.Items.Add(New ComboItem("すべての所属", -1, ""))

            Dim rsSyozoku As Recordset

            Dim SQL As System.Text.StringBuilder

            SQL = New System.Text.StringBuilder()
            SQL.AppendLine("SELECT")
            SQL.AppendLine("  *")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  LINK_所属マスター")
            SQL.AppendLine("ORDER BY")
            SQL.AppendLine("  所属ID")

            rsSyozoku = New Recordset()
            rsSyozoku.Open(SQL.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
            Try
                While Not rsSyozoku.EOF
                    ' Each entry keeps the section ID as Data and the name as Text. Filtering
                    ' later uses the Text, so the order of the list follows the ID while matching
                    ' follows the name.
                    ComboBoxSyozoku.Items.Add(New ComboItem(rsSyozoku.Fields("所属名").Value.ToString, _
                                                                CInt(rsSyozoku.Fields("所属ID").Value), ""))
                    rsSyozoku.MoveNext()
                End While
            Finally
                rsSyozoku.Close()
            End Try

        Finally
            SetRedraw(ComboBoxSyozoku.Handle, 1)
            ComboBoxSyozoku.Refresh()
        End Try

        ' The count is never 0 because of the "all" entry. The drop-down height is capped at 100
        ' items, and selecting index 0 restores the "all" filter.
        If ComboBoxSyozoku.Items.Count > 0 Then
            ComboBoxSyozoku.MaxDropDownItems = Math.Min(ComboBoxSyozoku.Items.Count, 100)
            ComboBoxSyozoku.SelectedIndex = 0
        End If
    End Sub
#End Region

#Region "配属コンボボックスにデータをセットする"
    ''' --------------------------------------------------------------------
    ''' <summary>
    '''   配属コンボボックスにデータをセットする
    ''' </summary>
    ''' <remarks>
    '''   Change History
    ''' </remarks>
    ''' --------------------------------------------------------------------
    Private Sub SetComboHaizoku()
        Cursor = Cursors.WaitCursor
        SetRedraw(ComboBoxHaizoku.Handle, 0)
        Try
            ComboBoxHaizoku.Items.Clear()
            ' Same "all" entry with Data -1 as the section combo.
            ComboBoxHaizoku.Items.Add(New ComboItem("すべての配属", -1, ""))

            Dim rsHaizoku As Recordset

            Dim SQL As System.Text.StringBuilder

            SQL = New System.Text.StringBuilder()
            SQL.AppendLine("SELECT")
            SQL.AppendLine("  *")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  LINK_配属マスター")
            SQL.AppendLine("ORDER BY")
            SQL.AppendLine("  配属ID")

            rsHaizoku = New Recordset()
            rsHaizoku.Open(SQL.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
            Try
                While Not rsHaizoku.EOF
                    ComboBoxHaizoku.Items.Add(New ComboItem(rsHaizoku.Fields("配属名").Value.ToString, _
                                                                CInt(rsHaizoku.Fields("配属ID").Value), ""))
                    rsHaizoku.MoveNext()
                End While
            Finally
                rsHaizoku.Close()
            End Try

            ' Resetting to index 0 happens inside the Try, before redraw resumes. During load the
            ' handler is detached, so this does not trigger a grid reload.
            ComboBoxHaizoku.SelectedIndex = 0
            ComboBoxHaizoku.MaxDropDownItems = Math.Min(ComboBoxHaizoku.Items.Count, 100)

        Finally
            SetRedraw(ComboBoxHaizoku.Handle, 1)
            ComboBoxHaizoku.Refresh()
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "所属コンボボックスの変更値が変わったら読込み直す"
    ''' --------------------------------------------------------------------
    ''' <summary>
    '''   所属コンボボックスの変更値が変わったら読込み直す
    ''' </summary>
    ''' <param name="sender">呼び出し元コントロール</param>
    ''' <param name="e">イベントハンドラ</param>
    ''' <remarks>
    '''   Change History
    ''' </remarks>
    ''' --------------------------------------------------------------------
    Private Sub ComboBoxSyozoku_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
             ComboBoxSyozoku.SelectedIndexChanged

        ' Rebuilds the grid with both current selections. No name is passed, so a name filter
        ' received from the search form is dropped on any combo change.
        Dim oSyozoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ComboItem)
        Dim oHaizoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ComboItem)

        SetGridSyouyo(oSyozoku, oHaizoku)
    End Sub
#End Region

#Region "配属コンボボックスの変更値が変わったら読込み直す"
    ''' --------------------------------------------------------------------
    ''' <summary>
    '''   配属コンボボックスの変更値が変わったら読込み直す
    ''' </summary>
    ''' <param name="sender">呼び出し元コントロール</param>
    ''' <param name="e">イベントハンドラ</param>
    ''' <remarks>
    '''   Change History
    ''' </remarks>
    ''' --------------------------------------------------------------------
    Private Sub ComboBoxHaizoku_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
             ComboBoxHaizoku.SelectedIndexChanged

        ' Same rebuild as the section handler, including dropping any name filter.
        Dim oSyozoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ComboItem)
        Dim oHaizoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ComboItem)

        SetGridSyouyo(oSyozoku, oHaizoku)
    End Sub
#End Region

#Region "再集計処理"
    ''' --------------------------------------------------------------------
    ''' <summary>
    '''   再集計処理
    ''' </summary>
    ''' <param name="sender">呼び出し元コントロール</param>
    ''' <param name="e">イベントハンドラ</param>
    ''' <remarks>
    '''   Change History
    ''' </remarks>
    ''' --------------------------------------------------------------------
    Private Sub ButtonReCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReCalc.Click
        Dim SikyuTypeName As String

        ' The confirmation text follows the radio button, while the rows deleted below follow the
        ' applied SyoriYear and SikyuType.
        If RadioButtonKaki.Checked Then
            SikyuTypeName = SyoriYear.ToString & "年 夏期賞与 を再計算します。" & vbCrLf
        Else
            SikyuTypeName = SyoriYear.ToString & "年 冬期賞与 を再計算します。" & vbCrLf
        End If

        If MessageBox.Show(Me, SikyuTypeName & "変更されたデータは失われます。よろしいですか？", _
            Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

            ClassDatabase.DB.BeginTrans()

            Try
                Dim SQL As System.Text.StringBuilder

                SQL = New System.Text.StringBuilder()
                ' Removes every row of the key month, including corrected hours and bonus amounts
                ' entered by hand. SetGridSyouyo then recreates the rows from attendance totals.
                SQL.AppendLine("DELETE")
                SQL.AppendLine("FROM")
                SQL.AppendLine("  R_賞与非常勤")
                SQL.AppendLine("WHERE")
                SQL.AppendLine("  処理年月 = " & CStr(SyoriYear * 100 + SikyuType.KeisanMonth).ToString)

                ClassDatabase.DB.Execute(SQL.ToString)

                ' The delete is committed before the grid reload, so a failed reload does not
                ' bring the deleted rows back.
                ClassDatabase.DB.CommitTrans()

                Dim oSyozoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ComboItem)
                Dim oHaizoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ComboItem)

                SetGridSyouyo(oSyozoku, oHaizoku)

            Catch ex As Exception
                ClassDatabase.DB.RollbackTrans()
                MessageBox.Show(Me, "非常勤賞与の作成に失敗しました。" & vbCrLf & ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If

    End Sub
#End Region

#Region "閉じる処理"
    ''' --------------------------------------------------------------------
    ''' <summary>
    '''   閉じる処理
    ''' </summary>
    ''' <param name="sender">呼び出し元コントロール</param>
    ''' <param name="e">イベントハンドラ</param>
    ''' <remarks>
    '''   Change History
    ''' </remarks>
    ''' --------------------------------------------------------------------
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Close()
    End Sub
#End Region

#Region "数値セルの表示書式設定"
    ''' --------------------------------------------------------------------
    ''' <summary>
    '''   数値セルの表示書式設定（0 は空欄表示）
    ''' </summary>
    ''' <param name="sender">呼び出し元コントロール</param>
    ''' <param name="e">イベントハンドラ</param>
    ''' <remarks>
    '''   Change History
    ''' </remarks>
    ''' --------------------------------------------------------------------
    Private Sub gridSyouyo_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridSyouyo.CellFormatting
        Dim DataGridView As DataGridView = CType(sender, DataGridView)

        ' Changes only the displayed text; the stored cell value stays numeric. Hours use
        ' keiyakuKintaiFormat, and amounts use grouping, for example 1234567 becomes "1,234,567";
        ' zero and non-numeric values show blank.
        Select Case e.ColumnIndex
            Case enumGrid.Jisseki, enumGrid.Syusei
                If IsNumeric(e.Value) Then
                    If CDbl(e.Value) <> 0 Then
                        e.Value = String.Format(keiyakuKintaiFormat.ketaFormat, CDbl(e.Value))
                    Else
                        e.Value = ""
                    End If
                Else
                    e.Value = ""
                End If
            Case enumGrid.Sikyu
                If IsNumeric(e.Value) Then
                    If CInt(e.Value) <> 0 Then
                        e.Value = String.Format("{0:#,0}", CInt(e.Value))
                    Else
                        e.Value = ""
                    End If
                Else
                    e.Value = ""
                End If
        End Select

    End Sub
#End Region

#Region "H20.4改正検討中（２）賞与計算単価を賞与計算画面で設定（給与計算方法と同じにする）"
    ''' <summary>
    ''' Returns the rate of the latest month up to SyoriMonth, or 0 when there is none. Callers
    ''' then leave the rate box empty.
    ''' </summary>
    Private Function GetHijoukinTanka(ByVal SyoriMonth As Integer) As Integer
        ' Because of the <= condition with descending order, a rate carries forward. If a rate was
        ' saved only for Y*100+6, the winter key Y*100+12 also returns it.
        Dim ret As Integer = 0
        Dim rs As Recordset

        Dim SQL As New StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  *")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  R_賞与非常勤_単価")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  処理年月 <= " & SyoriMonth.ToString)
        SQL.AppendLine("ORDER BY")
        SQL.AppendLine("  処理年月 DESC")

        rs = New Recordset
        rs.Open(SQL.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        Try
            If rs.EOF = False Then
                ret = CInt(rs.Fields("単価").Value)
            End If
        Finally
            rs.Close()
        End Try

        Return ret
    End Function
#End Region

#Region "夏期冬期ラジオボタン処理"
    Private Sub RadioButtonKaki_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonKaki.CheckedChanged
        Dim RadioButton As RadioButton = CType(sender, RadioButton)

        ' Acts only during load. After load, toggling the radio button changes nothing until
        ' ButtonMonthChange_Click does the same work and reloads the grid.
        If FormLoaded = False Then
            If RadioButton.Checked = True Then
                ' KAKI - 1 = 0 selects the summer entry of ArraySikyuType.
                SikyuType = ArraySikyuType(enumSikyuType.KAKI - 1)

                ' The rate box is refilled for the newly selected key month, with grouped digits
                ' such as "1,000", or left empty when no rate is stored.
                Dim Tanka As Integer = GetHijoukinTanka(SyoriYear * 100 + SikyuType.KeisanMonth)
                If Tanka > 0 Then
                    TextBoxTanka.Text = String.Format("{0:#,0}", Tanka)
                Else
                    TextBoxTanka.Text = ""
                End If


                LabelKikan.Text = "10月 1日～ 3月31日"
            End If
        End If
    End Sub

    Private Sub RadioButtonTouki_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonTouki.CheckedChanged
        Dim RadioButton As RadioButton = CType(sender, RadioButton)
        If FormLoaded = False Then
            If RadioButton.Checked = True Then
                ' TOUKI - 1 = 1 selects the winter entry; the rest mirrors the summer handler.
                SikyuType = ArraySikyuType(enumSikyuType.TOUKI - 1)
                Dim Tanka As Integer = GetHijoukinTanka(SyoriYear * 100 + SikyuType.KeisanMonth)
                If Tanka > 0 Then
                    TextBoxTanka.Text = String.Format("{0:#,0}", Tanka)
                Else
                    TextBoxTanka.Text = ""
                End If
                LabelKikan.Text = "4月 1日～ 9月30日"
            End If
        End If
    End Sub
#End Region

#Region "賞与データ変更時保存処理"
    Private Sub gridSyouyo_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSyouyo.CellValueChanged
        Dim dataGridView As DataGridView = CType(sender, DataGridView)

        ' Header events (RowIndex -1) are skipped. The employee ID is read from column 0 of the
        ' same row.
        If e.RowIndex >= 0 Then
            Dim rowSyokuinID As Integer = CInt(dataGridView(0, e.RowIndex).Value)
            ' Only corrected hours and bonus amounts are saved, one field per edit. Non-numeric
            ' input is stored as 0. The bulk calculation in ButtonKeisan_Click writes bonus cells
            ' too, and those writes reach the database through this same path.
            Select Case e.ColumnIndex
                Case enumGrid.Syusei
                    Dim FieldName As String = "修正労働時間"
                    Dim Value As Double = If(IsNumeric(dataGridView(e.ColumnIndex, e.RowIndex).Value), CDbl(dataGridView(e.ColumnIndex, e.RowIndex).Value), 0)

                    SaveSyouyo(rowSyokuinID, FieldName, Value)
                Case enumGrid.Sikyu
                    Dim FieldName As String = "賞与支給額"
                    Dim Value As Integer = If(IsNumeric(dataGridView(e.ColumnIndex, e.RowIndex).Value), CInt(dataGridView(e.ColumnIndex, e.RowIndex).Value), 0)

                    SaveSyouyo(rowSyokuinID, FieldName, Value)
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Writes one field of the employee's row for the key month, adding the row with its key fields
    ''' if it is missing. FieldName is placed into the SQL text as is; the only callers pass the two
    ''' fixed column names. Each call updates on its own, without a transaction.
    ''' </summary>
    Private Sub SaveSyouyo(ByVal SyokuinID As Integer, ByVal FieldName As String, ByVal Value As Object)
        Dim rs As Recordset

        Dim SQL As New StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  職員ID,")
        SQL.AppendLine("  処理年月,")
        SQL.AppendLine(FieldName)
        SQL.AppendLine("FROM")
        SQL.AppendLine("  R_賞与非常勤")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  職員ID = " & SyokuinID.ToString)
        SQL.AppendLine("  AND 処理年月 = " & (SyoriYear * 100 + SikyuType.KeisanMonth).ToString)

        rs = New Recordset
        rs.Open(SQL.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)

        Try
            ' No row yet for this employee and month, so a new one is started and given its key
            ' fields before the value is set.
            If rs.EOF Then
                rs.AddNew()
                rs.Fields("職員ID").Value = SyokuinID
                rs.Fields("処理年月").Value = SyoriYear * 100 + SikyuType.KeisanMonth
            End If

            rs.Fields(FieldName).Value = Value

            rs.Update()

        Finally
            rs.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Stores the rate for the key month only, adding the row when missing. GetHijoukinTanka later
    ''' finds it for this month and any later month with no rate of its own.
    ''' </summary>
    Private Sub SaveSyoyoTanka(ByVal tanka As Integer)
        Dim rs As Recordset

        Dim SQL As New StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  処理年月,")
        SQL.AppendLine("  単価")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  R_賞与非常勤_単価")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  処理年月 = " & (SyoriYear * 100 + SikyuType.KeisanMonth).ToString)


        rs = New Recordset
        rs.Open(SQL.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)

        Try
            If rs.EOF Then
                rs.AddNew()
                rs.Fields("処理年月").Value = SyoriYear * 100 + SikyuType.KeisanMonth
            End If

            rs.Fields("単価").Value = tanka

            rs.Update()

        Finally
            rs.Close()
        End Try


    End Sub
#End Region

#Region "支給額計算ボタンをクリックすると一括計算ダイアログを表示する"
    Private Sub ButtonKeisan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonKeisan.Click

        ' The rate box holds grouped text such as "1,000", which IsNumeric and CInt accept. The
        ' rate is saved before the dialog opens, so it is kept even when the dialog is cancelled.
        If IsNumeric(TextBoxTanka.Text) Then
            Dim tanka As Integer = CInt(TextBoxTanka.Text)
            SaveSyoyoTanka(tanka)
            Dim FormSyoyoKeisan As New FormSyoyo_HijoukinSelectKeisan
            If FormSyoyoKeisan.ShowDialog(Me) = DialogResult.OK Then
                ' "Displayed people" works only on the rows currently in the grid, so the combo
                ' filters and any name filter apply.
                If FormSyoyoKeisan.RadioButtonDisplayPerson.Checked = True Then
                    Dim str As String = "表示者全員の計算を開始します。よろしいですか？" & vbCrLf
                    str &= "単価(" & String.Format("{0:#,0}", tanka) & "円)"

                    If MessageBox.Show(Me, str, Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        Cursor = Cursors.WaitCursor
                        Try
                            ' Uses corrected hours when they are non-zero, otherwise actual hours.
                            ' With a rate of 1,200, actual 10.5 and corrected 0, the amount is
                            ' 12,600; with corrected 8 it is 9,600. The value is written as
                            ' grouped text, rounded to whole yen by the format, and
                            ' gridSyouyo_CellValueChanged saves it.
                            For Each row As DataGridViewRow In gridSyouyo.Rows
                                Dim jikan As Double = If(IsNumeric(row.Cells(enumGrid.Jisseki).Value), CDbl(row.Cells(enumGrid.Jisseki).Value), 0)
                                Dim syuseiJikan As Double = If(IsNumeric(row.Cells(enumGrid.Syusei).Value), CDbl(row.Cells(enumGrid.Syusei).Value), 0)
                                If syuseiJikan <> 0 Then
                                    jikan = syuseiJikan
                                End If
                                row.Cells(enumGrid.Sikyu).Value = String.Format("{0:#,0}", tanka * jikan)
                            Next
                        Finally
                            Cursor = Cursors.Default
                        End Try
                    End If
                ElseIf FormSyoyoKeisan.RadioButtonAllPerson.Checked = True Then
                    Cursor = Cursors.WaitCursor
                    Try
                        Dim rs As Recordset = CreateSyouyoSQL(New ComboItem("", -1, ""), New ComboItem("", -1, ""), "")
                        Dim cmd As New Command
                        Dim SQL As New StringBuilder
                        cmd.ActiveConnection = ClassDatabase.DB
                        ' Updates existing rows only; employees without a row for the key month
                        ' are left untouched. The parameters are appended in the same order their
                        ' placeholders appear in the statement text, so keep both in step if the
                        ' statement changes.
                        SQL.AppendLine("UPDATE R_賞与非常勤 SET")
                        SQL.AppendLine("  賞与支給額 = @賞与支給額")
                        SQL.AppendLine("WHERE")
                        SQL.AppendLine("  処理年月 = " & CStr(SyoriYear * 100 + SikyuType.KeisanMonth).ToString)
                        SQL.AppendLine("  AND 職員ID = @職員ID")
                        cmd.CommandText = SQL.ToString
                        cmd.Parameters.Append(cmd.CreateParameter("@賞与支給額", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput))
                        cmd.Parameters.Append(cmd.CreateParameter("@職員ID", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput))

                        Try
                            While rs.EOF = False

                                ' The bonus amount is the rate times corrected hours when they are
                                ' non-zero, otherwise times actual hours, matching the rule used
                                ' for displayed rows.
                                If ClassSyoyoShiharai.checkHijoukinSyouyo(rs, DateTime.Parse(SyoriYear.ToString + "/4/1")) Then
                                    Dim syuseiJikan As Double = If(IsNumeric(rs.Fields("実績労働時間").Value), CDbl(rs.Fields("実績労働時間").Value), 0)
                                    Dim jisseki As Double = If(IsNumeric(rs.Fields("修正労働時間").Value), CDbl(rs.Fields("修正労働時間").Value), 0)
                                    If jisseki <> 0 Then
                                        syuseiJikan = jisseki
                                    End If

                                    CType(cmd.Parameters("@職員ID"), Parameter).Value = rs.Fields("職員ID").Value
                                    CType(cmd.Parameters("@賞与支給額"), Parameter).Value = tanka * syuseiJikan

                                    cmd.Execute()

                                End If

                                rs.MoveNext()
                            End While

                        Finally
                            rs.Close()
                        End Try

                        ' Reloads with the current filters so the newly written amounts appear.
                        Dim oSyozoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ComboItem)
                        Dim oHaizoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ComboItem)

                        SetGridSyouyo(oSyozoku, oHaizoku)

                    Finally
                        Cursor = Cursors.Default
                    End Try
                End If
            End If
        Else
            MessageBox.Show(Me, "単価を設定してください。", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub ButtonKeisan_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ButtonKeisan.DragEnter
        Dim txtbox As DataGridView = DirectCast(sender, DataGridView)
        txtbox.ImeMode = ImeMode.Disable
    End Sub
#End Region

    Private Sub gridSyouyo_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles gridSyouyo.EditingControlShowing
        Dim DataGridView As DataGridView = CType(sender, DataGridView)
        ' The grid reuses one editing text box for every cell. The previous KeyPress handler is
        ' removed first so it is never attached twice; the numeric filter is then attached only
        ' for the corrected-hours and bonus columns.
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            Dim txtbx As DataGridViewTextBoxEditingControl = DirectCast(e.Control, DataGridViewTextBoxEditingControl)
            '前のイベントだけはずす
            RemoveHandler txtbx.KeyPress, AddressOf DataGridViewNumericWithDecimal_KeyPress

            Select Case DataGridView.CurrentCell.ColumnIndex
                Case enumGrid.Syusei
                    AddHandler txtbx.KeyPress, AddressOf DataGridViewNumericWithDecimal_KeyPress
                Case enumGrid.Sikyu
                    AddHandler txtbx.KeyPress, AddressOf DataGridViewNumericWithDecimal_KeyPress
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Performs the same reload as the section and placement handlers. It has no Handles clause.
    ''' </summary>
    Private Sub ComboBoxKinmukeitai_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oSyozoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ComboItem)
        Dim oHaizoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ComboItem)

        SetGridSyouyo(oSyozoku, oHaizoku)
    End Sub

#Region "賞与印刷"
    Private Sub ButtonLisyPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLisyPrint.Click
        ' Prints with the current section and placement filters but no name filter.
        Dim Syozoku As ComboItem = DirectCast(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ComboItem)
        Dim Haizoku As ComboItem = DirectCast(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ComboItem)

        Dim rs As Recordset = CreateSyouyoSQL(Syozoku, Haizoku, "")
        Try
            ' Only tests whether the query returned any rows. The eligibility check is applied
            ' later, row by row, while printing.
            If rs.EOF = False Then
                PrintList_XLSPrint(rs)

            Else
                MessageBox.Show(Me, "印刷可能なデータはありませんでした。", Text, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        Finally
            rs.Close()
        End Try
    End Sub


#Region "エクセル帳票印刷"
    Private Sub PrintList_XLSPrint(ByVal RS As Recordset)

        ' Pages hold 41 rows until the first change of section; from then on LineMaxCount stays 55
        ' for the rest of the report.
        Dim LineMaxCount As Integer = 41                ' １ページの行数
        Dim PageCount As Integer = 1                    ' ページカウント
        Dim LineCount As Integer = 0                    ' 行カウント

        Dim SyozokuName As String = ""

        ' XlsReport and _viewerControl are form-level fields. The template workbook is read from
        ' the P_XLT folder under the application directory.
        XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport()
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\賞与.XLT"

        'プレビュー画面に必要なプロパティーをセットする
        _viewerControl = New frmPreview
        _viewerControl.WindowState = FormWindowState.Maximized
        _viewerControl.ViewerControl1.Clear()
        _viewerControl.DocumentTitle = "賞与非常勤"

        XlsReport.Report.Start()            ' レポートの開始
        XlsReport.Report.File()             ' ファイルの作成

        Cursor = Cursors.WaitCursor
        Try
            ' Seeding the name from the first row keeps that row from being treated as a change of
            ' section.
            If RS.EOF = False Then
                SyozokuName = RS.Fields("所属名").Value.ToString
            End If

            While RS.EOF = False

                ' Skips rows that checkHijoukinSyouyo rejects, the same filter the grid uses.
                If ClassSyoyoShiharai.checkHijoukinSyouyo(RS, DateTime.Parse(SyoriYear.ToString + "/4/1")) = False Then
                    RS.MoveNext()
                    Continue While
                End If

                ' A new section ends the current page and resets LineCount, so the next row opens
                ' a fresh page headed with the new section's name.
                If SyozokuName <> RS.Fields("所属名").Value.ToString Then
                    PageCount += 1

                    XlsReport.Page.End()            ' ページ情報の終了
                    LineCount = 0

                    LineMaxCount = 55
                End If

                ' LineCount 0 means a page has not been started yet, so the page is opened and its
                ' headers are written before the first row.
                If LineCount = 0 Then
                    PrintList_NextPage(PageCount, RS.Fields("所属名").Value.ToString)
                End If

                '-------------------------------------------------------------

                XlsReport.Cell("**所属名", 0, LineCount).Value = RS.Fields("所属名").Value.ToString
                ' Each field goes to the sheet's named marker cell, with LineCount selecting the
                ' row within the page.
                XlsReport.Cell("**配属名", 0, LineCount).Value = RS.Fields("配属名").Value.ToString
                XlsReport.Cell("**氏名", 0, LineCount).Value = RS.Fields("職員氏名").Value.ToString

                Select Case CInt(RS.Fields("勤務種別").Value)
                    Case CInt(enumKinmuSyubetu.Jokin)
                        XlsReport.Cell("**区分", 0, LineCount).Value = KinmuSyubetuArray(enumKinmuSyubetu.Jokin).Name
                    Case CInt(enumKinmuSyubetu.HiJokin)
                        XlsReport.Cell("**区分", 0, LineCount).Value = KinmuSyubetuArray(enumKinmuSyubetu.HiJokin).Name
                    Case CInt(enumKinmuSyubetu.Syokutaku)
                        XlsReport.Cell("**区分", 0, LineCount).Value = KinmuSyubetuArray(enumKinmuSyubetu.Syokutaku).Name
                    Case Else
                        XlsReport.Cell("**区分", 0, LineCount).Value = ""
                End Select

                ' Same era conversion as the grid, except that here the year is also space-padded
                ' to two characters.
                If IsDate(RS.Fields("採用年月日").Value) Then
                    Dim SaiyouWareki As ModuleDateTime.stReturnWareki = ModuleDateTime.SeirekiToWarekiStructure(CDate(RS.Fields("採用年月日").Value).Year * 10000 + CDate(RS.Fields("採用年月日").Value).Month * 100 + CDate(RS.Fields("採用年月日").Value).Day)
                    XlsReport.Cell("**採用年月日", 0, LineCount).Value = SaiyouWareki.Kigou & CInt(SaiyouWareki.yymmdd / 10000).ToString.PadLeft(2) & "." & CInt((SaiyouWareki.yymmdd / 100) Mod 100).ToString.PadLeft(2) & "." & (SaiyouWareki.yymmdd Mod 100).ToString.PadLeft(2)
                Else
                    XlsReport.Cell("**採用年月日", 0, LineCount).Value = ""
                End If

                ' Prints corrected hours when non-zero, otherwise actual hours. When both are 0
                ' the cell stays empty.
                Dim syuseiJikan As Double = If(IsDBNull(RS.Fields("修正労働時間").Value), 0, RS.Fields("修正労働時間").Value)
                Dim jisseki As Double = If(IsDBNull(RS.Fields("実績労働時間").Value), 0, RS.Fields("実績労働時間").Value)
                If syuseiJikan <> 0 Then
                    XlsReport.Cell("**実績労働時間", 0, LineCount).Value = String.Format(keiyakuKintaiFormat.ketaFormat, syuseiJikan)
                ElseIf jisseki <> 0 Then
                    XlsReport.Cell("**実績労働時間", 0, LineCount).Value = String.Format(keiyakuKintaiFormat.ketaFormat, jisseki)
                End If

                ' A zero bonus amount leaves the cell empty instead of printing 0.
                Dim SikyuKingaku As Integer = If(IsDBNull(RS.Fields("賞与支給額").Value), 0, RS.Fields("賞与支給額").Value)
                If SikyuKingaku <> 0 Then
                    XlsReport.Cell("**賞与支給額", 0, LineCount).Value = String.Format("{0:#,0}", SikyuKingaku)
                End If

                SyozokuName = RS.Fields("所属名").Value.ToString

                ' Ends a full page. On a 41-row page, the 41st row is written at LineCount 40,
                ' which then becomes 41 > 40, so the page ends and the next printed row starts
                ' page PageCount+1.
                LineCount += 1
                If LineCount > LineMaxCount - 1 Then
                    XlsReport.Page.End()            ' ページ情報の終了
                    LineCount = 0

                    PageCount += 1
                End If

                RS.MoveNext()

            End While
        Finally
            Cursor = Cursors.Default
        End Try

        ' Closes the last page, which the loop leaves open.
        XlsReport.Page.End()            ' ページ情報の終了


        XlsReport.Report.End()              ' レポート情報の終了

        ' The viewer receives the page count and the finished document before it is shown modally.
        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document
        _viewerControl.ShowDialog(Me)


    End Sub

    Private Function PrintList_NextPage(ByVal PageCount As Integer, ByVal SyozokuName As String) As AdvanceSoftware.VBReport7.ErrorNo


        ' The first page uses sheet "非常勤賞与計算_1" and every later page uses "非常勤賞与計算_2".
        If PageCount = 1 Then
            XlsReport.Page.Start("非常勤賞与計算_1", "1")
        Else
            XlsReport.Page.Start("非常勤賞与計算_2", "1")
        End If

        ' ページ見出し情報の出力
        Dim Title As String = SyoriYear.ToString + "年"
        Dim jisekiKikan1 As String = ""
        Dim jisekiKikan2 As String = ""

        ' For summer, the first period is the collection range 10/1–3/31 and the bracketed second
        ' period is the other half of the year; winter swaps them.
        If SikyuType.SikyuType = 1 Then
            Title &= " 夏期"
            jisekiKikan1 = "10/1～3/31"
            jisekiKikan2 = "(4/1～9/30)"
        Else
            Title &= " 冬期"
            jisekiKikan1 = "4/1～9/30"
            jisekiKikan2 = "(10/1～3/31)"
        End If

        XlsReport.Cell("**非常勤職員賞与支給計算書").Value = Title & " 非常勤職員賞与支給計算書"
        XlsReport.Cell("**期間_1").Value = jisekiKikan1
        XlsReport.Cell("**期間_2").Value = jisekiKikan2
        XlsReport.Cell("**印刷日").Value = "印刷日：" & String.Format("{0:yyyy-MM-dd}", Now())
        XlsReport.Cell("**ページ番号").Value = "ﾍﾟｰｼﾞ番号：" & PageCount.ToString


        ' Returns the report library's error number after the headers are written.
        PrintList_NextPage = XlsReport.ErrorNo
    End Function
#End Region
#End Region

    Private Sub TextBoxYear_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxYear.Enter
        Dim TextBox As TextBox = DirectCast(sender, TextBox)
        ' Puts the caret at the end of the year text with nothing selected, so typing adds digits
        ' instead of replacing the year.
        TextBox.SelectionStart = TextBox.Text.Length
        TextBox.SelectionLength = 0
    End Sub

    Private Sub gridSyouyo_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridSyouyo.SelectionChanged
        Dim dataGridView As DataGridView = CType(sender, DataGridView)
        If dataGridView.CurrentCell IsNot Nothing Then
            ' Columns before the corrected-hours column can never be current; selection moves to
            ' that column in the same row. Reassigning CurrentCell raises this event again, but
            ' the column is then no longer before it, so the redirect stops.
            If dataGridView.CurrentCell.ColumnIndex < enumGrid.Syusei Then
                dataGridView.CurrentCell = dataGridView(enumGrid.Syusei, dataGridView.CurrentCell.RowIndex)
            End If
        End If
    End Sub

    Private Sub ButtonNextYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNextYear.Click
        Try
            ' CInt throws on text that is not a number; the Catch turns that into a message.
            Dim Nendo As Integer = CInt(TextBoxYear.Text)
            Nendo += 1
            ' Only the text changes; SyoriYear is applied by ButtonMonthChange.
            TextBoxYear.Text = Nendo.ToString.PadLeft(4)
        Catch ex As Exception
            MessageBox.Show(Me, "処理年を変更できませんでした。", Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ButtonBeforeYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBeforeYear.Click
        Try
            ' Same as ButtonNextYear_Click but counts down; only the text changes until
            ' ButtonMonthChange_Click is pressed.
            Dim Nendo As Integer = CInt(TextBoxYear.Text)
            Nendo -= 1
            TextBoxYear.Text = Nendo.ToString.PadLeft(4)
        Catch ex As Exception
            MessageBox.Show(Me, "処理年月を変更できませんでした。", Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "CSV出力ボタンクリック"
    ''' --------------------------------------------------------------------
    ''' <summary>
    '''   CSV出力ボタンクリック
    ''' </summary>
    ''' <param name="sender">呼び出し元コントロール</param>
    ''' <param name="e">イベントハンドラ</param>
    ''' <remarks>
    '''   Change History
    ''' </remarks>
    ''' --------------------------------------------------------------------
    Private Sub ButtonCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCsv.Click
        Dim Syozoku As ComboItem = DirectCast(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ComboItem)
        Dim Haizoku As ComboItem = DirectCast(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ComboItem)

        Dim rs As Recordset = CreateSyouyoSQL(Syozoku, Haizoku, "")
        Try
            If rs.EOF = False Then
                Using SaveFileDialog As New SaveFileDialog
                    SaveFileDialog.Filter = "ＣＳＶ(カンマ区切り)(*.csv)|*.csv"

                    Dim str As String = SyoriYear.ToString & "年"
                    If SikyuType.SikyuType = 1 Then
                        str &= "夏期"
                    Else
                        str &= "冬期"
                    End If
                    ' The default file name carries the applied year and season, not the pending
                    ' values in the text box and radio buttons.
                    SaveFileDialog.FileName = "非常勤職員賞与支給計算" & str

                    If SaveFileDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                        Cursor = Cursors.WaitCursor
                        Try
                            ' The XML file name given here is the one XmlExport writes.
                            Dim csv As New ClassCsvXslt("SyoyoHijoukin.xslt", "SyoyoHijoukin.xml", SaveFileDialog.FileName)
                            Try
                                ' XmlExport must run before CsvExport, because the conversion
                                ' reads the XML this call produces.
                                XmlExport(rs)

                                csv.CsvExport()

                                Cursor = Cursors.Default
                                MessageBox.Show(Me, "ＣＳＶデータを作成しました。", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

                            Catch ex As Exception
                                Cursor = Cursors.Default
                                MessageBox.Show(Me, "ＣＳＶデータの作成に失敗しました。" & vbCrLf & ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End Try
                        Finally
                            Cursor = Cursors.Default
                        End Try
                    End If
                End Using

            Else
                MessageBox.Show(Me, "ＣＳＶ出力するデータはありませんでした。", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Finally
            rs.Close()
        End Try
    End Sub
#End Region

#Region "XMLデータファイル作成（Xslt帳票用）"
    ''' --------------------------------------------------------------------
    ''' <summary>
    '''   XMLデータファイル作成（Xslt帳票用）
    ''' </summary>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------
    Private Sub XmlExport(ByVal RS As Recordset)

        Dim Ds As DataSet = IniDataSet()

        Dim Dt As DataTable = Nothing
        Dt = Ds.Tables("PersonalData")

        Dim RowTitle As DataRow = Nothing
        Dim RowHead As DataRow = Nothing
        Dim Row As DataRow = Nothing

        ' The first table row holds only the title, put in the 職員ID column; the second row repeats
        ' the column names as a header line.
        RowTitle = Dt.NewRow()
        Dim Title As String = SyoriYear.ToString + "年"

        If SikyuType.SikyuType = 1 Then
            Title &= " 夏期"
        Else
            Title &= " 冬期"
        End If

        RowTitle("職員ID") = Title & " 非常勤職員賞与支給計算書"
        Dt.Rows.Add(RowTitle)

        RowHead = Dt.NewRow()
        RowHead("職員ID") = "職員ID"
        RowHead("所属名") = "所属名"
        RowHead("配属名") = "配属名"
        RowHead("氏名") = "氏名"
        RowHead("区分") = "区分"
        RowHead("非常勤職員採用年月日") = "非常勤職員採用年月日"
        RowHead("実績労働時間") = "実績労働時間"
        RowHead("賞与支給額") = "賞与支給額"
        Dt.Rows.Add(RowHead)

        While RS.EOF = False

            ' Applies the same eligibility filter as the grid and the printout.
            If ClassSyoyoShiharai.checkHijoukinSyouyo(RS, DateTime.Parse(SyoriYear.ToString + "/4/1")) = False Then
                RS.MoveNext()
                Continue While
            End If


            Row = Dt.NewRow()
            Row("職員ID") = RS.Fields("職員ID").Value.ToString
            Row("所属名") = RS.Fields("所属名").Value.ToString
            Row("配属名") = RS.Fields("配属名").Value.ToString
            Row("氏名") = RS.Fields("職員氏名").Value.ToString

            Select Case CInt(RS.Fields("勤務種別").Value)
                Case CInt(enumKinmuSyubetu.Jokin)
                    Row("区分") = KinmuSyubetuArray(enumKinmuSyubetu.Jokin).Name
                Case CInt(enumKinmuSyubetu.HiJokin)
                    Row("区分") = KinmuSyubetuArray(enumKinmuSyubetu.HiJokin).Name
                Case CInt(enumKinmuSyubetu.Syokutaku)
                    Row("区分") = KinmuSyubetuArray(enumKinmuSyubetu.Syokutaku).Name
                Case Else
                    Row("区分") = ""
            End Select

            ' Writes the hire date in Western year/month/day form, unlike the era form used in the
            ' grid and the printout.
            If IsDate(RS.Fields("採用年月日").Value) Then
                Row("非常勤職員採用年月日") = String.Format("{0:yyyy/MM/dd}", RS.Fields("採用年月日").Value)
            Else
                Row("非常勤職員採用年月日") = ""
            End If

            ' Uses corrected hours when non-zero, otherwise actual hours, or blank when both are
            ' 0, matching the printout.
            Dim syuseiJikan As Double = If(IsDBNull(RS.Fields("修正労働時間").Value), 0, RS.Fields("修正労働時間").Value)
            Dim jisseki As Double = If(IsDBNull(RS.Fields("実績労働時間").Value), 0, RS.Fields("実績労働時間").Value)
            If syuseiJikan <> 0 Then
                Row("実績労働時間") = String.Format(keiyakuKintaiFormat.ketaFormat, syuseiJikan)
            ElseIf jisseki <> 0 Then
                Row("実績労働時間") = String.Format(keiyakuKintaiFormat.ketaFormat, jisseki)
            Else
                Row("実績労働時間") = ""
            End If

            ' Unlike the printout, a zero amount is written as "0" instead of being left blank.
            Dim shikyu As Integer = If(IsDBNull(RS.Fields("賞与支給額").Value), 0, RS.Fields("賞与支給額").Value)
            Row("賞与支給額") = String.Format("{0:#,0}", shikyu)

            Dt.Rows.Add(Row)

            RS.MoveNext()
        End While


        ' The XML goes to a folder named after the assembly under the user's temp path; the folder
        ' is created if missing and an existing file is overwritten.
        Dim Dir As String = System.IO.Path.GetTempPath + My.Application.Info.AssemblyName
        If Not System.IO.Directory.Exists(Dir) Then
            System.IO.Directory.CreateDirectory(Dir)
        End If
        Ds.WriteXml(Dir + "\" + "SyoyoHijoukin.xml")

    End Sub
#End Region

#Region "XML書き込み用データセット作成"
    ''' --------------------------------------------------------------------
    ''' <summary>
    '''   XML書き込み用データセット作成
    ''' </summary>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------
    Private Function IniDataSet() As DataSet
        '# DataSet の作成
        Dim Ds As DataSet = Nothing
        ' With WriteXml, the DataSet name becomes the root element and "PersonalData" the element
        ' of each row. The column names become the child element names that SyoyoHijoukin.xslt has
        ' to match.
        Ds = New DataSet("SyoyoHijoukin")

        '# DataTable の作成
        Dim Dt As DataTable = Nothing

        Dt = Ds.Tables.Add("PersonalData")

        ' All columns are strings, so values are formatted in XmlExport before they are stored.
        Dt.Columns.Add("職員ID", GetType(String))
        Dt.Columns.Add("所属名", GetType(String))
        Dt.Columns.Add("配属名", GetType(String))
        Dt.Columns.Add("氏名", GetType(String))
        Dt.Columns.Add("区分", GetType(String))
        Dt.Columns.Add("非常勤職員採用年月日", GetType(String))
        Dt.Columns.Add("実績労働時間", GetType(String))
        Dt.Columns.Add("賞与支給額", GetType(String))

        '-----------------------------------------------------------------

        Return Ds
    End Function
#End Region

    Private Sub gridSyouyo_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSyouyo.CellContentClick
        ' Opens the hours history only for the button column of a real row.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = enumGrid.JikanView Then
            Using frm As New FormSyoyo_HijoukinJikanView
                frm.LabelName.Text = gridSyouyo(enumGrid.Name, e.RowIndex).Value.ToString
                frm.SyoriYear = SyoriYear
                frm.SikyuType = SikyuType
                frm.KeiyakuJikanName = KeiyakuJikanName
                frm.Zangyo100Name = Zangyo100Name
                ' Computes the same collection range as SetSyoyoGetuji, so the history shows
                ' exactly the months that were summed.
                If SikyuType.SikyuType = 1 Then
                    frm.StartMonth = (SyoriYear - 1) * 100 + SikyuType.SyukeiStartDate
                    frm.EndMonth = SyoriYear * 100 + SikyuType.SyukeiEndDate
                Else
                    frm.StartMonth = SyoriYear * 100 + SikyuType.SyukeiStartDate
                    frm.EndMonth = SyoriYear * 100 + SikyuType.SyukeiEndDate
                End If
                ' The employee ID is read from column 0 of the clicked row.
                frm.GetRoudouJikan(CInt(gridSyouyo(enumGrid.SyokuinID, e.RowIndex).Value))
                frm.ShowDialog()
                frm.Dispose()
            End Using
        End If
    End Sub

    Private Sub gridSyouyo_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSyouyo.CellEnter
        Dim selectedSikyuType As stSikyuType

        ' Rebuilds the pending season from the radio button to compare it with the applied one.
        If RadioButtonKaki.Checked Then
            selectedSikyuType = ArraySikyuType(enumSikyuType.KAKI - 1)
        Else
            selectedSikyuType = ArraySikyuType(enumSikyuType.TOUKI - 1)
        End If

        ' Non-numeric year text becomes 0, which never matches SyoriYear and so always triggers
        ' the prompt.
        Dim Year As Integer = If(IsNumeric(TextBoxYear.Text), CInt(TextBoxYear.Text), 0)
        If SyoriYear <> Year OrElse SikyuType.SikyuType <> selectedSikyuType.SikyuType Then
            ' Yes restores only the year text. No moves focus to ButtonMonthChange and returns
            ' before the cell is highlighted.
            If MessageBox.Show(Me, "処理年は変更されています。変更するには年変更をクリックしてください。" & vbCrLf & "処理年を元に戻しますか？", Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                TextBoxYear.Text = SyoriYear.ToString.PadLeft(4)
            Else
                ButtonMonthChange.Focus()
                Return
            End If
        End If


        Dim dataGridView As DataGridView = CType(sender, DataGridView)

        ' Highlights the entered cell through its own Style; gridSyouyo_CellLeave clears it again.
        dataGridView(e.ColumnIndex, e.RowIndex).Style.BackColor = CellSelectionBackColor
        dataGridView(e.ColumnIndex, e.RowIndex).Style.ForeColor = CellSelectionForeColor

        dataGridView.ImeMode = ImeMode.Disable

    End Sub

    Private Sub gridSyouyo_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSyouyo.CellLeave
        Dim dataGridView As DataGridView = CType(sender, DataGridView)
        ' Setting the colours back to Color.Empty lets the cell fall back to its column's default
        ' style.
        dataGridView(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.Empty
        dataGridView(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.Empty

    End Sub

    Private Sub FormSyoyo_Hijoukin_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        gridSyouyo.Focus()
    End Sub

    Private Sub ButtonMonthChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMonthChange.Click

        ' The text must be numeric before anything is applied; otherwise focus goes back to the
        ' year box.
        If IsNumeric(TextBoxYear.Text) Then
            Dim Year As Integer = CInt(TextBoxYear.Text)
            Dim UpdateYokinSikyuType As stSikyuType
            If RadioButtonKaki.Checked Then
                UpdateYokinSikyuType = ArraySikyuType(enumSikyuType.KAKI - 1)
            Else
                UpdateYokinSikyuType = ArraySikyuType(enumSikyuType.TOUKI - 1)
            End If

            Dim mojiSikyuType As String

            If UpdateYokinSikyuType.SikyuType = 1 Then
                mojiSikyuType = "夏期"
            Else
                mojiSikyuType = "冬期"
            End If

            Dim str As String = "賞与を" & Year.ToString & "年" & mojiSikyuType & "に変更してもよろしいですか？"
            If MessageBox.Show(Me, str, Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' The only place after load where SyoriYear and SikyuType change; every later
                ' query uses these values for the key month.
                SyoriYear = Year
                SikyuType = UpdateYokinSikyuType

                If UpdateYokinSikyuType.SikyuType = 1 Then
                    LabelKikan.Text = "10月 1日～ 3月31日"
                Else
                    LabelKikan.Text = "4月 1日～ 9月30日"
                End If

                ' Refills the rate box for the new key month, carrying an earlier rate forward as
                ' GetHijoukinTanka does.
                Dim tanka As Integer = GetHijoukinTanka(SyoriYear * 100 + SikyuType.KeisanMonth)
                If tanka > 0 Then
                    TextBoxTanka.Text = String.Format("{0:#,0}", tanka)
                Else
                    TextBoxTanka.Text = ""
                End If

                Dim oSyozoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ComboItem)
                Dim oHaizoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ComboItem)

                ' Reloads with the current combo filters; any name filter is dropped.
                SetGridSyouyo(oSyozoku, oHaizoku)
            End If

        Else
            MessageBox.Show(Me, "処理年を確認してください。", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBoxYear.Focus()
        End If

    End Sub

    Private Sub TextBoxYear_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxYear.KeyPress
        ' A return value of 0 from IsKeyNumeric marks the key as handled, so it never reaches the
        ' text box.
        If ClassShare.IsKeyNumeric(e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub gridSyouyo_RowPostPaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles gridSyouyo.RowPostPaint
        ClassDataGridViewRow.RowSelectDraw(sender, e)
    End Sub

    Private Sub FormSyoyo_Hijoukin_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' 検索フォームが表示されている時に閉じる場合はいっしょに閉じる
        FormSearch_Close()
    End Sub

    ''' --------------------------------------------------------------------
    ''' <summary>
    '''   絞込ボタン押下時
    ''' </summary>
    ''' <param name="sender">呼び出し元コントロール</param>
    ''' <param name="e">イベントハンドラ</param>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------
    Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        ' 検索フォームを開く
        Dim frm As System.Windows.Forms.Form = FormFindSearch()
        ' Reuses an open search form if FormFindSearch finds one; otherwise creates it as an MDI
        ' child.
        If frm Is Nothing Then
            ' フォームを開く
            frm = New FormSyokuin_Search
            frm.MdiParent = Me.MdiParent

            ' RecvHandle gives the search form this window's handle, which it uses to send the
            ' chosen name back as WM_COPYDATA.
            DirectCast(frm, FormSyokuin_Search).RecvHandle = Me.Handle
            frm.Show()
        Else
            frm.Activate()
        End If
    End Sub

#Region "検索後の職員抽出処理"
    ''' --------------------------------------------------------------------
    ''' <summary>
    '''   検索後の職員抽出処理
    ''' </summary>
    ''' <param name="m">メッセージ</param>
    ''' <remarks>
    '''   Change History
    ''' </remarks>
    ''' --------------------------------------------------------------------
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Select Case m.Msg
            ' The search form's result arrives here: lpData is used as the name prefix filter.
            Case WM_COPYDATA
                ' 構造体を取得
                Dim cds As New COPYDATASTRUCT
                Dim cdsType As Type = cds.GetType()
                cds = CType(m.GetLParam(cdsType), COPYDATASTRUCT)

                ' コンボボックス変更時のイベントハンドラーを削除
                RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                ' The handlers are detached so that resetting both combos to "all" does not
                ' trigger two reloads before the single reload with the name.
                RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged

                ' 検索で対象になった所属/配属を解除する
                ' （所属/配属が複数の場合最初のものを選択）
                ComboBoxSyozoku.SelectedIndex = 0
                ComboBoxHaizoku.SelectedIndex = 0

                ' コンボボックス変更時のイベントハンドラーを作成
                AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged

                ' 選択している所属/配属を取得
                Dim oSyozoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ComboItem)
                Dim oHaizoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ComboItem)

                ' 選択している所属/配属と送られてきた職員名で表示を行う
                SetGridSyouyo(oSyozoku, oHaizoku, cds.lpData)
                gridSyouyo.Focus()


            Case Else
                ' Every message other than WM_COPYDATA is passed on to the base window procedure.
                MyBase.WndProc(m)
        End Select
    End Sub
#End Region

End Class
