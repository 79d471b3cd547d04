' Drives the payment form's three tabs, where index 0 is the payment list, 1 the payment schedule
' and 2 the payment ledger. The search, sort and Excel handlers go through GetDispData, which
' queries FT10 for the chosen closing day, merges detail totals via shimeHarData, filters and
' groups rows in shimeHarDataEdit and appends a grand-total row. The result lives in the shared
' FT10ArrayList that the display and Excel routines read, so the Excel handler refetches it before
' exporting. The tab index picks the title, the display routine and which checkboxes and menu
' items are enabled. On the ledger tab, output is further gated on checked rows, and helper
' functions rethrow so that handlers report through errProc.
Option Explicit On

Partial Public Class frmShiharai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each setup step runs only if the one before it succeeded. On success the sort, select-all,
    ''' tax and output controls start disabled until a search fills a tab.
    ''' </summary>
    Private Sub frmShiharai_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            '初期処理
            'フォームのプロパティを設定 
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            'メニュー描画
            Call toolStripMenuSet(Me.ToolStrip)

            'リストビュー設定関数呼び出し
            If viewInt() Then
                'Comboに値を設定
                If setNen(cmbNen, Nothing, False, False) Then
                    If setMdate(cmbMonth, Nothing, False) Then
                        '締日を設定する
                        If shimeDaySet() Then
                            'コントロールの表示非表示
                            '日付選択で使用
                            chkSort.Enabled = False
                            chkAll.Enabled = False
                            chkDenZei.Enabled = False
                            toolStripDropDownPrint.Enabled = False
                            toolStripItemExcel.Enabled = False

                        Else
                            MsgBox("締日が登録されていません", MsgBoxStyle.Exclamation, "支払予定表")
                            chkSort.Enabled = False
                            chkAll.Enabled = False
                            chkDenZei.Enabled = False
                            toolStripDropDownPrint.Enabled = False
                            toolStripItemExcel.Enabled = False
                            ' Search is blocked too when no closing day is registered, because
                            ' GetDispData filters FT10110 on the closing day chosen in cmbDay.
                            toolStripItemSearch.Enabled = False
                        End If

                    Else
                        Call errProc("frmShiharai-Load", "処理日付設定に失敗しました。")
                    End If
                Else
                    Call errProc("frmShiharai-Load", "処理日付設定に失敗しました。")
                End If
            Else
                Call errProc("frmShiharai-Load", "リストビュー設定に失敗しました。")
                Exit Sub
            End If

        Catch ex As Exception
            Call errProc("frmShiharai-Load", ex.ToString)
            Exit Sub
        End Try

    End Sub

    Private Sub shimePage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shimePage.Click
        ' menuEnabled runs first so print and Excel reflect the newly shown tab's list. The
        ' checkboxes then follow the tab: index 0 allows none, 1 allows only the payment-date
        ' sort, and any other index allows select-all and chkDenZei only when the ledger has rows.
        ' chkAll is unchecked when moving to tabs 0 and 1.
        Try
            Call menuEnabled()
            If Me.shimePage.SelectedIndex = 0 Then
                Me.chkSort.Enabled = False
                chkAll.Checked = False
                Me.chkAll.Enabled = False
                chkDenZei.Enabled = False

            ElseIf Me.shimePage.SelectedIndex = 1 Then
                Me.chkSort.Enabled = True
                chkAll.Checked = False
                Me.chkAll.Enabled = False
                chkDenZei.Checked = False
                Me.chkDenZei.Enabled = False
            Else
                If Me.har_header.Items.Count > 0 Then
                    Me.chkDenZei.Enabled = True
                    Me.chkAll.Enabled = True
                End If

                Me.chkSort.Enabled = False
            End If
        Catch ex As Exception
            Call errProc("frmShiharai-seiPage_Click", ex.ToString)
            Exit Sub
        End Try
    End Sub

    Private Sub chkSort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSort.Click
        Try
            ' Re-runs the whole search so the new sort setting, which shimeHarDataEdit reads,
            ' shows on the schedule at once.
            If Not dataDisp() Then
                Call errProc("frmShiharai-chkSort_Click", "検索処理に失敗しました。")
            End If
        Catch ex As Exception
            Call errProc("frmShiharai-chkSort_Click", ex.ToString)
            Exit Sub
        End Try
    End Sub

    Private Sub chkAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAll.Click
        Dim i As Integer = 0
        Try
            ' Setting Checked on each row raises ItemCheck and ItemChecked for that row, so the
            ' output menu state is recomputed as rows change. With no rows the loop body never
            ' runs.
            For i = 0 To Me.har_header.Items.Count - 1
                Me.har_header.Items(i).Checked = Me.chkAll.Checked
            Next
        Catch ex As Exception
            Call errProc("frmShiharai-chkAll_Click", ex.ToString)
            Exit Sub
        End Try
    End Sub

    Private Sub toolstripSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            '検索ボタンクリック
            If Not dataDisp() Then
                Call errProc("frmShiharai-toolstripSearch_Click", "検索処理に失敗しました。")
            End If
        Catch ex As Exception
            Call errProc("frmShiharai-toolstripSearch_Click", ex.ToString)
            Exit Sub
        End Try
    End Sub

    Private Sub toolstripPrintPut_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Titles are indexed by shimePage.SelectedIndex, so their order must match the tabs (0
        ' list, 1 schedule, 2 ledger). The same title also becomes the print document name.
        Dim strPrint() As String = {"支払一覧表", "支払予定表", "支払台帳"}
        Dim strMsg As String = Nothing
        Try
            strMsg = MsgBox(strPrint(Me.shimePage.SelectedIndex) & "印刷を開始します", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "支払予定表")
            If strMsg = vbYes Then
                ' intPrint prepares the print state first, and printing goes ahead only if it
                ' reports success.
                If intPrint() Then
                    prtDoc.DocumentName = strPrint(Me.shimePage.SelectedIndex)
                    prtDoc.Print()
                Else
                    Call errProc("frmShiharai-toolstripPrintPut_Click,", "印刷初期設定に失敗しました")
                End If
            End If
        Catch ex As Exception
            Call errProc("frmShiharai-toolstripPrintPut_Click", ex.ToString)
            Exit Sub
        End Try
    End Sub

    Private Sub toolstripPrintPreView_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim strPrint() As String = {"支払一覧表", "支払予定表", "支払台帳"}

        Dim strMsg As String = Nothing
        Try
            strMsg = MsgBox(strPrint(Me.shimePage.SelectedIndex) & "プレビューを開始します", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "支払予定表")
            If strMsg = vbYes Then
                If intPrint() Then
                    prtDoc.DocumentName = strPrint(Me.shimePage.SelectedIndex)
                    'プレビュー画面に表示
                    With Me.prtView
                        ' The preview is shown as an MDI child inside the main ShelfNeo window.
                        .MdiParent = ShelfNeo
                        .Show()
                    End With
                Else
                    Call errProc("frmShiharai-toolstripPrintPreView_Click,", "印刷初期設定に失敗しました")
                End If
            End If
        Catch ex As Exception
            Call errProc("frmShiharai-toolstripPrintPreView_Click", ex.ToString)
            Exit Sub
        End Try

    End Sub

    Private Sub toolstripExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strMsg As String = Nothing
        Dim strPrint() As String = {"支払一覧表", "支払予定表", "支払台帳"}
        Dim blnFlag As Boolean
        Try
            strMsg = MsgBox(strPrint(Me.shimePage.SelectedIndex) & "をエクセルに出力します", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "支払予定表")
            If strMsg = vbYes Then
                ' 前回の検索は別のタブの場合があるため、表示中のタブのデータを取り直す
                Call GetDispData(blnFlag)
                '支払一覧表
                If Me.shimePage.SelectedIndex = 0 Then
                    ' All three exporters receive the FT10ArrayList just rebuilt by GetDispData.
                    ' For tabs 0 and 1 that list ends with the grand-total row.
                    If Not shimeExcel(FT10ArrayList) Then
                        Call errProc("frmShiharai-toolstripExcel_Click", "支払一覧表作成に失敗しました")
                    End If
                ElseIf Me.shimePage.SelectedIndex = 1 Then
                    If Not harExcel(FT10ArrayList) Then
                        Call errProc("frmShiharai-toolstripExcel_Click", "支払予定表作成に失敗しました")
                    End If
                ElseIf Me.shimePage.SelectedIndex = 2 Then
                    If Not harMeisaiExcel(FT10ArrayList) Then
                        Call errProc("frmShiharai-toolstripExcel_Click", "支払台帳作成に失敗しました")
                    End If
                End If
            End If
        Catch ex As Exception
            Call errProc("frmShiharai-toolstripExcel_Click", ex.ToString)
            Exit Sub
        End Try
    End Sub

    Private Sub toolstripEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Disposing the form closes it and releases its controls.
            Me.Dispose()
        Catch ex As Exception
            Call errProc("frmShiharai-toolstripEnd_Click", ex.ToString)
            Exit Sub
        End Try
    End Sub

    Private Sub har_header_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles har_header.Click
        Dim lstvItem As ListViewItem
        Try
            If Me.har_header.SelectedIndices.Count > 0 Then
                '明細を表示する
                lstvItem = Me.har_header.SelectedItems.Item(0)
                ' Columns 3 and 5 are compared as numbers. A row where both are zero is taken as
                ' the total row, which has no detail, so the detail list is emptied and set to a
                ' fixed width of 735 instead of fetching detail.
                If lstvItem.SubItems(3).Text <> 0 Or lstvItem.SubItems(5).Text <> 0 Then
                    If Not harMeisaiDispFunc() Then
                        Call errProc("frmShiharai-har_header_Click", "支払明細表示に失敗しました")
                    End If
                Else
                    '合計行を選択した場合
                    With Me.har_meisai
                        .Items.Clear()
                        .Width = 735
                    End With
                End If
            End If
        Catch ex As Exception
            Call errProc("frmShiharai-har_header_Click", ex.ToString)
            Exit Sub
        End Try
    End Sub

    Private Sub har_header_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles har_header.ItemCheck
        Try
            ' ItemCheck fires before the check state changes and ItemChecked fires after it
            ' without an index. The index stored here lets the ItemChecked handler find the
            ' matching entry in FT10ArrayList, which relies on ledger rows lining up with list
            ' positions.
            intKaiCnt = e.Index
        Catch ex As Exception
            Call errProc("frmShiharai-har_header_ItemCheck", ex.ToString)
            Exit Sub
        End Try
    End Sub

    Private Sub har_header_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles har_header.ItemChecked
        Try
            ' Output is enabled when at least one row is checked and the row just toggled has
            ' detail records (nonzero kaiDataCnt). Checking a row without detail leaves the menu
            ' as it was, and unchecking the last row disables both items.
            If Me.har_header.CheckedItems.Count >= 1 Then
                If FT10ArrayList.Item(intKaiCnt).kaiDataCnt <> 0 Then
                    Me.toolStripDropDownPrint.Enabled = True
                    Me.toolStripItemExcel.Enabled = True
                End If
            Else
                Me.toolStripDropDownPrint.Enabled = False
                Me.toolStripItemExcel.Enabled = False
            End If
        Catch ex As Exception
            Call errProc("frmShiharai-har_header_ItemChecked", ex.ToString)
            Exit Sub
        End Try
    End Sub

    Private Sub menuEnabled()
        ' Print and Excel are enabled only when the active tab's list has rows; for example, an
        ' empty harView on tab 1 disables both. Exceptions are rethrown to the calling handler,
        ' which reports them.
        Try
            If Me.shimePage.SelectedIndex = 0 Then
                If Me.shimeView.Items.Count <> 0 Then
                    Me.toolStripDropDownPrint.Enabled = True
                    Me.toolStripItemExcel.Enabled = True
                Else
                    Me.toolStripDropDownPrint.Enabled = False
                    Me.toolStripItemExcel.Enabled = False
                End If
            ElseIf Me.shimePage.SelectedIndex = 1 Then
                If Me.harView.Items.Count <> 0 Then
                    Me.toolStripDropDownPrint.Enabled = True
                    Me.toolStripItemExcel.Enabled = True
                Else
                    Me.toolStripDropDownPrint.Enabled = False
                    Me.toolStripItemExcel.Enabled = False

                End If
            ElseIf Me.shimePage.SelectedIndex = 2 Then
                If Me.har_header.Items.Count <> 0 Then
                    ' The ledger tab needs select-all or a checked row. Only CheckedItems is
                    ' consulted here, not SelectedItems.
                    If Me.chkAll.Checked Or Me.har_header.CheckedItems.Count > 0 Then
                        Me.toolStripDropDownPrint.Enabled = True
                        Me.toolStripItemExcel.Enabled = True
                    Else
                        Me.toolStripDropDownPrint.Enabled = False
                        Me.toolStripItemExcel.Enabled = False
                    End If
                Else
                    Me.toolStripDropDownPrint.Enabled = False
                    Me.toolStripItemExcel.Enabled = False
                End If

            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Function dataDisp() As Boolean

        Dim blnFlag As Boolean
        ' Fetches data for the active tab, shows it in that tab's list and moves focus there. The
        ' ledger also clears its detail list because no header row is selected after the refresh.
        ' The function returns True whenever no exception is thrown, including after a failure
        ' reported through errProc.
        Try
            'データ取得関数呼び出し
            If GetDispData(blnFlag) Then
                'データ表示関数呼び出し
                If Me.shimePage.SelectedIndex = 0 Then
                    If shimeDispFunc(FT10ArrayList) Then
                        Me.shimeView.Focus()
                    Else
                        Call errProc("frmShiharai-dataDisp", "データ表示に失敗しました。")
                    End If
                ElseIf Me.shimePage.SelectedIndex = 1 Then
                    If harDispFunc(FT10ArrayList) Then
                        Me.harView.Focus()
                    Else
                        Call errProc("frmNpSeikyu-dataDisp", "データ表示に失敗しました。")
                    End If
                ElseIf Me.shimePage.SelectedIndex = 2 Then
                    If harDaiDispFunc(FT10ArrayList) Then
                        Me.har_header.Focus()
                        Me.har_meisai.Items.Clear()
                    Else
                        Call errProc("frmNpSeikyu-dataDisp", "データ表示に失敗しました。")
                    End If
                End If

                ' Tabs 0 and 1 enable output after every successful fetch. On the ledger tab,
                ' enabling depends on blnFlag, which GetDispData raises only for the other tabs,
                ' so there output waits for rows to be checked.
                If Me.shimePage.SelectedIndex <> 2 Then
                    Me.toolStripDropDownPrint.Enabled = True
                    Me.toolStripItemExcel.Enabled = True
                Else
                    If blnFlag Then
                        Me.toolStripDropDownPrint.Enabled = True
                        Me.toolStripItemExcel.Enabled = True
                    End If
                End If
            Else
                'データが取得できない時、メニューを使用不可にする
                Me.toolStripDropDownPrint.Enabled = False
                Me.toolStripItemExcel.Enabled = False

                ' When the fetch fails, only the active tab's list is cleared, so stale results
                ' are not left on screen. The ledger also disables its checkboxes, since they act
                ' on the cleared rows.
                If Me.shimePage.SelectedIndex = 0 Then
                    Me.shimeView.Items.Clear()
                ElseIf Me.shimePage.SelectedIndex = 1 Then
                    Me.harView.Items.Clear()
                ElseIf Me.shimePage.SelectedIndex = 2 Then
                    Me.har_header.Items.Clear()
                    Me.har_meisai.Items.Clear()
                    Me.chkAll.Enabled = False
                    Me.chkSort.Enabled = False
                    Me.chkDenZei.Enabled = False
                End If
            End If
            dataDisp = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function GetDispData(ByRef blnFalg As Boolean) As Boolean

        ' Rebuilds FT10ArrayList for the active tab. It selects FT10 rows whose FT10010 is '1' and
        ' whose FT10110 matches shimeInt of the closing day in cmbDay, ordered by FT10020, and
        ' then aggregates, filters and groups them. It returns False and leaves blnFalg unchanged
        ' when the FT10 load or blnKaiPrt fails; otherwise it returns True.
        Dim strSqlcmd As String = Nothing
        Dim intCnt As Integer = 0
        Dim lngKin(3) As Long
        Dim blnGetMei As Boolean = False
        Dim objKaiData As FETCHCLS.kaiData
        Try
            'マウスカーソルを砂時計にする
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            'SQL文作成
            strSqlcmd = "select FT10020,"
            strSqlcmd &= "FT10030,"
            strSqlcmd &= "FT10050,"
            strSqlcmd &= "FT10060,"
            strSqlcmd &= "FT10070,"
            strSqlcmd &= "FT10120,"
            strSqlcmd &= "FT10130,"
            strSqlcmd &= "FT10150,"
            strSqlcmd &= "FT10160 from FT10"
            strSqlcmd &= " where FT10010 = '1'"
            strSqlcmd &= " and FT10110 = '" & shimeInt(Me.cmbDay.Text) & "'"
            strSqlcmd &= " order by FT10020"
            '支払一覧表の検索
            If Me.shimePage.SelectedIndex = 1 Then
                blnGetMei = True
            End If
            '外貨データの場合もあり
            If FETCHCLS.kaiShiemSet(strSqlcmd, FT10ArrayList, blnGetMei) Then
                If shimeHarData(FT10ArrayList) Then
                    If blnKaiPrt(FT10ArrayList) Then
                        If shimeHarDataEdit(FT10ArrayList) Then
                            For intCnt = 0 To FT10ArrayList.Count - 1
                                'データ有無判定
                                If Me.shimePage.SelectedIndex <> 2 Then
                                    ' The flag is raised only for tabs 0 and 1 and only inside the
                                    ' loop, so an empty list never sets it.
                                    If FT10ArrayList.Count <> 0 Then
                                        blnFalg = True
                                    End If
                                End If
                                ' Rows without kaiCode are skipped, which keeps the payment-date
                                ' subtotals added by shimeHarDataEdit out of the grand total. For
                                ' example, rows of 100 and 200 plus their 300 subtotal sum to 300,
                                ' not 600.
                                If FT10ArrayList(intCnt).kaiCode <> Nothing Then
                                    lngKin(0) += FT10ArrayList(intCnt).kaizZan
                                    lngKin(1) += FT10ArrayList(intCnt).kaiNyu
                                    lngKin(2) += FT10ArrayList(intCnt).kaiUri
                                    lngKin(3) += FT10ArrayList(intCnt).kaiZei
                                End If
                            Next
                            ' Tabs 0 and 1 get a grand-total row appended at the end. The ledger
                            ' gets none, so on that tab FT10ArrayList holds only the filtered FT10
                            ' rows.
                            If Me.shimePage.SelectedIndex < 2 Then
                                objKaiData = New FETCHCLS.kaiData
                                objKaiData.kaiName = "◆◇　合計　◇◆"
                                objKaiData.kaizZan = lngKin(0)
                                objKaiData.kaiNyu = lngKin(1)
                                objKaiData.kaiUri = lngKin(2)
                                objKaiData.kaiZei = lngKin(3)
                                FT10ArrayList.Add(objKaiData)
                            End If
                        Else
                            Call errProc("frmShiharai-GetDispData", "支払一覧データ編集に失敗しました")
                        End If
                    Else
                        Exit Function
                    End If
                End If
                '一覧表データが検索できない場合
            Else
                Exit Function
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function shimeHarData(ByRef FT10ArrayList As ArrayList) As Boolean

        Dim lngToFromDate As fromToDate = Nothing
        Dim strSqlcmd As String = Nothing
        ' Turns the selected date into a from-to range with fromToShime and builds the detail
        ' query with harMeiSQL. It then loads the detail into FZ50ArrayList and lets
        ' shimeHarDataSyu total it into the rows of FT10ArrayList. Failures go to errProc, but the
        ' function still returns True, so GetDispData carries on with the rows as they are.
        Try
            '日付範囲SQL文作成
            If fromToShime(selDate(), lngToFromDate) Then
                strSqlcmd = harMeiSQL(lngToFromDate, False, Nothing)
                'Statusbarにデータ中のメッセージの表示
                With ShelfNeo
                    ' The status message is shown and the main window repainted before the detail
                    ' fetch, then cleared on every path that ends without an exception.
                    .ToolStripStatusLabelInfo.Text = "データを読込んでいます…"
                    .Refresh()
                End With

                '詳細データ取得
                If FETCHCLS.fetchMei(strSqlcmd, FZ50ArrayList) Then
                    '一覧表datameisaiに入力
                    If Not shimeHarDataSyu(lngToFromDate, FT10ArrayList, FZ50ArrayList) Then
                        Call errProc("frmSeiyu-shimeHarData", "支払一覧データ集計に失敗しました")
                    End If
                End If

            Else
                Call errProc("frmSeiyu-shimeHarData", "日付範囲取得に失敗しました")
            End If

            '初期化
            With ShelfNeo
                .ToolStripStatusLabelInfo.Text = Nothing
                .Refresh()
            End With
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 支払一覧データ編集：残高・支払・仕入・消費税・明細のない仕入先を除く。支払予定表で
    ''' 支払日毎並び替えのときは支払予定日順に並べ、支払日毎に小計（コードなし）を挟む。
    ''' </summary>
    Private Function shimeHarDataEdit(ByRef FT10ArrayList As ArrayList) As Boolean
        Dim workAry As New ArrayList
        Dim objKei As FETCHCLS.kaiData = Nothing
        Dim strKey As String = Nothing
        Dim i As Integer = 0
        Try
            ' A row is kept if any amount or its detail count is nonzero; for example, a vendor
            ' with all zeros and no detail is dropped. The kept rows replace the list's contents
            ' in place, so the caller's FT10ArrayList reference stays the same.
            For i = 0 To FT10ArrayList.Count - 1
                If FT10ArrayList(i).kaizZan <> 0 Or FT10ArrayList(i).kaiNyu <> 0 Or FT10ArrayList(i).kaiUri <> 0 Or _
                   FT10ArrayList(i).kaiZei <> 0 Or FT10ArrayList(i).kaiDataCnt <> 0 Then
                    workAry.Add(FT10ArrayList(i))
                End If
            Next
            FT10ArrayList.Clear()
            FT10ArrayList.AddRange(workAry)

            ' Grouping compares each row's key only with the next row's key, so the list is sorted
            ' by harSort first; otherwise one date could get several subtotals. For example, keys
            ' A, A, B give A1, A2, subtotal A, B1, subtotal B. If the sort fails, False goes back
            ' and GetDispData reports it.
            If Me.shimePage.SelectedIndex = 1 And Me.chkSort.Checked Then
                If Not harSort(FT10ArrayList) Then Return False
                workAry = New ArrayList
                For i = 0 To FT10ArrayList.Count - 1
                    ' The key is the payment date built from the chosen year and month and the
                    ' row's kaiYaku. It also labels the subtotal row.
                    strKey = COMMONMDL.dateNyu(Me.cmbNen.Text, Me.cmbMonth.Text, FT10ArrayList(i).kaiYaku)
                    If objKei Is Nothing Then
                        objKei = New FETCHCLS.kaiData
                        objKei.kaiName = "【" & strKey & " 小計】"
                    End If
                    objKei.kaizZan += FT10ArrayList(i).kaizZan
                    objKei.kaiNyu += FT10ArrayList(i).kaiNyu
                    objKei.kaiUri += FT10ArrayList(i).kaiUri
                    objKei.kaiZei += FT10ArrayList(i).kaiZei
                    workAry.Add(FT10ArrayList(i))
                    ' 支払予定日が変わる所で小計を入れる
                    If i = FT10ArrayList.Count - 1 OrElse strKey <> COMMONMDL.dateNyu(Me.cmbNen.Text, Me.cmbMonth.Text, FT10ArrayList(i + 1).kaiYaku) Then
                        workAry.Add(objKei)
                        objKei = Nothing
                    End If
                Next
                FT10ArrayList.Clear()
                FT10ArrayList.AddRange(workAry)
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
