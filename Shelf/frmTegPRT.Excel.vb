' Builds an unsettled-bill list in a new Excel workbook from the rows already loaded in tegArray,
' either grouped by the FZ50240R key when opDay is checked or grouped by partner code FZ50070R
' otherwise. FT10 rows supply the partner names, looked up through a parallel list of their codes.
' Each branch writes a header, one row per record, a subtotal after each group with more than one
' row, and a framed grand-total row, then runs page setup and shows Excel. Helper failures are
' passed to errProc and the build carries on, and the Excel COM reference is released in Finally
' on every path.
Option Strict Off
Option Explicit On

Partial Public Class frmTegPRT
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Returns True whenever no exception escapes, including when GetDispData finds nothing to
	''' print; failures reported through errProc do not change the result.
	''' </summary>
	Private Function tgExcel() As Boolean
		
		Dim i As Integer
		Dim iidx As Integer
		' Index into objHead and objFTArray; IndexOf gives -1 when a partner code is not found.
		Dim midx As Long
		' Holds the FT10020R code of each FT10 row in the same order as objFTArray, so a code's
		' index here also selects its FT10 row.
		Dim objHead As ArrayList
		Dim xlSheet As Object
		' Current sheet row; rows 1 and 2 hold the header, so data starts at row 3.
		Dim gLine As Long
		' Grand total of FZ50200R across every record.
		Dim ssAmt3 As Long
		' Running total of the current group only, reset whenever the group key changes.
		Dim ssAmt4 As Long
		' Key of the group being written; it starts as Nothing so the first record opens the first
		' group.
		Dim chkOKN As String
		Dim objFTArray As ArrayList
		
		'UPGRADE_NOTE: オブジェクト xlApp をシャットダウンする方法を見つけました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をご覧ください。
		'UPGRADE_NOTE: オブジェクト xlApp をシャットダウンする方法を見つけました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をご覧ください。

		Dim xlApp As New Object
		
		' Counters and totals start at zero so each call builds a fresh sheet.
		i = 0
		gLine = 0
		Dim mSQL As String = Nothing
		objFTArray = New ArrayList
		objHead = New ArrayList
		midx = 0
		chkOKN = Nothing
		iidx = 0
		ssAmt4 = 0
		ssAmt3 = 0
		
		' Excel is late-bound through Object, so all member calls on xlApp and xlSheet are
		' resolved at run time.
		Try
			
			'カーソルを砂時計にする
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			
			'dataPrint
			If GetDispData() = True Then
				
				' Loads the FT10 rows flagged '1', ordered by code, to use as the partner-name
				' lookup.
				mSQL = "select * from FT10 where FT10010 = '1'"
				mSQL = mSQL & " order by FT10020"
				If FETCHCLS.fetchFT10(mSQL, objFTArray) = True Then
					' If the fetch fails, objHead stays empty, every lookup returns -1 and the
					' name cells are left blank.
					For i = 0 To objFTArray.Count - 1
						objHead.Add(objFTArray.Item(i).FT10020R)
					Next
				End If
				
				'UPGRADE_WARNING: オブジェクト xlApp の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
				xlApp = CreateObject("Excel.Application")
				
				'UPGRADE_WARNING: オブジェクト xlApp.Workbooks の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
				xlApp.Workbooks.Add()
				'UPGRADE_WARNING: オブジェクト xlApp.Worksheets().Cells().Select の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
				xlSheet = xlApp.Worksheets("Sheet1")
				' Sheet1 is the default sheet of the workbook just added; the helpers below are
				' also handed Sheet1.
				xlSheet.Select()
				'UPGRADE_WARNING: オブジェクト xlSheet の既定のプロパティは解決されませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
				'タイトルを設定する
				If excelFormat(xlApp.Worksheets("Sheet1")) = False Then
					' errProc only reports the failure; the method still goes on to show Excel and
					' return True.
					Call errProc("frmTegPRT-mkExcel", "ｼｰﾄ定義に失敗しました。")
				'●期日指定の場合のみ
				ElseIf opDay.Checked = True Then
					'1.現在のプロジェクトのヘッダーを書き込む
					'UPGRADE_WARNING: オブジェクト xlApp.Worksheets().Cells().Select の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
					If dayHeader(xlApp.Worksheets("Sheet1")) = False Then
						Call errProc("frmTegPRT-mkExcel", "見出し作成に失敗しました。")
					Else
						'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
						gLine = 2
						' Groups are formed from runs of equal FZ50240R in tegArray's order, so
						' records with the same key must be adjacent to get one subtotal each.
						For i = 0 To tegArray.Count - 1
							gLine = gLine + 1
							' The first record writes its key into column 1 and starts the first
							' group.
							If chkOKN = Nothing Then
								chkOKN = tegArray.Item(i).FZ50240R
								xlSheet.Cells(gLine, 1).Value = tegArray.Item(i).FZ50240R
							Else
								' Example: keys A, A, B. Rows 3 and 4 hold A, and iidx is 2. For
								' B, gLine is 5, so the A subtotal goes on row 5 and B moves to
								' row 6.
								If chkOKN <> tegArray.Item(i).FZ50240R Then
									' A group with only one record gets no subtotal line, because
									' its amount already appears on its own row.
									If iidx > 1 Then
										If keiExcel(xlApp.Worksheets("Sheet1"), chkOKN, ssAmt4, gLine) = False Then
											Call errProc("TegPRT-tgExcel", "期日計の印刷に失敗しました。")
										End If
										' The current record is pushed down one row, below the
										' subtotal just written.
										gLine = gLine + 1
									End If
									chkOKN = tegArray.Item(i).FZ50240R
									'UPGRADE_WARNING: オブジェクト ssAmt4 の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
									ssAmt4 = 0
									'UPGRADE_WARNING: オブジェクト xlApp.Worksheets().Cells().Select の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
									iidx = 0
									'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
									xlSheet.Cells(gLine, 1).Value = tegArray.Item(i).FZ50240R
								End If
							End If
							' The group key is written into column 1 on every record, not only the
							' first of a group.
							xlSheet.Cells(gLine, 1).Value = tegArray.Item(i).FZ50240R
							xlSheet.Cells(gLine, 2).Value = tegArray.Item(i).FZ50040R
							xlSheet.Cells(gLine, 3).Value = tegArray.Item(i).FZ50050R
							' Turns the record's partner code into the FT10 name through the
							' parallel code list.
							midx = objHead.IndexOf(tegArray.Item(i).FZ50070R)
							If midx <> -1 Then
								xlSheet.Cells(gLine, 4).Value = objFTArray.Item(midx).FT10030R
							End If
							xlSheet.Cells(gLine, 5).Value = tegArray.Item(i).FZ50120R
							' Format returns a string, so the amount cell holds text such as
							' "12,345" rather than a number.
							xlSheet.Cells(gLine, 6).Value = Format(tegArray.Item(i).FZ50200R, "#,##0")
							xlSheet.Cells(gLine, 7).Value = tegArray.Item(i).FZ50140R
							xlSheet.Cells(gLine, 8).Value = tegArray.Item(i).FZ50230R
							iidx = iidx + 1
							' The same amount feeds both the group subtotal and the grand total.
							ssAmt4 = ssAmt4 + tegArray.Item(i).FZ50200R
							ssAmt3 = ssAmt3 + tegArray.Item(i).FZ50200R
							' Advances the progress bar to record i of tegArray.Count.
							barDisp("未決済手形一覧表", i, tegArray.Count, Nothing)
						Next
						
						' Flushes the subtotal of the last group, which no key change triggered;
						' again skipped when that group has a single record.
						If iidx > 1 Then
							gLine = gLine + 1
							If keiExcel(xlApp.Worksheets("Sheet1"), chkOKN, ssAmt4, gLine) = False Then
								Call errProc("frmTegPRT-tgExcel", "期日計の印刷に失敗しました。")
							End If
						End If
						'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
						gLine = gLine + 1
						'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
						xlSheet.Range(xlSheet.Cells(gLine, 1), xlSheet.Cells(gLine, 2)).HorizontalAlignment = xlCenter
						'UPGRADE_WARNING: オブジェクト xlSheet.Range().Borders().LineStyle の既定のプロパティは解決されませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
						With xlSheet.Range(xlSheet.Cells(gLine, 1), xlSheet.Cells(gLine, 8))
							' This frames the grand-total row across columns 1–8.
							.Borders(xlEdgeTop).LineStyle = xlContinuous
							.Borders(xlEdgeBottom).LineStyle = xlContinuous
						End With
						
						'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
						xlSheet.Range(xlSheet.Cells(gLine, 4), xlSheet.Cells(gLine, 4)).Value = "(◆◇　合計　◇◆"
						'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
						xlSheet.Cells(gLine, 6).Value = Format(ssAmt3, "###,##0")
						'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
						xlSheet.Cells(gLine, 7).Value = ")"
						
						' Passes rows 1 to 2 as the range argument to the shared page-setup
						' helper.
						If printSetup(xlApp.Worksheets("Sheet1"), "$1:$2", 0, 0) = False Then
							Call errProc("frmTegPRT-mkExcel", "ﾍﾟｰｼﾞ設定に失敗しました。")
						End If
						
						'入力範囲を10ポイントに設定
						'UPGRADE_WARNING: オブジェクト xlSheet.UsedRange.Font の既定のプロパティは解決されませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
						xlSheet.UsedRange.Font.Size = 10
						'UPGRADE_WARNING: オブジェクト xlSheet.Cells().Select の既定のプロパティは解決されませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
						'choice print
						xlSheet.Cells(3, 1).Select()
						'プログレスバーをクリア
						Call barDisp(Nothing, 0&, 0&, "未決済手形一覧表")
					End If
					
				Else ' choice table
					'1.現在のプロジェクトのヘッダーを書き込む
					'UPGRADE_WARNING: オブジェクト xlApp.Worksheets().Cells().Select の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
					If tkHeader(xlApp.Worksheets("Sheet1")) = False Then
						Call errProc("frmTegPRT-mkExcel", "見出し作成に失敗しました。")
					Else
						'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
						gLine = 2
						' Same flow as the date branch, but groups break on partner code FZ50070R
						' and column 1 carries the partner name.
						For i = 0 To tegArray.Count - 1
							gLine = gLine + 1
							' The name is written only on a group's first row, leaving column 1
							' blank for the rest of that group.
							If chkOKN = Nothing Then
								chkOKN = tegArray.Item(i).FZ50070R
								midx = objHead.IndexOf(chkOKN)
								If midx <> -1 Then
									' Left blank when the partner code is not in the FT10 list.
									xlSheet.Cells(gLine, 1).Value = objFTArray.Item(midx).FT10030R
								End If
							Else
								' The subtotal row reuses the current gLine, and the new partner's
								' first record moves one row down, the same as in the date branch.
								If chkOKN <> tegArray.Item(i).FZ50070R Then
									If iidx > 1 Then
										If keiExcel(xlApp.Worksheets("Sheet1"), chkOKN, ssAmt4, gLine) = False Then
											Call errProc("TegPRT-tgExcel", "取引先計の印刷に失敗しました。")
										End If
										gLine = gLine + 1
									End If
									'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
									midx = objHead.IndexOf(tegArray.Item(i).FZ50070R)
									' The new partner's name goes on the row where its first
									' record will be written.
									If midx <> -1 Then
										xlSheet.Cells(gLine, 1).Value = objFTArray.Item(midx).FT10030R
									End If
									chkOKN = tegArray.Item(i).FZ50070R
									'UPGRADE_WARNING: オブジェクト ssAmt4 の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
									ssAmt4 = 0
									'UPGRADE_WARNING: オブジェクト xlApp.Worksheets().Cells().Select の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
									iidx = 0
								End If
							End If
							'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
							xlSheet.Cells(gLine, 2).NumberFormat = "@"
							' The text format set just before this write keeps the key exactly as
							' stored, with leading zeros, instead of letting Excel convert it to a
							' number.
							xlSheet.Cells(gLine, 2).Value = tegArray.Item(i).FZ50240R
							'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
							xlSheet.Cells(gLine, 3).Value = tegArray.Item(i).FZ50040R
							'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
							xlSheet.Cells(gLine, 4).Value = tegArray.Item(i).FZ50050R
							'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
							xlSheet.Cells(gLine, 5).Value = tegArray.Item(i).FZ50120R
							'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
							xlSheet.Cells(gLine, 6).Value = Format(tegArray.Item(i).FZ50200R, "#,##0")
							'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
							xlSheet.Cells(gLine, 7).Value = tegArray.Item(i).FZ50140R
							'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
							xlSheet.Cells(gLine, 8).Value = tegArray.Item(i).FZ50230R
							' iidx counts the records in the current group and decides whether a
							' subtotal is written.
							iidx = iidx + 1
							'UPGRADE_WARNING: オブジェクト ssAmt4 の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
							ssAmt4 = ssAmt4 + tegArray.Item(i).FZ50200R
							' ssAmt3 is never reset, so it totals every record in both branches.
							ssAmt3 = ssAmt3 + tegArray.Item(i).FZ50200R
							barDisp("未決済手形一覧表", i, tegArray.Count, Nothing)
						Next
						
						'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
						If iidx > 1 Then
							'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
							gLine = gLine + 1
							' Final partner subtotal, written below the last record only when that
							' partner has two or more rows.
							If keiExcel(xlApp.Worksheets("Sheet1"), chkOKN, ssAmt4, gLine) = False Then
								Call errProc("frmTegPRT-tgExcel", "取引先計の印刷に失敗しました。")
							End If
						End If

						'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
						gLine = gLine + 1
						'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
						xlSheet.Range(xlSheet.Cells(gLine, 1), xlSheet.Cells(gLine, 2)).HorizontalAlignment = xlCenter
						'UPGRADE_WARNING: オブジェクト xlSheet.Range().Borders().LineStyle の既定のプロパティは解決されませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
						With xlSheet.Range(xlSheet.Cells(gLine, 1), xlSheet.Cells(gLine, 8))
							' The grand-total row gets top and bottom borders across columns 1 to
							' 8, as in the date branch, but its label sits in column 1 instead of
							' column 4.
							.Borders(xlEdgeTop).LineStyle = xlContinuous
							.Borders(xlEdgeBottom).LineStyle = xlContinuous
						End With
						
						'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
						xlSheet.Range(xlSheet.Cells(gLine, 1), xlSheet.Cells(gLine, 1)).Value = "(◆◇　合計　◇◆"
						'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
						xlSheet.Cells(gLine, 6).Value = Format(ssAmt3, "###,##0")
						'UPGRADE_WARNING: オブジェクト gLine の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
						xlSheet.Cells(gLine, 7).Value = ")"
						
						'ページセットアップ
						If printSetup(xlApp.Worksheets("Sheet1"), "$1:$2", 0, 0) = False Then
							' Page setup failure is reported but does not stop the sheet from
							' being shown.
							Call errProc("frmTegPRT-mkExcel", "ﾍﾟｰｼﾞ設定に失敗しました。")
						End If
						
						'入力範囲を10ポイントに設定
						'UPGRADE_WARNING: オブジェクト xlSheet.UsedRange.Font の既定のプロパティは解決されませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
						xlSheet.UsedRange.Font.Size = 10
						'UPGRADE_WARNING: オブジェクト xlSheet.Cells().Select の既定のプロパティは解決されませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
						'choice print
						xlSheet.Cells(3, 1).Select()
						'プログレスバーをクリア
						Call barDisp(Nothing, 0&, 0&, "未決済手形一覧表")
					End If
				End If
				
				'UPGRADE_NOTE: オブジェクト xlSheet をシャットダウンする方法を見つけました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
				xlSheet = Nothing
				'カーソルをデフォルトに戻す
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				
				'UPGRADE_WARNING: オブジェクト xlApp.Visible の既定のプロパティが新しいプロパティに解決されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm'をクリックしてください。
				xlApp.Visible = True
			End If
			
			' Reached after Excel is made visible, or at once when GetDispData returns False.
			tgExcel = True
			
		Catch ex As Exception
			' Rethrows unchanged to the caller; the Finally block still releases Excel first.
			Throw
		Finally
			'★リソースの解放
			If System.Runtime.InteropServices.Marshal.IsComObject(xlApp) Then
				' xlApp starts as a plain Object, so this release runs only once Excel has really
				' been created. No Quit is called, so the visible workbook stays open for the
				' user.
				System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
			End If
			xlApp = Nothing
			' Forces a collection so any COM wrappers left from the Worksheets and Cells calls are
			' freed as well.
			System.GC.Collect()
		End Try
	End Function
End Class
