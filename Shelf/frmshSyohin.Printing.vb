' Prints three paged reports from the form's in-memory lists, and PrintPage picks one by the
' selected tab. Each print routine draws one page of rows through prtProc and returns True while
' rows remain. Static locals hold the resume position between PrintPage calls, and they return to
' zero once the report ends. The xyLaf*Prt functions decide whether a shop or product is printed,
' using the checked list items, the select-all box or the code range in the two combo boxes.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Partial Public Class frmshSyohin
	Inherits System.Windows.Forms.Form

	'グラフィックスオブジェクトの宣言

	'''''―――印刷イベント――――――――――――――――――――
	Private Function xyLafTkPrt(ByRef FT10ArrayList As ArrayList, ByVal i As Integer) As Boolean

		Try
			' With no shop checked in tk_header, chkAll picks every shop with data; otherwise the
			' shop code must fall between the trimmed first 13 characters of cmbScode and
			' cmbEcode, compared as strings. Paths that set nothing return the default False.
			If tk_header.CheckedItems.Count = 0 Then

				If chkAll.Checked = True Then
					'全て選択の場合はデータ件数が０件の商店は飛ばす
					If FT10ArrayList.Item(i).tkDataCnt <> 0 Then
						xyLafTkPrt = True
					End If
				Else
					If FT10ArrayList.Item(i).tkCode >= Trim(VB.Left(cmbScode.Text, 13)) And FT10ArrayList.Item(i).tkCode <= Trim(VB.Left(cmbEcode.Text, 13)) And FT10ArrayList.Item(i).tkDataCnt Then
						xyLafTkPrt = True
					End If
				End If
			Else
				' Checked items are matched by position i, so tk_header items must follow
				' FT10ArrayList order.
				If CBool(tk_header.Items.Item(i).Checked) And FT10ArrayList.Item(i).tkDataCnt <> 0 Then
					xyLafTkPrt = True
				End If
			End If
		Catch ex As Exception
			Throw
		End Try
	End Function
	Private Function xyLafSyPrt(ByRef FT10ArrayList As ArrayList, ByVal i As Integer) As Boolean

		Try
			' Same selection rules for products with sy_header, but the values are read from the
			' FS30ArrayList field at index i, not from the list passed in.
			If sy_header.CheckedItems.Count = 0 Then

				If chkAll.Checked = True Then
					'全て選択の場合はデータ件数が０件の商品は飛ばす
					If FS30ArrayList.Item(i).syDataCnt <> 0 Then
						xyLafSyPrt = True
					End If
				Else
					If FS30ArrayList.Item(i).syCode >= Trim(VB.Left(cmbScode.Text, 13)) And FS30ArrayList.Item(i).syCode <= Trim(VB.Left(cmbEcode.Text, 13)) And FS30ArrayList.Item(i).syDataCnt <> 0 Then
						xyLafSyPrt = True
					End If
				End If
			Else
				If CBool(sy_header.Items.Item(i).Checked) And FS30ArrayList.Item(i).syDataCnt <> 0 Then
					xyLafSyPrt = True
				End If
			End If
		Catch ex As Exception
			Throw
		End Try
	End Function
	Private Sub prtDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

		Try
			' prtObj is the surface that prtProc and prtLine draw on, so it must be set before any
			' routine prints. The returned flag becomes HasMorePages, and the framework raises
			' this event again until a routine returns False.
			prtObj = e.Graphics
			If shSyPage.SelectedIndex = 0 Then
				e.HasMorePages = syMeiPrint()
			ElseIf shSyPage.SelectedIndex = 1 Then
				e.HasMorePages = xyLafTkPrint()
			ElseIf shSyPage.SelectedIndex = 2 Then
				e.HasMorePages = xyLafSyPrint()
			End If
			'印刷の終了
		Catch ex As Exception
			Throw
		End Try
	End Sub
	Private Function syMeiPrint() As Boolean
		Dim bunArrList As ArrayList
		Dim Ix As Long
		Dim bunKei As ArrayList
		Dim bunCodeArrayList As ArrayList
		Dim bunruiAL As ArrayList
		Dim sw As Long
		Dim intStart As Integer
		Dim intCnt As Integer
		' prtKey is the print row. Value 4 triggers the header and moves to row 5, and the page
		' breaks once prtKey passes intStart. Example: page one prints items 0 to 49, saves
		' shSyMeiIndex = 50 and returns True.
		Dim prtKey As Long = 4
		' These Static values survive between PrintPage calls and go back to 0 only after the last
		' item is printed.
		Static shSyMeiPage As Integer = 0
		Static shSyMeiIndex As Integer
		Static j As Integer
		Dim i As Long
		Dim keiRuri As Long
		Dim wRitu As Single
		Dim Flg As String

		intStart = 54
		wRitu = 0

		'クラスにセットする前に確保
		keiRuri = 0
		'最後のレコード位置決定
		i = FS30ArrayList.Count - 1

		bunKei = New ArrayList
		bunArrList = New ArrayList
		Ix = 0
		Flg = Nothing
		bunCodeArrayList = New ArrayList
		bunruiAL = New ArrayList
		sw = 0
		Try
			Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

			' bunArrList holds the category codes in bunKei order, so IndexOf on a product's
			' category gives the index of that category's total in bunKei.
			If bunKeiAdd(FS30ArrayList, bunKei) = True Then
				For intCnt = 0 To bunKei.Count - 1
					bunArrList.Add(bunKei(intCnt).bunCd)
				Next
			End If

			' The last record's cumulative amount serves as the grand total for rows without a
			' product code.
			keiRuri = FS30ArrayList.Item(i).syRuri
			For j = shSyMeiIndex To FS30ArrayList.Count - 1
				If prtKey = 4 Then
					shSyMeiPage += 1
					syheadPrint(shSyMeiPage)
					prtKey = 5
				End If
				If prtKey > intStart Then
					shSyMeiIndex = j
					syMeiPrint = True
					GoTo ExitLine
				End If
				prtProc(prtKey, 20, FS30ArrayList.Item(j).syCode)
				'基
				prtProc(prtKey, 160, cvCharByte(FS30ArrayList.Item(j).syName, 1, 46))
				If FS30ArrayList.Item(j).syCode <> Nothing Then
					prtProc(prtKey, 570, String.Format("{0,4:" & editSu(4) & "}", FS30ArrayList.Item(j).syMsu))
				Else
				End If
				prtProc(prtKey, 630, String.Format("{0,11:###,###,##0}", FS30ArrayList.Item(j).syMuri))
				If FS30ArrayList.Item(j).syCode <> Nothing Then
					prtProc(prtKey, 740, String.Format("{0,4:" & editSu(4) & "}", FS30ArrayList.Item(j).syRsu))
				Else
				End If
				prtProc(prtKey, 800, String.Format("{0,11:###,###,##0}", FS30ArrayList.Item(j).syRuri))
				If FS30ArrayList.Item(j).syCode <> Nothing Then
					' A coded row's share is measured against its category total, e.g. 300 of 1200
					' gives 25.00. An uncoded row uses keiRuri instead. If the category is not
					' found, wRitu keeps the previous row's value.
					Ix = bunArrList.IndexOf(FS30ArrayList.Item(j).syBunCode)
					If Ix <> -1 Then
						If FS30ArrayList.Item(j).syRuri <> 0 And bunKei(Ix).bunRuri <> 0 Then
							wRitu = (FS30ArrayList.Item(j).syRuri / bunKei(Ix).bunRuri) * 100
						Else
							wRitu = 0
						End If
					Else
					End If
				Else
					If FS30ArrayList.Item(j).syRuri <> 0 And keiRuri <> 0 Then
						wRitu = FS30ArrayList.Item(j).syRuri / keiRuri * 100
					Else
						wRitu = 0
					End If
				End If
				prtProc(prtKey, 910, String.Format("{0,7:###0.00}", wRitu))
				' The average unit price is cumulative amount divided by cumulative quantity, e.g.
				' 5000 / 20 = 250.00. A zero in either gives 0, and the price is printed only for
				' coded rows.
				If FS30ArrayList.Item(j).syRuri <> 0 And FS30ArrayList.Item(j).syRsu <> 0 Then
					wRitu = FS30ArrayList.Item(j).syRuri / FS30ArrayList.Item(j).syRsu
				Else
					wRitu = 0
				End If
				If FS30ArrayList.Item(j).syCode <> Nothing Then
					prtProc(prtKey, 990, String.Format("{0,9:#####0.00}", wRitu))
				Else
				End If

				prtKey = prtKey + 1
			Next
			Cursor.Current = System.Windows.Forms.Cursors.Default

			' Resetting the statics lets the next print job start at page 1 and item 0.
			shSyMeiIndex = 0
			shSyMeiPage = 0
			Cursor.Current = System.Windows.Forms.Cursors.Default
			syMeiPrint = False
		Catch ex As Exception
			Throw
		End Try
ExitLine:

	End Function
	Private Sub syheadPrint(ByVal intPageNo As Integer)
		'ダイヤログ用プリント処理

		Try
			'商品名称_見出し作成****************************************************
			'改行処理
			prtProc(2, 20, cmbNen.Text & "年" & cmbMonth.Text & "月度分")
			' The x positions here line up with the body columns drawn by syMeiPrint.
			prtProc(2, 410, "≪　商品仕入管理表　≫")
			prtProc(2, 710, "(期首より" & keiM(cmbMonth.Text) & "ケ月)")
			prtProc(2, 1000, "Page. " & String.Format("{0,2:#0}", intPageNo))

			prtProc(3, 20, Date.Today & "作成")
			prtProc(3, 570, "<-----")
			prtProc(3, 630, "月間")
			prtProc(3, 670, "----->")
			prtProc(3, 740, "<-----")
			prtProc(3, 800, "累計")
			prtProc(3, 840, "----->")
			prtProc(4, 20, "商品ｺｰﾄﾞ")
			prtProc(4, 160, "商品名")
			prtProc(4, 570, "数量")
			prtProc(4, 670, "仕入額")
			prtProc(4, 740, "数量")
			prtProc(4, 840, "仕入額")
			prtProc(4, 920, "仕構成")
			prtProc(4, 1000, "平均単価")
			' The rule is drawn on row 5, which is also the first body row.
			prtLine(5, 20, 1070)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	Private Function xyLafTkPrint() As Boolean

		' shShCnt is the current shop, mDMaxIndex is the detail row to resume at, and shShMeiPage
		' is the page number within the current shop. Together they let one shop span several
		' pages, and each shop starts on a new page.
		Static prtShCnt As Integer = 0	'-- 商店処理カウンター
		Static shShCnt As Integer
		Static shShMeiCnt As Long
		Static mDMaxIndex As Long
		Static mDCntSw As Boolean
		Dim sql As String
		Dim FS30ArrayList As ArrayList
		Dim eAL As ArrayList
		Dim Ix As Long
		Dim i As Integer
		Dim intMax As Integer
		Dim prtKey As Long
		Dim keiRuri As Long
		Dim wRitu As Single


			i = 0
			intMax = 54

		Static shShMeiPage As Integer = 0
		prtKey = 5
		wRitu = 0
		keiRuri = 0
			sql = Nothing
			FS30ArrayList = New ArrayList
			eAL = New ArrayList
			Ix = 0

		Try
			' The product master is reloaded on every page into a local list that hides the field
			' of the same name. eAL holds its codes in the same order, so IndexOf finds a
			' product's name row.
			sql = "select * from FS30 order by FS30010"
			If FETCHCLS.fetchFS30(sql, FS30ArrayList) = True Then
				For i = 0 To FS30ArrayList.Count - 1
					eAL.Add(FS30ArrayList(i).FS30010R)
				Next
			End If
			Do While shShCnt < FT10ArrayList.Count
				If xyLafTkPrt(FT10ArrayList, shShCnt) = True Then

					' Detail rows in FT47ArrayList are printed only when xyLafSet returns True for
					' this shop.
					If xyLafSet(shShCnt) = True Then
						Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
						prtKey = 5

						keiRuri = FT10ArrayList.Item(shShCnt).tkRuri
						For shShMeiCnt = mDMaxIndex To FT47ArrayList.Count - 1
							If prtKey = 5 Then
								shShMeiPage = shShMeiPage + 1
								xyLafTkPrintHeader(FT10ArrayList, shShCnt, shShMeiPage)	'-- 見出し設定
							End If
							If prtKey > intMax Then
								mDMaxIndex = shShMeiCnt
								mDCntSw = True
								xyLafTkPrint = True
								GoTo ExitLine
							Else
							End If
							'基

							prtProc(prtKey, 20, FT47ArrayList.Item(shShMeiCnt).xySyCode)
							' The last entry of FT47ArrayList is printed as the total row. It gets
							' the total label in place of a name and leaves out quantities and the
							' list unit price.
							If FT47ArrayList.Count - 1 <> shShMeiCnt Then
								Ix = eAL.IndexOf(FT47ArrayList.Item(shShMeiCnt).xySyCode)
								If Ix <> -1 Then
									prtProc(prtKey, 160, cvCharByte(FS30ArrayList(Ix).FS30030R, 1, 40))
								Else
								End If
							Else
								prtProc(prtKey, 160, cvCharByte("◆◇　合計　◇◆", 1, 40))
							End If
							If FT47ArrayList.Count - 1 <> shShMeiCnt Then
								prtProc(prtKey, 570, String.Format("{0,4:" & editSu(0) & "}", FT47ArrayList.Item(shShMeiCnt).xyMsu))
							Else
							End If

							'基
							prtProc(prtKey, 630, String.Format("{0,11:###,###,##0}", FT47ArrayList.Item(shShMeiCnt).xyMuri))
							If FT47ArrayList.Count - 1 <> shShMeiCnt Then
								prtProc(prtKey, 740, String.Format("{0,4:" & editSu(0) & "}", FT47ArrayList.Item(shShMeiCnt).xyRsu))
							Else
							End If

							prtProc(prtKey, 800, String.Format("{0,11:###,###,##0}", FT47ArrayList.Item(shShMeiCnt).xyRuri))
							' Share of the shop's own total, e.g. 250 of 1000 gives 25.00.
							If FT47ArrayList.Item(shShMeiCnt).xyRuri <> 0 And keiRuri <> 0 Then
								wRitu = FT47ArrayList.Item(shShMeiCnt).xyRuri / keiRuri * 100
							Else
								wRitu = 0
							End If
							prtProc(prtKey, 910, String.Format("{0,7:###0.00}", wRitu))
							If (FT47ArrayList.Item(shShMeiCnt).xyRuri <> 0 And FT47ArrayList.Item(shShMeiCnt).xyRsu <> 0) Then
								wRitu = FT47ArrayList.Item(shShMeiCnt).xyRuri / FT47ArrayList.Item(shShMeiCnt).xyRsu
							Else
								wRitu = 0
							End If
							If FT47ArrayList.Item(shShMeiCnt).xyCode <> Nothing Then
								prtProc(prtKey, 990, String.Format("{0,9:#####0.00}", wRitu))
							Else
							End If
							If FT47ArrayList.Count - 1 <> shShMeiCnt Then
								prtProc(prtKey, 1090, String.Format("{0,9:#####0.00}", FT47ArrayList.Item(shShMeiCnt).xyTanka))
							Else
							End If
							prtKey = prtKey + 1
						Next
						prtKey = prtKey + 1
						mDMaxIndex = 0
						shShMeiPage = 0
						mDCntSw = False
						shShCnt = shShCnt + 1
						prtShCnt = prtShCnt + 1
						' After a shop finishes, skip ahead to the next shop that passes the
						' filter. If one remains, True starts it on the next page; otherwise the
						' counters reset and printing ends. All three branches below act alike.
						Do While shShCnt < FT10ArrayList.Count AndAlso xyLafTkPrt(FT10ArrayList, shShCnt) = False
							shShCnt = shShCnt + 1
						Loop
						If tk_header.CheckedItems.Count = 0 Then

							If chkAll.Checked = True Then
								If shShCnt < FT10ArrayList.Count Then
									xyLafTkPrint = True
									GoTo ExitLine
								Else
									shShCnt = 0
									prtShCnt = 0
									xyLafTkPrint = False
									GoTo ExitLine
								End If
							Else
								If shShCnt < FT10ArrayList.Count Then
									xyLafTkPrint = True
									GoTo ExitLine
								Else
									shShCnt = 0
									prtShCnt = 0
									xyLafTkPrint = False
									GoTo ExitLine
								End If
							End If

						Else
							' When shops are checked in the list, printing stops once no checked
							' shop with data remains.
							If (shShCnt < FT10ArrayList.Count) Then
								xyLafTkPrint = True
								GoTo ExitLine
							Else
								shShCnt = 0
								prtShCnt = 0
								xyLafTkPrint = False
								GoTo ExitLine
							End If
						End If
					End If
				End If
				' A skipped shop, or one where xyLafSet returned False, uses no page.
				shShCnt = shShCnt + 1
			Loop
			' No selectable shop was left to print, so reset the counters and report no more
			' pages.
			shShCnt = 0
			prtShCnt = 0
			Cursor.Current = System.Windows.Forms.Cursors.Default
			xyLafTkPrint = False
		Catch ex As Exception
			Throw
		End Try
ExitLine:
	End Function

End Class
