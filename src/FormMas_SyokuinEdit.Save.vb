' Writes the staff-edit form's contents to five tables, one method per table, each keyed by the
' current staff ID and, for two of them, a year value. Every method follows the same path: a
' read-only forward cursor checks whether the keyed row exists, and the result picks an INSERT or
' an UPDATE built in a StringBuilder. Named ADODB parameters then carry the form values, and
' Execute writes the row. The recordset is used only as an existence test and is closed in Finally
' whether or not the write succeeds. Text boxes that fail numeric or date parsing become DBNull
' rather than raising an error, while blank grid cells become zero.
Imports ADODB

Partial Public Class FormMas_SyokuinEdit
    Inherits System.Windows.Forms.Form

    ' 処理年度

    ' ====================================================================================================
    ' 処遇改善情報の登録
    Private Sub SaveSyoguKaizen()

        ' 給与　常勤・非常勤 の人数
        Dim JoukinNinzu As Integer
        Dim HijoukinNinzu As Integer

        ' Both full-time grids are counted together because their cells go into one continuous
        ' series of 処遇改善_n columns. The grids' column counts, not their data, decide how many
        ' columns the SQL names, so the table needs at least that many.
        JoukinNinzu = gridJoukin_1.ColumnCount + gridJoukin_2.ColumnCount
        HijoukinNinzu = gridHijoukin_1.ColumnCount
        ' Part-time hours and part-time days come from separate grids and go to separate column
        ' series, so each keeps its own count.
        Dim HijoukinNinzu2 As Integer = gridHijoukin_2.ColumnCount

        Dim cm As New ADODB.Command
        cm.ActiveConnection = ClassDatabase.DB

        Dim SQL As New System.Text.StringBuilder

        SQL.AppendLine("SELECT")
        SQL.AppendLine("  職員ID")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_職員_処遇改善")
        SQL.AppendLine("WHERE")
        ' The SELECT only tests whether a row exists for this staff member and base year. The key
        ' values are numbers joined into the SQL text rather than passed as parameters.
        SQL.AppendLine("  職員ID = " & SyokuinID.ToString)
        SQL.AppendLine("  AND 処理年度 = " & SyoguKaizenBaseNendo.ToString)

        Dim rs As New ADODB.Recordset
        rs.Open(SQL.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        Try

            ' EOF on a freshly opened forward-only cursor means no row matched, so a new row is
            ' inserted; otherwise the existing row is updated.
            If rs.EOF Then
                SQL = New System.Text.StringBuilder
                SQL.AppendLine("INSERT INTO M_職員_処遇改善 (")
                SQL.AppendLine("  職員ID,")
                SQL.AppendLine("  処理年度,")
                SQL.AppendLine("  俸給_コード,")
                SQL.AppendLine("  俸給_級,")
                SQL.AppendLine("  俸給_号,")
                ' Each loop emits one column per grid column, each followed by a comma. 備考 is
                ' appended last without one, which keeps the variable-length list well formed even
                ' when a count is zero.
                For i As Integer = 1 To JoukinNinzu
                    SQL.AppendLine("  処遇改善_" & i.ToString & ",")
                Next
                For i As Integer = 1 To HijoukinNinzu
                    SQL.AppendLine("  非常勤_時間_" & i.ToString & ",")
                Next
                For i As Integer = 1 To HijoukinNinzu2
                    SQL.AppendLine("  非常勤_日_" & i.ToString & ",")
                Next
                SQL.AppendLine("  備考")
                SQL.AppendLine(") VALUES (")
                SQL.AppendLine(SyokuinID.ToString & ",")
                SQL.AppendLine(SyoguKaizenBaseNendo.ToString & ",")
                SQL.AppendLine("  @俸給_コード,")
                SQL.AppendLine("  @俸給_級,")
                SQL.AppendLine("  @俸給_号,")
                ' The VALUES list runs the same three loops in the same order, so each placeholder
                ' lines up with its column.
                For i As Integer = 1 To JoukinNinzu
                    SQL.AppendLine("  @処遇改善_" & i.ToString & ",")
                Next
                For i As Integer = 1 To HijoukinNinzu
                    SQL.AppendLine("  @非常勤_時間_" & i.ToString & ",")
                Next
                For i As Integer = 1 To HijoukinNinzu2
                    SQL.AppendLine("  @非常勤_日_" & i.ToString & ",")
                Next
                SQL.AppendLine("  @備考")
                SQL.AppendLine(")")
            Else

                SQL = New System.Text.StringBuilder
                SQL.AppendLine("UPDATE M_職員_処遇改善 SET")
                SQL.AppendLine("  俸給_コード = @俸給_コード,")
                SQL.AppendLine("  俸給_級 = @俸給_級,")
                SQL.AppendLine("  俸給_号 = @俸給_号,")
                ' The UPDATE uses the same counts, so any columns beyond the current grid widths
                ' are left untouched.
                For i As Integer = 1 To JoukinNinzu
                    SQL.AppendLine("  処遇改善_" & i.ToString & "=@処遇改善_" & i.ToString & ",")
                Next
                For i As Integer = 1 To HijoukinNinzu
                    SQL.AppendLine("  非常勤_時間_" & i.ToString & "=@非常勤_時間_" & i.ToString & ",")
                Next
                For i As Integer = 1 To HijoukinNinzu2
                    SQL.AppendLine("  非常勤_日_" & i.ToString & "=@非常勤_日_" & i.ToString & ",")
                Next
                SQL.AppendLine("  備考 = @備考")
                SQL.AppendLine("WHERE")
                SQL.AppendLine("  職員ID = " & SyokuinID.ToString)
                SQL.AppendLine("  AND 処理年度 = " & SyoguKaizenBaseNendo.ToString)

            End If

            cm.CommandText = SQL.ToString

            ' Parameters are created with the same names and counts as the placeholders, and every
            ' grid value is typed as an integer.
            cm.CreateParameter("@俸給_コード", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
            cm.CreateParameter("@俸給_級", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
            cm.CreateParameter("@俸給_号", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
            For i As Integer = 1 To JoukinNinzu
                cm.CreateParameter("@処遇改善_" & i.ToString, ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
            Next
            For i As Integer = 1 To HijoukinNinzu
                cm.CreateParameter("@非常勤_時間_" & i.ToString, ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
            Next
            For i As Integer = 1 To HijoukinNinzu2
                cm.CreateParameter("@非常勤_日_" & i.ToString, ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
            Next

            ' An empty or non-numeric salary box stores NULL instead of stopping the save.
            If IsNumeric(Me.TextBoxHoukyu_1.Text) Then
                cm.Parameters("@俸給_コード").Value = CInt(Me.TextBoxHoukyu_1.Text)
            Else
                cm.Parameters("@俸給_コード").Value = System.DBNull.Value
            End If
            If IsNumeric(Me.TextBoxHoukyu_2.Text) Then
                cm.Parameters("@俸給_級").Value = CInt(Me.TextBoxHoukyu_2.Text)
            Else
                cm.Parameters("@俸給_級").Value = System.DBNull.Value
            End If
            If IsNumeric(Me.TextBoxHoukyu_3.Text) Then
                cm.Parameters("@俸給_号").Value = CInt(Me.TextBoxHoukyu_3.Text)
            Else
                cm.Parameters("@俸給_号").Value = System.DBNull.Value
            End If
            ' i is a zero-based position across both grids. Positions below
            ' gridJoukin_1.ColumnCount read that grid, and the rest read gridJoukin_2 at i minus
            ' that count. With 12 columns in the first grid and 3 in the second, positions 12 to
            ' 14 read gridJoukin_2 columns 0 to 2 and fill @処遇改善_13 to _15.
            For i As Integer = 0 To JoukinNinzu - 1
                Dim Suuchi As Integer
                If i < gridJoukin_1.ColumnCount Then
                    ' Positions 9 and 10 (parameters _10 and _11) are stored multiplied by 1000.
                    ' In the first grid the cell goes through CInt before scaling, so any fraction
                    ' is rounded away first. A blank or non-numeric cell stores 0.
                    If i = 9 OrElse i = 10 Then
                        Suuchi = If(IsNumeric(gridJoukin_1.Item(i, 0).Value), CInt(gridJoukin_1.Item(i, 0).Value), 0) * 1000
                    Else
                        Suuchi = If(IsNumeric(gridJoukin_1.Item(i, 0).Value), CInt(gridJoukin_1.Item(i, 0).Value), 0)
                    End If
                Else
                    If i = 9 OrElse i = 10 Then
                        ' In the second grid the scaled positions are parsed with CDbl and rounded
                        ' only after multiplying, so a cell of 1.5 stores 1500, whereas the first
                        ' grid's CInt turns 1.5 into 2 and stores 2000. This branch is reached
                        ' only when gridJoukin_1 has ten columns or fewer.
                        Suuchi = CInt(If(IsNumeric(gridJoukin_2.Item(i - gridJoukin_1.ColumnCount, 0).Value), CDbl(gridJoukin_2.Item(i - gridJoukin_1.ColumnCount, 0).Value), 0.0) * 1000)
                    Else
                        ' Other cells go through CInt, which rounds halves to the even neighbour,
                        ' so 2.5 stores 2 and 3.5 stores 4.
                        Suuchi = If(IsNumeric(gridJoukin_2.Item(i - gridJoukin_1.ColumnCount, 0).Value), CInt(gridJoukin_2.Item(i - gridJoukin_1.ColumnCount, 0).Value), 0)
                    End If
                End If

                cm.Parameters("@処遇改善_" & (i + 1).ToString).Value = Suuchi
            Next
            For i As Integer = 0 To HijoukinNinzu - 1
                ' Only the first row of each part-time grid is read. Blank and non-numeric cells
                ' become 0 rather than NULL, unlike the salary text boxes.
                Dim Suuchi As Integer = If(IsNumeric(gridHijoukin_1.Item(i, 0).Value), CInt(gridHijoukin_1.Item(i, 0).Value), 0)
                cm.Parameters("@非常勤_時間_" & (i + 1).ToString).Value = Suuchi
            Next
            For i As Integer = 0 To HijoukinNinzu2 - 1
                Dim Suuchi As Integer = If(IsNumeric(gridHijoukin_2.Item(i, 0).Value), CInt(gridHijoukin_2.Item(i, 0).Value), 0)
                cm.Parameters("@非常勤_日_" & (i + 1).ToString).Value = Suuchi
            Next

            ' The remarks text is sent exactly as typed, even when empty, whereas SaveSyokuin
            ' turns blank remarks into NULL.
            cm.Parameters("@備考").Value = Me.TextBoxBiko.Text

            cm.Execute()

        Finally
            ' Closing the recordset in Finally releases the cursor even when building or executing
            ' the command throws.
            rs.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Saves one qualifications row per staff member, with a flag column and an acquisition-month
    ''' column for each entry in Shikaku. The list's order fixes the column numbers, so entry 0 maps
    ''' to 資格_1 and 資格_1_取得年月.
    ''' </summary>
    Private Sub SaveShikaku()

        Dim cm As New ADODB.Command
        cm.ActiveConnection = ClassDatabase.DB

        Dim SQL As New System.Text.StringBuilder

        SQL.AppendLine("SELECT")
        SQL.AppendLine("  職員ID")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_職員_資格")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  職員ID = " & SyokuinID.ToString)

        Dim rs As New ADODB.Recordset
        rs.Open(SQL.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        Try

            If rs.EOF Then
                SQL = New System.Text.StringBuilder
                SQL.AppendLine("INSERT INTO M_職員_資格 (")
                SQL.AppendLine("  職員ID,")
                ' Each entry adds a pair of columns. The comma between pairs is written only when
                ' another entry follows, so the last pair closes the list without a trailing
                ' comma.
                For i As Integer = 1 To Shikaku.Count
                    SQL.AppendLine("  資格_" & i.ToString & ",")
                    SQL.AppendLine("  資格_" & i.ToString & "_取得年月")
                    If i < Shikaku.Count Then
                        SQL.AppendLine(",")
                    End If
                Next
                SQL.AppendLine(") VALUES (")
                SQL.AppendLine(SyokuinID.ToString & ",")
                For i As Integer = 1 To Shikaku.Count
                    SQL.AppendLine("  @資格_" & i.ToString & ",")
                    SQL.AppendLine("  @資格_" & i.ToString & "_取得年月")
                    If i < Shikaku.Count Then
                        SQL.AppendLine(",")
                    End If
                Next
                SQL.AppendLine(")")
            Else
                SQL = New System.Text.StringBuilder
                SQL.AppendLine("UPDATE M_職員_資格 SET")
                ' The SET list uses the same pairing and comma rule as the INSERT, so both
                ' statements name the same columns for a given Shikaku count.
                For i As Integer = 1 To Shikaku.Count
                    SQL.AppendLine("  資格_" & i.ToString & "=@資格_" & i.ToString & ",")
                    SQL.AppendLine("  資格_" & i.ToString & "_取得年月=@資格_" & i.ToString & "_取得年月")
                    If i < Shikaku.Count Then
                        SQL.AppendLine(",")
                    End If
                Next
                SQL.AppendLine("WHERE")
                SQL.AppendLine("  職員ID = " & SyokuinID.ToString)
            End If

            cm.CommandText = SQL.ToString

            For i As Integer = 1 To Shikaku.Count
                cm.CreateParameter("@資格_" & i.ToString, ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
                cm.CreateParameter("@資格_" & i.ToString & "_取得年月", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
            Next

            For i As Integer = 1 To Shikaku.Count

                Dim s As stShikaku = Shikaku(i - 1)

                ' The flag is stored as 1 for a checked box and 0 otherwise, never NULL.
                If Not s.Check.Checked Then
                    cm.Parameters("@資格_" & i.ToString).Value = 0
                Else
                    cm.Parameters("@資格_" & i.ToString).Value = 1
                End If

                ' A month that InputMonthToInteger does not turn into a positive number is stored
                ' as NULL, so clearing the month box erases any saved month.
                Dim ym As Integer = InputMonthToInteger(s.Month.Text)
                If ym > 0 Then
                    cm.Parameters("@資格_" & i.ToString & "_取得年月").Value = ym
                Else
                    cm.Parameters("@資格_" & i.ToString & "_取得年月").Value = System.DBNull.Value
                End If

            Next

            cm.Execute()

        Finally
            rs.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Keeps one department row per staff member, keyed by staff ID alone, holding the department
    ''' name and a full-time-equivalent ratio.
    ''' </summary>
    Private Sub SaveBusyo()

        Dim cm As New ADODB.Command
        cm.ActiveConnection = ClassDatabase.DB

        Dim SQL As New System.Text.StringBuilder

        SQL.AppendLine("SELECT")
        SQL.AppendLine("  職員ID")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_職員_部署")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  職員ID = " & SyokuinID.ToString)

        Dim rs As New ADODB.Recordset
        rs.Open(SQL.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        Try
            If rs.EOF Then
                SQL = New System.Text.StringBuilder
                SQL.AppendLine("INSERT INTO M_職員_部署 (")
                SQL.AppendLine("  職員ID,")
                SQL.AppendLine("  部署名,")
                SQL.AppendLine("  常勤換算")
                SQL.AppendLine(") VALUES (")
                SQL.AppendLine(SyokuinID.ToString & ",")
                SQL.AppendLine("  @部署名,")
                SQL.AppendLine("  @常勤換算")
                SQL.AppendLine(")")
            Else
                SQL = New System.Text.StringBuilder
                SQL.AppendLine("UPDATE M_職員_部署 SET")
                SQL.AppendLine("  部署名 = @部署名,")
                SQL.AppendLine("  常勤換算 = @常勤換算")
                SQL.AppendLine("WHERE")
                SQL.AppendLine("  職員ID = " & SyokuinID.ToString)
            End If

            cm.CreateParameter("@部署名", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput)
            cm.CreateParameter("@常勤換算", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput)

            cm.CommandText = SQL.ToString

            ' The combo's text is used rather than its selected item, so a typed-in name is stored
            ' as entered; an empty box stores NULL.
            If Me.ComboBoxBusyo.Text <> "" Then
                cm.Parameters("@部署名").Value = Me.ComboBoxBusyo.Text
            Else
                cm.Parameters("@部署名").Value = System.DBNull.Value
            End If
            ' The ratio is stored as a double, so fractional values such as 0.5 are kept.
            If IsNumeric(Me.TextBoxJoukinKanzan.Text) Then
                cm.Parameters("@常勤換算").Value = CDbl(Me.TextBoxJoukinKanzan.Text)
            Else
                cm.Parameters("@常勤換算").Value = System.DBNull.Value
            End If

            cm.Execute()

        Finally
            rs.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Saves the paid-leave row keyed by staff ID and SyoriNendo. That is a different year field
    ''' from the SyoguKaizenBaseNendo used for the improvement table, so the two rows need not share
    ''' a year.
    ''' </summary>
    Private Sub SaveYukyu()

        Dim cm As New ADODB.Command
        cm.ActiveConnection = ClassDatabase.DB

        Dim SQL As New System.Text.StringBuilder

        SQL.AppendLine("SELECT")
        SQL.AppendLine("  職員ID")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  R_有給管理")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  職員ID = " & SyokuinID.ToString)
        ' Matches the year used in the UPDATE's WHERE clause below, so the existence test and the
        ' write address the same row.
        SQL.AppendLine("  AND 処理年度 = " & SyoriNendo.ToString)

        Dim rs As New ADODB.Recordset
        rs.Open(SQL.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        Try

            If rs.EOF Then
                SQL = New System.Text.StringBuilder
                SQL.AppendLine("INSERT INTO R_有給管理 (")
                SQL.AppendLine("  職員ID,")
                SQL.AppendLine("  処理年度,")
                SQL.AppendLine("  付与日数,")
                SQL.AppendLine("  繰越日数,")
                SQL.AppendLine("  合計日数")
                SQL.AppendLine(") VALUES (")
                SQL.AppendLine(SyokuinID.ToString & ",")
                SQL.AppendLine(SyoriNendo.ToString & ",")
                SQL.AppendLine("  @付与日数,")
                SQL.AppendLine("  @繰越日数,")
                SQL.AppendLine("  @合計日数")
                SQL.AppendLine(")")
            Else
                SQL = New System.Text.StringBuilder
                SQL.AppendLine("UPDATE R_有給管理 SET")
                SQL.AppendLine("  付与日数 = @付与日数,")
                SQL.AppendLine("  繰越日数 = @繰越日数,")
                SQL.AppendLine("  合計日数 = @合計日数")
                SQL.AppendLine("WHERE")
                SQL.AppendLine("  職員ID = " & SyokuinID.ToString)
                SQL.AppendLine("  AND 処理年度 = " & SyoriNendo.ToString)
            End If

            cm.CommandText = SQL.ToString

            cm.CreateParameter("@付与日数", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput)
            cm.CreateParameter("@繰越日数", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput)
            cm.CreateParameter("@合計日数", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput)

            ' All three day counts are doubles, so half days are kept. 合計日数 is read from
            ' TextBoxFuyoDays as entered; the code does not add the other two values to get it.
            If IsNumeric(Me.TextBoxYukyuFuyo.Text) Then
                cm.Parameters("@付与日数").Value = CDbl(Me.TextBoxYukyuFuyo.Text)
            Else
                cm.Parameters("@付与日数").Value = System.DBNull.Value
            End If
            If IsNumeric(Me.TextBoxYukyuKurikosi.Text) Then
                cm.Parameters("@繰越日数").Value = CDbl(Me.TextBoxYukyuKurikosi.Text)
            Else
                cm.Parameters("@繰越日数").Value = System.DBNull.Value
            End If
            If IsNumeric(Me.TextBoxFuyoDays.Text) Then
                cm.Parameters("@合計日数").Value = CDbl(Me.TextBoxFuyoDays.Text)
            Else
                cm.Parameters("@合計日数").Value = System.DBNull.Value
            End If

            cm.Execute()

        Finally
            rs.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Saves the main staff row: hire date, staff category and remarks, keyed by staff ID.
    ''' </summary>
    Private Sub SaveSyokuin()

        Dim cm As New ADODB.Command
        cm.ActiveConnection = ClassDatabase.DB

        Dim SQL As New System.Text.StringBuilder

        SQL.AppendLine("SELECT")
        SQL.AppendLine("  職員ID")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_職員")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  職員ID = " & SyokuinID.ToString)

        Dim rs As New ADODB.Recordset
        rs.Open(SQL.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        Try

            If rs.EOF Then
                SQL = New System.Text.StringBuilder
                SQL.AppendLine("INSERT INTO M_職員 (")
                SQL.AppendLine("  職員ID,")
                SQL.AppendLine("  採用年月日,")
                SQL.AppendLine("  職員区分,")
                SQL.AppendLine("  備考")
                SQL.AppendLine(") VALUES (")
                SQL.AppendLine(SyokuinID.ToString & ",")
                SQL.AppendLine("  @採用年月日,")
                SQL.AppendLine("  @職員区分,")
                SQL.AppendLine("  @備考")
                SQL.AppendLine(")")
            Else
                SQL = New System.Text.StringBuilder
                SQL.AppendLine("UPDATE M_職員 SET")
                SQL.AppendLine("  採用年月日 = @採用年月日,")
                SQL.AppendLine("  職員区分 = @職員区分,")
                SQL.AppendLine("  備考 = @備考")
                SQL.AppendLine("WHERE")
                SQL.AppendLine("  職員ID = " & SyokuinID.ToString)
            End If

            cm.CommandText = SQL.ToString

            cm.CreateParameter("@採用年月日", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput)
            cm.CreateParameter("@職員区分", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
            cm.CreateParameter("@備考", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput)

            ' The date integer is split as year*10000 + month*100 + day. VB's "/" is floating
            ' division, so the year comes out with a fraction of at most 0.1231 and the month with
            ' at most 0.31. Both fractions are below 0.5, so CInt rounds down to the correct part.
            ' A result of zero or less stores NULL.
            Dim YMD As Integer = InputDateToInteger(Me.TextBoxSaiyouDate.Text)
            If YMD > 0 Then
                ' New Date throws for an impossible month or day, which stops the method before
                ' Execute; the Finally block still closes the recordset.
                cm.Parameters("@採用年月日").Value = New Date(CInt(YMD / 10000), CInt(YMD / 100 Mod 100), YMD Mod 100)
            Else
                cm.Parameters("@採用年月日").Value = System.DBNull.Value
            End If

            ' The category is the Data of the selected ComboItem. No selection, or a code of zero
            ' or less, stores NULL.
            If Me.ComboBoxSyokuinKubun.SelectedIndex >= 0 Then
                Dim Item As ModuleComboListBox.ComboItem = CType(Me.ComboBoxSyokuinKubun.Items(Me.ComboBoxSyokuinKubun.SelectedIndex), ModuleComboListBox.ComboItem)
                Dim Code As Integer = Item.Data
                If Code > 0 Then
                    cm.Parameters("@職員区分").Value = Code
                Else
                    cm.Parameters("@職員区分").Value = System.DBNull.Value
                End If
            Else
                cm.Parameters("@職員区分").Value = System.DBNull.Value
            End If

            ' Whitespace-only remarks store NULL; otherwise the untrimmed text is saved.
            If Me.TextBoxBiko.Text.Trim.Length > 0 Then
                cm.Parameters("@備考").Value = Me.TextBoxBiko.Text
            Else
                cm.Parameters("@備考").Value = System.DBNull.Value
            End If

            cm.Execute()

        Finally
            rs.Close()
        End Try

    End Sub

End Class
