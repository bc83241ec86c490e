' Shows a filterable grid of staff, where each row's salary grade and salary-improvement flag can
' be edited in place and is written to the database at once. On load, the grade table for the
' working year is copied, the five filter combo boxes are filled, and the grid is loaded. From
' then on every filter change, every refresh and every name sent back by the search form runs
' through SetGridSyokuin, which builds its rows from the query that CreateKyuyoKaizen assembles.
' Edits reach CellValueChanged, which opens transactions on two connections and saves through
' SaveToukyu or SaveKyuyoKaizen. Printing reuses the same query to fill an Excel template page by
' page.
Imports ADODB

Public Class FormMas_SyokuinKyuyoKaizen
  ''' <summary>
  ''' Pairs a stored integer code with its display text, for the fixed code tables below.
  ''' </summary>
  Private Structure stSyubetu
    Public ID As Integer
    Public Name As String

    Public Sub New(ByVal _id As Integer, _
                   ByVal _name As String)

      ID = _id
      Name = _name
    End Sub
  End Structure
  ''' <summary>
  ''' Code tables for salary type, work category, work form and the improvement flag. They fill the
  ''' filter combos, and GetSyubetuName uses them to turn stored codes into text. Their IDs are
  ''' written into SQL as is, so they must match the codes stored in the database.
  ''' </summary>
  Private KyuyoSyubetuArray() As stSyubetu = _
    { _
      New stSyubetu(0, "月給"), _
      New stSyubetu(1, "日給"), _
      New stSyubetu(2, "時給"), _
      New stSyubetu(3, "年俸") _
    }

  Private KinmuSyubetuArray() As stSyubetu = _
    { _
      New stSyubetu(0, "常勤"), _
      New stSyubetu(1, "非常勤"), _
      New stSyubetu(2, "嘱託") _
    }

  Private KinmuKeitaiArray() As stSyubetu = _
    { _
      New stSyubetu(0, "主勤"), _
      New stSyubetu(1, "従勤") _
    }

  ''' <summary>
  ''' ID 0 and ID 1 are the values stored in M_職員.給与改善; the grid checkbox shows ID 0 as checked.
  ''' </summary>
  Private KyuyoKaizenArray() As stSyubetu = _
    { _
      New stSyubetu(0, "有"), _
      New stSyubetu(1, "無") _
    }

  ''' <summary>
  ''' Column order of GridSyokuin. The members' integer values are used as column indexes, and
  ''' elsewhere columns 8 and 9 are also addressed by number, so reordering the designer columns
  ''' would break both.
  ''' </summary>
  Private Enum enumGrid
    SyokuinID
    SyozokuName
    HaizokuName
    SyokuinName
    ShiharaiKamoku
    KyuyoKeitai
    KinmuSyubetu
    KinmuKeitai
    KyuyoToukyu
    KyuyoKaizen
  End Enum

  Private SELECTION_CELL_COLOR As System.Drawing.Color = ModuleControlColor.FocusColor

  ''' <summary>
  ''' True while SetGridSyokuin fills the grid, so that CellValueChanged does not save values that
  ''' are only being loaded.
  ''' </summary>
  Private LoadingSyokuin As Boolean = False
  ''' ----------------------------------------------------------------------------------------------------
  ''' <summary>
  ''' WndProc()メソッドを上書きする方法でメッセージを処理(ＷＭ_COPYDATAを処理)
  ''' </summary>
  ''' <param name="m"></param>
  ''' <remarks></remarks>
  ''' ----------------------------------------------------------------------------------------------------
  Protected Overrides Sub WndProc(ByRef m As Message)
    ' The search form sends WM_COPYDATA to this window, and its lpData is used as the staff name
    ' filter for a fresh load.
    Select Case m.Msg
      Case ModuleSearch.WM_COPYDATA                                         '（再取得）

        '構造体変数を宣言
        Dim CD As New ModuleSearch.COPYDATASTRUCT
        'System.Typeオブジェクトを取得
        Dim t As Type = CD.GetType

        'メッセージから構造体を取得 
        Dim o As Object = m.GetLParam(t)
        ' GetLParam returns Nothing when lParam is zero; CD then keeps its default contents.
        If o Is Nothing = False Then
          CD = CType(o, ModuleSearch.COPYDATASTRUCT)
        End If

        '検索を解除
        RemoveHandler Me.ComboBoxSyozoku.SelectedIndexChanged, AddressOf Me.ComboBoxSyozoku_SelectedIndexChanged
        ' The handlers are detached while the combos are reset; otherwise each SelectedIndex
        ' assignment would trigger its own reload without the name filter.
        RemoveHandler Me.ComboBoxHaizoku.SelectedIndexChanged, AddressOf Me.ComboBoxHaizoku_SelectedIndexChanged
        RemoveHandler Me.ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf Me.ComboBoxKinmuSyubetu_SelectedIndexChanged
        RemoveHandler Me.ComboBoxKinmuKeitai.SelectedIndexChanged, AddressOf Me.ComboBoxKinmuKeitai_SelectedIndexChanged
        RemoveHandler Me.ComboBoxKyuyoKaizen.SelectedIndexChanged, AddressOf Me.ComboBoxKyuyoKaizen_SelectedIndexChanged
        '検索を解除し初期化
        Me.ComboBoxSyozoku.SelectedIndex = 0
        ' Index 0 in every combo is the "all" item with Data -1, so this clears every filter
        ' except the name.
        Me.ComboBoxHaizoku.SelectedIndex = 0
        Me.ComboBoxKinmuSyubetu.SelectedIndex = 0
        Me.ComboBoxKinmuKeitai.SelectedIndex = 0
        Me.ComboBoxKyuyoKaizen.SelectedIndex = 0

        AddHandler Me.ComboBoxSyozoku.SelectedIndexChanged, AddressOf Me.ComboBoxSyozoku_SelectedIndexChanged
        AddHandler Me.ComboBoxHaizoku.SelectedIndexChanged, AddressOf Me.ComboBoxHaizoku_SelectedIndexChanged
        AddHandler Me.ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf Me.ComboBoxKinmuSyubetu_SelectedIndexChanged
        AddHandler Me.ComboBoxKinmuKeitai.SelectedIndexChanged, AddressOf Me.ComboBoxKinmuKeitai_SelectedIndexChanged
        AddHandler Me.ComboBoxKyuyoKaizen.SelectedIndexChanged, AddressOf Me.ComboBoxKyuyoKaizen_SelectedIndexChanged

        Dim ComboSyoku As ModuleComboListBox.ComboItem = CType(Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim ComboHaiza As ModuleComboListBox.ComboItem = CType(Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim ComboKinmuSyube As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKinmuSyubetu.Items(Me.ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim ComboKinmuKeita As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKinmuKeitai.Items(Me.ComboBoxKinmuKeitai.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim ComboKyuyoKaize As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKyuyoKaizen.Items(Me.ComboBoxKyuyoKaizen.SelectedIndex), ModuleComboListBox.ComboItem)
        ' Only this path passes a name; the filter handlers and the refresh button reload without
        ' one, which drops the name filter again.
        Call SetGridSyokuin(ComboSyoku, ComboHaiza, ComboKinmuSyube, ComboKinmuKeita, ComboKyuyoKaize, CD.lpData)

        Me.GridSyokuin.Focus()

      Case Else
        MyBase.WndProc(m)
    End Select
  End Sub
  ''' <summary>
  ''' All set-up beyond the designer's controls happens in the Load handler.
  ''' </summary>
  Public Sub New()

    ' この呼び出しは Windows フォーム デザイナで必要です。
    Me.InitializeComponent()

    ' InitializeComponent() 呼び出しの後で初期化を追加します。
  End Sub
  Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
    Me.Close()
  End Sub

  Private Overloads Sub FormMas_Syokuin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' The designer size becomes the minimum before the form is resized to fit the MDI client area.
    Me.Cursor = Cursors.WaitCursor
    ' 最小のサイズを制限
    Me.MinimumSize = Me.Size

    '表示する大きさと位置を(MDI対応で)求める
    Me.Size = ClassShare.MDIChientSize(Me)

    ' Column 9 is enumGrid.KyuyoKaizen; its cells are replaced with the custom checkbox cell
    ' before any rows exist.
    Me.GridSyokuin.Columns(9).CellTemplate = New CustomCheckBoxCell()

    'Gridのダブルバッファリングを有効にする
    '（デフォルトでは有効になっているらしい）
    Dim t As Type = GetType(DataGridView)
    ' DoubleBuffered is a protected instance property of DataGridView, so it can be set only
    ' through reflection with NonPublic binding.
    Dim p As System.Reflection.PropertyInfo = t.GetProperty("DoubleBuffered", _
      System.Reflection.BindingFlags.Instance Or _
      System.Reflection.BindingFlags.NonPublic)
    p.SetValue(Me.GridSyokuin, True, Nothing)


    Try
      ' Column 8 is enumGrid.KyuyoToukyu. The mask takes three digit groups, which
      ' CellValueChanged splits on "-": for example "1-2-034" becomes Code_1 1, Code_2 2 and
      ' Code_3 34. A failed cast leaves the column unmasked without raising an error.
      CType(Me.GridSyokuin.Columns(8), ClassDataGridViewMaskedTextBoxColumn).Mask = "0-0-000"
    Catch ex As Exception

    End Try

    Try
      ' In months 1 to 3 the grade copy uses the previous year, so a working year Y in February
      ' copies year Y-1.
      Dim k As Integer = ClassApplication.SyoriYear
      If ClassApplication.SyoriMonth >= 1 AndAlso ClassApplication.SyoriMonth <= 3 Then
        k -= 1
      End If
      ClassKyuyoToukyu.CopyToukyu(k)

      ' Filling a combo sets SelectedIndex, which would otherwise raise a reload for each combo
      ' while the other combos may still be empty.
      RemoveHandler Me.ComboBoxSyozoku.SelectedIndexChanged, AddressOf Me.ComboBoxSyozoku_SelectedIndexChanged
      RemoveHandler Me.ComboBoxHaizoku.SelectedIndexChanged, AddressOf Me.ComboBoxHaizoku_SelectedIndexChanged
      RemoveHandler Me.ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf Me.ComboBoxKinmuSyubetu_SelectedIndexChanged
      RemoveHandler Me.ComboBoxKinmuKeitai.SelectedIndexChanged, AddressOf Me.ComboBoxKinmuKeitai_SelectedIndexChanged
      RemoveHandler Me.ComboBoxKyuyoKaizen.SelectedIndexChanged, AddressOf Me.ComboBoxKyuyoKaizen_SelectedIndexChanged

      SetComboSyozoku()
      SetComboHaizoku()
      SetComboKinmuSyubetu()
      SetComboKinmuKeitai()
      SetComboKyuyoKaizen()
      AddHandler Me.ComboBoxSyozoku.SelectedIndexChanged, AddressOf Me.ComboBoxSyozoku_SelectedIndexChanged
      AddHandler Me.ComboBoxHaizoku.SelectedIndexChanged, AddressOf Me.ComboBoxHaizoku_SelectedIndexChanged
      AddHandler Me.ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf Me.ComboBoxKinmuSyubetu_SelectedIndexChanged
      AddHandler Me.ComboBoxKinmuKeitai.SelectedIndexChanged, AddressOf Me.ComboBoxKinmuKeitai_SelectedIndexChanged
      AddHandler Me.ComboBoxKyuyoKaizen.SelectedIndexChanged, AddressOf Me.ComboBoxKyuyoKaizen_SelectedIndexChanged

      ' Every combo now holds its "all" item at index 0, so this first load is unfiltered.
      Dim SelectSyozoku As ModuleComboListBox.ComboItem = CType(Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectHaizoku As ModuleComboListBox.ComboItem = CType(Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectKinmuSyubetu As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKinmuSyubetu.Items(Me.ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectKinmuKeitai As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKinmuKeitai.Items(Me.ComboBoxKinmuKeitai.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectKyuyoKaizen As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKyuyoKaizen.Items(Me.ComboBoxKyuyoKaizen.SelectedIndex), ModuleComboListBox.ComboItem)

      Call SetGridSyokuin(SelectSyozoku, SelectHaizoku, SelectKinmuSyubetu, SelectKinmuKeitai, SelectKyuyoKaizen)

    Finally
      Me.Cursor = Cursors.Default
    End Try
  End Sub
  Private Sub SetComboKyuyoKaizen()
    Me.Cursor = Cursors.WaitCursor
    ' Drawing is suspended during the refill, and the Finally block turns it back on even if
    ' filling fails.
    SetRedraw(Me.ComboBoxKyuyoKaizen.Handle, 0)
    Try
      'コンボボックスを空にする
      Me.ComboBoxKyuyoKaizen.Items.Clear()
      ' The leading item carries Data -1, which CreateKyuyoKaizen treats as "no condition".
      Me.ComboBoxKyuyoKaizen.Items.Add(New ModuleComboListBox.ComboItem("すべての給与改善", -1, ""))
      For I As Integer = 0 To Me.KyuyoKaizenArray.Length - 1
        Me.ComboBoxKyuyoKaizen.Items.Add(New ModuleComboListBox.ComboItem(Me.KyuyoKaizenArray(I).Name, Me.KyuyoKaizenArray(I).ID, ""))
      Next
      Me.ComboBoxKyuyoKaizen.SelectedIndex = 0
    Finally
      'ドロップダウンリストの描画再開
      SetRedraw(Me.ComboBoxKyuyoKaizen.Handle, 1)
      'コンボボックス再描画
      Me.ComboBoxKyuyoKaizen.Refresh()
      Me.Cursor = Cursors.Default
    End Try
  End Sub
  Private Sub SetComboKinmuSyubetu()
    Me.Cursor = Cursors.WaitCursor
    SetRedraw(Me.ComboBoxKinmuSyubetu.Handle, 0)
    Try
      'コンボボックスを空にする
      Me.ComboBoxKinmuSyubetu.Items.Clear()
      ' Same pattern as the improvement combo: a -1 "all" item, then each fixed code in array
      ' order.
      Me.ComboBoxKinmuSyubetu.Items.Add(New ModuleComboListBox.ComboItem("すべての勤務種別", -1, ""))
      For I As Integer = 0 To Me.KinmuSyubetuArray.Length - 1
        Me.ComboBoxKinmuSyubetu.Items.Add(New ModuleComboListBox.ComboItem(Me.KinmuSyubetuArray(I).Name, Me.KinmuSyubetuArray(I).ID, ""))
      Next
      Me.ComboBoxKinmuSyubetu.SelectedIndex = 0
    Finally
      'ドロップダウンリストの描画再開
      SetRedraw(Me.ComboBoxKinmuSyubetu.Handle, 1)
      'コンボボックス再描画
      Me.ComboBoxKinmuSyubetu.Refresh()
      Me.Cursor = Cursors.Default
    End Try
  End Sub

  Private Sub SetComboKinmuKeitai()
    Me.Cursor = Cursors.WaitCursor
    SetRedraw(Me.ComboBoxKinmuKeitai.Handle, 0)
    Try
      'コンボボックスを空にする
      Me.ComboBoxKinmuKeitai.Items.Clear()
      Me.ComboBoxKinmuKeitai.Items.Add(New ModuleComboListBox.ComboItem("すべての勤務形態", -1, ""))
      For I As Integer = 0 To Me.KinmuKeitaiArray.Length - 1
        Me.ComboBoxKinmuKeitai.Items.Add(New ModuleComboListBox.ComboItem(Me.KinmuKeitaiArray(I).Name, Me.KinmuKeitaiArray(I).ID, ""))
      Next
      Me.ComboBoxKinmuKeitai.SelectedIndex = 0
    Finally
      'ドロップダウンリストの描画再開
      SetRedraw(Me.ComboBoxKinmuKeitai.Handle, 1)
      'コンボボックス再描画
      Me.ComboBoxKinmuKeitai.Refresh()
      Me.Cursor = Cursors.Default
    End Try
  End Sub

  ''' <summary>
  ''' Fills the affiliation filter from the affiliation master in ID order, after the -1 "all" item.
  ''' </summary>
  Private Sub SetComboSyozoku()
    Me.Cursor = Cursors.WaitCursor
    SetRedraw(Me.ComboBoxSyozoku.Handle, 0)
    Try
      'コンボボックスを空にする
      Me.ComboBoxSyozoku.Items.Clear()
      Me.ComboBoxSyozoku.Items.Add(New ModuleComboListBox.ComboItem("すべての所属", -1, ""))

      Dim sql As New System.Text.StringBuilder

      sql.AppendLine("SELECT")
      sql.AppendLine("  *")
      sql.AppendLine("FROM")
      sql.AppendLine("  LINK_所属マスター")
      sql.AppendLine("ORDER BY")
      sql.AppendLine("  所属ID")

      Dim rs As New Recordset
      rs.Open(sql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

      Try
        Do Until rs.EOF
          ' The combo item keeps both the name and the ID, but the filter query compares by name
          ' (Text), not by ID.
          Me.ComboBoxSyozoku.Items.Add(New ModuleComboListBox.ComboItem(rs.Fields("所属名").Value.ToString, CInt(rs.Fields("所属ID").Value), ""))
          rs.MoveNext()
        Loop
      Finally
        rs.Close()
      End Try

      If Me.ComboBoxSyozoku.Items.Count > 0 Then
        Me.ComboBoxSyozoku.SelectedIndex = 0
        ' The drop-down shows at most 100 rows at a time; shorter lists show all their items.
        Me.ComboBoxSyozoku.MaxDropDownItems = Math.Min(Me.ComboBoxSyozoku.Items.Count, 100)
      End If
    Finally
      'ドロップダウンリストの描画再開
      SetRedraw(Me.ComboBoxSyozoku.Handle, 1)
      'コンボボックス再描画
      Me.ComboBoxSyozoku.Refresh()
      Me.Cursor = Cursors.Default
    End Try
  End Sub
  ''' <summary>
  ''' Fills the assignment filter from the assignment master in ID order, after the -1 "all" item.
  ''' </summary>
  Private Sub SetComboHaizoku()
    Me.Cursor = Cursors.WaitCursor
    SetRedraw(Me.ComboBoxHaizoku.Handle, 0)
    Try
      Me.ComboBoxHaizoku.Items.Clear()

      Me.ComboBoxHaizoku.Items.Add(New ModuleComboListBox.ComboItem("すべての配属", -1, ""))
      Dim sql As New System.Text.StringBuilder

      sql.AppendLine("SELECT")
      sql.AppendLine("  *")
      sql.AppendLine("FROM")
      sql.AppendLine("  LINK_配属マスター")
      sql.AppendLine("ORDER BY")
      sql.AppendLine("  配属ID")

      Dim rs As New Recordset
      rs.Open(sql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

      Try
        Do Until rs.EOF
          ' As with affiliations, the name is what the staff query later matches on.
          Me.ComboBoxHaizoku.Items.Add(New ModuleComboListBox.ComboItem(rs.Fields("配属名").Value.ToString, CInt(rs.Fields("配属ID").Value), ""))
          rs.MoveNext()
        Loop
      Finally
        rs.Close()
      End Try

      If Me.ComboBoxHaizoku.Items.Count >= 0 Then
        Me.ComboBoxHaizoku.SelectedIndex = 0
        Me.ComboBoxHaizoku.MaxDropDownItems = Math.Min(Me.ComboBoxHaizoku.Items.Count, 100)
      End If
    Finally
      'ドロップダウンリストの描画再開
      SetRedraw(Me.ComboBoxHaizoku.Handle, 1)
      'コンボボックス再描画
      Me.ComboBoxHaizoku.Refresh()
      Me.Cursor = Cursors.Default
    End Try
  End Sub
  ''' <summary>
  ''' Builds and opens the staff query shared by the grid and the printout. Each combo whose Data is
  ''' 0 or more adds one condition, and all conditions are joined with AND. The caller owns the
  ''' forward-only recordset and must close it.
  ''' </summary>
  Private Function CreateKyuyoKaizen(ByRef Syozoku As ModuleComboListBox.ComboItem, _
                                    ByRef Haizoku As ModuleComboListBox.ComboItem, _
                                    ByRef KinmuSyubetu As ModuleComboListBox.ComboItem, _
                                    ByRef KinmuKeitai As ModuleComboListBox.ComboItem, _
                                    ByRef KyuyoKaizen As ModuleComboListBox.ComboItem, _
                                    Optional ByVal SyokuinName As String = "") As ADODB.Recordset

    Dim rs As Recordset

    Dim aryWhere As New ArrayList
    If Syozoku.Data >= 0 Then
      ' Names are embedded as literals with single quotes doubled, so a name containing a quote
      ' still forms a valid literal.
      aryWhere.Add("LINK_職員マスター.所属名 = '" & Replace(Syozoku.Text, "'", "''") & "'")
    End If

    If Haizoku.Data >= 0 Then
      aryWhere.Add("LINK_職員マスター.配属名 = '" & Replace(Haizoku.Text, "'", "''") & "'")
    End If

    If KinmuSyubetu.Data >= 0 Then
      aryWhere.Add("LINK_職員マスター.勤務種別 = " & KinmuSyubetu.Data.ToString)
    End If

    If KinmuKeitai.Data >= 0 Then
      aryWhere.Add("LINK_職員マスター.勤務形態 = " & KinmuKeitai.Data.ToString)
    End If

    If SyokuinName <> "" Then
      ' Prefix match on surname plus given name, or on the reading field. Typing "ab", for
      ' example, yields LIKE 'ab%' on both.
      Dim syokuinint As String = "(LINK_職員マスター.名字 + LINK_職員マスター.名前 LIKE '" & Replace(SyokuinName, "'", "''") & "%' OR LINK_職員マスター.ﾌﾘｶﾞﾅ LIKE '" & Replace(SyokuinName, "'", "''") & "%')"
      aryWhere.Add(syokuinint)
    End If

    If KyuyoKaizen.Data >= 0 Then
      ' NULL counts as code 0, because staff with no M_職員 row come through the LEFT JOIN with a
      ' NULL flag. Choosing ID 0 therefore gives "(M_職員.給与改善 IS NULL OR M_職員.給与改善 = 0)", while ID
      ' 1 matches only stored 1s.
      If KyuyoKaizen.Data = 0 Then
        aryWhere.Add("(M_職員.給与改善 IS NULL OR M_職員.給与改善 = " & KyuyoKaizen.Data.ToString & ")")
      Else
        aryWhere.Add("M_職員.給与改善 = " & KyuyoKaizen.Data.ToString)

      End If

    End If

    'SQL文の作成
    Dim sql As New System.Text.StringBuilder
    sql.AppendLine("SELECT")
    sql.AppendLine("  LINK_職員マスター.*,")
    sql.AppendLine("  LINK_計算区分.給与計算,")
    sql.AppendLine("  M_職員.*")
    sql.AppendLine("FROM")
    ' The LEFT JOINs keep every staff row even when it has no M_職員, calculation or master rows;
    ' the master joins exist mainly to supply the sort keys.
    sql.AppendLine("  ((((LINK_職員マスター LEFT JOIN M_職員 ON LINK_職員マスター.職員ID = M_職員.職員ID)")
    sql.AppendLine("  LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
    sql.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
    sql.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名)")
    If aryWhere.Count > 0 Then
      sql.AppendLine("WHERE")
      ' The first condition follows WHERE directly and later ones are prefixed with AND; with no
      ' conditions the WHERE clause is left out.
      For I As Integer = 0 To aryWhere.Count - 1
        If I > 0 Then
          sql.AppendLine("AND " & CStr(aryWhere.Item(I)))
        Else
          sql.AppendLine(CStr(aryWhere.Item(I)))
        End If
      Next
    End If
    ' Sorting by affiliation ID first is what lets the printout start a new page whenever 所属名
    ' changes.
    sql.AppendLine("ORDER BY")
    sql.AppendLine("  LINK_所属マスター.所属ID,")
    sql.AppendLine("  LINK_配属マスター.配属ID,")
    sql.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")

    rs = New Recordset
    rs.Open(sql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
    Return rs
  End Function

  ''' <summary>
  ''' Rebuilds the whole grid from CreateKyuyoKaizen for the given filters. The loading flag, the
  ''' suspended drawing and the detached SelectionChanged handler are all undone afterwards.
  ''' </summary>
  Private Sub SetGridSyokuin(ByRef Syozoku As ModuleComboListBox.ComboItem, _
                             ByRef Haizoku As ModuleComboListBox.ComboItem, _
                             ByRef KinmuSyubetu As ModuleComboListBox.ComboItem, _
                             ByRef KinmuKeitai As ModuleComboListBox.ComboItem, _
                             ByRef KyuyoKaizen As ModuleComboListBox.ComboItem, _
                             Optional ByVal SyokuinName As String = "")

    Dim I As Integer = 0

    Me.Cursor = Cursors.WaitCursor
    SetRedraw(Me.GridSyokuin.Handle, 0)
    Me.LoadingSyokuin = True
    ' Detached so that the automatic selection while rows are added does not run the
    ' column-redirect logic.
    RemoveHandler GridSyokuin.SelectionChanged, AddressOf GridSyokuin_SelectionChanged

    Try
      Me.GridSyokuin.Rows.Clear()
      'データベースオープン

      Dim rs As Recordset = CreateKyuyoKaizen(Syozoku, Haizoku, KinmuSyubetu, KinmuKeitai, KyuyoKaizen, SyokuinName)

      Try
        Do Until rs.EOF
          ' A failure on one record is written to the console and skipped, so the remaining
          ' records still load.
          Try    '例外対策:データ数Over
            Dim Row As New System.Windows.Forms.DataGridViewRow
            Row.CreateCells(Me.GridSyokuin)
            ' The field is qualified because both LINK_職員マスター and M_職員 supply a 職員ID column.
            Row.Cells(enumGrid.SyokuinID).Value = rs.Fields("LINK_職員マスター.職員ID").Value.ToString
            Row.Cells(enumGrid.SyozokuName).Value = rs.Fields("所属名").Value.ToString
            Row.Cells(enumGrid.HaizokuName).Value = rs.Fields("配属名").Value.ToString
            Row.Cells(enumGrid.SyokuinName).Value = rs.Fields("名字").Value.ToString & " " & rs.Fields("名前").Value.ToString
            Row.Cells(enumGrid.ShiharaiKamoku).Value = rs.Fields("支払科目").Value.ToString
            Row.Cells(enumGrid.KyuyoKeitai).Value = GetSyubetuName(Me.KyuyoSyubetuArray, rs.Fields("給与計算").Value)
            Row.Cells(enumGrid.KinmuSyubetu).Value = GetSyubetuName(Me.KinmuSyubetuArray, rs.Fields("勤務種別").Value)
            Row.Cells(enumGrid.KinmuKeitai).Value = GetSyubetuName(Me.KinmuKeitaiArray, rs.Fields("勤務形態").Value)
            ' The grade text comes from ClassKyuyoToukyu; the False argument differs from the True
            ' that the printout passes.
            Row.Cells(enumGrid.KyuyoToukyu).Value = ClassKyuyoToukyu.GetKyuyoToukyu(rs.Fields("LINK_職員マスター.職員ID").Value.ToString, False)

            ' The stored flag is inverted for the checkbox: 0 (有) or NULL becomes checked and 1
            ' (無) becomes unchecked. Not on an Integer flips every bit, and And 1 keeps the low
            ' bit: Not 0 = -1, And 1 = 1; Not 1 = -2, And 1 = 0. CBool gives the cell the Boolean
            ' that the grid draws as a tick.
            Row.Cells(enumGrid.KyuyoKaizen).Value = CBool((Not CInt(If(IsDBNull(rs.Fields("給与改善").Value), 0, rs.Fields("給与改善").Value))) And 1)

            Me.GridSyokuin.Rows.Add(Row)
          Catch ex As Exception
            System.Console.Write(ex.Message)
          End Try
          ' Counted outside the inner Try, so a skipped record still adds to the displayed total.
          I = I + 1
          rs.MoveNext()
        Loop
      Finally
        rs.Close()
      End Try

      If Me.GridSyokuin.Rows.Count > 1 Then
        Me.GridSyokuin.Rows(0).Selected = True
      End If
    Finally
      ' The flag is reset in Finally so that a failed load does not block later saves.
      LoadingSyokuin = False
      '描画再開
      SetRedraw(Me.GridSyokuin.Handle, 1)
      Me.GridSyokuin.Refresh()
      Me.Cursor = Cursors.Default
    End Try
    ' The count is padded to three characters; for example 7 gives "表示人数（  7人）".
    Me.LabelCount.Text = "表示人数（" & I.ToString.PadLeft(3) & "人）"
    AddHandler GridSyokuin.SelectionChanged, AddressOf GridSyokuin_SelectionChanged

    If Me.GridSyokuin.Rows.Count > 0 Then
      ' Setting the current cell after the handler is re-attached starts editing focus on the
      ' grade column of the first row.
      Me.GridSyokuin.CurrentCell = Me.GridSyokuin.Item(enumGrid.KyuyoToukyu, 0)
    End If
  End Sub

  ''' <summary>
  ''' Returns False while any filter has no selection (index -1), for example while a combo is
  ''' cleared and being refilled, so the handlers never index the item list with -1.
  ''' </summary>
  Private Function checkComboBox() As Boolean
    If Me.ComboBoxSyozoku.SelectedIndex < 0 Then
      Return False
    End If

    If Me.ComboBoxHaizoku.SelectedIndex < 0 Then
      Return False
    End If

    If Me.ComboBoxKinmuSyubetu.SelectedIndex < 0 Then
      Return False
    End If

    If Me.ComboBoxKinmuKeitai.SelectedIndex < 0 Then
      Return False
    End If

    If Me.ComboBoxKyuyoKaizen.SelectedIndex < 0 Then
      Return False
    End If

    Return True
  End Function

  ''' <summary>
  ''' All five filter handlers are identical: they read every combo's current item and reload
  ''' without a name filter.
  ''' </summary>
  Private Sub ComboBoxSyozoku_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSyozoku.SelectedIndexChanged
    If Me.checkComboBox() Then
      Dim SelectSyozoku As ModuleComboListBox.ComboItem = CType(Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectHaizoku As ModuleComboListBox.ComboItem = CType(Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectKinmuSyubetu As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKinmuSyubetu.Items(Me.ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectKinmuKeitai As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKinmuKeitai.Items(Me.ComboBoxKinmuKeitai.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectKyuyoKaizen As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKyuyoKaizen.Items(Me.ComboBoxKyuyoKaizen.SelectedIndex), ModuleComboListBox.ComboItem)
      Call SetGridSyokuin(SelectSyozoku, SelectHaizoku, SelectKinmuSyubetu, SelectKinmuKeitai, SelectKyuyoKaizen)
    End If
  End Sub
  Private Sub ComboBoxHaizoku_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxHaizoku.SelectedIndexChanged
    If Me.checkComboBox() Then
      Dim SelectSyozoku As ModuleComboListBox.ComboItem = CType(Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectHaizoku As ModuleComboListBox.ComboItem = CType(Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectKinmuSyubetu As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKinmuSyubetu.Items(Me.ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectKinmuKeitai As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKinmuKeitai.Items(Me.ComboBoxKinmuKeitai.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectKyuyoKaizen As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKyuyoKaizen.Items(Me.ComboBoxKyuyoKaizen.SelectedIndex), ModuleComboListBox.ComboItem)
      Call SetGridSyokuin(SelectSyozoku, SelectHaizoku, SelectKinmuSyubetu, SelectKinmuKeitai, SelectKyuyoKaizen)
    End If
  End Sub

  Private Sub ComboBoxKinmuSyubetu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxKinmuSyubetu.SelectedIndexChanged
    If Me.checkComboBox() Then
      Dim SelectSyozoku As ModuleComboListBox.ComboItem = CType(Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectHaizoku As ModuleComboListBox.ComboItem = CType(Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectKinmuSyubetu As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKinmuSyubetu.Items(Me.ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectKinmuKeitai As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKinmuKeitai.Items(Me.ComboBoxKinmuKeitai.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectKyuyoKaizen As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKyuyoKaizen.Items(Me.ComboBoxKyuyoKaizen.SelectedIndex), ModuleComboListBox.ComboItem)
      Call SetGridSyokuin(SelectSyozoku, SelectHaizoku, SelectKinmuSyubetu, SelectKinmuKeitai, SelectKyuyoKaizen)
    End If
  End Sub
  Private Sub ComboBoxKinmuKeitai_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxKinmuKeitai.SelectedIndexChanged
    If Me.checkComboBox() Then
      Dim SelectSyozoku As ModuleComboListBox.ComboItem = CType(Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectHaizoku As ModuleComboListBox.ComboItem = CType(Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectKinmuSyubetu As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKinmuSyubetu.Items(Me.ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectKinmuKeitai As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKinmuKeitai.Items(Me.ComboBoxKinmuKeitai.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectKyuyoKaizen As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKyuyoKaizen.Items(Me.ComboBoxKyuyoKaizen.SelectedIndex), ModuleComboListBox.ComboItem)
      Call SetGridSyokuin(SelectSyozoku, SelectHaizoku, SelectKinmuSyubetu, SelectKinmuKeitai, SelectKyuyoKaizen)
    End If
  End Sub
  Private Sub ComboBoxKyuyoKaizen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxKyuyoKaizen.SelectedIndexChanged
    If Me.checkComboBox() Then
      Dim SelectSyozoku As ModuleComboListBox.ComboItem = CType(Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectHaizoku As ModuleComboListBox.ComboItem = CType(Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectKinmuSyubetu As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKinmuSyubetu.Items(Me.ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectKinmuKeitai As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKinmuKeitai.Items(Me.ComboBoxKinmuKeitai.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectKyuyoKaizen As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKyuyoKaizen.Items(Me.ComboBoxKyuyoKaizen.SelectedIndex), ModuleComboListBox.ComboItem)
      Call SetGridSyokuin(SelectSyozoku, SelectHaizoku, SelectKinmuSyubetu, SelectKinmuKeitai, SelectKyuyoKaizen)
    End If
  End Sub

  ''' <summary>
  ''' Writes the checkbox state of one row into M_職員.給与改善. A row is inserted when the staff member
  ''' has no M_職員 row yet, otherwise it is updated. Runs inside the transactions that
  ''' CellValueChanged opened.
  ''' </summary>
  Private Sub SaveKyuyoKaizen(ByRef rowData As DataGridViewRow)

    Dim SyokuinID As Integer = CInt(rowData.Cells(enumGrid.SyokuinID).Value)

    Dim cmd As New Command
    cmd.ActiveConnection = ClassDatabase.DB

    Dim sql As New System.Text.StringBuilder

    If ClassShare.Check_M_SyokuinID(SyokuinID) = False Then
      sql.AppendLine("INSERT INTO M_職員 (")
      sql.AppendLine("  職員ID,")
      sql.AppendLine("  給与改善")
      sql.AppendLine(") VALUES (")
      sql.AppendLine(SyokuinID.ToString & ",")
      sql.AppendLine("  @給与改善")
      sql.AppendLine(")")
      cmd.CommandText = sql.ToString
    Else
      sql.AppendLine("UPDATE M_職員 SET")
      sql.AppendLine("  給与改善 = @給与改善")
      sql.AppendLine("WHERE")
      sql.AppendLine("  職員ID = " & SyokuinID.ToString)
      cmd.CommandText = sql.ToString
    End If


    cmd.CreateParameter("@給与改善", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput)

    ' The reverse of the load mapping: checked is stored as 0 and unchecked as 1.
    If CBool(rowData.Cells(enumGrid.KyuyoKaizen).Value) = True Then
      cmd.Parameters.Item("@給与改善").Value = 0
    Else
      cmd.Parameters.Item("@給与改善").Value = 1
    End If

    cmd.Execute()

  End Sub

  ''' <summary>
  ''' The three numeric parts of a grade entered as "n-n-nnn".
  ''' </summary>
  Private Structure stToukyu
    Dim Code_1 As Integer
    Dim Code_2 As Integer
    Dim Code_3 As Integer
  End Structure
  ''' ----------------------------------------------------------------------------------------------------
  ''' <summary>
  ''' 等級コードの書き込み
  ''' </summary>
  ''' <param name="rowData"></param>
  ''' <remarks></remarks>
  ''' ----------------------------------------------------------------------------------------------------
  Private Sub SaveToukyu(ByRef rowData As DataGridViewRow, ByVal Toukyu As stToukyu)
    Me.Cursor = Cursors.WaitCursor

    Try
      Dim SyokuinID As Integer = CInt(rowData.Cells(enumGrid.SyokuinID).Value)

      'SQL文の作成
      Dim sql As New System.Text.StringBuilder
      sql.AppendLine("SELECT")
      sql.AppendLine("  *")
      sql.AppendLine("FROM")
      sql.AppendLine("  R_給与等級")
      sql.AppendLine("WHERE")
      sql.AppendLine("  職員ID = " & SyokuinID.ToString)
      sql.AppendLine("  AND 処理年 = " & ClassApplication.SyoriYear.ToString)
      'データベースオープン
      Dim rs As New Recordset
      ' Opened with pessimistic locking so that the recordset can be edited and Update can write
      ' through it.
      rs.Open(sql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockPessimistic)
      Try
        If rs.EOF = True Then
          rs.AddNew()
          rs.Fields("職員ID").Value = SyokuinID
          rs.Fields("処理年").Value = ClassApplication.SyoriYear
        End If

        rs.Fields("修正俸給表コード").Value = Toukyu.Code_1.ToString
        rs.Fields("修正俸給表_級").Value = Toukyu.Code_2.ToString
        rs.Fields("修正俸給表_号").Value = Toukyu.Code_3.ToString

        rs.Update()

      Finally
        rs.Close()
      End Try

    Finally
      Me.Cursor = Cursors.Default
    End Try

  End Sub


  Private Sub GridSyokuin_CellFormatting(ByVal sender As Object, _
                                         ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles GridSyokuin.CellFormatting
    Dim Grid As DataGridView = CType(sender, DataGridView)

    ' Only the current cell gets the selection colours, so focus shows as a single cell rather
    ' than a whole row.
    If e.ColumnIndex = Grid.CurrentCell.ColumnIndex AndAlso e.RowIndex = Grid.CurrentCell.RowIndex Then
      e.CellStyle.BackColor = ModuleControlColor.CellSelectionBackColor
      e.CellStyle.ForeColor = ModuleControlColor.CellSelectionForeColor
    End If
  End Sub

  ''' <summary>
  ''' Linear lookup of a stored code in one of the code tables. It returns "" for Nothing, DBNull or
  ''' a code not in the table. For example, 勤務形態 1 looked up in KinmuKeitaiArray gives "従勤".
  ''' </summary>
  Private Function GetSyubetuName(ByVal arrayValue() As stSyubetu, ByVal value As Object) As String
    Dim ret As String = ""
    If arrayValue Is Nothing = False AndAlso value Is Nothing = False AndAlso Not IsDBNull(value) Then
      For I As Integer = 0 To arrayValue.Length - 1
        If arrayValue(I).ID = CInt(value) Then
          ret = arrayValue(I).Name
          Exit For
        End If
      Next
    End If
    Return ret
  End Function

  Private Sub GridSyokuin_CellEnter(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridSyokuin.CellEnter
    Dim Grid As DataGridView = CType(sender, DataGridView)

    If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then

      ' Column 8 is the masked grade column. IME input is disabled there so that digits go
      ' straight into the mask; other columns leave IME as it is.
      If e.ColumnIndex = 8 Then
        Grid.ImeMode = Windows.Forms.ImeMode.Disable
      Else
        Grid.ImeMode = Windows.Forms.ImeMode.NoControl
      End If

    End If
  End Sub


  Private Sub GridSyokuin_CellLeave(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridSyokuin.CellLeave
    Dim Grid As DataGridView = CType(sender, DataGridView)

    If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
    End If
  End Sub
  Private Sub GridSyokuin_SelectionChanged(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles GridSyokuin.SelectionChanged
    Dim Grid As DataGridView = CType(sender, DataGridView)
    If Grid.CurrentCell Is Nothing = False Then
      If Grid.CurrentCell.RowIndex >= 0 AndAlso Grid.CurrentCell.ColumnIndex >= 0 Then
        ' Only the grade and improvement columns are editable targets. Landing on any other column
        ' moves the current cell to the grade column of the same row.
        If Grid.CurrentCell.ColumnIndex <> enumGrid.KyuyoToukyu AndAlso Grid.CurrentCell.ColumnIndex <> enumGrid.KyuyoKaizen Then
          Grid.CurrentCell = Grid.Item(enumGrid.KyuyoToukyu, Grid.CurrentRow.Index)
        End If

        If Grid.CurrentCell.ColumnIndex = enumGrid.KyuyoToukyu Then
          Dim Col As ClassDataGridViewMaskedTextBoxColumn = DirectCast(Grid.Columns(enumGrid.KyuyoToukyu), ClassDataGridViewMaskedTextBoxColumn)
        End If
      End If
    End If
  End Sub
  Private Sub FormMas_Syokuin_Shown(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles Me.Shown
    Me.GridSyokuin.Focus()
  End Sub

  Private Sub GridSyokuin_CellValidating(ByVal sender As Object, _
                                         ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles GridSyokuin.CellValidating
  End Sub

  Private Sub RollBackKyuyo(ByVal syokuinName As String, _
                            ByVal exMessage As String, _
                            ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs)
    ClassDatabase.DB.CommitTrans()
    ClassDatabase.DB_KYUYO(0).KYUYO.RollbackTrans()
    MessageBox.Show(Me, syokuinName & "さんの登録に失敗しました。" & ControlChars.CrLf & exMessage, Me.Text, _
    MessageBoxButtons.OK, MessageBoxIcon.Error)

    Me.GridSyokuin.CurrentCell.Value = ""
    e.Cancel = True
  End Sub

  Private Sub GridSyokuin_EditingControlShowing(ByVal sender As Object, _
                                                ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles GridSyokuin.EditingControlShowing
    Dim Grid As DataGridView = CType(sender, DataGridView)

    ' Passing False to PrepareEditingControlForEdit leaves the text unselected when editing
    ' starts, for both plain and masked editors.
    If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
      Dim tb As DataGridViewTextBoxEditingControl = DirectCast(e.Control, DataGridViewTextBoxEditingControl)
      tb.PrepareEditingControlForEdit(False)
    ElseIf TypeOf e.Control Is DataGridViewMaskedTextBoxEditingControl Then
      Dim mtb As DataGridViewMaskedTextBoxEditingControl = DirectCast(e.Control, DataGridViewMaskedTextBoxEditingControl)
      mtb.PrepareEditingControlForEdit(False)
    End If
  End Sub

  Private Sub GridSyokuin_CellValueChanged(ByVal sender As Object, _
                          ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridSyokuin.CellValueChanged
    ' The edit is committed right away, so a checkbox toggle reaches the cell value before it is
    ' read. The -1 cast sets every DataGridViewDataErrorContexts flag.
    GridSyokuin.CommitEdit(CType(-1, DataGridViewDataErrorContexts))
    If LoadingSyokuin = True OrElse GridSyokuin.CurrentRow Is Nothing Then
      Exit Sub
    End If

    Dim rowData As DataGridViewRow = GridSyokuin.CurrentRow

    ' Both connections are opened in one transaction block and are committed or rolled back
    ' together, so one failed save leaves neither changed.
    ClassDatabase.DB.BeginTrans()
    ClassDatabase.DB_KYUYO(0).KYUYO.BeginTrans()
    Try
      Select Case e.ColumnIndex
        Case enumGrid.KyuyoToukyu
          ' Blank grade text saves nothing; the transactions still commit, but they are empty.
          If rowData.Cells(enumGrid.KyuyoToukyu).Value Is Nothing = False _
          And rowData.Cells(enumGrid.KyuyoToukyu).Value <> "" Then

            Dim resultData As New stToukyu
            Dim resultArray() As String = rowData.Cells(enumGrid.KyuyoToukyu).Value.ToString.Split("-"c)

            ' Extra parts beyond three are ignored, and a part that is not numeric stays 0. For
            ' example, "1-x-5" saves 1, 0, 5.
            For I As Integer = 0 To resultArray.Length - 1
              Try
                Select Case I
                  Case 0
                    resultData.Code_1 = CInt(resultArray(I))
                  Case 1
                    resultData.Code_2 = CInt(resultArray(I))
                  Case 2
                    resultData.Code_3 = CInt(resultArray(I))
                End Select
              Catch ex As Exception
              End Try
            Next

            Call SaveToukyu(rowData, resultData)
          End If

        Case enumGrid.KyuyoKaizen
          Call SaveKyuyoKaizen(rowData)

      End Select

      ClassDatabase.DB.CommitTrans()
      ClassDatabase.DB_KYUYO(0).KYUYO.CommitTrans()
    Catch ex As Exception
      ' On any failure the rollback covers both connections, and the user sees the staff member's
      ' name in the error.
      ClassDatabase.DB.RollbackTrans()
      ClassDatabase.DB_KYUYO(0).KYUYO.RollbackTrans()
      MessageBox.Show(Me, rowData.Cells(enumGrid.SyokuinName).Value.ToString & "さんの登録に失敗しました。", Me.Text, _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub

  Private Sub ButtonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRefresh.Click
    If MessageBox.Show(Me, "給与改善を再取得します。よろしいですか？", Me.Text, _
MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then

      Exit Sub
    End If

    ' Rebuilds this year's grade data from scratch: deletes the year's R_給与等級 rows and then copies
    ' them again, all within one transaction on the main connection.
    Dim sqlDelete As New System.Text.StringBuilder
    sqlDelete.AppendLine("DELETE")
    sqlDelete.AppendLine("FROM")
    sqlDelete.AppendLine("  R_給与等級")
    sqlDelete.AppendLine("WHERE")
    sqlDelete.AppendLine("  処理年 = " & ClassApplication.SyoriYear.ToString)

    Dim cmd As New Command
    cmd.ActiveConnection = ClassDatabase.DB

    cmd.CommandText = sqlDelete.ToString

    ClassDatabase.DB.BeginTrans()

    Try
      cmd.Execute()

      ' Receives SyoriYear directly, without the months 1 to 3 adjustment that the Load handler
      ' applies.
      ClassKyuyoToukyu.CopyToukyu(ClassApplication.SyoriYear)

      ClassDatabase.DB.CommitTrans()


      Dim SelectSyozoku As ModuleComboListBox.ComboItem = CType(Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectHaizoku As ModuleComboListBox.ComboItem = CType(Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectKinmuSyubetu As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKinmuSyubetu.Items(Me.ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectKinmuKeitai As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKinmuKeitai.Items(Me.ComboBoxKinmuKeitai.SelectedIndex), ModuleComboListBox.ComboItem)
      Dim SelectKyuyoKaizen As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKyuyoKaizen.Items(Me.ComboBoxKyuyoKaizen.SelectedIndex), ModuleComboListBox.ComboItem)

      ' The grid is reloaded with the current filters but no name filter, so it shows the rebuilt
      ' grades.
      Call SetGridSyokuin(SelectSyozoku, SelectHaizoku, SelectKinmuSyubetu, SelectKinmuKeitai, SelectKyuyoKaizen)
    Catch ex As Exception
      ClassDatabase.DB.RollbackTrans()
      MessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub

  Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click

    Dim SelectSyozoku As ModuleComboListBox.ComboItem = CType(Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
    Dim SelectHaizoku As ModuleComboListBox.ComboItem = CType(Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
    Dim SelectKinmuSyubetu As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKinmuSyubetu.Items(Me.ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
    Dim SelectKinmuKeitai As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKinmuKeitai.Items(Me.ComboBoxKinmuKeitai.SelectedIndex), ModuleComboListBox.ComboItem)
    Dim SelectKyuyoKaizen As ModuleComboListBox.ComboItem = CType(Me.ComboBoxKyuyoKaizen.Items(Me.ComboBoxKyuyoKaizen.SelectedIndex), ModuleComboListBox.ComboItem)

    Me.Cursor = Cursors.WaitCursor
    Try
      ' Runs the same query as the grid with the same filters (apart from any name), so the
      ' printout matches the unfiltered-by-name grid view.
      Dim rs As Recordset = CreateKyuyoKaizen(SelectSyozoku, SelectHaizoku, SelectKinmuSyubetu, SelectKinmuKeitai, SelectKyuyoKaizen)
      Try
        KyuyoKaizen_XLSPrint(rs, SelectSyozoku, SelectHaizoku, SelectKinmuSyubetu, SelectKinmuKeitai, SelectKyuyoKaizen)
      Finally
        rs.Close()
      End Try
    Finally
      Me.Cursor = Cursors.Default
    End Try

  End Sub

  Private Sub KyuyoKaizen_XLSPrint(ByVal RS As ADODB.Recordset, _
                                   ByVal Syozoku As ModuleComboListBox.ComboItem, _
                                   ByVal Haizoku As ModuleComboListBox.ComboItem, _
                                   ByVal KinmuSyubetu As ModuleComboListBox.ComboItem, _
                                   ByVal KinmuKeitai As ModuleComboListBox.ComboItem, _
                                   ByVal KyuyoKaizen As ModuleComboListBox.ComboItem)

    ' Loads the template sheet from the P_XLT folder under the application directory. Pages are
    ' filled in record order and then shown in a modal preview.
    XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
    XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\職員.XLT"

    _viewerControl = New PPLib.frmPreview
    _viewerControl.WindowState = FormWindowState.Maximized
    _viewerControl.ViewerControl1.Clear()
    _viewerControl.DocumentTitle = "職員給与改善"
    XlsReport.Report.Start()
    XlsReport.Report.File()

    Dim PageCount As Integer = 1
    Dim Syo As String
    Dim RecCnt As Integer = 0



    ' Each record fills line RecCnt of the current page, and a new page begins on the first record
    ' after a page break.
    If Not RS.EOF Then
      Syo = RS.Fields("所属名").Value.ToString
    End If
    Do Until RS.EOF
      Syo = RS.Fields("所属名").Value.ToString
      If RecCnt = 0 Then
        If KyuyoKaizen_NextPage(Syo, PageCount) <> 0 Then
          MessageBox.Show(Me, XlsReport.ErrorMessage, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
      End If
      XlsReport.Cell("**配属名", 0, RecCnt).Value = RS.Fields("配属名").Value.ToString
      XlsReport.Cell("**氏名", 0, RecCnt).Value = RS.Fields("名字").Value.ToString & " " & RS.Fields("名前").Value.ToString
      XlsReport.Cell("**支払科目", 0, RecCnt).Value = RS.Fields("支払科目").Value.ToString
      XlsReport.Cell("**給与種別", 0, RecCnt).Value = GetSyubetuName(Me.KinmuSyubetuArray, RS.Fields("勤務種別").Value)
      XlsReport.Cell("**勤務形態", 0, RecCnt).Value = GetSyubetuName(Me.KinmuKeitaiArray, RS.Fields("勤務形態").Value)
      XlsReport.Cell("**等級", 0, RecCnt).Value = ClassKyuyoToukyu.GetKyuyoToukyu(RS.Fields("LINK_職員マスター.職員ID").Value.ToString, True)


      XlsReport.Cell("**給与改善", 0, RecCnt).Attr.HorizontalAlignment = AdvanceSoftware.VBReport7.HorizontalAlignment.Center

      ' The mark uses the same rule as the grid checkbox: a stored 0 or NULL prints "○", and a
      ' stored 1 leaves the cell blank.
      If CInt(If(IsDBNull(RS.Fields("給与改善").Value), 0, RS.Fields("給与改善").Value)) = 0 Then
        XlsReport.Cell("**給与改善", 0, RecCnt).Value = "○"
      End If

      RS.MoveNext()
      ' A page ends after 53 lines or when the next record's affiliation differs. For example, 60
      ' staff in one affiliation print as 53 lines on page 1 and 7 lines on page 2.
      If Not RS.EOF Then
        RecCnt = RecCnt + 1
        If RecCnt >= 53 OrElse Syo <> RS.Fields("所属名").Value.ToString Then
          XlsReport.Page.End()

          PageCount += 1
          RecCnt = 0
        End If
      End If
    Loop



    ' Closes the last page that was started. The total page count from the report is handed to the
    ' preview.
    XlsReport.Page.End()
    XlsReport.Report.End()
    '帳票プレビュー画面に設定
    _viewerControl.TotalPage = XlsReport.Page.TotalCount
    _viewerControl.ViewerControl1.Document = XlsReport.Document
    _viewerControl.ShowDialog(Me)
  End Sub


  ''' <summary>
  ''' Starts a page from the template sheet and fills its header with the affiliation, today's date
  ''' as yyyy-MM-dd and the page number padded to three characters. It returns the report's error
  ''' number, and the caller shows ErrorMessage when that number is not 0.
  ''' </summary>
  Private Function KyuyoKaizen_NextPage(ByVal SyozokuName As String, ByVal PageCount As Integer) As AdvanceSoftware.VBReport7.ErrorNo

    XlsReport.Page.Start("職員給与改善", "1")
    XlsReport.Cell("**所属名").Value = SyozokuName
    XlsReport.Cell("**印刷日").Value = "印刷日：" & String.Format("{0:yyyy-MM-dd}", Today)
    XlsReport.Cell("**ページ番号").Value = "ﾍﾟｰｼﾞ番号：" & PageCount.ToString.PadLeft(3)
    Return XlsReport.ErrorNo
  End Function

  Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
    ' An existing search form is reused when FormFindSearch returns one. Otherwise a new one is
    ' created and given this window's handle as RecvHandle, which is where its WM_COPYDATA goes.
    Dim searchForm As Form = ModuleSearch.FormFindSearch()

    If searchForm Is Nothing Then
      searchForm = New FormSyokuin_Search
      searchForm.MdiParent = Me.MdiParent
      DirectCast(searchForm, FormSyokuin_Search).RecvHandle = Me.Handle
      searchForm.Show()
    Else
      searchForm.Activate()
    End If
  End Sub

End Class
