' Event handling for a stock-taking form with several tab pages: an entry page of numbered text
' boxes, list views for the count sheet and the stock-take list, and a page of stored results.
' Load wires the text boxes and disables the output menu items. Shown then runs initSet to fill
' the year, month, category and shelf combos, and only after that reattaches the opTana click.
' tanaPage.SelectedIndex picks which toolbar items, list and report title apply. FZ60ArrayList
' holds the entered rows and is shared by the paging state, registration and the unsaved-input
' check on exit.
Imports Shelf.COMMONMDL
Partial Public Class frmTana
    Inherits System.Windows.Forms.Form

    '************************************************************************************************
    '　機能：初期設定処理
    '　引数：　（in）sender    - このイベントを発生させたオブジェクト
    '　　　　　（in）e         - イベント発生時の状況
    '　戻達：なし
    '************************************************************************************************
    Private Sub frmTana_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Holds each control of a tab page in turn; it is typed Object because the page can hold
        ' any kind of control, and only TextBox instances pass the TypeOf test.
        Dim buf As Object
        Dim strText As String

        ' Any exception in the load steps goes to errProc, and the form stays open.
        Try
            '各種イベント登録解除
            RemoveHandler opTana.Click, AddressOf opTana_Click              '単品_クリック

            'フォームボーダースタイル（固定）
            FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

            'ツールストリップメニュー初期化
            Call toolStripMenuSet(ToolStrip)

            ' The text box handlers are wired only when viewInit returns True; otherwise only the
            ' error message is shown.
            If viewInit() = True Then
                'テキストボックス　GotFocusとかの追加
                For Each pagein As TabPage In Me.tanaPage.TabPages
                    ' Only direct children of each tab page are scanned, so a text box nested
                    ' inside a panel or group box on a page gets none of these four handlers.
                    For Each buf In pagein.Controls
                        If TypeOf (buf) Is TextBox Then
                            AddHandler CType(buf, TextBox).DoubleClick, AddressOf TextBox_DoubleClick
                            AddHandler CType(buf, TextBox).KeyDown, AddressOf TextBox_KeyDown
                            AddHandler CType(buf, TextBox).GotFocus, AddressOf TextBox_GotFocus
                            ' PreviewKeyDown is wired with KeyDown, so the text box sees keys
                            ' before and during normal key processing.
                            AddHandler CType(buf, TextBox).PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                        End If
                    Next buf
                Next pagein

                '在庫移動依頼画面で表示している得意先を表示する
                strText = "棚卸処理"
                ' The title suffix follows the costing mode in FC00310Z: "1" adds the
                ' last-cost-method label, and any other value adds the moving-average label.
                If FC00310Z = "1" Then strText += "【最終原価法】" Else strText += "【移動平均法】"
                Me.Text = strText

                ' Print, Excel, page back, page next and register start disabled because nothing
                ' has been loaded; tanaPage_Click turns them back on per page once data exists.
                toolStripDropDownPrint.Enabled = False
                toolStripItemExcel.Enabled = False
                toolStripItemBack.Enabled = False
                toolStripItemNext.Enabled = False
                toolStripItemUpd.Enabled = False
            Else
                ' The second argument is the text errProc reports.
                Call errProc("frmTana_Load", "リストビュー初期設定に失敗しました")
            End If

        Catch ex As Exception
            Call errProc("frmTana_Load", ex.ToString)
        End Try
    End Sub
    '************************************************************************************************
    '　機能：捜査
    '　引数：　（in）sender    - このイベントを発生させたオブジェクト
    '　　　　　（in）e         - イベント発生時の状況
    '　戻値：なし
    '************************************************************************************************
    Private Sub frmTana_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' initSet runs in Shown rather than Load, so the combos are filled after the form is on
        ' screen.
        Try
            ' The opTana click handler was detached in Load and is attached again only here, so if
            ' initSet returns False the radio button has no click action for the rest of the
            ' session.
            If initSet() Then
                '各種イベント登録
                AddHandler opTana.Click, AddressOf opTana_Click              '単品_クリック
            Else
                ' The first argument is only a location label for the message.
                Call errProc("frmTana_Load", "初期設定に失敗しました")
            End If

        Catch ex As Exception
            Call errProc("frmTana_Shown", ex.ToString)
        End Try
    End Sub

    '************************************************************************************************
    '　機能：終了処理
    '　引数：　（in）sender    - このイベントを発生させたオブジェクト
    '　　　　　（in）e         - イベント発生時の状況
    '　戻値：なし
    '************************************************************************************************
    Private Sub frmTana_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The form is disposed directly while it is closing, so nothing on it can be used once
        ' FormClosing has run.
        Try
            '画面クリア
            Me.Dispose()
        Catch ex As Exception
            ' A failure during disposal is reported and does not cancel the close.
            Call errProc("frmTana-FormClosing", ex.ToString)
        End Try
    End Sub
