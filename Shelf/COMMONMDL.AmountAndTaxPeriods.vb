' Recomputes purchase line amounts and tax on the entry form frmInpDen, and builds lists of
' monthly date ranges for a billing period. Each of rows 1 to 10 is read and written through
' controls named with the row number as a suffix. zeiKin totals the shiKin amounts through
' kazeiKin, so reCmp must run first when quantities or prices change. Rounding codes "1", "2" and
' "3" mean round, truncate and round up, and a blank or "000" code falls back to a stored default.
' beforeTax and afterTax clear the caller's ArrayList and refill it with one zeiArea per month.
Partial Module COMMONMDL

#Region "金額再計算"
    ''' <summary>
    ''' Returns quantity times unit price as a string with thousands separators and no decimals, or
    ''' Nothing when no code matches. Example: 12 × 102.9 = 1234.8 gives "1,235" for code "1",
    ''' "1,234" for "2" and "1,235" for "3".
    ''' </summary>
    Public Function kingakuCmp(ByVal Suryo As Single, ByVal Tanka As String, ByVal str端数処理 As String) As String
        Dim strRet As String = Nothing
        Dim strHasuu As String = Nothing

        Try
            If IsNumeric(Suryo) And IsNumeric(Tanka) Then
                ' The stored default is looked up only after both inputs pass the numeric check.
                strHasuu = 金額端数()
                If str端数処理 = " " Or str端数処理 = "000" Then
                    If strHasuu = "1" Then
                        ' Format itself rounds here because "###,##0" has no decimal places. The
                        ' other modes remove the fraction first.
                        strRet = Format(CDec(Suryo) * CDec(Tanka), "###,##0")      '四捨五入
                    ElseIf strHasuu = "2" Then
                        strRet = Format(Fix(CDec(Suryo) * CDec(Tanka)), "###,##0") '切捨
                    ElseIf strHasuu = "3" Then
                        ' Math.Ceiling rounds a fraction up. Example: 3 × 33.4 = 100.2
                        ' gives 101.
                        strRet = Format(Math.Ceiling(CDec(Suryo) * CDec(Tanka)), "###,##0") '切上
                    End If
                ElseIf str端数処理 = "1" Then
                    strRet = Format(CDec(Suryo) * CDec(Tanka), "###,##0")      '四捨五入
                ElseIf str端数処理 = "2" Then
                    strRet = Format(Fix(CDec(Suryo) * CDec(Tanka)), "###,##0") '切捨
                ElseIf str端数処理 = "3" Then
                    strRet = Format(Math.Ceiling(CDec(Suryo) * CDec(Tanka)), "###,##0") '切上
                End If
            Else
                ' The integer 0 becomes the string "0" when it is assigned.
                strRet = 0
            End If

            Return strRet

        Catch ex As Exception
            Throw

        Finally

        End Try
    End Function
    '
    '   仕入データの再計算
    Public Function reCmp() As Boolean
        Dim intRW As Integer = 0
        Dim intCol As Integer
        ' The rounding code is read once and used for every row.
        Dim str端数 As String = frmInpDen.txt仕入金額端数.Text

        Try

            ' Only the first tab is recomputed. On any other tab nothing changes, but True is
            ' still returned.
            If frmInpDen.DenTab.SelectedIndex = 0 Then
                intCol = 1
                Do
                    ' A row whose quantity or price is not numeric keeps its current amount.
                    If IsNumeric(frmInpDen.shiPage.Controls("shiSu" & intCol).Text) And _
                        IsNumeric(frmInpDen.shiPage.Controls("shiTanka" & intCol).Text) Then
                        ' The quantity text converts implicitly to kingakuCmp's Single parameter.
                        frmInpDen.shiPage.Controls("shiKin" & intCol).Text = kingakuCmp _
                            (frmInpDen.shiPage.Controls("shiSu" & intCol).Text, _
                            frmInpDen.shiPage.Controls("shiTanka" & intCol).Text, str端数)
                    End If

                    intCol = intCol + 1
                Loop Until intCol > 10
            End If

            Return True

        Catch ex As Exception
            Throw

        Finally

        End Try
    End Function

#End Region

#Region "税額計算関数"
    ''' <summary>
    ''' Returns 0 unless the tax notice code asks for tax. The rates are chosen by strDenDate, while
    ''' intPageNo and denDate are passed on to kazeiKin.
    ''' </summary>
    Public Function zeiKin(ByVal str税通知 As String, ByVal strDenDate As String, _
                           ByVal str税端数区分 As String, ByVal intPageNo As Integer, ByVal denDate As String) As Long
        Dim zei1 As Long = Nothing              '税額
        Dim zeiRate(1) As Double
        Dim kazei As Long()
        ' ReDim zeroes both slots. kazeiKin adds onto them: slot 0 holds "外" totals and slot 1
        ' holds "軽" totals.
        ReDim kazei(1)

        Try

            ' kazeiKin either returns True or throws, so a rate is always chosen.
            If kazeiKin(kazei, intPageNo, denDate) Then
                '  税率の変更あり
                If IsDate(FC00250Z) And FC00260Z <> 0 And strDenDate >= FC00250Z Then
                    zeiRate(0) = FC00260Z / 100
                    zeiRate(1) = FC00270Z / 100
                ElseIf IsDate(FC00210Z) And FC00220Z <> 0 And strDenDate >= FC00210Z Then
                    zeiRate(0) = FC00220Z / 100
                    zeiRate(1) = FC00230Z / 100
                ElseIf strDenDate >= "2014/04/01" Then
                    zeiRate(0) = 0.08
                Else
                    zeiRate(0) = 0.05
                End If
            End If

            '  請求データの計算
            If str税通知 = "1" Or (str税通知 = " " And FC00180Z = "1") Then

                ' Each slot is rounded separately before the two are added. Blank or "000" uses
                ' the FC00200Z mode.
                If str税端数区分 = " " Or str税端数区分 = "000" Then
                    If FC00200Z = "1" Then      '四捨五入
                        ' Example: 1,230 × 0.08 = 98.4. Rounding gives 98, truncating gives 98,
                        ' and adding 0.99 gives Fix(99.39) = 99.
                        zei1 = Fix(kazei(0) * zeiRate(0) + 0.5) + Fix(kazei(1) * zeiRate(1) + 0.5)
                    ElseIf FC00200Z = "2" Then  '切捨
                        zei1 = Fix(kazei(0) * zeiRate(0)) + Fix(kazei(1) * zeiRate(1))
                    ElseIf FC00200Z = "3" Then  '切上
                        zei1 = Fix(kazei(0) * zeiRate(0) + 0.99) + Fix(kazei(1) * zeiRate(1) + 0.99)
                    End If
                ElseIf str税端数区分 = "1" Then      '四捨五入
                    zei1 = Fix(kazei(0) * zeiRate(0) + 0.5) + Fix(kazei(1) * zeiRate(1) + 0.5)
                ElseIf str税端数区分 = "2" Then  '切捨
                    zei1 = Fix(kazei(0) * zeiRate(0)) + Fix(kazei(1) * zeiRate(1))
                ElseIf str税端数区分 = "3" Then  '切上
                    zei1 = Fix(kazei(0) * zeiRate(0) + 0.99) + Fix(kazei(1) * zeiRate(1) + 0.99)
                End If
            End If

            Return zei1

        Catch ex As Exception
            Throw

        Finally

        End Try
    End Function
    '
    '   課税金額（外税）抽出
    Public Function kazeiKin(ByRef cmpKin() As Long, ByVal intPageNo As Integer, ByVal denDate As String) As Boolean
        Dim rNum As Long = 0

        Try
            ' Only page 0 is totalled. For any other page, cmpKin is left as it is and True is
            ' still returned.
            If intPageNo = 0 Then
                rNum = 1
                Do
                    '  項目タイプ確認
                    If frmInpDen.shiPage.Controls("shiSyCode" & rNum).Text <> Nothing Then
                        '   項目コード確認
                        If IsNumeric(frmInpDen.shiPage.Controls("shiKin" & rNum).Text) Then
                            ' Rows with any other tax mark, no code or a non-numeric amount add
                            ' nothing.
                            If frmInpDen.shiPage.Controls("shiZei" & rNum).Text = "外" Then
                                cmpKin(0) = cmpKin(0) + CDbl(frmInpDen.shiPage.Controls("shiKin" & rNum).Text)
                            ElseIf frmInpDen.shiPage.Controls("shiZei" & rNum).Text = "軽" Then
                                cmpKin(1) = cmpKin(1) + CDbl(frmInpDen.shiPage.Controls("shiKin" & rNum).Text)
                            End If
                        End If
                    End If

                    rNum = rNum + 1
                Loop Until rNum > 10

            End If

            Return True

        Catch ex As Exception
            Throw

        End Try
    End Function
#End Region

#Region "2014/04/01以前の税区分チェック"
    '   function           :   税区分が対象期間内かチェックする
    '   argument           :   　str締め                  ...請求締日
    '   retrun value       :   true                  ...created
    '                          other                 ...error
    Public Function beforeTax(ByVal strShime As String, _
                              ByVal startKey As String, _
                              ByRef ftoDate As fromToDate, _
                              ByRef zeiAreaR As ArrayList, _
                              Optional ByVal shimeSyuFalg As Boolean = False) As Boolean
        Dim rnum As Integer = 0             '   請求締対象月数
        Dim ss As Integer = 0
        Dim s As Integer = 0

        Dim enddate As String = Nothing


        Dim zeiArea As FETCHCLS.zeiArea


        Try
            ' If startDay is not a date, the list is left unchanged.
            If IsDate(ftoDate.startDay) Then
                zeiAreaR.Clear()
                ' DateDiff counts month boundaries. Example: startKey "2014/04/01" and startDay
                ' "2014/06/21" give 2, and the day check below raises this to 3. That produces
                ' areas for June, May, April and March, newest first.
                rnum = DateDiff("m", startKey, ftoDate.startDay)        '当月を含めない
                ' The days are compared as two-character text.
                If Right(startKey, 2) < Right(ftoDate.startDay, 2) Then
                    rnum = rnum + 1
                End If
                If rnum < 0 Then
                    rnum = 0
                End If
                If Not shimeSyuFalg Then
                    If strShime = lastDay Then
                        ' The month number 13 rolls over into January, so 2014/12/15 ends on
                        ' 2014/12/31.
                        enddate = DateAdd("d", -1, DateSerial(CInt(Left(ftoDate.startDay, 4)), Mid(ftoDate.startDay, 6, 2) + 1, 1))
                    Else
                        enddate = changeDay(ftoDate.startDay)
                    End If
                Else
                    enddate = ftoDate.endDay
                End If
                If rnum >= 0 Then
                    '   今月分
                    zeiArea = New FETCHCLS.zeiArea
                    ' s is still 0, so this is the current, unshifted period.
                    zeiArea.zeiStart = DateAdd("m", s, ftoDate.startDay)
                    zeiArea.zeiEnd = DateAdd("m", s, enddate)
                    zeiArea.zeiEnd = calAdd(shimeInt(strShime), enddate, zeiArea.zeiEnd)
                    zeiAreaR.Add(zeiArea)
                    '   前月
                    If rnum > 0 Then
                        For ss = 1 To rnum
                            zeiArea = New FETCHCLS.zeiArea
                            s = ss * -1
                            ' Shifting back by months clamps to the end of a shorter month:
                            ' 2014/03/31 moved back one month becomes 2014/02/28.
                            zeiArea.zeiStart = DateAdd("m", s, ftoDate.startDay)
                            zeiArea.zeiEnd = DateAdd("m", s, enddate)
                            zeiArea.zeiEnd = calAdd(shimeInt(strShime), enddate, zeiArea.zeiEnd)
                            zeiAreaR.Add(zeiArea)
                        Next
                    End If
                End If
            End If

            Return True

        Catch ex As Exception
            Throw

        Finally

        End Try

    End Function

#End Region

#Region "2014/04/01以降の税区分チェック"
    '   function           :   税区分が対象期間内かチェックする
    '   argument           :   　str締め                  ...請求締日
    '   retrun value       :   true                  ...created
    '                          other                 ...error
    Public Function afterTax(ByVal strShime As String, _
                             ByRef ftoDate As fromToDate, _
                             ByVal toricode As String, _
                             ByRef zeiAreaR As ArrayList) As Boolean
        Dim rnum As Integer = 0             '   請求締対象月数
        Dim ss As Integer = 0
        Dim s As Integer = 0
        Dim strStart As String = Nothing

        Dim csft As New COMMONMDL.fromToDate
        Dim maxCol As Integer = 0

        Dim zeiArea As FETCHCLS.zeiArea

        Try
            ' Both dates must be valid. The areas are appended earliest month first.
            If IsDate(ftoDate.startDay) AndAlso IsDate(ftoDate.endDay) Then
                zeiAreaR.Clear()
                ' Example: 2014/04/21 to 2014/06/20 gives 2, so fromToSet receives the starts
                ' 04/21, 05/21 and 06/21.
                rnum = DateDiff("m", ftoDate.startDay, ftoDate.endDay)        '当月を含めない
                If rnum < 0 Then
                    rnum = 0
                End If

                For ss = maxCol To rnum
                    zeiArea = New FETCHCLS.zeiArea
                    s = ss
                    ' A single-month period keeps the caller's dates. Only the month-end step may
                    ' change its end.
                    If rnum = 0 Then
                        zeiArea.zeiStart = DateAdd("m", s, ftoDate.startDay)
                        zeiArea.zeiEnd = DateAdd("m", s, ftoDate.endDay)
                        '   月末強制処理
                        If FC00280Z = lastDay Then
                            zeiArea.zeiEnd = calAdd(shimeInt(strShime), ftoDate.endDay, zeiArea.zeiEnd)
                        End If
                    Else
                        strStart = DateAdd("m", s, ftoDate.startDay)
                        ' csft is reused across iterations. If fromToSet returns False, the area
                        ' is still added without dates from this step.
                        csft.startDay = Nothing
                        csft.endDay = Nothing
                        If fromToSet(strStart, csft) Then
                            zeiArea.zeiStart = csft.startDay
                            zeiArea.zeiEnd = csft.endDay
                            '   月末強制処理
                            If FC00280Z = lastDay Then
                                zeiArea.zeiEnd = calAdd(shimeInt(strShime), csft.endDay, zeiArea.zeiEnd)
                            End If
                        End If
                    End If

                    ' cnvReki converts both ends when the caller's start text is not 10 characters
                    ' long.
                    If Len(ftoDate.startDay) <> 10 Then
                        zeiArea.zeiStart = cnvReki(zeiArea.zeiStart)
                        zeiArea.zeiEnd = cnvReki(zeiArea.zeiEnd)
                    End If

                    zeiAreaR.Add(zeiArea)
                Next

            End If

            Return True

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns the day before the same date next month: 2014/01/21 gives 2014/02/20, and 2014/01/31
    ''' first clamps to 02/28 and then gives 2014/02/27.
    ''' </summary>
    Private Function changeDay(ByVal startDay As String) As String
        Dim day1 As String = Nothing

        Try
            day1 = DateAdd("m", 1, startDay)
            day1 = DateAdd("d", -1, day1)

            Return day1

        Catch ex As Exception
            Throw

        End Try
    End Function
#End Region


End Module
