' Totals the FT47 records for the code chosen on the form's current tab, then ranks them. xyLafSet
' is the entry point. It resolves the date range and the target row, loads the matching FT47
' records into FT47ArrayList and the range's detail rows into FZ50ArrayList. It then folds the
' detail rows into the records with xyLafTkSum on tab 1 or xyLafSySum otherwise. xyEdit then
' reorders FT47ArrayList by descending xyRuri and appends a totals record. All steps share the
' form's FT47ArrayList and FZ50ArrayList, so they must run in that order.
Partial Public Class frmshSyohin
    Inherits System.Windows.Forms.Form

'---------------------------------------------------------
'　機能：指定された品種のデータを集計する laf用
'　引数：intArrayIndex-対象行インデックス（省略時は選択行）
'　戻値：True-成功、False-失敗
'---------------------------------------------------------
    Private Function xyLafSet(Optional ByVal intArrayIndex As Integer = -1) As Boolean
        Dim RtnCode As Boolean
        Const ThisFunc As String = "frmshSyohin-xyLafSet"
        Dim dRange As fromToDate = Nothing
        Dim strSql As String = Nothing
        Dim Item As ListViewItem = Nothing
        Dim tcsycode As String = Nothing
        Dim k As Integer = 0
        Dim idx As Integer = 0
        Try
            ' The range comes from selDate(). If it can't be built, errProc reports it and nothing
            ' is loaded, but the method still returns True.
            RtnCode = fromToEnd(selDate(), dRange, False)
            If RtnCode = False Then
                errProc(ThisFunc, "日付範囲の取得に失敗しました。")
            Else
                ' -1 means use the row selected in the list on the current tab. Its Index is used
                ' as the position in FT10ArrayList or FS30ArrayList, so each list's rows must stay
                ' in the same order as its array.
                If intArrayIndex = -1 Then
                    If Me.shSyPage.SelectedIndex = 1 Then
                        Item = Me.tk_header.SelectedItems(0)
                    Else
                        Item = Me.sy_header.SelectedItems(0)
                    End If
                    idx = Item.Index
                Else
                    idx = intArrayIndex
                End If

                ' Tab 1 filters FT47 on FT47010 by tkCode, and other tabs filter on FT47020 by
                ' syCode. Single quotes are doubled so a code containing one still forms a valid
                ' literal.
                If Me.shSyPage.SelectedIndex = 1 Then
                    strSql = "select * from FT47"
                    strSql = strSql & " where FT47010 = '" & Replace(CStr(Me.FT10ArrayList(idx).tkCode), "'", "''") & "'"
                    RtnCode = fetchxyLaf(strSql, FT47ArrayList)
                    tcsycode = Me.FT10ArrayList(idx).tkCode
                Else
                    strSql = "select * from FT47"
                    strSql = strSql & " where FT47020 = '" & Replace(CStr(Me.FS30ArrayList(idx).syCode), "'", "''") & "'"
                    RtnCode = fetchxyLaf(strSql, FT47ArrayList)
                    tcsycode = Me.FS30ArrayList(idx).syCode
                End If

                ' If either fetch returns False, the remaining steps are skipped without a
                ' message; only summing and reordering failures go to errProc.
                If RtnCode = True Then
                    If fetchMei(xyMeiSQL(dRange, tcsycode), FZ50ArrayList) = True Then
                        ' Tab 1 folds the detail rows in with xyLafTkSum and other tabs with
                        ' xyLafSySum; either way xyEdit then runs on the same FT47ArrayList.
                        If Me.shSyPage.SelectedIndex = 1 Then
                            'FT47ArrayList（個数）にFZ50ArrayList（個数）分足す
                            If xyLafTkSum(FT47ArrayList, FZ50ArrayList) = True Then
                                If xyEdit(Me.FT47ArrayList) = False Then
                                    errProc(ThisFunc, "仕入データ再編成に失敗しました")
                                End If
                            Else
                                errProc(ThisFunc, "仕入データ集計に失敗しました")
                            End If
                        Else
                            If xyLafSySum(FT47ArrayList, FZ50ArrayList) = True Then
                                If xyEdit(Me.FT47ArrayList) = False Then
                                    errProc(ThisFunc, "仕入データ再編成に失敗しました")
                                End If
                            Else
                                errProc(ThisFunc, "仕入データ集計に失敗しました")
                            End If
                        End If
                    End If
                End If
            End If
            ' Reached after any reported failure too; only an exception, rethrown unchanged,
            ' reaches the caller as a failure.
            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

