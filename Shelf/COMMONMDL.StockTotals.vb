' Shared stock and sales helpers: Excel print layout, seeding a stocktake table for a date with
' opening unit prices, and building day and month-to-date totals from transaction rows. Fetch
' helpers fill ArrayLists with row objects whose fields are read through late binding, which
' Option Strict Off permits. SQL is built as text, with single quotes in caller values doubled.
' The two totals routines write into Long arrays supplied by the caller instead of returning them.
' Small lookups turn code strings into fixed labels.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Module COMMONMDL

    Private f As Long

    ''' <summary>
    ''' 印刷設定をページ設定する
    ''' </summary>
    Public Function printSetup(ByVal ws As Object, ByVal titleRow As String, Optional ByVal endRow As Long = 0, Optional ByVal endCol As Long = 0) As Boolean

        Try
            With ws.pageSetup
                ' A Long compared with Nothing is compared with 0, so the default endRow leaves
                ' the existing print area unchanged; endCol is read only when endRow is set.
                If endRow <> Nothing Then .PrintArea = ws.Range(ws.Cells(1, 1), ws.Cells(endRow, endCol)).Address
                .Orientation = xlLandscape
                ' Zoom must be False for the FitToPages settings to apply; with FitToPagesTall
                ' False, the sheet fits one page wide and runs to as many pages tall as needed.
                .Zoom = False
                .FitToPagesTall = False
                .FitToPagesWide = 1
                .PrintTitleRows = titleRow                  'タイトル行
                .PrintTitleColumns = ""                     'タイトル列
                ' &P and &N are Excel footer codes for the current page and the total page count,
                ' giving text such as 2/5 followed by the label.
                .CenterFooter = "&P/&Nﾍﾟｰｼﾞ"                'フッター位置　ページ番号
            End With

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 棚卸しデータ書き込み
    ''' </summary>
    ''' <param name="tanaDate">棚卸日</param>
    ''' <returns>エラーメッセージ</returns>
    Public Function FZ60INS(ByVal tanaDate As String) As String

        Dim errMsg As String = Nothing

        Dim sqlStmt As String = Nothing
        Dim s30Data As New ArrayList            '商品マスタデータ
        Dim z60Data As New ArrayList            '棚卸データ
        Dim ii As Integer = 0
        Dim zaiTanka As Single = 0              '在庫単価
        Dim z60020Al As New ArrayList           '前回在庫基準日付（当日は入らない)
        Dim z60020Al2 As New ArrayList
        Dim i As Long = 0

        Try
            sqlStmt &= "select * from FS30 where FS30120 = '1'"
            ' Only products with FS30120 = '1' are fetched; if the fetch returns False, no SQL
            ' runs and the message below is returned.
            If fetchFS30(sqlStmt, s30Data) = True Then
                Cursor.Current = Cursors.WaitCursor
                sqlStmt = Nothing

                '在庫棚卸確認
                sqlStmt = "select * from FZ60 where FZ60010 ='" & Replace(tanaDate, "'", "''") & " '"
                fetchFZ60(sqlStmt, z60Data)
                Dim tnAl As New ArrayList
                '当日指定日の棚卸を探す

                For i = 0 To z60Data.Count - 1
                    ' Codes already stocktaken on tanaDate go into tnAl, so a rerun for the same
                    ' date skips those products instead of inserting them again.
                    tnAl.Add(z60Data(i).FZ60020R)
                Next

                sqlStmt = Nothing
                sqlStmt = "select * from FZ60 where FZ60010 <'" & Replace(tanaDate, "'", "''") & " '"
                ' Sorting by code and then by date descending keeps each product's earlier rows
                ' together, newest first, which the IndexOf and LastIndexOf range below relies on.
                sqlStmt &= " order by FZ60020,FZ60010 DESC"
                If fetchFZ60(sqlStmt, z60020Al) Then
                    For i = 0 To z60020Al.Count - 1
                        ' z60020Al2 holds only the codes and lines up index for index with
                        ' z60020Al, so a position found in one addresses the full row in the
                        ' other.
                        z60020Al2.Add(z60020Al(i).FZ60020R)
                    Next

                End If

                'INSERT文設定
                sqlStmt = Nothing
                For ii = 0 To s30Data.Count - 1
                    Dim jj As Integer = tnAl.IndexOf(s30Data(ii).FS30010R)
                    Dim flg As Boolean = False
                    If jj = -1 Then
                        '単価取得
                        Dim iii As Long = 0
                        Dim lstIdx As Long = 0
                        iii = z60020Al2.IndexOf(s30Data(ii).FS30010R)
                        lstIdx = z60020Al2.LastIndexOf(s30Data(ii).FS30010R)

                        Dim jjj As Long = 0
                        ' Example: with codes B,B,C,C,C, product C gets iii = 2 and lstIdx = 4, so
                        ' rows 2 to 4 are scanned newest first; a product absent from earlier
                        ' stocktakes gets -1 and skips the scan.
                        If Not iii = -1 And Not lstIdx = -1 Then
                            For jjj = iii To lstIdx
                                ' The price comes from the most recent earlier stocktake with a
                                ' nonzero FZ60050. Without one the master price FS30080 is used.
                                If z60020Al(jjj).FZ60050R <> 0 Then
                                    zaiTanka = z60020Al(jjj).FZ60060R
                                    flg = True
                                    Exit For
                                End If
                            Next
                        End If

                        ' zaiTanka is set either here or in the loop for every inserted product,
                        ' so a price never carries over from the previous product.
                        If flg = False Then
                            zaiTanka = s30Data(ii).FS30080R
                        End If

                        ' Each INSERT ends with a semicolon and is appended to one string, so all
                        ' new rows go to exeSQL as a single batch after the loop.
                        sqlStmt &= "insert into FZ60(FZ60010,FZ60020,"
                        sqlStmt &= "FZ60030,FZ60040,FZ60050,"
                        sqlStmt &= "FZ60060,FZ60070,FZ60080) values("
                        sqlStmt &= "'" & Replace(tanaDate, "'", "''") & "',"
                        sqlStmt &= "'" & Replace(s30Data(ii).FS30010R & "", "'", "''") & "',"
                        sqlStmt &= "'" & Replace(s30Data(ii).FS30020R & "", "'", "''") & "',"
                        sqlStmt &= "'" & Replace(s30Data(ii).FS30100R & "", "'", "''") & "',"
                        ' The new row starts with 0 in FZ60050 and FZ60070 and a single space in
                        ' FZ60080; only FZ60060 takes the chosen price.
                        sqlStmt &= 0 & ","
                        sqlStmt &= zaiTanka & ","
                        sqlStmt &= 0 & ","
                        sqlStmt &= "' ');"
                    End If
                Next

                ' On failure the error goes to errProc, and errMsg is still Nothing when returned.
                If exeSQL(sqlStmt, Nothing, Nothing) = False Then
                    errProc("COMMONMDL-FZ60INS", "棚卸データ作成に失敗しました")
                End If
                Cursor.Current = Cursors.Default
            Else
                errMsg = "商品データが未登録です"
            End If

            Return errMsg
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 在庫マスタ配列チェック
    ''' </summary>
    ''' <param name="zaikoR">配列　要素1以上ならTrue</param>
    Public Function blnZaiPrt(ByRef zaikoR As FETCHCLS.Zaiko()) As Boolean

        Dim count As Integer = Nothing
        Try
            blnZaiPrt = True
            count = UBound(zaikoR)
        Catch ex As Exception
            blnZaiPrt = False
        End Try
    End Function

    ''' <summary>
    ''' With denKub "3", trKub 1, 2 and anything else map to 仕入, 返品 and 値引; for any other denKub,
    ''' only trKub "2" gives 出庫, and every other case returns Nothing.
    ''' </summary>
    Public Function kName(ByVal denKub As String, ByVal trKub As String) As String

        Dim kubun As String = Nothing

        Try
            If denKub = "3" Then
                If trKub = "1" Then
                    kubun = "仕入"
                ElseIf trKub = "2" Then
                    kubun = "返品"
                Else
                    '値引
                    kubun = "値引"
                End If

            Else
                If trKub = "2" Then
                    kubun = "出庫"
                End If
            End If

            Return kubun
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Two-character labels are padded with a full-width space to match the width of
    ''' three-character ones; codes outside 1 to 8 return Nothing.
    ''' </summary>
    Public Function hName(ByVal trKub As String) As String

        Dim kinName As String = Nothing

        Try
            Select Case trKub

                Case "1" : kinName = "現金　"

                Case "2" : kinName = "小切手"

                Case "3" : kinName = "振込　"

                Case "4" : kinName = "手数料"

                Case "5" : kinName = "手形　"

                Case "6" : kinName = "相殺　"

                Case "7" : kinName = "値引　"

                Case "8" : kinName = "調整　"

            End Select

            Return kinName
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills five slots in each array: the day array for fromDate only, and the month array from
    ''' the month start through fromDate. Both arrays need at least five elements.
    ''' </summary>
    Public Function gk1Syu(ByVal denKub As String, ByVal fromDate As String, ByRef in1Dtb() As Long, ByRef in1Mtb() As Long) As Boolean
        Dim fd As New fromToDate

        Dim fz50Alist As New ArrayList
        Dim sqlStmt As String = Nothing
        Dim i As Long = Nothing

        Try
            If fromToSet(fromDate, fd) = True Then

                For i = 0 To 4
                    in1Dtb(i) = 0
                    in1Mtb(i) = 0
                Next

                '今月対開始
                '取得文字列を定義する

                sqlStmt = "select * from FZ50 where FZ50010 = '" & Replace(denKub, "'", "''") & "'"

                sqlStmt &= " and FZ50040 between '" & fd.startDay & "'"
                sqlStmt &= " and '" & Replace(fromDate, "'", "''") & "'"
                ' Rows with FZ50060 = 99 are left out of the amounts and counted separately below.
                sqlStmt &= " and FZ50060 <> " & 99

                If fetchMei(sqlStmt, fz50Alist) Then
                    For i = 0 To fz50Alist.Count - 1
                        '消費税処理
                        If isZei(fz50Alist(i).FZ50120R) = False Then

                            If fromDate = fz50Alist(i).FZ50040R Then
                                ' FZ50020R picks the slot: a row with code "2", amount 500 and
                                ' date equal to fromDate adds 500 to in1Dtb(1) and to in1Mtb(1).
                                in1Dtb(CInt(fz50Alist(i).FZ50020R) - 1) += fz50Alist(i).FZ50200R
                            End If
                            in1Mtb(CInt(fz50Alist(i).FZ50020R) - 1) += fz50Alist(i).FZ50200R
                        Else
                            '非課税の処理
                            If fz50Alist(i).FZ50020R <> "1" Then

                                ' When isZei is True, amounts with any code other than "1" are
                                ' negated on the fetched row, and all such amounts go into slot 3.
                                fz50Alist(i).FZ50200R = fz50Alist(i).FZ50200R * -1

                            End If
                            If fromDate = fz50Alist(i).FZ50040R Then
                                in1Dtb(3) += fz50Alist(i).FZ50200R
                            End If
                            in1Mtb(3) += fz50Alist(i).FZ50200R
                        End If
                    Next

                    '当日を計算
                    sqlStmt = Nothing
                    sqlStmt = "select distinct FZ50050 from FZ50 where FZ50010 = '" & Replace(denKub, "'", "''") & "'"
                    sqlStmt &= " and FZ50040 = '" & Replace(fromDate, "'", "''") & "'"
                    sqlStmt &= " and FZ50060 = " & 99

                    ' Slot 4 is overwritten with the number of distinct FZ50050 values flagged 99
                    ' on fromDate, replacing any amount added there above.
                    in1Dtb(4) = tbDataCnt(sqlStmt)

                    sqlStmt = Nothing
                    sqlStmt = "select distinct FZ50050 from FZ50 where FZ50010 = '" & Replace(denKub, "'", "''") & "'"
                    sqlStmt &= " and FZ50040 between '" & fd.startDay & "'"
                    sqlStmt &= " and '" & fd.endDay & "'"
                    sqlStmt &= " and FZ50060 = " & 99

                    ' Unlike the amounts, this month count uses the full range from startDay to
                    ' endDay, not just up to fromDate.
                    in1Mtb(4) = tbDataCnt(sqlStmt)

                End If
            Else
                errProc("COMMONMDL-gk1Syu", "日付の取得に失敗しました。")
            End If
            ' True is returned even when fromToSet fails, after errProc has been called, so the
            ' return value does not show whether the arrays were filled.
            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same flow as gk1Syu with nine slots and no tax branch: amount slots 0 to 7 come from
    ''' FZ50020R minus 1, and slot 8 holds the distinct-document count.
    ''' </summary>
    Public Function gk2Syu(ByVal denKub As String, ByVal fromDate As String, ByRef in2Dtb() As Long, ByRef in2Mtb() As Long) As Boolean
        Dim fd As New fromToDate

        Dim fz50Alist As New ArrayList
        Dim sqlStmt As String = Nothing
        Dim i As Long = Nothing

        Try
            If fromToSet(fromDate, fd) = True Then

                For i = 0 To 8
                    in2Dtb(i) = 0
                    in2Mtb(i) = 0
                Next

                '今月対開始
                '取得文字列を定義する

                sqlStmt = "select * from FZ50 where FZ50010 = '" & Replace(denKub, "'", "''") & "'"

                sqlStmt &= " and FZ50040 between '" & fd.startDay & "'"
                sqlStmt &= " and '" & Replace(fromDate, "'", "''") & "'"
                sqlStmt &= " and FZ50060 <> " & 99

                If fetchMei(sqlStmt, fz50Alist) Then
                    For i = 0 To fz50Alist.Count - 1
                        If fromDate = fz50Alist(i).FZ50040R Then
                            in2Dtb(CInt(fz50Alist(i).FZ50020R) - 1) += fz50Alist(i).FZ50200R
                        End If
                        in2Mtb(CInt(fz50Alist(i).FZ50020R) - 1) += fz50Alist(i).FZ50200R
                    Next

                    '当日を計算
                    sqlStmt = Nothing
                    sqlStmt = "select distinct FZ50050 from FZ50 where FZ50010 = '" & Replace(denKub, "'", "''") & "'"
                    sqlStmt &= " and FZ50040 = '" & Replace(fromDate, "'", "''") & "'"
                    sqlStmt &= " and FZ50060 = " & 99

                    in2Dtb(8) = tbDataCnt(sqlStmt)

                    sqlStmt = Nothing
                    sqlStmt = "select distinct FZ50050 from FZ50 where FZ50010 = '" & Replace(denKub, "'", "''") & "'"
                    sqlStmt &= " and FZ50040 between '" & fd.startDay & "'"
                    sqlStmt &= " and '" & fd.endDay & "'"
                    sqlStmt &= " and FZ50060 = " & 99

                    ' Both counts overwrite slot 8, so an amount with FZ50020R "9" added above is
                    ' lost.
                    in2Mtb(8) = tbDataCnt(sqlStmt)

                End If
            Else
                errProc("COMMONMDL-gk2Syu", "日付の取得に失敗しました。")
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns zaiTgTanka for element i when it is nonzero, otherwise zaiTanka; an out-of-range i
    ''' makes the ArrayList throw, and the Catch passes the exception on.
    ''' </summary>
    Public Function zaikoTanka(ByVal i As Integer, ByRef zaikoArrayList As ArrayList) As Single

        Try
            '単価のチェック
            If zaikoArrayList(i).zaiTgTanka <> 0 Then
                zaikoTanka = zaikoArrayList(i).zaiTgTanka
            Else
                zaikoTanka = zaikoArrayList(i).zaiTanka
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

End Module
