' Handles the toolbar and tab actions of a slip entry form with three slip kinds: saving,
' deleting, stepping through stored slips, opening the search and calendar forms, switching slip
' kinds and closing. The selected tab index is the shared key throughout: 0, 1 and 2 pick the 仕入,
' 支払 and 出庫 pages, the slip codes "3", "4" and "5" in table FZ50, and which clear routine runs.
' Navigation first builds a query for a neighbouring slip number, then clears the page and passes
' a second query to DispMain to show that slip's lines. The event handlers catch exceptions and
' report them through errProc, while the helper functions rethrow so that the calling handler does
' the reporting.
Partial Public Class frmInpDen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Jumps through nextAllData; a False result is reported as a failure to show the final slip,
    ''' and exceptions rethrown by the helper land in the Catch.
    ''' </summary>
    Private Sub toolBtnNextAll_Click(ByVal sender As Object, _
                                ByVal e As System.EventArgs)
        Try
            If nextAllData() = False Then
                errProc("frmInpDen-toolBtnNextAll_Click", "最終伝票表示に失敗しました")
                Exit Sub
            End If
        Catch ex As Exception
            errProc("frmInpDen-toolBtnNextAll_Click", ex.ToString)
        End Try
    End Sub

    '保存ボタンクリック
    Private Sub toolBtnSave_Click(ByVal sender As Object, _
                                    ByVal e As System.EventArgs)
        Try
            ' Both arrays are indexed by DenTab.SelectedIndex, so tab 1 gives the title prefix 支払
            ' and slip code "4"; their order must match the tab order.
            Dim denMsg() As String = {"仕入", "支払", "出庫"}              'フォームヘッダー
            Dim denCode() As String = {"3", "4", "5"}                       '伝票コード
            Dim strMsgBoxResult As String = Nothing                         'メッセージボックス返り値
            Dim strSQL As String = Nothing                                  'SQL文字列
            Dim strRecStr As String = Nothing                               '登録・更新文字列
            Dim strMsg As String = Nothing
            Dim strGetStr As String = Nothing                               '設定値取得

            ' inpStat returns Nothing when the entry passes its checks and a message otherwise; a
            ' message skips saving and is shown in the Else branch instead.
            strMsg = inpStat()
            If strMsg = Nothing Then

                ' The confirmation is optional: it runs only when the Confirm key of section Shelf
                ' in shelf_sys.ini, under the application path, reads exactly "On"; any other
                ' value saves without asking.
                strGetStr = IniFileRead("Shelf", "Confirm", "", _
                filePathName(FETCHCLS.GetAppPath(), "shelf_sys.ini"))           '設定値の取得

                If strGetStr = "On" Then                                       '既存伝票上書き警告

                    strSQL = "select * from FZ50 where FZ50010 = " + _
                    "'" + denCode(DenTab.SelectedIndex) + "'"                   '伝票コード条件

                    ' CLng followed by CStr turns a padded number such as "000000123" into the
                    ' numeric literal 123; text that is not numeric throws and is reported by the
                    ' Catch below.
                    strSQL = strSQL + " and FZ50050 = " + _
                    CStr(CLng(txtDenNo.Text))                                   '伝票No条件

                    ' When a row already exists for this code and number, the prompt uses the
                    ' overwrite wording; otherwise it uses the new-write wording, so the user sees
                    ' which one will happen.
                    If FETCHCLS.existCheck(strSQL) Then
                        strRecStr = "伝票上書き"
                    Else
                        strRecStr = "伝票書込み"
                    End If

                    strMsgBoxResult = MsgBox(strRecStr & "を実行します、" & _
                    "よろしいですか", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, _
                    denMsg(DenTab.SelectedIndex) & "伝票")

                    ' Any answer other than Yes leaves without saving.
                    If strMsgBoxResult <> vbYes Then Exit Sub
                End If

                ' dataSave runs inpStat again before it writes.
                If dataSave() = False Then
                    errProc("frmInpDen_toolBtnSave_Click", "伝票書込みに失敗しました")
                    Exit Sub
                End If
            Else
                ' When validation fails, the inpStat message is shown under the title of the
                ' current slip kind.
                MsgBox(strMsg, MsgBoxStyle.Exclamation, _
                denMsg(DenTab.SelectedIndex) & "伝票")
            End If
        Catch ex As Exception
            errProc("frmInpDen-toolBtnSave_Click", ex.ToString)
        End Try
    End Sub

    '削除ボタンクリック
    Private Sub toolBtnDel_Click(ByVal sender As Object, _
                                    ByVal e As System.EventArgs)
        Try
            ' A False from dataDel is reported as a failed deletion; exceptions rethrown by it are
            ' reported by the Catch.
            If dataDel() = False Then
                errProc("frmInpDen-toolBtnDel_Click", "伝票削除に失敗しました")
                Exit Sub
            End If
        Catch ex As Exception
            errProc("frmInpDen-toolBtnDel_Click", ex.ToString)
        End Try
    End Sub

    '検索ボタンクリック
    Private Sub toolBtnSearch_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs)
        Try
            With frmDenSearch
                ' Shown as an MDI child of ShelfNeo; MdiParent places it in ShelfNeo's MDI area,
                ' and the position is measured from that area, not from the screen.
                .TopLevel = False
                .Location = New System.Drawing.Point(500, 120)
                .MdiParent = ShelfNeo
                ' Calling BringToFront after Show places the search form in front of any MDI
                ' children that are already open.
                .Show()
                .BringToFront()
            End With
        Catch ex As Exception
            errProc("frmInpDen-toolBtnSearch_Click", ex.ToString)
        End Try
    End Sub

    Private Sub toolBtnCalend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The calendar is shown modally, so this handler waits until that form closes.
            frmCalend.ShowDialog()
        Catch ex As Exception
            errProc("frmInpDen-toolBtnCalend_Click", ex.ToString)
        End Try
    End Sub

    Private Sub toolBtnEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strMsg As String = Nothing
        Try
            ' The user is asked to confirm only when both meiAllCheck and TranExist return False;
            ' in every other case the search form and this form are disposed without a question.
            If meiAllCheck() = False Then                           '空明細チェック
                If TranExist() = False Then
                    strMsg = MsgBox("入力途中の伝票があります、このまま終了して宜しいですか", _
                    MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Shelf")
                    ' Answering No leaves this form open with the entry still in progress.
                    If strMsg = vbYes Then                              '終了選択
                        検索フォームDispose()
                        Me.Dispose()
                    End If
                Else
                    検索フォームDispose()
                    Me.Dispose()
                End If
            Else
                検索フォームDispose()
                Me.Dispose()
            End If
        Catch ex As Exception
            errProc("frmInpDen-toolBtnEnd_Click", ex.ToString)
        End Try
    End Sub

    '伝票切替可否確認
    Private Sub DenTab_Selecting(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.TabControlCancelEventArgs) _
                                  Handles DenTab.Selecting
        Try
            ' Cancelling the Selecting event keeps the current tab while frmDenSearch, frmTkSelect
            ' or frmSySelect is visible; Or evaluates all three Visible checks.
            If frmDenSearch.Visible = True Or frmTkSelect.Visible = True Or _
            frmSySelect.Visible = True Then                                    '前回起動したフォーム存在チェック
                e.Cancel = True                                                '選択キャンセル
            End If
        Catch ex As Exception
            errProc("frmInpDen-DenTab_Selecting", ex.ToString)
        End Try
    End Sub

    '伝票切替
    Private Sub denTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DenTab.Click
        Dim tabSwich As Boolean
        Try
            ' Only frmDenSearch and frmSySelect are checked here; when either one is visible the
            ' click does nothing.
            If frmDenSearch.Visible = False And frmSySelect.Visible = False Then           '検索フォーム存在チェック
                ' The order matters: header work and stored data are cleared, the existence flags
                ' tkDataExist, syDataExist and bkDataExist are refreshed, and selection state is
                ' reset, all before denNoDisp shows the number and the new page is cleared.
                headerClr()                                                                'ヘッダーワーク初期化
                If clrSaveData() = True Then                                               '残データ削除
                    FETCHCLS.伝票入力データExist(tkDataExist, syDataExist, bkDataExist)       '備考は伝票区分ごと
                    ' Selection mode is switched off and selTr is reset to 0, so no selection from
                    ' the previous slip kind remains.
                    chkTr = False                                                          '選択モードOFF
                    selTr = 0
                    If denNoDisp() = True Then
                        ' Each case clears its own page and sets the title; only tab 0 enables
                        ' kubGp and checks opUri as 仕入, chkAllClr is enabled for tabs 0 and 2, and
                        ' intExistIndex is 1 only for tab 2.
                        Select Case DenTab.SelectedIndex                                   '選択伝票区分
                            Case 0                                                         '仕入伝票
                                tabSwich = shifrmClear()
                                With Me
                                    .Text = "【仕入伝票】"
                                    .kubGp.Enabled = True                                  '仕入/売上区分可
                                    With .opUri
                                        .Text = "仕入"
                                        .Checked = True
                                    End With
                                End With
                                chkAllClr.Enabled = True
                                intExistIndex = 0
                            Case 1                                                         '支払伝票
                                tabSwich = harfrmClear()
                                Me.Text = "【支払伝票】"
                                kubGp.Enabled = False                                      '仕入/売上区分不可
                                chkAllClr.Enabled = False
                                intExistIndex = 0

                            Case 2                                                         '出庫伝票
                                tabSwich = syuTxtClear()
                                Me.Text = "【出庫伝票】"
                                kubGp.Enabled = False                                      '仕入/売上区分不可
                                chkAllClr.Enabled = True
                                intExistIndex = 1
                        End Select
                        ' Focus goes to txtTrCode when it is empty; otherwise it goes to row 1 of
                        ' the page's first input, whose name is built by concatenation, so
                        ' "shiSyCode" & 1 gives shiSyCode1.
                        If tabSwich = True Then
                            If txtTrCode.Text = Nothing Then                                 '取引先コードのない場合
                                txtTrCode.Select()
                            Else
                                If DenTab.SelectedIndex = 0 Then
                                    shiPage.Controls("shiSyCode" & 1).Select()                              '商品コードにフォーカス
                                ElseIf DenTab.SelectedIndex = 1 Then
                                    harPage.Controls("harBikoh" & 1).Select()                               '備考にフォーカス
                                Else
                                    syuPage.Controls("syuSyCode" & 1).Select()
                                End If
                            End If
                        Else
                            errProc("frmInpDen-denTab_Click", "伝票クリア処理に失敗しました。")
                            Exit Sub
                        End If
                    Else
                        errProc("frmInpDen-denTab_Click", "伝票No表示に失敗しました。")
                        Exit Sub
                    End If
                Else
                    errProc("frmInpDen-denTab_Click", "メモリクリアに失敗しました。")
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            errProc("frmInpDen-denTab_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when row intGyoNo has an item code, reading the shiPage box on tab 0 and the
    ''' syuPage box on any other tab; when the code is empty it warns, deletes the row with gyoDel,
    ''' selects that row's code box and returns the default False.
    ''' </summary>
    Private Function syCodeCheck(ByVal intGyoNo As Integer) As Boolean
        Dim txtSyCode As TextBox
        Try
            If DenTab.SelectedIndex = 0 Then
                ' Controls(name) finds the text box by its name, so intGyoNo 3 reads shiSyCode3.
                If shiPage.Controls("shiSyCode" & intGyoNo).Text = Nothing Then                                        '品名コードがない場合
                    MsgBox("商品コードが入力されていません", MsgBoxStyle.Exclamation, "伝票入力")                   'エラーメッセージ
                    gyoDel(intGyoNo)                                                                                   '行削除
                    txtSyCode = shiPage.Controls("shiSyCode" & intGyoNo)
                    With txtSyCode                                                                                     'メモカーソルセット
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Select()
                    End With
                    Exit Function
                Else
                    syCodeCheck = True
                End If
            Else
                If syuPage.Controls("syuSyCode" & intGyoNo).Text = Nothing Then                                        '品名コードがない場合
                    MsgBox("商品コードが入力されていません", MsgBoxStyle.Exclamation, "伝票入力")                   'エラーメッセージ
                    gyoDel(intGyoNo)                                                                                   '行削除
                    txtSyCode = syuPage.Controls("syuSyCode" & intGyoNo)
                    With txtSyCode                                                                                     'メモカーソルセット
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Select()
                    End With
                Else
                    syCodeCheck = True                                                                                 '品名コードチェックOK
                    Exit Function
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Steps to the previous slip of the current kind. That slip must have a number below the shown
    ''' one, a date no later than the shown date, and a date inside the range from searchDate;
    ''' ordering by date and number descending puts the nearest such slip first. Returns True
    ''' whether or not a slip was found; failures are reported through errProc and exceptions are
    ''' rethrown.
    ''' </summary>
    Private Function backData() As Boolean
        Dim boolRet As Boolean                                          'フォームクリア処理返り値
        Dim denNo As Long                                               '伝票No
        Dim strSQL As String = Nothing                                  'SQL文字列
        Dim searchW As fromToDate = Nothing                             '検索日範囲
        Dim denCode() As String = {"3", "4", "5"}                       '伝票コード
        Try
            ' With no slip number shown there is nothing to step from, so nothing is loaded and
            ' True is still returned.
            If txtDenNo.Text <> Nothing Then                                        '伝票No入って無い場合
                If searchDate(denDate(), searchW) = False Then                  '検索日範囲取得失敗
                    errProc("frmInpDen-backData", "検索範囲取得に失敗しました。")
                Else
                    strSQL = "select FZ50050 as DenNo from FZ50 " + _
                    "where FZ50010 =" + "'" + denCode(DenTab.SelectedIndex) + "'"   '抽出条件(伝票コード)
                    ' The searchDate range and the comparison with denDate() must both hold, so a
                    ' slip with a lower number but a later date than the shown one is skipped.
                    strSQL = strSQL + " and FZ50040 between '" + searchW.startDay + "'"      '抽出条件(検索開始日)
                    strSQL = strSQL + " and '" + searchW.endDay + "'"       '抽出条件(検索終了日)
                    strSQL = strSQL + " and FZ50040 <= " + " '" + denDate() + "'"            '抽出条件(検索日和戻し)
                    strSQL = strSQL + " and FZ50050 < " + CStr(CLng(txtDenNo.Text))     '抽出条件(伝票No)
                    ' Rows whose FZ50060 is 99 are left out, as are rows marked "*" in FZ50260,
                    ' which the existing comment calls deleted data.
                    strSQL = strSQL + " and FZ50060 <> " + CStr(99)         '抽出条件(99行除外)
                    strSQL = strSQL + " and FZ50260 <> " + "'" + "*" + "'"  '削除データ除外
                    ' chkQuery adds the trader condition only while chkTrSel is checked.
                    strSQL = strSQL + chkQuery()                            '入力画面条件
                    strSQL = strSQL + " order by FZ50040 DESC,FZ50050 DESC,FZ50060 ASC" '並び順
                End If

                ' A value of -1 from denNoGet means there is no slip in this direction; the user
                ' is told, and the trader code is selected for re-entry.
                denNo = FETCHCLS.denNoGet(strSQL)                                       'No取得

                If denNo = -1 Then
                    MsgBox("この方向にはデータがありません。", MsgBoxStyle.Information, "伝票検索")
                    With txtTrCode
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Focus()
                    End With
                Else
                    '対象フォームクリア処理
                    If DenTab.SelectedIndex = 0 Then
                        boolRet = shifrmClear()
                    ElseIf DenTab.SelectedIndex = 1 Then
                        boolRet = harfrmClear()
                    ElseIf DenTab.SelectedIndex = 2 Then
                        boolRet = syuTxtClear()
                    End If
                    If boolRet = False Then                         'クリアエラー
                        errProc("frmInpDen-backData", "伝票フォームのクリアに失敗しました。")
                    Else
                        strSQL = Nothing                                                  'SQL文字列クリア
                        strSQL = "select * from FZ50 where " & _
                                  "FZ50010 =" + "'" + denCode(DenTab.SelectedIndex) + "'"
                        strSQL = strSQL + " and FZ50050 = " + CStr(denNo)               '抽出条件(伝票No)
                        strSQL = strSQL + " and FZ50060 <> " + CStr(99)                  '抽出条件(99行除外)
                        strSQL = strSQL + " order by FZ50050,FZ50060"
                        If DispMain(strSQL, DenTab.SelectedIndex) = False Then   '伝票表示
                            errProc("frmInpDen-backData", "データ表示に失敗しました。")
                        End If
                    End If
                End If
            End If
            backData = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Works like backData except for the ascending order, which puts the earliest qualifying slip
    ''' first, so it jumps to the first slip in range instead of the previous one. For example, with
    ''' numbers 5, 8 and 12 on the same date below the shown 15, backData orders 12 first and this
    ''' orders 5 first.
    ''' </summary>
    Private Function backAllData() As Boolean
        Dim boolRet As Boolean                                          'フォームクリア処理返り値
        Dim denNo As Long                                               '伝票No
        Dim strSQL As String = Nothing                                  'SQL文字列
        Dim searchW As fromToDate = Nothing                             '検索日範囲
        Dim denCode() As String = {"3", "4", "5"}                       '伝票コード
        Try
            ' Without a shown slip number nothing is loaded, and True is still returned.
            If txtDenNo.Text <> Nothing Then                                        '伝票No入って無い場合
                If searchDate(denDate(), searchW) = False Then                  '検索日範囲取得失敗
                    errProc("frmInpDen-backAllData", "検索範囲取得に失敗しました。")
                Else
                    strSQL = "select FZ50050 as DenNo from FZ50 " + _
                    "where FZ50010 =" + "'" + denCode(DenTab.SelectedIndex) + "'"   '抽出条件(伝票コード)
                    strSQL = strSQL + " and FZ50040 between '" + searchW.startDay + "'"      '抽出条件(検索開始日)
                    strSQL = strSQL + " and '" + searchW.endDay + "'"       '抽出条件(検索終了日)
                    strSQL = strSQL + " and FZ50040 <= " + " '" + denDate() + "'"            '抽出条件(検索日和戻し)
                    strSQL = strSQL + " and FZ50050 < " + CStr(CLng(txtDenNo.Text))     '抽出条件(伝票No)
                    strSQL = strSQL + " and FZ50060 <> " + CStr(99)         '抽出条件(99行除外)
                    strSQL = strSQL + " and FZ50260 <> " + "'" + "*" + "'"  '削除データ除外
                    strSQL = strSQL + chkQuery()                            '入力画面条件
                    ' The ascending order on this line is the only difference from backData's
                    ' query.
                    strSQL = strSQL + " order by FZ50040,FZ50050,FZ50060" '並び順
                End If

                denNo = FETCHCLS.denNoGet(strSQL)                                       'No取得

                ' A value of -1 means there is no earlier slip; the shown slip stays on screen.
                If denNo = -1 Then
                    MsgBox("この方向にはデータがありません。", MsgBoxStyle.Information, "伝票検索")
                    With txtTrCode
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Focus()
                    End With
                Else
                    '対象フォームクリア処理
                    If DenTab.SelectedIndex = 0 Then
                        boolRet = shifrmClear()
                    ElseIf DenTab.SelectedIndex = 1 Then
                        boolRet = harfrmClear()
                    ElseIf DenTab.SelectedIndex = 2 Then
                        boolRet = syuTxtClear()
                    End If
                    If boolRet = False Then                         'クリアエラー
                        errProc("frmInpDen-backAllData", "伝票フォームのクリアに失敗しました。")
                    Else
                        strSQL = Nothing                                                  'SQL文字列クリア
                        strSQL = "select * from FZ50 where " & _
                                  "FZ50010 =" + "'" + denCode(DenTab.SelectedIndex) + "'"
                        strSQL = strSQL + " and FZ50050 = " + CStr(denNo)               '抽出条件(伝票No)
                        strSQL = strSQL + " and FZ50060 <> " + CStr(99)                  '抽出条件(99行除外)
                        strSQL = strSQL + " order by FZ50050,FZ50060"
                        ' A False from DispMain is reported, but the function still returns True.
                        If DispMain(strSQL, DenTab.SelectedIndex) = False Then   '伝票表示
                            errProc("frmInpDen-backAllData", "データ表示に失敗しました。")
                        End If
                    End If
                End If
            End If
            backAllData = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Mirror of backData for the next slip. It requires a number above the shown one and a date no
    ''' earlier than the shown date, and ascending order puts the nearest later slip first; for
    ''' example, with 17, 20 and 31 stored after the shown 15 on the same date, 17 comes first.
    ''' </summary>
    Private Function nextData() As Boolean
        Dim boolRet As Boolean                                          'フォームクリア処理返り値
        Dim denNo As Long
        Dim searchW As fromToDate = Nothing
        Dim strSQL As String = Nothing                                  'SQL文字列
        Dim denCode() As String = {"3", "4", "5"}                       '伝票コード
        Try
            If txtDenNo.Text <> Nothing Then
                If searchDate(denDate(), searchW) = False Then                  '検索日範囲取得失敗
                    errProc("frmInpDen-nextData", "検索範囲取得に失敗しました。")
                Else
                    strSQL = "select FZ50050 as DenNo from FZ50 " + _
                    "where FZ50010 =" + "'" + denCode(DenTab.SelectedIndex) + "'"   '抽出条件(伝票コード)
                    strSQL = strSQL + " and FZ50040 between '" + searchW.startDay + "'"      '抽出条件(検索開始日)
                    strSQL = strSQL + " and '" + searchW.endDay + "'"       '抽出条件(検索終了日)
                    ' Using >= on the date and > on the number reverses the conditions used by
                    ' backData.
                    strSQL = strSQL + " and FZ50040 >= " + " '" + denDate() + "'"            '抽出条件(検索日和進め)
                    strSQL = strSQL + " and FZ50050 > " + CStr(CLng(txtDenNo.Text))     '抽出条件(伝票No)
                    strSQL = strSQL + " and FZ50060 <> " + CStr(99)         '抽出条件(99行除外)
                    strSQL = strSQL + " and FZ50260 <> " + "'" + "*" + "'"  '削除データ除外
                    strSQL = strSQL + chkQuery()                            '入力画面条件
                    strSQL = strSQL + " order by FZ50040,FZ50050,FZ50060" '並び順
                End If

                denNo = FETCHCLS.denNoGet(strSQL)                                       'No取得
                ' A value of -1 means there is no later slip; the shown slip stays on screen.
                If denNo = -1 Then
                    MsgBox("この方向にはデータがありません。", MsgBoxStyle.Information, "伝票検索")
                    With txtTrCode
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Focus()
                    End With
                Else
                    '対象フォームクリア処理
                    If DenTab.SelectedIndex = 0 Then
                        boolRet = shifrmClear()
                    ElseIf DenTab.SelectedIndex = 1 Then
                        boolRet = harfrmClear()
                    ElseIf DenTab.SelectedIndex = 2 Then
                        boolRet = syuTxtClear()
                    End If
                    If boolRet = False Then                         'クリアエラー
                        errProc("frmInpDen-nextData", "伝票フォームのクリアに失敗しました。")
                    Else
                        strSQL = Nothing                                'SQL文字列クリア
                        strSQL = "select * from FZ50 where " & _
                                  "FZ50010 =" + "'" + denCode(DenTab.SelectedIndex) + "'"
                        strSQL = strSQL + " and FZ50050 = " + CStr(denNo)               '抽出条件(伝票No)
                        strSQL = strSQL + " and FZ50060 <> " + CStr(99)                  '抽出条件(99行除外)
                        strSQL = strSQL + " order by FZ50050,FZ50060"
                        If DispMain(strSQL, DenTab.SelectedIndex) = False Then   '伝票表示
                            errProc("frmInpDen-nextData", "データ表示に失敗しました。")
                        End If
                    End If
                End If
            End If
            nextData = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same filter as nextData but descending order, so the latest later slip comes first;
    ''' with 17, 20 and 31 stored after the shown 15 on the same date, it puts 31 first.
    ''' </summary>
    Private Function nextAllData() As Boolean
        Dim boolRet As Boolean                                          'フォームクリア処理返り値
        Dim denNo As Long
        Dim searchW As fromToDate = Nothing
        Dim strSQL As String = Nothing                                  'SQL文字列
        Dim denCode() As String = {"3", "4", "5"}                       '伝票コード
        Try
            If txtDenNo.Text <> Nothing Then
                If searchDate(denDate(), searchW) = False Then                  '検索日範囲取得失敗
                    errProc("frmInpDen-nextAllData", "検索範囲取得に失敗しました。")
                Else
                    strSQL = "select FZ50050 as DenNo from FZ50 " + _
                    "where FZ50010 =" + "'" + denCode(DenTab.SelectedIndex) + "'"   '抽出条件(伝票コード)
                    strSQL = strSQL + " and FZ50040 between '" + searchW.startDay + "'"      '抽出条件(検索開始日)
                    strSQL = strSQL + " and '" + searchW.endDay + "'"       '抽出条件(検索終了日)
                    strSQL = strSQL + " and FZ50040 >= " + " '" + denDate() + "'"            '抽出条件(検索日和進め)
                    strSQL = strSQL + " and FZ50050 > " + CStr(CLng(txtDenNo.Text))     '抽出条件(伝票No)
                    strSQL = strSQL + " and FZ50060 <> " + CStr(99)         '抽出条件(99行除外)
                    strSQL = strSQL + " and FZ50260 <> " + "'" + "*" + "'"  '削除データ除外
                    strSQL = strSQL + chkQuery()                            '入力画面条件
                    ' Descending date and number order is the only difference from nextData's
                    ' query.
                    strSQL = strSQL + " order by FZ50040 DESC,FZ50050 DESC,FZ50060 ASC" '並び順
                End If

                denNo = FETCHCLS.denNoGet(strSQL)                                       'No取得
                If denNo = -1 Then
                    MsgBox("この方向にはデータがありません。", MsgBoxStyle.Information, "伝票検索")
                    With txtTrCode
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Focus()
                    End With
                Else
                    '対象フォームクリア処理
                    If DenTab.SelectedIndex = 0 Then
                        boolRet = shifrmClear()
                    ElseIf DenTab.SelectedIndex = 1 Then
                        boolRet = harfrmClear()
                    ElseIf DenTab.SelectedIndex = 2 Then
                        boolRet = syuTxtClear()
                    End If
                    If boolRet = False Then                         'クリアエラー
                        errProc("frmInpDen-nextAllData", "伝票フォームのクリアに失敗しました。")
                    Else
                        strSQL = "select * from FZ50 where " & _
                                  "FZ50010 =" + "'" + denCode(DenTab.SelectedIndex) + "'"
                        strSQL = strSQL + " and FZ50050 = " + CStr(denNo)               '抽出条件(伝票No)
                        strSQL = strSQL + " and FZ50060 <> " + CStr(99)                  '抽出条件(99行除外)
                        strSQL = strSQL + " order by FZ50050,FZ50060"
                        ' Loads the lines of the found slip; a False from DispMain is reported,
                        ' but True is still returned.
                        If DispMain(strSQL, DenTab.SelectedIndex) = False Then   '伝票表示
                            errProc("frmInpDen-nextAllData", "データ表示に失敗しました。")
                        End If
                    End If
                End If
            End If
            nextAllData = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    '検索条件取得
    Private Function chkQuery() As String
        Dim strTrCode As String = Nothing                                      '取引先コード
        Try
            If chkTrSel.Checked = True Then                                    '選択時
                If Trim(txtTrCode.Text) <> Nothing Then
                    ' Single quotes are doubled, so a code such as A'1 becomes 'A''1' inside the
                    ' SQL literal.
                    strTrCode = "and FZ50070 = " + "'" + Replace(Trim(txtTrCode.Text), "'", "''") + "'"  '取引先コード
                End If
            End If
            chkQuery = strTrCode
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes the current slip through FETCHCLS.insSQL and then prepares the form for the next
    ''' entry. When denSearchFlag is False, it clears the page and stored data and shows the new
    ''' slip number; otherwise it reloads the saved slip, and it then places focus for the next
    ''' input. Returns True even after it reports a failing step, and also when inpStat rejects the
    ''' entry.
    ''' </summary>
    Private Function dataSave() As Boolean
        Dim boolRet As Boolean                                          'フォームクリア処理返り値
        Dim strMsg As String = Nothing                                  'メッセージボックス返り値
        Dim denNo As Long                                               '新規登録時伝票No取得用
        Dim denCode() As String = {"3", "4", "5"}                       '伝票コード
        Dim strSQL As String = Nothing                                  'SQL文字列
        Dim strRecStr As String = Nothing                               '再表示用SQL文字列
        Dim ctlSet As TextBox
        Try
            strMsg = inpStat()
            If strMsg = Nothing Then
                ' After this call the code reads strSQL and denNo as results of insSQL: denNo
                ' becomes the number shown, and an empty strSQL triggers the reload below.
                If FETCHCLS.insSQL(denDate(), denSearchFlag, strSQL, denNo) = False Then    '登録/更新実行
                    errProc("frmInpDen-dataSave", "伝票の保存に失敗しました。")
                Else
                    ' Sets the cursor back to the default before the form is cleared or reloaded.
                    Cursor.Current = Cursors.Default
                    If denSearchFlag = False Then                   '検索フォーム起動中でない場合フォームクリア
                        If DenTab.SelectedIndex = 0 Then
                            ' Tab 0 passes chkAllClr.Checked and tab 1 passes True to their clear
                            ' routines; tab 2 clears without an argument.
                            boolRet = shifrmClear(chkAllClr.Checked)
                        ElseIf DenTab.SelectedIndex = 1 Then
                            boolRet = harfrmClear(True)
                        ElseIf DenTab.SelectedIndex = 2 Then
                            boolRet = syuTxtClear()
                        End If
                        If boolRet = True Then
                            If clrSaveData() = False Then                                   '残データ削除
                                errProc("frmInpDen-dataSave", "変数の初期化に失敗しました。")
                            End If
                        Else                                                'クリアエラー
                            errProc("frmInpDen-dataSave", "フォームの初期化に失敗しました。")
                        End If
                    Else
                        ' While denSearchFlag is True, the saved slip stays on screen: when strSQL
                        ' came back empty, it is reloaded from FZ50 by the number in txtDenNo.
                        If strSQL = Nothing Then
                            strRecStr = "select * from FZ50 where " & _
                                     "FZ50010 =" + "'" + denCode(DenTab.SelectedIndex) + "'"    '抽出条件
                            strRecStr = strRecStr + " and FZ50050 = " + CStr(CLng(txtDenNo.Text))  '抽出条件
                            strRecStr = strRecStr + " and FZ50060 <> " + CStr(99)                  '抽出条件
                            strRecStr = strRecStr + " order by FZ50050,FZ50060"

                            '抽出条件で検索
                            If DenTab.SelectedIndex = 0 Then
                                boolRet = shifrmClear()
                            ElseIf DenTab.SelectedIndex = 1 Then
                                boolRet = harfrmClear()
                            ElseIf DenTab.SelectedIndex = 2 Then
                                boolRet = syuTxtClear()
                            End If
                            If boolRet = False Then                         'クリアエラー
                                errProc("frmInpDen-dataSave", "伝票フォームのクリアに失敗しました。")
                            ElseIf DispMain(strRecStr, DenTab.SelectedIndex) = False Then          'データ再表示
                                errProc("frmInpDen-dataSave", "データ再表示に失敗しました。")
                            End If

                        End If
                    End If
                    If denSearchFlag = False Then                 '検索フォーム起動中でない場合No表示
                        If denSearchFlag = False Then
                            ' Format pads the number to nine digits, so 123 is shown as 000000123.
                            txtDenNo.Text = Format(denNo, "000000000")        '登録後伝票No取得表示
                        End If
                    End If

                    ctlSet = New TextBox

                    ' When chkAllClr is checked, the cursor goes to the trader code. Otherwise tab
                    ' 0 goes to shiSyCode1 and re-checks opUri, tab 1 goes to the trader code, and
                    ' tab 2 goes to syuSyCode1.
                    If chkAllClr.Checked = True Then
                        txtTrCode.Focus()
                    Else
                        Select Case DenTab.SelectedIndex
                            Case 0
                                ctlSet = shiPage.Controls("shiSyCode1")
                                opUri.Checked = True                    '入力種別仕入選択
                            Case 1
                                ctlSet = txtTrCode
                            Case 2
                                ctlSet = syuPage.Controls("syuSyCode1")
                        End Select

                        ' Selecting the whole text lets the next keystroke replace it.
                        With ctlSet
                            .SelectionStart = 0
                            .SelectionLength = Len(.Text)
                            .Select()
                        End With
                    End If
                End If

            Else
                ' A rejected entry shows the inpStat message and nothing is written.
                MsgBox(strMsg, MsgBoxStyle.Exclamation, "伝票入力")
            End If
            dataSave = True
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
