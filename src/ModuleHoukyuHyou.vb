''' <summary>
''' Picks the column names in 給与マスター that hold the pay-table code, grade (級) and step (号), so
''' callers can query both newer and older table layouts. On an open connection an ADOX catalog
''' checks whether each newer column exists and falls back to the older name when it does not. A
''' closed connection cannot be inspected, so it gets the older names directly.
''' </summary>
Module ModuleHoukyuHyou

    Structure stHoukyuHyouField
        Dim CodeField As String
        Dim KyuField As String
        Dim GoField As String
    End Structure

    Public Function GetKyuyoHoukyuField(ByVal DB As ADODB.Connection) As stHoukyuHyouField

        Dim retc As stHoukyuHyouField
        ' State 0 is ADO's closed state; any other state is treated as usable for schema
        ' inspection.
        If DB.State <> 0 Then

            Dim ADOX As New ADOX.Catalog
            ADOX.ActiveConnection = DB

            If ZDBL.ClassMdbUtils.FieldExist(ADOX, "給与マスター", "俸給表コード") = True Then
                retc.CodeField = "俸給表コード"
            Else
                '旧テーブル用
                retc.CodeField = "俸給表コード"
            End If

            If ZDBL.ClassMdbUtils.FieldExist(ADOX, "給与マスター", "俸給表_級") = True Then
                retc.KyuField = "俸給表_級"
            Else
                retc.KyuField = "号級名"
            End If

            If ZDBL.ClassMdbUtils.FieldExist(ADOX, "給与マスター", "俸給表_号") = True Then
                retc.GoField = "俸給表_号"
            Else
                retc.GoField = "俸給コード"
            End If

            ADOX = Nothing
        Else
            retc.CodeField = "俸給表コード"
            retc.KyuField = "号級名"
            retc.GoField = "俸給コード"
        End If

        Return retc

    End Function

End Module
