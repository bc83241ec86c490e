''' <summary>
''' Keeps salary grade data per staff member and year in R_給与等級. CopyToukyu copies each staff
''' member's pay-table code, 級 and 号 from the first payroll database into that table for a given
''' year, inserting or updating one row per staff member. GetKyuyoToukyu reads one staff member's
''' row back and formats the three numbers as a display string, preferring the 修正 columns when they
''' are complete. HoukyuArray pairs the pay-table codes with their names.
''' </summary>
Public Class ClassKyuyoToukyu

    Public Shared Function CopyToukyu(ByVal SyoriYear As Integer) As Boolean

        Dim result As Boolean = False

        Dim rs_Toukyu As ADODB.Recordset
        Dim strSQL As System.Text.StringBuilder

        strSQL = New System.Text.StringBuilder
        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  *")
        strSQL.AppendLine("FROM")
        strSQL.AppendLine("  R_給与等級")
        strSQL.AppendLine("WHERE")
        strSQL.AppendLine("  処理年 = " & SyoriYear.ToString)

        rs_Toukyu = New ADODB.Recordset
        ' This recordset stays open for the whole loop; Filter narrows it to one staff member per
        ' iteration, and AddNew and Update write through it.
        rs_Toukyu.Open(strSQL.ToString, DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        'ＤＢ構造の取得
        Dim st_KyuyoHoukyuHyouField As ModuleHoukyuHyou.stHoukyuHyouField = _
            ModuleHoukyuHyou.GetKyuyoHoukyuField(DB_KYUYO(0).KYUYO)

        strSQL = New System.Text.StringBuilder
        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  T_SYOKUIN.職員ID,")
        ' Outer column names come from GetKyuyoHoukyuField for the first payroll database, while
        ' the subquery reads 給与マスター straight from that database's file through Jet's IN clause.
        strSQL.AppendLine("  T_KIHON." & st_KyuyoHoukyuHyouField.CodeField & ",")
        strSQL.AppendLine("  T_KIHON." & st_KyuyoHoukyuHyouField.KyuField & ",")
        strSQL.AppendLine("  T_KIHON." & st_KyuyoHoukyuHyouField.GoField)
        strSQL.AppendLine("FROM")
        strSQL.AppendLine("  基本情報 AS T_SYOKUIN")
        strSQL.AppendLine("  LEFT JOIN")
        strSQL.AppendLine("    (SELECT")
        strSQL.AppendLine("       職員ID,")
        strSQL.AppendLine("       俸給表コード,")
        strSQL.AppendLine("       俸給表_級,")
        strSQL.AppendLine("       俸給表_号")
        strSQL.AppendLine("    FROM")
        strSQL.AppendLine("      給与マスター IN '" & DB_KYUYO(0).FolderName & "\" & KYUYO & "') AS T_KIHON ON T_SYOKUIN.職員ID = T_KIHON.職員ID")

        Dim rs_Syokuin As New ADODB.Recordset
        ' The LEFT JOIN keeps staff without a master record; their three values come back null and
        ' become 0.
        rs_Syokuin.Open(strSQL.ToString, DB_KYUYO(0).SYOKUIN, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            While rs_Syokuin.EOF = False
                Dim arrHoukyuHyou As Integer() = {0, 0, 0}

                arrHoukyuHyou(0) = If(IsDBNull(rs_Syokuin.Fields(st_KyuyoHoukyuHyouField.CodeField).Value), 0, CInt(rs_Syokuin.Fields(st_KyuyoHoukyuHyouField.CodeField).Value))
                arrHoukyuHyou(1) = If(IsDBNull(rs_Syokuin.Fields(st_KyuyoHoukyuHyouField.KyuField).Value), 0, CInt(rs_Syokuin.Fields(st_KyuyoHoukyuHyouField.KyuField).Value))
                arrHoukyuHyou(2) = If(IsDBNull(rs_Syokuin.Fields(st_KyuyoHoukyuHyouField.GoField).Value), 0, CInt(rs_Syokuin.Fields(st_KyuyoHoukyuHyouField.GoField).Value))

                ' Staff whose three values are all 0 are skipped, so no row is created for them
                ' and an existing row keeps its old values.
                If arrHoukyuHyou(0) <> 0 OrElse arrHoukyuHyou(1) <> 0 OrElse arrHoukyuHyou(2) <> 0 Then
                    ' Example: staff 105 sets the filter 職員ID = 105; if no row for this year
                    ' exists, one is added with the ID and year before the three values are
                    ' written.
                    rs_Toukyu.Filter = "職員ID = " & rs_Syokuin.Fields("職員ID").Value.ToString
                    If rs_Toukyu.EOF = True Then
                        rs_Toukyu.AddNew()
                        rs_Toukyu.Fields("職員ID").Value = rs_Syokuin.Fields("職員ID").Value
                        rs_Toukyu.Fields("処理年").Value = SyoriYear
                    End If
                    rs_Toukyu.Fields("俸給表コード").Value = arrHoukyuHyou(0)
                    rs_Toukyu.Fields("俸給表_級").Value = arrHoukyuHyou(1)
                    rs_Toukyu.Fields("俸給表_号").Value = arrHoukyuHyou(2)
                    rs_Toukyu.Update()
                End If

                rs_Syokuin.MoveNext()
            End While
            ' Reached only when every row has been processed; any exception propagates through the
            ' Finally, so the method returns True or throws, never False.
            result = True
        Finally
            rs_Syokuin.Close()
            rs_Toukyu.Close()
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Pairs codes 1 to 4 with their display names.
    ''' </summary>
    Public Shared HoukyuArray As stHoukyu() = { _
        New stHoukyu(1, "俸給表Ⅰ"), _
        New stHoukyu(2, "俸給表Ⅱ"), _
        New stHoukyu(3, "俸給表Ⅲ"), _
        New stHoukyu(4, "俸給表Ⅳ")}

    Public Structure stHoukyu
        Public Code As Integer
        Public Name As String

        Public Sub New(ByVal _code As Integer, ByVal _name As String)
            Code = _code
            Name = _name
        End Sub
    End Structure

    '///////////////////////////////////////////////////////////////////////////////////////////////////////////
    '//　等給情報を取得する
    '///////////////////////////////////////////////////////////////////////////////////////////////////////

    Public Shared Function GetKyuyoToukyu(ByVal SyokuinID As String, _
                                          Optional ByVal Print As Boolean = False) As String

        Dim strResult As String = ""

        Dim rs As ADODB.Recordset
        Dim strSQL As System.Text.StringBuilder

        strSQL = New System.Text.StringBuilder
        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  *")
        strSQL.AppendLine("FROM")
        strSQL.AppendLine("  R_給与等級")
        strSQL.AppendLine("WHERE")
        strSQL.AppendLine("  職員ID = ?")
        strSQL.AppendLine("  AND 処理年 = " & SyoriYear.ToString)

        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = DB
        cmd.CommandText = strSQL.ToString
        ' SyokuinID arrives as a string and is passed as the value of an adInteger parameter,
        ' while the year is concatenated into the SQL text.
        cmd.Parameters.Append(cmd.CreateParameter("職員ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , SyokuinID))

        rs = New ADODB.Recordset
        rs.Open(cmd, , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        ' With no matching row, or with any of the final three values 0, the result is an empty
        ' string.
        If rs.EOF = False Then
            Dim arrHoukyuHyou As Integer() = {0, 0, 0}

            arrHoukyuHyou(0) = If(IsDBNull(rs.Fields("修正俸給表コード").Value), 0, CInt(rs.Fields("修正俸給表コード").Value))
            arrHoukyuHyou(1) = If(IsDBNull(rs.Fields("修正俸給表_級").Value), 0, CInt(rs.Fields("修正俸給表_級").Value))
            arrHoukyuHyou(2) = If(IsDBNull(rs.Fields("修正俸給表_号").Value), 0, CInt(rs.Fields("修正俸給表_号").Value))
            ' The 修正 values are kept only when all three are nonzero; otherwise all three are
            ' reread from the base columns, so a partly filled correction is ignored entirely.
            If arrHoukyuHyou(0) <> 0 And arrHoukyuHyou(1) <> 0 And arrHoukyuHyou(2) <> 0 Then
            Else
                arrHoukyuHyou(0) = If(IsDBNull(rs.Fields("俸給表コード").Value), 0, CInt(rs.Fields("俸給表コード").Value))
                arrHoukyuHyou(1) = If(IsDBNull(rs.Fields("俸給表_級").Value), 0, CInt(rs.Fields("俸給表_級").Value))
                arrHoukyuHyou(2) = If(IsDBNull(rs.Fields("俸給表_号").Value), 0, CInt(rs.Fields("俸給表_号").Value))
            End If

            If Print = False Then
                If arrHoukyuHyou(0) <> 0 And arrHoukyuHyou(1) <> 0 And arrHoukyuHyou(2) <> 0 Then
                    ' Example: code 1, 級 3, 号 25 gives "1-3-025"; only 号 is padded to three
                    ' digits.
                    strResult = arrHoukyuHyou(0).ToString & "-" & arrHoukyuHyou(1).ToString.PadLeft(1, "0"c) & "-" & arrHoukyuHyou(2).ToString.PadLeft(3, "0"c)
                Else
                    strResult = ""
                End If
            Else
                If arrHoukyuHyou(0) <> 0 And arrHoukyuHyou(1) <> 0 And arrHoukyuHyou(2) <> 0 Then
                    ' The print form passes the code through ClassKyuyoKaizen.RomaNumeric and
                    ' turns the 級 and 号 digits into full-width characters, with 号 still padded,
                    ' e.g. 3 and 25 become ３ and ０２５.
                    strResult = ClassKyuyoKaizen.RomaNumeric(arrHoukyuHyou(0)) & "-" & _
                            StrConv(arrHoukyuHyou(1).ToString, VbStrConv.Wide) & "-" & _
                            StrConv(arrHoukyuHyou(2).ToString.PadLeft(3, "0"c), VbStrConv.Wide)
                Else
                    strResult = ""
                End If
            End If
        End If

        ' The recordset is closed whether or not a row was found.
        rs.Close()

        Return strResult

    End Function

End Class
