Imports ADODB

''' <summary>
''' Reads back the CSV that FormMas_SyokuinHoken writes (CSV出力, SyokuinSyaho.xslt) and stores the
''' fields that the export took from M_職員 and R_社会保険_確定. 所属名, 配属名 and 氏名 come from
''' the payroll data and are not stored.
''' </summary>
Public Class FormMas_SyokuinHokenImport

	''' <summary>
	''' Columns of the CSV, in the order of FormMas_SyokuinHoken.IniDataSet.
	''' </summary>
	Private Enum enumCsv
		SyokuinID
		SyozokuName
		HaizokuName
		SyokuinName
		SeiriNo
		SikakuDate
		ZenkaiKenpoGetugaku
		ZenkaiKenpoToukyu
		ZenkaiNenkinGetugaku
		ZenkaiNenkinToukyu
		KenpoGetugaku
		KenpoToukyu
		NenkinGetugaku
		NenkinToukyu
		KaiteiDate
		Count
	End Enum

	''' <summary>
	''' The export shows the amounts in thousands of yen.
	''' </summary>
	Private Const HOUSYU_GETUGAKU As Integer = 1000

	Private Sub FormMas_SyokuinHokenImport_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		If e.KeyChar = ChrW(Keys.Escape) Then
			Call ButtonClose.PerformClick()
			e.Handled = True
		End If
	End Sub

	Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
	End Sub

	Private Sub ButtonRefer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRefer.Click
		Dim d As New OpenFileDialog
		d.Filter = "ＣＳＶ(カンマ区切り)(*.csv)|*.csv"
		d.FileName = Me.TextBoxFile.Text

		Try
			If d.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
				Me.TextBoxFile.Text = d.FileName
			End If
		Finally
			d.Dispose()
		End Try
	End Sub

	Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
		Dim Count As Integer

		If Not System.IO.File.Exists(Me.TextBoxFile.Text) Then
			MessageBox.Show(Me, "取り込むＣＳＶファイルを選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
			Return
		End If

		If MessageBox.Show(Me, "社会保険データの取込を開始します。" & vbCrLf & "よろしいですか？", Me.Text, _
							MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
			Return
		End If

		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		Try
			Count = ImportCsv(Me.TextBoxFile.Text)
		Catch ex As Exception
			Me.Cursor = System.Windows.Forms.Cursors.Default
			MessageBox.Show(Me, "社会保険データの取込に失敗しました。" & vbNewLine & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return
		End Try
		Me.Cursor = System.Windows.Forms.Cursors.Default

		MessageBox.Show(Me, "社会保険データを取り込みました。（" & Count.ToString & "人）", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
		Me.DialogResult = Windows.Forms.DialogResult.OK
	End Sub

	''' <summary>
	''' 取込: every line whose first field is a 職員ID, in one transaction.
	''' </summary>
	''' <returns>取り込んだ人数</returns>
	Friend Function ImportCsv(ByVal FileName As String) As Integer
		Dim Count As Integer = 0
		Dim Fields() As String
		Dim SyokuinID As Integer

		Using Parser As New FileIO.TextFieldParser(FileName, System.Text.Encoding.GetEncoding("shift-jis"))
			Parser.TextFieldType = FileIO.FieldType.Delimited
			Parser.SetDelimiters(",")
			Parser.HasFieldsEnclosedInQuotes = True
			Parser.TrimWhiteSpace = False

			ClassDatabase.DB.BeginTrans()
			Try
				Do Until Parser.EndOfData
					Fields = Parser.ReadFields()
					' The heading line has 職員ID as text and is passed over.
					If Fields.Length < enumCsv.Count OrElse Not IsNumeric(Fields(enumCsv.SyokuinID)) Then
						Continue Do
					End If
					SyokuinID = CInt(Fields(enumCsv.SyokuinID))

					SaveRow("M_職員", SyokuinID, ClassShare.Check_M_SyokuinID(SyokuinID), _
							New String() {"被保険者整理番号", "資格取得年月日"}, _
							New Object() {If(Fields(enumCsv.SeiriNo).Trim = "", DBNull.Value, Fields(enumCsv.SeiriNo).Trim), _
										  WarekiToInteger(Fields(enumCsv.SikakuDate), True)})

					SaveRow("R_社会保険_確定", SyokuinID, CheckSyakaiHokenSyokuin(SyokuinID), _
							New String() {"従前報酬月額（健保）", "従前等級（健保）", "従前報酬月額（厚年）", "従前等級（厚年）", _
										  "決定報酬月額（健保）", "決定等級（健保）", "決定報酬月額（厚年）", "決定等級（厚年）", "適用年月"}, _
							New Object() {Getugaku(Fields(enumCsv.ZenkaiKenpoGetugaku)), Toukyu(Fields(enumCsv.ZenkaiKenpoToukyu)), _
										  Getugaku(Fields(enumCsv.ZenkaiNenkinGetugaku)), Toukyu(Fields(enumCsv.ZenkaiNenkinToukyu)), _
										  Getugaku(Fields(enumCsv.KenpoGetugaku)), Toukyu(Fields(enumCsv.KenpoToukyu)), _
										  Getugaku(Fields(enumCsv.NenkinGetugaku)), Toukyu(Fields(enumCsv.NenkinToukyu)), _
										  WarekiToInteger(Fields(enumCsv.KaiteiDate), False)})
					Count = Count + 1
				Loop
				ClassDatabase.DB.CommitTrans()
			Catch
				ClassDatabase.DB.RollbackTrans()
				Throw
			End Try
		End Using

		Return Count
	End Function

	''' <summary>
	''' 千円単位の月額 (e.g. "1,390") to yen; blank gives NULL.
	''' </summary>
	Private Function Getugaku(ByVal Value As String) As Object
		If Value.Trim = "" Then Return DBNull.Value
		Return CInt(Value.Replace(",", "")) * HOUSYU_GETUGAKU
	End Function

	Private Function Toukyu(ByVal Value As String) As Object
		If Value.Trim = "" Then Return DBNull.Value
		Return CInt(Value)
	End Function

	''' <summary>
	''' The export's era text ("平成31年4月1日", or "平成31年4月" for a month) back to yyyymmdd or
	''' yyyymm, by the same era table (Gen_Data) that wrote it; blank gives NULL.
	''' </summary>
	Private Function WarekiToInteger(ByVal Value As String, ByVal WithDay As Boolean) As Object
		Dim M As System.Text.RegularExpressions.Match
		Dim Nen As Integer

		M = System.Text.RegularExpressions.Regex.Match(Value.Trim, "^(\D+)(\d+)年(\d+)月(?:(\d+)日)?$")
		If Not M.Success Then Return DBNull.Value

		For Each W As ModuleDateTime.stWareki In Gen_Data
			If W.Kanji = M.Groups(1).Value Then
				Nen = CInt(M.Groups(2).Value) + CInt(W.start_yyyymmdd \ 10000) - 1
				If WithDay AndAlso M.Groups(4).Success Then
					Return Nen * 10000 + CInt(M.Groups(3).Value) * 100 + CInt(M.Groups(4).Value)
				End If
				If WithDay Then Return DBNull.Value
				Return Nen * 100 + CInt(M.Groups(3).Value)
			End If
		Next
		Return DBNull.Value
	End Function

	''' <summary>
	''' 社会保険チェック
	''' </summary>
	Private Function CheckSyakaiHokenSyokuin(ByVal SyokuinID As Integer) As Boolean
		Dim COM As New ADODB.Command
		Dim RS As Recordset

		COM.ActiveConnection = ClassDatabase.DB
		COM.CommandText = "SELECT 職員ID FROM R_社会保険_確定 WHERE 職員ID = ?"
		COM.Parameters.Append(COM.CreateParameter("", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 4, SyokuinID))

		RS = COM.Execute()
		Try
			Return Not RS.EOF
		Finally
			RS.Close()
		End Try
	End Function

	''' <summary>
	''' Updates the staff member's row, or adds it with 職員ID and these fields.
	''' </summary>
	Private Sub SaveRow(ByVal Table As String, ByVal SyokuinID As Integer, ByVal Exists As Boolean, ByVal Names() As String, ByVal Values() As Object)
		Dim COM As New ADODB.Command
		Dim SQL As New System.Text.StringBuilder
		Dim I As Integer

		If Exists Then
			SQL.AppendLine("UPDATE " & Table & " SET")
			For I = 0 To Names.Length - 1
				SQL.AppendLine(If(I > 0, ", ", "  ") & Names(I) & " = ?")
			Next
			SQL.AppendLine("WHERE 職員ID = ?")
		Else
			SQL.AppendLine("INSERT INTO " & Table & " (職員ID, " & String.Join(", ", Names) & ")")
			SQL.AppendLine("VALUES (?" & New String(","c, Names.Length).Replace(",", ", ?") & ")")
		End If

		COM.ActiveConnection = ClassDatabase.DB
		COM.CommandText = SQL.ToString

		' Parameters follow the ? marks: 職員ID comes last in UPDATE and first in INSERT.
		If Not Exists Then
			COM.Parameters.Append(COM.CreateParameter("", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 4, SyokuinID))
		End If
		For I = 0 To Values.Length - 1
			If TypeOf Values(I) Is String Then
				COM.Parameters.Append(COM.CreateParameter("", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, CStr(Values(I)).Length), Values(I)))
			Else
				COM.Parameters.Append(COM.CreateParameter("", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 4, Values(I)))
			End If
		Next
		If Exists Then
			COM.Parameters.Append(COM.CreateParameter("", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 4, SyokuinID))
		End If

		COM.Execute()
	End Sub
End Class
