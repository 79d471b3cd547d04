' Adds a transaction amount into per-tax-rate totals held on the tax-period entries of zeiAreaR,
' and finds which period entry covers a record's date. selTax picks the entry whose
' zeiStart..zeiEnd range contains toriDate. It asks zeiIndex for a rate code and adds tKin times
' cmpMark(denKub, toriKub) to one bucket of that entry, changing the shared list in place.
' arrayStartIndex and arrayEndIndex return the highest zeiAreaR index whose range contains
' FZ50040R of a chosen FZ50ArrayList row. Every caught exception is rethrown.
Option Strict Off
Option Explicit On

Partial Module COMMONMDL
	
	''' <summary>
	''' Only denKub "1" or "3" adds anything; other input leaves zeiAreaR untouched but still
	''' returns True, so True only means no exception occurred.
	''' </summary>
	Public Function selTax(ByVal toriZei As String, ByVal toriDate As String, ByVal denKub As String, ByVal toriKub As String, ByVal tKin As Long, ByVal str課税区分 As String, ByRef zeiAreaR As ArrayList, Optional ByVal syuFalg As Boolean = False, Optional ByVal intStartKey As Integer = 0, Optional ByVal intEndKey As Integer = 0, Optional ByVal afterFalg As Boolean = False) As Boolean
		Dim i As Integer
		Dim key As Integer
		Dim tmpZeiCode As String ''税コード格納用
		
		key = 0
		
		Try
			'' 単価がマイナスで入力される売上は
			''売上金額(－)＆売上消費税(－)となる
			
			If (denKub = "1") Or (denKub = "3") Then
				
				' And binds tighter than Or, so this reads as toriZei "2", or toriZei blank while
				' FC00180Z is "2".
				If (toriZei = "2") Or (toriZei = " ") And (FC00180Z = "2") Then
					
					' Without syuFalg, one of two searches picks the period; with it, only element
					' 0 is tested.
					If syuFalg = False Then
						If afterFalg = True Then
							key = intStartKey - 1
						Else
							key = intStartKey
						End If
						
						If afterFalg = False Then
							' Walks downward from key to intEndKey, so nothing is added if key is
							' below intEndKey; e.g. intStartKey 3, intEndKey 1 tests entries 3, 2,
							' 1 in that order.
							For i = key To intEndKey Step -1
								
								' Routing: code "5" goes to zei5Par, "8" to zei8Par, anything
								' starting "10" to zei10ParNorm when str課税区分 is "1" else
								' zei10ParRight, and any other code to the zeiNext pair on the
								' same split.
								If (toriDate >= zeiAreaR(i).zeiStart) And (toriDate <= zeiAreaR(i).zeiEnd) Then
									tmpZeiCode = zeiIndex(toriDate, str課税区分)
									If tmpZeiCode = "5" Then
										zeiAreaR(i).zei5Par = zeiAreaR(i).zei5Par + (tKin * cmpMark(denKub, toriKub))
									ElseIf tmpZeiCode = "8" Then
										zeiAreaR(i).zei8Par = zeiAreaR(i).zei8Par + (tKin * cmpMark(denKub, toriKub))
									ElseIf Left(tmpZeiCode, 2) = "10" Then
										If str課税区分 = "1" Then
											zeiAreaR(i).zei10ParNorm = zeiAreaR(i).zei10ParNorm + (tKin * cmpMark(denKub, toriKub))
										Else
											zeiAreaR(i).zei10ParRight = zeiAreaR(i).zei10ParRight + (tKin * cmpMark(denKub, toriKub))
										End If
									Else
										If str課税区分 = "1" Then
											zeiAreaR(i).zeiNextNorm = zeiAreaR(i).zeiNextNorm + (tKin * cmpMark(denKub, toriKub))
										Else
											zeiAreaR(i).zeiNextRight = zeiAreaR(i).zeiNextRight + (tKin * cmpMark(denKub, toriKub))
										End If
									End If
									' Stops at the first covering period, so overlapping ranges
									' never receive the amount twice.
									Exit For
								End If
							Next
						Else
							' Forward scan over the whole list, ignoring key and intEndKey, so the
							' lowest-index covering period wins.
							For i = 0 To zeiAreaR.Count - 1
								If (toriDate >= zeiAreaR(i).zeiStart) And (toriDate <= zeiAreaR(i).zeiEnd) Then
									tmpZeiCode = zeiIndex(toriDate, str課税区分)
									If tmpZeiCode = "5" Then
										zeiAreaR(i).zei5Par = zeiAreaR(i).zei5Par + (tKin * cmpMark(denKub, toriKub))
									ElseIf tmpZeiCode = "8" Then
										zeiAreaR(i).zei8Par = zeiAreaR(i).zei8Par + (tKin * cmpMark(denKub, toriKub))
									ElseIf Left(tmpZeiCode, 2) = "10" Then
										If str課税区分 = "1" Then
											zeiAreaR(i).zei10ParNorm = zeiAreaR(i).zei10ParNorm + (tKin * cmpMark(denKub, toriKub))
										Else
											zeiAreaR(i).zei10ParRight = zeiAreaR(i).zei10ParRight + (tKin * cmpMark(denKub, toriKub))
										End If
									Else
										If str課税区分 = "1" Then
											zeiAreaR(i).zeiNextNorm = zeiAreaR(i).zeiNextNorm + (tKin * cmpMark(denKub, toriKub))
										Else
											zeiAreaR(i).zeiNextRight = zeiAreaR(i).zeiNextRight + (tKin * cmpMark(denKub, toriKub))
										End If
									End If
									Exit For
								End If
							Next
						End If
						
					Else
						If (toriDate >= zeiAreaR(0).zeiStart) And (toriDate <= zeiAreaR(0).zeiEnd) Then
							tmpZeiCode = zeiIndex(toriDate, str課税区分)
							If tmpZeiCode = "5" Then
								' i is never assigned on this path and keeps its initial 0, so
								' element 0, whose range was tested, receives the amount.
								zeiAreaR(i).zei5Par = zeiAreaR(i).zei5Par + (tKin * cmpMark(denKub, toriKub))
							ElseIf tmpZeiCode = "8" Then
								zeiAreaR(i).zei8Par = zeiAreaR(i).zei8Par + (tKin * cmpMark(denKub, toriKub))
							ElseIf Left(tmpZeiCode, 2) = "10" Then
								If str課税区分 = "1" Then
									zeiAreaR(i).zei10parNorm = zeiAreaR(i).zei10parNorm + (tKin * cmpMark(denKub, toriKub))
								Else
									zeiAreaR(i).zei10ParRight = zeiAreaR(i).zei10ParRight + (tKin * cmpMark(denKub, toriKub))
								End If
							Else
								If str課税区分 = "1" Then
									zeiAreaR(i).zeiNextNorm = zeiAreaR(i).zeiNextNorm + (tKin * cmpMark(denKub, toriKub))
								Else
									zeiAreaR(i).zeiNextRight = zeiAreaR(i).zeiNextRight + (tKin * cmpMark(denKub, toriKub))
								End If
							End If
						End If
					End If
					
				End If
				
			End If
			selTax = True
			
			Exit Function
		Catch excep As Exception
			
			' Throw without an argument keeps the original stack trace.
			Throw
		End Try
	End Function
	
	Public Function arrayStartIndex(ByRef FZ50ArrayList As ArrayList, ByRef zeiAreaR As ArrayList, ByVal lngStartIndex As Long) As Integer
		
		Dim i As Integer
		i = 0
		
		Try
			' Scans from last to first, so with overlapping ranges the highest matching index is
			' returned; if no range contains the date the function returns its default 0,
			' indistinguishable from a match at index 0.
			For i = zeiAreaR.Count - 1 To 0 Step -1
				If (FZ50ArrayList(lngStartIndex).FZ50040R >= zeiAreaR(i).zeiStart) And (FZ50ArrayList(lngStartIndex).FZ50040R <= zeiAreaR(i).zeiEnd) Then
					arrayStartIndex = i
					
					Exit For
				End If
			Next
		Catch excep As Exception
			
			Throw
		End Try
	End Function
	
	Public Function arrayEndIndex(ByRef FZ50ArrayList As ArrayList, ByRef zeiAreaR As ArrayList, ByVal lngEndIndex As Long) As Integer
		
		Dim i As Integer
		i = 0
		
		Try
			
			For i = zeiAreaR.Count - 1 To 0 Step -1
				
				' Same search as arrayStartIndex, applied to the row at lngEndIndex.
				If (FZ50ArrayList(lngEndIndex).FZ50040R >= zeiAreaR(i).zeiStart) And (FZ50ArrayList(lngEndIndex).FZ50040R <= zeiAreaR(i).zeiEnd) Then
					arrayEndIndex = i
					
					Exit For
					
				End If
			Next
		Catch excep As Exception
			
			Throw
		End Try
	End Function
	
End Module
