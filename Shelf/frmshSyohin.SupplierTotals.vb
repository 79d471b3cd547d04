' Totals FZ50 rows into per-product FT10 rows, then drops products that got no rows, changing the
' caller's ArrayLists in place. tkShiDataSum matches each FZ50 row to an FT10 row by code and adds
' or subtracts three amounts, while tkShiEdit keeps only the FT10 rows whose tkDataCnt is nonzero.
' The summing step must run before the editing step, because the counts it raises decide which
' rows survive. Option Strict Off allows the late-bound member access on the untyped list items
' used throughout.
Option Strict Off
Option Explicit On

Partial Public Class frmshSyohin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 商品の集計処理
    ''' </summary>
    Private Function tkShiDataSum(ByRef FT10ArrayList As ArrayList _
        , ByRef FZ50ArrayList As ArrayList) As Boolean

        Dim retArrayList As ArrayList
        Dim DateInfo As New fromToDate
        Dim iRow As Long
        Dim arrInx As Long
        Dim retMsg As String = Nothing

        retArrayList = New ArrayList
        arrInx = 0
        iRow = 0
        Try
            '集計範囲設定
            If COMMONMDL.fromToSet(selDate, DateInfo) Then
                '取得列挙／商品マスタで編集中マザーデータ取得
                For iRow = 0 To CType(FT10ArrayList.Count - 1, Long)
                    ' retArrayList holds the codes in FT10 order, so an index found in it is also
                    ' the index of the matching FT10 row; if codes repeat, IndexOf returns the
                    ' first, so only that row is updated.
                    retArrayList.Add(FT10ArrayList(iRow).tkCode)
                Next
                For iRow = 0 To CType(FZ50ArrayList.Count - 1, Long)
                    '作棚データを取得
                    arrInx = retArrayList.IndexOf(FZ50ArrayList(iRow).FZ50070R)
                    ' FZ50 rows whose FZ50070R matches no code are skipped and not counted; each
                    ' matched row raises tkDataCnt by one, whatever its type or date.
                    If arrInx <> -1 Then
                        '発注区分=1(納品予定) 入荷予定日在帳日範囲内
                        If FZ50ArrayList(iRow).FZ50020R = "1" Then
                            ' Both bounds are inclusive. Example: a type "1" row with FZ50180R 5
                            ' dated inside the range adds 5 to both tkMsu and tkRsu; dated outside
                            ' the range, it adds 5 only to tkRsu.
                            If FZ50ArrayList(iRow).FZ50040R >= DateInfo.startDay And FZ50ArrayList(iRow).FZ50040R <= DateInfo.endDay Then
                                FT10ArrayList(arrInx).tkMsu = FT10ArrayList(arrInx).tkMsu + FZ50ArrayList(iRow).FZ50180R
                                FT10ArrayList(arrInx).tkMuri = FT10ArrayList(arrInx).tkMuri + FZ50ArrayList(iRow).FZ50200R
                                FT10ArrayList(arrInx).tkMara = FT10ArrayList(arrInx).tkMara + FZ50ArrayList(iRow).FZ50220R
                            End If
                            '調整数集計
                            FT10ArrayList(arrInx).tkRsu = FT10ArrayList(arrInx).tkRsu + FZ50ArrayList(iRow).FZ50180R
                            FT10ArrayList(arrInx).tkRuri = FT10ArrayList(arrInx).tkRuri + FZ50ArrayList(iRow).FZ50200R
                            FT10ArrayList(arrInx).tkRara = FT10ArrayList(arrInx).tkRara + FZ50ArrayList(iRow).FZ50220R
                        Else
                            '発注取消し時
                            If FZ50ArrayList(iRow).FZ50040R >= DateInfo.startDay And FZ50ArrayList(iRow).FZ50040R <= DateInfo.endDay Then
                                ' Any FZ50020R other than "1" subtracts the same amounts, so a
                                ' cancelled row of 5 inside the range takes 5 off both tkMsu and
                                ' tkRsu.
                                FT10ArrayList(arrInx).tkMsu = FT10ArrayList(arrInx).tkMsu - FZ50ArrayList(iRow).FZ50180R
                                FT10ArrayList(arrInx).tkMuri = FT10ArrayList(arrInx).tkMuri - FZ50ArrayList(iRow).FZ50200R
                                FT10ArrayList(arrInx).tkMara = FT10ArrayList(arrInx).tkMara - FZ50ArrayList(iRow).FZ50220R
                            End If
                            '調整数集計
                            FT10ArrayList(arrInx).tkRsu = FT10ArrayList(arrInx).tkRsu - FZ50ArrayList(iRow).FZ50180R
                            FT10ArrayList(arrInx).tkRuri = FT10ArrayList(arrInx).tkRuri - FZ50ArrayList(iRow).FZ50200R
                            FT10ArrayList(arrInx).tkRara = FT10ArrayList(arrInx).tkRara - FZ50ArrayList(iRow).FZ50220R
                        End If
                        '集計対象データ数
                        FT10ArrayList(arrInx).tkDataCnt = FT10ArrayList(arrInx).tkDataCnt + 1
                    End If

                Next
            Else
                ' A failed range lookup is reported through errProc, but the function still
                ' returns True with no totals changed, so the return value does not show the
                ' failure.
                COMMONMDL.errProc("frmshSyohin-tkShiDataSum", "集計日付範囲取得に失敗しました")
            End If
            Return True

        Catch ex As Exception
            ' Exceptions are rethrown unchanged to the caller.
            Throw

        End Try

    End Function
    ''' <summary>
    ''' 商品の編集処理
    ''' </summary>
    Private Function tkShiEdit(ByRef FT10ArrayList As ArrayList) As Boolean

        Dim wFT10ArrayList As ArrayList
        Dim iRow As Integer

        Dim tkData As FETCHCLS.tkData

        wFT10ArrayList = New ArrayList
        iRow = 0

        Try
            ' An empty list is left untouched and still returns True.
            If FT10ArrayList.Count <> 0 Then
                'NG行を削除
                For iRow = 0 To FT10ArrayList.Count - 1
                    ' A row is kept only when its tkDataCnt is nonzero, and the kept rows stay in
                    ' their original order.
                    If FT10ArrayList(iRow).tkDataCnt <> 0 Then
                        tkData = New FETCHCLS.tkData
                        tkData.tkCode = FT10ArrayList(iRow).tkCode
                        tkData.tkName = FT10ArrayList(iRow).tkName
                        tkData.tkTanCode = FT10ArrayList(iRow).tkTanCode
                        tkData.tkMsu = FT10ArrayList(iRow).tkMsu
                        tkData.tkMuri = FT10ArrayList(iRow).tkMuri
                        tkData.tkMara = FT10ArrayList(iRow).tkMara
                        tkData.tkRsu = FT10ArrayList(iRow).tkRsu
                        tkData.tkRuri = FT10ArrayList(iRow).tkRuri
                        tkData.tkRara = FT10ArrayList(iRow).tkRara
                        tkData.tkDataCnt = FT10ArrayList(iRow).tkDataCnt
                        wFT10ArrayList.Add(tkData)
                    End If
                Next
                ' Clearing and refilling the same list object means the caller sees the filtered
                ' rows through its own reference; each row added back is a new tkData copied field
                ' by field from the working list.
                FT10ArrayList.Clear()
                For iRow = 0 To wFT10ArrayList.Count - 1
                    tkData = New FETCHCLS.tkData
                    tkData.tkCode = wFT10ArrayList(iRow).tkCode
                    tkData.tkName = wFT10ArrayList(iRow).tkName
                    tkData.tkTanCode = wFT10ArrayList(iRow).tkTanCode
                    tkData.tkMsu = wFT10ArrayList(iRow).tkMsu
                    tkData.tkMuri = wFT10ArrayList(iRow).tkMuri
                    tkData.tkMara = wFT10ArrayList(iRow).tkMara
                    tkData.tkRsu = wFT10ArrayList(iRow).tkRsu
                    tkData.tkRuri = wFT10ArrayList(iRow).tkRuri
                    tkData.tkRara = wFT10ArrayList(iRow).tkRara
                    tkData.tkDataCnt = wFT10ArrayList(iRow).tkDataCnt
                    FT10ArrayList.Add(tkData)
                Next
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
