' Lays out three inventory reports on the print page through prtProc, one page per call: the
' inventory entry sheet, the same sheet broken by shelf number, and the inventory difference list.
' Each page function walks FZ60ArrayList from a start index kept in a Static variable and prints
' only records whose FZ60020R is found among the zaiCode values of zaikoArrayList. It returns True
' as soon as a page is full, so the caller asks for the next page with another call. Page numbers
' and totals are also Static, carry across the calls of one job, and are zeroed only when the last
' record is printed and False is returned.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Collections
Partial Public Class frmTana
    Inherits System.Windows.Forms.Form

#Region " Printメソッド "


#Region " 棚卸記入表Print"


    ''' <summary>
    ''' Returns True when the page filled up with records still left, and False after the last
    ''' record and the total row. Callers must keep calling until False so the Static state is reset
    ''' for the next job.
    ''' </summary>
    Private Function 棚卸記入表PrintMei() As Boolean
        Dim lngPtr As Long
        Dim lngCommenceRowPos As Long
        Dim lngFinishRowPos As Long
        Dim PrintLineMax As Integer         '１ページ当りの最大印字行数
        Dim lngSu1 As Long

        '＃合計仮変数
        Static intNextNo As Integer
        ' Running sum of the amount column over all pages of the job, printed on the total row.
        Static lngimtLoop As Long
        ' Index in FZ60ArrayList where the next call resumes; 0 for a fresh job.
        Static kekStartPos As Integer
        Dim lngSukey As Long

        ' Row 4 holds the column captions, so detail rows begin at row 5 after the increment
        ' below.
        lngCommenceRowPos = 4                                           '// スタート位置
        '＃合計初期化
        Static intPageNo As Integer = 0
        PrintLineMax = 54                                               '１ページあたりの印字行数

        Try
            Cursor.Current = Cursors.WaitCursor                         '砂時計カーソル

            '***在庫マスターから参照
            Dim zaiCodeArrayList As New ArrayList
            ' Parallel list of codes, so IndexOf gives the zaikoArrayList position of a record's
            ' product. Member access on ArrayList items relies on late binding under Option Strict
            ' Off.
            For lngPtr = 0 To zaikoArrayList.Count - 1
                zaiCodeArrayList.Add(zaikoArrayList(lngPtr).zaiCode)    'コードを追加
            Next lngPtr

            '***分類マスターから参照
            Dim FS40ZokuseiArraylist As New ArrayList
            ' Same pattern for the classification master: an index found in FS40ZokuseiArraylist
            ' also indexes FS40ArrayList.
            If FS40ArrayList.Count <> 0 Then
                For lngPtr = 0 To FS40ArrayList.Count - 1
                    FS40ZokuseiArraylist.Add(FS40ArrayList(lngPtr).FS40010R)
                Next lngPtr
            End If

            For intNextNo = kekStartPos To FZ60ArrayList.Count - 1      'ループスタート
                ' Records whose product code is not in the stock master give -1 and are skipped
                ' entirely: they are not printed, not totalled and cannot trigger a header.
                lngSukey = zaiCodeArrayList.IndexOf(FZ60ArrayList(intNextNo).FZ60020R)
                If lngSukey <> -1 Then
                    '// ヘッダープリント
                    If lngCommenceRowPos = 4 Then
                        ' The counter is 4 only before the first detail row of this call, so the
                        ' header and page number print once per page, and only if a matching
                        ' record remains.
                        intPageNo = intPageNo + 1                       'ページNO加算
                        棚卸記入表ヘッダーPrint(intPageNo)
                        lngCommenceRowPos = 4
                    End If
                    ' Worked example: rows fill from 5. At 54 the counter is not over the limit,
                    ' so one more row goes to 55, and the next record finds 55 > 54, giving 51
                    ' detail rows per page. That record's index is saved so the next call prints
                    ' it first.
                    If lngCommenceRowPos > PrintLineMax Then            '印字行数OVER
                        kekStartPos = intNextNo                         'ページ開始位置の初期設定
                        Return True                                     'ページＯERのときは終わり
                    End If

                    lngCommenceRowPos = lngCommenceRowPos + 1
                    '商品コード印字
                    prtProc(lngCommenceRowPos, 20, FZ60ArrayList(intNextNo).FZ60020R)
                    '商品名印字
                    prtProc(lngCommenceRowPos, 160, cvCharByte(zaikoArrayList(lngSukey).zaiName, 1, 30))

                    '分類印字
                    '//見出し分類マスターより分類名称抽出
                    lngFinishRowPos = FS40ZokuseiArraylist.IndexOf(FZ60ArrayList(intNextNo).FZ60030R)
                    ' When the classification code has no master entry, the raw code is printed in
                    ' its place.
                    If lngFinishRowPos <> -1 Then
                        prtProc(lngCommenceRowPos, 470, cvCharByte(FS40ArrayList(lngFinishRowPos).FS40020R, 1, 6))
                    Else
                        prtProc(lngCommenceRowPos, 470, FZ60ArrayList(intNextNo).FZ60030R)
                    End If

                    '棚番印字
                    prtProc(lngCommenceRowPos, 540, cvCharByte(FZ60ArrayList(intNextNo).FZ60040R, 1, 4))
                    '帳簿数
                    prtProc(lngCommenceRowPos, 590, String.Format("{0,6:#####0}", FZ60ArrayList(intNextNo).FZ60090R))
                    '棚卸数
                    If FZ60ArrayList(intNextNo).FZ60050R <> 0 Then
                        ' Reached only for a nonzero count, so a zero count leaves the column
                        ' blank.
                        prtProc(lngCommenceRowPos, 660, String.Format("{0,6:" & editSu(6) & "}", FZ60ArrayList(intNextNo).FZ60050R))
                    End If
                    '単価
                    prtProc(lngCommenceRowPos, 730, String.Format("{0,10:######0.00}", FZ60ArrayList(intNextNo).FZ60060R))
                    '金額
                    lngSu1 = cmpDec(FZ60ArrayList(intNextNo).FZ60050R, FZ60ArrayList(intNextNo).FZ60060R)
                    ' With a format made only of # placeholders, an amount of 0 prints as blanks.
                    prtProc(lngCommenceRowPos, 840, String.Format("{0,11:###,###,###}", lngSu1))
                    '合計
                    lngimtLoop = lngimtLoop + lngSu1
                End If
            Next intNextNo

            '◆最終行（合計行）
            prtProc(lngCommenceRowPos + 1, 160, "□□ 合計 □□")
            ' The total row sits directly below the last detail row of the final page. If that
            ' call found no matching record, the total lands on row 5 under no header.
            prtProc(lngCommenceRowPos + 1, 840, String.Format("{0,11:###,###,###}", lngimtLoop))

            ' Zeroing the Static state here lets the next job start at record 0 on page 1 with a
            ' fresh total.
            kekStartPos = 0
            intPageNo = 0
            lngimtLoop = 0
            Cursor.Current = Cursors.Default                            '砂時計カーソル
            Return False
        Catch ex As Exception
            ' Rethrown to the caller unchanged.
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Same page loop as 棚卸記入表PrintMei, but it also starts a new page whenever the shelf number
    ''' FZ60040R changes and prints no total row. It returns True while pages remain.
    ''' </summary>
    Private Function 棚卸記入表Print棚番() As Boolean
        Dim lngPtr As Long
        Dim lngCommenceRowPos As Long
        Dim lngFinishRowPos As Long
        Dim PrintLineMax As Integer         '１ページ当りの最大印字行数
        Dim lngSu1 As Long

        '＃合計仮変数
        Static intNextNo As Integer
        Static lngimtLoop As Long
        Static K2StartPos As Integer
        Dim lngSukey As Long
        Dim strSaveTrk As String

        lngCommenceRowPos = 4                                           '// スタート位置
        '＃合計初期化
        Static intPageNo As Integer = 0
        PrintLineMax = 54                                               '１ページあたりの印字行数
        ' strSaveTrk is local, so each call adopts the shelf of the first matching record on its
        ' page.
        strSaveTrk = Nothing

        Try
            Cursor.Current = Cursors.WaitCursor                         '砂時計カーソル

            '***在庫マスターから参照
            Dim zaiCodeArrayList As New ArrayList
            For lngPtr = 0 To zaikoArrayList.Count - 1
                zaiCodeArrayList.Add(zaikoArrayList(lngPtr).zaiCode)    'コードを追加
            Next lngPtr

            '***分類マスターから参照
            Dim FS40ZokuseiArraylist As New ArrayList
            If FS40ArrayList.Count <> 0 Then
                For lngPtr = 0 To FS40ArrayList.Count - 1
                    FS40ZokuseiArraylist.Add(FS40ArrayList(lngPtr).FS40010R)
                Next lngPtr
            End If

            For intNextNo = K2StartPos To FZ60ArrayList.Count - 1    'ループスタート
                lngSukey = zaiCodeArrayList.IndexOf(FZ60ArrayList(intNextNo).FZ60020R)
                If lngSukey <> -1 Then
                    '// ヘッダープリント
                    If lngCommenceRowPos = 4 Then
                        intPageNo = intPageNo + 1                       'ページNO
                        棚卸記入表ヘッダーPrint(intPageNo)
                        lngCommenceRowPos = 4
                    End If
                    If lngCommenceRowPos > PrintLineMax Then            '印字行数OVER
                        K2StartPos = intNextNo                          'ページ開始位置の初期設定
                        Return True                                     'ページＯERのときは終わり
                    End If

                    '棚番で改頁
                    If strSaveTrk Is Nothing Then                       '初期値発生時
                        ' Example: records with shelves A, A, B print A and A on this page. At B
                        ' the index is saved and True is returned, so the next call opens a page
                        ' beginning with B. Records of one shelf that are not adjacent in
                        ' FZ60ArrayList land on separate pages.
                        strSaveTrk = FZ60ArrayList(intNextNo).FZ60040R
                    ElseIf strSaveTrk <> FZ60ArrayList(intNextNo).FZ60040R Then
                        K2StartPos = intNextNo                          'ページ開始位置の初期設定
                        strSaveTrk = FZ60ArrayList(intNextNo).FZ60040R  '次棚番初期設定
                        ' The running amount restarts at 0 with each shelf.
                        lngimtLoop = 0
                        Return True                                     'ページＯERのときは終わり
                    End If

                    lngCommenceRowPos = lngCommenceRowPos + 1
                    '商品コード印字
                    prtProc(lngCommenceRowPos, 20, FZ60ArrayList(intNextNo).FZ60020R)
                    '商品名印字
                    prtProc(lngCommenceRowPos, 160, cvCharByte(zaikoArrayList(lngSukey).zaiName, 1, 30))

                    '分類印字
                    '//見出し分類マスターより分類名称抽出
                    lngFinishRowPos = FS40ZokuseiArraylist.IndexOf(FZ60ArrayList(intNextNo).FZ60030R)
                    If lngFinishRowPos <> -1 Then
                        prtProc(lngCommenceRowPos, 470, cvCharByte(FS40ArrayList(lngFinishRowPos).FS40020R, 1, 6))
                    Else
                        prtProc(lngCommenceRowPos, 470, FZ60ArrayList(intNextNo).FZ60030R)
                    End If

                    '棚番印字
                    prtProc(lngCommenceRowPos, 540, cvCharByte(FZ60ArrayList(intNextNo).FZ60040R, 1, 4))
                    '帳簿数
                    prtProc(lngCommenceRowPos, 590, String.Format("{0,6:" & editSu(6) & "}", FZ60ArrayList(intNextNo).FZ60090R))
                    '棚卸数
                    If FZ60ArrayList(intNextNo).FZ60050R > 0 Then
                        ' Only counts above zero are printed; zero and negative counts leave the
                        ' column blank.
                        prtProc(lngCommenceRowPos, 660, String.Format("{0,6:" & editSu(6) & "}", FZ60ArrayList(intNextNo).FZ60050R))
                    End If
                    '単価
                    prtProc(lngCommenceRowPos, 730, String.Format("{0,10:######0.00}", FZ60ArrayList(intNextNo).FZ60060R))
                    '金額
                    lngSu1 = cmpDec(FZ60ArrayList(intNextNo).FZ60050R, FZ60ArrayList(intNextNo).FZ60060R)
                    prtProc(lngCommenceRowPos, 840, String.Format("{0,11:###,###,###}", lngSu1))
                    '合計
                    lngimtLoop = lngimtLoop + lngSu1
                End If
            Next intNextNo

            ' Reset for the next job once every record has been printed.
            K2StartPos = 0
            intPageNo = 0
            lngimtLoop = 0
            Cursor.Current = Cursors.Default                            '砂時計カーソル
            Return False
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Draws the title block shared by both entry-sheet functions. Row 2 holds the year and month
    ''' from the combo boxes, the title, the sortKeyName text, the keiM month count and the page
    ''' number. Row 3 holds today's date and row 4 the captions.
    ''' </summary>
    Private Sub 棚卸記入表ヘッダーPrint(ByVal intPageNo As Integer)
        Try
            ':::年月度表示
            prtProc(2, 20, cmbNen.Text & "年" & cmbMonth.Text & "月度分")
            prtProc(2, 310, "≪　棚卸記入表　≫")
            '分類
            prtProc(2, 510, "【" & sortKeyName() & "】")
            prtProc(2, 710, "(期首より" & keiM(cmbMonth.Text) & "ケ月)")
            ' Page number padded to width 2, e.g. page 3 gives "Page.  3".
            prtProc(2, 870, "Page. " & String.Format("{0,2:#0}", intPageNo))

            prtProc(3, 20, CStr(Date.Today) & "作成")

            ' Caption x positions follow the detail columns. The price and amount captions sit
            ' right of their data at 730 and 840, which is right-aligned within fixed widths.
            prtProc(4, 20, "商品ｺｰﾄﾞ")
            prtProc(4, 160, "商　品　名")
            prtProc(4, 470, "分類")
            prtProc(4, 540, "棚番")
            prtProc(4, 590, "帳簿数")
            prtProc(4, 660, "棚卸数")
            prtProc(4, 750, "棚卸単価")
            prtProc(4, 870, "棚卸金額")

        Catch ex As Exception
            Throw
        End Try
    End Sub


