Option Strict Off
Option Explicit On
Imports DAO
Imports VB = Microsoft.VisualBasic
Partial Public Class FETCHCLS
    '

#Region "担当者マスタ用"

    ''' <summary>
    ''' Returns True when the caller's query yields at least one row, without reading any field. It
    ''' opens the database at the path DBNAME builds and keeps the connection in the class-wide
    ''' shared Db and rs fields only for the length of the call. Errors are rethrown unchanged.
    ''' </summary>
    Public Shared Function tranExist(ByVal strSQL As String) As Boolean
        Try

            Db = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)
            rs = _
            Db.OpenRecordset(strSQL)
            ' A nonzero RecordCount only shows that a first row exists, which is all this test
            ' needs.
            If rs.RecordCount <> 0 Then
                tranExist = True
            Else
                tranExist = False
            End If
            ' The recordset is closed before the database it was opened from. Both shared fields
            ' are then handed to UnSetClass.
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region " 鮮魚用 FETCH FUNCTION　 "

    ''' <summary>
    ''' Reads every row of the caller's query into a new FZ50TYPE and appends it to FZ50ArrayList.
    ''' It returns True for one or more rows and False for none. The query must expose all
    ''' twenty-seven columns FZ50010 to FZ50270 by these names, or the field lookup throws.
    ''' </summary>
    Public Shared Function fetchTEMP(ByVal strSQL As String, _
                                     ByRef FZ50ArrayList As ArrayList) As Boolean
        Try


            Db = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)
            rs = _
            Db.OpenRecordset(strSQL)
            ' The list is cleared before the row test, so an empty result still leaves the caller
            ' with an empty list rather than stale entries.
            FZ50ArrayList.Clear()
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()

                Do Until rs.EOF
                    Dim FZ50Temp As New FZ50TYPE
                    ' Each CType converts the field value directly. A Null in any of these columns
                    ' makes the conversion fail, and the exception reaches the caller.
                    FZ50Temp.FZ50010R = CType(rs.Fields("FZ50010").Value, String)
                    FZ50Temp.FZ50020R = CType(rs.Fields("FZ50020").Value, String)
                    FZ50Temp.FZ50030R = CType(rs.Fields("FZ50030").Value, String)
                    FZ50Temp.FZ50040R = CType(rs.Fields("FZ50040").Value, String)
                    ' FZ50050 is read as Int64. GetTrDenNo and fetchDenData read this same column
                    ' as a slip number.
                    FZ50Temp.FZ50050R = CType(rs.Fields("FZ50050").Value, Int64)
                    FZ50Temp.FZ50060R = CType(rs.Fields("FZ50060").Value, Int32)
                    FZ50Temp.FZ50070R = CType(rs.Fields("FZ50070").Value, String)
                    FZ50Temp.FZ50080R = CType(rs.Fields("FZ50080").Value, String)
                    FZ50Temp.FZ50090R = CType(rs.Fields("FZ50090").Value, String)
                    FZ50Temp.FZ50100R = CType(rs.Fields("FZ50100").Value, String)
                    FZ50Temp.FZ50110R = CType(rs.Fields("FZ50110").Value, String)
                    FZ50Temp.FZ50120R = CType(rs.Fields("FZ50120").Value, String)
                    FZ50Temp.FZ50130R = CType(rs.Fields("FZ50130").Value, String)
                    FZ50Temp.FZ50140R = CType(rs.Fields("FZ50140").Value, String)
                    FZ50Temp.FZ50150R = CType(rs.Fields("FZ50150").Value, String)
                    FZ50Temp.FZ50160R = CType(rs.Fields("FZ50160").Value, String)
                    FZ50Temp.FZ50170R = CType(rs.Fields("FZ50170").Value, String)
                    FZ50Temp.FZ50180R = CType(rs.Fields("FZ50180").Value, Single)
                    FZ50Temp.FZ50190R = CType(rs.Fields("FZ50190").Value, Single)
                    FZ50Temp.FZ50200R = CType(rs.Fields("FZ50200").Value, Int64)
                    FZ50Temp.FZ50210R = CType(rs.Fields("FZ50210").Value, Single)
                    FZ50Temp.FZ50220R = CType(rs.Fields("FZ50220").Value, Int64)
                    FZ50Temp.FZ50230R = CType(rs.Fields("FZ50230").Value, String)
                    FZ50Temp.FZ50240R = CType(rs.Fields("FZ50240").Value, String)
                    FZ50Temp.FZ50250R = CType(rs.Fields("FZ50250").Value, String)
                    FZ50Temp.FZ50260R = CType(rs.Fields("FZ50260").Value, String)
                    FZ50Temp.FZ50270R = CType(rs.Fields("FZ50270").Value, String)

                    ' Rows are appended in the order the query returns them, so any sort has to be
                    ' in strSQL.
                    FZ50ArrayList.Add(FZ50Temp)
                    rs.MoveNext()
                Loop
                fetchTEMP = True
            Else
                fetchTEMP = False
            End If
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)


        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region


