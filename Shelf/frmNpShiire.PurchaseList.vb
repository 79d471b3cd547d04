' Turns purchase records into the rows of the shiView list. shiMoDataEdit reads the sorted
' FZ50ArrayList and groups consecutive rows by FZ50050R. It adds a subtotal record after each
' group and a grand-total record at the end into FZ50Edit. shiDispFunc then draws FZ50Edit,
' choosing the detail or summary layout per record and taking supplier data from FT10ArrayList.
Option Strict Off
Option Explicit On

Partial Public Class frmNpShiire
	Inherits System.Windows.Forms.Form

	'*******************************************************************************
	'機能      :伝票一覧表示処理
	'返り値    :True     - 初期処理正常
	'          :False    - 初期処理異常
	'機能説明  :
	'備考      :
	'*******************************************************************************
	Private Function shiDispFunc(ByRef FZ50Edit As ArrayList, ByRef FT10ArrayList As ArrayList, ByRef FT10IndexArray As ArrayList) As Boolean
		' FT10IndexArray is searched with IndexOf for a row's FZ50070R, and that position indexes
		' FT10ArrayList, so the two lists must stay in the same order.
		Dim shiN As Long
		Dim shiLoopCnt As Long
		Dim i As Long
		Dim shiDenpNo As Long
		
		shiLoopCnt = 0
		shiN = 0
		i = 0
		shiDenpNo = 0
		
		Try
			With Me.shiView
				' Clearing first makes each call redraw the whole list from FZ50Edit.
				.Items.Clear()
				
				For shiN = 0 To FZ50Edit.Count - 1 Step 1
					
					Dim shiLVItem As New ListViewItem
					' Subtotal and total records built by shiMoDataEdit never set FZ50010R, so
					' they fall to the summary layout in the Else branch.
					If (FZ50Edit.Item(shiN).FZ50010R) <> Nothing Then
						shiLVItem = New ListViewItem
						
						' Only rows with FZ50060R equal to 1 show date and supplier; other rows
						' leave those two columns blank.
						If FZ50Edit.Item(shiN).FZ50060R = 1 Then
							shiLVItem.Text = CStr(FZ50Edit.Item(shiN).FZ50030R)  '仕入日付
							shiDenpNo = FT10IndexArray.IndexOf(FZ50Edit.Item(shiN).FZ50070R)
							' A supplier key not found in FT10IndexArray gives blank supplier and
							' tax-class columns rather than an error.
							If shiDenpNo <> -1 Then
								'仕入先
								shiLVItem.SubItems.Add(FT10ArrayList.Item(CInt(shiDenpNo)).FT10030R)
								shiLVItem.SubItems.Add(Strings.Left(zeiName(FT10ArrayList.Item(CInt(shiDenpNo)).FT10130R, False), 1))
							Else
								shiLVItem.SubItems.Add("") '仕入先
								shiLVItem.SubItems.Add("")
							End If
						Else
							shiLVItem.Text = ""  '仕入日付
							shiLVItem.SubItems.Add("") '仕入先
							shiLVItem.SubItems.Add("")
						End If
						
						shiLVItem.SubItems.Add(FZ50Edit.Item(shiN).FZ50050R)  '単位コード
						shiLVItem.SubItems.Add(kName(FZ50Edit.Item(shiN).FZ50010R, FZ50Edit.Item(shiN).FZ50020R))  '品名コード
						shiLVItem.SubItems.Add(FZ50Edit.Item(shiN).FZ50140R) '規格１
						' Quantity and amount are multiplied by cmpMark for the row's FZ50010R and
						' FZ50020R before formatting.
						shiLVItem.SubItems.Add(Format(cmpMark(FZ50Edit.Item(shiN).FZ50010R, FZ50Edit.Item(shiN).FZ50020R) * FZ50Edit.Item(shiN).FZ50180R, editSu(0))) '仕入個数
						shiLVItem.SubItems.Add(FZ50Edit.Item(shiN).FZ50160R)  '仕入単位
						shiLVItem.SubItems.Add(Format(FZ50Edit.Item(shiN).FZ50190R, "#####0.00")) '仕入単価
						shiLVItem.SubItems.Add(Format(cmpMark(FZ50Edit.Item(shiN).FZ50010R, FZ50Edit.Item(shiN).FZ50020R) * FZ50Edit.Item(shiN).FZ50200R, "#,##0"))  '仕入金額
						shiLVItem.SubItems.Add(Strings.Left(SyzeiName(FZ50Edit.Item(shiN).FZ50170R), 1)) '消費税率
						shiLVItem.SubItems.Add(FZ50Edit.Item(shiN).FZ50250R)
						
						.Items.Add(shiLVItem)
						
					Else
						' Summary rows align with detail columns: the label goes under 規格１ after
						' "(", the tax amount goes under unit price, and the total goes under
						' amount, closed by ")". For example, goods 1000 with tax 100 shows "税",
						' "100" and "1,100)".
						shiLVItem.Text = "" '仕入日付
						shiLVItem.SubItems.Add("") '仕入先
						shiLVItem.SubItems.Add("")
						shiLVItem.SubItems.Add("")
						shiLVItem.SubItems.Add("")
						shiLVItem.SubItems.Add("(" & FZ50Edit.Item(shiN).FZ50140R) '規格１
						shiLVItem.SubItems.Add("")
						
						If CLng(FZ50Edit.Item(shiN).FZ50180R) <> 0 Then
							shiLVItem.SubItems.Add("税")
						Else
							shiLVItem.SubItems.Add("")
						End If
						
						' "#,###" prints a zero tax as an empty string.
						shiLVItem.SubItems.Add(Format(CLng(FZ50Edit.Item(shiN).FZ50180R), "#,###")) '仕入個数
						shiLVItem.SubItems.Add(Format(FZ50Edit.Item(shiN).FZ50200R, "#,##0") & ")") '仕入単価
						' The last record, normally the grand total, is tinted so it stands apart.
						If shiN = FZ50Edit.Count - 1 Then
							shiLVItem.BackColor = Color.AliceBlue
						End If
						.Items.Add(shiLVItem)
						
					End If
					
					shiLoopCnt = shiLoopCnt + 1
					' Every 300 rows (300, 600, …) the UI is pumped and the wait cursor is kept;
					' Finally restores the cursor.
					If shiLoopCnt >= 300 Then
						If CSng(shiLoopCnt Mod 300) = 0 Then
							Application.DoEvents()
							System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
						End If
					End If
				Next shiN
				
				' The list is widened when it holds more than 20 records.
				If FZ50Edit.Count > 20 Then
					.Width = 729
				Else
					.Width = 715
				End If
				.Focus()
				shiDispFunc = True
			End With
		Catch ex As Exception
			Throw
		Finally
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		End Try
		
	End Function
	
	'*******************************************************************************
	'機能      :仕入データを編集する
	'返り値    :True    - 正常終了
	'          :False   - 終了でない
	'機能説明  :
	'備考      :
	'*******************************************************************************
	Private Function shiMoDataEdit() As Boolean
		
		' i counts rows in the current group; shiSubK and shiSubTz hold that group's goods and
		' tax, and shiGokei and shiGokeiTz hold the grand totals.
		Dim shiN As Long
		Dim i As Integer
		Dim shiOld As Long
		Dim shiSubK As Long
		Dim shiSubTz As Long
		Dim shiGokei As Long
		Dim shiGokeiTz As Long
		
		Dim shiWork1 As FETCHCLS.FZ50TYPE
		Dim shiWork2 As FETCHCLS.FZ50TYPE
		Dim shiWork3 As FETCHCLS.FZ50TYPE
		
		shiN = 0
		shiOld = 0
		shiSubK = 0
		shiSubTz = 0
		shiGokei = 0
		shiGokeiTz = 0
		i = 0
		
		Try
			'データが一件もない場合
			If FZ50ArrayList.Count <> 0 Then
				
				'ソート済テーブルから一行ずつ読込み
				For shiN = 0 To FZ50ArrayList.Count - 1 Step 1
					
					'部課コードの初回検査処理(合計はじめ)
					If shiOld = 0 Then
						' The first row only records the group key, so no subtotal is written
						' before it.
						shiOld = FZ50ArrayList.Item(shiN).FZ50050R
						
						'部課が変わったか判定
					ElseIf shiOld <> FZ50ArrayList.Item(shiN).FZ50050R Then
						
						'部課の１件目以外で部課が変わった
						If i > 1 Or shiSubTz <> 0 Then
							
							' A subtotal is written only if the group had more than one row or
							' nonzero tax, so a lone goods row without tax gets none.
							shiWork3 = New FETCHCLS.FZ50TYPE
							
							shiWork3.FZ50140R = "伝票No." & CStr(shiOld) & "計"
							shiWork3.FZ50180R = shiSubTz
							shiWork3.FZ50200R = shiSubK + shiSubTz
							
							FZ50Edit.Add(shiWork3)
						End If
						
						shiOld = FZ50ArrayList.Item(shiN).FZ50050R
						shiSubK = 0
						shiSubTz = 0
						i = 0
					End If
					
					' Rows whose FZ50120R is "zeicode" are tax rows: they only feed the totals and
					' are not passed to shiFT50Set.
					If FZ50ArrayList.Item(shiN).FZ50120R <> "zeicode" Then
						
						'仕入データ
						shiFT50Set(shiN, FZ50ArrayList, FZ50Edit)
						
						' FZ50020R "1" adds and any other value subtracts; goods 1000 followed by
						' a non-"1" row of 200 leaves shiSubK at 800.
						If FZ50ArrayList.Item(shiN).FZ50020R = "1" Then
							shiSubK = shiSubK + FZ50ArrayList.Item(shiN).FZ50200R
							shiGokei = shiGokei + FZ50ArrayList.Item(shiN).FZ50200R
						Else
							shiSubK = shiSubK - FZ50ArrayList.Item(shiN).FZ50200R
							shiGokei = shiGokei - FZ50ArrayList.Item(shiN).FZ50200R
						End If
						
						'消費税データ
					Else
						If FZ50ArrayList.Item(shiN).FZ50020R = "1" Then
							' Every tax row of the slip adds to its subtotal, as to the grand tax
							' total.
							shiSubTz = shiSubTz + FZ50ArrayList.Item(shiN).FZ50200R
							shiGokeiTz = shiGokeiTz + FZ50ArrayList.Item(shiN).FZ50200R
						Else
							shiSubTz = shiSubTz - FZ50ArrayList.Item(shiN).FZ50200R
							shiGokeiTz = shiGokeiTz - FZ50ArrayList.Item(shiN).FZ50200R
						End If
						
					End If
					
					' Tax rows count too, so one goods row plus its tax row meets the i > 1 test.
					i = i + 1
					
				Next shiN
				
				'一行以上の場合 ,消費税の場合
				If i > 1 Or shiSubTz <> 0 Then
					
					' The last group has no key change after it, so its subtotal is flushed here.
					shiWork1 = New FETCHCLS.FZ50TYPE
					shiWork1.FZ50140R = "伝票No." & CStr(shiOld) & "計"
					shiWork1.FZ50180R = shiSubTz
					shiWork1.FZ50200R = shiSubK + shiSubTz
					
					FZ50Edit.Add(shiWork1)
					
				End If
				
				'合計行
				shiWork2 = New FETCHCLS.FZ50TYPE
				' The grand total carries all tax in FZ50180R and goods plus tax in FZ50200R.
				shiWork2.FZ50140R = "◆◇ 合計 ◇◆"
				shiWork2.FZ50180R = shiGokeiTz
				shiWork2.FZ50200R = shiGokei + shiGokeiTz
				
				FZ50Edit.Add(shiWork2)
				
			End If
			
			' An empty FZ50ArrayList adds nothing and still returns True.
			shiMoDataEdit = True
		Catch ex As Exception
			Throw
		End Try
		
	End Function
End Class
