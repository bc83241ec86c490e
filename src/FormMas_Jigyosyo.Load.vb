' Shows and fills a business-office master form whose text boxes sit on several tabs. The
' constructor attaches key filters to the number boxes. The Load handler pauses redraw, clears
' every field, and fills the office data. It then takes the three insurance lists from
' ClassMasterHoken and opens on the first insurance tab. LoadJigyosyo asks checkJigyousyoCopy
' whether the name, postal code, address and phone should come from the payroll database or from
' the M_事業所 row with ID 1. The insurance and labour numbers always come from that M_事業所 row.
Partial Public Class FormMas_Jigyosyo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The handlers can only be attached after InitializeComponent has created the text boxes.
    ''' TextBox_Numeric_KeyPress goes on the first code box and the office-number boxes of each
    ''' group. TextBox_MaxLength_KeyPress goes on the second and third code boxes.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        AddHandler TextBoxK_SeiriKigou_1.KeyPress, AddressOf TextBox_Numeric_KeyPress
        AddHandler TextBoxK_SeiriKigou_2.KeyPress, AddressOf TextBox_MaxLength_KeyPress
        AddHandler TextBoxK_SeiriKigou_3.KeyPress, AddressOf TextBox_MaxLength_KeyPress

        AddHandler TextBoxK_JigyosyoNo.KeyPress, AddressOf TextBox_Numeric_KeyPress

        AddHandler TextBoxN_SeiriKigou_1.KeyPress, AddressOf TextBox_Numeric_KeyPress
        AddHandler TextBoxN_SeiriKigou_2.KeyPress, AddressOf TextBox_MaxLength_KeyPress
        AddHandler TextBoxN_SeiriKigou_3.KeyPress, AddressOf TextBox_MaxLength_KeyPress

        AddHandler TextBoxN_JigyosyoNo.KeyPress, AddressOf TextBox_Numeric_KeyPress

        AddHandler TextBoxKY_JigyosyoNo_1.KeyPress, AddressOf TextBox_Numeric_KeyPress
        AddHandler TextBoxKY_JigyosyoNo_2.KeyPress, AddressOf TextBox_Numeric_KeyPress
        AddHandler TextBoxKY_JigyosyoNo_3.KeyPress, AddressOf TextBox_Numeric_KeyPress

        AddHandler TextBoxR_No_1.KeyPress, AddressOf TextBox_Numeric_KeyPress
        AddHandler TextBoxR_No_2.KeyPress, AddressOf TextBox_Numeric_KeyPress
        AddHandler TextBoxR_No_3.KeyPress, AddressOf TextBox_Numeric_KeyPress
        AddHandler TextBoxR_No_4.KeyPress, AddressOf TextBox_Numeric_KeyPress
        AddHandler TextBoxR_No_5.KeyPress, AddressOf TextBox_Numeric_KeyPress

    End Sub
#Region "変数定義"

    ''' <summary>
    ''' These lists are replaced with the lists from ClassMasterHoken during Load, so the empty
    ''' lists created here only exist before Load runs.
    ''' </summary>
    Dim ListKenkoHoken As New ArrayList
    Dim ListKouseiNenkin As New ArrayList
    Dim ListRoudouHoken As New ArrayList

    Dim KenkoIsModified As Boolean = False
    Dim KouseiIsModified As Boolean = False
    Dim RoudouIsModified As Boolean = False

    Dim KenkoIsError As Boolean = False
    Dim KouseiIsError As Boolean = False
    Dim RoudouIsError As Boolean = False

    Dim FormLoaded As Boolean = False

