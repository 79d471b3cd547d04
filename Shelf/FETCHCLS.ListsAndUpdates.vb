' Shared helpers that open the DBNAME database with DBPASSWORD, run a query or statements, copy
' the results into caller lists or shared variables, then close the recordset and database and
' pass both to UnSetClass. Every method works through the same Db and rs variables, which are
' declared outside these methods, so two of these calls must not overlap. The list loaders clear
' the passed ArrayList, add one object per row and return True only when the query returned rows.
' The two update methods run semicolon-separated SQL inside a DbEngine transaction and report
' errors through errProc instead of throwing.
Option Strict Off
Option Explicit On
Partial Public Class FETCHCLS


    ''' <summary>
    ''' Returns False as soon as any FS30030 value contains one of the characters in strTest, and
    ''' True when no name does or when FS30 is empty. Example: a name "A/B" gives InStr 2 for "/",
    ''' so the result becomes False and the loop ends after the next MoveNext.
    ''' </summary>
    Public Shared Function chkSyName() As Boolean
        Dim blnRetName As Boolean
        Dim chkstr As String
        Dim strCommand As String
        Dim strTest() As String
        ' The query returns every column, but only FS30030 is read.
        Const strQuery As String = "select * from FS30"

        Try
            blnRetName = True
            strTest = New String() {":", "\", "/", "?", "*", "[", "]"}

            strCommand = strQuery
            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strCommand)

            If rs.RecordCount <> 0 Then
                rs.MoveFirst()
                ' Every name is checked. One forbidden character decides the result, so the loops
                ' stop at the first hit.
                Do While blnRetName And Not rs.EOF
                    For Each chkstr In strTest
                        ' InStr returns the 1-based position of the character, or 0 when the
                        ' character is absent.
                        If InStr(rs.Fields("FS30030").Value, chkstr) > 0 Then
                            blnRetName = False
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

            chkSyName = blnRetName
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Counts rows by stepping through the whole recordset. RecordCount is used only to detect an
    ''' empty result. The count is 0 when the query returns no rows.
    ''' </summary>
    Public Shared Function lngDataCnt(ByVal strSQL As String) As Long
        Dim lngRetValue As Long = 0

        Try
            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()
                Do Until rs.EOF
                    lngRetValue += 1
                    rs.MoveNext()
                Loop
            End If
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)

            Return lngRetValue
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills FT10ArrayList with one kaiData per row, mapped the same way as kaiSet. The difference
    ''' is that blnHar = True stores the raw FT10120 value instead of the strYaku translation.
    ''' </summary>
    Public Shared Function kaiShiemSet(ByVal strSQL As String, ByRef FT10ArrayList As ArrayList, Optional ByVal blnHar As Boolean = False) As Boolean

        Dim FT10DATA As kaiData
        Dim blnRetValue As Boolean

        Try
            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            ' The list is cleared before the row check, so a query with no rows leaves the caller
            ' with an empty list and a False result.
            FT10ArrayList.Clear()
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()
                Do While rs.EOF = False
                    FT10DATA = New kaiData
                    FT10DATA.kaiCode = rs.Fields("FT10020").Value
                    FT10DATA.kaiZh = rs.Fields("FT10150").Value
                    FT10DATA.kaiName = rs.Fields("FT10030").Value
                    FT10DATA.kaiZipNo = rs.Fields("FT10050").Value
                    FT10DATA.kaiAdr1 = rs.Fields("FT10060").Value
                    FT10DATA.kaiAdr2 = rs.Fields("FT10070").Value
                    FT10DATA.kaizZan = rs.Fields("FT10160").Value

                    ' When FT10130 holds a single space, kaiZeikub falls back to FC00180Z, one of
                    ' the common settings that FC00UPD loads from FC00.
                    If (rs.Fields("FT10130").Value = " ") Then
                        FT10DATA.kaiZeikub = FC00180Z
                    Else
                        FT10DATA.kaiZeikub = rs.Fields("FT10130").Value
                    End If

                    If (blnHar) Then
                        FT10DATA.kaiYaku = rs.Fields("FT10120").Value
                    Else
                        FT10DATA.kaiYaku = strYaku(rs.Fields("FT10120").Value)
                    End If

                    FT10ArrayList.Add(FT10DATA)
                    rs.MoveNext()
                Loop
                blnRetValue = True
            Else
                blnRetValue = False
            End If

            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)

            kaiShiemSet = blnRetValue
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Same row-to-kaiData mapping as kaiShiemSet with blnHar False: FT10120 always goes through
    ''' strYaku. The method returns True only when rows were found.
    ''' </summary>
    Public Shared Function kaiSet(ByVal strSQL As String, ByRef FT10ArrayList As ArrayList) As Boolean

        Dim FT10DATA As kaiData
        Dim blnRetValue As Boolean

        Try
            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            FT10ArrayList.Clear()
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()
                Do While rs.EOF = False
                    FT10DATA = New kaiData
                    FT10DATA.kaiCode = rs.Fields("FT10020").Value
                    FT10DATA.kaiZh = rs.Fields("FT10150").Value
                    FT10DATA.kaiName = rs.Fields("FT10030").Value
                    FT10DATA.kaiZipNo = rs.Fields("FT10050").Value
                    FT10DATA.kaiAdr1 = rs.Fields("FT10060").Value
                    FT10DATA.kaiAdr2 = rs.Fields("FT10070").Value
                    FT10DATA.kaizZan = rs.Fields("FT10160").Value
                    If (rs.Fields("FT10130").Value = " ") Then
                        FT10DATA.kaiZeikub = FC00180Z
                    Else
                        FT10DATA.kaiZeikub = rs.Fields("FT10130").Value

                    End If
                    FT10DATA.kaiYaku = strYaku(rs.Fields("FT10120").Value)
                    FT10ArrayList.Add(FT10DATA)
                    rs.MoveNext()
                Loop
                blnRetValue = True
            Else
                blnRetValue = False
            End If

            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)

            kaiSet = blnRetValue
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one Syohin per row from FS30010, FS30020 and FS30030. The SQL must return those three
    ''' columns, or the field lookup throws and the exception is rethrown.
    ''' </summary>
    Public Shared Function sySet(ByVal strSQL As String, ByRef FS30ArrayList As ArrayList) As Boolean

        Dim FS30DATA As Syohin
        Dim blnRetValue As Boolean

        Try
            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            FS30ArrayList.Clear()
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()
                Do While rs.EOF = False
                    FS30DATA = New Syohin
                    FS30DATA.syCode = rs.Fields("FS30010").Value
                    FS30DATA.syBunCode = rs.Fields("FS30020").Value
                    FS30DATA.syName = rs.Fields("FS30030").Value
                    FS30ArrayList.Add(FS30DATA)
                    rs.MoveNext()
                Loop
                blnRetValue = True
            Else
                blnRetValue = False
            End If

            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)


            sySet = blnRetValue
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads only FT10020 and FT10030 into tkData objects. Any query returning those two columns
    ''' can be used.
    ''' </summary>
    Public Shared Function shiireSet(ByVal strSQL As String, ByRef FT10ArrayList As ArrayList) As Boolean

        Dim FT10DATA As tkData
        Dim blnRetValue As Boolean

        Try
            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            FT10ArrayList.Clear()
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()
                Do While rs.EOF = False
                    FT10DATA = New tkData
                    FT10DATA.tkCode = rs.Fields("FT10020").Value
                    FT10DATA.tkName = rs.Fields("FT10030").Value
                    FT10ArrayList.Add(FT10DATA)
                    rs.MoveNext()
                Loop
                blnRetValue = True
            Else
                blnRetValue = False
            End If

            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)

            shiireSet = blnRetValue
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' strSQL must carry two statements separated by ";". The first is executed inside a
    ''' transaction. The second is a select whose DenNo column is returned through lngDenNo.
    ''' Example: "delete ...;select ... as DenNo from ..." splits into strWork(0) and strWork(1).
    ''' Without a ";", strWork(1) does not exist, the error goes to errProc and the method returns
    ''' False.
    ''' </summary>
    Public Shared Function 伝票削除SQL(ByVal strSQL As String, ByRef lngDenNo As Long) As Boolean
        Dim strWork() As String
        Dim blnRetValue As Boolean
        Dim intCnt As Integer

        ReDim strWork(-1)

        intCnt = 0

        Try
            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            DbEngine.BeginTrans()
            strWork = Split(strSQL, ";")

            Try
                Db.Execute(strWork(0))
            Catch e As Exception
                DbEngine.Rollback()
                Call errProc("FETCHCLS-伝票削除SQL", e.ToString)
            End Try


            DbEngine.CommitTrans()

            '伝票№取得
            rs = Db.OpenRecordset(strWork(1))
            ' An empty result sets lngDenNo to -1, so the caller can tell "no number" apart from a
            ' real one.
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()
                lngDenNo = rs.Fields("DenNo").Value
            Else
                lngDenNo = -1
            End If

            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)

            ' True is reached only when the whole sequence finishes. Any exception leaves
            ' blnRetValue at its default of False.
            blnRetValue = True
        Catch ex As Exception
            Call errProc("FETCHCLS-伝票削除SQL", ex.ToString)
        End Try

        伝票削除SQL = blnRetValue
    End Function

    ''' <summary>
    ''' First runs strExistSQL. When that returns no rows, an ALTER for FZ50.FZ50180 is appended to
    ''' strSQL: integer when suryou区分 is "0", single otherwise. It then executes the pieces of
    ''' strSQL in order inside one transaction. Finally it reloads the FC00 row whose FC00010 is '1'
    ''' into the shared FC00 variables, and the first FZ50040 value into FS50FirstDate.
    ''' </summary>
    Public Shared Function FC00UPD(ByVal strExistSQL As String, ByVal strSQL As String, ByVal suryou区分 As String) As Boolean
        Dim strWork() As String
        Dim rtnValue As Boolean
        Dim intCnt As Integer

        ReDim strWork(-1)

        intCnt = 0

        Try
            'カーソルを砂時計にする
            Cursor.Current = Cursors.WaitCursor


            Db = DbEngine.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strExistSQL)
            If rs.RecordCount = 0 Then
                If suryou区分 = "0" Then
                    ' The appended statement is simply concatenated, so strSQL is expected to end
                    ' with ";" for the ALTER to become a separate piece after Split.
                    strSQL += "alter table FZ50 alter column FZ50180 integer;"
                Else
                    strSQL += "alter table FZ50 alter column FZ50180 single;"
                End If
            End If
            rs.Close()

            DbEngine.BeginTrans()

            strWork = Split(strSQL, ";")
            ' The loop stops at the first empty piece. A trailing ";" therefore ends the run
            ' cleanly, but anything after an empty piece such as ";;" is never executed. Example:
            ' "update A;update B;" splits into {"update A","update B",""} and runs two statements.
            For intCnt = 0 To UBound(strWork)
                If String.IsNullOrEmpty(strWork(intCnt)) = True Then
                    Exit For
                End If
                Try
                    Db.Execute(strWork(intCnt))
                Catch e As Exception
                    DbEngine.Rollback()
                    Call errProc("FETCHCLS-FC00UPD", e.ToString)
                End Try
            Next

            DbEngine.CommitTrans()

            ' strSQL is reused as the query for the common settings row. The statements it held
            ' have already been executed.
            strSQL = "select * from FC00 where FC00010 = '1'"
            'レコードセットする（共通マスタ）

            rs = Db.OpenRecordset(strSQL)

            '共通マスタから得た値をセット
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()

                FC00040Z = rs.Fields("FC00040").Value          '消費税率
                FC00050Z = rs.Fields("FC00050").Value          '当初売上入力項目
                FC00060Z = rs.Fields("FC00060").Value          '一致チェック
                FC00180Z = rs.Fields("FC00180").Value          '消費税の扱い
                FC00190Z = rs.Fields("FC00190").Value          '数量１単位
                FC00200Z = rs.Fields("FC00200").Value          '自動単価タイプ
                FC00210Z = rs.Fields("FC00210").Value          '仮登録タイプ
                FC00220Z = rs.Fields("FC00220").Value          '最終担当者掛仕入
                FC00230Z = rs.Fields("FC00230").Value          '前仮伝残
                ' This value goes to FC00240K, not a Z-suffixed variable like its neighbours.
                FC00240K = rs.Fields("FC00240").Value          '消費税率
                FC00250Z = rs.Fields("FC00250").Value          '前仮伝残
                FC00260Z = rs.Fields("FC00260").Value          '最終担当者掛入金
                FC00270Z = rs.Fields("FC00270").Value          '完納基準数量
                FC00280Z = rs.Fields("FC00280").Value          '販売時超過アラームフラグ
                FC00290Z = rs.Fields("FC00290").Value          '仕入時超過アラームフラグ
                FC00300Z = rs.Fields("FC00300").Value          '達成率基準
                FC00310Z = rs.Fields("FC00310").Value          '二段階方式フラグ
                FC00320Z = rs.Fields("FC00320").Value          '棚卸データ件数

                rs.Close()

                strSQL = Nothing

                ' Only the first row of the DISTINCT result is read. If FZ50040 holds several
                ' values, the one chosen depends on recordset order.
                strSQL = "select DISTINCT FZ50040 from FZ50"
                rs = Db.OpenRecordset(strSQL)

                If rs.RecordCount <> 0 Then
                    rs.MoveFirst()
                    ' FS50FirstDate is updated only when FC00 has the settings row and FZ50 has at
                    ' least one row. Otherwise it keeps its earlier value.
                    FS50FirstDate = rs.Fields("FZ50040").Value
                End If

            End If

            ' When FC00 had rows, this closes the FZ50 recordset opened above. When FC00 was
            ' empty, it closes the FC00 recordset.
            rs.Close()
            Db.Close()
            UnSetClass(rs)
            UnSetClass(Db)

            ' The method returns True only after all steps complete. Errors are passed to errProc
            ' and the method returns False.
            rtnValue = True
        Catch ex As Exception
            Call errProc("FETCHCLS-FC00UPD", ex.ToString)
        End Try

        FC00UPD = rtnValue
    End Function

End Class
