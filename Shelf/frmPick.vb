Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data


''' <summary>
''' Lets the user pick a date and either all customers or a range of customer codes, loads the FZ50
''' rows for that date into FZ50ArrayList, and shows them in pickView. The same rows can be printed,
''' previewed or exported to Excel. Load builds the toolbar, fills the date and customer combos from
''' FT10, and sets up the list columns. Search runs GetDispData and then intFunc, and only that path
''' turns print and Excel on. Print, preview and Excel each query FZ50 again, so they follow the
''' current combo settings. All three outputs rely on rows ordered by FZ50070 to write a customer's
''' code and name only on its first row.
''' </summary>
Public Class frmPick
    ''' <summary>
    ''' Rows from the latest GetDispData call; it is cleared and refilled on each call and read by
    ''' intFunc, printMei and prfExcel, which all assume the FZ50070 ordering of that query.
    ''' </summary>
    Dim FZ50ArrayList As New ArrayList
    ''' <summary>
    ''' intPrint rebuilds prtDoc, prtFont and prtView before each print or preview, and prtObj is
    ''' set at the start of every PrintPage event, so prtProc and prtLine can only draw while a page
    ''' is being printed.
    ''' </summary>
    Dim prtDoc As System.Drawing.Printing.PrintDocument
    Dim prtFont As System.Drawing.Font
    Dim prtObj As System.Drawing.Graphics
    Dim prtView As PrintPreviewDialog
    ''' <summary>
    ''' These buttons are created with the form but are added to the ToolStrip and wired to their
    ''' handlers only in toolStripMenuSet; the print drop-down holds the print and preview items.
    ''' </summary>
    Private toolStripItemSearch As New System.Windows.Forms.ToolStripButton
    Private toolStripDropDownPrint As New System.Windows.Forms.ToolStripDropDownButton
    Private toolStripItemPrint As New System.Windows.Forms.ToolStripMenuItem
    Private toolStripItemPrintPreView As New System.Windows.Forms.ToolStripMenuItem
    Private toolStripItemExcel As New System.Windows.Forms.ToolStripButton
    Private toolStripSep As New System.Windows.Forms.ToolStripSeparator
    Private toolStripItemEnd As New System.Windows.Forms.ToolStripButton


    ''' <summary>
    ''' Disposes the form on close; an error is passed to errProc rather than stopping the close.
    ''' </summary>
    Private Sub frmPick_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Dispose()
        Catch ex As Exception
            errProc("frmPick-FormClosing", ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' The toolbar must exist first, because initSet and this method disable its print drop-down
    ''' and Excel button; viewInit runs only after initSet succeeds, and each failure is reported
    ''' through errProc while the form stays open.
    ''' </summary>
    Private Sub frmPick_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            toolStripMenuSet(ToolStrip)
            If initSet() = True Then
                If viewInit() = True Then
                    toolStripDropDownPrint.Enabled = False
                    toolStripItemExcel.Enabled = False
                Else
                    errProc("frmPick_Load,", "リストビュー設定に失敗しました")
                End If
            Else
                errProc("frmPick_Load", "初期設定に失敗しました")
            End If

        Catch ex As Exception
            errProc("frmPick_Load", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the year, month and day combos, then loads the FT10 customers whose FT10010 is '2'
    ''' into both range combos in FT10020 order, with all-customers checked and the range combos
    ''' locked. A failing setter is reported through errProc and a failing fetch exits quietly, and
    ''' both leave the result True; only an exception returns False.
    ''' </summary>
    Private Function initSet() As Boolean
        Dim strSQL As String = Nothing
        Dim al As New ArrayList
        Dim i As Integer = 0
        Try
            initSet = True
            cmbStart.Enabled = False
            cmbEnd.Enabled = False
            chkAll.Checked = True
            If setNen(cmbNen, Nothing, False, False) = False Then
                errProc("frmPick-initSet", "年度の設定に失敗しました。")
                Exit Function
            End If
            If setMdate(cmbMonth, Nothing, False) = False Then
                errProc("frmPick-initSet", "月の設定に失敗しました。")
                Exit Function
            End If

            If setDay(cmbDay, Nothing) = False Then
                errProc("frmPick-initSet", "日の設定に失敗しました。")
                Exit Function

            End If

            '得意先マスタデータを取得する
            strSQL = "select * from FT10 where FT10010 = '2'"
            strSQL = strSQL & " order by FT10020"
            If FETCHCLS.fetchFT10(strSQL, al) = False Then
                Exit Function
            Else
                For i = 0 To al.Count - 1
                    ' Each entry is the code padded to 13 characters plus the first 10 characters
                    ' of the name, e.g. code 'A12' and name 'Sample Trading Co.' give 'A12' plus
                    ' 10 spaces then 'Sample Tra'. startCode, endCode, limitCheck and strStartEnd
                    ' recover the code with Trim(Left(text, 13)), so a code longer than 13
                    ' characters would be cut there.
                    cmbStart.Items.Add(al(i).FT10020R.PadRight(13) & VB.Left(al(i).FT10030R, 10))
                    cmbEnd.Items.Add(al(i).FT10020R.PadRight(13) & VB.Left(al(i).FT10030R, 10))

                Next i
                ' With no customers the combos are empty and SelectedIndex = 0 throws, which the
                ' Catch turns into a False result.
                cmbStart.SelectedIndex = 0
                cmbEnd.SelectedIndex = 0
                toolStripDropDownPrint.Enabled = False
                toolStripItemExcel.Enabled = False
            End If

        Catch ex As Exception
            initSet = False
        End Try
    End Function


    ''' <summary>
    ''' Runs on SelectedValueChanged and rebuilds the day list for the new month through reDateSet.
    ''' </summary>
    Private Sub cmbMonth_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMonth.SelectedValueChanged
        Try
            If reDateSet() = False Then
                errProc("frmPick-cmbMonth_SelectedIndexChanged", "検索範囲再設定に失敗しました")
            End If

        Catch ex As Exception
            errProc("frmPick_cmbMonth_SelectedIndexChanged", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Any change of scope disables print and Excel until a new search. Checking the box resets
    ''' both combos to the first customer and locks them; unchecking unlocks them without changing
    ''' the selection.
    ''' </summary>
    Private Sub chkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.Click
        Try
            toolStripDropDownPrint.Enabled = False
            toolStripItemExcel.Enabled = False
            If chkAll.Checked = True Then
                cmbStart.SelectedIndex = 0
                cmbEnd.SelectedIndex = 0
                cmbStart.Enabled = False
                cmbEnd.Enabled = False
            Else
                cmbStart.Enabled = True
                cmbEnd.Enabled = True
            End If

        Catch ex As Exception
            errProc("frmPick-chkAll_Click", ex.ToString)

        End Try
    End Sub


    ''' <summary>
    ''' With a range chosen, an end code that sorts below the start code stops the search with a
    ''' message before any query runs.
    ''' </summary>
    Private Sub toolstripSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If chkAll.Checked = False Then
                If limitCheck() = False Then
                    MsgBox("範囲指定に誤りがあります", MsgBoxStyle.Information, "出荷指示書")
                    Exit Sub
                End If
            End If

            If dataDisp() = False Then
                errProc("frmPick-toolstripSearch_Click", "リストビュー設定に失敗しました")
                Exit Sub
            End If
        Catch ex As Exception
            errProc("frmPick-toolstripSearch_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation, with the scope text from strStartEnd in the title, then builds a
    ''' fresh PrintDocument through intPrint and prints it directly; pages come from
    ''' prtDoc_PrintPage.
    ''' </summary>
    Private Sub toolstripPrintPut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strMsgView As String = Nothing
        Try
            strMsgView = CType(MsgBox("出荷指示書印刷を開始します", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "出荷指示書" & strStartEnd), String)
            If strMsgView = MsgBoxResult.Yes Then
                If intPrint() = True Then

                    prtDoc.DocumentName = "出荷指示書"
                    prtDoc.Print()
                Else
                    errProc("frmPick-toolstripPrintPut_Click,", "印刷初期設定に失敗しました")
                End If
            End If

        Catch ex As Exception
            errProc("frmPick-toolstripPrintPut_Click", ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Same confirmation and setup as printing, but shows the PrintPreviewDialog from intPrint as a
    ''' child of ShelfNeo without waiting; the preview renders its pages through the same PrintPage
    ''' handler.
    ''' </summary>
    Private Sub toolstripPrintPreView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strMsgView As String = Nothing

        Try
            strMsgView = CType(MsgBox("出荷指示書プレビューを開始します", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "出荷指示書" & strStartEnd), String)
            If strMsgView = MsgBoxResult.Yes Then
                If intPrint() = True Then

                    prtDoc.DocumentName = "出荷指示書"
                    With prtView
                        .MdiParent = ShelfNeo
                        .Show()
                    End With
                Else
                    errProc("frmPick-toolstripPrintPreView_Click,", "印刷初期設定に失敗しました")
                End If
            End If

        Catch ex As Exception
            errProc("frmPick-toolstripPrintPreView_Click", ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' After confirmation prfExcel builds the workbook; it queries FZ50 itself, so the export
    ''' follows the current date and range settings.
    ''' </summary>
    Private Sub toolstripExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strMsgView As String = Nothing
        Dim strYmd As String = Nothing

        Try
            strMsgView = CType(MsgBox("出荷指示書Excel出力を開始します", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "出荷指示書" & strStartEnd), String)
            If strMsgView = MsgBoxResult.Yes Then

                strYmd = cmbNen.Text & sMark
                strYmd = strYmd & cmbMonth.Text & sMark
                strYmd = strYmd & cmbDay.Text
                strYmd = cnvSeireki(strYmd)


                If prfExcel() = False Then
                    errProc("frmPick-toolstripExcel_Click", "出荷指示書Excel出力に失敗しました")
                End If
            End If

        Catch ex As Exception
            errProc("frmPick-toolstripExcel_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Closing from the toolbar disposes the form directly.
    ''' </summary>
    Private Sub toolstripEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.Dispose()

        Catch ex As Exception
            errProc("frmPick-toolstripEnd_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query and then fills the list; print and Excel are enabled only when the query
    ''' returned at least one row. A failed query clears the list and disables both. The result is
    ''' True on every path that does not throw, and exceptions pass up to the caller.
    ''' </summary>
    Public Function dataDisp() As Boolean
        Try
            'GET対象データ
            Dim bolGet As Boolean = GetDispData()
            If bolGet = True Then
                If intFunc() = True Then
                    If FZ50ArrayList.Count > 0 Then
                        toolStripDropDownPrint.Enabled = True
                        toolStripItemExcel.Enabled = True
                    End If
                Else
                    errProc("frmPick-dataDisp", "初期表示に失敗しました。")
                End If
            Else
                toolStripDropDownPrint.Enabled = False
                toolStripItemExcel.Enabled = False
                pickView.Items.Clear()
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the FZ50 query: FZ50010 = '5', FZ50040 equal to the date from selDate, FZ50060 not
    ''' 99, FZ50070 not blank unless chkPutSel is checked, and FZ50070 within the chosen range
    ''' unless all customers is checked. Single quotes in the date and codes are doubled before they
    ''' go inside the SQL literals.
    ''' </summary>
    Private Function GetDispData() As Boolean

        Dim strSQL As String = Nothing

        Try
            Cursor.Current = Cursors.WaitCursor
            '***   出荷先別出荷指示書データを取得する   ***
            strSQL = "select * from FZ50 where FZ50010 = '5'"
            strSQL = strSQL & " and FZ50040 = '" & Replace(selDate(), "'", "''") & "'"
            'FZ50060（達成区分）が99である商品は出荷指示書に含めない
            strSQL = strSQL & " and FZ50060 <> " & 99
            If chkPutSel.Checked = False Then
                'FZ50070(得意先コード)に値がセットされていない商品は出荷指示書には含まない
                strSQL = strSQL & " and FZ50070 <> ' '"
            End If
            If chkAll.Checked = False Then
                ' between is inclusive and compares text, so start 'A10' and end 'A12' match rows
                ' for A10, A11 and A12.
                strSQL = strSQL & " and FZ50070 between '" & Replace(startCode(), "'", "''") & "'"
                strSQL = strSQL & " and '" & Replace(endCode(), "'", "''") & "'"
            End If
            ' Sorting by FZ50070 first keeps each customer's rows together, which the group-start
            ' checks in intFunc, printMei and prfExcel depend on; within a customer, rows follow
            ' FZ50120, then FZ50050, then FZ50060.
            strSQL = strSQL & " order by FZ50070,FZ50120,FZ50050,FZ50060"
            FZ50ArrayList.Clear()
            '***   出荷先別出荷指示書データ出力   ***
            GetDispData = FETCHCLS.fetchMei(strSQL, FZ50ArrayList)
            Cursor.Current = Cursors.Default
        Catch
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Fills pickView from FZ50ArrayList and leaves the list unchanged when there are no rows.
    ''' Names come from a second FT10 fetch looked up by position: alTokItem holds each FT10020 code
    ''' at the same index as its record in al, so IndexOf on a code gives the index of its FT10030
    ''' name.
    ''' </summary>
    Private Function intFunc() As Boolean
        Dim strSQL As String = Nothing
        Dim strTOK As String = Nothing
        Dim lvw As New ListView
        Dim row As Integer = 0
        Dim i As Long = 0
        Dim al As New ArrayList
        Dim alTokItem As New ArrayList
        Dim intTok As Long = 0
        Dim lvitem As ListViewItem
        Try
            If FZ50ArrayList.Count > 0 Then
                '指示得意先マスタファイルより名称取得
                strSQL = "select * from FT10 where FT10010 = '2'"
                strSQL = strSQL & " order by FT10020"

                If FETCHCLS.fetchFT10(strSQL, al) = True Then
                    For i = 0 To al.Count - 1
                        alTokItem.Add(al(CType(i, Integer)).FT10020R)
                    Next i
                End If

                lvw = Me.pickView
                With lvw
                    .Items.Clear()
                    For row = 0 To FZ50ArrayList.Count - 1

                        lvitem = New ListViewItem()
                        '出荷先
                        If strTOK <> FZ50ArrayList.Item(row).FZ50070R Then
                            lvitem.Text = FZ50ArrayList.Item(row).FZ50070R
                            intTok = alTokItem.IndexOf(FZ50ArrayList.Item(row).FZ50070R)
                            If intTok <> -1 Then
                                lvitem.SubItems.Add(al.Item(CType(intTok, Integer)).FT10030R)
                            Else
                                lvitem.SubItems.Add("")
                            End If
                            strTOK = FZ50ArrayList.Item(row).FZ50070R
                        Else
                            lvitem.SubItems.Add("")
                        End If
                        '商品ｺｰﾄﾞ
                        lvitem.SubItems.Add(FZ50ArrayList.Item(row).FZ50120R)
                        '商品名
                        lvitem.SubItems.Add(FZ50ArrayList.Item(row).FZ50140R)
                        '数量
                        lvitem.SubItems.Add(VB.Format(FZ50ArrayList.Item(row).FZ50180R, editSu(0)))
                        '単位
                        lvitem.SubItems.Add(FZ50ArrayList.Item(row).FZ50160R)
                        '棚番
                        lvitem.SubItems.Add(FZ50ArrayList.Item(row).FZ50110R)
                        '備考
                        If FZ50ArrayList.Item(row).FZ50060R = 1 Then
                            ' The remark is added only when FZ50060 is 1; other items end one
                            ' subitem short, which leaves that cell blank.
                            lvitem.SubItems.Add(FZ50ArrayList.Item(row).FZ50230R)
                        End If
                        .Items.Add(lvitem)


                    Next row

                    ' At 21 or more rows (Count - 1 >= 20) the view becomes 699 wide instead of
                    ' the 685 set in viewInit; e.g. 21 rows give 20 >= 20 and the wider width.
                    If (FZ50ArrayList.Count - 1) >= 20 Then
                        lvw.Width = 699
                    Else
                        lvw.Width = 685
                    End If

                    .Select()
                End With
            End If
            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Reruns the FZ50 query and reloads the FT10 names as in intFunc. It then starts Excel through
    ''' late-bound COM, adds a workbook and writes Sheet1: column widths, a three-row header, then
    ''' one row per record from row 4. The Finally releases this COM reference and forces a garbage
    ''' collection whether or not building the sheet failed, and exceptions are rethrown.
    ''' </summary>
    Private Function prfExcel() As Boolean
        Dim strSQL As String = Nothing
        '------------ExcelSHEET用
        Dim strTOK As String = Nothing
        Dim i As Long = 0
        Dim intRow As Long = 0
        Dim intTok As Long = 0

        Dim al As New ArrayList
        Dim alTokItem As New ArrayList

        Dim excel As Object = New Object

        Try
            Dim bolGet As Boolean
            Cursor.Current = Cursors.WaitCursor
            '***   出荷先別出荷指示書データを取得する   ***
            bolGet = GetDispData()
            '------------------------------------------------
            '出荷先マスタデータ取得

            strSQL = "select * from FT10 where FT10010 = '2'"
            strSQL = strSQL & " order by FT10020"
            If FETCHCLS.fetchFT10(strSQL, al) = True Then
                For i = 0 To al.Count - 1
                    alTokItem.Add(al(CType(i, Integer)).FT10020R)
                Next i

            End If

            '------------------------------------------------

            excel = CreateObject("Excel.Application")
            With excel
                .Workbooks.Add()
                'デフォルトシートの選択
                With .Worksheets("Sheet1")
                    .Select()
                    'シート定義
                    If sheetDefine(excel.Worksheets("Sheet1")) = False Then
                        errProc("frmPick-prfExcel", "ｼｰﾄ定義に失敗しました。")
                    Else
                        '見出し
                        If hedFunc(excel.Worksheets("Sheet1")) = False Then
                            errProc("frmPick-prfExcel", "見出し作成に失敗しました。")
                        Else
                            ' Data starts at row 4, below the title in row 1, the creation date in
                            ' row 2 and the column headings in row 3.
                            intRow = 4
                            '明細出力
                            For i = 0 To FZ50ArrayList.Count - 1

                                '出荷先毎改行
                                If strTOK <> FZ50ArrayList.Item(CType(i, Integer)).FZ50070R Then
                                    ' A blank row separates customers, and strTOK <> Nothing is
                                    ' False for the first one. For example, codes A, A, B land in
                                    ' rows 4, 5 and 7, with row 6 left empty.
                                    If strTOK <> Nothing And FZ50ArrayList.Item(CType(i, Integer)).FZ50070R <> strTOK Then
                                        intRow = intRow + 1
                                    End If

                                    ' Text format keeps a code such as 0012 from being stored as
                                    ' the number 12; the same applies to the item code in column
                                    ' 3.
                                    .Cells(intRow, 1).NumberFormat = "@"
                                    .Cells(intRow, 1).Value = FZ50ArrayList.Item(CType(i, Integer)).FZ50070R

                                    intTok = alTokItem.IndexOf(FZ50ArrayList.Item(CType(i, Integer)).FZ50070R)
                                    If intTok <> -1 Then
                                        .Cells(intRow, 2).Value = al.Item(CType(intTok, Integer)).FT10030R
                                    End If

                                    strTOK = FZ50ArrayList.Item(CType(i, Integer)).FZ50070R
                                End If

                                .Cells(intRow, 3).NumberFormat = "@"
                                .Cells(intRow, 3).Value = FZ50ArrayList.Item(CType(i, Integer)).FZ50120R


                                .Cells(intRow, 4).Value = FZ50ArrayList.Item(CType(i, Integer)).FZ50140R

                                ' The quantity is written as text already formatted with
                                ' editSu(0), the same format the list view uses.
                                .Cells(intRow, 5).Value = VB.Format(FZ50ArrayList.Item(CType(i, Integer)).FZ50180R, editSu(0))

                                .Cells(intRow, 6).Value = FZ50ArrayList.Item(CType(i, Integer)).FZ50160R

                                .Cells(intRow, 7).Value = FZ50ArrayList.Item(CType(i, Integer)).FZ50110R
                                If FZ50ArrayList.Item(CType(i, Integer)).FZ50060R = 1 Then
                                    .Cells(intRow, 8).Value = FZ50ArrayList.Item(CType(i, Integer)).FZ50230R
                                End If

                                intRow = intRow + 1

                                ' Progress is reported through barDisp with the row index and the
                                ' total on every row, then once more after page setup.
                                barDisp("出荷指示書", i, FZ50ArrayList.Count, Nothing)
                            Next i

                            'ページ設定
                            If printSetup(excel.Worksheets("Sheet1"), "$1:$3", 0, 0) = False Then
                                errProc("frmPick-prfExcel", "ﾍﾟｰｼﾞ設定に失敗しました。")
                            End If
                            ' The font size covers the whole used range, headers included, and the
                            ' selection is left on the first data cell.
                            .UsedRange.Font.Size = 10
                            .Cells(4, 1).Select()
                            barDisp(Nothing, 0, 0, "出荷指示書")
                        End If
                    End If
                End With
                Cursor.Current = Cursors.Default
                .Visible = True
            End With
            prfExcel = True
        Catch Ex As Exception
            Throw
        Finally
            ' The Excel instance itself stays open and visible for the user; only this reference
            ' to it is released.
            If System.Runtime.InteropServices.Marshal.IsComObject(excel) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(excel)
            excel = Nothing
            System.GC.Collect()

        End Try

    End Function


    ''' <summary>
    ''' Writes the header: the selected date as year, month and day text in A1, the centred title
    ''' merged across C1:D1, today's date with a created suffix in A2, and eight centred headings in
    ''' row 3 with a bottom border, matching the columns prfExcel fills.
    ''' </summary>
    Private Function hedFunc(ByVal wsName As Object) As Boolean
        Try
            'シート名
            With wsName
                .Cells(1, 1).Value = cmbNen.Text & "年" & cmbMonth.Text & "月" & cmbDay.Text & "日"
                With .Range(.Cells(1, 3), .Cells(1, 4))
                    .MergeCells = True
                    .HorizontalAlignment = xlCenter
                    .Value = "出荷指示書"
                End With
                .Cells(2, 1).Value = CType(Date.Today, String) & "作成"

                With .Range(.Cells(3, 1), .Cells(3, 8))
                    .HorizontalAlignment = xlCenter
                    .Borders(xlEdgeBottom).LineStyle = xlContinuous       'xlEdgeBottom
                End With

                .Cells(3, 1).Value = "出荷先ｺｰﾄﾞ"

                .Cells(3, 2).Value = "出荷先名"

                .Cells(3, 3).Value = "商品ｺｰﾄﾞ"

                .Cells(3, 4).Value = "商品名"

                .Cells(3, 5).Value = "数量"

                .Cells(3, 6).Value = "単位"

                .Cells(3, 7).Value = "棚番"

                .Cells(3, 8).Value = "備考"

            End With
            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets the widths of columns A to H, in Excel column-width units, for the eight columns
    ''' prfExcel writes.
    ''' </summary>
    Private Function sheetDefine(ByVal wsName As Object) As Boolean
        Try
            With wsName

                .Columns("A").ColumnWidth = 12
                .Columns("B").ColumnWidth = 23
                .Columns("C").ColumnWidth = 12
                .Columns("D").ColumnWidth = 30
                .Columns("E").ColumnWidth = 4.63
                .Columns("F").ColumnWidth = 5.63
                .Columns("G").ColumnWidth = 5.63
                .Columns("H").ColumnWidth = 30

            End With
            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function


    '*-----------------------------------------------------------------------------*
    '** 機能  : プレヴューxxxPage イベント
    '-----------------------------------------------------------------------------*
    Private Sub prtDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Try
            ' Runs once per page: printMei draws onto this page's Graphics through prtObj and
            ' returns whether another page follows, which sets HasMorePages so the event fires
            ' again.
            prtObj = e.Graphics                        ' 描画オブジェクトを取得
            e.HasMorePages = printMei()
        Catch
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Draws one page. Page, i and intPrinti are Static so they survive between PrintPage calls:
    ''' intPrinti is the index of the first row not yet printed and Page the last page number. Each
    ''' call reruns GetDispData and the FT10 fetch, so the rows must not change between pages. After
    ''' the last row both are reset to 0 and False is returned.
    ''' </summary>
    Private Function printMei() As Boolean
        Dim strSQL As String = Nothing
        Dim strTOK As String = Nothing
        Static Page As Integer = 0
        Static i As Integer
        Static intPrinti As Integer
        Dim intTok As Long = 0
        ' Rows 2 to 4 hold the header and row 5 the rule; intRow = 4 marks a fresh page, and 54 is
        ' the highest row count at which a new record may still start.
        Dim intRow As Long = 4
        Dim intRowMax As Integer = 54

        Dim al As New ArrayList
        Dim alTokItem As New ArrayList
        Try
            Cursor.Current = Cursors.WaitCursor

            '***   出荷先別出荷指示書データを取得する   ***
            Dim bolGet As Boolean = GetDispData()

            '------------------------------------------------
            '出荷先マスタデータ取得
            strSQL = "select * from FT10 where FT10010 = '2'"
            strSQL = strSQL & " order by FT10020"

            If FETCHCLS.fetchFT10(strSQL, al) = True Then
                For i = 0 To al.Count - 1
                    alTokItem.Add(al(i).FT10020R)
                Next i
            End If


            ' The Static i is reused by the FT10 loop above, but this For sets it back to
            ' intPrinti.
            For i = intPrinti To FZ50ArrayList.Count - 1
                If intRow = 4 Then
                    Page += 1
                    Call headPrint(Page)
                    intRow = 4

                End If
                ' The page-break check comes before the row advances. Trace: at intRow 54 the
                ' record is drawn on row 55, or 56 if it starts a new customer. The next record
                ' sees 55 > 54, saves its index in intPrinti and returns True.
                If intRow > intRowMax Then
                    intPrinti = CInt(i)
                    printMei = True
                    Exit Function
                End If
                intRow = intRow + 1
                ' Customer code and name are printed at each new customer and also on the first
                ' row of every page (intRow = 5), since strTOK is local and is Nothing again on
                ' each call.
                If FZ50ArrayList.Item(i).FZ50070R <> strTOK Or intRow = 5 Then

                    ' Adds one empty row before each later customer on a page; the first customer
                    ' on a page gets no gap because strTOK is still Nothing.
                    If strTOK <> Nothing And FZ50ArrayList.Item(i).FZ50070R <> strTOK Then
                        intRow = intRow + 1
                    End If

                    Call prtProc(CInt(intRow), 20, FZ50ArrayList.Item(i).FZ50070R)

                    intTok = alTokItem.IndexOf(FZ50ArrayList.Item(i).FZ50070R)
                    If intTok <> -1 Then
                        ' The name is passed through cvCharByte with argument 30 and drawn at x =
                        ' 160, under the heading from headPrint.
                        Call prtProc(CInt(intRow), 160, cvCharByte(al.Item(CType(intTok, Integer)).FT10030R, 1, 30))
                    End If
                    strTOK = FZ50ArrayList.Item(i).FZ50070R
                End If

                ' The x positions 470, 610, 960, 1020, 1070 and 1120 line up with headPrint's
                ' headings. The quantity is right-aligned in five characters using the editSu(5)
                ' format, and each text column goes through cvCharByte with its own argument (34,
                ' 4, 4, 20).
                Call prtProc(CInt(intRow), 470, FZ50ArrayList.Item(i).FZ50120R)
                Call prtProc(CInt(intRow), 610, cvCharByte(FZ50ArrayList.Item(i).FZ50140R, 1, 34))
                Call prtProc(CInt(intRow), 960, String.Format("{0,5:" & editSu(5) & "}", FZ50ArrayList.Item(i).FZ50180R))
                Call prtProc(CInt(intRow), 1020, cvCharByte(FZ50ArrayList.Item(i).FZ50160R, 1, 4))
                Call prtProc(CInt(intRow), 1070, cvCharByte(FZ50ArrayList.Item(i).FZ50110R, 1, 4))
                If FZ50ArrayList.Item(i).FZ50060R = 1 Then
                    Call prtProc(CInt(intRow), 1120, cvCharByte(FZ50ArrayList.Item(i).FZ50230R, 1, 20))
                End If


            Next i
            Cursor.Current = Cursors.Default
            ' Reaching this point means every row is printed; resetting intPrinti and Page lets a
            ' later print or preview start again from the first row and page 1.
            intPrinti = 0

            Page = 0
            Cursor.Current = Cursors.Default
            printMei = False
            Exit Function
        Catch
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Draws the page header: date, title and page number on row 2, creation date on row 3,
    ''' headings on row 4, and a rule from x = 20 to 1310 at row 5. {0,2:#0} pads the number to two
    ''' places, so page 3 prints as 'Page.  3'.
    ''' </summary>
    Private Sub headPrint(ByVal intPageNo As Integer)
        Try

            Call prtProc(2, 20, cmbNen.Text & "年" & cmbMonth.Text & "月" & cmbDay.Text & "日")
            Call prtProc(2, 310, "≪　出荷指示書　≫")
            Call prtProc(2, 1240, "Page. " & String.Format("{0,2:#0}", intPageNo))
            Call prtProc(3, 20, CType(Date.Today, String) & "作成")
            Call prtProc(4, 20, "ｺｰﾄﾞ")
            Call prtProc(4, 160, "得意先名")
            Call prtProc(4, 470, "ｺｰﾄﾞ")
            Call prtProc(4, 610, "商品名")
            Call prtProc(4, 970, "数量")
            Call prtProc(4, 1020, "単位")
            Call prtProc(4, 1070, "棚番")
            Call prtProc(4, 1120, "備考")
            Call prtLine(5, 20, 1310)
        Catch
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Creates a new PrintDocument and preview dialog on each request. The first paper size whose
    ''' name matches *B4* is used; when the printer has none, its default size stays. Pages are
    ''' landscape, and the 12-point font sets the row spacing in prtProc and prtLine. The PrintPage
    ''' handler is attached to this new document.
    ''' </summary>
    Private Function intPrint() As Boolean
        Dim prtPaper As System.Drawing.Printing.PaperSize
        Try
            prtDoc = New System.Drawing.Printing.PrintDocument ' プリントドキュメントオブジェクトを生成
            prtPaper = Nothing
            '*** B4サイズを取得 ***
            '定義済み用紙サイズの取得
            With prtDoc.PrinterSettings
                For Each pr In .PaperSizes
                    '"B4"という文字がPaperNameプロパティにある場合
                    If pr.PaperName Like "*B4*" Then
                        'PaperSizeオブジェクトを変数にセット
                        prtPaper = DirectCast(pr, System.Drawing.Printing.PaperSize)
                        '探していた用紙が見つかったのでループを抜け
                        Exit For
                    End If
                Next
            End With
            If prtPaper IsNot Nothing Then prtDoc.DefaultPageSettings.PaperSize = prtPaper

            prtFont = New System.Drawing.Font("ＭＳ 明朝", 12)   ' プリントフォント
            prtDoc.DefaultPageSettings.Landscape = True     ' true:横 false:縦
            AddHandler prtDoc.PrintPage, AddressOf prtDoc_PrintPage   ' プリントイベントハンドラーを追加

            prtView = New PrintPreviewDialog
            prtView.Document = prtDoc
            prtView.StartPosition = FormStartPosition.CenterScreen
            prtView.Width = 800
            prtView.Height = 600
            ' The dialog opens centred at 800 by 600 and shows the page at half size.
            prtView.PrintPreviewControl.Zoom = 0.5
            intPrint = True

        Catch
            Throw
        End Try

    End Function

    '
    ' Name   : prtProc
    ' Func.  : 文字出力処理
    ' Argu.  : Row      (I/ ) Integer   行数
    '        : Col      (I/ ) Integer   列数
    '        : printStr (I/ ) String    出力文字
    '
    Private Sub prtProc(ByVal Row As Integer, ByVal Col As Integer, ByVal printStr As String)
        Dim LinH As Integer

        LinH = 0        ' 行高さ

        Try
            ' Row is a line index, not a coordinate: y is Row times the font's line height on the
            ' current Graphics, so with a height of 20 units row 5 is drawn at y = 100; Col is
            ' used directly as x.
            LinH = CInt(Row * prtFont.GetHeight(prtObj))
            prtObj.DrawString(printStr, prtFont, Brushes.Black, Col, LinH)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    '
    ' Name   : prtLine
    ' Func.  : ライン出力処理
    ' Argu.  : Row      (I/ ) Integer   行数
    '        : startCol (I/ ) Integer   開始列数
    '        : endCol   (I/ ) Integer   終了列数
    '
    Private Sub prtLine(ByVal Row As Integer, ByVal startCol As Integer, ByVal endCol As Integer)
        Dim LinH As Integer
        LinH = 0        ' 行高さ

        ' Uses the same row-to-y conversion as prtProc, so a line at row 5 lies along the top edge
        ' of text drawn on row 5.
        LinH = CInt(Row * prtFont.GetHeight(prtObj))
        prtObj.DrawLine(Pens.Black, startCol, LinH, endCol, LinH)

    End Sub

    ''' <summary>
    ''' Joins year, month and day from the combos with sMark and converts the result with
    ''' cnvSeireki; it feeds both the FZ50040 filter and the day-list rebuild.
    ''' </summary>
    Private Function selDate() As String
        Dim strYmd As String = cmbNen.Text & sMark
        strYmd = strYmd & cmbMonth.Text & sMark
        strYmd = strYmd & cmbDay.Text
        strYmd = cnvSeireki(strYmd)
        Return (strYmd)
    End Function

    ''' <summary>
    ''' Sets pickView up as a details grid with eight columns in the order intFunc adds subitems:
    ''' customer code, name, item code, item name, quantity (right-aligned), unit, shelf and remark.
    ''' Reordering columns changes only how they are shown; subitem order stays fixed.
    ''' </summary>
    Private Function viewInit() As Boolean
        Try
            With pickView
                .Columns.Clear()
                .Width = 685
                .View = View.Details
                'インライン編集はしない
                .LabelEdit = False
                '他のコントロールがフォーカスを取得してもアイテムを選択状態のままにする
                .HideSelection = False
                '列ヘッダをドラッグ＆ドロップして列の位置を変えることが出来る
                .AllowColumnReorder = True
                .FullRowSelect = True   'クリックした行全体を選択
                .GridLines = True

                '列の設定
                .Columns.Add("コード", 80, HorizontalAlignment.Left)
                .Columns.Add("得意先名", 100, HorizontalAlignment.Left)
                .Columns.Add("コード", 80, HorizontalAlignment.Left)
                .Columns.Add("商品名", 200, HorizontalAlignment.Left)
                .Columns.Add("数量", 40, HorizontalAlignment.Right)
                .Columns.Add("単位", 40, HorizontalAlignment.Left)
                .Columns.Add("棚番", 40, HorizontalAlignment.Left)
                .Columns.Add("備考", 100, HorizontalAlignment.Left)

            End With

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Rebuilds the day list for the chosen year and month only when a day is already shown; a
    ''' setDay failure is reported but still returns True.
    ''' </summary>
    Private Function reDateSet() As Boolean
        Try
            If cmbDay.Text <> Nothing Then
                If setDay(cmbDay, selDate) = False Then
                    errProc("frmMonita-reDateSet", "日付設定に失敗しました。")
                End If
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the suffix for the dialog titles: ';' plus the all-records marker, or ';' plus the
    ''' two codes joined by ～, e.g. ';A10～A12'.
    ''' </summary>
    Private Function strStartEnd() As String
        Dim strRtn As String = Nothing
        Try
            strRtn = ";"
            If chkAll.Checked = True Then
                strRtn = strRtn & "≪全件印刷≫"
            Else
                strRtn = strRtn & Trim(VB.Left(cmbStart.Text, 13)) & "～" & Trim(VB.Left(cmbEnd.Text, 13))
            End If
            Return strRtn
        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Compares the two codes as text, so start '9' with end '10' is rejected because '10' sorts
    ''' before '9'; equal codes pass.
    ''' </summary>
    Private Function limitCheck() As Boolean
        Try
            If Trim(VB.Left(cmbEnd.Text, 13)) < Trim(VB.Left(cmbStart.Text, 13)) Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Code part of the chosen start entry, cut at 13 to match the padding used in initSet.
    ''' </summary>
    Private Function startCode() As String
        Try
            startCode = Trim(VB.Left(cmbStart.Text, 13))
            Return startCode

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Code part of the chosen end entry, cut in the same way as startCode.
    ''' </summary>
    Private Function endCode() As String
        Try
            endCode = Trim(VB.Left(cmbEnd.Text, 13))
            Return endCode

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds the items to the given ToolStrip in order: search, the print drop-down with print and
    ''' preview, Excel, a separator and close, then attaches their Click handlers. Icons load from
    ''' the icons folder under FETCHCLS.GetAppPath(). A missing file makes the Bitmap constructor
    ''' throw, and the Catch reports it, leaving the later items neither added nor wired.
    ''' </summary>
    Private Sub toolStripMenuSet(ByVal toolStripName As System.Windows.Forms.ToolStrip)
        Try


            With toolStripItemSearch
                .Text = "検索(&S)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/page_find.gif")
            End With
            toolStripName.Items.Add(toolStripItemSearch)

            toolStripItemPrint.Text = "印刷(&I)"
            toolStripItemPrintPreView.Text = "プレビュー(&V)"

            With toolStripDropDownPrint
                .Text = "印刷(&P)"

                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_print.gif")

                .DropDownItems.Add(toolStripItemPrint)
                .DropDownItems.Add(toolStripItemPrintPreView)
            End With

            toolStripName.Items.Add(toolStripDropDownPrint)

            With toolStripItemExcel
                .Text = "エクセル(&X)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/table.gif")
            End With

            toolStripName.Items.Add(toolStripItemExcel)
            toolStripName.Items.Add(toolStripSep)
            With toolStripItemEnd
                .Text = "閉じる(&E)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_stop.gif")
            End With


            toolStripName.Items.Add(toolStripItemEnd)

            AddHandler toolStripItemSearch.Click, AddressOf toolstripSearch_Click
            AddHandler toolStripItemPrint.Click, AddressOf toolstripPrintPut_Click
            AddHandler toolStripItemPrintPreView.Click, AddressOf toolstripPrintPreView_Click
            AddHandler toolStripItemExcel.Click, AddressOf toolstripExcel_Click
            AddHandler toolStripItemEnd.Click, AddressOf toolstripEnd_Click
        Catch ex As Exception
            errProc("frmNpPick-toolStripMenuSet", ex.ToString)
        End Try
    End Sub

End Class
