Option Strict Off
Option Explicit On

Imports System.Text

''' <summary>
''' The linkage database (DB) and the payroll product's three files of each year (DB_KYUYO). Slot n
''' of DB_KYUYO holds year SyoriYear - n. Its Connection objects are made once and reopened in
''' place, because other classes keep them in Shared fields.
''' </summary>
Public Class ClassDatabase

    '給与データのファイル名（年度フォルダ内）
    Public Const KYUYO As String = "KYUYO.MDB"
    Public Const SYOKUIN As String = "SYOKUIN.MDB"
    Public Const KIHON As String = "KIHON.MDB"

    '給与連携データのファイル名とその既定のフォルダ（プログラムと同じフォルダ）
    Public Const DB_NAME As String = "COOP.MDB"
    ''' <summary>
    ''' StartupPath is read once, when the class is first used, so DB_DIR is the folder of the
    ''' running program.
    ''' </summary>
    Public Shared ReadOnly DB_DIR As String = System.Windows.Forms.Application.StartupPath

    ''' <summary>
    ''' The setting the linkage database was looked up from; it may name a folder.
    ''' </summary>
    Public Shared CoopDatabaseName As String = ""

    ''' <summary>
    ''' One year's set of connections. FolderName is cleared at the start of every KyuyoConnection
    ''' call and set again only after all three files have opened.
    ''' </summary>
    Public Structure stKyuyoDB
        Public KYUYO As ADODB.Connection
        Public SYOKUIN As ADODB.Connection
        Public KIHON As ADODB.Connection
        Public FolderName As String
    End Structure

    ''' <summary>
    ''' DB is created once and never replaced: Connection closes and reopens this same object, so
    ''' references to it held elsewhere stay valid.
    ''' </summary>
    Public Shared DB As New ADODB.Connection
    ''' <summary>
    ''' Filled by CreateKyuyoDB when the type is initialized, so every slot already holds closed
    ''' Connection objects before any KyuyoConnection call.
    ''' </summary>
    Public Shared DB_KYUYO() As stKyuyoDB = CreateKyuyoDB()

    ''' <summary>
    ''' Selects the table and columns SetSikakuSyutokuSousituSyokuin uses: Sikaku gives R_社会保険_資格
    ''' with 資格取得年月日 and 取得区分, and Sousitu gives R_社会保険_喪失 with 資格喪失年月日 and 喪失原因.
    ''' </summary>
    Public Enum enumHokenSikakuSousitu
        Sikaku
        Sousitu
    End Enum

    ''' <summary>
    ''' The LINK_ names the queries use, each with the payroll file and table it reaches.
    ''' </summary>
    Private Shared ReadOnly LinkTables(,) As String = { _
        {"LINK_職員マスター", "LINK_SYOKUIN", "基本情報"}, _
        {"LINK_計算区分", "LINK_SYOKUIN", "計算区分"}, _
        {"LINK_所属マスター", "LINK_KIHON", "所属マスター"}, _
        {"LINK_配属マスター", "LINK_KIHON", "配属マスター"}, _
        {"LINK_給与月次", "LINK_KYUYO", "給与（月次）"}, _
        {"LINK_賞与", "LINK_KYUYO", "賞与"}}

    ''' <summary>
    ''' The upper bound is MAX_YEAR - 1, so there are MAX_YEAR slots; with MAX_YEAR = 3, the slots
    ''' are 0 to 2. Each new connection starts closed.
    ''' </summary>
    Private Shared Function CreateKyuyoDB() As stKyuyoDB()
        Dim ary(ClassApplication.enumDB_SELECT.MAX_YEAR - 1) As stKyuyoDB
        For i As Integer = 0 To ary.Length - 1
            ary(i).KYUYO = New ADODB.Connection
            ary(i).SYOKUIN = New ADODB.Connection
            ary(i).KIHON = New ADODB.Connection
            ary(i).FolderName = ""
        Next
        Return ary
    End Function

    ''' <summary>
    ''' Builds the Jet 4.0 OLE DB string for one file. The path goes in unchanged as Data Source.
    ''' </summary>
    Private Shared Function ConnectionString(ByVal FileName As String) As String
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & FileName
    End Function

    ''' <summary>
    ''' ADO raises an error when Close is called on a closed connection, so Close runs only when
    ''' State is not adStateClosed; this lets callers close any number of times.
    ''' </summary>
    Private Shared Sub CloseConnection(ByVal cn As ADODB.Connection)
        If cn.State <> ADODB.ObjectStateEnum.adStateClosed Then cn.Close()
    End Sub

    '-------------------------------------------------------------------------------
    '給与連携データに接続する
    '-------------------------------------------------------------------------------
    Public Shared Function Connection(ByVal FileName As String) As Boolean
        Try
            ' A missing file returns False before DB is touched.
            If System.IO.File.Exists(FileName) = False Then Return False
            ' The file is tried on a connection of its own first, so one that is refused leaves DB as it was.
            Dim cn As New ADODB.Connection
            cn.Open(ConnectionString(FileName))
            cn.Close()
            ' DB is closed only after the trial open has succeeded. If this second Open still
            ' fails, the Catch returns False and DB stays closed.
            CloseConnection(DB)
            DB.Open(ConnectionString(FileName))
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '給与データ（年度フォルダ）に接続する
    '現在の年度では、LINK_テーブルをそのフォルダのテーブルにつなぐ
    '-------------------------------------------------------------------------------
    Public Shared Function KyuyoConnection(ByVal DbSelect As ClassApplication.enumDB_SELECT, ByVal Folder As String) As Boolean
        ' The enum value is used directly as the DB_KYUYO index.
        With DB_KYUYO(DbSelect)
            ' The old set is closed and FolderName is cleared first. A call that fails therefore
            ' leaves the slot closed, with no folder, instead of still pointing at the previous
            ' one.
            CloseConnection(.KYUYO)
            CloseConnection(.SYOKUIN)
            CloseConnection(.KIHON)
            .FolderName = ""
            ' A folder that CheckDBFolder rejects returns False, and the slot is already closed.
            If ClassApplication.CheckDBFolder(Folder) = False Then Return False
            Try
                ' The files open in this order. If a later file fails, the Catch closes the
                ' earlier ones again, so the slot is never left partly open.
                .KYUYO.Open(ConnectionString(Folder & "\" & KYUYO))
                .SYOKUIN.Open(ConnectionString(Folder & "\" & SYOKUIN))
                .KIHON.Open(ConnectionString(Folder & "\" & KIHON))
            Catch ex As Exception
                CloseConnection(.KYUYO)
                CloseConnection(.SYOKUIN)
                CloseConnection(.KIHON)
                Return False
            End Try
            .FolderName = Folder
        End With
        ' Only the current year is linked into DB, and only while DB is open. Connection does not
        ' link anything itself, so it must come before this call for the LINK_ names to exist. An
        ' error inside LinkKyuyo is not caught here and reaches the caller, even though the slot
        ' is already open.
        If DbSelect = ClassApplication.enumDB_SELECT.NOW_YEAR AndAlso DB.State <> ADODB.ObjectStateEnum.adStateClosed Then
            LinkKyuyo(Folder)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Attaches the year's three files to DB and (re)makes each LINK_ name as a temporary view of
    ''' its table there.
    ''' </summary>
    Private Shared Sub LinkKyuyo(ByVal Folder As String)
        ' Every LINK_ view is dropped before its schema is detached and attached again. This way
        ' no view is left referring to the previous folder.
        For i As Integer = 0 To LinkTables.GetLength(0) - 1
            DB.Execute("DROP VIEW IF EXISTS " & LinkTables(i, 0))
        Next
        ' Schema names paired with the file each one attaches. They must match the names in the
        ' second column of LinkTables.
        Dim Files(,) As String = {{"LINK_KYUYO", KYUYO}, {"LINK_SYOKUIN", SYOKUIN}, {"LINK_KIHON", KIHON}}
        For i As Integer = 0 To Files.GetLength(0) - 1
            ' DETACH fails when the schema is not attached yet. That error is ignored so that a
            ' first link runs the same way as a relink.
            Try
                DB.Execute("DETACH DATABASE " & Files(i, 0))
            Catch
            End Try
            ' The path is passed as a parameter, with backslashes turned into slashes. For
            ' example, the folder C:\Pay\A gives C:/Pay/A/KYUYO.MDB.
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = DB
            cmd.CommandText = "ATTACH DATABASE @ファイル AS " & Files(i, 0)
            cmd.Parameters.Append(cmd.CreateParameter("@ファイル", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, _
                                                      (Folder & "\" & Files(i, 1)).Replace("\", "/")))
            cmd.Execute()
        Next
        ' The views are made only after all three attaches because each one selects schema.table;
        ' for example, LINK_賞与 becomes SELECT * FROM LINK_KYUYO.賞与. Being TEMP, they belong to the
        ' current DB session.
        For i As Integer = 0 To LinkTables.GetLength(0) - 1
            DB.Execute("CREATE TEMP VIEW " & LinkTables(i, 0) & " AS SELECT * FROM " & LinkTables(i, 1) & "." & LinkTables(i, 2))
        Next
    End Sub

    '-------------------------------------------------------------------------------
    '現在の年度の職員（退職者を含む）を TMP_職員_退職含む に取り込む
    '-------------------------------------------------------------------------------
    Public Shared Sub ImportKihon()
        ' The table is emptied first, so each import replaces its rows instead of adding to them.
        ' The query reads the LINK_ views, so DB must already be linked to the current year.
        DB.Execute("DELETE FROM TMP_職員_退職含む")

        Dim sb As New StringBuilder
        sb.AppendLine("INSERT INTO TMP_職員_退職含む (")
        sb.AppendLine("  職員ID, 職員氏名, ﾌﾘｶﾞﾅ, 所属ID, 所属名, 配属ID, 配属名,")
        sb.AppendLine("  入職年月日, 退職年月日, 生年月日, 性別, 勤務種別, 退職フラグ")
        sb.AppendLine(")")
        sb.AppendLine("SELECT")
        sb.AppendLine("  LINK_職員マスター.職員ID,")
        ' With + a Null 名字 or 名前 makes the whole 職員氏名 Null.
        sb.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前),")
        sb.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ,")
        sb.AppendLine("  LINK_所属マスター.所属ID,")
        sb.AppendLine("  LINK_職員マスター.所属名,")
        sb.AppendLine("  LINK_配属マスター.配属ID,")
        sb.AppendLine("  LINK_職員マスター.配属名,")
        sb.AppendLine("  LINK_職員マスター.入職年月日,")
        sb.AppendLine("  LINK_職員マスター.退職年月日,")
        sb.AppendLine("  LINK_職員マスター.生年月日,")
        sb.AppendLine("  LINK_職員マスター.性別,")
        sb.AppendLine("  LINK_職員マスター.勤務種別,")
        ' 退職フラグ is 1 for anyone with a 退職年月日 and 0 for everyone else.
        sb.AppendLine("  IIF(LINK_職員マスター.退職年月日 IS NULL, 0, 1)")
        sb.AppendLine("FROM")
        sb.AppendLine("  (LINK_職員マスター")
        ' The LEFT JOINs keep every staff row: a 所属名 or 配属名 with no match in the master leaves
        ' 所属ID or 配属ID Null. A name that appears twice in a master repeats the staff row. Jet
        ' needs the first join in parentheses when three tables are joined.
        sb.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
        sb.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名")
        DB.Execute(sb.ToString)
    End Sub

    '-------------------------------------------------------------------------------
    '基準日時点の職員リストを設定する
    '基準日より前に退職した職員を除き、処遇改善フラグを立てる
    '-------------------------------------------------------------------------------
    Public Shared Sub SetSyokuinList(ByVal KijunDate As Date)
        ' ImportKihon rebuilds the table first, so no flag from an earlier call carries over.
        ' Because the comparison is >=, someone who retires on KijunDate is still flagged, while
        ' someone who retired the day before is left as inserted.
        ImportKihon()

        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = DB
        cmd.CommandText = "UPDATE TMP_職員_退職含む SET 処遇改善フラグ = 1 WHERE 退職年月日 IS NULL OR 退職年月日 >= @基準日"
        cmd.Parameters.Append(cmd.CreateParameter("@基準日", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , KijunDate))
        cmd.Execute()
    End Sub

    '-------------------------------------------------------------------------------
    '資格取得届／喪失届の対象職員を設定する
    '期間内に資格取得（喪失）年月日がある職員を R_社会保険_資格（喪失）に入れ、
    '対象がいれば True を返す。IsAdd が False なら前回の対象は消してから作る。
    '-------------------------------------------------------------------------------
    Public Shared Function SetSikakuSyutokuSousituSyokuin(ByVal Mode As enumHokenSikakuSousitu, _
                                                          ByVal StartDate As Integer, _
                                                          ByVal EndDate As Integer, _
                                                          ByVal IsAdd As Boolean) As Boolean
        ' The defaults serve Sikaku, and Sousitu swaps in the other table and its two columns.
        ' Only these fixed strings are joined into the SQL text.
        Dim TableName As String = "R_社会保険_資格"
        Dim DateField As String = "資格取得年月日"
        Dim KubunField As String = "取得区分"
        If Mode = enumHokenSikakuSousitu.Sousitu Then
            TableName = "R_社会保険_喪失"
            DateField = "資格喪失年月日"
            KubunField = "喪失原因"
        End If

        ' When IsAdd is True, earlier rows stay, and the NOT EXISTS below skips any 職員ID already
        ' present, so repeated calls never add the same person twice.
        If IsAdd = False Then
            DB.Execute("DELETE FROM " & TableName)
        End If

        Dim sb As New StringBuilder
        sb.AppendLine("INSERT INTO " & TableName & " (")
        sb.AppendLine("  職員ID, 印刷フラグ, " & DateField & ", 職員氏名, ﾌﾘｶﾞﾅ, 所属名, 配属名,")
        sb.AppendLine("  生年月日, 性別, 郵便番号, 住所１, 住所２, " & KubunField & ", 扶養者有無")
        sb.AppendLine(")")
        sb.AppendLine("SELECT")
        sb.AppendLine("  M_職員.職員ID,")
        ' Every new row gets 印刷フラグ 1, 1 in the reason column (取得区分 or 喪失原因) and 0 in 扶養者有無.
        sb.AppendLine("  1,")
        sb.AppendLine("  M_職員." & DateField & ",")
        sb.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前),")
        sb.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ,")
        sb.AppendLine("  LINK_職員マスター.所属名,")
        sb.AppendLine("  LINK_職員マスター.配属名,")
        sb.AppendLine("  LINK_職員マスター.生年月日,")
        sb.AppendLine("  LINK_職員マスター.性別,")
        sb.AppendLine("  LINK_職員マスター.郵便番号,")
        sb.AppendLine("  LINK_職員マスター.住所１,")
        sb.AppendLine("  LINK_職員マスター.住所２,")
        sb.AppendLine("  1,")
        sb.AppendLine("  0")
        sb.AppendLine("FROM")
        ' The INNER JOIN drops M_職員 rows whose 職員ID has no match in LINK_職員マスター. Such staff never
        ' appear, even when their date is in range.
        sb.AppendLine("  M_職員 INNER JOIN LINK_職員マスター ON M_職員.職員ID = LINK_職員マスター.職員ID")
        sb.AppendLine("WHERE")
        ' The Integer dates are compared inclusively at both ends. For example, StartDate 100 and
        ' EndDate 200 take rows dated 100 and 200 as well.
        sb.AppendLine("  M_職員." & DateField & " >= @開始日 AND M_職員." & DateField & " <= @終了日")
        sb.AppendLine("  AND NOT EXISTS (SELECT 職員ID FROM " & TableName & " WHERE 職員ID = M_職員.職員ID)")

        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = DB
        cmd.CommandText = sb.ToString
        ' The parameters are appended in the same order as they appear in the text, because ADO
        ' with this provider binds them by position.
        cmd.Parameters.Append(cmd.CreateParameter("@開始日", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , StartDate))
        cmd.Parameters.Append(cmd.CreateParameter("@終了日", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , EndDate))
        cmd.Execute()

        '期間内の対象者がいるか
        Dim rs As New ADODB.Recordset
        Dim cmdCount As New ADODB.Command
        cmdCount.ActiveConnection = DB
        cmdCount.CommandText = "SELECT COUNT(職員ID) AS 件数 FROM " & TableName & " WHERE " & DateField & " >= @開始日 AND " & DateField & " <= @終了日"
        cmdCount.Parameters.Append(cmdCount.CreateParameter("@開始日", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , StartDate))
        cmdCount.Parameters.Append(cmdCount.CreateParameter("@終了日", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , EndDate))
        ' COUNT always returns exactly one row, so the field is read without an EOF check. The
        ' Finally closes the recordset even if the conversion throws.
        rs = cmdCount.Execute
        Try
            Return CInt(rs.Fields("件数").Value) > 0
        Finally
            rs.Close()
        End Try
    End Function

End Class
