Option Strict Off
Option Explicit On

Imports ADODB

''' <summary>
''' Holds one shared copy of each rate set for the whole process. The Get functions overwrite it,
''' and the Insert and Update functions read from it, so the order of calls decides what gets saved.
''' </summary>
Public Class ClassMasterHoken

#Region "共通"
    ''' <summary>
    ''' Each member is given its value explicitly, so reordering or adding members does not change
    ''' the numbers that existing ones carry.
    ''' </summary>
    Public Enum enumTourokuDefine
        KenkoHokenDefine = 6
        KouseiNenkinDefine = 7
    End Enum

    ''' <summary>
    ''' Fixed-width fields are padded with spaces on the right, as each field's note says.
    ''' </summary>
    Public Structure stSanteiKisoData
        ''' <summary>
        ''' Plain field holder with no behaviour of its own: as a Structure it is copied on
        ''' assignment, and its String fields start as Nothing and its Integer fields as 0 until a
        ''' caller fills them.
        ''' </summary>
        Dim SeiriKigou_1 As String          ' 整理記号１（左詰め、後ろスペース埋め）
        Dim SeiriKigou_2 As String      ' 整理記号２（左詰め、後ろスペース埋め）
        Dim HiHokenSeiriNo As String    ' 被保険者整理番号（左詰め、後ろスペース埋め）
        Dim HiHokenKana As String       ' 被保険者氏名（カナ）（左詰め、後ろスペース埋め）
        Dim HiHokenKanji As String      ' 被保険者氏名（漢字）（左詰め、後ろスペース埋め）
        Dim SeinenGengo As Integer      ' 生年月日（元号）コード（SPACE固定）
        Dim SeinenGappi As Integer      ' 生年月日（西暦年下２桁・月・日）
        Dim Seibetu As Integer          ' 男女の別
        Dim KisoNenkinKasyo As String   ' 基礎年金カード番号
        Dim KisoNenkinItiren As String  ' 基礎年金番号
        Dim PostNo_Oya As String        ' 親保険者の郵便番号
    End Structure

    ''' <summary>
    ''' ID is the row key in its table. yyyymm is the start month in year * 100 + month form.
    ''' </summary>
    Public Structure stHistory
        ''' <summary>
        ''' Taken from the ID column by the list and Get functions; a new row gets MAX(ID) + 1 from
        ''' the matching Get...ID function.
        ''' </summary>
        Dim ID As Integer
        ''' <summary>
        ''' Compared as a plain number: with &lt;= in the date-based Get overloads and with = in the
        ''' Check...Kaitei functions, so the packed form must be the same in every row and every
        ''' caller.
        ''' </summary>
        Dim yyyymm As Integer
    End Structure

#End Region

