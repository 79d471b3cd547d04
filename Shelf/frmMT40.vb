' Maintains the FS40 classification master (a code and a name) from one form whose three mode
' options switch between register, modify and delete. Picking a mode clears the inputs, empties
' the list or fills it from the cached bunArrray, and locks or unlocks the code box. Clicking a
' list entry loads that record back into the two text boxes. The Update toolbar button validates
' according to the checked mode and runs an insert, update or delete, refusing a delete while FS30
' or FZ60 rows still hold the code. The Print button writes every FS40 row to a new Excel sheet.
Option Explicit On

Public Class frmMT40
    '*****************************************************************************
    '(機能)フォームロード
    '(戻値)なし
    '(備考)
    '*****************************************************************************
    Private bunArrray As New ArrayList 'fs40

    ''' <summary>
    ''' Runs when the form opens. It adds the toolbar buttons, hooks select-all-on-focus onto each
    ''' TextBox that is a direct child of the form (Me.Controls does not include controls nested
    ''' inside containers), and finally starts in register mode.
    ''' </summary>
    Private Sub frmMT40_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
            Call toolStripMenuSet(Me.ToolStrip)

            For Each ctlChild As Object In Me.Controls
                If TypeOf ctlChild Is TextBox Then
                    AddHandler CType(ctlChild, System.Windows.Forms.TextBox).GotFocus, AddressOf Me.TextBox_GotFocus
                    'コピーのみ使用可とするためコンテキストメニュー明示的に破棄
                    CType(ctlChild, System.Windows.Forms.TextBox).ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip
                End If
            Next
            ' Leaves the form in register mode, which is the first state that toolstripUpd_Click,
            ' bunlistDisp and txtLock test.
            opent.Checked = True
        Catch ex As Exception
            Call errProc("frmMT40_Load", ex.ToString())
        End Try
    End Sub

    '*****************************************************************************
    '(機能)ツールバー登録ボタンクリック時の処理 更新(&U)
    '(戻値)なし
    '(備考)
    '*****************************************************************************
    Private Sub toolstripUpd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '戻り値
        Dim sysStr As String = Nothing
        'sql文字列
        Dim sql As String = Nothing

        ' Exactly one branch runs, chosen by whichever mode option is checked. If none is checked,
        ' the click does nothing.
        Try
            If opent.Checked = True Then
                '登録時入力チェック
                If buncode.Text = Nothing Then
                    MsgBox("分類コードが未入力です", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "分類作成")
                    Exit Sub
                End If
                ' dataCheck is called once to test the input and again to get the message. In
                ' register and modify mode it reads only the two boxes, so both calls give the
                ' same result.
                If dataCheck() <> Nothing Then    '入力ﾁｪｯｸ
                    MsgBox(dataCheck(), MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "分類作成")
                    Exit Sub
                End If
                '１：コード重複チェック
                sql = "select * from FS40 where FS40010 = '" & Replace(Trim(buncode.Text), "'", "''") & "'"
                ' The duplicate test trims the code the same way insSQL does before inserting, so
                ' ' A1' and 'A1' count as the same code.
                If existCheck(sql) = False Then
                    '２：ﾃﾞｰﾀ追加実行
                    If insSQL() = False Then
                        ' insSQL turns its own exceptions into False, so this generic message is
                        ' what appears for any insert failure.
                        Call errProc("frmMT40-toolstripUpd_Click", "ﾃﾞｰﾀ追加に失敗しました。")
                    End If
                Else
                    MsgBox("コードが重複しています", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "分類作成")
                End If
            ElseIf opsyu.Checked Then
                '修正時入力チェック
                If dataCheck() <> Nothing Then    '入力ﾁｪｯｸ
                    MsgBox(dataCheck(), MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "分類作成")
                    Exit Sub
                End If
                '１：ﾃﾞｰﾀ修正実行
                If updSQL() = False Then
                    Call errProc("frmMT40-toolstripUpd_Click", "ﾃﾞｰﾀ修正に失敗しました。")
                End If
            ElseIf opdel.Checked Then
                '削除時入力チェック
                If dataCheck() <> Nothing Then    '入力ﾁｪｯｸ
                    MsgBox(dataCheck(), MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "分類作成")
                    Exit Sub
                End If
                '１：ﾃﾞｰﾀ存在チェック？商品ﾃﾞｰﾀ
                sql = "select * from FS30 where FS30020 = '" & Replace(buncode.Text, "'", "''") & "'"
                ' Repeats the FS30 query that dataCheck already ran in delete mode. With unchanged
                ' data the earlier check stops first, so this message appears only if a matching
                ' row turns up between the two queries.
                If existCheck(sql) = True Then
                    '商品ﾃﾞｰﾀに存在チェックにヒット＝使用中メッセージ
                    MsgBox("商品ﾃﾞｰﾀに登録済みの為、削除不可です", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "分類作成")
                    Exit Sub
                End If
                sql = Nothing
                '２：ﾃﾞｰﾀ存在チェック？棚卸ﾃﾞｰﾀ
                sql = "select * from FZ60 where FZ60030 = '" & Replace(buncode.Text, "'", "''") & "'"
                ' A code still found in FZ60 is kept as well. Only a code found in neither FS30
                ' nor FZ60 reaches the confirmation.
                If existCheck(sql) = False Then
                    '３：削除実行確認
                    sysStr = MsgBox("分類削除を実行します", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation Or MsgBoxStyle.Critical, "分類作成")
                    If sysStr = 6 Then   'yes=6
                        '４：削除実行（表示ﾃｰﾌﾞﾙdelete挿入）
                        If delSQL() = False Then
                            Call errProc("frmMT40-toolstripUpd_Click", "ﾃﾞｰﾀ削除に失敗しました。")
                        End If
                    End If
                Else
                    '２’：棚卸ﾃﾞｰﾀに存在チェックにヒット＝使用中メッセージ
                    MsgBox("棚卸ﾃﾞｰﾀに登録済みの為、削除不可です", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "分類作成")
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            Call errProc("frmMT40-toolstripUpd_Click", ex.ToString())
        End Try
    End Sub

    '*****************************************************************************
    '(機能)ツールバーエクセルボタンクリック時の処理 印刷(&X)
    '(戻値)なし
    '(備考)
    '*****************************************************************************
    Private Sub toolstripExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sysStr As String = Nothing
        Try
            '１：確認
            sysStr = MsgBox("分類のExcel出力を開始します", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "分類作成")
            ' MsgBox returns MsgBoxResult.Yes (6) for Yes. The result passes through the string
            ' sysStr and is compared back as a number, so any other answer skips the export.
            If sysStr = 6 Then
                '２：分類一覧Excel出力
                If sheetPrint() = False Then
                    Call errProc("frmMT40-toolstripExcel_Click", "一覧表のExcel出力に失敗しました。")
                End If
            End If
        Catch ex As Exception
            ' Exceptions rethrown by sheetPrint, including errors from the Excel automation calls,
            ' are reported here with their full text.
            Call errProc("frmMT40-toolstripExcel_Click", ex.ToString())
        End Try
    End Sub

    '*****************************************************************************
    '(機能)ツールバー閉じるボタンクリック時の処理 閉じる(&X)
    '(戻値)なし
    '(備考)
    '*****************************************************************************
    Private Sub toolstripEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            '１：フォームクロ−ズ
            Me.Close()
        Catch ex As Exception
            Call errProc("frmMT40-toolstripEnd_Click", ex.ToString())
        End Try
    End Sub

    '*****************************************************************************
    '(機能)登録クリック
    '(戻値)なし
    '(備考)
    '*****************************************************************************
    Private Sub opent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles opent.Click
        ' Sets up register mode in a fixed order. First the boxes are cleared, then bunlistDisp
        ' runs (in this mode it only empties the list), then txtLock unlocks the code box so it
        ' can take focus for a new code.
        Try
            If initClr() = True Then
                '２：ﾘｽﾄ表示設定
                If bunlistDisp() = False Then
                    Call errProc("frmMT40-opent_Click", "ﾘｽﾄ表示に失敗しました。")
                    Exit Sub
                End If
                '３：ﾃｷｽﾄﾛｯｸ設定
                If txtLock() = True Then
                    '４：ﾌｫｰｶｽ設定
                    buncode.Focus()
                Else
                    Call errProc("frmMT40-opent_Click", "ﾃｷｽﾄﾛｯｸに失敗しました。")
                End If
            Else
                Call errProc("frmMT40-opnet_Click", "初期化に失敗しました。")
            End If
        Catch ex As Exception
            Call errProc("frmMT40-opent_Click", ex.ToString())
        End Try
    End Sub

    '*****************************************************************************
    '(機能)修正クリック     
    '(戻値)なし
    '(備考)
    '*****************************************************************************
    Private Sub opsyu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles opsyu.Click
        ' Uses the same sequence as opent_Click without the focus step. After clearing, the list
        ' is filled from bunArrray and txtLock makes the code read-only, so the code can only come
        ' from a list selection.
        Try
            If initClr() = False Then
                Call errProc("frmMT40-opsyu_Click", "初期化に失敗しました。")
                Exit Sub
            End If
            If bunlistDisp() = False Then
                Call errProc("frmMT40-opsyu_Click", "ﾘｽﾄ表示に失敗しました。")
                Exit Sub
            End If
            If txtLock() = False Then
                Call errProc("frmMT40-opsyu_Click", "ﾃｷｽﾄﾛｯｸに失敗しました。")
            End If
        Catch ex As Exception
            Call errProc("frmMT40-opsyu_Click", ex.ToString())
        End Try
    End Sub

    '*****************************************************************************
    '(機能)削除クリック     
    '(戻値)なし
    '(備考)
    '*****************************************************************************
    Private Sub opdel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles opdel.Click
        ' Identical to opsyu_Click. Delete mode also locks the code box, so the row to delete is
        ' whichever one dataDisp last loaded from the list.
        Try
            If initClr() = False Then
                Call errProc("frmMT40-opdel_Click", "初期化に失敗しました。")
                Exit Sub
            End If
            If bunlistDisp() = False Then
                Call errProc("frmMT40-opdel_Click", "ﾘｽﾄ表示に失敗しました。")
                Exit Sub
            End If
            If txtLock() = False Then
                Call errProc("frmMT40-opdel_Click", "ﾃｷｽﾄﾛｯｸに失敗しました。")
            End If
        Catch ex As Exception
            Call errProc("frmMT40-opdel_Click", ex.ToString())
        End Try
    End Sub

    '*****************************************************************************
    '(機能)リストクリック時のデータ表示処理
    '(戻値)なし
    '(備考)
    '*****************************************************************************
    Private Sub kenlist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles kenlist.Click
        Try
            ' A click that leaves no entry selected gets a prompt instead of a lookup.
            If kenlist.SelectedIndex = -1 Then
                MsgBox("ﾃﾞｰﾀを選択して下さい。", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "分類作成")
                Exit Sub
            End If
            ' kenlist.Text is the selected entry as bunlistDisp built it: the code padded to three
            ' characters, followed by the name. dataDisp recovers the code from its first three
            ' characters.
            If dataDisp(kenlist.Text) = False Then
                Call errProc("frmMT40-kenlist_Click", "選択ﾃﾞｰﾀ表示に失敗しました。")
            End If
        Catch ex As Exception
            Call errProc("frmMT40-kenlist_Click", ex.ToString())
        End Try
    End Sub

    '*****************************************************************************
    '(機能)初期化
    '(戻値)True:成功 False:失敗
    '(備考)
    '*****************************************************************************
    Private Function initClr() As Boolean
        ' Empties both input boxes; it is called at every mode change and after each successful
        ' insert, update or delete. Errors are rethrown rather than turned into False, so in
        ' practice it either returns True or throws, like the other rethrowing helpers.
        Try
            '１：テキストボックスクリア
            buncode.Text = Nothing
            bunname.Text = Nothing
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    '*****************************************************************************
    '(機能)分類コードリスト表示
    '(戻値)True:成功 False:失敗
    '(備考)
    '*****************************************************************************
    Private Function bunlistDisp() As Boolean
        '戻り値
        Dim retb As Boolean
        'sql文字列
        Dim sql As String = Nothing
        'カウント
        Dim cnt As Integer = 0
        ' Register mode shows no list. The other modes fill kenlist from bunArrray and query FS40,
        ' ordered by code, only while the cache is empty. Once filled, later calls reuse it, so
        ' the list after an update or delete shows whatever bunArrray holds after it was passed to
        ' exeSQL.
        Try
            If opent.Checked = True Then
                'リストクリア
                kenlist.Items.Clear()
            Else
                '１：分類コード
                If bunArrray.Count = 0 Then
                    sql = "select * from FS40 order by FS40010"
                    ' retb is not checked. Whether bunArrray is still empty after the fetch is
                    ' what decides if the list ends up cleared.
                    retb = fetchFS40(sql, bunArrray)
                End If
                If bunArrray.Count = 0 Then
                    'リストクリア
                    kenlist.Items.Clear()
                Else
                    'リストクリア
                    With kenlist
                        .Items.Clear()
                        ' Each entry is the code padded to three characters followed directly by
                        ' the name. For example, code 'A1' with name 'Food' gives 'A1 Food', and
                        ' code 'A01' gives 'A01Food'. dataDisp relies on this fixed
                        ' three-character prefix.
                        For cnt = 0 To bunArrray.Count - 1
                            'コントロールズにビューの現在の行を追加
                            .Items.Add(String.Format(bunArrray(cnt).FS40010R.PadRight(3)) & bunArrray(cnt).FS40020R)
                        Next
                    End With
                End If
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    '*****************************************************************************
    '(機能)選択データ表示
    '(戻値)True:成功 False:失敗
    '(備考)
    '*****************************************************************************
    Private Function dataDisp(ByVal listData As String) As Boolean
        'データ汎用
        Dim kenData As New ArrayList    'fs40
        'sql文字列
        Dim sql As String = Nothing
        'カウント
        Dim cnt As Integer = 0

        ' Looks the entry up again in FS40 rather than reading bunArrray, so the boxes show the
        ' row as currently stored. Left cuts the key to three characters, so a longer code is
        ' truncated before the query.
        Try
            '１：分類コード取得
            sql = "select * from FS40 where FS40010 = '" & Replace(Microsoft.VisualBasic.Left(listData, 3), "'", "''") & "'"
            'ﾃﾞｰﾀフェッチ
            If fetchFS40(sql, kenData) = False Then
                ' A failed fetch is reported here, but the function still returns True, so
                ' kenlist_Click does not report a second error.
                Call errProc("frmMT40-DataDisp", "表示ﾃﾞｰﾀ取得に失敗しました。")
            Else
                ' Only the first fetched row is used. New codes pass the duplicate check in
                ' toolstripUpd_Click before they are inserted.
                buncode.Text = kenData(0).FS40010R
                bunname.Text = kenData(0).FS40020R
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    '*****************************************************************************
    '(機能)分類コードロック設定
    '(戻値)True:成功 False:失敗
    '(備考)
    '*****************************************************************************
    Private Function txtLock() As Boolean
        Try
            ' In modify and delete mode the code identifies the row being changed, so the box is
            ' read-only and skipped by Tab. In register mode it is editable and in the tab order.
            If opsyu.Checked = True Or opdel.Checked = True Then
                '１：テキストボックスロック
                With buncode
                    .ReadOnly = True
                    .TabStop = False
                End With
            Else
                '１：テキストボックスロック解除
                With buncode
                    .ReadOnly = False
                    .TabStop = True
                End With
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    '*****************************************************************************
    '(機能)データ入力チェック
    '(戻値)エラーメッセージ(エラーなし:Nothing)
    '(備考)
    '*****************************************************************************
    Private Function dataCheck() As String
        '戻り値
        Dim msgRet As String = Nothing
        'sql文字列
        Dim sql As String = Nothing

        ' Returns the message of the first rule that fails, or Nothing when all pass; each GoTo
        ' skips the remaining checks. An empty box counts as Nothing because VB string comparison
        ' treats Nothing and an empty string alike, but a box holding only spaces passes.
        Try
            '分類コード
            If buncode.Text = Nothing Then
                msgRet = "分類ｺｰﾄﾞが未入力です"
                GoTo outstep
            End If
            '分類名
            If bunname.Text = Nothing Then
                msgRet = "分類名が未入力です"
                GoTo outstep
            End If
            ' Only delete mode consults the database here. Register and modify checks look only at
            ' the two boxes.
            If opdel.Checked = True Then
                '１：ﾃﾞｰﾀ存在チェック？商品ﾃﾞｰﾀ
                sql = "select * from FS30 where FS30020 = '" & Replace(buncode.Text, "'", "''") & "'"
                If existCheck(sql) = True Then
                    '商品ﾃﾞｰﾀに存在チェックにヒット＝使用中メッセージ
                    msgRet = "商品に登録済の為削除不可です"
                    GoTo outstep
                End If
            End If
outstep:
            Return msgRet
        Catch ex As Exception
            Throw
        End Try
    End Function

    '*****************************************************************************
    '(機能)分類コード追加
    '(戻値)True:成功 False:失敗
    '(備考)
    '*****************************************************************************
    Private Function insSQL() As Boolean
        '挿入
        Dim sql As String = Nothing
        ' Uses the function name as its result: it is set True up front and switched to False on
        ' an exeSQL failure or any exception. The code is trimmed, but the name is stored as
        ' typed.
        Try
            '追加
            insSQL = True
            sql = sql & "insert into FS40(FS40010,FS40020) values("
            sql = sql & "'" & Replace(Trim(buncode.Text), "'", "''") & "',"
            sql = sql & "'" & Replace(bunname.Text, "'", "''") & "')"
            ' bunArrray is passed along with the table name. The list is not redrawn here because
            ' register mode shows no list.
            If exeSQL(sql, "FS40", bunArrray) = False Then
                insSQL = False
                GoTo outstep
            Else
                ' On success the boxes are cleared and focus returns to the code box for the next
                ' entry. A failure in this follow-up is only reported and does not change the True
                ' result.
                If initClr() = True Then
                    'フォーカス
                    buncode.Focus()
                Else
                    Call errProc("frmMT40-insSQL", "初期化に失敗しました。")
                End If
            End If
outstep:
        Catch ex As Exception
            ' Unlike the other helpers, this one does not rethrow, so the caller sees only False
            ' and never the exception text.
            insSQL = False
        End Try
    End Function

    '*****************************************************************************
    '(機能)分類コード修正
    '(戻値)True:成功 False:失敗
    '(備考)
    '*****************************************************************************
    Private Function updSQL() As Boolean
        Dim sql As String = Nothing
        ' Only the name can change. It is trimmed and written to the row whose code matches
        ' buncode, which is read-only in this mode; for example, code 'A1' with name ' Food '
        ' stores 'Food'.
        Try
            '更新
            sql = sql & "update FS40 set FS40020 = "
            sql = sql & "'" & Replace(Trim(bunname.Text), "'", "''") & "'"
            sql = sql & " where " & "FS40010 = '" & Replace(buncode.Text, "'", "''") & "'"
            ' False is returned only when exeSQL fails. Problems in the clear-and-redisplay that
            ' follows are reported through errProc, but the function still returns True.
            If exeSQL(sql, "FS40", bunArrray) = False Then
                Return False
            Else
                If initClr() = False Then
                    Call errProc("frmMT40-udpSQL", "初期化に失敗しました。")
                Else
                    If bunlistDisp() = False Then
                        Call errProc("frmMT40-updSQL", "ﾃﾞｰﾀ再表示に失敗しました。")
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    '*****************************************************************************
    '(機能)分類コード削除
    '(戻値)True:成功 False:失敗
    '(備考)
    '*****************************************************************************
    Private Function delSQL() As Boolean
        Dim sql As String = Nothing
        ' Deletes the FS40 row for the code in buncode. Its only caller has already checked FS30
        ' and FZ60 and had the user confirm. Afterwards it clears the boxes and redraws the list
        ' the same way updSQL does.
        Try
            '削除
            sql = sql & "delete from FS40 where FS40010 = '" & Replace(buncode.Text, "'", "''") & "'"
            If exeSQL(sql, "FS40", bunArrray) = False Then
                Return False
            Else
                If initClr() = False Then
                    Call errProc("frmMT40-delSQL", "初期化に失敗しました。")
                Else
                    If bunlistDisp() = False Then
                        Call errProc("frmMT40-delSQL", "ﾃﾞｰﾀ再表示に失敗しました。")
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    '*****************************************************************************
    '(機能)分類一覧Excelシート
    '(戻値)True:成功 False:失敗
    '(備考)                                                                                    
    '*****************************************************************************
    Private Function sheetPrint() As Boolean
        Dim dlArray As New ArrayList    'fsxx
        Dim i As Integer
        Dim eApp As New Object 'Excel.Application
        Dim sql As String = Nothing
        ' Builds a two-column sheet in a new Excel instance through late binding. Row 1 is a title
        ' merged across columns A and B, row 2 holds the headings, and fetched row i goes to sheet
        ' row i + 3, so the first code lands on row 3.
        Try
            sql = "select * from FS40 order by FS40010"
            '１：分類ｺｰﾄﾞ取得
            If fetchFS40(sql, dlArray) = False Then
                ' A failed fetch is treated as nothing to print. The user is told and True is
                ' returned, so no failure is reported and Excel is never started.
                MsgBox("印刷データがありません", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "分類作成")
                Return True
            End If

            ' The wait cursor covers Excel start-up and the row loop. It is set back just before
            ' Excel is shown.
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor    'カーソル砂時計
            '２：Excel起動
            eApp = CreateObject("Excel.Application")
            With eApp
                '●エクセルファイルのオープン
                .Workbooks.Add()
                '●シートオープン 
                With .Worksheets("Sheet1")
                    .Select()
                    'セルを結合する
                    With .Range(.Cells(1, 1), .Cells(1, 2))
                        .MergeCells = True
                        .HorizontalAlignment = xlCenter
                        .Value = "分類一覧"
                    End With
                    With .Range(.Cells(2, 1), .Cells(2, 2))
                        .HorizontalAlignment = xlCenter
                    End With
                    '指定セルに書き込み
                    '項目
                    .Cells(2, 1).Value = "ｺｰﾄﾞ"
                    .Cells(2, 2).Value = "分類名"
                    '分類ｺｰﾄﾞシートに書き込み
                    For i = 0 To dlArray.Count - 1
                        ' The text format is applied before the value is written, so the code is
                        ' stored as text rather than converted to a number.
                        .Cells(i + 3, 1).NumberFormat = "@"
                        .Cells(i + 3, 1).Value = dlArray(i).FS40010R
                        ' After each row's cells are written, barDisp gets the title, the
                        ' zero-based index and the total count. After the loop it is called with
                        ' only the title in the last argument to remove the bar.
                        .Cells(i + 3, 2).Value = dlArray(i).FS40020R
                        'プログレスバー表示
                        Call barDisp("分類一覧", i, dlArray.Count, Nothing)
                    Next
                    'ページ設定
                    If printSetup(eApp.Worksheets("Sheet1"), "$1:$2", 0, 0) = False Then
                        ' printSetup receives the sheet and the address of rows 1 and 2. A False
                        ' result is reported, but the export continues.
                        Call errProc("frmMT40-sheetPrint", "ﾍﾟｰｼﾞ設定に失敗しました。")
                    End If
                    '●列幅広げる 
                    With .UsedRange
                        ' Font size and AutoFit apply only to the used range, which runs from the
                        ' title down to the last written row.
                        .Font.Size = 10
                        .EntireColumn.AutoFit() '列幅ｵｰﾄﾌｨｯﾄ
                    End With
                    ' Selecting A3 places the active cell on the first data row when the sheet
                    ' appears.
                    .Cells(3, 1).Select()
                    '前半プログレスバー削除
                    Call barDisp(Nothing, 0, 0, "分類一覧")
                End With

                System.Windows.Forms.Cursor.Current = Cursors.Default 'カーソル制御戻し
                .Visible = True
            End With
            ' Releasing the COM reference does not close Excel, which stays open and visible for
            ' the user. GC.Collect then forces a collection so any remaining runtime wrappers can
            ' be finalized.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(eApp)
            eApp = Nothing
            GC.Collect()
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    '*****************************************************************************
    '(機能)テキストボックスGotFocus対応
    '(戻値)なし
    '(備考)
    '*****************************************************************************
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Shared handler that frmMT40_Load attaches to every top-level TextBox. It selects the
        ' whole text on entry, so typing replaces it. If sender is not a TextBox, txt is Nothing
        ' and the resulting exception is reported through errProc.
        Dim txt As System.Windows.Forms.TextBox = _
            TryCast(sender, System.Windows.Forms.TextBox)
        ''全選択
        Try
            With txt
                'Textの最初に、カーソルを移動する
                .SelectionStart = 0
                '文字列全体が選択されるようにする
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            Call errProc("frmMT40-TextBox_GotFocus", ex.ToString())
        End Try
    End Sub

    '*****************************************************************************
    '(機能)ツールバー設定
    '(戻値)なし
    '(備考)
    '*****************************************************************************
    Private toolStripItemUpd As New System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' The three toolbar items are created with the form and kept in fields, so toolStripMenuSet
    ''' can configure them and attach their Click handlers.
    ''' </summary>
    Private toolStripItemPrint As New System.Windows.Forms.ToolStripMenuItem
    Private toolStripItemEnd As New System.Windows.Forms.ToolStripButton

    Private Sub toolStripMenuSet(ByVal toolStripName As System.Windows.Forms.ToolStrip)
        ' Adds Update, Print and Exit to the given ToolStrip in that order, and only then attaches
        ' the Click handlers. Icons are loaded from the icons folder under GetAppPath's result. If
        ' a file cannot be loaded, the Bitmap constructor throws, the error is reported, and the
        ' remaining items and all handler hookups are skipped.
        Try
            '更新
            With toolStripItemUpd
                .Text = "更新(&U)"
                .Image = New System.Drawing.Bitmap(GetAppPath() & "/icons/action_refresh_blue.gif")
            End With
            toolStripName.Items.Add(toolStripItemUpd)

            '印刷
            toolStripItemPrint.Text = "印刷(&X)"
            toolStripName.Items.Add(toolStripItemPrint)
            '閉じる
            With toolStripItemEnd
                .Text = "閉じる(&E)"
                .Image = New System.Drawing.Bitmap(GetAppPath() & "/icons/action_stop.gif")
            End With
            toolStripName.Items.Add(toolStripItemEnd)

            'イベントハンドラへのメソッドの追加
            AddHandler toolStripItemUpd.Click, AddressOf toolstripUpd_Click
            AddHandler toolStripItemPrint.Click, AddressOf toolstripExcel_Click
            AddHandler toolStripItemEnd.Click, AddressOf toolstripEnd_Click

        Catch ex As Exception
            Call errProc("frmMT10-toolStripMenuSet", ex.ToString())
        End Try
    End Sub

End Class