'-------------------------------------------------------------------
'　機能：指定された個数のデータを集計する
'　引数：ArrayList(FT47ArrayList)
'　戻値：True-成功、False-失敗
'-------------------------------------------------------------------
    Private Function xyLafTkSum(ByRef FT47ArrayList As ArrayList, ByRef FZ50ArrayList As ArrayList) As Boolean
        Const ThisFunc As String = "frmshSyohin-xyLafTkSum"
        Dim dRange As fromToDate = Nothing
        ' Codes are copied in list order, so a position found in xyCodeArray is also the position
        ' of the matching record in FT47ArrayList.
        Dim xyCodeArray As New ArrayList
        Dim i As Long = 0
        Dim j As Long = 0

        Try
            'データ開始年月、終了年月取得
            If fromToSet(selDate(), dRange) = True Then
                'FT47ArrayListのcodeをarray化
                For i = 0 To FT47ArrayList.Count - 1
                    xyCodeArray.Add(FT47ArrayList(i).xySyCode)
                Next
                'xyCodeArray内検索しFZ50ArrayList該当データ集計
                For i = 0 To FZ50ArrayList.Count - 1
                    ' IndexOf returns the first match, so when two records share a code, all
                    ' detail rows go to the earlier one. Rows whose FZ50120R matches no record are
                    ' ignored.
                    j = xyCodeArray.IndexOf(FZ50ArrayList(i).FZ50120R)
                    If j <> -1 Then '存在
                        ' Type "1" adds the row's three amounts and any other type subtracts them.
                        ' Example: a "1" row of 10 inside the range plus another-type row of 3
                        ' outside it raise xyMsu by 10 and xyRsu by 7.
                        Select Case FZ50ArrayList(i).FZ50020R
                            Case "1" '仕入

                                ' dRange here comes from fromToSet, not the fromToEnd range used
                                ' for the fetch. The inclusive check limits only the xyM totals,
                                ' while the xyR totals below take every fetched row.
                                If FZ50ArrayList(i).FZ50040R >= dRange.startDay And FZ50ArrayList(i).FZ50040R <= dRange.endDay Then
                                    FT47ArrayList(j).xyMsu += FZ50ArrayList(i).FZ50180R
                                    FT47ArrayList(j).xyMuri += FZ50ArrayList(i).FZ50200R
                                    FT47ArrayList(j).xyMara += FZ50ArrayList(i).FZ50220R
                                End If
                                FT47ArrayList(j).xyRsu += FZ50ArrayList(i).FZ50180R
                                FT47ArrayList(j).xyRuri += FZ50ArrayList(i).FZ50200R
                                FT47ArrayList(j).xyRara += FZ50ArrayList(i).FZ50220R

                            Case Else '販売

                                If FZ50ArrayList(i).FZ50040R >= dRange.startDay And FZ50ArrayList(i).FZ50040R <= dRange.endDay Then
                                    FT47ArrayList(j).xyMsu -= FZ50ArrayList(i).FZ50180R
                                    FT47ArrayList(j).xyMuri -= FZ50ArrayList(i).FZ50200R
                                    FT47ArrayList(j).xyMara -= FZ50ArrayList(i).FZ50220R
                                End If
                                FT47ArrayList(j).xyRsu -= FZ50ArrayList(i).FZ50180R
                                FT47ArrayList(j).xyRuri -= FZ50ArrayList(i).FZ50200R
                                FT47ArrayList(j).xyRara -= FZ50ArrayList(i).FZ50220R

                        End Select
                        ' Counts every matched row, whether added or subtracted and whether or not
                        ' it fell in the range.
                        FT47ArrayList(j).xyDataCnt += 1
                    End If
                Next
            Else
                errProc(ThisFunc, "集計日付範囲取得に失敗しました")
            End If

            ' Amounts are added onto the values the fetched records already hold, so running this
            ' twice on the same lists counts the details twice.
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reorders the records by descending xyRuri and appends one totals record. ArraySort from
    ''' comSortDesc is used as a list of positions into FT47ArrayList; if the sort returns False,
    ''' the list is left unchanged.
    ''' </summary>
    Private Function xyEdit(ByRef FT47ArrayList As ArrayList) As Boolean
        Dim RecArray() As Long = New Long() {}
        Dim ArraySort() As Long = New Long() {}
        Dim NewItmBuffer As New ArrayList
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim wxyMuri As Long = 0
        Dim wxyRuri As Long = 0
        Try
            'ＳＯＲＴの為の配列準備
            For i = 0 To FT47ArrayList.Count - 1
                ReDim Preserve RecArray(i)
                RecArray(i) = FT47ArrayList(i).xyRuri '降順
            Next
            'ソート
            If comSortDesc(RecArray, ArraySort) = False Then
                Return False
            End If
            'バッファに転送
            For i = 0 To FT47ArrayList.Count - 1
                ' Copies go into a separate buffer because the list is read by sorted position and
                ' must stay intact until every record has been copied.
                Dim rec As FETCHCLS.xyLaf = New FETCHCLS.xyLaf
                rec.xyCode = FT47ArrayList(ArraySort(i)).xyCode
                rec.xySyCode = FT47ArrayList(ArraySort(i)).xySyCode
                rec.xyBunCode = FT47ArrayList(ArraySort(i)).xyBUnCode
                rec.xyMsu = FT47ArrayList(ArraySort(i)).xyMsu
                rec.xyMuri = FT47ArrayList(ArraySort(i)).xyMuri
                rec.xyMara = FT47ArrayList(ArraySort(i)).xyMara
                rec.xyRsu = FT47ArrayList(ArraySort(i)).xyRsu
                rec.xyRuri = FT47ArrayList(ArraySort(i)).xyRuri
                rec.xyRara = FT47ArrayList(ArraySort(i)).xyRara
                rec.xyTanka = FT47ArrayList(ArraySort(i)).xyTanka
                rec.xyDataCnt = FT47ArrayList(ArraySort(i)).xyDataCnt
                NewItmBuffer.Add(rec)
            Next
            'toroku
            FT47ArrayList.Clear()
            ' After Clear, the buffered records are copied back in ranked order while xyMuri and
            ' xyRuri are summed into Long totals.
            For i = 0 To NewItmBuffer.Count - 1
                Dim rec As FETCHCLS.xyLaf = New FETCHCLS.xyLaf
                rec.xyCode = NewItmBuffer(i).xyCode
                rec.xySyCode = NewItmBuffer(i).xySyCode
                rec.xyBunCode = NewItmBuffer(i).xyBunCode
                rec.xyMsu = NewItmBuffer(i).xyMsu
                rec.xyMuri = NewItmBuffer(i).xyMuri
                rec.xyMara = NewItmBuffer(i).xyMara
                rec.xyRsu = NewItmBuffer(i).xyRsu
                rec.xyRuri = NewItmBuffer(i).xyRuri
                rec.xyRara = NewItmBuffer(i).xyRara
                rec.xyTanka = NewItmBuffer(i).xyTanka
                rec.xyDataCnt = NewItmBuffer(i).xyDataCnt
                wxyMuri += NewItmBuffer(i).xyMuri
                wxyRuri += NewItmBuffer(i).xyRuri
                FT47ArrayList.Add(rec)
            Next
            'after at all
            Dim recT47 As FETCHCLS.xyLaf = New FETCHCLS.xyLaf
            ' The totals record sets only xyMuri and xyRuri; its other fields keep their xyLaf
            ' defaults. With an empty list, provided the sort succeeds, it is the only record and
            ' holds zeros.
            recT47.xyMuri = wxyMuri
            recT47.xyRuri = wxyRuri
            ' Always added last, so the ranked records occupy positions 0 to Count - 2.
            FT47ArrayList.Add(recT47)

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
