' Maintains the closing-day table FS42 through a form with two modes, register and delete, chosen
' by the opent and opdel options. Choosing a mode clears the shime text box, rebuilds the kenlist
' list box and sets whether shime can be edited. The list stays empty for register and holds the
' FS42 rows for delete, where clicking an entry loads that day into shime. The update toolbar
' button checks the entry for the current mode, then runs an insert or a confirmed delete through
' FETCHCLS. The shimeArray field is shared between list loading and every SQL execution call, and
' the close button disposes the form.
Option Explicit On

Public Class frmMT42
    '　機能：締日データメンテナンス

    Private shimeArray As New ArrayList                         '締年月日データリスト
    ''' <summary>
    ''' Both toolbar buttons are created here, but they are added to the toolbar and given Click
    ''' handlers only in toolStripMenuSet, because they are not declared WithEvents.
    ''' </summary>
    Private toolStripItemUpd As New ToolStripButton     '更新ボタン
    Private toolStripItemEnd As New ToolStripButton     '終了ボタン

    Private Sub frmMT42_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '　機能：初期表示
        '　引数：なし
        '　戻値：なし

        Try

            FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle     'サイズ変更禁止

            ' Must run before any button click can be handled, since the update and close handlers
            ' are attached only inside toolStripMenuSet.
            Call toolStripMenuSet(ToolStrip)                                '更新/閉じるボタン
            ' Register mode is the starting state, so shime starts editable and the list starts
            ' empty.
            opent.Checked = True                                            '初期：登録

        Catch ex As Exception
            Call errProc("frmMT42_Load", ex.ToString())
        End Try

    End Sub

    Private Sub opent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles opent.Click
        '　機能：登録選択
        '　引数：なし
        '　戻値：なし

        Try

            ' The order is clear, then list, then lock. listDisp and txtLock take no mode argument
            ' and read the option states themselves, so each option must already be set when they
            ' run.
            If Not initClr() Then                                           '初期化
                Call errProc("frmMT42-opnet_Click", "初期化に失敗しました。")
                Exit Sub
            End If

            If Not listDisp() Then                                          '締日リスト表示
                Call errProc("frmMT42-opent_Click", "ﾘｽﾄ表示に失敗しました。")
                Exit Sub
            End If

            If txtLock() Then                                               '締日読み取り専用解除
                ' Focus is moved only in register mode, where shime is editable and the user types
                ' the new day.
                shime.Focus()
            Else
                Call errProc("frmMT42-opent_Click", "ﾃｷｽﾄﾛｯｸに失敗しました。")
            End If

        Catch ex As Exception
            Call errProc("frmMT42-opent_Click", ex.ToString())
        End Try

    End Sub

    Private Sub opdel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opdel.Click
        '　機能：削除選択
        '　引数：なし
        '　戻値：なし

        Try

            ' Same sequence as opent_Click, except that txtLock now makes shime read-only, so in
            ' delete mode its value can come only from a list selection through dataDisp.
            If Not initClr() Then                               '初期化
                Call errProc("frmMT42-opdel_Click", "初期化に失敗しました。")
                Exit Sub
            End If

            '締日リスト表示
            If Not listDisp() Then
                Call errProc("frmMT42-opdel_Click", "ﾘｽﾄ表示に失敗しました。")
                Exit Sub
            End If

            '締日読み取り専用設定
            If Not txtLock() Then
                Call errProc("frmMT42-opdel_Click", "ﾃｷｽﾄﾛｯｸに失敗しました。")
                Exit Sub
            End If

        Catch ex As Exception
            Call errProc("frmMT42-opdel_Click", ex.ToString())
        End Try

    End Sub

    Private Sub kenlist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles kenlist.Click
        '　機能：リストクリック
        '　引数：なし
        '　戻値：なし

        Try

            ' SelectedIndex is -1 when the click lands on the list with no item selected, for
            ' example when the list is empty in register mode.
            If kenlist.SelectedIndex = -1 Then
                MsgBox("ﾃﾞｰﾀを選択して下さい。", MsgBoxStyle.Exclamation, "締日作成")
                Exit Sub
            End If

            '選択データ表示
            If Not dataDisp(kenlist.Text) Then
                Call errProc("frmMT42-kenlist_Click", "選択ﾃﾞｰﾀ表示に失敗しました。")
            End If

        Catch ex As Exception
            Call errProc("frmMT42-kenlist_Click", ex.ToString())
        End Try

    End Sub

    Private Function initClr() As Boolean
        '　機能：初期化
        '　引数：なし
        '　戻値：なし

        Try

            ' Only the text box is blanked; the list contents and the shimeArray cache are left as
            ' they are.
            shime.Text = vbNullString       '締日コード

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function listDisp() As Boolean
        '　機能：締日リスト表示
        '　引数：なし
        '　戻値：なし

        Dim fetchResult As Boolean                          '取得結果
        Dim getData As String = vbNullString    'SQL文
        Dim wkLoop As Integer = 0                           'ループカウンタ

        Try

            ' In register mode nothing is listed, because the user types a new day instead of
            ' picking an existing one.
            If opent.Checked = True Then                    '登録の場合はリストをクリア

                kenlist.Items.Clear()

            Else                                            '削除の場合はデータをセットしてリスト出力

                ' FS42 is queried only while the cache is empty. Once shimeArray holds rows, later
                ' calls rebuild the list from those same rows without querying again.
                If shimeArray.Count = 0 Then

                    getData = "select * from FS42 order by FS42010"
                    fetchResult = FETCHCLS.fetchFS42(getData, shimeArray)

                End If

                ' Still empty here means the query returned no rows or the fetch added none, so an
                ' empty list is shown and the call counts as success.
                If shimeArray.Count = 0 Then
                    kenlist.Items.Clear()
                    Return True
                End If

                With kenlist                                'リストをクリアしてからデータセット
                    .Items.Clear()
                    For wkLoop = 0 To shimeArray.Count - 1
                        ' Each entry is the FS42010R value followed by 日, so a stored 15 is shown
                        ' as 15日. dataDisp strips that suffix again to rebuild the key.
                        .Items.Add(shimeArray.Item(wkLoop).FS42010R & "日")
                    Next
                End With

            End If

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function dataDisp(ByVal listData As String) As Boolean
        '　機能：リストデータ表示
        '　引数：なし
        '　戻値：なし

        Dim shimedata As New ArrayList
        Dim getData As String = vbNullString    'SQL文
        Dim wkLoop As Integer = 0                           'ループカウンタ

        Try

            ' A list entry of 15日 becomes 15 after the suffix is removed and the text is trimmed,
            ' so the query looks for FS42010 = '15'.
            getData = "select * from FS42 where FS42010 = '" & sqlEsc(Trim(Replace(listData, "日", ""))) & "'"
            If Not FETCHCLS.fetchFS42(getData, shimedata) Then
                Call errProc("frmMT42-DataDisp", "表示ﾃﾞｰﾀ取得に失敗しました。")
            Else

                ' Only the first returned row is used. If the fetch succeeds but returns no rows,
                ' Item(0) throws, and the rethrow sends that to kenlist_Click's Catch.
                shime.Text = shimedata.Item(0).FS42010R

            End If

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function txtLock() As Boolean
        '　機能：テキスト読み取り専用設定
        '　引数：なし
        '　戻値：なし

        Try

            ' Delete mode locks the box so the key of the row to be deleted matches a listed entry
            ' exactly.
            If opdel.Checked = True Then        '削除は読み取り専用
                shime.ReadOnly = True
            Else                                                '登録は解除
                shime.ReadOnly = False
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function dataCheck() As String
        '　機能：データチェック
        '　引数：なし
        '　戻値：エラーメッセージ

        Dim errFlg As String = vbNullString         'エラーフラグ
        Dim getData As String = vbNullString    'DB検索文

        Try

            ' An empty return means the entry passed every check. Callers compare the result with
            ' vbNullString and show any other value as the message.
            If shime.Text = vbNullString Then               '締日未入力
                errFlg = "締日が入力されていません"
                Return errFlg
            End If

            If opdel.Checked = True Then                '削除時はFT10内に存在するかチェック
                ' Only in delete mode, any FT10 row whose FT10110 equals this day blocks the
                ' delete, since a business partner still uses it.
                getData = "select * from FT10 where FT10110 = '" & sqlEsc(shime.Text) & "'"
                If FETCHCLS.existCheck(getData) Then
                    errFlg = "取引先に登録済の為削除不可です"
                End If
            End If

        Catch ex As Exception
            Throw
        End Try

        Return errFlg

    End Function

    Private Function insSQL() As Boolean
        '　機能：登録実行
        '　引数：なし
        '　戻値：なし

        Dim getData As String = vbNullString    'SQL文

        Try

            ' Starts as True and becomes False only when exeSQL fails or an exception occurs.
            ' Unlike the other helpers, this one turns the exception into a False return instead
            ' of rethrowing it.
            insSQL = True

            getData = getData & "insert into FS42(FS42010) values("             'SQL文
            getData = getData & "'" & sqlEsc(Trim(Trim(shime.Text))) & "')"

            ' The table name and the shared shimeArray are passed along with the statement.
            If Not FETCHCLS.exeSQL(getData, "FS42", shimeArray) Then            '登録失敗時
                insSQL = False
                Exit Function
            End If

            '初期化
            If Not initClr() Then
                Call errProc("frmMT42-insSQL", "初期化に失敗しました。")
            End If

        Catch ex As Exception
            insSQL = False
        End Try

    End Function

    Private Function updSQL() As Boolean
        '　機能：更新実行
        '　引数：なし
        '　戻値：なし

        Dim getData As String = vbNullString    'SQL文

        Try

            ' Sets the key to the trimmed text for the row whose key equals the untrimmed text. On
            ' success it clears the entry and reloads the list, as delSQL does.
            getData = "update FS42 set FS42010 = '"                                     'SQL文
            getData = getData & sqlEsc(Trim(shime.Text)) & "'"
            getData = getData & " where FS42010 = '" & sqlEsc(shime.Text) & "'"

            If Not FETCHCLS.exeSQL(getData, "FS42", shimeArray) Then            '登録失敗時
                Return False
            ElseIf Not initClr() Then
                Call errProc("frmMT42-udpSQL", "初期化に失敗しました。")
            ElseIf Not listDisp() Then                                          'リスト再表示
                Call errProc("frmMT42-updSQL", "ﾃﾞｰﾀ再表示に失敗しました。")
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function delSQL() As Boolean
        '　機能：削除実行
        '　引数：なし
        '　戻値：なし

        Dim getData As String = vbNullString    'SQL文

        Try

            ' Deletes by the exact text in shime. After success, failures of initClr or listDisp
            ' are only reported, and the function still returns True.
            getData = getData & "delete from FS42 where FS42010 = '" & sqlEsc(shime.Text) & "'"

            If Not FETCHCLS.exeSQL(getData, "FS42", shimeArray) Then            '登録失敗時
                Return False
            ElseIf Not initClr() Then
                Call errProc("frmMT42-delSQL", "初期化に失敗しました。")
            ElseIf Not listDisp() Then
                'リスト再表示
                Call errProc("frmMT42-delSQL", "ﾃﾞｰﾀ再表示に失敗しました。")
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Sub toolstripUpd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim ansWer As String = vbNullString         '処理選択回答
        Dim getData As String = vbNullString        'SQL文

        Try

            ' Register path: empty check, dataCheck, duplicate check against FS42, then the
            ' insert.
            If opent.Checked = True Then

                'データチェック　未入力
                If shime.Text = vbNullString Then
                    MsgBox("締日が入力されていません", MsgBoxStyle.Exclamation, "締日作成")
                    Exit Sub
                End If

                'データチェック
                If dataCheck() <> vbNullString Then
                    MsgBox(dataCheck(), MsgBoxStyle.Exclamation, "締日作成")
                    Exit Sub
                End If

                'データチェック　重複チェック
                getData = "select * from FS42 where FS42010 = '" & sqlEsc(shime.Text) & "'"
                If FETCHCLS.existCheck(getData) Then
                    MsgBox("締日が重複しています", MsgBoxStyle.Exclamation, "締日作成")
                    Exit Sub
                End If

                If Not insSQL() Then                                    '登録
                    Call errProc("frmMT42-toolstripUpd_Click", "ﾃﾞｰﾀ追加に失敗しました。")
                End If

                ' Ends the handler so the delete branch below never runs in register mode.
                Exit Sub

            End If

            If opdel.Checked = True Then

                'データチェック
                If dataCheck() <> vbNullString Then
                    MsgBox(dataCheck(), MsgBoxStyle.Exclamation, "締日作成")
                    Exit Sub
                End If

                'データチェック　取引先登録チェック
                getData = "select * from FT10 where FT10110 = '" & sqlEsc(shime.Text) & "'"
                If FETCHCLS.existCheck(getData) Then
                    MsgBox("取引先に登録済みの為、削除できません", MsgBoxStyle.Exclamation, "締日作成")
                    Exit Sub
                End If

                ansWer = MsgBox("締日削除を実行します", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "締日作成")
                ' 6 is the value MsgBox returns for Yes; any other answer leaves the data
                ' untouched.
                If ansWer = 6 Then
                    If Not delSQL() Then                            '削除
                        Call errProc("frmMT42-toolstripUpd_Click", "ﾃﾞｰﾀ削除に失敗しました。")
                    End If
                End If

            End If

        Catch ex As Exception
            Call errProc("frmMT40-toolstripUpd_Click", ex.ToString)
        End Try

    End Sub

    Private Sub toolstripEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '　機能：終了ボタンクリック
        '　引数：なし
        '　戻値：なし

        Try
            ' Disposing closes the form.
            Me.Dispose()
        Catch ex As Exception
            Call errProc("frmMT42-toolstripEnd_Click", ex.ToString)
        End Try

    End Sub

    Private Function addZero(ByVal shimeData As String) As String
        '　機能：0加算
        '　引数：締日データ
        '　戻値：0加算後結果

        Try

            ' A one-character value such as 5 becomes 05. A value such as 15, or an empty string
            ' of length 0, is returned unchanged.
            If Len(shimeData) = 1 Then              '1桁なら先頭に0加算
                addZero = "0" & shimeData
                Exit Function
            End If

            Return shimeData                                    '2桁ならそのまま

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal; for example,
    ''' a'b becomes a''b.
    ''' </summary>
    Private Function sqlEsc(ByVal value As String) As String
        '　機能：SQL文字列エスケープ
        '　引数：文字列
        '　戻値：エスケープ後文字列

        Return Replace(value, "'", "''")

    End Function

    Private Sub toolStripMenuSet(ByVal toolStripName As ToolStrip)
        '　機能：ツールバーボタン設定
        '　引数：ツールバー
        '　戻値：なし

        Try

            With toolStripItemUpd
                .Text = "更新(&U)"
                ' Icons are loaded from the icons folder under FETCHCLS.GetAppPath. If a file
                ' cannot be loaded, the Bitmap constructor throws, and the error goes to errProc
                ' before any handler is attached.
                .Image = New System.Drawing.Bitmap(FETCHCLS.GetAppPath & "/icons/action_refresh_blue.gif")
            End With
            toolStripName.Items.Add(toolStripItemUpd)

            With toolStripItemEnd
                .Text = "閉じる(&E)"
                .Image = New System.Drawing.Bitmap(FETCHCLS.GetAppPath & "/icons/action_stop.gif")
            End With
            toolStripName.Items.Add(toolStripItemEnd)

            'イベントハンドラ設定
            AddHandler toolStripItemUpd.Click, AddressOf toolstripUpd_Click
            ' Handlers are attached here, after both buttons have been added to the toolbar.
            AddHandler toolStripItemEnd.Click, AddressOf toolstripEnd_Click

        Catch ex As Exception
            Call errProc("frmMT42-toolStripMenuSet", ex.ToString)
        End Try

    End Sub

End Class
