' Builds the supplier payables screen and produces its listing, printout and Excel export. On load
' it sets up the toolbar, the list columns, the year and month pickers, and the start and end code
' pickers filled from FT10. A search reads the FT10 summary rows and merges in FZ50 detail rows up
' to the end of the chosen month. It then drops rows that fail the amount test, appends a
' grand-total row and shows the result in kaiView. Print, preview and Excel all read that same
' FT10ArrayList, so they stay disabled until a search finds rows. The private functions rethrow
' their exceptions, and the toolbar and form event handlers catch them and report them through
' errProc.
Option Strict Off
Option Explicit On
Public Class frmKaikake
    ''' <summary>
    ''' Shared by the whole form. StartEndSet first fills it with FT10 rows for the code pickers;
    ''' after a search it holds kaiData entries ending with the total row, and kaiDispFunc, kaiPrint
    ''' and kaiExcel read it as it stands.
    ''' </summary>
    Dim FT10ArrayList As New ArrayList '検索データリスト
    Dim FT10Edit As New ArrayList
    ''' <summary>
    ''' Holds the FZ50 detail rows that fetchMei loads in kaiData, which kaiDataSyu then folds into
    ''' the FT10 list.
    ''' </summary>
    Dim FZ50ArrayList As New ArrayList
    Private prtDoc As System.Drawing.Printing.PrintDocument
    Private prtFont As System.Drawing.Font
    Private prtObj As Graphics
    Private prtView As System.Windows.Forms.PrintPreviewDialog
    ''' <summary>
    ''' These toolbar items are created in code, so their Click events are wired by AddHandler in
    ''' toolStripMenuSet rather than by Handles clauses.
    ''' </summary>
    Private toolStripItemSearch As New ToolStripButton
    Private toolStripDropDownPrint As New ToolStripDropDownButton
    Private toolStripItemPrint As New ToolStripMenuItem
    Private toolStripItemPrintPreView As New ToolStripMenuItem
    Private toolStripItemExcel As New ToolStripButton
    Private toolStripSep As New ToolStripSeparator
    Private toolStripItemEnd As New ToolStripButton

    ''' <summary>
    ''' Runs the setup steps in a fixed order and stops at the first one that returns False. The
    ''' code pickers are filled only after the list, year and month are ready, and print and Excel
    ''' start disabled because FT10ArrayList does not yet hold display rows.
    ''' </summary>
    Private Sub frmUrikake_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.FormBorderStyle = FormBorderStyle.FixedSingle
            Call toolStripMenuSet(Me.ToolStrip) '拡張メニュー作成

            If viewInt() = True Then
                If setNen(cmbNen, Nothing, False, False) = True Then
                    If setMdate(cmbMonth, Nothing, False) = True Then
                        If StartEndSet() = True Then
                            ' The all-codes checkbox starts checked, so a search covers every code
                            ' until the user unticks it and picks a range.
                            chkAll.Checked = True
                            cmbScode.Enabled = False
                            cmbEcode.Enabled = False
                            toolStripDropDownPrint.Enabled = False
                            toolStripItemExcel.Enabled = False
                        Else
                            errProc("frmKaikake-Load", "スタートエンド設定に失敗しました。")
                        End If
                    Else
                        errProc("frmKaikake-Load", "処理日付設定に失敗しました。")
                    End If
                Else
                    errProc("frmKaikake-Load", "処理日付設定に失敗しました。")
                End If
            Else
                errProc("frmKaikake-Load", "処理日付設定に失敗しました。")
            End If
        Catch exp As Exception
            Call errProc("frmKaikake-Load", exp.ToString)
        End Try
    End Sub

    '全てチェック時のコントロール設定
    Private Sub chkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.Click
        ' Locks the start and end pickers while all codes are selected; startEndCheck and
        ' GetDispData read the same checkbox to decide whether the range applies.
        Try
            If chkAll.Checked = True Then
                cmbScode.Enabled = False
                cmbEcode.Enabled = False
            Else
                cmbScode.Enabled = True
                cmbEcode.Enabled = True
            End If
        Catch exp As Exception
            Call errProc("frmKaikake-chkAll_Click", exp.ToString)
        End Try
    End Sub

    '検索処理（kaikakeKensaku)
    Private Sub toolstripSearch_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' dataDisp returns True unless it throws, so this message shows only if it ever
            ' reports failure; a rejected range or an empty result is handled inside dataDisp.
            If dataDisp() = False Then
                Call errProc("frmKaikake-toolstripSearch_Click", "検索処理に失敗しました。")
            End If
        Catch exp As Exception
            Call errProc("frmKaikake-toolstripSearch_Click", exp.ToString)
        End Try
    End Sub

    '買掛管理表印刷(印刷)
    Private Sub toolstripPrintPut_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim strAns As String = Nothing
        Try
            ' The MsgBox result is compared with vbYes, so any answer other than Yes leaves the
            ' printer untouched; passing False to kaiPrint sends the report straight to the
            ' printer.
            strAns = MsgBox("買掛管理表印刷を開始します", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "買掛管理表")
            If strAns = vbYes Then
                If kaiPrint(FT10ArrayList, False) = False Then
                    Call errProc("frmKaikake-toolstripPrintPut_Click,", "買掛管理表印刷に失敗しました")
                End If
            End If
        Catch exp As Exception
            Call errProc("frmKaikake-toolstripPrintPut_Click", exp.ToString)
        End Try
    End Sub

    '買掛管理表印刷（プレビュー）
    Private Sub toolstripPrintPreView_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim strAns As String = Nothing

        Try

            strAns = MsgBox("買掛管理表プレビューを開始します", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "買掛管理表")
            If strAns = vbYes Then
                ' Passing True makes kaiPrint open the finished report in frmKanriPrint's preview
                ' instead of printing it.
                If kaiPrint(FT10ArrayList, True) = False Then
                    Call errProc("frmKaikake-toolstripPrintPreView_Click,", "買掛管理表プレビューに失敗しました")
                End If
            End If
        Catch exp As Exception
            Call errProc("frmKaikake-toolstripPrintPreView_Click", exp.ToString)
        End Try
    End Sub


    Private Sub toolstripExcel_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim strAns As String = Nothing
        Try


            strAns = MsgBox("買掛管理表をエクセルに出力します", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "買掛管理表")
            If strAns = vbYes Then
                ' Exports whatever FT10ArrayList holds from the last successful search, including
                ' the total row.
                If kaiExcel(FT10ArrayList) = False Then
                    Call errProc("frmKaikake-toolstripExcel_Click", "買掛管理表作成に失敗しました")
                End If
            End If
        Catch exp As Exception
            Call errProc("frmKaikake-toolstripExcel_Click", exp.ToString)
        End Try
    End Sub

    Private Sub toolstripEnd_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Disposing the form closes it.
            Me.Dispose()
        Catch exp As Exception
            Call errProc("frmKaikake-toolstripEnd_Click", exp.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Validates the code range, loads the data, then switches the print and Excel buttons to match
    ''' the outcome. When nothing is found, the buttons are disabled and the list is emptied, so
    ''' output can never run on stale rows. It returns True whenever no exception occurs.
    ''' </summary>
    Private Function dataDisp() As Boolean
        '*******************************************
        'データ検索表示
        '*******************************************
        Dim strAns As String = Nothing

        Try
            '開始終了範囲のチェック
            strAns = startEndCheck()
            ' startEndCheck returns Nothing when the range is acceptable; any message it returns
            ' blocks the search and is shown instead.
            If strAns <> Nothing Then
                MsgBox(strAns, MsgBoxStyle.Exclamation, "買掛管理表")
            Else
                If GetDispData() = True Then

                    toolStripDropDownPrint.Enabled = True
                    toolStripItemExcel.Enabled = True

                    ' Print and Excel are enabled before the list is drawn, because GetDispData
                    ' has already left the final rows in FT10ArrayList.
                    If kaiDispFunc(FT10ArrayList) = True Then
                        Me.kaiView.Focus()
                    Else
                        Call errProc("frmKaikake-dataDisp", "データ表示に失敗しました。")
                    End If
                Else
                    toolStripDropDownPrint.Enabled = False
                    toolStripItemExcel.Enabled = False
                    kaiView.Items.Clear()
                End If
            End If

            Return True
        Catch exp As Exception

            Throw
        End Try

    End Function
    ''' <summary>
    ''' Fills both code pickers with the same FT10 rows and selects the first entry in each, which
    ''' gives a one-code range if the user unticks the all-codes box without choosing.
    ''' </summary>
    Private Function StartEndSet() As Boolean
        '******************************************
        '開始ｺｰﾄﾞ、終了コード設定
        '******************************************

        Dim strSQL As String = Nothing
        Dim lngRtn As Long = Nothing

        Try

            cmbScode.Items.Clear()
            cmbEcode.Items.Clear()

            ' Uses the same FT10010 = '1' filter as GetDispData, so the pickers offer exactly the
            ' codes a search can return, sorted by FT10020.
            strSQL = strSQL & "select * from FT10 where FT10010 = '1'"
            '.........ORDER
            strSQL = strSQL & " order by FT10020"


            If fetchFT10(strSQL, FT10ArrayList) = True Then
                For lngRtn = 0 To FT10ArrayList.Count - 1
                    ' Each entry is the code padded to 13 characters followed by up to 12
                    ' characters of name; for code 123 the text starts with 123 and ten spaces.
                    ' The first 13 characters therefore give back the code, which startEndCheck
                    ' and GetDispData rely on.
                    cmbScode.Items.Add(FT10ArrayList.Item(lngRtn).Ft10020R.PadRight(13) & Strings.Left(FT10ArrayList.Item(lngRtn).Ft10030R, 12))
                    cmbEcode.Items.Add(FT10ArrayList.Item(lngRtn).FT10020R.PadRight(13) & Strings.Left(FT10ArrayList.Item(lngRtn).FT10030R, 12))
                Next
            End If

            ' If FT10 returned no rows, nothing is selected and both pickers stay empty.
            If cmbScode.Items.Count <> 0 Then
                cmbScode.SelectedIndex = 0
                cmbEcode.SelectedIndex = 0
            End If
            chkAll.Checked = True
            Return True
        Catch exp As Exception
            Throw
        End Try

    End Function

    Private Function startEndCheck() As String
        '**********************************************
        '開始、終了範囲のチェック
        '**********************************************
        Dim strErr As String = Nothing

        Try
            ''全部ですか。
            If chkAll.Checked = False Then
                ' Compares the trimmed codes as strings, not numbers, so 100 counts as lower than
                ' 20. This matches the FT10020 ordering used to fill the pickers and the BETWEEN
                ' in GetDispData.
                If Trim(Strings.Left(cmbScode.Text, 13)) > Trim(Strings.Left(cmbEcode.Text, 13)) Then
                    strErr = "開始・終了コード選択に誤りがあります"
                End If
            End If

            Return strErr
        Catch exp As Exception
            Throw
        End Try


    End Function

    Private Function selDate() As String

        ' Joins the picked year and month with sMark and passes the text through cnvSeireki;
        ' kaiData hands the result to fromToSet to get the period's start and end days.
        Dim strDate As String = cmbNen.Text & sMark
        strDate = strDate & cmbMonth.Text
        strDate = cnvSeireki(strDate)

        Return strDate

    End Function


    ''' <summary>
    ''' Builds the FT10 query, lets kaiSet and kaiData load and aggregate into FT10ArrayList,
    ''' filters with kaiDataEdit, and then appends a total row. The function keeps its default False
    ''' on every early exit, and on the path where no rows remain.
    ''' </summary>
    Private Function GetDispData() As Boolean
        '*********************************************
        'ft10データfetch
        '*********************************************

        Dim strSQL As String = Nothing
        Dim lngCnt As Integer = 0
        Dim lngDatArray(4) As Long

        Try
            Cursor.Current = Cursors.WaitCursor

            strSQL = strSQL & "select FT10020,"
            strSQL = strSQL & "FT10030,"
            strSQL = strSQL & "FT10050,"
            strSQL = strSQL & "FT10060,"
            strSQL = strSQL & "FT10070,"
            strSQL = strSQL & "FT10120,"
            strSQL = strSQL & "FT10130,"
            strSQL = strSQL & "FT10150,"
            strSQL = strSQL & "FT10160 from FT10"
            strSQL = strSQL & " where FT10010 = '1'"

            '指定
            If chkAll.Checked = False Then
                ' The codes are cut from the picker text and any single quotes are doubled before
                ' being put into the SQL literal; BETWEEN includes both end codes.
                strSQL = strSQL & " and FT10020 between '" & Replace(Trim(Strings.Left(cmbScode.Text, 13)), "'", "''") & "'"
                strSQL = strSQL & " and '" & Replace(Trim(Strings.Left(cmbEcode.Text, 13)), "'", "''") & "'"
            End If


            '.........ORDER
            strSQL = strSQL & " order by FT10020"
            ''
            If kaiSet(strSQL, FT10ArrayList) = True Then
                ' Exit Function here returns the default False, so dataDisp treats an aggregation
                ' failure like an empty result.
                If kaiData(FT10ArrayList) = False Then Exit Function
                '○データなしならfalse


                If blnKaiPrt(FT10ArrayList) = True Then
                    ''EDIT
                    If kaiDataEdit(FT10ArrayList) = True Then

                        ' GetDispData becomes True only if this loop runs at least once. With no
                        ' rows left, the total row is still appended below but the function
                        ' returns False, so dataDisp clears the view and ignores the list.
                        For lngCnt = 0 To FT10ArrayList.Count - 1
                            If FT10ArrayList.Count <> 0 Then
                                GetDispData = True
                            End If

                            ' The five running sums are the previous balance, payment, purchase,
                            ' tax and bill balance; the total row gets these sums and no code.
                            lngDatArray(0) += FT10ArrayList(lngCnt).kaizZan
                            lngDatArray(1) += FT10ArrayList(lngCnt).kaiNyu
                            lngDatArray(2) += FT10ArrayList(lngCnt).kaiUri
                            lngDatArray(3) += FT10ArrayList(lngCnt).kaiZei
                            lngDatArray(4) += FT10ArrayList(lngCnt).kaiTeg

                        Next lngCnt
                        ' The total row is added last, and kaiDispFunc and kaiExcel pick it out by
                        ' its position at the end of the list.
                        Dim kai As New kaiData
                        kai.kaiName = "◆◇　合計　◇◆"
                        kai.kaizZan = lngDatArray(0)
                        kai.kaiNyu = lngDatArray(1)
                        kai.kaiUri = lngDatArray(2)
                        kai.kaiZei = lngDatArray(3)
                        kai.kaiTeg = lngDatArray(4)
                        FT10ArrayList.Add(kai)

                    Else
                        Call errProc("frmKaikake-GetDispData", "買掛管理表データ編集に失敗しました")

                    End If
                Else
                    ' blnKaiPrt rejecting the list is treated as no data, not as an error.
                    GetDispData = False
                    Exit Function
                End If
                Exit Function
            Else
                GetDispData = False
                Exit Function
            End If
        Catch exp As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Gets the period bounds for the selected month, fetches every FZ50 detail row up to the
    ''' period end, and has kaiDataSyu fold them into the rows already in FT10ArrayList. It shows a
    ''' reading message in ShelfNeo's status bar while doing so. If the fetch returns False,
    ''' aggregation is skipped silently and the function still returns True.
    ''' </summary>
    Private Function kaiData(ByRef FT10ArrayList As ArrayList) As Boolean

        Dim ftoDate As New fromToDate
        Dim strSQL As String = Nothing


        Try


            If fromToSet(selDate(), ftoDate) = True Then

                ' kaiMeiSQL is called without its optional arguments, so the query covers all
                ' detail rows up to the end day rather than one supplier's rows for one period.
                strSQL = kaiMeiSQL(ftoDate)
                With ShelfNeo
                    .ToolStripStatusLabelInfo.Text = "データを読込んでいます…"
                    .Refresh()
                End With

                If fetchMei(strSQL, FZ50ArrayList) = True Then
                    If kaiDataSyu(ftoDate, FT10ArrayList, FZ50ArrayList) = False Then

                        Call errProc("frmKaikake-kaiData", "買掛管理データ集計に失敗しました")
                    End If
                End If

            Else

                Call errProc("frmKaikake-kaiData", "日付範囲取得に失敗しました")
            End If
            ' The status text is cleared on both the success and failure paths, but not when an
            ' exception is thrown.
            With ShelfNeo
                .ToolStripStatusLabelInfo.Text = Nothing
                .Refresh()
            End With

            Return True

        Catch exp As Exception

            Throw
        End Try


    End Function
    ''' <summary>
    ''' Rebuilds FT10ArrayList with only the rows that pass the amount and count test. Kept rows are
    ''' first copied field by field into workAry; the list is cleared, and then each row is copied
    ''' again into a new kaiData. The fields kaiCode, kaiTanCode, kaiName, the amounts, kaiZeiKub,
    ''' kaiYaku and kaiDataCnt survive; anything else kaiData holds is dropped.
    ''' </summary>
    Private Function kaiDataEdit(ByRef FT10ArrayList As ArrayList) As Boolean
        Dim lngCnt1 As Integer = 0
        Dim lngCnt2 As Integer = 0
        Dim workKey1 As String = Nothing
        Dim workKey2 As String = Nothing
        Dim dKai As kaiData
        Dim workKai As kaiData
        Dim workAry As New ArrayList
        Try
            If blnKaiPrt(FT10ArrayList) = True Then
                For lngCnt1 = 0 To FT10ArrayList.Count - 1

                    ' A row that fails this test, including any row whose amounts are all zero
                    ' with no detail count, does not reach the list, the printout or the total.
                    If FT10ArrayList(lngCnt1).kaizZan <> 0 Or _
                       FT10ArrayList(lngCnt1).kaiNyu <> 0 Or _
                   FT10ArrayList(lngCnt1).kaiUri Or _
                   FT10ArrayList(lngCnt1).kaiZei <> 0 Or _
                   FT10ArrayList(lngCnt1).kaiDataCnt <> 0 Then

                        ''全てゼロ以外

                        dKai = New kaiData
                        With dKai
                            .kaiCode = FT10ArrayList(lngCnt1).kaiCode
                            .kaiTanCode = FT10ArrayList(lngCnt1).kaiTanCode
                            .kaiName = FT10ArrayList(lngCnt1).kaiName
                            .kaizZan = FT10ArrayList(lngCnt1).kaizZan
                            .kaiNyu = FT10ArrayList(lngCnt1).kaiNyu
                            .kaiUri = FT10ArrayList(lngCnt1).kaiUri
                            .kaiUriZei = FT10ArrayList(lngCnt1).kaiUriZei
                            .kaiZei = FT10ArrayList(lngCnt1).kaiZei
                            .kaiZeikub = FT10ArrayList(lngCnt1).kaiZeiKub
                            .kaiYaku = FT10ArrayList(lngCnt1).kaiYaku
                            .kaiTeg = FT10ArrayList(lngCnt1).kaiTeg
                            .kaiDataCnt = FT10ArrayList(lngCnt1).kaiDataCnt

                        End With
                        workAry.Add(dKai)


                    End If
                Next lngCnt1
                ' The list passed in is cleared and refilled in place, so the caller's
                ' FT10ArrayList sees the filtered rows.
                FT10ArrayList.Clear()
                ''集計終了
                For lngCnt1 = 0 To workAry.Count - 1
                    workKai = New kaiData
                    workKai.kaiCode = workAry(lngCnt1).kaiCode
                    workKai.kaiTanCode = workAry(lngCnt1).kaiTanCode
                    workKai.kaiName = workAry(lngCnt1).kaiName
                    workKai.kaizZan = workAry(lngCnt1).kaizZan
                    workKai.kaiNyu = workAry(lngCnt1).kaiNyu
                    workKai.kaiUri = workAry(lngCnt1).kaiUri
                    workKai.kaiUriZei = workAry(lngCnt1).kaiUriZei
                    workKai.kaiZei = workAry(lngCnt1).kaiZei
                    workKai.kaiZeikub = workAry(lngCnt1).kaiZeikub
                    workKai.kaiYaku = workAry(lngCnt1).kaiYaku
                    workKai.kaiTeg = workAry(lngCnt1).kaiTeg
                    workKai.kaiDataCnt = workAry(lngCnt1).kaiDataCnt
                    FT10ArrayList.Add(workKai)

                Next
            End If
            Return True
        Catch exp As Exception


            Throw
        End Try

    End Function

    ''' <summary>
    ''' Redraws kaiView from FT10ArrayList, one row per entry with ten columns matching viewInt. If
    ''' the list is empty, the view is left untouched and the function still returns True. The wait
    ''' cursor is reset in Finally, even when an error is thrown.
    ''' </summary>
    Private Function kaiDispFunc(ByRef FT10ArrayList As System.Collections.ArrayList) As Boolean
        '******************************************************************************
        '買掛データ表示
        '******************************************************************************
        Dim intCnt As Integer = 0
        Dim itmArray As System.Windows.Forms.ListViewItem
        Dim intSCnt As Single
        Dim intDispCnt As Long = 0
        Dim dbZan As Long = 0

        Try

            Cursor.Current = Cursors.WaitCursor
            If FT10ArrayList.Count <> 0 Then
                With Me.kaiView
                    .Items.Clear()
                    For intCnt = 0 To FT10ArrayList.Count - 1
                        itmArray = New System.Windows.Forms.ListViewItem
                        itmArray.Text = FT10ArrayList.Item(intCnt).kaiCode
                        itmArray.SubItems.Add(FT10ArrayList.Item(intCnt).kaiName)
                        itmArray.SubItems.Add(Format(FT10ArrayList.Item(intCnt).kaizZan, "#,##0"))
                        itmArray.SubItems.Add(Format(FT10ArrayList.Item(intCnt).kaiNyu, "#,##0"))
                        ' The carry-over column is the previous balance minus the payment; for
                        ' example, 100,000 minus 60,000 shows 40,000.
                        itmArray.SubItems.Add(Format(FT10ArrayList.Item(intCnt).kaizZan - FT10ArrayList.Item(intCnt).kaiNyu, "#,##0"))
                        itmArray.SubItems.Add(Format(FT10ArrayList.Item(intCnt).kaiUri, "#,##0"))
                        itmArray.SubItems.Add(Format(FT10ArrayList.Item(intCnt).kaiZei, "#,##0"))

                        ' The current balance adds purchases and tax to the carry-over; continuing
                        ' the example, 40,000 plus 30,000 plus 3,000 gives 73,000.
                        dbZan = FT10ArrayList.Item(intCnt).kaizZan - FT10ArrayList.Item(intCnt).kaiNyu + FT10ArrayList.Item(intCnt).kaiUri + FT10ArrayList.Item(intCnt).kaiZei
                        itmArray.SubItems.Add(Format(dbZan, "#,##0"))
                        If FT10ArrayList.Item(intCnt).kaiYaku <> Nothing Then
                            itmArray.SubItems.Add(FT10ArrayList.Item(intCnt).kaiYaku)
                        Else
                            itmArray.SubItems.Add(" ")
                        End If
                        ' Only the first character of the tax-notice name from zeiName fits the
                        ' narrow tax column.
                        itmArray.SubItems.Add(Strings.Left(zeiName(FT10ArrayList.Item(intCnt).kaiZeiKub, False), 1))

                        ' The last entry is the total row appended by GetDispData, so it gets a
                        ' different background.
                        If intCnt = FT10ArrayList.Count - 1 Then
                            itmArray.BackColor = Color.AliceBlue
                        End If
                        .Items.Add(itmArray)

                        intDispCnt = intDispCnt + 1

                        ' Once 300 rows have been added, DoEvents runs every 300th row (at 300,
                        ' 600, 900 and so on) to keep the window responsive, and the wait cursor
                        ' is restored after each pump.
                        If intDispCnt >= 300 Then
                            intSCnt = intDispCnt Mod 300
                            If intSCnt = 0 Then
                                Application.DoEvents()
                                Cursor.Current = Cursors.WaitCursor
                            End If
                        End If

                    Next intCnt
                End With
                ' From 20 rows up the list is widened from 745 to 759 pixels; viewInt resets it to
                ' 745 on load.
                If FT10ArrayList.Count >= 20 Then
                    Me.kaiView.Width = 759
                Else
                    Me.kaiView.Width = 745
                End If
            End If
            Return True
        Catch exp As Exception

            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try


    End Function


    ''' <summary>
    ''' Builds the FZ50 detail query for FZ50010 values from '3' to '4', excluding FZ50060 = 99. In
    ''' period mode it limits the rows to ftoDate's start and end days and to one FZ50070 value from
    ''' tkCode. Otherwise it takes every row up to the end day. Single quotes in the values are
    ''' doubled before being placed in the SQL.
    ''' </summary>
    Private Function kaiMeiSQL(ByRef ftoDate As fromToDate, Optional ByVal blnMeifetch As Boolean = False, Optional ByVal tkCode As String = Nothing) As String
        '******************************************
        '明細fetch用sql作成
        'flag 2013.02.21
        '******************************************
        Dim strSQL As String = Nothing

        Try
            strSQL = "select * from FZ50 where FZ50010 between '3'"
            strSQL = strSQL & " and '4'"
            strSQL = strSQL & " and FZ50060 <>" & 99

            If blnMeifetch = True Then
                '期間指定
                strSQL = strSQL & " and FZ50040 between '" & Replace(ftoDate.startDay, "'", "''") & "'"
                strSQL = strSQL & " and '" & Replace(ftoDate.endDay, "'", "''") & "'"
                strSQL = strSQL & " and FZ50070 = '" & Replace(Trim(tkCode), "'", "''") & "'"
            Else
                ''以前のものはすべて
                strSQL = strSQL & " and FZ50040 <= '" & Replace(ftoDate.endDay, "'", "''") & "'"

            End If
            '.........ORDER
            strSQL = strSQL & " order by FZ50070,FZ50040"
            ' Only period mode adds FZ50010, FZ50050 and FZ50060 to the ordering; both modes sort
            ' by FZ50070, then FZ50040.
            If blnMeifetch = True Then
                strSQL = strSQL & ",FZ50010,FZ50050,FZ50060"
            End If

            Return strSQL

        Catch exp As Exception
            Throw
        End Try


    End Function

    '買掛管理表作成(Excel)
    Private Function kaiExcel(ByRef kaiData As ArrayList) As Boolean
        '************************************************************
        '買掛管理表作成
        '************************************************************
        Dim lngRtn As Integer = 0
        ' Builds a new Excel workbook through late-bound COM. It sets the column widths and a
        ' two-row heading on Sheet1, writes one line per row that passes the amount test, and sets
        ' the page layout before making Excel visible. The COM reference is released in Finally
        ' whether or not the export succeeds.
        Dim lngXLRow As Long = 0
        Dim lngZan As Long = 0
        Dim xlApp As Object = New Object

        Try
            Cursor.Current = Cursors.WaitCursor

            'excel生成
            xlApp = CreateObject("Excel.Application") '定型
            With xlApp
                .Workbooks.Add()
                With .Worksheets("Sheet1")
                    .Select() '使用するシートを選択

                    ' The data is written only if both the column setup and the header succeed;
                    ' otherwise the error is reported, and the workbook is still shown without
                    ' rows.
                    If kaiFormat(xlApp.Worksheets("Sheet1")) = False Then
                        Call errProc("frmKaikake-seiExcel", "ｼｰﾄ定義に失敗しました。")
                    ElseIf kaiHeader(xlApp.Worksheets("Sheet1")) = False Then
                        Call errProc("frmKaikake-seiExcel", "見出し作成に失敗しました。")
                    Else

                        ' Data starts at row 3 and moves down two rows for each row written, so
                        ' rows 3, 5, 7 and so on hold data with a blank row between them.
                        lngXLRow = 1
                        For lngRtn = 0 To kaiData.Count - 1
                            ' This filter skips rows where the previous balance, payment, purchase
                            ' and tax are all zero; unlike the printout, it does not look at
                            ' kaiDataCnt.
                            If kaiData(lngRtn).kaizZan <> 0 Or _
                                         kaiData(lngRtn).kaiNyu <> 0 Or _
                                         kaiData(lngRtn).kaiUri <> 0 Or _
                                         kaiData(lngRtn).kaiZei <> 0 Then

                                '２行スキップ
                                lngXLRow = lngXLRow + 2

                                ' The code cell is set to text format before the value goes in, so
                                ' Excel keeps leading zeros and does not turn the code into a
                                ' number.
                                .Cells(lngXLRow, 1).NumberFormat = "@"
                                .Cells(lngXLRow, 1).Value = kaiData(lngRtn).kaiCode
                                .Cells(lngXLRow, 2).Value = kaiData(lngRtn).kaiName
                                ' The amounts are written as already formatted strings, for
                                ' example 1234567 as 1,234,567, not as raw numbers.
                                .Cells(lngXLRow, 3).Value _
                                               = Format(kaiData(lngRtn).kaizZan, "###,##0")

                                .Cells(lngXLRow, 4).Value _
                                              = Format(kaiData(lngRtn).kaiNyu, "###,##0")

                                .Cells(lngXLRow, 5).Value _
                                                       = Format(kaiData(lngRtn).kaizZan - kaiData(lngRtn).kaiNyu, "###,##0")

                                .Cells(lngXLRow, 6).Value _
                                              = Format(kaiData(lngRtn).kaiUri, "###,##0")

                                .Cells(lngXLRow, 7).Value _
                                       = Format(kaiData(lngRtn).kaiZei, "###,##0")

                                ' The current balance is the carry-over plus purchases plus tax,
                                ' the same figure the list view shows, so previous 100,000,
                                ' payment 60,000, purchases 30,000 and tax 3,000 give 73,000.
                                lngZan = (kaiData(lngRtn).kaizZan - kaiData(lngRtn).kaiNyu) _
                                         + kaiData(lngRtn).kaiUri + kaiData(lngRtn).kaiZei

                                .Cells(lngXLRow, 8).Value = Format(lngZan, "###,##0") '当月残



                                .Cells(lngXLRow, 9).Value _
                                               = Format(kaiData(lngRtn).kaiTeg, "###,##0")
                                ' Total debt is the current balance plus the outstanding bill
                                ' balance; with 73,000 and bills of 20,000 it is 93,000.
                                .Cells(lngXLRow, 10).Value _
                                             = Format((kaiData(lngRtn).kaiTeg + lngZan), "###,##0")

                                .Cells(lngXLRow, 11).Value = kaiData(lngRtn).kaiYaku

                                .Cells(lngXLRow, 12).Value = zeiName(kaiData(lngRtn).kaiZeiKub, False)

                                ' The last list entry is the total row, which gets a top and
                                ' bottom border across columns 1 to 12, provided it passed the
                                ' amount filter.
                                If lngRtn = kaiData.Count - 1 Then
                                    With .Range(.Cells(lngXLRow, 1), _
                                               .Cells(lngXLRow, 12))

                                        .Borders(xlEdgeTop).LineStyle = xlContinuous 'xlEdgeTop, xlContinuous
                                        .Borders(xlEdgeBottom).LineStyle = xlContinuous 'xlEdgeBottom, xlContinuous
                                    End With
                                End If
                            End If

                            '棒グラフ表示(データリスト数)
                            Call barDisp("買掛管理表", lngRtn, kaiData.Count, Nothing)

                        Next lngRtn

                        ' Rows 1 and 2 are passed as the print titles, so the heading repeats on
                        ' every printed page.
                        If printSetup(xlApp.Worksheets("Sheet1"), "$1:$2", 0, 0) = False Then
                            Call errProc("frmKaikake-seiExcel", "ﾍﾟｰｼﾞ設定に失敗しました。")
                        End If

                        .UsedRange.Font.Size = 10

                        .Cells(3, 1).Select()

                        Call barDisp(Nothing, 0, 0, "買掛管理表")
                    End If
                End With
                Cursor.Current = Cursors.Default
                .Visible = True
            End With
            Return True
        Catch exp As Exception
            Throw
        Finally

            ' Releases the Excel COM object and forces a collection, so the form does not keep
            ' Excel referenced after the export; the visible Excel window stays open for the user.
            If System.Runtime.InteropServices.Marshal.IsComObject(xlApp) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
            xlApp = Nothing
            GC.Collect()

        End Try

    End Function

    ''' <summary>
    ''' Sets widths for columns A to L, the twelve columns that kaiHeader and kaiExcel fill.
    ''' </summary>
    Private Function kaiFormat(ByVal wsName) As Boolean
        '************************************************************
        'エクセル列巾
        '************************************************************
        Try
            With wsName
                .Columns("A").ColumnWidth = 10
                .Columns("B").ColumnWidth = 24
                .Columns("C").ColumnWidth = 10
                .Columns("D").ColumnWidth = 10
                .Columns("E").ColumnWidth = 10
                .Columns("F").ColumnWidth = 10
                .Columns("G").ColumnWidth = 10
                .Columns("H").ColumnWidth = 10
                .Columns("I").ColumnWidth = 10
                .Columns("J").ColumnWidth = 10
                .Columns("K").ColumnWidth = 8
                .Columns("L").ColumnWidth = 8
            End With
        Return True
        Catch exp As Exception

        Throw
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Writes the title block on row 1 and the twelve column captions on row 2. Row 2 gets a bottom
    ''' border across A to L and is centred.
    ''' </summary>
    Private Function kaiHeader(ByVal wsName) As Boolean
        '************************************************************
        '買掛管理票見出し作成
        '************************************************************

        Try
            With wsName
                ' Cell A1 gets today's date followed by the creation label; C1 and D1 are merged
                ' for the centred title.
                .Cells(1, 1).Value = Date.Today & "作成"
                With .Range(.Cells(1, 3), .Cells(1, 4))

                    .MergeCells = True
                    .HorizontalAlignment = xlCenter
                    .Value = "買掛管理表"

                End With

                With .Range(.Cells(1, 7), .Cells(1, 7))

                    ' The period label comes from the picker text as it stands, not from selDate's
                    ' converted date.
                    .Value = cmbNen.Text & "年" & cmbMonth.Text & "月度"
                End With

                With .Range(.Cells(1, 10), .Cells(1, 10))
                    .HorizontalAlignment = xlCenter
                    ' keiM turns the selected month into the month count shown after the
                    ' start-of-term label; kaiPrint uses the same value for its header.
                    .Value = "(期首より" & keiM(cmbMonth.Text) & "ケ月)"
                End With

                With .Range(.Cells(2, 1), .Cells(2, 12))
                    .HorizontalAlignment = xlCenter
                    .Borders(xlEdgeBottom).LineStyle = xlContinuous 'xlEdgeBottom, xlContinuous
                End With

                .Cells(2, 1).Value = "コード"
                .Cells(2, 2).Value = "仕入先名"
                .Cells(2, 3).Value = "前月残高"
                .Cells(2, 4).Value = "支払額"
                .Cells(2, 5).Value = "繰越額"
                .Cells(2, 6).Value = "仕入額"
                .Cells(2, 7).Value = "消費税"
                .Cells(2, 8).Value = "当月残高"
                .Cells(2, 9).Value = "未決済手形残"
                .Cells(2, 10).Value = "債務総額"
                .Cells(2, 11).Value = "約定"
                .Cells(2, 12).Value = "税通知"

            End With
        Return True
        Catch exp As Exception

        Throw
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Fills the KAIKAKE.fbd form through frmKanriPrint's FbReports control, one line per row that
    ''' passes the amount and count test. It then either prints the result or shows the preview. Any
    ''' nonzero return from BeginDoc, NewPage, DrawForm or EndDoc ends the function with False; the
    ''' return codes of setFieldLines are not checked.
    ''' </summary>
    Private Function kaiPrint(ByRef kaiData As ArrayList, Optional ByVal blnPreView As Boolean = False) As Boolean
        Dim intCnt As Integer = 0
        Dim lngRtn As Integer = 0
        Dim lngY As Integer = 0
        Dim lngPCount As Integer = 0

        Dim intPageCnt As Integer = 0
        Dim lngBang As Long = 0
        Dim strKeiMonth As String = keiM(cmbMonth.Text)

        Try
            With frmKanriPrint.管理表AxFBRX.FbReports
                Cursor.Current = Cursors.WaitCursor

                frmKanriPrint.Text = "買掛管理表"
                .FileName = GetAppPath() & "\FBD\KAIKAKE.fbd"
                .Title = "買掛管理表プリンタ出力"
                .PaperName = "A4"

                ' The first page is opened lazily inside the loop, so if no row passes the filter,
                ' no page is started before DrawForm and EndDoc run.
                lngRtn = .BeginDoc()
                If lngRtn <> 0 Then Return False

                For intCnt = 0 To kaiData.Count - 1
                    If kaiData(intCnt).kaizZan <> 0 Or _
             kaiData(intCnt).kaiNyu <> 0 Or _
             kaiData(intCnt).kaiUri <> 0 Or _
             kaiData(intCnt).kaiZei <> 0 Or _
             kaiData(intCnt).kaiDataCnt <> 0 Then

                        '表示処理
                        If intPageCnt = 0 Then
                            lngRtn = .NewPage
                            If lngRtn <> 0 Then Return False
                            intPageCnt = intPageCnt + 1
                            If kaikakeHeader(intPageCnt, strKeiMonth) = False Then Return False
                        End If
                        ' lngY counts lines on the current page. Once 31 lines are placed, lngY
                        ' becomes 31, so the next row draws the page, starts a new one, resets
                        ' both counters and repeats the header.
                        If lngY > 30 Then

                            lngRtn = .DrawForm()
                            If lngRtn <> 0 Then Return False
                            lngRtn = .NewPage
                            If lngRtn <> 0 Then Return False

                            intPageCnt = intPageCnt + 1
                            lngY = 0
                            lngPCount = 0

                            If kaikakeHeader(intPageCnt, strKeiMonth) = False Then Return False
                        End If

                        ' lngPCount is the line index within the current page, so each field name
                        ' is filled at the same position across the row.
                        lngRtn = .setFieldLines(lngPCount, "コード", kaiData(intCnt).kaiCode)

                        lngRtn = .setFieldLines(lngPCount, "仕入先名", kaiData(intCnt).kaiName)
                        lngRtn = .setFieldLines(lngPCount, "前月繰越額", Format(kaiData(intCnt).kaizZan, "#,##0"))

                        lngRtn = .setFieldLines(lngPCount, "支払額", Format(kaiData(intCnt).kaiNyu, "#,##0"))

                        lngRtn = .setFieldLines(lngPCount, "差引金額", Format(kaiData(intCnt).kaizZan - kaiData(intCnt).kaiNyu, "#,##0"))

                        lngRtn = .setFieldLines(lngPCount, "仕入額", Format(kaiData(intCnt).kaiUri, "#,##0"))
                        lngRtn = .setFieldLines(lngPCount, "消費税", Format(kaiData(intCnt).kaiZei, "#,##0"))
                        lngBang = (kaiData(intCnt).kaizZan - kaiData(intCnt).kaiNyu) _
                                   + kaiData(intCnt).kaiUri + kaiData(intCnt).kaiZei

                        ' lngBang is the current balance, and total debt adds the bill balance: a
                        ' 73,000 balance with 20,000 in bills prints 93,000.
                        .setFieldLines(lngPCount, "当月残高", Format(lngBang, "#,##0"))

                        lngRtn = .setFieldLines(lngPCount, "手形残", Format(kaiData(intCnt).kaiTeg, "#,##0"))
                        lngRtn = .setFieldLines(lngPCount, "債務総額", Format(lngBang + kaiData(intCnt).kaiTeg, "#,##0"))

                        lngRtn = .setFieldLines(lngPCount, "約定", kaiData(intCnt).kaiYaku)

                        lngRtn = .setFieldLines(lngPCount, "税通知", zeiName(kaiData(intCnt).kaiZeiKub, False))

                        lngPCount = lngPCount + 1
                        lngY = lngY + 1

                    End If
                Next
                ' DrawForm is needed here to output the last partly filled page before the
                ' document is closed.
                lngRtn = .DrawForm()
                If lngRtn <> 0 Then Return False

                lngRtn = .EndDoc()
                If lngRtn <> 0 Then Return False
                ' In preview mode, frmKanriPrint is shown as a child window of ShelfNeo at
                ' position 30,30; otherwise the report goes straight to the printer.
                If blnPreView = True Then
                    .Preview()
                    With frmKanriPrint
                        ' Shown as an MDI child of ShelfNeo, like frmDenSearch: Mono draws no caption or
                        ' close box for a form added to ShelfNeo.Controls.
                        .TopLevel = False
                        .Location = New Point(30, 30)
                        .MdiParent = ShelfNeo
                        .Show()
                        .BringToFront()
                    End With
                Else
                    .Print()
                End If
            End With
            Return True
        Catch exp As Exception

            Throw
        End Try


    End Function
    ''' <summary>
    ''' Fills the header fields of the current page. The processing date comes from the system
    ''' clock, the target year and month from the pickers, and keiMonth and the page number from
    ''' kaiPrint.
    ''' </summary>
    Private Function kaikakeHeader(ByVal intPageCnt As Integer, ByVal keiMonth As String) As Boolean
        Dim lngRtn As Integer = 0


        Try

            With frmKanriPrint.管理表AxFBRX.FbReports
                ' Now is read separately for the year, month and day, so the three values come
                ' from three separate clock reads.
                lngRtn = .setFieldText("処理年", Now.Year)
                lngRtn = .setFieldText("処理月", Now.Month)
                lngRtn = .setFieldText("処理日", Now.Day)
                lngRtn = .setFieldText("作成年", cmbNen.Text)
                lngRtn = .setFieldText("作成月", cmbMonth.Text)
                lngRtn = .setFieldText("経過月", keiMonth)

                lngRtn = .setFieldText("ページカウンタ", intPageCnt)


            End With
            Return True
        Catch exp As Exception

            Throw
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Resets kaiView to a read-only, full-row-select details grid with ten columns. This has two
    ''' columns fewer than the Excel sheet and printout, which also show the bill balance and total
    ''' debt. The base width of 745 is the one kaiDispFunc returns to for short lists.
    ''' </summary>
    Private Function viewInt() As Boolean
        Try
            With kaiView
                .Columns.Clear() '行クリア

                .Width = 745
                .View = View.Details
                .LabelEdit = False
                .HideSelection = False
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True
                ' The columns are added in the same order as the sub-items kaiDispFunc adds: code,
                ' name, previous balance, payment, carry-over, purchases, tax, current balance,
                ' terms and tax mark.
                .Columns.Add("コード", 70, HorizontalAlignment.Right)
                .Columns.Add("仕入先名", 170, HorizontalAlignment.Left)
                .Columns.Add("前月残", 70, HorizontalAlignment.Right)
                .Columns.Add("支払額", 70, HorizontalAlignment.Right)
                .Columns.Add("差引額", 70, HorizontalAlignment.Right)
                .Columns.Add("仕入額", 70, HorizontalAlignment.Right)
                .Columns.Add("消費税", 70, HorizontalAlignment.Right)
                .Columns.Add("当月残", 70, HorizontalAlignment.Right)
                .Columns.Add("約定", 50, HorizontalAlignment.Left)
                .Columns.Add("税", 30, HorizontalAlignment.Center)
            End With
            Return True
        Catch exp As Exception

            Throw
        End Try


    End Function
    '<<ToolStrip>>
    Private Sub toolStripMenuSet(ByVal toolStripName As ToolStrip)

        '　メニューデータをセットし、ファンクションのクリックイベントをハンドリング
        '　する。


        Try
            ' Adds search, a print drop-down with print and preview, Excel, a separator and close
            ' to the given ToolStrip, loading each icon from the icons folder under the
            ' application path. The click handlers are attached last. Errors are reported here and
            ' not rethrown, so the Load handler carries on with its other setup steps.
            With toolStripItemSearch
                .Text = "検索(&S)"
                .Image = New Bitmap(GetAppPath() & "/icons/page_find.gif")
            End With
            toolStripName.Items.Add(toolStripItemSearch)

            toolStripItemPrint.Text = "印刷(&I)"
            toolStripItemPrintPreView.Text = "プレビュー(&V)"
            With toolStripDropDownPrint
                .Text = "印刷(&P)"
                .Image = New Bitmap(GetAppPath() & "/icons/action_print.gif")
                'メニュー構成
                .DropDownItems.Add(toolStripItemPrint)
                .DropDownItems.Add(toolStripItemPrintPreView)
            End With
            toolStripName.Items.Add(toolStripDropDownPrint)


            With toolStripItemExcel
                .Text = "エクセル(&X)"
                .Image = New Bitmap(GetAppPath() & "/icons/table.gif")
            End With
            toolStripName.Items.Add(toolStripItemExcel)
            toolStripName.Items.Add(toolStripSep) '区分線

            With toolStripItemEnd
                .Text = "閉じる(&E)"
                .Image = New Bitmap(GetAppPath() & "/icons/action_stop.gif")
            End With
            toolStripName.Items.Add(toolStripItemEnd)

            ' The handlers are added only once, on Load; calling this method again would add a
            ' second set of buttons and double the handlers.
            AddHandler toolStripItemSearch.Click, AddressOf toolstripSearch_Click
            AddHandler toolStripItemPrint.Click, AddressOf toolstripPrintPut_Click
            AddHandler toolStripItemPrintPreView.Click, AddressOf toolstripPrintPreView_Click
            AddHandler toolStripItemExcel.Click, AddressOf toolstripExcel_Click
            AddHandler toolStripItemEnd.Click, AddressOf toolstripEnd_Click

        Catch exp As Exception
            errProc("frmKaikake-toolStripMenuSet", exp.ToString)
        End Try

    End Sub

End Class
