''' <summary>
''' Reads pay dates from the first row of 事業所データ, and moves a date back to a working day. Each
''' reader opens a forward-only, read-only recordset and keeps -1 for any value that is absent or
''' not numeric. It closes the recordset in Finally even if reading throws. SikyuFurikaeDay depends
''' on ClassHoliday for holidays.
''' </summary>
Module ModuleSikyuDay
    ''' <summary>
    ''' 事業所データから、給与支給日を取得する
    ''' </summary>
    ''' <param name="DB"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetKyuyoSikyuDay(ByRef DB As ADODB.Connection) As Integer
        ' Stays -1 when there is no row or the column is not numeric.
        Dim sikyuDay As Integer = -1
        Dim strSQL As New System.Text.StringBuilder
        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  給与支給日")
        strSQL.AppendLine("FROM")
        strSQL.AppendLine("  事業所データ")
        Dim rs As New ADODB.Recordset
        rs.Open(strSQL.ToString, DB, _
                ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If rs.EOF = False Then
                If IsNumeric(rs.Fields("給与支給日").Value) Then sikyuDay = CInt(rs.Fields("給与支給日").Value)
            End If
        Finally
            rs.Close()
        End Try

        ' Also warns on a stored zero or negative day, but still returns it, so callers must check
        ' for <= 0 themselves.
        If sikyuDay <= 0 Then
            MsgBox("給与の支給日が取得できませんでした。", MsgBoxStyle.Critical)
        End If

        Return sikyuDay
    End Function
    Public Function GetSyouyoSikyuDay(ByVal no As Integer, ByRef DB As ADODB.Connection) As Integer()
        ' One slot per bonus date, each -1 until set; unlike the salary reader, this one shows no
        ' message.
        Dim SikyuDay(2) As Integer
        SikyuDay(0) = -1
        SikyuDay(1) = -1
        SikyuDay(2) = -1
        Dim strSQL As New System.Text.StringBuilder
        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  賞与支給日１（月）,")
        strSQL.AppendLine("  賞与支給日１（日）,")
        strSQL.AppendLine("  賞与支給日２（月）,")
        strSQL.AppendLine("  賞与支給日２（日）,")
        strSQL.AppendLine("  賞与支給日３（月）,")
        strSQL.AppendLine("  賞与支給日３（日）")
        strSQL.AppendLine("FROM")
        strSQL.AppendLine("  事業所データ")
        Dim rs As New ADODB.Recordset
        rs.Open(strSQL.ToString, DB, _
            ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If rs.EOF = False Then
                If IsNumeric(rs.Fields("賞与支給日１（月）").Value) AndAlso IsNumeric(rs.Fields("賞与支給日１（日）").Value) Then
                    ' Packs the date as month*100+day, so month 12 and day 10 become 1210; both
                    ' parts must be numeric or the slot stays -1.
                    SikyuDay(0) = CInt(rs.Fields("賞与支給日１（月）").Value) * 100 + CInt(rs.Fields("賞与支給日１（日）").Value)
                End If
                If IsNumeric(rs.Fields("賞与支給日２（月）").Value) AndAlso IsNumeric(rs.Fields("賞与支給日２（日）").Value) Then
                    SikyuDay(1) = CInt(rs.Fields("賞与支給日２（月）").Value) * 100 + CInt(rs.Fields("賞与支給日２（日）").Value)
                End If
                If IsNumeric(rs.Fields("賞与支給日３（月）").Value) AndAlso IsNumeric(rs.Fields("賞与支給日３（日）").Value) Then
                    SikyuDay(2) = CInt(rs.Fields("賞与支給日３（月）").Value) * 100 + CInt(rs.Fields("賞与支給日３（日）").Value)
                End If
            End If
        Finally
            rs.Close()
        End Try

        Return SikyuDay
    End Function
    Public Function SikyuFurikaeDay(ByVal SikyuDate As Date) As Date
        Dim SelectDate As Date = SikyuDate
        Dim strName As String = ""
        Dim cls As New ClassHoliday
        ' Steps back one day while GetHoliday returns True or the day is a Saturday or Sunday, so
        ' a Sunday after a non-holiday Friday ends on that Friday. Or evaluates every test, so
        ' GetHoliday runs on each pass.
        Do While (cls.GetHoliday(SelectDate, strName) = True) Or (SelectDate.DayOfWeek = DayOfWeek.Sunday) Or (SelectDate.DayOfWeek = DayOfWeek.Saturday)
            SelectDate = SelectDate.AddDays(-1)
        Loop

        Return SelectDate
    End Function
End Module
