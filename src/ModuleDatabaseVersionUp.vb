' Brings an Access database's schema up to the number held in DB_VERSION. CoopVersionUp reads the
' stored number from the VERSION table, first creating that table or adding its ID column when
' needed. While the number is below DB_VERSION, it calls NewVersion and then Version_2 through
' Version_11 in order, and each step's return value decides whether the next one runs. Each step
' checks the ADOX catalog before creating a table or adding a column, runs each statement in its
' own Try so that a failure is ignored, and records its number through updateVersion. A message
' form and a wait cursor are shown during the run and reset in a Finally block.
Option Strict Off
Option Explicit On

''' <summary>
''' The module's members are shared. CoopVersionUp, NewVersion, Version_2 and Version_3 are Public,
''' so other code can run those three steps directly, without the version check around them.
''' </summary>
Module ModuleDatabaseVersionUp

    'データベースバージョンは、カレントバージョンと一緒にしているよう。
    '分離したほうが、リリース時メッセージ無表示変更時の手間がかからない。

    '---------------------------------------------------------------------------
    'データベース変更後にバージョンを上げる。
    '---------------------------------------------------------------------------
    Public Const DB_VERSION As Integer = 11

    '-------------------------------------------------------------------------------
    'データベースのバージョンを調べ、必要ならばメニューでバージョンアップ
    '-------------------------------------------------------------------------------
    Public Sub CoopVersionUp(ByVal DB As ADODB.Connection)
        ' The value stays 0 in four cases: the VERSION table is new, its ID column had to be
        ' added, no row has ID = 1, or VERSION_NO is null. Starting at 0 makes every step run.
        Dim Version As Integer = 0
        ' A closed connection leaves the database untouched and skips the message form and cursor
        ' change entirely.
        If DB.State = ADODB.ObjectStateEnum.adStateClosed Then
            Exit Sub
        End If

        ' The ADOX catalog on the same connection gives the schema view that the table and field
        ' existence checks read.
        Dim cat As ADOX.Catalog = New ADOX.Catalog
        cat.ActiveConnection = DB

        ' When no VERSION table exists, the database is treated as never versioned.
        If ZDBL.ClassMdbUtils.TableExist(cat, "VERSION") = False Then
            'バージョンテーブル作成
            Dim oSQL As System.Text.StringBuilder = New System.Text.StringBuilder
            ' Jet DDL builds a three-column table. Its only row is later keyed by ID = 1 and
            ' written by updateVersion.
            oSQL.AppendLine("CREATE TABLE VERSION (")
            oSQL.AppendLine("  ID Integer NOT NULL,")
            oSQL.AppendLine("  VERSION_NO Integer NOT NULL,")
            oSQL.AppendLine("  更新日時 DateTime NOT NULL")
            oSQL.AppendLine(")")
            ' The table starts empty. The first step that finishes inserts the ID = 1 row through
            ' updateVersion.
            DB.Execute(oSQL.ToString)
            'バージョンF
            Version = 0
        Else
            ' A VERSION table without an ID column is upgraded in place and still treated as
            ' version 0. Its existing rows get a null ID, so the later ID = 1 lookup in
            ' updateVersion finds nothing and inserts a fresh row.
            If ZDBL.ClassMdbUtils.FieldExist(cat, "VERSION", "ID") = False Then
                '旧仕様のバージョンテーブルをバージョンアップする
                Dim sbSQL As System.Text.StringBuilder = New System.Text.StringBuilder
                ' An error from the ALTER is swallowed, and the run carries on from version 0
                ' either way.
                Try
                    ' Jet's ADD COLUMN leaves the new column null in every existing row.
                    DB.Execute("ALTER TABLE VERSION ADD COLUMN ID INTEGER")
                Catch
                End Try
            Else
                ' Only the row with ID = 1 carries the version. Any other rows are ignored.
                Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
                sb.AppendLine("SELECT")
                sb.AppendLine("  *")
                sb.AppendLine("FROM")
                sb.AppendLine("  VERSION")
                sb.AppendLine("WHERE")
                sb.AppendLine("  ID = 1")
                Dim adoVersion As New ADODB.Recordset
                ' A forward-only, read-only recordset is enough because one value is read and
                ' nothing is written through it.
                adoVersion.Open(sb.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                ' EOF right after Open means no ID = 1 row exists yet, as after a failed first
                ' run.
                If adoVersion.EOF = False Then
                    ' A null VERSION_NO counts as 0. Otherwise the field is converted with CInt,
                    ' so a stored 7 gives Version = 7.
                    Version = If(IsDBNull(adoVersion.Fields("VERSION_NO").Value), 0, CInt(adoVersion.Fields("VERSION_NO").Value))
                Else
                    Version = 0
                End If
                ' The recordset is closed before any step runs, so the steps' own DDL does not
                ' meet an open cursor from this read.
                adoVersion.Close()
            End If
        End If

        'データベースファイルのバージョンを確認し、必要ならば更新する
        '' ''オリジナルはnot Checkになっていたため、常に実行されていました。

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        ' The Try covers the form display and every step. An exception that a step does not catch
        ' itself, such as one raised in updateVersion, leaves CoopVersionUp after the Finally has
        ' closed the form and restored the cursor.
        Try
            ' The stored number is only compared with DB_VERSION, never with each step's number.
            ' For example, a database stored at 5 still passes every guard: NewVersion returns 1,
            ' Version_2 returns 2, and so on until Version_11 returns 11. Any stored value below
            ' 11 therefore reruns every step from the first, which relies on the existence checks
            ' inside the steps. A stored 11 skips the whole block.
            If Version < DB_VERSION Then
                ' The label colours and text are set before Show, so the form appears already
                ' styled.
                FormMessage.LabelMessage.BackColor = Color.DarkBlue
                FormMessage.LabelMessage.ForeColor = Color.White
                FormMessage.LabelMessage.Text = "データベースをバージョンアップしています。" & vbCrLf & "しばらくお待ちください．．．"
                ' FormMessage is the project's default form instance, shown without a modal loop
                ' so that this thread goes on to do the upgrade.
                FormMessage.Show()
                ' DoEvents lets the form paint its message before the blocking schema work holds
                ' the UI thread.
                Windows.Forms.Application.DoEvents()

                If Version < DB_VERSION Then
                    ' Version now takes the step's own return value, not the stored number. A step
                    ' that leaves through Exit Function returns the Integer default of 0, and the
                    ' next guard then still passes.
                    Version = NewVersion(DB)
                End If
                If Version < DB_VERSION Then
                    ' Version_2 alters a column that is not touched by NewVersion. Running it
                    ' after NewVersion keeps the recorded number rising 1, 2, 3 across the chain.
                    Version = Version_2(DB)
                End If
                If Version < DB_VERSION Then
                    Version = Version_3(DB)
                End If
                If Version < DB_VERSION Then
                    ' Version_4 and Version_3 put their stamp and their return inside an If. When
                    ' that If is not taken they return 0, and the chain simply continues with the
                    ' next step.
                    Version = Version_4(DB)
                End If
                If Version < DB_VERSION Then
                    ' Version_5 creates M_職員_処遇改善, which Version_6 then extends, so these two
                    ' calls must stay in this order.
                    Version = Version_5(DB)
                End If
                If Version < DB_VERSION Then
                    Version = Version_6(DB)
                End If
                If Version < DB_VERSION Then
                    ' Version_7 creates TMP_職員_退職含む. Version_8, Version_10 and Version_11 add
                    ' columns to it, so it must run before them.
                    Version = Version_7(DB)
                End If
                If Version < DB_VERSION Then
                    Version = Version_8(DB)
                End If
                If Version < DB_VERSION Then
                    Version = Version_9(DB)
                End If
                If Version < DB_VERSION Then
                    Version = Version_10(DB)
                End If
                If Version < DB_VERSION Then
                    ' Version_11 returns DB_VERSION, which makes every later guard false and ends
                    ' the chain.
                    Version = Version_11(DB)
                End If
            End If
        Finally
            ' The check reads the My.Forms backing field instead of FormMessage. Touching the
            ' default-instance property would create a form just to close it when none was ever
            ' shown, as happens when no upgrade was needed.
            If My.Forms.m_FormMessage IsNot Nothing Then
                FormMessage.Close()
            End If
            ' The cursor is reset here so that it returns to normal even when a step throws.
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        End Try

    End Sub

    'バージョン情報を変更
    Private Sub updateVersion(ByRef DB As ADODB.Connection, ByVal No As Integer)
        ' updateVersion writes No and the current time into the single VERSION row with ID = 1,
        ' inserting that row when it is absent. Every step calls it at its end, so after a partial
        ' run the row holds the number of the last step that finished. Errors here are not caught.
        Dim adoVersion As New ADODB.Recordset
        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
        sb.AppendLine("SELECT")
        sb.AppendLine("  *")
        sb.AppendLine("FROM")
        sb.AppendLine("  VERSION")
        sb.AppendLine("WHERE")
        sb.AppendLine("  ID = 1")
        ' A keyset cursor with pessimistic locking gives an updatable recordset, which AddNew and
        ' Update need.
        adoVersion.Open(sb.ToString, DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)
        ' EOF means the ID = 1 row is missing. This covers a new VERSION table, or an old one
        ' whose rows got a null ID.
        If adoVersion.EOF Then
            adoVersion.AddNew()
            ' ID is set only on insert, so an existing row keeps its key and only its number and
            ' time change.
            adoVersion.Fields("ID").Value = 1
        End If
        adoVersion.Fields("VERSION_NO").Value = No
        ' Now is local time and is written on every stamp, so it records the most recent step that
        ' ran, not the first upgrade.
        adoVersion.Fields("更新日時").Value = Now
        ' Update writes the new or changed row before the recordset is closed on the next line.
        adoVersion.Update()
        adoVersion.Close()
    End Sub
    Private Function Version_11(ByVal DB As ADODB.Connection) As Integer
        ' Unlike the other steps, this one takes its number from DB_VERSION. It therefore always
        ' stamps the target value and ends the chain in CoopVersionUp.
        Dim i_version As Integer = DB_VERSION
        ' A closed connection returns the Integer default of 0 without stamping anything.
        If DB.State = ADODB.ObjectStateEnum.adStateClosed Then
            Exit Function
        End If
        Dim Catalog As ADOX.Catalog = New ADOX.Catalog
        ' This catalog is bound to ClassDatabase.DB, not to the DB argument. The existence checks
        ' read that shared connection, while the ALTER statements below run through DB.
        Catalog.ActiveConnection = ClassDatabase.DB

        ' The ALTER only runs when the checked column is missing, which lets this step run again
        ' safely each time the whole chain repeats.
        If ZDBL.ClassMdbUtils.FieldExist(Catalog, "TMP_職員_退職含む", "生年月日") = False Then
            Try
                ' An error from the ALTER is ignored, so the version is still stamped even if the
                ' column could not be added.
                DB.Execute("ALTER TABLE TMP_職員_退職含む ADD COLUMN 生年月日 DATE")
            Catch
            End Try
        End If
        ' Each column has its own check and its own Try, so a failure on one does not stop the
        ' other.
        If ZDBL.ClassMdbUtils.FieldExist(Catalog, "TMP_職員_退職含む", "性別") = False Then
            Try
                DB.Execute("ALTER TABLE TMP_職員_退職含む ADD COLUMN 性別 INTEGER")
            Catch
            End Try
        End If

        '-------------------------------------------------------------------------------
        'データベースファイルのバージョンを更新する
        '-------------------------------------------------------------------------------
        Call updateVersion(DB, i_version)

        '復帰値
        Return i_version
    End Function

    '-------------------------------------------------------------------------------
    'データベース　バージョン１０
    '-------------------------------------------------------------------------------
    Private Function Version_10(ByVal DB As ADODB.Connection) As Integer
        ' This step stamps 10 whether or not either column was added.
        Dim i_version As Integer = 10
        If DB.State = ADODB.ObjectStateEnum.adStateClosed Then
            ' A closed connection returns the Integer default of 0 without stamping anything.
            Exit Function
        End If
        Dim Catalog As ADOX.Catalog = New ADOX.Catalog
        ' As in Version_11, the checks read ClassDatabase.DB while the ALTER statements go through
        ' the DB argument.
        Catalog.ActiveConnection = ClassDatabase.DB

        ' Three separate check-then-ALTER blocks follow, each added only when its own column is
        ' missing and each with its own Try.
        If ZDBL.ClassMdbUtils.FieldExist(Catalog, "TMP_職員_退職含む", "退職フラグ") = False Then
            Try
                ' Jet leaves the new INTEGER column null in existing rows, since no DEFAULT is
                ' given.
                DB.Execute("ALTER TABLE TMP_職員_退職含む ADD COLUMN 退職フラグ INTEGER")
            Catch
            End Try
        End If

        If ZDBL.ClassMdbUtils.FieldExist(Catalog, "TMP_職員_退職含む", "処遇改善フラグ") = False Then
            Try
                DB.Execute("ALTER TABLE TMP_職員_退職含む ADD COLUMN 処遇改善フラグ INTEGER")
            Catch
            End Try
        End If

        If ZDBL.ClassMdbUtils.FieldExist(Catalog, "TMP_職員_退職含む", "勤務種別") = False Then
            Try
                DB.Execute("ALTER TABLE TMP_職員_退職含む ADD COLUMN 勤務種別 INTEGER")
            Catch
            End Try
        End If

        '-------------------------------------------------------------------------------
        'データベースファイルのバージョンを更新する
        '-------------------------------------------------------------------------------
        Call updateVersion(DB, i_version)

        '復帰値
        Return i_version
    End Function


    '-------------------------------------------------------------------------------
    'データベース　バージョン９
    '-------------------------------------------------------------------------------
    Private Function Version_9(ByVal DB As ADODB.Connection) As Integer
        ' This step adds two tables with almost the same columns. Each one is created only when
        ' the catalog does not list it.
        Dim i_version As Integer = 9
        If DB.State = ADODB.ObjectStateEnum.adStateClosed Then
            Exit Function
        End If
        Dim Catalog As ADOX.Catalog = New ADOX.Catalog
        ' As in the later steps, the catalog reads ClassDatabase.DB while the statements run
        ' through DB.
        Catalog.ActiveConnection = ClassDatabase.DB

        If ZDBL.ClassMdbUtils.TableExist(Catalog, "R_社会保険_資格") = False Then
            Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
            ' The CREATE TABLE text is built line by line. Each column line except the last ends
            ' in a comma, so a new column added after the last one needs a comma on the line
            ' before it.
            sb.AppendLine("CREATE TABLE R_社会保険_資格 (")
            sb.AppendLine("  職員ID LONG,")
            sb.AppendLine("  印刷フラグ INTEGER,")
            ' The acquisition date is a LONG number here while the birth date below is a DATE, so
            ' code that reads these two columns has to treat them differently.
            sb.AppendLine("  資格取得年月日 LONG,")
            sb.AppendLine("  職員氏名 VARCHAR(50),")
            sb.AppendLine("  ﾌﾘｶﾞﾅ VARCHAR(50),")
            sb.AppendLine("  所属名 VARCHAR(50),")
            sb.AppendLine("  配属名 VARCHAR(50),")
            sb.AppendLine("  生年月日 DATE,")
            sb.AppendLine("  性別 INTEGER,")
            sb.AppendLine("  郵便番号 VARCHAR(50),")
            sb.AppendLine("  住所１ VARCHAR(50),")
            sb.AppendLine("  住所２ VARCHAR(50),")
            sb.AppendLine("  取得区分 INTEGER,")
            sb.AppendLine("  標準報酬月額（健保） LONG,")
            sb.AppendLine("  標準報酬月額（厚年） LONG,")
            sb.AppendLine("  扶養者有無 INTEGER")
            sb.AppendLine(")")
            ' A failed CREATE is ignored, and the stamp still moves to 9.
            Try
                DB.Execute(sb.ToString)
            Catch ex As Exception

            End Try
        End If

        ' This table has the same layout as the previous one, with the loss date and loss reason
        ' in place of the acquisition fields, plus one extra 回収区分 column.
        If ZDBL.ClassMdbUtils.TableExist(Catalog, "R_社会保険_喪失") = False Then
            Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
            sb.AppendLine("CREATE TABLE R_社会保険_喪失 (")
            sb.AppendLine("  職員ID LONG,")
            sb.AppendLine("  印刷フラグ INTEGER,")
            sb.AppendLine("  資格喪失年月日 LONG,")
            sb.AppendLine("  職員氏名 VARCHAR(50),")
            sb.AppendLine("  ﾌﾘｶﾞﾅ VARCHAR(50),")
            sb.AppendLine("  所属名 VARCHAR(50),")
            sb.AppendLine("  配属名 VARCHAR(50),")
            sb.AppendLine("  生年月日 DATE,")
            sb.AppendLine("  性別 INTEGER,")
            sb.AppendLine("  郵便番号 VARCHAR(50),")
            sb.AppendLine("  住所１ VARCHAR(50),")
            sb.AppendLine("  住所２ VARCHAR(50),")
            sb.AppendLine("  喪失原因 INTEGER,")
            sb.AppendLine("  標準報酬月額（健保） LONG,")
            sb.AppendLine("  標準報酬月額（厚年） LONG,")
            sb.AppendLine("  回収区分 INTEGER,")
            sb.AppendLine("  扶養者有無 INTEGER")
            sb.AppendLine(")")
            Try
                DB.Execute(sb.ToString)
            Catch ex As Exception

            End Try
        End If

        '-------------------------------------------------------------------------------
        'データベースファイルのバージョンを更新する
        '-------------------------------------------------------------------------------
        Call updateVersion(DB, i_version)

        '復帰値
        Return i_version
    End Function

    '-------------------------------------------------------------------------------
    'データベース　バージョン８
    '-------------------------------------------------------------------------------
    Private Function Version_8(ByVal DB As ADODB.Connection) As Integer
        ' This step creates one table and adds three columns, each guarded by its own existence
        ' check.
        Dim i_version As Integer = 8
        If DB.State = ADODB.ObjectStateEnum.adStateClosed Then
            Exit Function
        End If
        Dim Catalog As ADOX.Catalog = New ADOX.Catalog
        ' The catalog reads ClassDatabase.DB, while the statements run through the DB argument.
        Catalog.ActiveConnection = ClassDatabase.DB

        If ZDBL.ClassMdbUtils.TableExist(Catalog, "SET_環境設定") = False Then
            Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
            ' Every column is nullable, and no key or index is created for this table.
            sb.AppendLine("CREATE TABLE SET_環境設定 (")
            sb.AppendLine("  フォーム名 VARCHAR(50),")
            sb.AppendLine("  番号 INTEGER,")
            sb.AppendLine("  設定1 INTEGER,")
            sb.AppendLine("  設定2 INTEGER,")
            sb.AppendLine("  設定3 VARCHAR(50),")
            sb.AppendLine("  設定4 VARCHAR(50)")
            sb.AppendLine(")")
            Try
                DB.Execute(sb.ToString)
            Catch ex As Exception

            End Try
        End If

        ' This relies on TMP_職員_退職含む, which Version_7 creates. If that table is absent, the ALTER
        ' fails and the error is swallowed.
        If ZDBL.ClassMdbUtils.FieldExist(Catalog, "TMP_職員_退職含む", "所属ID") = False Then
            Try
                DB.Execute("ALTER TABLE TMP_職員_退職含む ADD COLUMN 所属ID INTEGER")
            Catch ex As Exception

            End Try
        End If
        If ZDBL.ClassMdbUtils.FieldExist(Catalog, "TMP_職員_退職含む", "配属ID") = False Then
            Try
                DB.Execute("ALTER TABLE TMP_職員_退職含む ADD COLUMN 配属ID INTEGER")
            Catch ex As Exception

            End Try
        End If

        ' M_職員 is extended here and again in Version_5 and NewVersion. Each addition checks its
        ' own column name first.
        If ZDBL.ClassMdbUtils.FieldExist(Catalog, "M_職員", "備考") = False Then
            Try
                DB.Execute("ALTER TABLE M_職員 ADD COLUMN 備考 VARCHAR(255)")
            Catch ex As Exception

            End Try
        End If

        '-------------------------------------------------------------------------------
        'データベースファイルのバージョンを更新する
        '-------------------------------------------------------------------------------
        Call updateVersion(DB, i_version)

        '復帰値
        Return i_version
    End Function

    '-------------------------------------------------------------------------------
    'データベース　バージョン７
    '-------------------------------------------------------------------------------
    Private Function Version_7(ByVal DB As ADODB.Connection) As Integer
        ' This step stamps 7 even when the table already exists, because the stamp sits outside
        ' the If.
        Dim i_version As Integer = 7
        If DB.State = ADODB.ObjectStateEnum.adStateClosed Then
            Exit Function
        End If
        Dim Catalog As ADOX.Catalog = New ADOX.Catalog
        ' The catalog reads ClassDatabase.DB, while the CREATE runs through DB.
        Catalog.ActiveConnection = ClassDatabase.DB

        If ZDBL.ClassMdbUtils.TableExist(Catalog, "TMP_職員_退職含む") = False Then
            Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
            ' This only creates the base layout. Later steps add 所属ID and 配属ID (Version_8), three
            ' flag columns (Version_10), and the birth date and gender columns (Version_11).
            sb.AppendLine("CREATE TABLE TMP_職員_退職含む (")
            sb.AppendLine("  職員ID LONG,")
            sb.AppendLine("  職員氏名 VARCHAR(50),")
            sb.AppendLine("  ﾌﾘｶﾞﾅ VARCHAR(50),")
            sb.AppendLine("  所属名 VARCHAR(50),")
            sb.AppendLine("  配属名 VARCHAR(50),")
            sb.AppendLine("  入職年月日 DATE,")
            sb.AppendLine("  退職年月日 DATE,")
            sb.AppendLine("  フラグ INTEGER")
            sb.AppendLine(")")
            Try
                DB.Execute(sb.ToString)
            Catch ex As Exception

            End Try
        End If

        '-------------------------------------------------------------------------------
        'データベースファイルのバージョンを更新する
        '-------------------------------------------------------------------------------
        Call updateVersion(DB, i_version)

        '復帰値
        Return i_version
    End Function


    '-------------------------------------------------------------------------------
    'データベース　バージョン６
    '-------------------------------------------------------------------------------
    Private Function Version_6(ByVal DB As ADODB.Connection) As Integer
        ' This step adds three integer columns to the table that Version_5 creates.
        Dim i_version As Integer = 6
        If DB.State = ADODB.ObjectStateEnum.adStateClosed Then
            Exit Function
        End If
        Dim Catalog As ADOX.Catalog = New ADOX.Catalog
        ' From this step down to NewVersion, the catalog is bound to the DB argument itself.
        Catalog.ActiveConnection = DB

        ' If M_職員_処遇改善 is missing, each ALTER fails and the error is swallowed, but 6 is still
        ' stamped.
        If ZDBL.ClassMdbUtils.FieldExist(Catalog, "M_職員_処遇改善", "俸給_コード") = False Then
            Try
                DB.Execute("ALTER TABLE M_職員_処遇改善 ADD COLUMN 俸給_コード INTEGER")
            Catch ex As Exception

            End Try
        End If
        If ZDBL.ClassMdbUtils.FieldExist(Catalog, "M_職員_処遇改善", "俸給_級") = False Then
            Try
                DB.Execute("ALTER TABLE M_職員_処遇改善 ADD COLUMN 俸給_級 INTEGER")
            Catch ex As Exception

            End Try
        End If
        If ZDBL.ClassMdbUtils.FieldExist(Catalog, "M_職員_処遇改善", "俸給_号") = False Then
            Try
                DB.Execute("ALTER TABLE M_職員_処遇改善 ADD COLUMN 俸給_号 INTEGER")
            Catch ex As Exception

            End Try
        End If

        '-------------------------------------------------------------------------------
        'データベースファイルのバージョンを更新する
        '-------------------------------------------------------------------------------
        Call updateVersion(DB, i_version)

        '復帰値
        Return i_version
    End Function


    '-------------------------------------------------------------------------------
    'データベース　バージョン５(2014/08/13)
    '-------------------------------------------------------------------------------
    Private Function Version_5(ByVal DB As ADODB.Connection) As Integer
        ' This step creates four tables, adds four M_職員 columns and changes the constraints on
        ' R_社会保険_確定. Each statement is isolated in its own Try.
        Dim i_version As Integer = 5
        If DB.State = ADODB.ObjectStateEnum.adStateClosed Then
            Exit Function
        End If
        Dim Catalog As ADOX.Catalog = New ADOX.Catalog
        Catalog.ActiveConnection = DB

        ' M_部署 is created through DB, while the next three tables and the later statements run
        ' through ClassDatabase.DB.
        If ZDBL.ClassMdbUtils.TableExist(Catalog, "M_部署") = False Then
            Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
            sb.AppendLine("CREATE TABLE M_部署 (")
            sb.AppendLine("  部署ID INTEGER,")
            sb.AppendLine("  部署名 VARCHAR(50),")
            sb.AppendLine("  未使用 INTEGER")
            sb.AppendLine(")")
            Try
                DB.Execute(sb.ToString)
            Catch ex As Exception

            End Try
        End If

        ' This table stores a department name rather than a department ID, so it is linked to M_部署
        ' by name.
        If ZDBL.ClassMdbUtils.TableExist(Catalog, "M_職員_部署") = False Then
            Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
            sb.AppendLine("CREATE TABLE M_職員_部署 (")
            sb.AppendLine("  職員ID LONG,")
            sb.AppendLine("  部署名 VARCHAR(50),")
            sb.AppendLine("  常勤換算 SINGLE")
            sb.AppendLine(")")
            Try
                ClassDatabase.DB.Execute(sb.ToString)
            Catch ex As Exception

            End Try
        End If

        '資格テーブル作成
        If ZDBL.ClassMdbUtils.TableExist(Catalog, "M_職員_資格") = False Then
            ' Ten fixed qualification slots are stored as paired columns, a code and a LONG
            ' year-month. A new slot means a new column rather than a new row.
            Dim sb2 As System.Text.StringBuilder = New System.Text.StringBuilder
            sb2.AppendLine("CREATE TABLE M_職員_資格 (")
            sb2.AppendLine("  職員ID LONG,")
            sb2.AppendLine("  資格_1 INTEGER,")
            sb2.AppendLine("  資格_1_取得年月 LONG,")
            sb2.AppendLine("  資格_2 INTEGER,")
            sb2.AppendLine("  資格_2_取得年月 LONG,")
            sb2.AppendLine("  資格_3 INTEGER,")
            sb2.AppendLine("  資格_3_取得年月 LONG,")
            sb2.AppendLine("  資格_4 INTEGER,")
            sb2.AppendLine("  資格_4_取得年月 LONG,")
            sb2.AppendLine("  資格_5 INTEGER,")
            sb2.AppendLine("  資格_5_取得年月 LONG,")
            sb2.AppendLine("  資格_6 INTEGER,")
            sb2.AppendLine("  資格_6_取得年月 LONG,")
            sb2.AppendLine("  資格_7 INTEGER,")
            sb2.AppendLine("  資格_7_取得年月 LONG,")
            sb2.AppendLine("  資格_8 INTEGER,")
            sb2.AppendLine("  資格_8_取得年月 LONG,")
            sb2.AppendLine("  資格_9 INTEGER,")
            sb2.AppendLine("  資格_9_取得年月 LONG,")
            sb2.AppendLine("  資格_10 INTEGER,")
            sb2.AppendLine("  資格_10_取得年月 LONG")
            sb2.AppendLine(")")
            Try
                ClassDatabase.DB.Execute(sb2.ToString)
            Catch ex As Exception

            End Try
        End If

        '処遇改善テーブル作成
        If ZDBL.ClassMdbUtils.TableExist(Catalog, "M_職員_処遇改善") = False Then
            ' This table has twenty numbered LONG columns plus four hour and four day columns for
            ' part-time staff, one row per staff ID and processing year.
            Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
            sb.AppendLine("CREATE TABLE M_職員_処遇改善 (")
            sb.AppendLine("  職員ID LONG,")
            sb.AppendLine("  処理年度 LONG,")
            sb.AppendLine("  処遇改善_1 LONG,")
            sb.AppendLine("  処遇改善_2 LONG,")
            sb.AppendLine("  処遇改善_3 LONG,")
            sb.AppendLine("  処遇改善_4 LONG,")
            sb.AppendLine("  処遇改善_5 LONG,")
            sb.AppendLine("  処遇改善_6 LONG,")
            sb.AppendLine("  処遇改善_7 LONG,")
            sb.AppendLine("  処遇改善_8 LONG,")
            sb.AppendLine("  処遇改善_9 LONG,")
            sb.AppendLine("  処遇改善_10 LONG,")
            sb.AppendLine("  処遇改善_11 LONG,")
            sb.AppendLine("  処遇改善_12 LONG,")
            sb.AppendLine("  処遇改善_13 LONG,")
            sb.AppendLine("  処遇改善_14 LONG,")
            sb.AppendLine("  処遇改善_15 LONG,")
            sb.AppendLine("  処遇改善_16 LONG,")
            sb.AppendLine("  処遇改善_17 LONG,")
            sb.AppendLine("  処遇改善_18 LONG,")
            sb.AppendLine("  処遇改善_19 LONG,")
            sb.AppendLine("  処遇改善_20 LONG,")
            sb.AppendLine("  非常勤_時間_1 LONG,")
            sb.AppendLine("  非常勤_時間_2 LONG,")
            sb.AppendLine("  非常勤_時間_3 LONG,")
            sb.AppendLine("  非常勤_時間_4 LONG,")
            sb.AppendLine("  非常勤_日_1 LONG,")
            sb.AppendLine("  非常勤_日_2 LONG,")
            sb.AppendLine("  非常勤_日_3 LONG,")
            sb.AppendLine("  非常勤_日_4 LONG,")
            sb.AppendLine("  備考 VARCHAR(255)")
            sb.AppendLine(")")
            Try
                ClassDatabase.DB.Execute(sb.ToString)
            Catch ex As Exception

            End Try
        End If

        '職員に「職員区分」がなければ、追加
        If ZDBL.ClassMdbUtils.FieldExist(Catalog, "M_職員", "職員区分") = False Then
            ' NewVersion adds 資格取得年月日 to M_職員 with INTEGER, and this step adds it with LONG. Jet
            ' SQL treats INTEGER as a 4-byte long, and the existence check keeps the second ADD
            ' from running anyway.
            Try
                'フィールド追加
                ClassDatabase.DB.Execute("ALTER TABLE M_職員 ADD COLUMN 職員区分 INTEGER")
            Catch ex As Exception

            End Try
        End If
        '職員に「基礎年金番号」がなければ、追加
        If ZDBL.ClassMdbUtils.FieldExist(Catalog, "M_職員", "基礎年金番号") = False Then
            Try
                'フィールド追加
                ClassDatabase.DB.Execute("ALTER TABLE M_職員 ADD COLUMN 基礎年金番号 VARCHAR(50)")
            Catch ex As Exception

            End Try
        End If
        '職員に「資格取得年月日」がなければ、追加
        If ZDBL.ClassMdbUtils.FieldExist(Catalog, "M_職員", "資格取得年月日") = False Then
            Try
                'フィールド追加
                ClassDatabase.DB.Execute("ALTER TABLE M_職員 ADD COLUMN 資格取得年月日 LONG")
            Catch ex As Exception

            End Try
        End If
        '職員に「資格喪失年月日」がなければ、追加
        If ZDBL.ClassMdbUtils.FieldExist(Catalog, "M_職員", "資格喪失年月日") = False Then
            Try
                'フィールド追加
                ClassDatabase.DB.Execute("ALTER TABLE M_職員 ADD COLUMN 資格喪失年月日 LONG")
            Catch ex As Exception

            End Try
        End If

        'プライマリーキー削除
        Try
            ' Any primary key on R_社会保険_確定 is dropped so that the table accepts duplicate key
            ' pairs. The error is ignored when no such constraint exists, as on a repeated run.
            ClassDatabase.DB.Execute("ALTER TABLE R_社会保険_確定 DROP CONSTRAINT PrimaryKey")
        Catch ex As Exception

        End Try
        Try
            ' A constraint named after the 職員ID column is dropped in the same way, with its error
            ' ignored when absent.
            ClassDatabase.DB.Execute("ALTER TABLE R_社会保険_確定 DROP CONSTRAINT 職員ID")
        Catch ex As Exception
        End Try
        ' A plain, non-UNIQUE index is created, so lookups by 職員ID and 適用年月 stay indexed while
        ' duplicate pairs remain allowed. A second run fails on the existing index name, and that
        ' error is ignored.
        Try
            'インデックス

            '2008/09/01  職員ID=1, 適用年月=200911　が2つある事例あり。
            'プライマリーキーや重複行で対応。
            ClassDatabase.DB.Execute("CREATE INDEX IDX_R_社会保険_確定 ON R_社会保険_確定 (職員ID, 適用年月)")
        Catch ex As Exception
        End Try

        '-------------------------------------------------------------------------------
        'データベースファイルのバージョンを更新する
        '-------------------------------------------------------------------------------
        Call updateVersion(DB, i_version)

        '復帰値
        Return i_version
    End Function

    '-------------------------------------------------------------------------------
    'データベース　バージョン４    2010.09.24
    '-------------------------------------------------------------------------------
    Private Function Version_4(ByVal DB As ADODB.Connection) As Integer
        ' This step creates one work table.
        Dim i_version As Integer = 4
        If DB.State = ADODB.ObjectStateEnum.adStateClosed Then
            Exit Function
        End If
        Dim Catalog As ADOX.Catalog = New ADOX.Catalog
        ' The catalog reads the DB argument.
        Catalog.ActiveConnection = DB

        '一時テーブル「TMP_社会保険_月額変更」作成
        If ZDBL.ClassMdbUtils.TableExist(Catalog, "TMP_社会保険_月額変更") = False Then
            'CREATE TABLE TMP_社会保険_月額変更
            Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
            ' updateVersion and the Return sit inside the If. When the table already exists, this
            ' function stamps nothing and returns 0, and CoopVersionUp then continues with
            ' Version_5.
            sb.AppendLine("CREATE TABLE TMP_社会保険_月額変更 (")
            sb.AppendLine("  職員ID INTEGER,")
            sb.AppendLine("  算定処理年月 INTEGER,")
            sb.AppendLine("  改定 INTEGER,")
            sb.AppendLine("  変更届日数_1 INTEGER,")
            sb.AppendLine("  変更届月_1 INTEGER,")
            sb.AppendLine("  変更届額_1 INTEGER,")
            sb.AppendLine("  変更届現物_1 INTEGER,")
            sb.AppendLine("  変更届日数_2 INTEGER,")
            sb.AppendLine("  変更届月_2 INTEGER,")
            sb.AppendLine("  変更届額_2 INTEGER,")
            sb.AppendLine("  変更届現物_2 INTEGER,")
            sb.AppendLine("  変更届日数_3 INTEGER,")
            sb.AppendLine("  変更届月_3 INTEGER,")
            sb.AppendLine("  変更届額_3 INTEGER,")
            sb.AppendLine("  変更届現物_3 INTEGER,")
            sb.AppendLine("  遡及支払額 INTEGER,")
            ' This 備考 column is a fixed-width CHAR(50), so Jet pads stored values with spaces,
            ' unlike the VARCHAR columns in later steps.
            sb.AppendLine("  備考 CHAR(50),")
            sb.AppendLine("  月額変更 INTEGER")
            sb.AppendLine(")")
            ' A failed CREATE is ignored, but 4 is still stamped inside this branch.
            Try
                DB.Execute(sb.ToString)
            Catch ex As Exception

            End Try

            '-------------------------------------------------------------------------------
            'データベースファイルのバージョンを更新する
            '-------------------------------------------------------------------------------
            Call updateVersion(DB, i_version)

            '復帰値
            Return i_version
        End If
    End Function


    '-------------------------------------------------------------------------------
    'データベース　バージョン３　2010.08.30
    '-------------------------------------------------------------------------------
    Public Function Version_3(ByVal DB As ADODB.Connection) As Integer
        ' This step has the same shape as Version_4: it stamps and returns 3 only when it creates
        ' the table, and otherwise returns 0.
        Dim i_version As Integer = 3
        If DB.State = ADODB.ObjectStateEnum.adStateClosed Then
            Exit Function
        End If
        Dim Catalog As ADOX.Catalog = New ADOX.Catalog
        Catalog.ActiveConnection = DB

        '「S_表示順番」テーブルが無ければ作成します
        If ZDBL.ClassMdbUtils.TableExist(Catalog, "S_表示順番") = False Then
            'テーブル定義「S_表示順番」作成
            Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
            ' The display-order table has only two columns. The insert-time default applies to
            ' SORT_SELECT alone.
            sb.AppendLine("CREATE TABLE S_表示順番 (")
            sb.AppendLine("  SORT_NO INTEGER,")
            ' DEFAULT 0 means rows inserted without SORT_SELECT get 0 instead of null. Rows that
            ' existed before are not affected.
            sb.AppendLine("  SORT_SELECT INTEGER DEFAULT 0")
            sb.AppendLine(")")
            Try
                DB.Execute(sb.ToString)
            Catch ex As Exception

            End Try

            '-------------------------------------------------------------------------------
            'データベースファイルのバージョンを更新する
            '-------------------------------------------------------------------------------
            Call updateVersion(DB, i_version)

            '復帰値
            Return i_version
        End If
    End Function

    '-------------------------------------------------------------------------------
    'データベース　バージョン２　2010.05.07
    '-------------------------------------------------------------------------------
    Public Function Version_2(ByVal DB As ADODB.Connection) As Integer
        ' This step adds one column and always stamps 2 unless the connection is closed.
        Dim i_version As Integer = 2
        If DB.State = ADODB.ObjectStateEnum.adStateClosed Then
            Exit Function
        End If
        Dim Catalog As ADOX.Catalog = New ADOX.Catalog
        Catalog.ActiveConnection = DB

        '次バージョン対応...以前のデータベースへのアップ対応を継続しておきます。
        If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_社会保険_月額変更届", "月額変更") = False Then
            Try
                ' DEFAULT 0 applies to new inserts. In Jet, rows that already exist keep a null in
                ' the added column.
                DB.Execute("ALTER TABLE R_社会保険_月額変更届 ADD COLUMN 月額変更 INTEGER DEFAULT 0")
            Catch
            End Try
        End If

        '-------------------------------------------------------------------------------
        'データベースファイルのバージョンを更新する
        '-------------------------------------------------------------------------------
        Call updateVersion(DB, i_version)

        '復帰値
        Return i_version
    End Function

    '-------------------------------------------------------------------------------
    '新バージョン（１）作成	2010.01.15
    '-------------------------------------------------------------------------------
    Public Function NewVersion(ByVal DB As ADODB.Connection) As Integer
        ' NewVersion is the catch-all first step. It creates or extends many tables in one pass,
        ' each guarded by its own check, and always stamps 1 at the end.
        Dim i_version As Integer = 1
        ' The body is wrapped in a check for an open connection instead of leaving early.
        ' CoopVersionUp already returns on a closed connection, so through that path the body
        ' always runs.
        If DB.State <> ADODB.ObjectStateEnum.adStateClosed Then
            Dim Catalog As ADOX.Catalog = New ADOX.Catalog
            ' This one catalog serves every check below, including the column renames that are
            ' done through the catalog itself.
            Catalog.ActiveConnection = DB

            '職員に「資格取得年月日」がなければ、追加
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "M_職員", "資格取得年月日") = False Then
                Try
                    'フィールド追加
                    DB.Execute("ALTER TABLE M_職員 ADD COLUMN 資格取得年月日 INTEGER")
                Catch
                End Try
            End If

            '給与月次_社保作成
            If ZDBL.ClassMdbUtils.TableExist(Catalog, "R_給与月次_社会保険") = False Then
                'テーブル定義作成
                Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
                ' Money columns here are DOUBLE while the standard monthly amounts are INTEGER.
                ' Code that reads these columns has to allow for floating-point values in the 全額,
                ' 事業主 and 個人 columns.
                sb.AppendLine("CREATE TABLE R_給与月次_社会保険 (")
                sb.AppendLine("  職員ID INTEGER,")
                sb.AppendLine("  処理年月 INTEGER,")
                sb.AppendLine("  在職状況 INTEGER,")
                sb.AppendLine("  健康保険 INTEGER,")
                sb.AppendLine("  厚生年金 INTEGER,")
                sb.AppendLine("  雇用保険 INTEGER,")
                sb.AppendLine("  介護保険 INTEGER,")
                sb.AppendLine("  介護保険_対象 INTEGER,")
                sb.AppendLine("  健保_標準月額 INTEGER,")
                sb.AppendLine("  健保_全額 DOUBLE,")
                sb.AppendLine("  健保_事業主 DOUBLE,")
                sb.AppendLine("  健保_個人 DOUBLE,")
                sb.AppendLine("  厚年_標準月額 INTEGER,")
                sb.AppendLine("  厚年_全額 DOUBLE,")
                sb.AppendLine("  厚年_事業主 DOUBLE,")
                sb.AppendLine("  厚年_個人 DOUBLE,")
                sb.AppendLine("  備考 CHAR(50)")
                sb.AppendLine(")")
                Try
                    DB.Execute(sb.ToString)
                Catch

                End Try

                sb = New System.Text.StringBuilder
                ' The index is built only right after the table was created here. An existing
                ' table that lacks the index does not get one.
                sb.AppendLine("CREATE INDEX IDX_給与月次_社会保険 ON R_給与月次_社会保険 (職員ID, 処理年月)")
                Try
                    DB.Execute(sb.ToString)
                Catch

                End Try
            End If

            '給与改善所属 作成
            If ZDBL.ClassMdbUtils.TableExist(Catalog, "S_給与改善所属") = False Then
                'テーブル定義作成
                Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
                ' This table is created without an index, unlike most of the per-staff tables in
                ' this step.
                sb.AppendLine("CREATE TABLE S_給与改善所属 (")
                sb.AppendLine("  所属ID INTEGER,")
                sb.AppendLine("  所属名 CHAR(50),")
                sb.AppendLine("  除外 INTEGER")
                sb.AppendLine(")")
                Try
                    DB.Execute(sb.ToString)
                Catch

                End Try
            End If

            '給与等級 作成
            If ZDBL.ClassMdbUtils.TableExist(Catalog, "R_給与等級") = False Then
                'テーブル定義作成
                Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
                ' The column names here already use the newer 俸給表 spelling. On a fresh table the
                ' renames near the end of this method find none of the old names and do nothing.
                sb.AppendLine("CREATE TABLE R_給与等級 (")
                sb.AppendLine("  職員ID INTEGER,")
                sb.AppendLine("  処理年 INTEGER,")
                sb.AppendLine("  俸給表コード INTEGER,")
                sb.AppendLine("  俸給表_級 INTEGER,")
                sb.AppendLine("  俸給表_号 INTEGER,")
                sb.AppendLine("  修正俸給表コード INTEGER,")
                sb.AppendLine("  修正俸給表_級 INTEGER,")
                sb.AppendLine("  修正俸給表_号 INTEGER")
                sb.AppendLine(")")
                Try
                    DB.Execute(sb.ToString)
                Catch

                End Try

                sb = New System.Text.StringBuilder
                ' The index on (職員ID, 処理年) is built in its own Try, so a failure here does not
                ' undo the CREATE above.
                sb.AppendLine("CREATE INDEX IDX_給与等級 ON R_給与等級 (職員ID, 処理年)")
                Try
                    DB.Execute(sb.ToString)
                Catch

                End Try
            End If

            '給与改善手当に俸給表コード、俸給表_級、俸給表_号追加
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_給与改善手当", "俸給表コード") = False Then
                Try
                    ' These three columns are added before the renames further down. Those renames
                    ' move old columns into the same names only when the new name is not present.
                    DB.Execute("ALTER TABLE R_給与改善手当 ADD COLUMN 俸給表コード INTEGER")
                Catch
                End Try
            End If

            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_給与改善手当", "俸給表_級") = False Then
                Try
                    DB.Execute("ALTER TABLE R_給与改善手当 ADD COLUMN 俸給表_級 INTEGER")
                Catch
                End Try
            End If

            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_給与改善手当", "俸給表_号") = False Then
                Try
                    DB.Execute("ALTER TABLE R_給与改善手当 ADD COLUMN 俸給表_号 INTEGER")
                Catch
                End Try
            End If

            '賞与に社会保険の項目を追加
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_社会保険_賞与", "健康保険") = False Then
                Try
                    ' CURRENCY is Jet's fixed-point money type, which avoids the rounding of the
                    ' DOUBLE columns used elsewhere.
                    DB.Execute("ALTER TABLE R_社会保険_賞与 ADD COLUMN 健康保険 CURRENCY")
                Catch
                End Try
            End If

            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_社会保険_賞与", "厚生年金") = False Then
                Try
                    DB.Execute("ALTER TABLE R_社会保険_賞与 ADD COLUMN 厚生年金 CURRENCY")
                Catch
                End Try
            End If

            '確定テーブルに印刷フィールド追加（確定した集計表以外を印刷しない）
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_社会保険_確定", "印刷") = False Then
                Try
                    ' The flag column has no default, so existing rows hold null until other code
                    ' sets them.
                    DB.Execute("ALTER TABLE R_社会保険_確定 ADD COLUMN 印刷 INTEGER")
                Catch
                End Try
            End If

            '確定テーブルに印刷フィールド追加（確定した集計表以外を印刷しない）
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_社会保険_確定", "印刷") = False Then
                Try
                    DB.Execute("ALTER TABLE R_社会保険_確定 ADD COLUMN 印刷 INTEGER")
                Catch
                End Try
            End If

            '勤怠項目に追加
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_勤怠①", "固定勤怠21") = False Then
                Try
                    ' 固定勤怠21 to 固定勤怠24 extend an existing numbered series, and each one is added
                    ' only if missing.
                    DB.Execute("ALTER TABLE R_勤怠① ADD COLUMN 固定勤怠21 DOUBLE")
                Catch
                End Try
            End If
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_勤怠①", "固定勤怠22") = False Then
                Try
                    DB.Execute("ALTER TABLE R_勤怠① ADD COLUMN 固定勤怠22 DOUBLE")
                Catch
                End Try
            End If
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_勤怠①", "固定勤怠23") = False Then
                Try
                    DB.Execute("ALTER TABLE R_勤怠① ADD COLUMN 固定勤怠23 DOUBLE")
                Catch
                End Try
            End If
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_勤怠①", "固定勤怠24") = False Then
                Try
                    DB.Execute("ALTER TABLE R_勤怠① ADD COLUMN 固定勤怠24 DOUBLE")
                Catch
                End Try
            End If

            '２０１１年７月１２日月曜日
            'R_社会保険_月額変更届の「確定」項目が無ければ、追加
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_社会保険_月額変更届", "確定") = False Then
                ' This column has no DEFAULT, unlike 月額変更, which Version_2 adds to the same table
                ' with DEFAULT 0.
                Try
                    DB.Execute("ALTER TABLE R_社会保険_月額変更届 ADD COLUMN 確定 INTEGER")
                Catch
                End Try
            End If

            '賞与非常勤テーブル作成
            If ZDBL.ClassMdbUtils.TableExist(Catalog, "R_賞与非常勤") = False Then
                ' This table has no index, unlike R_賞与常勤 further down.
                Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
                sb.AppendLine("CREATE TABLE R_賞与非常勤 (")
                sb.AppendLine("  職員ID INTEGER,")
                sb.AppendLine("  処理年月 INTEGER,")
                sb.AppendLine("  実績労働時間 DOUBLE,")
                sb.AppendLine("  修正労働時間 DOUBLE,")
                sb.AppendLine("  賞与支給額 INTEGER")
                sb.AppendLine(")")
                Try
                    DB.Execute(sb.ToString)
                Catch

                End Try
            End If

            '賞与非常勤時給テーブル作成
            If ZDBL.ClassMdbUtils.TableExist(Catalog, "R_賞与非常勤_単価") = False Then
                'テーブル定義作成
                Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
                ' This table holds one rate per processing month, with no staff column.
                sb.AppendLine("CREATE TABLE R_賞与非常勤_単価 (")
                sb.AppendLine("  処理年月 INTEGER,")
                sb.AppendLine("  単価 INTEGER")
                sb.AppendLine(")")
                Try
                    DB.Execute(sb.ToString)
                Catch
                End Try
            End If

            '集計対象の職員を記録する　P_職員
            If ZDBL.ClassMdbUtils.TableExist(Catalog, "P_職員") = False Then
                'テーブル定義作成
                Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
                ' This table holds only a staff ID and a month pair, and the index on both columns
                ' is added right after it is created.
                sb.AppendLine("CREATE TABLE P_職員 (")
                sb.AppendLine("  職員ID INTEGER,")
                sb.AppendLine("  処理年月 INTEGER")
                sb.AppendLine(")")
                Try
                    DB.Execute(sb.ToString)
                Catch
                End Try
                sb = New System.Text.StringBuilder
                ' The index is created only when the table was missing at the start of this block.
                sb.AppendLine("CREATE INDEX IDX_P職員 ON P_職員 (職員ID, 処理年月)")
                Try
                    DB.Execute(sb.ToString)
                Catch
                End Try
            End If

            '契約勤務形態_作成
            If ZDBL.ClassMdbUtils.TableExist(Catalog, "R_契約勤務形態") = False Then
                'テーブル定義作成
                Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
                ' Three start, end and contracted-time triples are stored as numbered columns,
                ' followed by weekly totals and a 100-character note.
                sb.AppendLine("CREATE TABLE R_契約勤務形態 (")
                sb.AppendLine("  職員ID INTEGER,")
                sb.AppendLine("  処理年度 INTEGER,")
                sb.AppendLine("  開始時刻_1 INTEGER,")
                sb.AppendLine("  終了時刻_1 INTEGER,")
                sb.AppendLine("  契約時間_1 INTEGER,")
                sb.AppendLine("  開始時刻_2 INTEGER,")
                sb.AppendLine("  終了時刻_2 INTEGER,")
                sb.AppendLine("  契約時間_2 INTEGER,")
                sb.AppendLine("  開始時刻_3 INTEGER,")
                sb.AppendLine("  終了時刻_3 INTEGER,")
                sb.AppendLine("  契約時間_3 INTEGER,")
                ' A trailing comment on a column line stays in the VB source. Only the string
                ' passed to AppendLine becomes part of the SQL.
                sb.AppendLine("  契約週日 INTEGER,") '2011年3月16日(水)追加
                sb.AppendLine("  契約週時間 INTEGER,")
                sb.AppendLine("  備考 VARCHAR(100)")
                sb.AppendLine(")")
                Try
                    DB.Execute(sb.ToString)
                Catch

                End Try
                Try
                    ' The index on (職員ID, 処理年度) is created in its own Try after the table.
                    DB.Execute("CREATE INDEX IDX_R_契約勤務形態 ON R_契約勤務形態 (職員ID, 処理年度)")
                Catch
                End Try
            Else
                Try
                    DB.Execute("ALTER TABLR R_契約勤務形態 ALTER COLUMN 備考 VARCHAR(255)")
                Catch
                End Try
            End If

            '有給管理
            If ZDBL.ClassMdbUtils.TableExist(Catalog, "R_有給管理") = False Then
                'テーブル定義作成
                Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
                ' The day-count columns are created as INTEGER here. The Else branch below widens
                ' them to SINGLE on tables that already exist.
                sb.AppendLine("CREATE TABLE R_有給管理 (")
                sb.AppendLine("  職員ID INTEGER,")
                sb.AppendLine("  処理年度 INTEGER,")
                sb.AppendLine("  付与年月日 INTEGER,")
                sb.AppendLine("  付与日数 INTEGER,")
                sb.AppendLine("  繰越日数 INTEGER,")
                sb.AppendLine("  合計日数 INTEGER")
                sb.AppendLine(")")
                Try
                    DB.Execute(sb.ToString)
                Catch
                End Try
                Try
                    ' The index is created only together with a new table.
                    DB.Execute("CREATE INDEX IDX_R_有給管理 ON R_有給管理 (職員ID, 処理年度)")
                Catch
                End Try
            Else
                Try
                    ' This branch runs on every pass when the table already exists, which is every
                    ' run after the first. The ALTER COLUMN changes the day counts to SINGLE so
                    ' that they can hold fractions, and repeating it on a SINGLE column makes no
                    ' change.
                    DB.Execute("ALTER TABLE R_有給管理 ALTER COLUMN 付与日数 SINGLE")
                Catch

                End Try
                Try
                    DB.Execute("ALTER TABLE R_有給管理 ALTER COLUMN 繰越日数 SINGLE")
                Catch

                End Try
                Try
                    DB.Execute("ALTER TABLE R_有給管理 ALTER COLUMN 合計日数 SINGLE")
                Catch

                End Try
            End If

            '勤怠項目①に「未使用」項目追加
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "M_勤怠項目①", "未使用") = False Then
                Try
                    ' This ADD omits the COLUMN keyword, which Jet's ALTER TABLE accepts.
                    DB.Execute("ALTER TABLE M_勤怠項目① ADD 未使用 INTEGER")
                Catch
                End Try
            End If

            '有給事由_作成
            If ZDBL.ClassMdbUtils.TableExist(Catalog, "R_有給事由") = False Then
                'テーブル定義作成
                Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
                ' This table stores the date as an INTEGER next to free-text comment and reason
                ' columns, keyed by an index on staff ID and year.
                sb.AppendLine("CREATE TABLE R_有給事由 (")
                sb.AppendLine("  職員ID INTEGER,")
                sb.AppendLine("  処理年度 INTEGER,")
                sb.AppendLine("  番号 INTEGER,")
                sb.AppendLine("  年月日 INTEGER,")
                sb.AppendLine("  年月日コメント VARCHAR(50),")
                sb.AppendLine("  有給コメント VARCHAR(50),")
                sb.AppendLine("  有給区分 VARCHAR(50),")
                sb.AppendLine("  有給理由 VARCHAR(255)")
                sb.AppendLine(")")
                Try
                    DB.Execute(sb.ToString)
                Catch
                End Try
                Try
                    ' The index is added only when the table is created in this block.
                    DB.Execute("CREATE INDEX IDX_R_有給事由 ON R_有給事由 (職員ID, 処理年度)")
                Catch
                End Try
            Else
                Try
                    DB.Execute("ALTER TABLR R_有給事由 ALTER COLUMN 年月日コメント VARCHAR(50)")
                Catch
                End Try
                Try
                    DB.Execute("ALTER TABLR R_有給事由 ALTER COLUMN 有給コメント VARCHAR(50)")
                Catch
                End Try
                Try
                    DB.Execute("ALTER TABLR R_有給事由 ALTER COLUMN 有給区分 VARCHAR(50)")
                Catch
                End Try
                Try
                    DB.Execute("ALTER TABLR R_有給事由 ALTER COLUMN 有給理由 VARCHAR(50)")
                Catch
                End Try
            End If

            '賞与常勤テーブル作成
            If ZDBL.ClassMdbUtils.TableExist(Catalog, "R_賞与常勤") = False Then
                Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
                ' This table has twenty-four numbered DOUBLE columns, matching 固定勤怠1 to 固定勤怠24,
                ' with one row per staff ID and processing month.
                sb.AppendLine("CREATE TABLE R_賞与常勤 (")
                sb.AppendLine("  職員ID INTEGER,")
                sb.AppendLine("  処理年月 INTEGER,")
                sb.AppendLine("  固定勤怠1 DOUBLE,")
                sb.AppendLine("  固定勤怠2 DOUBLE,")
                sb.AppendLine("  固定勤怠3 DOUBLE,")
                sb.AppendLine("  固定勤怠4 DOUBLE,")
                sb.AppendLine("  固定勤怠5 DOUBLE,")
                sb.AppendLine("  固定勤怠6 DOUBLE,")
                sb.AppendLine("  固定勤怠7 DOUBLE,")
                sb.AppendLine("  固定勤怠8 DOUBLE,")
                sb.AppendLine("  固定勤怠9 DOUBLE,")
                sb.AppendLine("  固定勤怠10 DOUBLE,")
                sb.AppendLine("  固定勤怠11 DOUBLE,")
                sb.AppendLine("  固定勤怠12 DOUBLE,")
                sb.AppendLine("  固定勤怠13 DOUBLE,")
                sb.AppendLine("  固定勤怠14 DOUBLE,")
                sb.AppendLine("  固定勤怠15 DOUBLE,")
                sb.AppendLine("  固定勤怠16 DOUBLE,")
                sb.AppendLine("  固定勤怠17 DOUBLE,")
                sb.AppendLine("  固定勤怠18 DOUBLE,")
                sb.AppendLine("  固定勤怠19 DOUBLE,")
                sb.AppendLine("  固定勤怠20 DOUBLE,")
                sb.AppendLine("  固定勤怠21 DOUBLE,")
                sb.AppendLine("  固定勤怠22 DOUBLE,")
                sb.AppendLine("  固定勤怠23 DOUBLE,")
                sb.AppendLine("  固定勤怠24 DOUBLE")
                sb.AppendLine(")")
                Try
                    DB.Execute(sb.ToString)
                Catch
                End Try
                Try
                    ' The index on (職員ID, 処理年月) is built in its own Try after the table.
                    DB.Execute("CREATE INDEX IDX_R_賞与常勤 ON R_賞与常勤 (職員ID, 処理年月)")
                Catch
                End Try
            End If

            '定期昇給テーブル作成
            If ZDBL.ClassMdbUtils.TableExist(Catalog, "R_定期昇給") = False Then
                Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
                ' This table has the same twenty-four columns as R_賞与常勤, keyed by year (処理年)
                ' instead of month.
                sb.AppendLine("CREATE TABLE R_定期昇給 (")
                sb.AppendLine("  職員ID INTEGER,")
                sb.AppendLine("  処理年 INTEGER,")
                sb.AppendLine("  固定勤怠1 DOUBLE,")
                sb.AppendLine("  固定勤怠2 DOUBLE,")
                sb.AppendLine("  固定勤怠3 DOUBLE,")
                sb.AppendLine("  固定勤怠4 DOUBLE,")
                sb.AppendLine("  固定勤怠5 DOUBLE,")
                sb.AppendLine("  固定勤怠6 DOUBLE,")
                sb.AppendLine("  固定勤怠7 DOUBLE,")
                sb.AppendLine("  固定勤怠8 DOUBLE,")
                sb.AppendLine("  固定勤怠9 DOUBLE,")
                sb.AppendLine("  固定勤怠10 DOUBLE,")
                sb.AppendLine("  固定勤怠11 DOUBLE,")
                sb.AppendLine("  固定勤怠12 DOUBLE,")
                sb.AppendLine("  固定勤怠13 DOUBLE,")
                sb.AppendLine("  固定勤怠14 DOUBLE,")
                sb.AppendLine("  固定勤怠15 DOUBLE,")
                sb.AppendLine("  固定勤怠16 DOUBLE,")
                sb.AppendLine("  固定勤怠17 DOUBLE,")
                sb.AppendLine("  固定勤怠18 DOUBLE,")
                sb.AppendLine("  固定勤怠19 DOUBLE,")
                sb.AppendLine("  固定勤怠20 DOUBLE,")
                sb.AppendLine("  固定勤怠21 DOUBLE,")
                sb.AppendLine("  固定勤怠22 DOUBLE,")
                sb.AppendLine("  固定勤怠23 DOUBLE,")
                sb.AppendLine("  固定勤怠24 DOUBLE")
                sb.AppendLine(")")
                Try
                    DB.Execute(sb.ToString)
                Catch
                End Try
                Try
                    DB.Execute("CREATE INDEX IDX_R_定期昇給 ON R_定期昇給 (職員ID, 処理年)")
                Catch
                End Try
            End If

            'P_賃金台帳_支払日　作成
            If ZDBL.ClassMdbUtils.TableExist(Catalog, "P_賃金台帳_支払日") = False Then
                'テーブル定義作成
                Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
                ' This table has one row per year, with twelve monthly pay-date columns and three
                ' bonus-date columns, all INTEGER. It has no staff column and no index.
                sb.AppendLine("CREATE TABLE P_賃金台帳_支払日 (")
                sb.AppendLine("  処理年 INTEGER,")
                sb.AppendLine("  給与支払日1 INTEGER,")
                sb.AppendLine("  給与支払日2 INTEGER,")
                sb.AppendLine("  給与支払日3 INTEGER,")
                sb.AppendLine("  給与支払日4 INTEGER,")
                sb.AppendLine("  給与支払日5 INTEGER,")
                sb.AppendLine("  給与支払日6 INTEGER,")
                sb.AppendLine("  給与支払日7 INTEGER,")
                sb.AppendLine("  給与支払日8 INTEGER,")
                sb.AppendLine("  給与支払日9 INTEGER,")
                sb.AppendLine("  給与支払日10 INTEGER,")
                sb.AppendLine("  給与支払日11 INTEGER,")
                sb.AppendLine("  給与支払日12 INTEGER,")
                sb.AppendLine("  賞与支払日1 INTEGER,")
                sb.AppendLine("  賞与支払日2 INTEGER,")
                sb.AppendLine("  賞与支払日3 INTEGER")
                sb.AppendLine(")")
                Try
                    DB.Execute(sb.ToString)
                Catch
                End Try
            End If

            '支払証拠テーブル作成
            If ZDBL.ClassMdbUtils.TableExist(Catalog, "M_支払証拠") = False Then
                Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
                ' 支払区分 is already part of this layout. The later add for it therefore only affects
                ' tables created before that column was included.
                sb.AppendLine("CREATE TABLE M_支払証拠 (")
                sb.AppendLine("  証拠ID INTEGER,")
                sb.AppendLine("  支払区分 VARCHAR(50),")
                sb.AppendLine("  支出科目1 VARCHAR(50),")
                sb.AppendLine("  支出科目2 VARCHAR(50),")
                sb.AppendLine("  支出科目3 VARCHAR(50),")
                sb.AppendLine("  支払先1 VARCHAR(50),")
                sb.AppendLine("  支払先2 VARCHAR(50),")
                sb.AppendLine("  支払先3 VARCHAR(50),")
                sb.AppendLine("  伝票番号 INTEGER,")
                sb.AppendLine("  備考1 VARCHAR(50),")
                sb.AppendLine("  備考2 VARCHAR(50)")
                sb.AppendLine(")")
                Try
                    DB.Execute(sb.ToString)
                Catch
                End Try
            End If

            '住民税納付先に「電話番号」、「FAX番号」追加
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "M_住民税納付先", "電話番号") = False Then
                Try
                    ' These two ALTERs run through ClassDatabase.DB, while the checks use the
                    ' catalog on the DB argument.
                    ClassDatabase.DB.Execute("ALTER TABLE M_住民税納付先 ADD COLUMN 電話番号 VARCHAR(20)")
                Catch
                End Try
            End If
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "M_住民税納付先", "FAX番号") = False Then
                Try
                    ClassDatabase.DB.Execute("ALTER TABLE M_住民税納付先 ADD COLUMN FAX番号 VARCHAR(20)")
                Catch
                End Try
            End If

            '2011年3月7日月曜日
            '勤怠項目①に「桁数」項目追加
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "M_勤怠項目①", "桁数") = False Then
                Try
                    ' 桁数 is added without the COLUMN keyword, like 未使用 above.
                    DB.Execute("ALTER TABLE M_勤怠項目① ADD 桁数 INTEGER")
                Catch
                End Try
                Try
                    ' The UPDATE sits inside the missing-column branch, so every existing row gets
                    ' 2 only once, when the column is created. Values set later are not reset on
                    ' the next run.
                    DB.Execute("UPDATE M_勤怠項目① SET 桁数 = 2")
                Catch
                End Try
            End If

            'ＲＥ有給管理に「前年度有給残」項目追加
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_有給管理", "前年度有給残") = False Then
                Try
                    ' The two 前年度 columns are DOUBLE, unlike the SINGLE day counts widened above.
                    DB.Execute("ALTER TABLE R_有給管理 ADD COLUMN 前年度有給残 DOUBLE")
                Catch
                End Try
            End If

            'ＲＥ有給管理に「前年度出勤日数」項目追加
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_有給管理", "前年度出勤日数") = False Then
                Try
                    DB.Execute("ALTER TABLE R_有給管理 ADD COLUMN 前年度出勤日数 DOUBLE")
                Catch
                End Try
            End If

            'R_給与等級
            '号級名->号級名をR_給与等級_級
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_給与等級", "号級名") = True Then
                Try
                    ' The rename is done by setting the ADOX column's Name, because the Jet DDL
                    ' sent through Execute has no RENAME COLUMN. If the target name already
                    ' exists, the error is swallowed and the old column stays as it is.
                    Catalog.Tables("R_給与等級").Columns("号級名").Name = "俸給表_級"
                Catch
                End Try
            End If

            'R_給与等級
            '俸給コード->俸給コードをR_給与等級_号
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_給与等級", "俸給コード") = True Then
                Try
                    ' Four renames on R_給与等級 move older column names to the 俸給表 names used in the
                    ' CREATE above. Each one runs only while the old name is still present.
                    Catalog.Tables("R_給与等級").Columns("俸給コード").Name = "俸給表_号"
                Catch
                End Try
            End If

            'R_給与等級
            '修正号級名->修正号級名をR_給与等級_級
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_給与等級", "修正号級名") = True Then
                Try
                    Catalog.Tables("R_給与等級").Columns("修正号級名").Name = "修正俸給表_級"
                Catch
                End Try
            End If

            'R_給与等級
            '修正俸給コード->修正俸給コードをR_給与等級_号
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_給与等級", "修正俸給コード") = True Then
                Try
                    Catalog.Tables("R_給与等級").Columns("修正俸給コード").Name = "修正俸給表_号"
                Catch
                End Try
            End If

            'R_給与改善手当
            '号級名->号級名をR_給与改善手当_級
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_給与改善手当", "号級名") = True Then
                ' For R_給与改善手当, the rename also requires that the target name is absent, because
                ' the block near the top of this method may already have added 俸給表_級 as a new
                ' column.
                If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_給与改善手当", "俸給表_級") = False Then
                    Try
                        Catalog.Tables("R_給与改善手当").Columns("号級名").Name = "俸給表_級"
                    Catch
                    End Try
                End If
            End If

            'R_給与改善手当
            '俸給コード->俸給コードをR_給与改善手当_号
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_給与改善手当", "俸給コード") = True Then
                ' The same double check guards the 俸給コード to 俸給表_号 rename, so an existing 俸給表_号
                ' column is never overwritten by a rename.
                If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_給与改善手当", "俸給表_号") = False Then
                    Try
                        Catalog.Tables("R_給与改善手当").Columns("俸給コード").Name = "俸給表_号"
                    Catch
                    End Try
                End If
            End If

            'R_有給管理に「前年度合計日数」追加
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_有給管理", "前年度合計日数") = False Then
                ' This is the third DOUBLE column added to R_有給管理 in this method, each guarded
                ' separately.
                Try
                    DB.Execute("ALTER TABLE R_有給管理 ADD COLUMN 前年度合計日数 DOUBLE")
                Catch
                End Try
            End If

            '２０１５年１月９日（金曜日）

            'M_支払証拠に支払区分項目追加
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "M_支払証拠", "支払区分") = False Then
                Try
                    ' This only adds the column for M_支払証拠 tables created before 支払区分 was included
                    ' in the CREATE above.
                    DB.Execute("ALTER TABLE M_支払証拠 ADD COLUMN 支払区分 VARCHAR(50)")
                Catch
                End Try
            End If

            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "R_勤怠①", "出勤日数") = False Then
                Try
                    ' The attendance-day count is DOUBLE, so fractional days can be stored.
                    DB.Execute("ALTER TABLE R_勤怠① ADD COLUMN 出勤日数 DOUBLE")
                Catch
                End Try
            End If

            ' P_賃金台帳 is never created in this module. These statements run only when some other
            ' code has already made it.
            If ZDBL.ClassMdbUtils.TableExist(Catalog, "P_賃金台帳") = True Then
                Try
                    ' Each column default is cleared with no existence check, so this runs again
                    ' on every pass. A column that is missing simply fails inside its own Try.
                    DB.Execute("ALTER TABLE P_賃金台帳 ALTER COLUMN 給与4 SET DEFAULT NULL")
                Catch
                End Try

                Try
                    DB.Execute("ALTER TABLE P_賃金台帳 ALTER COLUMN 給与5 SET DEFAULT NULL")
                Catch
                End Try

                Try
                    DB.Execute("ALTER TABLE P_賃金台帳 ALTER COLUMN 給与6 SET DEFAULT NULL")
                Catch
                End Try

                Try
                    DB.Execute("ALTER TABLE P_賃金台帳 ALTER COLUMN 給与7 SET DEFAULT NULL")
                Catch
                End Try

                Try
                    DB.Execute("ALTER TABLE P_賃金台帳 ALTER COLUMN 給与8 SET DEFAULT NULL")
                Catch
                End Try

                Try
                    DB.Execute("ALTER TABLE P_賃金台帳 ALTER COLUMN 給与9 SET DEFAULT NULL")
                Catch
                End Try

                Try
                    DB.Execute("ALTER TABLE P_賃金台帳 ALTER COLUMN 給与10 SET DEFAULT NULL")
                Catch
                End Try

                Try
                    DB.Execute("ALTER TABLE P_賃金台帳 ALTER COLUMN 給与11 SET DEFAULT NULL")
                Catch
                End Try

                Try
                    DB.Execute("ALTER TABLE P_賃金台帳 ALTER COLUMN 給与12 SET DEFAULT NULL")
                Catch
                End Try
                Try
                    ' 給与1 to 給与3 and 賞与1 to 賞与3 get the same treatment after 給与4 to 給与12. Together
                    ' they cover all twelve pay columns and three bonus columns.
                    DB.Execute("ALTER TABLE P_賃金台帳 ALTER COLUMN 給与1 SET DEFAULT NULL")
                Catch
                End Try
                Try
                    DB.Execute("ALTER TABLE P_賃金台帳 ALTER COLUMN 給与2 SET DEFAULT NULL")
                Catch
                End Try
                Try
                    DB.Execute("ALTER TABLE P_賃金台帳 ALTER COLUMN 給与3 SET DEFAULT NULL")
                Catch
                End Try
                Try
                    DB.Execute("ALTER TABLE P_賃金台帳 ALTER COLUMN 賞与1 SET DEFAULT NULL")
                Catch
                End Try
                Try
                    DB.Execute("ALTER TABLE P_賃金台帳 ALTER COLUMN 賞与2 SET DEFAULT NULL")
                Catch
                End Try
                Try
                    DB.Execute("ALTER TABLE P_賃金台帳 ALTER COLUMN 賞与3 SET DEFAULT NULL")
                Catch
                End Try
            End If


            '２０１５年１１月２６日（木曜日）

            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "M_事業所", "健康保険_整理記号_漢字") = False Then
                Try
                    ' TEXT without a length gives a Jet text column of the default size.
                    DB.Execute("ALTER TABLE M_事業所 ADD COLUMN 健康保険_整理記号_漢字 TEXT")
                Catch
                End Try
            End If

            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "M_事業所", "厚生年金_整理記号_漢字") = False Then
                Try
                    DB.Execute("ALTER TABLE M_事業所 ADD COLUMN 厚生年金_整理記号_漢字 TEXT")
                Catch
                End Try
            End If

            ' Only 賞与4 is checked, and the group of three is added together. If 賞与4 exists, 賞与5
            ' and 賞与6 are not checked at all. If it is missing, each of the three adds has its own
            ' Try, so one that already exists does not block the others.
            If ZDBL.ClassMdbUtils.FieldExist(Catalog, "P_賃金台帳", "賞与4") = False Then
                Try
                    DB.Execute("ALTER TABLE P_賃金台帳 ADD COLUMN 賞与4 LONG")
                Catch
                End Try
                Try
                    DB.Execute("ALTER TABLE P_賃金台帳 ADD COLUMN 賞与5 LONG")
                Catch
                End Try
                Try
                    DB.Execute("ALTER TABLE P_賃金台帳 ADD COLUMN 賞与6 LONG")
                Catch
                End Try
            End If

            ' The catalog's connection is cleared and the reference dropped before stamping, so
            ' the catalog no longer holds the shared connection.
            Catalog.ActiveConnection = Nothing
            Catalog = Nothing
        End If
        '-------------------------------------------------------------------------------
        'データベースファイルのバージョンを更新する
        '-------------------------------------------------------------------------------
        Call updateVersion(DB, i_version)

        '復帰値
        Return i_version
    End Function

End Module
