''' <summary>
''' Loads and saves the chosen order of the 社保 list in table S_表示順番, in the row whose SORT_NO is
''' SORT_SYAHO (0). GetSyahoSort fills the public SyahoSort from SORT_SELECT. SaveSyahoSort writes
''' an enumSyahoSort back, inserting the row the first time and updating it after that. Both methods
''' treat the enum as its integer value, 0 to 2.
''' </summary>
Module ModuleSortDisplay
    ''' <summary>
    ''' The key of this list's row in S_表示順番; both methods filter on it.
    ''' </summary>
    Private SORT_SYAHO As Integer = 0
    ''' <summary>
    ''' Values follow the declaration order: Syozoku 0, Furigana 1, TuutiNo 2, which are the numbers
    ''' SORT_SELECT holds.
    ''' </summary>
    Public Enum enumSyahoSort
        Syozoku
        Furigana
        TuutiNo
    End Enum
    Public SyahoSort As enumSyahoSort

    ''' <summary>
    ''' 社保一覧の表示順を取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetSyahoSort()
        Dim strSQL As New System.Text.StringBuilder
        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  *")
        strSQL.AppendLine("FROM")
        strSQL.AppendLine("  S_表示順番")
        strSQL.AppendLine("WHERE")
        strSQL.AppendLine("  SORT_NO = " & SORT_SYAHO.ToString)

        Dim rs As New ADODB.Recordset
        rs.Open(strSQL.ToString, ClassDatabase.DB, _
                ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If rs.EOF = False Then
                ' A NULL SORT_SELECT reads as 0, which is Syozoku.
                Dim value As Integer = If(IsDBNull(rs.Fields("SORT_SELECT").Value), 0, CInt(rs.Fields("SORT_SELECT").Value))
                ' Any value outside 0..2, such as 5, falls back to Syozoku, as does a missing row.
                If value >= 0 AndAlso value <= 2 Then
                    SyahoSort = CType(value, enumSyahoSort)
                Else
                    SyahoSort = enumSyahoSort.Syozoku
                End If
            Else
                SyahoSort = enumSyahoSort.Syozoku
            End If
        Finally
            rs.Close()
        End Try
    End Sub
    ''' <summary>
    ''' 社保一覧の表示順を保存
    ''' </summary>
    ''' <param name="SortSelect"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SaveSyahoSort(ByVal SortSelect As enumSyahoSort) As Boolean
        Dim strSQL As New System.Text.StringBuilder
        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  *")
        strSQL.AppendLine("FROM")
        strSQL.AppendLine("  S_表示順番")
        strSQL.AppendLine("WHERE")
        strSQL.AppendLine("  SORT_NO = " & SORT_SYAHO.ToString)
        Dim rs As New ADODB.Recordset
        rs.Open(strSQL.ToString, ClassDatabase.DB, _
                ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            ' No row yet means this is the first save, so it inserts instead of updating.
            If rs.EOF Then
                strSQL = New System.Text.StringBuilder
                strSQL.AppendLine("INSERT INTO S_表示順番 (")
                strSQL.AppendLine("  SORT_NO,")
                strSQL.AppendLine("  SORT_SELECT")
                strSQL.AppendLine(") VALUES (")
                strSQL.AppendLine(SORT_SYAHO.ToString & ",")
                ' The enum is turned into its integer text, so Furigana is written as 1.
                strSQL.AppendLine(SortSelect)
                strSQL.AppendLine(")")

                Dim cmd As New ADODB.Command
                cmd.ActiveConnection = ClassDatabase.DB
                cmd.CommandText = strSQL.ToString
                ' Any failure of Execute becomes False; the outer Finally still closes the
                ' recordset after either Return.
                Try
                    cmd.Execute()
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            Else
                strSQL = New System.Text.StringBuilder
                strSQL.AppendLine("UPDATE S_表示順番 SET")
                strSQL.AppendLine("  SORT_SELECT = " & SortSelect)
                strSQL.AppendLine("WHERE")
                strSQL.AppendLine("  SORT_NO = " & SORT_SYAHO.ToString)
                Dim cmd As New ADODB.Command
                cmd.ActiveConnection = ClassDatabase.DB
                cmd.CommandText = strSQL.ToString
                Try
                    cmd.Execute()
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            End If
        Finally
            rs.Close()
        End Try
    End Function
End Module
