' Drives the stock-ledger screen, which has a range selector (a start/end combo pair filled from
' one of three tables, plus the chkAll check box), a product summary list (zaiView) and a movement
' detail list (meiView). A search runs GetDispData, which reads FS30 within the range, works out
' the FZ50 date window from the closing data and FC00280Z, aggregates movements into the shared
' zaikoArrayList and sets unit prices. zaikoDisp then shows the result, and clicking a summary row
' loads its movements through GetDispMei. Print, preview and Excel export choose between two
' output styles on FC00310Z, and the Excel export rebuilds zaikoArrayList without clearing the
' lists. Toolbar handlers are wired at run time in toolStripMenuSet, and daiPrint decides row by
' row what goes to output, using check marks or the code range.
Partial Public Class frmZaikoMei
    Inherits System.Windows.Forms.Form

    '************************************************************************************************
    '*　機能：入出庫台帳表示画面コード定義
    '************************************************************************************************

    Private Sub chkAllData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllData.Click
        Try
            ' viewDisp reports its own handled failures and still returns True, so this message
            ' only follows the exception path inside viewDisp, where the function ends without a
            ' Return and yields the default False.
            If viewDisp() = False Then Call errProc("frmZaikoMei-chkAllData_Click", "リストビュー設定に失敗しました")
        Catch ex As Exception
            Call errProc("frmZaikoMei-chkAllData_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills both range combos from FS40 and leaves them disabled, with chkAll checked, so the full
    ''' range is the default. Exit Try jumps to End Try, so a failed fetch also returns True, and
    ''' every other error is rethrown to the caller.
    ''' </summary>
    Private Function bunSet() As Boolean
        Dim strSQL As String = Nothing
        Dim FS40Array As New ArrayList
        Dim i As Integer = 0
        Try
            cmbStart.Items.Clear()
            cmbEnd.Items.Clear()
            strSQL = "select * from FS40 order by FS40010"
            ' On a failed fetch the combos stay empty and disabled, and chkAll is forced checked
            ' and locked so that no range can be chosen.
            If FETCHCLS.fetchFS40(strSQL, FS40Array) = False Then
                cmbStart.Enabled = False
                cmbEnd.Enabled = False
                With chkAll
                    .Checked = True
                    .Enabled = False
                End With
                Exit Try
            End If
            For i = 0 To FS40Array.Count - 1
                ' Each item is the code padded to 3 characters plus the first 8 characters of the
                ' name, so the code always fills a fixed-width prefix.
                cmbStart.Items.Add(FS40Array(i).FS40010R.PadRight(3) & Strings.Left(FS40Array(i).FS40020R, 8))
                cmbEnd.Items.Add(FS40Array(i).FS40010R.PadRight(3) & Strings.Left(FS40Array(i).FS40020R, 8))
            Next
            With cmbStart
                ' A successful fetch is expected to return at least one row, since SelectedIndex =
                ' 0 on an empty list throws, and the Catch rethrows that error.
                .SelectedIndex = 0
                .Enabled = False
            End With
            With cmbEnd
                .SelectedIndex = 0
                .Enabled = False
            End With
            With chkAll
                .Checked = True
                .Enabled = True
            End With
        Catch ex As Exception
            Throw
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Same pattern as bunSet, over FS30 in FS30010 order. On a failed fetch chkAll is left
    ''' unchecked here rather than checked.
    ''' </summary>
    Private Function codeSet() As Boolean
        Dim strSQL As String = Nothing
        Dim FS30Array As New ArrayList
        Dim i As Integer = 0
        Try
            cmbStart.Items.Clear()
            cmbEnd.Items.Clear()
            strSQL = "select * from FS30 order by FS30010"
            If FETCHCLS.fetchFS30(strSQL, FS30Array) = False Then
                With cmbStart
                    .Enabled = False
                End With
                With cmbEnd
                    .Enabled = False
                End With
                With chkAll
                    .Checked = False
                    .Enabled = False
                End With
                Exit Try
            End If
            For i = 0 To FS30Array.Count - 1
                ' The code is padded to 13 characters, and daiPrint reads it back with
                ' Trim(Strings.Left(text, 13)). For example, code "A12" becomes "A12" plus 10
                ' spaces plus the name, and reading it back gives "A12" again.
                cmbStart.Items.Add(FS30Array(i).FS30010R.PaDRight(13) & Strings.Left(FS30Array(i).FS30030R, 10))
                cmbEnd.Items.Add(FS30Array(i).FS30010R.PaDRight(13) & Strings.Left(FS30Array(i).FS30030R, 10))
            Next
            With cmbStart
                .SelectedIndex = 0
                .Enabled = False
            End With
            With cmbEnd
                .SelectedIndex = 0
                .Enabled = False
            End With
            With chkAll
                .Checked = True
                .Enabled = True
            End With
        Catch ex As Exception
            Throw
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Same pattern over FS49, except that the items hold only FS49010R with no name part. blnSw is
    ''' not read.
    ''' </summary>
    Private Function tanaSet(Optional ByVal blnSw As Boolean = False) As Boolean
        Dim strSQL As String = Nothing
        Dim FS49Array As New ArrayList
        Dim i As Long = 0
        Try
            cmbStart.Items.Clear()
            cmbEnd.Items.Clear()
            strSQL = "select * from FS49 order by FS49010"
            If FETCHCLS.fetchTana(strSQL, FS49Array) = False Then
                With cmbStart
                    .Enabled = False
                End With
                With cmbEnd
                    .Enabled = False
                End With
                With chkAll
                    .Checked = True
                    .Enabled = False
                End With
                Exit Try
            End If
            For i = 0 To FS49Array.Count - 1
                cmbStart.Items.Add(FS49Array(i).FS49010R)
                cmbEnd.Items.Add(FS49Array(i).FS49010R)
            Next
            With cmbStart
                .SelectedIndex = 0
                .Enabled = False
            End With
            With cmbEnd
                .SelectedIndex = 0
                .Enabled = False
            End With
            With chkAll
                .Checked = True
                .Enabled = True
            End With
        Catch ex As Exception
            Throw
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Full search. Both list views are rebuilt, then the data is loaded, and the toolbar output
    ''' items are enabled only through GetDispData's success path.
    ''' </summary>
    Private Sub toolstripSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strMessage As String = Nothing
        Try
            If zaiviewInit() = False Then
                Call errProc("frmZaikoMei-toolstripSearch_Click", "リストビュー設定に失敗しました")
                Exit Sub
            End If
            If meiviewInit() = False Then
                Call errProc("frmZaikoMei-toolstripSearch_Click", "リストビュー設定に失敗しました")
                Exit Sub
            End If
            strMessage = GetDispData()
            'データ無し・例外あり
            If strMessage = Nothing Then
                If zaikoDisp() = False Then
                    Call errProc("frmZaikoMei-toolstripSearch_Click", "在庫データ表示に失敗しました")
                End If
            Else
                MsgBox(strMessage, MsgBoxStyle.Exclamation, "入出庫台帳")
                toolStripDropDownPrint.Enabled = False
                toolStripItemExcel.Enabled = False
            End If
        Catch ex As Exception
            Call errProc("frmZaikoMei-toolstripSearch_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' FC00310Z = "1" selects printMei. Any other value selects printMei_Ido. The False argument
    ''' sends output to the printer rather than to a preview.
    ''' </summary>
    Private Sub toolstripPrintPut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Kakunin As String = Nothing
        Try
            Kakunin = MsgBox("入出庫台帳印刷を開始します", vbYesNo + vbInformation, "入出庫台帳")
            If Kakunin <> vbYes Then
                Exit Sub
            End If
            If FC00310Z = "1" Then
                If printMei(False) = False Then
                    Call errProc("frmZaikoMei-toolstripPrintPut_Click", "データ印刷に失敗しました")
                End If
            Else
                If printMei_Ido(False) = False Then
                    Call errProc("frmZaikoMei-toolstripPrintPut_Click", "データ印刷に失敗しました")
                End If
            End If
        Catch ex As Exception
            Call errProc("frmZaikoMei-toolstripPrintPut_Click", ex.ToString)
        End Try
    End Sub

    Private Sub toolstripPrintPreVeiw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Kakunin As String = Nothing
        Try
            Kakunin = MsgBox("入出庫台帳プレビューを開始します", vbYesNo + vbInformation, "入出庫台帳")
            If Kakunin <> vbYes Then
                Exit Sub
            End If
            ' Same branch as printing, with True passed to ask for a preview.
            If FC00310Z = "1" Then
                If printMei(True) = False Then
                    Call errProc("frmZaikoMei-toolstripPrintPreView_Click", "印刷プレビューに失敗しました")
                End If
            Else
                If printMei_Ido(True) = False Then
                    Call errProc("frmZaikoMei-toolstripPrintPreView_Click", "印刷プレビューに失敗しました")
                End If
            End If
        Catch ex As Exception
            Call errProc("frmZaikoMei-toolstripPrintPreView_Click", ex.ToString)
        End Try
    End Sub

    Private Sub toolstripExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Kakunin As String = Nothing
        Dim strMessage As String = Nothing
        Try
            Kakunin = MsgBox("入出庫台帳エクセル出力を開始します", vbYesNo + vbInformation, "入出庫台帳")
            If Kakunin <> vbYes Then
                Exit Sub
            End If
            ' prtFlag True keeps the current list contents and only rebuilds zaikoArrayList with
            ' the current range and selDate() before exporting. A non-empty message cancels the
            ' export.
            strMessage = GetDispData(True)
            If strMessage = Nothing Then
                If FC00310Z = "1" Then
                    If zaikoMeiExcel(selDate(), zaikoArrayList) = False Then
                        Call errProc("frmZaikoMei-toolstripExcel_Click", "入出庫台帳Excel出力に失敗しました")
                    End If
                Else
                    If zaikoMeiExcel_Ido(selDate(), zaikoArrayList) = False Then
                        Call errProc("frmZaikoMei-toolstripExcel_Click", "入出庫台帳Excel出力に失敗しました")
                    End If
                End If
            Else
                MsgBox(strMessage, MsgBoxStyle.Information, "入出庫台帳")
            End If
        Catch ex As Exception
            Call errProc("frmZaikoMei-toolstripExcel_Click", ex.ToString)
        End Try
    End Sub

    Private Sub toolstripEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Disposing the form closes the screen.
            Me.Dispose()
        Catch ex As Exception
            Call errProc("frmZaikoMei-toolstripEnd_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The handlers below have no Handles clause, so they are attached only here. Each call adds
    ''' another subscription, so running this more than once would fire every handler that many
    ''' times per click.
    ''' </summary>
    Private Sub toolStripMenuSet(ByVal toolStripName As ToolStrip)
        Try
            ' 在庫管理表と同じツールバー
            frmZaiko.toolStripItemsSet(toolStripName, toolStripItemSearch, toolStripDropDownPrint, toolStripItemPrint, toolStripItemPrintPreView, toolStripItemExcel, toolStripSep, toolStripItemEnd)

            AddHandler toolStripItemSearch.Click, AddressOf toolstripSearch_Click
            AddHandler toolStripItemPrint.Click, AddressOf toolstripPrintPut_Click
            AddHandler toolStripItemPrintPreView.Click, AddressOf toolstripPrintPreVeiw_Click
            AddHandler toolStripItemExcel.Click, AddressOf toolstripExcel_Click
            AddHandler toolStripItemEnd.Click, AddressOf toolstripEnd_Click
        Catch ex As Exception
            Call errProc("frmZaikoMei-toolStripMenuSet", ex.ToString)
        End Try
    End Sub

    Private Sub zaiView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zaiView.Click
        Dim selItem As New ListViewItem
        Try
            If zaiView.SelectedItems.Count > 0 Then
                selItem = zaiView.SelectedItems.Item(0)
                ' The first column's text (the product code) of the first selected row selects
                ' whose movements GetDispMei shows in meiView.
                If GetDispMei(selItem.Text) = False Then
                    Call errProc("frmZaikoMei-zaiView_Click", "入出庫データ取得に失敗しました")
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            Call errProc("frmZaikoMei-zaiView_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the search handler, but an empty result is shown as information and the
    ''' toolbar items are left as they are.
    ''' </summary>
    Private Function viewDisp() As Boolean
        Dim strMessage As String = Nothing
        Try
            If zaiviewInit() = False Then Call errProc("frmZaikoMei-viewDisp", "リストビュー設定に失敗しました") : Return True
            If meiviewInit() = False Then Call errProc("frmZaikoMei-viewDisp", "リストビュー設定に失敗しました") : Return True
            strMessage = GetDispData()
            'データ無し・例外あり
            If strMessage = Nothing Then
                If zaikoDisp() = False Then Call errProc("frmZaikoMei-viewDisp", "在庫データ表示に失敗しました") : Return True
            Else
                MsgBox(strMessage, MsgBoxStyle.Information, "入出庫台帳")
            End If
            Return True
        Catch ex As Exception
            Call errProc("frmZaikoMei-viewDisp", ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Decides whether row i of zaiData goes to output. zaiData(i) and zaiView.Items(i) must refer
    ''' to the same product, because the checked branch indexes both with i.
    ''' </summary>
    Private Function daiPrint(ByRef zaiData As ArrayList, ByVal i As Integer) As Boolean
        Try
            ' With nothing checked, the decision is made by range and by activity.
            If zaiView.CheckedItems.Count = 0 Then
                ' A row passes if it has any incoming or outgoing quantity. For example, zaiNyu =
                ' 0 and zaiSyu = 5 gives True, while 0 and 0 gives False.
                If chkAll.Checked = True Or opCode.Checked = False Then
                    If zaiData(i).zaiNyu <> 0 Or zaiData(i).zaiSyu <> 0 Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    ' With a code range in force, the row must also fall between the combo codes,
                    ' compared as strings, so "10" sorts before "9".
                    If (zaiData(i).zaiCode >= Trim(Strings.Left(cmbStart.Text, 13)) And zaiData(i).zaiCode <= Trim(Strings.Left(cmbEnd.Text, 13))) And (zaiData(i).zaiNyu <> 0 Or zaiData(i).zaiSyu <> 0) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            Else
                '選択されているか
                If zaiView.Items(i).Checked And zaiData(i).zaiDataCnt <> 0 Then
                    ' Once any row is checked, only checked rows that have a nonzero zaiDataCnt
                    ' are output, and the range is ignored.
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function zaiviewInit() As Boolean
        Try
            With zaiView
                ' The check boxes supply the per-row selection that daiPrint reads.
                .CheckBoxes = True
                .Columns.Clear()
                .Width = 765
                .View = View.Details
                .LabelEdit = False
                .HideSelection = False
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True
                ' The column widths add up to 760, which fits within the 765 view width.
                .Columns.Add("コード", 80, HorizontalAlignment.Right)
                .Columns.Add("商品名", 200, HorizontalAlignment.Left)
                .Columns.Add("繰越数", 60, HorizontalAlignment.Right)
                .Columns.Add("繰越金額", 80, HorizontalAlignment.Right)
                .Columns.Add("入庫数", 60, HorizontalAlignment.Right)
                .Columns.Add("出庫数", 60, HorizontalAlignment.Right)
                .Columns.Add("在庫数", 60, HorizontalAlignment.Right)
                .Columns.Add("評価単価", 80, HorizontalAlignment.Right)
                .Columns.Add("在庫金額", 80, HorizontalAlignment.Right)
            End With
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function meiviewInit() As Boolean
        Try
            With meiView
                .Columns.Clear()
                .Width = 765
                .View = View.Details
                .LabelEdit = False
                .HideSelection = False
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True
                .Columns.Add("伝票日付", 80, HorizontalAlignment.Right)
                .Columns.Add("伝票No", 60, HorizontalAlignment.Right)
                .Columns.Add("区分", 40, HorizontalAlignment.Left)
                .Columns.Add("取引先", 200, HorizontalAlignment.Left)
                .Columns.Add("入庫", 60, HorizontalAlignment.Right)
                .Columns.Add("出庫", 60, HorizontalAlignment.Right)
                .Columns.Add("差引数", 60, HorizontalAlignment.Right)
                ' A single column holds the remark or the stock amount, as the header text shows.
                .Columns.Add("備考;在庫金額", 200, HorizontalAlignment.Left)
            End With
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing when the data is ready and a message for the user otherwise. zaikoArrayList
    ''' is left holding the aggregated rows for display, printing and export.
    ''' </summary>
    Private Function GetDispData(Optional ByVal prtFlag As Boolean = False) As String
        Dim strStartCode As String = Nothing
        Dim strEndCode As String = Nothing
        Dim strChangeFld As String = Nothing
        Dim strMessage As String = Nothing
        Dim strSyuDate As String = Nothing
        Dim strStartDate As String = Nothing
        Dim strEndDate As String = Nothing
        Dim madArray() As String = {}
        Dim fstArray() As String = {}
        Dim zaikoSyuDate As String = Nothing
        Dim i As Integer = 0
        Dim blnSw As Boolean
        Try
            ' The lists are cleared only for on-screen searches. Excel export keeps them so that
            ' the checked rows stay in view.
            If prtFlag = False Then zaiView.Items.Clear() : meiView.Items.Clear()
            ' limitSet supplies the range bounds and the FS30 field to filter and sort by.
            If limitSet(strStartCode, strEndCode, strChangeFld) = False Then strMessage = "範囲指定に誤りがあります" : GoTo Exit_Function
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Days per month, indexed by month minus 1. February is taken as 29.
            madArray = {"31", "29", "31", "30", "31", "30", "31", "31", "30", "31", "30", "31"}
            '商品マスタ
            zaikoSyuDate = "select * from FS30"
            ' The range filter is added only when chkAll is off. In both cases FS30120 = '1' is
            ' required, joined with "and" or "where" depending on whether a range filter came
            ' first.
            If chkAll.Checked = False Then
                zaikoSyuDate = zaikoSyuDate & " where " & strChangeFld & " between '" & strStartCode & "'"
                zaikoSyuDate = zaikoSyuDate & " and '" & strEndCode & "'"
            End If
            If chkAll.Checked = False Then
                zaikoSyuDate = zaikoSyuDate & " and FS30120 = '1'"
            Else
                zaikoSyuDate = zaikoSyuDate & " where FS30120 = '1'"
            End If
            zaikoSyuDate = zaikoSyuDate & " order by " & strChangeFld
            ' When opCode is unchecked, FS30010 is added as a tie-breaker after the chosen sort
            ' field.
            If opCode.Checked = False Then
                zaikoSyuDate = zaikoSyuDate & ",FS30010"
            End If
            If FETCHCLS.zaikoSet(zaikoSyuDate, zaikoArrayList) = False Then
                strMessage = "商品データがありません"
                GoTo Exit_Function
            End If
            '締処理
            fstArray = Split(selDate(), sMark)
            ' When FZ60Set finds closing data, it returns the last closed period in strSyuDate,
            ' and only movements after it are read.
            If FETCHCLS.FZ60Set(selDate(), zaikoArrayList, strSyuDate) = True Then
                ' The date range below is computed the same way whichever result zaikoSyu returns.
                If FETCHCLS.zaikoSyu(selDate(), strSyuDate) = True Then
                    ' "31" means month-end closing: the window starts one month after the closed
                    ' period and ends on the selected month's last day from madArray. For example,
                    ' month "02" gives madArray(1) = "29".
                    If FC00280Z = "31" Then
                        strStartDate = DateAdd("m", 1, cnvSeireki(strSyuDate))
                        strEndDate = selDate() & sMark & madArray(CInt(fstArray(1)) - 1)
                    Else
                        strStartDate = strSyuDate & sMark & FC00280Z
                        strStartDate = DateAdd("d", 1, strStartDate)
                        strEndDate = selDate() & sMark & FC00280Z
                    End If
                Else
                    If FC00280Z = "31" Then
                        strStartDate = DateAdd("m", 1, cnvSeireki(strSyuDate))
                        strEndDate = selDate() & sMark & madArray(CInt(fstArray(1)) - 1)
                    Else
                        strStartDate = strSyuDate & sMark & FC00280Z
                        strStartDate = DateAdd("d", 1, strStartDate)
                        strEndDate = selDate() & sMark & FC00280Z
                    End If
                End If
                '締処理
                zaikoSyuDate = Nothing
                zaikoSyuDate = "select * from FZ50"
                zaikoSyuDate = zaikoSyuDate & " where FZ50040 between '"
                zaikoSyuDate = zaikoSyuDate & strStartDate & "'"
                zaikoSyuDate = zaikoSyuDate & " and '" & strEndDate & "'"
                ' Rows with FZ50060 = 99 are always left out. The sort order groups rows by
                ' FZ50120 and then by date, which is the order zaikoDataSyu receives them in.
                zaikoSyuDate = zaikoSyuDate & " and FZ50060 <> " & 99
                zaikoSyuDate = zaikoSyuDate & " order by FZ50120,FZ50040,FZ50010 DESC,FZ50050,FZ50060"
            Else
                ' With no closing data there is no start bound, so every movement up to the
                ' selected period's end date is read.
                If FC00280Z = "31" Then
                    strEndDate = selDate() & sMark & madArray(CInt(fstArray(1)) - 1)
                Else
                    strEndDate = selDate() & sMark & FC00280Z
                End If
                zaikoSyuDate = "select * from FZ50"
                zaikoSyuDate = zaikoSyuDate & " where FZ50060 <> " & 99
                zaikoSyuDate = zaikoSyuDate & " and FZ50040 <= '"
                zaikoSyuDate = zaikoSyuDate & strEndDate & "'"
                zaikoSyuDate = zaikoSyuDate & " order by FZ50120,FZ50040,FZ50010 DESC,FZ50050,FZ50060"
            End If
            ' zaikoDataSyu aggregates the movements into zaikoArrayList and sets blnSw. On failure
            ' strMessage stays Nothing, so the caller carries on as if data were found once the
            ' error has been reported.
            If zaikoDataSyu(selDate(), zaikoSyuDate, zaikoArrayList, blnSw) = False Then
                Call errProc("frmZaikoMei-GetDispData", "在庫データ集計に失敗しました")
                GoTo Exit_Function
            Else
                ' The edit step receives chkAllData.Checked. A False result means no rows are left
                ' to output.
                If 在庫管理表データEdit(zaikoArrayList, chkAllData.Checked) = False Then
                    strMessage = "出力データがありません"
                Else
                    ' Print and Excel are enabled only after the unit prices have been set.
                    If tankaSet(zaikoArrayList, blnSw) = True Then
                        toolStripDropDownPrint.Enabled = True
                        toolStripItemExcel.Enabled = True
                    End If
                End If
            End If
' Every GoTo lands here so the wait cursor is reset. An exception skips this reset and is
' rethrown.
Exit_Function:
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return strMessage
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets zaiTanka on each row from zaikoTanka, which is given the row index and the whole list.
    ''' blntana is not read. Any error stops the loop and is rethrown, leaving the earlier rows
    ''' already updated.
    ''' </summary>
    Private Function tankaSet(ByRef zaikoArrayList As ArrayList, ByVal blntana As Boolean) As Boolean
        Dim i As Long = 0
        Try
            For i = 0 To zaikoArrayList.Count - 1
                zaikoArrayList.Item(i).zaiTanka = zaikoTanka(CInt(i), zaikoArrayList)
            Next
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
