' Brings existing Access databases up to a newer layout by adding any missing columns.
' StructUpdate walks the three staff (SYOKUIN) connections and then the three salary (KYUYO)
' connections taken from DB_KYUYO, skipping any that are Nothing or closed. It checks each column
' through an ADOX catalog with FieldExist and issues ALTER TABLE ADD only when the column is
' absent. Every ALTER error is swallowed, so the routine can be run repeatedly and leaves already
' updated databases as they are.
Option Explicit On

Imports ZDBL.ClassMdbUtils
Imports AldaZo.ClassDatabase

Public Class ClassKyuyoDbUpdate
    ''' <summary>
    ''' Ver 1.0 対応 追加フィールドのアップデート
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared SyokuinDBAry As ADODB.Connection() = {DB_KYUYO(0).SYOKUIN, DB_KYUYO(1).SYOKUIN, DB_KYUYO(2).SYOKUIN}
    ''' <summary>
    ''' Both arrays are filled once, when the class is first touched, so they keep the connection
    ''' objects DB_KYUYO held at that time; DB_KYUYO must have indexes 0 to 2 by then.
    ''' </summary>
    Private Shared KyuyoDBAry As ADODB.Connection() = {DB_KYUYO(0).KYUYO, DB_KYUYO(1).KYUYO, DB_KYUYO(2).KYUYO}

    Public Shared Sub StructUpdate()
        For Each dbsyokuin As ADODB.Connection In SyokuinDBAry
            If dbsyokuin Is Nothing Then Continue For
            ' State 0 is the ADO closed state; a closed connection cannot run ALTER TABLE, so it
            ' is passed over.
            If dbsyokuin.State = 0 Then Continue For

            ' The catalog is bound to this same connection so that FieldExist reads the live
            ' schema of the database about to be altered.
            Dim cat As ADOX.Catalog = New ADOX.CatalogClass
            cat.ActiveConnection = dbsyokuin
            If FieldExist(cat, "基本情報", "職員コード") = False Then
                Try
                    ' The empty Catch ignores failures such as a missing 基本情報 table, and the loop
                    ' still goes on to the next connection.
                    dbsyokuin.Execute("ALTER TABLE 基本情報 ADD 職員コード CHAR(50)")
                Catch

                End Try
            End If
        Next

        For Each dbkyuyou As ADODB.Connection In KyuyoDBAry
            If dbkyuyou Is Nothing Then Continue For
            If dbkyuyou.State = 0 Then Continue For

            Dim cat As ADOX.Catalog = New ADOX.CatalogClass
            cat.ActiveConnection = dbkyuyou
            ' The same five columns are added to 給与（月次） and to 賞与: 本俸 as LONG and the other four
            ' as INTEGER.
            If FieldExist(cat, "給与（月次）", "本俸") = False Then
                Try
                    dbkyuyou.Execute("ALTER TABLE 給与（月次） ADD 本俸 LONG")
                Catch

                End Try
            End If
            If FieldExist(cat, "給与（月次）", "俸給表コード") = False Then
                Try
                    dbkyuyou.Execute("ALTER TABLE 給与（月次） ADD 俸給表コード INTEGER")
                Catch

                End Try
            End If
            If FieldExist(cat, "給与（月次）", "号級名") = False Then
                Try
                    dbkyuyou.Execute("ALTER TABLE 給与（月次） ADD 号級名 INTEGER")
                Catch

                End Try
            End If
            If FieldExist(cat, "給与（月次）", "俸給コード") = False Then
                Try
                    dbkyuyou.Execute("ALTER TABLE 給与（月次） ADD 俸給コード INTEGER")
                Catch

                End Try
            End If
            If FieldExist(cat, "給与（月次）", "雇用保険") = False Then
                Try
                    dbkyuyou.Execute("ALTER TABLE 給与（月次） ADD 雇用保険 INTEGER")
                Catch

                End Try
            End If

            ' Mirrors the monthly table so bonus rows carry the same pay-scale and insurance
            ' columns.
            If FieldExist(cat, "賞与", "本俸") = False Then
                Try
                    dbkyuyou.Execute("ALTER TABLE 賞与 ADD 本俸 LONG")
                Catch

                End Try
            End If
            If FieldExist(cat, "賞与", "俸給表コード") = False Then
                Try
                    dbkyuyou.Execute("ALTER TABLE 賞与 ADD 俸給表コード INTEGER")
                Catch

                End Try
            End If
            If FieldExist(cat, "賞与", "号級名") = False Then
                Try
                    dbkyuyou.Execute("ALTER TABLE 賞与 ADD 号級名 INTEGER")
                Catch

                End Try
            End If
            If FieldExist(cat, "賞与", "俸給コード") = False Then
                Try
                    dbkyuyou.Execute("ALTER TABLE 賞与 ADD 俸給コード INTEGER")
                Catch

                End Try
            End If
            If FieldExist(cat, "賞与", "雇用保険") = False Then
                Try
                    dbkyuyou.Execute("ALTER TABLE 賞与 ADD 雇用保険 INTEGER")
                Catch

                End Try
            End If
        Next

    End Sub


End Class
