Imports System.Text

''' <summary>
''' 共通処理
''' </summary>
Public Class ClassShare

    ''' <summary>
    ''' 文字数はShift_JISのバイト数で数える(全角2、半角1)
    ''' </summary>
    Private Shared ReadOnly SJIS As Encoding = Encoding.GetEncoding("Shift_JIS")

    ''' <summary>
    ''' 数字キーの判定。受け付けるキーはそのコードを、受け付けないキーは0を返す。
    ''' 数字と制御キー(BackSpace、Enter等)を受け付ける。
    ''' </summary>
    Public Shared Function IsKeyNumeric(ByVal KeyChar As Char) As Integer
        ' Only ASCII 0 to 9 count as digits, so full-width digits return 0. Control characters
        ' pass so that BackSpace and Enter keep working.
        If (KeyChar >= "0"c AndAlso KeyChar <= "9"c) OrElse Char.IsControl(KeyChar) Then
            Return AscW(KeyChar)
        End If
        Return 0
    End Function

    ''' <summary>
    ''' 数字キー(小数点有)の判定
    ''' </summary>
    Public Shared Function IsKeyNumericWithDecimal(ByVal KeyChar As Char) As Integer
        ' Only the key itself is judged, not the text, so the position of the point and how many
        ' points there are go unchecked.
        If KeyChar = "."c Then Return AscW(KeyChar)
        Return IsKeyNumeric(KeyChar)
    End Function

    ''' <summary>
    ''' 金額キーの判定(数字、カンマ、マイナス)
    ''' </summary>
    Public Shared Function IsKeyCurrency(ByVal KeyChar As Char) As Integer
        ' Comma and minus are accepted at any position, because the text is not looked at.
        If KeyChar = ","c OrElse KeyChar = "-"c Then Return AscW(KeyChar)
        Return IsKeyNumeric(KeyChar)
    End Function

    ''' <summary>
    ''' 日付キーの判定(数字、区切りの「/」「.」、元号の記号)。入力後の長さも判定する。
    ''' </summary>
    Public Shared Function IsKeyDate(ByVal Ctl As TextBox, ByVal KeyChar As Char) As Integer
        ' Characters are checked before length. A rejected character returns 0 without IsMaxLength
        ' being called, and a control key passes both checks.
        If IsKeyNumeric(KeyChar) = 0 AndAlso KeyChar <> "/"c AndAlso KeyChar <> "."c AndAlso Not CheckDateKey(KeyChar) Then
            Return 0
        End If
        Return IsMaxLength(Ctl, KeyChar)
    End Function

    ''' <summary>
    ''' 元号の記号(ModuleDateTime.Gen_Data)のキーか
    ''' </summary>
    Public Shared Function CheckDateKey(ByVal KeyChar As Char) As Boolean
        For Each w As ModuleDateTime.stWareki In ModuleDateTime.Gen_Data
            ' The comparison ignores case, so an era symbol is accepted in either case. A Kigou
            ' longer than one character can never equal a single key.
            If String.Compare(w.Kigou, KeyChar.ToString, True) = 0 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' 入力後の文字数(Shift_JISのバイト数)がMaxLengthを超えるキーは0を返す。選択中の文字は置き換わる分として数えない。
    ''' </summary>
    Public Shared Function IsMaxLength(ByVal Ctl As TextBoxBase, ByVal KeyChar As Char) As Integer
        ' Control keys skip the count so that BackSpace still works when the text is full.
        If Char.IsControl(KeyChar) Then Return AscW(KeyChar)
        ' Example: with MaxLength 10 and text "あいう" (6 bytes) with "い" selected (2), typing "A"
        ' (1) gives 6 - 2 + 1 = 5, which is accepted. A full-width key typed onto 9 bytes with
        ' nothing selected gives 11 and is refused.
        Dim Length As Integer = SJIS.GetByteCount(Ctl.Text) - SJIS.GetByteCount(Ctl.SelectedText) + SJIS.GetByteCount(KeyChar.ToString)
        If Length > Ctl.MaxLength Then Return 0
        Return AscW(KeyChar)
    End Function

    ''' <summary>
    ''' MDI子フォームの大きさ(親フォームのクライアント領域)。MDI子でなければ今の大きさ。
    ''' </summary>
    Public Shared Function MDIChientSize(ByVal f As Form) As Size
        ' Falls back to the form's own Size when there is no MDI parent or when GetMdiClient
        ' returns Nothing.
        If f.MdiParent IsNot Nothing Then
            Dim Client As MdiClient = ClassApplication.GetMdiClient(f.MdiParent)
            If Client IsNot Nothing Then Return Client.ClientSize
        End If
        Return f.Size
    End Function

    ''' <summary>
    ''' 開いているフォームから同じ名前のフォームを探す。なければNothing。
    ''' </summary>
    Public Shared Function FindForm(ByVal f As Form) As Form
        ' Matching is by Name only, so any open form with that Name counts, including f itself if
        ' it is open. The first one in OpenForms order is returned.
        For Each OpenForm As Form In Application.OpenForms
            If OpenForm.Name = f.Name Then Return OpenForm
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' 子孫のコントロールから名前で探す。なければNothing。
    ''' </summary>
    Public Shared Function FindControl(ByVal Parent As Control, ByVal Name As String) As Control
        ' searchAllChildren is True, so every level is searched. When several controls share the
        ' name, the first one found is returned.
        Dim Found() As Control = Parent.Controls.Find(Name, True)
        If Found.Length > 0 Then Return Found(0)
        Return Nothing
    End Function

    ''' <summary>
    ''' 子孫のコントロールをすべて返す(親、子の順)
    ''' </summary>
    Public Shared Function GetAllControls(ByVal Parent As Control) As Control()
        ' Depth first: each child is followed at once by all of its descendants before the next
        ' sibling. Parent itself is not in the result.
        Dim List As New List(Of Control)
        For Each c As Control In Parent.Controls
            List.Add(c)
            List.AddRange(GetAllControls(c))
        Next
        Return List.ToArray
    End Function

    ''' <summary>
    ''' 種別の名称。Nothing、DBNull、一覧にない値は""。
    ''' </summary>
    Public Shared Function GetSyubetuName(ByVal List() As ModuleKyuyoDefine.stSyubetu, ByVal Value As Object) As String
        If List IsNot Nothing AndAlso Value IsNot Nothing AndAlso Not IsDBNull(Value) Then
            For Each s As ModuleKyuyoDefine.stSyubetu In List
                ' Value goes through CInt, so a value that cannot be converted throws instead of
                ' falling through. The first entry with a matching ID wins.
                If s.ID = CInt(Value) Then Return s.Name
            Next
        End If
        Return ""
    End Function

    ''' <summary>
    ''' 文字列をLength文字ごとに改行する(列の見出し用)
    ''' </summary>
    Public Shared Function StringSplit(ByVal Length As Integer, ByVal Text As String) As String
        Dim Result As New StringBuilder
        ' Counts Chars, not bytes. For example, Length 3 and "ABCDEFG" give "ABC", "DEF" and "G"
        ' joined by CRLF, and an empty Text gives an empty result.
        For i As Integer = 0 To Text.Length - 1 Step Length
            If i > 0 Then Result.Append(vbCrLf)
            Result.Append(Text.Substring(i, Math.Min(Length, Text.Length - i)))
        Next
        Return Result.ToString
    End Function

    ''' <summary>
    ''' Shift_JISのバイト位置で切り出す(Startは1から)。範囲に収まらない全角文字は含めない。
    ''' </summary>
    Public Shared Function MidB(ByVal Text As String, ByVal Start As Integer, ByVal Length As Integer) As String
        Dim Result As New StringBuilder
        Dim Position As Integer = 1
        ' Position is the 1-based byte offset of c, and c is kept only if all of its bytes fall
        ' within Start to Start + Length - 1. Example: "aあb" with Start 2 and Length 2 keeps あ
        ' (bytes 2 to 3) and drops b (byte 4); with Start 3, あ begins at byte 2 and is dropped.
        For Each c As Char In Text
            Dim Bytes As Integer = SJIS.GetByteCount(c.ToString)
            If Position >= Start AndAlso Position + Bytes - 1 <= Start + Length - 1 Then Result.Append(c)
            Position += Bytes
        Next
        Return Result.ToString
    End Function

    ''' <summary>
    ''' 給与マスターの住民税（6月以降）の項目名
    ''' </summary>
    Public Structure stJuminzeiField
        Public Over6gatu As String
    End Structure

    ''' <summary>
    ''' 給与（月次）の本俸・給与改善手当の項目名
    ''' </summary>
    Public Structure stKaizenKyuyoField
        Public Honpou As String
        Public KyuyoKaizen As String
    End Structure

    ''' <summary>
    ''' 賞与の本俸・期末勤勉手当・給与改善手当の項目名
    ''' </summary>
    Public Structure stKaizenSyoyoField
        Public BaseHonpou As String
        Public KimatsuKinben As String
        Public KyuyoKaizen As String
    End Structure

    ''' <summary>
    ''' 賞与の健康保険・厚生年金の控除項目名
    ''' </summary>
    Public Structure stSyoyoShiharaiField
        Public KenkoHoken As String
        Public KoseiNenkin As String
    End Structure

    '-------------------------------------------------------------------------------
    '現在の年度の給与データから処理年月と事業所名を取得する
    '処理年は事業所データ、処理月は給与（月次）の最新の計算月（無ければ1月）
    '-------------------------------------------------------------------------------
    Public Shared Sub GetSyoriYearMonth()
        Dim rs As New ADODB.Recordset
        ' Reads slot 0 of DB_KYUYO, so that slot's KYUYO connection must be open. If 事業所データ has no
        ' row, SyoriYear keeps its previous value.
        rs.Open("SELECT 処理年 FROM 事業所データ", ClassDatabase.DB_KYUYO(0).KYUYO, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If Not rs.EOF Then
                ClassApplication.SyoriYear = CInt(rs.Fields("処理年").Value)
            End If
        Finally
            rs.Close()
        End Try

        rs = New ADODB.Recordset
        ' MAX always yields one row, so no EOF check is needed. A Null there means 給与（月次） has no
        ' rows.
        rs.Open("SELECT MAX(計算月) AS 計算月 FROM 給与（月次）", ClassDatabase.DB_KYUYO(0).KYUYO, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            ClassApplication.SyoriMonth = If(IsDBNull(rs.Fields("計算月").Value), 1, CInt(rs.Fields("計算月").Value))
        Finally
            rs.Close()
        End Try

        ClassApplication.KyuyoJigyousyoName = GetJigyousyoName()
    End Sub

    '-------------------------------------------------------------------------------
    '給与データの事業所名を取得する
    '-------------------------------------------------------------------------------
    Public Shared Function GetJigyousyoName() As String
        ' The name stays empty when 事業所データ has no row. A Null 事業所名 also gives an empty string,
        ' since DBNull.ToString returns one. Otherwise spaces at both ends are trimmed.
        Dim Name As String = ""
        Dim rs As New ADODB.Recordset
        rs.Open("SELECT 事業所名 FROM 事業所データ", ClassDatabase.DB_KYUYO(0).KYUYO, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If Not rs.EOF Then
                Name = rs.Fields("事業所名").Value.ToString.Trim
            End If
        Finally
            rs.Close()
        End Try
        Return Name
    End Function

    '-------------------------------------------------------------------------------
    'M_職員に職員IDの行があるか
    '-------------------------------------------------------------------------------
    Public Shared Function Check_M_SyokuinID(ByVal SyokuinID As Integer) As Boolean
        ' Queries the linkage DB, not the payroll files. The test is only whether a row exists;
        ' the returned ID is never read.
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        cmd.CommandText = "SELECT 職員ID FROM M_職員 WHERE 職員ID = @職員ID"
        cmd.Parameters.Append(cmd.CreateParameter("@職員ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , SyokuinID))
        Dim rs As ADODB.Recordset = cmd.Execute
        Try
            Return Not rs.EOF
        Finally
            rs.Close()
        End Try
    End Function

End Class
