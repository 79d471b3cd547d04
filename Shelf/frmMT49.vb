Imports System.Runtime.InteropServices

''' <summary>
''' Form that maintains shelf numbers held in column FS49010 of table FS49. The user picks a mode
''' with opent (register) or opdel (delete), then types or picks a number in the tana box and
''' presses the update button. Registering rejects duplicates. Deleting rejects numbers still used
''' by FS30100 and asks for confirmation. The print item writes every FS49 row to a new Excel sheet.
''' Database work goes through FETCHCLS, and errors are reported through errProc.
''' </summary>
Public Class frmMT49
    ''' <summary>
    ''' Cached shelf rows, filled only while empty, so later list refreshes reuse them. exeSQL is
    ''' handed this same list after each insert or delete.
    ''' </summary>
    Private tanaArray As New ArrayList
    ''' <summary>
    ''' Toolbar items are created in code; toolStripMenuSet gives them their text and images, adds
    ''' them to the form's ToolStrip and attaches their Click handlers.
    ''' </summary>
    Private toolStripItemUpd As New ToolStripButton
    ''' <summary>
    ''' The print entry is a menu item rather than a button and is given text only, no image.
    ''' </summary>
    Private toolStripItemPrint As New ToolStripMenuItem
    Private toolStripItemEnd As New ToolStripButton
    '*****************************************************************
    'ロード処理
    '*****************************************************************
    Private Sub frmMT49_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' FixedSingle keeps the form at its designed size, because the user cannot drag the
            ' border to resize it.
            Me.FormBorderStyle = FormBorderStyle.FixedSingle

            '*****ツールストリップメニュー作成
            toolStripMenuSet(ToolStrip)

            ' Register mode is the starting mode, so the box is editable and the list starts
            ' empty.
            opent.Checked = True
            tana.Focus()

        Catch exp As Exception
            ' Failures while building the toolbar are already caught inside toolStripMenuSet, so
            ' this handler covers the remaining Load steps.
            Call errProc("frmMT49_Load", exp.ToString)
        End Try
    End Sub
    '*****************************************************************
    '更新ボタン処理
    '*****************************************************************
    Private Sub toolstripUpd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The MsgBox answer is stored in a String, and the later test against vbYes relies on
        ' implicit conversion, which needs Option Strict Off.
        Dim quesMsg As String = Nothing
        Dim sql As String = Nothing

        ' At most one branch runs per click: the register branch leaves with Exit Sub, and if
        ' neither opent nor opdel is checked nothing happens.
        Try
            '*****棚番登録処理
            If opent.Checked Then
                '*****棚番の入力チェック
                If tana.Text = Nothing Then
                    ' Comparing Text with Nothing is also true for an empty box, since VB treats
                    ' Nothing as an empty string in a string comparison.
                    MsgBox("棚番が未入力です", MsgBoxStyle.Exclamation, "棚番作成")
                    Exit Sub
                End If

                '*****画面入力チェック
                If dataCheck() <> Nothing Then
                    ' dataCheck is called a second time to get the message text, so its checks run
                    ' again before the box appears.
                    MsgBox(dataCheck, MsgBoxStyle.Exclamation, "棚番作成")
                    Exit Sub
                    '*****データ重複チェック
                Else
                    ' Quotes are doubled so the shelf number matches literally, e.g. O'1 becomes
                    ' 'O''1'.
                    sql = "select * from FS49 where FS49010 = '" & tana.Text.Replace("'", "''") & "'"
                    '*****同一コードの重複登録チェック（コード重複の場合メッセージ）
                    If FETCHCLS.existCheck(sql) = True Then
                        ' Any FS49 row with the same number stops the insert. For example,
                        ' entering A01 when A01 exists shows this message and nothing is written.
                        MsgBox("コードが重複しています", MsgBoxStyle.Exclamation, "棚番作成")
                        Exit Sub
                    End If
                End If
                '*****重複が無いので新規登録
                If insSQL() = False Then
                    ' insSQL reports False only when exeSQL fails or an exception is caught inside
                    ' it, and the reason itself is not passed back.
                    errProc("frmMT49-toolstripUpd_Click", "ﾃﾞｰﾀ追加に失敗しました。")
                    Exit Sub
                End If
                ' Register mode ends here so the delete branch below is not evaluated in the same
                ' click.
                Exit Sub
            End If

            '*****棚番削除処理
            If opdel.Checked Then

                '*****画面入力チェック
                If dataCheck() <> Nothing Then
                    ' In delete mode dataCheck has already run the same FS30 query, so the check
                    ' in the Else branch repeats it with the same text.
                    MsgBox(dataCheck, MsgBoxStyle.Exclamation, "棚番作成")
                    Exit Sub
                Else
                    ' A shelf number still referenced by FS30100 in the product master must not be
                    ' deleted.
                    sql = "select * from FS30 where FS30100 = '" & tana.Text.Replace("'", "''") & "'"
                    '*****データが存在するか（商品マスタに存在する棚番のため、全てエラー）
                    If FETCHCLS.existCheck(sql) = True Then
                        MsgBox("商品ﾏｽﾀに登録済みの為、削除不可です", MsgBoxStyle.Exclamation, "棚番作成")
                        Exit Sub
                    End If
                End If

                '*****棚番削除処理
                quesMsg = MsgBox("棚番削除を実行します", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, "棚番作成")
                ' The delete runs only after an explicit Yes. Any other answer leaves the row
                ' untouched.
                If quesMsg = vbYes Then
                    If delSQL() = False Then
                        errProc("frmMT49-toolstripUpd_Click", "ﾃﾞｰﾀ削除に失敗しました。")
                        Exit Sub
                    End If
                End If
            End If

        Catch exp As Exception
            ' Helpers such as tanalistDisp and dataCheck rethrow their exceptions, so their
            ' failures surface here with the full exception text.
            errProc("frmMT49-toolstripUpd_Click", exp.ToString)
        End Try

    End Sub

    '*****************************************************************
    '印刷ボタン処理（棚番一覧Excel出力）
    '*****************************************************************
    Private Sub toolstripExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If sheetPrint() = False Then
                errProc("frmMT49-toolstripExcel_Click", "一覧表のExcel出力に失敗しました。")
            End If
        Catch exp As Exception
            ' sheetPrint rethrows whatever goes wrong, including CreateObject failing when Excel
            ' cannot be started, so that text is reported here.
            errProc("frmMT49-toolstripExcel_Click", exp.ToString)
        End Try
    End Sub

    '*****************************************************************
    '終了ボタン処理
    '*****************************************************************
    Private Sub toolstripEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            '*****終了処理
            Me.Close()

        Catch exp As Exception
            errProc("frmMT49-toolstripEnd_Click", exp.ToString)
        End Try
    End Sub
    '*****************************************************************
    '処理選択（登録）処理
    '*****************************************************************
    Private Sub opent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opent.Click
        ' Switching to register mode clears the box, empties the list through tanalistDisp and
        ' makes the box editable, stopping at the first step that returns False.
        Try
            '*****項目を初期化
            If initClr() = False Then
                errProc("frmMT49-opnet_Click", "初期化に失敗しました。")
                Exit Sub
            End If

            '*****ﾘｽﾃﾞｰﾀの表示
            If tanalistDisp() = False Then
                errProc("frmMT49-opent_Click", "ﾘｽﾄ表示に失敗しました。")
                Exit Sub
            End If

            '*****テキストのロック
            If txtLock() = False Then
                errProc("frmMT49-opent_Click", "ﾃｷｽﾄﾛｯｸに失敗しました。")
                Exit Sub
            End If
            ' Focus goes to the box in this mode because this is where the user types a new
            ' number.
            tana.Focus()

        Catch exp As Exception
            errProc("frmMT49-opent_Click", exp.ToString)
        End Try
    End Sub
    '*****************************************************************
    '処理選択（参照）処理
    '*****************************************************************
    Private Sub opsyu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            '*****項目を初期化
            If initClr() = False Then
                errProc("frmMT49-opsyu_Click", "初期化に失敗しました。")
                Exit Sub
            End If

            '*****ﾘｽﾃﾞｰﾀの表示
            If tanalistDisp() = False Then
                errProc("frmMT49-opsyu_Click", "ﾘｽﾄ表示に失敗しました。")
                Exit Sub
            End If

            '*****テキストのロック
            If txtLock() = False Then
                errProc("frmMT49-opsyu_Click", "ﾃｷｽﾄﾛｯｸに失敗しました。")
                Exit Sub
            End If

        Catch exp As Exception
            errProc("frmMT49-opsyu_Click", exp.ToString)
        End Try
    End Sub

    '*****************************************************************
    '処理選択（削除）処理
    '*****************************************************************
    Private Sub opdel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opdel.Click
        ' Entering delete mode clears the box, fills the list from the cached FS49 rows and locks
        ' the box, so a number can only arrive through a list click.
        Try
            '*****項目を初期化
            If initClr() = False Then
                errProc("frmMT49-opdel_Click", "初期化に失敗しました。")
                Exit Sub
            End If

            '*****ﾘｽﾃﾞｰﾀの表示
            If tanalistDisp() = False Then
                errProc("frmMT49-opdel_Click", "ﾘｽﾄ表示に失敗しました。")
                Exit Sub
            End If

            '*****テキストのロック
            If txtLock() = False Then
                errProc("frmMT49-opdel_Click", "ﾃｷｽﾄﾛｯｸに失敗しました。")
                Exit Sub
            End If

        Catch exp As Exception
            errProc("frmMT49-opdel_Click", exp.ToString)
        End Try
    End Sub
    '*****************************************************************
    '一覧クリック時の処理
    '*****************************************************************
    Private Sub kenlist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kenlist.Click
        Try
            '*****リストの選択
            If kenlist.SelectedIndex = -1 Then
                ' SelectedIndex is -1 when the click lands on the list without selecting an item,
                ' for example on an empty list in register mode.
                MsgBox("ﾃﾞｰﾀを選択して下さい。", MsgBoxStyle.Information, "棚番作成")
                Exit Sub
            End If

            '*****データを表示
            If dataDisp(kenlist.Text) = False Then
                ' kenlist.Text holds the clicked item's text, which dataDisp looks up again in
                ' FS49 rather than copying it straight into the box.
                errProc("frmMT49-kenlist_Click", "選択ﾃﾞｰﾀ表示に失敗しました。")
                Exit Sub
            End If

        Catch exp As Exception
            errProc("frmMT49-kenlist_Click", exp.ToString)
        End Try
    End Sub

    '*****************************************************************
    '項目を初期化する処理
    '*****************************************************************
    Private Function initClr() As Boolean
        Try
            ' Only the shelf box is reset, and the cached rows and the list contents are left as
            ' they are.
            tana.Text = Nothing


            Return True

        Catch exp As Exception
            Throw
        End Try
    End Function

    '*****************************************************************
    '商品一覧をリストボックスに表示する処理
    '*****************************************************************
    Private Function tanalistDisp() As Boolean
        Dim Sql As String = Nothing
        Dim i As Integer = Nothing

        Try
            '*****初回のみデータを取得（すでに取得している場合はそのデータを使う）
            If tanaArray.Count = 0 Then
                ' Rows are sorted by FS49010 on the first fill, so the cache and the list box keep
                ' that order afterwards.
                Sql = "select * from FS49 order by FS49010"
                ' The fetch result is not acted on. If nothing is loaded, the cache stays empty
                ' and the next call queries FS49 again.
                If FETCHCLS.fetchTana(Sql, tanaArray) = False Then
                End If
            End If
            '*****以降取得データが存在する場合
            If opent.Checked Then
                ' Register mode always shows an empty list, even when rows are cached.
                kenlist.Items.Clear()
            Else
                '*****取得ﾃﾞｰﾀが存在しない場合
                If tanaArray.Count = 0 Then
                    kenlist.Items.Clear()
                Else
                    '*****リストボックスの設定
                    With kenlist
                        .Items.Clear()
                        ' Each cached row becomes one list item in cache order. For example, three
                        ' cached rows give items at indices 0, 1 and 2.
                        For i = 0 To tanaArray.Count - 1
                            ' Items are read late-bound through FS49010R, so each cached row must
                            ' expose that member.
                            .Items.Add(tanaArray.Item(i).FS49010R)
                        Next
                    End With
                End If
            End If

            ' Return value set through the function name. Any exception is rethrown to the
            ' caller's errProc.
            tanalistDisp = True
        Catch exp As Exception
            Throw
        End Try
    End Function

    '*****************************************************************
    '一覧クリック時にデータを表示する処理
    '*****************************************************************
    Private Function dataDisp(ByVal listData As String) As Boolean
        Dim Sql As String = Nothing
        Dim i As Integer = Nothing
        Dim dataArray As New ArrayList

        Try
            '*****項目の値を取得
            Sql = "select * from FS49 where FS49010 = '" & listData.Replace("'", "''") & "'"
            ' A fresh local list is filled here, so this lookup never changes the shared tanaArray
            ' cache.
            If FETCHCLS.fetchTana(Sql, dataArray) = False Then
                ' A failed fetch is reported, but the function still returns True, so
                ' kenlist_Click shows no second message.
                errProc("frmMT49-DataDisp", "表示ﾃﾞｰﾀ取得に失敗しました。")
            Else
                '*****項目の値を代入
                With dataArray
                    ' A successful fetch is assumed to return at least one row. An empty result
                    ' would fail on Item(0).
                    tana.Text = .Item(0).FS49010R
                End With
            End If

            Return True

        Catch exp As Exception
            Throw
        End Try
    End Function

    '*****************************************************************
    'テキストのロック/アンロック
    '*****************************************************************
    Private Function txtLock() As Boolean
        Try
            ' In delete mode the box is read-only, so the number deleted is always one picked from
            ' the list.
            If opdel.Checked Then
                '削除処理
                tana.ReadOnly = True
            Else
                '登録・修正の時
                tana.ReadOnly = False
            End If

            Return True

        Catch exp As Exception
            Throw
        End Try
    End Function

    '*****************************************************************
    '入力データチェック
    '*****************************************************************
    Private Function dataCheck() As String
        ' The function result is assigned only on failure. When every check passes it returns
        ' Nothing, which the callers treat as OK.
        Dim exiSql As String = Nothing
        Try
            '棚番の未入力チェック
            If tana.Text = Nothing Then
                dataCheck = "棚番が未入力です"
                Exit Function
            End If

            ' The product-master check runs only in delete mode. Register mode relies on the
            ' duplicate check in toolstripUpd_Click instead.
            If opdel.Checked Then
                exiSql = "select * from FS30 where FS30100 = '" & tana.Text.Replace("'", "''") & "'"
                If FETCHCLS.existCheck(exiSql) = True Then
                    dataCheck = "商品に登録済の為削除不可です"
                    Exit Function
                End If
            End If

        Catch exp As Exception
            Throw
        End Try
    End Function

    '*****************************************************************
    '棚番データを追加する処理
    '*****************************************************************
    Private Function insSQL() As Boolean
        Dim Sql As String = Nothing

        '*****マスタにデータ追加
        Try
            ' The result is set True before the insert. A later initClr failure is reported but
            ' still returns True because the row was added. Exceptions are swallowed here and
            ' returned as False, not rethrown.
            insSQL = True
            Sql = Sql & "insert into FS49(FS49010) values("
            ' The value goes through cvInpData here instead of the Replace call used by the select
            ' and delete statements.
            Sql = Sql & "'" & cvInpData(tana.Text) & "')"
            ' exeSQL receives the table name and the shared cache along with the statement, and a
            ' False result stops before the box is cleared.
            If FETCHCLS.exeSQL(Sql, "FS49", tanaArray) = False Then
                insSQL = False
                Exit Function
            End If

            '*****項目を初期化
            If initClr() = False Then
                ' The list is not refreshed after an insert because register mode keeps it empty.
                errProc("frmMt49-insSQL", "初期化に失敗しました。")
                Exit Function
            End If

        Catch exp As Exception
            ' The caller then shows its own generic add-failure message, and the exception text is
            ' not reported.
            insSQL = False
        End Try
    End Function

    '*****************************************************************
    '棚番データを削除する処理
    '*****************************************************************
    Private Function delSQL() As Boolean
        Dim Sql As String = Nothing
        Try
            ' The row is matched on the exact FS49010 text, with single quotes doubled as in the
            ' other queries.
            Sql = Sql & "delete from FS49 where FS49010 = '" & tana.Text.Replace("'", "''") & "'"
            ' The shared cache is handed to exeSQL, and the list below is rebuilt from that cache,
            ' which is queried again only if it is empty.
            If FETCHCLS.exeSQL(Sql, "FS49", tanaArray) = False Then
                delSQL = False
            ElseIf initClr() = False Then
                ' After the delete the box is emptied first and the list redrawn second, and a
                ' False from either step is reported through errProc.
                errProc("frmMT49-delSQL", "初期化に失敗しました。")
            '*****ﾘｽﾃﾞｰﾀの表示
            ElseIf tanalistDisp() = False Then
                errProc("frmMT49-delSQL", "ﾃﾞｰﾀ再表示に失敗しました。")
            End If

            delSQL = True

        Catch exp As Exception
            Throw
        End Try
    End Function

    '*****************************************************************
    '表を印字する処理
    '*****************************************************************
    Private Function sheetPrint() As Boolean
        ' appExcel is a late-bound Object, so every Excel member below is resolved at run time and
        ' a misspelled member surfaces only as a run-time exception.
        Dim appExcel As New Object
        Dim Sql As String = Nothing
        Dim dataArray As New ArrayList
        Dim i As Integer = Nothing
        Try
            '*****ﾃﾞｰﾀのないときは印刷しない
            Sql = "select * from FS49 order by FS49010"
            ' The full FS49 table is read again into a local list rather than taken from the
            ' cache, so the sheet reflects the database at print time.
            If FETCHCLS.fetchTana(Sql, dataArray) = False Then
                ' A False result from fetchTana is treated as no data to print, and the method
                ' still returns True.
                MsgBox("印刷データがありません", MsgBoxStyle.Information, "棚番作成")
            Else
                ' The wait cursor covers starting Excel and filling cells, and it is reset further
                ' down once Excel is shown.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                ' Late binding through CreateObject needs Excel installed on the client. If it is
                ' missing, this call throws.
                appExcel = CreateObject("Excel.Application")
                With appExcel
                    'Bookを作成する
                    .Workbooks.Add()
                    'Bookのシート（Sheet1）を開く
                    With .Worksheets("Sheet1")
                        .Select()
                        '1行目
                        With .Range(.Cells(1, 1), .Cells(1, 1))
                            ' The merged range is the single cell A1, so the title occupies only
                            ' the first column.
                            .MergeCells = True
                            .HorizontalAlignment = xlCenter
                            .Value = "棚番一覧"
                        End With
                        'ヘッダー設定
                        '***************************************************
                        For i = 0 To dataArray.Count - 1
                            '項目数分、２行目に作成
                            .Cells(i + 2, 1).NumberFormat = "@"
                            ' Row 1 holds the title, so the first shelf (i = 0) goes to row 2.
                            .Cells(i + 2, 1).Value = dataArray.Item(i).FS49010R
                            ' barDisp receives the current index and the total to show progress,
                            ' for example index 4 of 10 rows. The later call passes only the
                            ' title.
                            Call barDisp("棚番一覧", i, dataArray.Count, Nothing)
                        Next
                        '***************************************************

                        'ページ設定
                        '***************************************************
                        If printSetup(appExcel.Worksheets("Sheet1"), "$1:$2", 0, 0) = False Then
                            ' printSetup receives the sheet, the row reference "$1:$2" and two
                            ' zeros. A False result is reported, but the export carries on.
                            errProc("frmMT49-sheetPrint", "ﾍﾟｰｼﾞ設定に失敗しました。")
                        End If
                        '***************************************************

                        '全体のフォントサイズ
                        With .UsedRange
                            ' The font size and column widths apply to the used range only, so
                            ' with no rows just the title cell A1 is affected.
                            .Font.Size = 10
                            '自動調整
                            .EntireColumn.AutoFit()
                        End With
                        ' Selecting A2 leaves the cursor on the first shelf number when the
                        ' workbook is shown.
                        .Cells(2, 1).Select()
                        '処理完了プログレスメッセージ
                        Call barDisp(Nothing, Nothing, Nothing, "棚番一覧")
                    End With

                    'Application.Visibleで画面の表示をするか決める
                    'Falseでは完成されたExcelシートが表示されない
                    .Visible = True
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                    'オブジェクト変数に格納された参照を解放
                    'COMObject変数の解放
                    Marshal.ReleaseComObject(appExcel)
                    ' Releasing the reference does not close Excel, so the visible workbook stays
                    ' open for the user.
                    appExcel = Nothing   'オブジェクト変数の解放
                    System.GC.Collect()  '明示的にGC実行(図形オブジェクトがExcelプロセスの残留するのを防ぐため)
                End With
            End If
            ' True is returned both after a completed export and when no data was found.
            Return True

        Catch exp As Exception
            Throw
        End Try
    End Function

    '*****************************************************************
    '****  ツールストリップのメニュー作成処理
    '*****************************************************************
    Private Sub toolStripMenuSet(ByVal toolStripName As ToolStrip)
        Try
            With toolStripItemUpd
                .Text = "更新(&U)"
                ' Images are loaded from files under the application folder. If a file is missing,
                ' the exception skips the remaining buttons and both AddHandler lines, leaving a
                ' toolbar with no working buttons.
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_refresh_blue.gif")
            End With
            ' Items appear on the toolbar in the order they are added: update, print, close.
            toolStripName.Items.Add(toolStripItemUpd)

            toolStripItemPrint.Text = "印刷(&X)"
            toolStripName.Items.Add(toolStripItemPrint)

            With toolStripItemEnd
                .Text = "閉じる(&E)"
                .Image = New Bitmap(FETCHCLS.GetAppPath() & "/icons/action_stop.gif")
            End With
            toolStripName.Items.Add(toolStripItemEnd)

            'イベントハンドル
            AddHandler toolStripItemUpd.Click, AddressOf toolstripUpd_Click
            ' The handlers are attached here because the three click subs carry no Handles clause.
            AddHandler toolStripItemPrint.Click, AddressOf toolstripExcel_Click
            AddHandler toolStripItemEnd.Click, AddressOf toolstripEnd_Click

        Catch exp As Exception
            ' The error is reported and Load continues, so the form still opens.
            Call errProc("frmMT49-toolStripMenuSet", exp.ToString)
        End Try
    End Sub


End Class
