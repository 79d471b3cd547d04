' Prints the moving-average stock ledger through the report control on frmKanriPrint. printMei_Ido
' first loads two partner lists with toriDataSet. Then, for each stock item that daiPrint accepts,
' it fetches that item's FZ50 movement rows for the selected period, lets 入出庫明細売上原価添付 build the
' matching cost list, and writes pages of up to 40 detail rows, with row 0 filled by
' zaiHeader_Ido. Every report call goes through the shared frmKanriPrint.管理表AxFBRX.FbReports
' object, so BeginDoc must come first, each page is opened by NewPage and closed by DrawForm, and
' EndDoc precedes Preview or Print. zaiHeader is the same header routine, priced with zaikoTanka
' instead of the item's stored moving-average price.
Option Strict Off
Option Explicit On

Partial Public Class frmZaikoMei
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "
#End Region

#Region " 入出庫明細を印刷するﾒｿｯﾄﾞ "
    ''' <summary>
    ''' Returns False as soon as any page or document call on the report control gives a nonzero
    ''' code. It also returns False when a helper step fails, because Exit Function leaves the
    ''' Boolean at its default False. blnPreView chooses between opening the preview window and
    ''' printing directly.
    ''' </summary>
    Private Function printMei_Ido(Optional ByVal blnPreView As Boolean = False) As Boolean
        Dim dataArrayList As New System.Collections.ArrayList
        Dim dataSyuArrayList As New System.Collections.ArrayList
        Dim i As Long = 0
        Dim sngTasu As Single = 0
        Dim sngTuki As Single = 0
        Dim bl As Boolean = False
        Dim pTanka As Single = 0
        ' mCnt is the page number within the current item and restarts at 1 for each printed item.
        ' It stays 0 until a page is opened, so at the end it also decides whether anything is
        ' output.
        Dim mCnt As Integer = 0
        Dim lngDenban As Long = 0
        Dim strKeyArray As String = Nothing
        Dim strOldKbn As String = Nothing
        ' dayFT10 receives the period start and end from fromToSet, and both ends go into the
        ' BETWEEN filter of the movement queries.
        Dim dayFT10 As New fromToDate
        Dim fz30ArrayList As New System.Collections.ArrayList
        Dim fz30IdoArrayList As New System.Collections.ArrayList
        Dim lngArr As Long = 0
        Dim lngSCnt As Long = 0
        Dim lngCnt As Integer = 0
        ' Computed once from the month combo box and passed unchanged to every page header.
        Dim strKeiM As String = keiM(Me.cmbMonth.Text)
        Try
            If fromToSet(selDate, dayFT10) = False Then
                errProc("frmZaikoMei-printMei", "印刷期間取得の取得に失敗しました。")
            Else
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                ' Fills dataArrayList with FT10 rows of kind '1' and dataSyuArrayList with rows of
                ' kind '2'.
                Dim blnTori As Boolean = toriDataSet(dataArrayList, dataSyuArrayList)
                Dim aryToriRes As New ArrayList
                Dim aryAiteRes As New ArrayList
                Dim lngRec As Long = 0
                ' aryToriRes holds only the FT10020R keys, in the same order as dataArrayList, so
                ' an IndexOf hit there is also the row index into dataArrayList. The same pairing
                ' holds for aryAiteRes and dataSyuArrayList.
                If dataArrayList.Count <> 0 Then

                    For lngRec = 0 To dataArrayList.Count - 1
                        aryToriRes.Add(dataArrayList(lngRec).FT10020R)
                    Next

                End If
                If dataSyuArrayList.Count <> 0 Then

                    For lngRec = 0 To dataSyuArrayList.Count - 1
                        aryAiteRes.Add(dataSyuArrayList(lngRec).FT10020R)
                    Next

                End If

                frmKanriPrint.Text = "入出庫台帳【移動平均】"
                With frmKanriPrint.管理表AxFBRX.FbReports
                    .FileName = GetAppPath() & "\FBD\ZAIKOMEI_IDO.fbd"
                    .Title = "入出庫台帳プリンタ出力"
                    .PaperName() = "A4"
                    Dim r As Integer
                    'データレコードのセットとレポートコントロールの印刷処理
                    '①報告書の初期化を行う
                    r = .BeginDoc()
                    If r <> 0 Then Return False

                    For i = 0 To zaikoArrayList.Count - 1
                        '②伝票レコードのセットとページ位置などのセットを行い
                        If daiPrint(zaikoArrayList, (i)) = True Then
                            ' Reached only for items that daiPrint accepts; every other item gets
                            ' no page at all.
                            strKeyArray = Nothing
                            strKeyArray = "select * from FZ50 where FZ50040 between '"
                            strKeyArray = strKeyArray & dayFT10.startDay & "'"
                            strKeyArray = strKeyArray & " and '" & dayFT10.endDay & "'"
                            ' The item code is embedded as a quoted literal with each single quote
                            ' doubled, so O'K becomes 'O''K'. Rows whose FZ50060 is 99 are
                            ' excluded, and the sort by date, FZ50010 descending, slip number and
                            ' FZ50060 is the order in which the lines print.
                            strKeyArray = strKeyArray & " and FZ50120 = '" & Replace(zaikoArrayList((i)).zaiCode & "", "'", "''") & "'"
                            strKeyArray = strKeyArray & " and FZ50060 " & "<> " & 99
                            strKeyArray = strKeyArray & " " & "order by FZ50040,FZ50010 DESC,FZ50050,FZ50060"
                            If fetchMei(strKeyArray, fz30ArrayList) Then
                                strKeyArray = Nothing
                                ' Same filter and order as the query above, rebuilt for
                                ' 入出庫明細売上原価添付, which fills fz30IdoArrayList with the cost data
                                ' read later for each outgoing line and at the end.
                                strKeyArray = "select * from FZ50"
                                strKeyArray = strKeyArray & " where FZ50060 " & "<> " & 99
                                strKeyArray = strKeyArray & " and FZ50120 = '" & Replace(zaikoArrayList((i)).zaiCode & "", "'", "''") & "'"
                                strKeyArray = strKeyArray & " and FZ50040 between '"
                                strKeyArray = strKeyArray & dayFT10.startDay & "'"
                                strKeyArray = strKeyArray & " and '" & dayFT10.endDay & "'"
                                strKeyArray = strKeyArray & " " & "order by FZ50040,FZ50010 DESC,FZ50050,FZ50060"
                                If 入出庫明細売上原価添付(zaikoArrayList, strKeyArray, fz30IdoArrayList, i) = False Then
                                    Exit Function
                                End If


                                '③見出し項目のセットとレポートコントロールのセットを行う
                                sngTasu = zaikoArrayList((i)).zaiTasu + zaikoArrayList((i)).zaiKuri
                                r = .NewPage()
                                If r <> 0 Then Return False
                                mCnt = 1
                                ' Row 0 shows sngTasu, computed just above as zaiTasu plus zaiKuri
                                ' (e.g. 100 + 20 = 120), as the brought-forward quantity.
                                If zaiHeader_Ido(zaikoArrayList, i, strKeiM, mCnt, sngTasu) = False Then
                                    Exit Function
                                End If
                                lngCnt = 0
                                strOldKbn = Nothing
                                lngDenban = 0
                                For lngSCnt = 0 To fz30ArrayList.Count - 1
                                    '④1ページに収まるまで明細を処理する
                                    If lngCnt > 39 Then
                                        ' Detail lines go to rows 1 to 40 (lngCnt + 1). Once 40
                                        ' are filled, the page is drawn, a new one is opened with
                                        ' the next page number, and the header is rewritten with
                                        ' the current running balance as the carried quantity.
                                        r = .DrawForm()
                                        If r <> 0 Then Return False
                                        r = .NewPage()
                                        If r <> 0 Then Return False
                                        mCnt += 1
                                        lngCnt = 0
                                        ' Clearing the slip key makes the first line of the new
                                        ' page repeat the slip date and number.
                                        strOldKbn = Nothing
                                        lngDenban = 0
                                        If zaiHeader_Ido(zaikoArrayList, i, strKeiM, mCnt, sngTasu) = False Then
                                            Exit Function
                                        End If
                                    End If

                                    ' Slip date and number are written only when FZ50020R or the
                                    ' slip number differs from the previous line, so one slip
                                    ' shows them once. For example, slips 7, 7, 8 print the number
                                    ' on the first and third lines only.
                                    If strOldKbn <> fz30ArrayList((lngSCnt)).FZ50020R _
                                        Or lngDenban <> fz30ArrayList((lngSCnt)).FZ50050R Then
                                        r = .setFieldLines(lngCnt + 1, "伝票日付", fz30ArrayList((lngSCnt)).FZ50030R)
                                        r = .setFieldLines(lngCnt + 1, "伝票番号", fz30ArrayList((lngSCnt)).FZ50050R)
                                        lngDenban = fz30ArrayList((lngSCnt)).FZ50050R
                                        strOldKbn = fz30ArrayList((lngSCnt)).FZ50020R
                                    End If
                                    r = .setFieldLines(lngCnt + 1, "取引", kName(fz30ArrayList((lngSCnt)).FZ50010R, fz30ArrayList((lngSCnt)).FZ50020R))
                                    ' sngTuki is the row quantity signed by cmpMark for this
                                    ' FZ50010R and FZ50020R pair.
                                    sngTuki = fz30ArrayList((lngSCnt)).FZ50180R * cmpMark(fz30ArrayList((lngSCnt)).FZ50010R, fz30ArrayList((lngSCnt)).FZ50020R)
                                    ' Rows with FZ50010R "5" fill the outgoing columns and look up
                                    ' their partner in the second FT10 list; all other rows fill
                                    ' the incoming columns and use the first list. An unmatched
                                    ' partner code leaves the name cell blank.
                                    If fz30ArrayList((lngSCnt)).FZ50010R = "5" Then
                                        lngArr = aryAiteRes.IndexOf(fz30ArrayList((lngSCnt)).FZ50070R)
                                        If lngArr <> -1 Then
                                            r = .setFieldLines(lngCnt + 1, "取引先名", dataSyuArrayList((lngArr)).FT10030R)
                                        End If
                                        r = .setFieldLines(lngCnt + 1, "出庫数量", Format(sngTuki, editSu(0))) 'SYUKKO_SURYO
                                        ' The outgoing unit price is read from fz30IdoArrayList by
                                        ' the row's FZ50010R, FZ50020R, slip number and FZ50060R.
                                        ' The amount is cmpDec of the signed quantity and that
                                        ' price.
                                        pTanka = 入出庫明細売上原価取得(fz30IdoArrayList, fz30ArrayList((lngSCnt)).FZ50010R, fz30ArrayList((lngSCnt)).FZ50020R, fz30ArrayList((lngSCnt)).FZ50050R, fz30ArrayList((lngSCnt)).FZ50060R)
                                        r = .setFieldLines(lngCnt + 1, "出庫単価", Format(pTanka, "#####0.00")) 'SYUKKO_TNK
                                        r = .setFieldLines(lngCnt + 1, "出庫金額", Format(cmpDec(sngTuki, pTanka), "#,##0"))
                                    Else
                                        lngArr = aryToriRes.IndexOf(fz30ArrayList((lngSCnt)).FZ50070R)
                                        If lngArr <> -1 Then
                                            r = .setFieldLines(lngCnt + 1, "取引先名", dataArrayList((lngArr)).FT10030R)
                                        End If
                                        r = .setFieldLines(lngCnt + 1, "入庫数量", Format(sngTuki, editSu(0))) 'NYUKO_SURYO
                                        ' Incoming lines take their price from FZ50190R, and their
                                        ' amount uses the unsigned FZ50180R rather than sngTuki.
                                        r = .setFieldLines(lngCnt + 1, "入庫単価", Format(fz30ArrayList((lngSCnt)).FZ50190R, "#####0.00")) 'NYUKO_TNK
                                        r = .setFieldLines(lngCnt + 1, "入庫金額", Format(cmpDec(fz30ArrayList((lngSCnt)).FZ50180R, fz30ArrayList((lngSCnt)).FZ50190R), "#,##0"))
                                    End If
                                    ' Outgoing rows subtract the raw FZ50180R, while all others
                                    ' add it with cmpMark's sign. For example, a balance of 120
                                    ' plus an incoming 30 with mark 1 gives 150, and a following
                                    ' outgoing 50 gives 100.
                                    If fz30ArrayList((lngSCnt)).FZ50010R = "5" Then
                                        sngTasu = sngTasu - fz30ArrayList((lngSCnt)).FZ50180R
                                    Else
                                        sngTasu = sngTasu + (cmpMark(fz30ArrayList((lngSCnt)).FZ50010R, fz30ArrayList((lngSCnt)).FZ50020R) * fz30ArrayList((lngSCnt)).FZ50180R)
                                    End If
                                    r = .setFieldLines(lngCnt + 1, "差引数量", Format(sngTasu, editSu(0))) 'ZAN_SURYO
                                    r = .setFieldLines(lngCnt + 1, "備考", fz30ArrayList((lngSCnt)).FZ50230R) 'biko
                                    lngCnt = lngCnt + 1
                                Next
                                ' After the last row, the closing price comes from 最終売上原価取得 over
                                ' fz30IdoArrayList. The stock value is cmpDec of the final balance
                                ' and that price, held in a Long.
                                pTanka = 最終売上原価取得(fz30IdoArrayList)
                                Dim lngZanGaku As Long = cmpDec(sngTasu, pTanka)
                                ' The format {0,10:######0.00} right-aligns the price in ten
                                ' characters, so 123.4 becomes "    123.40".
                                Dim strBiko As String = ("【次月繰越】" & "(評価単価:" & String.Format("{0,10:######0.00}", pTanka) & ")")
                                ' The carry-forward line goes directly under the last detail:
                                ' after three details on rows 1 to 3, lngCnt is 3 and becomes 4.
                                lngCnt += 1
                                r = .setFieldLines(lngCnt, "取引先名", strBiko)
                                r = .setFieldLines(lngCnt, "差引数量", Format(sngTasu, editSu(0))) 'ZAN_SURYO
                                r = .setFieldLines(lngCnt, "備考", "(在庫金額" & Format(lngZanGaku, "#,##0") & ")")
                                ' Drawing here closes the item's last page, so the next item
                                ' always starts on a fresh page.
                                r = .DrawForm()
                                If r <> 0 Then Return False
                            End If
                        End If
                    Next
                    '⑤報告書の終了を行う
                    r = .EndDoc()
                    If r <> 0 Then Return False
                    '印刷ページ数と印刷設定により出力処理を実行する
                    If mCnt > 0 Then
                        ' mCnt reflects only the last printed item, but any printed item leaves it
                        ' at 1 or more. As a result, nothing is previewed or printed when no item
                        ' produced a page.
                        If blnPreView Then
                            .Preview()
                            With frmKanriPrint
                                ' Shown as an MDI child of ShelfNeo, like frmDenSearch: Mono draws no caption or
                                ' close box for a form added to ShelfNeo.Controls.
                                .TopLevel = False
                                .Location = New System.Drawing.Point(30, 30)
                                .MdiParent = ShelfNeo
                                .Show()
                                .BringToFront()
                            End With
                        Else
                            .Print()
                        End If
                    End If
                End With
                System.Windows.Forms.Cursor.Current = Cursors.Default
            End If
            Return True
        Catch ex As Exception
            ' Throw passes the original exception and its stack trace to the caller.
            Throw
        End Try
    End Function

