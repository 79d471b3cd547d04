' Runs statements against a password-protected database through DbEngine and loads table rows into
' typed buffers held in ArrayLists. It also answers existence checks, fetches a single name, and
' builds and fills stock (Zaiko) lists. Most methods follow the same steps on the shared Db and rs
' variables: open the database into Db, open a recordset into rs, read it, close both, then pass
' them to UnSetClass. Because Db and rs are shared, these calls cannot overlap. exeParamSQL uses
' its own OleDbConnection and ? parameters instead. zaikoSet builds Zaiko items from FS30 rows,
' and FZ60Set then fills stock counts and unit prices on such a list from the newest usable FZ60
' snapshot dated before the input date.
Partial Public Class FETCHCLS

    ''' <summary>
    ''' SQL実行関数
    ''' </summary>
    ''' <param name="strSQL">SQLステートメント</param>
    ''' <param name="MtSw">取得用テーブル</param>
    ''' <param name="MtArray">格納用配列</param>
    Public Shared Function exeSQL(ByVal strSQL As String, Optional ByVal MtSw As String = Nothing, Optional ByRef MtArray As ArrayList = Nothing) As Boolean
        Dim strArray As String() = {}
        Dim i As Integer = 0
        Dim strSQL1 As String = vbNullString
        Try
            'データベースオープン
            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)

            ' All pieces of strSQL run inside one engine transaction, which is committed after the
            ' loop.
            DbEngine.BeginTrans()
            ' Several statements can be passed at once, separated by ";".
            strArray = Split(strSQL, ";")
            For i = 0 To UBound(strArray)
                ' An empty piece ends the loop. "A;B;" runs A and B and ignores the trailing empty
                ' piece, while "A;;B" stops after A.
                If String.IsNullOrEmpty(strArray(i)) Then
                    Exit For
                End If
                'SQLステートメント実行
                Try
                    Db.Execute(strArray(i), Type.Missing)
                Catch ex As Exception
                    ' A failing statement rolls back the transaction and is reported through
                    ' errProc under the tag FETCHCLS-exeSQL. The loop then goes on to the next
                    ' piece.
                    DbEngine.Rollback()
                    errProc("FETCHCLS-exeSQL", ex.ToString)
                End Try
            Next
            DbEngine.CommitTrans()
            ' With the VB = operator, a Nothing string equals "", so both a missing and an empty
            ' MtSw skip the reload and only the statements run.
            If MtSw = Nothing Then
            Else
                Dim buf As FT10TYPE
                Dim buf6 As FT10TYPE
                Dim buf1 As FS30TYPE
                Dim buf2 As FS40TYPE
                Dim buf3 As FS42TYPE
                Dim buf4 As FS48TYPE
                Dim buf5 As FS49TYPE
                Dim buf7 As BANKTYPE
                ' MtArray is cleared before the Select. An unknown MtSw therefore returns an empty
                ' list. If MtArray is Nothing while MtSw is set, Clear throws, the outer Catch
                ' reports it, and the function returns False.
                MtArray.Clear()
                Select Case MtSw
                    Case "nyu"
                        ' "nyu" and "syu" read the same FT10 columns and differ only in the
                        ' FT10010 filter: '1' for "nyu" and '2' for "syu". Both are ordered by the
                        ' key that sortKeySetMT10 returns.
                        strSQL1 = "select * from FT10 where FT10010 = '1' order by " & sortKeySetMT10()
                        rs = Db.OpenRecordset(strSQL1, Type.Missing, Type.Missing, Type.Missing)
                        MtArray.Clear()
                        ' With no rows the list stays empty. Otherwise the wait cursor is shown
                        ' and every row is copied into a new buffer until EOF; the cursor is not
                        ' reset inside this method.
                        If rs.RecordCount = 0 Then
                        Else
                            Cursor.Current = Cursors.WaitCursor
                            rs.MoveFirst()
                            Do Until rs.EOF
                                buf = New FT10TYPE
                                ' Only these ten FT10 columns are copied into the buffer.
                                buf.FT10010R = rs.Fields("FT10010").Value
                                buf.FT10020R = rs.Fields("FT10020").Value
                                buf.FT10030R = rs.Fields("FT10030").Value
                                buf.FT10040R = rs.Fields("FT10040").Value
                                buf.FT10110R = rs.Fields("FT10110").Value
                                buf.FT10120R = rs.Fields("FT10120").Value
                                buf.FT10130R = rs.Fields("FT10130").Value
                                buf.FT10140R = rs.Fields("FT10140").Value
                                buf.FT10150R = rs.Fields("FT10150").Value
                                buf.FT10160R = rs.Fields("FT10160").Value
                                MtArray.Add(buf)
                                rs.MoveNext()
                            Loop
                        End If
                    Case "syu"
                        strSQL1 = "select * from FT10 where FT10010 = '2' order by " & sortKeySetMT10()
                        rs = Db.OpenRecordset(strSQL1, Type.Missing, Type.Missing, Type.Missing)
                        MtArray.Clear()
                        If rs.RecordCount = 0 Then
                        Else
                            Cursor.Current = Cursors.WaitCursor
                            rs.MoveFirst()
                            Do Until rs.EOF
                                buf6 = New FT10TYPE
                                buf6.FT10010R = rs.Fields("FT10010").Value
                                buf6.FT10020R = rs.Fields("FT10020").Value
                                buf6.FT10030R = rs.Fields("FT10030").Value
                                buf6.FT10040R = rs.Fields("FT10040").Value
                                buf6.FT10110R = rs.Fields("FT10110").Value
                                buf6.FT10120R = rs.Fields("FT10120").Value
                                buf6.FT10130R = rs.Fields("FT10130").Value
                                buf6.FT10140R = rs.Fields("FT10140").Value
                                buf6.FT10150R = rs.Fields("FT10150").Value
                                buf6.FT10160R = rs.Fields("FT10160").Value
                                MtArray.Add(buf6)
                                rs.MoveNext()
                            Loop
                        End If
                    Case "FS30"
                        ' FS30 rows are ordered by whatever sortKeySet returns, and thirteen
                        ' columns are copied per row.
                        strSQL1 = "select * from FS30 order by " & sortKeySet()
                        rs = Db.OpenRecordset(strSQL1, Type.Missing, Type.Missing, Type.Missing)
                        MtArray.Clear()
                        If rs.RecordCount = 0 Then
                        Else
                            Cursor.Current = Cursors.WaitCursor
                            rs.MoveFirst()
                            Do Until rs.EOF
                                buf1 = New FS30TYPE
                                buf1.FS30010R = rs.Fields("FS30010").Value
                                buf1.FS30020R = rs.Fields("FS30020").Value
                                buf1.FS30030R = rs.Fields("FS30030").Value
                                buf1.FS30040R = rs.Fields("FS30040").Value
                                buf1.FS30050R = rs.Fields("FS30050").Value
                                buf1.FS30060R = rs.Fields("FS30060").Value
                                buf1.FS30070R = rs.Fields("FS30070").Value
                                buf1.FS30080R = rs.Fields("FS30080").Value
                                buf1.FS30090R = rs.Fields("FS30090").Value
                                buf1.FS30100R = rs.Fields("FS30100").Value
                                buf1.FS30110R = rs.Fields("FS30110").Value
                                buf1.FS30120R = rs.Fields("FS30120").Value
                                buf1.FS30130R = rs.Fields("FS30130").Value
                                MtArray.Add(buf1)
                                rs.MoveNext()
                            Loop
                        End If
                    Case "FS40"
                        ' FS40 is read whole, ordered by FS40010, copying its two columns.
                        strSQL1 = "select * from FS40 order by FS40010"
                        rs = Db.OpenRecordset(strSQL1, Type.Missing, Type.Missing, Type.Missing)
                        MtArray.Clear()
                        If rs.RecordCount = 0 Then
                        Else
                            Cursor.Current = Cursors.WaitCursor
                            rs.MoveFirst()
                            Do Until rs.EOF
                                buf2 = New FS40TYPE
                                buf2.FS40010R = rs.Fields("FS40010").Value
                                buf2.FS40020R = rs.Fields("FS40020").Value
                                MtArray.Add(buf2)
                                rs.MoveNext()
                            Loop
                        End If
                    Case "FS42"
                        'FS42 テーブル
                        strSQL1 = "select * from FS42 order by FS42010"
                        rs = Db.OpenRecordset(strSQL1, Type.Missing, Type.Missing, Type.Missing)
                        MtArray.Clear()
                        If rs.RecordCount = 0 Then
                        Else
                            Cursor.Current = Cursors.WaitCursor
                            rs.MoveFirst()
                            Do Until rs.EOF
                                buf3 = New FS42TYPE
                                buf3.FS42010R = rs.Fields("FS42010").Value
                                MtArray.Add(buf3)
                                rs.MoveNext()
                            Loop
                        End If
                    Case "FS48"
                        'FS48テーブル
                        Select Case frmMT48.selTab.SelectedIndex
                            Case 0
                                strSQL1 = "select * from FS48 where FS48010 = '3'"
                                strSQL1 = strSQL1 & " order by FS48020"
                            Case 1
                                strSQL1 = "select * from FS48 where FS48010 = '4'"
                                strSQL1 = strSQL1 & " order by FS48020"
                            Case 2
                                strSQL1 = "select * from FS48 where FS48010 = '5'"
                                strSQL1 = strSQL1 & " order by FS48020"
                        End Select
                        rs = Db.OpenRecordset(strSQL1, Type.Missing, Type.Missing, Type.Missing)
                        MtArray.Clear()
                        If rs.RecordCount = 0 Then
                        Else
                            Cursor.Current = Cursors.WaitCursor
                            rs.MoveFirst()
                            Do Until rs.EOF
                                buf4 = New FS48TYPE
                                buf4.FS48010R = rs.Fields("FS48010").Value
                                buf4.FS48020R = rs.Fields("FS48020").Value
                                MtArray.Add(buf4)
                                rs.MoveNext()
                            Loop
                        End If
                    Case "FS49"
                        '部門損益マスター
                        strSQL1 = "select * from FS49 order by FS49010"
                        rs = Db.OpenRecordset(strSQL1, Type.Missing, Type.Missing, Type.Missing)
                        MtArray.Clear()
                        If rs.RecordCount = 0 Then
                        Else
                            Cursor.Current = Cursors.WaitCursor
                            rs.MoveFirst()
                            Do Until rs.EOF
                                buf5 = New FS49TYPE
                                buf5.FS49010R = rs.Fields("FS49010").Value
                                MtArray.Add(buf5)
                                rs.MoveNext()
                            Loop
                        End If
                    Case "BANK"
                        '銀行マスター
                        strSQL1 = "select * from BANK order by BANKCODE"
                        rs = Db.OpenRecordset(strSQL1, Type.Missing, Type.Missing, Type.Missing)
                        MtArray.Clear()
                        If rs.RecordCount = 0 Then
                        Else
                            Cursor.Current = Cursors.WaitCursor
                            rs.MoveFirst()
                            Do Until rs.EOF
                                buf7 = New BANKTYPE
                                buf7.BANKCODE_R = rs.Fields("BANKCODE").Value
                                buf7.BANKNAME_R = rs.Fields("BANKNAME").Value
                                MtArray.Add(buf7)
                                rs.MoveNext()
                            Loop
                        End If
                    Case Else
                End Select

                rs.Close()
            End If
            Db.Close()


            ' Db and rs are closed first and then handed to UnSetClass, so later calls start from
            ' fresh objects.
            UnSetClass(rs)
            UnSetClass(Db)

            ' True is set only after every step above has passed. An error caught by the outer
            ' handler leaves the default False.
            exeSQL = True
        Catch ex As Exception
            errProc("FETCHCLS-exeSQL", ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' 存在チェック
    ''' </summary>
    Public Shared Function existCheck(ByVal strSQL As String) As Boolean
        Try

            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)

            ' The caller's query decides everything: any row means True and no rows means False.
            rs = Db.OpenRecordset(strSQL, Type.Missing, Type.Missing, Type.Missing)
            If rs.RecordCount = 0 Then
                existCheck = False
            Else
                existCheck = True
            End If
            rs.Close()

            Db.Close()


            UnSetClass(rs)
            UnSetClass(Db)


        Catch ex As Exception
            ' Unlike exeSQL, errors here go back to the caller instead of to errProc.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' ?パラメータ付きSQL実行関数（値はSQL文に入れず、?の順に渡す）
    ''' </summary>
    ''' <param name="strSQL">SQLステートメント（1文）</param>
    ''' <param name="values">?に渡す値</param>
    ''' <returns>select：該当件数　それ以外：更新件数</returns>
    Public Shared Function exeParamSQL(ByVal strSQL As String, ByVal ParamArray values() As Object) As Integer
        Dim cnn As New System.Data.OleDb.OleDbConnection
        Dim objCmd As System.Data.OleDb.OleDbCommand
        Dim objReader As System.Data.OleDb.OleDbDataReader
        Try
            ' The Jet 4.0 OLE DB provider opens the same database file and password that the
            ' DbEngine methods use.
            cnn.ConnectionString = "Provider=""Microsoft.Jet.OLEDB.4.0"";Data Source=""" & DBNAME() & """;Jet OLEDB:Database Password=" & DBPASSWORD
            cnn.Open()
            objCmd = cnn.CreateCommand
            objCmd.CommandText = strSQL
            ' OLE DB binds parameters by position, not by name. Each value fills the next "?" in
            ' order, so exeParamSQL("update T set A = ? where B = ?", 5, "x") sets A to 5 where B
            ' is "x".
            For Each value As Object In values
                objCmd.Parameters.AddWithValue("?", value)
            Next
            ' The statement kind comes from its first six characters after leading spaces,
            ' ignoring case. "  SELECT ..." reads every row and returns the row count, so 3
            ' matching rows return 3. Any other statement returns the rows affected.
            If LCase(Left(LTrim(strSQL), 6)) = "select" Then
                exeParamSQL = 0
                objReader = objCmd.ExecuteReader
                While objReader.Read
                    exeParamSQL += 1
                End While
            Else
                exeParamSQL = objCmd.ExecuteNonQuery
            End If
            cnn.Close()
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' 伝票入力データExistチェック
    ''' </summary>
    Public Shared Function 伝票入力データExist(ByRef tkExist() As Boolean, ByRef syExist As Boolean, ByRef bkExist As Boolean) As Boolean
        Dim strSQL As String = Nothing
        Try

            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)

            'FT10テーブル1
            strSQL = "select * from FT10 where FT10010 = '1'"
            ' tkExist must have at least two elements: index 0 reports FT10 rows with FT10010 '1',
            ' and index 1 reports rows with '2'. Results come back through the ByRef arguments.
            rs = Db.OpenRecordset(strSQL, Type.Missing, Type.Missing, Type.Missing)
            If rs.RecordCount = 0 Then
                tkExist(0) = False
            Else
                tkExist(0) = True
            End If
            rs.Close()
            'FT10テーブル2
            strSQL = "select * from FT10 where FT10010 = '2'"
            rs = Db.OpenRecordset(strSQL, Type.Missing, Type.Missing, Type.Missing)
            If rs.RecordCount = 0 Then
                tkExist(1) = False
            Else
                tkExist(1) = True
            End If
            rs.Close()
            'FS30テーブル
            strSQL = "select * from FS30"
            ' syExist is True when FS30 has any row at all.
            rs = Db.OpenRecordset(strSQL, Type.Missing, Type.Missing, Type.Missing)
            If rs.RecordCount = 0 Then
                syExist = False
            Else
                syExist = True
            End If
            rs.Close()
            'FS48テーブル
            If frmInpDen.DenTab.SelectedIndex = 0 Then
                strSQL = "select * from FS48 where FS48010 = '3'"
            ElseIf frmInpDen.DenTab.SelectedIndex = 1 Then
                strSQL = "select * from FS48 where FS48010 = '4'"
            ElseIf frmInpDen.DenTab.SelectedIndex = 2 Then
                strSQL = "select * from FS48 where FS48010 = '5'"
            End If

            ' The FS48 filter follows the tab selected on frmInpDen, using the same mapping as
            ' exeSQL: index 0, 1 and 2 map to FS48010 '3', '4' and '5'.
            rs = Db.OpenRecordset(strSQL, Type.Missing, Type.Missing, Type.Missing)
            If rs.RecordCount = 0 Then
                bkExist = False
            Else
                bkExist = True
            End If
            rs.Close()


            Db.Close()


            UnSetClass(rs)
            UnSetClass(Db)


        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' マスター名称設定
    ''' </summary>
    Public Shared Function NameSet(ByVal strSQL As String) As String
        Dim Name As String = Nothing
        Try


            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)


            ' The query must return a column named itemName. Only the first row's value is used,
            ' and with no rows the result is Nothing.
            rs = Db.OpenRecordset(strSQL, Type.Missing, Type.Missing, Type.Missing)
            If rs.RecordCount = 0 Then
            Else
                rs.MoveFirst()
                Name = rs.Fields("itemName").Value
            End If
            rs.Close()


            Db.Close()


            UnSetClass(rs)
            UnSetClass(Db)

            NameSet = Name

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' 在庫データ取得
    ''' </summary>
    ''' <param name="strSQL">取得SQL</param>
    ''' <param name="zaikoArrayList">格納用配列</param>
    Public Shared Function zaikoSet(ByVal strSQL As String, ByRef zaikoArrayList As ArrayList) As Boolean
        Dim ar As New ArrayList
        Dim cntr As Long = 0

        Dim zaikoItem As Zaiko

        Try

            ' The list is cleared first, so on a False return the caller gets an empty list.
            zaikoArrayList.Clear()
            ' fetchFS30 fills ar with rows whose FS30 fields are read below through late binding
            ' on the ArrayList items.
            If Not fetchFS30(strSQL, ar) Then
                Return False
            End If
            'ar件数分ループ
            For cntr = 0 To ar.Count - 1
                zaikoItem = New Zaiko
                ' Each item keeps only five FS30 columns: 010, 020, 030, 100 and 080.
                zaikoItem.zaiCode = ar(cntr).FS30010R '品番
                zaikoItem.zaiBunCode = ar(cntr).FS30020R '分類番号
                zaikoItem.zaiName = ar(cntr).FS30030R '品名
                zaikoItem.zaiTana = ar(cntr).FS30100R '棚番号
                zaikoItem.zaiTanka = ar(cntr).FS30080R '単価
                zaikoArrayList.Add(zaikoItem)
            Next
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' 在庫集計要チェック
    ''' </summary>
    ''' <param name="inpDate">入力処理日付</param>
    ''' <param name="tanaDate">棚処理日付</param>
    Public Shared Function zaikoSyu(ByVal inpDate As String, ByVal tanaDate As String) As Boolean
        Dim chkDate As String = Nothing
        Try

            ' DateAdd parses inpDate and moves it back one month. The result is turned back into a
            ' string in the system date format, and its first seven characters, taken as year and
            ' month, go through cnvReki.
            chkDate = DateAdd("m", -1, inpDate)
            chkDate = cnvReki(Left(chkDate, 7))
            ' Aggregation is reported as not needed (False) only when that converted month equals
            ' tanaDate. Any other value returns True.
            If chkDate = tanaDate Then
                zaikoSyu = False
            Else
                zaikoSyu = True
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' 在庫データセット
    ''' </summary>
    ''' <param name="inpDate">入力処理日付</param>
    ''' <param name="zaikoArrayList">在庫配列</param>
    ''' <param name="tanaDate">一覧表示日付</param>
    Public Shared Function FZ60Set(ByVal inpDate As String, ByRef zaikoArrayList As ArrayList, ByRef tanaDate As String) As Boolean
        Dim strSQL As String = Nothing
        Dim ar As New ArrayList
        Dim ar2 As New ArrayList
        Dim ar3 As New ArrayList
        Dim buf As Boolean
        Dim cntr As Integer = 0
        Dim cntr2 As Long = 0
        Dim total As Long = 0
        Dim cntr3 As Integer = 0
        Dim zaikoGP As FZ60GP
        Dim rec1 As Long
        Dim zaikoCode As ArrayList
        Dim idx As Long
        Try

            ' Both branches leave in ar the distinct FZ60010 values earlier than inpDate, with buf
            ' telling whether any exist. When reKi() is True, the comparison is done in SQL as a
            ' string compare, with quotes in inpDate doubled. Otherwise every value is converted
            ' with cnvSeireki and compared in code.
            If reKi() Then
                strSQL = strSQL & "select FZ60010"
                strSQL = strSQL & " from FZ60"
                strSQL = strSQL & " where FZ60010 < '" & Replace(inpDate, "'", "''") & "'"
                strSQL = strSQL & " group by FZ60010"
                buf = existFZ60(strSQL, ar)
            Else
                '西暦の場合
                strSQL = "select FZ60010 from FZ60 group by FZ60010"
                If existFZ60(strSQL, ar2) Then
                    For cntr2 = 0 To ar2.Count - 1
                        If cnvSeireki(ar2(cntr2).FZ60010R) < inpDate Then
                            zaikoGP = New FZ60GP
                            zaikoGP.FZ60010GP = ar2(cntr2).FZ60010R
                            ar.Add(zaikoGP)
                            buf = True
                        End If
                    Next
                End If
            End If
            If buf Then
                cntr = ar.Count - 1

                '処理日付が前回在庫日付以降の
                '最新の在庫（＝棚番号日付が処理日付より古く、
                '且つ、長（年）の最新の在庫)を処理日付として使用する
                For cntr = ar.Count - 1 To 0 Step -1
                    ' The scan runs from the end of ar backwards. For each FZ60010 value it loads
                    ' that value's rows into ar3 and sums FZ60050. The first value with a positive
                    ' total and a converted date before inpDate sets tanaDate and stops the scan,
                    ' leaving ar3 holding that snapshot. If the last value totals 0 and the one
                    ' before it totals 12, the one before it is chosen.
                    strSQL = vbNullString
                    strSQL = "select * from FZ60 where FZ60010 = '" & ar(cntr).FZ60010R & "'"
                    ' total is reset for each candidate, so the check below sees only the last one
                    ' examined.
                    total = 0
                    If fetchFZ60(strSQL, ar3) Then
                        For cntr3 = 0 To ar3.Count - 1
                            total = total + ar3(cntr3).FZ60050R
                        Next
                        If total > 0 And cnvSeireki(ar3(0).FZ60010R) < inpDate Then
                            tanaDate = ar3(0).FZ60010R
                            FZ60Set = True
                            Exit For
                        End If
                    End If
                Next
                ' If no candidate had a positive total, the function leaves with its default False
                ' and the list is untouched.
                If total <= 0 Then
                    'totalが０の時は在庫集計をしない
                    Exit Function
                End If
                Cursor.Current = Cursors.WaitCursor

                ' zaikoCode holds the zaiCode values in the same order as zaikoArrayList, so an
                ' index found here addresses the matching stock item.
                zaikoCode = New ArrayList

                For rec1 = 0 To zaikoArrayList.Count - 1
                    zaikoCode.Add(zaikoArrayList(rec1).zaiCode)
                Next
                'ar3件数分ループ
                For cntr2 = 0 To ar3.Count - 1

                    ' IndexOf compares with Equals, so FZ60020 must have the same type and value
                    ' as zaiCode. An unmatched row is skipped, and with duplicate codes only the
                    ' first item is updated.
                    idx = zaikoCode.IndexOf(ar3(cntr2).FZ60020R)
                    If idx <> -1 Then
                        ' The stock count is always taken from FZ60050, but the unit price is
                        ' replaced only when FZ60060 is non-zero. A zero keeps the item's existing
                        ' zaiTgTanka.
                        zaikoArrayList(idx).zaiTasu = ar3(cntr2).FZ60050R
                        If ar3(cntr2).FZ60060R <> 0 Then
                            zaikoArrayList(idx).zaiTgTanka = ar3(cntr2).FZ60060R
                        End If
                    End If
                Next
                Cursor.Current = Cursors.Default
            Else
                ' No FZ60010 value earlier than inpDate was found, so nothing is changed.
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
