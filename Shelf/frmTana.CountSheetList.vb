' Builds a stock-count sheet on this form: it fills the cmbStart/cmbEnd range lists from one of
' two master tables, loads count records for the selected date and range, merges figures from the
' current stock list into them, then shows them in printView with a total row. bunSet or codeSet
' fills the range lists, and only bunSet fills the shared FS40ArrayList. get棚卸データ fills the shared
' FZ60ArrayList and zaikoArrayList. 棚卸記入表DispFunc only reads those three lists, so it must run
' after get棚卸データ, with FS40ArrayList already loaded.
Partial Public Class frmTana
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

#End Region

    ''' <summary>
    ''' Each entry is the code padded to 3 characters plus the first 8 characters of the name, so
    ''' code "5" with name "Groceries Dept" becomes "5  Grocerie". Both lists get the same entries,
    ''' and the function returns True unless an exception is rethrown.
    ''' </summary>
    Private Function bunSet(Optional ByVal blnSw As Boolean = False) As Boolean

        Dim sqlSt As String
        Dim ArrayListIndex As Integer
        Try
            ArrayListIndex = 0

            ' コンボボックスの初期化
            Me.cmbStart.Items.Clear()
            Me.cmbEnd.Items.Clear()

            ' 部門マスタ読込
            sqlSt = "select * from FS40 order by FS40010"
            ' When the fetch fails, the range lists are locked and "all" is forced on, so get棚卸データ
            ' builds no range filter.
            If Not fetchFS40(sqlSt, FS40ArrayList) Then
                Me.cmbStart.Enabled = False
                Me.cmbEnd.Enabled = False
                With Me.chkAll
                    .Checked = True
                    .Enabled = False
                End With
                GoTo exitFunc
            Else
                ' コンボボックス初期値設定
                For ArrayListIndex = 0 To FS40ArrayList.Count - 1
                    Me.cmbStart.Items.Add(FS40ArrayList.Item(ArrayListIndex).FS40010R.PadRight(3) & Strings.Left(FS40ArrayList.Item(ArrayListIndex).FS40020R, 8))
                    Me.cmbEnd.Items.Add(FS40ArrayList.Item(ArrayListIndex).FS40010R.PadRight(3) & Strings.Left(FS40ArrayList.Item(ArrayListIndex).FS40020R, 8))
                Next

                ' When the fetch succeeds, at least one row is needed, because setting index 0 on
                ' an empty list throws.
                Me.cmbStart.SelectedIndex = 0
                Me.cmbEnd.SelectedIndex = 0

                If blnSW Then Me.chkAll.Checked = True
            End If

            ' 関数復帰値
exitFunc:
            Return True

        Catch exc As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' This works like bunSet, but its entries are the code padded to 13 characters plus the first
    ''' 6 characters of FS30030R, and it reads into a local list, so FS40ArrayList keeps its old
    ''' contents.
    ''' </summary>
    Private Function codeSet(Optional ByVal blnSw As Boolean = False) As Boolean

        Dim sqlSt As String
        Dim FS30ArrayList As New ArrayList
        Dim ArrayListIndex As Integer
        Try
            ArrayListIndex = 0

            ' コンボボックスの初期化
            Me.cmbStart.Items.Clear()
            Me.cmbEnd.Items.Clear()

            ' 分類マスタ読込
            sqlSt = "select * from FS30 order by FS30010"
            ' On failure both lists stay empty and chkAll keeps its current state.
            If Not fetchFS30(sqlSt, FS30ArrayList) Then
                GoTo exitFunc
            Else
                ' コンボボックス初期値設定
                Me.cmbStart.Items.Clear()
                Me.cmbEnd.Items.Clear()

                For ArrayListIndex = 0 To FS30ArrayList.Count - 1
                    Me.cmbStart.Items.Add(FS30ArrayList.Item(ArrayListIndex).FS30010R.PaDRight(13) & _
                                            Strings.Left(FS30ArrayList.Item(ArrayListIndex).FS30030R, 6))
                    Me.cmbEnd.Items.Add(FS30ArrayList.Item(ArrayListIndex).FS30010R.PaDRight(13) & _
                                        Strings.Left(FS30ArrayList.Item(ArrayListIndex).FS30030R, 6))
                Next

                Me.cmbStart.SelectedIndex = 0
                Me.cmbEnd.SelectedIndex = 0

                ' This re-enables "all", which bunSet may have disabled after a failed fetch.
                Me.chkAll.Enabled = True
            End If

            ' 関数復帰値
