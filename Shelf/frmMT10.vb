' Maintains the FT10 trading-partner rows in a two-tab form. The first tab edits rows with FT10010
' '1' (仕入先) along with their closing day, terms, tax notice and rounding, and the second edits
' rows with FT10010 '2' (出庫先) that hold only a code, name and kana. Radio buttons choose register,
' modify or delete mode, and each switch runs initClr, ft10listDisp and txtLock in that order.
' Picking a list line loads that row through dataDisp, and the update button routes to insSQL,
' updSQL or delSQL. kSet, ySet, zSet and hSet turn combo texts into stored codes.
Imports System.Runtime.InteropServices

Public Class frmMT10
    ''' <summary>
    ''' Cache of the rows with FT10010 '1'. ft10listDisp fills it, and cmbtkZei_TextChanged reads
    ''' it; its index order matches the line order of tklist while the first tab is shown.
    ''' </summary>
    Dim nyuArray As New ArrayList
    ''' <summary>
    ''' Cache of the rows with FT10010 '2'. It is always fetched together with nyuArray and is
    ''' listed when the second tab is active.
    ''' </summary>
    Dim syuArray As New ArrayList
    'Ver1.5.0 税通知ｽﾗｲﾄﾞの為追加
    Dim FS42ArrayList As New ArrayList

    ' ***  Ver1.1.3 テキスト統一 Start.  *** '''''''''''
    Private toolStripItemUpd As New ToolStripButton
    ''' <summary>
    ''' toolStripMenuSet creates and wires these items together with the update button above; the
    ''' print entry leads to toolstripExcel_Click and the close entry to toolstripEnd_Click.
    ''' </summary>
    Private toolStripItemPrint As New ToolStripMenuItem
    Private toolStripItemEnd As New ToolStripButton
    ' ***  Ver1.1.3 テキスト統一 End.  *** '''''''''''

    Private Sub frmMT10_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim SQL As String = "select * from FS42 order by FS42010"
        Try

        Catch ex As Exception
            errProc("frmMT10_Activate", ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' Runs once when the form loads: it fixes the window size, builds the toolbar, hooks
    ''' select-all focus handling onto the text boxes of each tab page, starts in register mode,
    ''' loads the closing-day master and resets the editors.
    ''' </summary>
    Private Sub frmMT10T_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim SQL As String = "select * from FS42 order by FS42010"
        Dim fetchResult As Boolean
        ' The order of the steps below matters: FS42ArrayList must be filled before initClr builds
        ' the closing-day combo from it. The fetch result is not checked, and an empty master
        ' leaves only "--" to choose. Setting opent.Checked in code does not raise opent_Click, so
        ' the first reset comes from the initClr call here.
        Try
            'フォームを固定する
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            'toolstrip設定
            toolStripMenuSet(ToolStrip)

            ' ***  Ver1.1.3 テキスト統一 Start.  *** '''''''''''
            ' フォーム内 TEXTBOX に GotFocus
            Dim ctrl As System.Windows.Forms.TabPage
            ' Only controls that sit directly on a tab page are visited; text boxes nested inside
            ' other containers on a page get neither the handler nor the empty menu.
            For Each ctrl In selTab.TabPages
                For Each ctl As Object In ctrl.Controls
                    ' Each TextBox gets TextBox_GotFocus, which selects its whole text, and an
                    ' empty ContextMenuStrip in place of the default edit menu, so right-clicking
                    ' shows no menu.
                    If TypeOf ctl Is TextBox Then
                        ' GotFocus イベントハンドラを追加
                        AddHandler CType(ctl, TextBox).GotFocus, AddressOf TextBox_GotFocus
                        ' コンテキストメニューを無効にする
                        CType(ctl, TextBox).ContextMenuStrip = New ContextMenuStrip
                    End If
                Next ctl
            Next ctrl
            ' ***  Ver1.1.3 テキスト統一 End.  *** '''''''''''

            '初期は登録選択とする
            opent.Checked = True

            '締日マスタの全件取得
            fetchResult = FETCHCLS.fetchFS42(SQL, FS42ArrayList)

            '初期化処理
            If initClr() = False Then
                ' initClr either returns True or throws, so its failures in practice reach the
                ' Catch below rather than this message.
                errProc("frmMT10-Activate", "初期設定に失敗しました")
                Exit Sub
            End If


        Catch ex As Exception
            errProc("frmMT10_Load", ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Runs when the list order choice changes. In modify and delete mode it passes True to
    ''' ft10listDisp, so both caches are fetched again with the order from sortKeySetMT10 before the
    ''' list is redrawn. Register mode keeps the list empty, so no fetch happens there.
    ''' </summary>
    Private Sub cmbJyo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJyo.SelectedIndexChanged
        Try
            '登録時は処理を行わない
            If opent.Checked = False Then
                'データ表示処理
                If cmbJyo.SelectedIndex <> -1 Then
                    ' SelectedIndex is -1 while the items are being cleared, and the check above
                    ' skips that state.
                    If ft10listDisp(True) = False Then
                        errProc("frmMT10-cmbJyo_Click", "ﾘｽﾄﾃﾞｰﾀ表示に失敗しました。")
                        Exit Sub
                    End If
                End If

            End If

        Catch ex As Exception
            errProc("frmMT10-cmbJyo_TextChanged", ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Refuses a tax-notice change for a supplier whose stored code differs from the new choice
    ''' once FZ50 holds type '3' rows for it. zeiInpCheck finds the conflict, the user is warned,
    ''' and zeiDataSet puts the stored code back. zeiDataSet detaches this handler while it rebuilds
    ''' the combo, so restoring the value does not run the check again.
    ''' </summary>
    Private Sub cmbtkZei_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbtkZei.SelectedIndexChanged
        Dim i As Long
        Dim shiArray As New ArrayList
        Dim cmbSelIndex As Long = 0
        Try
            ' shiArray holds the codes of nyuArray in the same order, so an IndexOf hit is also
            ' the index of the matching row in nyuArray.
            For i = 0 To nyuArray.Count - 1
                shiArray.Add(nyuArray.Item(i).FT10020R)
            Next

            '税区分が変更された場合
            If zeiInpCheck() = False Then
                MsgBox("伝票入力済みの為「税通知」を変更できません", MsgBoxStyle.Exclamation, "取引先作成")
                ' The code is trimmed before the search. A code that is not in the cache, such as
                ' one being typed in register mode, gives -1, and the combo then keeps the choice
                ' that was just refused.
                cmbSelIndex = shiArray.IndexOf(Trim(shiCode.Text))
                If cmbSelIndex <> -1 Then
                    If zeiDataSet(cmbtkZei, nyuArray.Item(cmbSelIndex).FT10130R) = False Then
                        errProc("frmMT10-cmbshiZei_TextChanged", "税区分設定に失敗しました")
                        Exit Sub
                    End If
                End If
            End If

        Catch ex As Exception
            errProc("frmMT10_cmbshiZei_TextChanged", ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Single entry point for saving. The active tab decides which code box and FT10010 value
    ''' apply, and the checked mode button chooses insert, update or delete. Every path runs
    ''' dataCheck before it touches the database. dataCheck returns the first problem as a message,
    ''' or Nothing when the input is complete, and is called a second time only to show that
    ''' message.
    ''' </summary>
    Private Sub toolstripUpd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim SQL As String = Nothing
        Dim msg As String = Nothing
        Dim tkType As String = Nothing
        Try

            ' Index 0 is the 仕入先 tab and matches FT10010 '1'; any other index takes the 出庫先 branch
            ' further down.
            If selTab.SelectedIndex = 0 Then
                ' VB compares Nothing as an empty string, so the code check below catches a blank
                ' box. A code made only of spaces passes it.
                If opent.Checked Then
                    'コードが入力されているかチェック
                    If shiCode.Text = Nothing Then
                        MsgBox("仕入先コードが未入力です", MsgBoxStyle.Exclamation, "取引先作成")
                        Exit Sub
                    End If

                    '空項目チェック
                    If dataCheck() <> Nothing Then
                        MsgBox(dataCheck(), MsgBoxStyle.Exclamation, "取引先作成")
                    Else
                        ' The duplicate check looks for a row with the same FT10010 and code.
                        ' insSQL runs only when none exists, and after a successful insert the
                        ' cursor goes back to the code box for the next entry.
                        SQL = "select * from FT10 where FT10010 = '1'"
                        SQL &= " and FT10020 = '" & sqlText(shiCode.Text) & "'"

                        'コードの存在チェック
                        If FETCHCLS.existCheck(SQL) = False Then
                            'データ追加処理
                            If insSQL() Then
                                shiCode.Focus()
                            Else
                                errProc("frmMT10-toolstripUpd_Click", "ﾃﾞｰﾀ追加に失敗しました。")
                                Exit Sub
                            End If
                        Else
                            MsgBox("コードが重複しています", MsgBoxStyle.Exclamation, "取引先作成")
                            Exit Sub
                        End If
                    End If

                ElseIf opsyu.Checked Then
                    '空項目チェック
                    If dataCheck() <> Nothing Then
                        MsgBox(dataCheck, MsgBoxStyle.Exclamation, "取引先作成")
                        Exit Sub
                    Else
                        If updSQL() = False Then
                            errProc("frmMT10-toolstripUpd_Click", "ﾃﾞｰﾀ修正に失敗しました。")
                            Exit Sub
                        End If
                    End If

                ElseIf opdel.Checked Then
                    '空項目チェック
                    If dataCheck() <> Nothing Then
                        MsgBox(dataCheck, MsgBoxStyle.Exclamation, "取引先作成")
                        Exit Sub
                    Else
                        '取引区分判定
                        If selTab.SelectedIndex = 0 Then
                            ' A supplier cannot be deleted while FZ50 has rows with its code and
                            ' FZ50010 up to '4'. The comparison is on text, which orders
                            ' single-digit values the same way as numbers.
                            tkType = "仕入先"
                            '仕入処理で使用中の場合
                            SQL = "select * from FZ50 where FZ50010 <= '4'"
                            SQL &= " and FZ50070 = '" & sqlText(shiCode.Text) & "'"

                            If FETCHCLS.existCheck(SQL) Then
                                MsgBox("仕入ﾃﾞｰﾀに登録済みの為、削除不可です。", MsgBoxStyle.Exclamation, "取引先作成")
                                Exit Sub
                            End If
                        Else
                            tkType = "出庫先"
                            '出庫先で，起票済みの場合
                            SQL = "select * from FZ50 where FZ50010 = '5'"
                            SQL &= " and FZ50070 = '" & sqlText(shiCode.Text) & "'"

                            If FETCHCLS.existCheck(SQL) Then
                                MsgBox("出庫ﾃﾞｰﾀに登録済みの為、削除不可です。", MsgBoxStyle.Exclamation, "取引先作成")
                                Exit Sub
                            End If
                        End If

                        ' Deletion asks for confirmation first. The answer is kept as text and
                        ' compared with vbYes, so No leaves the row in place and ends the handler
                        ' without a message.
                        msg = MsgBox(tkType & "削除を実行します", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, "取引先作成")
                        If msg = vbYes Then

                            If delSQL() = False Then
                                errProc("frmMT10-toolstripUpd_Click", "ﾃﾞｰﾀ削除に失敗しました。")
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            Else

                ' Second tab: the same register, modify and delete flow against FT10010 '2', with
                ' syuCode as the key.
                If opent.Checked Then
                    'コードが入力されているかチェック
                    If syuCode.Text = Nothing Then
                        MsgBox("出庫先コードが未入力です", MsgBoxStyle.Exclamation, "取引先作成")
                        Exit Sub
                    End If

                    '空項目チェック
                    If dataCheck() <> Nothing Then
                        MsgBox(dataCheck(), MsgBoxStyle.Exclamation, "取引先作成")
                        Exit Sub
                    Else
                        ' After a successful insert here, the cursor moves only through initClr,
                        ' which focuses syuCode in register mode.
                        SQL = "select * from FT10 where FT10010 = '2'"
                        SQL &= " and FT10020 = '" & sqlText(syuCode.Text) & "'"

                        'コードの存在チェック
                        If FETCHCLS.existCheck(SQL) = False Then
                            'データ追加処理
                            If Not insSQL() Then
                                errProc("frmMT10-toolstripUpd_Click", "ﾃﾞｰﾀ追加に失敗しました。")
                                Exit Sub
                            End If
                        Else
                            MsgBox("コードが重複しています", MsgBoxStyle.Exclamation, "取引先作成")
                            Exit Sub
                        End If
                    End If

                ElseIf opsyu.Checked Then
                    '空項目チェック
                    If dataCheck() <> Nothing Then
                        MsgBox(dataCheck, MsgBoxStyle.Exclamation, "取引先作成")
                        Exit Sub
                    Else
                        '処理
                        If updSQL() = False Then
                            errProc("frmMT10-toolstripUpd_Click", "ﾃﾞｰﾀ修正に失敗しました。")
                            Exit Sub
                        End If
                    End If

                ElseIf opdel.Checked Then
                    '空項目チェック
                    If dataCheck() <> Nothing Then
                        MsgBox(dataCheck, MsgBoxStyle.Exclamation, "取引先作成")
                        Exit Sub
                    Else
                        '出庫先で，起票済みの場合
                        SQL = "select * from FZ50 where FZ50010 = '5'"
                        SQL &= " and FZ50070 = '" & sqlText(syuCode.Text) & "'"

                        ' Any FZ50 row of type '5' that uses this code blocks the delete before
                        ' the confirmation is shown.
                        If FETCHCLS.existCheck(SQL) Then
                            MsgBox("出庫ﾃﾞｰﾀに登録済みの為、削除不可です。", MsgBoxStyle.Exclamation, "取引先作成")
                            Exit Sub
                        Else
                            msg = MsgBox("取引先削除を実行します", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, "取引先作成")
                            If msg = vbYes Then

                                If delSQL() = False Then
                                    errProc("frmMT10-toolstripUpd_Click", "ﾃﾞｰﾀ削除に失敗しました。")
                                    Exit Sub
                                End If
                            End If
                        End If

                    End If
                End If

            End If

        Catch ex As Exception
            errProc("frmMT10-toolstripUpd_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Confirms and runs the Excel export for the visible tab. tkType has one label per tab, so its
    ''' index follows selTab.SelectedIndex, 0 or 1.
    ''' </summary>
    Private Sub toolstripExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim tkType(1) As String
        Dim msg As String
        tkType(0) = "仕入先"
        tkType(1) = "出庫先"
        msg = Nothing

        Try
            msg = MsgBox(tkType(selTab.SelectedIndex) & "のExcel出力を開始します", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "取引先作成")

            If msg = vbYes Then
                If sheetPrint() = False Then
                    errProc("frmMT10-toolstripExcel_Click", "一覧表のExcel出力に失敗しました。")
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            errProc("frmMT10-toolstripExcel_Click", ex.ToString)
        End Try

    End Sub

    Private Sub toolstripEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.Close()
        Catch ex As Exception
            errProc("frmMT10-toolstripEnd_Click", ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Redraws tklist for the newly chosen tab from the cached lists without fetching again. The
    ''' editors are not cleared here.
    ''' </summary>
    Private Sub selTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles selTab.Click
        Try
            If ft10listDisp() = False Then
                errProc("frmMT10-selTab_Click", "ﾘｽﾄ表示に失敗しました。")
            End If

        Catch ex As Exception
            errProc("frmMT10-selTab_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Switching to register mode clears the editors, empties the list through ft10listDisp and
    ''' unlocks the code box through txtLock. It then puts the cursor in the code box of the active
    ''' tab.
    ''' </summary>
    Private Sub opent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opent.Click
        Try
            If initClr() Then
                'ﾃﾞｰﾀ表示処理
                If ft10listDisp() = False Then
                    errProc("frmMT10-opent_Click", "ﾘｽﾄ表示に失敗しました。")
                    Exit Sub
                End If
                If txtLock() Then
                    If selTab.SelectedIndex = 0 Then
                        shiCode.Focus()
                    Else
                        syuCode.Focus()
                    End If
                Else
                    errProc("frmMT10-opent_Click", "ﾃｷｽﾄﾛｯｸに失敗しました。")
                    Exit Sub
                End If
            Else
                errProc("frmMT10-opnet_Click", "初期化に失敗しました。")
                Exit Sub
            End If
        Catch ex As Exception
            errProc("frmMT10-opent_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Modify mode follows the same sequence. Here ft10listDisp fills the list, and txtLock makes
    ''' the code box read-only because updSQL finds the row by that code.
    ''' </summary>
    Private Sub opsyu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opsyu.Click
        Try
            If initClr() = False Then
                errProc("frmMT10-opsyu_Click", "初期化に失敗しました。")
                Exit Sub
            Else
                'ﾃﾞｰﾀ表示処理
                If ft10listDisp() = False Then
                    errProc("frmMT10-opsyu_Click", "ﾘｽﾄ表示に失敗しました。")
                    Exit Sub
                End If
                If txtLock() = False Then
                    errProc("frmMT10-opsyu_Click", "ﾃｷｽﾄﾛｯｸに失敗しました。")
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            errProc("frmMT10-opsyu_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' This handler runs after opdel is already checked, so initClr sees delete mode when it sets
    ''' up chktkSel.
    ''' </summary>
    Private Sub opdel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opdel.Click
        Try

            If initClr() = False Then
                errProc("frmMT10-opdel_Click", "初期化に失敗しました。")
                Exit Sub
            Else
                'ﾃﾞｰﾀ表示処理
                If ft10listDisp() = False Then
                    errProc("frmMT10-opdel_Click", "ﾘｽﾄ表示に失敗しました。")
                    Exit Sub
                End If
                If txtLock() = False Then
                    errProc("frmMT10-opdel_Click", "ﾃｷｽﾄﾛｯｸに失敗しました。")
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            errProc("frmMT10-opdel_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing tklist raises this event with nothing selected, and the count check keeps that from
    ''' triggering a lookup. tklist.Text is the selected line, and its first 13 characters hold the
    ''' padded code that dataDisp extracts.
    ''' </summary>
    Private Sub tklist_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tklist.SelectedIndexChanged
        Try
            If tklist.SelectedIndices.Count > 0 Then
                If dataDisp(tklist.Text) Then
                    tklist.Focus()
                Else
                    errProc("frmMT10-tklist_SelectedIndexChanged", "選択ﾃﾞｰﾀ表示に失敗しました。")
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            errProc("frmMT10-kenlist_SelectedIndexChanged", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The two rounding combos can be edited only while this box is checked. initClr disables them
    ''' again on every reset, and hDataSet fills them without changing Enabled.
    ''' </summary>
    Private Sub chktkSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chktkSel.Click
        Try
            If chktkSel.Checked Then
                cmbtkKh.Enabled = True
                cmbtkZh.Enabled = True
            Else
                cmbtkKh.Enabled = False
                cmbtkZh.Enabled = False
            End If
        Catch ex As Exception
            errProc("frmMT10-chktkSel_Click", ex.ToString)
        End Try

    End Sub

    '***　関数　***
    Private Function initClr() As Boolean
        ' Resets the editors of the active tab. On the first tab it rebuilds the closing day,
        ' sight, day, tax and rounding combos with "--" as the first selected entry, meaning no
        ' value; the *Set helpers save that as a space or "000". Exceptions are rethrown, so
        ' callers receive either True or an exception in their own Catch.
        Dim colIndex As Integer = 0
        Dim ItmArray() As String = {}
        Try

            '検索条件表示
            With cmbJyo
                ' Clearing and selecting items raises SelectedIndexChanged, which would refetch both
                ' lists from the database. The handler is detached for the rebuild and attached again
                ' afterwards.
                RemoveHandler cmbJyo.SelectedIndexChanged, AddressOf cmbJyo_TextChanged
                .Items.Clear()
                .Items.Add("コード")
                .Items.Add("フリガナ")
                .SelectedIndex = 0
                AddHandler cmbJyo.SelectedIndexChanged, AddressOf cmbJyo_TextChanged
            End With


            '仕入でコード・フリガナをクリア
            If selTab.SelectedIndex = 0 Then
                ' Only the active tab's editors are cleared; the other tab keeps whatever it
                ' showed.
                shiCode.Text = Nothing
                shiName.Text = Nothing
                shiFuri.Text = Nothing


                '締日を入力
                With cmbtkShime
                    .Items.Clear()
                    .Items.Add("--")
                End With

                ' The closing-day combo lists the FS42 master in FS42010 order, as formatted by
                ' shimeChar. With no master rows only "--" is added, no SelectedIndex is set, and
                ' kSet saves the empty text as a space.
                If FS42ArrayList.Count <> 0 Then
                    With cmbtkShime
                        For colIndex = 0 To FS42ArrayList.Count - 1
                            .Items.Add(shimeChar(FS42ArrayList.Item(colIndex).FS42010R))
                        Next
                        .SelectedIndex = 0
                    End With
                End If

                'Ver1.5.0 税通知スライド対応
                '約定を入力
                ItmArray = {"当月", "翌月", "翌々", "3ケ月", "4ケ月"}
                ' A sight's position in this list is its stored digit: ySet returns the index, so
                ' 当月 is saved as "0" and 4ケ月 as "4".
                With cmbtkSight
                    .Items.Clear()
                    .Items.Add("--")
                    For colIndex = LBound(ItmArray) To UBound(ItmArray)
                        .Items.Add(ItmArray(colIndex))
                    Next
                    .SelectedIndex = 0
                End With

                '約定日を入力
                ItmArray = {"05", "10", "15", "20", "25", "末"}

                ' The day entries are saved in FT10120 after the sight digit exactly as shown,
                ' except 末, which kSet saves as "31".
                With cmbtkDay
                    .Items.Clear()
                    .Items.Add("--")
                    For colIndex = LBound(ItmArray) To UBound(ItmArray)
                        .Items.Add(ItmArray(colIndex))
                    Next
                    .SelectedIndex = 0
                End With

                '税通知を入力
                ItmArray = {"伝票", "請求", "非課税"}
                ' If cmbtkZei_TextChanged stayed attached, clearing and reselecting the tax combo
                ' would run zeiInpCheck and query FZ50 during a plain reset.
                RemoveHandler cmbtkZei.SelectedIndexChanged, AddressOf cmbtkZei_TextChanged
                With cmbtkZei
                    .Items.Clear()
                    .Items.Add("--")
                    For colIndex = LBound(ItmArray) To UBound(ItmArray)
                        .Items.Add(ItmArray(colIndex))
                    Next
                    .SelectedIndex = 0
                End With
                AddHandler cmbtkZei.SelectedIndexChanged, AddressOf cmbtkZei_TextChanged

                '期首残高
                txttkZan.Text = 0
                '項目標示処理
                If opdel.Checked = True Then
                    ' In delete mode the checkbox is unchecked and disabled, so the rounding
                    ' combos cannot be enabled. The other modes enable it again.
                    With chktkSel
                        .Checked = False
                        .Enabled = False
                    End With
                Else
                    chktkSel.Checked = False
                    chktkSel.Enabled = True
                End If
                '項目の初期化
                ItmArray = {"四捨五入", "切捨て", "切上げ"}
                '金額
                With cmbtkKh
                    ' Both rounding combos share this list. hSet saves the 1-based position, so
                    ' 四捨五入 is "1", 切捨て "2" and 切上げ "3", and "--" is saved as "000".
                    .Items.Clear()
                    .Items.Add("--")
                    For colIndex = LBound(ItmArray) To UBound(ItmArray)
                        .Items.Add(ItmArray(colIndex))
                    Next
                    .SelectedIndex = 0
                    .Enabled = False
                End With
                '税額
                With cmbtkZh
                    .Items.Clear()
                    .Items.Add("--")
                    For colIndex = LBound(ItmArray) To UBound(ItmArray)
                        .Items.Add(ItmArray(colIndex))
                    Next
                    .SelectedIndex = 0
                    .Enabled = False
                End With

                If opent.Checked = True Then
                    shiCode.Focus()
                End If

                '出庫先でコード・フリガナをクリア
            Else
                ' The second tab has no combos, so only its three text boxes are cleared.
                syuCode.Text = Nothing
                syuName.Text = Nothing
                syuFuri.Text = Nothing
                If opent.Checked = True Then
                    syuCode.Focus()
                End If
            End If
            initClr = True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills tklist for the active tab and mode from the two caches. Both caches are fetched
    ''' together, ordered by sortKeySetMT10, when the supplier cache is empty or bool更新 is True;
    ''' otherwise the cached rows are reused. The fetch results are not checked.
    ''' </summary>
    Private Function ft10listDisp(Optional ByVal bool更新 As Boolean = False) As Boolean
        Dim fetchResult As Boolean
        Dim idxCnt As Integer = 0
        Dim SQL As String = Nothing

        Try
            ' The test looks only at nyuArray. If there are no suppliers, the cache stays empty
            ' and every later call fetches both lists again.
            If nyuArray.Count = 0 Or bool更新 Then
                SQL = "select * from FT10 where FT10010 = '1' order by " & sortKeySetMT10()
                '全取得
                fetchResult = FETCHCLS.fetchFT10(SQL, nyuArray)
                SQL = Nothing

                SQL = "select * from FT10 where FT10010 = '2' order by " & sortKeySetMT10()
                '全取得
                fetchResult = FETCHCLS.fetchFT10(SQL, syuArray)
            End If

            If selTab.SelectedIndex = 0 Then
                ' Register mode shows an empty list, so tklist_SelectedIndexChanged has nothing it
                ' could load over the record being typed.
                If opent.Checked Then
                    tklist.Items.Clear()
                    shiCode.Focus()
                ElseIf nyuArray.Count = 0 Then
                    tklist.Items.Clear()
                Else
                    ' Each line is the code padded to 13 characters, followed by the name. For
                    ' code "A01" the line starts with "A01" and ten spaces, and dataDisp gets
                    ' "A01" back by taking the left 13 characters and trimming them. The round
                    ' trip depends on codes being no longer than 13 characters.
                    With tklist
                        .Items.Clear()
                        .BeginUpdate()
                        For idxCnt = 0 To nyuArray.Count - 1
                            .Items.Add(String.Format(nyuArray.Item(idxCnt).FT10020R.PadRight(13)) & nyuArray.Item(idxCnt).FT10030R)
                        Next
                        .EndUpdate()
                        .Focus()
                    End With
                End If
            Else
                If opent.Checked Then
                    tklist.Items.Clear()
                    syuCode.Focus()
                ElseIf syuArray.Count = 0 Then
                    tklist.Items.Clear()
                Else
                    With tklist
                        .Items.Clear()
                        .BeginUpdate()
                        For idxCnt = 0 To syuArray.Count - 1
                            .Items.Add(String.Format(syuArray.Item(idxCnt).FT10020R.PadRight(13)) & syuArray.Item(idxCnt).FT10030R)
                        Next
                        .EndUpdate()
                        .Focus()
                    End With
                End If
            End If
            ft10listDisp = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads one row again from the database, using FT10010 and the code cut from the list line
    ''' rather than the cache, and copies it into the active tab's editors. If the fetch fails, the
    ''' error is reported and the editors keep their previous values, but the function still returns
    ''' True.
    ''' </summary>
    Private Function dataDisp(ByVal listData As String) As Boolean
        Dim SQL As String = Nothing
        Dim RdArr As New ArrayList
        Dim idxCnt As Integer = 0
        Try
            If selTab.SelectedIndex = 0 Then
                SQL = "select * from FT10 where FT10010 = '1'"
                SQL &= " and FT10020 = '" & sqlText(Trim(Strings.Left(listData, 13))) & "'"


                If FETCHCLS.fetchFT10(SQL, RdArr) = False Then
                    errProc("frmMT10-DataDisp", "表示ﾃﾞｰﾀ取得に失敗しました。")
                Else
                    ' The balance is shown with "###,##0", so 1234567 appears as "1,234,567" and 0
                    ' as "0". CLng in insSQL and updSQL reads the grouped text back as 1234567.
                    shiCode.Text = RdArr.Item(0).FT10020R
                    shiName.Text = RdArr.Item(0).FT10030R
                    ' The closing-day, terms and tax helpers form one ElseIf chain: a failure is
                    ' reported and the helpers after it are skipped. The balance and rounding
                    ' values below are set either way.
                    shiFuri.Text = RdArr.Item(0).FT10040R
                    '締日データをセット
                    If shimeDataSet(cmbtkShime, RdArr.Item(0).FT10110R) = False Then
                        errProc("frmMT10-dataDisp", "締日の表示に失敗しました。")
                        '約定データをセット
                    ElseIf yakuDataSet(cmbtkSight, cmbtkDay, RdArr.Item(0).FT10120R) = False Then
                        errProc("frmMT10-dataDisp", "約定の表示に失敗しました。")
                        '税通知データをセット
                    ElseIf zeiDataSet(cmbtkZei, RdArr.Item(0).FT10130R) = False Then
                        errProc("frmMT10-dataDisp", "税通知の表示に失敗しました。")
                    End If
                    '期首残高セット
                    txttkZan.Text = Format(RdArr.Item(0).FT10160R, "###,##0")
                    '端数処理データセット
                    If hDataSet(cmbtkKh, cmbtkZh, RdArr.Item(0).FT10140R, RdArr.Item(0).FT10150R) = False Then
                        errProc("frmMT10-dataDisp", "端数処理設定に失敗しました。")
                    End If
                End If

            Else
                SQL = "select * from FT10 where FT10010 = '2'"
                SQL &= " and FT10020 = '" & sqlText(Trim(Strings.Left(listData, 13))) & "'"


                If FETCHCLS.fetchFT10(SQL, RdArr) = False Then
                    errProc("frmMT10-DataDisp", "表示ﾃﾞｰﾀ取得に失敗しました。")
                Else
                    syuCode.Text = RdArr.Item(0).FT10020R
                    syuName.Text = RdArr.Item(0).FT10030R
                    syuFuri.Text = RdArr.Item(0).FT10040R
                End If

            End If

            dataDisp = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' In modify and delete mode, makes the active tab's code box read-only and removes it from the
    ''' tab order, because updSQL and delSQL find the row by the code in that box. Register mode
    ''' makes the box editable again. Only the active tab's box is changed.
    ''' </summary>
    Private Function txtLock() As Boolean

        Try
            If selTab.SelectedIndex = 0 Then
                If opsyu.Checked Or opdel.Checked Then
                    With shiCode
                        .ReadOnly = True
                        .TabStop = False
                    End With
                Else
                    With shiCode
                        .ReadOnly = False
                        .TabStop = True
                    End With
                End If
            Else
                If opsyu.Checked Or opdel.Checked Then
                    With syuCode
                        .ReadOnly = True
                        .TabStop = False
                    End With
                Else
                    With syuCode
                        .ReadOnly = False
                        .TabStop = True
                    End With
                End If
            End If
            txtLock = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the message for the first problem found, checking code, name and kana in that order,
    ''' plus a numeric balance on the first tab only; Nothing means the input can be saved.
    ''' IsNumeric accepts grouped text such as "12,345", which CLng later turns into 12345.
    ''' </summary>
    Private Function dataCheck() As String
        Dim msgStr As String = Nothing
        Dim msg As String = Nothing

        Try
            If selTab.SelectedIndex = 0 Then
                '仕入先名・フリガナ空白チェック
                If shiCode.Text = Nothing Then
                    msgStr = "仕入先コードが未入力です"
                ElseIf shiName.Text = Nothing Then
                    msgStr = "仕入先名が未入力です"
                ElseIf shiFuri.Text = Nothing Then
                    msgStr = "仕入先フリガナが未入力です"
                ElseIf IsNumeric(txttkZan.Text) = False Then
                    msgStr = "残高は数値で入力します"
                End If

            Else
                '出荷場所名・フリガナ空白チェック
                If syuCode.Text = Nothing Then
                    msgStr = "出庫先コードが未入力です"
                ElseIf syuName.Text = Nothing Then
                    msgStr = "出庫先名が未入力です"
                ElseIf syuFuri.Text = Nothing Then
                    msgStr = "出庫先フリガナが未入力です"
                End If
            End If

            Return msgStr

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Decides whether the tax combo may keep its new value. When FZ50 has no type '3' row for the
    ''' supplier, it returns True at once. Otherwise it compares the stored FT10130, with a blank
    ''' replaced by FC00180Z, against cmbZeiSelectedVal of the combo text and returns False when
    ''' they differ. A blank stored code and a "--" choice both map to FC00180Z and so count as
    ''' unchanged.
    ''' </summary>
    Private Function zeiInpCheck() As Boolean
        Dim SQL As String = Nothing
        Dim RdArr As New ArrayList
        Dim zeiCode As String = Nothing

        Try
            If selTab.SelectedIndex = 0 Then
                '当該取引先で伝票が起票されているか
                SQL = "select * from FZ50 where FZ50010 = '3'"
                SQL &= " and FZ50070 = '" & sqlText(Trim(shiCode.Text)) & "'"

                If FETCHCLS.existCheck(SQL) = False Then
                    Return True
                End If

                SQL = Nothing

                SQL = "select * from FT10 where FT10010 = '1'"
                SQL &= " and FT10020 = '" & sqlText(Trim(shiCode.Text)) & "'"
                If FETCHCLS.fetchFT10(SQL, RdArr) Then
                    If RdArr.Item(0).FT10130R = " " Then
                        zeiCode = FC00180Z
                    Else
                        zeiCode = RdArr.Item(0).FT10130R
                    End If

                    If zeiCode <> cmbZeiSelectedVal(cmbtkZei.Text) Then
                        zeiInpCheck = False
                    Else
                        zeiInpCheck = True
                    End If
                Else
                    ' When the supplier row cannot be read, the error is reported and the function
                    ' returns the default False, which also refuses the change.
                    errProc("frmMT10-zeiInpCheck", "仕入先取得に失敗しました")
                    Exit Function
                End If
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps the tax combo text to a stored code the same way zSet does: "伝票" to "1", "請求" to "2"
    ''' and "非課税" to "3". For "--" or any other text it returns FC00180Z instead of a space, so the
    ''' result can be compared with zeiInpCheck's substituted code.
    ''' </summary>
    Private Function cmbZeiSelectedVal(ByVal cmbText As String) As String
        Dim rtnvalue As String = Nothing
        Try
            If cmbText = "伝票" Then
                rtnvalue = "1"
            ElseIf cmbText = "請求" Then
                rtnvalue = "2"
            ElseIf cmbText = "非課税" Then
                rtnvalue = "3"
            Else
                rtnvalue = FC00180Z
            End If

            Return rtnvalue

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one INSERT that fills all sixteen FT10 columns for the active tab. The result starts
    ''' as True and becomes False only when exeSQL fails. On success initClr clears the editors for
    ''' the next entry; the list is not redrawn, because register mode keeps it empty.
    ''' </summary>
    Private Function insSQL() As Boolean
        Dim SQL As String = Nothing
        Dim exeResult As Boolean

        Try
            insSQL = True

            If selTab.SelectedIndex = 0 Then
                SQL = "insert into FT10(FT10010,FT10020,FT10030,FT10040,FT10050,FT10060,FT10070,FT10080,"
                SQL &= "FT10090,FT10100,FT10110,FT10120,FT10130,FT10140,FT10150,FT10160"
                SQL &= ") values ("
                SQL &= "'1',"
                ' The code is trimmed, and sqlText doubles its quotes. The kana is converted to
                ' katakana and passed through spaceSet before it is quoted.
                SQL &= "'" & sqlText(Trim(shiCode.Text)) & "',"
                SQL &= "'" & sqlText(shiName.Text) & "',"
                SQL &= "'" & sqlText(spaceSet(StrConv(shiFuri.Text, VbStrConv.Katakana, 0))) & "',"
                ' FT10050 to FT10100 are written as single spaces; nothing in this form sets them
                ' later.
                SQL &= "' ',"
                SQL &= "' ',"
                SQL &= "' ',"
                SQL &= "' ',"
                SQL &= "' ',"
                SQL &= "' ',"
                ' Stored codes: the closing day through kSet, and FT10120 as the sight digit
                ' followed by the day, so 翌月 with 末 gives "1" & "31" = "131". The tax notice is
                ' stored through zSet and each rounding choice through hSet.
                SQL &= "'" & kSet(cmbtkShime.Text) & "',"
                SQL &= "'" & ySet(cmbtkSight.Text) & kSet(cmbtkDay.Text) & "',"
                SQL &= "'" & zSet(cmbtkZei.Text) & "',"
                SQL &= "'" & hSet(cmbtkKh.Text) & "',"
                SQL &= "'" & hSet(cmbtkZh.Text) & "',"
                ' The balance goes in as an unquoted number from CLng after dataCheck has required
                ' numeric text. CLng rounds fractions to the nearest even value, so "12.5" is
                ' stored as 12.
                SQL &= CLng(txttkZan.Text) & ")"

                exeResult = FETCHCLS.exeSQL(SQL, "nyu", nyuArray)
            Else
                SQL = "insert into FT10(FT10010,FT10020,FT10030,FT10040,FT10050,FT10060,FT10070,FT10080,"
                SQL &= "FT10090,FT10100,FT10110,FT10120,FT10130,FT10140,FT10150,FT10160"
                SQL &= ") values ("
                SQL &= "'2',"
                SQL &= "'" & sqlText(Trim(syuCode.Text)) & "',"
                SQL &= "'" & sqlText(syuName.Text) & "',"
                SQL &= "'" & sqlText(spaceSet(StrConv(syuFuri.Text, VbStrConv.Katakana, 0))) & "',"

                ' For the second tab, the eleven columns FT10050 through FT10150 are spaces and
                ' the balance is 0.
                SQL &= "' ',"
                SQL &= "' ',"
                SQL &= "' ',"
                SQL &= "' ',"
                SQL &= "' ',"
                SQL &= "' ',"
                SQL &= "' ',"
                SQL &= "' ',"
                SQL &= "' ',"
                SQL &= "' ',"
                SQL &= "' ',"
                SQL &= 0 & ")"

                exeResult = FETCHCLS.exeSQL(SQL, "syu", syuArray)
            End If

            If exeResult Then
                If initClr() = False Then
                    errProc("frmMT10-insSQL", "初期化に失敗しました。")
                End If
            Else
                insSQL = False
                Exit Function
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Updates the row keyed by FT10010 and the code in the read-only code box. It then, in order,
    ''' pushes the values into frmInpDen through inUpdate, clears the editors and redraws the list.
    ''' Failures in those later steps are reported but still return True; only a failed UPDATE
    ''' returns False.
    ''' </summary>
    Private Function updSQL() As Boolean
        Dim SQL As String = Nothing
        Dim exeResult As Boolean

        Try

            If selTab.SelectedIndex = 0 Then
                SQL = "update FT10 set FT10030 = '" & sqlText(shiName.Text) & "',"
                SQL &= "FT10040 = '" & sqlText(spaceSet(StrConv(shiFuri.Text, VbStrConv.Katakana, 0))) & "',"

                SQL &= "FT10110 = '" & kSet(cmbtkShime.Text) & "',"
                SQL &= "FT10120 = '" & ySet(cmbtkSight.Text) & kSet(cmbtkDay.Text) & "',"
                SQL &= "FT10130 = '" & zSet(cmbtkZei.Text) & "',"
                SQL &= "FT10140 = '" & hSet(cmbtkKh.Text) & "',"
                SQL &= "FT10150 = '" & hSet(cmbtkZh.Text) & "',"
                SQL &= "FT10160 = " & CLng(txttkZan.Text)
                SQL &= " where FT10010 = '1'"
                SQL &= " and FT10020 = '" & sqlText(shiCode.Text) & "'"

                exeResult = FETCHCLS.exeSQL(SQL, "nyu", nyuArray)
            Else
                ' On the second tab only the name and kana change.
                SQL = "update FT10 set FT10030 = '" & sqlText(syuName.Text) & "',"
                SQL &= "FT10040 = '" & sqlText(spaceSet(StrConv(syuFuri.Text, VbStrConv.Katakana, 0))) & "'"

                SQL &= " where FT10010 = '2'"
                SQL &= " and FT10020 = '" & sqlText(syuCode.Text) & "'"

                exeResult = FETCHCLS.exeSQL(SQL, "syu", syuArray)
            End If

            If exeResult = False Then
                Return False
            Else
                '起票中の場合に，更新をかける
                If inUpdate() = False Then
                    errProc("frmMT10-updSQL", "伝票更新処理に失敗しました。")
                Else
                    If initClr() = False Then
                        errProc("frmMT10-udpSQL", "初期化に失敗しました。")
                    Else
                        'リスト表示処理
                        If ft10listDisp() = False Then
                            errProc("frmMT10-updSQL", "ﾃﾞｰﾀ再表示に失敗しました。")
                        End If
                    End If
                End If
            End If
            updSQL = True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Acts only when frmInpDen exists, holds a partner code, shows DenTab 0 or 1, and that code
    ''' equals the supplier just saved on the first tab. It then copies name, closing day, terms and
    ''' tax into that form and has totalCmp recalculate for the date built from its year, month and
    ''' day combos joined by sMark. Any exception makes the result False instead of propagating.
    ''' </summary>
    Private Function inUpdate() As Boolean
        Dim inDataStr As String = Nothing

        Try
            inUpdate = True
            If Not frmInpDen Is Nothing Then
                If frmInpDen.txtTrCode.Text <> Nothing Then
                    inDataStr = frmInpDen.cmbNen.Text & sMark & frmInpDen.cmbMonth.Text & sMark & frmInpDen.cmbDay.Text
                    If selTab.SelectedIndex = 0 AndAlso _
                    frmInpDen.DenTab.SelectedIndex <= 1 AndAlso _
                     frmInpDen.txtTrCode.Text = shiCode.Text Then
                        With frmInpDen
                            '情報をセット
                            .txtTrName.Text = shiName.Text
                            If cmbtkShime.Text <> "--" Then
                                .txtTrShime.Text = shimeChar(cmbtkShime.Text)
                            End If

                            If cmbtkSight.Text <> "--" Then
                                ' The terms text is the sight and the day followed by 日, so 翌月 and
                                ' 10 give "翌月10日". A "--" sight clears the field.
                                .txtTrYaku.Text = cmbtkSight.Text & cmbtkDay.Text & "日"
                            Else
                                .txtTrYaku.Text = Nothing
                            End If
                            If cmbtkZei.Text <> "--" Then
                                .txtTrZei.Text = cmbtkZei.Text
                            Else
                                ' A "--" tax choice shows whatever zeiName returns for a blank
                                ' code.
                                .txtTrZei.Text = zeiName(" ", False)
                            End If
                        End With
                        If totalCmp(frmInpDen.DenTab.SelectedIndex, inDataStr) = False Then
                            errProc("frmMT10-inUpdate", "合計計算に失敗しました")
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            inUpdate = False
        End Try
    End Function

    ''' <summary>
    ''' Deletes the row keyed by FT10010 and the code box, then clears the editors and redraws the
    ''' list; the ElseIf chain skips the redraw when initClr fails. The FZ50 checks happen in the
    ''' caller before this runs. Only a failed DELETE returns False.
    ''' </summary>
    Private Function delSQL() As Boolean
        Dim SQL As String = Nothing
        Dim exeResult As Boolean
        Try

            If selTab.SelectedIndex = 0 Then
                SQL = "delete from FT10 where FT10010 = '1'"
                SQL &= " and FT10020 = '" & sqlText(shiCode.Text) & "'"

                exeResult = FETCHCLS.exeSQL(SQL, "nyu", nyuArray)
            Else
                SQL = "delete from FT10 where FT10010 = '2'"
                SQL &= " and FT10020 = '" & sqlText(syuCode.Text) & "'"

                exeResult = FETCHCLS.exeSQL(SQL, "syu", syuArray)
            End If

            If exeResult = False Then
                Return False
            ElseIf initClr() = False Then
                errProc("frmMT10-delSQL", "初期化に失敗しました。")
                'リスト表示処理
            ElseIf ft10listDisp() = False Then
                errProc("frmMT10-delSQL", "ﾃﾞｰﾀ再表示に失敗しました。")
            End If

            delSQL = True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exports the active tab's partners, ordered by code, to a new Excel workbook through
    ''' late-bound COM. Row 1 holds the title, row 2 the headers, and entry idxCnt goes to sheet row
    ''' idxCnt + 3. The local nyuArray hides the field of the same name, so the export uses its own
    ''' fetch and leaves the cache untouched. A False fetch result is shown as having nothing to
    ''' print.
    ''' </summary>
    Private Function sheetPrint() As Boolean
        Dim nyuArray As New ArrayList
        Dim idxCnt As Integer = 0
        Dim objApp As New Object()
        Dim SQL As String = Nothing

        Try
            If selTab.SelectedIndex = 0 Then
                SQL = "select * from FT10"
                SQL &= " where FT10010 = '1'"
                SQL &= " order by FT10020"
                If FETCHCLS.fetchFT10(SQL, nyuArray) = False Then
                    MsgBox("印刷データがありません", MsgBoxStyle.Information, "取引先作成")
                Else
                    '処理中はｶｰｿﾙをｸﾞﾙｸﾞﾙに
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                    'ＥＸＣＥＬ起動
                    objApp = CreateObject("Excel.Application")
                    With objApp
                        .Workbooks.Add()    'ブック追加
                        With .Worksheets("Sheet1")
                            .Select()

                            With .Range(.Cells(1, 1), .Cells(1, 3))
                                .MergeCells = True
                                .HorizontalAlignment = xlCenter
                                .Value = "仕入先一覧"
                            End With

                            ' On the first tab the 端数 heading spans columns 8 and 9, above the
                            ' amount (金) and tax (税) rounding columns.
                            With .Range(.Cells(1, 8), .Cells(1, 9))
                                .MergeCells = True
                                .HorizontalAlignment = xlCenter
                                .Value = "端数"
                            End With

                            With .Range(.Cells(2, 1), .Cells(2, 2))
                                .HorizontalAlignment = xlCenter
                            End With

                            .Cells(2, 1).Value = "コード"
                            .Cells(2, 2).Value = "仕入先名"
                            .Cells(2, 3).Value = "フリガナ"
                            .Cells(2, 4).Value = "締日"
                            .Cells(2, 5).Value = "約定"
                            .Cells(2, 6).Value = "税通知"
                            .Cells(2, 7).Value = "期首残高"
                            .Cells(2, 8).Value = "金"
                            .Cells(2, 9).Value = "税"

                            'コード設定
                            For idxCnt = 0 To nyuArray.Count - 1
                                ' The text format "@" is set before the value, so codes such as
                                ' "007" keep their leading zeros instead of being turned into
                                ' numbers.
                                .Cells(idxCnt + 3, 1).NumberFormat = "@"
                                .Cells(idxCnt + 3, 1).Value = nyuArray.Item(idxCnt).FT10020R
                                .Cells(idxCnt + 3, 2).Value = nyuArray.Item(idxCnt).FT10030R
                                .Cells(idxCnt + 3, 3).Value = nyuArray.Item(idxCnt).FT10040R
                                .Range(.Cells(idxCnt + 3, 4), .Cells(idxCnt + 3, 5)).HorizontalAlignment = xlRight
                                .Cells(idxCnt + 3, 4).Value = shimeChar(nyuArray.Item(idxCnt).FT10110R)
                                ' FT10120 is split into its first character, the sight digit, and
                                ' the rest, the day. "131" becomes sightName("1"), which is 翌月,
                                ' followed by shimeChar("31").
                                .Cells(idxCnt + 3, 5).Value = sightName(Strings.Left(nyuArray.Item(idxCnt).FT10120R, 1)) & shimeChar(Strings.Right(nyuArray.Item(idxCnt).FT10120R, Len(nyuArray.Item(idxCnt).FT10120R) - 1))
                                .Cells(idxCnt + 3, 6).Value = zeiName(nyuArray.Item(idxCnt).FT10130R, False)
                                .Cells(idxCnt + 3, 7).Value = Format(nyuArray.Item(idxCnt).FT10160R, "###,##0")

                                ' hData turns the stored rounding codes back into names; "000" or
                                ' a space leaves the cell empty.
                                .Cells(idxCnt + 3, 8).Value = hData(nyuArray.Item(idxCnt).FT10140R)
                                .Cells(idxCnt + 3, 9).Value = hData(nyuArray.Item(idxCnt).FT10150R)

                                ' barDisp receives the current index and the total to show
                                ' progress. After the loop it is called with Nothing and the title
                                ' to remove the bar.
                                barDisp("仕入先一覧", idxCnt, nyuArray.Count, Nothing)
                            Next

                            ' Rows 1 and 2 are passed to printSetup as "$1:$2". A False result is
                            ' reported, and the export continues.
                            If printSetup(objApp.Worksheets("Sheet1"), "$1:$2", 0, 0) = False Then
                                errProc("frmMT10-sheetPrint", "ﾍﾟｰｼﾞ設定に失敗しました。")
                            End If

                            'フォントサイズと列幅の調整
                            With .UsedRange
                                .Font.Size = 10
                                .EntireColumn.AutoFit()
                            End With

                            '先頭行へカーソル移動
                            .Cells(3, 1).Select()

                            'バーを消す
                            barDisp(Nothing, 0, 0, "仕入先一覧")

                            '最後にまとめてアクティブ
                            .Activate()
                        End With
                        ' The workbook becomes visible only after it is filled, and the wait
                        ' cursor is reset once Excel is shown.
                        .Visible = True
                    End With
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                End If
            Else
                SQL = "select * from FT10"
                SQL &= " where FT10010 = '2'"
                SQL &= " order by FT10020"
                If FETCHCLS.fetchFT10(SQL, nyuArray) = False Then
                    MsgBox("印刷データがありません", MsgBoxStyle.Information, "取引先作成")
                Else
                    '処理中はｶｰｿﾙをｸﾞﾙｸﾞﾙに
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                    'ＥＸＣＥＬ起動
                    objApp = CreateObject("Excel.Application")
                    With objApp
                        .Workbooks.Add()    'ブック追加
                        With .Worksheets("Sheet1")
                            .Select()

                            With .Range(.Cells(1, 1), .Cells(1, 3))
                                .MergeCells = True
                                .HorizontalAlignment = xlCenter
                                .Value = "出庫先一覧"
                            End With

                            With .Range(.Cells(2, 1), .Cells(2, 2))
                                .HorizontalAlignment = xlCenter
                            End With

                            .Cells(2, 1).Value = "コード"
                            .Cells(2, 2).Value = "出庫先名"
                            .Cells(2, 3).Value = "フリガナ"

                            ' The second tab writes only the code, name and kana, with the same
                            ' row offset of 3.
                            For idxCnt = 0 To nyuArray.Count - 1
                                .Cells(idxCnt + 3, 1).NumberFormat = "@"
                                .Cells(idxCnt + 3, 1).Value = nyuArray.Item(idxCnt).FT10020R
                                .Cells(idxCnt + 3, 2).Value = nyuArray.Item(idxCnt).FT10030R
                                .Cells(idxCnt + 3, 3).Value = nyuArray.Item(idxCnt).FT10040R

                                barDisp("出庫先一覧", idxCnt, nyuArray.Count, Nothing)
                            Next

                            If printSetup(objApp.Worksheets("Sheet1"), "$1:$2", 0, 0) = False Then
                                errProc("frmMT10-sheetPrint", "ﾍﾟｰｼﾞ設定に失敗しました。")
                            End If

                            'フォントサイズと列幅の調整
                            With .UsedRange
                                .Font.Size = 10
                                .EntireColumn.AutoFit()
                            End With

                            '先頭行へカーソル移動
                            .Cells(3, 1).Select()

                            'バーを消す
                            barDisp(Nothing, 0, 0, "出庫先一覧")
                        End With
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        .Visible = True
                    End With
                    ' This branch releases the runtime's COM reference to Excel and forces a
                    ' collection after Excel is made visible. The Excel window stays open for the
                    ' user.
                    Marshal.ReleaseComObject(objApp)
                    objApp = Nothing
                    GC.Collect()
                End If
            End If


            sheetPrint = True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Attached in Load to the text boxes of the tab pages. Selecting the whole text on focus lets
    ''' typing replace the old value. TryCast gives Nothing for any other sender, which would raise
    ''' inside the With and be reported through errProc.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' TEXTBOX は System.Windows.Forms.TextBox に変換できる
        Dim txt As System.Windows.Forms.TextBox = TryCast(sender, System.Windows.Forms.TextBox)
        Try
            ' すべてを選択する 
            With txt
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            errProc("frmMT10-TextBox_GotFocus", ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the closing-day combo with the stored value as item 0, which is selected. The
    ''' stored code comes first ("--" when blank), then every other FS42 code in master order, then
    ''' "--" at the end when a value was stored. With master codes 10, 20 and 31 and a stored "20",
    ''' the items are the shimeChar texts of 20, 10 and 31 followed by "--". Exceptions turn into
    ''' False.
    ''' </summary>
    Private Function shimeDataSet(ByVal cmbName As ComboBox, ByVal shimeCode As String) As Boolean
        Dim idxCnt As Integer = 0
        Try
            shimeDataSet = True

            With cmbName
                .Items.Clear()
                If shimeCode = " " Then
                    .Items.Add("--")
                Else
                    .Items.Add(shimeChar(shimeCode))
                End If

                If FS42ArrayList.Count <> 0 Then
                    For idxCnt = 0 To FS42ArrayList.Count - 1
                        If FS42ArrayList.Item(idxCnt).FS42010R <> shimeCode Then
                            .Items.Add(shimeChar(FS42ArrayList.Item(idxCnt).FS42010R))
                        End If
                    Next
                    If shimeCode <> " " Then
                        .Items.Add("--")
                    End If
                End If
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            shimeDataSet = False
        End Try
    End Function

    ''' <summary>
    ''' Splits FT10120 into the sight digit (the first character) and the day (the rest), then
    ''' rebuilds both combos with the stored value first and selected. "131" gives 翌月 and 末, because
    ''' day "31" is shown as 末; two spaces give "--" in both. The digit indexes ItmArray through an
    ''' implicit conversion, so a character outside 0 to 4 raises and the function returns False.
    ''' </summary>
    Private Function yakuDataSet(ByVal cmbsightName As ComboBox, ByVal cmbdayName As ComboBox, ByVal sightCode As String) As Boolean
        Dim ItmArray() As String = {}
        Dim idxCnt As Integer = 0
        Dim dayChar As String = Nothing

        Try
            yakuDataSet = True

            If Strings.Right(sightCode, Len(sightCode) - 1) = "31" Then
                dayChar = "末"
            Else
                dayChar = Strings.Right(sightCode, Len(sightCode) - 1)
            End If

            ItmArray = {"当月", "翌月", "翌々", "3ケ月", "4ケ月"}
            With cmbsightName
                .Items.Clear()
                If Strings.Left(sightCode, 1) = " " Then
                    .Items.Add("--")
                Else
                    .Items.Add(ItmArray(Strings.Left(sightCode, 1)))
                End If

                For idxCnt = LBound(ItmArray) To UBound(ItmArray)
                    If Strings.Left(sightCode, 1) = " " Then
                        .Items.Add(ItmArray(idxCnt))
                    Else
                        If ItmArray(idxCnt) <> ItmArray(Strings.Left(sightCode, 1)) Then
                            .Items.Add(ItmArray(idxCnt))
                        End If
                    End If
                Next

                If dayChar <> " " Then
                    .Items.Add("--")
                End If
                .SelectedIndex = 0
            End With

            ItmArray = {"05", "10", "15", "20", "25", "末"}
            With cmbdayName
                .Items.Clear()
                If dayChar = " " Then
                    .Items.Add("--")
                Else
                    .Items.Add(dayChar)
                End If

                For idxCnt = LBound(ItmArray) To UBound(ItmArray)
                    If dayChar = " " Then
                        .Items.Add(ItmArray(idxCnt))
                    Else
                        If ItmArray(idxCnt) <> dayChar Then
                            .Items.Add(ItmArray(idxCnt))
                        End If
                    End If
                Next

                If dayChar <> " " Then
                    .Items.Add("--")
                End If
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            yakuDataSet = False
        End Try
    End Function

    ''' <summary>
    ''' Converts a closing-day or day combo text to its stored form. 末 becomes "31"; "--", a space
    ''' or an empty text become a single space; anything else, such as "15", is stored as shown.
    ''' </summary>
    Private Function kSet(ByVal numData As String) As String
        Try
            If numData = "末" Then
                Return "31"
            ElseIf numData = "--" Or numData = " " Or numData = "" Then
                Return " "
            Else
                Return numData
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the position of the sight text in the list as the stored digit: "翌々" gives 2, which
    ''' the String return type turns into "2". An unknown text or "--" gives a space, so FT10120
    ''' with neither sight nor day set is two spaces.
    ''' </summary>
    Private Function ySet(ByVal sData As String) As String
        Dim itmArray() As String = {}
        Dim colIndex As Integer = 0

        Try
            itmArray = {"当月", "翌月", "翌々", "3ケ月", "4ケ月"}

            For colIndex = LBound(itmArray) To UBound(itmArray)
                If itmArray(colIndex) = sData Then
                    Return colIndex
                End If
            Next
            Return " "

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function sightName(ByVal sData As String) As String
        Dim itmArray() As String = {}

        Try
            ' The inverse of ySet: the stored digit "0" to "4" gives the sight name. Any other
            ' value, such as a space, gives an empty string.
            itmArray = {"当月", "翌月", "翌々", "3ケ月", "4ケ月"}
            Select Case sData
                Case "0", "1", "2", "3", "4"
                    Return itmArray(CInt(sData))
            End Select
            Return ""

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Stores the tax notice as its 1-based list position: "伝票" is "1", "請求" "2" and "非課税" "3".
    ''' "--" or any other text gives a space.
    ''' </summary>
    Private Function zSet(ByVal zData As String) As String
        Dim itmArray() As String = {}
        Dim colIndex As Integer = 0

        Try
            itmArray = {"伝票", "請求", "非課税"}

            For colIndex = LBound(itmArray) To UBound(itmArray)
                If itmArray(colIndex) = zData Then
                    Return colIndex + 1
                End If
            Next
            Return " "

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Stores a rounding choice as its 1-based position, so "切上げ" becomes "3". "--" and unknown
    ''' texts give "000" rather than a space, and hData and hDataSet both read "000" as unset.
    ''' </summary>
    Private Function hSet(ByVal hData As String) As String
        Dim itmArray() As String = {}
        Dim colIndex As Integer = 0

        Try
            itmArray = {"四捨五入", "切捨て", "切上げ"}

            For colIndex = LBound(itmArray) To UBound(itmArray)
                If itmArray(colIndex) = hData Then
                    Return colIndex + 1
                End If
            Next
            Return "000"

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function hData(ByVal hCode As String) As String
        Dim itmArray() As String = {}

        Try
            ' The inverse of hSet: "1" to "3" give the rounding name. "000", a space or any other
            ' value gives an empty string, which matches no item of the list.
            itmArray = {"四捨五入", "切捨て", "切上げ"}
            Select Case hCode
                Case "1", "2", "3"
                    Return itmArray(CInt(hCode) - 1)
            End Select
            Return ""

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the tax combo with the stored notice first and selected, the other names after it,
    ''' and "--" last when a code was stored; a blank code puts "--" first. The handler is detached
    ''' during the rebuild, so a value restored by cmbtkZei_TextChanged does not start that check
    ''' again.
    ''' </summary>
    Private Function zeiDataSet(ByVal cmbName As ComboBox, ByVal zeiCode As String) As Boolean
        Dim ItmArray() As String = {}
        Dim idxCnt As Integer = 0

        Try
            zeiDataSet = True
            ItmArray = {"伝票", "請求", "非課税"}
            RemoveHandler cmbtkZei.SelectedIndexChanged, AddressOf cmbtkZei_TextChanged

            With cmbName
                .Items.Clear()
                If zeiCode = " " Then
                    .Items.Add("--")
                Else
                    .Items.Add(zeiName(zeiCode, True))
                End If

                For idxCnt = LBound(ItmArray) To UBound(ItmArray)
                    If ItmArray(idxCnt) <> zeiName(zeiCode, True) Then
                        .Items.Add(ItmArray(idxCnt))
                    End If
                Next

                If zeiCode <> " " Then
                    .Items.Add("--")
                End If

                .SelectedIndex = 0
            End With
            AddHandler cmbtkZei.SelectedIndexChanged, AddressOf cmbtkZei_TextChanged

        Catch ex As Exception
            zeiDataSet = False
        End Try
    End Function

    ''' <summary>
    ''' Uses the same pattern for the two rounding combos: the stored name first and selected, then
    ''' the others, then "--" when a code was stored. "000" and a space both count as unset and put
    ''' "--" first. For strKh "2" the amount combo reads 切捨て, 四捨五入, 切上げ, "--".
    ''' </summary>
    Private Function hDataSet(ByVal cmbKhName As ComboBox, ByVal cmbZhName As ComboBox, ByVal strKh As String, ByVal strZh As String) As Boolean
        Dim ItmArray() As String = {}
        Dim idxCnt As Integer = 0

        Try
            hDataSet = True
            ItmArray = {"四捨五入", "切捨て", "切上げ"}

            With cmbKhName
                .Items.Clear()
                If strKh = "000" Or strKh = " " Then
                    .Items.Add("--")
                Else
                    .Items.Add(hData(strKh))
                End If

                For idxCnt = LBound(ItmArray) To UBound(ItmArray)
                    If ItmArray(idxCnt) <> hData(strKh) Then
                        .Items.Add(ItmArray(idxCnt))
                    End If
                Next

                If strKh <> "000" AndAlso strKh <> " " Then
                    .Items.Add("--")
                End If
                .SelectedIndex = 0
            End With

            With cmbZhName
                .Items.Clear()
                If strZh = "000" Or strZh = " " Then
                    .Items.Add("--")
                Else
                    .Items.Add(hData(strZh))
                End If

                For idxCnt = LBound(ItmArray) To UBound(ItmArray)
                    If ItmArray(idxCnt) <> hData(strZh) Then
                        .Items.Add(ItmArray(idxCnt))
                    End If
                Next

                If strZh <> "000" AndAlso strZh <> " " Then
                    .Items.Add("--")
                End If
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            hDataSet = False
        End Try
    End Function

    ''' <summary>
    ''' Adds the update, print and close items to the given ToolStrip and wires their Click
    ''' handlers. The icons load from the icons folder under GetAppPath; a missing icon file raises,
    ''' errProc reports it, and the items after it are not added.
    ''' </summary>
    Private Sub toolStripMenuSet(ByVal toolStripName As ToolStrip)
        Try
            With toolStripItemUpd
                .Text = "更新(&U)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_refresh_blue.gif")
            End With
            toolStripName.Items.Add(toolStripItemUpd)

            toolStripItemPrint.Text = "印刷(&I)"
            toolStripName.Items.Add(toolStripItemPrint)

            With toolStripItemEnd
                .Text = "閉じる(&E)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_stop.gif")
            End With
            toolStripName.Items.Add(toolStripItemEnd)

            AddHandler toolStripItemUpd.Click, AddressOf toolstripUpd_Click
            AddHandler toolStripItemPrint.Click, AddressOf toolstripExcel_Click
            AddHandler toolStripItemEnd.Click, AddressOf toolstripEnd_Click

        Catch ex As Exception
            errProc("frmMT10-toolStripMenuSet", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the whole balance text when the box gets focus, so typing replaces the figure shown.
    ''' </summary>
    Private Sub txttkZan_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txttkZan.GotFocus
        Try
            With txttkZan
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                .Focus()
            End With
        Catch ex As Exception
            errProc("frmMT30-txttkZan_GotFocus", ex.ToString)
        End Try
    End Sub

    'SQL文字列内の単一引用符をエスケープする
    Private Function sqlText(ByVal value As String) As String
        ' Doubling each quote keeps a value from ending the SQL literal early: a'b is written as
        ' a''b inside the quotes.
        Return Replace(value, "'", "''")
    End Function
End Class
