' Drives a supplier ledger screen. dataDisp checks the chosen period, then GetDispData loads FT10
' rows into the shared FT10ArrayList. kaiData fetches detail rows into FZ50ArrayList and totals
' them into those entries through kaiDataSyu, and kaiDataEdit drops entries with nothing to show.
' kaiDispFunc fills shi_header in FT10ArrayList order, so a row's Index doubles as its list
' position when shi_header_Click decides whether to show details. The print-preview and Excel
' handlers read the same FT10ArrayList, while the Try-wrapped helpers rethrow exceptions to their
' caller.
Partial Public Class frmshMoto
    Inherits System.Windows.Forms.Form

    Private Sub toolstripPrintPreView_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs)
        Dim rtn As String = vbNullString
        Try

            '初期化

            rtn = MsgBox("仕入先元帳プレビューを開始します", vbYesNo + vbInformation, "仕入先元帳")

            ' Only a Yes answer goes on to the preview; any other answer leaves the method without
            ' printing.
            If rtn = vbYes Then

                '処理
                If Not shiMotoPrint(FT10ArrayList, True) Then
                    ' A False return from shiMotoPrint is reported here, while exceptions it
                    ' throws fall to the Catch below.
                    Call errProc("frmshMoto-toolstripPrintPreVew_Click,", "仕入先元帳プレビューに失敗しました")
                End If

            End If
        Catch ex As Exception
            Call errProc("frmshMoto-toolstripPrintPreView_Click", ex.ToString)
        End Try
    End Sub

    Private Sub toolstripExcel_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs)
        Dim rtn As String = vbNullString
        Try

            '初期化
            rtn = MsgBox("仕入先元帳エクセル出力を開始します", vbYesNo + vbInformation, "仕入先元帳")

            If rtn = vbYes Then

                ' The export uses whatever FT10ArrayList holds from the last dataDisp, since
                ' nothing reloads it here.
                If Not shMeisaiExcel(FT10ArrayList) Then

                    Call errProc("frmshMoto-toolstripExcel_Click", "仕入先元帳作成に失敗しました")

                End If

            End If

        Catch ex As Exception

            Call errProc("frmshMoto-toolstripExcel_Click", ex.ToString)

        End Try

    End Sub

    Private Sub toolstripEnd_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs)
        Try

            ' Disposing the form closes it at once, with no confirmation step first.
            Me.Dispose()

        Catch ex As Exception
            Call errProc("frmshMoto-toolstripEnd_Click", ex.ToString)
        End Try
    End Sub

    Private Sub shi_header_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles shi_header.Click

        Dim item As ListViewItem

        ' Only the first selected row is used, and its Index is read as a position in
        ' FT10ArrayList; this holds because kaiDispFunc adds rows in list order.
        Try
            'SELECTされている場合

            If Me.shi_header.SelectedIndices.Count > 0 Then
                'SELECTされている行を取得
                item = shi_header.SelectedItems.Item(0)

                '未集計明細の場合何もしない
                If item.Text <> Nothing And _
                    ((item.SubItems(3).Text <> 0 Or item.SubItems(5).Text <> 0) Or _
                    FT10ArrayList.Item(item.Index).kaiDataCnt <> 0) Then
                    ' Details are shown only when the row has a code and either its payment text
                    ' (SubItems(3)) or purchase text (SubItems(5)) is non-zero, or its
                    ' FT10ArrayList entry has detail rows (kaiDataCnt).
                    If Not motoMeisaiDispFunc() Then
                        Call errProc("frmshMoto-shi_header_Click", "仕入先元帳表示に失敗しました")
                    End If

                Else

                    ' Otherwise the detail list is emptied and set to a width of 735.
                    With shi_meisai

                        .Items.Clear()
                        .Width = 735

                    End With

                End If

            End If

        Catch ex As Exception
            Call errProc("frmshMoto-shi_header_Click", ex.ToString)

        End Try
    End Sub '残高表示


    ''' <summary>
    ''' startEndCheck returns an empty string for an acceptable period, or a message that is shown
    ''' instead. Every non-exception path returns True, so failures surface only through errProc
    ''' messages or a rethrown exception.
    ''' </summary>
    Private Function dataDisp() As Boolean

        Dim bolFlag As Boolean
        Dim rtn As String = vbNullString

        Try

            rtn = startEndCheck()

            If rtn = vbNullString Then

                If GetDispData(bolFlag) = True Then


                    ' bolFlag starts False, and GetDispData only ever sets it True, when some
                    ' entry has detail rows. The output and option controls follow it.
                    If bolFlag = True Then
                        Me.toolStripDropDownPrint.Enabled = True
                        Me.toolStripItemExcel.Enabled = True

                        '20101201 追加
                        Me.chkDenZei.Enabled = True

                        ' The page option is usable only when chkKikan is checked; otherwise it is
                        ' also unchecked, so it cannot stay on while disabled.
                        If Me.chkKikan.Checked = True Then

                            Me.chkKaipage.Enabled = True

                        Else

                            With Me.chkKaipage
                                .Checked = False
                                .Enabled = False
                            End With

                        End If
                    Else
                        Me.toolStripDropDownPrint.Enabled = False
                        Me.toolStripItemExcel.Enabled = False
                        Me.chkDenZei.Enabled = False
                        Me.chkKaipage.Enabled = False
                    End If

                    ' The header is refilled and the detail list cleared, so no details from an
                    ' earlier selection remain shown.
                    If Me.kaiDispFunc(FT10ArrayList) = True Then
                        Me.shi_header.Focus()
                        Me.shi_meisai.Items.Clear()
                    Else
                        Call errProc("frmshMoto-dataDisp", "データ表示に失敗しました。")
                    End If

                Else

                    '取得データ無しの場合

                    '印刷用ボタンを使用不能にする

                    Me.toolStripDropDownPrint.Enabled = False
                    ' A False from GetDispData means the query or the blnKaiPrt check failed, so
                    ' output is blocked and both lists are emptied.
                    Me.toolStripItemExcel.Enabled = False

                    '各リストビューをクリア
                    Me.shi_header.Items.Clear()
                    Me.shi_meisai.Items.Clear()

                    '20101201追加
                    Me.chkDenZei.Enabled = False
                    Me.chkKaipage.Enabled = False

                End If

            Else

                ' A period problem stops the load here, and neither list is changed.
                MsgBox(rtn, vbExclamation, "仕入先元帳")

            End If

            Return True

        Catch ex As Exception

            Throw

        End Try


    End Function

    Private Function selDate() As String

        Dim strTmp As String

        ' The year and month combo texts are joined with sMark and passed through cnvSeireki;
        ' selToDate does the same with the to-period combos.
        strTmp = Me.cmbNen.Text + sMark
        strTmp = strTmp + Me.cmbMonth.Text
        selDate = cnvSeireki(strTmp)

    End Function

    Private Function selToDate() As String

        Dim strTmp As String

        strTmp = Me.cmbtoNen.Text + sMark
        strTmp = strTmp + Me.cmbtoMonth.Text
        selToDate = cnvSeireki(strTmp)

    End Function

    ''' <summary>
    ''' Builds the FT10 query and loads it into FT10ArrayList through FETCHCLS.kaiSet, then runs
    ''' kaiData, blnKaiPrt and kaiDataEdit on it. It returns False only when kaiSet or blnKaiPrt
    ''' fails. A False from kaiData skips editing but still returns True. blnFlag is only ever set
    ''' True here, so the caller must pass it in as False.
    ''' </summary>
    Private Function GetDispData(ByRef blnFlag As Boolean) As Boolean

        Dim rtn As String = vbNullString '実行結果
        Dim intRow As Integer = 0  '行カウンター
        Dim lngKin(4) As Long
        Try
            '{=====[START(AAAA Add)]=====}
            Cursor.Current = Cursors.WaitCursor
            '{=====[E N D(AAAA A d d)]=====}

            '対象データを取得
            rtn = "select FT10020,"
            rtn = rtn + "FT10030,"
            rtn = rtn + "FT10050,"
            rtn = rtn + "FT10060,"
            rtn = rtn + "FT10070,"
            rtn = rtn + "FT10120,"

            '"sirFT10130," -> "FT10130," ＊FT10のフィールド名
            rtn = rtn + "FT10130,"

            rtn = rtn + "FT10150,"
            rtn = rtn + "FT10160 from FT10"
            rtn = rtn + " where FT10010 = '1'"

            If Me.chkAll.Checked = False Then
                ' The inclusive range uses the first 13 characters of each code combo, trimmed,
                ' with single quotes doubled so the text stays a literal. For example,
                ' "0000000000001 ABC" becomes '0000000000001'.
                rtn = rtn + " and FT10020 between '" + Replace(Trim(Strings.Left(Me.cmbScode.Text, 13)), "'", "''") + "'"
                rtn = rtn + " and '" + Replace(Trim(Strings.Left(Me.cmbEcode.Text, 13)), "'", "''") + "'"
            End If

            ' Ordering by FT10020 fixes the row order that the list view and its Index-based
            ' lookups rely on.
            rtn = rtn + " order by FT10020"

            If FETCHCLS.kaiSet(rtn, FT10ArrayList) = True Then

                '抽出したデータから表示データを作成する

                If kaiData(FT10ArrayList) Then

                    If blnKaiPrt(FT10ArrayList) Then
                        If kaiDataEdit(FT10ArrayList) = True Then
                            ' Any entry with detail rows sets the flag; the amounts are also
                            ' summed across all entries into lngKin.
                            For intRow = 0 To FT10ArrayList.Count - 1
                                If FT10ArrayList.Item(intRow).kaiDataCnt <> 0 Then

                                    blnFlag = True

                                End If
                                lngKin(0) += FT10ArrayList.Item(intRow).kaizZan
                                lngKin(1) += FT10ArrayList.Item(intRow).kaiNyu
                                lngKin(2) += FT10ArrayList.Item(intRow).kaiUri
                                lngKin(3) += FT10ArrayList.Item(intRow).kaiZei
                                lngKin(4) += FT10ArrayList.Item(intRow).kaiTeg
                            Next
                        Else

                            Call errProc("frmshMoto-GetDispData", "買掛管理データ編集に失敗しました")

                        End If

                    Else
                        Return False
                    End If

                End If

            Else
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' With chkKikan checked, both the from and to year/month combos go to 元帳startEnd; otherwise
    ''' only the from month goes through selDate and fromToSet. The shMeiSQL query is fetched into
    ''' FZ50ArrayList and totalled into the FT10ArrayList entries by kaiDataSyu. Failures go to
    ''' errProc, and the function still returns True.
    ''' </summary>
    Private Function kaiData(ByRef FT10ArrayList As ArrayList) As Boolean

        Dim shiStartEnd As fromToDate   '抽出対象開始月終了月
        Dim blnKansan As Boolean        '開始月へ
        Dim rtn As String = vbNullString '実行結果


        Try

            If Me.chkKikan.Checked Then
                blnKansan = 元帳startEnd(Me.cmbNen.Text, Me.cmbMonth.Text, Me.cmbtoNen.Text, _
                                     Me.cmbtoMonth.Text, shiStartEnd)
            Else
                blnKansan = fromToSet(selDate, shiStartEnd)

            End If

            '   取得データ検索文字列生成

            If blnKansan Then

                rtn = shMeiSQL(shiStartEnd, False, Nothing)

                '   対象データの検索及び、買掛管理項目にセット

                With ShelfNeo

                    ' The status text is shown on ShelfNeo during the fetch and cleared afterwards
                    ' on both the fetch path and the date-failure path.
                    .ToolStripStatusLabelInfo.Text = "データを読込んでいます…"
                    .Refresh()

                End With

                ' If fetchMei returns False, nothing is totalled and no error is reported.
                If FETCHCLS.fetchMei(rtn, FZ50ArrayList) = True Then

                    If kaiDataSyu(shiStartEnd, FT10ArrayList, FZ50ArrayList) = False Then

                        Call errProc("frmshMoto-kaiData", "買掛管理データ集計に失敗しました")

                    End If

                End If

            Else

                Call errProc("frmshMoto-kaiData", "日付範囲取得に失敗しました")

            End If

            With ShelfNeo

                .ToolStripStatusLabelInfo.Text = vbNullString
                .Refresh()

            End With


            Return True

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Keeps only entries with a non-zero carried balance, payment, purchase or tax, or a non-zero
    ''' detail count. Kept entries are copied into tKFT10, then FT10ArrayList is cleared and
    ''' refilled with fresh copies. If blnKaiPrt fails, the list is left as it was. For example, a
    ''' supplier with all amounts 0 and kaiDataCnt 0 is removed and never reaches shi_header.
    ''' </summary>
    Private Function kaiDataEdit(ByRef FT10ArrayList As ArrayList) As Boolean

        Dim intRow As Integer = 0        '行カウンター
        Dim intRowEnd As Integer = 0     '行カウンター
        Dim tKFT10 As ArrayList
        tKFT10 = New ArrayList
        Dim toNewKyoInfo As FETCHCLS.kaiData
        Dim nKyoInfo As FETCHCLS.kaiData

        Dim move1 As String = vbNullString
        Dim move2 As String = vbNullString

        Try

            If blnKaiPrt(FT10ArrayList) Then

                '対象デー区分が一致するもののみコレクションに入れる

                For intRow = 0 To FT10ArrayList.Count - 1

                    If FT10ArrayList.Item(intRow).kaizZan <> 0 _
                        Or FT10ArrayList.Item(intRow).kaiNyu <> 0 _
                        Or FT10ArrayList.Item(intRow).kaiUri _
                        Or FT10ArrayList.Item(intRow).kaiZei <> 0 _
                        Or FT10ArrayList.Item(intRow).kaiDataCnt <> 0 Then

                        toNewKyoInfo = New FETCHCLS.kaiData

                        toNewKyoInfo.kaiCode = FT10ArrayList.Item(intRow).kaiCode
                        toNewKyoInfo.kaiTanCode = FT10ArrayList.Item(intRow).kaiTanCode
                        toNewKyoInfo.kaiName = FT10ArrayList.Item(intRow).kaiName
                        toNewKyoInfo.kaizZan = FT10ArrayList.Item(intRow).kaizZan
                        toNewKyoInfo.kaiNyu = FT10ArrayList.Item(intRow).kaiNyu
                        toNewKyoInfo.kaiUri = FT10ArrayList.Item(intRow).kaiUri
                        toNewKyoInfo.kaiUriZei = FT10ArrayList.Item(intRow).kaiUriZei
                        toNewKyoInfo.kaiZei = FT10ArrayList.Item(intRow).kaiZei
                        toNewKyoInfo.kaiZeikub = FT10ArrayList.Item(intRow).kaiZeiKub
                        toNewKyoInfo.kaiYaku = FT10ArrayList.Item(intRow).kaiYaku
                        toNewKyoInfo.kaiDataCnt = FT10ArrayList.Item(intRow).kaiDataCnt
                        tKFT10.Add(toNewKyoInfo)


                    End If

                Next

                ' Clearing comes only after the copy is complete, so the kept entries keep their
                ' original order.
                FT10ArrayList.Clear()

                For intRow = 0 To tKFT10.Count - 1

                    nKyoInfo = New FETCHCLS.kaiData

                    nKyoInfo.kaiCode = tKFT10.Item(intRow).kaiCode
                    nKyoInfo.kaiTanCode = tKFT10.Item(intRow).kaiTanCode
                    nKyoInfo.kaiName = tKFT10.Item(intRow).kaiName
                    nKyoInfo.kaizZan = tKFT10.Item(intRow).kaizZan
                    nKyoInfo.kaiNyu = tKFT10.Item(intRow).kaiNyu
                    nKyoInfo.kaiUri = tKFT10.Item(intRow).kaiUri
                    nKyoInfo.kaiUriZei = tKFT10.Item(intRow).kaiUriZei
                    nKyoInfo.kaiZei = tKFT10.Item(intRow).kaiZei
                    nKyoInfo.kaiZeikub = tKFT10.Item(intRow).kaiZeikub
                    nKyoInfo.kaiYaku = tKFT10.Item(intRow).kaiYaku
                    nKyoInfo.kaiDataCnt = tKFT10.Item(intRow).kaiDataCnt
                    FT10ArrayList.Add(nKyoInfo)

                Next

            End If

            Return True

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Rebuilds shi_header with one row per FT10ArrayList entry, in list order. After the code, the
    ''' columns are: name, carried balance, payment, balance minus payment, purchase, tax, total,
    ''' kaiYaku (a space when empty) and the first character of zeiName for the tax class.
    ''' </summary>
    Private Function kaiDispFunc(ByRef FT10ArrayList As ArrayList) As Boolean

        Dim intRowCnt As Integer = 0 '行カウント
        Dim kingk As Long = 0        '金額

        Try

            '{=====[START(AAAA Add)]=====}
            Cursor.Current = Cursors.WaitCursor
            '{=====[E N D(AAAA A d d)]=====}

            '項目数
            If FT10ArrayList.Count <> 0 Then

                With Me.shi_header

                    .Items.Clear()

                    For intRowCnt = 0 To FT10ArrayList.Count - 1

                        .Items.Add(FT10ArrayList.Item(intRowCnt).kaiCode, 0)
                        .Items.Item(intRowCnt).SubItems.Add(FT10ArrayList.Item(intRowCnt).kaiName)
                        .Items.Item(intRowCnt).SubItems.Add(Format(FT10ArrayList.Item(intRowCnt).kaizZan, "#,##0"))
                        .Items.Item(intRowCnt).SubItems.Add(Format(FT10ArrayList.Item(intRowCnt).kaiNyu, "#,##0"))
                        .Items.Item(intRowCnt).SubItems.Add(Format(FT10ArrayList.Item(intRowCnt).kaizZan - FT10ArrayList.Item(intRowCnt).kaiNyu, "#,##0"))
                        .Items.Item(intRowCnt).SubItems.Add(Format(FT10ArrayList.Item(intRowCnt).kaiUri, "#,##0"))
                        .Items.Item(intRowCnt).SubItems.Add(Format(FT10ArrayList.Item(intRowCnt).kaiZei, "#,##0"))
                        ' For example, a balance of 10,000, payment of 3,000, purchase of 5,000
                        ' and tax of 500 give 7,000 in the previous column and 12,500 here.
                        kingk = (FT10ArrayList.Item(intRowCnt).kaizZan - FT10ArrayList.Item(intRowCnt).kaiNyu) + FT10ArrayList.Item(intRowCnt).kaiUri + FT10ArrayList.Item(intRowCnt).kaiZei
                        .Items.Item(intRowCnt).SubItems.Add(Format(kingk, "#,##0"))

                        If FT10ArrayList.Item(intRowCnt).kaiYaku <> vbNullString Then

                            .Items.Item(intRowCnt).SubItems.Add(FT10ArrayList.Item(intRowCnt).kaiYaku)

                        Else

                            .Items.Item(intRowCnt).SubItems.Add(" ")

                        End If

                        .Items.Item(intRowCnt).SubItems.Add(Strings.Left(zeiName(FT10ArrayList.Item(intRowCnt).kaiZeiKub, False), 1))

                    Next

                End With

                '20101206 追加
                If FT10ArrayList.Count >= 5 Then
                    '縦スクロールバーが表示される場合 
                    Me.shi_header.Width = 759
                Else
                    '縦スクロールバーが表示されない場合
                    Me.shi_header.Width = 745
                End If

            Else

                ' An empty list only clears the rows, and the width set by an earlier load is
                ' kept.
                Me.shi_header.Items.Clear()

            End If

            Return True

        Catch ex As Exception

            ' The Finally block still resets the cursor when this rethrows.
            Throw

        Finally

            '{=====[START(AAAA Add)]=====}
            Cursor.Current = Cursors.Default
            '{=====[E N D(AAAA A d d)]=====}

        End Try
    End Function

    End Class