#Region "自ファンクション"
    '************************************************************************************************
    '　機能：初期設定
    '　引数；なし
    '　戻値：True    - 設定成功
    '　　　　False   - 設定失敗
    '************************************************************************************************
    Private Function initSet() As Boolean
        ' Fills the year and month combos, then the category list and then the shelf combos, in
        ' that order; each step runs only when the one before it succeeded.
        Try
            ' The result starts as True and only the Catch sets False, so the nested failures
            ' below are reported through errProc while initSet still returns True.
            initSet = True
            ' Selecting opTana from code sets the default choice; Load has detached its click
            ' handler, so the click action does not run here.
            Me.opTana.Checked = True
            '年度の設定
            If setNen(Me.cmbNen, Nothing, False, False) = True Then
                '月の設定
                If setMdate(Me.cmbMonth, Nothing, False) = True Then
                    ' If the category setup fails, searching is disabled and the function exits
                    ' early, with the result still True; the shelf combos are then not filled.
                    If bunSet(True) = False Then
                        Me.toolStripItemSearch.Enabled = False
                        Exit Function
                    End If

                    ' tanaSet ends by setting True on both of its paths, so this message appears
                    ' only if that changes; a failure inside tanaSet arrives as an exception and
                    ' makes initSet return False.
                    If tanaSet() = False Then
                        Call errProc("frmTana-initSet", "棚番セットに失敗しました。")
                    End If
                Else
                    Call errProc("frmTana-initSet", "月の設定に失敗しました。")
                End If
            Else
                Call errProc("frmTana-initSet", "年度の設定に失敗しました。")
            End If
        Catch ex As Exception
            initSet = False
        End Try
    End Function
