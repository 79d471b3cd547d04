' Drives a supplier-purchase report form with three tabs: tab 0 is a per-product purchase summary,
' tab 1 is a supplier ledger, and tab 2 is a product ledger. A search goes dataDisp → GetDispData
' → shiData. GetDispData loads master rows into FT10ArrayList or FS30ArrayList. shiData then
' fetches purchase detail into FZ50ArrayList and sums it into those same lists. Print, preview and
' Excel export read the lists and the tab index afterwards, so they depend on a prior search on
' the same tab. Event handlers report failures through errProc, while the helper routines rethrow
' so that the calling handler does the reporting.
Imports FBRClass
Imports Scripting

Partial Public Class frmshSyohin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the supplier detail list for the selected header row only when its fifth column parses
    ''' as True with CBool. Otherwise the detail list is emptied and reset to a fixed width, so
    ''' stale details from the previous selection never remain visible.
    ''' </summary>
    Private Sub tk_header_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tk_header.Click
        Try
            If tk_header.SelectedIndices.Count > 0 Then
                Dim lvHdItem As ListViewItem = tk_header.SelectedItems.Item(0)
                If CBool(lvHdItem.SubItems(4).Text) = True Then
                    If tk_meisai_DispFunc() = False Then
                        errProc("frmshSyohin-tk_header_Click", "台帳明細表示に失敗しました")
                    End If
                Else
                    With tk_meisai
                        .Items.Clear()
                        .Width = 735
                    End With
                End If
            End If
        Catch ex As Exception
            errProc("frmshSyohin-tk_header_Click", ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' ItemCheck fires before the check state changes, so the row index is saved here in the shared
    ''' intDataCnt for ItemChecked to use once the new state is in place.
    ''' </summary>
    Private Sub tk_header_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles tk_header.ItemCheck
        Try
            intDataCnt = e.Index
        Catch ex As Exception
            errProc("frmshSyohin-tk_header_ItemCheck", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Enables print and Excel only when at least one row is checked and the row recorded by
    ''' ItemCheck has a nonzero data count. Checking a row that has no data leaves the menus in
    ''' whatever state they were already in.
    ''' </summary>
    Private Sub tk_header_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles tk_header.ItemChecked
        Try
            If tk_header.CheckedItems.Count >= 1 Then
                If FT10ArrayList(intDataCnt).tkDataCnt <> 0 Then
                    toolStripDropDownPrint.Enabled = True
                    toolStripItemExcel.Enabled = True
                End If
            Else
                toolStripDropDownPrint.Enabled = False
                toolStripItemExcel.Enabled = False
            End If
        Catch ex As Exception
            errProc("frmUriSyouhin-sy_header_ItemChecked", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the supplier ledger, this parses the sixth column as a number, and any nonzero value
    ''' triggers loading the product's detail rows.
    ''' </summary>
    Private Sub sy_header_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles sy_header.Click
        Try
            If sy_header.SelectedIndices.Count > 0 Then
                Dim lvHdItem As ListViewItem = sy_header.SelectedItems.Item(0)
                If CDbl(lvHdItem.SubItems(5).Text) <> 0 Then
                    If sy_meisai_DispFunc() = False Then
                        errProc("frmshSyohin-sy_header_Click", "台帳明細表示に失敗しました")
                    End If
                Else
                    With sy_meisai
                        .Items.Clear()
                        .Width = 735
                    End With
                End If
            End If
        Catch ex As Exception
            errProc("frmshSyohin-sy_header_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Shares intDataCnt with the supplier ledger handler; only the tab that raised the event uses
    ''' the value.
    ''' </summary>
    Private Sub sy_header_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles sy_header.ItemCheck
        Try
            intDataCnt = e.Index
        Catch ex As Exception
            errProc("frmshSyohin-sy_header_ItemCheck", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Indexes FS30ArrayList with the position from ItemCheck, which assumes the list rows line up
    ''' one-to-one with the ListView rows.
    ''' </summary>
    Private Sub sy_header_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles sy_header.ItemChecked
        Try
            If sy_header.CheckedItems.Count >= 1 Then
                If FS30ArrayList(intDataCnt).syDataCnt <> 0 Then
                    toolStripDropDownPrint.Enabled = True
                    toolStripItemExcel.Enabled = True
                End If
            Else
                toolStripDropDownPrint.Enabled = False
                toolStripItemExcel.Enabled = False
            End If
        Catch ex As Exception
            errProc("frmUriSyouhin-sy_header_ItemChecked", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' dataDisp returns False only in theory; it returns True or throws, so the exception path is
    ''' what normally reaches errProc.
    ''' </summary>
    Private Sub toolstripSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If dataDisp() = False Then
                errProc("frmshSyohin-toolstripSearch_Click", "検索処理に失敗しました。")
            End If
        Catch ex As Exception
            errProc("frmshSyohin-toolstripSearch_Click", ex.ToString)
        End Try
    End Sub

    Private Sub toolstripPrintPut_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The title array is indexed by the selected tab, so the order must match the tab order 0,
        ' 1, 2.
        Dim r As String() = New String() {"商品仕入管理表", "仕入先別商品台帳", "商品別仕入先台帳"}
        Dim strPrint As String = Nothing
        Try
            strPrint = MsgBox(r(shSyPage.SelectedIndex) + "印刷を開始します", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "商品仕管理表")
            ' Printing goes ahead only after intPrint succeeds; the document name is set from the
            ' tab title just before Print is called.
            If strPrint = vbYes Then
                If intPrint() = True Then
                    prtDoc.DocumentName = r(shSyPage.SelectedIndex)
                    prtDoc.Print()
                Else
                    errProc("frmshSyohin-toolstripPrintPut_Click,", "印刷初期設定に失敗しました")
                End If
            End If
        Catch ex As Exception
            errProc("frmshSyohin-toolstripPrintPut_Click", ex.ToString)
        End Try
    End Sub

    Private Sub toolstripPrintPreView_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim r As String() = New String() {"商品仕入管理表", "仕入先別商品台帳", "商品別仕入先台帳"}
        Dim strPrtView As String = Nothing
        Try
            strPrtView = MsgBox(r(shSyPage.SelectedIndex) + "プレビューを開始します", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "商品仕入管理表")

            If strPrtView = vbYes Then
                If intPrint() = True Then
                    prtDoc.DocumentName = r(shSyPage.SelectedIndex)
                    ' Opens the preview window as an MDI child of the main ShelfNeo window instead
                    ' of as a standalone window.
                    With prtView
                        .MdiParent = ShelfNeo
                        .Show()
                    End With
                Else
                    errProc("frmshSyohin-toolstripPrintPreView_Click,", "印刷初期設定に失敗しました")
                End If
            End If
        Catch ex As Exception
            errProc("frmshSyohin-toolstripPrintPreView_Click", ex.ToString)
        End Try
    End Sub

    Private Sub toolstripExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strNO As String = Nothing
        Dim r As String() = New String() {"商品仕入管理表", "仕入先別商品台帳", "商品別仕入先台帳"}
        Try
            strNO = MsgBox(r(shSyPage.SelectedIndex) + "をエクセルに出力します", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "商品仕入管理表")

            ' Each tab exports its own list: tab 0 and tab 2 both use FS30ArrayList through
            ' different writers, and tab 1 uses FT10ArrayList.
            If strNO = vbYes Then
                If shSyPage.SelectedIndex = 0 Then
                    If syExcel(FS30ArrayList) = False Then errProc("frmshSyohin-toolstripExcel_Click", "商品仕入管理表作成に失敗しました")
                ElseIf shSyPage.SelectedIndex = 1 Then
                    If xyLafTkExcel(FT10ArrayList) = False Then errProc("frmshSyohin-toolstripExcel_Click", "仕入先別商品台帳作成に失敗しました")
                ElseIf shSyPage.SelectedIndex = 2 Then
                    If xyLafSyExcel(FS30ArrayList) = False Then errProc("frmshSyohin-toolstripExcel_Click", "商品別仕入先台帳作成に失敗しました")
                End If
            End If
        Catch ex As Exception
            errProc("frmshSyohin-toolstripExcel_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Disposing the form closes it and releases its controls.
    ''' </summary>
    Private Sub toolstripEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dispose()
        Catch ex As Exception
            errProc("frmshSyohin-toolstripEnd_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' When "all" is checked, StartEndSet must succeed before the code range combos are locked.
    ''' GetDispData then leaves out the between-filter entirely.
    ''' </summary>
    Private Sub chkAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAll.Click
        Try
            If chkAll.Checked = True Then
                If StartEndSet() = True Then
                    cmbScode.Enabled = False
                    cmbEcode.Enabled = False
                Else
                    errProc("frmUriSyohin-chkAll_Click", "開始終了コード設定に失敗しました")
                End If
            Else
                cmbScode.Enabled = True
                cmbEcode.Enabled = True
            End If
        Catch ex As Exception
            errProc("frmshSyohin-chkAll_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Enables print and Excel from the row count of the list shown on the current tab. Other
    ''' routines call it, so exceptions are rethrown to them rather than reported here.
    ''' </summary>
    Private Sub menuEnabled()
        Try
            If shSyPage.SelectedIndex = 0 Then
                If syView.Items.Count <> 0 Then
                    toolStripDropDownPrint.Enabled = True
                    toolStripItemExcel.Enabled = True
                Else
                    toolStripDropDownPrint.Enabled = False
                    toolStripItemExcel.Enabled = False
                End If
            ElseIf shSyPage.SelectedIndex = 1 Then
                If tk_header.Items.Count <> 0 Then
                    toolStripDropDownPrint.Enabled = True
                    toolStripItemExcel.Enabled = True
                Else
                    toolStripDropDownPrint.Enabled = False
                    toolStripItemExcel.Enabled = False
                End If
            ElseIf shSyPage.SelectedIndex = 2 Then
                If sy_header.Items.Count <> 0 Then
                    toolStripDropDownPrint.Enabled = True
                    toolStripItemExcel.Enabled = True
                Else
                    toolStripDropDownPrint.Enabled = False
                    toolStripItemExcel.Enabled = False
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' startEndCheck returns Nothing when the code range is valid, and otherwise returns a message
    ''' that is shown in a warning box instead of running the search.
    ''' </summary>
    Private Function dataDisp() As Boolean
        Dim strRet As String = Nothing
        Try
            strRet = startEndCheck()
            If strRet = Nothing Then
                If shSyPage.SelectedIndex = 0 Then
                    If GetDispData() Then
                        If syDispFunc(FS30ArrayList) Then
                            syView.Focus()
                        Else
                            errProc("frmshSyohin-dataDisp", "データ表示に失敗しました。")
                        End If
                        ' On tab 0, print and Excel are enabled whenever data was found, even if
                        ' syDispFunc failed. The other tabs go through menuEnabled instead.
                        toolStripDropDownPrint.Enabled = True
                        toolStripItemExcel.Enabled = True
                    Else
                        toolStripDropDownPrint.Enabled = False
                        toolStripItemExcel.Enabled = False
                        syView.Items.Clear()
                    End If
                ElseIf shSyPage.SelectedIndex = 1 Then
                    If GetDispData() Then
                        If tk_header_DispFunc(FT10ArrayList) Then
                            menuEnabled()
                            tk_header.Focus()
                        Else
                            errProc("frmshSyohin-dataDisp", "データ表示に失敗しました。")
                        End If
                    Else
                        ' When GetDispData finds no rows with data, the header list is emptied and
                        ' the menus are disabled, so no old results can be printed.
                        toolStripDropDownPrint.Enabled = False
                        toolStripItemExcel.Enabled = False
                        tk_header.Items.Clear()
                    End If
                Else
                    If GetDispData() Then
                        If sy_header_DispFunc(FS30ArrayList) Then
                            menuEnabled()
                            sy_header.Focus()
                        Else
                            errProc("frmshSyohin-dataDisp", "データ表示に失敗しました。")
                        End If
                    Else
                        toolStripDropDownPrint.Enabled = False
                        toolStripItemExcel.Enabled = False
                        sy_header.Items.Clear()
                    End If
                End If
            Else
                MsgBox(strRet, MsgBoxStyle.Exclamation, "商品仕入管理表")
            End If
            ' Returns True on every path that does not throw, including a rejected range and an
            ' empty result.
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Joins the year and month combo texts with sMark and passes the result through cnvSeireki.
    ''' shiData uses this string as the month to derive its date range.
    ''' </summary>
    Private Function selDate() As String
        selDate = cmbNen.Text + sMark
        selDate += cmbMonth.Text
        selDate = cnvSeireki(selDate)
    End Function

    ''' <summary>
    ''' The function's own return variable starts as False and becomes True only if some row ends up
    ''' with a nonzero data count. The steps must run in order: load master rows, sum purchases into
    ''' them through shiData, then the print check and edit step, then the total loop. If shiData
    ''' returns False, the inner branch is skipped and False is returned.
    ''' </summary>
    Private Function GetDispData() As Boolean
        Dim i As Integer = 0
        Dim sqlTkStr As String = Nothing
        ' Four running totals, indexed 0 to 3, for the Muri, Mara, Ruri and Rara amounts.
        Dim lngTotal(3) As Long
        Try
            Cursor.Current = Cursors.WaitCursor

            If shSyPage.SelectedIndex = 1 Then '仕入先別
                sqlTkStr = "select FT10020,"
                sqlTkStr += "FT10030,"
                sqlTkStr += "FT10050,"
                sqlTkStr += "FT10060,"
                sqlTkStr += "FT10070,"
                sqlTkStr += "FT10120,"
                sqlTkStr += "FT10130,"
                sqlTkStr += "FT10150,"
                sqlTkStr += "FT10160 from FT10"
                ' Only supplier rows whose FT10010 is '1' are selected.
                sqlTkStr += " where FT10010 = '1'"

                If chkAll.Checked = False Then
                    ' Each bound uses the first 13 characters of the combo text, trimmed, with
                    ' single quotes doubled so that a quote stays inside the SQL literal.
                    sqlTkStr += " and FT10020 between '" + Replace(Trim(Microsoft.VisualBasic.Left(Me.cmbScode.Text, 13)), "'", "''") + "'"
                    sqlTkStr += " and '" + Replace(Trim(Microsoft.VisualBasic.Left(Me.cmbEcode.Text, 13)), "'", "''") + "'"
                End If
                sqlTkStr += " order by FT10020"

                If shiireSet(sqlTkStr, FT10ArrayList) Then
                    If shiData() Then
                        If blnTkPrt(FT10ArrayList) Then
                            If tkShiEdit(FT10ArrayList) = True Then
                                ' A single row with a nonzero tkDataCnt is enough to make the
                                ' result True; totals still add up across every row.
                                For i = 0 To FT10ArrayList.Count() - 1
                                    If FT10ArrayList(i).tkDataCnt <> 0 Then GetDispData = True
                                    lngTotal(0) += FT10ArrayList(i).tkMuri
                                    lngTotal(1) += FT10ArrayList(i).tkMara
                                    lngTotal(2) += FT10ArrayList(i).tkRuri
                                    lngTotal(3) += FT10ArrayList(i).tkRara
                                Next
                            Else
                                errProc("frmshSyohin-GetDispData", "仕入データ編集に失敗しました")
                            End If
                        Else
                            Return False
                        End If
                    End If
                Else
                    Return False
                End If
            Else
                ' Tabs 0 and 2 both read FS30 but differ in key and order. Tab 0 filters on
                ' FS30020 using the first 3 characters and sorts by FS30020 then FS30010. Tab 2
                ' filters on FS30010 using the first 13 characters.
                sqlTkStr = "select FS30010,"
                sqlTkStr += "FS30020,"
                sqlTkStr += "FS30030 from FS30"

                If shSyPage.SelectedIndex = 0 Then
                    If chkAll.Checked = False Then
                        sqlTkStr += " where FS30020 between '" + Replace(Trim(Microsoft.VisualBasic.Left(cmbScode.Text, 3)), "'", "''") + "'"
                        sqlTkStr += " and '" + Replace(Trim(Microsoft.VisualBasic.Left(cmbEcode.Text, 3)), "'", "''") + "'"
                    End If
                    sqlTkStr += " order by FS30020,FS30010"
                Else
                    If chkAll.Checked = False Then
                        sqlTkStr += " where FS30010 between '" + Replace(Trim(Microsoft.VisualBasic.Left(Me.cmbScode.Text, 13)), "'", "''") + "'"
                        sqlTkStr += " and '" + Replace(Trim(Microsoft.VisualBasic.Left(Me.cmbEcode.Text, 13)), "'", "''") + "'"
                    End If
                    sqlTkStr += " order by FS30010"
                End If
                If sySet(sqlTkStr, FS30ArrayList) Then
                    If shiData() Then
                        If blnSyPrt(FS30ArrayList) Then
                            If syShiEdit(FS30ArrayList) Then
                                For i = 0 To FS30ArrayList.Count() - 1
                                    If FS30ArrayList(i).syDataCnt <> 0 Then GetDispData = True
                                    ' Rows without a product code are left out of the totals,
                                    ' though their data count can still make the result True.
                                    If FS30ArrayList(i).syCode <> Nothing Then
                                        lngTotal(0) += FS30ArrayList(i).syMuri
                                        lngTotal(1) += FS30ArrayList(i).syMara
                                        lngTotal(2) += FS30ArrayList(i).syRuri
                                        lngTotal(3) += FS30ArrayList(i).syRara
                                    End If
                                Next
                                ' Only tab 0 gets a total row. It is appended after the loop, so
                                ' it never adds to itself. For example, two rows with Muri values
                                ' of 100 and 250 produce a total row with Muri 350.
                                If shSyPage.SelectedIndex = 0 Then
                                    Dim sy As New Syohin

                                    With sy
                                        .syName = "◆◇　合計　◇◆"
                                        .syMuri = lngTotal(0)
                                        .syMara = lngTotal(1)
                                        .syRuri = lngTotal(2)
                                        .syRara = lngTotal(3)
                                        FS30ArrayList.Add(sy)
                                    End With
                                End If
                            Else
                                errProc("frmshSyohin-GetDispData", "仕入データ編集に失敗しました")
                            End If
                        Else
                            Return False
                        End If
                    End If
                Else
                    Return False
                End If
            End If

            Return GetDispData
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Converts the selected month to a from/to range, builds and runs the detail query into
    ''' FZ50ArrayList, then sums it into the list for the current tab. It relies on GetDispData
    ''' having already filled FT10ArrayList or FS30ArrayList.
    ''' </summary>
    Private Function shiData() As Boolean
        Dim afromToDate As New fromToDate
        Dim strZaiMei As String = Nothing
        Try
            ' The False argument is passed to fromToEnd unchanged; if the range cannot be built,
            ' no detail is fetched and the master rows keep whatever values they were loaded with.
            If fromToEnd(selDate, afromToDate, False) Then
                strZaiMei = shiMeiSQL(afromToDate, Nothing)
                ' Sets the status text and refreshes the main window so the message appears before
                ' the detail fetch begins.
                With ShelfNeo
                    .ToolStripStatusLabelInfo.Text = "データを読込んでいます…"
                    .Refresh()
                End With
                If fetchMei(strZaiMei, FZ50ArrayList) Then
                    ' Tab 1 sums into the supplier list; tabs 0 and 2 share the product list
                    ' summation.
                    If shSyPage.SelectedIndex = 1 Then
                        If Not tkShiDataSum(FT10ArrayList, FZ50ArrayList) Then
                            errProc("frmshSyohin-shiData", "仕入管理データ集計に失敗しました")
                        End If
                    Else
                        If Not syShiDataSum(FS30ArrayList, FZ50ArrayList) Then
                            errProc("frmshSyohin-shiData", "仕入管理データ集計に失敗しました")
                        End If
                    End If
                End If
            End If
            ' Clears the status text on every non-throwing path, whether or not a fetch happened.
            With ShelfNeo
                .ToolStripStatusLabelInfo.Text = Nothing
                .Refresh()
            End With
            ' Always reports success unless an exception occurs, so the caller's False branch
            ' after shiData is reached only through this code changing.
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
