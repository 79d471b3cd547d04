' Builds the figures for a stock list from the Jet database named by DBNAME(). zaikoDataSyu runs a
' caller-supplied query and folds each movement row into the entries of zaikoArrayList, matched by
' zaiCode, splitting them by date into a carry-over total or in-period totals. It then calls
' FZ60TG to copy shelf quantity and unit price for the same date from FZ60. FZ60TANKA looks up the
' price from an earlier FZ60 row for one code, mdbOpt compacts the database file in place, and
' chkSyCode scans FS30 codes for forbidden characters. zaikoDataSyu and chkSyCode share the
' class-level Db and rs, opening and closing them within one call, so their calls must not
' overlap.
Imports System.IO

Partial Public Class FETCHCLS

    'レコードを削除する場合、Jetデータベースエンジンにアクセスする必要があります
    '*********************************************************************
    '* 関数名  :Function FZ60TG(inpDate As String, _
    '*                          ByRef zaikoArrayList As ArrayList) As Boolean
    '* 処理    :'   在庫一覧 棚数状況取得
    '*   ＤＢ   :  FZ60:在庫マスタ
    '*
    '* 引数    :inpDate :入力日付(YYYYMMDD)
    '*
    '*　戻り値 :True - 該当データあり
    '*　　　　  False-該当データなし
    '*
    '*　機能説明:
    '* 
    '* 備考    :
    '*********************************************************************
    Public Shared Function FZ60TG(inpDate As String, _
                                  ByRef zaikoArrayList As ArrayList) As Boolean
        '日付別在庫マスタから資材＆棚数の取得
        Dim strTextSQL As String
        ' Holds the sum of FZ60050R over all rows for the date; entries are copied only when this
        ' total is positive.
        Dim rcount As Long

        'ArrayList格納用
        Dim fz60Arrylist = New ArrayList
        'cnt変数
        Dim intCnt As Long

        Dim j As Integer = 0
        Dim k As Integer = 0

        Try
            strTextSQL = Nothing

            ' The date goes through cnvReki before it is compared with FZ60010, and single quotes
            ' are doubled so the value stays inside the SQL literal.
            strTextSQL = "select * from FZ60 " _
             & "where FZ60010 = '" & Replace(cnvReki(inpDate), "'", "''") & "'"

            rcount = 0
            '条件に該当するデータ読込
            If fetchFZ60(strTextSQL, fz60Arrylist) Then
                'とりあえず条件に合うQtyを算出
                For j = 0 To fz60Arrylist.Count - 1
                    ' For example, rows with FZ60050R of 3, 0 and 2 give 5, so entries are
                    ' updated; if every row is 0, zaikoArrayList is left untouched and the
                    ' function returns the default False.
                    rcount = rcount + fz60Arrylist(j).FZ60050R
                Next
                If rcount > 0 Then
                    '在庫データ有りフラグセット
                    FZ60TG = True
                    Cursor.Current = Cursors.WaitCursor
                    '在庫数分ループし、該当する棚データをセット
                    Dim Arr As New ArrayList
                    ' A parallel list of codes is built so that an IndexOf position is also the
                    ' position in zaikoArrayList; with duplicate codes, only the first entry is
                    ' ever matched.
                    For intCnt = 0 To zaikoArrayList.Count - 1
                        Arr.Add(zaikoArrayList.Item(intCnt).zaiCode)
                    Next
                    Dim idx As Long
                    For j = 0 To fz60Arrylist.Count - 1
                        ' FZ60 rows whose code is not in the list are skipped, and if a code
                        ' appears in several rows, the last row read wins.
                        idx = Arr.IndexOf(fz60Arrylist(j).FZ60020R)
                        If Not idx = -1 Then
                            zaikoArrayList(idx).zaiTgTanaSu = fz60Arrylist(j).FZ60050R
                            zaikoArrayList(idx).zaiTgTanka = fz60Arrylist(j).FZ60060R
                        End If
                    Next
                    ' The wait cursor is set and reset only on the path where quantities exist.
                    Cursor.Current = Cursors.Default
                End If
            End If

        Catch exp As System.Exception
            ' Rethrows the original exception, so the caller sees its stack trace.
            Throw
        End Try
    End Function


    '*********************************************************************
    '* 関数名  :FZ60TANKA(ByVal inpDate As String, ByVal syCode As String) As Single
    '* 処理    :直近の単価を取得する
    '*
    '* 引数1   :inpDate :入力日付(YYYYMMDD)
    '*
    '* 引数2   :syCode :資材コード
    '*
    '* 戻り値  :単価
    '*
    '*　機能説明: 単価を取得する
    '* 
    '* 備考    :
    '*********************************************************************
    Public Shared Function FZ60TANKA(ByVal inpDate As String, ByVal syCode As String) As Single

        Dim strTextSQL As String

        Dim topIndex As Integer
        Dim i As Integer

        Dim flg As Boolean

        Dim Tanka As Single

        ' Arr1 collects the candidate rows for the code that are dated before inpDate; Arr2 holds
        ' only the raw rows from the second branch, before they are filtered.
        Dim Arr1, Arr2 As ArrayList
        Try
            Arr1 = New ArrayList
            Arr2 = New ArrayList
            strTextSQL = Nothing
            topIndex = 0
            i = 0
            ' When reKi() is True, the date filter runs in SQL with inpDate as given; otherwise
            ' every row for the code is fetched, and the date is compared after cnvSeireki
            ' converts FZ60010R.
            If reKi() Then
                strTextSQL &= "select *"
                strTextSQL &= " from FZ60"
                strTextSQL &= " where FZ60010 < '" & Replace(inpDate, "'", "''") & "'"
                strTextSQL &= " and FZ60020 = '" & Replace(syCode, "'", "''") & "'"

                flg = fetchFZ60(strTextSQL, Arr1)

            Else
                strTextSQL = "select * from FZ60 " _
                     & "where FZ60020 = '" & Replace(syCode, "'", "''") & "'"

                Dim r As Long
                r = 0
                If fetchFZ60(strTextSQL, Arr2) Then
                    For r = 0 To Arr2.Count - 1
                        ' Compares as strings, so equal-length YYYYMMDD values order by calendar;
                        ' the code is checked again on top of the SQL filter.
                        If (cnvSeireki(Arr2(r).FZ60010R) < inpDate) And (Arr2(r).FZ60020R = syCode) Then
                            ' Each qualifying row is copied field by field into an FZ60TYPE, so
                            ' Arr1 holds the same kind of entries in both branches.
                            Dim ent As New FZ60TYPE
                            ent.FZ60010R = Arr2.Item(r).FZ60010R
                            ent.FZ60020R = Arr2.Item(r).FZ60020R
                            ent.FZ60030R = Arr2.Item(r).FZ60030R
                            ent.FZ60040R = Arr2.Item(r).FZ60040R
                            ent.FZ60050R = Arr2.Item(r).FZ60050R
                            ent.FZ60060R = Arr2.Item(r).FZ60060R
                            ent.FZ60070R = Arr2.Item(r).FZ60070R
                            ent.FZ60080R = Arr2.Item(r).FZ60080R
                            ent.FZ60090R = Arr2.Item(r).FZ60090R
                            Arr1.Add(ent)
                            flg = True
                        End If
                    Next
                End If
            End If

            If flg Then
                ' Scans from the last entry in fetch order back to the first and takes the price
                ' of the first row whose quantity is positive. With quantities 4 and 0 and prices
                ' 100 and 120, index 1 is skipped and 100 is returned.
                topIndex = Arr1.Count - 1
                '最後のデータから遡る
                For i = topIndex To 0 Step -1
                    If Arr1(i).FZ60050R > 0 Then
                        Tanka = Arr1(i).FZ60060R
                        Exit For
                    End If
                Next

            End If

        Catch exp As System.Exception
            Throw
        End Try

        ' If no row qualifies, or nothing was fetched, Tanka keeps its default of 0.
        FZ60TANKA = Tanka
    End Function


    '*********************************************************************
    '* 関数名  :zaikoDataSyu(ByVal inpDate As String, _
    '*                      ByVal strSQL As String, _
    '*                      ByRef zaikoArrayList As ArrayList, _
    '*                      Optional ByRef blntana As Boolean = False) As Boolean
    '* 処理    :在庫一覧の棚以外の集計処理
    '*
    '* 引数1   :inpDate    :入力日付(YYYYMMDD)
    '*
    '* 引数2   :strSQL   :実行するSQL文。
    '*
    '* 引数3   :zaikoArrayList   :在庫データを格納する変数。
    '*
    '* 引数4   :blntana:True   - 棚集計を行う
    '*                 False  - 棚集計を行わない
    '*
    '*　戻り値 :True - 正常終了
    '*         False- 異常終了
    '*
    '*　機能説明:
    '* 
    '* 備考    :
    '*********************************************************************
    Public Shared Function zaikoDataSyu(ByVal inpDate As String, _
                                        ByVal strSQL As String, _
                                        ByRef zaikoArrayList As ArrayList, _
                                        Optional ByRef blntana As Boolean = False) As Boolean

        Dim rcount As Long = 0
        Dim i As Integer = 0

        Try

            ' Set here and reset in Finally, so the cursor is restored even when an exception is
            ' rethrown.
            Cursor.Current = Cursors.WaitCursor

            'DB及びテーブルを開く
            Db = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)
            ' strSQL must return the columns FZ50120, FZ50040, FZ50010, FZ50020 and FZ50180, which
            ' the loop reads by name.
            rs = Db.OpenRecordset(strSQL)

            'ArrayList格納用
            Dim Arr As ArrayList

            If rs.RecordCount <> 0 Then

                Arr = New ArrayList
                'cnt変数
                Dim intCnt As Long
                ' Builds the same parallel code list as FZ60TG, so that idx addresses
                ' zaikoArrayList directly.
                For intCnt = 0 To zaikoArrayList.Count - 1
                    Arr.Add(zaikoArrayList(intCnt).zaiCode)
                Next

                rs.MoveFirst()
                '最終レコードになるまで繰り返し
                While rs.EOF <> True

                    Dim idx As Long
                    ' Rows whose FZ50120 matches no zaiCode are read but change nothing.
                    idx = Arr.IndexOf(rs.Fields("FZ50120").Value)

                    '資材コードがセット       

                    If Not idx = -1 Then
                        ' Compared with late binding: rows dated before inpDate adjust the
                        ' carry-over zaiKuri, and the rest feed the period totals zaiSyu and
                        ' zaiNyu.
                        Dim dateFG As Object = rs.Fields("FZ50040").Value
                        'FZ50040 < inpDate
                        If dateFG < inpDate Then
                            Dim tanFG As Object = rs.Fields("FZ50010").Value
                            ' Sign rules for carry-over: for FZ50010 "1", FZ50020 "1" subtracts
                            ' and "2" or "3" add; for "3" the signs are reversed; for "5", "1"
                            ' adds and "2" subtracts; any other code is ignored. For example,
                            ' "1"/"1" with FZ50180 = 10 lowers zaiKuri by 10.
                            If tanFG = "1" Then
                                Dim hnk As Object = rs.Fields("FZ50020").Value
                                If hnk = "1" Then
                                    zaikoArrayList(idx).zaiKuri -= rs.Fields("FZ50180").Value
                                ElseIf hnk = "2" Then
                                    zaikoArrayList(idx).zaiKuri += rs.Fields("FZ50180").Value
                                ElseIf hnk = "3" Then
                                    zaikoArrayList(idx).zaiKuri += rs.Fields("FZ50180").Value
                                End If
                            ElseIf tanFG = "3" Then
                                Dim hnk As Object = rs.Fields("FZ50020").Value
                                If hnk = "1" Then
                                    zaikoArrayList(idx).zaiKuri += rs.Fields("FZ50180").Value
                                ElseIf hnk = "2" Then
                                    zaikoArrayList(idx).zaiKuri -= rs.Fields("FZ50180").Value
                                ElseIf hnk = "3" Then
                                    zaikoArrayList(idx).zaiKuri -= rs.Fields("FZ50180").Value
                                End If
                            ElseIf tanFG = "5" Then
                                Dim hnk As Object = rs.Fields("FZ50020").Value
                                If hnk = "1" Then
                                    zaikoArrayList(idx).zaiKuri += rs.Fields("FZ50180").Value
                                ElseIf hnk = "2" Then
                                    zaikoArrayList(idx).zaiKuri -= rs.Fields("FZ50180").Value
                                End If
                            End If
                        'FZ50040 >= inpDate
                        Else
                            Dim tanFG As Object = rs.Fields("FZ50010").Value
                            ' Period rules: FZ50010 "1" goes to zaiSyu (+ for "1", − for "2" and
                            ' "3"); "3" goes to zaiNyu the same way; for "5", "1" adds to zaiNyu
                            ' and "2" adds to zaiSyu.
                            If tanFG = "1" Then
                                Dim hnk As Object = rs.Fields("FZ50020").Value
                                If hnk = "1" Then
                                    zaikoArrayList(idx).zaiSyu += rs.Fields("FZ50180").Value
                                ElseIf hnk = "2" Then
                                    zaikoArrayList(idx).zaiSyu -= rs.Fields("FZ50180").Value
                                ElseIf hnk = "3" Then
                                    zaikoArrayList(idx).zaiSyu -= rs.Fields("FZ50180").Value
                                End If
                            ElseIf tanFG = "3" Then
                                Dim hnk As Object = rs.Fields("FZ50020").Value
                                If hnk = "1" Then
                                    zaikoArrayList(idx).zaiNyu += rs.Fields("FZ50180").Value
                                ElseIf hnk = "2" Then
                                    zaikoArrayList(idx).zaiNyu -= rs.Fields("FZ50180").Value
                                ElseIf hnk = "3" Then
                                    zaikoArrayList(idx).zaiNyu -= rs.Fields("FZ50180").Value
                                End If
                            ElseIf tanFG = "5" Then
                                Dim hnk As Object = rs.Fields("FZ50020").Value
                                If hnk = "1" Then
                                    zaikoArrayList(idx).zaiNyu += rs.Fields("FZ50180").Value
                                ElseIf hnk = "2" Then
                                    zaikoArrayList(idx).zaiSyu += rs.Fields("FZ50180").Value
                                End If
                            End If
                        End If
                    End If
                    ' Every row advances, including unmatched ones; without this the loop would
                    ' never reach EOF.
                    rs.MoveNext()

                End While

            End If

            'Dbを閉じる
            rs.Close()
            Db.Close()

            ' The recordset and database are closed and released before FZ60TG runs, so the second
            ' lookup starts after this connection is finished.
            Call UnSetClass(rs)
            Call UnSetClass(Db)

            ' blntana is overwritten with FZ60TG's result, so the value the caller passes in is
            ' never read; it is True only when the date has a positive total shelf quantity.
            blntana = FZ60TG(inpDate, zaikoArrayList)

            Cursor.Current = Cursors.Default

            '在庫データ有りフラグ=True
            zaikoDataSyu = True

        Catch exp As System.Exception
            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function
    Public Shared Function mdbOpt(ByVal strPathName As String) As Boolean
        Dim strPath As String = Nothing
        Dim Dppn As String = Nothing

        Try

            Cursor.Current = Cursors.WaitCursor

            ' DoEvents lets the status label repaint before the blocking compaction starts.
            ShelfNeo.ToolStripStatusLabelInfo.Text = "データベースを最適化中です…"
            Application.DoEvents()

            'ユーザＤＢ名の取得
            Dppn = DBNAME()

            'ユーザＤＢが存在している場合 
            If Dir$(Dppn) <> Nothing Then
                '一時的にユーザーデータベースを作成
                strPath = Replace(DBNAME(), "zk.mdb", "")
                ' The temporary file sits beside the database: the text "zk.mdb" is removed from
                ' the path and "newzk.mdb" is appended.
                strPath &= "newzk.mdb"

                'compact実行
                DbEngine.CompactDatabase(DBNAME(), strPath, , , ";pwd=" & DBPASSWORD)

                '元のデータベース削除
                Kill(DBNAME())

                ' Compaction must finish before the original is deleted, and the delete must come
                ' before the move, because File.Move throws when the destination already exists.
                File.Move(strPath, Dppn)
            End If
            ' The label is cleared only on success; on an exception it keeps the progress text.
            ShelfNeo.ToolStripStatusLabelInfo.Text = Nothing
            mdbOpt = True

        Catch exp As System.Exception
            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function
    Public Shared Function chkSyCode() As Boolean
        ' Stays False if an exception is reported below.
        chkSyCode = False
        Dim selectSQL As String = Nothing

        '禁止文字はデータ取り込みプログラムに合わせて
        Dim strTemp As String

        ' Characters that may not appear in a code; each one is searched for with InStr.
        Dim chkarr() As String = {":", "\", "/", "?", "*", "[", "]"}
        Dim tgFlg As Boolean
        Try

            ' Starts as True, so an empty FS30 table yields True.
            tgFlg = True

            selectSQL = "select * from FS30"

            Db = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)
            'assign data to Rs
            rs = Db.OpenRecordset(selectSQL)
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()

                ' Every code is checked, and the loops stop at the first forbidden character found.
                Do While tgFlg And Not rs.EOF
                    For Each cs As String In chkarr
                        strTemp = cs
                        ' InStr returns a position above 0 when the character is present; Exit For
                        ' ends the inner scan, and the cleared flag then ends the record loop.
                        If InStr(rs.Fields("FS30010").Value, strTemp) > 0 Then
                            tgFlg = False
                            Exit For
                        End If
                    Next
                    rs.MoveNext()
                Loop
            End If

            rs.Close()
            Db.Close()

            Call UnSetClass(rs)
            Call UnSetClass(Db)

            chkSyCode = tgFlg
        Catch exp As System.Exception
            ' The error is reported through errProc instead of being rethrown, so the caller only
            ' sees False.
            Call errProc("FETCHMDL-chkSyCode", exp.ToString)
        End Try
    End Function

End Class
