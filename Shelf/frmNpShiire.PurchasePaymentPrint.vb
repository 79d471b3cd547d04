Option Strict Off
Option Explicit On

Partial Public Class frmNpShiire
	Inherits System.Windows.Forms.Form

    '仕入伝票モニタ印刷処理
    Private Function shiPrintMei() As Boolean

        ' j, intStartIdx and intPrevShainCd are Static, so their values survive between calls;
        ' intStartIdx is the FZ50Edit index where the next page resumes and intPrevShainCd is the
        ' page number last printed.
        Static j As Integer = 0
        '印刷開始位置
        Static intStartIdx As Integer = 0
        Dim mzSyuka As ArrayList
        Dim mk02Torihiki As ArrayList
        '伝票Noの住所が入っているTo
        Dim intPointTo As Long
        'スキップスタート行
        Dim SkipFlg As Long = 4

        '2010/01/29 リンクエラー修正 START >>>
        Static intPrevShainCd As Integer = 0
        '2010/01/29 リンクエラー修正 END <<<

        Dim intHead As Integer = 54

        Dim strSelect As String = Nothing

        ' mk02Torihiki receives the FT10020R value of each fetched mzSyuka row in the same order,
        ' so an IndexOf result in mk02Torihiki is also the index of the matching row in mzSyuka.
        mzSyuka = New ArrayList
        mk02Torihiki = New ArrayList
        intPointTo = 0

        Try
            Cursor.Current = Cursors.WaitCursor
            strSelect = "select * from FT10 where FT10010 = '1'"

            strSelect = strSelect + " order by FT10010"

            ' If the fetch returns False both lists stay empty, every lookup gives -1, and the
            ' supplier and tax columns are left blank.
            If FETCHCLS.fetchFT10(strSelect, mzSyuka) = True Then
                '読み込んだデータを保持する
                For j = 0 To mzSyuka.Count - 1
                    mk02Torihiki.Add(mzSyuka(j).FT10020R)
                Next
            End If

            ' SkipFlg starts at 4 on each call, so the header prints only on the loop's first
            ' pass; setting it back to 4 inside that block never triggers a second header, which
            ' limits each call to one page.
            For j = intStartIdx To FZ50Edit.Count - 1
                '改頁する場合
                If SkipFlg = 4 Then
                    intPrevShainCd = intPrevShainCd + 1
                    shiheadPrint(intPrevShainCd)
                    SkipFlg = 4
                End If

                If SkipFlg > intHead Then

                    '印刷位置を超える場合印刷を終了する
                    intStartIdx = j

                    shiPrintMei = True

                    Exit Function
                End If

                SkipFlg = SkipFlg + 1

                'データがある場合
                If FZ50Edit(j).FZ50010R <> Nothing Then

                    '行数が１の場合商品名を印字する。
                    If FZ50Edit(j).FZ50060R = 1 Or SkipFlg = 5 Then
                        '軽減税対応('09/04/03)
                        If FC00040Z = "1" Then
                            ' Date, supplier, tax name and slip number print only for a row whose
                            ' FZ50060R is 1 or for the first row on a page (SkipFlg 5), so a slip
                            ' continued on a new page still shows them; the date starts at
                            ' position 20 when FC00040Z is "1", otherwise at 30.
                            Call prtProc(CInt(SkipFlg), 20, FZ50Edit(j).FZ50030R)
                        Else
                            Call prtProc(CInt(SkipFlg), 30, FZ50Edit(j).FZ50030R)
                        End If
                        ' A result of -1 means no FT10 row has this FZ50070R, so the supplier and
                        ' tax columns are skipped for the row.
                        intPointTo = mk02Torihiki.IndexOf(FZ50Edit(j).FZ50070R)

                        If intPointTo <> -1 Then
                            Call prtProc(CInt(SkipFlg), 130, cvCharByte(mzSyuka(intPointTo).FT10030R, 1, 16))
                            Call prtProc(CInt(SkipFlg), 300, cvCharByte(zeiName(mzSyuka(intPointTo).FT10130R, False), 1, 2))
                        End If
                        ' The slip number is right-aligned in 9 characters, e.g. 1234 prints as
                        ' five spaces followed by 1234.
                        Call prtProc(CInt(SkipFlg), 330, String.Format("{0,9:########0}", FZ50Edit(j).FZ50050R))
                    End If

                    Call prtProc(CInt(SkipFlg), 430, String.Format("{0,2:#0}", FZ50Edit(j).FZ50060R))
                    Call prtProc(CInt(SkipFlg), 460, cvCharByte(kName(FZ50Edit(j).FZ50010R, FZ50Edit(j).FZ50020R), 1, 4))
                    Call prtProc(CInt(SkipFlg), 510, FZ50Edit(j).FZ50120R)
                    Call prtProc(CInt(SkipFlg), 650, cvCharByte(FZ50Edit(j).FZ50140R, 1, 32))
                    ' Quantity and amount are both multiplied by what cmpMark returns for the
                    ' row's FZ50010R and FZ50020R; the quantity's format pattern is taken from
                    ' editSu(0).
                    Call prtProc(CInt(SkipFlg), 920, String.Format("{0,7:" & editSu(0) & "}", cmpMark(FZ50Edit(j).FZ50010R, FZ50Edit(j).FZ50020R) * FZ50Edit(j).FZ50180R))
                    Call prtProc(CInt(SkipFlg), 1000, cvCharByte(FZ50Edit(j).FZ50160R, 1, 4))
                    ' The unit price always shows two decimals, e.g. 12.5 prints as four spaces
                    ' followed by 12.50.
                    Call prtProc(CInt(SkipFlg), 1050, String.Format("{0,9:#####0.00}", FZ50Edit(j).FZ50190R))
                    ' The amount gets group separators in 11 characters, e.g. 1234567 prints as
                    ' two spaces followed by 1,234,567.
                    Call prtProc(CInt(SkipFlg), 1150, String.Format("{0,11:###,###,##0}", cmpMark(FZ50Edit(j).FZ50010R, FZ50Edit(j).FZ50020R) * FZ50Edit(j).FZ50200R))
                    Call prtProc(CInt(SkipFlg), 1270, cvCharByte(SyzeiName(FZ50Edit(j).FZ50170R), 1, 2))
                    Call prtProc(CInt(SkipFlg), 1300, FZ50Edit(j).FZ50250R)

                    '合計データがない場合
                Else

                    '合計金額を印字する。
                    Call prtProc(CInt(SkipFlg), 650, cvCharByte("(" & FZ50Edit(j).FZ50140R, 1, 20))

                    ' A row with no FZ50010R is a total row: its FZ50140R text opens a parenthesis
                    ' that the amount closes, and the tax mark appears only when FZ50180R is
                    ' nonzero.
                    If FZ50Edit(j).FZ50180R <> 0 Then
                        Call prtProc(CInt(SkipFlg), 1000, "税")
                    End If
                    ' CLng rounds FZ50180R to a whole number, with halves going to the even value;
                    ' because the pattern has only # digits, a zero prints as nine spaces rather
                    ' than 0.
                    Call prtProc(CInt(SkipFlg), 1050, String.Format("{0,9:#,###,###}", CLng(FZ50Edit(j).FZ50180R)))
                    Call prtProc(CInt(SkipFlg), 1150, String.Format("{0,11:###,###,##0}", FZ50Edit(j).FZ50200R) & ")")

                End If

            Next
            '次の処理に引き継ぐData

            Cursor.Current = Cursors.Default
            ' Reaching the end of FZ50Edit resets the resume index and page counter so the next
            ' run starts at row 0 on page 1, and returning False signals that no page remains.
            intStartIdx = 0
            intPrevShainCd = 0

            Cursor.Current = Cursors.Default
            shiPrintMei = False
        Catch ex As Exception
            Throw
        End Try
    End Function

    '仕入伝票モニタヘッダー印刷処理
    Private Sub shiheadPrint(ByVal intPageNo As Integer)

        Try
            '帳票ヘッダーの設定
            Call prtProc(2, 20, cmbNen.Text & "年" & cmbMonth.Text & "月" & cmbDay.Text & "日～" & cmbtoDay.Text & "日迄")
            Call prtProc(2, 410, "≪　仕入伝票モニタ　≫")
            Call prtProc(2, 1240, "Page. " & String.Format("{0,2:#0}", intPageNo))

            ' The time part of Date.Today is midnight, so CStr yields only the date in the current
            ' culture's format.
            Call prtProc(3, 20, CStr(Date.Today) & "作成")

            Call prtProc(4, 20, "伝票日付")
            Call prtProc(4, 130, "仕入先名")
            Call prtProc(4, 300, "税")
            Call prtProc(4, 360, "伝票No")
            Call prtProc(4, 430, "行")
            Call prtProc(4, 460, "区分")
            Call prtProc(4, 510, "商品ｺｰﾄﾞ")
            Call prtProc(4, 650, "商　品　名")
            Call prtProc(4, 950, "数量")
            Call prtProc(4, 1000, "単位")
            Call prtProc(4, 1090, "単価")
            Call prtProc(4, 1210, "金額")
            Call prtProc(4, 1270, "課")
            Call prtProc(4, 1300, "締")
            '横線
            Call prtLine(5, 20, 1320)

            'エラー処理
        Catch ex As Exception
            Throw
        End Try


    End Sub

    '発注書明細部印字処理
    Private Function harPrintMei() As Boolean

        ' These Statics work like the ones in shiPrintMei but are separate variables, so the two
        ' listings keep their own resume index and page number.
        Static j As Integer = 0
        '印刷開始位置
        Static intStartIdx As Integer = 0
        Dim mzSyuka As ArrayList
        Dim mk02Torihiki As ArrayList
        '伝票Noの住所が入っているTo
        Dim intPointTo As Long
        'スキップスタート行
        Dim SkipFlg As Long = 4

        '2010/01/29 リンクエラー修正 START >>> 
        Static intPrevShainCd As Integer = 0
        '2010/01/29 リンクエラー修正 END <<<

        Dim intHead As Integer = 54

        Dim strSelect As String = Nothing
        mzSyuka = New ArrayList
        mk02Torihiki = New ArrayList
        intPointTo = 0

        Try
            Cursor.Current = Cursors.WaitCursor
            strSelect = "select * from FT10 where FT10010 = '1'"

            strSelect = strSelect + " order by FT10010"

            If FETCHCLS.fetchFT10(strSelect, mzSyuka) = True Then
                '読み込んだデータを保持する
                For j = 0 To mzSyuka.Count - 1
                    mk02Torihiki.Add(mzSyuka(j).FT10020R)
                Next
            End If

            ' harMoDataEdit runs on every call, continuation pages included; when it returns False
            ' nothing prints, the Statics keep their values and the function returns False.
            If harMoDataEdit() = True Then

                For j = intStartIdx To FZ50Edit.Count - 1
                    '改頁する場合
                    If SkipFlg = 4 Then
                        intPrevShainCd = intPrevShainCd + 1
                        harheadPrint(intPrevShainCd)
                        SkipFlg = 4
                    End If

                    If SkipFlg > intHead Then

                        '印刷位置を超える場合印刷を終了する
                        intStartIdx = j

                        harPrintMei = True

                        Exit Function
                    End If

                    SkipFlg = SkipFlg + 1

                    'データがある場合
                    If FZ50Edit(j).FZ50010R <> Nothing Then

                        '行数が１の場合商品名を印字する。
                        If FZ50Edit(j).FZ50060R = 1 Or SkipFlg = 5 Then
                            '軽減税対応('09/04/03)
                            If FC00040Z = "1" Then
                                Call prtProc(CInt(SkipFlg), 20, FZ50Edit(j).FZ50030R)
                            Else
                                Call prtProc(CInt(SkipFlg), 30, FZ50Edit(j).FZ50030R)
                            End If
                            intPointTo = mk02Torihiki.IndexOf(FZ50Edit(j).FZ50070R)

                            If intPointTo <> -1 Then
                                ' The supplier name is given 20 here instead of 16, and no tax
                                ' column is printed on this listing.
                                Call prtProc(CInt(SkipFlg), 130, cvCharByte(mzSyuka(intPointTo).FT10030R, 1, 20))
                            End If
                            Call prtProc(CInt(SkipFlg), 340, String.Format("{0,9:########0}", FZ50Edit(j).FZ50050R))
                        End If

                        Call prtProc(CInt(SkipFlg), 440, String.Format("{0,2:#0}", FZ50Edit(j).FZ50060R))
                        ' The row kind comes from hName applied to FZ50020R alone, and the amount
                        ' that follows is not multiplied by cmpMark.
                        Call prtProc(CInt(SkipFlg), 470, cvCharByte(hName(FZ50Edit(j).FZ50020R), 1, 6))
                        Call prtProc(CInt(SkipFlg), 540, cvCharByte(FZ50Edit(j).FZ50230R, 1, 20))
                        Call prtProc(CInt(SkipFlg), 760, String.Format("{0,11:###,###,##0}", FZ50Edit(j).FZ50200R))
                        Call prtProc(CInt(SkipFlg), 870, FZ50Edit(j).FZ50240R)
                        Call prtProc(CInt(SkipFlg), 980, cvCharByte(FZ50Edit(j).FZ50120R, 1, 10))
                        Call prtProc(CInt(SkipFlg), 1080, cvCharByte(FZ50Edit(j).FZ50140R, 1, 20))
                    Else
                        ' A total row puts FZ50140R in the remarks column and prints the amount
                        ' with no parentheses.
                        Call prtProc(CInt(SkipFlg), 540, cvCharByte(FZ50Edit(j).FZ50140R, 1, 20))
                        Call prtProc(CInt(SkipFlg), 760, String.Format("{0,11:###,###,##0}", FZ50Edit(j).FZ50200R))

                    End If
                Next
                '次の処理に引き継ぐData

                Cursor.Current = Cursors.Default
                ' Finishing the list resets the resume index and page counter so the next run
                ' starts over at page 1.
                intStartIdx = 0
                intPrevShainCd = 0

                Cursor.Current = Cursors.Default
                harPrintMei = False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    '発注書ヘッダー印刷処理
    Private Sub harheadPrint(ByVal intPageNo As Integer)

        Try
            '帳票ヘッダーの設定
            Call prtProc(2, 20, cmbNen.Text & "年" & cmbMonth.Text & "月" & cmbDay.Text & "日～" & cmbtoDay.Text & "日迄")
            ' The title here is the payment slip monitor; the page number sits at 1180 and the
            ' rule ends at 1280, matching the narrower column layout.
            Call prtProc(2, 410, "≪　支払伝票モニタ　≫")
            Call prtProc(2, 1180, "Page. " & String.Format("{0,2:#0}", intPageNo))

            Call prtProc(3, 20, CStr(Date.Today) & "作成")

            Call prtProc(4, 40, "伝票日付")
            Call prtProc(4, 130, "仕入先名")
            Call prtProc(4, 370, "伝票No")
            Call prtProc(4, 440, "行")
            Call prtProc(4, 470, "区分")
            Call prtProc(4, 540, "備　考")
            Call prtProc(4, 820, "金額")
            Call prtProc(4, 870, "手形期日")
            Call prtProc(4, 980, "手形No")
            Call prtProc(4, 1080, "銀行名")
            '横線
            Call prtLine(5, 20, 1280)

            'エラー処理
        Catch ex As Exception
            Throw
        End Try


    End Sub

End Class
