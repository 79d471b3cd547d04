' Loads a stored slip into the slip-entry form frmInpDen, recomputes the purchase page's subtotal,
' tax and total, and provides helpers for a classification lookup, separator replacement and date
' arithmetic. 伝票DispDetails clears the saved state through clrSaveData and writes the header and
' the detail rows onto one of three tab pages, chosen by intdenSw. It also records codes,
' quantities and amounts in the shared Save arrays. It then calls totalCmp, which uses blnKei to
' decide whether there is anything to sum. totalCmp reads back the text and the date combos that
' 伝票DispDetails has just filled, so the form must be populated before it runs.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Partial Module COMMONMDL

    ''' <summary>
    ''' Fills frmInpDen from a header record and a list of detail records, then shows the form as an
    ''' MDI child of ShelfNeo. The tab and caption come from intdenSw - 2, so 2 gives tab 0, 3 gives
    ''' tab 1 and 4 gives tab 2. Returns True unless an exception is thrown. A failed clear or date
    ''' setup only goes to errProc, and the form is still shown afterwards. An intdenSw outside 2 to
    ''' 4 makes the denMei lookup fail, which lands in the Catch and returns False.
    ''' </summary>
    Private Function 伝票DispDetails(ByRef hdTyP As FETCHCLS.hedType, ByRef FZ50ArrayList As ArrayList, ByVal intdenSw As Integer) As Boolean
        '伝票呼び出し時の詳細欄表示処理

        Dim lngRow As Integer
        Dim strFR As String = Nothing
        Dim strUpdateQuery As String
        ' Captions are indexed by intdenSw - 2, so only the values 2, 3 and 4 have a caption.
        Dim denMei() As String = {"仕入伝票", "支払伝票", "出庫伝票"}
        Dim i As Integer
        lngRow = 0
        strUpdateQuery = Nothing

        Try
            伝票DispDetails = True
            'メモリークリア
            If clrSaveData() = True Then

                'ヘッダーファイルデータ表示
                Select Case intdenSw
                    ' Only the purchase case enables the classification group and checks opUri
                    ' with the text 仕入; every other value disables the group here.
                    Case 2  '仕入伝票
                        With frmInpDen
                            .kubGp.Enabled = True
                            With .opUri
                                .Text = "仕入"
                                .Checked = True
                            End With
                        End With
                    Case Else   '仕入伝票以外
                        frmInpDen.kubGp.Enabled = False
                End Select

                ' The year, month and day combos are set in turn from typeDate, and each must
                ' succeed before the next runs. The header and the details are written only when
                ' all three succeed.
                If setNen(frmInpDen.cmbNen, hdTyP.typeDate, True, False) = True Then
                    If setMdate(frmInpDen.cmbMonth, hdTyP.typeDate, True) = True Then
                        If setDay(frmInpDen.cmbDay, hdTyP.typeDate) = True Then
                            '伝票日付退避
                            SaveDenDate(1) = hdTyP.typeDate

                            '伝票№
                            frmInpDen.txtDenNo.Text = String.Format("{0:D10}", hdTyP.typeDenNo)
                            '得意先コード
                            frmInpDen.txtTrCode.Text = hdTyP.typeToriNo

                            '得意先
                            frmInpDen.txtTrName.Text = hdTyP.typeToriName

                            '得意先〆
                            frmInpDen.txtTrShime.Text = shimeChar(hdTyP.typeToriShime)

                            '得意先
                            frmInpDen.txtTrYaku.Text = strYaku(hdTyP.typeToriKaisyu)

                            '取引先税
                            frmInpDen.txtTrZei.Text = zeiName(hdTyP.typeToriZei, False)
                            '端数処理（合計欄の税計算が読む）
                            frmInpDen.txt仕入税端数.Text = hdTyP.type税端数
                            frmInpDen.txt仕入金額端数.Text = hdTyP.type金額端数

                            ' For 2 and 3, trKubSet applies typeKub; for any other value the group
                            ' is disabled again.
                            If intdenSw = 2 Or intdenSw = 3 Then
                                '仕入区分の設定
                                trKubSet(hdTyP.typeKub)
                            Else
                                frmInpDen.kubGp.Enabled = False
                            End If
                            If intdenSw = 2 Then
                                '仕入詳細欄表示
                                For lngRow = 0 To FZ50ArrayList.Count - 1
                                    With frmInpDen.shiPage
                                        ' Records whose FZ50010R is empty are skipped, but the row
                                        ' index still advances, so the row's controls and Save
                                        ' slots stay as they were. Record 0 fills the controls
                                        ' ending in 1, record 1 those ending in 2, and so on.
                                        If FZ50ArrayList(lngRow).FZ50010R <> Nothing Then
                                            'シンボルコード
                                            .Controls("shiSyCode" & lngRow + 1).Text = FZ50ArrayList(lngRow).FZ50120R
                                            'シンボル名
                                            .Controls("shiSyName" & lngRow + 1).Text = FZ50ArrayList(lngRow).FZ50140R
                                            '規格
                                            .Controls("shiKikaku" & lngRow + 1).Text = FZ50ArrayList(lngRow).FZ50150R
                                            '数量
                                            .Controls("shiSu" & lngRow + 1).Text = Format(FZ50ArrayList(lngRow).FZ50180R, editSu(0))
                                            '単位
                                            .Controls("shiTan" & lngRow + 1).Text = cvCharByte(FZ50ArrayList(lngRow).FZ50160R, 1, 6)
                                            '単価
                                            .Controls("shiTanka" & lngRow + 1).Text = Format(FZ50ArrayList(lngRow).FZ50190R, "#####0.00")
                                            '金額
                                            .Controls("shiKin" & lngRow + 1).Text = Format(FZ50ArrayList(lngRow).FZ50200R, "###,##0")
                                            'シンボル税
                                            .Controls("shiZei" & lngRow + 1).Text = Left$(SyzeiName(FZ50ArrayList(lngRow).FZ50170R), 1)
                                            '棚
                                            .Controls("shiTana" & lngRow + 1).Text = cvCharByte(FZ50ArrayList(lngRow).FZ50110R, 1, 6)

                                            '退避処理
                                            SaveSyCode(0, lngRow) = FZ50ArrayList(lngRow).FZ50120R
                                            ' Row 0 of each Save array belongs to this purchase
                                            ' page and row 1 to the last branch's page; both are
                                            ' indexed by record position.
                                            SaveSu(0, lngRow) = FZ50ArrayList(lngRow).FZ50180R
                                            SaveTanka(0, lngRow) = FZ50ArrayList(lngRow).FZ50190R
                                            SaveKin(0, lngRow) = FZ50ArrayList(lngRow).FZ50200R
                                        End If
                                    End With
                                Next

                                '仕入合計欄表示
                                If totalCmp(intdenSw - 2, hdTyP.typeDate) = True Then
                                    ' The rate line is shown only when the partner's tax mode
                                    ' reads 伝票. The rate is syouhiZei for the slip date times 100,
                                    ' so 0.1 is shown as 10.00%, followed by the rounding text
                                    ' from 取引先税端数処理.
                                    If frmInpDen.txtTrZei.Text = "伝票" Then
                                        frmInpDen.txt仕入税率.Text = "(税率;" & Format(syouhiZei(hdTyP.typeDate, False) * 100, "###0.00") & "%) " & 取引先税端数処理(hdTyP.type税端数)
                                    Else
                                        frmInpDen.txt仕入税率.Text = Nothing
                                    End If

                                    '備考
                                    frmInpDen.shiPage.Controls("shiBikoh").Text = FZ50ArrayList(0).FZ50230R

                                    'カーソル設定
                                    frmInpDen.shiPage.Controls("shiSyCode" & 1).Focus()

                                End If

                            ElseIf intdenSw = 3 Then
                                '出庫詳細欄表示
                                For lngRow = 0 To FZ50ArrayList.Count - 1
                                    ' On this page the control suffix comes from the record's
                                    ' FZ50020R rather than its position in the list, so records
                                    ' can fill the fields in any order.
                                    If FZ50ArrayList(lngRow).FZ50010R <> Nothing Then
                                        frmInpDen.harPage.Controls("harBikoh" & FZ50ArrayList(lngRow).FZ50020R).Text = FZ50ArrayList(lngRow).FZ50230R
                                        frmInpDen.harPage.Controls("harKin" & FZ50ArrayList(lngRow).FZ50020R).Text = Format(FZ50ArrayList(lngRow).FZ50200R, "###,##0")
                                        ' The record whose FZ50020R is "5" also fills the date,
                                        ' number and bank-name fields in harGp, in addition to its
                                        ' remark and amount.
                                        If FZ50ArrayList(lngRow).FZ50020R = "5" Then
                                            frmInpDen.harGp.Controls("harTgDate").Text = FZ50ArrayList(lngRow).FZ50240R
                                            frmInpDen.harGp.Controls("harTgNo").Text = FZ50ArrayList(lngRow).FZ50120R
                                            frmInpDen.harGp.Controls("harTgBkName").Text = FZ50ArrayList(lngRow).FZ50140R
                                        End If
                                    End If
                                Next

                                'カーソル設定（棒線部１行目備考）
                                frmInpDen.harPage.Controls("harBikoh" & 1).Focus()
                            Else
                                '返品詳細欄表示（返品に直りました）
                                For lngRow = 0 To FZ50ArrayList.Count - 1
                                    ' Uses the same skip rule as the purchase rows. These rows
                                    ' carry quantity, unit, shelf and remark but no price, and
                                    ' only the code and quantity are saved, in Save slot 1.
                                    If FZ50ArrayList(lngRow).FZ50010R <> Nothing Then
                                        'シンボルコード
                                        frmInpDen.syuPage.Controls("syuSyCode" & lngRow + 1).Text = FZ50ArrayList(lngRow).FZ50120R
                                        'シンボル名
                                        frmInpDen.syuPage.Controls("syuSyName" & lngRow + 1).Text = FZ50ArrayList(lngRow).FZ50140R
                                        '規格
                                        frmInpDen.syuPage.Controls("syuKikaku" & lngRow + 1).Text = FZ50ArrayList(lngRow).FZ50150R
                                        '数量
                                        'AP の 999 対応 #####から### へ変更 2017/11/07
                                        frmInpDen.syuPage.Controls("syuSu" & lngRow + 1).Text = _
                                        Format(FZ50ArrayList(lngRow).FZ50180R, "###0")
                                        '単位
                                        frmInpDen.syuPage.Controls("syuTan" & lngRow + 1).Text = cvCharByte(FZ50ArrayList(lngRow).FZ50160R, 1, 6)
                                        '棚
                                        frmInpDen.syuPage.Controls("syuTana" & lngRow + 1).Text = cvCharByte(FZ50ArrayList(lngRow).FZ50110R, 1, 6)
                                        '備考
                                        frmInpDen.syuPage.Controls("syuBikoh" & lngRow + 1).Text = FZ50ArrayList(lngRow).FZ50230R

                                        '退避処理
                                        SaveSyCode(1, lngRow) = FZ50ArrayList(lngRow).FZ50120R
                                        SaveSu(1, lngRow) = FZ50ArrayList(lngRow).FZ50180R
                                    End If
                                Next
                                'カーソル設定
                                frmInpDen.syuPage.Controls("syuSyCode" & 1).Focus()
                            End If

                        Else
                            errProc("COMMONMDL-伝票DispDetails", "伝票日付表示に失敗しました")
                        End If
                    Else
                        errProc("COMMONMDL-伝票DispDetails", "伝票日付表示に失敗しました")
                    End If
                Else
                    ' Each date step reports its own failure through errProc with the same
                    ' message, and execution still falls through to showing the form.
                    errProc("COMMONMDL-伝票DispDetails", "伝票日付表示に失敗しました")
                End If
            Else
                ' When clrSaveData fails nothing is filled, yet the form below is still shown.
                errProc("COMMONMDL-伝票DispDetails", "メモリークリアに失敗しました。")
            End If
            With frmInpDen
                'ウィンドウ処理
                ' Load (intSet) keeps the shown slip only when this Show first opens the form.
                blnSearchFlag = Not .IsHandleCreated    'フラグ操作
                ' The tab index uses the same intdenSw - 2 offset as denMei and as the page number
                ' passed to totalCmp.
                .DenTab.SelectedIndex = intdenSw - 2    'タブ選択

                .MdiParent = ShelfNeo
                .Text = denMei(intdenSw - 2)
                .Show()
            End With
        Catch ex As Exception
            伝票DispDetails = False
        End Try

    End Function

    ''' <summary>
    ''' Returns whether FS30 has a row for the code whose FS30020 also appears as FS40010 in FS40;
    ''' an FS30 row with no matching FS40 row counts as absent. Single quotes in the code are
    ''' doubled before it goes into the SQL text, so A'B is sent as 'A''B'.
    ''' </summary>
    Public Function 分類ExistCheck(ByVal strSyCode As String) As Boolean
        'シンボル分類存在チェック
        '---変更履歴-------------------------------------
        '2005/06/02  シンボルが大分類の場合、チェックを実施してしまう。小分類も大分類も
        '            FS30（シンボル分類マスタ）に登録されるため
        '            大分類はFS30　とのサブクエリを追加
        Dim strSQL As String = Nothing
        Try
            strSQL = "select FS30010,FS30020 from FS30 where FS30010 ='" & Replace(strSyCode, "'", "''") & "'"
            strSQL = strSQL & " and FS30020=(select FS40010 from FS40 where FS40010=FS30020)"
            Return FETCHCLS.existCheck(strSQL)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Replaces every semicolon with a colon, so 12;30 becomes 12:30. The Try block only rethrows.
    ''' </summary>
    Public Function cvInpData(ByVal inpData As String) As String
        'セミコロンをコロンに置き換える処理
        Dim strFR As String = Nothing

        Try
            strFR = Replace(inpData, ";", ":")
            cvInpData = strFR

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Recomputes the purchase page's subtotal, tax and grand total from the form controls. It
    ''' returns False only when zeiKin signals failure. Any intPageNo other than 0 changes nothing
    ''' and returns True, and exceptions are rethrown.
    ''' </summary>
    Public Function totalCmp(ByVal intPageNo As Integer, ByVal denDate As String) As Boolean
        '仕入・支払・返品伝票用合計計算

        Dim i As Integer
        Dim lSumKin As Long = 0
        Dim lngSumTaka As Long = 0
        Dim lngSumTesu As Long = 0
        Dim sngWork As Single = 0
        Dim lngTotal As Long = 0
        Dim lngZeiKin As Long = 0
        Dim lngTesuZei As Long = 0
        '再計算対応　データセット日付
        Dim dataSet As String = Nothing
        Dim denDateZei As String = Nothing
        Try
            '2006.6.13伝票がクリアの時はじく。伝票呼び出し時に合計欄の方で修正項目が無い場合、再計算を行って消費税額を変更してしまう件
            If frmInpDen.txtTrCode.Text = Nothing Then
                totalCmp = True
                Exit Function
            End If
            '再計算対応　データセット日付を取得
            dataSet = frmInpDen.cmbNen.Text & sMark
            ' The slip date is rebuilt from the year, month and day combos joined by sMark and
            ' converted by cnvSeireki, so the tax uses the date currently shown; denDate is passed
            ' to zeiKin as well.
            dataSet = dataSet & frmInpDen.cmbMonth.Text & sMark
            dataSet = dataSet & frmInpDen.cmbDay.Text
            '再計算対応
            dataSet = cnvSeireki(dataSet)
            Select Case intPageNo
                Case 0
                    '仕入合計
                    If blnKei(intPageNo) = True Then
                        For i = 1 To 10
                            'システムテスト対応　不正な数量/金額を入力した際の仕入合計額計算時のエラーを防止 2006/12/27 start
                            If IsNumeric(frmInpDen.shiPage.Controls("shiKin" & i).Text) Then
                                ' Each of the ten amount cells is added only if IsNumeric accepts
                                ' its text, so a blank or invalid cell counts as zero. CLng rounds
                                ' any fraction to the nearest whole number, with halves going to
                                ' the even number.
                                lSumKin += CLng(frmInpDen.shiPage.Controls("shiKin" & i).Text)
                            End If
                            'システムテスト対応　不正な数量/金額を入力した際の仕入合計額計算時のエラーを防止 2006/12/27 end
                        Next
                        ' The subtotal is written before the tax step, so it is updated even when
                        ' the tax calculation fails.
                        frmInpDen.shiPage.Controls("shiSkei").Text = Format(lSumKin, "###,##0")

                        '\検証対応 2007/08/03
                        denDateZei = frmInpDen.txt仕入税端数.Text
                        ' The tax comes from zeiKin, using the partner tax setting from 取引先税通知Int,
                        ' the rebuilt date, the rounding text, the page and denDate. -999999 is
                        ' its failure value: the function then returns False before the tax and
                        ' total fields are touched, so they keep their previous text.
                        lngZeiKin = zeiKin(取引先税通知Int(), dataSet, denDateZei, intPageNo, denDate)
                        If lngZeiKin = -999999 Then
                            totalCmp = False
                            Exit Function
                        Else
                            frmInpDen.shiPage.Controls("shiZei").Text = Format(lngZeiKin, "###,##0")
                        End If
                        ' The grand total is subtotal plus tax, so 10,000 and 800 give 10,800.
                        frmInpDen.shiPage.Controls("shiGkei").Text = Format(lSumKin + lngZeiKin, "###,##0")
                        'end
                    Else
                        ' With no symbol code on any row, all three fields are set to 0 whatever
                        ' the amount cells hold. Option Strict Off lets the integer be stored in
                        ' Text as "0".
                        frmInpDen.shiPage.Controls("shiSkei").Text = 0
                        frmInpDen.shiPage.Controls("shiZei").Text = 0
                        frmInpDen.shiPage.Controls("shiGkei").Text = 0
                    End If
            End Select
            totalCmp = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True as soon as any of shiSyCode1 to shiSyCode10 is non-empty; an empty string
    ''' compares equal to Nothing, so blank cells count as unfilled. Any page other than 0 keeps the
    ''' default False.
    ''' </summary>
    Public Function blnKei(ByVal intPageNo As Integer) As Boolean
        '純合計確認処理（シンボルコードが一行でも入力されていればTrue)
        Dim intRow As Integer = 0
        Try
            If intPageNo = 0 Then
                For intRow = 1 To 10
                    If frmInpDen.shiPage.Controls("shiSyCode" & intRow).Text <> Nothing Then
                        blnKei = True
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Goes back one month with DateAdd and then forward one day, so 15 May becomes 15 April and
    ''' then 16 April. DateAdd clamps to the month's end, so 31 March becomes the last day of
    ''' February and then 1 March in a non-leap year. Both results pass through String under Option
    ''' Strict Off, so the return text uses the current culture's date format.
    ''' </summary>
    Public Function startDate(ByVal nowDate As String) As String
        '開始日付計算（基準日付を取得）
        Dim lastMth As String = Nothing
        Try
            lastMth = DateAdd("m", -1, nowDate)  '検収日より１ヶ月前
            startDate = DateAdd("d", 1, lastMth)
            startDate = startDate
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Moves endDate forward by the days the start month falls short of 31, but only when strShime
    ''' equals lastDay. Both dates are split by sMark, with the year at index 0 and the month at
    ''' index 1. Months are compared as two-digit text, so a month written as 4 instead of 04
    ''' matches no case. Fewer than two parts raises an index error, which is rethrown.
    ''' </summary>
    Public Function calAdd(ByVal strShime As String, ByVal ftoDateStart As String, ByVal endDate As String) As String
        '検収日加算処理

        Dim strSlashDate() As String = {}
        Dim strRecDate() As String = {}
        Dim strRtDate As String = Nothing

        Try
            strSlashDate = Split(endDate, sMark)
            strRecDate = Split(ftoDateStart, sMark)

            ' A 30-day start month (04, 06, 09, 11) running into a 31-day end month adds one day.
            ' For example, start month 04, end month 05 and shime lastDay give endDate plus 1;
            ' every other pairing returns endDate unchanged.
            If strRecDate(1) <> "02" Then
                '先月が２月以外の時の処理
                If strRecDate(1) = "04" Or strRecDate(1) = "06" Or strRecDate(1) = "09" Or strRecDate(1) = "11" Then
                    If (strSlashDate(1) = "01" Or strSlashDate(1) = "03" Or strSlashDate(1) = "05" Or _
                        strSlashDate(1) = "07" Or strSlashDate(1) = "08" Or strSlashDate(1) = "10" Or _
                        strSlashDate(1) = "12") And strShime = lastDay Then

                        strRtDate = DateAdd("d", 1, endDate)
                    Else
                        strRtDate = endDate
                    End If
                Else
                    strRtDate = endDate
                End If
            Else
                '先月が２月の時の処理
                If (strSlashDate(1) = "01" Or strSlashDate(1) = "03" Or strSlashDate(1) = "05" Or _
                    strSlashDate(1) = "07" Or strSlashDate(1) = "08" Or strSlashDate(1) = "10" Or _
                    strSlashDate(1) = "12") And strShime = lastDay Then

                    ' A February start running into a 31-day end month adds two days when leapyear
                    ' returns 29 for the start year, and three days otherwise.
                    If leapyear(strRecDate(0)) = 29 Then
                        strRtDate = DateAdd("d", 2, endDate)
                    Else
                        strRtDate = DateAdd("d", 3, endDate)
                    End If
                ElseIf strSlashDate(1) <> "02" Then
                    ' This branch is reached for any end month other than February. Only with
                    ' shime lastDay does it move the date: one day when leapyear returns 29, two
                    ' otherwise. In effect this covers 30-day end months, because a 31-day end
                    ' month with shime lastDay was already handled above.
                    If strShime = lastDay Then
                        '締日：末日
                        If leapyear(strRecDate(0)) = 29 Then
                            strRtDate = DateAdd("d", 1, endDate)
                        Else
                            strRtDate = DateAdd("d", 2, endDate)
                        End If
                    Else
                        strRtDate = endDate
                    End If
                Else
                    '末尾２月締
                    If strShime = lastDay Then
                        ' When the end month is also February, both branches return endDate
                        ' unchanged.
                        strRtDate = endDate
                    Else
                        strRtDate = endDate
                    End If
                End If
            End If

            ' The result is either endDate as given or the DateAdd date converted to String, so
            ' the caller may receive either text form.
            calAdd = strRtDate

        Catch ex As Exception
            Throw

        End Try

    End Function

End Module