#End Region
    '************************************************************************************************
    '　機能：タブページメニュー変更
    '　引数：　（in）sender    - このイベントを発生させたオブジェクト
    '　　　　　（in）e         - イベント発生時の状況
    '　戻値：なし
    '************************************************************************************************
    Private Sub tanaPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tanaPage.Click
        ' True only on the entry page (index 1); it is applied to chkTanaSet at the end, so that
        ' check box is usable only while entering counts.
        Dim blnRev As Boolean = False
        Try
            ' Index 0 is the count-sheet list (printView): search is allowed, paging and register
            ' are not, and print and Excel depend on whether the list has rows.
            If tanaPage.SelectedIndex = 0 Then
                Me.toolStripItemSearch.Enabled = True            '検索
                Me.toolStripItemBack.Enabled = False            '前ページ
                Me.toolStripItemNext.Enabled = False            '次ページ
                Me.toolStripItemUpd.Enabled = False             '登録
                If printView.Items.Count <> 0 Then
                    toolStripDropDownPrint.Enabled = True
                    toolStripItemExcel.Enabled = True
                Else
                    toolStripDropDownPrint.Enabled = False
                    toolStripItemExcel.Enabled = False
                End If
                Me.chkAll.Enabled = True                        'なしﾁｪｯｸ
                Me.cmbNen.Enabled = True
                Me.cmbMonth.Enabled = True
                Me.opCode.Enabled = True
                Me.opBun.Enabled = True
                Me.opTana.Enabled = True
            ElseIf tanaPage.SelectedIndex = 1 Then
                Me.toolStripItemSearch.Enabled = True            '検索
                ' Whether the first code box (txtSyCode1) holds text tells whether a page of data
                ' is already loaded on the entry page.
                If tanaInPage.Controls("txtSyCode" & 1).Text <> Nothing Then
                    Me.toolStripItemBack.Enabled = False            '前ページ
                    ' Next is enabled only when FZ60ArrayList holds at least 21 items: with 20
                    ' items, 20 - 1 = 19 < 20 keeps it off; with 21 items, 21 - 1 = 20 turns it
                    ' on. Back is always off here, so switching to this tab treats the view as
                    ' being on its first page.
                    If FZ60ArrayList.Count - 1 < 20 Then
                        Me.toolStripItemNext.Enabled = False
                    Else
                        Me.toolStripItemNext.Enabled = True        '次ページ
                    End If
                    Me.toolStripItemUpd.Enabled = True             '登録
                    ' Focus goes to the first quantity box so typing can start at once.
                    tanaInPage.Controls("txtSu" & 1).Focus()
                Else
                    Me.toolStripItemBack.Enabled = False            '前ページ
                    Me.toolStripItemNext.Enabled = False            '次ページ
                    Me.toolStripItemUpd.Enabled = False             '登録
                End If
                ' The entry page has no printed or Excel form, so both output items are off
                ' whatever is loaded.
                Me.toolStripDropDownPrint.Enabled = False
                Me.toolStripItemExcel.Enabled = False

                Me.chkAll.Enabled = True                        'なしﾁｪｯｸ
                Me.cmbNen.Enabled = True
                Me.cmbMonth.Enabled = True
                Me.opCode.Enabled = True
                Me.opBun.Enabled = True
                Me.opTana.Enabled = True
                blnRev = True

            ElseIf tanaPage.SelectedIndex = 2 Then
                Me.toolStripItemSearch.Enabled = True            '検索
                Me.toolStripItemBack.Enabled = False            '前ページ
                Me.toolStripItemNext.Enabled = False            '次ページ
                Me.toolStripItemUpd.Enabled = False             '登録
                If tanaPrintView.Items.Count <> 0 Then
                    toolStripDropDownPrint.Enabled = True
                    toolStripItemExcel.Enabled = True
                Else
                    toolStripDropDownPrint.Enabled = False
                    toolStripItemExcel.Enabled = False
                End If
                Me.chkAll.Enabled = True                        'なしﾁｪｯｸ
                Me.cmbNen.Enabled = True
                Me.cmbMonth.Enabled = True
                Me.opCode.Enabled = True
                Me.opBun.Enabled = True
                Me.opTana.Enabled = True
            Else
                Me.toolStripItemSearch.Enabled = False            '検索
                Me.toolStripDropDownPrint.Enabled = False        '印刷
                Me.toolStripItemExcel.Enabled = False
                Me.toolStripItemBack.Enabled = False            '前ページ
                Me.toolStripItemNext.Enabled = False            '次ページ
                Me.toolStripItemUpd.Enabled = False
                Me.chkAll.Enabled = False                        'なしﾁｪｯｸ
                Me.cmbNen.Enabled = False
                Me.cmbMonth.Enabled = False
                Me.opCode.Enabled = False
                Me.opBun.Enabled = False
                Me.opTana.Enabled = False
                'メニュー終了
                If listDisp() = vbNullString Then
                    btnDel.Enabled = False
                Else
                    Call errProc("frmTana-tanaPage_Click", listDisp)
                End If
            End If
            ' Applied after every branch, so leaving the entry page always disables chkTanaSet
            ' again.
            Me.chkTanaSet.Enabled = blnRev
        Catch ex As Exception
            Call errProc("frmTana-tanaPage_Click", ex.ToString)
        End Try
    End Sub

