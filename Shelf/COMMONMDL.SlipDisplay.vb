Option Strict Off
Option Explicit On 

Imports System.Data.OleDb
Partial Module COMMONMDL

    ''' <summary>
    ''' Under Option Strict Off the list items are read late-bound, so every entry must expose the
    ''' zai members read below. When blnSelAll is True the list is returned untouched with True.
    ''' </summary>
    Public Function 在庫管理表データEdit(ByRef zaikoArray As ArrayList, ByVal blnSelAll As Boolean) As Boolean
        Dim zaiSaveArray As New ArrayList
        Dim zaiSaveCls As FETCHCLS.Zaiko
        Dim i As Long
        Dim zaiTuguCls As FETCHCLS.Zaiko
        Dim ZaiTotal As Single = 0

        Try
            If Not blnSelAll Then
                '在庫が有れば   在庫が無いやつは捨てる
                For i = 0 To zaikoArray.Count - 1
                    ' Carry-over plus added quantity: zaiKuri 5 and zaiTasu -5 give 0, and if
                    ' zaiNyu and zaiSyu are also 0 the row is dropped.
                    ZaiTotal = zaikoArray(i).zaiKuri + zaikoArray(i).zaiTasu
                    If ZaiTotal <> 0 Or zaikoArray(i).zaiNyu <> 0 Or zaikoArray(i).zaiSyu <> 0 Then
                        zaiSaveCls = New FETCHCLS.Zaiko
                        With zaiSaveCls
                            .zaiCode = zaikoArray(i).zaiCode
                            .zaiBunCode = zaikoArray(i).zaiBunCode
                            .zaiName = zaikoArray(i).zaiName
                            .zaiTana = zaikoArray(i).zaiTana
                            .zaiTasu = zaikoArray(i).zaiTasu
                            .zaiKuri = zaikoArray(i).zaiKuri
                            .zaiKuriTanka = zaikoArray(i).zaiKuriTanka
                            .zaiKuriKin = zaikoArray(i).zaiKuriKin
                            .zaiNyu = zaikoArray(i).zaiNyu
                            .zaiShi = zaikoArray(i).zaiShi
                            .zaiSyu = zaikoArray(i).zaiSyu
                            .zaiUri = zaikoArray(i).zaiUri
                            .zaiZan = zaikoArray(i).zaiZan
                            .zaiTanka = zaikoArray(i).zaiTanka
                            .zaiKin = zaikoArray(i).zaiKin
                            .zaiTgTanaSu = zaikoArray(i).zaiTgTanaSu
                            .zaiTgTanka = zaikoArray(i).zaiTgTanka
                            .zaiIdoTanka = zaikoArray(i).zaiIdoTanka
                            .zaiDataCnt = zaikoArray(i).zaiDataCnt
                            ' Each kept row is copied field by field into a new Zaiko object
                            ' before the source list is cleared below.
                            zaiSaveArray.Add(zaiSaveCls)
                        End With
                    End If
                Next
                ' The caller's own list object is emptied and refilled, so after this call it
                ' holds fresh copies, not the objects it held before.
                zaikoArray.Clear()
                If zaiSaveArray.Count <> 0 Then
                    For i = 0 To zaiSaveArray.Count - 1
                        zaiTuguCls = New FETCHCLS.Zaiko
                        With zaiTuguCls
                            .zaiCode = zaiSaveArray(i).zaiCode
                            .zaiBunCode = zaiSaveArray(i).zaiBunCode
                            .zaiName = zaiSaveArray(i).zaiName
                            .zaiTana = zaiSaveArray(i).zaiTana
                            .zaiTasu = zaiSaveArray(i).zaiTasu
                            .zaiKuri = zaiSaveArray(i).zaiKuri
                            .zaiKuriTanka = zaiSaveArray(i).zaiKuriTanka
                            .zaiKuriKin = zaiSaveArray(i).zaiKuriKin
                            .zaiNyu = zaiSaveArray(i).zaiNyu
                            .zaiShi = zaiSaveArray(i).zaiShi
                            .zaiSyu = zaiSaveArray(i).zaiSyu
                            .zaiUri = zaiSaveArray(i).zaiUri
                            .zaiZan = zaiSaveArray(i).zaiZan
                            .zaiTanka = zaiSaveArray(i).zaiTanka
                            .zaiKin = zaiSaveArray(i).zaiKin
                            .zaiTgTanaSu = zaiSaveArray(i).zaiTgTanaSu
                            .zaiTgTanka = zaiSaveArray(i).zaiTgTanka
                            .zaiIdoTanka = zaiSaveArray(i).zaiIdoTanka
                            .zaiDataCnt = zaiSaveArray(i).zaiDataCnt
                            zaikoArray.Add(zaiTuguCls)
                        End With
                    Next
                    在庫管理表データEdit = True
                Else
                    在庫管理表データEdit = False
                    ' When no row passes the filter, the caller gets False and an empty list.
                    Exit Function
                End If
            Else
                '全部表示の時
                在庫管理表データEdit = True
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns Nothing when the slip is found and shown, otherwise a message for the user.
    ''' strDenKub serves both as an index into strSelTyp and later as the page number, so it must
    ''' convert to an integer from 0 to 4 or the index throws.
    ''' </summary>
    Public Function 伝票DispMain(ByVal lngDenKey As Long, ByVal strDenKub As String) As String
        Dim strSelTyp(0 To 4) As String
        Dim strSQL As String = Nothing
        Dim strMsg As String = Nothing

        '伝票表示の種類
        strSelTyp(0) = "" '見積書ではない
        strSelTyp(1) = ""  '注文書ではない
        strSelTyp(2) = "3" '納品書ではない
        strSelTyp(3) = "4"  '売上伝票ではない
        strSelTyp(4) = "5"  '請求書ではない

        Try
            'FZ50(Shelf用の伝票定義) データを選択 '伝票区分  見積書は0 注文書は1 納品書は2 売上伝票は3 請求書だったら4
            strSQL = "select * from FZ50 where FZ50010 ='" & strSelTyp(strDenKub) & "'"
            ' The key is appended as a bare number, without quotes.
            strSQL = strSQL & " and FZ50050 = " & lngDenKey
            strSQL = strSQL & " order by FZ50050,FZ50060"

            ' A result of -1 is taken to mean no matching slip, and the not-found message is
            ' returned without further queries.
            If FETCHCLS.GetTrDenNo(strSQL) = -1 Then
                strMsg = "指定された伝票がありません。"
                Return strMsg
            Else
                strSQL = Nothing
                strSQL = "select * from FZ50 where FZ50010 ='" & strSelTyp(strDenKub) & "'"
                strSQL = strSQL & " and FZ50050 = " & lngDenKey
                ' The display query repeats the lookup filter but leaves out rows whose FZ50060 is
                ' 99 and the rows whose FZ50120 is 'zeicode'.
                strSQL = strSQL & " and FZ50060 <> " & 99
                strSQL = strSQL & " and FZ50120 <> 'zeicode'"
                strSQL = strSQL & " order by FZ50050,FZ50060"

                ' Only a False from 伝票DispSub gives the failure message. An exception inside it is
                ' caught there and also ends as False.
                If Not 伝票DispSub(strSQL, strDenKub) Then
                    strMsg = "データ表示に失敗しました。"
                    Return strMsg
                End If
            End If
            Return strMsg
        Catch ex As Exception
            ' Rethrow keeps the original stack trace for the caller.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Fetches header and detail rows for the query, then hands them to 伝票DispDetails, which fills
    ''' the input form. fetchTran gets strDenKub minus 2 as its page number, while 伝票DispDetails
    ''' gets strDenKub itself.
    ''' </summary>
    Private Function 伝票DispSub(ByVal strSQL As String, ByVal strDenKub As String) As Boolean
        Dim colArray As New ArrayList
        Dim hedCls As New FETCHCLS.hedType
        Dim dtlArray As New ArrayList
        Dim i As Integer = 0
        Try
            伝票DispSub = True

            'トランザクションデータの取得
            If Not FETCHCLS.fetchTran(strSQL, CInt(strDenKub) - 2, colArray, hedCls, dtlArray) Then
                ' errProc reports the failure, tagged with the module and function name.
                errProc("COMMONMDL-伝票DispSub", "トランザクション取得に失敗しました。")
                Exit Function
            End If

            ' strDenKub is converted implicitly to the integer page switch, and 伝票DispDetails
            ' accepts only 2, 3 or 4.
            If Not 伝票DispDetails(hedCls, dtlArray, strDenKub) Then
                errProc("COMMONMDL-伝票DispSub", "データ表示に失敗しました。")
            End If

        Catch ex As Exception
            伝票DispSub = False
        End Try
    End Function

    ''' <summary>
    ''' 明細一覧の行から伝票を引くため、一覧に表示しない消費税行（zeicode）を除いた明細を返す
    ''' </summary>
    ''' <param name="FZ50ArrayList">一覧に表示した明細</param>
    ''' <param name="outArray">消費税行を除いた明細（一覧の0行目は前月繰越なので、n行目はoutArray(n-1)）</param>
    ''' <returns>True：明細あり　False：明細なし</returns>
    Public Function 伝票明細再編成(ByVal FZ50ArrayList As ArrayList, ByRef outArray As ArrayList) As Boolean
        Try
            ' Cleared first so that rows from an earlier call never remain in outArray.
            outArray.Clear()
            For Each meisai As Object In FZ50ArrayList
                ' Each entry is read late-bound, so it must have an FZ50120R member. isZei decides
                ' which rows are tax rows and leaves them out.
                If Not isZei(meisai.FZ50120R) Then outArray.Add(meisai)
            Next
            ' An input list that holds only tax rows, or no rows, gives False.
            Return outArray.Count > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

End Module
