' Draws the payment ledger one page at a time for each checked company with data. Drawing goes
' onto prtObj with prtFont, which intPrint sets up along with a landscape print preview.
' harMeisaiPrint keeps its place between calls in Static locals: the company index, the entry
' where the next page resumes, the page number, the running balance and the voucher's taxable
' total. Each call draws one page and calls harMeisaiHeadr at the top of it. Both place text
' through prtProc and rules through prtLine, on a grid of text rows and x offsets.
Imports Microsoft.VisualBasic
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Collections
Imports System.Drawing.Printing

Partial Public Class frmShiharai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when another page is needed, either because the current company filled the page
    ''' or because checked companies remain. It returns False after the last one, once its Static
    ''' state is reset so the next run starts from the first company. Each company starts on a new
    ''' page, because the function returns as soon as a company's entries are done.
    ''' </summary>
    Private Function harMeisaiPrint() As Boolean
        ' Counts companies fully printed in this run; it is compared with intKaiCount to detect
        ' the last one.
        Static intPrtIndex As Integer = 0
        Static intForCnt As Long = 0
        ' Entry index in FZ50ArrayList where the next page resumes; it is zero at the start of
        ' each company.
        Static lngStartIndex As Long = 0
        Static lngZan As Long           '差引残高
        ' Set when a call ends because the page filled, so the next call continues the same
        ' company and keeps its running balance.
        Static blnOverFlg As Boolean    '改頁フラグ
        ' Company index into FT10ArrayList and har_header, kept between pages.
        Static intIndex As Integer
        Dim intKaiCount As Integer      '会社数
        ' The page-full check runs before each entry and the row counter rises after it, so
        ' entries fill rows 6 to 55, fifty printed entries per page.
        Dim intMaxGyo As Integer = 54   '最大行数
        ' Page number within the current company; it is reset when the company finishes, so
        ' numbering restarts at 1 for each company.
        Static intPrtPage As Integer = 0 '印字頁
        Dim intFor As Integer
        Dim intGyo As Long = 5          '行番号
        ' Local, so it restarts at zero on each page: the first entry on every page repeats its
        ' date and voucher number.
        Dim lngDenNo As Long = 0
        Static lngTotalKin As Long = 0

        Dim strMsg As String

        intFor = 0
        intKaiCount = 0
        Try
            '件数チェック
            For intFor = 0 To FT10ArrayList.Count - 1
                ' Counts the checked companies with data. This count decides when the final
                ' company has been printed.
                If har_header.Items(intFor).Checked And FT10ArrayList(intFor).kaiDataCnt <> 0 Then intKaiCount += 1
            Next

            ' Scans forward from the saved company index. An unchecked or empty company, or one
            ' for which harMeiSet returns False, is passed over by the increment at the bottom.
            Do While intIndex < FT10ArrayList.Count
                'チェック対象と一致するかを確認
                If (intIndex <= har_header.Items.Count) Then
                    If har_header.Items(intIndex).Checked And _
                        (FT10ArrayList(intIndex).kaiDataCnt <> 0) Then
                        If harMeiSet(True, intIndex) Then
                            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                            intGyo = 5

                            ' On a continuation page the balance left by the previous page is
                            ' kept; otherwise the company's opening balance kaizZan seeds it.
                            If blnOverFlg = False Then
                                lngZan = FT10ArrayList(intIndex).kaizZan
                            End If

                            For intForCnt = lngStartIndex To FZ50ArrayList.Count - 1
                                ' Rows 2 to 5 hold the header. It is drawn, with its carry-forward
                                ' balance, before the page's first entry, once per page even when
                                ' that entry is a skipped tax row.
                                If intForCnt = lngStartIndex Then
                                    intPrtPage += 1
                                    harMeisaiHeadr(lngZan, FT10ArrayList, intIndex, intPrtPage)
                                End If

                                ' The check comes before the entry is drawn, so that entry becomes
                                ' the first on the next page, under a new header showing the
                                ' current balance as the carry-forward.
                                If intGyo > intMaxGyo Then
                                    lngStartIndex = intForCnt
                                    blnOverFlg = True
                                    harMeisaiPrint = True
                                    Exit Function
                                End If

                                ' The last element of FZ50ArrayList is drawn as a closing line;
                                ' all earlier elements are ledger entries.
                                If intForCnt <> FZ50ArrayList.Count - 1 Then
                                    'データを印字
                                    '消費税以外
                                    If Not isZei(FZ50ArrayList(intForCnt).FZ50120R) Then
                                        ' Only drawn rows advance the counter; a tax row skipped
                                        ' because chkDenZei is off uses no row.
                                        intGyo += 1  '行番号
                                        If lngDenNo <> FZ50ArrayList(intForCnt).FZ50050R Then
                                            ' FC00040Z equal to "1" moves the date ten units left.
                                            If FC00040Z = "1" Then
                                                prtProc(intGyo, 20, FZ50ArrayList(intForCnt).FZ50030R)
                                            Else
                                                prtProc(intGyo, 30, FZ50ArrayList(intForCnt).FZ50030R)
                                            End If
                                            prtProc(intGyo, 130, String.Format("{0,9:########0}", FZ50ArrayList(intForCnt).FZ50050R))
                                            lngDenNo = FZ50ArrayList(intForCnt).FZ50050R
                                            ' The taxable total restarts with each new voucher,
                                            ' at its first line, and runs on across a page.
                                            If FZ50ArrayList(intForCnt).FZ50060R = 1 Then lngTotalKin = 0
                                        End If

                                        ' For type "3" the transaction name comes from kName with
                                        ' both codes; otherwise it is hName of FZ50020R, cut to 4
                                        ' by cvCharByte.
                                        If FZ50ArrayList(intForCnt).FZ50010R = "3" Then
                                            prtProc(intGyo, 230, kName(FZ50ArrayList(intForCnt).FZ50010R, _
                                                                FZ50ArrayList(intForCnt).FZ50020R))
                                        Else
                                            prtProc(intGyo, 230, cvCharByte(hName(FZ50ArrayList(intForCnt).FZ50020R), 1, 4))
                                        End If
                                        '総額記入(払出)
                                        If FZ50ArrayList(intForCnt).FZ50010R = "3" Then
                                            'データを印字
                                            If Not isZei(FZ50ArrayList(intForCnt).FZ50120R) Then
                                                prtProc(intGyo, 280, cvCharByte(FZ50ArrayList(intForCnt).FZ50140R, 1, 36))
                                                ' cmpMark of the two codes gives the sign applied to
                                                ' quantity and amount. The same signed amount is
                                                ' added to the balance and, when FZ50170R is "1", to
                                                ' the taxable total. For example, a sign of -1 on
                                                ' 5,000 prints -5,000 and lowers the balance by
                                                ' 5,000.
                                                prtProc(intGyo, 650, String.Format("{0,7:" & editSu(0) & "}", cmpMark(FZ50ArrayList(intForCnt).FZ50010R, FZ50ArrayList(intForCnt).FZ50020R) * FZ50ArrayList(intForCnt).FZ50180R))
                                                prtProc(intGyo, 730, cvCharByte(FZ50ArrayList(intForCnt).FZ50160R, 1, 4))
                                                prtProc(intGyo, 780, String.Format("{0,9:#####0.00}", FZ50ArrayList(intForCnt).FZ50190R))
                                                prtProc(intGyo, 890, String.Format("{0,11:###,###,##0}", cmpMark(FZ50ArrayList(intForCnt).FZ50010R, FZ50ArrayList(intForCnt).FZ50020R) * FZ50ArrayList(intForCnt).FZ50200R))
                                                prtProc(intGyo, 1000, cvCharByte(SyzeiName(FZ50ArrayList(intForCnt).FZ50170R), 1, 2))

                                                lngZan += (FZ50ArrayList(intForCnt).FZ50200R * cmpMark(FZ50ArrayList(intForCnt).FZ50010R, FZ50ArrayList(intForCnt).FZ50020R))

                                                '払出支払額の単位が金額の時は、課税対象額を計算する。
                                                If FZ50ArrayList(intForCnt).FZ50170R = "1" Then
                                                    lngTotalKin += cmpMark(FZ50ArrayList(intForCnt).FZ50010R, FZ50ArrayList(intForCnt).FZ50020R) * FZ50ArrayList(intForCnt).FZ50200R
                                                End If
                                            End If
                                        Else
                                            '総額記入(諸口)
                                            prtProc(intGyo, 280, cvCharByte(FZ50ArrayList(intForCnt).FZ50230R, 1, 36))
                                            ' Only FZ50020R = "5" rows print the two extra fields
                                            ' at the unit price and amount columns, each only when
                                            ' it is not a single space.
                                            If FZ50ArrayList(intForCnt).FZ50020R = "5" Then
                                                If FZ50ArrayList(intForCnt).FZ50120R <> " " Then
                                                    prtProc(intGyo, 780, cvCharByte(FZ50ArrayList(intForCnt).FZ50120R, 1, 9))
                                                End If
                                                If FZ50ArrayList(intForCnt).FZ50240R <> " " Then
                                                    prtProc(intGyo, 880, cvCharByte(FZ50ArrayList(intForCnt).FZ50240R, 1, 11))
                                                End If
                                            End If

                                            ' These rows print in the payment column and always
                                            ' lower the balance, with no sign from cmpMark.
                                            prtProc(intGyo, 1040, String.Format("{0,11:###,###,##0}", FZ50ArrayList(intForCnt).FZ50200R))
                                            lngZan -= FZ50ArrayList(intForCnt).FZ50200R
                                        End If

                                        '残高取得
                                        prtProc(intGyo, 1150, String.Format("{0,11:###,###,##0}", lngZan))

                                        ' For type "3" the remark is FZ50230R, shown only on a
                                        ' voucher's first line. For other rows the remark is
                                        ' FZ50140R, the reverse of which field each kind prints in
                                        ' the item column.
                                        If FZ50ArrayList(intForCnt).FZ50010R = "3" Then
                                            If FZ50ArrayList(intForCnt).FZ50060R = 1 Then
                                                prtProc(intGyo, 1270, cvCharByte(FZ50ArrayList(intForCnt).FZ50230R, 1, 10))
                                            End If
                                        Else
                                            prtProc(intGyo, 1270, cvCharByte(FZ50ArrayList(intForCnt).FZ50140R, 1, 10))
                                        End If
                                    ElseIf chkDenZei.Checked Then
                                        ' A tax row prints, when asked, under its slip with the
                                        ' slip's taxable total.
                                        intGyo += 1  '行番号

                                        ' A zero-amount tax row takes a line but leaves it blank.
                                        ' The total is joined without separators, so a total of
                                        ' 12000 prints as (課税対象12000)*. The tax amount is not
                                        ' added to the running balance.
                                        If FZ50ArrayList(intForCnt).FZ50200R <> 0 Then
                                            strMsg = "(課税対象" & lngTotalKin
                                            prtProc(intGyo, 280, cvCharByte(strMsg, 1, 36) & ")*")
                                            prtProc(intGyo, 890, String.Format("{0,11:###,###,##0}", cmpMark(FZ50ArrayList(intForCnt).FZ50010R, FZ50ArrayList(intForCnt).FZ50020R) * FZ50ArrayList(intForCnt).FZ50200R))
                                        End If
                                    End If
                                ElseIf FZ50ArrayList(intForCnt).FZ50200R <> 0 Then
                                    ' The closing element draws a rule along the top of its row,
                                    ' then prints its text and amount. It adds the amount,
                                    ' unsigned, to the balance; a zero amount draws nothing and
                                    ' takes no row.
                                    intGyo += 1  '行番号
                                    prtLine(intGyo, 20, 1360)
                                    prtProc(intGyo, 280, cvCharByte(FZ50ArrayList(intForCnt).FZ50140R, 1, 36))
                                    prtProc(intGyo, 890, String.Format("{0,11:###,###,##0}", FZ50ArrayList(intForCnt).FZ50200R))
                                    lngZan += FZ50ArrayList(intForCnt).FZ50200R
                                    prtProc(intGyo, 1150, String.Format("{0,11:###,###,##0}", lngZan))
                                End If
                            Next

                            '１行改行
                            intGyo += 1

                            ' The company is finished, so page-level state is cleared: the next
                            ' company starts at its first entry, on page 1, from its own opening
                            ' balance.
                            lngStartIndex = 0
                            intPrtPage = 0
                            blnOverFlg = False
                            intIndex += 1
                            intPrtIndex += 1

                            ' intPrtIndex counts only companies printed here. A checked company
                            ' whose harMeiSet failed leaves the count short, and the run then ends
                            ' through the loop exit below.
                            If intPrtIndex < intKaiCount Then
                                harMeisaiPrint = True
                                Exit Function
                            Else
                                intIndex = 0
                                intPrtIndex = 0
                                harMeisaiPrint = False
                                Exit Function
                            End If
                        End If
                    End If
                    intIndex += 1
                End If
            Loop

            ' Reached when no further printable company is found; the indexes are reset so the
            ' next run starts over.
            Cursor.Current = System.Windows.Forms.Cursors.Default

            intIndex = 0
            intPrtIndex = 0
            harMeisaiPrint = False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Draws rows 2 to 5 of a page: the title line, the company line, the column headings and the
    ''' carry-forward balance lngKuri. The heading x offsets match those used for entry rows, such
    ''' as 280 for the item and 1150 for the balance.
    ''' </summary>
    Private Sub harMeisaiHeadr(ByVal lngKuri As Long, _
                                    ByRef FS10ArrayList As ArrayList, _
                                    ByVal i As Integer, _
                                    ByVal intPageNo As Integer)
        Dim lngX As Long
        Dim lngY As Single = 0
        lngX = 0
        Dim strMsg As String = Nothing
        Try
            '印刷
            prtProc(2, 20, Date.Today & "作成")
            prtProc(2, 310, "≪　支払台帳　≫")
            prtProc(2, 610, cmbNen.Text & "年" & cmbMonth.Text & "月度分")
            ' The value keiM returns for the selected month is shown as a count of months.
            prtProc(2, 810, "(期首より" & keiM(cmbMonth.Text) & "ケ月)")
            prtProc(2, 1290, "Page. " & String.Format("{0,2:#0}", intPageNo))

            '会社情報
            prtProc(3, 20, "(" & FS10ArrayList(i).kaiCode.PadRight(13) & ")" & FS10ArrayList(i).kaiName.PadRight(30))
            prtProc(4, 40, "伝票日付")
            prtProc(4, 160, "伝票No")
            prtProc(4, 230, "取引")
            prtProc(4, 280, "商品名")
            prtProc(4, 680, "数量")
            prtProc(4, 730, "単位")
            prtProc(4, 830, "単価")
            prtProc(4, 950, "金額")
            prtProc(4, 1000, "税")
            prtProc(4, 1080, "支払額")
            prtProc(4, 1180, "差引残高")
            prtProc(4, 1270, "備考")
            ' The rule lies along the top of row 5, under the headings and above the carry-forward
            ' line.
            prtLine(5, 20, 1360)
            ' Page 1 labels the balance as carried from last month; later pages label it as
            ' carried from the previous page.
            If intPageNo = 1 Then
                strMsg = "【前月繰越】"
            Else
                strMsg = "【前頁繰越】"
            End If
            prtProc(5, 280, strMsg)
            prtProc(5, 1150, String.Format("{0,11:###,###,##0}", lngKuri))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds the document and the preview dialog but draws nothing. It must run before prtProc and
    ''' prtLine, which use prtFont. It returns True on success, and any exception is rethrown.
    ''' </summary>
    Private Function intPrint() As Boolean
        Try
            prtDoc = New System.Drawing.Printing.PrintDocument
            Dim ps As New PaperSize

            With prtDoc.PrinterSettings
                ' The first paper size whose name matches the pattern *B4* is chosen; if none
                ' matches, the newly created PaperSize is assigned.
                For Each pa As Object In .PaperSizes
                    If pa.PaperName Like "*B4*" Then
                        ps = pa
                        Exit For
                    End If
                Next
            End With

            prtDoc.DefaultPageSettings.PaperSize = ps

            prtFont = New System.Drawing.Font("ＭＳ 明朝", 12)
            '横設定
            prtDoc.DefaultPageSettings.Landscape = True
            ' Each call creates a fresh PrintDocument, so the handler is attached once per
            ' document.
            AddHandler prtDoc.PrintPage, AddressOf prtDoc_PrintPage
            prtView = New PrintPreviewDialog
            prtView.Document = prtDoc
            prtView.StartPosition = FormStartPosition.CenterParent
            prtView.Width = 800
            prtView.Height = 600
            prtView.PrintPreviewControl.Zoom = 0.5

            intPrint = True
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Places text on a row grid: y is Row times the font's line height on prtObj, rounded to an
    ''' integer, and Col is used directly as x. For example, a line height of 18.6 at row 3 gives
    ''' 55.8, rounded to 56.
    ''' </summary>
    Private Sub prtProc(ByVal Row As Integer, ByVal Col As Integer, ByVal printStr As String)
        Dim prtY As Integer = 0
        Try
            prtY = CType(Row * CType(prtFont.GetHeight(prtObj), Single), Integer)
            prtObj.DrawString(printStr, prtFont, Brushes.Black, CType(Col, Single), CType(prtY, Single))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same row-to-y rule as prtProc, so the line lies along the top edge of any text
    ''' drawn on that row.
    ''' </summary>
    Private Sub prtLine(ByVal Row As Integer, ByVal startCol As Integer, ByVal endCol As Integer)
        Dim prtY As Integer = 0
        prtY = CType(Row * CType(prtFont.GetHeight(prtObj), Single), Integer)
        prtObj.DrawLine(System.Drawing.Pens.Black, startCol, prtY, endCol, prtY)
    End Sub
End Class