exitFunc:
            Return True

        Catch exc As Exception

            Throw
        End Try

    End Function

    Private Function get棚卸データ() As Boolean

        Dim sqlSt As String = Nothing
        Dim sqlSt2 As String = Nothing
        Dim lngBI As Long
        Dim intZaiIndex As ArrayList
        Dim ArrayListIndex As Integer
        Dim lng子番号 As Long

        Try

			' 開始終了コードチェック
            If startEndCheck() = Nothing Then
                ' 棚卸ファイル読込
                sqlSt = "select * from FZ60"
                sqlSt = sqlSt & " where FZ60010 = '" & selDate() & "'"
                ' The range filter is added only when "all" is unchecked, and it uses the same
                ' sort key column as the ORDER BY.
                If Not Me.chkAll.Checked Then
                    sqlSt = sqlSt & " and " & sortKeySet() & " between "
                    sqlSt = sqlSt & "'" & startCodeSet() & "'"
                    sqlSt = sqlSt & " and '" & endCodeSet() & "'"
                End If
                ' 20071015 標準に該当する商品のみ抽出
                sqlSt = sqlSt & " and FZ60020 = (select FS30010 from FS30 where FS30010 = FZ60020)"
                sqlSt = sqlSt & " order by " & sortKeySet()
                ' インデックス追加　2007/12/27
                If Me.opCode.Checked = False Then
                    sqlSt = sqlSt & ",FZ60020"
                End If

                If fetchFZ60(sqlSt, FZ60ArrayList) Then
                    blnTanaExist = tanaDataExist() ' 前回棚卸データ存在チェック

                    ' 現在庫レコードを全件取り込み
                    If cmpZaiko(selDate(), startCodeSet(), endCodeSet(), IIf(opTana.Checked, "3", IIf(opBun.Checked, "2", "1")), zaikoArrayList) Then

                        ' The codes are kept in the same order as zaikoArrayList, so a position
                        ' found by IndexOf is also an index into zaikoArrayList.
                        intZaiIndex = New ArrayList()
                        ' 商品コードのコレクションを作成
                        For lngBI = 0 To zaikoArrayList.Count - 1
                            intZaiIndex.Add(zaikoArrayList(lngBI).zaiCode)
                        Next

                        ' 現在庫と棚卸の商品が一致するものに棚卸数を入れる
                        For ArrayListIndex = 0 To FZ60ArrayList.Count - 1
                            ' IndexOf returns the first match, or -1, and count rows with no stock
                            ' entry are left unchanged.
                            lng子番号 = intZaiIndex.IndexOf(FZ60ArrayList(ArrayListIndex).FZ60020R)
                            If lng子番号 <> -1 Then
                                ' クーポン時の単価取得
                                If FC00310Z = "2" Then
                                    If zaikoArrayList(lng子番号).zaiKuriTanka <> 0 Then
                                        ' 現在庫単価をセット
                                        FZ60ArrayList(ArrayListIndex).FZ60060R = zaikoArrayList(lng子番号).zaiKuriTanka
                                    End If
                                End If
                                ' 前回棚卸終了時の繰越数量をセット
                                FZ60ArrayList(ArrayListIndex).FZ60090R = zaikoArrayList(lng子番号).zaiTasu + zaikoArrayList(lng子番号).zaiKuri + zaikoArrayList(lng子番号).zaiNyu - zaikoArrayList(lng子番号).zaiSyu
                                ' 当日売上があった場合の実在庫
                                ' 前回繰越数が負数の場合、繰越数量は、棚卸数とする。
                                ' ②前回棚卸終了時点での「棚卸繰越数」が０以下である場合
                                '   　商品単位で、「棚卸数」に当日売上数を加算する。
                                If chkTanaSet.Checked AndAlso Not blnTanaExist Then
                                    FZ60ArrayList(ArrayListIndex).FZ60050R = FZ60ArrayList(ArrayListIndex).FZ60090R
                                End If
                            End If
                        Next

                    End If
                End If
            End If

            Return True

        Catch exc As Exception

            Throw
        End Try

    End Function

	''' <summary>
	''' Shows one row per count record whose code is found in zaikoArrayList. Records without a
	''' match are left out of both the view and the total.
	''' </summary>
	Private Function 棚卸記入表DispFunc() As Boolean

		Dim lngBI As Integer = 0			' FZ60インデックス
		Dim lngBI2 As Long = 0				' FZ60->現在庫、FS40インデックス
		Dim expQty As Long				' 期待在庫数量
		Dim tanaKosu As Long = 0			' 棚数
		Dim SIICX As System.Windows.Forms.ListViewItem	' データセット用
		Dim lngFZ60rec As Long			' 棚卸レコード数
		Dim zaiCodeIndex As ArrayList	' 在庫コードコレクション
		Dim bunIndex As ArrayList		' 部門コードコレクション
		Dim zaiIndex As Long
		Dim bunIndex2 As Long

		Try
			' This count decides both the expected-quantity format and whether a total row is
			' added.
			lngFZ60rec = FZ60CNT(FZ60ArrayList) ' 棚卸レコードカウント

			' データビューオブジェクトの作成
			With Me.printView
				'　すでにListViewItemがあれば一旦クリア
				.Items.Clear()

				' 商品コードのコレクションを作成
                zaiCodeIndex = New ArrayList()
                For lngBI2 = 0 To zaikoArrayList.Count - 1
                    zaiCodeIndex.Add(zaikoArrayList.Item(lngBI2).zaiCode)
				Next

				' 部門コードコレクションを作成
                bunIndex = New ArrayList()
                For lngBI2 = 0 To FS40ArrayList.Count - 1
                    bunIndex.Add(FS40ArrayList.Item(lngBI2).FS40010R)
				Next

                For lngBI = 0 To FZ60ArrayList.Count - 1

					' 商品コードを利用して名称を出力
                    zaiIndex = zaiCodeIndex.IndexOf(FZ60ArrayList(lngBI).FZ60020R)

                    If zaiIndex <> -1 Then
                        SIICX = New System.Windows.Forms.ListViewItem
                        SIICX.Text = FZ60ArrayList(lngBI).FZ60020R
                        SIICX.SubItems.Add(zaikoArrayList(zaiIndex).zaiName)

                        ' Positions in bunIndex match FS40ArrayList, and when no match is found
                        ' the raw department code is shown instead of a name.
                        bunIndex2 = bunIndex.IndexOf(FZ60ArrayList(lngBI).FZ60030R)

                        If bunIndex2 <> -1 Then
                            ' 部門名
                            SIICX.SubItems.Add(FS40ArrayList(bunIndex2).FS40020R)
                        Else
                            ' 部門名扱い
                            SIICX.SubItems.Add(FZ60ArrayList(lngBI).FZ60030R)
                        End If

                        SIICX.SubItems.Add(FZ60ArrayList(lngBI).FZ60040R)
                        ' 数量は小数点を考えなくともよい
                        SIICX.SubItems.Add(Format(FZ60ArrayList(lngBI).FZ60090R, editSu(0)))
                        ' 棚卸数量が０の場合、ブランクとする
                        If FZ60ArrayList(lngBI).FZ60050R <> 0 Then
                            SIICX.SubItems.Add(Format(FZ60ArrayList(lngBI).FZ60050R, editSu(0)))
                        Else
                            SIICX.SubItems.Add("")
                        End If
                        SIICX.SubItems.Add(Format(FZ60ArrayList(lngBI).FZ60060R, "#####0.00"))

                        ' 期待在庫数と実在庫数の計算
                        expQty = cmpDec(FZ60ArrayList(lngBI).FZ60050R, FZ60ArrayList(lngBI).FZ60060R)
                        tanaKosu = tanaKosu + expQty
                        ' Spool数量に小数点が設定されているか
                        If lngFZ60rec > 0 Then
                            ' "#,##0" prints zero as "0", while "#,###" prints zero as an empty
                            ' string.
                            SIICX.SubItems.Add(Format(expQty, "#,##0"))
                        Else
                            SIICX.SubItems.Add(Format(expQty, "#,###"))
                        End If
                        ' 作成したリストビューを表示
                        .Items.Add(SIICX)
                    End If

				Next

				If lngFZ60rec > 0 Then
					' A new item already has one empty subitem, so the label lands in the name
					' column, and after five blanks the total lands in the eighth column, under
					' the per-row cmpDec values.
					SIICX = New System.Windows.Forms.ListViewItem
					SIICX.SubItems.Add("【合計】")
					SIICX.SubItems.Add("")
					SIICX.SubItems.Add("")
					SIICX.SubItems.Add("")
					SIICX.SubItems.Add("")
					SIICX.SubItems.Add("")
					SIICX.SubItems.Add(Format(tanaKosu, "#,##0"))
					.Items.Add(SIICX)
				End If
			End With

			' The width is chosen from the total record count, not from the number of rows shown.
			If FZ60ArrayList.Count >= 20 Then
				Me.printView.Width = 679
			Else
				Me.printView.Width = 665
			End If

			Return True

		Catch exc As Exception

			Throw
		End Try

	End Function

End Class
