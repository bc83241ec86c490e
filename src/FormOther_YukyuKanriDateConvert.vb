' Converts stored 有給事由 dates from integer yyyymmdd values into month/day text. The user picks
' either the staff member in SyokuinID or everyone, confirms, and ButtonOk_Click walks the
' matching R_有給事由 rows in one database transaction. For each row whose value forms a real date, it
' clears 年月日 and writes 年月日コメント. SyokuinID must be set by the caller before the single-staff
' option is run.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Text
Imports AldaZo.Common

Public Class FormOther_YukyuKanriDateConvert

    ''' <summary>The staff member shown when the dialog was opened; 表示している職員のみ converts only theirs.</summary>
    Public SyokuinID As Integer

    Private Sub ButtonClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' Close only reports Cancel to the caller and touches no data.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Return
    End Sub

    Private Sub FormOther_YukyuKanriDateConvert_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The dialog opens with the single-staff conversion selected.
        Me.RadioButtonOne.Checked = True

    End Sub

    Private Sub ButtonOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        Dim guideStr As String
        If Me.RadioButtonOne.Checked = True Then
            guideStr = "表示している職員のみを変換します。"
        Else
            guideStr = "有給事由を登録している職員全員を一括で変換します。"
        End If

        If MessageBox.Show(Me, guideStr & vbCrLf & "変換実行してもよろしいですか？", _
                            Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then

            Cursor = Cursors.WaitCursor
            ' All row updates share one transaction, so an exception anywhere below rolls back
            ' every row already converted.
            ClassDatabase.DB.BeginTrans()
            Try
                Dim selSQL As New StringBuilder
                selSQL.AppendLine("SELECT")
                selSQL.AppendLine("  *")
                selSQL.AppendLine("FROM")
                selSQL.AppendLine("  R_有給事由")
                selSQL.AppendLine("WHERE")
                selSQL.AppendLine("  (NOT 年月日 IS NULL OR 年月日 <> 0)")    '1970/1/1自体はありうる。ただ、それはデータ不具合の可能性あり
                Dim cmd As New Command
                cmd.ActiveConnection = ClassDatabase.DB
                If Me.RadioButtonOne.Checked = True Then
                    selSQL.AppendLine("  AND 職員ID = @職員ID")
                    ' The staff filter is added only for the single-staff option; otherwise every
                    ' row matching the WHERE clause is converted.
                    cmd.Parameters.Append(cmd.CreateParameter("@職員ID", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , SyokuinID))
                End If
                cmd.CommandText = selSQL.ToString
                Dim dbreader As Recordset = Nothing

                Try
                    dbreader = New Recordset
                    ' A pessimistic lock lets each row be updated in place through the recordset
                    ' as it moves forward.
                    dbreader.Open(cmd, , CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockPessimistic)
                    Do Until dbreader.EOF
                        'DBから読み込む
                        Dim iS年月日 = If(IsDBNull(dbreader.Fields("年月日").Value), 0, CInt(dbreader.Fields("年月日").Value))
                        ' A row whose value is not a valid date is left unchanged without stopping
                        ' the batch.
                        Try
                            ' Splits yyyymmdd, for example 20230815 gives CInt(2023.0815)=2023,
                            ' CInt(202308.15) Mod 100=8 and day 15; out-of-range parts make the
                            ' constructor throw.
                            Dim dt = New DateTime(CInt(iS年月日 / 10000), CInt(iS年月日 / 100) Mod 100, iS年月日 Mod 100)
                            Dim sI年月日コメント = dt.Month.ToString & "/" & dt.Day.ToString

                            dbreader.Fields("年月日").Value = DBNull.Value
                            dbreader.Fields("年月日コメント").Value = sI年月日コメント
                            ' The year is dropped, so 20230815 is stored as "8/15" with 年月日 set to
                            ' null.
                            dbreader.Update()
                        Catch
                        End Try
                        dbreader.MoveNext()
                    Loop
                    ' The commit happens only after every selected row has been visited.
                    ClassDatabase.DB.CommitTrans()
                    Return
                Catch ex As Exception
                    ClassDatabase.DB.RollbackTrans()
                    MessageBox.Show(Me, "年月日の変換に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                Finally
                    ' The recordset is closed on both the success and the failure path, since
                    ' Return inside Try still runs Finally.
                    If dbreader IsNot Nothing AndAlso dbreader.State = ObjectStateEnum.adStateOpen Then
                        dbreader.Close()
                    End If
                End Try
            Finally
                ' The cursor is restored after the confirmed path, whether it succeeded or failed.
                Cursor = Cursors.Default
            End Try

        Else
            Return
        End If

    End Sub
End Class