#Region "棚卸テキストボックスページ"
    '************************************************************************************************
    '　機能：単品ラジオボタン　クリック
    '　引数：　（in）sender    - このイベントを発生させたオブジェクト
    '　　　　　（in）e         - イベント発生時の状況
    '　戻値：なし
    '************************************************************************************************
    Private Sub opTana_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles opTana.Click
        Try
            ' Rebuilds the shelf range combos first, then reloads the data with the new setting;
            ' if the rebuild fails, nothing is reloaded.
            If tanaSet() Then
                If 棚卸データDisp() = False Then
                    Call errProc("frmTana-opTana_Click", "棚卸データ表示に失敗しました")
                End If
            Else
                Call errProc("frmTana-opTana_Click", "棚番設定に失敗しました")
            End If
        Catch ex As Exception
            Call errProc("frmTana-opTana_Click", ex.ToString)
        End Try
    End Sub
    '************************************************************************************************
    '　機能：分類ラジオボタン　クリック
    '　引数：　（in）sender    - このイベントを発生させたオブジェクト
    '　　　　　（in）e         - イベント発生時の状況
    '　戻値：なし
    '************************************************************************************************
    Private Sub opBun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles opBun.Click
        Try
            ' bunSet gets False here, while initSet passes True; the data is reloaded only if
            ' bunSet succeeds.
            If bunSet(False) Then
                If 棚卸データDisp() = False Then
                    Call errProc("frmTana-opBun_Click", "棚卸データ表示に失敗しました")
                End If
            Else
                Call errProc("frmTana-opTana_Click", "分類設定に失敗しました")
            End If
        Catch ex As Exception
            Call errProc("frmTana-opBun_Click", ex.ToString)
        End Try
    End Sub
    '************************************************************************************************
    '　機能：商品コードラジオボタン　クリック
    '　引数：　（in）sender    - このイベントを発生させたオブジェクト
    '　　　　　（in）e         - イベント発生時の状況
    '　戻値：なし
    '************************************************************************************************
    Private Sub opCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles opCode.Click
        Try
            ' Same order as the other option buttons: rebuild the selection with codeSet(False),
            ' then reload the data through 棚卸データDisp.
            If codeSet(False) Then
                If 棚卸データDisp() = False Then
                    Call errProc("frmTana-opCode_Click", "棚卸データ表示に失敗しました")
                End If
            Else
                Call errProc("frmTana-opTana_Click", "商品コード設定に失敗しました")
            End If
        Catch ex As Exception
            Call errProc("frmTana-opCode_Click", ex.ToString)
        End Try
    End Sub
#End Region

#Region "棚卸一覧ページ"
    '************************************************************************************************
    '　機能：なしチェック
    '　引数：　（in）sender    - このイベントを発生させたオブジェクト
    '　　　　　（in）e         - イベント発生時の状況
    '　戻値：なし
    '************************************************************************************************
    Private Sub chkAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAll.Click
        Try
            ' Checking the box resets both range combos to their first entry and locks them;
            ' unchecking unlocks them so the user can pick a start and end.
            If chkAll.Checked = True Then
                cmbStart.SelectedIndex = 0
                cmbEnd.SelectedIndex = 0
                cmbStart.Enabled = False
                cmbEnd.Enabled = False
            Else
                cmbStart.Enabled = True
                cmbEnd.Enabled = True
            End If

        Catch ex As Exception
            Call errProc("frmTana-chkAll_Click", ex.ToString)
        End Try
    End Sub

    '************************************************************************************************
    '　機能：メニュー　検索
    '　引数：　（in）sender    - このイベントを発生させたオブジェクト
    '　　　　　（in）e         - イベント発生時の状況
    '　戻値：なし
    '************************************************************************************************
    Private Sub toolstripSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Focus moves to the list on the current page before the reload; on other pages focus
            ' is left as it is.
            If tanaPage.SelectedIndex = 0 Then
                printView.Focus()
            ElseIf tanaPage.SelectedIndex = 2 Then
                tanaPrintView.Focus()
            End If
            ' 棚卸データDisp does the actual search for every page; a False result is reported and the
            ' current screen is kept.
            If 棚卸データDisp() = False Then
                Call errProc("frmTana-toolstripSearch_Click", "棚卸データ表示に失敗しました")
            End If
        Catch ex As Exception
            Call errProc("frmTana-toolstripSearch_Click", ex.ToString)
        End Try
    End Sub
#End Region

