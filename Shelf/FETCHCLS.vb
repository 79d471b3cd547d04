' Reads the application's settings file to find a password-protected Access database, then loads
' its rows through DAO into shared variables, caller-supplied structures and ArrayLists. Each data
' method gets the file path from DBNAME, which takes the key PATH from shelf_sys.ini in the
' executable's folder and adds zk.mdb. It then opens the database, reads through one recordset,
' and closes and releases both before returning. The shared Db and rs fields are reused by every
' method, so calls must not overlap. Most methods rethrow errors for the caller to trap, while
' GetAppPath and DBNAME report a missing path through errProc and updDenNo sends its errors there
' instead.
Option Explicit On 

Imports DAO

Partial Public Class FETCHCLS

    ''' <summary>
    ''' One DAO engine is shared by every method; the transaction calls in updDenNo act on this
    ''' engine's default workspace.
    ''' </summary>
    Dim Shared dbEng As New DBEngine
    'データベースのパスワード（作成・接続共通）
    Friend Const DBPASSWORD As String = "<DB_PASSWORD>"
    ''' <summary>
    ''' The connection and recordset are shared fields that each method reassigns, then closes and
    ''' releases before it returns normally.
    ''' </summary>
    Dim Shared Db As Database
    Dim Shared rs As Recordset
    ''' <summary>
    ''' Holds the first FZ50040 value read by initDataSet; it stays Nothing until initDataSet finds
    ''' both an FC00 row and an FZ50 row.
    ''' </summary>
    Public Shared FS50FirstDate As String = Nothing
    '-------------------------------------------------------------
    '-------------------------------------------------------------
    '-------------------------------------------------------------
    ' GetAppPath
    '-------------------------------------------------------------
    Public Shared Function GetAppPath() As String
        Dim sPath As String
        Dim asm As Reflection.Assembly

        ' GetEntryAssembly returns Nothing when the process was not started from a managed
        ' executable; the path is then Nothing and errProc is called with the tag shown.
        asm = Reflection.Assembly.GetEntryAssembly

        If Not asm Is Nothing Then
            ' Location is the executable's full file path and only its folder is kept, e.g.
            ' C:\App\Shelf.exe gives C:\App.
            sPath = IO.Path.GetDirectoryName(asm.Location)
        Else
            sPath = Nothing
            Call errProc("FETCHCLS-GetMDBPath", "実行ファイルのフルパスを取得できません")
        End If

        Return (sPath)

    End Function
    '-------------------------------------------------------------
    ' GetPath()
    '-------------------------------------------------------------
    Public Shared Function GetPath() As String
        Dim path As String = Nothing

        Try
            ' Reads key PATH in section Shelf of shelf_sys.ini in the executable's folder,
            ' defaulting to an empty string; the Catch only rethrows, so any failure reaches the
            ' caller unchanged.
            path = IniFileRead("Shelf", "PATH", "", filePathName(GetAppPath(), "shelf_sys.ini"))
            GetPath = path
        Catch ex As Exception
            Throw
        End Try

    End Function
    '-------------------------------------------------------------
    ' GetPassWord()
    '-------------------------------------------------------------
    Public Shared Function GetPassWord() As String
        Dim path As String = Nothing

        Try
            ' Reads the same settings file as GetPath but with key PASS_WORD, and returns the
            ' value exactly as read.
            path = IniFileRead("Shelf", "PASS_WORD", "", filePathName(GetAppPath(), "shelf_sys.ini"))
            GetPassWord = path
        Catch ex As Exception
            Throw
        End Try

    End Function
    '-------------------------------------------------------------
    ' DBNAME() As String
    '-------------------------------------------------------------
    Public Shared Function DBNAME() As String
        Dim path As String = Nothing

        DBNAME = Nothing
        path = IniFileRead("Shelf", "PATH", "", filePathName(GetAppPath(), "shelf_sys.ini"))
        ' Comparing a String to Nothing with = also matches an empty string, so a missing key and
        ' a blank value both reach errProc and leave the result Nothing.
        If path = Nothing Then
            Call errProc("FETCHCLS-DBNAME", "データベースのフルパスを取得できません")
        Else
            ' A separator is added only when needed: PATH values C:\data and C:\data\ both give
            ' C:\data\zk.mdb.
            If Microsoft.VisualBasic.Right(path, 1) = "\" Then
                DBNAME = path & "zk.mdb"
            Else
                DBNAME = path & "\zk.mdb"
            End If
        End If
    End Function
    '-------------------------------------------------------------
    '-------------------------------------------------------------
    '-------------------------------------------------------------

    '----------------------------------------------------------------------------
    'dbCreate                       error return is Runtime error
    '----------------------------------------------------------------------------
    Public Shared Function dbCreate() As Boolean

        ' Creates the file at DBNAME with the locale, code-page and password settings in the
        ' connect string; if the file already exists, CreateDatabase raises an error, which is
        ' rethrown.
        Try
            dbEng.CreateDatabase(DBNAME, ";LANGID=0x0411;CP=932;COUNTRY=0;pwd=" & DBPASSWORD)
            ' After creation the engine is passed to UnSetClass, then a full collection and a wait
            ' for finalizers run, so released COM wrappers are finalized before True is returned.
            UnSetClass(dbEng)
            GC.Collect()
            GC.WaitForPendingFinalizers()
            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function
    '----------------------------------------------------------------------------
    'initDataSet()
    '   Error処理は、上位routineでRuntime errorとしてtrapするので、ここではしない
    '--------------------------------------------------------------------------
    Public Shared Function initDataSet() As Boolean
        Dim condition As String = Nothing

        Try
            ' Opens the database non-exclusive and read-write (both flags False), with the same
            ' password used at creation.
            Db = dbEng.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)

            ' Only the FC00 row whose FC00010 is '1' is used; if several rows match, the first one
            ' read wins.
            condition = "select * from FC00 where FC00010 = '1'"
            rs = Db.OpenRecordset(condition)
            ' RecordCount is zero only when the query returned no rows; the method then returns
            ' False and leaves the shared FC00 variables and FS50FirstDate untouched.
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()
                FC00040Z = rs.Fields("FC00040").Value
                FC00050Z = rs.Fields("FC00050").Value
                FC00060Z = rs.Fields("FC00060").Value
                FC00180Z = rs.Fields("FC00180").Value
                FC00190Z = rs.Fields("FC00190").Value
                FC00200Z = rs.Fields("FC00200").Value
                FC00210Z = rs.Fields("FC00210").Value
                FC00220Z = rs.Fields("FC00220").Value
                FC00230Z = rs.Fields("FC00230").Value
                FC00240K = rs.Fields("FC00240").Value
                FC00250Z = rs.Fields("FC00250").Value
                FC00260Z = rs.Fields("FC00260").Value
                FC00270Z = rs.Fields("FC00270").Value
                FC00280Z = rs.Fields("FC00280").Value
                FC00290Z = rs.Fields("FC00290").Value
                FC00300Z = rs.Fields("FC00300").Value
                FC00310Z = rs.Fields("FC00310").Value
                FC00320Z = rs.Fields("FC00320").Value

                initDataSet = True
                ' The first recordset is closed here because rs is rebound to the FZ50 query next;
                ' the Close after End If then closes whichever recordset rs holds, so on either
                ' path exactly one open recordset is closed there.
                rs.Close()

                condition = Nothing
                condition = "select DISTINCT FZ50040 from FZ50"
                rs = Db.OpenRecordset(condition)
                If rs.RecordCount <> 0 Then
                    rs.MoveFirst()
                    ' Only the first of the distinct FZ50040 values is kept; no ORDER BY is given,
                    ' so the row order is the engine's.
                    FS50FirstDate = rs.Fields("FZ50040").Value
                End If
            Else
                initDataSet = False
            End If
            rs.Close()
            Db.Close()
            Call UnSetClass(rs)
            Call UnSetClass(Db)

        Catch ex As Exception
            Throw
        End Try
    End Function
    '----------------------------------------------------------------------------
    ' fetchFC00
    '   Error処理は、上位routineでRuntime errorとしてtrapするので、ここではしない
    '--------------------------------------------------------------------------
    Public Shared Function fetchFC00(ByRef FC00Typ As FC00TYPE) As Boolean
        Dim condition As String = Nothing

        Try
            ' Uses the same FC00010 = '1' filter as initDataSet, but writes into the caller's
            ' FC00TYPE passed ByRef rather than the shared variables, copying every column from
            ' FC00020 through FC00320.
            condition = "select * from FC00 where FC00010 = '1'"
            Db = dbEng.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(condition)
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()

                FC00Typ.FC00020R = rs.Fields("FC00020").Value
                FC00Typ.FC00030R = rs.Fields("FC00030").Value
                FC00Typ.FC00040R = rs.Fields("FC00040").Value
                FC00Typ.FC00050R = rs.Fields("FC00050").Value
                FC00Typ.FC00060R = rs.Fields("FC00060").Value
                FC00Typ.FC00070R = rs.Fields("FC00070").Value
                FC00Typ.FC00080R = rs.Fields("FC00080").Value
                FC00Typ.FC00090R = rs.Fields("FC00090").Value
                FC00Typ.FC00100R = rs.Fields("FC00100").Value
                FC00Typ.FC00110R = rs.Fields("FC00110").Value
                FC00Typ.FC00120R = rs.Fields("FC00120").Value
                FC00Typ.FC00130R = rs.Fields("FC00130").Value
                FC00Typ.FC00140R = rs.Fields("FC00140").Value
                FC00Typ.FC00150R = rs.Fields("FC00150").Value
                FC00Typ.FC00160R = rs.Fields("FC00160").Value
                FC00Typ.FC00170R = rs.Fields("FC00170").Value
                FC00Typ.FC00180R = rs.Fields("FC00180").Value
                FC00Typ.FC00190R = rs.Fields("FC00190").Value
                FC00Typ.FC00200R = rs.Fields("FC00200").Value
                FC00Typ.FC00210R = rs.Fields("FC00210").Value
                FC00Typ.FC00220R = rs.Fields("FC00220").Value
                FC00Typ.FC00230R = rs.Fields("FC00230").Value
                FC00Typ.FC00240R = rs.Fields("FC00240").Value
                FC00Typ.FC00250R = rs.Fields("FC00250").Value
                FC00Typ.FC00260R = rs.Fields("FC00260").Value
                FC00Typ.FC00270R = rs.Fields("FC00270").Value
                FC00Typ.FC00280R = rs.Fields("FC00280").Value
                FC00Typ.FC00290R = rs.Fields("FC00290").Value
                FC00Typ.FC00300R = rs.Fields("FC00300").Value
                FC00Typ.FC00310R = rs.Fields("FC00310").Value
                FC00Typ.FC00320R = rs.Fields("FC00320").Value

                fetchFC00 = True
            Else
                ' When no row is found, the structure is left as the caller passed it and False is
                ' returned; the database is still closed below.
                fetchFC00 = False
            End If
            rs.Close()
            Db.Close()
            Call UnSetClass(rs)
            Call UnSetClass(Db)

        Catch ex As Exception
            Throw
        End Try
    End Function
    '----------------------------------------------------------------------------
    ' fetchFC00_OLD
    '   Error処理は、上位routineでRuntime errorとしてtrapするので、ここではしない
    '--------------------------------------------------------------------------
    Public Shared Function fetchFC00_OLD(ByRef FC00Typ As FC00TYPE) As Boolean
        Dim condition As String = Nothing

        Try
            ' Works like fetchFC00 but copies only columns FC00020 through FC00230, so the
            ' structure's later members keep their prior values.
            condition = "select * from FC00 where FC00010 = '1'"
            Db = dbEng.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(condition)
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()

                FC00Typ.FC00020R = rs.Fields("FC00020").Value
                FC00Typ.FC00030R = rs.Fields("FC00030").Value
                FC00Typ.FC00040R = rs.Fields("FC00040").Value
                FC00Typ.FC00050R = rs.Fields("FC00050").Value
                FC00Typ.FC00060R = rs.Fields("FC00060").Value
                FC00Typ.FC00070R = rs.Fields("FC00070").Value
                FC00Typ.FC00080R = rs.Fields("FC00080").Value
                FC00Typ.FC00090R = rs.Fields("FC00090").Value
                FC00Typ.FC00100R = rs.Fields("FC00100").Value
                FC00Typ.FC00110R = rs.Fields("FC00110").Value
                FC00Typ.FC00120R = rs.Fields("FC00120").Value
                FC00Typ.FC00130R = rs.Fields("FC00130").Value
                FC00Typ.FC00140R = rs.Fields("FC00140").Value
                FC00Typ.FC00150R = rs.Fields("FC00150").Value
                FC00Typ.FC00160R = rs.Fields("FC00160").Value
                FC00Typ.FC00170R = rs.Fields("FC00170").Value
                FC00Typ.FC00180R = rs.Fields("FC00180").Value
                FC00Typ.FC00190R = rs.Fields("FC00190").Value
                FC00Typ.FC00200R = rs.Fields("FC00200").Value
                FC00Typ.FC00210R = rs.Fields("FC00210").Value
                FC00Typ.FC00220R = rs.Fields("FC00220").Value
                FC00Typ.FC00230R = rs.Fields("FC00230").Value

                fetchFC00_OLD = True
            Else
                fetchFC00_OLD = False
            End If
            rs.Close()
            Db.Close()
            Call UnSetClass(rs)
            Call UnSetClass(Db)

        Catch ex As Exception
            Throw
        End Try
    End Function
    '----------------------------------------------------------------------------
    'fetch商品データ ソート重要
    '   Error処理は、上位routineでRuntime errorとしてtrapするので、ここではしない
    '----------------------------------------------------------------------------
    Public Shared Function fetch商品データ(ByVal intDenSw As Integer, ByVal strSQL As String, ByRef FS30ArrayList As ArrayList, _
    ByVal strCode As String, ByRef xyLafArray As ArrayList) As Boolean

        Dim condition As String = Nothing

        Try
            Db = dbEng.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            ' strSQL is run as the caller passed it and must return the thirteen columns FS30010
            ' through FS30130; rows are appended in the order the query returns them, so its ORDER
            ' BY fixes the list order.
            rs = Db.OpenRecordset(strSQL)
            'クリアArray一覧
            FS30ArrayList.Clear()
            ' Both lists are cleared before reading, so an empty result leaves them empty rather
            ' than holding the previous call's rows.
            If rs.RecordCount <> 0 Then
                'Waitマウスポインタ
                Cursor.Current = Cursors.WaitCursor

                ' The wait cursor is set only when rows exist; the Finally block resets it to the
                ' default on both success and failure.
                rs.MoveFirst()
                While rs.EOF <> True
                    '個別にTypeを定義するとデータサイズが小さくなるので重い
                    Dim FS30rec As FS30TYPE = New FS30TYPE
                    ' A new record is built on each pass, so every list entry holds its own row's
                    ' values.
                    FS30rec.FS30010R = rs.Fields("FS30010").Value
                    FS30rec.FS30020R = rs.Fields("FS30020").Value
                    FS30rec.FS30030R = rs.Fields("FS30030").Value
                    FS30rec.FS30040R = rs.Fields("FS30040").Value
                    FS30rec.FS30050R = rs.Fields("FS30050").Value
                    FS30rec.FS30060R = rs.Fields("FS30060").Value
                    FS30rec.FS30070R = rs.Fields("FS30070").Value
                    FS30rec.FS30080R = rs.Fields("FS30080").Value
                    FS30rec.FS30090R = rs.Fields("FS30090").Value
                    FS30rec.FS30100R = rs.Fields("FS30100").Value
                    FS30rec.FS30110R = rs.Fields("FS30110").Value
                    FS30rec.FS30120R = rs.Fields("FS30120").Value
                    FS30rec.FS30130R = rs.Fields("FS30130").Value
                    FS30ArrayList.Add(FS30rec)
                    rs.MoveNext()
                End While
            Else
            End If
            rs.Close()

            ' Single quotes in strCode are doubled so the code is matched as a literal, e.g. O'K
            ' becomes 'O''K'. With the equality filter on FT47010, the ordering is in effect by
            ' FT47020.
            condition = "select * from FT47 where FT47010 = '" & Replace(strCode, "'", "''") & "'"
            condition = condition & " order by FT47010,FT47020"
            rs = Db.OpenRecordset(condition)
            'クリアArray一覧
            xyLafArray.Clear()
            If rs.RecordCount <> 0 Then
                'Waitマウスポインタ
                Cursor.Current = Cursors.WaitCursor

                rs.MoveFirst()
                While rs.EOF <> True
                    'Windows移設で個別にTypeを定義するとデータサイズが小さくなるので重い
                    Dim xyLoopTypWork As FT47TYPE = New FT47TYPE
                    ' Each FT47 row becomes one FT47TYPE holding its five columns, added to
                    ' xyLafArray in that sorted order.
                    xyLoopTypWork.FT47010R = rs.Fields("FT47010").Value
                    xyLoopTypWork.FT47020R = rs.Fields("FT47020").Value
                    xyLoopTypWork.FT47030R = rs.Fields("FT47030").Value
                    xyLoopTypWork.FT47040R = rs.Fields("FT47040").Value
                    xyLoopTypWork.FT47050R = rs.Fields("FT47050").Value
                    xyLafArray.Add(xyLoopTypWork)
                    rs.MoveNext()
                End While
            Else
            End If
            rs.Close()

            Db.Close()
            Call UnSetClass(rs)
            Call UnSetClass(Db)
            ' True is returned whenever both queries run without error, even if one or both lists
            ' end up empty.
            fetch商品データ = True
        Catch ex As Exception
            Throw
        Finally
            'Default マウスポインタ
            Cursor.Current = Cursors.Default
        End Try
        Exit Function
    End Function
    '--------------------------------------------------------------------------
    '   Error処理は、上位routineでRuntime errorとしてtrapするので、ここではしない
    '--------------------------------------------------------------------------
    Public Shared Function GetDenNo(ByVal denTabNo As Integer) As Long
        Dim strSQL As String = Nothing

        Try
            ' denTabNo picks which counter column of the FD00010 = '1' row is read: 0 gives
            ' FD00020, 1 gives FD00030, and any other value (2, -1, 99) gives FD00040. Each is
            ' aliased DenNo, so the read below needs only one field name.
            If denTabNo = 0 Then
                strSQL = "select FD00020 as DenNo from FD00 where FD00010 = '1'"
            ElseIf denTabNo = 1 Then
                strSQL = "select FD00030 as DenNo from FD00 where FD00010 = '1'"
            Else
                strSQL = "select FD00040 as DenNo from FD00 where FD00010 = '1'"
            End If
            Db = dbEng.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            rs = Db.OpenRecordset(strSQL)
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()
                ' The next number is the stored value plus one, e.g. a stored 41 returns 42.
                ' Nothing is written back, so repeated calls return the same number until the
                ' stored value changes; -1 means the FD00 row is missing.
                GetDenNo = rs.Fields("denNo").Value + 1
            Else
                GetDenNo = -1
            End If
            rs.Close()
            Db.Close()
            Call UnSetClass(rs)
            Call UnSetClass(Db)
            Return GetDenNo
        Catch ex As Exception
            Throw
        End Try

    End Function
    '----------------------------------------------------------------------------
    'updDenNo
    '   Error処理は、上位routineでRuntime errorとしてtrapするので、ここではしない
    '--------------------------------------------------------------------------
    Public Shared Function updDenNo(ByVal strSQL As String) As Long
        Dim sqls() As String = {}
        Dim i As Integer = 0

        Try
            Db = dbEng.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)
            dbEng.BeginTrans()
            'split()
            sqls = Split(strSQL, ";")
            'sql実行
            Try
                ' strSQL is split on ';' and only the first two parts are used. Part one runs
                ' inside the transaction and part two must return a denNo column, e.g. "update
                ' FD00 set FD00020 = 42 where FD00010 = '1';select FD00020 as denNo from FD00
                ' where FD00010 = '1'". Any other semicolon in strSQL would shift these parts.
                Db.Execute(sqls(0))
                dbEng.CommitTrans()
            Catch ex As Exception
                ' A failed update is rolled back before it is reported, so the stored counter is
                ' unchanged; the read below runs after the transaction has ended either way.
                dbEng.Rollback()
                Call errProc("FETCHCLS-updDenNo", ex.ToString)
            End Try
            'Fetch sql
            rs = Db.OpenRecordset(sqls(1))
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()
                ' Unlike GetDenNo, the value is returned as read, with no increment; -1 means the
                ' read query returned no row.
                updDenNo = rs.Fields("denNo").Value
            Else
                updDenNo = -1
            End If
            rs.Close()
            Db.Close()
            Call UnSetClass(rs)
            Call UnSetClass(Db)
            Return updDenNo
        Catch ex As Exception
            ' Errors outside the update go to errProc rather than being rethrown as in the other
            ' fetch methods.
            Call errProc("FETCHCLS-updDenNo", ex.ToString)
        End Try

    End Function
    '----------------------------------------------------------------------------
    ' fetchFD00_OLD
    '   Error処理は、上位routineでRuntime errorとしてtrapするので、ここではしない
    '--------------------------------------------------------------------------
    Public Shared Function fetchFD00_OLD(ByRef FD00Typ As FD00TYPE) As Boolean
        Dim condition As String = Nothing

        Try
            ' Reads only FD00020 and FD00030 from the FD00010 = '1' row into the caller's
            ' FD00TYPE; FD00040 is not copied.
            condition = "select * from FD00 where FD00010 = '1'"
            Db = dbEng.OpenDatabase(DBNAME, False, False, ";pwd=" & DBPASSWORD)

            rs = Db.OpenRecordset(condition)
            If rs.RecordCount <> 0 Then
                rs.MoveFirst()

                FD00Typ.FD00020 = rs.Fields("FD00020").Value
                FD00Typ.FD00030 = rs.Fields("FD00030").Value

                fetchFD00_OLD = True
            Else
                fetchFD00_OLD = False
            End If
            rs.Close()
            Db.Close()
            Call UnSetClass(rs)
            Call UnSetClass(Db)

        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