#Region "汎用FETC"

    ''' <summary>
    ''' Looks for a table called tbName among the database's table definitions. Any TableDef whose
    ''' Attributes value is nonzero is skipped, so only definitions with no attribute flags set can
    ''' match. It returns False when nothing matches.
    ''' </summary>
    Public Shared Function tbExist(ByVal tbName As String) As Boolean
        Dim tbDb As DAO.Database = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)
        Dim tbDef As DAO.TableDef = New DAO.TableDef
        Try
            For Each tbDef In tbDb.TableDefs
                If tbDef.Attributes <> 0 Then
                    Continue For
                End If
                ' The first match ends the scan.
                If tbDef.Name = tbName Then Return True
            Next
            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns how many fields the FT10 table definition has. This is a column count, not a row
    ''' count.
    ''' </summary>
    Public Shared Function tbItems() As Int32
        Try
            Db = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)
            tbItems = Db.TableDefs("FT10").Fields.Count()
            Db.Close()
            UnSetClass(Db)
            Return tbItems
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Counts the rows of the caller's query by stepping through each one. For example, three rows
    ''' give 3. The function value starts at 0, so an empty result returns 0.
    ''' </summary>
    Public Shared Function tbCnt(ByVal strSQL As String) As Int64
        Try
            Db = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()
                Do Until rs.EOF
                    ' Incrementing once per MoveNext gives the true row total, which RecordCount
                    ' alone does not provide before the end of the recordset is reached.
                    tbCnt += 1
                    rs.MoveNext()
                Loop
            End If
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)
            Return tbCnt

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Counts rows in the same way as tbCnt. Each row adds 1, and an empty result leaves the
    ''' starting value of 0.
    ''' </summary>
    Public Shared Function tbDataCnt(ByVal strSQL As String) As Int64
        Try
            Db = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()
                Do Until rs.EOF
                    tbDataCnt += 1
                    rs.MoveNext()
                Loop
            End If
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)
            Return tbDataCnt

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region


#Region "会社基本マスタより　区切日　"
    ''' <summary>
    ''' Returns LIMIT_Z from the first row MDBLOCK yields, or Nothing when that table is empty.
    ''' </summary>
    Public Shared Function fetchMDB() As String
        Dim LIMIT_Z As String = Nothing

        Try
            ' No order is given, so when MDBLOCK has several rows the value comes from whichever
            ' row the engine returns first.
            Dim strSQL As String = "select LIMIT_Z from MDBLOCK"
            Db = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()
                LIMIT_Z = CType(rs.Fields("LIMIT_Z").Value, String)
            End If
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)
            Return LIMIT_Z
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "伝票ヘッダー　NO指定時　"

    ''' <summary>
    ''' The caller's query must name its column DenNo, for example "select FD00020 as DenNo ...".
    ''' This returns that value from the first row, unchanged and without the +1 that GetDenNo adds,
    ''' or -1 when there is no row.
    ''' </summary>
    Public Shared Function denNoGet(ByVal strSQL As String) As Int64

        Try
            Db = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()
                denNoGet = CType(rs.Fields("DenNo").Value, Int64)
            Else
                denNoGet = -1
            End If
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)
            Return denNoGet
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns FZ50050 from the first row of the caller's query, or -1 when the query returns
    ''' nothing.
    ''' </summary>
    Public Shared Function GetTrDenNo(ByVal strSQL As String) As Int64

        Try
            Db = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()
                GetTrDenNo = CType(rs.Fields("FZ50050").Value, Int64)
            Else
                GetTrDenNo = -1
            End If
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)
            Return GetTrDenNo
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region " 伝票検索時用       "

    ''' <summary>
    ''' Works in two phases. First it loads header rows from the caller's query into
    ''' denHeaderArrayList. Then, only if at least one header row was found, it reloads
    ''' toriArrayList from FT10, choosing which rows by intDenSw. The return value is True whenever
    ''' no exception occurs.
    ''' </summary>
    Public Shared Function fetchDenData(ByVal strSQL As String, _
                                        ByVal intDenSw As Int32, _
                                        ByRef denHeaderArrayList As ArrayList, _
                                        ByRef toriArrayList As ArrayList) As Boolean
        Dim sqlStr As String = Nothing
        Try
            Db = DbEngine.OpenDatabase(DBNAME(), False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            ' Only the header list is cleared up front. When the query returns no rows,
            ' toriArrayList is left exactly as the caller passed it.
            denHeaderArrayList.Clear()
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()
                Do Until rs.EOF
                    Dim denHeaderTemp As New denHeader
                    denHeaderTemp.den020 = CType(rs.Fields("FZ50020").Value, String)
                    denHeaderTemp.den030 = CType(rs.Fields("FZ50030").Value, String)
                    denHeaderTemp.den050 = CType(rs.Fields("FZ50050").Value, Int64)
                    denHeaderTemp.den070 = CType(rs.Fields("FZ50070").Value, String)
                    ' The name comes from FZ50140, so the caller's query must include that column
                    ' along with the other five read here.
                    denHeaderTemp.denName = CType(rs.Fields("FZ50140").Value, String)
                    denHeaderTemp.den200 = CType(rs.Fields("FZ50200").Value, Int64)
                    denHeaderArrayList.Add(denHeaderTemp)
                    rs.MoveNext()
                Loop
                ' The header recordset is closed before rs is reused for FT10. The shared field
                ' therefore holds only the FT10 recordset from here on.
                rs.Close()
                ' The switch picks the FT10010 value to filter on. For example, intDenSw 0 or 1,
                ' or any negative value, selects '1', while 2 or more selects '2'.
                If intDenSw <= 1 Then  '返品以外

                    sqlStr = "select * from FT10"
                    sqlStr = sqlStr & " where FT10010 = '1'"
                    ' Ordering by FT10020 fixes the order of toriArrayList in both branches.
                    sqlStr = sqlStr & " order by FT10020"
                    rs = Db.OpenRecordset(sqlStr)

                    toriArrayList.Clear()
                    If rs.RecordCount <> 0 Then
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                        rs.MoveFirst()
                        Do Until rs.EOF
                            Dim FT10Temp As New FT10TYPE
                            FT10Temp.FT10010R = CType(rs.Fields("FT10010").Value, String)
                            FT10Temp.FT10020R = CType(rs.Fields("FT10020").Value, String)
                            FT10Temp.FT10030R = CType(rs.Fields("FT10030").Value, String)
                            FT10Temp.FT10040R = CType(rs.Fields("FT10040").Value, String)
                            FT10Temp.FT10110R = CType(rs.Fields("FT10110").Value, String)
                            FT10Temp.FT10120R = CType(rs.Fields("FT10120").Value, String)
                            FT10Temp.FT10130R = CType(rs.Fields("FT10130").Value, String)
                            FT10Temp.FT10140R = CType(rs.Fields("FT10140").Value, String)
                            FT10Temp.FT10150R = CType(rs.Fields("FT10150").Value, String)
                            FT10Temp.FT10160R = CType(rs.Fields("FT10160").Value, Int64)
                            toriArrayList.Add(FT10Temp)
                            rs.MoveNext()
                        Loop
                    End If
                Else
                    ' This branch matches the branch above, except that FT10010 = '2' is used as
                    ' the filter.
                    sqlStr = "select * from FT10"
                    sqlStr = sqlStr & " where FT10010 = '2'"
                    sqlStr = sqlStr & " order by FT10020"
                    rs = Db.OpenRecordset(sqlStr)

                    toriArrayList.Clear()
                    If rs.RecordCount <> 0 Then
                        rs.MoveFirst()
                        Do Until rs.EOF
                            Dim FT10Temp As New FT10TYPE
                            FT10Temp.FT10010R = CType(rs.Fields("FT10010").Value, String)
                            FT10Temp.FT10020R = CType(rs.Fields("FT10020").Value, String)
                            FT10Temp.FT10030R = CType(rs.Fields("FT10030").Value, String)
                            FT10Temp.FT10040R = CType(rs.Fields("FT10040").Value, String)
                            FT10Temp.FT10110R = CType(rs.Fields("FT10110").Value, String)
                            FT10Temp.FT10120R = CType(rs.Fields("FT10120").Value, String)
                            FT10Temp.FT10130R = CType(rs.Fields("FT10130").Value, String)
                            FT10Temp.FT10140R = CType(rs.Fields("FT10140").Value, String)
                            FT10Temp.FT10150R = CType(rs.Fields("FT10150").Value, String)
                            FT10Temp.FT10160R = CType(rs.Fields("FT10160").Value, Int64)
                            toriArrayList.Add(FT10Temp)
                            rs.MoveNext()
                        Loop
                    End If

                End If
            End If
            ' Whichever recordset is open last is closed here. That is the header recordset when
            ' no headers were found, and the FT10 recordset otherwise.
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)
            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function


#End Region

End Class