#Region "棚卸記入表ページ"
    '************************************************************************************************
    '　機能：メニュー　前ページ
    '　引数：　（in）sender    - このイベントを発生させたオブジェクト
    '　　　　　（in）e         - イベント発生時の状況
    '　戻値：なし
    '************************************************************************************************
    Private Sub toolstripBack_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' backFunc and nextFunc do the page move; these handlers only report a False result or
            ' an exception.
            If backFunc() = False Then
                Call errProc("frmTana-toolstripBack_Click", "前ページ表示に失敗しました")
            End If
        Catch ex As Exception
            Call errProc("frmTana-toolstripBack_Click", ex.ToString)
        End Try
    End Sub
    '************************************************************************************************
    '　機能：メニュー　次ページ
    '　引数：　（in）sender    - このイベントを発生させたオブジェクト
    '　　　　　（in）e         - イベント発生時の状況
    '　戻値：なし
    '************************************************************************************************
    Private Sub toolstripNext_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If nextFunc() = False Then
                Call errProc("frmTana-toolstripNext_Click", "次ページ表示に失敗しました")
            End If
        Catch ex As Exception
            Call errProc("frmTana-toolstripNext_Click", ex.ToString)
        End Try
    End Sub
    '************************************************************************************************
    '　機能：メニュー　登録処理
    '　引数：　（in）sender    - このイベントを発生させたオブジェクト
    '　　　　　（in）e         - イベント発生時の状況
    '　戻値：なし
    '************************************************************************************************
    Private Sub toolstripUpd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The month label in the prompt is built from the year and month combo texts joined by
        ' sMark.
        Dim strYM As String = cmbNen.Text & sMark & cmbMonth.Text
        Dim strMsg As String = Nothing
        Try
            ' MsgBox returns a MsgBoxResult, which is stored in a String and compared with vbYes;
            ' any answer other than Yes does nothing.
            strMsg = MsgBox(strYM & "月度の棚卸データを作成します、" & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical, "棚卸処理")
            If strMsg = vbYes Then
                '配列設定
                Call arraySet()
                If FZ60UPD() Then
                    '画面クリア
                    FZ60ArrayList.Clear()
                    MsgBox("棚卸データ登録が完了しました", MsgBoxStyle.Information, "棚卸処理")
                Else
                    Call errProc("frmTanaIn-tolstripUpd_Click", "棚卸データ更新に失敗しました。")
                End If
            End If
        Catch ex As Exception
            Call errProc("frmTana-toolstripUpd_Click", ex.ToString)
        End Try
    End Sub