#End Region
    ''' <summary>
    ''' Redraw is suspended with SetRedraw(Handle, 0) and resumed in Finally. That way an exception
    ''' from InitControl or LoadJigyosyo still leaves the form drawing and the cursor reset.
    ''' </summary>
    Private Sub FormMas_Jigyosyo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.WindowState = FormWindowState.Normal
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.Cursor = Cursors.WaitCursor

        ' フォームの描画を停止
        SetRedraw(Me.Handle, 0)

        Try

            ' コントロール初期化
            InitControl()

            ' 事業所情報表示
            LoadJigyosyo()

            ' 保険一覧表示 > マスター保険データにSELECT
            ListKenkoHoken = ClassMasterHoken.KenkoHokenList
            ' The lists are assigned only after InitControl has already called the Display
            ' methods, so those calls run before these lists are refreshed.
            ListKouseiNenkin = ClassMasterHoken.KouseiNenkinList
            ListRoudouHoken = ClassMasterHoken.RoudouHokenList

            ' Clearing the selection first means the tab selection changes even when tabKenkoHoken
            ' was already the selected tab.
            TabControl1.SelectedTab = Nothing
            TabControl1.SelectedTab = tabKenkoHoken

        Finally
            ' フォームの描画を再開
            SetRedraw(Me.Handle, 1)
            Me.Refresh()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Clears all text fields so that LoadJigyosyo starts from blanks. The insurance tabs 2, 3 and
    ''' 6 are reset through their Display methods with -1 instead of by clearing boxes here.
    ''' </summary>
    Private Sub InitControl()

        ' Tab1
        TextBoxJigyousyo.Text = ""
        TextBoxJigyouNushiName.Text = ""
        TextBoxPostNo.Text = ""
        TextBoxAddress.Text = ""
        TextBoxTelNo.Text = ""
        TextBoxK_SeiriKigou_1.Text = ""
        TextBoxK_SeiriKigou_2.Text = ""
        TextBoxK_SeiriKigou_3.Text = ""
        TextBoxK_JigyosyoNo.Text = ""
        TextBoxN_SeiriKigou_1.Text = ""
        TextBoxN_SeiriKigou_2.Text = ""
        TextBoxN_SeiriKigou_3.Text = ""
        TextBoxN_JigyosyoNo.Text = ""

        ' Tab2
        DisplayKenkoHoken(-1)

        ' Tab3
        DisplayKouseiNenkin(-1)

        ' Tab4
        TextBoxKY_JigyosyoNo_1.Text = ""
        TextBoxKY_JigyosyoNo_2.Text = ""
        TextBoxKY_JigyosyoNo_3.Text = ""

        ' Tab5
        TextBoxR_No_1.Text = ""
        TextBoxR_No_2.Text = ""
        TextBoxR_No_3.Text = ""
        TextBoxR_No_4.Text = ""
        TextBoxR_No_5.Text = ""


        ' Tab6
        DisplayRoudouHoken(-1)

    End Sub

    ' jigyousyoのコピーがされているか確認
    Private Function checkJigyousyoCopy() As Boolean

        ' True means the header fields must be copied from payroll. That happens when there is no
        ' ID 1 row, or when its name or address is blank after trimming. For example, name "ABC"
        ' with address "  " gives True.
        Dim result As Boolean = False

        Dim rs As ADODB.Recordset    'ADO用宣言

        'Recordset生成
        rs = New ADODB.Recordset

        'SQL文の作成
        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  事業所名,")
        SQL.AppendLine("  所在地")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_事業所")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  ID = 1")

        'SQLを実行
        rs.Open(SQL.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' The recordset is opened before Try, so if Open fails the Finally block and its Close are
        ' never reached.
        Try
            If Not rs.EOF Then
                If rs.Fields("事業所名").Value.ToString.Trim = "" OrElse rs.Fields("所在地").Value.ToString.Trim = "" Then
                    result = True
                End If
            Else
                result = True
            End If
        Finally
            rs.Close()
        End Try

        Return result
    End Function

    Private Sub LoadJigyosyo()

        Dim rs As ADODB.Recordset    'ADO用宣言

        ' Computed once before both reads. It decides which source fills the name, postal code,
        ' address and phone.
        Dim IsNeedCopy As Boolean = checkJigyousyoCopy()

        ' 事業所名、郵便番号、住所、電話番号を給与データから取得
        If ClassDatabase.DB_KYUYO(0).KYUYO.State <> ADODB.ObjectStateEnum.adStateClosed Then
            'Recordset生成
            rs = New ADODB.Recordset

            'SQL文の作成
            Dim SQL As New System.Text.StringBuilder
            SQL.AppendLine("SELECT")
            SQL.AppendLine("  事業所名,")
            SQL.AppendLine("  郵便番号,")
            SQL.AppendLine("  住所１,")
            SQL.AppendLine("  住所２,")
            SQL.AppendLine("  電話番号")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  事業所データ")

            'SQLを実行
            rs.Open(SQL.ToString(), ClassDatabase.DB_KYUYO(0).KYUYO, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                If Not rs.EOF Then
                    ' 取得したレコードをテキストボックスへ設定
                    If IsNeedCopy = True Then
                        TextBoxJigyousyo.Text = rs.Fields("事業所名").Value.ToString.Trim
                        TextBoxPostNo.Text = rs.Fields("郵便番号").Value.ToString.Trim
                        ' Both address parts are trimmed and joined with no separator. For
                        ' example, "Tokyo " and " 1-2" become "Tokyo1-2".
                        TextBoxAddress.Text = rs.Fields("住所１").Value.ToString.Trim & rs.Fields("住所２").Value.ToString.Trim
                        TextBoxTelNo.Text = rs.Fields("電話番号").Value.ToString.Trim
                    End If
                End If
            Finally
                rs.Close()
            End Try
        End If


        'Recordset生成
        rs = New ADODB.Recordset

        'SQL文の作成
        Dim SQL2 As New System.Text.StringBuilder
        ' Selects every column of the ID 1 row. The field reads below depend on each named column
        ' existing in that table.
        SQL2.AppendLine("SELECT")
        SQL2.AppendLine("  *")
        SQL2.AppendLine("FROM")
        SQL2.AppendLine("  M_事業所")
        SQL2.AppendLine("WHERE")
        SQL2.AppendLine("  ID = 1")

        'SQLを実行
        rs.Open(SQL2.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If Not rs.EOF Then
                ' 取得したレコードをテキストボックスへ設定
                If IsNeedCopy = False Then
                    ' These header fields are used only when no copy is needed, so the payroll
                    ' values are not overwritten. 事業主名 is not trimmed. It has no payroll source,
                    ' so it stays blank whenever a copy is made.
                    TextBoxJigyousyo.Text = rs.Fields("事業所名").Value.ToString().Trim()
                    TextBoxJigyouNushiName.Text = rs.Fields("事業主名").Value.ToString()
                    TextBoxPostNo.Text = rs.Fields("郵便番号").Value.ToString().Trim()
                    TextBoxAddress.Text = rs.Fields("所在地").Value.ToString().Trim()
                    TextBoxTelNo.Text = rs.Fields("電話番号").Value.ToString().Trim()
                End If
                '2017.06.29 追加
                TextBoxK_SeiriKigou_1.Text = rs.Fields("健康保険_整理記号_1").Value.ToString
                TextBoxK_SeiriKigou_2.Text = rs.Fields("健康保険_整理記号_2").Value.ToString
                TextBoxK_SeiriKigou_3.Text = rs.Fields("健康保険_整理記号_漢字").Value.ToString
                TextBoxK_JigyosyoNo.Text = rs.Fields("健康保険_事業所番号").Value.ToString

                TextBoxN_SeiriKigou_1.Text = rs.Fields("厚生年金_整理記号_1").Value.ToString
                TextBoxN_SeiriKigou_2.Text = rs.Fields("厚生年金_整理記号_2").Value.ToString
                TextBoxN_SeiriKigou_3.Text = rs.Fields("厚生年金_整理記号_漢字").Value.ToString
                TextBoxN_JigyosyoNo.Text = rs.Fields("厚生年金_事業所番号").Value.ToString

                TextBoxKY_JigyosyoNo_1.Text = rs.Fields("雇用保険_事業所番号_1").Value.ToString
                TextBoxKY_JigyosyoNo_2.Text = rs.Fields("雇用保険_事業所番号_2").Value.ToString
                TextBoxKY_JigyosyoNo_3.Text = rs.Fields("雇用保険_事業所番号_3").Value.ToString

                TextBoxR_No_1.Text = rs.Fields("労働保険番号_1").Value.ToString
                TextBoxR_No_2.Text = rs.Fields("労働保険番号_2").Value.ToString
                TextBoxR_No_3.Text = rs.Fields("労働保険番号_3").Value.ToString
                TextBoxR_No_4.Text = rs.Fields("労働保険番号_4").Value.ToString
                TextBoxR_No_5.Text = rs.Fields("労働保険番号_5").Value.ToString
            End If
        Finally
            ' Closed in Finally so the forward-only recordset is released even if a field read
            ' throws.
            rs.Close()
        End Try

    End Sub


End Class
