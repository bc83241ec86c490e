Option Strict Off
Option Explicit On

Imports ADODB

Public Class ClassSyoyoShiharai
	
	''' <summary>
	''' Pairs a kintai number with the kintai record found for it. InitJoukinKintai fills
	''' JoukinSyouyoKintai with these pairs.
	''' </summary>
	Public Structure stJoukinSyouyoKintai
		Dim KintaiNo As Integer
		Dim Kintai As ClassKintai.stKintai
	End Structure
	
	''' <summary>
	''' This list is shared by every caller. Each call to InitJoukinKintai rebuilds it in place, so
	''' readers see the result of the most recent call.
	''' </summary>
	Public Shared JoukinSyouyoKintai As ArrayList
	
	'指定した賞与明細項目番号が控除で使用されているかを取得します。
	Public Shared Function GetSyoyoShiharaiField(ByRef FieldName As ClassShare.stSyoyoShiharaiField, ByVal dbSelect As Integer) As Boolean
		Dim SQL As New System.Text.StringBuilder
		Dim rs As Recordset
		Dim KomokuNo As Integer
		Dim count As Integer = 0
		
		' This call always uses the database at index 0, whatever dbSelect is; the query below
		' runs against dbSelect.
		ModuleSyoyoDefine.SyouyoNenkinItemNo(ClassDatabase.DB_KYUYO(0).KYUYO)
		
		'控除科目項目取得
		With SQL
			.AppendLine("SELECT")
			.AppendLine("  明細項目,")
			.AppendLine("  計算区分")
			.AppendLine("FROM")
			.AppendLine("  賞与明細テーブル")
			.AppendLine("WHERE")
			' The query selects rows whose calculation category is health insurance or pension.
			' FieldName is ByRef, so the caller's structure keeps any field set here even when the
			' function returns False.
			.AppendLine("  計算区分 = " & ModuleSyoyoDefine.SyouyoTouroku.KenkoHoken)
			.AppendLine("  Or 計算区分 = " & ModuleSyoyoDefine.SyouyoTouroku.KouseiNenkin)
		End With
		
		rs = New Recordset
		rs.Open(SQL.ToString(), ClassDatabase.DB_KYUYO(dbSelect).KYUYO)
		Try
			Do While Not rs.EOF
				' Item numbers 21 and 22 map to deduction column names by subtracting 20: 21
				' becomes 控除1 and 22 becomes 控除2. Other item numbers are ignored.
				KomokuNo = rs.Fields("明細項目").Value
				Select Case KomokuNo
					Case 21
						FieldName.KenkoHoken = "控除" & (KomokuNo - 20).ToString
						count = count + 1
					Case 22
						FieldName.KoseiNenkin = "控除" & (KomokuNo - 20).ToString
						count = count + 1
				End Select
				rs.MoveNext()
				' The loop stops at the second match, so a repeated item number also counts toward
				' the two.
				If count >= 2 Then
					Exit Do
				End If
			Loop
		Finally
			' Closing in Finally releases the recordset even when a field read throws.
			rs.Close()
		End Try
		
		' The function returns True only when exactly two matches were counted. For example, rows
		' with 21 and 22 set 控除1 and 控除2 and return True, while a single row with 21 leaves count
		' at 1 and returns False.
		Return (count = 2)
		
	End Function
	
	'固定勤怠を作成する
	Private Shared Function SetKoteiKintai(ByVal KintaiNo As Integer, ByVal Kintai As ArrayList) As ClassKintai.stKintai
		' This default is returned when no entry in Kintai has a matching KintaiNo, so a missing
		' number yields an empty stKintai rather than an error; if several entries match, the
		' first one wins.
		Dim udtKintai As New ClassKintai.stKintai
		Dim udtKintaiTmp As ClassKintai.stKintai
		Dim objValue As Object
		
		For	Each objValue In Kintai
			' DirectCast throws if any element checked before the match is not a stKintai.
			udtKintaiTmp = DirectCast(objValue, ClassKintai.stKintai)
			With udtKintaiTmp
				If .KintaiNo = KintaiNo Then
					udtKintai = udtKintaiTmp
					Exit For
				End If
			End With
		Next 
		
		SetKoteiKintai = udtKintai
		
	End Function
	
	'定期勤怠を作成する
	Public Shared Sub InitJoukinKintai(ByVal Kintai As ArrayList)
		Dim udtJoukinKintai As ClassSyoyoShiharai.stJoukinSyouyoKintai
		
		If JoukinSyouyoKintai Is Nothing Then
			JoukinSyouyoKintai = New ArrayList
		End If
		' Clearing discards entries from an earlier call, so the list ends up holding exactly the
		' 13 entries added below.
		JoukinSyouyoKintai.Clear()
		
		'通常
		'勤怠番号：1･通常・早出残業・深夜残業・深夜
		'通年分
		udtJoukinKintai.KintaiNo = 1
		' udtJoukinKintai is a structure, so Add boxes a copy of it. Reusing the same variable for
		' the next entry therefore does not change entries already added.
		udtJoukinKintai.Kintai = SetKoteiKintai(1, Kintai)
		JoukinSyouyoKintai.Add(udtJoukinKintai)
		'出勤簿
		udtJoukinKintai.KintaiNo = 2
		udtJoukinKintai.Kintai = SetKoteiKintai(2, Kintai)
		JoukinSyouyoKintai.Add(udtJoukinKintai)
		'計算分
		udtJoukinKintai.KintaiNo = 3
		udtJoukinKintai.Kintai = SetKoteiKintai(3, Kintai)
		JoukinSyouyoKintai.Add(udtJoukinKintai)
		'計算単価
		udtJoukinKintai.KintaiNo = 4
		udtJoukinKintai.Kintai = SetKoteiKintai(4, Kintai)
		JoukinSyouyoKintai.Add(udtJoukinKintai)
		
		'休出・休日出勤
		'通年分
		udtJoukinKintai.KintaiNo = 6
		udtJoukinKintai.Kintai = SetKoteiKintai(6, Kintai)
		JoukinSyouyoKintai.Add(udtJoukinKintai)
		'出勤簿
		udtJoukinKintai.KintaiNo = 7
		udtJoukinKintai.Kintai = SetKoteiKintai(7, Kintai)
		JoukinSyouyoKintai.Add(udtJoukinKintai)
		'計算分
		udtJoukinKintai.KintaiNo = 8
		udtJoukinKintai.Kintai = SetKoteiKintai(8, Kintai)
		JoukinSyouyoKintai.Add(udtJoukinKintai)
		'計算単価
		udtJoukinKintai.KintaiNo = 9
		udtJoukinKintai.Kintai = SetKoteiKintai(9, Kintai)
		JoukinSyouyoKintai.Add(udtJoukinKintai)
		
		'深夜残業
		'計算分
		udtJoukinKintai.KintaiNo = 11
		udtJoukinKintai.Kintai = SetKoteiKintai(11, Kintai)
		JoukinSyouyoKintai.Add(udtJoukinKintai)
		
		'深夜
		'計算分
		udtJoukinKintai.KintaiNo = 13
		udtJoukinKintai.Kintai = SetKoteiKintai(13, Kintai)
		JoukinSyouyoKintai.Add(udtJoukinKintai)
		
		'不就労
		'金額
		udtJoukinKintai.KintaiNo = 5
		' Number 5 is added after 13, so positions in the list do not follow number order. Any
		' code that reads the list by index must use this insertion order.
		udtJoukinKintai.Kintai = SetKoteiKintai(5, Kintai)
		JoukinSyouyoKintai.Add(udtJoukinKintai)
		
		'通勤手当
		'原因
		udtJoukinKintai.KintaiNo = 14
		udtJoukinKintai.Kintai = SetKoteiKintai(14, Kintai)
		JoukinSyouyoKintai.Add(udtJoukinKintai)
		
		'非課税通勤手当
		'原因
		udtJoukinKintai.KintaiNo = 16
		udtJoukinKintai.Kintai = SetKoteiKintai(16, Kintai)
		JoukinSyouyoKintai.Add(udtJoukinKintai)
		
	End Sub
	
	
	'非賞与計算（外国人でHit）
	Public Shared Function checkHijoukinSyouyo(ByRef RS As ADODB.Recordset, ByVal kijunDate As Date) As Boolean
		Dim tmpBirth As ModuleDateTime.stBirthDay
		Dim tmpDate As Date
		Dim rtn As Boolean = True
		
		' Rows with 勤務種別 1 always return True. Any other row returns True only when it has a valid
		' birth date and is under 20 at kijunDate; for example, 勤務種別 2 at age 19 gives True.
		If CInt(RS.Fields("勤務種別").Value) <> 1 Then
			If IsDate(RS.Fields("生年月日").Value) Then
				tmpDate = RS.Fields("生年月日").Value
				tmpBirth = GetAge(tmpDate, kijunDate)
				
				If tmpBirth.tYear >= 20 Then
					rtn = False
				End If
			Else
				rtn = False
			End If
		End If
		
		checkHijoukinSyouyo = rtn
	End Function
	
	'賞与計算（日本人でHit）
	Public Shared Function checkJoukinSyouyo(ByVal RS As ADODB.Recordset, ByVal kijunDate As Date) As Boolean
		Dim tmpBirth As ModuleDateTime.stBirthDay
		Dim tmpDate As Date
		Dim rtn As Boolean = True
		
		' Only 勤務種別 0 can return True, and only with a valid birth date and an age of 20 or more
		' at kijunDate. For example, age 25 gives True and age 19 gives False.
		If CInt(RS.Fields("勤務種別").Value) = 0 Then
			If IsDate(RS.Fields("生年月日").Value) Then
				tmpDate = RS.Fields("生年月日").Value
				tmpBirth = GetAge(tmpDate, kijunDate)
				
				If tmpBirth.tYear < 20 Then
					rtn = False
				End If
			Else
				rtn = False
			End If
		Else
			rtn = False
		End If
		checkJoukinSyouyo = rtn
	End Function
End Class
