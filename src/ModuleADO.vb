' Searches an ADO recordset for a row matching the criteria from the current row, and if that
' reaches the end, searches once more from the first row.
Imports ADODB

Module ModuleADO
    Public Function ADOFindFirst(ByRef RS As ADODB.Recordset, ByRef Criteria As String) As ADODB.Recordset
        If Not RS.EOF Then RS.Find(Criteria)
        If RS.EOF Then
            Try
                RS.MoveFirst()
                RS.Find(Criteria)
            Catch
            End Try
        End If

        Return RS
    End Function
End Module
