' Draws the page headers for two purchase ledgers and the body of the FS30-based one, and sets up
' the form's list views, print preview and toolbar. All text goes through prtProc and all rules
' through prtLine, which turn a row number into a vertical position from prtFont's line height on
' prtObj. So intPrint must have created prtFont, and prtObj must be set to a drawing surface,
' before any header or body routine runs. xyLafSyPrint draws one page per call and keeps its place
' in Static locals (current header, next item, page number), returning True while more pages
' remain. The two header routines share one layout and differ only in title, source list and
' captions.
Option Explicit On

Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms


Partial Public Class frmshSyohin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the page header for entry i of FS10ArrayList: text on rows 2 to 4 and a rule on row 5.
    ''' The caller must pass an already incremented intPageNo, because the number is printed as
    ''' given.
    ''' </summary>
    Private Sub xyLafTkPrintHeader( _
        ByRef FS10ArrayList As ArrayList, _
        ByVal i As Integer, _
        ByVal intPageNo As Integer _
    )
        With Me
            Try
                'ヘッダー部印刷
                Call prtProc(2, 20, DateTime.Today & "作成")
                Call prtProc(2, 310, "≪　仕入先別商品台帳　≫")
                Call prtProc(2, 610, .cmbNen.Text & "年" & .cmbMonth.Text & "月度分")
                Call prtProc(2, 810, "(期首より" & keiM(.cmbMonth.Text) & "ケ月)")
                Call prtProc(2, 1100, "Page. " & String.Format("{0,2:#0}", intPageNo))

                ' The code is padded to 13 characters and the name is cut by cvCharByte, so the
                ' name always starts at the same offset after the closing parenthesis.
                Call prtProc(3, 20, "(" & FS10ArrayList.Item(i).tkCode.PadRight(13) & ")" & cvCharByte(FS10ArrayList.Item(i).tkName, 1, 24))
                ' The x positions of these markers and the captions on row 4 match the x positions
                ' that the body rows use for the monthly and cumulative figures.
                Call prtProc(3, 570, "<-----")
                Call prtProc(3, 630, "月間")
                Call prtProc(3, 670, "----->")

                Call prtProc(3, 740, "<-----")
                Call prtProc(3, 800, "累計")
                Call prtProc(3, 840, "----->")

                Call prtProc(4, 20, "商品ｺｰﾄﾞ")
                Call prtProc(4, 160, "商品名")
                Call prtProc(4, 570, "数量")
                Call prtProc(4, 670, "仕入額")
                Call prtProc(4, 740, "数量")
                Call prtProc(4, 840, "仕入額")
                Call prtProc(4, 920, "仕構成")
                Call prtProc(4, 1000, "平均単価")
                Call prtProc(4, 1100, "最終単価")
                Call prtLine(5, 20, 1170)

            Catch ex As Exception
                ' Rethrowing passes any drawing failure to the caller unchanged; nothing here
                ' recovers.
                Throw
            End Try
        End With
    End Sub


    ''' <summary>
    ''' Draws one page of the report and returns True when another page is needed, or False once
    ''' every qualifying FS30 header has been printed. Progress is kept in Static locals between
    ''' calls, so a page break inside a header resumes at the saved item on the next call.
    ''' </summary>
    Private Function xyLafSyPrint() As Boolean
        ' Static locals keep their values across calls and across separate print runs, which is
        ' why every path that finishes a run sets them back to zero.
        Static intHeaderCount As Integer = 0
        Dim lngRow As Integer = 0
        ' Detail rows start at row 5, and the page breaks once the next row would be 55, so each
        ' page holds rows 5 to 54, which is 50 items.
        Dim intMaxRow As Integer = 54
        Static intPageNo As Integer = 0
        Dim lngNextRow As Long = 5
        Dim TANKA As Single = 0
        ' dblRuri holds the header's cumulative amount and is the denominator of the composition
        ' ratio worked out below.
        Dim dblRuri As Long = 0

        Static lngCount As Long
        Static lngStartCount As Long
        Static intHeader As Integer
        Static bytFG As Boolean
        Dim strSQL As String
        Dim FT10_ArrayList As ArrayList

        '商品分類コード（section)を入れるための配列
        Dim A_ArrayList As ArrayList

        Dim shCode As Long

        strSQL = Nothing
        FT10_ArrayList = New ArrayList

        'FT10マスタのデータを入れるための配列
        A_ArrayList = New ArrayList
        shCode = 0

        Try
            '★商品分類コードの抽出
            strSQL = "select * from FT10 where FT10010 = '1'"
            strSQL = strSQL & " order by FT10020"
            ' A_ArrayList receives the FT10020R codes in the same order as FT10_ArrayList, so a
            ' position found by IndexOf in A_ArrayList is also the position of that record's name
            ' in FT10_ArrayList.
            If FETCHCLS.fetchFT10(strSQL, FT10_ArrayList) = True Then
                For lngRow = 0 To FT10_ArrayList.Count - 1
                    A_ArrayList.Add(FT10_ArrayList.Item(lngRow).FT10020R)
                Next
            End If

            While intHeader < FS30ArrayList.Count
                ' A header is printed only if xyLafSyPrt accepts it and xyLafSet succeeds for it;
                ' otherwise it is skipped by the increment at the bottom of the loop.
                If xyLafSyPrt(FS30ArrayList, intHeader) = True Then
                    If xyLafSet(intHeader) = True Then
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        ' Each call starts at the top of a fresh page, so the row counter is reset
                        ' even when the same header continues from an earlier page.
                        lngNextRow = 5
                        dblRuri = FS30ArrayList.Item(intHeader).syRuri
                        ' lngStartCount is zero for a new header, or the saved index of the first
                        ' item that did not fit on the previous page.
                        For lngCount = lngStartCount To FT47ArrayList.Count - 1
                            ' The header is drawn only on the first pass of each page, because
                            ' lngNextRow moves past 5 as soon as one item has been drawn.
                            If lngNextRow = 5 Then
                                intPageNo = intPageNo + 1
                                Call xyLafSyPrintHeader(FS30ArrayList, intHeader, intPageNo)
                            End If

                            ' The check comes after the header, and before anything is drawn for
                            ' this item, so the item whose row would overflow is saved in
                            ' lngStartCount and becomes the first line of the next page.
                            If lngNextRow > intMaxRow Then
                                lngStartCount = lngCount

                                bytFG = True
                                Return True
                            End If

                            Call prtProc(lngNextRow, 20, FT47ArrayList(lngCount).xyCode)
                            '最終行の場合は、商品名を出力しない
                            If FT47ArrayList.Count - 1 <> lngCount Then
                                ' A code with no match in FT10 gives -1 and leaves the name column
                                ' blank. The last list item is treated as the total line and gets
                                ' a fixed caption instead of a lookup.
                                shCode = A_ArrayList.IndexOf(FT47ArrayList.Item(lngCount).xyCode)
                                If shCode <> -1 Then
                                    Call prtProc(lngNextRow, 160, cvCharByte(FT10_ArrayList.Item(shCode).FT10030R, 1, 40))
                                End If
                            Else
                                Call prtProc(lngNextRow, 160, cvCharByte("◆◇　合計　◇◆", 1, 40))
                            End If

                            '最終行の場合、数量は出力しない
                            If FT47ArrayList.Count - 1 <> lngCount Then
                                Call prtProc(lngNextRow, 570, String.Format("{0,4:" & editSu(0) & "}", FT47ArrayList(lngCount).xyMsu))
                            End If
                            Call prtProc(lngNextRow, 630, String.Format("{0,11:###,###,##0}", FT47ArrayList(lngCount).xyMuri))
                            If FT47ArrayList.Count - 1 <> lngCount Then
                                Call prtProc(lngNextRow, 740, String.Format("{0,4:" & editSu(0) & "}", FT47ArrayList(lngCount).xyRsu))
                            End If
                            Call prtProc(lngNextRow, 800, String.Format("{0,11:###,###,##0}", FT47ArrayList(lngCount).xyRuri))

                            If FT47ArrayList(lngCount).xyRuri <> 0 And dblRuri <> 0 Then
                                ' The composition ratio is this line's cumulative amount as a
                                ' percentage of the header total. For example, 25,000 against
                                ' 100,000 gives 25.00. A zero on either side prints 0.00 instead
                                ' of dividing.
                                TANKA = (FT47ArrayList(lngCount).xyRuri / dblRuri) * 100
                            Else
                                TANKA = 0
                            End If
                            Call prtProc(lngNextRow, 910, String.Format("{0,7:###0.00}", TANKA))

                            '平均単価
                            If FT47ArrayList(lngCount).xyRuri <> 0 And _
                               FT47ArrayList(lngCount).xyRsu <> 0 Then
                                ' The average price is cumulative amount divided by cumulative
                                ' quantity, for example 30,000 / 12 = 2500.00. It falls back to 0
                                ' when either value is zero.
                                TANKA = FT47ArrayList(lngCount).xyRuri / FT47ArrayList(lngCount).xyRsu
                            Else
                                TANKA = 0
                            End If
                            ' Lines without a code print no average price, even when a value was
                            ' computed.
                            If FT47ArrayList(lngCount).xyCode <> Nothing Then
                                Call prtProc(lngNextRow, 990, String.Format("{0,9:#####0.00}", TANKA))
                            End If

                            '最終単価
                            If FT47ArrayList.Count - 1 <> lngCount Then
                                Call prtProc(lngNextRow, 1090, String.Format("{0,9:#####0.00}", FT47ArrayList(lngCount).xyTanka))
                            End If

                            ' One row is used per item, and the page-break check above compares
                            ' this counter with intMaxRow.
                            lngNextRow = lngNextRow + 1
                        Next
                        lngNextRow = lngNextRow + 1
                        ' The header is finished, so the resume index and page number are cleared;
                        ' the next header starts from its first item on page 1.
                        lngStartCount = Nothing
                        intPageNo = Nothing
                        bytFG = False
                        intHeader = intHeader + 1
                        '仕入先コードが未チェックの時は'１件ずつ出力
                        intHeaderCount = intHeaderCount + 1
                        ' AndAlso stops the loop at the end of the list before xyLafSyPrt is
                        ' called with an index out of range. Headers it rejects are skipped, so
                        ' the test below sees only a header that will print.
                        Do While intHeader < FS30ArrayList.Count AndAlso xyLafSyPrt(FS30ArrayList, intHeader) = False
                            intHeader = intHeader + 1
                        Loop
                        ' The selection decides when printing stops. With nothing checked in
                        ' sy_header, every header in the list prints (the code range already
                        ' limits the list). With items checked, printing stops once no checked
                        ' header with data remains.
                        If Me.sy_header.CheckedItems.Count = 0 Then
                            If Me.chkAll.Checked = True Then
                                If intHeader < FS30ArrayList.Count Then
                                    Return True
                                End If
                                ' No header remains, so the Static counters are cleared and the
                                ' next print run starts again from the first header.
                                intHeader = Nothing
                                intHeaderCount = Nothing
                                Return False
                            Else
                                If intHeader < FS30ArrayList.Count Then
                                    Return True
                                End If
                                intHeader = Nothing
                                intHeaderCount = Nothing
                                Return False
                            End If
                        Else
                            If intHeader < FS30ArrayList.Count Then
                                Return True
                            End If
                            intHeader = Nothing
                            intHeaderCount = Nothing
                            Return False
                        End If
                    End If
                End If
                ' This is reached only when the current header was rejected or could not be
                ' loaded; the loop then tries the next one in the same call.
                intHeader = intHeader + 1
            End While
            ' The loop ran out of headers without printing a page, so the wait cursor is cleared
            ' and False reports that no page was drawn.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return False

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Draws the same header layout as xyLafTkPrintHeader, but for entry i of the FS30 list, with
    ''' its own title and supplier captions. The parameter has the same name as the list that
    ''' xyLafSyPrint uses, so inside this routine the name refers to the passed list.
    ''' </summary>
    Private Sub xyLafSyPrintHeader( _
        ByRef FS30ArrayList As ArrayList, _
        ByVal i As Integer, _
        ByVal intPageNo As Integer _
    )
        With Me
            Try
                'ヘッダー部印刷
                Call prtProc(2, 20, DateTime.Today & "作成")
                Call prtProc(2, 310, "≪　商品別仕入先台帳　≫")
                Call prtProc(2, 610, .cmbNen.Text & "年" & .cmbMonth.Text & "月度分")
                Call prtProc(2, 810, "(期首より" & keiM(.cmbMonth.Text) & "ケ月)")
                Call prtProc(2, 1100, "Page. " & String.Format("{0,2:#0}", intPageNo))

                Call prtProc(3, 20, "(" & FS30ArrayList.Item(i).syCode.PadRight(13) & ")" & cvCharByte(FS30ArrayList.Item(i).syName, 1, 24))
                Call prtProc(3, 570, "<-----")
                Call prtProc(3, 630, "月間")
                Call prtProc(3, 670, "----->")

                Call prtProc(3, 740, "<-----")
                Call prtProc(3, 800, "累計")
                Call prtProc(3, 840, "----->")

                Call prtProc(4, 20, "仕入先ｺｰﾄﾞ")
                Call prtProc(4, 160, "仕入先名")
                Call prtProc(4, 570, "数量")
                Call prtProc(4, 670, "仕入額")
                Call prtProc(4, 740, "数量")
                Call prtProc(4, 840, "仕入額")
                Call prtProc(4, 920, "仕構成")
                Call prtProc(4, 1000, "平均単価")
                Call prtProc(4, 1100, "最終単価")
                Call prtLine(5, 20, 1170)

            Catch ex As Exception
                Throw
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Sets up the columns of the five list views. Columns.Clear runs first in each block, so
    ''' calling this again replaces the columns instead of adding a second set.
    ''' </summary>
    Private Function viewInt() As Boolean
        Try
            '初期設定
            With syView
                .Columns.Clear()
                .Width = 735
                '表示方法(一覧)
                .View = View.Details
                '編集不可            
                .LabelEdit = False
                .HideSelection = False
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True
                'タイトルの設定
                .Columns.Add("コード", 70, HorizontalAlignment.Right)
                .Columns.Add("商品名", 200, HorizontalAlignment.Left)
                .Columns.Add("当月仕入数", 80, HorizontalAlignment.Right)
                .Columns.Add("当月仕入額", 80, HorizontalAlignment.Right)
                .Columns.Add("累計仕入数", 80, HorizontalAlignment.Right)
                .Columns.Add("累計仕入額", 80, HorizontalAlignment.Right)
                .Columns.Add("構成比", 60, HorizontalAlignment.Right)
                .Columns.Add("平均単価", 80, HorizontalAlignment.Right)
            End With

            ' The header lists show check boxes. xyLafSyPrint reads sy_header.CheckedItems, so the
            ' checked rows take part in choosing what gets printed.
            With tk_header
                'チェックボックスを表示
                .CheckBoxes = True
                .Columns.Clear()
                .Width = 735
                .View = View.Details
                .LabelEdit = False
                .HideSelection = False
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True
                .Columns.Add("コード", 70, HorizontalAlignment.Right)
                .Columns.Add("仕入先名", 200, HorizontalAlignment.Left)
                .Columns.Add("当月仕入数", 80, HorizontalAlignment.Right)
                .Columns.Add("当月仕入額", 80, HorizontalAlignment.Right)
                .Columns.Add("累計仕入数", 80, HorizontalAlignment.Right)
                .Columns.Add("累計仕入額", 80, HorizontalAlignment.Right)
                .Columns.Add("構成比", 60, HorizontalAlignment.Right)
                .Columns.Add("平均単価", 80, HorizontalAlignment.Right)
            End With

            With tk_meisai
                .Columns.Clear()

                .Width = 735
                '表示方法(一覧)
                .View = View.Details
                '編集不可            
                .LabelEdit = False
                .HideSelection = False
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True
                'タイトルの設定
                .Columns.Add("コード", 70, HorizontalAlignment.Right)
                ' The name column is narrowed to 130 here to make room for the extra 70-wide
                ' final-price column, which keeps the total at 730 like the header lists.
                .Columns.Add("商品名", 130, HorizontalAlignment.Left)
                .Columns.Add("当月仕入数", 80, HorizontalAlignment.Right)
                .Columns.Add("当月仕入額", 80, HorizontalAlignment.Right)
                .Columns.Add("累計仕入数", 80, HorizontalAlignment.Right)
                .Columns.Add("累計仕入額", 80, HorizontalAlignment.Right)
                .Columns.Add("構成比", 60, HorizontalAlignment.Right)
                .Columns.Add("平均単価", 80, HorizontalAlignment.Right)
                .Columns.Add("最終単価", 70, HorizontalAlignment.Right)
            End With

            With sy_header
                'チェックボックスを表示
                .CheckBoxes = True
                .Columns.Clear()
                .Width = 735
                .View = View.Details
                .LabelEdit = False
                .HideSelection = False
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True
                .Columns.Add("コード", 70, HorizontalAlignment.Right)
                .Columns.Add("商品名", 200, HorizontalAlignment.Left)
                .Columns.Add("当月仕入数", 80, HorizontalAlignment.Right)
                .Columns.Add("当月仕入額", 80, HorizontalAlignment.Right)
                .Columns.Add("累計仕入数", 80, HorizontalAlignment.Right)
                .Columns.Add("累計仕入額", 80, HorizontalAlignment.Right)
                .Columns.Add("構成比", 60, HorizontalAlignment.Right)
                .Columns.Add("平均単価", 80, HorizontalAlignment.Right)
            End With

            With sy_meisai
                .Columns.Clear()
                .Width = 735
                .View = View.Details
                .LabelEdit = False
                .HideSelection = False
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True
                .Columns.Add("コード", 70, HorizontalAlignment.Right)
                .Columns.Add("仕入先名", 130, HorizontalAlignment.Left)
                .Columns.Add("当月仕入数", 80, HorizontalAlignment.Right)
                .Columns.Add("当月仕入額", 80, HorizontalAlignment.Right)
                .Columns.Add("累計仕入数", 80, HorizontalAlignment.Right)
                .Columns.Add("累計仕入額", 80, HorizontalAlignment.Right)
                .Columns.Add("構成比", 60, HorizontalAlignment.Right)
                .Columns.Add("平均単価", 80, HorizontalAlignment.Right)
                .Columns.Add("最終単価", 70, HorizontalAlignment.Right)
            End With
            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Prepares a new PrintDocument with B4 landscape paper, the report font, the page handler and
    ''' a preview dialog. It must run before anything is drawn, because prtProc and prtLine measure
    ''' rows with prtFont.
    ''' </summary>
    Private Function intPrint() As Boolean
        Try
            ' A new document is created on each call, so the PrintPage handler added below is
            ' attached once per document rather than stacked on an old one.
            prtDoc = New PrintDocument()
            With prtDoc.PrinterSettings
                For Each MyPaper As Object In .PaperSizes()
                    ' The first paper whose name contains "B4" is taken. If none matches, the
                    ' printer's default paper stays.
                    If MyPaper.PaperName Like "*B4*" Then
                        prtDoc.DefaultPageSettings.PaperSize = MyPaper
                        Exit For
                    End If
                Next
            End With
            ' prtFont sets the line height that prtProc and prtLine use, so a different font size
            ' moves every row of the report.
            prtFont = New Font("ＭＳ 明朝", 12)
            '印刷方向：横に設定 
            prtDoc.DefaultPageSettings.Landscape = True
            '印刷処理
            AddHandler prtDoc.PrintPage, AddressOf prtDoc_PrintPage
            prtView = New PrintPreviewDialog()
            prtView.Document = prtDoc
            prtView.StartPosition = FormStartPosition.CenterParent
            prtView.Width = 800
            prtView.Height = 600
            ' A zoom of 0.5 shows the landscape B4 page at half size inside the 800 by 600 dialog.
            prtView.PrintPreviewControl.Zoom = 0.5
            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Draws text with its top left at x = Col and y = Row times the font's line height, both in
    ''' prtObj's units. For example, with a line height of 20, row 5 is drawn at y = 100.
    ''' </summary>
    Private Sub prtProc( _
        ByVal Row As Integer, _
        ByVal Col As Integer, _
        ByVal printStr As String _
    )
        Dim StartX As Integer = 0
        Try
            ' The line height is fractional and is rounded when it is stored in the Integer
            ' StartX. Rows therefore stay on whole-unit positions, but small rounding differences
            ' can add up over many rows.
            StartX = Row * prtFont.GetHeight(prtObj)
            prtObj.DrawString(printStr, prtFont, Brushes.Black, Col, StartX)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub prtLine( _
        ByVal Row As Integer, _
        ByVal startCol As Integer, _
        ByVal endCol As Integer _
    )
        Dim StartX As Integer = 0
        ' The rule is drawn at the top edge of the given row, so a line on row 5 separates the row
        ' 4 captions from the first detail row drawn at row 5.
        StartX = Row * prtFont.GetHeight(prtObj)
        prtObj.DrawLine(Pens.Black, startCol, StartX, endCol, StartX)
    End Sub

