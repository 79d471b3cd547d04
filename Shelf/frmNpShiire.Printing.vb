' Sets up the form's list-view grids and builds and drives a print preview of whichever tab is
' selected. intPrint creates the PrintDocument, the font and the preview dialog, and wires
' prtDoc_PrintPage, which branches on NpPage.SelectedIndex to one page-drawing function whose
' Boolean result becomes HasMorePages. All drawing goes through prtProc and prtLine, which turn a
' row number into a vertical position using prtFont's height on the Graphics held in prtObj, so
' both must be set before any drawing call. selDate and selEndDate build start and end dates from
' the combo boxes, and startEnd checks that the end is not before the start.
Imports System.Runtime.InteropServices.Marshal

Partial Public Class frmNpShiire
    Inherits System.Windows.Forms.Form

#Region "変数定義"
    '伝票日付保持用配列
    '印刷処理用
#End Region

    ''' <summary>
    ''' Configures five list views as read-only detail grids with fixed widths, and returns True on
    ''' success while rethrowing any error. Columns are added in the order written, so a row's
    ''' subitems land in these columns by position.
    ''' </summary>
    Private Function viewInt() As Boolean
        Try
            With shiView
                ' Clearing first means a repeated call rebuilds the column set instead of
                ' appending a second copy.
                .Columns.Clear()
                .Width = 715
                .View = View.Details
                .LabelEdit = False
                .HideSelection = False
                ' Reordering by the user changes only the display order; subitem indexes still
                ' follow the Add order below.
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True

                .Columns.Add("伝票日付", 70, HorizontalAlignment.Right)
                .Columns.Add("仕入先名", 100, HorizontalAlignment.Left)
                .Columns.Add("税", 30, HorizontalAlignment.Center)
                .Columns.Add("伝票No", 50, HorizontalAlignment.Right)
                .Columns.Add("取引", 40, HorizontalAlignment.Left)
                .Columns.Add("商品名", 160, HorizontalAlignment.Left)
                .Columns.Add("数量", 40, HorizontalAlignment.Right)
                .Columns.Add("単位", 40, HorizontalAlignment.Left)
                .Columns.Add("単価", 60, HorizontalAlignment.Right)
                .Columns.Add("金額", 60, HorizontalAlignment.Right)
                .Columns.Add("課", 30, HorizontalAlignment.Left)
                .Columns.Add("締", 30, HorizontalAlignment.Left)
            End With
            With harView
                .Columns.Clear()
                .Width = 725
                .View = View.Details
                .LabelEdit = False
                .HideSelection = False
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True

                .Columns.Add("伝票日付", 70, HorizontalAlignment.Right)
                .Columns.Add("取引先名", 100, HorizontalAlignment.Left)
                .Columns.Add("伝票No", 50, HorizontalAlignment.Right)
                .Columns.Add("区分", 50, HorizontalAlignment.Left)
                .Columns.Add("備考", 140, HorizontalAlignment.Left)
                .Columns.Add("金額", 60, HorizontalAlignment.Right)
                .Columns.Add("手形期日", 75, HorizontalAlignment.Right)
                .Columns.Add("手形No", 65, HorizontalAlignment.Left)
                .Columns.Add("銀行名", 110, HorizontalAlignment.Left)
            End With
            With syuView
                .Columns.Clear()
                .Width = 705
                .View = View.Details
                .LabelEdit = False
                .HideSelection = False
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True

                .Columns.Add("伝票日付", 80, HorizontalAlignment.Right)
                .Columns.Add("伝票No", 60, HorizontalAlignment.Right)
                .Columns.Add("商品名", 160, HorizontalAlignment.Left)
                .Columns.Add("規格", 100, HorizontalAlignment.Left)
                .Columns.Add("数量", 40, HorizontalAlignment.Right)
                .Columns.Add("単位", 40, HorizontalAlignment.Left)
                .Columns.Add("出庫先名", 100, HorizontalAlignment.Left)
                .Columns.Add("備考", 120, HorizontalAlignment.Left)
            End With
            With NpShiView
                .Columns.Clear()
                .Width = 395
                .View = View.Details
                .LabelEdit = False
                .HideSelection = False
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True

                .Columns.Add("コード", 70, HorizontalAlignment.Left)
                .Columns.Add("仕入先名", 160, HorizontalAlignment.Left)
                .Columns.Add("日報", 80, HorizontalAlignment.Right)
                .Columns.Add("月報", 80, HorizontalAlignment.Right)
            End With
            With NpSyShiView
                .Columns.Clear()
                .Width = 395
                .View = View.Details
                .LabelEdit = False
                .HideSelection = False
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True

                .Columns.Add("コード", 70, HorizontalAlignment.Right)
                .Columns.Add("商品名", 160, HorizontalAlignment.Left)
                .Columns.Add("日報", 80, HorizontalAlignment.Right)
                .Columns.Add("月報", 80, HorizontalAlignment.Right)
            End With
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    '****************************************************
    '日付文字列を西暦で返す関数（元号-西暦）
    '****************************************************
    Private Function selDate() As String
        Dim rtnDate As String

        ' Joins year, month and day combo text with sMark between them and hands the result to
        ' cnvSeireki, so the combo text must already be in a form cnvSeireki accepts.
        rtnDate = cmbNen.Text & sMark
        rtnDate &= cmbMonth.Text & sMark
        rtnDate &= cmbDay.Text
        Return cnvSeireki(rtnDate)
    End Function

    '****************************************************
    '終日付文字列を西暦で返す関数
    '****************************************************
    Private Function selEndDate() As String
        Dim rtnDate As String

        ' Same assembly as selDate but from the To combo boxes, giving the end of the range.
        rtnDate = cmbToNen.Text & sMark
        rtnDate &= cmbToMonth.Text & sMark
        rtnDate &= cmbtoDay.Text
        Return cnvSeireki(rtnDate)
    End Function

    '****************************************************
    '指定日付範囲チェック
    '****************************************************
    Private Function startEnd() As Boolean
        Try
            ' Both values are Strings, so this is a string comparison; it follows date order only
            ' when cnvSeireki returns both dates in the same fixed-width layout. Equal dates count
            ' as a valid range and return True.
            If selEndDate() < selDate() Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    '************************************************************
    '　実際の印刷を行う関数（ＰｒｉｎｔＰａｇｅイベント）
    '************************************************************
    Private Sub prtDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Try
            ' The page's Graphics is kept in prtObj because prtProc and prtLine draw on it; it
            ' must be stored before any of the branch functions run.
            prtObj = e.Graphics
            ' Tab 0 prints the slip-totals page; DenprintMei returns False, so that output is a
            ' single page.
            If NpPage.SelectedIndex = 0 Then            '日報/月報
                e.HasMorePages = DenprintMei(in1Dtb, in1Mtb, in2Dtb, in2Mtb)
                '************************
                '仕入一覧
                '************************
            ElseIf NpPage.SelectedIndex = 1 Or _
                    NpPage.SelectedIndex = 2 Or _
                    NpPage.SelectedIndex = 3 Then
                ' For tabs 1 to 3 the data is fetched and rebuilt each time a page is rendered. If
                ' either step fails, errProc reports it and HasMorePages keeps its default False,
                ' so the job ends after this page.
                If GetDispData() Then
                    If intFunc(False) Then
                        If NpPage.SelectedIndex = 1 Then    '仕入一覧
                            e.HasMorePages = shiPrintMei()
                        ElseIf NpPage.SelectedIndex = 2 Then    '支払一覧
                            e.HasMorePages = harPrintMei()
                        Else                                    '取引一覧
                            e.HasMorePages = syuprintMei()
                        End If
                    Else
                        errProc("frmNpShiire-prtDoc_PrintPage", "印刷データ再編成に失敗しました")
                    End If
                Else
                    errProc("frmNpShiire-prtDoc_PrintPage", "印刷データ取得に失敗しました")
                End If
                '************************
                '日報/月報（商品別）
                '************************
            Else
                ' Index 4 prints by supplier; every other remaining index falls to the
                ' product-wise page.
                If NpPage.SelectedIndex = 4 Then    '仕入先別
                    e.HasMorePages = NpShiprintMei(npViewSh)
                Else                                '商品別
                    e.HasMorePages = NpSyShiprintMei(npViewSy)
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    '****************************************************
    '一覧印刷処理
    '****************************************************
    Private Function intPrint() As Boolean
        Try
            ' A fresh PrintDocument is made on every call, so the handler added below is attached
            ' once per document.
            prtDoc = New System.Drawing.Printing.PrintDocument
            Dim prtSize As System.Drawing.Printing.PaperSize = Nothing
            With prtDoc.PrinterSettings
                ' The first paper whose name contains B4 is used. When none matches, the printer's
                ' default paper stays.
                For Each item In .PaperSizes
                    If item.PaperName Like "*B4*" Then
                        prtSize = item
                        Exit For
                    End If
                Next
            End With
            If prtSize IsNot Nothing Then prtDoc.DefaultPageSettings.PaperSize = prtSize
            ' This font sets both the text size and the row pitch in prtProc and prtLine, so
            ' changing its size rescales the vertical layout of every page.
            prtFont = New Font("ＭＳ 明朝", 12)
            ' Landscape, with the B4 paper chosen above when one was found.
            prtDoc.DefaultPageSettings.Landscape = True
            AddHandler prtDoc.PrintPage, AddressOf prtDoc_PrintPage
            prtView = New System.Windows.Forms.PrintPreviewDialog
            prtView.Document = prtDoc
            prtView.StartPosition = FormStartPosition.CenterParent
            prtView.Width = 800
            prtView.Height = 600
            ' Only prepares the preview at half scale; the dialog is not shown here, and the
            ' function returns True.
            prtView.PrintPreviewControl.Zoom = 0.5
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
    '******************************************************************
    '印字処理サブルーチン
    ' 引数：Row         - 行
    '       Col         - 列
    '       printStr    - 印字する文字列
    '******************************************************************
    Private Sub prtProc(ByVal Row As Integer, ByVal Col As Integer, ByVal printStr As String)
        Dim RowPos As Integer = 0
        Try
            ' Row is a line count and Col a direct x position. For example, with a line height of
            ' 18.75 units, row 5 gives 93.75, which the Integer assignment rounds to 94.
            RowPos = Row * prtFont.GetHeight(prtObj)
            ' Text is anchored at its top-left corner, measured from the Graphics origin rather
            ' than from the page margins.
            prtObj.DrawString(printStr, prtFont, Brushes.Black, Col, RowPos)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    '******************************************************************
    '印刷上に罫線（細）を描画する
    '　引数：Ｒｏｗ    - 行
    '       ｓｔａｒｔＣｏｌ   - 開始桁
    '       ｅｎｄＣｏｌ   - 終端桁
    '******************************************************************
    Private Sub prtLine(ByVal Row As Integer, ByVal startCol As Integer, ByVal endCol As Integer)
        Dim RowPos As Integer = 0

        ' Uses the same row formula as prtProc, so a line drawn at row N runs along the top edge
        ' of text printed at row N. That is why lines at rows 5 and 20 appear above the first item
        ' row and the totals row.
        RowPos = Row * prtFont.GetHeight(prtObj)
        prtObj.DrawLine(Pens.Black, startCol, RowPos, endCol, RowPos)
    End Sub
    '****************************************************
    '日報/月報印刷処理関数
    ' 戻り値:ｂｏｏｌｅａｎ型
    ' 引数：ｉｎ１Ｄｔｂ
    '       ｉｎ１Ｍｔｂ
    '       ｉｎ２Ｄｔｂ
    '       ｉｎ２Ｍｔｂ
    '****************************************************
    Private Function DenprintMei(ByRef in1Dtb() As Long, _
                                ByRef in1Mtb() As Long, _
                                ByRef in2Dtb() As Long, _
                                ByRef in2Mtb() As Long) As Boolean
        ' Expects in1 arrays holding purchase, returns, discounts and tax at indexes 0 to 3 and a
        ' slip count at 4, and in2 arrays holding eight payment kinds at 0 to 7 and a slip count
        ' at 8. Shorter arrays throw IndexOutOfRange. The arrays are passed ByRef but only read.
        Dim i As Integer = 0
        Dim Dssei As Long = 0           '日報支出計
        Dim Mssei As Long = 0           '月報支出計
        Dim Dnsyu As Long = 0           '日報入出計
        Dim Mnsyu As Long = 0           '月報入出計

        ' The purchase total is purchases minus returns minus discounts plus tax, e.g. 100000 -
        ' 5000 - 2000 + 7440 = 100440.
        Try

            '日報支出計算
            Dssei = in1Dtb(0) - in1Dtb(1) - in1Dtb(2) + in1Dtb(3)
            '月報支出計算
            Mssei = in1Mtb(0) - in1Mtb(1) - in1Mtb(2) + in1Mtb(3)
            '日報入出計算
            For i = 0 To 7
                ' Only indexes 0 to 7 are summed; index 8 is the slip count and is kept out of the
                ' payment total.
                Dnsyu = Dnsyu + in2Dtb(i)
                Mnsyu = Mnsyu + in2Mtb(i)
            Next

            '**************************
            '印字処理
            '**************************
            Cursor.Current = Cursors.WaitCursor

            '日付印字
            prtProc(1, 10, cmbNen.Text & "-" & cmbMonth.Text & "-" & cmbDay.Text)
            ' The header date is the raw combo text joined with hyphens, without cnvSeireki
            ' conversion.
            prtProc(1, 310, "≪　伝票合計　≫")
            prtProc(3, 290, "【仕入】")
            prtProc(3, 690, "【支払】")
            prtProc(4, 280, "日報")
            prtProc(4, 410, "月報")
            prtProc(4, 680, "日報")
            prtProc(4, 810, "月報")

            '罫線描画
            prtLine(5, 110, 850)

            ' Item rows step by two to leave blank lines. Purchase amounts print at x 220 (day)
            ' and 350 (month), payment amounts at 620 and 750.
            prtProc(5, 110, "仕　入")
            ' Right-aligns within 11 characters with thousands separators: 1234567 gives "
            ' 1,234,567" and 0 gives "0". A negative value keeps its minus sign inside the same
            ' width.
            prtProc(5, 220, String.Format("{0,11:###,###,##0}", in1Dtb(0)))
            prtProc(5, 350, String.Format("{0,11:###,###,##0}", in1Mtb(0)))
            prtProc(5, 510, "現　金")
            prtProc(5, 620, String.Format("{0,11:###,###,##0}", in2Dtb(0)))
            prtProc(5, 750, String.Format("{0,11:###,###,##0}", in2Mtb(0)))

            prtProc(7, 110, "返　品")
            prtProc(7, 220, String.Format("{0,11:###,###,##0}", in1Dtb(1)))
            prtProc(7, 350, String.Format("{0,11:###,###,##0}", in1Mtb(1)))
            prtProc(7, 510, "小切手")
            prtProc(7, 620, String.Format("{0,11:###,###,##0}", in2Dtb(1)))
            prtProc(7, 750, String.Format("{0,11:###,###,##0}", in2Mtb(1)))

            prtProc(9, 110, "値　引")
            prtProc(9, 220, String.Format("{0,11:###,###,##0}", in1Dtb(2)))
            prtProc(9, 350, String.Format("{0,11:###,###,##0}", in1Mtb(2)))
            prtProc(9, 510, "振　込")
            prtProc(9, 620, String.Format("{0,11:###,###,##0}", in2Dtb(2)))
            prtProc(9, 750, String.Format("{0,11:###,###,##0}", in2Mtb(2)))

            ' Rows 11 to 17 fill only the payment side, because purchases have four items and tax
            ' is placed on row 19, just above the total line.
            prtProc(11, 510, "手数料")
            prtProc(11, 620, String.Format("{0,11:###,###,##0}", in2Dtb(3)))
            prtProc(11, 750, String.Format("{0,11:###,###,##0}", in2Mtb(3)))

            prtProc(13, 510, "手　形")
            prtProc(13, 620, String.Format("{0,11:###,###,##0}", in2Dtb(4)))
            prtProc(13, 750, String.Format("{0,11:###,###,##0}", in2Mtb(4)))

            prtProc(15, 510, "相　殺")
            prtProc(15, 620, String.Format("{0,11:###,###,##0}", in2Dtb(5)))
            prtProc(15, 750, String.Format("{0,11:###,###,##0}", in2Mtb(5)))

            prtProc(17, 510, "値　引")
            prtProc(17, 620, String.Format("{0,11:###,###,##0}", in2Dtb(6)))
            prtProc(17, 750, String.Format("{0,11:###,###,##0}", in2Mtb(6)))

            prtProc(19, 110, "消費税")
            prtProc(19, 220, String.Format("{0,11:###,###,##0}", in1Dtb(3)))
            prtProc(19, 350, String.Format("{0,11:###,###,##0}", in1Mtb(3)))
            prtProc(19, 510, "調　整")
            prtProc(19, 620, String.Format("{0,11:###,###,##0}", in2Dtb(7)))
            prtProc(19, 750, String.Format("{0,11:###,###,##0}", in2Mtb(7)))

            '罫線描画
            prtLine(20, 110, 850)

            '合計印字
            prtProc(20, 110, "合　計")
            ' Totals share row 20 with the rule drawn there, so they sit directly under it.
            prtProc(20, 220, String.Format("{0,11:###,###,##0}", Dssei))
            prtProc(20, 350, String.Format("{0,11:###,###,##0}", Mssei))
            prtProc(20, 510, "合　計")
            prtProc(20, 620, String.Format("{0,11:###,###,##0}", Dnsyu))
            prtProc(20, 750, String.Format("{0,11:###,###,##0}", Mnsyu))

            '伝票枚数
            prtProc(21, 110, "伝票枚数")
            ' Slip counts use a 3-character field and start further right than the 11-character
            ' amounts so they end near the same right edge; counts over 999 widen the text.
            prtProc(21, 290, String.Format("{0,3:##0}", in1Dtb(4)))
            prtProc(21, 420, String.Format("{0,3:##0}", in1Mtb(4)))
            prtProc(21, 510, "伝票枚数")
            prtProc(21, 690, String.Format("{0,3:##0}", in2Dtb(8)))
            prtProc(21, 820, String.Format("{0,3:##0}", in2Mtb(8)))

            ' Restores the cursor set to WaitCursor before the printing began.
            Cursor.Current = Cursors.Default
            ' Returning False sets HasMorePages to False, so the totals report is one page.
            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
