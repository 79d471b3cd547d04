' Computes the moving-average cost of goods sold for one inventory item by replaying its movement
' rows in order. 在庫管理売上原価 picks a date window from the closing day FC00280Z and the input month.
' It has FZ50データ抽出 filter the shared FZ50 list down to that item and window, then walks the rows.
' 入出庫明細売上原価添付 walks rows fetched by SQL the same way, and the two getters only read the list it
' builds, so it must run first. Option Strict Off lets ArrayList elements be read by late binding.
Option Strict Off
Option Explicit On

Imports AxFBR
Partial Module COMMONMDL

	'***********************************************************************************
	'*     処 理 名  : 在庫管理売上原価
	'*-----------------------------------------------------------------------------------
	'*-----------------------------------------------------------------------------------
	'*     備    考  :
	'************************************************************************************
	' 在庫管理売上原価 From PR10
	'******************************** 引数 *********************************************
	'SyuSw         (I)   Str   Before/First
	'i             (I)   Lng   在庫データカウント
	Public Function 在庫管理売上原価(ByVal SyuSw As String, ByRef zaikoR As System.Collections.ArrayList, ByRef zaikoIndexArray As System.Collections.ArrayList, ByRef FZ60SearchArray As System.Collections.ArrayList, ByRef FZ60SearchIndexArray As System.Collections.ArrayList, ByVal i As Long, ByVal inpDate As String, ByRef FZ50ArrayList As System.Collections.ArrayList, ByRef FZ50IndexArray As System.Collections.ArrayList) As Single

		Dim bPrUsed As Boolean
		Dim syokei, syokeiSuryo As Single
		'前年末月日
		Dim wFdate As String

		Dim bFlg As Boolean

		'取消用開始月日格納
		Dim startYMD As String

		'1か月分の月末データ格納用
		Dim ArrayTukiM() As String = New String() {}

		Dim FZaikoR50Array As New System.Collections.ArrayList

		Dim j As Long
		Dim index As Long

		'仮在庫（当月分）
		Dim syaTasu As Single
		Dim Buy_Tasu As Single
		Dim 売上原価 As Single

		Dim endDate As String

		'抽出日付分割用配列
		Dim inpDateSplit() As String = New String() {}

		'取消用開始日付格納
		Dim topDate As String

		'前年末月日分割用配列
		Dim wFdateSplit() As String = New String() {}

		Dim cariIndex As Long

		Dim bMind As Boolean
		Dim fZ60AskD, fZ60LastD As Long

		Try
			' inpDate is split on sMark, and its first two parts are used as year and month, so it
			' must carry them in that order.
			inpDateSplit = Split(inpDate, sMark)
			' Month-end days are indexed by month minus one. February is always 29, so month "02"
			' gives day 29 in any year.
			ArrayTukiM = New String() {"31", "29", "31", "30", "31", "30", "31", "31", "30", "31", "30", "31"}

			' Any SyuSw other than the exact text "Before" takes the second branch.
			If SyuSw = "Before" Then
				'メンテナンス日は月別の末日である場合(２月は現在のとこは考慮せず）
				If FC00280Z = lastDay Then
					'前年末
					wFdate = DateAdd("m", -1, inpDate & sMark & "01")
					' DateAdd returns a Date that becomes text by the current culture before it is
					' split on sMark. The culture's short date format must therefore use sMark and
					' put year, then month, first.
					wFdateSplit = Split(wFdate, sMark)
				Else
					' With closing day 20 and inpDate month 5, wFdate becomes day 21 of month 4,
					' while startYMD below becomes day 20 of month 4.
					wFdate = DateAdd("m", -1, inpDate & sMark & FC00280Z)
					wFdate = DateAdd("d", 1, wFdate)
					wFdateSplit = Split(wFdate, sMark)
				End If

				'対象となる在庫コードの存在確認
				bMind = False
				fZ60AskD = 0
				fZ60LastD = 0
				' IndexOf and LastIndexOf bound one range, which assumes every entry for this code
				' sits contiguously in FZ60SearchIndexArray, parallel to FZ60SearchArray.
				fZ60AskD = FZ60SearchIndexArray.IndexOf(zaikoR(i).zaiCode)
				fZ60LastD = FZ60SearchIndexArray.LastIndexOf(zaikoR(i).zaiCode)
				If Not (fZ60AskD = -1) And Not (fZ60LastD = -1) Then
					For index = fZ60AskD To fZ60LastD
						' Only the first entry in the range with a non-zero FZ60050R supplies
						' topDate; later entries are ignored.
						If FZ60SearchArray(index).FZ60050R <> 0 Then
							'該当在庫コードファイル確定
							'First最終日計処理月格納
							topDate = FZ60SearchArray(index).FZ60010R
							bMind = True
							'編集終了
							Exit For
						End If
					Next index
				End If

				'取消の場合（けんさくようにんしきコードが通った場合）
				If bMind = True Then
					'Firstファイル（当月）から繰越
					If FETCHCLS.zaikoSyu(inpDate, topDate) Then
						'現在年度が最終月である時
						If FC00280Z = lastDay Then
							' The window ends at topDate plus one month, or at the day after
							' topDate's closing day. FZ50データ抽出 orders the bounds, so either side
							' may be the earlier.
							endDate = DateAdd("m", 1, topDate)
							startYMD = wFdateSplit(0) & sMark & wFdateSplit(1) & sMark & ArrayTukiM(CInt(wFdateSplit(1)) - 1) 'カレントの一月前末日
						Else
							endDate = DateAdd("d", 1, topDate & sMark & FC00280Z)
							startYMD = wFdateSplit(0) & sMark & wFdateSplit(1) & sMark & FC00280Z 'カレントの一月前末日
						End If
					Else
						在庫管理売上原価 = -999999
						' -999999 bypasses the Math.Abs applied to normal results, so a caller
						' must check for this value before treating the result as a cost.
						Exit Function
					End If
					'FZ50抽出
					bFlg = FZ50データ抽出(zaikoR(i).zaiCode, FZ50ArrayList, FZaikoR50Array, FZ50IndexArray, startYMD, endDate)
				Else
					'現在年度が最終月である時
					If FC00280Z = lastDay Then
						'                     "年"                    "月"     月の最終日           日
						startYMD = wFdateSplit(0) & sMark & wFdateSplit(1) & sMark & ArrayTukiM(CInt(wFdateSplit(1)) - 1) 'カレントの一月前末日
					Else
						startYMD = wFdateSplit(0) & sMark & wFdateSplit(1) & sMark & FC00280Z 'カレントの一月前末日
					End If
					' Without an active entry, endDate is Nothing, so only rows up to startYMD are
					' extracted.
					bFlg = FZ50データ抽出(zaikoR(i).zaiCode, FZ50ArrayList, FZaikoR50Array, FZ50IndexArray, startYMD, Nothing)
				End If
				syaTasu = zaikoR(i).zaiTasu '仮在庫量初期化
				' Opening stock is zaiTasu valued at zaiTgTanka through cmpDec. The other branch
				' adds zaiKuri and uses zaiIdoTanka instead.
				Buy_Tasu = cmpDec(CSng(zaikoR(i).zaiTasu), CSng((zaikoR(i).zaiTgTanka)))
				If bFlg = True Then
					For j = 0 To FZaikoR50Array.Count - 1
						' Rows whose FZ50120R is not in zaikoIndexArray are skipped and change
						' neither quantity nor amount.
						cariIndex = zaikoIndexArray.IndexOf(FZaikoR50Array(j).FZ50120R)
						If cariIndex <> -1 Then 'I記事でないとき
							' Type "3" rows move stock: FZ50020R "1" adds quantity and
							' tax-excluded amount, and any other value subtracts them. Every other
							' type is treated as an issue.
							If FZaikoR50Array(j).FZ50010R = "3" Then
								If FZaikoR50Array(j).FZ50020R = "1" Then
									'転送居残区分値は１
									syaTasu = syaTasu + FZaikoR50Array(j).FZ50180R
									'在庫金額に代入
									Buy_Tasu = Buy_Tasu + 税抜金額計算(FZaikoR50Array(j).FZ50040R, _
									                  FZaikoR50Array(j).FZ50170R, _
									                  FZaikoR50Array(j).FZ50200R)
								Else
									'転送居残区分値は１以外
									'＝減とする
									syaTasu = syaTasu - FZaikoR50Array(j).FZ50180R
									'在庫金額に代入
									Buy_Tasu = Buy_Tasu - 税抜金額計算(FZaikoR50Array(j).FZ50040R, _
									                  FZaikoR50Array(j).FZ50170R, _
									                  FZaikoR50Array(j).FZ50200R)
								End If
							Else
								売上原価 = cmp売上原価(Buy_Tasu, syokei, syaTasu, syokeiSuryo, True)
								' The unit cost is taken before this issue's quantity joins
								' syokeiSuryo, so each issue is costed on the stock just before
								' it.
								syokeiSuryo = syokeiSuryo + FZaikoR50Array(j).FZ50180R
								syokei = syokei + CSng(cmpDec(CSng(FZaikoR50Array(j).FZ50180R), 売上原価))
								' bPrUsed stays False when no issue row passes, and the final
								' cmp売上原価 call receives that flag.
								bPrUsed = True
							End If
						End If
					Next j
				End If
			Else
				'メンテナンス日は月別の末日である場合(２月は現在のとこは考慮せず）
				If FC00280Z = lastDay Then
					' With a month-end closing day, the window is the first to the month-end day
					' of inpDate's month.
					endDate = inpDateSplit(0) & sMark & inpDateSplit(1) & sMark & "01"
					'                     "年"               "月"     月の最終日
					startYMD = inpDateSplit(0) & sMark & inpDateSplit(1) & sMark & ArrayTukiM(CInt(inpDateSplit(1)) - 1)
				Else
					' Otherwise the window runs from the day after the previous closing day to
					' this one. For example, closing day 20 in month 5 gives day 21 of month 4
					' through day 20 of month 5.
					endDate = DateAdd("m", -1, inpDateSplit(0) & sMark & inpDateSplit(1) & sMark & FC00280Z)
					endDate = DateAdd("d", 1, endDate)
					startYMD = inpDateSplit(0) & sMark & inpDateSplit(1) & sMark & FC00280Z
				End If
				'■FZ50データ抽出
				bFlg = FZ50データ抽出(zaikoR(i).zaiCode, FZ50ArrayList, FZaikoR50Array, FZ50IndexArray, startYMD, endDate)
				'仮在庫
				syaTasu = zaikoR(i).zaiTasu + zaikoR(i).zaiKuri
				Buy_Tasu = cmpDec(CSng(syaTasu), CSng(zaikoR(i).zaiIdoTanka))
				If bFlg = True Then
					For j = 0 To FZaikoR50Array.Count - 1 '最後の値指定
						cariIndex = zaikoIndexArray.IndexOf(FZaikoR50Array(j).FZ50120R)

						If cariIndex <> -1 Then 'I記事でないとき
							If FZaikoR50Array(j).FZ50010R = "3" Then
								If FZaikoR50Array(j).FZ50020R = "1" Then
									'転送居残区分値は１
									syaTasu = syaTasu + FZaikoR50Array(j).FZ50180R
									'在庫金額に代入
									Buy_Tasu = Buy_Tasu + 税抜金額計算(FZaikoR50Array(j).FZ50040R, _
									                  FZaikoR50Array(j).FZ50170R, _
									                  FZaikoR50Array(j).FZ50200R)
								Else
									'転送居残区分値は１以外
									'＝減とする
									syaTasu = syaTasu - FZaikoR50Array(j).FZ50180R
									'在庫金額に代入
									Buy_Tasu = Buy_Tasu - 税抜金額計算(FZaikoR50Array(j).FZ50040R, _
									                  FZaikoR50Array(j).FZ50170R, _
									                  FZaikoR50Array(j).FZ50200R)
								End If
							Else
								'売上数量 売上金額計
								売上原価 = cmp売上原価(Buy_Tasu, syokei, syaTasu, syokeiSuryo, True)

								syokeiSuryo = syokeiSuryo + FZaikoR50Array(j).FZ50180R
								syokei = syokei + CSng(cmpDec(CSng(FZaikoR50Array(j).FZ50180R), 売上原価))
								bPrUsed = True
							End If
						End If
					Next j
				End If
			End If
			在庫管理売上原価 = System.Math.Abs(cmp売上原価(Buy_Tasu, syokei, syaTasu, syokeiSuryo, bPrUsed))
		Catch ex As Exception
			' The exception is rethrown unchanged, with no cleanup.
			Throw
		End Try
	End Function
	'***********************************************************************************
	'*     処 理 名  : FZ50データ抽出
	'*-----------------------------------------------------------------------------------
	'*     備    考  : 在庫コードの明細を日付の範囲（両端を含む）で順に抜き出す。
	'*                 日付は前後どちらで渡してもよい。endDate=Nothing は下限なし
	'************************************************************************************
	Public Function FZ50データ抽出(ByVal code As String, ByRef FZ50ArrayList As System.Collections.ArrayList, ByRef outArray As System.Collections.ArrayList, ByRef indexArray As System.Collections.ArrayList, ByVal startDate As String, ByVal endDate As String) As Boolean
		Dim fromDate As String = ""
		Dim toDate As String = startDate
		Dim j As Long
		Try
			' Bounds and FZ50040R are compared as strings, so all must share one fixed-width
			' format for string order to match date order.
			If endDate <> Nothing Then
				If endDate < startDate Then
					fromDate = endDate
				Else
					fromDate = startDate
					toDate = endDate
				End If
			End If
			' outArray is cleared first, so any rows it held are lost.
			outArray.Clear()
			For j = 0 To FZ50ArrayList.Count - 1
				' indexArray must be parallel to FZ50ArrayList and at least as long. Matching rows
				' keep source order, which the replay loops depend on.
				If indexArray(j) = code AndAlso FZ50ArrayList(j).FZ50040R >= fromDate AndAlso FZ50ArrayList(j).FZ50040R <= toDate Then
					outArray.Add(FZ50ArrayList(j))
				End If
			Next j
			' False means no row matched, and the caller then skips its replay loop.
			Return outArray.Count > 0
		Catch ex As Exception
			Throw
		End Try
	End Function

	'***********************************************************************************
	'*     処 理 名  : 入出庫明細売上原価添付
	'*-----------------------------------------------------------------------------------
	'*     備    考  : 当月の明細を移動平均で再計算し、出庫明細ごとの売上原価(FZ50190R)と
	'*                 最後に次月繰越の評価単価を idoArrayList に入れる（在庫管理売上原価 Next と同じ計算）
	'************************************************************************************
	Public Function 入出庫明細売上原価添付(ByRef zaikoArrayList As System.Collections.ArrayList, ByVal strSQL As String, ByRef idoArrayList As System.Collections.ArrayList, ByVal i As Long) As Boolean
		Dim meiArray As New System.Collections.ArrayList
		Dim syaTasu, Buy_Tasu, syokei, syokeiSuryo As Single
		Dim bPrUsed As Boolean
		Dim kuri As New FETCHCLS.FZ50TYPE
		Dim j As Long
		Try
			' Cleared first, so after a failed fetch the list stays empty and 最終売上原価取得 returns 0.
			idoArrayList.Clear()
			If FETCHCLS.fetchMei(strSQL, meiArray) = False Then Return False
			'前月繰越（移動平均単価）
			syaTasu = zaikoArrayList(i).zaiTasu + zaikoArrayList(i).zaiKuri
			Buy_Tasu = cmpDec(CSng(syaTasu), CSng(zaikoArrayList(i).zaiIdoTanka))
			' Every fetched row is replayed, with no zaikoIndexArray filter or date window. strSQL
			' must therefore select only this item's rows, in order.
			For j = 0 To meiArray.Count - 1
				If meiArray(j).FZ50010R = "3" Then
					If meiArray(j).FZ50020R = "1" Then
						syaTasu = syaTasu + meiArray(j).FZ50180R
						Buy_Tasu = Buy_Tasu + 税抜金額計算(meiArray(j).FZ50040R, meiArray(j).FZ50170R, meiArray(j).FZ50200R)
					Else
						syaTasu = syaTasu - meiArray(j).FZ50180R
						Buy_Tasu = Buy_Tasu - 税抜金額計算(meiArray(j).FZ50040R, meiArray(j).FZ50170R, meiArray(j).FZ50200R)
					End If
				Else
					'出庫時点の売上原価
					meiArray(j).FZ50190R = cmp売上原価(Buy_Tasu, syokei, syaTasu, syokeiSuryo, True)
					syokeiSuryo = syokeiSuryo + meiArray(j).FZ50180R
					syokei = syokei + CSng(cmpDec(CSng(meiArray(j).FZ50180R), meiArray(j).FZ50190R))
					bPrUsed = True
					idoArrayList.Add(meiArray(j))
				End If
			Next j
			'次月繰越の評価単価
			kuri.FZ50190R = System.Math.Abs(cmp売上原価(Buy_Tasu, syokei, syaTasu, syokeiSuryo, bPrUsed))
			' The carry-forward entry is appended last, and 最終売上原価取得 relies on that position.
			idoArrayList.Add(kuri)
			Return True
		Catch ex As Exception
			Throw
		End Try
	End Function

	'出庫明細（伝票区分・取引区分・伝票番号・行）の売上原価。無ければ0
	Public Function 入出庫明細売上原価取得(ByVal idoArrayList As System.Collections.ArrayList, ByVal k1 As String, ByVal k2 As String, ByVal k3 As Long, ByVal k4 As Integer) As Single
		For Each mei As FETCHCLS.FZ50TYPE In idoArrayList
			' The first match on all four keys wins. A return of 0 cannot be told apart from a
			' genuine zero cost.
			If mei.FZ50010R = k1 And mei.FZ50020R = k2 And mei.FZ50050R = k3 And mei.FZ50060R = k4 Then Return mei.FZ50190R
		Next
		Return 0
	End Function

	'次月繰越の評価単価（入出庫明細売上原価添付の最後）
	Public Function 最終売上原価取得(ByVal idoArrayList As System.Collections.ArrayList) As Single
		If idoArrayList.Count = 0 Then Return 0
		' On a list not built by 入出庫明細売上原価添付, the last element may be an ordinary issue row.
		Return idoArrayList(idoArrayList.Count - 1).FZ50190R
	End Function
End Module
