' Builds a supplier ledger workbook in Excel through late-bound COM automation. Each FT10ArrayList
' entry that has a kaiCode and passes motoPrint and shMeiSet gets its own worksheet, named after
' its kaiName. Each sheet is formatted by shMeiFormat, gets a header from shMeiHeader and is then
' filled from FZ50ArrayList, keeping a running balance that starts from the entry's kaizZan. When
' at least one sheet was written, leftover default sheets are deleted and Excel is shown. The COM
' reference is released in Finally.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class frmshMoto
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Returns True whenever no exception escapes, including when blnKaiPrt returns False and
	''' nothing is produced. Failures in sheet formatting, header creation or page setup are only
	''' reported through errProc and do not stop the loop. Exceptions are rethrown after cleanup.
	''' </summary>
	Private Function shMeisaiExcel(ByRef FT10ArrayList As ArrayList) As Boolean
		'2.仕入先別元帳

		Dim objEL As New Object
		Dim EXCELSHEET As New Object
		Dim i As Integer
		Dim j As Long
		Dim k As Long
		Dim Offset_Renamed As Long
		Dim FZ50ArrayList_Renamed As ArrayList
		Dim StrMESSAGE As String
		Dim wkZan As Single
		Dim sMEISAI As Long
		Dim fMEISAI As Long
		Dim ExcelWidth As Long
		Dim FGR20LINE As Long
		Dim kaizZan As Long
		Dim FT10Zn As Long

		Dim sheetNO As Integer
		Dim BrkTorihiki As Long
		Dim wkSheet As Object

		i = 0
		j = 0
		k = 1
		wkZan = 0
		kaizZan = 0
		sMEISAI = 0
		fMEISAI = 0
		FT10Zn = 0
		sheetNO = 0
		BrkTorihiki = 0

		shMeisaiExcel = False

		Try

			If blnKaiPrt(FT10ArrayList) = True Then

				' Option Strict Off lets every member call on objEL bind at run time.
				objEL = CreateObject("Excel.Application")

				' With alerts off, the later deletion of default sheets runs without a
				' confirmation dialog.
				objEL.Application.DisplayAlerts = False

				With objEL

					.Workbooks.Add()

					For i = 0 To FT10ArrayList.Count - 1

						' An entry without a kaiCode is skipped, but it still advances the
						' progress bar.
						If FT10ArrayList(i).kaiCode <> Nothing Then

							'買掛金データの取得とソート
							If motoPrint(FT10ArrayList, i) = True Then

								If shMeiSet(True, i) = True Then

									Cursor.Current = Cursors.WaitCursor

									' new worksheet
									If sheetNO = 0 Then

										' The first written supplier reuses the default "Sheet1",
										' so that sheet must exist. Each later supplier adds a
										' sheet after the last one written, so index sheetNO + 1
										' always points at the current sheet.
										.Worksheets("Sheet1").Name = FT10ArrayList(i).kaiName

									Else

										.Worksheets.Add(after:=.Worksheets(sheetNO))

										.ActiveSheet.Name = FT10ArrayList(i).kaiName

									End If

									If shMeiFormat(objEL.WorkSheets(sheetNO + 1)) = False Then

										Call errProc("frmshMoto-shMeisaiExcel", "ｼｰﾄ定義に失敗しました。")

									Else

										'過年度取込の場合（金額の処理）

										k = 4

										' k starts at 4 and is increased before each write, so the
										' first detail row is 5. The k = 4 test calls shMeiHeader
										' once, before that first row.
										fMEISAI = FT10ArrayList(i).kaizZan

										With .WorkSheets(sheetNO + 1)

											For j = 0 To FZ50ArrayList.Count - 1

												' Records with FZ50060R = 98 become bordered summary
												' rows. Their amount is added to the balance without
												' a sign, and they may end in a page break.
												If FZ50ArrayList(CInt(j)).FZ50060R <> 98 Then

													' When isZei is true, the record is a tax line. It
													' is written only if chkDenZei is checked.
													If isZei(FZ50ArrayList(CInt(j)).FZ50120R) = False Then

														If k = 4 Then

															If shMeiHeader(objEL.WorkSheets(CInt(sheetNO + 1)), FT10ArrayList, i, fMEISAI) = False Then

																Call errProc("frmshMoto-shMeisaiExcel", "ヘッダー作成に失敗しました。")

															End If

														End If

														k = k + 1

														' Columns 1, 2 and 15 are filled only when FZ50060R
														' = 1. BrkTorihiki is reset at each such record, so
														' it sums taxable amounts from there until the next
														' tax line.
														If FZ50ArrayList(CInt(j)).FZ50060R = 1 Then

															.Cells(k, 1).Value = FZ50ArrayList(CInt(j)).FZ50030R
															.Cells(k, 2).Value = FZ50ArrayList(CInt(j)).FZ50050R
															'科目
															If FZ50ArrayList(j).FZ50010R = "3" AndAlso FZ50ArrayList(j).FZ50060R = 1 Then

																.Cells(k, 15).Value = FZ50ArrayList(j).FZ50230R

															End If

															BrkTorihiki = 0

														End If

														'繰越額は円単位
														.Cells(k, 3).Value = FZ50ArrayList(CInt(j)).FZ50060R

														' For kind "3", cmpMark acts as a sign. For example,
														' cmpMark -1 with FZ50200R 1000 shows -1,000 in
														' column 11 in red (ColorIndex 3), and the balance
														' drops by 1000.
														If FZ50ArrayList(j).FZ50010R = "3" Then

															.Cells(k, 4).Value = kName(FZ50ArrayList(j).FZ50010R, FZ50ArrayList(j).FZ50020R)

															If cmpMark(FZ50ArrayList(j).FZ50010R, FZ50ArrayList(j).FZ50020R) = -1 Then

																.Range(.Cells(k, 11), .Cells(k, 11)).Font.ColorIndex = 3

															Else

																.Range(.Cells(k, 11), .Cells(k, 11)).Font.ColorIndex = 1

															End If

															'摘要
															.Cells(k, 5).NumberFormat = "@"
															.Cells(k, 5).Value = FZ50ArrayList(CInt(j)).FZ50120R

															'御伝票№
															.Cells(k, 6).Value = FZ50ArrayList(CInt(j)).FZ50140R

															'品名
															.Cells(k, 7).Value = FZ50ArrayList(CInt(j)).FZ50150R

															'連番＋数量
															.Cells(k, 8).Value = Format(cmpMark(FZ50ArrayList(CInt(j)).FZ50010R, FZ50ArrayList(CInt(j)).FZ50020R) * FZ50ArrayList(CInt(j)).FZ50180R, editSu(0))

															'単価
															.Cells(k, 9).Value = FZ50ArrayList(CInt(j)).FZ50160R

															'単位
															.Cells(k, 10).Value = Format(FZ50ArrayList(CInt(j)).FZ50190R, "#####0.00")

															'税区分
															'税区分名称の表示
															.Cells(k, 12).Value = VB.Left(SyzeiName(FZ50ArrayList(CInt(j)).FZ50170R), 1)

															'税抜金額
															.Cells(k, 11).Value = Format((cmpMark(FZ50ArrayList(CInt(j)).FZ50010R, FZ50ArrayList(CInt(j)).FZ50020R) * FZ50ArrayList(CInt(j)).FZ50200R), "###,##0")

															' Only tax category "1" amounts go into BrkTorihiki.
															' That total is printed in the later tax line's 課税対象
															' text.
															If FZ50ArrayList(j).FZ50170R = "1" Then

																BrkTorihiki = BrkTorihiki + (cmpMark(FZ50ArrayList(j).FZ50010R, FZ50ArrayList(j).FZ50020R) * FZ50ArrayList(j).FZ50200R)

															End If

														Else

															' Other kinds put their amount in column 13 without
															' a sign.
															.Cells(k, 4).Value = hName(FZ50ArrayList(CInt(j)).FZ50020R)
															.Cells(k, 6).Value = FZ50ArrayList(CInt(j)).FZ50230R

															' For FZ50020R "5", extra fields go to columns 15, 7
															' and 11. A single space counts as empty.
															If FZ50ArrayList(j).FZ50020R = "5" Then

																With .Range(.Cells(k, 15), .Cells(k, 15))
																	.Value = FZ50ArrayList(CInt(j)).FZ50140R
																End With

																If FZ50ArrayList(CInt(j)).FZ50120R <> " " Then
																	With .Range(.Cells(k, 7), .Cells(k, 7))
																		.Value = "No." & FZ50ArrayList(CInt(j)).FZ50120R
																	End With
																End If

																If FZ50ArrayList(CInt(j)).FZ50240R <> " " Then
																	With .Range(.Cells(k, 11), .Cells(k, 11))
																		.Value = "(" & FZ50ArrayList(CInt(j)).FZ50240R & ")"
																	End With
																End If

															End If

															.Range(.Cells(k, 13), .Cells(k, 13)).Font.ColorIndex = 1
															.Cells(k, 13).Value = Format(FZ50ArrayList(CInt(j)).FZ50200R, "###,##0")

														End If

														'累計
														If FZ50ArrayList(j).FZ50010R = "3" Then

															' Kind "3" adds its signed amount and kind "4"
															' subtracts its amount; any other kind leaves the
															' balance unchanged. For example, 10,000 plus a kind
															' 3 of 2,000 at sign 1 gives 12,000, and a kind 4 of
															' 5,000 then gives 7,000.
															fMEISAI = fMEISAI + (cmpMark(FZ50ArrayList(j).FZ50010R, FZ50ArrayList(j).FZ50020R) * FZ50ArrayList(j).FZ50200R)

														ElseIf FZ50ArrayList(j).FZ50010R = "4" Then

															fMEISAI = fMEISAI - FZ50ArrayList(CInt(j)).FZ50200R

														End If

														.Cells(k, 14).Value = Format(fMEISAI, "###,##0")

													Else

														If chkDenZei.Checked = True Then

															'KD40_課対金額

															k = k + 1

															' k has already been increased at this point, so a
															' zero-amount tax line still leaves a blank row.
															If FZ50ArrayList(j).FZ50200R <> 0 Then

																StrMESSAGE = "(課税対象" & Format(BrkTorihiki, "#,##0") & ")*"

																.Cells(k, 6).Value = StrMESSAGE
																.Cells(k, 11).Value = Format(cmpMark(FZ50ArrayList(j).FZ50010R, FZ50ArrayList(j).FZ50020R) * FZ50ArrayList(j).FZ50200R, "###,##0")

															End If

														End If

													End If

												Else

													' A zero-amount summary record takes no row.
													If FZ50ArrayList(j).FZ50200R <> 0 Then

														k = k + 1

														With .Range(.Cells(k, 1), .Cells(k, 15))
															.Borders(xlEdgeTop).LineStyle = xlContinuous
															.Borders(xlEdgeBottom).LineStyle = xlContinuous
														End With

														.Cells(k, 6).Value = FZ50ArrayList(CInt(j)).FZ50140R
														.Cells(k, 11).Value = Format(FZ50ArrayList(CInt(j)).FZ50200R, "#,##0")

														fMEISAI = fMEISAI + FZ50ArrayList(CInt(j)).FZ50200R

														.Cells(k, 14).Value = Format(fMEISAI, "#,##0")

													End If

													If chkKaipage.Checked = True Then

														' No manual break is added after the final record.
														If j < FZ50ArrayList.Count - 1 Then

															.Rows(k).PageBreak = xlPageBreakManual

														End If

													End If

												End If

											Next

											'ページ設定
											If printSetup(objEL.WorkSheets(CInt(sheetNO + 1)), "$1:$3", k, 15) = False Then

												Call errProc("frmshMoto-shMeisaiExcel", "ページ設定に失敗しました。")

											End If

											'幅の調整
											.Cells(2, 1).Select()
											' Font size and column 15 AutoFit run after all rows
											' are written, so they cover rows 1 to k.
											.UsedRange.Font.Size = 10
											.Range(.Cells(1, 15), .Cells(k, 15)).Columns.AutoFit()

											' sheetNO advances only after a sheet is fully
											' written.
											sheetNO = sheetNO + 1

										End With

									End If

								End If

							End If

						End If

						Call barDisp("仕入先元帳", i, FT10ArrayList.Count)

					Next

				End With

				' When no sheet was written, Excel stays hidden and only its reference is
				' released.
				If sheetNO > 0 Then

					For Each wkSheet In objEL.Worksheets

						If VB.Left(wkSheet.Name, 5) = "Sheet" Then
							wkSheet.Delete()
						End If

					Next

					objEL.Application.DisplayAlerts = True
					objEL.Worksheets(1).Select()
					objEL.Visible = True

				End If

				Call barDisp(Nothing, 0, 0, "仕入先元帳")

				Cursor.Current = Cursors.Default

			End If

			Return True

		Catch ex As Exception
			Throw

		Finally

			' Doing this in Finally releases the reference both on success and on the rethrow.
			If objEL IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(objEL) Then
				System.Runtime.InteropServices.Marshal.ReleaseComObject(objEL)
			End If
			'releaes com object
			objEL = Nothing
			GC.Collect()   'collect the unused variable ALL times

		End Try

	End Function
End Class
