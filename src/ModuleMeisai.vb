Imports System.Text

''' <summary>
''' Returns how many detail lines a payslip uses, reading only the first row of 事業所データ. The default
''' is 24. The result is 30 only when 明細24 is false and 明細数 is exactly 30. An empty table or any
''' other value keeps 24, and the Finally block closes the recordset even if a field conversion
''' throws.
''' </summary>
Module ModuleMeisai

    Public Function GetMeisaiCount(ByVal db As ADODB.Connection) As Integer

        Dim retc As Integer = 24
        Dim RecordsetjigyousyoMst As ADODB.Recordset
        Dim sql As New StringBuilder

        sql.AppendLine("SELECT")
        sql.AppendLine("  *")
        sql.AppendLine("FROM")
        sql.AppendLine("  事業所データ")

        RecordsetjigyousyoMst = New ADODB.Recordset
        RecordsetjigyousyoMst.Open(sql.ToString, db, _
                                   ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)


        Try
            If RecordsetjigyousyoMst.EOF = False Then
                If CBool(RecordsetjigyousyoMst.Fields("明細24").Value) = False Then
                    If CInt(RecordsetjigyousyoMst.Fields("明細数").Value) = 30 Then
                        retc = CInt(RecordsetjigyousyoMst.Fields("明細数").Value)
                    End If
                End If
            End If

        Finally
            RecordsetjigyousyoMst.Close()
        End Try



        Return retc

    End Function


End Module
