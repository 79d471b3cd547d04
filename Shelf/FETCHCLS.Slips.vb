' Loads rows from the FT10, FZ50 and FZ60 tables, plus code/name lookup rows, into caller-supplied
' ArrayLists and header structures. Each method opens the database with DBNAME() and DBPASSWORD,
' runs one query, copies each field into a typed record, then closes and releases the shared Db
' and rs variables through UnSetClass. Because every method reassigns those same shared variables,
' calls must not overlap. Option Strict Off lets ArrayList items be read late-bound, as in
' toriArrayList(dn).FT10020R, without casts.
Option Strict Off
Option Explicit On 
Partial Public Class FETCHCLS


    ''' <summary>
    ''' Fills toriArrayList with every FT10 row of one kind, fills FZ50ArrayList with every row of
    ''' strSQL, and builds hedTyp from the first FZ50 row and its matching FT10 row. Returns True
    ''' after both loads, even when either query finds no rows. On an exception it reports through
    ''' errProc and returns False instead of rethrowing, unlike the other methods here.
    ''' </summary>
    Public Shared Function fetchTran(ByVal strSQL As String, ByVal intdenSw As Integer, ByRef toriArrayList As ArrayList, ByRef hedTyp As FETCHCLS.hedType, ByRef FZ50ArrayList As ArrayList) As Boolean

        'SQL文に該当する履歴データをロードして、配列に設定する
        '分類、伝票番号順にソートされていること
        'SQL文はＮｏ、日付順であること

        Dim dn As Long = 0

        ' Counts FZ50 rows from 1 so that only the first row writes the header fields in hedTyp.
        Dim index As Integer = 1
        Dim strSQLtori As String = Nothing

        '既存tableにてtableを構成
        Dim torinameArray As New ArrayList
        ' Position of the header's partner code in torinameArray, or -1 when no FT10 row matches.
        Dim toriindex As Long = 0

        Try

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' The connection is opened inside Try so that the Finally block still restores the
            ' cursor if opening fails.
            Db = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)

            ' The caller's list is emptied first, so after this call it holds only this call's
            ' FT10 rows.
            toriArrayList.Clear()
            'FT10読込
            If intdenSw <= 1 Then
                ' An intdenSw of 1 or less, including 0 and negative values, selects the FT10010 =
                ' '1' rows; any larger value selects the '2' rows. Both queries are sorted by
                ' FT10020.
                strSQLtori = "select * from FT10 where FT10010 = '1'"
                strSQLtori = strSQLtori & " order by FT10020"
            Else
                strSQLtori = "select * from FT10 where FT10010 = '2'"
                strSQLtori = strSQLtori & " order by FT10020"
            End If
            rs = Db.OpenRecordset(strSQLtori)
            ' With no FT10 rows, the lookup list stays empty and header lookups later find
            ' nothing.
            If rs.RecordCount = 0 Then
            Else
                rs.MoveFirst()
                Do Until rs.EOF
                    Dim Key11 As New FT10TYPE

                    Key11.FT10010R = rs.Fields("FT10010").Value
                    Key11.FT10020R = rs.Fields("FT10020").Value
                    Key11.FT10030R = rs.Fields("FT10030").Value
                    Key11.FT10040R = rs.Fields("FT10040").Value
                    Key11.FT10110R = rs.Fields("FT10110").Value
                    Key11.FT10120R = rs.Fields("FT10120").Value
                    Key11.FT10130R = rs.Fields("FT10130").Value
                    Key11.FT10140R = rs.Fields("FT10140").Value
                    Key11.FT10150R = rs.Fields("FT10150").Value
                    Key11.FT10160R = rs.Fields("FT10160").Value
                    toriArrayList.Add(Key11)

                    rs.MoveNext()
                Loop
                ' torinameArray holds the FT10020 codes in the same order as toriArrayList, so a
                ' position found in one indexes the same row in the other.
                For dn = 0 To toriArrayList.Count - 1
                    torinameArray.Add(toriArrayList(dn).FT10020R)
                Next
            End If
            rs.Close()

            'FZ50読込
            rs = Db.OpenRecordset(strSQL)
            ' Cleared even when strSQL returns no rows. In that case hedTyp keeps whatever values
            ' the caller passed in.
            FZ50ArrayList.Clear()
            If rs.RecordCount = 0 Then
            Else
                rs.MoveFirst()
                Do Until rs.EOF
                    ' The header comes only from the first row, so strSQL must be sorted to put
                    ' the wanted slip first. The code's own comment asks for No and date order.
                    If index = 1 Then
                        hedTyp.typeKub = rs.Fields("FZ50020").Value
                        hedTyp.typeDate = rs.Fields("FZ50030").Value
                        hedTyp.typeDenNo = rs.Fields("FZ50050").Value
                        hedTyp.typeToriNo = rs.Fields("FZ50070").Value
                        ' ArrayList.IndexOf compares with Equals, so the FZ50070 value and the
                        ' FT10020 values must be the same type to match. Example: codes
                        ' {"A01","B02"} and a header code "B02" give index 1, and the name and
                        ' settings then come from toriArrayList(1).
                        toriindex = torinameArray.IndexOf(hedTyp.typeToriNo)
                        ' With no match, the name, closing, collection, tax and rounding fields of
                        ' hedTyp are left unchanged, not cleared.
                        If toriindex <> -1 Then
                            hedTyp.typeToriName = toriArrayList(toriindex).FT10030R
                            hedTyp.typeToriShime = toriArrayList(toriindex).FT10110R
                            hedTyp.typeToriKaisyu = toriArrayList(toriindex).FT10120R
                            hedTyp.typeToriZei = toriArrayList(toriindex).FT10130R
                            hedTyp.type金額端数 = toriArrayList(toriindex).FT10140R
                            hedTyp.type税端数 = toriArrayList(toriindex).FT10150R
                        End If

                    End If
                    ' All 27 FZ50 columns are copied for every row, including the first, so
                    ' FZ50ArrayList holds every row and not only the detail rows.
                    Dim tranData As New FZ50TYPE
                    tranData.FZ50010R = rs.Fields("FZ50010").Value
                    tranData.FZ50020R = rs.Fields("FZ50020").Value
                    tranData.FZ50030R = rs.Fields("FZ50030").Value
                    tranData.FZ50040R = rs.Fields("FZ50040").Value
                    tranData.FZ50050R = rs.Fields("FZ50050").Value
                    tranData.FZ50060R = rs.Fields("FZ50060").Value
                    tranData.FZ50070R = rs.Fields("FZ50070").Value
                    tranData.FZ50080R = rs.Fields("FZ50080").Value
                    tranData.FZ50090R = rs.Fields("FZ50090").Value
                    tranData.FZ50100R = rs.Fields("FZ50100").Value
                    tranData.FZ50110R = rs.Fields("FZ50110").Value
                    tranData.FZ50120R = rs.Fields("FZ50120").Value
                    tranData.FZ50130R = rs.Fields("FZ50130").Value
                    tranData.FZ50140R = rs.Fields("FZ50140").Value
                    tranData.FZ50150R = rs.Fields("FZ50150").Value
                    tranData.FZ50160R = rs.Fields("FZ50160").Value
                    tranData.FZ50170R = rs.Fields("FZ50170").Value
                    tranData.FZ50180R = rs.Fields("FZ50180").Value
                    tranData.FZ50190R = rs.Fields("FZ50190").Value
                    tranData.FZ50200R = rs.Fields("FZ50200").Value
                    tranData.FZ50210R = rs.Fields("FZ50210").Value
                    tranData.FZ50220R = rs.Fields("FZ50220").Value
                    tranData.FZ50230R = rs.Fields("FZ50230").Value
                    tranData.FZ50240R = rs.Fields("FZ50240").Value
                    tranData.FZ50250R = rs.Fields("FZ50250").Value
                    tranData.FZ50260R = rs.Fields("FZ50260").Value
                    tranData.FZ50270R = rs.Fields("FZ50270").Value

                    FZ50ArrayList.Add(tranData)
                    rs.MoveNext()
                    index = index + 1
                Loop
            End If
            rs.Close()
            Db.Close()

            UnSetClass(rs)
            UnSetClass(Db)

            ' Reached only when both loads finish. The Catch path falls through and returns the
            ' Boolean default, False.
            Return True

        Catch ex As Exception
            ' Errors are logged under the name "FETCHCLS-fetchTran" and not rethrown, so callers
            ' must check the return value.
            errProc("FETCHCLS-fetchTran", ex.ToString)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Function


    ''' <summary>
    ''' Loads every row of strSQL into FZ50ArrayList. Returns False when there are no rows and True
    ''' otherwise. Exceptions are rethrown to the caller.
    ''' </summary>
    Public Shared Function fetchMei(ByVal strSQL As String, ByRef FZ50ArrayList As ArrayList) As Boolean

        Dim Cnt As Long = 0

        Try

            Db = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)

            rs = Db.OpenRecordset(strSQL)
            FZ50ArrayList.Clear()
            ' The list has already been cleared, so a False result also leaves the caller with an
            ' empty list.
            If rs.RecordCount = 0 Then
                fetchMei = False
            Else
                rs.MoveFirst()
                Do Until rs.EOF
                    Dim tranData As New FZ50TYPE
                    tranData.FZ50010R = rs.Fields("FZ50010").Value
                    tranData.FZ50020R = rs.Fields("FZ50020").Value
                    tranData.FZ50030R = rs.Fields("FZ50030").Value
                    tranData.FZ50040R = rs.Fields("FZ50040").Value
                    tranData.FZ50050R = rs.Fields("FZ50050").Value
                    tranData.FZ50060R = rs.Fields("FZ50060").Value
                    tranData.FZ50070R = rs.Fields("FZ50070").Value
                    tranData.FZ50080R = rs.Fields("FZ50080").Value
                    tranData.FZ50090R = rs.Fields("FZ50090").Value
                    tranData.FZ50100R = rs.Fields("FZ50100").Value
                    tranData.FZ50110R = rs.Fields("FZ50110").Value
                    tranData.FZ50120R = rs.Fields("FZ50120").Value
                    tranData.FZ50130R = rs.Fields("FZ50130").Value
                    tranData.FZ50140R = rs.Fields("FZ50140").Value
                    tranData.FZ50150R = rs.Fields("FZ50150").Value
                    tranData.FZ50160R = rs.Fields("FZ50160").Value
                    tranData.FZ50170R = rs.Fields("FZ50170").Value
                    tranData.FZ50180R = rs.Fields("FZ50180").Value
                    tranData.FZ50190R = rs.Fields("FZ50190").Value
                    tranData.FZ50200R = rs.Fields("FZ50200").Value
                    tranData.FZ50210R = rs.Fields("FZ50210").Value
                    tranData.FZ50220R = rs.Fields("FZ50220").Value
                    tranData.FZ50230R = rs.Fields("FZ50230").Value
                    tranData.FZ50240R = rs.Fields("FZ50240").Value
                    tranData.FZ50250R = rs.Fields("FZ50250").Value
                    tranData.FZ50260R = rs.Fields("FZ50260").Value
                    tranData.FZ50270R = rs.Fields("FZ50270").Value
                    FZ50ArrayList.Add(tranData)

                    'カウント加算
                    Cnt = Cnt + 1
                    '10000で割った余りを求める
                    If Cnt >= 10000 Then
                        ' Only exact multiples of 10000 give a remainder of 0. Example: Cnt 20000
                        ' has remainder 0, so the UI is pumped; 20001 has remainder 1, so it is
                        ' skipped. This keeps the window responsive during long loads without
                        ' paying the DoEvents cost on every row.
                        Dim amari As Single = Cnt Mod 10000
                        If amari = 0 Then
                            ' DoEvents can run other UI handlers in the middle of the loop. Such a
                            ' handler must not call another method of this class, because they all
                            ' reuse the same Db and rs. The wait cursor is set again afterwards
                            ' because message processing may have reset it.
                            System.Windows.Forms.Application.DoEvents()
                            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        End If
                    End If
                    rs.MoveNext()
                Loop
                fetchMei = True
            End If

            rs.Close()
            Db.Close()

            UnSetClass(rs)
            UnSetClass(Db)

            fetchMei = fetchMei

        Catch ex As Exception
            ' Rethrows unchanged. The close and UnSetClass steps above are skipped on this path.
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Same as fetchMei, but copies only the first row of strSQL, so the query's sort order decides
    ''' which row is returned. Any further rows are ignored.
    ''' </summary>
    Public Shared Function fetchMeiOne(ByVal strSQL As String, ByRef FZ50ArrayList As ArrayList) As Boolean

        Try

            Db = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)

            rs = Db.OpenRecordset(strSQL)
            FZ50ArrayList.Clear()
            If rs.RecordCount = 0 Then
                fetchMeiOne = False
            Else
                ' No loop here: after MoveFirst exactly one FZ50TYPE is added, so a True result
                ' means FZ50ArrayList.Count is 1.
                rs.MoveFirst()

                Dim tranData As New FZ50TYPE
                tranData.FZ50010R = rs.Fields("FZ50010").Value
                tranData.FZ50020R = rs.Fields("FZ50020").Value
                tranData.FZ50030R = rs.Fields("FZ50030").Value
                tranData.FZ50040R = rs.Fields("FZ50040").Value
                tranData.FZ50050R = rs.Fields("FZ50050").Value
                tranData.FZ50060R = rs.Fields("FZ50060").Value
                tranData.FZ50070R = rs.Fields("FZ50070").Value
                tranData.FZ50080R = rs.Fields("FZ50080").Value
                tranData.FZ50090R = rs.Fields("FZ50090").Value
                tranData.FZ50100R = rs.Fields("FZ50100").Value
                tranData.FZ50110R = rs.Fields("FZ50110").Value
                tranData.FZ50120R = rs.Fields("FZ50120").Value
                tranData.FZ50130R = rs.Fields("FZ50130").Value
                tranData.FZ50140R = rs.Fields("FZ50140").Value
                tranData.FZ50150R = rs.Fields("FZ50150").Value
                tranData.FZ50160R = rs.Fields("FZ50160").Value
                tranData.FZ50170R = rs.Fields("FZ50170").Value
                tranData.FZ50180R = rs.Fields("FZ50180").Value
                tranData.FZ50190R = rs.Fields("FZ50190").Value
                tranData.FZ50200R = rs.Fields("FZ50200").Value
                tranData.FZ50210R = rs.Fields("FZ50210").Value
                tranData.FZ50220R = rs.Fields("FZ50220").Value
                tranData.FZ50230R = rs.Fields("FZ50230").Value
                tranData.FZ50240R = rs.Fields("FZ50240").Value
                tranData.FZ50250R = rs.Fields("FZ50250").Value
                tranData.FZ50260R = rs.Fields("FZ50260").Value
                tranData.FZ50270R = rs.Fields("FZ50270").Value
                FZ50ArrayList.Add(tranData)

                fetchMeiOne = True

            End If

            rs.Close()
            Db.Close()

            UnSetClass(rs)
            UnSetClass(Db)

            fetchMeiOne = fetchMeiOne

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns through strfirstDay the FZ50040 value of the first row that strSQL returns. Returns
    ''' True when a row exists.
    ''' </summary>
    Public Shared Function fetchMeiDate(ByVal strSQL As String, ByRef strfirstDay As String) As Boolean

        Try

            Db = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            If rs.RecordCount = 0 Then
                fetchMeiDate = False
            Else
                rs.MoveFirst()
                ' The value is assigned to a String through late binding, so a Null field would
                ' raise an exception, which the Catch rethrows. When there are no rows,
                ' strfirstDay keeps the caller's value.
                strfirstDay = rs.Fields("FZ50040").Value
                fetchMeiDate = True
            End If

            rs.Close()
            Db.Close()

            UnSetClass(rs)
            UnSetClass(Db)

            fetchMeiDate = fetchMeiDate

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads every row of strSQL into FZ60ArrayList as FZ60TYPE records with all eight FZ60
    ''' columns. Returns False when there are no rows.
    ''' </summary>
    Public Shared Function fetchFZ60(ByVal strSQL As String, ByRef FZ60ArrayList As ArrayList) As Boolean

        Try

            Db = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)

            rs = Db.OpenRecordset(strSQL)
            FZ60ArrayList.Clear()
            If rs.RecordCount = 0 Then
                fetchFZ60 = False
            Else
                rs.MoveFirst()
                Do Until rs.EOF
                    Dim tranData As New FZ60TYPE
                    tranData.FZ60010R = rs.Fields("FZ60010").Value
                    tranData.FZ60020R = rs.Fields("FZ60020").Value
                    tranData.FZ60030R = rs.Fields("FZ60030").Value
                    tranData.FZ60040R = rs.Fields("FZ60040").Value
                    tranData.FZ60050R = rs.Fields("FZ60050").Value
                    tranData.FZ60060R = rs.Fields("FZ60060").Value
                    tranData.FZ60070R = rs.Fields("FZ60070").Value
                    tranData.FZ60080R = rs.Fields("FZ60080").Value
                    FZ60ArrayList.Add(tranData)
                    rs.MoveNext()
                Loop
                fetchFZ60 = True
            End If

            rs.Close()
            Db.Close()

            UnSetClass(rs)
            UnSetClass(Db)

            fetchFZ60 = fetchFZ60

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Checks whether strSQL returns any FZ60 rows and collects only their FZ60010 values. The
    ''' strSQL must return a column named FZ60010.
    ''' </summary>
    Public Shared Function existFZ60(ByVal strSQL As String, ByRef FZ60GArrayList As ArrayList) As Boolean

        Try

            Db = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)

            rs = Db.OpenRecordset(strSQL)
            FZ60GArrayList.Clear()
            If rs.RecordCount = 0 Then
                existFZ60 = False
            Else
                rs.MoveFirst()
                Do Until rs.EOF
                    ' Only FZ60010R is set. The other fields keep their FZ60TYPE defaults, so
                    ' callers should read nothing else from these records.
                    Dim Key11 As New FZ60TYPE
                    Key11.FZ60010R = rs.Fields("FZ60010").Value
                    FZ60GArrayList.Add(Key11)
                    rs.MoveNext()
                Loop
                existFZ60 = True
            End If

            rs.Close()
            Db.Close()

            UnSetClass(rs)
            UnSetClass(Db)

            existFZ60 = existFZ60

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Loads code/name pairs for a selection view. strSQL must return columns named exactly Code
    ''' and Name, for example through aliases, or the field lookup throws.
    ''' </summary>
    Public Shared Function fetchNpSet(ByVal strSQL As String, ByRef npView As ArrayList) As Boolean

        Try

            Db = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)

            rs = Db.OpenRecordset(strSQL)
            npView.Clear()
            If rs.RecordCount = 0 Then
                fetchNpSet = False
            Else
                ' The wait cursor is shown only when rows exist. The Finally block resets it on
                ' every path, including when an exception is rethrown.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                rs.MoveFirst()
                Do Until rs.EOF
                    Dim Key11 As New NpView
                    Key11.viewCode = rs.Fields("Code").Value
                    Key11.viewName = rs.Fields("Name").Value
                    npView.Add(Key11)
                    rs.MoveNext()
                Loop
                fetchNpSet = True
            End If

            rs.Close()
            Db.Close()

            UnSetClass(rs)
            UnSetClass(Db)

            fetchNpSet = fetchNpSet

        Catch ex As Exception
            Throw
        Finally
            ' Runs after both a normal return and a rethrow, so the default cursor always comes
            ' back.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Function

End Class
