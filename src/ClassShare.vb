Option Strict Off
Option Explicit On


''' <summary>
''' Helpers shared by every screen. Every member is Shared.
''' </summary>
Public Class ClassShare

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
        rs.Open("SELECT 処理年 FROM 事業所データ", ClassDatabase.DB_KYUYO(0).KYUYO, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If Not rs.EOF Then
                ClassApplication.SyoriYear = CInt(rs.Fields("処理年").Value)
            End If
        Finally
            rs.Close()
        End Try

        rs = New ADODB.Recordset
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
