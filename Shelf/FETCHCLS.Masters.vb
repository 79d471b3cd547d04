' Loads master tables from a password-protected DAO database into ArrayLists passed in by the
' caller, with one typed record object per row. Each fetch method opens the database through the
' shared engine and runs SQL into the class-level Db and rs fields. It then clears the target
' list, copies named columns with CStr, CSng or CLng, and closes and releases both objects.
' Because every method reassigns the same Db and rs, calls must run one after another, and
' fetchxyLaf depends on fetchFS30 finishing before it reopens them. Every Finally block puts the
' cursor back to the default.
Option Explicit On

Imports DAO

Partial Public Class FETCHCLS
    ''' <summary>
    ''' Gives every fetch method in this file the shared dbEng engine, so each OpenDatabase call
    ''' goes through one DAO engine.
    ''' </summary>
    Private Shared ReadOnly Property DbEngine As DAO.DBEngine
        Get
            Return dbEng
        End Get
    End Property

    ''' <summary>
    ''' Runs the caller's SQL and fills the list in place with one FS30TYPE per row. It returns True
    ''' only when the query returned at least one row. The list is cleared either way, so after a
    ''' False result it is empty rather than holding old entries.
    ''' </summary>
    Public Shared Function fetchFS30(ByVal strSQL As String, ByRef FS30ArrayList As ArrayList) As Boolean
        Try
            ' Options False opens the file in shared mode, ReadOnly False allows writes, and the
            ' connect string supplies the password.
            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            FS30ArrayList.Clear()
            ' Only the zero or nonzero state is tested, which tells whether any row exists without
            ' moving to the last record first.
            If rs.RecordCount <> 0 Then
                ' The wait cursor is set only when there are rows to copy; the Finally block
                ' restores it in every case.
                Cursor.Current = Cursors.WaitCursor
                rs.MoveFirst()
                While rs.EOF = False
                    Dim mData As New FS30TYPE
                    ' CStr on a Null column raises InvalidCastException, which stops the loop and
                    ' reaches the caller through the rethrow below.
                    mData.FS30010R = CStr(rs.Fields.Item("FS30010").Value)
                    mData.FS30020R = CStr(rs.Fields.Item("FS30020").Value)
                    mData.FS30030R = CStr(rs.Fields.Item("FS30030").Value)
                    mData.FS30040R = CStr(rs.Fields.Item("FS30040").Value)
                    mData.FS30050R = CStr(rs.Fields.Item("FS30050").Value)
                    mData.FS30060R = CStr(rs.Fields.Item("FS30060").Value)
                    ' The two numeric columns are stored as Single, so a stored 12.5 stays 12.5,
                    ' and text that cannot be read as a number raises an exception.
                    mData.FS30070R = CSng(rs.Fields.Item("FS30070").Value)
                    mData.FS30080R = CSng(rs.Fields.Item("FS30080").Value)
                    mData.FS30090R = CStr(rs.Fields.Item("FS30090").Value)
                    mData.FS30100R = CStr(rs.Fields.Item("FS30100").Value)
                    mData.FS30110R = CStr(rs.Fields.Item("FS30110").Value)
                    mData.FS30120R = CStr(rs.Fields.Item("FS30120").Value)
                    mData.FS30130R = CStr(rs.Fields.Item("FS30130").Value)
                    FS30ArrayList.Add(mData)
                    rs.MoveNext()
                End While
                fetchFS30 = True
            Else
                fetchFS30 = False
            End If
            ' The recordset is closed before the database it came from, and both are then handed
            ' to UnSetClass so the shared fields are released before the next call.
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace kept for the
            ' caller.
            Throw
        Finally
            ' This runs after a normal return, an empty result or an exception, so the wait cursor
            ' is always cleared.
            Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Follows the same pattern as fetchFS30 but copies two string columns into FS40TYPE.
    ''' </summary>
    Public Shared Function fetchFS40(ByVal strSQL As String, ByRef FS40ArrayList As ArrayList) As Boolean
        Try
            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            FS40ArrayList.Clear()
            If rs.RecordCount <> 0 Then
                Cursor.Current = Cursors.WaitCursor
                rs.MoveFirst()
                While rs.EOF = False
                    Dim mData As New FS40TYPE
                    mData.FS40010R = CStr(rs.Fields.Item("FS40010").Value)
                    mData.FS40020R = CStr(rs.Fields.Item("FS40020").Value)
                    FS40ArrayList.Add(mData)
                    rs.MoveNext()
                End While
                fetchFS40 = True
            Else
                fetchFS40 = False
            End If
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)

        Catch ex As Exception
            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Copies a single string column per row into FS42TYPE and returns True only when rows exist.
    ''' </summary>
    Public Shared Function fetchFS42(ByVal strSQL As String, ByRef FS42ArrayList As ArrayList) As Boolean
        Try
            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            FS42ArrayList.Clear()
            If rs.RecordCount <> 0 Then
                Cursor.Current = Cursors.WaitCursor
                rs.MoveFirst()
                While rs.EOF = False
                    Dim mData As New FS42TYPE
                    mData.FS42010R = CStr(rs.Fields.Item("FS42010").Value)
                    FS42ArrayList.Add(mData)
                    rs.MoveNext()
                End While
                fetchFS42 = True
            Else
                fetchFS42 = False
            End If
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)

        Catch ex As Exception
            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Copies five columns into FT47TYPE, keeping FT47040 as a Single rather than rounding it.
    ''' </summary>
    Public Shared Function fetchFT47(ByVal strSQL As String, ByRef FT47ArrayList As ArrayList) As Boolean
        Try
            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            FT47ArrayList.Clear()
            If rs.RecordCount <> 0 Then
                Cursor.Current = Cursors.WaitCursor
                rs.MoveFirst()
                While rs.EOF = False
                    Dim mData As New FT47TYPE
                    mData.FT47010R = CStr(rs.Fields.Item("FT47010").Value)
                    mData.FT47020R = CStr(rs.Fields.Item("FT47020").Value)
                    mData.FT47030R = CStr(rs.Fields.Item("FT47030").Value)
                    ' This column stays fractional here, while fetchxyLaf reads the same column
                    ' through CLng.
                    mData.FT47040R = CSng(rs.Fields.Item("FT47040").Value)
                    mData.FT47050R = CStr(rs.Fields.Item("FT47050").Value)
                    FT47ArrayList.Add(mData)
                    rs.MoveNext()
                End While
                fetchFT47 = True
            Else
                fetchFT47 = False
            End If
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)

        Catch ex As Exception
            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Builds xyLaf entries from the caller's FT47 query, keeping only rows whose FT47020 value
    ''' appears in FS30010. It loads every FS30 key first with fetchFS30, and only then reopens the
    ''' shared Db and rs for the main query.
    ''' </summary>
    Public Shared Function fetchxyLaf(ByVal strSQL As String, ByRef xyLaf As ArrayList) As Boolean
        Dim HENSU_START As String = Nothing
        Dim arrayList As New ArrayList
        Dim FS30Array As New ArrayList
        Dim index As Long = 0
        Dim addCount As Long = 0

        Try
            ' This fixed query ignores strSQL; the keys are only used for membership tests, so the
            ' ordering does not affect the result.
            HENSU_START = "select * from FS30 order by FS30010"
            ' If FS30 has no rows, the method returns False before the database is opened again,
            ' and xyLaf is left untouched rather than cleared.
            If fetchFS30(HENSU_START, arrayList) = True Then
                For addCount = 0 To arrayList.Count - 1
                    ' The element is typed Object, so FS30010R is resolved at run time by late
                    ' binding, and only the key strings are kept.
                    FS30Array.Add(arrayList(CInt(addCount)).FS30010R)
                Next
            Else
                Return False
            End If
            ' fetchFS30 has already closed and released Db and rs, so they must be opened again
            ' before the caller's query can run.
            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            xyLaf.Clear()
            If rs.RecordCount <> 0 Then
                Cursor.Current = Cursors.WaitCursor
                rs.MoveFirst()
                While rs.EOF = False
                    ' IndexOf does a linear search using Equals, so a String field value matches a
                    ' stored key with the same text. For example, keys {"A01","B02"} give 1 for
                    ' "B02" and -1 for "C03", and a -1 row is skipped.
                    index = FS30Array.IndexOf(rs.Fields.Item("FT47020").Value)
                    If index <> -1 Then
                        Dim mData As New FETCHCLS.xyLaf
                        mData.xyCode = CStr(rs.Fields.Item("FT47010").Value)
                        mData.xySyCode = CStr(rs.Fields.Item("FT47020").Value)
                        mData.xyBunCode = CStr(rs.Fields.Item("FT47030").Value)
                        ' CLng rounds to the nearest whole number and sends halves to the even
                        ' neighbour, so 2.5 becomes 2, 3.5 becomes 4, and 7.6 becomes 8.
                        mData.xyTanka = CLng(rs.Fields.Item("FT47040").Value)
                        xyLaf.Add(mData)
                    End If
                    rs.MoveNext()
                End While
                ' True here means the query returned rows, even if none matched a key and xyLaf
                ' stays empty.
                fetchxyLaf = True
            Else
                fetchxyLaf = False
            End If
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)

        Catch ex As Exception
            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Copies two string columns per row into FS48TYPE and returns True only when the query
    ''' returned rows.
    ''' </summary>
    Public Shared Function fetchFS48(ByVal strSQL As String, ByRef FS48ArrayList As ArrayList) As Boolean
        Try
            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            FS48ArrayList.Clear()
            If rs.RecordCount <> 0 Then
                Cursor.Current = Cursors.WaitCursor
                rs.MoveFirst()
                While rs.EOF = False
                    Dim mData As New FS48TYPE
                    mData.FS48010R = CStr(rs.Fields.Item("FS48010").Value)
                    mData.FS48020R = CStr(rs.Fields.Item("FS48020").Value)
                    FS48ArrayList.Add(mData)
                    rs.MoveNext()
                End While
                fetchFS48 = True
            Else
                fetchFS48 = False
            End If
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)

        Catch ex As Exception
            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Reads the FS48010 column into FS48OLD_TYPE, so the caller's SQL must return a column with
    ''' that name.
    ''' </summary>
    Public Shared Function fetchFS48OLD(ByVal strSQL As String, ByRef FS48OLDArrayList As ArrayList) As Boolean
        Try
            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            FS48OLDArrayList.Clear()
            If rs.RecordCount <> 0 Then
                Cursor.Current = Cursors.WaitCursor
                rs.MoveFirst()
                While rs.EOF = False
                    Dim mData As New FS48OLD_TYPE
                    mData.FS48OLD010R = CStr(rs.Fields.Item("FS48010").Value)
                    FS48OLDArrayList.Add(mData)
                    rs.MoveNext()
                End While
                fetchFS48OLD = True
            Else
                fetchFS48OLD = False
            End If
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)

        Catch ex As Exception
            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Reads a column named FS480010 into FS480OLD_TYPE; a query that lacks that column fails on
    ''' the Fields lookup.
    ''' </summary>
    Public Shared Function fetchFS480OLD(ByVal strSQL As String, ByRef FS480OLDArrayList As ArrayList) As Boolean
        Try
            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            FS480OLDArrayList.Clear()
            If rs.RecordCount <> 0 Then
                Cursor.Current = Cursors.WaitCursor
                rs.MoveFirst()
                While rs.EOF = False
                    Dim mData As New FS480OLD_TYPE
                    mData.FS480OLD010R = CStr(rs.Fields.Item("FS480010").Value)
                    FS480OLDArrayList.Add(mData)
                    rs.MoveNext()
                End While
                fetchFS480OLD = True
            Else
                fetchFS480OLD = False
            End If
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)

        Catch ex As Exception
            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Copies only the listed FT10 columns into FT10TYPE: nine as strings and FT10160 as a Long.
    ''' </summary>
    Public Shared Function fetchFT10(ByVal strSQL As String, ByRef FT10ArrayList As ArrayList) As Boolean
        Try
            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            FT10ArrayList.Clear()
            If rs.RecordCount <> 0 Then
                Cursor.Current = Cursors.WaitCursor
                rs.MoveFirst()
                While rs.EOF = False
                    Dim mData As New FT10TYPE
                    mData.FT10010R = CStr(rs.Fields.Item("FT10010").Value)
                    mData.FT10020R = CStr(rs.Fields.Item("FT10020").Value)
                    mData.FT10030R = CStr(rs.Fields.Item("FT10030").Value)
                    mData.FT10040R = CStr(rs.Fields.Item("FT10040").Value)
                    mData.FT10110R = CStr(rs.Fields.Item("FT10110").Value)
                    mData.FT10120R = CStr(rs.Fields.Item("FT10120").Value)
                    mData.FT10130R = CStr(rs.Fields.Item("FT10130").Value)
                    mData.FT10140R = CStr(rs.Fields.Item("FT10140").Value)
                    mData.FT10150R = CStr(rs.Fields.Item("FT10150").Value)
                    ' This value is rounded to a whole number in the same way as xyTanka, for
                    ' example 9.5 becomes 10.
                    mData.FT10160R = CLng(rs.Fields.Item("FT10160").Value)
                    FT10ArrayList.Add(mData)
                    rs.MoveNext()
                End While
                fetchFT10 = True
            Else
                fetchFT10 = False
            End If
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)

        Catch ex As Exception
            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Fills FS49TYPE records from the caller's SQL, copying FS49010 from each row.
    ''' </summary>
    Public Shared Function fetchTana(ByVal strSQL As String, ByRef FS49ArrayList As ArrayList) As Boolean
        Try
            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            FS49ArrayList.Clear()
            If rs.RecordCount <> 0 Then
                Cursor.Current = Cursors.WaitCursor
                rs.MoveFirst()
                While rs.EOF = False
                    Dim mData As New FS49TYPE
                    mData.FS49010R = CStr(rs.Fields.Item("FS49010").Value)
                    FS49ArrayList.Add(mData)
                    rs.MoveNext()
                End While
                fetchTana = True
            Else
                fetchTana = False
            End If
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)

        Catch ex As Exception
            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Copies the bank code and name columns of each row into BANKTYPE.
    ''' </summary>
    Public Shared Function fetchBANK(ByVal strSQL As String, ByRef BANKArrayList As ArrayList) As Boolean
        Try
            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            BANKArrayList.Clear()
            If rs.RecordCount <> 0 Then
                Cursor.Current = Cursors.WaitCursor
                rs.MoveFirst()
                While rs.EOF = False
                    Dim mData As New BANKTYPE
                    mData.BANKCODE_R = CStr(rs.Fields.Item("BANKCODE").Value)
                    mData.BANKNAME_R = CStr(rs.Fields.Item("BANKNAME").Value)
                    BANKArrayList.Add(mData)
                    rs.MoveNext()
                End While
                fetchBANK = True
            Else
                fetchBANK = False
            End If
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)

        Catch ex As Exception
            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Loads all of FS40 and then all of FS49 over one database connection, each sorted by its
    ''' first column. It uses fixed queries and ignores any caller SQL.
    ''' </summary>
    Public Shared Function fetchFS30Int(ByRef FS40ArrayList As ArrayList, ByRef FS49ArrayList As ArrayList) As Boolean
        Dim HENSU_START As String = Nothing
        Try
            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            ' The first recordset reuses the shared rs field, which is reassigned for the second
            ' query further down.
            HENSU_START = "select* from FS40 order by FS40010"
            rs = Db.OpenRecordset(HENSU_START)

            FS40ArrayList.Clear()
            ' The empty branch means an empty FS40 leaves its list cleared and simply moves on to
            ' FS49.
            If rs.RecordCount = 0 Then
            Else
                Cursor.Current = Cursors.WaitCursor
                rs.MoveFirst()
                While rs.EOF = False
                    Dim mData As New FS40TYPE
                    mData.FS40010R = CStr(rs.Fields.Item("FS40010").Value)
                    mData.FS40020R = CStr(rs.Fields.Item("FS40020").Value)
                    FS40ArrayList.Add(mData)
                    rs.MoveNext()
                End While
            End If
            ' The first recordset is closed before rs is reassigned, so it is not left open when
            ' the second query replaces it.
            rs.Close()

            HENSU_START = Nothing
            HENSU_START = "select * from FS49 order by FS49010"
            ' The second query runs on the Db connection that is already open, so the database is
            ' opened only once for both tables.
            rs = Db.OpenRecordset(HENSU_START)
            FS49ArrayList.Clear()
            If rs.RecordCount = 0 Then
            Else
                Cursor.Current = Cursors.WaitCursor
                rs.MoveFirst()
                While rs.EOF = False
                    Dim mData As New FS49TYPE
                    mData.FS49010R = CStr(rs.Fields.Item("FS49010").Value)
                    FS49ArrayList.Add(mData)
                    rs.MoveNext()
                End While
            End If
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)
            ' The result is True whenever both queries finish, even if both tables are empty;
            ' failures surface only as exceptions.
            fetchFS30Int = True
        Catch ex As Exception
            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Function

End Class