#End Region

    '************************************************************************************************
    '　機能：メニュー　印刷
    '　引数：　（in）sender    - このイベントを発生させたオブジェクト
    '　　　　　（in）e         - イベント発生時の状況
    '　戻値：なし
    '************************************************************************************************
    Private Sub toolstripPrintPut_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The titles are indexed by tanaPage.SelectedIndex: 0 is the count sheet, 2 is the
        ' stock-take list, and index 1 has an empty title.
        Dim strPrinter() As String = {"棚卸記入表", "", "棚卸一覧表"}
        Dim strMsg As String = Nothing
        Try
            strMsg = MsgBox(strPrinter(tanaPage.SelectedIndex) & "印刷を開始します", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "棚卸処理")
            If (strMsg = vbYes) Then

                ' intPrint must succeed before the document name is set and printing starts; the
                ' page title becomes prtDoc's DocumentName, which the print job shows.
                If intPrint() = True Then
                    '印刷ドキュメント名設定
                    prtDoc.DocumentName = strPrinter(tanaPage.SelectedIndex)
                    '印刷
                    prtDoc.Print()
                Else
                    Call errProc("frmTana-toolstripPrintPut_Click,", "印刷初期設定に失敗しました")

                End If
            End If
        Catch ex As Exception
            Call errProc("frmTana-toolstripPrintPut_Click", ex.ToString)
        End Try
    End Sub
    '************************************************************************************************
    '　機能：メニュー　プレビュー
    '　引数：　（in）sender    - このイベントを発生させたオブジェクト
    '　　　　　（in）e         - イベント発生時の状況
    '　戻値：なし
    '************************************************************************************************
    Private Sub toolstripPrintPreView_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Uses the same page-to-title mapping as toolstripPrintPut_Click.
        Dim strPrinter() As String = {"棚卸記入表", "", "棚卸一覧表"}
        Dim strMsg As String = Nothing

        Try
            strMsg = MsgBox(strPrinter(tanaPage.SelectedIndex) & "プレビューを開始します", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "棚卸処理")
            If (strMsg = vbYes) Then
                If intPrint() = True Then
                    '印刷ドキュメント名設定
                    prtDoc.DocumentName = strPrinter(tanaPage.SelectedIndex)
                    '印刷プレビュー宣言
                    With prtView
                        ' The preview is opened as an MDI child of ShelfNeo and not as a modal
                        ' dialog, so this handler returns while the preview is still open.
                        .MdiParent = ShelfNeo
                        .Show()
                    End With
                Else
                    Call errProc("frmTana-toolstripPrintPreView_Click,", "印刷初期設定に失敗しました")

                End If
            End If

        Catch ex As Exception
            Call errProc("frmTana-toolstripPrintPreView_Click", ex.ToString)
        End Try
    End Sub
    '************************************************************************************************
    '　機能：メニュー　エクセルファイル出力
    '　引数：　（in）sender    - このイベントを発生させたオブジェクト
    '　　　　　（in）e         - イベント発生時の状況
    '　戻値：なし
    '************************************************************************************************
    Private Sub toolstripExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Uses the same page-to-title mapping as the print handlers; only indexes 0 and 2 lead to
        ' an Excel export below.
        Dim strPrinter() As String = {"棚卸記入表", "", "棚卸一覧表"}
        Dim strMsg As String = Nothing
        Try
            strMsg = MsgBox(strPrinter(tanaPage.SelectedIndex) & "をエクセルに出力します", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "棚卸処理")
            If strMsg = vbYes Then
                ' Page 0 exports the count sheet and page 2 exports the stock-take list; on any
                ' other page, answering Yes does nothing.
                If tanaPage.SelectedIndex = 0 Then
                    If 棚卸記入表Excel() = False Then
                        Call errProc("frmTana-toolstripExcel_Click", "棚卸記入表作成に失敗しました")
                    End If
                ElseIf tanaPage.SelectedIndex = 2 Then
                    If 棚卸一覧表Excel() = False Then
                        Call errProc("frmTana-toolstripExcel_Click", "棚卸一覧表作成に失敗しました")
                    End If
                End If
            End If
        Catch ex As Exception
            Call errProc("frmTana-toolstripExcel_Click", ex.ToString)
        End Try
    End Sub
    '************************************************************************************************
    '　機能：メニュー　終了
    '　引数：　（in）sender    - このイベントを発生させたオブジェクト
    '　　　　　（in）e         - イベント発生時の状況
    '　戻値：なし
    '************************************************************************************************
    Private Sub toolstripEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The form closes at once when tanaDataCheck finds no pending input. With pending input,
        ' the user is asked only while bln更新Flag is False, and the form closes only on Yes.
        Dim strMsg As String = vbNullString
        Try
            If tanaDataCheck() Then
                If bln更新Flag = False Then
                    strMsg = MsgBox("入力途中の棚卸データがあります、" & vbCrLf & "このまま終了してよろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical)
                    If strMsg = vbYes Then
                        Me.Dispose()
                    End If
                End If
            Else
                Me.Dispose()
            End If
        Catch ex As Exception
            Call errProc("frmTana-toolstripEnd_Click", ex.ToString)
        End Try
    End Sub

    '************************************************************************************************
    '　機能：棚卸一覧表　一覧選択
    '　引数：　（in）sender    - このイベントを発生させたオブジェクト
    '　　　　　（in）e         - イベント発生時の状況
    '　戻値：なし
    '************************************************************************************************
    Private Sub tanaView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tanaView.Click
        ' Column 1 of the selected row is compared with 0, and only such rows enable the delete
        ' button.
        Dim lst As New ListViewItem
        Try
            lst = tanaView.SelectedItems.Item(0)
            ' Text is compared numerically with 0, so the subitem text is converted to a number
            ' before the comparison.
            If lst.SubItems(1).Text = 0 Then
                Me.btnDel.Enabled = True
            Else
                Me.btnDel.Enabled = False
            End If
        Catch ex As Exception
            Call errProc("frmTana-tanaView_Click", ex.ToString)
        End Try
    End Sub
    '************************************************************************************************
    '　機能：選択データ削除
    '　引数：　（in）sender    - このイベントを発生させたオブジェクト
    '　　　　　（in）e         - イベント発生時の状況
    '　戻値：なし
    '************************************************************************************************
    Private Sub btnDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDel.Click
        Dim strDate() As String = {}
        Dim strSql As String = vbNullString
        Dim strMsg As String = vbNullString
        Dim cList As New ArrayList

        Try
            ' Only the part of the first column's text before the first space is used; for a row
            ' text of "A B", strDate(0) is "A", which serves as the FZ60010 key in the prompt and
            ' the delete.
            strDate = Split(tanaView.SelectedItems.Item(0).Text, " ")
            strMsg = MsgBox(strDate(0) & "月棚卸データ分を削除します", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "棚卸データ削除")
            If strMsg = vbYes Then
                ' Every FZ60 row whose FZ60010 matches is deleted; single quotes in the key are
                ' doubled so they stay inside the SQL string literal.
                strSql = "delete from FZ60 where FZ60010 = '" & Replace(strDate(0), "'", "''") & "'"
                If exeSQL(strSql, Nothing, Nothing) Then
                    ' After a successful delete the stored list is rebuilt and the delete button
                    ' is turned off again, because no row is selected any more.
                    If listDisp() = vbNullString Then
                        btnDel.Enabled = False
                    Else
                        Call errProc("frmtana-btnDel_Click", "棚卸データ再表示に失敗しました。")
                    End If
                Else
                    Call errProc("frmtana-btnDel_Click", "棚卸データ削除に失敗しました。")
                End If
            End If
        Catch ex As Exception
            Call errProc("frmT-frmTana-btnDel_Click", ex.ToString)
        End Try
    End Sub
    '************************************************************************************************
    '　機能：入力途中の棚卸データ有無チェック
    '　引数：なし
    '　戻値：True    - 入力途中データあり
    '　　　　False   - 入力途中データなし
    '************************************************************************************************
    Private Function tanaDataCheck() As Boolean
        ' Used as the number suffix of txtSu1 to txtSu10 and then as the index into FZ60ArrayList.
        Dim count As Long = 0

        Try
            ' Only the entry page is checked; on any other page the function returns False.
            If tanaPage.SelectedIndex = 1 Then
                For count = 1 To 10
                    ' Only the first numeric, non-zero quantity box matters: the result is then
                    ' True if FZ60ArrayList holds any items and False if it is empty, and the
                    ' array is not scanned at all.
                    If IsNumeric(tanaInPage.Controls("txtSu" & count).Text) = True Then
                        If tanaInPage.Controls("txtSu" & count).Text <> 0 Then
                            If FZ60ArrayList.Count <> 0 Then
                                tanaDataCheck = True
                            End If
                            Exit Function
                        End If
                    End If
                Next count
                ' When none of the ten boxes holds a non-zero number, any item in FZ60ArrayList
                ' with a non-zero FZ60050R counts as pending input.
                For count = 0 To FZ60ArrayList.Count - 1
                    If FZ60ArrayList.Item(count).FZ60050R <> 0 Then
                        tanaDataCheck = True
                        Exit For
                    End If
                Next
            End If

            Exit Function

        Catch ex As Exception
            ' Exceptions are rethrown, so toolstripEnd_Click's Catch reports them and the form
            ' stays open.
            Throw
        End Try
    End Function
    '************************************************************************************************
    '　機能：棚番コンボボックス設定
    '　引数：　（in）blnSw     - 切替フラグ（省略時False）
    '　戻値：True    - 設定成功
    '************************************************************************************************
    Private Function tanaSet(Optional ByVal blnSw As Boolean = False) As Boolean
        Dim tList As New ArrayList
        Dim count As Long = 0
        Dim strSql As String = Nothing

        Try
            ' Both combos are emptied first, so a repeated call does not add the shelf list twice.
            cmbStart.Items.Clear()
            cmbEnd.Items.Clear()
            ' Both combos get the same FS49 rows in FS49010 order, so the start and end ranges
            ' offer identical choices.
            strSql = "select * from FS49 order by FS49010"
            ' If the fetch fails, the range combos are locked and chkAll is forced on and
            ' disabled, so the search can only run without a shelf range.
            If fetchTana(strSql, tList) = False Then
                cmbStart.Enabled = False
                cmbEnd.Enabled = False
                With chkAll
                    .Checked = True
                    .Enabled = False
                End With
                tanaSet = False
            Else
                For count = 0 To tList.Count - 1
                    ' Each item from fetchTana is read through its FS49010R member.
                    cmbStart.Items.Add(tList.Item(count).FS49010R)
                    cmbEnd.Items.Add(tList.Item(count).FS49010R)
                Next count
                ' Both combos start at the first shelf and stay locked until chkAll is unchecked;
                ' chkAll_Click controls them from then on.
                cmbStart.SelectedIndex = 0
                cmbEnd.SelectedIndex = 0
                cmbStart.Enabled = False
                cmbEnd.Enabled = False
                chkAll.Enabled = True
            End If
            ' Also overwrites the False set in the failure branch, so callers get True in both
            ' cases; only an exception, rethrown below, tells them of a failure.
            tanaSet = True
        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