#End Region
#Region " zaiHeader"
    ''' <summary>
    ''' Writes the page header and brought-forward row 0 for item i, valuing the quantity sngZan at
    ''' zaikoTanka's price. The first page is labelled as carried from the previous month, and later
    ''' pages as carried from the previous page.
    ''' </summary>
    Private Function zaiHeader(ByRef zaikoArrayList As System.Collections.ArrayList, ByVal i As Integer, _
     ByVal keiMonth As String, ByVal pCnt As Integer, ByVal sngZan As Single) As Boolean
        Dim m As Integer = 0
        Dim r As Integer = 0
        Dim z As Single = 0
        Dim rCnt As Long = 0
        Try
            With frmKanriPrint.管理表AxFBRX.FbReports
                r = .setFieldText("作成年", Now.Year)
                r = .setFieldText("作成月", Now.Month)
                r = .setFieldText("作成日", Now.Day)
                ' These calls write the year and month fields again, this time from the year and
                ' month combo boxes, after the current date was written.
                r = .setFieldText("作成年", Me.cmbNen.Text)
                r = .setFieldText("作成月", Me.cmbMonth.Text)
                r = .setFieldText("経過月", keiMonth)
                r = .setFieldText("ページカウンタ", pCnt)
                ' The item code is padded to 13 characters so that names line up; code A1 gives
                ' "(A1           ) " before the name.
                Dim strBuff As String = "(" & zaikoArrayList((i)).zaiCode.PadRight(13) & ") " & zaikoArrayList((i)).zaiName
                r = .setFieldText("商品名", strBuff)
                z = zaikoTanka(i, zaikoArrayList)
                If pCnt = 1 Then
                    r = .setFieldLines(0, "取引先名", "【前月繰越】")
                Else
                    r = .setFieldLines(0, "取引先名", "【前頁繰越】")
                End If
                r = .setFieldLines(0, "差引数量", Format(sngZan, editSu(0))) 'ZAN_SURYO
                ' The carried amount is cmpDec of the quantity and the unit price, stored in a
                ' Long.
                rCnt = cmpDec(sngZan, z)
                r = .setFieldLines(0, "備考", "(繰越金額" & Format(rCnt, "#,##0") & ")") 'biko
            End With
            Return True
        Catch e As Exception
            Throw
        End Try
    End Function
#End Region

#Region " zaiHeader"
    ''' <summary>
    ''' Same header as zaiHeader but priced with the item's zaiIdoTanka, and only the first page's
    ''' label also shows that price. On later pages the caller passes the running balance, so the
    ''' carried quantity changes per page while the price stays zaiIdoTanka.
    ''' </summary>
    Private Function zaiHeader_Ido(ByRef zaikoArrayList As System.Collections.ArrayList, ByVal i As Integer, _
     ByVal keiMonth As String, ByVal pCnt As Integer, ByVal sngZan As Single) As Boolean
        Dim m As Integer = 0
        Dim r As Integer = 0
        Dim rCnt As Long = 0
        Try
            With frmKanriPrint.管理表AxFBRX.FbReports
                r = .setFieldText("作成年", Now.Year)
                r = .setFieldText("作成月", Now.Month)
                r = .setFieldText("作成日", Now.Day)
                r = .setFieldText("作成年", Me.cmbNen.Text)
                r = .setFieldText("作成月", Me.cmbMonth.Text)
                r = .setFieldText("経過月", keiMonth)
                r = .setFieldText("ページカウンタ", pCnt)
                Dim strBuff As String = "(" & zaikoArrayList((i)).zaiCode.PadRight(13) & ") " & zaikoArrayList((i)).zaiName
                r = .setFieldText("商品名", strBuff)

                If pCnt = 1 Then
                    r = .setFieldLines(0, "取引先名", "【前月繰越】" & "(評価単価:" & String.Format("{0,10:######0.00}", zaikoArrayList(i).zaiIdoTanka) & ")")
                Else
                    r = .setFieldLines(0, "取引先名", "【前頁繰越】")
                End If
                r = .setFieldLines(0, "差引数量", Format(sngZan, editSu(0))) 'ZAN_SURYO
                rCnt = cmpDec(sngZan, zaikoArrayList((i)).zaiIdoTanka)
                r = .setFieldLines(0, "備考", "(繰越金額" & Format(rCnt, "#,##0") & ")") 'biko
            End With
            Return True
        Catch e As Exception
            Throw
        End Try
    End Function
#End Region
#Region " 商品の履歴ﾃﾞｰﾀをセットする関数 "
    ''' <summary>
    ''' Fills FT10ArrayList with FT10 rows whose FT10010 is '1' and FT10Syu with rows whose FT10010
    ''' is '2', each sorted by FT10020. printMei_Ido uses the first list for incoming partners and
    ''' the second for outgoing ones. The fetchFT10 results go into r unchecked, so the function
    ''' returns True unless an exception occurs.
    ''' </summary>
    Private Function toriDataSet(ByRef FT10ArrayList As System.Collections.ArrayList, _
     ByRef FT10Syu As System.Collections.ArrayList) As Boolean
        Dim r As Boolean
        Dim strKeyArray As String = Nothing
        Try
            strKeyArray = "select * from FT10 where FT10010 = '1'"
            strKeyArray = strKeyArray & " " & "order by FT10020"
            r = fetchFT10(strKeyArray, FT10ArrayList)
            strKeyArray = Nothing
            strKeyArray = "select * from FT10 where FT10010 = '2'"
            strKeyArray = strKeyArray & " " & "order by FT10020"
            r = fetchFT10(strKeyArray, FT10Syu)
            Return True
        Catch e As Exception
            Throw
        End Try
    End Function
#End Region
End Class
