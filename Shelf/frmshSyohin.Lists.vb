' Totals the item records by department and fills two list views on the form from ArrayLists of
' late-bound records. bunKeiAdd reads the item records once, in order, and adds a row to bunKei
' each time the department code changes, then adds one row for the last department and one grand
' total row. syDispFunc shows the item rows in syView and takes each item's rate against what
' bunKeiKin returns for its department. tk_header_DispFunc shows the header rows in tk_header and
' takes rates against what 仕入合計 returns. Both display methods show the wait cursor while they fill
' the view and rethrow any error.
Partial Public Class frmshSyohin
    Inherits System.Windows.Forms.Form

    '仕入・商品関連

    '■2002/02/05 追加 ここから
    Private Function bunKeiAdd(ByRef FS30ArrayList As ArrayList, _
                               ByRef bunKei As ArrayList) As Boolean

        ' 機能      : 部門ごとの売上計を集計してArrayListに格納
        '
        ' 返り値    : True   ..正常終了
        '
        ' 機能説明  : 商品台帳テーブルの内容を、部門ごとに集計し、部門計と総計をArrayListに格納する。
        '             この場合、全部でn部門あれば、引数の配列データはn+1行となる。最終行が総計。
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
        Dim i As Integer = 0   ' ループカウンタ
        Dim j As Integer = 0   ' ループカウンタ
        ' Stays Nothing until the first non-dummy record, which opens the first department.
        Dim sv_bunCd As String = Nothing      ' ブレーク判定用部門コード
        ' m holds the running department totals and k the grand totals; index 0 is syMuri and
        ' index 1 is syRuri.
        Dim m(1) As Long       ' 部門計用バッファ
        Dim k(1) As Long

        Dim wk As FETCHCLS.bunKei             ' 作業用クラス
        Dim wk2 As FETCHCLS.bunKei            ' 作業用クラス
        Dim wk3 As FETCHCLS.bunKei            ' 作業用クラス

        Try
            ' FS30を部門ごとに集計
            For i = 0 To FS30ArrayList.Count - 1
                'データがダミーレコード(最終行にある商品コードがnullのレコード)でない時だけ計算をする
                If FS30ArrayList(i).syCode <> Nothing Then
                    '部門が初期の時は(1件目)、何もしない
                    If sv_bunCd = Nothing Then
                        ' The first record only sets the department; no total row is written yet.
                        sv_bunCd = FS30ArrayList(i).syBunCode
                    Else
                        '部門のブレークをチェック。ブレークしていたら計教をArrayListに追加していく
                        If FS30ArrayList(i).syBunCode <> sv_bunCd Then
                            ' 部門計を作成
                            wk2 = New FETCHCLS.bunKei
                            ' Records must arrive grouped by department, because a code that comes
                            ' back later starts a second row for the same department. For example,
                            ' A:100, A:50, B:30 in syMuri writes A with 150 when B is reached.
                            wk2.bunCd = sv_bunCd
                            wk2.bunMuri = m(0)
                            wk2.bunRuri = m(1)
                            bunKei.Add(wk2)
                            ' Resets the buffer so that the next department starts from zero.
                            For j = 0 To 1
                                m(j) = 0
                            Next

                            sv_bunCd = FS30ArrayList(i).syBUnCode
                        End If
                    End If
                    ' 商品単位で、部門計と総計の集計を行っていく
                    m(0) += FS30ArrayList(i).syMuri
                    m(1) += FS30ArrayList(i).syRuri
                    k(0) += FS30ArrayList(i).syMuri
                    k(1) += FS30ArrayList(i).syRuri
                End If
            Next

            ' 最後の部門計を作成
            wk3 = New FETCHCLS.bunKei
            ' Written even when no non-dummy record was seen, which gives a row with no department
            ' code and zero amounts. In the example above this row is B with 30.
            wk3.bunCd = sv_bunCd
            wk3.bunMuri = m(0)
            wk3.bunRuri = m(1)
            bunKei.Add(wk3)

            ' 総計行の追加
            wk = New FETCHCLS.bunKei
            ' The grand total row leaves bunCd unset; in the example it holds 180. Rows are
            ' appended to whatever bunKei already holds.
            wk.bunMuri = k(0)
            wk.bunRuri = k(1)
            bunKei.Add(wk)

            Return True
        Catch ex As Exception
            ' Errors propagate to the caller, so True is the only value returned.
            Throw
        End Try
    End Function
    '■2002/02/05 追加 ここまで

    ''' <summary>商品別の売上明細を表示する。</summary>
    Private Function syDispFunc(ByRef FS30ArrayList As ArrayList) As Boolean
        Dim i As Integer = 0        ' ループカウンタ
        Dim s_count As Long         ' 件数
        ' Index of the last record; its syRuri is the denominator for the rate of dummy rows.
        Dim n As Long               ' 最終行を取得する。終了タイミング
        Dim buriRate As Single = 0.0    '粗利率
        Dim syItem As ListViewItem

        Dim rwork1 As Long    '部門計無利
        Dim rwork2 As Single  '再表示判定用

        ' 件数の初期化
        n = FS30ArrayList.Count - 1
        s_count = 0
        Try

            '砂時計マウスポインタ表示
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' With an empty list the view is neither cleared nor resized, and the method still
            ' returns True.
            If FS30ArrayList.Count = 0 Then
            Else
                With syView
                    .Items.Clear()
                    ' データセットをｌｖｍｇｒに入れる
                    For i = 0 To FS30ArrayList.Count - 1
                        'データ(商品コード)を入れる
                        syItem = New ListViewItem
                        syItem.Text = FS30ArrayList(i).syCode
                        syItem.SubItems.Add(FS30ArrayList(i).syName)
                        'ダミーレコード(最終行にある商品コードがnullのレコード)は商品名を表示せず、数量・売上金額の累計のみ表示させる
                        If FS30ArrayList(i).syCode <> Nothing Then
                            ' Dummy rows leave the quantity columns blank but still show the
                            ' amounts.
                            syItem.SubItems.Add(Format(FS30ArrayList(i).syMsu, COMMONMDL.editSu(0)))
                        Else
                            syItem.SubItems.Add("")
                        End If
                        syItem.SubItems.Add(Format(FS30ArrayList(i).syMuri, "#,##0"))
                        If FS30ArrayList(i).syCode <> Nothing Then
                            syItem.SubItems.Add(Format(FS30ArrayList(i).syRsu, COMMONMDL.editSu(0)))
                        Else
                            syItem.SubItems.Add("")
                        End If
                        syItem.SubItems.Add(Format(FS30ArrayList(i).syRuri, "#,##0"))

                        '粗利率の計算
                        If FS30ArrayList(i).syCode = Nothing Then

                            '条件判定の追加 2002/02/22
                            If FS30ArrayList(i).syRuri <> 0 And FS30ArrayList(n).syRuri <> 0 Then
                                ' A dummy row's rate is its syRuri as a percentage of the last
                                ' record's syRuri; 300 over 1200 shows 25.00. The zero checks keep
                                ' the division off zero.
                                buriRate = FS30ArrayList(i).syRuri / FS30ArrayList(n).syRuri * 100
                            Else
                                buriRate = 0
                            End If

                        Else
                            '■2002/02/05 追加 ここから
                            rwork1 = bunKeiKin(FS30ArrayList(i).syBunCode, FS30ArrayList)
                            ' An item's rate is taken against what bunKeiKin returns for the
                            ' item's department, called once per row with the whole list; 250
                            ' against 1000 shows 25.00.
                            If FS30ArrayList(i).syRuri <> 0 And rwork1 <> 0 Then
                                buriRate = FS30ArrayList(i).syRuri / rwork1 * 100
                            Else
                                buriRate = 0
                            End If

                        End If

                        syItem.SubItems.Add(Format(buriRate, "###0.00"))
                        ' The last record gets a blank unit price column.
                        If (FS30ArrayList.Count - 1) <> i Then
                            '単価の算出 2002/02/22
                            If FS30ArrayList(i).syRsu <> 0 And FS30ArrayList(i).syRuri <> 0 Then
                                ' buriRate is reused here as the unit price, syRuri divided by
                                ' syRsu; 1200 over 8 shows 150.00.
                                buriRate = FS30ArrayList(i).syRuri / FS30ArrayList(i).syRsu
                            Else
                                buriRate = 0
                            End If
                            syItem.SubItems.Add(Format(buriRate, "###0.00"))
                        Else
                            syItem.SubItems.Add("")
                        End If

                        '背景色セット 2002/02/22
                        If FS30ArrayList(i).syCode = Nothing And i <> (FS30ArrayList.Count - 1) Then
                            ' Dummy rows are highlighted, except the final record, which stays
                            ' plain.
                            syItem.BackColor = Color.AliceBlue
                        End If

                        '件数で進捗表示するかを判断
                        s_count = s_count + 1
                        ' 件数が300件以上なら
                        If s_count >= 300 Then
                            ' 300件毎に再表示させる
                            rwork2 = s_count Mod 300
                            ' At 300, 600 and so on, DoEvents lets the form process messages, and
                            ' the wait cursor is set again afterwards.
                            If rwork2 = 0 Then
                                System.Windows.Forms.Application.DoEvents()
                                'マウスポインタを砂時計の形にする
                                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                            End If
                        End If
                        ' The item is added only after all its columns are filled.
                        .Items.Add(syItem)
                    Next
                End With

                'ラベル・リストビューを設定する
                If FS30ArrayList.Count > 20 Then    'スクロールバーが表示されるとき
                    ' More than 20 rows gives the wider setting.
                    syView.Width = 749
                Else
                    syView.Width = 735
                End If
            End If

            Return True
        Catch
            Throw
        Finally
            ' Restores the cursor on both success and error.
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Function

    ''' <summary>商品台帳のヘッダー情報を設定する。</summary>
    Private Function tk_header_DispFunc(ByRef FT10ArrayList As ArrayList) As Boolean
        Dim i As Integer = 0            ' カウンタ
        Dim buriRate As Single = 0.0    ' 粗利率
        ' The result of 仕入合計 for the whole list is the denominator for every row's rate. It is
        ' computed before the Try, so an error there propagates before the wait cursor is shown.
        Dim c_tkRuri As Long            ' 売上明細の粗利額を求める
        '■2001/01/28 追加 ここから
        c_tkRuri = 仕入合計(FT10ArrayList)
        '■2001/01/28 追加 ここまで
        Try
            ' 砂時計マウスポインタ表示  
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' An empty list leaves the view unchanged and still returns True.
            If FT10ArrayList.Count = 0 Then
            Else
                With tk_header
                    .Items.Clear()
                    ' データセットを散るｌｖｍｇｒに入れる
                    For i = 0 To FT10ArrayList.Count - 1
                        ' Items.Item(i) below addresses the row just added, which holds only
                        ' because the view was cleared first. Each row gets image index 0.
                        .Items.Add(FT10ArrayList(i).tkCode, 0)
                        .Items.Item(i).SubItems.Add(FT10ArrayList(i).tkName)
                        .Items.Item(i).SubItems.Add(Format(FT10ArrayList(i).tkMsu, COMMONMDL.editSu(0)))
                        .Items.Item(i).SubItems.Add(Format(FT10ArrayList(i).tkMuri, "#,##0"))
                        .Items.Item(i).SubItems.Add(Format(FT10ArrayList(i).tkRsu, COMMONMDL.editSu(0)))
                        .Items.Item(i).SubItems.Add(Format(FT10ArrayList(i).tkRuri, "#,##0"))


                        '追加したIF文 2002/02/13
                        If FT10ArrayList(i).tkRuri <> 0 And c_tkRuri <> 0 Then
                            ' A rate of 500 over a total of 2000 shows 25.00.
                            buriRate = FT10ArrayList(i).tkRuri / c_tkRuri * 100
                        Else
                            buriRate = 0
                        End If

                        .Items.Item(i).SubItems.Add(Format(buriRate, "###0.00"))

                        '追加したIF文 2002/02/15
                        If FT10ArrayList(i).tkRsu <> 0 And FT10ArrayList(i).tkRuri <> 0 Then
                            ' buriRate is reused as the unit price, tkRuri divided by tkRsu.
                            buriRate = FT10ArrayList(i).tkRuri / FT10ArrayList(i).tkRsu
                        Else
                            buriRate = 0
                        End If

                        .Items.Item(i).SubItems.Add(Format(buriRate, "###0.00"))
                    Next
                End With

                'ラベル・リストビューを設定する
                If FT10ArrayList.Count >= 5 Then
                    ' The threshold here is 5 rows, against more than 20 in syDispFunc.
                    tk_header.Width = 749
                Else
                    tk_header.Width = 735
                End If
            End If

            Return True
        Catch
            Throw
        Finally
            ' マウスポインタを元に戻す
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Function

End Class
