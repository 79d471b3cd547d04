' Lays out a paged listing of the rows in tegArray and sets up the print document, preview dialog
' and toolbar that drive it. When opDay is checked, rows are grouped by FZ50240R. Otherwise they
' are grouped by the FZ50070R code, with a name looked up from FT10. intPrint creates prtDoc and
' wires prtDoc_PrintPage. Each tgMeiPrint call then draws one page through prtProc and prtLine,
' which place text and rules on prtObj by row and column; it calls dayheadPrint or tkheadPrint for
' the page header and keiPrint for group subtotals. tgMeiPrint keeps its place, group key and sums
' in Static locals, so pages must be requested in order until it returns False.
Partial Public Class frmTegPRT
    Inherits System.Windows.Forms.Form

    Private Function tgMeiPrint() As Boolean
        ' Last row a detail line may use. Data starts at row 5 after the header, so a page holds
        ' up to 50 rows (5 through 54).
        Const maxRow = 54

        Dim idx As Long
        Static total, subTotal As Long
        Dim fetchArray As ArrayList
        Static brKey As String
        Dim strSql As String = Nothing
        Dim prtArray As ArrayList
        ' Starts at 4 on every call so the first loop pass draws a fresh page header; after that
        ' it is the current print row.
        Dim intCnt As Long = 4
        ' Counts the rows drawn in the current group; a subtotal line is printed only when a group
        ' had more than one row.
        Static intTcnt As Integer

        ' These Static values, and the group and total ones above, survive between calls, so each
        ' call draws one page and resumes at startIdx with the group and the total run on. They go
        ' back to 0 only once the last row has been drawn.
        Static pageNo As Integer = 0
        Static rowIdx As Integer
        Static startIdx As Integer

        fetchArray = New ArrayList
        prtArray = New ArrayList
        idx = 0

        Try
            Cursor.Current = Cursors.WaitCursor

            ' When GetDispData returns False nothing is drawn and the function returns its default
            ' False.
            If GetDispData() = True Then
                'ft10よりrowデータ取得、配列詰め

                strSql = "select * from FT10 where FT10010 = '1'"

                strSql = strSql & " order by FT10020"

                ' prtArray receives the FT10020R codes in the same order as fetchArray, so an
                ' index found in prtArray also picks the matching FT10030R record in fetchArray.
                If FETCHCLS.fetchFT10(strSql, fetchArray) = True Then
                    For rowIdx = 0 To fetchArray.Count - 1
                        prtArray.Add(fetchArray(rowIdx).FT10020R)
                    Next
                End If

                ' A group break is only a change from the previous row's key, so rows with the
                ' same key must be adjacent in tegArray to share one subtotal.
                If opDay.Checked = True Then
                    For rowIdx = startIdx To tegArray.Count - 1
                        If intCnt = 4 Then   'ページ作成
                            pageNo = pageNo + 1
                            dayheadPrint(pageNo)
                            intCnt = 5
                        End If

                        ' Row 55 does not fit, so this row is remembered and True is returned to
                        ' request another page. Example: 120 rows give pages of rows 0–49 and
                        ' 50–99, each returning True, then rows 100–119 with the totals, returning
                        ' False.
                        If intCnt > maxRow Then
                            startIdx = rowIdx
                            tgMeiPrint = True
                            Exit Function
                        End If
                        ' Only the first row of a job finds no key; in VB, String = Nothing is
                        ' also True for an empty string. The group label is printed only on a
                        ' group's first row, so a group carried onto a new page does not repeat
                        ' it.
                        If brKey = Nothing Then
                            brKey = tegArray(rowIdx).FZ50240R

                            prtProc(intCnt, 20, tegArray(rowIdx).FZ50240R)
                        Else
                            If brKey <> tegArray(rowIdx).FZ50240R Then
                                ' Closes the previous group. When printed, its subtotal takes a
                                ' row of its own before the new group's first row.
                                If intTcnt > 1 Then
                                    '小計印刷
                                    If keiPrint(brKey, subTotal, intCnt) = False Then
                                        errProc("TegPRT-tgMeiPrint", "期日計の印刷に失敗しました。")
                                    End If
                                    intCnt = intCnt + 1
                                End If

                                brKey = tegArray(rowIdx).FZ50240R
                                subTotal = 0
                                intTcnt = 0
                                prtProc(intCnt, 20, tegArray(rowIdx).FZ50240R)
                            End If
                        End If

                        prtProc(intCnt, 130, tegArray(rowIdx).FZ50040R)
                        ' Right-aligned in 9 characters without separators, e.g. 1234 gives five
                        ' spaces then 1234.
                        prtProc(intCnt, 240, String.Format("{0,9:########0}", tegArray(rowIdx).FZ50050R))
                        ' Looks up the FZ50070R code among the FT10 codes; when it is absent (-1)
                        ' the name column stays blank.
                        idx = prtArray.IndexOf(tegArray(rowIdx).FZ50070R)
                        If idx <> -1 Then
                            prtProc(intCnt, 340, cvCharByte(fetchArray(idx).FT10030R, 1, 20))
                        End If
                        prtProc(intCnt, 550, cvCharByte(tegArray(rowIdx).FZ50120R, 1, 10))
                        ' 11 characters with group separators, e.g. 1234567 becomes "  1,234,567".
                        prtProc(intCnt, 670, String.Format("{0,11:###,###,##0}", tegArray(rowIdx).FZ50200R))
                        prtProc(intCnt, 780, cvCharByte(tegArray(rowIdx).FZ50140R, 1, 20))
                        prtProc(intCnt, 990, cvCharByte(tegArray(rowIdx).FZ50230R, 1, 20))
                        intCnt = intCnt + 1
                        intTcnt = intTcnt + 1
                        ' subTotal and total are Static, so the sums of a group and of the whole
                        ' job run on across pages.
                        subTotal = subTotal + tegArray(rowIdx).FZ50200R
                        total = total + tegArray(rowIdx).FZ50200R

                    Next

                    If intTcnt > 1 Then
                        '小計出力
                        If keiPrint(brKey, subTotal, intCnt) = False Then
                            errProc("frmTegPRT-tgMeiPrint", "小計印刷に失敗しました")
                        End If

                    End If
                    ' Steps past the subtotal row, or leaves one blank row when none was printed,
                    ' before the grand-total line.
                    intCnt = intCnt + 1

                    prtProc(intCnt, 340, "(◆◇　合計　◇◆")
                    prtProc(intCnt, 670, String.Format("{0,11:###,###,##0}", total) + ")")

                Else

                    For rowIdx = startIdx To tegArray.Count - 1
                        If intCnt = 4 Then   'ページ作成
                            pageNo = pageNo + 1
                            tkheadPrint(pageNo)
                            intCnt = 5
                        End If

                        If intCnt > maxRow Then
                            startIdx = rowIdx
                            tgMeiPrint = True
                            Exit Function
                        End If


                        ' Here the group label is the FT10030R name found for the code, not the
                        ' code itself; with no match, no label is printed.
                        If brKey = Nothing Then
                            brKey = tegArray(rowIdx).FZ50070R

                            '加工ロジック
                            idx = prtArray.IndexOf(tegArray(rowIdx).FZ50070R)

                            If idx <> -1 Then
                                prtProc(intCnt, 20, cvCharByte(fetchArray(idx).FT10030R, 1, 20))
                            End If

                        Else
                            If brKey <> tegArray(rowIdx).FZ50070R Then
                                If intTcnt > 1 Then
                                    '小計印刷
                                    If keiPrint(brKey, subTotal, intCnt) = False Then
                                        errProc("TegPRT-tgExcel", "取引先計の印刷に失敗しました。")
                                    End If
                                    intCnt = intCnt + 1
                                End If

                                '取引先名を抽出
                                idx = prtArray.IndexOf(tegArray(rowIdx).FZ50070R)

                                If idx <> -1 Then
                                    prtProc(intCnt, 20, cvCharByte(fetchArray(idx).FT10030R, 1, 20))
                                End If


                                brKey = tegArray(rowIdx).FZ50070R
                                subTotal = 0
                                intTcnt = 0
                            End If
                        End If
                        prtProc(intCnt, 250, tegArray(rowIdx).FZ50240R)
                        prtProc(intCnt, 380, tegArray(rowIdx).FZ50040R)
                        prtProc(intCnt, 480, String.Format("{0,9:########0}", tegArray(rowIdx).FZ50050R))
                        prtProc(intCnt, 550, cvCharByte(tegArray(rowIdx).FZ50120R, 1, 10))
                        prtProc(intCnt, 670, String.Format("{0,11:###,###,##0}", tegArray(rowIdx).FZ50200R))
                        prtProc(intCnt, 780, cvCharByte(tegArray(rowIdx).FZ50140R, 1, 20))
                        prtProc(intCnt, 990, cvCharByte(tegArray(rowIdx).FZ50230R, 1, 20))

                        intCnt = intCnt + 1
                        intTcnt = intTcnt + 1
                        subTotal = subTotal + tegArray(rowIdx).FZ50200R
                        total = total + tegArray(rowIdx).FZ50200R
                    Next

                    ' In this branch intCnt advances only when a subtotal was printed. Without
                    ' one, the total lands on the row right after the last detail line.
                    If intTcnt > 1 Then
                        If keiPrint(brKey, subTotal, intCnt) = False Then
                            errProc("frmTegPRT-tgMeiPrint", "小計印刷に失敗しました")
                        End If
                        intCnt = intCnt + 1
                    End If
                    prtProc(intCnt, 20, "(◆◇　合計　◇◆")
                    prtProc(intCnt, 670, String.Format("{0,11:###,###,##0}", total) + ")")
                End If

                Cursor.Current = Cursors.Default
                ' Reached only after the last row. Clearing the Static state makes the next print
                ' job start at row 0 and page 1 with empty sums.
                startIdx = 0
                pageNo = 0
                brKey = Nothing
                subTotal = 0
                total = 0
                intTcnt = 0

                Cursor.Current = Cursors.Default

                ' False tells the caller that no further page follows.
                tgMeiPrint = False
            End If
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Draws the title (its text chosen by whether tgTab is on index 0), page number, creation
    ''' date, column captions on row 4 and a rule on row 5. The caption columns roughly line up with
    ''' the detail columns of the opDay branch in tgMeiPrint.
    ''' </summary>
    Private Sub dayheadPrint(ByVal intPageNo As Integer)
        Dim headname As String = "≪　期日別"

        Try
            If tgTab.SelectedIndex = 0 Then
                headname = headname + "未決済手形一覧表　≫"
            Else
                headname = headname + "決済手形一覧表　≫"
            End If


            prtProc(2, 310, headname)
            ' {0,2:#0} pads the page number to two characters, e.g. 7 gives " 7".
            prtProc(2, 1110, "Page. " + String.Format("{0,2:#0}", intPageNo))

            prtProc(3, 20, Date.Today + "作成")
            prtProc(4, 20, "手形期日")
            prtProc(4, 130, "振出日")
            prtProc(4, 270, "伝票No")
            prtProc(4, 340, "取引先名")
            prtProc(4, 550, "手形No")
            prtProc(4, 730, "金額")
            prtProc(4, 780, "銀行名")
            prtProc(4, 990, "備考")
            prtLine(5, 20, 1180)

        Catch ex As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same layout as dayheadPrint, but the name column comes first to suit the code-grouped branch
    ''' of tgMeiPrint.
    ''' </summary>
    Private Sub tkheadPrint(ByVal intPageNo As Integer)
        Dim headname As String = "≪　取引先別"

        Try
            If tgTab.SelectedIndex = 0 Then
                headname = headname + "未決済手形一覧表　≫"
            Else
                headname = headname + "決済手形一覧表　≫"
            End If

            prtProc(2, 310, headname)
            prtProc(2, 1110, "Page. " + String.Format("{0,2:#0}", intPageNo))

            prtProc(3, 20, Date.Today + "作成")
            prtProc(4, 20, "取引先名")
            prtProc(4, 230, "手形期日")
            prtProc(4, 340, "振出日")
            prtProc(4, 480, "伝票No")
            prtProc(4, 550, "手形No")
            prtProc(4, 730, "金額")
            prtProc(4, 780, "銀行名")
            prtProc(4, 990, "備考")
            prtLine(5, 20, 1180)

        Catch ex As Exception

            Throw
        End Try
    End Sub


    ''' <summary>
    ''' In opDay mode the group key opens a parenthesis at column 340; otherwise a fixed label sits
    ''' at column 20. Either way the amount and the closing parenthesis go at column 670. It returns
    ''' True or propagates the exception, and the caller advances to the next row itself.
    ''' </summary>
    Private Function keiPrint(ByVal strBrKey As String, ByVal lngSkei As Long, ByVal lineCnt As Integer) As Boolean

        Try
            If opDay.Checked = True Then
                prtProc(lineCnt, 340, "(" + strBrKey)
            Else
                prtProc(lineCnt, 20, "(□  取引先計  □")
            End If
            prtProc(lineCnt, 670, String.Format("{0,11:###,###,##0}", lngSkei) + ")")
            keiPrint = True

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function intPrint() As Boolean

        Try
            'プリントドキュメント作成

            prtDoc = New Printing.PrintDocument

            '用紙サイズ情報取得
            Dim pkSize As Printing.PaperSize
            pkSize = New Printing.PaperSize
            Dim dc As Printing.PrinterSettings = prtDoc.PrinterSettings
            Dim ps As Object
            ' Takes the first paper size whose name contains B4; if none matches, pkSize stays the
            ' newly constructed PaperSize.
            For Each ps In dc.PaperSizes
                If ps.PaperName Like "*B4*" Then
                    pkSize = ps
                    Exit For
                End If
            Next
            dc = Nothing

            '白紙印刷用紙説定
            prtDoc.DefaultPageSettings.PaperSize = pkSize

            'プリントフォントを作成
            prtFont = New Font("ＭＳ 明朝", 12)


            prtDoc.DefaultPageSettings.Landscape = True


            '印刷イベント定義
            AddHandler prtDoc.PrintPage, AddressOf prtDoc_PrintPage


            ' The preview dialog shows prtDoc at half zoom; the pages themselves come from the
            ' PrintPage handler wired above.
            prtView = New PrintPreviewDialog
            prtView.Document = prtDoc
            prtView.StartPosition = FormStartPosition.CenterParent
            prtView.Width = 800
            prtView.Height = 600
            prtView.PrintPreviewControl.Zoom = 0.5

            intPrint = True

        Catch ex As Exception
            Throw
        End Try

    End Function

    '   印刷処理
    '   1ラインのテキストに対して位置を１文字づつ指定
    '   表示文字列を形成するとともに
    '   印刷するラインを指定
    '   Rowがページ内でのラインNo,Colが列位置
    Private Sub prtProc(ByVal Row As Integer, ByVal Col As Integer, ByVal printStr As String)
        ' The row becomes a y coordinate, Row times the font's line height on prtObj; for example,
        ' a height of 20 puts row 5 at y 100. Col is used directly as x. prtObj and prtFont must
        ' both be set before any call.
        Dim rowLoc As Integer = 0

        Try
            '行位置計算
            rowLoc = Row * (prtFont.GetHeight(prtObj))

            '印刷処理

            prtObj.DrawString(printStr, prtFont, Brushes.Black, Col, rowLoc)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Draws a horizontal rule from startCol to endCol at the same y that a text row of that number
    ''' would use.
    ''' </summary>
    Private Sub prtLine(ByVal Row As Integer, ByVal startCol As Integer, ByVal endCol As Integer)
        Dim rowLoc As Integer = 0

        rowLoc = Row * (prtFont.GetHeight(prtObj))

        prtObj.DrawLine(Pens.Black, startCol, rowLoc, endCol, rowLoc)
    End Sub

    ' ToolStrip初期表示設定   
    Private Sub toolStripMenuSet(ByVal toolStripName As System.Windows.Forms.ToolStrip)
        ' Adds search, a print drop-down holding print and preview, Excel, a separator and close,
        ' in that order, then wires their Click handlers. Icons are read from the icons folder
        ' under GetAppPath. If a file cannot be loaded, errProc reports the exception and the
        ' items after it are neither added nor wired.
        Try
            '[検索]の追加
            With toolStripItemSearch
                .Text = "検索(&S)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() + "/icons/page_find.gif")
            End With
            toolStripName.Items.Add(toolStripItemSearch)


            '[印刷]の追加
            With toolStripItemPrint
                .Text = "印刷(&I)"
            End With

            With toolStripItemPrintPreView
                .Text = "プレビュー(&V)"
            End With

            With toolStripDropDownPrint
                .Text = "印刷(&P)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() + "/icons/action_print.gif")
                .DropDownItems.Add(toolStripItemPrint)
                .DropDownItems.Add(toolStripItemPrintPreView)
            End With
            toolStripName.Items.Add(toolStripDropDownPrint)

            '[Excel]の追加
            With toolStripItemExcel
                .Text = "エクセル(&X)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() + "/icons/table.gif")
            End With
            toolStripName.Items.Add(toolStripItemExcel)

            '   セパレータを表示して
            toolStripName.Items.Add(toolStripSep)

            With toolStripItemEnd
                .Text = "閉じる(&E)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() + "/icons/action_stop.gif")
            End With

            toolStripName.Items.Add(toolStripItemEnd)
            AddHandler toolStripItemSearch.Click, AddressOf toolstripSearch_Click
            AddHandler toolStripItemPrint.Click, AddressOf toolstripPrintPut_Click
            AddHandler toolStripItemPrintPreView.Click, AddressOf toolstripPrintPreView_Click
            AddHandler toolStripItemExcel.Click, AddressOf toolstripExcel_Click
            AddHandler toolStripItemEnd.Click, AddressOf toolstripEnd_Click

        Catch ex As Exception
            errProc("frmTegPrt-toolStripMenuSet", ex.ToString)
        End Try
    End Sub
End Class
