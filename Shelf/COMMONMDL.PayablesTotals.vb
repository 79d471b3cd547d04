' Totals detail rows into summary records: each FT10 entry is matched by its kaiCode to a run of
' FZ50 rows whose FZ50070R holds the same code, and each row's FZ50200R amount is added to or
' subtracted from that entry's fields. Rows dated before ftoDate.startDay feed the carried-over
' balance kaizZan, while later rows feed kaiUri, kaiNyu and kaiUriZei and are counted in
' kaiDataCnt. Tax settings are loaded once per entry by beforeTax and afterTax and checked per row
' by selTax. Tax rows are summed apart and folded in after the run, either directly or through
' seiZei. Progress is shown on ShelfNeo's status strip, and the caller's FZ50 list is replaced by
' an empty one on exit.
Partial Module COMMONMDL

	'20130605

	'------------------------------------------------------------------------------
	'   機能　  : 概要データの集計を行う。
	'   説明　  : 特になし。
	'------------------------------------------------------------------------------
	Public Function kaiDataSyu(ByRef ftoDate As fromToDate, ByRef FT10ArrayList As System.Collections.ArrayList, ByRef FZ50ArrayList As System.Collections.ArrayList) As Boolean

		Dim i As Long
		Dim j As Long
		Dim seek As Boolean
		Dim beforeTaxArray As New ArrayList()
		Dim afterTaxArray As New ArrayList()
		' sumTax(0) collects signed tax-row amounts dated before the period and sumTax(1) those
		' from its start on; both are reset for each FT10 entry.
		Dim sumTax(1) As Long
		Dim fz50070rArray As New ArrayList()
		Dim fz50070rIdx As Long = 0
		Dim fz50070rArray2 As New ArrayList()

		Dim taxret As Boolean
		Dim fz50070rSt As Long = 0
		Dim fz50070rEd As Long = 0
		' Index 0 of arrDateIdx and arrayJ belongs to the before-period tax array and index 1 to
		' the after-period one, holding the start and end positions from arrayStartIndex and
		' arrayEndIndex.
		Dim arrDateIdx(1) As Long
		Dim arrayJ(1) As Long

		Try

			Cursor.Current = Cursors.WaitCursor

			'被写しデータの開始→会計イチ/終了→会計イチ
			For i = 0 To FT10ArrayList.Count - 1

				' These lists hold only the codes so that IndexOf can find positions;
				' ArrayList.IndexOf compares with Equals, so kaiCode and FZ50070R must hold values
				' of the same type to match.
				fz50070rArray.Add(FT10ArrayList(i).kaiCode)

			Next i

			For i = 0 To FZ50ArrayList.Count - 1

				fz50070rArray2.Add(FZ50ArrayList(i).FZ50070R)

			Next i

			'----------------
			'処理は入力データを走査する

			With ShelfNeo.ToolStripPrgBar
				.Visible = True
				.Maximum = FT10ArrayList.Count
			End With

			For i = 0 To FT10ArrayList.Count - 1

				seek = False
				sumTax(0) = 0
				sumTax(1) = 0

				' The range assumes FZ50 rows are grouped by code: for codes A, A, B, B, B and
				' kaiCode B, the start is 2 and the end is 4. Both are -1 when no row carries the
				' code.
				fz50070rSt = fz50070rArray2.IndexOf(FT10ArrayList(i).kaiCode)
				fz50070rEd = fz50070rArray2.LastIndexOf(FT10ArrayList(i).kaiCode)

				If fz50070rSt <> -1 And fz50070rEd <> -1 Then

					For j = fz50070rSt To fz50070rEd

						' A row is credited to the first FT10 entry with the row's code, which is
						' entry i unless codes repeat in FT10.
						fz50070rIdx = fz50070rArray.IndexOf(FZ50ArrayList(j).FZ50070R)

						If fz50070rIdx <> -1 Then

							'消費税設定を行う　開始
							If seek = False Then
								' Runs only for the first matched row, using that row's FZ50040R
								' date. Because And does not short-circuit, afterTax runs even
								' when beforeTax fails, and taxret stays True only if both
								' succeed.
								taxret = beforeTax(FC00280Z, FZ50ArrayList(j).FZ50040R, ftoDate, beforeTaxArray, False)
								taxret = afterTax(FC00280Z, ftoDate, FZ50ArrayList(j).FZ50040R, afterTaxArray) And taxret

								arrDateIdx(0) = arrayStartIndex(FZ50ArrayList, beforeTaxArray, fz50070rSt)
								arrayJ(0) = arrayEndIndex(FZ50ArrayList, beforeTaxArray, fz50070rEd)

								arrDateIdx(1) = arrayStartIndex(FZ50ArrayList, afterTaxArray, fz50070rSt)
								arrayJ(1) = arrayEndIndex(FZ50ArrayList, afterTaxArray, fz50070rEd)

								seek = True
							End If
							'消費税設定を行う　終了

							'読み込んだデータが外税/課税である場合、外税額と非課税額を
							'概要データの対象項目に加算する

							If taxret = True Then

								'20241105↓
								'消費税対象
								If FZ50ArrayList(j).FZ50010R = "4" AndAlso FZ50ArrayList(j).FZ50020R = "5" Then
									' Rows of type 4 and subtype 5 add to kaiTeg unless FZ50260R
									' is 1, whatever the row's date.
									If FZ50ArrayList(j).FZ50260R <> "1" Then
										FT10ArrayList(fz50070rIdx).kaiTeg = FT10ArrayList(fz50070rIdx).kaiTeg + FZ50ArrayList(j).FZ50200R
									End If
								End If

								' Dates before the period start go to the carried-over side; all
								' other dates, including those after the period end, go to the
								' in-period side.
								If FZ50ArrayList(j).FZ50040R < ftoDate.startDay Then

									If isZei(FZ50ArrayList(j).FZ50120R) = False Then

										' Only FZ50170R values 1 and 3 are checked by selTax. A
										' False aborts the whole run with False, and entries
										' updated earlier keep their changes.
										If FZ50ArrayList(j).FZ50170R = "1" Or FZ50ArrayList(j).FZ50170R = "3" Then

											If fz50070rSt <> -1 And fz50070rEd <> -1 Then

												If selTax(FT10ArrayList(fz50070rIdx).kaiZeiKub, FZ50ArrayList(j).FZ50040R, _
													FZ50ArrayList(j).FZ50010R, FZ50ArrayList(j).FZ50020R, FZ50ArrayList(j).FZ50200R, _
													FZ50ArrayList(j).FZ50170R, beforeTaxArray, False, _
													arrDateIdx(0), arrayJ(0), False) = False Then

													kaiDataSyu = False
													Exit Function

												End If

											Else

												kaiDataSyu = False
												Exit Function

											End If

										End If

										' Type 3 with subtype 1 raises kaizZan, and subtypes 2 and
										' 3 lower it. Type 4 always lowers it, so a type 4 row of
										' 500 reduces kaizZan by 500. Other types leave it
										' unchanged.
										Select Case FZ50ArrayList(j).FZ50010R
											Case "3" '減
												Select Case FZ50ArrayList(j).FZ50020R
													Case "1" '金額
														FT10ArrayList(fz50070rIdx).kaizZan = FT10ArrayList(fz50070rIdx).kaizZan + FZ50ArrayList(j).FZ50200R

													Case "2" '残自
														FT10ArrayList(fz50070rIdx).kaizZan = FT10ArrayList(fz50070rIdx).kaizZan - FZ50ArrayList(j).FZ50200R

													Case "3" '残自
														FT10ArrayList(fz50070rIdx).kaizZan = FT10ArrayList(fz50070rIdx).kaizZan - FZ50ArrayList(j).FZ50200R

												End Select

											Case "4" '控除
												FT10ArrayList(fz50070rIdx).kaizZan = FT10ArrayList(fz50070rIdx).kaizZan - FZ50ArrayList(j).FZ50200R

										End Select

									Else

										' Tax rows are not posted here. They are summed with the
										' sign from cmpMark and added after the run.
										sumTax(0) = sumTax(0) + FZ50ArrayList(j).FZ50200R * cmpMark(FZ50ArrayList(j).FZ50010R, FZ50ArrayList(j).FZ50020R)

									End If

								Else

									If isZei(FZ50ArrayList(j).FZ50120R) = False Then

										If FZ50ArrayList(j).FZ50170R = "1" Or FZ50ArrayList(j).FZ50170R = "3" Then

											If selTax(FT10ArrayList(fz50070rIdx).kaiZeiKub, FZ50ArrayList(j).FZ50040R, _
												FZ50ArrayList(j).FZ50010R, FZ50ArrayList(j).FZ50020R, FZ50ArrayList(j).FZ50200R, _
												FZ50ArrayList(j).FZ50170R, afterTaxArray, False, _
												arrDateIdx(1), arrayJ(1), True) = False Then

												'消費税設定エラー
												kaiDataSyu = False
												Exit Function
											End If

											' kaiUriZei gets the signed amount only for rows that
											' passed the selTax check.
											FT10ArrayList(fz50070rIdx).kaiUriZei = FT10ArrayList(fz50070rIdx).kaiUriZei + cmpMark(FZ50ArrayList(j).FZ50010R, FZ50ArrayList(j).FZ50020R) * FZ50ArrayList(j).FZ50200R

										End If

										' The sign rules match the carried-over branch, but type 3
										' goes to kaiUri and type 4 is added to kaiNyu.
										Select Case FZ50ArrayList(j).FZ50010R
											Case "3" '増減
												Select Case FZ50ArrayList(j).FZ50020R
													Case "1" '金額
														FT10ArrayList(fz50070rIdx).kaiUri = FT10ArrayList(fz50070rIdx).kaiUri + FZ50ArrayList(j).FZ50200R

													Case "2" '残自
														FT10ArrayList(fz50070rIdx).kaiUri = FT10ArrayList(fz50070rIdx).kaiUri - FZ50ArrayList(j).FZ50200R

													Case "3" '残自
														FT10ArrayList(fz50070rIdx).kaiUri = FT10ArrayList(fz50070rIdx).kaiUri - FZ50ArrayList(j).FZ50200R


												End Select

											Case "4" '入
												FT10ArrayList(fz50070rIdx).kaiNyu = FT10ArrayList(fz50070rIdx).kaiNyu + FZ50ArrayList(j).FZ50200R

										End Select

									Else

										sumTax(1) = sumTax(1) + FZ50ArrayList(j).FZ50200R * cmpMark(FZ50ArrayList(j).FZ50010R, FZ50ArrayList(j).FZ50020R)

									End If

									' Only rows on or after the period start are counted, and tax
									' rows are counted too.
									FT10ArrayList(fz50070rIdx).kaiDataCnt = FT10ArrayList(fz50070rIdx).kaiDataCnt + 1

								End If

							End If

						End If

					Next j

				End If

				' fz50070rIdx here is the index found for the last row of the run.
				If fz50070rSt <> -1 Or fz50070rEd <> -1 Then

					' When blnZei holds for the entry's tax class, the pre-period tax sum is added
					' to kaizZan and the in-period sum replaces kaiZei. Otherwise tax is derived
					' from the tax arrays through seiZei.
					If blnZei(FT10ArrayList(fz50070rIdx).kaiZeikub) = True Then

						FT10ArrayList(fz50070rIdx).kaizZan = FT10ArrayList(fz50070rIdx).kaizZan + sumTax(0)
						FT10ArrayList(fz50070rIdx).kaiZei = sumTax(1)
						sumTax(0) = 0
						sumTax(1) = 0

					Else

						' Tax from afterTaxArray is added only when beforeTaxArray has at least
						' one entry.
						If beforeTaxArray.Count >= 1 Then

							If beforeTaxArray.Count > 1 Then

								' This loop starts at 1, so the first before-period entry is
								' skipped, while every after-period entry is added from 0.
								For j = 1 To beforeTaxArray.Count - 1

									FT10ArrayList(fz50070rIdx).kaizZan = FT10ArrayList(fz50070rIdx).kaizZan + seiZei(beforeTaxArray, j, FT10ArrayList(fz50070rIdx).kaiZh)

								Next j

							End If

							If afterTaxArray.Count <> 0 Then

								For j = 0 To afterTaxArray.Count - 1

									FT10ArrayList(fz50070rIdx).kaiZei = FT10ArrayList(fz50070rIdx).kaiZei + seiZei(afterTaxArray, j, FT10ArrayList(fz50070rIdx).kaiZh)

								Next j

							End If

						End If

					End If

				End If

				'----------------
				'表示処理
				Dim tmpCnt As Single
				' The status bar refreshes every tenth record and at the last one; with 23
				' records, that is at 10, 20 and 23. DoEvents lets the form repaint during the
				' loop.
				tmpCnt = (i + 1) Mod 10

				If tmpCnt = 0 Or (i + 1) = FT10ArrayList.Count Then

					ShelfNeo.ToolStripStatusLabelCnt.Text = CStr(i + 1) & "件処理中です…"
					ShelfNeo.ToolStripPrgBar.Value = i + 1
					Application.DoEvents()

				End If

			Next i

			ShelfNeo.ToolStripPrgBar.Visible = False
			ShelfNeo.ToolStripStatusLabelCnt.Text = Nothing
			Cursor.Current = Cursors.Default

			Return True

		Catch ex As Exception
			Throw
		Finally
			' This runs on success and on error. The caller's FZ50 variable, passed ByRef, is
			' replaced by a new empty list.
			FZ50ArrayList = New System.Collections.ArrayList()
		End Try

	End Function

End Module
