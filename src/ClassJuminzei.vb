' Finds which deduction-amount field holds the individual deduction item in the payroll
' registration table and stores that field name in FieldName.Over6gatu. It picks a payroll
' database by index and checks its detail count to decide the item number. When that count is 30
' it also sets the shared ModuleItem.KOJO, which later callers see.
#Region "インポート"
Imports System
Imports System.Text
#End Region

Public Class ClassJuminzei

    Public _Error As Boolean = False    'エラー項目があった時:True

    ''' <summary>
    ''' 個別控除の6月以降の項目を取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function GetJuminzeiField(ByRef FieldName As ClassShare.stJuminzeiField, ByVal dbSelect As Integer) As Boolean

        Dim intRec As Integer = 0
        Dim Sql As StringBuilder
        Dim Rs As ADODB.Recordset
        Dim lngKobetuNo As Integer      '個別控除の給与登録項目番号
        Dim lngKojoNo As Integer        '控除金額の番号
        Dim lngKoumokuNo As Integer     '給与登録項目の番号

        '計算方法を判定し個別控除の範囲を取得する
        lngKobetuNo = 20   '国保以降に個別設定が入る

        ' Turns dbSelect into the absolute distance from ClassApplication.SyoriYear, which becomes
        ' the DB_KYUYO index, e.g. 5 against 6 gives index 1.
        dbSelect = dbSelect - ClassApplication.SyoriYear
        '符号を除く
        dbSelect = If(dbSelect < 0, dbSelect * -1, dbSelect)

        '個別有り
        If ModuleMeisai.GetMeisaiCount(ClassDatabase.DB_KYUYO(dbSelect).KYUYO) = 30 Then
            ' ModuleItem.KOJO is only assigned in this branch; otherwise whatever value it already
            ' holds is used at the subtraction below.
            ModuleItem.KOJO = 26

            lngKobetuNo = 29
        End If

        Sql = New StringBuilder
        Sql.AppendLine("SELECT")
        Sql.AppendLine("  給与登録項目番号,")
        Sql.AppendLine("  給与登録項目名")
        Sql.AppendLine("FROM")
        Sql.AppendLine("  給与登録テーブル")
        Sql.AppendLine("WHERE")
        Sql.AppendLine("  入力区分 = " & 8)

        Rs = New ADODB.Recordset
        Rs.Open(Sql.ToString, ClassDatabase.DB_KYUYO(dbSelect).KYUYO, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            Do Until Rs.EOF = True
                lngKoumokuNo = CInt(Rs.Fields("給与登録項目番号").Value)
                Select Case lngKoumokuNo
                    '個別控除の登録項目を探す
                    Case lngKobetuNo
                        ' With 30 details: 29 - 26 = 3, giving the field name "控除金額3".
                        lngKojoNo = lngKoumokuNo - ModuleItem.KOJO
                        FieldName.Over6gatu = "控除金額" & lngKojoNo.ToString
                        intRec += 1
                End Select

                Rs.MoveNext()
                ' The loop stops at the first match, so the result is True exactly when a matching
                ' item was found.
                If intRec >= 1 Then
                    Exit Do
                End If
            Loop
        Finally
            ' Finally closes the recordset even if reading throws. Open runs before Try, so a
            ' failed Open is not covered here.
            Rs.Close()
        End Try

        Return intRec = 1

    End Function

End Class
