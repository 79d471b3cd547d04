' Handles the keyboard for the text boxes of a three-tab slip-entry form: tab 0 holds purchase
' rows (shiPage), tab 1 payment rows (harPage) with note fields in harGp, and tab 2 shipping rows
' (syuPage). Each box is recognised by its name prefix and row number. The key decides the action:
' Tab, Enter or Right at the end of the text check the value and move forward; F1 or Down open a
' picker for items, remarks, dates or banks; Delete clears a row; Escape in an empty key box
' writes the slip; Shift+Tab, Left and F12 move back. Accepted values go into the SaveSyCode,
' SaveSu, SaveTanka and SaveKin arrays, by tab slot and row minus one, and a rejected entry is put
' back from them. Totals are recomputed through reCmp and totalCmp before focus leaves a price or
' amount, and on tabs 0 and 1 no key is processed until a supplier code is entered.
Partial Public Class frmInpDen
    Inherits System.Windows.Forms.Form

#Region "  コントロールイベント  "
    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Dim inpGyoNo As Integer                         ' 入力中の明細行Index

        Dim saveSyInfo As syInfo                        ' 保存用商品情報
        Dim wkKey As String
        Dim lngWork As Long                             ' ワーク(ロング)
        Dim saveMsg() As String                         ' 保存メッセージ()
        Dim saveDenIdx As Integer                       ' 伝票登録Index
        Dim wkStat As String                            ' 入力状態メッセージ
        Dim kinGakuSet As Boolean                       ' 金額クリアフラグ
        Dim moveFlag As Boolean                         ' 方向キー移動フラグ

        ' TryCast gives Nothing when the sender is not a TextBox. The code expects boxes named as
        ' a three-letter page prefix, a field name and a row number, e.g. shiSu3, and builds
        ' target names the same way.
        Dim tbx As System.Windows.Forms.TextBox = TryCast(sender, System.Windows.Forms.TextBox)
        ' In the forward-move branches, TextBoxBF is set to the target box looked up by name
        ' before it is selected.
        Dim TextBoxBF As New System.Windows.Forms.TextBox   '新しいインスタンスを作成

        '初期化
        inpGyoNo = 0
        saveSyInfo = Nothing
        wkKey = vbNullString
        lngWork = 0
        saveMsg = New String() {}
        saveDenIdx = 0
        wkStat = vbNullString

        Try
            ' This is the subject of the missing-supplier messages, indexed by tab. Only tabs 0
            ' and 1 use those messages, so two entries are enough.
            saveMsg = New String() {"仕入先", "仕入先"}

            ' The Save arrays are read at inpGyoNo - 1, so row 1 maps to slot 0. The Else branch
            ' at the bottom treats 0 as a box that belongs to no row.
            inpGyoNo = getGyoNo(tbx)
            ' And binds tighter than Or, so this reads as (tab 0 or 1 with a supplier code) or tab
            ' 2. The shipping tab needs no supplier. On the other two tabs, an empty txtTrCode
            ' sends every key to the Else branch at the bottom.
            If DenTab.SelectedIndex <= 1 And txtTrCode.Text <> vbNullString Or _
                DenTab.SelectedIndex = 2 Then

                '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                '伝票タブ切換
                '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

                '-----------------------------------------------------------------------------
                'Shift無し
                '-----------------------------------------------------------------------------
                If e.Shift = False Then
                    '-------------------------
                    '+++Escapeキーで伝票書込み++
                    '-------------------------
                    If inpGyoNo > 1 Then
                        ' Escape writes only from row 2 onward, and only when inpStat returns no
                        ' message. The key box of row 1 never triggers a write.
                        If inpStat() = vbNullString Then
                            ' The box must be empty. After a failed write no later branch handles
                            ' Escape, so nothing else happens for this key.
                            If e.KeyCode = Keys.Escape And tbx.Text = vbNullString Then
                                'shiKikaku,shiSu,shiTan,shiUriGenka,,syuKikaku,syuSu,syuBikoh,harBikoh
                                If Strings.Left(tbx.Name, 9) = "shiSyCode" Or Strings.Left(tbx.Name, 8) = "harBikoh" Or Strings.Left(tbx.Name, 9) = "syuSyCode" Then
                                    '伝票書込み
                                    Dim SaveSelect As String
                                    ' The Save key of shelf_sys.ini, read from the application
                                    ' folder on each Escape, picks the behaviour. "Off" writes the
                                    ' slip here. Any other value only moves focus: to the remark
                                    ' shiBikoh with its text selected on tab 0, or to the save
                                    ' button on tabs 1 and 2.
                                    SaveSelect = IniFileRead("Shelf", "Save", "", filePathName(FETCHCLS.GetAppPath, "shelf_sys.ini"))
                                    If SaveSelect = "Off" Then
                                        Dim wkMsg As String = Nothing
                                        Dim wkSelect As String
                                        Dim wkMsgArray() As String = {"仕入", "支払", "出庫"}

                                        ' With Confirm "On" the user is asked first, and No leaves
                                        ' everything unchanged; any other value writes at once.
                                        ' The dialog title comes from wkMsgArray by tab index,
                                        ' e.g. tab 2 gives 出庫伝票.
                                        wkSelect = COMMONMDL.IniFileRead("Shelf", "Confirm", "", COMMONMDL.filePathName(FETCHCLS.GetAppPath, "shelf_sys.ini"))
                                        If wkSelect = "On" Then

                                            '伝票行Escapeキー押下
                                            wkMsg = MsgBox("伝票書込みを実行します、よろしいですか", _
                                                                MsgBoxStyle.YesNo Or _
                                                                    MsgBoxStyle.Information, _
                                                                        wkMsgArray(DenTab.SelectedIndex) & "伝票")
                                            If wkMsg = MsgBoxResult.Yes Then
                                                ' A successful dataSave ends the handler at once, so
                                                ' none of the navigation below runs for that key.
                                                If dataSave() = True Then
                                                    Exit Sub
                                                Else
                                                    Call COMMONMDL.errProc("frmInpDen_TextBox_KeyDown", "伝票書込みに失敗しました")
                                                End If
                                            End If
                                        Else
                                            If dataSave() = True Then
                                                Exit Sub
                                            Else
                                                Call COMMONMDL.errProc("frmInpDen_TextBox_KeyDown", "伝票書込みに失敗しました")
                                            End If
                                        End If
                                    Else
                                        If DenTab.SelectedIndex = 0 Then
                                            With shiBikoh
                                                .SelectionStart = 0
                                                .SelectionLength = Len(.Text)
                                                .Focus()
                                            End With
                                        ElseIf DenTab.SelectedIndex = 1 Then
                                            btnSave.Focus()
                                        ElseIf DenTab.SelectedIndex = 2 Then
                                            btnSave.Focus()
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' Right counts as a forward move only with the caret at the end of the text,
                    ' so Right inside a value still moves the caret. Tab and Enter always move
                    ' forward.
                    If e.KeyCode = Keys.Tab Or e.KeyCode = Keys.Enter Or (e.KeyCode = Keys.Right And Len(tbx.Text) = tbx.SelectionStart) Then
                        'Keys.Righteを有効にするとシフトセットで画面がスクロールしない為
                        '↑Len(tbx.Text) = tbx.SelectionStart　特殊対策移動確定方向キーシフトセット！！！
                        '伝票入力タブ別モード設定をセットする
                        If DenTab.SelectedIndex = 0 Then
                            ' Slot 0 of every Save array belongs to purchase and slot 1 to
                            ' shipping. The payment tab leaves the slot at 0. Example: tab 2, row
                            ' 3 uses SaveSyCode(1, 2).
                            saveDenIdx = 0  '仕入in
                        ElseIf DenTab.SelectedIndex = 2 Then
                            saveDenIdx = 1  '出庫
                        End If

                        '-------------------
                        'SyCode-->SyName[方向キー|Tab]
                        '-------------------
                        If Strings.Left(tbx.Name, 9) = "shiSyCode" Or Strings.Left(tbx.Name, 9) = "syuSyCode" Then
                            '商品情報取得
                            If fetchSyData(tbx.Text, saveSyInfo) Then
                                '行データのセット
                                If SaveSyCode(saveDenIdx, inpGyoNo - 1) = vbNullString Or _
                                   saveSyInfo.SyCode <> SaveSyCode(saveDenIdx, inpGyoNo - 1) Then
                                    '商品コードが異なる場合金額をクリアするフラグON
                                    kinGakuSet = True
                                End If
                                ' moveFlag is True only for the Right key. It is passed to
                                ' SyDataSet together with the item and the amount flag.
                                If e.KeyCode = Keys.Right Then
                                    moveFlag = True
                                End If
                                If SyDataSet(inpGyoNo, _
                                            saveSyInfo, _
                                            moveFlag, _
                                            False, _
                                            kinGakuSet) = False Then
                                    Call COMMONMDL.errProc("frmInpDen-TextBox_KeyDown", "商品明細行セットに失敗しました")
                                End If
                            Else
                                If DenTab.SelectedIndex = 0 Then
                                    ' The tab picks the slot: tab 0 reads slot 0 and any other tab
                                    ' reads slot 1.
                                    tbx.Text = SaveSyCode(0, inpGyoNo - 1)
                                Else
                                    tbx.Text = SaveSyCode(1, inpGyoNo - 1)
                                End If
                            End If

                            '-------------------
                            'SyName-->Kikaku[→]
                            '-------------------
                        ElseIf Strings.Left(tbx.Name, 9) = "shiSyName" And e.KeyCode = Keys.Right Then
                            ' Each forward move past the item code goes through syCodeCheck for
                            ' the row. Focus does not advance while it returns False.
                            If syCodeCheck(inpGyoNo) = True Then
                                shiPage.Controls("shiKikaku" & CStr(inpGyoNo)).Select()
                            End If

                            '-------------------------
                            'shiKikaku-->shiSu[→]
                            '-------------------------
                        ElseIf Strings.Left(tbx.Name, 9) = "shiKikaku" And e.KeyCode = Keys.Right Then
                            If syCodeCheck(inpGyoNo) = True Then
                                shiPage.Controls("shiSu" & CStr(inpGyoNo)).Select()
                            End If

                            '-----------
                            'Su-->[Enter,↑]
                            '-----------
                        ElseIf Strings.Left(tbx.Name, 5) = "shiSu" Or Strings.Left(tbx.Name, 5) = "syuSu" Then
                            If syCodeCheck(inpGyoNo) = True Then
                                ' IsNumeric guards the conversions below, so CSng only ever sees
                                ' numeric text on this path.
                                If IsNumeric(tbx.Text) = True Then
                                    If DenTab.SelectedIndex = 0 Then
                                        'Option小数点処理
                                        If FC00320Z = "0" Then
                                            shiPage.Controls("shiSu" & CStr(inpGyoNo)).Text = Int(shiPage.Controls("shiSu" & CStr(inpGyoNo)).Text)
                                        Else
                                            shiPage.Controls("shiSu" & CStr(inpGyoNo)).Text = Format(数量Edit(CSng(shiPage.Controls("shiSu" & CStr(inpGyoNo)).Text)), editSu(0))
                                        End If
                                        '数量保存
                                        SaveSu(0, inpGyoNo - 1) = CSng(shiPage.Controls("shiSu" & CStr(inpGyoNo)).Text)
                                        ' Right goes to the row's shiTan box. Tab or Enter skip it
                                        ' and go straight to the unit price shiTanka.
                                        If e.KeyCode = Keys.Right Then
                                            'shiSu->shiTan
                                            shiPage.Controls("shiTan" & CStr(inpGyoNo)).Select()
                                        Else
                                            shiPage.Controls("shiTanka" & CStr(inpGyoNo)).Select()
                                        End If
                                    Else
                                        'Option小数点処理
                                        If FC00320Z = "0" Then
                                            syuPage.Controls("syuSu" & CStr(inpGyoNo)).Text = Int(syuPage.Controls("syuSu" & CStr(inpGyoNo)).Text)
                                        Else
                                            syuPage.Controls("syuSu" & CStr(inpGyoNo)).Text = Format(数量Edit(CSng(syuPage.Controls("syuSu" & CStr(inpGyoNo)).Text)), editSu(0))
                                        End If
                                        '数量保存
                                        SaveSu(1, inpGyoNo - 1) = CSng(syuPage.Controls("syuSu" & CStr(inpGyoNo)).Text)
                                        ' On shipping, Right leaves focus in the quantity box,
                                        ' while Tab or Enter move to the row's remark syuBikoh.
                                        If e.KeyCode <> Keys.Right Then
                                            'syuSu->syuBikouへ移動
                                            syuPage.Controls("syuBikoh" & CStr(inpGyoNo)).Select()
                                        End If
                                    End If
                                Else
                                    'Msg&戾し
                                    MsgBox("数値を入力して下さい", _
                                            MsgBoxStyle.Exclamation, "伝票入力")
                                    ' The box is refilled with the last accepted quantity and
                                    ' fully selected for retyping. Tab 1 has no slot here, so its
                                    ' text is not replaced.
                                    With tbx
                                        If DenTab.SelectedIndex = 0 Then
                                            .Text = SaveSu(0, inpGyoNo - 1)
                                        ElseIf DenTab.SelectedIndex = 2 Then
                                            .Text = SaveSu(1, inpGyoNo - 1)
                                        End If
                                        .SelectionStart = 0
                                        .SelectionLength = Len(.Text)
                                        .Select()
                                    End With
                                End If
                            End If

                            '----------
                            'Tan-->Tanka[→]
                            '----------
                        ElseIf Len(tbx.Name) < 9 And Strings.Left(tbx.Name, 6) = "shiTan" And e.KeyCode = Keys.Right Then
                            If syCodeCheck(inpGyoNo) = True Then
                                If DenTab.SelectedIndex = 0 Then
                                    shiPage.Controls("shiTanka" & CStr(inpGyoNo)).Select()
                                End If
                            End If

                            '-----------
                            'Tanka-->Kin
                            '-----------
                        ElseIf Strings.Left(tbx.Name, 8) = "shiTanka" Then
                            If syCodeCheck(inpGyoNo) = True Then
                                If IsNumeric(tbx.Text) = True Then
                                    If DenTab.SelectedIndex = 0 Then
                                        ' The unit price is rewritten with two decimals, e.g. 120
                                        ' becomes 120.00, and that rewritten value is what goes
                                        ' into SaveTanka.
                                        shiPage.Controls("shiTanka" & CStr(inpGyoNo)).Text = Format(CSng(shiPage.Controls("shiTanka" & CStr(inpGyoNo)).Text), "######0.00")
                                        SaveTanka(0, inpGyoNo - 1) = CSng(shiPage.Controls("shiTanka" & CStr(inpGyoNo)).Text)
                                        '----------------------------------------------------------
                                        '合計計算
                                        If reCmp() = True Then          '帳票再計算
                                            ' reCmp recomputes the slip and totalCmp the totals
                                            ' for the tab and denDate. Only when both succeed does
                                            ' focus move to the row's amount box shiKin, with its
                                            ' text selected so the computed amount can be typed
                                            ' over.
                                            If totalCmp(DenTab.SelectedIndex, denDate) = True Then  '合計再計算
                                                '計算終了後行に進む
                                                TextBoxBF = shiPage.Controls("shiKin" & CStr(inpGyoNo))
                                                With TextBoxBF
                                                    '全選択
                                                    .SelectionStart = 0
                                                    .SelectionLength = Len(.Text)
                                                    '移動
                                                    .Focus()
                                                End With
                                            Else
                                                Call COMMONMDL.errProc("frmInpDen-TextBox_KeyDown", "合計計算に失敗しました")
                                            End If
                                        Else
                                            Call COMMONMDL.errProc("frmInpDen-TextBox_KeyDown", "金額計算に失敗しました")
                                        End If
                                    End If
                                Else
                                    'Msg&戾し
                                    MsgBox("数値を入力して下さい", _
                                            MsgBoxStyle.Exclamation, "伝票入力")
                                    With tbx
                                        If DenTab.SelectedIndex = 0 Then
                                            ' A rejected unit price is replaced with the saved
                                            ' one; tabs other than 0 read slot 1.
                                            .Text = SaveTanka(0, inpGyoNo - 1)
                                        Else
                                            .Text = SaveTanka(1, inpGyoNo - 1)
                                        End If
                                        .SelectionStart = 0
                                        .SelectionLength = Len(.Text)
                                        .Select()
                                    End With
                                End If
                            End If

                            '-----------
                            'UriGenka-->Kin[Enter,↑]
                            '-----------
                        ElseIf Strings.Left(tbx.Name, 8) = "uriGenka" Then
                            ' The cost box is handled only on tab 0 and only after syCodeCheck
                            ' passes. Non-numeric input becomes 0 and is selected.
                            If DenTab.SelectedIndex = 0 Then
                                If syCodeCheck(inpGyoNo) = True Then
                                    If IsNumeric(tbx.Text) = True Then
                                        '----------------------------------------------------------
                                        '合計計算
                                        If reCmp() = True Then          '帳票再計算
                                            If totalCmp(DenTab.SelectedIndex, denDate) = True Then  '合計再計算
                                                With TextBoxBF
                                                    '全選択
                                                    .SelectionStart = 0
                                                    .SelectionLength = Len(.Text)
                                                    '移動
                                                    .Focus()
                                                End With
                                            Else
                                                Call COMMONMDL.errProc("frmInpDen-TextBox_KeyDown", "合計計算に失敗しました")
                                            End If
                                        End If
                                    Else
                                        'Msg&戾し
                                        MsgBox("数値を入力して下さい", _
                                                MsgBoxStyle.Exclamation, "伝票入力")
                                        With tbx
                                            .Text = 0
                                            .SelectionStart = 0
                                            .SelectionLength = Len(.Text)
                                            .Select()
                                        End With
                                    End If
                                End If
                            End If

                            '-----------
                            'shiKin-->shiSyCode[Enter,↑]
                        ElseIf Strings.Left(tbx.Name, 6) = "shiKin" Then
                            ' On tab 0 the totals are recomputed before the amount is stored, and
                            ' a failure there leaves SaveKin untouched.
                            If DenTab.SelectedIndex = 0 Then
                                If syCodeCheck(inpGyoNo) = True Then
                                    If IsNumeric(tbx.Text) = True Then
                                        '合計計算
                                        If totalCmp(DenTab.SelectedIndex, denDate) = True Then
                                            ' CSng followed by CLng rounds to the nearest whole
                                            ' number, with ties going to even, e.g. 12.5 gives 12
                                            ' and 13.5 gives 14.
                                            SaveKin(0, inpGyoNo - 1) = CLng(CSng(shiPage.Controls("shiKin" & CStr(inpGyoNo)).Text))
                                            '計算終了後次の行へ進む
                                            If inpGyoNo < 10 Then
                                                ' An accepted amount ends the row: rows 1 to 9
                                                ' continue at the next row's item code, and row 10
                                                ' goes to the slip remark shiBikoh.
                                                TextBoxBF = shiPage.Controls("shiSyCode" & CStr(inpGyoNo + 1))
                                                With TextBoxBF
                                                    '全選択
                                                    .SelectionStart = 0
                                                    .SelectionLength = Len(.Text)
                                                    '移動
                                                    .Select()
                                                End With
                                            Else
                                                shiPage.Controls("shiBikoh").Select()
                                            End If
                                        Else
                                            Call COMMONMDL.errProc("frmInpDen-TextBox_KeyDown", "合計計算に失敗しました")
                                        End If
                                    Else
                                        'Msg&戾し
                                        MsgBox("数値を入力して下さい", _
                                                MsgBoxStyle.Exclamation, "伝票入力")
                                        ' Non-numeric text in the amount box becomes 0 and is
                                        ' selected, so the row can be retyped without leaving it.
                                        With tbx
                                            .Text = 0
                                            .SelectionStart = 0
                                            .SelectionLength = Len(.Text)
                                            .Select()
                                        End With
                                    End If
                                End If
                            Else
                                If syCodeCheck(inpGyoNo) = True Then
                                    If IsNumeric(tbx.Text) = True Then
                                        '合計計算
                                        If totalCmp(DenTab.SelectedIndex, denDate) = True Then
                                            SaveKin(1, inpGyoNo - 1) = CLng(CSng(shiPage.Controls("shiKin" & CStr(inpGyoNo)).Text))
                                            '計算終了後次の行へ進む
                                            If inpGyoNo < 10 Then
                                                TextBoxBF = shiPage.Controls("shiSyCode" & CStr(inpGyoNo + 1))
                                            Else
                                                shiPage.Controls("shiBikoh").Select()
                                            End If
                                            With TextBoxBF
                                                '全選択
                                                .SelectionStart = 0
                                                .SelectionLength = Len(.Text)
                                                '移動
                                                .Select()
                                            End With
                                        Else
                                            Call COMMONMDL.errProc("frmInpDen-TextBox_KeyDown", "合計計算に失敗しました")
                                        End If
                                    Else
                                        'Msg&戾し
                                        MsgBox("数値を入力して下さい", _
                                                MsgBoxStyle.Exclamation, "伝票入力")
                                        With tbx
                                            .Text = 0
                                            .SelectionStart = 0
                                            .SelectionLength = Len(.Text)
                                            .Select()
                                        End With
                                    End If
                                End If
                            End If

                            '------------------
                            'harBikoh-->harKin[→]
                            '------------------
                        ElseIf Strings.Left(tbx.Name, 8) = "harBikoh" Then
                            ' A payment remark leads to the same row's amount box harKin, with its
                            ' text selected.
                            TextBoxBF = harPage.Controls("harKin" & CStr(inpGyoNo))
                            With TextBoxBF
                                '全選択
                                .SelectionStart = 0
                                .SelectionLength = Len(.Text)
                                '移動
                                .Select()
                            End With

                            '-----------
                            'harKin-->harBikoh[Enter,↑]
                            '-----------
                        ElseIf Strings.Left(tbx.Name, 6) = "harKin" Then
                            ' Rows 1 to 7 round the amount through CLng and add thousands
                            ' separators, e.g. 1234.6 becomes 1,235, then go on to the next row's
                            ' remark.
                            If inpGyoNo < 8 Then
                                If IsNumeric(tbx.Text) = True Then
                                    tbx.Text = Format(CLng(tbx.Text), "#,##0")
                                    '次画面へ
                                    TextBoxBF = harPage.Controls("harBikoh" & CStr(inpGyoNo + 1))
                                    With TextBoxBF
                                        '全選択
                                        .SelectionStart = 0
                                        .SelectionLength = Len(.Text)
                                        '移動
                                        .Select()
                                    End With
                                Else
                                    'Msg&戾し
                                    MsgBox("数値を入力して下さい", _
                                            MsgBoxStyle.Exclamation, "伝票入力")
                                    With tbx
                                        .Text = 0
                                        .SelectionStart = 0
                                        .SelectionLength = Len(.Text)
                                        .Select()
                                    End With
                                End If
                            Else
                                '支払入力最終行
                                If harPage.Controls("harKin" & CStr(5)).Text = 0 Then
                                    ' From row 8 on, the amount is neither checked nor formatted
                                    ' here. If row 5's amount reads as zero, the note fields in
                                    ' harGp are skipped and focus goes to save; otherwise the note
                                    ' due date harTgDate is next.
                                    btnSave.Focus()
                                Else
                                    'harTgDate
                                    harGp.Controls("harTgDate").Focus()
                                End If
                            End If

                            '-----------
                            'syuBikoh-->syuSyCode[Enter,↑]
                            '-----------
                        ElseIf Strings.Left(tbx.Name, 8) = "syuBikoh" Then
                            ' Rows 1 to 9 move to the next row's item code. From row 10 the focus
                            ' stays in the remark.
                            If inpGyoNo < 10 Then
                                TextBoxBF = syuPage.Controls("syuSyCode" & CStr(inpGyoNo + 1))
                                With TextBoxBF
                                    '全選択
                                    .SelectionStart = 0
                                    .SelectionLength = Len(.Text)
                                    '移動
                                    .Select()
                                End With
                            End If
                        End If

                        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                        '伝票関数
                        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                    ElseIf e.KeyCode = Keys.F1 Or e.KeyCode = Keys.Down Then
                        'SyCode-->SyCodeList
                        If Strings.Left(tbx.Name, 9) = "shiSyCode" Or Strings.Left(tbx.Name, 9) = "syuSyCode" Then
                            ' syDataExist guards the item picker, and the category index is
                            ' rebuilt each time before frmSySelect is shown.
                            If syDataExist = True Then
                                '分類データIndex作成処理
                                分類データIndex作成()
                                With frmSySelect
                                    .Owner = Me
                                    ' With TopLevel False the picker can be added to this form's
                                    ' Controls and drawn inside it. It sits further left when
                                    ' frmDenSearch is visible, and BringToFront keeps it above the
                                    ' slip controls.
                                    .TopLevel = False
                                    If frmDenSearch.Visible = False Then
                                        .Location = New System.Drawing.Point(250, 150)
                                    Else
                                        .Location = New System.Drawing.Point(150, 150)
                                    End If
                                    Me.Controls.Add(frmSySelect)
                                    .Show(inpGyoNo, False, False)
                                    .BringToFront()
                                End With
                            Else
                                MsgBox("商品登録が未登録です", _
                                        MsgBoxStyle.Exclamation, "伝票入力")
                            End If

                            'Bikouh-->BikohSelect
                        ElseIf tbx.Name = "shiBikoh" Or Strings.Left(tbx.Name, 8) = "syuBikoh" Or Strings.Left(tbx.Name, 8) = "harBikoh" Then
                            '----------------------
                            '備考リストのセット
                            '----------------------
                            If DenTab.SelectedIndex = 0 Or DenTab.SelectedIndex = 1 Then    '仕入ー＞支払

                                ' Remarks on tabs 0 and 1 need a supplier code first. The message
                                ' subject comes from saveMsg by tab index.
                                If Trim(txtTrCode.Text) = vbNullString Then
                                    '仕入先未入力チェック
                                    MsgBox(saveMsg(DenTab.SelectedIndex) & "が入力されていません", _
                                            MsgBoxStyle.Exclamation, "Shelf")
                                    Exit Sub
                                End If
                            Else
                                ' On shipping, a message from inpStat blocks the remark picker, is
                                ' shown to the user, and sends focus to the first row's item code.
                                wkStat = inpStat()
                                If wkStat <> vbNullString Then
                                    Call MsgBox(wkStat, _
                                                MsgBoxStyle.Information, "伝票入力")
                                    syuPage.Controls("syuSyCode" & CStr(1)).Focus()
                                    Exit Sub
                                End If
                            End If

                            ' bkDataExist gates the remark picker the same way. The picker is
                            ' placed and embedded like the item picker and receives the row
                            ' number.
                            If bkDataExist = True Then   '備考データ
                                With frmBikoSelect
                                    .Owner = Me
                                    .TopLevel = False
                                    If frmDenSearch.Visible = False Then
                                        .Location = New System.Drawing.Point(250, 150)
                                    Else
                                        .Location = New System.Drawing.Point(150, 150)
                                    End If
                                    Me.Controls.Add(frmBikoSelect)
                                    .Show(inpGyoNo)
                                    .BringToFront()
                                End With
                            Else
                                MsgBox("備考が未登録です", _
                                        MsgBoxStyle.Exclamation, "伝票入力")
                            End If

                            'harDate-->harTgDateSelect
                        ElseIf Mid(tbx.Name, 4, 6) = "TgDate" Then
                            ' Mid from position 4 skips the three-letter prefix, so harTgDate
                            ' matches on TgDate. The date and bank pickers are always placed at
                            ' 250,150, whether or not frmDenSearch is visible.
                            With frmTgDate
                                .Owner = Me
                                .TopLevel = False
                                .Location = New System.Drawing.Point(250, 150)
                                Me.Controls.Add(frmTgDate)
                                .Show()
                                .BringToFront()
                            End With

                            'harDate-->harTgBkNameSelect
                        ElseIf Mid(tbx.Name, 4, 8) = "TgBkName" Then
                            With frmBankSelect
                                .Owner = Me
                                .TopLevel = False
                                .Location = New System.Drawing.Point(250, 150)
                                Me.Controls.Add(frmBankSelect)
                                .Show()
                                .BringToFront()
                            End With
                        End If
                    ElseIf e.KeyCode = Keys.Delete Then
                        Dim delGyoNo As Integer                 ' 削除行No

                        ' delGyoNo is read the same way as inpGyoNo, so both name the same row.
                        delGyoNo = getGyoNo(tbx)

                        If delGyoNo = 1 Then
                            e.Handled = True
                        End If
                        ' A row is cleared only while inpGyoCnt counts more than one entered row
                        ' on the tab. With a single row, the user is told to delete the whole slip
                        ' instead, and the key box gets its saved code back.
                        If inpGyoCnt(DenTab.SelectedIndex) > 1 Then

                            'shiKikaku,shiSu,shiTan,shiUriGenka,,syuKikaku,syuSu,syuBikoh
                            If Strings.Left(tbx.Name, 9) = "shiSyCode" Or Strings.Left(tbx.Name, 8) = "harBikoh" Or Strings.Left(tbx.Name, 9) = "syuSyCode" Then
                                '-------------------------
                                '[del]行クリア
                                '-------------------------
                                If gyoDel(inpGyoNo) = True Then
                                    ' After gyoDel clears the row, its Save slots are reset so a
                                    ' later rollback cannot bring the deleted values back. On
                                    ' purchase the totals are recomputed first, and the slots are
                                    ' reset only if that succeeds; on shipping they are reset
                                    ' without recalculation.
                                    If DenTab.SelectedIndex = 0 Then
                                        'saveKinArray更新
                                        If totalCmp(DenTab.SelectedIndex, denDate) = True Then
                                            SaveSyCode(0, delGyoNo - 1) = vbNullString
                                            SaveSu(0, delGyoNo - 1) = 0!
                                            SaveTanka(0, delGyoNo - 1) = 0!
                                            SaveKin(0, delGyoNo - 1) = 0
                                        Else
                                            Call COMMONMDL.errProc("frmInpDen-TextBox_KeyDown", "合計計算に失敗しました")
                                        End If
                                    ElseIf DenTab.SelectedIndex = 2 Then
                                        SaveSyCode(1, delGyoNo - 1) = vbNullString
                                        SaveSu(1, delGyoNo - 1) = 0!
                                        SaveTanka(1, delGyoNo - 1) = 0!
                                        SaveKin(1, delGyoNo - 1) = 0
                                    End If
                                Else
                                    Call COMMONMDL.errProc("frmInpDen-TextBox_KeyDown", "行削除に失敗しました")
                                End If

                            End If
                        Else
                            'shiKikaku,shiSu,shiTan,shiUriGenka,,syuKikaku,syuSu,syuBikoh
                            If Strings.Left(tbx.Name, 9) = "shiSyCode" Or Strings.Left(tbx.Name, 8) = "harBikoh" Or Strings.Left(tbx.Name, 9) = "syuSyCode" Then
                                MsgBox("明細行が一行の際は伝票削除を使います", _
                                        MsgBoxStyle.Exclamation, "伝票入力")
                                If DenTab.SelectedIndex = 0 Then
                                    tbx.Text = SaveSyCode(0, delGyoNo - 1)
                                ElseIf DenTab.SelectedIndex = 2 Then
                                    tbx.Text = SaveSyCode(1, delGyoNo - 1)
                                End If
                            End If
                        End If
                    ElseIf e.KeyCode = Keys.F2 Then
                        ' F2 moves the caret to the end without selecting anything, so typing adds
                        ' to the value.
                        tbx.SelectionStart = tbx.Text.Length

                    End If
                End If

                '--------------
                '左、F12(Shift+Tab)キー
                '--------------
                If e.KeyCode = Keys.Tab And e.Shift = True Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.F12 Then

                    ' Mid skips the three-letter page prefix. "Tan" is compared on three
                    ' characters, so shiTan and shiTanka are both excluded and a non-numeric unit
                    ' price is left as typed. The note's due date and number (harTg*) are kept as
                    ' typed too. Fields such as Su and Kin fall back to 0 before focus moves back.
                    If Mid(tbx.Name, 4, 6) <> "SyCode" And _
                        Mid(tbx.Name, 4, 6) <> "SyName" And _
                        Mid(tbx.Name, 4, 6) <> "Kikaku" And _
                        Mid(tbx.Name, 4, 3) <> "Tan" And _
                        Mid(tbx.Name, 4, 2) <> "Tg" And _
                        Mid(tbx.Name, 4, 5) <> "Bikoh" Then

                        If IsNumeric(tbx.Text) = False Then
                            'Su,Tanka,Kin
                            tbx.Text = 0
                        End If
                    End If

                    ' The condition above groups as (Tab with Shift) or Left or F12, so Left and
                    ' F12 act with or without Shift. Left on purchase or shipping uses
                    ' backSkipLeft, while the other cases use backSkip. Either runs only with the
                    ' caret at position 0, so Left inside a value moves the caret as usual.
                    If (DenTab.SelectedIndex = 0 Or DenTab.SelectedIndex = 2) And e.KeyCode = Keys.Left Then
                        If tbx.SelectionStart = 0 Then
                            If backSkipLeft(tbx, inpGyoNo) = False Then
                                Call COMMONMDL.errProc("frmInpDen-TextBox_KeyDown", "バックスキップ（←）に失敗しました")
                            End If
                        End If
                    Else
                        If tbx.SelectionStart = 0 Then
                            If backSkip(tbx, inpGyoNo) = False Then
                                Call COMMONMDL.errProc("frmInpDen-TextBox_KeyDown", "バックスキップに失敗しました")
                            End If
                        End If
                    End If
                End If
            Else
                '----------------------------------------------------------------------------------
                '伝票処理中に仕入先コードが未入力の場合
                '----------------------------------------------------------------------------------
                If e.KeyCode = Keys.Delete Then
                    ' Marking Delete as handled in KeyDown keeps the box from deleting text while
                    ' the supplier is missing. With tab indexes 0 to 2, only tabs 0 and 1 reach
                    ' this branch, so saveMsg's two entries cover the index.
                    e.Handled = True
                End If
                'エラーメッセ−ジ(処理中の仕入先領域の名称)
                MsgBox(saveMsg(DenTab.SelectedIndex) & "が入力されていません", _
                        MsgBoxStyle.Exclamation, "伝票入力")
                ' The current row is cleared and focus returns to the supplier code, so row input
                ' typed before a supplier is entered is discarded. The note boxes (harGp) have no
                ' row number: they belong to payment row 5. 備考 (shiBikoh) has no row to clear.
                If tbx.Parent Is harGp Then
                    gyoDel(5)
                ElseIf inpGyoNo > 0 Then
                    gyoDel(inpGyoNo)
                End If
                txtTrCode.Focus()
            End If

        Catch ex As Exception
            ' Any exception, including the one raised when tbx is Nothing, goes with its full text
            ' to errProc and is not rethrown, so the key press simply ends.
            Call COMMONMDL.errProc("frmInpDen-TextBox_KeyDown", ex.ToString)
        End Try

    End Sub

#End Region

End Class
