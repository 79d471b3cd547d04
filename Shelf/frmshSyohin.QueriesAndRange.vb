' Supports a product summary form: it fills the start and end code pickers from a master table
' chosen by the active tab, checks the chosen range, builds FZ50 detail queries for a date period,
' and folds fetched FZ50 rows into per-code totals. The selected index of shSyPage drives every
' branch. Tab 0 lists 3-character codes from FS40. Tab 1 lists FT10 codes and filters details on
' FZ50070. Any other tab lists FS30 codes and filters on FZ50120. bunKeiKin then reads one stored
' total back out of a summary list.
Partial Public Class frmshSyohin
    Inherits System.Windows.Forms.Form

#Region "商品集計データ書込み処理"
    Private Function xyLafSySum(ByRef FT47ArrayList As ArrayList, _
                                ByRef FZ50ArrayList As ArrayList) As Boolean
        ' FT47Found keeps the xyCode values in the same order as FT47ArrayList, so the position
        ' IndexOf returns is also the index of the entry to update. If a code appears twice, only
        ' its first entry receives totals.
        Dim FT47Found As ArrayList = New ArrayList

        Dim syuFromToDate As fromToDate = New fromToDate

        Dim bunFound As Long = 0

        Dim ixCnt As Long = 0

        xyLafSySum = False
        Try
            If fromToSet(selDate, syuFromToDate) = True Then
                For ixCnt = 0 To FT47ArrayList.Count - 1
                    ' 品種コードを保存するを配列に設定
                    FT47Found.Add(FT47ArrayList(ixCnt).xyCode)
                Next

                For ixCnt = 0 To FZ50ArrayList.Count - 1
                    ' A detail row whose FZ50070R matches no xyCode gets -1 and is skipped
                    ' entirely, so it is not counted either.
                    bunFound = FT47Found.IndexOf(FZ50ArrayList(ixCnt).FZ50070R)
                    If bunFound <> -1 Then
                        ' Rows with FZ50020R equal to "1" add to the totals, and every other value
                        ' subtracts. For example, a "1" row of 5 and another row of 2 leave xyRsu
                        ' at 3.
                        If FZ50ArrayList(ixCnt).FZ50020R = "1" Then
                            ' The M totals take only rows whose FZ50040R lies inside the period
                            ' from fromToSet. The R totals below take every row passed in,
                            ' whatever its date.
                            If FZ50ArrayList(ixCnt).FZ50040R >= syuFromToDate.startDay And _
                               FZ50ArrayList(ixCnt).FZ50040R <= syuFromToDate.endDay Then
                                FT47ArrayList(bunFound).xyMsu += FZ50ArrayList(ixCnt).FZ50180R
                                FT47ArrayList(bunFound).xyMuri += FZ50ArrayList(ixCnt).FZ50200R
                                FT47ArrayList(bunFound).xyMara += FZ50ArrayList(ixCnt).FZ50220R
                            End If
                            FT47ArrayList(bunFound).xyRsu += FZ50ArrayList(ixCnt).FZ50180R
                            FT47ArrayList(bunFound).xyRuri += FZ50ArrayList(ixCnt).FZ50200R
                            FT47ArrayList(bunFound).xyRara += FZ50ArrayList(ixCnt).FZ50220R
                        Else
                            If FZ50ArrayList(ixCnt).FZ50040R >= syuFromToDate.startDay And _
                               FZ50ArrayList(ixCnt).FZ50040R <= syuFromToDate.endDay Then
                                FT47ArrayList(bunFound).xyMsu -= FZ50ArrayList(ixCnt).FZ50180R
                                FT47ArrayList(bunFound).xyMuri -= FZ50ArrayList(ixCnt).FZ50200R
                                FT47ArrayList(bunFound).xyMara -= FZ50ArrayList(ixCnt).FZ50220R
                            End If
                            FT47ArrayList(bunFound).xyRsu -= FZ50ArrayList(ixCnt).FZ50180R
                            FT47ArrayList(bunFound).xyRuri -= FZ50ArrayList(ixCnt).FZ50200R
                            FT47ArrayList(bunFound).xyRara -= FZ50ArrayList(ixCnt).FZ50220R
                        End If
                        ' Every matched row is counted once, whether it was added or subtracted.
                        FT47ArrayList(bunFound).xyDataCnt += 1
                    End If
                Next
            Else
                Call errProc("frmshSyohin-xyLafSySum", "集計日付範囲取得に失敗しました")
            End If
            xyLafSySum = True
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Refills both code combo boxes from the table for the active tab and resets the range to
    ''' "all". Each item is the code padded to a fixed width, followed by the first 10 characters of
    ''' its name.
    ''' </summary>
    Private Function StartEndSet() As Boolean
        Dim tmpSql As String = Nothing
        Dim FETArray As ArrayList = New ArrayList
        Dim selCnt As Long = 0

        StartEndSet = False
        Try
            cmbScode.Items.Clear()
            cmbEcode.Items.Clear()

            If shSyPage.SelectedIndex = 0 Then
                tmpSql += "select * from FS40 " & _
                          "order by FS40010"
                If FETCHCLS.fetchFS40(tmpSql, FETArray) Then
                    For selCnt = 0 To FETArray.Count - 1
                        ' PadRight(3) keeps the name starting at a fixed column, so startEndCheck
                        ' can cut the code back out with Left. A code longer than the pad width is
                        ' not shortened.
                        cmbScode.Items.Add(FETArray(selCnt).FS40010R.PadRight(3) & _
                                     Microsoft.VisualBasic.Left(FETArray(selCnt).FS40020R, 10))
                        cmbEcode.Items.Add(FETArray(selCnt).FS40010R.PadRight(3) & _
                                     Microsoft.VisualBasic.Left(FETArray(selCnt).FS40020R, 10))
                    Next
                End If
            ElseIf shSyPage.SelectedIndex = 1 Then
                ' Only FT10 rows whose FT10010 is '1' are offered on this tab.
                tmpSql += "select * from FT10 where " & _
                          "FT10010 = '1'"
                tmpSql += " order by FT10020"
                If FETCHCLS.fetchFT10(tmpSql, FETArray) Then
                    For selCnt = 0 To FETArray.Count - 1
                        cmbScode.Items.Add(FETArray(selCnt).FT10020R.PadRight(13) & _
                                     Microsoft.VisualBasic.Left(FETArray(selCnt).FT10030R, 10))
                        cmbEcode.Items.Add(FETArray(selCnt).FT10020R.PadRight(13) & _
                                     Microsoft.VisualBasic.Left(FETArray(selCnt).FT10030R, 10))
                    Next
                End If
            Else
                tmpSql += "select * from FS30 " & _
                          "order by FS30010"
                If FETCHCLS.fetchFS30(tmpSql, FETArray) Then
                    For selCnt = 0 To FETArray.Count - 1
                        cmbScode.Items.Add(FETArray(selCnt).FS30010R.PadRight(13) & _
                                     Microsoft.VisualBasic.Left(FETArray(selCnt).FS30030R, 10))
                        cmbEcode.Items.Add(FETArray(selCnt).FS30010R.PadRight(13) & _
                                     Microsoft.VisualBasic.Left(FETArray(selCnt).FS30030R, 10))
                    Next
                End If
            End If

            ' If the fetch fails or returns nothing, both boxes are left with no selection.
            If cmbScode.Items.Count <> 0 Then
                cmbScode.SelectedIndex = 0
                cmbEcode.SelectedIndex = 0
            End If

            ' Checking chkAll makes startEndCheck ignore the chosen codes until the user unchecks
            ' it.
            chkAll.Checked = True
            StartEndSet = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing when all codes are selected or the start code does not sort after the end
    ''' code. Otherwise it returns the error message.
    ''' </summary>
    Private Function startEndCheck() As String
        Dim ErrMsg As String = Nothing

        Try
            If chkAll.Checked = False Then
                ' The comparison is on text, not numbers, so it agrees with the list order only
                ' while codes have equal width. Tab 0 holds 3-character category codes, the
                ' other tabs 13-character codes.
                If Trim(Microsoft.VisualBasic.Left(cmbScode.Text, If(shSyPage.SelectedIndex = 0, 3, 13))) > _
                   Trim(Microsoft.VisualBasic.Left(cmbEcode.Text, If(shSyPage.SelectedIndex = 0, 3, 13))) Then
                    ErrMsg = "開始・終了コード選択に誤りがあります"
                End If
            End If
            startEndCheck = ErrMsg
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the FZ50 detail query for the period, restricted to FZ50010 '3', excluding FZ50060 99
    ''' and FZ50120 'zeicode'.
    ''' </summary>
    Private Function shiMeiSQL(ByRef ftoDate As fromToDate, Optional ByVal strCode As String = Nothing) As String
        Dim tmpStr As String = Nothing
        Try
            tmpStr = "select * from FZ50 where FZ50010 = '3'"
            tmpStr += " and FZ50060 <>" & 99
            tmpStr += " and FZ50040 between '" & ftoDate.startDay & "'"
            tmpStr += " and '" & ftoDate.endDay & "'"
            ' VB compares Nothing and "" as equal, so an empty code also leaves out the FZ50070
            ' filter. Single quotes are doubled, so " O'K " becomes O''K.
            If strCode <> Nothing Then
                tmpStr += " and FZ50070 = '" & Replace(Trim(strCode), "'", "''") & "'"
            End If
            tmpStr += " and FZ50120 <> 'zeicode'"
            ' Tab 1 sorts by FZ50070, and all other tabs sort by FZ50120, matching the column each
            ' tab keys on.
            If shSyPage.SelectedIndex = 1 Then
                tmpStr += " order by FZ50070"
            Else
                tmpStr += " order by FZ50120"
            End If

            shiMeiSQL = tmpStr
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Like shiMeiSQL, but the key filter is always added: FZ50070 on tab 1, FZ50120 otherwise.
    ''' </summary>
    Private Function xyMeiSQL(ByRef ftoDate As fromToDate, _
                             Optional ByVal strKey As String = Nothing) As String
        Dim tmpStr As String = Nothing
        Try
            tmpStr = "select * from FZ50 where FZ50010 = '3'"
            tmpStr += " and FZ50060 <>" & 99
            tmpStr += " and FZ50040 between '" & ftoDate.startDay & "'"
            tmpStr += " and '" & ftoDate.endDay & "'"
            If shSyPage.SelectedIndex = 1 Then
                ' Trim of Nothing gives "", so a missing key produces an equality test against ''.
                tmpStr += " and FZ50070 = '" & Replace(Trim(strKey), "'", "''") & "'"
            Else
                tmpStr += " and FZ50120 = '" & Replace(Trim(strKey), "'", "''") & "'"
            End If
            tmpStr += " and FZ50120 <> 'zeicode'"
            If shSyPage.SelectedIndex = 1 Then
                tmpStr += " order by FZ50070"
            Else
                tmpStr += " order by FZ50120"
            End If
            xyMeiSQL = tmpStr
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns syRuri from the first FS30 entry that has no syCode and whose syBunCode equals
    ''' bunCode.
    ''' </summary>
    Private Function bunKeiKin(ByVal bunCode As String, _
                               ByRef FS30ArrayList As ArrayList) As Long
        Dim ixCnt As Long = 0

        Try
            For ixCnt = 0 To FS30ArrayList.Count - 1
                ' If no entry matches, the function's own return variable is never assigned, so
                ' the result is 0.
                If FS30ArrayList(ixCnt).syCode = Nothing AndAlso _
                   bunCode = FS30ArrayList(ixCnt).syBunCode Then
                    bunKeiKin = FS30ArrayList(ixCnt).syRuri
                    Exit For
                End If
            Next
            Return bunKeiKin
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
