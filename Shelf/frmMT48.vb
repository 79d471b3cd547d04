''' <summary>
''' Maintains three lists of remark texts stored in table FS48, one list per tab, where tab index 0,
''' 1 and 2 correspond to FS48010 codes '3', '4' and '5'. Three radio buttons choose the mode: opent
''' adds a new remark, opsyu rewrites the selected one, and opdel deletes it after a confirmation
''' prompt; the Update toolbar button runs the chosen mode on the visible tab. Tab clicks and mode
''' clicks go through initClr, listDisp and txtLock, which clear the edit box, fill the list and
''' decide whether the box can be edited. Each tab's rows sit in a form-level ArrayList that
''' listDisp reads from the database only while it is empty, and the write routines pass the same
''' ArrayList to FETCHCLS.exeSQL. intIndex carries the clicked list position from a list click to
''' updSQL.
''' </summary>
Public Class frmMT48
    ' 使用変数定義
    Private intIndex As Integer = -1                    ' リストボックス選択Index
    ''' <summary>
    ''' Rows with FS48010 = '3', shown in shilist on tab 0. listDisp fetches into it only when Count
    ''' is 0, so while it holds rows the list is rebuilt from memory rather than from the table.
    ''' </summary>
    Private nyuArray As New ArrayList                   ' 仕入備考情報
    ''' <summary>
    ''' Same cache for FS48010 = '5', feeding syulist on tab 2.
    ''' </summary>
    Private syuArray As New ArrayList                   ' 出庫備考情報
    ''' <summary>
    ''' Same cache for FS48010 = '4', feeding harlist on tab 1.
    ''' </summary>
    Private harArray As New ArrayList                   ' 支払備考情報
    ''' <summary>
    ''' Created with the form, but it gets its text, image and Click handler only in
    ''' toolStripMenuSet, which Load calls.
    ''' </summary>
    Private toolStripItemUpd As New ToolStripButton     ' 更新ボタン
    Private toolStripItemEnd As New ToolStripButton     ' 閉じるボタン

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' フォームロード処理
    ''' </summary>
    ''' <param name="sender">このメソッドを呼び出したオブジェクト</param>
    ''' <param name="e">イベントデータをもつオブジェクト</param>
    ''' <remarks>フォームロード時の処理を行なう</remarks>
    ''' ------------------------------------------------------------------
    Private Sub frmMT48_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' 実装処理
        Try
            ' タイトルバーを固定します。
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

            ' ツールバーメニュー設定
            toolStripMenuSet(ToolStrip)

            ' Only controls placed directly on a tab page are visited, so a TextBox inside a panel
            ' or group box on the page gets neither the focus handler nor the empty menu.
            For Each tp As TabPage In selTab.TabPages
                For Each ct As Control In tp.Controls
                    If TypeOf (ct) Is TextBox Then
                        ' Selects the whole text whenever the box gains focus, so typing replaces
                        ' the old remark. Each TextBox also receives a fresh, empty
                        ' ContextMenuStrip in place of the default right-click menu.
                        AddHandler DirectCast(ct, TextBox).GotFocus, AddressOf TextBox_GotFocus
                        ' NumLock ON 対応
                        CType(ct, TextBox).ContextMenuStrip = New ContextMenuStrip()
                    End If
                Next

            Next

            ' 初期処理
            opent.Checked = True
            ' フォーカスを設定する
            shibikoh.Focus()

        Catch ex As Exception
            ' Any exception during setup is reported through errProc with this location tag, and
            ' the form stays open.
            Call errProc("frmMT48-Load", ex.ToString)
        End Try
    End Sub

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' 更新ボタン押下時処理
    ''' </summary>
    ''' <param name="sender">このメソッドを呼び出したオブジェクト</param>
    ''' <param name="e">イベントデータをもつオブジェクト</param>
    ''' <remarks>更新ボタンクリックに関する処理を記述</remarks>
    ''' ------------------------------------------------------------------
    Private Sub toolstripUpd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Holds the duplicate-check query built for the current tab in create mode.
        Dim strSql As String = Nothing          ' SQL編集
        Dim msg As String = Nothing             ' メッセージ

        ' Dispatches on the mode radio button; if none of the three is checked, the click does
        ' nothing.
        Try

            If opent.Checked Then
                ' データチェック
                If dataCheck() <> Nothing Then
                    ' dataCheck is evaluated a second time only to get the message text, and
                    ' nothing changes in between. A non-Nothing result means validation failed, so
                    ' the insert is abandoned.
                    MsgBox(dataCheck, MsgBoxStyle.Exclamation, "備考作成")
                    Exit Sub
                End If
                ' 操作対象選択
                Select Case selTab.SelectedIndex
                    Case 0
                        ' Looks for an existing row with this category code and the same text as
                        ' the tab 0 edit box; tab 1 pairs code '4' with harbikoh, and tab 2 pairs
                        ' code '5' with syubikoh.
                        strSql = "select * from FS48 where FS48010 = '3'"
                        strSql = strSql & " and FS48020 = '" & cvInpData(shibikoh.Text) & "'"
                    Case 1
                        strSql = "select * from FS48 where FS48010 = '4'"
                        strSql = strSql & " and FS48020 = '" & cvInpData(harbikoh.Text) & "'"
                    Case 2
                        strSql = "select * from FS48 where FS48010 = '5'"
                        strSql = strSql & " and FS48020 = '" & cvInpData(syubikoh.Text) & "'"
                End Select
                ' データ存在チェック
                If (Not FETCHCLS.existCheck(strSql)) Then
                    ' DB追加処理
                    If Not insSQL() Then
                        ' insSQL repeats the existence check before it writes, and it reports an
                        ' exception by returning False from its Catch.
                        Call errProc("frmMT48-toolstripUpd_Click", "ﾃﾞｰﾀ追加に失敗しました。")
                    End If
                Else
                    ' The typed remark already exists under this category, so no row is written
                    ' and the edit box keeps its text for correction.
                    MsgBox("データが重複しています", MsgBoxStyle.Exclamation, "備考作成")
                    Exit Sub
                End If

            ElseIf opsyu.Checked Then
                ' データチェック
                If dataCheck() <> Nothing Then
                    ' In modify mode, an empty or over-long edit box stops the rewrite before any
                    ' delete runs, which matters because updSQL starts by deleting every row of
                    ' the category.
                    MsgBox(dataCheck, MsgBoxStyle.Exclamation, "備考作成")
                Else
                    ' DB修正処理
                    If Not updSQL() Then
                        Call errProc("frmMT48-toolstripUpd_Click", "ﾃﾞｰﾀ修正に失敗しました。")
                    End If
                End If
            ElseIf opdel.Checked Then
                ' データチェック
                If dataCheck() <> Nothing Then
                    ' Delete mode validates the edit box too, because delSQL removes the row whose
                    ' text equals it. Here the box is read-only (see txtLock) and is filled only
                    ' by a list click.
                    MsgBox(dataCheck, MsgBoxStyle.Information, "備考作成")
                Else
                    ' メッセージ設定
                    msg = MsgBox("備考削除を実行します", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "備考作成")
                    ' Only a Yes answer proceeds; No leaves both the table and the screen
                    ' unchanged.
                    If msg = vbYes Then
                        ' DB削除処理
                        If Not delSQL() Then
                            Call errProc("frmMT48-toolstripUpd_Click", "ﾃﾞｰﾀ削除に失敗しました。")
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ' Exceptions rethrown by updSQL, delSQL or the helpers they call end up here and are
            ' reported through errProc.
            Call errProc("frmMT48-toolstripUpd_Click", ex.ToString)
        End Try
    End Sub


    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' 終了ボタン押下時処理
    ''' </summary>
    ''' <param name="sender">このメソッドを呼び出したオブジェクト</param>
    ''' <param name="e">イベントデータをもつオブジェクト</param>
    ''' <remarks>終了ボタンクリックに関する処理を記述</remarks>
    ''' ------------------------------------------------------------------
    Private Sub toolstripEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            '処理概要：終了ボタンを押すとこの画面を閉じます
            'フォームを閉じます
            Me.Close()
        Catch ex As Exception
            Call errProc("frmMT48-toolstripEndEnd_Click", ex.ToString)
        End Try

    End Sub

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' セレクトタブクリック時処理
    ''' </summary>
    ''' <param name="sender">このメソッドを呼び出したオブジェクト</param>
    ''' <param name="e">イベントデータをもつオブジェクト</param>
    ''' <remarks>セレクトタブに関する処理を記述</remarks>
    ''' ------------------------------------------------------------------
    Private Sub selTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles selTab.Click
        ' A tab change clears the remembered list position, so a selection made on another tab is
        ' never applied to this tab's list by updSQL.
        Try
            ' 選択Indexクリア
            intIndex = -1
            ' リスト表示処理
            If listDisp() Then
                ' The edit box lock is reapplied for the newly shown tab, because txtLock sets
                ' ReadOnly only on the current tab's box.
                If Not txtLock() Then
                    Call errProc("frmMT48-selTab_Click", "ﾃｷｽﾄﾛｯｸに失敗しました。")
                End If
            Else
                Call errProc("frmMT48-e_selTab_Click", "リスト表示に失敗しました。")
            End If


        Catch ex As Exception
            Call errProc("frmMT48-selTab_Click", ex.ToString)
        End Try
    End Sub

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' 仕入備考リストクリック時処理
    ''' </summary>
    ''' <param name="sender">このメソッドを呼び出したオブジェクト</param>
    ''' <param name="e">イベントデータをもつオブジェクト</param>
    ''' <remarks>仕入備考リストクリック時表示動作の制御処理を行なう</remarks>
    ''' ------------------------------------------------------------------
    Private Sub shilist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shilist.Click
        ' The three list handlers differ only in the list, the edit box and the error tag they
        ' use.
        Try
            ' 選択されているかチェック
            If shilist.SelectedIndex = -1 Then
                ' コントロールがフォーカスを持っておりアイテムが選択されていない場合
                MsgBox("ﾃﾞｰﾀを選択して下さい。", vbInformation, "備考作成")
                ' With no selection there is nothing to display, so intIndex and the edit box keep
                ' their previous values.
                Exit Sub
            End If
            ' 選択Index取得
            If opsyu.Checked Then
                ' The position is stored only in modify mode; in create and delete mode the click
                ' just copies the text into the edit box, and intIndex stays as initClr left it.
                intIndex = shilist.SelectedIndex
            End If
            ' 選択データ表示
            If Not dataDisp(shilist.Text) Then
                ' dataDisp looks the clicked text up again in FS48 and writes the matching row's
                ' text into the edit box; it rethrows exceptions, which reach the Catch below.
                Call errProc("frmMT48-shilist_Click", "選択ﾃﾞｰﾀ表示に失敗しました。")
            End If
        Catch ex As Exception
            Call errProc("frmMT48-shilist_Click", ex.ToString)
        End Try
    End Sub

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' 支払備考リストクリック時処理
    ''' </summary>
    ''' <param name="sender">このメソッドを呼び出したオブジェクト</param>
    ''' <param name="e">イベントデータをもつオブジェクト</param>
    ''' <remarks>支払備考リストクリック時表示動作の制御処理を行なう</remarks>
    ''' ------------------------------------------------------------------
    Private Sub harlist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles harlist.Click
        Try
            If harlist.SelectedIndex = -1 Then
                ' コントロールがフォーカスを持っておりアイテムが選択されていない場合
                MsgBox("ﾃﾞｰﾀを選択して下さい。", vbInformation, "備考作成")
                Exit Sub
            End If
            ' 選択Index取得
            If opsyu.Checked Then
                ' Recorded for updSQL, which swaps the harlist row at this position for the text
                ' in harbikoh.
                intIndex = harlist.SelectedIndex
            End If
            ' 選択データ表示
            If Not dataDisp(harlist.Text) Then
                Call errProc("frmMT48-harlist_Click", "選択ﾃﾞｰﾀ表示に失敗しました。")
            End If
        Catch ex As Exception
            Call errProc("frmMT48-nyulist_Click", ex.ToString)
        End Try
    End Sub

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' 出庫備考リストクリック時処理
    ''' </summary>
    ''' <param name="sender">このメソッドを呼び出したオブジェクト</param>
    ''' <param name="e">イベントデータをもつオブジェクト</param>
    ''' <remarks>出庫備考リストクリック時表示動作の制御処理を行なう</remarks>
    ''' ------------------------------------------------------------------
    Private Sub syulist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles syulist.Click
        Try
            If syulist.SelectedIndex = -1 Then
                ' コントロールがフォーカスを持っておりアイテムが選択されていない場合
                MsgBox("ﾃﾞｰﾀを選択して下さい。", vbInformation, "備考作成")
                Exit Sub
            End If
            ' 選択Index取得
            If opsyu.Checked Then
                ' Recorded for updSQL, which swaps the syulist row at this position for the text
                ' in syubikoh.
                intIndex = syulist.SelectedIndex
            End If
            ' 選択データ表示
            If Not dataDisp(syulist.Text) Then
                Call errProc("frmMT48-syulist_Click", "選択ﾃﾞｰﾀ表示に失敗しました。")
            End If
        Catch ex As Exception
            Call errProc("frmMT48-syulist_Click", ex.ToString)
        End Try
    End Sub

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' 作成ボタンクリック時処理
    ''' </summary>
    ''' <param name="sender">このメソッドを呼び出したオブジェクト</param>
    ''' <param name="e">イベントデータをもつオブジェクト</param>
    ''' <remarks>作成ボタンクリック時に全てのコントロールをクリアする
    '''          処理を行なう</remarks>
    ''' ------------------------------------------------------------------
    Private Sub opent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opent.Click
        ' クリック時の処理
        Try
            ' 初期化処理
            If initClr() Then
                ' initClr has already called listDisp once; this second call repeats the fill for
                ' the current tab.
                If Not listDisp() Then
                    Call errProc("frmMT48-opent_Click", "ﾘｽﾄ表示に失敗しました。")
                Else
                    ' テキストボックス固定処理
                    If txtLock() Then
                        ' フォーカス移動
                        If selTab.SelectedIndex = 0 Then
                            ' Focus goes to the edit box of the visible tab, so the user can type
                            ' the new remark at once.
                            shibikoh.Focus()
                        ElseIf selTab.SelectedIndex = 1 Then
                            harbikoh.Focus()
                        Else
                            syubikoh.Focus()
                        End If
                    Else
                        Call errProc("frmMT48-opent_Click", "ﾃｷｽﾄﾛｯｸに失敗しました。")
                    End If
                End If
            Else
                Call errProc("frmMT48-opent_Click", "初期化に失敗しました。")
            End If
        Catch ex As Exception
            Call errProc("frmMT48-opent_Click", ex.ToString)
        End Try
    End Sub

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' 修正ボタンクリック時処理
    ''' </summary>
    ''' <param name="sender">このメソッドを呼び出したオブジェクト</param>
    ''' <param name="e">イベントデータをもつオブジェクト</param>
    ''' <remarks>修正ボタンクリック時に全てのコントロールをクリアする
    '''          処理を行なう</remarks>
    ''' ------------------------------------------------------------------
    Private Sub opsyu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opsyu.Click
        ' クリック時の処理
        Try
            ' 初期化処理
            If Not initClr() Then
                ' Modify mode: after clearing, the list is refilled so that a row can be picked,
                ' and txtLock makes the edit box editable.
                Call errProc("frmMT48-opsyu_Click", "初期化に失敗しました。")
            Else
                ' リスト表示処理
                If Not listDisp() Then
                    Call errProc("frmMT48-opsyu_Click", "ﾘｽﾄ表示に失敗しました。")
                ElseIf Not txtLock() Then
                    Call errProc("frmMT48-opsyu_Click", "ﾃｷｽﾄﾛｯｸに失敗しました。")
                End If
            End If
        Catch ex As Exception
            Call errProc("frmMT48-opsyu_Click", ex.ToString)
        End Try
    End Sub

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' 削除ボタンクリック時処理
    ''' </summary>
    ''' <param name="sender">このメソッドを呼び出したオブジェクト</param>
    ''' <param name="e">イベントデータをもつオブジェクト</param>
    ''' <remarks>削除ボタンクリック時に全てのコントロールをクリアする
    '''          処理を行なう</remarks>
    ''' ------------------------------------------------------------------
    Private Sub opdel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opdel.Click
        ' クリック時の処理
        Try
            ' 初期化処理
            If Not initClr() Then
                ' Delete mode: after clearing, the list is refilled and txtLock makes the edit box
                ' read-only, so the text to delete can come only from a list click.
                Call errProc("frmMT48-opdel_Click", "初期化に失敗しました。")
            Else
                ' リスト表示処理
                If Not listDisp() Then
                    Call errProc("frmMT48-opdel_Click", "ﾘｽﾄ表示に失敗しました。")
                ElseIf Not txtLock() Then
                    Call errProc("frmMT48-opdel_Click", "ﾃｷｽﾄﾛｯｸに失敗しました。")
                End If
            End If
        Catch ex As Exception
            Call errProc("frmMT48-opdel_Click", ex.ToString)
        End Try
    End Sub

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' 初期化処理
    ''' </summary>
    ''' <returns>処理ステータス</returns>
    ''' <remarks>各コントロールを初期化する</remarks>
    ''' ------------------------------------------------------------------
    Private Function initClr() As Boolean
        ' Clears only the edit box of the current tab; the boxes on other tabs and all three
        ' cached ArrayLists are left as they are.
        Try
            ' 各コントロールのデータをクリア
            ' (こまめな変更とデータ不正つぶしのため)
            intIndex = -1
            ' Tab index 0, 1 and 2 select shibikoh, harbikoh and syubikoh respectively; the same
            ' mapping recurs throughout the form.
            Select Case selTab.SelectedIndex
                Case 0
                    shibikoh.Text = Nothing
                Case 1
                    harbikoh.Text = Nothing
                Case 2
                    syubikoh.Text = Nothing
            End Select
            ' リスト表示処理
            If Not listDisp() Then
                initClr = False
            End If
            ' Callers test this result, and exceptions from listDisp reach them through the Throw
            ' below.
            Return True
        Catch ex As Exception
            ' Rethrown so that the event handler at the start of the chain reports it through
            ' errProc.
            Throw ' 例外発生元へ復帰
        End Try
    End Function

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' リスト表示処理
    ''' </summary>
    ''' <returns>処理ステータス</returns>
    ''' <remarks>データに応じて各リストに値を設定する</remarks>
    ''' ------------------------------------------------------------------
    Private Function listDisp() As Boolean
        ' A query is built only when the current tab's ArrayList is empty.
        Dim strSql As String = Nothing          ' SQL編集
        Dim i As Integer = 0                    ' カウント
        ' Whether the list is cleared or filled is decided by the ArrayList's Count after the
        ' fetch, not by this value.
        Dim bln As Boolean                      ' 関数取込用

        Try
            ' 処理動作チェック
            If opent.Checked Then
                ' In create mode the current tab's list is emptied instead of filled, so existing
                ' remarks are not shown while a new one is typed, and focus moves to the edit box.
                If selTab.SelectedIndex = 0 Then
                    ' リストクリア
                    shilist.Items.Clear()
                    shibikoh.Focus()
                ElseIf selTab.SelectedIndex = 1 Then
                    harlist.Items.Clear()
                    harbikoh.Focus()
                Else
                    syulist.Items.Clear()
                    syubikoh.Focus()
                End If
            Else
                ' 各配列格納
                If selTab.SelectedIndex = 0 Then
                    ' The database is read only when the cache is empty. For example, the first
                    ' visit to tab 0 in modify mode runs the query; a later visit, with nyuArray
                    ' already holding 5 rows, adds those 5 texts without a query.
                    If nyuArray.Count = 0 Then
                        ' SQL設定
                        strSql = "select * from FS48 where FS48010 = '3'"
                        ' Sorting by FS48020 sets the list order, and updSQL later re-inserts rows
                        ' in that same list order.
                        strSql = strSql & " order by FS48020"
                        ' 配列格納処理呼出し
                        bln = FETCHCLS.fetchFS48(strSql, nyuArray)
                    End If
                    ' SQL実行
                    If nyuArray.Count = 0 Then
                        ' レコード件数０件の場合
                        shilist.Items.Clear()
                    Else
                        ' Each cached row contributes its FS48020R value as the item text, so list
                        ' position i corresponds to nyuArray(i).
                        With shilist
                            ' リストクリア
                            .Items.Clear()
                            ' 取得レコード数分処理
                            For i = 0 To nyuArray.Count - 1
                                ' リストに追加
                                .Items.Add(nyuArray(i).FS48020R)
                            Next
                        End With
                    End If
                ElseIf selTab.SelectedIndex = 1 Then
                    ' Tab 1 follows the same steps, first the cache and then the list fill, using
                    ' harArray and harlist.
                    If harArray.Count = 0 Then
                        ' SQL設定
                        strSql = "select * from FS48 where FS48010 = '4'"
                        strSql = strSql & " order by FS48020"
                        ' 配列格納処理呼出し
                        bln = FETCHCLS.fetchFS48(strSql, harArray)
                    End If
                    ' SQL実行
                    If harArray.Count = 0 Then
                        ' レコード件数０件の場合
                        harlist.Items.Clear()
                    Else
                        With harlist
                            ' リストクリア
                            .Items.Clear()
                            ' 取得レコード数分処理
                            For i = 0 To harArray.Count - 1
                                ' リストに追加
                                .Items.Add(harArray(i).FS48020R)
                            Next
                        End With
                    End If
                Else
                    ' Tab 2 follows the same steps with syuArray and syulist.
                    If syuArray.Count = 0 Then
                        ' SQL設定
                        strSql = "select * from FS48 where FS48010 = '5'"
                        strSql = strSql & " order by FS48020"
                        ' 配列格納処理呼出し
                        bln = FETCHCLS.fetchFS48(strSql, syuArray)
                    End If
                    ' SQL実行
                    If syuArray.Count = 0 Then
                        ' レコード件数０件の場合
                        syulist.Items.Clear()
                    Else
                        With syulist
                            ' リストクリア
                            .Items.Clear()
                            ' 取得レコード数分処理
                            For i = 0 To syuArray.Count - 1
                                ' リストに追加
                                .Items.Add(syuArray(i).FS48020R)
                            Next
                        End With
                    End If
                End If
            End If

            ' Returns True on every path that does not throw.
            Return True

        Catch ex As Exception
            Throw ' 例外発生元へ復帰
        End Try
    End Function

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' データチェック
    ''' </summary>
    ''' <returns>チェック結果</returns>
    ''' <remarks>データの妥当性をチェックする</remarks>
    ''' ------------------------------------------------------------------
    Private Function dataCheck() As String
        ' Stays Nothing when the current tab's edit box passes both checks, and callers treat
        ' Nothing as valid.
        Dim msg As String = Nothing             ' メッセージ

        Try
            ' Only the visible tab's edit box is validated.
            If selTab.SelectedIndex = 0 Then
                ' 仕入時チェック
                If shibikoh.Text = Nothing Then
                    ' In Visual Basic, comparing a String with Nothing also matches an empty
                    ' string, so a blank box lands here.
                    msg = "備考が未入力です"
                    ' Leaving the Try skips the length check, so an empty box gets only this
                    ' message; tabs 1 and 2 reach the same result through ElseIf.
                    Exit Try
                End If
                ' バイト数チェック(４０バイトを超える場合エラー)
                If ByteCnt(shibikoh.Text) > 40 Then
                    ' The limit applies to the count returned by ByteCnt, not to the number of
                    ' characters: a value counting 40 passes and one counting 41 is rejected.
                    msg = "備考は４０バイトまでで設定します"
                End If
            ElseIf selTab.SelectedIndex = 1 Then
                ' 支払時チェック
                If harbikoh.Text = Nothing Then
                    msg = "備考が未入力です"
                    ' バイト数チェック(４０バイトを超える場合エラー)
                ElseIf ByteCnt(harbikoh.Text) > 40 Then
                    msg = "備考は４０バイトまでで設定します"
                End If
            Else
                ' 出庫時チェック
                If syubikoh.Text = Nothing Then
                    msg = "備考が未入力です"
                    ' バイト数チェック(４０バイトを超える場合エラー)
                ElseIf ByteCnt(syubikoh.Text) > 40 Then
                    msg = "備考は４０バイトまでで設定します"
                End If
            End If
        Catch ex As Exception
            Throw ' 例外発生元へ復帰
        End Try
        ' The return sits after the Try, so the Exit Try above still delivers the message.
        Return msg

    End Function

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' 表示データ設定処理
    ''' </summary>
    ''' <param name="listData">リスト選択データ</param>
    ''' <returns>処理ステータス</returns>
    ''' <remarks>表示制御にしたがって選択データを
    '''          適切な各コントロールに設定する</remarks>
    ''' ------------------------------------------------------------------
    Private Function dataDisp(ByVal listData As String) As Boolean
        ' Receives the rows that match the clicked text; only the first one is used.
        Dim dispArray As New ArrayList          ' 取得行用バインド変数
        Dim strSql As String = Nothing          ' SQL編集
        Dim i As Integer = 0                    ' カウント
        ' Maps the tab index to the FS48010 code; for example, index 1 gives '4'.
        Dim tabArray() As String = New String() {"3", "4", "5"}

        Try
            ' SQL設定
            strSql = "select * from FS48 where FS48010 = '" & tabArray(selTab.SelectedIndex) & "'"
            ' The clicked list text is the lookup key, so identical texts within one category
            ' resolve to the same first row.
            strSql = strSql & " and FS48020 = '" & cvInpData(listData) & "'"
            ' SQL実行
            If Not FETCHCLS.fetchFS48(strSql, dispArray) Then
                ' A failed fetch is reported here, and the edit box keeps its previous text.
                Call errProc("frmMT48-DataDisp", "表示ﾃﾞｰﾀ取得に失敗しました。")
            Else
                ' コントロール項目設定
                Select Case selTab.SelectedIndex
                    Case 0
                        ' The box receives the stored text, which toolstripUpd_Click later
                        ' validates and delSQL matches against.
                        shibikoh.Text = dispArray(0).FS48020R
                    Case 1
                        harbikoh.Text = dispArray(0).FS48020R
                    Case 2
                        syubikoh.Text = dispArray(0).FS48020R
                End Select
            End If

            Return True

        Catch ex As Exception
            Throw ' 例外発生元へ復帰
        End Try
    End Function

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' 文字列指定フィールドのROキー制御処理
    ''' </summary>
    ''' <returns>処理ステータス</returns>
    ''' <remarks>適切なコントロールを固定(RO)にする</remarks>
    ''' ------------------------------------------------------------------
    Private Function txtLock() As Boolean
        ' Sets only the edit box of the current tab; boxes on other tabs keep the state from their
        ' last call.
        Try
            If selTab.SelectedIndex = 0 Then
                ' コントロールCreate対応
                If opdel.Checked Then
                    ' In delete mode the box is read-only and skipped by the Tab key, so the text
                    ' that delSQL matches is the one copied in by a list click.
                    With shibikoh
                        .ReadOnly = True
                        .TabStop = False
                    End With
                Else
                    ' Create and modify modes both need typing, so the box is editable and stays
                    ' in the tab order.
                    With shibikoh
                        .ReadOnly = False
                        .TabStop = True
                    End With
                End If
            ElseIf selTab.SelectedIndex = 1 Then
                ' コントロールCreate対応
                If opdel.Checked Then
                    With harbikoh
                        .ReadOnly = True
                        .TabStop = False
                    End With
                Else
                    With harbikoh
                        .ReadOnly = False
                        .TabStop = True
                    End With
                End If
            Else
                ' コントロールCreate対応
                If opdel.Checked Then
                    With syubikoh
                        .ReadOnly = True
                        .TabStop = False
                    End With
                Else
                    With syubikoh
                        .ReadOnly = False
                        .TabStop = True
                    End With
                End If
            End If
            Return True

        Catch ex As Exception
            Throw ' 例外発生元へ復帰
        End Try
    End Function

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' insert文SQL処理
    ''' </summary>
    ''' <returns>処理ステータス</returns>
    ''' <remarks>データ追加処理を行なう</remarks>
    ''' ------------------------------------------------------------------
    Private Function insSQL() As Boolean
        ' Existence query for the same code and text as the row about to be inserted.
        Dim strCheckSql As String = Nothing              ' データ存在チェック
        Dim blnSts As Boolean                            ' ステータス
        Dim strSql As String = Nothing                   ' SQL編集

        Try
            ' 操作対象選択
            Select Case selTab.SelectedIndex
                ' Each case pairs an FS48010 code with the edit box of its tab: 0 → '3' and
                ' shibikoh, 1 → '4' and harbikoh, 2 → '5' and syubikoh.
                Case 0
                    ' データ存在チェック(本来不要だが先行対応)
                    strCheckSql = "select * from FS48 where FS48010 = '3'"
                    strCheckSql = strCheckSql & " and FS48020 = '" & cvInpData(shibikoh.Text) & "'"
                    ' insert文SQL文生成
                    strSql = "insert into FS48(FS48010,FS48020) values("
                    ' Only the columns FS48010 and FS48020 are written. For example, typing on tab
                    ' 0 yields values('3', followed by the edit box text after cvInpData.
                    strSql = strSql & "'3',"
                    strSql = strSql & "'" & cvInpData(shibikoh.Text) & "')"
                Case 1
                    ' データ存在チェック(本来不要だが先行対応)
                    strCheckSql = "select * from FS48 where FS48010 = '4'"
                    strCheckSql = strCheckSql & " and FS48020 = '" & cvInpData(harbikoh.Text) & "'"
                    ' insert文SQL文生成
                    strSql = "insert into FS48(FS48010,FS48020) values("
                    strSql = strSql & "'4',"
                    strSql = strSql & "'" & cvInpData(harbikoh.Text) & "')"
                Case 2
                    ' データ存在チェック(本来不要だが先行対応)
                    strCheckSql = "select * from FS48 where FS48010 = '5'"
                    strCheckSql = strCheckSql & " and FS48020 = '" & cvInpData(syubikoh.Text) & "'"
                    ' insert文SQL文生成
                    strSql = "insert into FS48(FS48010,FS48020) values("
                    strSql = strSql & "'5',"
                    strSql = strSql & "'" & cvInpData(syubikoh.Text) & "')"

            End Select
            ' データ存在チェック
            If Not FETCHCLS.existCheck(strCheckSql) Then
                ' SQL実行
                ' 配列初期化、画面設定処理呼出し
                Select Case selTab.SelectedIndex
                    Case 0
                        ' The tab's cached ArrayList is passed to exeSQL together with the
                        ' statement and the table name.
                        blnSts = FETCHCLS.exeSQL(strSql, "FS48", nyuArray)
                    Case 1
                        blnSts = FETCHCLS.exeSQL(strSql, "FS48", harArray)
                    Case 2
                        blnSts = FETCHCLS.exeSQL(strSql, "FS48", syuArray)
                End Select
                ' On success, initClr clears the edit box and refills the list.
                If Not blnSts Then
                    insSQL = False
                    ' データ初期化、リスト表示処理
                ElseIf Not initClr() Then
                    Call errProc("frmMt48-insSQL", "初期化に失敗しました。")
                End If
            Else
                ' Reached when a matching row exists at this point despite the caller's earlier
                ' check; the user is told, and the edit box is cleared so the same text is not
                ' sent again.
                MsgBox("備考データが重複しています。", MsgBoxStyle.Exclamation, "備考作成")
                Select Case selTab.SelectedIndex
                    Case 0
                        ' キーデータをクリア
                        shibikoh.Text = Nothing
                    Case 1
                        ' キーデータをクリア
                        harbikoh.Text = Nothing
                    Case 2
                        ' キーデータをクリア
                        syubikoh.Text = Nothing
                End Select
            End If
            Return True
        Catch
            ' Any exception becomes False, and the caller reports it through errProc.
            Return False    ' 発生元でエラー処理
        End Try
    End Function

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' update文SQL処理(delete-insert)
    ''' </summary>
    ''' <returns>処理ステータス</returns>
    ''' <remarks>データ更新処理を行なう</remarks>
    ''' ------------------------------------------------------------------
    Private Function updSQL() As Boolean
        ' The category is rewritten as a whole: every row with the current code is deleted, then
        ' each list item is inserted again, with the edit box text standing in for the item at
        ' intIndex.
        Dim strSql As String = Nothing          ' SQL編集
        Dim blnSts As Boolean                   ' ステータス
        Dim cnt As Integer = 0                  ' カウント
        Dim editData As String = Nothing        ' 編集用
        ' Same index-to-code mapping as dataDisp: 0 → '3', 1 → '4', 2 → '5'.
        Dim tabArray() As String = New String() {"3", "4", "5"}

        ' The delete removes every row of this category, not only the selected one; the inserts
        ' below restore the rest from the list contents.
        Try
            ' delete文処理
            strSql = "delete from FS48 where FS48010 = '" & tabArray(selTab.SelectedIndex) & "'"
            ' 配列初期化、画面設定処理呼出し
            Select Case selTab.SelectedIndex
                Case 0
                    blnSts = FETCHCLS.exeSQL(strSql, "FS48", nyuArray)
                Case 1
                    blnSts = FETCHCLS.exeSQL(strSql, "FS48", harArray)
                Case 2
                    blnSts = FETCHCLS.exeSQL(strSql, "FS48", syuArray)
            End Select

            ' SQL実行
            If Not blnSts Then
                ' If the delete fails, nothing is inserted and the list stays as it was displayed.
                Call errProc("frmMT48-updSQL", "ﾃﾞｰﾀ削除に失敗しました。")
            Else
                ' insert文処理
                Select Case selTab.SelectedIndex
                    ' For example, if shilist holds A, B and C, intIndex is 1 and shibikoh holds
                    ' X, the loop inserts A, X and C with code '3'. With intIndex at -1, the three
                    ' original texts are re-inserted unchanged.
                    Case 0
                        ' レコード件数分処理
                        For cnt = 0 To shilist.Items.Count - 1
                            ' intIndex starts at -1 and is set only by a list click in modify mode.
                            ' initClr and a tab click reset it to -1. A value of -1 or at or above
                            ' Items.Count replaces no position.
                            If cnt = intIndex Then
                                ' リスト選択レコード
                                editData = shibikoh.Text
                            Else
                                ' それ以外
                                editData = shilist.Items(cnt).ToString
                            End If
                            ' SQL文生成
                            strSql = Nothing
                            ' strSql is reset on each pass, so every insert statement stands on
                            ' its own.
                            strSql = strSql & "insert into FS48(FS48010,FS48020)"
                            strSql = strSql & " values("
                            strSql = strSql & "'3',"
                            strSql = strSql & "'" & cvInpData(editData) & "')"
                            ' Each insert is sent separately; a failure is reported and the loop
                            ' goes on with the next item, so the category can end up with fewer
                            ' rows than the list held.
                            blnSts = FETCHCLS.exeSQL(strSql, "FS48", nyuArray)
                            If Not blnSts Then
                                Call errProc("frmMT48-updSQL", "ﾃﾞｰﾀ更新に失敗しました。")
                            End If
                        Next
                    ' Tab 1 repeats the rebuild with harlist, harbikoh and code '4'.
                    Case 1
                        ' レコード件数分処理
                        For cnt = 0 To harlist.Items.Count - 1
                            If cnt = intIndex Then
                                ' リスト選択レコード
                                editData = harbikoh.Text
                            Else
                                ' それ以外
                                editData = harlist.Items(cnt).ToString
                            End If
                            ' SQL文生成
                            strSql = Nothing
                            strSql = strSql & "insert into FS48(FS48010,FS48020)"
                            strSql = strSql & " values("
                            strSql = strSql & "'4',"
                            strSql = strSql & "'" & cvInpData(editData) & "')"
                            blnSts = FETCHCLS.exeSQL(strSql, "FS48", harArray)
                            If Not blnSts Then
                                Call errProc("frmMT48-updSQL", "ﾃﾞｰﾀ更新に失敗しました。")
                            End If
                        Next
                    ' Tab 2 repeats the rebuild with syulist, syubikoh and code '5'.
                    Case 2
                        ' レコード件数分処理
                        For cnt = 0 To syulist.Items.Count - 1
                            If cnt = intIndex Then
                                ' リスト選択レコード
                                editData = syubikoh.Text
                            Else
                                ' それ以外
                                editData = syulist.Items(cnt).ToString
                            End If
                            ' SQL文生成
                            strSql = Nothing
                            strSql = strSql & "insert into FS48(FS48010,FS48020)"
                            strSql = strSql & " values("
                            strSql = strSql & "'5',"
                            strSql = strSql & "'" & cvInpData(editData) & "')"
                            blnSts = FETCHCLS.exeSQL(strSql, "FS48", syuArray)
                            If Not blnSts Then
                                Call errProc("frmMT48-updSQL", "ﾃﾞｰﾀ更新に失敗しました。")
                            End If
                        Next
                End Select
                ' データ初期化、リスト表示処理
                If Not initClr() Then
                    ' initClr resets intIndex to -1, so a later update without a new list click
                    ' replaces nothing.
                    Call errProc("frmMT48-udpSQL", "初期化に失敗しました。")
                End If
            End If

            ' Returns True unless an exception is thrown; step failures are reported through
            ' errProc inside this function.
            Return True

        Catch ex As Exception
            Throw ' 例外発生元へ復帰
        End Try
    End Function

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' delete文SQL処理
    ''' </summary>
    ''' <returns>処理ステータス</returns>
    ''' <remarks>データ削除処理を行なう</remarks>
    ''' ------------------------------------------------------------------
    Private Function delSQL() As Boolean
        ' Deletes the category row whose text equals the current tab's edit box.
        Dim strSql As String = Nothing          ' SQL編集
        Dim blnSts As Boolean                   ' ステータス

        Try
            ' 操作対象選択
            Select Case selTab.SelectedIndex
                ' Uses the same code and edit box pairs as insSQL.
                Case 0
                    ' SQL文生成
                    strSql = strSql & "delete from FS48 where FS48010 = '3'"
                    strSql = strSql & " and FS48020 = '" & cvInpData(shibikoh.Text) & "'"
                    ' SQL実行
                    blnSts = FETCHCLS.exeSQL(strSql, "FS48", nyuArray)
                Case 1
                    ' SQL文生成
                    strSql = strSql & "delete from FS48 where FS48010 = '4'"
                    strSql = strSql & " and FS48020 = '" & cvInpData(harbikoh.Text) & "'"
                    ' SQL実行
                    blnSts = FETCHCLS.exeSQL(strSql, "FS48", harArray)
                Case 2
                    ' SQL文生成
                    strSql = strSql & "delete from FS48 where FS48010 = '5'"
                    strSql = strSql & " and FS48020 = '" & cvInpData(syubikoh.Text) & "'"
                    ' SQL実行
                    blnSts = FETCHCLS.exeSQL(strSql, "FS48", syuArray)

            End Select
            ' SQL実行
            If Not blnSts Then
                ' The False result makes toolstripUpd_Click report a failed delete.
                delSQL = False
            Else
                ' データ初期化、リスト表示処理
                If Not initClr() Then
                    ' initClr clears the edit box and refills the list; listDisp then runs one
                    ' more time.
                    Call errProc("frmMT48-delSQL", "初期化に失敗しました。")
                    ' リスト再表示処理
                ElseIf Not listDisp() Then
                    Call errProc("frmMT48-delSQL", "ﾃﾞｰﾀ再表示に失敗しました。")
                End If
            End If
            ' Exceptions are not caught here but rethrown to toolstripUpd_Click.
            Return True
        Catch ex As Exception
            Throw ' 例外発生元へ復帰
        End Try
    End Function

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' テキストボックス 全選択処理
    ''' </summary>
    ''' <param name="sender">このメソッドを呼び出したオブジェクト</param>
    ''' <param name="e">イベントデータをもつオブジェクト</param>
    ''' <remarks>フォーカス時にデータを選択された状態にする</remarks>
    ''' ------------------------------------------------------------------
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        ' sender comes from the GotFocus wiring in Load, which attaches this handler only to
        ' TextBox controls.
        Dim txt As TextBox = TryCast(sender, TextBox)   ' TextBoxｵﾌﾞｼﾞｪｸﾄ取得

        Try
            ' テキストボックス文字列選択処理
            With txt
                ' A start of 0 and a length equal to the text length select everything; an empty
                ' box gives a length of 0 and no selection.
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            Call errProc("frmMT48-TextBox_GotFocus", ex.ToString)
        End Try
    End Sub

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' ツールバーメニュー設定
    ''' </summary>
    ''' <remarks>ツールバーメニューを設定する</remarks>
    ''' ------------------------------------------------------------------
    Private Sub toolStripMenuSet(ByVal toolStripName As ToolStrip)
        ' Gives each button its text and image, adds both to the ToolStrip passed in, and then
        ' attaches the Click handlers; & marks each button's mnemonic letter. Images are read from
        ' the icons folder under FETCHCLS.GetAppPath(); if one cannot be loaded, the Catch is
        ' reached before the AddHandler lines, so neither button responds to clicks.
        Try
            ' 更新ボタン
            With toolStripItemUpd
                ' テキストの指定
                .Text = "更新(&U)"
                ' 画像の指定
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_refresh_blue.gif")
            End With
            'toolStripMenuに追加
            toolStripName.Items.Add(toolStripItemUpd)

            ' 閉じるボタン
            With toolStripItemEnd
                ' テキストの指定
                .Text = "閉じる(&E)"
                ' 画像の指定
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_stop.gif")
            End With
            'toolStripMenuに追加
            toolStripName.Items.Add(toolStripItemEnd)

            'クリック時のイベント追加
            AddHandler toolStripItemUpd.Click, AddressOf toolstripUpd_Click
            'クリック時のイベント追加
            AddHandler toolStripItemEnd.Click, AddressOf toolstripEnd_Click
        Catch ex As Exception
            ' The failure is reported, and the form carries on loading without a complete toolbar.
            Call errProc("frmMT48-toolStripMenuSet", ex.ToString)
        End Try
    End Sub


End Class
