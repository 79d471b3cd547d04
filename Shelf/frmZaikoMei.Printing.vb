' Decides whether the stock ledger selected on the form has anything to print and prints it as a
' receipts/issues ledger through the FbReports component hosted on frmKanriPrint. printCheck scans
' the shared zaikoArrayList for any item with movement. printMei walks the same list, queries the
' FZ50 movement table for each printable item and lays out pages with a running balance and a
' closing carry-forward line. The report calls must run in order: BeginDoc, then NewPage/DrawForm
' pairs per page, then EndDoc, and only after that Preview or Print.
Option Strict Off
Option Explicit On

Partial Public Class frmZaikoMei
    Inherits System.Windows.Forms.Form

    '================================================================================
    '	機能		: 印刷チェック
    '
    '	返り値		: True/False  - 印刷対象データが存在
    '			
    '	機能説明	: 現在の在庫台帳に対して印刷対象となるデータがあるかどうか判断する
    '
    '	備考        : ロジック変更
    '================================================================================
    Private Function printCheck() As Boolean

        'メッセージ番号
        Dim strMsgNO As String = Nothing


        Try
            
            ' GetDispData(True) returns Nothing when it succeeds and otherwise a message number,
            ' so any message number skips the scan below.
            strMsgNO = GetDispData(True)
            'エラーがなければ該当データをチェック
            If strMsgNO = Nothing Then
                Dim i As Integer
                ' Stops at the first item whose zaiNyu or zaiSyu is non-zero; an empty list, or a
                ' list where every item has zero receipts and zero issues, falls through to False.
                For i = 0 To zaikoArrayList.Count - 1
                    If zaikoArrayList.Item(i).zaiNyu <> 0 Or zaikoArrayList.Item(i).zaiSyu <> 0 Then
                        Return True
                    End If
                Next i
            End If

            ' Also reached when GetDispData reported a message number, so "nothing to print" and
            ' "data load failed" look the same to the caller.
            Return False

        Catch excpt As Exception

            ' Rethrows unchanged so the caller sees the original exception and stack trace.
            Throw

        End Try

    End Function

    '================================================================================
    '	機能		: 在庫台帳印刷
    '
    '	入力/引数	: blnPreView - True:プレビュー表示
    '
    '	返り値		: True/False
    '
    '	機能説明	: 選択月の入出庫台帳を印刷する
    '			
    '	備考        : 
    '--------------------------------------------------------------------------------
    '   変更履歴
    'No  年月日       Ver.   内容
    '--------------------------------------------------------------------------------
    '40 2004/9/27    3.51   在庫台帳改修
    '41 2004/10/4    3.51   最終原価仕様は仕入先名が必要 
    '================================================================================
    Private Function printMei(Optional ByVal blnPreView As Boolean = False) As Boolean

        Dim rptRet As Integer 'レポート関数戻り値
        Dim sql As String = Nothing
        Dim work As Object
        Dim nyus As Object
        Dim pageCount As Integer 'ページ数
        Dim dataCount As Integer '行根号
        Dim zaiArray As New ArrayList

        Dim datacounter As Long = 0L 'データカウンター
        Dim zaicounter As Long = 0L 'データカウンター
        ' Despite its name this holds the running balance of the current item: it starts at
        ' zaiTasu + zaiKuri and is adjusted by every movement row.
        Dim pageTotalNyu As Single = 0.0# 'ページごと合計入庫数量
        ' Holds only the signed quantity of the current row, not a cumulative total.
        Dim totalNyu As Single = 0.0# '入庫数量累計
        Dim totalSyu As Single = 0.0# '出庫数量累計
        Dim blnSuke As Boolean = False '次月の在庫スケルトン作成のため
        Dim stockMoney As Single = 0! '在庫金額
        Dim pageNo As Integer = 0 'ページＮｏ
        Dim prevDenpyoDate As String = Nothing
        Dim prevDenpyoNum As Long = 0& 'データアサインメント用

        Dim seikyu As fromToDate
        Dim wNyu As New ArrayList
        Dim wSyu As New ArrayList
        Dim print_key As Long = 0L
        Dim lpDefault As Integer = 0
        Dim lpZaiko As Integer = 0 'ループカウンター
        ' Computed once from the month combo box and passed to every page header of every item.
        Dim checkKey As String = keiM(Me.cmbMonth.Text)

        Try


            ' fromToSet fills seikyu.startDay and endDay, which bound the FZ50040 range in the
            ' query; on failure the error is logged and the report is never opened.
            If Not fromToSet(selDate(), seikyu) Then
                errProc("frmZaikoMei-printMei", "印刷期間取得の取得に失敗しました。")
                Return True
            End If

            ' toriDataSet fills wNyu (partners for receipts) and wSyu (partners for issues).
            Dim dataGetCheck As Boolean = toriDataSet(wNyu, wSyu)

            ' Awork and Bwork copy the FT10020R codes in the same order as wNyu and wSyu, so an
            ' IndexOf hit in them is also the index of the matching partner record.
            Dim Awork As New ArrayList
            Dim Bwork As New ArrayList

            Dim i As Long = 0L
            Dim j As Long = 0L
            If wNyu.Count <> 0 Then
                For i = 0 To wNyu.Count - 1
                    Awork.Add(wNyu(CType(i, Integer)).FT10020R)
                Next
            End If
            If wSyu.Count <> 0 Then
                For i = 0 To wSyu.Count - 1
                    Bwork.Add(wSyu(CType(i, Integer)).FT10020R)
                Next
            End If


            '印刷
            frmKanriPrint.Text = "入出庫台帳【最終原価】"

            With frmKanriPrint.管理表AxFBRX.FbReports
                ' The page layout comes from ZAIKOMEI.fbd in the FBD folder under the application
                ' path.
                .FileName = GetAppPath() & "\FBD\" & "ZAIKOMEI.fbd"
                .Title = "入出庫台帳プリンタ出力"
                .PaperName = "A4"

                ' Every report call returns 0 on success; any other code makes the function return
                ' False at once.
                rptRet = .BeginDoc()
                If rptRet <> 0 Then
                    Return False
                End If

                '在庫台帳レコード配列ごとのレコードセット
                For zaicounter = 0 To zaikoArrayList.Count - 1
                    '該当データが存在すれば以下が実行される
                    If daiPrint(zaikoArrayList, CType(zaicounter, Integer)) Then
                        sql = Nothing
                        ' Selects this item's movements in the period, excluding FZ50060 = 99,
                        ' ordered by FZ50040, FZ50010 descending, FZ50050, FZ50060; single quotes
                        ' are doubled, so a code O'K becomes 'O''K' inside the literal.
                        sql = "select * from FZ50 where FZ50040 between '"
                        sql = sql & Replace(seikyu.startDay, "'", "''") & "'"
                        sql = sql & " and '" & Replace(seikyu.endDay, "'", "''") & "'"

                        'change_v0.6　伝票出力では、破棄は不要だが、在庫台帳印刷では必要かも
                        sql = sql & " and FZ50120 = '" & Replace(zaikoArrayList.Item(CType(zaicounter, Integer)).zaiCode, "'", "''") & "'"
                        sql = sql & " and FZ50060 <> " & 99

                        sql = sql & " order by FZ50040,FZ50010 DESC,FZ50050,FZ50060"

                        ' Only items for which fetchMei succeeds get pages; the opening balance is
                        ' set from the ledger entry before the first row.
                        If fetchMei(sql, zaiArray) Then

                            Cursor.Current = Cursors.WaitCursor

                            '今の在庫台帳から計算して繰り越し数を取得
                            pageTotalNyu = zaikoArrayList.Item(CType(zaicounter, Integer)).zaiTasu + zaikoArrayList.Item(CType(zaicounter, Integer)).zaiKuri

                            '伝票番号は０
                            prevDenpyoNum = 0

                            ' Each item starts on a fresh page and its page numbering restarts at
                            ' 1.
                            rptRet = .NewPage()
                            If rptRet <> 0 Then
                                Return False
                            End If

                            pageNo = 1

                            '【ヘッダー部を表示】
                            '***
                            '***  頁：現在のページ No.
                            If Not zaiHeader(zaikoArrayList, CType(zaicounter, Integer), checkKey, pageNo, pageTotalNyu) Then
                                Return False
                            End If

                            dataCount = 0

                            '取得データ
                            For datacounter = 0 To zaiArray.Count - 1

                                If dataCount > 39 Then
                                    rptRet = .DrawForm()
                                    If rptRet <> 0 Then
                                        Return False
                                    End If
                                    ' The continuation header receives the balance reached so far,
                                    ' not the opening balance.
                                    rptRet = .NewPage()
                                    If rptRet <> 0 Then
                                        Return False
                                    End If
                                    pageNo = pageNo + 1
                                    dataCount = 0

                                    '***
                                    '***  頁：現在のページ No.
                                    If Not zaiHeader(zaikoArrayList, CType(zaicounter, Integer), checkKey, pageNo, pageTotalNyu) Then
                                        Return False
                                    End If
                                End If

                                '伝票ごとの最初のレコードの場合日付データセット
                                If (prevDenpyoDate <> zaiArray.Item(CType(datacounter, Integer)).FZ50020R) Or (prevDenpyoNum <> zaiArray.Item(CType(datacounter, Integer)).FZ50050R) Then
                                    ' Date and slip number are printed only on the first row of
                                    ' each slip, when FZ50020R or FZ50050R differs from the
                                    ' previous row; prevDenpyoNum is reset to 0 per item.
                                    rptRet = .setFieldLines(dataCount + 1, "伝票日付", CType(zaiArray.Item(CType(datacounter, Integer)).FZ50030R, String))
                                    rptRet = .setFieldLines(dataCount + 1, "伝票番号", CType(zaiArray.Item(CType(datacounter, Integer)).FZ50050R, String))
                                    prevDenpyoNum = CType(zaiArray.Item(CType(datacounter, Integer)).FZ50050R, Long)
                                    prevDenpyoDate = CType(zaiArray.Item(CType(datacounter, Integer)).FZ50020R, String)
                                End If

                                ' kName turns the FZ50010R/FZ50020R pair into the transaction
                                ' label, and cmpMark gives the multiplier applied to the FZ50180R
                                ' quantity.
                                rptRet = .setFieldLines(dataCount + 1, "取引", kName(CType(zaiArray.Item(CType(datacounter, Integer)).FZ50010R, String), CType(zaiArray.Item(CType(datacounter, Integer)).FZ50020R, String)))
                                totalNyu = CType(zaiArray.Item(CType(datacounter, Integer)).FZ50180R * cmpMark(CType(zaiArray.Item(CType(datacounter, Integer)).FZ50010R, String), CType(zaiArray.Item(CType(datacounter, Integer)).FZ50020R, String)), Single)

                                '在庫異動データの取引先コードで取引先名を検索

                                '出庫計上データ場合は伝票日付を基準にカウント
                                If zaiArray.Item(CType(datacounter, Integer)).FZ50010R = "5" Then

                                    'セット変数
                                    work = CType(zaiArray.Item(CType(datacounter, Integer)).FZ50070R, Object)

                                    'IndexOfで該当レコードのインデックスを取得
                                    print_key = Bwork.IndexOf(work)

                                    '該当データがあれば次の処理に移行
                                    If print_key <> -1 Then

                                        '取引先名をAdd
                                        rptRet = .setFieldLines(dataCount + 1, "取引先名", wSyu(CType(print_key, Integer)).FT10030R)

                                    End If

                                    ' Rows with FZ50010R = "5" are issues: the partner name comes
                                    ' from wSyu via Bwork and the quantity goes into the issue
                                    ' column; an unmatched code leaves the partner name blank.
                                    rptRet = .setFieldLines(dataCount + 1, "出庫数量", Format(totalNyu, editSu(0)))

                                Else
                                    'アサインした変数を用いて該当データの取引先名を取得
                                    'セット変数
                                    nyus = CType(zaiArray.Item(CType(datacounter, Integer)).FZ50070R, Object)

                                    'IndexOfで該当レコードのインデックスを取得
                                    print_key = Awork.IndexOf(nyus)

                                    '該当データがあれば次の処理に移行
                                    If print_key <> -1 Then

                                        '取引先名をAdd
                                        rptRet = .setFieldLines(dataCount + 1, "取引先名", wNyu(CType(print_key, Integer)).FT10030R)

                                    End If

                                    ' All other kinds are receipts, matched against Awork/wNyu and
                                    ' printed in the receipt column.
                                    rptRet = .setFieldLines(dataCount + 1, "入庫数量", Format(totalNyu, editSu(0)))

                                    '-- change_v1.7 入庫・出庫は別行に. 入庫数で計算

                                End If

                                ' Issues subtract the raw FZ50180R, while the other kinds add
                                ' FZ50180R times cmpMark; from a balance of 100, a receipt of 30
                                ' with multiplier 1 gives 130, then an issue of 20 gives 110.
                                If zaiArray.Item(CType(datacounter, Integer)).FZ50010R = "5" Then
                                    '在庫異動区分が出庫系の場合
                                    pageTotalNyu = pageTotalNyu - CType(zaiArray.Item(CType(datacounter, Integer)).FZ50180R, Single)
                                Else
                                    '在庫異動区分が入庫系の場合
                                    pageTotalNyu = pageTotalNyu + CType(cmpMark(CType(zaiArray.Item(CType(datacounter, Integer)).FZ50010R, String), CType(zaiArray.Item(CType(datacounter, Integer)).FZ50020R, String)) * zaiArray.Item(CType(datacounter, Integer)).FZ50180R, Single)
                                End If

                                '残数表示
                                rptRet = .setFieldLines(dataCount + 1, "差引数量", Format(pageTotalNyu, editSu(0)))

                                rptRet = .setFieldLines(dataCount + 1, "備考", zaiArray.Item(CType(datacounter, Integer)).FZ50230R)

                                ' Advances to the next line only after every field of this row has
                                ' been set.
                                dataCount = dataCount + 1

                            Next

                            ' Called once per printed item, always with the whole ledger list and
                            ' the selected date.
                            blnSuke = FZ60TG(selDate, zaikoArrayList)

                            '在庫金額計算
                            stockMoney = zaikoTanka(CType(zaicounter, Integer), zaikoArrayList)

                            '在庫金額
                            Dim cmpDec1 As Long = cmpDec(pageTotalNyu, stockMoney)
                            Dim strtempstr As String = Nothing
                            ' The unit price is right-aligned in a width of 10 with two decimals,
                            ' so 123.4 prints as "    123.40"; the stock amount from cmpDec of the
                            ' final balance and that price is printed with thousands separators.
                            strtempstr = "【次月繰越】(評価単価:" & String.Format("{0,10:######0.00}", CType(stockMoney, Object)) & ")"

                            ' The carry-forward line uses the next free line after the last
                            ' movement row, showing the final balance as the closing quantity.
                            rptRet = .setFieldLines(dataCount + 1, "取引先名", strtempstr)
                            rptRet = .setFieldLines(dataCount + 1, "差引数量", Format(pageTotalNyu, editSu(0)))
                            rptRet = .setFieldLines(dataCount + 1, "備考", "(在庫金額" & Format(cmpDec1, "#,##0") & ")")

                            ' Flushes the item's last page before moving to the next item.
                            rptRet = .DrawForm()
                            If rptRet <> 0 Then
                                Return False
                            End If

                        End If

                    End If

                    ' Progress advances for every ledger item, whether or not it produced pages.
                    barDisp("入出庫台帳", zaicounter, zaikoArrayList.Count, Nothing)

                Next zaicounter

                '閉じる
                rptRet = .EndDoc
                ' EndDoc must succeed before the document can be previewed or printed.
                If rptRet <> 0 Then
                    Return False
                End If

                'エラーコード処理(バッチ処理)
                Call barDisp(Nothing, 0L, 0L, "入出庫台帳")

                ' pageNo stays 0 only when no item printed a page; in that case nothing is shown
                ' or printed, yet the function still returns True.
                If pageNo > 0 Then

                    If blnPreView Then
                        ' After Preview renders the document, frmKanriPrint is placed at (30, 30)
                        ' as an MDI child of ShelfNeo and brought to the front.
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
                        'プレビューでない場合直接印刷
                        .Print()
                    End If

                End If

            End With

            ' Restores the cursor set to WaitCursor while items were being read.
            Cursor.Current = Cursors.Default

            Return True

        Catch excpt As Exception

            ' Rethrows so the caller handles failures from the queries and from the report
            ' component.
            Throw

        End Try

    End Function

End Class