#End Region

#Region " 棚卸一覧表Print"


    ''' <summary>
    ''' Prints one page of the difference list. For each matching record it shows the book count,
    ''' counted quantity, their difference, unit price, book amount, counted amount and difference
    ''' amount. Three Static totals carry across pages onto a final total row. Returns True while
    ''' pages remain and False after the total row.
    ''' </summary>
    Private Function 棚卸一覧表PrintMei() As Boolean
        Dim lngPtr As Long
        Dim lngCommenceRowPos As Long
        Dim lngFinishRowPos As Long
        Dim PrintLineMax As Integer         '１ページ当りの最大印字行数
        Dim lngSukey As Long

        Dim intKa As Single
        Dim intS1 As Long
        Dim intS2 As Long
        Dim intSium As Long

        Static intNextNo As Integer
        Static K3StartPos As Integer

        ' The FZ60CNT result only gates the difference columns. When it is not above 0, intKa and
        ' intSium keep their initial 0 on every row.
        Dim FZ60Count As Single = FZ60CNT(FZ60ArrayList)            ' 該当データ数
        lngCommenceRowPos = 4                                           '// スタート位置

        '＃合計初期化
        Static intPageNo As Integer = 0
        PrintLineMax = 54                                               '１ページあたりの印字行数
        intKa = 0
        intSium = 0
        intS1 = 0
        intS2 = 0
        '＃合計仮変数
        Static lngimtLoop(2) As Long
        ' lngimtLoop holds three job totals across calls: (0) book amount, (1) counted amount, (2)
        ' difference amount.
        Try
            Cursor.Current = Cursors.WaitCursor                         '砂時計カーソル

            '***在庫マスターから参照
            Dim zaiCodeArrayList As New ArrayList
            For lngPtr = 0 To zaikoArrayList.Count - 1
                zaiCodeArrayList.Add(zaikoArrayList(lngPtr).zaiCode)    'コードを追加
            Next lngPtr

            '***分類マスターから参照
            Dim FS40ZokuseiArraylist As New ArrayList
            If FS40ArrayList.Count <> 0 Then
                For lngPtr = 0 To FS40ArrayList.Count - 1
                    FS40ZokuseiArraylist.Add(FS40ArrayList(lngPtr).FS40010R)
                Next lngPtr
            End If

            For intNextNo = K3StartPos To FZ60ArrayList.Count - 1     'ループスタート
                lngSukey = zaiCodeArrayList.IndexOf(FZ60ArrayList(intNextNo).FZ60020R)
                If lngSukey <> -1 Then
                    '// ヘッダープリント
                    If lngCommenceRowPos = 4 Then
                        intPageNo = intPageNo + 1                       'ページNO加算
                        棚卸一覧表ヘッダーPrint(intPageNo)
                        lngCommenceRowPos = 4
                    End If
                    If lngCommenceRowPos > PrintLineMax Then            '印字行数OVER
                        K3StartPos = intNextNo                          'ページ開始位置の初期設定
                        Return True                                     'ページＯERのときは終わり
                    End If

                    lngCommenceRowPos = lngCommenceRowPos + 1
                    '商品コード印字
                    prtProc(lngCommenceRowPos, 20, FZ60ArrayList(intNextNo).FZ60020R)
                    '商品名印字
                    prtProc(lngCommenceRowPos, 160, cvCharByte(zaikoArrayList(lngSukey).zaiName, 1, 30))
                    '分類印字
                    '//見出し分類マスターより分類名称抽出
                    lngFinishRowPos = FS40ZokuseiArraylist.IndexOf(FZ60ArrayList(intNextNo).FZ60030R)
                    If lngFinishRowPos <> -1 Then
                        prtProc(lngCommenceRowPos, 470, cvCharByte(FS40ArrayList(lngFinishRowPos).FS40020R, 1, 6))
                    Else
                        prtProc(lngCommenceRowPos, 470, FZ60ArrayList(intNextNo).FZ60030R)
                    End If

                    '棚番印字
                    prtProc(lngCommenceRowPos, 540, cvCharByte(FZ60ArrayList(intNextNo).FZ60040R, 1, 4))

                    '帳簿数
                    prtProc(lngCommenceRowPos, 590, String.Format("{0,6:" & editSu(6) & "}", FZ60ArrayList(intNextNo).FZ60090R))

                    '棚卸数
                    prtProc(lngCommenceRowPos, 660, String.Format("{0,6:" & editSu(6) & "}", FZ60ArrayList(intNextNo).FZ60050R))
                    '差異
                    If FZ60Count > 0 Then
                        ' Example: a book count of 10 and a counted 8 give -2.
                        intKa = FZ60ArrayList(intNextNo).FZ60050R - FZ60ArrayList(intNextNo).FZ60090R
                    End If
                    prtProc(lngCommenceRowPos, 730, String.Format("{0,6:" & editSu(6) & "}", intKa))
                    '単価
                    prtProc(lngCommenceRowPos, 800, String.Format("{0,10:######0.00}", FZ60ArrayList(intNextNo).FZ60060R))
                    '金額
                    intS1 = cmpDec(FZ60ArrayList(intNextNo).FZ60090R, FZ60ArrayList(intNextNo).FZ60060R)  '帳簿在庫
                    lngimtLoop(0) = lngimtLoop(0) + intS1
                    ' The trailing 0 in this format makes a zero book amount print "0". The
                    ' counted and difference columns use only # and print blanks for zero.
                    prtProc(lngCommenceRowPos, 910, String.Format("{0,11:###,###,##0}", intS1))
                    intS2 = cmpDec(FZ60ArrayList(intNextNo).FZ60050R, FZ60ArrayList(intNextNo).FZ60060R)   '棚卸金額
                    lngimtLoop(1) = lngimtLoop(1) + intS2
                    prtProc(lngCommenceRowPos, 1030, String.Format("{0,11:###,###,###}", intS2))
                    If FZ60Count > 0 Then
                        ' Counted amount minus book amount, so a shortfall is negative.
                        intSium = (intS2 - intS1)
                    End If
                    prtProc(lngCommenceRowPos, 1150, String.Format("{0,11:###,###,###}", intSium))
                    lngimtLoop(2) = lngimtLoop(2) + intSium
                End If
            Next intNextNo


            '◆最終行（合計行）
            '罫線 
            prtLine(lngCommenceRowPos + 1, 20, 1250)
            prtProc(lngCommenceRowPos + 1, 160, "◆◇　合計　◇◆")
            prtProc(lngCommenceRowPos + 1, 910, String.Format("{0,11:###,###,##0}", lngimtLoop(0)))
            prtProc(lngCommenceRowPos + 1, 1030, String.Format("{0,11:###,###,###}", lngimtLoop(1)))
            prtProc(lngCommenceRowPos + 1, 1150, String.Format("{0,11:###,###,###}", lngimtLoop(2)))

            ' intNextNo can serve as the counter for clearing the three totals because the next
            ' call starts its loop from K3StartPos, reset here to 0.
            K3StartPos = 0
            intPageNo = 0
            For intNextNo = 0 To 2
                lngimtLoop(intNextNo) = 0
            Next intNextNo
            Cursor.Current = Cursors.Default                            '砂時計カーソル
            Return False
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Header for the difference list. It is the same block as 棚卸記入表ヘッダーPrint, with the difference
    ''' title, the wider column set and the page number moved right to 1080.
    ''' </summary>
    Private Sub 棚卸一覧表ヘッダーPrint(ByVal intPageNo As Integer)
        Try
            ':::年月度表示
            prtProc(2, 20, cmbNen.Text & "年" & cmbMonth.Text & "月度分")
            prtProc(2, 310, "≪　棚卸差異一覧表　≫")
            '分類
            prtProc(2, 510, "【" & sortKeyName() & "】")
            prtProc(2, 710, "(期首より" & keiM(cmbMonth.Text) & "ケ月)")
            prtProc(2, 1080, "Page. " & String.Format("{0,2:#0}", intPageNo))

            prtProc(3, 20, CStr(Date.Today) & "作成")

            prtProc(4, 20, "商品ｺｰﾄﾞ")
            prtProc(4, 160, "商　品　名")
            prtProc(4, 470, "分類")
            prtProc(4, 540, "棚番")
            prtProc(4, 590, "帳簿数")
            prtProc(4, 660, "棚卸数")
            prtProc(4, 730, "差異数")
            prtProc(4, 820, "評価単価")
            prtProc(4, 940, "帳簿在庫")
            prtProc(4, 1060, "棚卸金額")
            prtProc(4, 1180, "差異金額")
            ' Row 5 is also the row of the first detail line on each page.
            prtLine(5, 20, 1250)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#End Region

End Class