#Region "-----　ツールバー初期処理　-----"
    '共通項目のメニュー設定
    Private Sub toolStripMenuSet( _
        ByVal toolStripName As ToolStrip _
    )
        ' Builds the toolbar: Search, a Print drop-down holding Print and Preview, Excel, a
        ' separator and Close, then connects each item to its click handler. Unlike the other
        ' routines here, a failure is reported through errProc instead of being rethrown.
        Try
            '検索部分のメニュー設定
            With toolStripItemSearch
                .Text = "検索(&S)"
                ' Icons are loaded from the icons folder under FETCHCLS.GetAppPath(). If a file
                ' cannot be loaded, an exception is raised and the toolbar is left partly built.
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/page_find.gif")
            End With
            toolStripName.Items.Add(toolStripItemSearch)

            '印刷部分のメニュー設定
            toolStripItemPrint.Text = "印刷(&I)"
            toolStripItemPrintPreView.Text = "プレビュー(&V)"
            With toolStripDropDownPrint
                .Text = "印刷(&P)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_print.gif")
                ' Print and Preview are added as drop-down entries, not as top-level toolbar
                ' items, so only the drop-down carries an icon.
                .DropDownItems.Add(toolStripItemPrint)
                .DropDownItems.Add(toolStripItemPrintPreView)
            End With
            toolStripName.Items.Add(toolStripDropDownPrint)

            'EXCEL出力部分のメニュー設定
            With toolStripItemExcel
                .Text = "エクセル(&X)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/table.gif")
            End With
            toolStripName.Items.Add(toolStripItemExcel)

            '終了
            toolStripName.Items.Add(toolStripSep)
            With toolStripItemEnd
                .Text = "閉じる(&E)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_stop.gif")
            End With
            toolStripName.Items.Add(toolStripItemEnd)

            '各種イベント処理
            AddHandler toolStripItemSearch.Click, AddressOf toolstripSearch_Click       '検索ボタン押下処理　
            AddHandler toolStripItemPrint.Click, AddressOf toolstripPrintPut_Click      '印刷ボタン押下処理
            AddHandler toolStripItemPrintPreView.Click, AddressOf toolstripPrintPreView_Click
            AddHandler toolStripItemExcel.Click, AddressOf toolstripExcel_Click         'Excel出力ボタン押下処理
            AddHandler toolStripItemEnd.Click, AddressOf toolstripEnd_Click             '閉じるボタン処理

        Catch ex As Exception
            ' The error goes to errProc with the routine name and is not rethrown, so the form
            ' keeps loading even when the toolbar is incomplete.
            errProc("frfshSyohin-toolStripMenuSet", ex.ToString())
        End Try
    End Sub

#End Region
End Class