#Region "健康保険"

    ''' <summary>
    ''' 健康保険
    ''' </summary>
    Public Structure stKenkoHoken
        ''' <summary>
        ''' The rates are stored in memory already divided by 1000 from the table value. See
        ''' GetKenkoHoken.
        ''' </summary>
        Dim Rireki As stHistory
        ''' <summary>
        ''' The four rates go out to the four 健康保険_ columns in this same order in both
        ''' InsertKenkoHoken and UpdateKenkoHoken, each multiplied by 1000 on the way out.
        ''' </summary>
        Dim KyuyoKojin As Single
        Dim KyuyoJigyounushi As Single
        Dim SyoyoKojin As Single
        Dim SyoyoJigyounushi As Single
    End Structure
    ''' <summary>
    ''' Loaded and saved together with KaigoHoken and JidouKyosyutu, because all three share one
    ''' M_健康保険 row.
    ''' </summary>
    Public Shared KenkoHoken As stKenkoHoken

    ''' <summary>
    ''' 介護保険
    ''' </summary>
    Public Structure stKaigoHoken
        ''' <summary>
        ''' After either GetKenkoHoken overload this Rireki equals KenkoHoken.Rireki; its yyyymm is
        ''' never written back, and its ID is not refreshed by InsertKenkoHoken.
        ''' </summary>
        Dim Rireki As stHistory
        Dim KyuyoKojin As Single
        Dim KyuyoJigyounushi As Single
        Dim SyoyoKojin As Single
        Dim SyoyoJigyounushi As Single
    End Structure
    ''' <summary>
    ''' Shared like KenkoHoken, so its four rates are whatever the last successful GetKenkoHoken
    ''' call or a caller's own assignment left there.
    ''' </summary>
    Public Shared KaigoHoken As stKaigoHoken

    '事業所
    Public Structure stJigyousyo
        ''' <summary>
        ''' Holds the three codes as text exactly as read; nothing trims or pads them here.
        ''' </summary>
        Dim SeiriKigou_1 As String
        Dim SeiriKigou_2 As String
        Dim JigyousyoNo As String
    End Structure
    ''' <summary>
    ''' Filled by GetKenkoHokenJigyousyoNo and tested by CheckKenkoHokenJigyousyoNo; since it is
    ''' shared, every caller sees the values from the last load.
    ''' </summary>
    Public Shared Jigyousyo As stJigyousyo

    ''' <summary>
    ''' Reads only the row with ID 1 of M_事業所. Returns True only when that row exists and all three
    ''' codes are non-empty. When there is no row, the three fields are cleared so older values do
    ''' not linger.
    ''' </summary>
    Public Shared Function GetKenkoHokenJigyousyoNo() As Boolean
        ' Starts as False so that the function reports failure unless one of the branches below
        ' sets another result.
        GetKenkoHokenJigyousyoNo = False

        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  健康保険_整理記号_1,")
        SQL.AppendLine("  健康保険_整理記号_2,")
        SQL.AppendLine("  健康保険_事業所番号")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_事業所")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  ID = 1")
        Dim objRecordset As New ADODB.Recordset
        ' A forward-only, read-only cursor: the single row is read once and nothing is written
        ' back through the recordset.
        objRecordset.Open(SQL.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If objRecordset.EOF = False Then
            ' A NULL column becomes "" through DBNull.ToString, so the check below treats NULL the
            ' same as blank.
            Jigyousyo.SeiriKigou_1 = objRecordset.Fields("健康保険_整理記号_1").Value.ToString
            Jigyousyo.SeiriKigou_2 = objRecordset.Fields("健康保険_整理記号_2").Value.ToString
            Jigyousyo.JigyousyoNo = objRecordset.Fields("健康保険_事業所番号").Value.ToString
            ' The result depends on the values just copied, so a row with a blank code still
            ' overwrites Jigyousyo but makes the function return False.
            GetKenkoHokenJigyousyoNo = CheckKenkoHokenJigyousyoNo()
        Else
            Jigyousyo.SeiriKigou_1 = ""
            Jigyousyo.SeiriKigou_2 = ""
            Jigyousyo.JigyousyoNo = ""
            GetKenkoHokenJigyousyoNo = False
        End If
        ' Closed after the If, so both the found and the not-found branch release the recordset
        ' before returning.
        objRecordset.Close()
    End Function

    ''' <summary>
    ''' Checks the values already held in Jigyousyo and does not touch the database. In VB, Nothing
    ''' = "" is True, so unset fields fail as well.
    ''' </summary>
    Public Shared Function CheckKenkoHokenJigyousyoNo() As Boolean
        ' Returns on the first blank field; the order of the three tests does not change the
        ' result, only which test ends the check.
        If Jigyousyo.SeiriKigou_1 = "" Then Return False
        If Jigyousyo.SeiriKigou_2 = "" Then Return False
        If Jigyousyo.JigyousyoNo = "" Then Return False

        Return True
    End Function

    ''' <summary>
    ''' 健康保険の履歴リスト取得
    ''' </summary>
    Public Shared Function KenkoHokenList() As ArrayList
        ' Newest start month first. An empty table gives an empty list. Items are boxed stHistory
        ' values, so cast each one back before reading it.
        KenkoHokenList = New ArrayList

        ' Reads only ID and 開始年月; the rates are loaded later with GetKenkoHoken(ID) for the entry
        ' a caller picks.
        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  ID,")
        SQL.AppendLine("  開始年月")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_健康保険")
        SQL.AppendLine("ORDER BY")
        SQL.AppendLine("  開始年月 DESC")
        Dim objRecordset As New ADODB.Recordset
        objRecordset.Open(SQL.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            Do Until objRecordset.EOF
                ' Each Add boxes a copy of Rec, so overwriting Rec on the next pass does not
                ' change items already in the list.
                Dim Rec As stHistory
                ' A NULL in either column makes CInt throw; the Finally below still closes the
                ' recordset and the exception reaches the caller.
                Rec.ID = CInt(objRecordset.Fields("ID").Value)
                Rec.yyyymm = CInt(objRecordset.Fields("開始年月").Value)
                KenkoHokenList.Add(Rec)
                objRecordset.MoveNext()
            Loop
        Finally
            ' Runs on normal exit and on exceptions, so the recordset is always closed once the
            ' loop has started.
            objRecordset.Close()
        End Try
    End Function

    ''' <summary>
    ''' 健康保険取得
    ''' </summary>
    Public Shared Function GetKenkoHoken(ByVal ID As Integer) As Boolean

        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  *")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_健康保険")
        SQL.AppendLine("WHERE")
        ' ID is an Integer, so its text holds only digits and an optional minus sign, and the
        ' WHERE clause matches at most the rows with that exact ID.
        SQL.AppendLine("  ID = " & ID.ToString)
        Dim objRecordset As New ADODB.Recordset
        objRecordset.Open(SQL.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' A forward-only cursor on an ID match: only the first row is read, and any further rows
        ' with the same ID are never looked at.
        If objRecordset.EOF = False Then
            ' One M_健康保険 row feeds three structures: KenkoHoken, KaigoHoken and JidouKyosyutu. All
            ' three get the same ID and 開始年月. When no row matches, all three keep their earlier
            ' values and False is returned.
            KenkoHoken.Rireki.ID = CInt(objRecordset.Fields("ID").Value)
            KenkoHoken.Rireki.yyyymm = CInt(objRecordset.Fields("開始年月").Value)
            ' The table stores each rate multiplied by 1000, and it is divided back here. A stored
            ' 4950 becomes 4.95 in memory, and Insert and Update multiply by 1000 again. Keep the
            ' factor the same in both directions or the saved rates drift by a factor of 1000.
            KenkoHoken.KyuyoKojin = CSng(objRecordset.Fields("健康保険_給与_個人").Value) / 1000
            ' Same conversion as the line above: CSng on the stored value, then division by 1000,
            ' so a stored 2500 becomes 2.5.
            KenkoHoken.KyuyoJigyounushi = CSng(objRecordset.Fields("健康保険_給与_事業主").Value) / 1000
            KenkoHoken.SyoyoKojin = CSng(objRecordset.Fields("健康保険_賞与_個人").Value) / 1000
            KenkoHoken.SyoyoJigyounushi = CSng(objRecordset.Fields("健康保険_賞与_事業主").Value) / 1000

            ' The 介護保険_ columns of the same row fill KaigoHoken, converted the same way as the
            ' 健康保険_ rates.
            KaigoHoken.Rireki.ID = CInt(objRecordset.Fields("ID").Value)
            KaigoHoken.Rireki.yyyymm = CInt(objRecordset.Fields("開始年月").Value)
            KaigoHoken.KyuyoKojin = CSng(objRecordset.Fields("介護保険_給与_個人").Value) / 1000
            KaigoHoken.KyuyoJigyounushi = CSng(objRecordset.Fields("介護保険_給与_事業主").Value) / 1000
            KaigoHoken.SyoyoKojin = CSng(objRecordset.Fields("介護保険_賞与_個人").Value) / 1000
            KaigoHoken.SyoyoJigyounushi = CSng(objRecordset.Fields("介護保険_賞与_事業主").Value) / 1000

            ' JidouKyosyutu has a single rate, read from the 児童拠出金_事業主 column of this same row.
            JidouKyosyutu.Rireki.ID = CInt(objRecordset.Fields("ID").Value)
            JidouKyosyutu.Rireki.yyyymm = CInt(objRecordset.Fields("開始年月").Value)
            JidouKyosyutu.Jigyounushi = CSng(objRecordset.Fields("児童拠出金_事業主").Value) / 1000

            ' Each branch closes the recordset before returning, because there is no Finally block
            ' in this function.
            objRecordset.Close()
            Return True
        Else
            objRecordset.Close()
            Return False
        End If
    End Function

    ''' <summary>
    ''' 健康保険取得（指定処理年月より以前）
    ''' </summary>
    ''' <param name="SyoriDate">指定処理年月</param>
    Public Shared Function GetKenkoHoken(ByVal SyoriDate As DateTime) As Boolean

        ' Only the Year and Month of SyoriDate are used; its day and time of day have no effect on
        ' which row is chosen.
        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  *")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_健康保険")
        SQL.AppendLine("WHERE")
        ' The processing month is packed as year * 100 + month. Month 3 of year Y gives Y * 100 +
        ' 3, so a larger number is always a later month.
        SQL.AppendLine("  開始年月 <= " & (SyoriDate.Year * 100 + SyoriDate.Month))
        SQL.AppendLine("ORDER BY")
        ' The descending order makes the first row the one with the latest start month that is not
        ' after the processing month. Example: rows start at months A < B < C and the processing
        ' month lies between B and C, so C is filtered out and B comes first.
        SQL.AppendLine("  開始年月 DESC")
        Dim objRecordset As New ADODB.Recordset
        objRecordset.Open(SQL.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' EOF here means the table is empty or every row starts after the processing month.
        If objRecordset.EOF = False Then
            ' On False the shared structures are left as they were, so callers must check the
            ' result before using them.
            KenkoHoken.Rireki.ID = CInt(objRecordset.Fields("ID").Value)
            ' Reading only the current row means the older rows returned by the query are ignored.
            KenkoHoken.Rireki.yyyymm = CInt(objRecordset.Fields("開始年月").Value)
            KenkoHoken.KyuyoKojin = CSng(objRecordset.Fields("健康保険_給与_個人").Value) / 1000
            KenkoHoken.KyuyoJigyounushi = CSng(objRecordset.Fields("健康保険_給与_事業主").Value) / 1000
            KenkoHoken.SyoyoKojin = CSng(objRecordset.Fields("健康保険_賞与_個人").Value) / 1000
            KenkoHoken.SyoyoJigyounushi = CSng(objRecordset.Fields("健康保険_賞与_事業主").Value) / 1000

            KaigoHoken.Rireki.ID = CInt(objRecordset.Fields("ID").Value)
            KaigoHoken.Rireki.yyyymm = CInt(objRecordset.Fields("開始年月").Value)
            KaigoHoken.KyuyoKojin = CSng(objRecordset.Fields("介護保険_給与_個人").Value) / 1000
            KaigoHoken.KyuyoJigyounushi = CSng(objRecordset.Fields("介護保険_給与_事業主").Value) / 1000
            KaigoHoken.SyoyoKojin = CSng(objRecordset.Fields("介護保険_賞与_個人").Value) / 1000
            KaigoHoken.SyoyoJigyounushi = CSng(objRecordset.Fields("介護保険_賞与_事業主").Value) / 1000

            JidouKyosyutu.Rireki.ID = CInt(objRecordset.Fields("ID").Value)
            JidouKyosyutu.Rireki.yyyymm = CInt(objRecordset.Fields("開始年月").Value)
            JidouKyosyutu.Jigyounushi = CSng(objRecordset.Fields("児童拠出金_事業主").Value) / 1000

            ' As in the ID overload, each branch closes the recordset itself before returning.
            objRecordset.Close()
            Return True
        Else
            objRecordset.Close()
            Return False
        End If
    End Function

    ''' <summary>
    ''' 健康保険の新規ID取得
    ''' </summary>
    Public Shared Function GetKenkoHokenID() As Integer

        ' Used by InsertKenkoHoken to pick the ID of the next row.
        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine(" MAX(ID) AS MAX_ID")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_健康保険")
        Dim objRecordset As New ADODB.Recordset
        objRecordset.Open(SQL.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            ' An aggregate with no GROUP BY returns one row even on an empty table, so this branch
            ' is only a guard; the empty case normally arrives below as a NULL MAX_ID.
            If objRecordset.EOF = True Then
                Return 1
            Else
                ' A NULL MAX_ID counts as 0, so an empty table gives 1. Example: IDs 1, 2 and 5
                ' give 6; after 5 is deleted, MAX is 2 and the next ID is 3, so a deleted top ID
                ' can be handed out again.
                Return If(IsDBNull(objRecordset.Fields("MAX_ID").Value), 0, CInt(objRecordset.Fields("MAX_ID").Value)) + 1
            End If
        Finally
            objRecordset.Close()
        End Try
    End Function

    ''' <summary>
    ''' 健康保険レコード追加.
    ''' </summary>
    Public Shared Function InsertKenkoHoken(ByRef NewID As Integer) As Boolean

        ' NewID is set before the INSERT runs, so the caller's variable holds this number even
        ' when the insert fails and False is returned.
        NewID = GetKenkoHokenID()

        Dim SQL As New System.Text.StringBuilder
        ' The column list and the VALUES list must stay in the same order and have the same count;
        ' each value below ends with a comma except the last.
        SQL.AppendLine("INSERT INTO M_健康保険 (")
        SQL.AppendLine("  ID,")
        SQL.AppendLine("  開始年月,")
        SQL.AppendLine("  健康保険_給与_個人,")
        SQL.AppendLine("  健康保険_給与_事業主,")
        SQL.AppendLine("  健康保険_賞与_個人,")
        SQL.AppendLine("  健康保険_賞与_事業主,")
        SQL.AppendLine("  介護保険_給与_個人,")
        SQL.AppendLine("  介護保険_給与_事業主,")
        SQL.AppendLine("  介護保険_賞与_個人,")
        SQL.AppendLine("  介護保険_賞与_事業主,")
        SQL.AppendLine("  児童拠出金_事業主")
        SQL.AppendLine(") VALUES (")
        ' The ID goes in as literal text from the Integer; the other values are the numbers
        ' currently held in the shared structures.
        SQL.AppendLine(NewID.ToString & ",")
        ' Only KenkoHoken.Rireki.yyyymm is written. The start months held in KaigoHoken and
        ' JidouKyosyutu are ignored.
        SQL.AppendLine(KenkoHoken.Rireki.yyyymm & ",")
        ' Reverses the division done on load: 2.5 in memory is written as 2500. The number's
        ' ToString text goes straight into the SQL.
        SQL.AppendLine((KenkoHoken.KyuyoKojin * 1000).ToString & ",")
        SQL.AppendLine((KenkoHoken.KyuyoJigyounushi * 1000).ToString & ",")
        SQL.AppendLine((KenkoHoken.SyoyoKojin * 1000).ToString & ",")
        SQL.AppendLine((KenkoHoken.SyoyoJigyounushi * 1000).ToString & ",")
        SQL.AppendLine((KaigoHoken.KyuyoKojin * 1000).ToString & ",")
        SQL.AppendLine((KaigoHoken.KyuyoJigyounushi * 1000).ToString & ",")
        SQL.AppendLine((KaigoHoken.SyoyoKojin * 1000).ToString & ",")
        SQL.AppendLine((KaigoHoken.SyoyoJigyounushi * 1000).ToString & ",")
        ' The last value has no trailing comma, so adding a column means changing the commas in
        ' both lists.
        SQL.AppendLine((JidouKyosyutu.Jigyounushi * 1000).ToString)
        SQL.AppendLine(")")

        Dim Command As New ADODB.Command
        ' Runs on the same shared ClassDatabase.DB connection that the readers above use.
        Command.ActiveConnection = ClassDatabase.DB
        Command.CommandText = SQL.ToString()
        Try
            ' Execute throws on a database error; the Catch below turns any exception into False
            ' and passes on no details.
            Command.Execute()
            ' Only KenkoHoken gets the new ID. KaigoHoken.Rireki.ID and JidouKyosyutu.Rireki.ID
            ' keep their old values until the row is loaded again.
            KenkoHoken.Rireki.ID = NewID
            Return True
        Catch ex As System.Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 健康保険レコード更新.
    ''' </summary>
    Public Shared Function UpdateKenkoHoken(ByVal ID As Integer) As Boolean

        ' Writes the in-memory values to the row with the ID parameter, not to
        ' KenkoHoken.Rireki.ID, so the caller chooses the target row. Loading another row between
        ' the edit and this call would save that other row's values instead.
        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("UPDATE M_健康保険 SET")
        ' The start month comes only from KenkoHoken; the yyyymm held in KaigoHoken and
        ' JidouKyosyutu plays no part.
        SQL.AppendLine("  開始年月 = " & KenkoHoken.Rireki.yyyymm.ToString & ",")
        SQL.AppendLine("  健康保険_給与_個人 = " & (KenkoHoken.KyuyoKojin * 1000).ToString & ",")
        SQL.AppendLine("  健康保険_給与_事業主 = " & (KenkoHoken.KyuyoJigyounushi * 1000).ToString & ",")
        SQL.AppendLine("  健康保険_賞与_個人 = " & (KenkoHoken.SyoyoKojin * 1000).ToString & ",")
        SQL.AppendLine("  健康保険_賞与_事業主 = " & (KenkoHoken.SyoyoJigyounushi * 1000).ToString & ",")
        SQL.AppendLine("  介護保険_給与_個人 = " & (KaigoHoken.KyuyoKojin * 1000).ToString & ",")
        SQL.AppendLine("  介護保険_給与_事業主 = " & (KaigoHoken.KyuyoJigyounushi * 1000).ToString & ",")
        SQL.AppendLine("  介護保険_賞与_個人 = " & (KaigoHoken.SyoyoKojin * 1000).ToString & ",")
        SQL.AppendLine("  介護保険_賞与_事業主 = " & (KaigoHoken.SyoyoJigyounushi * 1000).ToString & ",")
        SQL.AppendLine("  児童拠出金_事業主 = " & (JidouKyosyutu.Jigyounushi * 1000).ToString)
        SQL.AppendLine("WHERE")
        ' If no row has this ID the UPDATE changes nothing, raises no error, and the function
        ' still returns True.
        SQL.AppendLine("  ID = " & ID.ToString)

        Dim Command As New ADODB.Command
        Command.ActiveConnection = ClassDatabase.DB
        Command.CommandText = SQL.ToString()

        Try
            Command.Execute()
            Return True
        Catch ex As System.Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 健康保険レコード削除.
    ''' </summary>
    Public Shared Function DeleteKenkoHoken(ByVal ID As Integer) As Boolean

        ' Deletes the whole shared row, so the 介護保険 and 児童拠出金 rates for that start month are
        ' removed with it. The shared structures keep their values.
        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("DELETE")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_健康保険")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  ID = " & ID.ToString)

        Dim Command As New ADODB.Command
        Command.ActiveConnection = ClassDatabase.DB
        Command.CommandText = SQL.ToString()

        Try
            Command.Execute()
            ' True means only that no exception was raised; it is also returned when no row had
            ' the given ID.
            Return True
        Catch ex As System.Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 健康保険月額表適用開始年月存在チェック
    ''' </summary>
    Public Shared Function CheckKenkoHokenKaitei(ByVal yyyymm As Integer) As Boolean

        ' Reports whether any row already uses this exact start month, which lets a caller tell
        ' whether a new start month would duplicate an existing one. It loads nothing into the
        ' shared structures.
        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  ID")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_健康保険")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  開始年月 = " & yyyymm.ToString)
        Dim objRecordset As New ADODB.Recordset
        objRecordset.Open(SQL.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            ' One matching row or several give the same True; only the first row is checked.
            If objRecordset.EOF = False Then
                Return True
            Else
                Return False
            End If
        Finally
            objRecordset.Close()
        End Try
    End Function

#End Region

#Region "厚生年金"

    ''' <summary>
    ''' 厚生年金
    ''' </summary>
    Public Structure stKouseiNenkin
        ''' <summary>
        ''' Same layout as stKenkoHoken, but backed by its own table M_厚生年金, so its IDs and start
        ''' months run independently of the health insurance history.
        ''' </summary>
        Dim Rireki As stHistory
        Dim KyuyoKojin As Single
        Dim KyuyoJigyounushi As Single
        Dim SyoyoKojin As Single
        Dim SyoyoJigyounushi As Single
    End Structure
    ''' <summary>
    ''' Shared, and changed only by the GetKouseiNenkin overloads, by InsertKouseiNenkin (its ID),
    ''' or directly by callers.
    ''' </summary>
    Public Shared KouseiNenkin As stKouseiNenkin

    ''' <summary>
    ''' 厚生年金の履歴リスト取得
    ''' </summary>
    Public Shared Function KouseiNenkinList() As ArrayList
        ' Newest start month first, with boxed stHistory items, built the same way as
        ' KenkoHokenList.
        KouseiNenkinList = New ArrayList

        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  ID,")
        SQL.AppendLine("  開始年月")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_厚生年金")
        SQL.AppendLine("ORDER BY")
        SQL.AppendLine("  開始年月 DESC")
        Dim objRecordset As New ADODB.Recordset
        objRecordset.Open(SQL.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            Do Until objRecordset.EOF
                Dim Rec As stHistory
                Rec.ID = CInt(objRecordset.Fields("ID").Value)
                Rec.yyyymm = CInt(objRecordset.Fields("開始年月").Value)
                KouseiNenkinList.Add(Rec)
                objRecordset.MoveNext()
            Loop
        Finally
            objRecordset.Close()
        End Try
    End Function

    ''' <summary>
    ''' 厚生年金取得
    ''' </summary>
    Public Shared Function GetKouseiNenkin(ByVal ID As Integer) As Boolean

        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  *")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_厚生年金")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  ID = " & ID.ToString)
        Dim objRecordset As New ADODB.Recordset
        objRecordset.Open(SQL.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' Unlike the health insurance loader, a Try/Finally closes the recordset on every path,
        ' including when a conversion throws.
        Try
            If objRecordset.EOF = False Then
                KouseiNenkin.Rireki.ID = CInt(objRecordset.Fields("ID").Value)
                KouseiNenkin.Rireki.yyyymm = CInt(objRecordset.Fields("開始年月").Value)
                ' Divided by 1000 on load and multiplied by 1000 in InsertKouseiNenkin and
                ' UpdateKouseiNenkin, so both sides must keep the same factor.
                KouseiNenkin.KyuyoKojin = CSng(objRecordset.Fields("厚生年金_給与_個人").Value) / 1000
                KouseiNenkin.KyuyoJigyounushi = CSng(objRecordset.Fields("厚生年金_給与_事業主").Value) / 1000
                KouseiNenkin.SyoyoKojin = CSng(objRecordset.Fields("厚生年金_賞与_個人").Value) / 1000
                KouseiNenkin.SyoyoJigyounushi = CSng(objRecordset.Fields("厚生年金_賞与_事業主").Value) / 1000
                Return True
            Else
                Return False
            End If
        Finally
            objRecordset.Close()
        End Try
    End Function

    ''' <summary>
    ''' 厚生年金取得（指定処理年月より以前）
    ''' </summary>
    ''' <param name="SyoriDate">指定処理年月</param>
    Public Shared Function GetKouseiNenkin(ByVal SyoriDate As DateTime) As Boolean

        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  *")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_厚生年金")
        SQL.AppendLine("WHERE")
        ' Same year * 100 + month packing as the health insurance overload; the day and time of
        ' SyoriDate are dropped.
        SQL.AppendLine("  開始年月 <= " & (SyoriDate.Year * 100 + SyoriDate.Month).ToString)
        SQL.AppendLine("ORDER BY")
        SQL.AppendLine("  開始年月 DESC")
        Dim objRecordset As New ADODB.Recordset
        objRecordset.Open(SQL.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            ' Only the first row is read; because of the descending order it is the latest start
            ' month not after the processing month. On False KouseiNenkin is left unchanged.
            If objRecordset.EOF = False Then
                KouseiNenkin.Rireki.ID = CInt(objRecordset.Fields("ID").Value)
                KouseiNenkin.Rireki.yyyymm = CInt(objRecordset.Fields("開始年月").Value)
                KouseiNenkin.KyuyoKojin = CSng(objRecordset.Fields("厚生年金_給与_個人").Value) / 1000
                KouseiNenkin.KyuyoJigyounushi = CSng(objRecordset.Fields("厚生年金_給与_事業主").Value) / 1000
                KouseiNenkin.SyoyoKojin = CSng(objRecordset.Fields("厚生年金_賞与_個人").Value) / 1000
                KouseiNenkin.SyoyoJigyounushi = CSng(objRecordset.Fields("厚生年金_賞与_事業主").Value) / 1000
                Return True
            Else
                Return False
            End If
        Finally
            objRecordset.Close()
        End Try
    End Function

    ''' <summary>
    ''' 厚生年金の新規ID取得
    ''' </summary>
    Public Shared Function GetKouseiNenkinID() As Integer

        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  MAX(ID) AS MAX_ID")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_厚生年金")
        Dim objRecordset As New ADODB.Recordset
        objRecordset.Open(SQL.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If objRecordset.EOF = True Then
                Return 1
            Else
                ' A NULL MAX_ID (empty table) gives 0 + 1 = 1; otherwise one more than the largest
                ' ID, so a deleted top ID can come back.
                Return If(IsDBNull(objRecordset.Fields("MAX_ID").Value), 0, CInt(objRecordset.Fields("MAX_ID").Value)) + 1
            End If
        Finally
            objRecordset.Close()
        End Try
    End Function

    ''' <summary>
    ''' 厚生年金レコード追加.
    ''' </summary>
    Public Shared Function InsertKouseiNenkin(ByRef NewID As Integer) As Boolean

        ' Set before the insert, so NewID changes even when the insert fails.
        NewID = GetKouseiNenkinID()

        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("INSERT INTO M_厚生年金 (")
        SQL.AppendLine("  ID,")
        SQL.AppendLine("  開始年月,")
        SQL.AppendLine("  厚生年金_給与_個人,")
        SQL.AppendLine("  厚生年金_給与_事業主,")
        SQL.AppendLine("  厚生年金_賞与_個人,")
        SQL.AppendLine("  厚生年金_賞与_事業主")
        SQL.AppendLine(") VALUES (")
        SQL.AppendLine(NewID.ToString & ",")
        ' The Integer start month is turned into text by the & operator, which gives its digits.
        SQL.AppendLine(KouseiNenkin.Rireki.yyyymm & ",")
        ' 2.5 in memory is written as 2500, reversing the division in GetKouseiNenkin.
        SQL.AppendLine((KouseiNenkin.KyuyoKojin * 1000).ToString & ",")
        SQL.AppendLine((KouseiNenkin.KyuyoJigyounushi * 1000).ToString & ",")
        SQL.AppendLine((KouseiNenkin.SyoyoKojin * 1000).ToString & ",")
        SQL.AppendLine((KouseiNenkin.SyoyoJigyounushi * 1000).ToString)
        SQL.AppendLine(")")

        Dim Command As New ADODB.Command
        Command.ActiveConnection = ClassDatabase.DB
        Command.CommandText = SQL.ToString()
        Try
            Command.Execute()
            ' Done only after Execute succeeds, so on failure KouseiNenkin.Rireki.ID keeps its
            ' earlier value.
            KouseiNenkin.Rireki.ID = NewID
            Return True
        Catch ex As System.Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 厚生年金レコード更新.
    ''' </summary>
    Public Shared Function UpdateKouseiNenkin(ByVal ID As Integer) As Boolean

        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("UPDATE M_厚生年金 SET")
        ' The target row is the ID parameter; KouseiNenkin.Rireki.ID is not consulted.
        SQL.AppendLine("  開始年月 = " & KouseiNenkin.Rireki.yyyymm.ToString & ",")
        SQL.AppendLine("  厚生年金_給与_個人 = " & (KouseiNenkin.KyuyoKojin * 1000).ToString & ",")
        SQL.AppendLine("  厚生年金_給与_事業主 = " & (KouseiNenkin.KyuyoJigyounushi * 1000).ToString & ",")
        SQL.AppendLine("  厚生年金_賞与_個人 = " & (KouseiNenkin.SyoyoKojin * 1000).ToString & ",")
        SQL.AppendLine("  厚生年金_賞与_事業主 = " & (KouseiNenkin.SyoyoJigyounushi * 1000).ToString)
        SQL.AppendLine("WHERE")
        ' An ID that matches no row leaves the table unchanged and still gives True.
        SQL.AppendLine("  ID = " & ID.ToString)

        Dim Command As New ADODB.Command
        Command.ActiveConnection = ClassDatabase.DB
        Command.CommandText = SQL.ToString()

        Try
            Command.Execute()
            Return True
        Catch ex As System.Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 厚生年金レコード削除.
    ''' </summary>
    Public Shared Function DeleteKouseiNenkin(ByVal ID As Integer) As Boolean

        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("DELETE")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_厚生年金")
        SQL.AppendLine("WHERE")
        ' Only the M_厚生年金 row goes; the health insurance and labour insurance tables are not
        ' touched, and neither is KouseiNenkin.
        SQL.AppendLine("  ID = " & ID.ToString)

        Dim Command As New ADODB.Command
        Command.ActiveConnection = ClassDatabase.DB
        Command.CommandText = SQL.ToString()

        Try
            Command.Execute()
            Return True
        Catch ex As System.Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 厚生年金月額表適用開始年月存在チェック
    ''' </summary>
    Public Shared Function CheckKouseiNenkinKaitei(ByVal yyyymm As Integer) As Boolean

        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  ID")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_厚生年金")
        SQL.AppendLine("WHERE")
        ' True when at least one row has exactly this start month; nothing is loaded.
        SQL.AppendLine("  開始年月 = " & yyyymm.ToString)
        Dim objRecordset As New ADODB.Recordset
        objRecordset.Open(SQL.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If objRecordset.EOF = False Then
                Return True
            Else
                Return False
            End If
        Finally
            objRecordset.Close()
        End Try
    End Function

#End Region

#Region "労働保険"

    ''' <summary>
    ''' 雇用保険
    ''' </summary>
    Public Structure stKoyouHoken
        Dim Rireki As stHistory
        ''' <summary>
        ''' KoyouHoken is the only one of the three 労働保険 structures with both an individual and an
        ''' employer rate; Rousai and IppanKyosyutu hold only Jigyounushi.
        ''' </summary>
        Dim Kojin As Single
        Dim Jigyounushi As Single
    End Structure
    ''' <summary>
    ''' KoyouHoken, Rousai and IppanKyosyutu share one M_労働保険 row and are always loaded together.
    ''' </summary>
    Public Shared KoyouHoken As stKoyouHoken

    ''' <summary>
    ''' 労災
    ''' </summary>
    Public Structure stRousai
        Dim Rireki As stHistory
        Dim Jigyounushi As Single
    End Structure
    ''' <summary>
    ''' Filled from the 労災_事業主 column of the shared M_労働保険 row and saved back through
    ''' InsertRoudouHoken and UpdateRoudouHoken.
    ''' </summary>
    Public Shared Rousai As stRousai

    ''' <summary>
    ''' 一般拠出金
    ''' </summary>
    Public Structure stIppanKyosyutu
        Dim Rireki As stHistory
        Dim Jigyounushi As Single
    End Structure
    ''' <summary>
    ''' Filled from the 一般拠出金_事業主 column of the same row, divided by 1000 like the other rates.
    ''' </summary>
    Public Shared IppanKyosyutu As stIppanKyosyutu

    ''' <summary>
    ''' 労働保険の履歴リスト取得
    ''' </summary>
    Public Shared Function RoudouHokenList() As ArrayList
        ' Newest first and boxed as stHistory, like the other history lists.
        RoudouHokenList = New ArrayList

        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  ID,")
        SQL.AppendLine("  開始年月")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_労働保険")
        SQL.AppendLine("ORDER BY")
        SQL.AppendLine("  開始年月 DESC")
        Dim objRecordset As New ADODB.Recordset
        objRecordset.Open(SQL.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            Do Until objRecordset.EOF
                Dim Rec As stHistory
                Rec.ID = CInt(objRecordset.Fields("ID").Value)
                Rec.yyyymm = CInt(objRecordset.Fields("開始年月").Value)
                RoudouHokenList.Add(Rec)
                objRecordset.MoveNext()
            Loop
        Finally
            objRecordset.Close()
        End Try
    End Function

    ''' <summary>
    ''' 労働保険取得
    ''' </summary>
    Public Shared Function GetRoudouHoken(ByVal ID As Integer) As Boolean

        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  *")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_労働保険")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  ID = " & ID.ToString)
        Dim objRecordset As New ADODB.Recordset
        ' No Try/Finally here; each branch below closes the recordset itself.
        objRecordset.Open(SQL.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If objRecordset.EOF = False Then
            KoyouHoken.Rireki.ID = CInt(objRecordset.Fields("ID").Value)
            KoyouHoken.Rireki.yyyymm = CInt(objRecordset.Fields("開始年月").Value)
            ' Table values are divided by 1000 here, so a stored 6000 becomes 6 in memory.
            KoyouHoken.Kojin = CSng(objRecordset.Fields("雇用保険_個人").Value) / 1000
            KoyouHoken.Jigyounushi = CSng(objRecordset.Fields("雇用保険_事業主").Value) / 1000
            ' Rousai and IppanKyosyutu get the same ID and start month as KoyouHoken because they
            ' come from the same row.
            Rousai.Rireki.ID = CInt(objRecordset.Fields("ID").Value)
            Rousai.Rireki.yyyymm = CInt(objRecordset.Fields("開始年月").Value)
            Rousai.Jigyounushi = CSng(objRecordset.Fields("労災_事業主").Value) / 1000

            IppanKyosyutu.Rireki.ID = CInt(objRecordset.Fields("ID").Value)
            IppanKyosyutu.Rireki.yyyymm = CInt(objRecordset.Fields("開始年月").Value)
            IppanKyosyutu.Jigyounushi = CSng(objRecordset.Fields("一般拠出金_事業主").Value) / 1000

            objRecordset.Close()
            Return True
        Else
            objRecordset.Close()
            Return False
        End If
    End Function

    ''' <summary>
    ''' 労働保険取得（指定処理年月より以前）
    ''' </summary>
    ''' <param name="SyoriDate">指定処理年月</param>
    Public Shared Function GetRoudouHoken(ByVal SyoriDate As DateTime) As Boolean

        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  *")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_労働保険")
        SQL.AppendLine("WHERE")
        ' Picks the latest row whose start month is on or before the processing month.
        SQL.AppendLine("  開始年月 <= " & (SyoriDate.Year * 100 + SyoriDate.Month).ToString)
        SQL.AppendLine("ORDER BY")
        SQL.AppendLine("  開始年月 DESC")
        Dim objRecordset As New ADODB.Recordset
        objRecordset.Open(SQL.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' EOF here means the table is empty or every row starts after the processing month; the
        ' three structures then stay as they were and False is returned.
        If objRecordset.EOF = False Then
            KoyouHoken.Rireki.ID = CInt(objRecordset.Fields("ID").Value)
            KoyouHoken.Rireki.yyyymm = CInt(objRecordset.Fields("開始年月").Value)
            ' Same divide-by-1000 conversion as in the ID overload.
            KoyouHoken.Kojin = CSng(objRecordset.Fields("雇用保険_個人").Value) / 1000
            KoyouHoken.Jigyounushi = CSng(objRecordset.Fields("雇用保険_事業主").Value) / 1000
            Rousai.Rireki.ID = CInt(objRecordset.Fields("ID").Value)
            Rousai.Rireki.yyyymm = CInt(objRecordset.Fields("開始年月").Value)
            Rousai.Jigyounushi = CSng(objRecordset.Fields("労災_事業主").Value) / 1000

            IppanKyosyutu.Rireki.ID = CInt(objRecordset.Fields("ID").Value)
            IppanKyosyutu.Rireki.yyyymm = CInt(objRecordset.Fields("開始年月").Value)
            IppanKyosyutu.Jigyounushi = CSng(objRecordset.Fields("一般拠出金_事業主").Value) / 1000

            objRecordset.Close()
            Return True
        Else
            objRecordset.Close()
            Return False
        End If
    End Function

    ''' <summary>
    ''' 労働保険の新規ID取得
    ''' </summary>
    Public Shared Function GetRoudouHokenID() As Integer

        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  MAX(ID) AS MAX_ID")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_労働保険")
        Dim objRecordset As New ADODB.Recordset
        objRecordset.Open(SQL.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If objRecordset.EOF = True Then
                Return 1
            Else
                ' A NULL MAX_ID (empty table) gives 1; otherwise the largest ID plus one.
                Return If(IsDBNull(objRecordset.Fields("MAX_ID").Value), 0, CInt(objRecordset.Fields("MAX_ID").Value)) + 1
            End If
        Finally
            objRecordset.Close()
        End Try
    End Function

    ''' <summary>
    ''' 労働保険レコード追加.
    ''' </summary>
    Public Shared Function InsertRoudouHoken(ByRef NewID As Integer) As Boolean

        ' Set before the insert runs, so the caller's NewID changes even if the insert fails.
        NewID = GetRoudouHokenID()

        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("INSERT INTO M_労働保険 (")
        SQL.AppendLine("  ID,")
        SQL.AppendLine("  開始年月,")
        SQL.AppendLine("  雇用保険_個人,")
        SQL.AppendLine("  雇用保険_事業主,")
        SQL.AppendLine("  労災_事業主,")
        SQL.AppendLine("  一般拠出金_事業主")
        SQL.AppendLine(") VALUES (")
        SQL.AppendLine(NewID.ToString & ",")
        ' Only KoyouHoken.Rireki.yyyymm is written. The start months in Rousai and IppanKyosyutu
        ' are not used.
        SQL.AppendLine(KoyouHoken.Rireki.yyyymm & ",")
        SQL.AppendLine((KoyouHoken.Kojin * 1000).ToString & ",")
        SQL.AppendLine((KoyouHoken.Jigyounushi * 1000).ToString & ",")
        ' Rousai and IppanKyosyutu each add a single employer rate, multiplied by 1000 as on the
        ' lines above.
        SQL.AppendLine((Rousai.Jigyounushi * 1000).ToString & ",")
        SQL.AppendLine((IppanKyosyutu.Jigyounushi * 1000).ToString)
        SQL.AppendLine(")")

        Dim Command As New ADODB.Command
        Command.ActiveConnection = ClassDatabase.DB
        Command.CommandText = SQL.ToString()
        Try
            Command.Execute()
            ' Unlike InsertKenkoHoken, all three structures get the new ID, so their Rireki.ID
            ' values agree after a successful insert; their yyyymm values are not touched.
            KoyouHoken.Rireki.ID = NewID
            Rousai.Rireki.ID = NewID
            IppanKyosyutu.Rireki.ID = NewID
            Return True
        Catch ex As System.Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 労働保険レコード更新.
    ''' </summary>
    Public Shared Function UpdateRoudouHoken(ByVal ID As Integer) As Boolean

        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("UPDATE M_労働保険 SET")
        ' The Integer is turned into its digits by the & operator; only KoyouHoken's start month
        ' is saved.
        SQL.AppendLine("  開始年月 = " & KoyouHoken.Rireki.yyyymm & ",")
        SQL.AppendLine("  雇用保険_個人 = " & (KoyouHoken.Kojin * 1000).ToString & ",")
        SQL.AppendLine("  雇用保険_事業主 = " & (KoyouHoken.Jigyounushi * 1000).ToString & ",")
        SQL.AppendLine("  労災_事業主 = " & (Rousai.Jigyounushi * 1000).ToString & ",")
        SQL.AppendLine("  一般拠出金_事業主 = " & (IppanKyosyutu.Jigyounushi * 1000).ToString)
        SQL.AppendLine("WHERE")
        ' The ID parameter picks the row; if it matches none, nothing changes and True is still
        ' returned.
        SQL.AppendLine("  ID = " & ID.ToString)

        Dim Command As New ADODB.Command
        Command.ActiveConnection = ClassDatabase.DB
        Command.CommandText = SQL.ToString()

        Try
            Command.Execute()
            Return True
        Catch ex As System.Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 労働保険レコード削除.
    ''' </summary>
    Public Shared Function DeleteRoudouHoken(ByVal ID As Integer) As Boolean

        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("DELETE")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_労働保険")
        SQL.AppendLine("WHERE")
        ' Removes the whole row, so the 雇用保険, 労災 and 一般拠出金 rates for that start month all go
        ' together; the shared structures are not cleared.
        SQL.AppendLine("  ID = " & ID.ToString)

        Dim Command As New ADODB.Command
        Command.ActiveConnection = ClassDatabase.DB
        Command.CommandText = SQL.ToString()

        Try
            Command.Execute()
            Return True
        Catch ex As System.Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 労働保険月額表適用開始年月存在チェック
    ''' </summary>
    Public Shared Function CheckRoudouHokenKaitei(ByVal yyyymm As Integer) As Boolean

        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  ID")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_労働保険")
        SQL.AppendLine("WHERE")
        ' True when at least one M_労働保険 row has exactly this start month.
        SQL.AppendLine("  開始年月 = " & yyyymm.ToString)
        Dim objRecordset As New ADODB.Recordset
        objRecordset.Open(SQL.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If objRecordset.EOF = False Then
                Return True
            Else
                Return False
            End If
        Finally
            objRecordset.Close()
        End Try
    End Function

#End Region

#Region "児童拠出金"

    ''' <summary>
    ''' 児童拠出金
    ''' </summary>
    Public Structure stJidouKyosyutu
        ''' <summary>
        ''' Has no table of its own. It is filled from, and saved to, M_健康保険 by the health insurance
        ''' functions, and its start month is never written separately.
        ''' </summary>
        Dim Rireki As stHistory
        ''' <summary>
        ''' Held divided by 1000 like the other rates; InsertKenkoHoken and UpdateKenkoHoken
        ''' multiply it back when writing 児童拠出金_事業主.
        ''' </summary>
        Dim Jigyounushi As Single
    End Structure
    ''' <summary>
    ''' Shared; set only by the GetKenkoHoken overloads or by callers, and never given a new ID by
    ''' InsertKenkoHoken.
    ''' </summary>
    Public Shared JidouKyosyutu As stJidouKyosyutu

#End Region

End Class
