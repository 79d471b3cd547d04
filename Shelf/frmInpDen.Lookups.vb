' Runs the slip-entry form's lookups, row filling, row clearing, validation, deletion and display
' across three tabs: purchase (shiPage), payment (harPage) and stock issue (syuPage). The tab
' index in DenTab.SelectedIndex is the shared state that tells every method which page's controls
' to touch. Controls are found by a name prefix plus a row number, such as "shiSu" & 3. The fetch
' methods read the partner and product masters into trInfo or syInfo, and tkDataSet, SyDataSet and
' BkDataSet then copy those values onto the controls. Errors are rethrown to the caller, and
' errProc reports failed steps.
Imports Shelf.Sheet
Imports Shelf.COMMONMDL
Imports Shelf.FETCHCLS

Partial Public Class frmInpDen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the slip whose number is in txtDenNo from FZ50, using the slip type of the current
    ''' tab. It returns True on every path that does not throw, including "not found", "cancelled"
    ''' and a failed delete, so callers cannot use the result to tell whether anything was removed.
    ''' </summary>
    Private Function dataDel() As Boolean
        '伝票削除処理
        Dim i As Long
        Dim strDenName() As String
        Dim strDenCode() As String
        Dim strDenCode1 As String
        Dim strMsg As String
        Dim strSQL As String

        Try
            Dim strYesNo As String
            ' Both arrays are indexed by the tab: 0 is purchase with code "3", 1 is payment with
            ' code "4", and 2 is stock issue with code "5". Any other tab index throws here.
            ReDim strDenName(2)
            ReDim strDenCode(2)

            strDenName(0) = "仕入"
            strDenName(1) = "支払"
            strDenName(2) = "出庫"

            strDenCode1 = Nothing
            strDenCode(0) = "3"
            strDenCode(1) = "4"
            strDenCode(2) = "5"

            strMsg = Nothing

            i = 0

            ' Example: tab 1 and slip number "120" give "select * from FZ50 where FZ50010 = '4'
            ' and FZ50050 = 120".
            strSQL = "select * from FZ50" & _
                    " where FZ50010 = '" & strDenCode(Me.DenTab.SelectedIndex) & "'"
            ' CLng throws on a blank or non-numeric slip number, and the Catch block rethrows that
            ' exception.
            strSQL = strSQL & _
                    " and FZ50050 = " & CLng(Me.txtDenNo.Text)

            '  削除するデータがあるかを調べる
            If Not existCheck(strSQL) Then
                ' 削除するデータがなかったら
                MsgBox("削除対象伝票が存在しません。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "伝票入力")
                ' Returns True with nothing deleted, so the form stays as it is.
                Return True
            End If

            ' The button result is stored as text and compared with vbYes. Any answer other than
            ' Yes leaves the data untouched.
            strYesNo = MsgBox(strDenName(Me.DenTab.SelectedIndex) & "伝票を削除します、よろしいですか？", _
                            MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, "伝票入力")
            If strYesNo <> vbYes Then
                Return True
            End If

            strSQL = Nothing
            '  データを削除する
            strSQL = "delete from FZ50" & _
                    " where FZ50010 = '" & strDenCode(Me.DenTab.SelectedIndex) & "'"
            strSQL = strSQL & _
                    " and FZ50050 =" & CLng(Me.txtDenNo.Text) & ";"

            ' The delete and a select on FD00 go out as one batch. The tab decides the column
            ' read: FD00020 for purchase, FD00030 for payment, FD00040 for stock issue. i starts
            ' at 0, is passed to 伝票削除SQL, and the next number (the last one issued + 1, as
            ' GetDenNo gives it) is handed to clrProc.
            If Me.DenTab.SelectedIndex = 0 Then
                strSQL = strSQL & _
                    "select FD00020 as DenNo from FD00 where FD00010 = '1';"
            ElseIf Me.DenTab.SelectedIndex = 1 Then
                strSQL = strSQL & _
                    "select FD00030 as DenNo from FD00 where FD00010 = '1';"
            Else
                strSQL = strSQL & _
                    "select FD00040 as DenNo from FD00 where FD00010 = '1';"
            End If

            '  データを削除できたかを調べる
            If Not 伝票削除SQL(strSQL, i) Then
                ' A failed delete or a failed clean-up is reported through errProc, but the code
                ' goes on to reset the option button and the focus, and still returns True.
                errProc("frmInpDen-btnDel_Click", "伝票削除に失敗しました。")
            ElseIf Not clrProc(i + 1, True) Then
                ' 後処理に失敗したら
                errProc("frmInpDen-btnDel_Click", "後処理に失敗しました。")
            End If
            ' 採番処理を行う
            Me.opUri.Checked = True

            '   取引先コードにカーソルを設定する
            Me.txtTrCode.Focus()
            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks the entered slip and returns the first error message found. In order, it checks the
    ''' slip date, then the partner code (purchase and payment tabs only), then the detail rows, and
    ''' finally the remarks through bikohCheck.
    ''' </summary>
    Private Function inpStat() As String

        Dim strMsg As String

        Try
            strMsg = Nothing
            '   更新項目のチェックを行う
            If Not IsDate(denDate()) Then
                ' 伝票日付が不正だったら
                strMsg = "伝票日付が不正です。"

            ElseIf Me.DenTab.SelectedIndex <= 1 And Me.txtTrCode.Text = Nothing Then
                strMsg = "取引先コードが入力されていません。"
            ElseIf Not meiNumCheck() Or (Me.DenTab.SelectedIndex = 0 And Not meiAllCheck()) Then
                strMsg = "取引明細テキストに未入力項目があります。"
            Else
                ' When all the earlier checks pass, whatever bikohCheck returns becomes the
                ' result. A caller that finds Nothing here treats the input as complete.
                strMsg = bikohCheck()

            End If
            Return strMsg

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies a partner record, usually one filled by fetchTkData, into the header text boxes. It
    ''' then moves the focus to the first input of the current tab. On the purchase tab it also
    ''' shows the rounding settings and refreshes the per-supplier price list before the focus
    ''' moves.
    ''' </summary>
    Private Function tkDataSet(ByRef tInfo As trInfo) As Boolean
        Dim strMsg As String

        Try
            strMsg = Nothing

            '   取引先コードを部品に設定する
            Me.txtTrCode.Text = tInfo.tkCode
            '   取引先名を部品に設定する
            Me.txtTrName.Text = tInfo.tkName
            '  締日を部品に設定する
            Me.txtTrShime.Text = tInfo.tkShime
            '  略名を部品に設定する
            Me.txtTrYaku.Text = tInfo.tkYaku
            '   総額表示を指定する
            Me.txtTrZei.Text = tInfo.tkZei


            '  税端数処理
            If Me.DenTab.SelectedIndex = 0 Then
                Me.txt仕入税端数.Text = tInfo.tkZh
                ' The rate from syouhiZei is multiplied by 100 and formatted with two decimals.
                ' For example, 0.08 becomes "(税率;8.00%) ", followed by the text 取引先税端数処理 gives for
                ' the rounding code.
                Me.txt仕入税率.Text = "(税率;" & Format(syouhiZei(denDate(), False) * 100, "###0.00") & "%) " & 取引先税端数処理(tInfo.tkZh)
                Me.txt仕入金額端数.Text = tInfo.tkKh
                ' The focus goes to the first product code only when reDispFS47 succeeds.
                ' Otherwise the failure is reported and the focus is left where it was.
                If reDispFS47(tInfo.tkCode) Then

                    Me.shiPage.Controls("shiSyCode1").Focus()

                Else
                    errProc("frmInpDen-tkDataSet", "仕入先別単価表示に失敗しました")
                End If
            ElseIf Me.DenTab.SelectedIndex = 1 Then
                Me.harPage.Controls("harBikoh1").Focus()
            ElseIf Me.DenTab.SelectedIndex = 2 Then
                Me.syuPage.Controls("syuSyCode1").Focus()
            End If
            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes one product into row intGyoNo (1-based) of the purchase tab, or of the stock-issue
    ''' tab for any other tab index. It stores the code in SaveSyCode, restores the row's quantity
    ''' from SaveSu, and selects the text of the box it targets. All controls reached through wk修正
    ''' must be TextBoxes, because the Control is assigned to a TextBox variable.
    ''' </summary>
    Private Function SyDataSet(ByVal intGyoNo As Integer, ByRef sInfo As syInfo, _
                                Optional ByVal rightKey As Boolean = False, _
                                Optional ByVal focusSw As Boolean = False, _
                                Optional ByVal blnSySw As Boolean = False) As Boolean
        Dim wk修正 As New TextBox

        Try
            With Me
                '  変数がヌルであっても処理を進める

                If Me.DenTab.SelectedIndex = 0 Then

                    .shiPage.Controls("shiSyCode" & intGyoNo).Text = sInfo.SyCode
                    .shiPage.Controls("shiSyName" & intGyoNo).Text = sInfo.SyName
                    .shiPage.Controls("shiKikaku" & intGyoNo).Text = sInfo.SyKikaku
                    .shiPage.Controls("shiTan" & intGyoNo).Text = cvCharByte(sInfo.SyTani, 1, 6)

                    ' With blnSySw set, the cost always overwrites the price. Otherwise the cost
                    ' is only filled in when the price is blank or numerically zero, so a price
                    ' typed by the user is kept. For example, a cost of 1234.5 is shown as
                    ' "1234.50".
                    If blnSySw Then
                        .shiPage.Controls("shiTanka" & intGyoNo).Text = Format(sInfo.SyGenka, "#####0.00")
                    ElseIf shiPage.Controls("shiTanka" & intGyoNo).Text = Nothing Then
                        '  単価がブランクだったら
                        .shiPage.Controls("shiTanka" & intGyoNo).Text = Format(sInfo.SyGenka, "#####0.00")
                    ElseIf IsNumeric(shiPage.Controls("shiTanka" & intGyoNo).Text) = True AndAlso CSng(shiPage.Controls("shiTanka" & intGyoNo).Text) = 0 Then
                        '  単価が"0"だったら
                        .shiPage.Controls("shiTanka" & intGyoNo).Text = Format(sInfo.SyGenka, "#####0.00")
                    End If

                    ' Only the first character of the tax name from SyzeiName is shown in the tax
                    ' column.
                    .shiPage.Controls("shiZei" & intGyoNo).Text = Strings.Left(sInfo.SyZei, 1)

                    .shiPage.Controls("shiTana" & intGyoNo).Text = cvCharByte(sInfo.SyTana, 1, 6)

                    '  修正時に使うために商品コードを保存する
                    SaveSyCode(0, intGyoNo - 1) = sInfo.SyCode
                    ' The second index of SaveSyCode and SaveSu is the row number minus one, and
                    ' the first index is 0 for purchase and 1 for stock issue. With rightKey set,
                    ' the product name box is targeted and the quantity is still restored.
                    ' Otherwise the quantity box is both restored and targeted.
                    If rightKey Then
                        wk修正 = .shiPage.Controls("shiSyName" & intGyoNo)
                        .shiPage.Controls("shiSu" & intGyoNo).Text = SaveSu(0, intGyoNo - 1)
                    Else
                        wk修正 = .shiPage.Controls("shiSu" & intGyoNo)
                    End If
                    With wk修正
                        If Not rightKey Then
                            .Text = SaveSu(0, intGyoNo - 1)
                        End If
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)

                        ' A True focusSw keeps the text selected but does not move the focus, so
                        ' the caller can decide where the cursor goes.
                        If Not focusSw Then
                            .Select()
                        End If
                    End With

                Else

                    ' Stock-issue rows have no price, amount or tax columns. Only the code, name,
                    ' specification, unit and shelf are written here, and SyGenka and SyZei are
                    ' ignored.
                    .syuPage.Controls("syuSyCode" & intGyoNo).Text = sInfo.SyCode
                    .syuPage.Controls("syuSyName" & intGyoNo).Text = sInfo.SyName
                    .syuPage.Controls("syuKikaku" & intGyoNo).Text = sInfo.SyKikaku
                    .syuPage.Controls("syuTan" & intGyoNo).Text = cvCharByte(sInfo.SyTani, 1, 6)

                    .syuPage.Controls("syuTana" & intGyoNo).Text = cvCharByte(sInfo.SyTana, 1, 6)

                    '  修正時に使うために商品コードを保存する
                    SaveSyCode(1, intGyoNo - 1) = sInfo.SyCode

                    wk修正 = .syuPage.Controls("syuSu" & intGyoNo)
                    With wk修正
                        .Text = SaveSu(1, intGyoNo - 1)
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        If Not focusSw Then
                            .Select()

                        End If
                    End With
                End If

            End With
            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Shows a remark and then moves the cursor. The purchase tab has one remark box for the whole
    ''' slip, so intGyoNo is not used there. On the payment tab the cursor goes to the same row's
    ''' amount, and on the issue tab it goes to the next row's product code.
    ''' </summary>
    Private Function BkDataSet(ByVal strBikoh As String, Optional ByVal intGyoNo As Integer = 0) As Boolean
        '  備考表示
        Dim wk修正 As TextBox = New TextBox

        Try
            With Me
                '  変数がヌルであっても処理を進める
                If Me.DenTab.SelectedIndex = 0 Then
                    ' Any other tab index writes nothing and still returns True.
                    .shiPage.Controls("shiBikoh").Text = strBikoh

                ElseIf Me.DenTab.SelectedIndex = 1 Then
                    .harPage.Controls("harBikoh" & intGyoNo).Text = strBikoh
                    '   カーソルを借方金額にセットする
                    wk修正 = .harPage.Controls("harKin" & intGyoNo)
                    With wk修正
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Select()
                    End With

                ElseIf Me.DenTab.SelectedIndex = 2 Then
                    .syuPage.Controls("syuBikoh" & intGyoNo).Text = strBikoh

                    '  カーソルを移動先の商品コードにセットする
                    wk修正 = .syuPage.Controls("syuSyCode" & intGyoNo + 1)
                    ' The + is evaluated before &, so row 3 targets "syuSyCode4", the product code
                    ' of the following row.
                    With wk修正
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Select()
                    End With

                End If

            End With

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes the transfer bank name into the payment tab, whichever tab is active.
    ''' </summary>
    Private Function BankDataSet(ByVal strBank As String) As Boolean
        '  振込銀行コード表示
        Try

            With Me
                '  変数がヌルであっても処理を進める
                .harPage.Controls("harTgBankName").Text = strBank
            End With
            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Looks up a partner by code in FT10 and fills tInfo from the first record found. FT10010 =
    ''' '1' is used for the purchase and payment tabs, and '2' for the other tab. It returns False,
    ''' leaving tInfo unchanged, when no record is found.
    ''' </summary>
    Private Function fetchTkData(ByVal strKey As String, ByRef tInfo As trInfo) As Boolean
        '  取引先マスタ取得サブルーチン

        Dim strSQL As String
        Dim tkInfo As ArrayList

        strSQL = Nothing
        tkInfo = New ArrayList

        Try
            '   取引先マスタをアクセスする
            '   取引先コードをキーに取引先マスタから取引先名称、締日、略名、総額区分 を取り出す
            If Me.DenTab.SelectedIndex <= 1 Then   ' 仕入
                ' Single quotes in the key are doubled, so a code A'1 is sent as 'A''1'.
                strSQL = "select * from FT10 where FT10020 = '" & Replace(strKey, "'", "''") & "'"
                strSQL = strSQL & " and FT10010 = '1'"

                If fetchFT10(strSQL, tkInfo) = True Then
                    '   取引先コードを部品に設定する
                    tInfo.tkCode = tkInfo(0).FT10020R
                    '   取引先名を部品に設定する
                    tInfo.tkName = tkInfo(0).FT10030R
                    '  締日を部品に設定する
                    tInfo.tkShime = shimeChar(tkInfo(0).FT10110R)
                    '  略名を部品に設定する
                    tInfo.tkYaku = strYaku(tkInfo(0).FT10120R)
                    '   総額表示を指定する
                    tInfo.tkZei = zeiName(tkInfo(0).FT10130R, False)
                    '  仕入金額端数処理
                    tInfo.tkKh = tkInfo(0).FT10140R
                    '  仕入税端数処理
                    tInfo.tkZh = tkInfo(0).FT10150R

                    Return True
                Else
                    Return False
                End If
            Else    '売上
                ' On this tab, the tax display and the amount and tax rounding fields of tInfo are
                ' not set, so they keep whatever values the caller passed in.
                strSQL = "select * from FT10 where FT10020 = '" & Replace(strKey, "'", "''") & "'"
                strSQL = strSQL & " and FT10010 = '2'"

                If fetchFT10(strSQL, tkInfo) = True Then
                    '   取引先コードを部品に設定する
                    tInfo.tkCode = tkInfo(0).FT10020R
                    '   取引先名を部品に設定する
                    tInfo.tkName = tkInfo(0).FT10030R
                    '  締日を部品に設定する
                    tInfo.tkShime = shimeChar(tkInfo(0).FT10110R)
                    '  略名を部品に設定する
                    tInfo.tkYaku = strYaku(tkInfo(0).FT10120R)
                    Return True
                Else
                    Return False
                End If
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Reads a product from FS30 by code and fills sInfo. It returns False when the product is
    ''' missing, or when 分類ExistCheck rejects the product's FS30010R value, in which case a message
    ''' is also shown.
    ''' </summary>
    Private Function fetchSyData(ByVal strKey As String, ByRef sInfo As syInfo) As Boolean
        '  商品マスタアクセス関数
        Dim strSQL As String
        Dim syInfo As ArrayList
        Dim fs47Info As ArrayList
        Dim fs08Info As ArrayList

        strSQL = Nothing
        syInfo = New ArrayList
        fs47Info = New ArrayList
        fs08Info = New ArrayList

        Try

            fetchSyData = True
            '  商品マスタをアクセスする
            strSQL = "select * from FS30 where FS30010 = '" & Replace(strKey, "'", "''") & "'"

            If fetchFS30(strSQL, syInfo) = True Then
                '  分類がマスターに登録されているかを調べる
                If 分類ExistCheck(syInfo(0).FS30010R) = False Then
                    '  登録されていない場合
                    MsgBox("分類が登録されていません", MsgBoxStyle.Exclamation, "伝票入力")
                    fetchSyData = False
                    Exit Function
                End If

                sInfo.SyCode = syInfo(0).FS30010R
                sInfo.SyName = syInfo(0).FS30030R
                sInfo.SyKikaku = syInfo(0).FS30050R
                sInfo.SyTani = syInfo(0).FS30060R


                ' On the purchase tab, a price in FT47 for this supplier and product takes
                ' priority over the master cost FS30080R. On other tabs SyGenka is not touched.
                ' The supplier key comes from txtTrCode, so the partner must be entered before the
                ' product.
                If Me.DenTab.SelectedIndex = 0 Then
                    '  仕入原価、単価を取引先別から取得する
                    strSQL = Nothing
                    strSQL = "select * from FT47 where FT47010 = '" & Replace(Me.txtTrCode.Text, "'", "''") & "'"
                    strSQL = strSQL & " and FT47020 = '" & Replace(strKey, "'", "''") & "'"
                    If fetchFT47(strSQL, fs47Info) = True Then
                        ' 仕入先別の登録がある場合は、そちらを優先する。
                        sInfo.SyGenka = fs47Info.Item(0).FT47040R
                    Else
                        sInfo.SyGenka = syInfo(0).FS30080R
                    End If
                End If
                ' The tax and shelf fields are filled on every tab, after the cost lookup.
                sInfo.SyZei = SyzeiName(syInfo(0).FS30110R)
                sInfo.SyTana = syInfo(0).FS30100R
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Counts the filled rows of the given tab: purchase rows 1–10 with a product code, payment
    ''' rows 1–8 with a non-zero amount, and issue rows 1–10 with a product code. Any other tab
    ''' number gives 0.
    ''' </summary>
    Private Function inpGyoCnt(ByVal tabNo As Integer) As Integer
        Dim i As Integer

        inpGyoCnt = 0

        Try

            If tabNo = 0 Then
                '　仕入タブの場合
                For i = 1 To 10
                    '　商品コードが登録されている場合は、カウントする
                    If Not Me.shiPage.Controls("shiSyCode" & i).Text = Nothing Then
                        inpGyoCnt = inpGyoCnt + 1
                    End If
                Next i
            ElseIf tabNo = 1 Then
                '　振替タブの場合
                For i = 1 To 8
                    '　借方金額が記録されているかを調べる
                    If IsNumeric(Me.harPage.Controls("harKin" & i).Text) = True Then
                        ' Comparing the text with True converts it to Boolean, so "0" is not
                        ' counted and "1500" is. Because gyoDel resets a cleared payment row to 0,
                        ' that row drops out of the count.
                        If Me.harPage.Controls("harKin" & i).Text = True Then
                            inpGyoCnt = inpGyoCnt + 1
                        End If
                    End If
                Next i
            ElseIf tabNo = 2 Then
                '　出庫タブの場合
                For i = 1 To 10
                    '　商品コードが登録されている場合は、カウントする
                    If Not Me.syuPage.Controls("syuSyCode" & i).Text = Nothing Then
                        inpGyoCnt = inpGyoCnt + 1
                    End If
                Next i
            End If
            Return inpGyoCnt

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Blanks every column of row intGyoNo on the current tab and always returns True.
    ''' </summary>
    Private Function gyoDel(ByVal intGyoNo As Integer) As Boolean

        Try

            If Me.DenTab.SelectedIndex = 0 Then

                With Me
                    '   仕入伝票の行をクリアする
                    .shiPage.Controls("shiSyCode" & intGyoNo).Text = Nothing
                    .shiPage.Controls("shiSyName" & intGyoNo).Text = Nothing
                    .shiPage.Controls("shiKikaku" & intGyoNo).Text = Nothing
                    .shiPage.Controls("shiSu" & intGyoNo).Text = Nothing
                    .shiPage.Controls("shiTan" & intGyoNo).Text = Nothing
                    .shiPage.Controls("shiTanka" & intGyoNo).Text = Nothing
                    .shiPage.Controls("shiKin" & intGyoNo).Text = Nothing
                    .shiPage.Controls("shiZei" & intGyoNo).Text = Nothing
                    .shiPage.Controls("shiTana" & intGyoNo).Text = Nothing
                End With

            ElseIf Me.DenTab.SelectedIndex = 1 Then
                '   振替伝票の行をクリアする
                With Me
                    .harPage.Controls("harBikoh" & intGyoNo).Text = Nothing
                    ' The amount is reset to 0 rather than left blank, so later numeric checks and
                    ' inpGyoCnt still see a number.
                    .harPage.Controls("harKin" & intGyoNo).Text = 0
                    ' Row 5 on the payment tab owns the transfer group fields, so clearing that
                    ' row also clears the transfer date, transfer number and bank name in harGp.
                    If intGyoNo = 5 Then
                        .harGp.Controls("harTgDate").Text = Nothing
                        .harGp.Controls("harTgNo").Text = Nothing
                        .harGp.Controls("harTgBkName").Text = Nothing
                    End If
                End With

            ElseIf Me.DenTab.SelectedIndex = 2 Then
                '   出庫伝票の行をクリアする
                With Me
                    .syuPage.Controls("syuSyCode" & intGyoNo).Text = Nothing
                    .syuPage.Controls("syuSyName" & intGyoNo).Text = Nothing
                    .syuPage.Controls("syuKikaku" & intGyoNo).Text = Nothing
                    .syuPage.Controls("syuSu" & intGyoNo).Text = Nothing
                    .syuPage.Controls("syuTan" & intGyoNo).Text = Nothing
                    .syuPage.Controls("syuTana" & intGyoNo).Text = Nothing
                    .syuPage.Controls("syuBikoh" & intGyoNo).Text = Nothing
                End With
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads a slip through fetchTran using the caller's SQL and intdenSw, then shows the header
    ''' and lines through DispSub. DispSub runs only when the fetch succeeds.
    ''' </summary>
    Private Function DispMain(ByVal strSQL As String, ByVal intdenSw As Integer) As Boolean
        Dim denInfo As New ArrayList
        Dim hedInfo As New FETCHCLS.hedType
        Dim trInfo As New ArrayList
        Dim intRecCnt As Integer

        intRecCnt = 0

        Try
            '    伝票トランザクションをアクセスする
            '     引数のSQL文をアクセスしトランザクションの各レコードのデータを返す

            If Not fetchTran(strSQL, intdenSw, denInfo, hedInfo, trInfo) Then
                ' Either failure is only reported through errProc. The method still returns True,
                ' so callers cannot detect a failed load from the result.
                errProc("frmInpDen-DispMain", "トランザクション取得に失敗しました。")
            ElseIf Not DispSub(hedInfo, trInfo, intdenSw) Then
                errProc("frmInpDen-DispMain", "データ表示に失敗しました。")
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
