' Clears all data from the database after two confirmations, and offers a button that closes the
' form. The initialize handler reads the table list from the ClassDatabase.DB schema and runs
' DELETE FROM on every base table whose upper-cased name contains none of the protected names.
' Only rows are removed; the tables themselves remain.
Option Strict On

Imports System.Data.OleDb

Public Class FormMentenance

    Private Sub buttonDbInitialize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonDbInitialize.Click
        ' Both prompts default to No, so pressing Enter cancels the operation.
        If MessageBox.Show(Me, "データベースを初期化します。" & vbCrLf & _
                           "よろしいですか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) _
                         <> Windows.Forms.DialogResult.Yes Then Return

        If MessageBox.Show(Me, "データベースを初期化すると元には戻りません。" & vbCrLf & _
                           "本当に初期化しますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) _
                         <> Windows.Forms.DialogResult.Yes Then Return

        ' Names are matched as substrings of the upper-cased table name, so a table such as
        ' TMP_WORK is also kept.
        Dim tableNoDeletes() As String = {"TMP", "LINK", "M_社会保険料額", "M_市区町村", "VERSION"}

        Dim rs As New ADODB.Recordset
        rs = ClassDatabase.DB.OpenSchema(ADODB.SchemaEnum.adSchemaTables)

        Try

            While Not rs.EOF
                If rs Is Nothing Then Return

                Dim tableName As String = StrConv(rs.Fields("TABLE_NAME").Value.ToString, vbUpperCase)

                Dim dele As Boolean = True

                For Each t As String In tableNoDeletes
                    ' Views and system tables, whose TABLE_TYPE is not TABLE, are never emptied.
                    If rs.Fields("TABLE_TYPE").Value.ToString <> "TABLE" Then
                        dele = False
                        Exit For
                    End If

                    If tableName.IndexOf(t) >= 0 Then
                        dele = False
                        Exit For
                    End If
                Next t

                If dele Then
                    ClassDatabase.DB.Execute("DELETE FROM [" & tableName & "]")
                End If

                rs.MoveNext()
            End While
        Finally
            ' This runs even if a DELETE throws, so the schema recordset is always closed.
            rs.Close()
        End Try

    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub
End Class
