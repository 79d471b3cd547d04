' Runs the toolbar and tab logic of a purchase report form with six tabs: a totals tab, three
' monitor tabs and two daily-report lists. The Search handler calls dataDisp, which branches on
' the selected tab: the totals tab goes through totalDisp and frmDisp into text boxes, each
' monitor tab loads FZ50 rows with GetDispData and then builds and shows them with intFunc, and
' tabs 4 and 5 use their own fetch and display pairs. FZ50ArrayList and FZ50Edit are shared state:
' GetDispData empties and refills them, so it has to run before intFunc and before a monitor Excel
' export reads them. The print, preview and Excel handlers share a table of tab titles indexed by
' tab position, check the date range with startEnd on monitor tabs, and ask the user to confirm
' before acting. menuEnabled enables Print and Excel only when the current tab has something to
' show, and cmbDaySet fills a day combo to match the chosen month and year.
Partial Public Class frmNpShiire
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills cmbDay with the valid day numbers for the month in cmbMonth and the year in cmbNen,
    ''' then uses daySet to select today's day. It returns daySet's result, or False if any step
    ''' throws.
    ''' </summary>
    Private Function cmbDaySet(ByVal cmbNen As ComboBox, ByVal cmbMonth As ComboBox, ByVal cmbDay As ComboBox) As Boolean
        ' Starts as an empty array and is replaced inside the Try, so the fill loops below always
        ' index a 31-element table.
        Dim datArray() As String = New String(-1) {}
        Dim cnt As Integer = 0
        Try
            datArray = {"01", "02", "03", "04", "05", "06", _
                        "07", "08", "09", "10", "11", "12", _
                        "13", "14", "15", "16", "17", "18", _
                        "19", "20", "21", "22", "23", "24", _
                        "25", "26", "27", "28", "29", "30", "31"}
            cmbDay.Items.Clear()
            ' Months are matched as two-digit text, so "1" is not the same as "01". Any text that
            ' is not one of these seven months and not "02" falls to the 30-day branch, and that
            ' includes an empty combo.
            If cmbMonth.Text = "01" Or _
               cmbMonth.Text = "03" Or _
               cmbMonth.Text = "05" Or _
               cmbMonth.Text = "07" Or _
               cmbMonth.Text = "08" Or _
               cmbMonth.Text = "10" Or _
               cmbMonth.Text = "12" Then
                ' UBound is 30, so indexes 0 to 30 add all 31 entries, from "01" to "31".
                For cnt = 0 To UBound(datArray)
                    cmbDay.Items.Add(datArray(cnt))
                Next
            ElseIf cmbMonth.Text = "02" Then
                ' When leapyear returns 29 for the year text, indexes 0 to 28 give "01" to "29".
                ' Any other return value gives 28 days, from index 0 to 27.
                If leapyear(cmbNen.Text) = 29 Then
                    For cnt = 0 To 28
                        cmbDay.Items.Add(datArray(cnt))
                    Next
                Else
                    For cnt = 0 To 27
                        cmbDay.Items.Add(datArray(cnt))
                    Next
                End If
            Else
                ' Indexes 0 to 29 give "01" to "30" for the 30-day months.
                For cnt = 0 To 29
                    cmbDay.Items.Add(datArray(cnt))
                Next
            End If
            ' The list has already been rebuilt at this point, so even a False result leaves the
            ' new day entries in place.
            If daySet(cmbDay) = True Then
                cmbDaySet = True
            Else
                cmbDaySet = False
            End If
            Exit Function
        Catch ex As Exception
            cmbDaySet = False
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Moves the selection through the combo one item at a time until an item's text equals the day
    ''' piece of today's date, and stops there. If nothing matches, the last item is left selected
    ''' and the function still returns True. For example, on the 31st of a month with a February
    ''' list built, "28" or "29" ends up selected.
    ''' </summary>
    Private Function daySet(ByVal cmbName As ComboBox) As Boolean
        Dim strWork() As String
        Dim nowDate As DateTime = DateTime.Today
        Dim cnt As Integer = 0
        Try
            daySet = True
            ' Today's date is turned into text and split on sMark, and the third piece is treated
            ' as the day. A match with an item such as "05" happens only when that piece has
            ' exactly the same text.
            strWork = Split(nowDate, sMark)
            For cnt = 0 To cmbName.Items.Count - 1
                ' Setting SelectedIndex makes the combo's Text follow the item being tested. This
                ' is why the comparison on the next line reads Text.
                cmbName.SelectedIndex = cnt
                If cmbName.Text = strWork(2) Then
                    Exit Function
                End If
            Next
        Catch ex As Exception
            daySet = False
            Exit Function
        End Try
    End Function
    Private Sub NpPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NpPage.Click
        Try
            menuEnabled()
            ' Only the three monitor tabs, 1 to 3, query a date range, so the end-date combos are
            ' enabled for them alone. menuEnabled runs first so the toolbar state matches the
            ' newly selected tab.
            If NpPage.SelectedIndex = 1 Or _
                NpPage.SelectedIndex = 2 Or _
                NpPage.SelectedIndex = 3 Then
                cmbToNen.Enabled = True
                cmbToMonth.Enabled = True
                cmbtoDay.Enabled = True
            Else
                cmbToNen.Enabled = False
                cmbToMonth.Enabled = False
                cmbtoDay.Enabled = False
            End If
        Catch err As Exception
            errProc("frmNpShiire-NpPage_Click", err.ToString)
        End Try
    End Sub
    '******************************************************************************
    '** Function Name : menuEnabled
    '** Outline       : 選択されたタブページを探し、ボタンの使用不可選択を行う。
    '******************************************************************************
    Private Sub menuEnabled()
        Try
            If Me.NpPage.SelectedIndex = 0 Then             '伝票合計表示の時
                ' In Visual Basic, comparing a string with Nothing treats Nothing as the empty
                ' string. An empty txtNph1 therefore means no totals are shown yet, and Print and
                ' Excel are disabled.
                If txtNph1.Text <> Nothing Then
                    toolStripDropDownPrint.Enabled = True   '印刷
                    toolStripItemExcel.Enabled = True       'ExcelBook
                Else
                    toolStripDropDownPrint.Enabled = False  '印刷
                    toolStripItemExcel.Enabled = False       'ExcelBook
                End If
            ElseIf Me.NpPage.SelectedIndex = 1 Then         '仕入モニタ表示の時
                If Me.shiView.Items.Count <> 0 Then
                    toolStripDropDownPrint.Enabled = True   '印刷
                    toolStripItemExcel.Enabled = True       'ExcelBook
                Else
                    toolStripDropDownPrint.Enabled = False  '印刷
                    toolStripItemExcel.Enabled = False       'ExcelBook
                End If
            ElseIf Me.NpPage.SelectedIndex = 2 Then         '支払モニタ表示の時
                If Me.harView.Items.Count <> 0 Then
                    toolStripDropDownPrint.Enabled = True   '印刷
                    toolStripItemExcel.Enabled = True       'ExcelBook
                Else
                    toolStripDropDownPrint.Enabled = False  '印刷
                    toolStripItemExcel.Enabled = False       'ExcelBook
                End If
            ElseIf Me.NpPage.SelectedIndex = 3 Then         '出庫モニタ表示の時
                If Me.syuView.Items.Count <> 0 Then
                    toolStripDropDownPrint.Enabled = True   '印刷
                    toolStripItemExcel.Enabled = True       'ExcelBook
                Else
                    toolStripDropDownPrint.Enabled = False  '印刷
                    toolStripItemExcel.Enabled = False       'ExcelBook
                End If
            ElseIf Me.NpPage.SelectedIndex = 4 Then         '仕入日報表示の時
                If Me.NpShiView.Items.Count <> 0 Then
                    toolStripDropDownPrint.Enabled = True   '印刷
                    toolStripItemExcel.Enabled = True       'ExcelBook
                Else
                    toolStripDropDownPrint.Enabled = False  '印刷
                    toolStripItemExcel.Enabled = False       'ExcelBook
                End If
            Else                                            '商品仕入日報表示の時
                If Me.NpSyShiView.Items.Count <> 0 Then
                    toolStripDropDownPrint.Enabled = True   '印刷
                    toolStripItemExcel.Enabled = True       'ExcelBook
                Else
                    toolStripDropDownPrint.Enabled = False  '印刷
                    toolStripItemExcel.Enabled = False       'ExcelBook
                End If
            End If
        Catch ex As Exception
            ' The exception is rethrown so the caller, for example NpPage_Click, reports it
            ' through errProc with its own location text.
            Throw
        End Try
    End Sub
    '******************************************************************************
    '* Procedure Name : toolstripSearch_Click
    '* Outline        : 検索ボタンのクリック時の処理
    '******************************************************************************
    Private Sub toolstripSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' dataDisp returns True or rethrows. Failures therefore normally arrive through the
            ' Catch below, which shows the exception text.
            If dataDisp() = False Then
                errProc("frmNpShiire-toolstripSearch_Click", "検索処理に失敗しました。")
            End If
        Catch err As Exception
            errProc("frmNpShiire-toolstripSearch_Click", err.ToString)
        End Try
    End Sub
    Private Sub toolstripPrintPut_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The titles follow the tab order, 0 to 5. The selected tab index picks both the
        ' confirmation text and the print document name, so a tab added beyond index 5 would fail
        ' at the array lookup.
        Dim winMsg() As String = New String(5) {"伝票合計", _
                                              "仕入モニタ", _
                                              "支払モニタ", _
                                              "出庫モニタ", _
                                              "仕入日報", _
                                              "商品仕入日報"}
        Dim strMsg As String = Nothing
        Dim blnFlg As Boolean = True
        Try
            ' Only the monitor tabs have a date range to check. For every other tab blnFlg keeps
            ' its True default and printing goes straight to the confirmation.
            If NpPage.SelectedIndex = 1 Or _
               NpPage.SelectedIndex = 2 Or _
               NpPage.SelectedIndex = 3 Then
                blnFlg = startEnd()
            End If
            If blnFlg = True Then
                ' MsgBox returns a MsgBoxResult that is stored as text and compared with vbYes,
                ' and Visual Basic converts between the two implicitly.
                strMsg = MsgBox(winMsg(NpPage.SelectedIndex) _
                & "印刷を開始します", vbInformation + vbYesNo, "仕入日報")
                If strMsg = vbYes Then
                    ' intPrint has to succeed before prtDoc is used. The document name is set
                    ' before Print so the print job carries the title of the current tab.
                    If intPrint() = True Then
                        prtDoc.DocumentName = winMsg(NpPage.SelectedIndex)
                        prtDoc.Print()
                    Else
                        errProc("frmNpShiire-toolstripPrintPut_Click,", "印刷初期設定に失敗しました")
                    End If
                End If
            Else
                MsgBox("印刷日付範囲指定に誤りがあります", vbExclamation, "仕入日報")
            End If
        Catch err As Exception
            errProc("frmNpShiire-toolstripPrintPut_Click", err.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same checks and confirmation as printing. Instead of printing, it opens prtView
    ''' as an MDI child of ShelfNeo and sets the document name first.
    ''' </summary>
    Private Sub toolstripPrintPreView_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim winMsg() As String = New String(5) {"伝票合計", _
                                             "仕入モニタ", _
                                             "支払モニタ", _
                                             "出庫モニタ", _
                                             "仕入日報", _
                                             "商品仕入日報"}
        Dim strMsg As String = Nothing
        Dim blnFlg As Boolean = True

        Try
            If NpPage.SelectedIndex = 1 Or _
               NpPage.SelectedIndex = 2 Or _
               NpPage.SelectedIndex = 3 Then
                blnFlg = startEnd()
            End If
            If blnFlg = True Then
                strMsg = MsgBox(winMsg(NpPage.SelectedIndex) _
                & "プレビュー開始します", vbInformation + vbYesNo, "仕入日報")
                If strMsg = vbYes Then
                    If intPrint() = True Then
                        prtDoc.DocumentName = winMsg(NpPage.SelectedIndex)
                        With prtView
                            .MdiParent = ShelfNeo
                            .Show()
                        End With
                    Else
                        errProc("frmNpShiire-toolstripPrintPreView_Click,", "印刷初期設定に失敗しました")
                    End If
                End If
            Else
                MsgBox("印刷日付範囲指定に誤りがあります", vbExclamation, "仕入日報")
            End If
        Catch err As Exception
            errProc("frmNpShiire-toolstripPrintPrevew_Click", err.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Exports the current tab to Excel. The monitor tabs pass FZ50ArrayList to their export
    ''' functions, while the daily-report tabs pass npViewSh or npViewSy, which their display
    ''' functions also use.
    ''' </summary>
    Private Sub toolstripExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim winMsg() As String = New String(5) {"伝票合計", _
                                              "仕入モニタ", _
                                              "支払モニタ", _
                                              "出庫モニタ", _
                                              "仕入日報", _
                                              "商品仕入日報"}
        Dim strMsg As String = Nothing
        Dim bln As Boolean = True
        Try
            ' For the monitor tabs the FZ50 rows are fetched again for the current date range, so
            ' the export follows the current combo values rather than the last display, and the
            ' list the double-click reads is rebuilt from them.
            If NpPage.SelectedIndex >= 1 And NpPage.SelectedIndex <= 3 Then
                ' The True or False result from the fetch is kept in bln. The confirmation and the
                ' export below run whatever that result is.
                bln = GetDispData()
                ' Passing False rebuilds the edited monitor data without redrawing the list. On
                ' tab 3 it only reloads the FT10 names, because that branch has no edit step.
                intFunc(False)
            End If
            strMsg = MsgBox(winMsg(NpPage.SelectedIndex) _
            & "をエクセルに出力します", vbInformation + vbYesNo, "仕入日報")
            If strMsg = vbYes Then
                ' Each export failure is reported and ends the handler. A "No" answer to the
                ' prompt simply falls through and exports nothing.
                If NpPage.SelectedIndex = 0 Then                     '伝票合計時
                    If gkExcel() = False Then
                        errProc("frmNpShiire-toolstripExcel_Click", "伝票合計エクセル出力に失敗しました")
                        Exit Sub
                    End If
                ElseIf NpPage.SelectedIndex = 1 Then                 '仕入モニタ時
                    If shiExcel(FZ50ArrayList) = False Then
                        errProc("frmNpShiire-toolstripExcel_Click", "仕入モニタエクセル出力に失敗しました")
                        Exit Sub
                    End If
                ElseIf NpPage.SelectedIndex = 2 Then                '支払モニタ時
                    If harExcel(FZ50ArrayList) = False Then
                        errProc("frmNpShiire-toolstripExcel_Click", "支払モニタエクセル出力に失敗しました")
                        Exit Sub
                    End If
                ElseIf NpPage.SelectedIndex = 3 Then                '出庫モニタ時
                    If syuExcel(FZ50ArrayList) = False Then
                        errProc("frmNpShiire-toolstripExcel_Click", "出庫モニタエクセル出力に失敗しました")
                        Exit Sub
                    End If
                ElseIf NpPage.SelectedIndex = 4 Then                '仕入日報時
                    If NpShiExcel(npViewSh) = False Then
                        errProc("frmNpShiire-toolstripExcel_Click", "仕入日報エクセル出力に失敗しました")
                        Exit Sub
                    End If
                Else                                                '商品仕入日報時
                    If NpSyShiExcel(npViewSy) = False Then
                        errProc("frmNpShiire-toolstripExcel_Click", "商品仕入日報エクセル出力に失敗しました")
                        Exit Sub
                    End If
                End If
            End If
        Catch err As Exception
            errProc("frmNpShiire-toolstripExcel_Click", err.ToString)
        End Try
    End Sub
    '******************************************************************************
    '* Procedure Name : toolstripEnd_Click
    '* Outline        : 終了ボタンのクリック時の処理
    '******************************************************************************
    Private Sub toolstripEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Disposing the form closes it and releases its controls. After this the form instance
            ' cannot be shown again.
            Me.Dispose()
        Catch err As Exception
            errProc("frmNpShiire-toolstripEnd_Click", err.ToString)
        End Try
    End Sub
    '******************************************************************************
    '** Function Name : totalDisp
    '** Outline       : 仕入モニタ・支払モニタ用処理
    '** Special Note  : id = "3"または"4" で処理を分ける
    '******************************************************************************
    Public Function totalDisp() As Boolean
        Try
            ' The stages are nested, so a failed purchase total skips the payment total and the
            ' display. Each failure is reported with its own message.
            If gk1Syu("3", selDate(), in1Dtb, in1Mtb) Then      '合計-伝票（仕入・返品）
                If gk2Syu("4", selDate(), in2Dtb, in2Mtb) Then  '合計-支払
                    If frmDisp(in1Dtb, in1Mtb, in2Dtb, in2Mtb) = False Then
                        errProc("frmNpShiire-totalDisp", "合計表示に失敗しました。")
                    End If
                Else
                    errProc("frmNpShiire-totalDisp", "支払合計の集計に失敗しました。")
                End If
            Else
                errProc("frmNpShiire-totalDisp", "仕入合計の集計に失敗しました。")
            End If
            ' True is returned even after a stage has reported a failure. Only an exception, which
            ' is rethrown, stops this, so dataDisp still enables Print and Excel for this tab.
            totalDisp = True
        Catch err As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Writes the daily and monthly arrays into the text boxes of shiGp and harGp, finding each box
    ''' by name. The in1 arrays need at least 5 elements and the in2 arrays at least 9, or indexing
    ''' throws. A box name that does not exist returns Nothing, and setting its Text then throws;
    ''' both kinds of exception are rethrown.
    ''' </summary>
    Private Function frmDisp(ByRef in1Dtb() As Long, ByRef in1Mtb() As Long, _
                             ByRef in2Dtb() As Long, ByRef in2Mtb() As Long) As Boolean
        Dim cnt As Integer = 0      'カウンタ
        Dim lngAr As Long = 0       '仕入高スッタフ用（当日）
        Dim lngAm As Long = 0       '仕入高スッタフ用（月計）

        Dim lngHar As Long = 0      '仕入高支払（当日）
        Dim lngHam As Long = 0      '仕入高支払（月計）
        Try
            ' The subtotal is element 0 minus elements 1 and 2 plus element 3. For example, 1000,
            ' 100, 50 and 20 give 1000 - 100 - 50 + 20 = 870. Element 4 is left out of the
            ' subtotal and shown on its own further down.
            lngAr = in1Dtb(0) - in1Dtb(1) - in1Dtb(2) + in1Dtb(3) '仕入高スタッフ
            lngAm = in1Mtb(0) - in1Mtb(1) - in1Mtb(2) + in1Mtb(3) '仕入高スタッフ
            ' The payment subtotal adds elements 0 to 7 only. Element 8 is shown separately as
            ' "other" and is not part of the sum.
            For cnt = 0 To 7                                      '仕入高支払
                lngHar += in2Dtb(cnt)                             '仕入高支払（当日）
                lngHam += in2Mtb(cnt)                             '仕入高支払（月計）
            Next
            For cnt = 0 To 2                                      '仕入高スタッフ明細表示
                ' The text box numbers are one higher than the array index, so elements 0 to 2 go
                ' to txtNps1 to txtNps3 and txtMps1 to txtMps3. The "#,##0" format shows 1234567
                ' as "1,234,567".
                shiGp.Controls("txtNps" & cnt + 1).Text _
                    = Format(in1Dtb(cnt), "#,##0")                '当日
                shiGp.Controls("txtMps" & cnt + 1).Text _
                    = Format(in1Mtb(cnt), "#,##0")                '月計
            Next
            ' Element 3 goes to box 7 rather than box 4. Boxes 4 to 6 are not set here.
            shiGp.Controls("txtNps" & 7).Text _
                    = Format(in1Dtb(3), "#,##0")                    '（当日）
            shiGp.Controls("txtMps" & 7).Text _
                = Format(in1Mtb(3), "#,##0")                        '（月計）
            For cnt = 0 To 7                                        '仕入高支払明細表示
                harGp.Controls("txtNph" & cnt + 1).Text _
                    = Format(in2Dtb(cnt), "#,##0")                  '当日
                harGp.Controls("txtMph" & cnt + 1).Text _
                    = Format(in2Mtb(cnt), "#,##0")                  '月計
            Next
            shiGp.Controls("txtNps" & 8).Text _
                    = Format(lngAr, "#,##0")                        '仕入高スタッフ（小計）当日
            shiGp.Controls("txtMps" & 8).Text _
                = Format(lngAm, "#,##0")                            '仕入高スタッフ（小計）月計
            harGp.Controls("txtNph" & 9).Text _
                    = Format(lngHar, "#,##0")                       '仕入高支払（小計）当日
            harGp.Controls("txtMph" & 9).Text _
                = Format(lngHam, "#,##0")                           '仕入高支払（小計）月計
            shiGp.Controls("txtNps" & 9).Text _
                    = Format(in1Dtb(4), "#,##0")                    '調整額（当日）
            shiGp.Controls("txtMps" & 9).Text _
                = Format(in1Mtb(4), "#,##0")                        '調整額（月計）
            harGp.Controls("txtNph" & 10).Text _
                    = Format(in2Dtb(8), "#,##0")                    'その他（当日）
            harGp.Controls("txtMph" & 10).Text _
                = Format(in2Mtb(8), "#,##0")                        'その他（月計）
            Return True
        Catch err As Exception
            Throw
        End Try
    End Function
    '******************************************************************************
    '** Function Name : dataDisp
    '** Outline       : 表示処理
    '** Special Note  : タブで処理を分ける
    '******************************************************************************
    Public Function dataDisp() As Boolean
        Dim strErr As String = Nothing      'エラー詳細
        Dim blnFlag As Boolean              '処理結果フラグ
        Try
            If NpPage.SelectedIndex = 0 Then        '伝票合計
                If totalDisp() = True Then          '伝票表示
                    toolStripDropDownPrint.Enabled = True    '印刷
                    toolStripItemExcel.Enabled = True    'ExcelBook
                Else
                    errProc("frmNpShiire-dataDisp", "合計表示に失敗しました。")
                End If
            ElseIf Me.NpPage.SelectedIndex <= 3 Then      '仕入モニタ・支払モニタ・出庫モニタ
                '日付範囲指定チェック
                If startEnd() = True Then
                    ' The fetch replaces FZ50ArrayList and FZ50Edit. intFunc has to follow it,
                    ' because it reads the rows loaded here.
                    blnFlag = GetDispData()     'データ抽出（必要データFZ50−＞FZ50 Edit）
                    If blnFlag = True Then
                        toolStripDropDownPrint.Enabled = True    '印刷
                        toolStripItemExcel.Enabled = True    'ExcelBook
                        ' Print and Excel are enabled before the list is drawn. A display failure
                        ' is reported but does not disable them again.
                        If intFunc(True) = False Then           '入出荷データ設定後表示
                            errProc("frmNpShiire-dataDisp", "データ表示に失敗しました。")
                        End If
                    Else
                        ' When the fetch returns False, only the list of the current tab is
                        ' emptied. This stops rows from an earlier search staying on screen when
                        ' there are no buttons to print them.
                        toolStripDropDownPrint.Enabled = False    '印刷
                        toolStripItemExcel.Enabled = False    'ExcelBook
                        If Me.NpPage.SelectedIndex = 1 Then
                            Me.shiView.Items.Clear()
                        ElseIf Me.NpPage.SelectedIndex = 2 Then
                            Me.harView.Items.Clear()
                        Else
                            Me.syuView.Items.Clear()
                        End If
                    End If
                Else
                    MsgBox("日付範囲指定に誤りがあります", vbExclamation, "仕入日報")
                End If
            ElseIf NpPage.SelectedIndex = 4 Then     '仕入日報
                ' When the fetch returns False, the list is cleared and the buttons are disabled.
                ' When the fetch succeeds but the display fails, only the failure is reported.
                blnFlag = NpShiSyu(npViewSh)         'データ抽出・編集
                If blnFlag = True Then
                    If shiNpDispFunc(npViewSh) Then  'データ表示
                        toolStripDropDownPrint.Enabled = True    '印刷
                        toolStripItemExcel.Enabled = True    'ExcelBook
                    Else
                        errProc("frmNpShiire-dataDisp", "仕入日報表示に失敗しました。")
                    End If
                Else
                    toolStripDropDownPrint.Enabled = False    '印刷
                    toolStripItemExcel.Enabled = False    'ExcelBook
                    Me.NpShiView.Items.Clear()
                End If
            Else                                    '商品仕入日報
                blnFlag = NpSyShiSyu(npViewSy)      'データ抽出・編集
                If blnFlag = True Then
                    If SyShiNpDispFunc(npViewSy) Then       'データ表示
                        toolStripDropDownPrint.Enabled = True    '印刷
                        toolStripItemExcel.Enabled = True    'ExcelBook
                    Else
                        errProc("frmNpShiire-dataDisp", "商品仕入日報表示に失敗しました。")
                    End If
                Else
                    toolStripDropDownPrint.Enabled = False    '印刷
                    toolStripItemExcel.Enabled = False    'ExcelBook
                    Me.NpSyShiView.Items.Clear()
                End If
            End If
            Return True
        Catch err As Exception
            Throw
        End Try
    End Function
    '******************************************************************************
    '** Function Name : GetDispData
    '** Outline       : 仕入モニタ用データ抽出関数
    '******************************************************************************
    Private Function GetDispData() As Boolean
        Dim strSql As String = Nothing
        Dim ikkatuArray() As String
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' The tab index picks the FZ50010 value: tab 1 uses "3", tab 2 uses "4" and tab 3 uses
            ' "5". Called from any other tab, the index at the next line falls outside the array
            ' and throws.
            ikkatuArray = New String(2) {"3", "4", "5"}
            strSql = "select * from FZ50 where FZ50010 = '" _
            & ikkatuArray(NpPage.SelectedIndex - 1) & "'"
            ' Both ends of the BETWEEN are inclusive. Rows with FZ50060 equal to 99 are left out,
            ' and the rest are sorted by FZ50040, FZ50050 and then FZ50060.
            strSql += " and FZ50040 between '" & selDate() & "'"
            strSql += " and '" & selEndDate() & "'"
            strSql += " and FZ50060 <> " & 99
            strSql += " order by FZ50040,FZ50050,FZ50060"
            ' Both lists are emptied before the fetch, so a query that returns nothing leaves no
            ' rows from an earlier search.
            FZ50ArrayList.Clear()
            FZ50Edit.Clear()
            GetDispData = fetchMei(strSql, FZ50ArrayList)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            Throw
        End Try
    End Function
    '******************************************************************************
    '** Function Name : intFunc
    '** Outline       : 入出荷データ設定後表示
    '** Special Note  : FT10から必要データ取得
    '******************************************************************************
    Private Function intFunc(Optional ByVal blnDispSw As Boolean = False) As Boolean
        Dim strSql As String = Nothing
        Dim dblWork As ArrayList = New ArrayList
        Dim zaArray As ArrayList = New ArrayList
        Dim cnt As Long = 0
        Try
            If FZ50ArrayList.Count > 0 Then
                ' Tab 3 reads the FT10 rows with FT10010 = '2'. Tabs 1 and 2 read the rows with
                ' '1'.
                If NpPage.SelectedIndex <> 3 Then   'FT10から必要データ抽出
                    strSql = "select * from FT10 where FT10010 = '1'"
                    strSql += " order by FT10010"
                Else                                'FT10から必要データ抽出
                    strSql = "select * from FT10 where FT10010 = '2'"
                    strSql += " order by FT10010"
                End If
                ' If fetchFT10 fails, dblWork and zaArray stay empty. The edit and display steps
                ' below still run, using those empty lists.
                If fetchFT10(strSql, dblWork) = True Then   'FT10から必要データ抽出
                    ' FT10020R is read through late binding on each element of dblWork. zaArray
                    ' therefore holds one name per FT10 row, in the same order as dblWork.
                    For cnt = 0 To dblWork.Count - 1
                        '勘定科目名は変わるかもしれないのでここで取得
                        zaArray.Add(dblWork(cnt).FT10020R)  '勘定科目正式（略
                    Next
                End If
                If NpPage.SelectedIndex = 1 Then    '仕入モニタの時
                    ' Only tab 1 passes FZ50Edit to its display function. The display runs only
                    ' when shiMoDataEdit returns True.
                    If shiMoDataEdit() = True Then  '表示データ設定
                        If blnDispSw = True Then
                            If shiDispFunc(FZ50Edit, dblWork, zaArray) = False Then  'データ表示
                                errProc("frmNpShiire-intFunc", "仕入モニタ表示に失敗しました")
                            End If
                        End If
                    End If
                ElseIf NpPage.SelectedIndex = 2 Then
                    If harMoDataEdit() = True Then
                        If blnDispSw = True Then
                            If harDispFunc(dblWork, zaArray) = False Then  'データ表示
                                errProc("frmNpShiire-intFunc", "支払モニタ表示に失敗しました")
                            End If
                        End If
                    End If
                Else
                    ' Tab 3 has no edit step. With blnDispSw set to False, as in the Excel export,
                    ' nothing happens here.
                    If blnDispSw = True Then
                        If syuDispFunc(dblWork, zaArray) = False Then  'データ表示
                            errProc("frmNpShiire-intFunc", "出庫モニタ表示に失敗しました")
                        End If
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
