' Computes consumption tax and formats tax, quantity and payment-term values for display, driven
' by settings named FC…. zeiIndex and syouhiZei apply the same date tests, so the bucket key and
' the rate chosen for a slip date always agree. seiZei then taxes each per-rate amount of one
' entry separately. 数量Edit and editSu both read the decimal-place setting FC00320Z, so a truncated
' quantity matches its display pattern. strYaku and dateNyu both read a payment-term code whose
' first digit is a month offset and whose remaining characters are a day.
Option Strict Off
Option Explicit On

Imports Shelf.My.Resources
Partial Module COMMONMDL
	
	'-------------変数、定数宣言-------------------
	
	''' <summary>
	''' 消費税を計算
	''' </summary>
	''' <param name="zeiAreaR">システムの消費税区分</param>
	''' <param name="i">区分キー</param>
	''' <param name="tkZh">計算方式</param>
	''' <returns>消費税</returns>
	Public Function seiZei(ByRef zeiAreaR As ArrayList, ByVal i As Integer, ByVal tkZh As String) As Long
		' work holds one bucket's rounded tax and syouhiS sums the buckets. A method code other
		' than 1, 2 or 3 skips every branch, so the function returns 0.
		Dim work As Long
		Dim syouhiS As Long
		Dim strKeisan As String = Nothing
		
		Dim dbZei5 As Single
		Dim dbZei8 As Single
		Dim dbZeiNorm As Single
		Dim dbZeiRight As Single
		Dim dbZeiNextNorm As Single
		Dim dbZeiNextRight As Single
		
		dbZei5 = 5
		dbZei8 = 8
		
		' The 5 and 8 rates are fixed, while the current normal/reduced rates and the next
		' normal/reduced rates are percentages read from settings.
		dbZeiNorm = FC00220Z
		dbZeiRight = FC00230Z
		dbZeiNextNorm = FC00260Z
		dbZeiNextRight = FC00270Z
		

		work = 0
		Try
			' "000" means the customer has no method set, so the system default decides.
			If tkZh = "000" Then '得意先マスタの計算方式が未設定の場合
				strKeisan = FC00200Z
			Else
				strKeisan = tkZh
			End If
			
			' Each of the six buckets is rounded on its own before summing, so the total can
			' differ from rounding the sum. Here halves round away from zero: 1234 at 8% is 98.72,
			' plus 0.5 is 99.22, and Fix gives 99.
			If strKeisan = "1" Then '四捨五入
				'5%
				If zeiAreaR(i).zei5Par > 0 Then
					work = Fix(zeiAreaR(i).zei5Par * (dbZei5 / 100) + 0.5)
				Else
					work = Fix(zeiAreaR(i).zei5Par * (dbZei5 / 100) - 0.5)
				End If
				syouhiS = syouhiS + work
				
				'8%
				If zeiAreaR(i).zei8Par > 0 Then
					work = Fix(zeiAreaR(i).zei8Par * (dbZei8 / 100) + 0.5)
				Else
					work = Fix(zeiAreaR(i).zei8Par * (dbZei8 / 100) - 0.5)
				End If
				syouhiS = syouhiS + work
				
				'10%通常
				If zeiAreaR(i).zei10ParNorm > 0 Then
					work = Fix(zeiAreaR(i).zei10ParNorm * (dbZeiNorm / 100) + 0.5)
				Else
					work = Fix(zeiAreaR(i).zei10ParNorm * (dbZeiNorm / 100) - 0.5)
				End If
				syouhiS = syouhiS + work
				
				'10%軽減
				If zeiAreaR(i).zei10ParRight > 0 Then
					work = Fix(zeiAreaR(i).zei10ParRight * (dbZeiRight / 100) + 0.5)
				Else
					work = Fix(zeiAreaR(i).zei10ParRight * (dbZeiRight / 100) - 0.5)
				End If
				syouhiS = syouhiS + work
				
				'NEXT消費税率通常
				If zeiAreaR(i).zeiNextNorm > 0 Then
					work = Fix(zeiAreaR(i).zeiNextNorm * (dbZeiNextNorm / 100) + 0.5)
				Else
					work = Fix(zeiAreaR(i).zeiNextNorm * (dbZeiNextNorm / 100) - 0.5)
				End If
				syouhiS = syouhiS + work
				
				'NEXT消費税率軽減
				If zeiAreaR(i).zeiNextRight > 0 Then
					work = Fix(zeiAreaR(i).zeiNextRight * (dbZeiNextRight / 100) + 0.5)
				Else
					work = Fix(zeiAreaR(i).zeiNextRight * (dbZeiNextRight / 100) - 0.5)
				End If
				syouhiS = syouhiS + work
				
			ElseIf strKeisan = "2" Then '切り捨て
				
				'5%
				work = Fix(zeiAreaR(i).zei5Par * (dbZei5 / 100))
				' Fix truncates toward zero, so 98.72 gives 98 and -98.72 gives -98.
				syouhiS = syouhiS + work
				
				'8%
				work = Fix(zeiAreaR(i).zei8Par * (dbZei8 / 100))
				syouhiS = syouhiS + work
				
				'10%通常
				work = Fix(zeiAreaR(i).zei10ParNorm * (dbZeiNorm / 100))
				syouhiS = syouhiS + work
				
				'10%軽減
				work = Fix(zeiAreaR(i).zei10ParRight * (dbZeiRight / 100))
				syouhiS = syouhiS + work
				
				'NEXT消費税率通常
				work = Fix(zeiAreaR(i).zeiNextNorm * (dbZeiNextNorm / 100))
				syouhiS = syouhiS + work
				
				'NEXT消費税率軽減
				work = Fix(zeiAreaR(i).zeiNextRight * (dbZeiNextRight / 100))
				syouhiS = syouhiS + work
				
			ElseIf strKeisan = "3" Then '切り上げ
				
				'５％
				If zeiAreaR(i).zei5Par > 0 Then
					' Adding 0.99 before Fix pushes any fraction of at least 0.01 away from zero.
					' For example, 98.72 becomes 99.71 and Fix gives 99, while an exact 98 becomes
					' 98.99 and stays 98.
					work = Fix(zeiAreaR(i).zei5Par * (dbZei5 / 100) + 0.99)
				Else
					work = Fix(zeiAreaR(i).zei5Par * (dbZei5 / 100) - 0.99)
				End If
				syouhiS = syouhiS + work
				
				'8%
				If zeiAreaR(i).zei8Par > 0 Then
					work = Fix(zeiAreaR(i).zei8Par * (dbZei8 / 100) + 0.99)
				Else
					work = Fix(zeiAreaR(i).zei8Par * (dbZei8 / 100) - 0.99)
				End If
				syouhiS = syouhiS + work
				
				'10%通常
				If zeiAreaR(i).zei10ParNorm > 0 Then
					work = Fix(zeiAreaR(i).zei10ParNorm * (dbZeiNorm / 100) + 0.99)
				Else
					work = Fix(zeiAreaR(i).zei10ParNorm * (dbZeiNorm / 100) - 0.99)
				End If
				syouhiS = syouhiS + work
				
				'10%軽減
				If zeiAreaR(i).zei10ParRight > 0 Then
					work = Fix(zeiAreaR(i).zei10ParRight * (dbZeiRight / 100) + 0.99)
				Else
					work = Fix(zeiAreaR(i).zei10ParRight * (dbZeiRight / 100) - 0.99)
				End If
				syouhiS = syouhiS + work
				
				'NEXT消費税率通常
				If zeiAreaR(i).zeiNextNorm > 0 Then
					work = Fix(zeiAreaR(i).zeiNextNorm * (dbZeiNextNorm / 100) + 0.99)
				Else
					work = Fix(zeiAreaR(i).zeiNextNorm * (dbZeiNextNorm / 100) - 0.99)
				End If
				syouhiS = syouhiS + work
				
				'NEXT消費税率軽減
				If zeiAreaR(i).zeiNextRight > 0 Then
					work = Fix(zeiAreaR(i).zeiNextRight * (dbZeiNextRight / 100) + 0.99)
				Else
					work = Fix(zeiAreaR(i).zeiNextRight * (dbZeiNextRight / 100) - 0.99)
				End If
				syouhiS = syouhiS + work
				
			End If
			seiZei = syouhiS
		Catch
			Throw 
		End Try
		
	End Function
	
	''' <summary>
	''' Returns the bucket key for a slip date, with "1" selecting the normal rate and any other
	''' code the reduced rate. Dates are compared as strings, so strDenDate must use the same
	''' yyyy/MM/dd layout as the settings.
	''' </summary>
	Public Function zeiIndex(ByVal strDenDate As String, ByVal str課税区分 As String) As String
		Try
			' The newest period is tested first and the first match wins. A switch date that is
			' not a date, or a rate of 0, turns that period off.
			If IsDate(FC00250Z) And FC00260Z <> 0 And strDenDate >= FC00250Z Then
				If str課税区分 = "1" Then
					zeiIndex = "Next"
				Else
					zeiIndex = "Next軽減"
				End If
			ElseIf IsDate(FC00210Z) And FC00220Z <> 0 And strDenDate >= FC00210Z Then
				If str課税区分 = "1" Then
					zeiIndex = "10"
				Else
					zeiIndex = "10軽減"
				End If
			ElseIf strDenDate >= "2014/04/01" Then
				zeiIndex = "8"
			Else
				zeiIndex = "5"
			End If
		Catch
			Throw 
		End Try
		
	End Function
	
	''' <summary>
	''' Returns the rate as a fraction using zeiIndex's date order; for example, a setting of 10
	''' gives 0.1. Passing True selects the reduced rate.
	''' </summary>
	Public Function syouhiZei(ByVal strDenDate As String, Optional ByVal str課税区分 As Boolean = False) As Single
		Try
			If IsDate(FC00250Z) And FC00260Z <> 0 And strDenDate >= FC00250Z Then
				If str課税区分 = False Then
					syouhiZei = FC00260Z / 100
				Else
					syouhiZei = FC00270Z / 100
				End If
			ElseIf IsDate(FC00210Z) And FC00220Z <> 0 And strDenDate >= FC00210Z Then
				If str課税区分 = False Then
					syouhiZei = FC00220Z / 100
				Else
					syouhiZei = FC00230Z / 100
				End If
			ElseIf strDenDate >= "2014/04/01" Then
				syouhiZei = 0.08
			Else
				syouhiZei = 0.05
			End If
		Catch
			Throw 
		End Try
	End Function


	Public Function blnZei(ByVal toriZei As String) As Boolean
		Try
			' Code "2", or a blank code when the system default FC00180Z is "2", gives False;
			' every other code gives True.
			If (toriZei = "2" Or (toriZei = " " And FC00180Z = "2")) Then
				blnZei = False
			Else
				blnZei = True
			End If
		Catch
			Throw 
		End Try
		
	End Function
	''' <summary>
	''' Truncates a quantity to 0, 1 or 2 decimals for settings "0" to "2", and to 3 decimals for
	''' any other setting.
	''' </summary>
	Public Function 数量Edit(ByVal sngInpSu As Single) As Single
		
		Dim intSu As Integer
		intSu = 0
		
		Try
			If FC00320Z = "0" Then
				数量Edit = sngInpSu
			ElseIf FC00320Z = "1" Then 
				' Int floors toward negative infinity, so with setting "1" the value -1.25 becomes
				' -1.3. A scaled value outside the Integer range raises an overflow, which is
				' rethrown.
				intSu = Int(sngInpSu * 10)
				数量Edit = intSu / 10
			ElseIf FC00320Z = "2" Then 
				intSu = Int(sngInpSu * 100)
				数量Edit = intSu / 100
			Else
				intSu = Int(sngInpSu * 1000)
				数量Edit = intSu / 1000
			End If
		Catch
			Throw 
		End Try
	End Function
	''' <summary>
	''' Builds a Format pattern for quantities. With intLen 0, the result is a fixed seven-character
	''' pattern, and any setting outside "0" to "3" leaves the result Nothing.
	''' </summary>
	Public Function editSu(Optional ByVal intLen As Integer = 0) As String
		
		Dim strEdit As String
		Dim intCnt As Integer
		Dim intRen As Integer
		strEdit = Nothing
		intCnt = 0
		intRen = 0
		
		Try
			If intLen = 0 Then
				Select Case FC00320Z
					Case "0"
						strEdit = "######0"
					Case "1"
						strEdit = "####0.0"
					Case "2"
						strEdit = "###0.00"
					Case "3"
						strEdit = "##0.000"
				End Select
			Else
				
				If FC00320Z = "0" Then
					intRen = intLen - 1
				Else
					' This subtracts the length of the suffix appended below, so the pattern is
					' intLen characters long. For example, intLen 7 with setting "2" gives 7-4=3
					' '#' characters plus "0.00", which is "###0.00".
					intRen = intLen -  (FC00320Z + 2)
				End If
				
				' When intRen is below 1, the loop adds no '#' characters.
				For intCnt = 1 To intRen
					strEdit = strEdit & "#"
				Next 
				
				Select Case FC00320Z
					Case "0"
						strEdit = strEdit & "0"
					Case "1"
						strEdit = strEdit & "0.0"
					Case "2"
						strEdit = strEdit & "0.00"
					Case "3"
						strEdit = strEdit & "0.000"
				End Select
				
			End If
			editSu = strEdit
			
		Catch
			Throw 
		End Try
		
	End Function
	
	''' <summary>
	''' Turns the month-end mark 末 into lastDay; shimeChar reverses the mapping.
	''' </summary>
	Public Function shimeInt(ByVal shimeData As String) As String
		Try
			If shimeData = "末" Then
				shimeInt = lastDay
			Else
				shimeInt = shimeData
			End If
		Catch
			Throw 
		End Try
	End Function
	
	Public Function shimeChar(ByVal shimeData As String) As String
		Try
			If shimeData = lastDay Then
				shimeChar = "末"
			Else
				shimeChar = shimeData
			End If
		Catch
			Throw 
		End Try
	End Function
	
	''' <summary>
	''' Returns the label for a tax-class code; an unlisted code returns Nothing.
	''' </summary>
	Public Function zeiName(ByVal zeiKub As String, Optional ByVal zeiDefult As Boolean = False) As String
		Try
			If Not zeiDefult Then
				' A blank code takes the system default unless zeiDefult is True.
				If zeiKub = " " Then zeiKub = FC00180Z
			End If
			
			Select Case zeiKub
				Case "1"
					zeiName = "伝票"
				Case "2"
					zeiName = "請求"
				Case "3"
					zeiName = "非課税"
			End Select
			
		Catch
			Throw 
		End Try
	End Function
	Public Function strYaku(ByVal yaku As String) As String
		
		Dim outYaku As String
		Dim endYaku As String
		Dim yakuK As String
		outYaku = Nothing
		endYaku = Nothing
		
		Try
			If yaku <> " " Then
				yakuK = Left(yaku, 1)
				' The first character picks the month label. Any other character, including the
				' empty first character of an empty string, returns Nothing.
				Select Case yakuK
					Case "0"
						outYaku = "当月"
					Case "1"
						outYaku = "翌月"
					Case "2"
						outYaku = "翌々"
					Case "3"
						outYaku = "90日"
					Case Else
						strYaku = outYaku
						Exit Function
				End Select
				' The remaining characters are the day, shown as 末 when they equal lastDay.
				endYaku = shimeChar(Right(yaku, Len(yaku) - 1))
				outYaku = outYaku & endYaku
			Else
				outYaku = Nothing
			End If
			strYaku = outYaku
		Catch
			Throw 
		End Try
	End Function
	''' <summary>
	'''　締月と約定コード（FT10120）から支払予定日を返す
	''' </summary>
	''' <param name="nen" >締の年（表示形式）</param>
	''' <param name="month" >締の月</param>
	''' <param name="yaku" >約定コード　先頭：0当月 1翌月 2翌々 3～4ケ月後、残り：日（31は末日）</param>
	''' <returns>表示形式の年の yyyy/MM/dd、約定なしは空文字</returns>
	Public Function dateNyu(ByVal nen As String, ByVal month As String, ByVal yaku As String) As String
		Dim nyuDate As Date
		Try
			dateNyu = ""
			' Codes shorter than two characters, or with a non-numeric first digit or day part,
			' return an empty string.
			If Len(yaku) < 2 OrElse Not IsNumeric(Left(yaku, 1)) OrElse Not IsNumeric(Mid(yaku, 2)) Then Exit Function
			' The display year is converted to a western year, then the first digit is added as
			' months, and AddMonths carries over the year. For example, month 12 with offset 2
			' gives February of the next year.
			nyuDate = DateSerial(CInt(Split(cnvSeireki(nen & sMark & month), sMark)(0)), CInt(month), 1).AddMonths(CInt(Left(yaku, 1)))
			' 約定日がその月にない日（31＝末日など）は月末日にする
			nyuDate = nyuDate.AddDays(Math.Min(CInt(Mid(yaku, 2)), Date.DaysInMonth(nyuDate.Year, nyuDate.Month)) - 1)
			' For example, 2024/02/01 with day 31 is capped at 29 days and becomes 2024/02/29. A
			' day part of 0 lands on the last day of the previous month. The result is converted
			' back to the display year format.
			dateNyu = cnvReki(Format(nyuDate, "yyyy/MM/dd"))
		Catch
			Throw
		End Try
	End Function
End Module
