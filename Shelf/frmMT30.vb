''' <summary>
''' Maintains the FS30 product rows from a Windows form. An option button picks register, modify or
''' delete mode, and a list on the entry tab shows the rows in code, kana-range or category order;
''' picking a row loads it into the inputs. The update button validates the inputs and runs insert,
''' update or delete SQL through FETCHCLS, then clears the inputs and redraws the active list. The
''' category and shelf lists are read on activation and fill the combo boxes, and FS40IndexArray
''' must stay parallel to FS40ArrayList. The print tab shows every row in a list view and can send
''' them to an Excel sheet.
''' </summary>
Public Class frmMT30

    ' ArrayLists
    Private FS30Array As New ArrayList             ' 商品マスタ
    ''' <summary>
    ''' Category rows, re-read on every activation; they fill cmbbuncode and cmbbun and back bunSet
    ''' and dataCheck.
    ''' </summary>
    Private FS40ArrayList As New ArrayList          ' 分類マスタ
    ''' <summary>
    ''' Holds only the FS40010R codes of FS40ArrayList, in the same order, so IndexOf on a code
    ''' gives the position of its row in FS40ArrayList. Both lists must always be rebuilt together.
    ''' </summary>
    Private FS40IndexArray As New ArrayList         ' インデックス
    ''' <summary>
    ''' Shelf rows; their FS49010R values fill cmbtana in initClr and tanaDataSet.
    ''' </summary>
    Private FS49ArrayList As New ArrayList          ' 棚番マスタ

    ' ToolstripManu
    Private toolStripItemUpd As New ToolStripButton
    ''' <summary>
    ''' Excel output item. It is enabled only on the print tab after viewDisp succeeds, and disabled
    ''' again on activation and on return to the entry tab.
    ''' </summary>
    Private toolStripItemPrint As New ToolStripMenuItem
    ''' <summary>
    ''' Close item, wired to toolstripEnd_Click in toolStripMenuSet.
    ''' </summary>
    Private toolStripItemEnd As New ToolStripButton

    ''' <summary>
    ''' Activated fires on every activation, not just the first. Switching back to this form
    ''' therefore re-reads the category and shelf lists, clears the entry fields and returns focus
    ''' to the code box.
    ''' </summary>
    Private Sub frmMT30_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim cnt As Long = 0                     ' カウンタ
        Dim bool存在チェック As Boolean

        Try
            ' Fills both master lists in one call, and everything below reads them.
            bool存在チェック = FETCHCLS.fetchFS30Int(FS40ArrayList, FS49ArrayList)

            ' 分類設定
            FS40IndexArray.Clear()
            ' Copies the codes in order. For example, category rows "01" and "02" give
            ' FS40IndexArray ("01","02"), so IndexOf("02") = 1 points at the second row of
            ' FS40ArrayList.
            For cnt = 0 To FS40ArrayList.Count - 1
                FS40IndexArray.Add(FS40ArrayList(CInt(cnt)).FS40010R)
            Next

            ' 初期化
            If initClr() = True Then
                toolStripItemPrint.Enabled = False
                sycode.Focus()
            Else
                errProc("frmMT30_Activate", "初期設定に失敗しました")
            End If
        Catch ex As Exception
            errProc("frmMT10_Activate", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Load runs once per form instance, so the toolbar items and the TextBox handlers attached
    ''' here are wired exactly once.
    ''' </summary>
    Private Sub frmMT30_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strControl As String = Nothing
        Dim tabP As TabPage
        Dim ctl As Object

        Try
            ' スタイル設定
            FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

            ' ToolStripMenuSetメソッドの呼び出し
            toolStripMenuSet(ToolStrip)

            ' データ存在チェック
            fs40Exist()

            ' イベントハンドラーの設定
            For Each tabP In tabPage.TabPages
                ' Only TextBoxes placed directly on a TabPage get the handlers; boxes nested
                ' inside another container on the page are not reached by this loop.
                For Each ctl In tabP.Controls
                    If TypeOf (ctl) Is TextBox Then
                        AddHandler CType(ctl, TextBox).GotFocus, AddressOf TextBox_GotFocus
                        ' An empty ContextMenuStrip replaces the default right-click edit menu, so
                        ' right-clicking one of these boxes shows nothing.
                        CType(ctl, TextBox).ContextMenuStrip = New ContextMenuStrip
                    End If
                Next
            Next

            ' 印刷タブ
            If viewInit() = True Then
                ' The form starts in register mode; the later handlers test this through
                ' opent.Checked.
                opent.Checked = True
            Else
                errProc("frmMT30_Load", "印刷ビュー初期設定に失敗しました")
            End If
        Catch ex As Exception
            errProc("frmMT30_Load", ex.ToString)
        End Try
    End Sub

#Region "タブコントロール押下処理"
    ''' <summary>
    ''' Tab 0 is the entry tab and any other index is the print tab.
    ''' </summary>
    Private Sub tabPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabPage.Click
        Try
            If tabPage.SelectedIndex = 0 Then

                ' データ存在チェック
                fs40Exist()

                toolStripItemPrint.Enabled = False
            Else
                ' The print item follows viewDisp's result. viewDisp returns False only when the
                ' product read fails; its other errors are rethrown to the catch below, and the
                ' item then keeps its previous state.
                toolStripItemPrint.Enabled = viewDisp()
                toolStripItemUpd.Enabled = False
            End If
        Catch ex As Exception    ' エラー時処理
            errProc("frmMT30-tabPage_Click", ex.ToString)
        End Try
    End Sub
#End Region

#Region "一覧表示切替処理"
    Private Sub selTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles selTab.Click
        Dim str検索 As String = Nothing             ' 検索キー

        Try

            ' 届け先コードが選択されなかった場合でも
            ' 登録モードで処理が行われた場合
            ' クリア処理を行う
            If opent.Checked = True Then
                ' Register mode shows no list, so the code list is emptied whichever tab was
                ' picked.
                kenlist.Items.Clear()
            Else
                ' フリガナ・分類モードの場合は
                ' キー再設定を行う
                If selTab.SelectedIndex = 1 Then
                    kanacmbSet()
                ElseIf selTab.SelectedIndex = 2 Then
                    buncmbSet()
                End If
            End If

            ' Passing True forces a fresh read of all FS30 rows in sortKeySet order. This replaces
            ' any kana or category subset that earlier filtering left in FS30Array.
            If syListDisp(True) = False Then
                errProc("frmMT30-selTab_Click", "商品表示に失敗しました。")
            End If

        Catch ex As Exception
            errProc("frmMT30-selTab_Click", ex.ToString)
        End Try
    End Sub
#End Region

#Region "処理選択処理"
    Private Sub opent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opent.Click

        Try
            ' Forcing the code tab first makes syListDisp below fill kenlist rather than the kana
            ' or category list.
            selTab.SelectedIndex = 0

            ' 初期化
            If initClr() = True Then

                ' 商品リスト表示
                If syListDisp() = False Then
                    errProc("frmMT30-opent_Click", "ﾘｽﾄ表示に失敗しました。")
                    Exit Sub
                End If

                ' テキストロック
                If txtLock() = True Then
                    sycode.Focus()
                Else
                    errProc("frmMT30-opent_Click", "ﾃｷｽﾄﾛｯｸに失敗しました。")
                    Exit Sub
                End If

            Else
                errProc("frmMT30-opent_Click", "初期化に失敗しました。")
            End If

        Catch ex As Exception
            errProc("frmMT30-opent_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Modify mode runs the same sequence as register, but txtLock makes sycode read-only. The code
    ''' of the row picked from a list then stays fixed as the update key.
    ''' </summary>
    Private Sub opsyu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opsyu.Click

        Try
            selTab.SelectedIndex = 0

            ' 初期化
            If initClr() = False Then
                errProc("frmMT30-opsyu_Click", "初期化に失敗しました。")
                Exit Sub
            End If

            ' 商品リスト表示
            If syListDisp() = False Then
                errProc("frmMT30-opsyu_Click", "ﾘｽﾄ表示に失敗しました。")
                Exit Sub
            End If

            ' テキストロック
            If txtLock() = False Then
                errProc("frmMT30-opsyu_Click", "ﾃｷｽﾄﾛｯｸに失敗しました。")
                Exit Sub
            End If

        Catch ex As Exception
            errProc("frmMT30-opsyu_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Delete mode runs the same sequence; sycode is locked so the delete targets the row that was
    ''' loaded.
    ''' </summary>
    Private Sub opdel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opdel.Click

        Try
            selTab.SelectedIndex = 0

            ' 初期化
            If initClr() = False Then
                errProc("frmMT30-opdel_Click", "初期化に失敗しました。")
                Exit Sub
            End If

            ' 商品リスト表示
            If syListDisp() = False Then
                errProc("frmMT30-opdel_Click", "ﾘｽﾄ表示に失敗しました。")
                Exit Sub
            End If

            ' テキストロック
            If txtLock() = False Then
                errProc("frmMT30-opdel_Click", "ﾃｷｽﾄﾛｯｸに失敗しました。")
                Exit Sub
            End If

        Catch ex As Exception
            errProc("frmMT30-opdel_Click", ex.ToString)
        End Try
    End Sub
#End Region

#Region "コンボボックス押下時処理"
    Private Sub cmbkana_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbkana.SelectedIndexChanged
        Try
            ' In register mode the lists stay empty, so range changes are ignored.
            If opent.Checked = True Then Exit Sub

            ' SelectedIndexChanged can fire with no item selected. Only a real selection triggers a
            ' forced query.
            If cmbkana.SelectedIndex <> -1 Then
                ' True forces a re-query, so FS30Array is replaced by the rows of the chosen
                ' range. Lists redrawn later without forcing show this subset.
                If kanalistDisp(True) = False Then
                    errProc("frmMT30-cmbkana_TextChanged", "カナ順表示に失敗しました。")
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            errProc("frmMT30-cmbkana_TextChanged", ex.ToString)
        End Try
    End Sub

    Private Sub cmbbun_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbbun.SelectedIndexChanged

        Try
            If opent.Checked = True Then Exit Sub

            ' Same guard as the kana combo: only a real selection runs the forced category query.
            If cmbbun.SelectedIndex <> -1 Then
                ' For example, picking "12 野菜" reloads FS30Array with only the rows whose FS30020
                ' is "12".
                If bunlistDisp(True) = False Then
                    errProc("frmMT30-cmbbun_TextChanged", "分類順表示に失敗しました。")
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            errProc("frmMT30-cmbbun_TextChanged", ex.ToString)
        End Try
    End Sub
#End Region

#Region "一覧表選択時処理"
    Private Sub kenlist_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kenlist.SelectedIndexChanged

        Try
            If kenlist.SelectedIndices.Count > 0 Then
                ' kenlist.Text is the selected line: the code padded to 13 characters, then the
                ' name. dataDisp cuts the code back out of the first 13 characters.
                If dataDisp(kenlist.Text) = True Then
                    kenlist.Focus()
                Else
                    errProc("frmMT30-tklist_SelectedIndexChanged", "選択ﾃﾞｰﾀ表示に失敗しました。")
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            errProc("frmMT30-kenlist_SelectedIndexChanged", ex.ToString)
        End Try
    End Sub

    Private Sub kanalist_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kanalist.SelectedIndexChanged

        Try
            If kanalist.SelectedIndices.Count > 0 Then
                ' Same handling as the code list, for the kana list.
                If dataDisp(kanalist.Text) = True Then
                    kanalist.Focus()
                Else
                    errProc("frmMT30-kanalist_SelectedIndexChanged", "選択ﾃﾞｰﾀ表示に失敗しました。")
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            errProc("frmMT30-kanalist_SelectedIndexChanged", ex.ToString)
        End Try
    End Sub

    Private Sub bunlist_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bunlist.SelectedIndexChanged
        Try
            If bunlist.SelectedIndices.Count > 0 Then
                ' Same handling as the code list, for the category list.
                If dataDisp(bunlist.Text) = True Then
                    bunlist.Focus()
                Else
                    errProc("frmMT30-bunlist_SelectedIndexChanged", "選択ﾃﾞｰﾀ表示に失敗しました。")
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            errProc("frmMT30-bunlist_SelectedIndexChanged", ex.ToString)
        End Try
    End Sub
#End Region

#Region "メニュー押下処理"
    ' 登録・削除処理
    Private Sub toolstripUpd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Attached to the update item in toolStripMenuSet. The checked option button decides which
        ' of the three branches runs. Each branch stops at the first failing check with a message
        ' box and leaves the inputs as typed.
        Dim errMessage As String = Nothing         ' メッセージ
        Dim Message As String = Nothing            ' メッセージ
        Dim sqlString As String = Nothing          ' SQL文

        Try
            If opent.Checked = True Then
                ' 登録処理
                errMessage = chkSyCode()

                ' chkSyCode returns Nothing when the code passes; any text it returns is the
                ' message to show.
                If errMessage <> Nothing Then
                    MsgBox(errMessage, MsgBoxStyle.Exclamation, "商品作成")
                    Exit Sub
                End If

                errMessage = dataCheck()
                If errMessage <> Nothing Then
                    MsgBox(errMessage, MsgBoxStyle.Exclamation, "商品作成")
                    Exit Sub
                End If

                ' 商品コード重複チェック
                sqlString = "select * from FS30 where FS30010 = '" & Replace(sycode.Text, "'", "''") & "'"
                ' A code that already exists gives the duplicate-code message; only a new code
                ' goes on to the name check.
                If FETCHCLS.existCheck(sqlString) = False Then
                    sqlString = Nothing

                    ' 商品名重複チェック
                    sqlString = "select * from FS30 where FS30030 = '" & Replace(syname.Text, "'", "''") & "'"
                    If FETCHCLS.existCheck(sqlString) = False Then
                        ' On success insSQL clears the inputs itself; on failure the typed values
                        ' stay for another attempt.
                        If insSQL() = False Then errProc("frmMT30-toolstripUpd_Click", "ﾃﾞｰﾀ追加に失敗しました。")
                    Else
                        ' 品名重複エラー
                        MsgBox("商品名が重複しています", MsgBoxStyle.Exclamation, "商品作成")
                    End If
                Else
                    ' コード重複エラー
                    MsgBox("コードが重複しています", MsgBoxStyle.Exclamation, "商品作成")
                End If
            Else
                ' Modify has no duplicate checks, because the code box is locked and the WHERE in
                ' updSQL targets the loaded row.
                If opsyu.Checked = True Then
                    errMessage = dataCheck()
                    If errMessage <> Nothing Then
                        MsgBox(errMessage, MsgBoxStyle.Exclamation, "商品作成")
                        Exit Sub
                    End If

                    If updSQL() = False Then errProc("frmMT30-toolstripUpd_Click", "ﾃﾞｰﾀ修正に失敗しました。")
                ElseIf opdel.Checked = True Then
                    errMessage = dataCheck()
                    If errMessage <> Nothing Then
                        MsgBox(errMessage, MsgBoxStyle.Exclamation, "商品作成")
                        Exit Sub
                    End If

                    ' 伝票入力済みかチェックする
                    sqlString = "select * from FZ50 where FZ50120 = '" & Replace(sycode.Text, "'", "''") & "'"
                    If FETCHCLS.existCheck(sqlString) = True Then
                        ' 入力済みエラー
                        MsgBox("伝票が入力済みの為、削除できません", MsgBoxStyle.Exclamation, "商品作成")
                        Exit Sub
                    Else
                        sqlString = Nothing
                        ' FZ60 rows block the delete only when one of them has a non-zero FZ60050;
                        ' rows with zero there do not stop it.
                        sqlString = "select * from FZ60 where FZ60020 ='" & Replace(sycode.Text, "'", "''") & "'"
                        ' The 0 is concatenated as text, giving "... and FZ60050 <> 0".
                        sqlString &= " and FZ60050 <> " & 0
                        If FETCHCLS.existCheck(sqlString) = False Then
                            ' The Yes/No result is kept in a String and compared with
                            ' MsgBoxResult.Yes. Any answer other than Yes cancels the delete.
                            Message = MsgBox("商品削除を実行します", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "商品作成")
                            If Message = MsgBoxResult.Yes Then
                                If delSQL() = False Then errProc("frmMT30-toolstripUpd_Click", "ﾃﾞｰﾀ削除に失敗しました。")
                            End If
                        Else
                            ' 棚卸データ存在エラー
                            MsgBox("棚卸データが入力済みの為、削除できません", MsgBoxStyle.Exclamation, "商品作成")
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            errProc("frmMT30-toolstripUpd_Click", ex.ToString)
        End Try
    End Sub

    ' Excel出力処理
    Private Sub toolstripExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strMSG As String = Nothing         ' Msgbox用

        Try
            ' Answering No leaves everything untouched.
            strMSG = MsgBox("商品のExcel出力を開始します", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "商品作成")
            If strMSG = vbYes Then
                ' sheetPrint builds a new workbook and makes Excel visible. It returns True even
                ' when there is no data, so this message appears only on a False return.
                If sheetPrint() = False Then
                    errProc("frmMT30-toolstripExcel_Click", "一覧表のExcel出力に失敗しました。")
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            errProc("frmMT30-toolstripExcel_Click", ex.ToString)
        End Try
    End Sub

    ' 終了処理
    Private Sub toolstripEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.Close()
        Catch ex As Exception
            errProc("frmMT30-toolstripEnd_Click", ex.ToString)
        End Try
    End Sub
#End Region

#Region "クリア処理"
    ''' <summary>
    ''' Resets the entry fields to their empty defaults and refills every input combo from the
    ''' in-memory master lists. It runs on activation, on each mode change and after each successful
    ''' insert, update or delete. Exceptions are rethrown to the caller's handler.
    ''' </summary>
    Private Function initClr() As Boolean
        Dim i As Integer = 0        'int
        ' Reused for both the tax-type and the stock labels below.
        Dim str税区分() As String = {}

        Try
            ' 商品コードクリア
            sycode.Text = Nothing

            ' 分類名クリア
            If FS40ArrayList.Count = 0 Then
                ' With no categories loaded the combo is just emptied, so dataCheck will report
                ' the category as unselected.
                cmbbuncode.Items.Clear()
            Else
                ' フリガナ設定
                RemoveHandler cmbkana.SelectedIndexChanged, AddressOf cmbkana_TextChanged

                ' 分類名設定
                RemoveHandler cmbbun.SelectedIndexChanged, AddressOf cmbbun_TextChanged
                ' The cmbkana and cmbbun handlers are removed before cmbbuncode is refilled and
                ' re-added afterwards. Each RemoveHandler is matched by an AddHandler.
                With cmbbuncode
                    .Items.Clear()
                    For i = 0 To FS40ArrayList.Count - 1
                        ' Each item is the category code padded to 3 characters followed by its
                        ' name; for example "7" and "果物" give "7  果物". dataCheck, insSQL and
                        ' updSQL read the code back from the first 3 characters, so a longer code
                        ' would be cut.
                        .Items.Add(Format(FS40ArrayList(CInt(i)).FS40010R.PadRight(3), "") & FS40ArrayList(CInt(i)).FS40020R)
                    Next
                End With

                ' フリガナ設定
                AddHandler cmbkana.SelectedIndexChanged, AddressOf cmbkana_TextChanged

                ' 分類名設定
                AddHandler cmbbun.SelectedIndexChanged, AddressOf cmbbun_TextChanged
            End If

            ' 商品名クリア
            syname.Text = Nothing

            ' フリガナクリア
            furigana.Text = Nothing

            ' 規格クリア
            kikaku.Text = Nothing

            ' 単位クリア
            tani.Text = Nothing

            ' 値段クリア
            tanka.Text = 0

            ' 課税区分設定
            str税区分 = New String() {"外税", "内税", "軽減", "非課税"}

            With cmbzei
                .Items.Clear()

                ' Four fixed labels. Each label's 0-based position plus one is the code zSet
                ' stores, so this order must match zSet and zeiDataSet.
                For i = LBound(str税区分) To UBound(str税区分)
                    .Items.Add(str税区分(CInt(i)))
                Next
                ' New rows default to the first label.
                .SelectedIndex = 0
            End With

            ' 棚番クリア
            If FS49ArrayList.Count = 0 Then
                cmbtana.Items.Clear()
            Else
                ' 棚番設定
                With cmbtana
                    .Items.Clear()
                    For i = 0 To FS49ArrayList.Count - 1
                        ' Only shelf codes are listed, in the order of FS49ArrayList.
                        .Items.Add(FS49ArrayList(CInt(i)).FS49010R)
                    Next
                End With
            End If

            ' 在庫有無クリア
            str税区分 = New String() {"有", "無"}
            With cmbZaiko
                .Items.Clear()

                ' Same order as zaikoSet and zaikoName: "有" is code 1 and "無" is code 2.
                For i = LBound(str税区分) To UBound(str税区分)
                    .Items.Add(str税区分(CInt(i)))
                Next
                ' New rows default to "有".
                .SelectedIndex = 0
            End With

            sycode.Focus()

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "一覧表示処理"
    ''' <summary>
    ''' Fills the list on the current selTab page from FS30Array. True, or an empty FS30Array,
    ''' triggers a full reload ordered by COMMONMDL.sortKeySet(). False reuses whatever FS30Array
    ''' holds, which may be a kana or category subset left by earlier filtering.
    ''' </summary>
    Private Function syListDisp(Optional ByVal bool更新 As Boolean = False) As Boolean
        Dim bool存在チェック As Boolean
        Dim column As Integer = 0             ' Int
        Dim sqlString As String = Nothing   ' sqlStr

        Try
            ' 引数が強制表示の場合
            ' もしくは配列数が0の場合
            ' ファイル読込処理を行う
            If FS30Array.Count = 0 Or bool更新 = True Then
                ' The sort order comes from COMMONMDL.sortKeySet(); the same call is used by
                ' viewDisp and sheetPrint.
                sqlString = "select * from FS30 order by " & COMMONMDL.sortKeySet()
                bool存在チェック = FETCHCLS.fetchFS30(sqlString, FS30Array)
            End If

            ' Register mode shows no list at all, even right after a reload.
            If opent.Checked = True Then
                ' 登録モードの場合
                ' 表示データが何であろうとリストボックスセット
                kenlist.Items.Clear()
            ElseIf FS30Array.Count = 0 Then

                ' 取得データが0件の場合
                ' リストボックスクリア
                If selTab.SelectedIndex = 0 Then
                    ' With no rows, only the list of the current tab is cleared.
                    kenlist.Items.Clear()

                ElseIf selTab.SelectedIndex = 1 Then
                    kanalist.Items.Clear()
                Else
                    bunlist.Items.Clear()
                End If
            Else

                If selTab.SelectedIndex = 0 Then
                    ' コードモード
                    With kenlist
                        .Items.Clear()
                        ' BeginUpdate and EndUpdate suspend repainting while the lines are added.
                        .BeginUpdate()
                        For column = 0 To FS30Array.Count - 1
                            ' Each line is the code padded to 13 characters plus the product name;
                            ' for example "A001" and "りんご" give "A001", nine spaces, then "りんご".
                            ' dataDisp relies on this 13-character prefix.
                            .Items.Add(Format(FS30Array(CInt(column)).FS30010R.PadRight(13), "") & FS30Array(CInt(column)).FS30030R)
                        Next
                        .EndUpdate()
                        .Focus()
                    End With

                ElseIf selTab.SelectedIndex = 1 Then
                    ' フリガナモード

                    ' カナ順コンボボックスセット
                    kanacmbSet()

                    ' フリガナモードの場合
                    ' リストボックスクリア
                    With kanalist
                        .Items.Clear()
                        .BeginUpdate()
                        ' The list shows FS30Array in its current order. The range combo that was
                        ' just reset to "all" does not filter it here.
                        For column = 0 To FS30Array.Count - 1
                            .Items.Add(Format(FS30Array(CInt(column)).FS30010R.PadRight(13), "") & FS30Array(CInt(column)).FS30030R)
                        Next
                        .EndUpdate()
                        .Focus()
                    End With
                Else
                    ' 分類モードの場合
                    ' リストボックスセット

                    ' 分類名コンボボックスセット
                    buncmbSet()

                    With bunlist
                        .Items.Clear()
                        .BeginUpdate()
                        For column = 0 To FS30Array.Count - 1
                            ' Same 13-character layout as the code list.
                            .Items.Add(Format(FS30Array(CInt(column)).FS30010R.PadRight(13), "") & FS30Array(CInt(column)).FS30030R)
                        Next
                        .EndUpdate()
                        .Focus()
                    End With
                End If
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "選択時データ表示処理"
    ''' <summary>
    ''' Loads one product into the inputs. The code is the trimmed first 13 characters of the list
    ''' line, and the row is re-read from FS30 into a local list so the shared FS30Array is
    ''' untouched. A failed fetch is reported through errProc but still returns True, so the list
    ''' handlers then just move focus back to the list.
    ''' </summary>
    Private Function dataDisp(ByVal listData As String) As Boolean
        Dim commArray As New ArrayList
        Dim column As Integer = 0             ' Int
        Dim sqlString As String = Nothing   ' sqlStr

        Try
            ' For example, "A001" followed by nine spaces and "りんご" → first 13 characters →
            ' trimmed → "A001".
            sqlString = "select * from FS30 where FS30010 = '" & Replace(Trim(Strings.Left(listData, 13)), "'", "''") & "'"

            If FETCHCLS.fetchFS30(sqlString, commArray) = False Then
                errProc("frmMT30-DataDisp", "表示ﾃﾞｰﾀ取得に失敗しました。")
                Return True
            End If

            ' Only the first fetched row is used.
            sycode.Text = commArray(0).FS30010R

            ' 分類コンボボックスセット
            If bunSet(Trim(commArray(0).FS30020R)) = False Then
                errProc("frmMT30-DataDisp", "分類ｾｯﾄに失敗しました。")
            End If

            syname.Text = commArray(0).FS30030R

            furigana.Text = commArray(0).FS30040R

            kikaku.Text = commArray(0).FS30050R

            tani.Text = commArray(0).FS30060R

            ' The price is right-aligned in 8 characters with two decimals; for example 120.5
            ' becomes "  120.50".
            tanka.Text = String.Format("{0,8:#####0.00}", commArray(0).FS30080R)

            ' The three combo setters are chained. A failure at one level skips the ones after it,
            ' and each failure is reported through errProc.
            If zeiDataSet(commArray(0).FS30110R) = True Then
                If tanaDataSet(commArray(0).FS30100R) = True Then
                    If zaikoDataSet(commArray(0).FS30120R) = False Then
                        errProc("frmMT30-dataDisp", "在庫有無の表示に失敗しました。")
                    End If
                Else
                    errProc("frmMT30-dataDisp", "棚番の表示に失敗しました。")
                End If
            Else
                errProc("clsfrmMt30-dataDisp", "課税区分の表示に失敗しました。")
            End If


            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "リスト表示関連処理"
    ' カナモード時表示処理
    Private Function kanalistDisp(Optional ByVal bool更新 As Boolean = False) As Boolean
        ' Shows the rows whose furigana falls in the kana range chosen in cmbkana. With True, or
        ' an empty FS30Array, the shared FS30Array is replaced by the query result; otherwise the
        ' existing rows are listed unchanged. Nothing happens when no range is selected.
        Dim bool存在チェック As Boolean
        Dim column As Integer = 0         ' Int
        Dim sqlString As String = Nothing   ' sqlStr

        Try
            ' カナ
            Dim gana() As String = {"カ", "サ", "タ", "ナ", "ハ", "マ", "ヤ", "ラ", "ヲ", "ン"}

            If cmbkana.SelectedIndex <> -1 Then
                ' Index 0 is the "all" entry: every row, ordered by furigana.
                If cmbkana.SelectedIndex = 0 Then
                    sqlString &= "select * from FS30"
                    sqlString &= " order by FS30040"
                Else
                    ' For a range, the lower bound is the first kana of the label. The upper bound
                    ' is the first kana of the next range, excluded by the <> test. For example,
                    ' index 2 "カ～コ" gives FS30040 between 'カ' and 'サ' and FS30040 <> 'サ'.
                    sqlString &= "select * from FS30 where FS30040 between "
                    sqlString &= "'" & Strings.Left(cmbkana.Text, 1) & "'"
                    ' gana holds ten entries for the ten ranges after "all", so SelectedIndex 1 to
                    ' 10 maps to gana(0) to gana(9). The last range "ワ～ン" uses 'ン' as its bound.
                    sqlString &= " and '" & gana(CInt(cmbkana.SelectedIndex - 1)) & "'"
                    sqlString &= " and FS30040 <> '" & gana(CInt(cmbkana.SelectedIndex - 1)) & "'"
                    sqlString &= " order by FS30040,FS30010"
                End If

                ' Without True, an already filled FS30Array is listed as it is, and the query
                ' built above is not run.
                If FS30Array.Count = 0 Or bool更新 = True Then
                    bool存在チェック = FETCHCLS.fetchFS30(sqlString, FS30Array)
                End If

                If FS30Array.Count = 0 Then
                    ' 取得データが0件の場合
                    ' リストボックスクリア
                    kanalist.Items.Clear()
                Else
                    ' リストボックスセット
                    With kanalist
                        .Items.Clear()
                        .BeginUpdate()
                        For column = 0 To FS30Array.Count - 1
                            ' The padded code goes through String.Format with no placeholders,
                            ' giving the same 13-character prefix as syListDisp.
                            .Items.Add(String.Format(CStr(FS30Array(CInt(column)).FS30010R.PadRight(13))) & FS30Array(CInt(column)).FS30030R)
                        Next
                        .EndUpdate()
                        .Focus()
                    End With
                End If
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ' 分類時表示処理
    Private Function bunlistDisp(Optional ByVal bool更新 As Boolean = False) As Boolean
        ' Category version of kanalistDisp. Index 0 lists all rows ordered by category code; any
        ' other entry filters on the code taken from the first 3 characters of the combo text.
        Dim bool存在チェック As Boolean
        Dim column As Integer = 0                ' Int
        Dim sqlString As String = Nothing   ' sqlStr

        Try
            If cmbbun.SelectedIndex <> -1 Then
                If cmbbun.SelectedIndex = 0 Then
                    sqlString &= "select * from FS30"
                    sqlString &= " order by FS30020"
                Else
                    sqlString &= "select * from FS30 where FS30020 = "
                    ' For example, "12 野菜" → "12 " → trimmed → '12'.
                    sqlString &= "'" & Trim(Strings.Left(cmbbun.Text, 3)) & "'"
                    sqlString &= " order by FS30020,FS30010"
                End If

                ' As in kanalistDisp, only True or an empty FS30Array runs the query.
                If FS30Array.Count = 0 Or bool更新 = True Then
                    bool存在チェック = FETCHCLS.fetchFS30(sqlString, FS30Array)
                End If

                If FS30Array.Count = 0 Then
                    ' 取得データが0件の場合
                    ' リストボックスクリア
                    bunlist.Items.Clear()
                Else
                    ' リストボックスセット
                    With bunlist
                        .Items.Clear()
                        .BeginUpdate()
                        For column = 0 To FS30Array.Count - 1
                            .Items.Add(String.Format(CStr(FS30Array(CInt(column)).FS30010R.PadRight(13))) & FS30Array(CInt(column)).FS30030R)
                        Next
                        .EndUpdate()
                        .Focus()
                    End With
                End If
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region


#Region "分類コンボボックスセット処理"
    ''' <summary>
    ''' Rebuilds cmbbuncode so a loaded product's category is first and selected, followed by every
    ''' other category. If the code is not in FS40IndexArray the combo is left empty with no
    ''' selection, which dataCheck later reports as unselected.
    ''' </summary>
    Private Function bunSet(ByVal buncode As String) As Boolean
        Dim column As Integer = 0         ' Int
        Dim idx As Long = FS40IndexArray.IndexOf(buncode)

        Try
            With cmbbuncode
                .Items.Clear()
                If idx <> -1 Then
                    ' The name comes from FS40ArrayList at the same index, which relies on the
                    ' parallel order built on activation.
                    .Items.Add(buncode.PadRight(3) & FS40ArrayList(CInt(idx)).FS40020R)

                    'セット分類ループ
                    If FS40ArrayList.Count <> 0 Then
                        For column = 0 To FS40ArrayList.Count - 1
                            ' Skips the category already added first, so it appears only once.
                            If FS40ArrayList(CInt(column)).FS40010R <> buncode Then
                                ' The remaining entries use the "@@@!" Format pattern rather than
                                ' PadRight(3).
                                .Items.Add(Format(FS40ArrayList(CInt(column)).FS40010R, "@@@!") & FS40ArrayList(CInt(column)).FS40020R)
                            End If
                        Next
                    End If
                    .SelectedIndex = 0
                End If
            End With

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "課税区分コンボボックスセット処理"
    ''' <summary>
    ''' Maps a tax label to its stored code: the label's position in the array plus one, as text.
    ''' "外税" gives "1" and "非課税" gives "4"; an unknown label gives a single space.
    ''' </summary>
    Private Function zSet(ByVal zData As String) As String
        Dim zeiArr() As String = {}         ' str
        Dim column As Integer = 0           ' Int

        Try
            zeiArr = New String() {"外税", "内税", "軽減", "非課税"}

            For column = LBound(zeiArr) To UBound(zeiArr)
                If zeiArr(CInt(column)) = zData Then
                    ' CStr(column) + 1 adds numerically under VB's string-plus-number rules, so
                    ' column 0 yields 1, which the String function returns as "1".
                    Return CStr(column) + 1
                End If
            Next

            Return " "
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills cmbzei with the row's label first and selected, then the other labels. A numeric code
    ''' is turned into a label by SyzeiName. A non-numeric value, such as the single space zSet
    ''' writes for an unknown label, is shown as it is and followed by all four labels, five items
    ''' in all.
    ''' </summary>
    Private Function zeiDataSet(ByVal zeiCode As String) As Boolean
        Dim zeiArr() As String = {}         ' str
        Dim column As Integer = 0           ' Int

        Try
            ' The result is set to True up front; only an exception, which is rethrown, changes
            ' the outcome.
            zeiDataSet = True

            zeiArr = New String() {"外税", "内税", "軽減", "非課税"}

            With cmbzei
                .Items.Clear()
                If IsNumeric(zeiCode) = True Then
                    .Items.Add(SyzeiName(zeiCode))
                    ' 課税区分以外の区分
                    For column = LBound(zeiArr) To UBound(zeiArr)
                        ' Labels equal to the first item are skipped so it is not listed twice.
                        If zeiArr(CInt(column)) <> SyzeiName(zeiCode) Then
                            .Items.Add(zeiArr(CInt(column)))
                        End If
                    Next
                Else
                    .Items.Add(zeiCode)
                    For column = LBound(zeiArr) To UBound(zeiArr)
                        .Items.Add(zeiArr(CInt(column)))
                    Next
                End If
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "棚番コンボボックスセット処理"
    ''' <summary>
    ''' Puts the row's shelf value first and selected, then every other shelf from FS49ArrayList.
    ''' With no shelves loaded the combo is left as it was.
    ''' </summary>
    Private Function tanaDataSet(ByVal tana As String) As Boolean
        Dim column As Integer = 0    ' 汎用

        Try
            If FS49ArrayList.Count <> 0 Then
                With cmbtana
                    .Items.Clear()

                    ' 伝票検索時の代入
                    .Items.Add(tana)

                    ' 棚番号セットループ
                    For column = 0 To FS49ArrayList.Count - 1
                        ' Skips the shelf already listed first, so it appears once.
                        If FS49ArrayList(CInt(column)).FS49010R <> tana Then
                            .Items.Add(FS49ArrayList(CInt(column)).FS49010R)
                        End If
                    Next
                    .SelectedIndex = 0
                End With
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "在庫区分コンボボックスセット処理"
    ''' <summary>
    ''' Maps "有" to "1" and "無" to "2"; any other text gives a single space.
    ''' </summary>
    Private Function zaikoSet(ByVal zaikoData As String) As String
        Dim zaikoArr() As String = {}       ' str
        Dim column As Integer = 0           ' Int

        Try
            zaikoArr = New String() {"有", "無"}

            For column = LBound(zaikoArr) To UBound(zaikoArr)
                If zaikoArr(CInt(column)) = zaikoData Then
                    Return CStr(column) + 1
                End If
            Next

            Return " "
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inverse of zaikoSet, for display: "1" gives "有", "2" gives "無", and any other value gives
    ''' Nothing, which shows as empty in the view and the sheet.
    ''' </summary>
    Private Function zaikoName(ByVal strZaiko As String) As String
        Dim zaikoLabel As String = Nothing      ' str

        Try
            If strZaiko = "1" Then
                zaikoLabel = "有"
            ElseIf strZaiko = "2" Then
                zaikoLabel = "無"
            End If

            Return zaikoLabel
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A numeric code n puts label n−1 first and selected. A numeric value outside 1 to 2 raises an
    ''' index error, which is rethrown. A non-numeric value lists both labels in default order with
    ''' "有" selected.
    ''' </summary>
    Private Function zaikoDataSet(ByVal zaiCode As String) As Boolean
        Dim zaiArr() As String = {}         ' str
        Dim column As Integer = 0           ' Int

        Try
            zaikoDataSet = True

            zaiArr = New String() {"有", "無"}

            With cmbZaiko
                .Items.Clear()
                If IsNumeric(zaiCode) = True Then
                    ' For example, "2" gives "無" first, then "有".
                    .Items.Add(zaiArr(CInt(zaiCode) - 1))
                    ' 在庫区分
                    For column = LBound(zaiArr) To UBound(zaiArr)
                        If zaiArr(CInt(column)) <> zaiArr(CInt(zaiCode) - 1) Then
                            .Items.Add(zaiArr(CInt(column)))
                        End If
                    Next
                Else
                    For column = LBound(zaiArr) To UBound(zaiArr)
                        .Items.Add(zaiArr(CInt(column)))
                    Next
                End If
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "登録時商品コード固定処理"
    ''' <summary>
    ''' Modify and delete lock sycode so the key of the loaded row cannot be edited. Register
    ''' unlocks it and puts it back in the tab order.
    ''' </summary>
    Private Function txtLock() As Boolean
        Try
            If opsyu.Checked = True Or opdel.Checked = True Then
                With sycode
                    .ReadOnly = True
                    .TabStop = False
                End With
            Else
                With sycode
                    .ReadOnly = False
                    .TabStop = True
                End With
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "入力データチェック処理"
    ''' <summary>
    ''' Returns the first problem found as a message, or Nothing when every check passes. The checks
    ''' run in this order: code, category selection, category existence, name, furigana, numeric
    ''' price.
    ''' </summary>
    Private Function dataCheck() As String
        Dim chkBuncode As String = Nothing      ' str
        Dim idx As Long = 0

        Try
            If sycode.Text = Nothing Then
                chkBuncode = "商品ｺｰﾄﾞが未入力です"
            ElseIf cmbbuncode.SelectedIndex = -1 Then
                chkBuncode = "分類が未選択です"
            Else
                ' The code is cut from the first 3 characters of the combo text and must be in
                ' FS40IndexArray. Typed text that does not start with a known code fails here.
                idx = FS40IndexArray.IndexOf(Trim(Strings.Left(cmbbuncode.Text, 3)))
                If idx = -1 Then
                    chkBuncode = "分類が登録されていません"
                ElseIf syname.Text = Nothing Then
                    chkBuncode = "商品名が未入力です"
                ElseIf furigana.Text = Nothing Then
                    chkBuncode = "フリガナが未入力です"
                ElseIf IsNumeric(tanka.Text) = False Then
                    chkBuncode = "数値を入力して下さい"
                End If
            End If

            Return chkBuncode
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "SQL関数"
    ' 追加処理
    Private Function insSQL() As Boolean
        ' Builds one INSERT covering all 13 FS30 columns from the inputs. Text values pass through
        ' cvInpData and spaceSet and have their quotes doubled, and furigana is also converted to
        ' katakana. Any exception, including one from CDec, is turned into a False result instead
        ' of being rethrown.
        Dim sqlString As String = Nothing           ' str

        Try
            insSQL = True

            sqlString &= "insert into FS30(FS30010,FS30020,FS30030,FS30040,FS30050,FS30060,"
            sqlString &= "FS30070,FS30080,FS30090,FS30100,FS30110,FS30120,FS30130) values ("
            sqlString &= "'" & Replace(Trim(sycode.Text), "'", "''") & "',"
            ' The category code comes from the first 3 characters of the combo text, the layout
            ' that initClr and bunSet build.
            sqlString &= "'" & Trim(Strings.Left(cmbbuncode.Text, 3)) & "',"
            sqlString &= "'" & Replace(spaceSet(cvInpData(syname.Text)), "'", "''") & "',"
            sqlString &= "'" & Replace(spaceSet(StrConv(cvInpData(furigana.Text), VbStrConv.Katakana)), "'", "''") & "',"
            sqlString &= "'" & Replace(spaceSet(cvInpData(kikaku.Text)), "'", "''") & "',"
            sqlString &= "'" & Replace(spaceSet(cvInpData(tani.Text)), "'", "''") & "',"
            ' FS30070 and FS30090 always start at 0, and FS30130 at a single space.
            sqlString &= 0 & ","
            ' The invariant culture keeps a period as the decimal separator in the SQL, whatever
            ' the user's locale; for example 1200.5 stays 1200.5.
            sqlString &= CDec(tanka.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            sqlString &= 0 & ","
            sqlString &= "'" & Replace(spaceSet(cvInpData(cmbtana.Text)), "'", "''") & "',"
            ' zSet and zaikoSet turn the selected labels into the codes "1" to "4" and "1" to "2".
            sqlString &= "'" & zSet(cmbzei.Text) & "',"
            sqlString &= "'" & zaikoSet(cmbZaiko.Text) & "',"
            sqlString &= "' ')"

            If FETCHCLS.exeSQL(sqlString, "FS30", FS30Array) = False Then
                insSQL = False
                Exit Function
            End If

            ' 入力後にゼロクリア
            If initClr() = False Then
                errProc("frmMT30-insSQL", "初期化に失敗しました。")
                Exit Function
            End If

        Catch ex As Exception
            insSQL = False
        End Try
    End Function

    ' 更新処理
    Private Function updSQL() As Boolean
        ' Rewrites every editable column of the row whose code is in sycode. Unlike insSQL, only
        ' the shelf value goes through spaceSet, and exceptions are rethrown. After a good write
        ' the change is pushed into the open input form, then the inputs are cleared and the
        ' active list is redrawn without forcing a reload.
        Dim sqlString As String = Nothing

        Try
            sqlString &= "update FS30 set FS30020 = '" & Trim(Strings.Left(cmbbuncode.Text, 3)) & "',"
            sqlString &= "FS30030 = '" & Replace(cvInpData(syname.Text), "'", "''") & "',"
            sqlString &= "FS30040 = '" & Replace(StrConv(cvInpData(furigana.Text), VbStrConv.Katakana), "'", "''") & "',"
            sqlString &= "FS30050 = '" & Replace(cvInpData(kikaku.Text), "'", "''") & "',"
            sqlString &= "FS30060 = '" & Replace(cvInpData(tani.Text), "'", "''") & "',"
            sqlString &= "FS30080 = " & CDec(tanka.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            sqlString &= "FS30100 = '" & Replace(spaceSet(cvInpData(cmbtana.Text)), "'", "''") & "',"
            sqlString &= "FS30110 = '" & zSet(cmbzei.Text) & "',"
            sqlString &= "FS30120 = '" & zaikoSet(cmbZaiko.Text) & "'"
            ' sycode is read-only in modify mode, so this targets the row loaded by dataDisp.
            sqlString &= " where FS30010 = '" & Replace(sycode.Text, "'", "''") & "'"

            If FETCHCLS.exeSQL(sqlString, "FS30", FS30Array) = False Then
                Return False
            Else
                ' inUpdate must run before initClr. It reads the new name, spec, unit and shelf
                ' from the inputs, which initClr then erases.
                If inUpdate() = True Then
                    ' 更新後にゼロクリア
                    If initClr() = False Then
                        errProc("frmMT30-udpSQL", "初期化に失敗しました。")
                    Else
                        ' Redraws the list on the active tab. Passing False reuses FS30Array
                        ' instead of re-querying, unless FS30Array is empty.
                        If selTab.SelectedIndex = 0 Then
                            If syListDisp(False) = False Then
                                errProc("frmMT30-updSQL", "コード順表示に失敗しました。")
                            End If
                        ElseIf selTab.SelectedIndex = 1 Then
                            If kanalistDisp(False) = False Then
                                errProc("frmMT30-updSQL", "カナ順表示に失敗しました。")
                            End If
                        ElseIf selTab.SelectedIndex = 2 Then
                            If bunlistDisp(False) = False Then
                                errProc("frmMT30-updSQL", "担当者順表示に失敗しました。")
                            End If
                        End If
                    End If
                Else
                    errProc("frmMT30-udpSQL", "伝票更新に失敗しました。")
                End If
            End If
            ' Reached on every path after a successful exeSQL, so errors in the follow-up steps
            ' are reported but still give True.
            updSQL = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ' 削除処理
    Private Function delSQL() As Boolean
        ' Removes the product by its code, then clears the inputs and redraws the active list the
        ' same way updSQL does. Open input forms are not touched.
        Dim sqlString As String = Nothing

        Try
            sqlString &= "delete from FS30 where FS30010 = '" & Replace(sycode.Text, "'", "''") & "'"

            If FETCHCLS.exeSQL(sqlString, "FS30", FS30Array) = False Then
                Return False
            Else
                If initClr() = False Then
                    errProc("frmMT30-delSQL", "初期化に失敗しました。")
                Else
                    If selTab.SelectedIndex = 0 Then
                        If syListDisp(False) = False Then
                            errProc("frmMT30-updSQL", "コード順表示に失敗しました。")
                        End If
                    ElseIf selTab.SelectedIndex = 1 Then
                        If kanalistDisp(False) = False Then
                            errProc("frmMT30-updSQL", "カナ順表示に失敗しました。")
                        End If
                    ElseIf selTab.SelectedIndex = 2 Then
                        If bunlistDisp(False) = False Then
                            errProc("frmMT30-updSQL", "分類順表示に失敗しました。")
                        End If
                    End If
                End If
            End If
            delSQL = True
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "印刷ビュー表示処理"
    ''' <summary>
    ''' Fills printView with every FS30 row. The product and category rows are read into locals, so
    ''' the shared FS30Array and FS40 lists keep their contents. Returns False only when the product
    ''' read fails.
    ''' </summary>
    Private Function viewDisp() As Boolean
        ' Local list with the same name as the field; the field is not changed here.
        Dim FS30Array As New ArrayList
        Dim FS40Array As New ArrayList
        Dim column As Integer = 0         ' Int
        Dim idx As Long = 0                    ' カウンタ
        Dim rsCount As Long = 0
        Dim syIndex As New ArrayList
        Dim sqlString As String = Nothing   ' sqlStr
        Dim listRecord As ListViewItem   ' リストビューレコード

        Try
            ' データ取得
            sqlString = "select * from FS30 order by " & COMMONMDL.sortKeySet()
            If FETCHCLS.fetchFS30(sqlString, FS30Array) = False Then
                Return False
            End If

            ' 分類配列取得
            sqlString = Nothing
            sqlString = "select * from FS40 order by FS40010"
            ' If the category read fails, syIndex stays empty and each row shows its bare category
            ' code.
            If FETCHCLS.fetchFS40(sqlString, FS40Array) = True Then
                For idx = 0 To FS40Array.Count - 1
                    ' syIndex runs parallel to FS40Array, so an IndexOf hit also indexes the
                    ' matching category name.
                    syIndex.Add(FS40Array(CInt(idx)).FS40010R)
                Next
            End If

            ' 初回印刷処理
            Cursor.Current = Cursors.WaitCursor

            ' ビュー表示
            With printView
                .Items.Clear()
                For column = 0 To FS30Array.Count - 1
                    listRecord = New ListViewItem

                    ' 商品コード格納
                    listRecord.Text = FS30Array(CInt(column)).FS30010R

                    ' 商品名
                    listRecord.SubItems.Add(FS30Array(CInt(column)).FS30030R)

                    ' フリガナ
                    listRecord.SubItems.Add(FS30Array(CInt(column)).FS30040R)

                    ' 分類
                    rsCount = syIndex.IndexOf(FS30Array(CInt(column)).FS30020R)
                    If rsCount <> -1 Then
                        ' For example, category "7" with name "果物" gives "7  果物".
                        listRecord.SubItems.Add(FS30Array(CInt(column)).FS30020R.PadRight(3) & FS40Array(CInt(rsCount)).FS40020R)
                    Else
                        listRecord.SubItems.Add(FS30Array(CInt(column)).FS30020R & "")
                    End If

                    ' 規格
                    listRecord.SubItems.Add(FS30Array(CInt(column)).FS30050R)

                    ' 単位
                    listRecord.SubItems.Add(FS30Array(CInt(column)).FS30060R)

                    ' 単価
                    listRecord.SubItems.Add(Format(FS30Array(CInt(column)).FS30080R, "#####0.00"))

                    ' 課税区分
                    listRecord.SubItems.Add(SyzeiName(FS30Array(CInt(column)).FS30110R))

                    ' 棚番
                    listRecord.SubItems.Add(FS30Array(CInt(column)).FS30100R)

                    ' Stock label from zaikoName; codes other than "1" and "2" show as empty.
                    listRecord.SubItems.Add(zaikoName(FS30Array(CInt(column)).FS30120R))

                    .Items.Add(listRecord)
                Next

                ' More than 17 rows widens the view from 645 to 659.
                If FS30Array.Count > 17 Then
                    .Width = 659
                Else
                    .Width = 645
                End If
                .Select()
            End With
            Cursor.Current = Cursors.Default

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "EXCEL出力処理"
    ''' <summary>
    ''' Writes every FS30 row to a new Excel workbook through late-bound COM and then shows Excel.
    ''' Rows 1 and 2 hold the header and data starts at row 3. When the read returns False a message
    ''' is shown and the function still returns True.
    ''' </summary>
    Private Function sheetPrint() As Boolean
        Dim FS30Array As New ArrayList
        Dim column As Integer = 0             ' Int
        Dim Mobj As New Object                 ' object
        Dim sqlString As String = Nothing

        Try
            ' 表示データを取得するsql文の作成
            sqlString = "select * from FS30 order by " & COMMONMDL.sortKeySet()

            ' データ存在チェック
            If FETCHCLS.fetchFS30(sqlString, FS30Array) = False Then
                MsgBox("印刷データがありません", MsgBoxStyle.Information, "商品作成")
                ' No data is not treated as an error, so toolstripExcel_Click shows no failure
                ' message.
                Return True
            End If

            Cursor.Current = Cursors.WaitCursor

            ' エクセル画面作成処理
            Mobj = CreateObject("Excel.Application")
            With Mobj
                ' ブック追加
                .Workbooks.Add()
                'シート選択
                With .Worksheets("Sheet1")
                    .Select()

                    ' ヘッダー出力
                    .Cells(1, 1).Value = Date.Today

                    ' Cells C1 and D1 are merged and centred for the title; A1 gets today's date.
                    With .Range(.Cells(1, 3), .Cells(1, 4))
                        .MergeCells = True
                        ' The header row gets top and bottom edges.
                        .HorizontalAlignment = xlCenter
                        .Value = "商品一覧"
                    End With

                    ' 罫線指定
                    With .Range(.Cells(2, 1), .Cells(2, 9))
                        .HorizontalAlignment = xlCenter
                        .Borders(xlEdgeTop).LineStyle = xlContinuous
                        .Borders(xlEdgeBottom).LineStyle = xlContinuous
                    End With

                    .Cells(2, 1).Value = "ｺｰﾄﾞ"
                    .Cells(2, 2).Value = "商品名"
                    .Cells(2, 3).Value = "フリガナ"
                    .Cells(2, 4).Value = "分類C"
                    .Cells(2, 5).Value = "分類名"
                    .Cells(2, 6).Value = "規格"
                    .Cells(2, 7).Value = "単位"
                    .Cells(2, 8).Value = "仕入単価"
                    .Cells(2, 9).Value = "税"
                    .Cells(2, 10).Value = "棚番"
                    .Cells(2, 11).Value = "在庫"

                    ' Each record goes to row column+3, so the first record lands on row 3 below
                    ' the two header rows.
                    For column = 0 To FS30Array.Count - 1
                        ' 書式をテキストに設定

                        ' コード
                        .Cells(column + 3, 1).NumberFormat = "@"
                        .Cells(column + 3, 1).Value = FS30Array(column).FS30010R

                        ' 商品名称
                        .Cells(column + 3, 2).Value = FS30Array(column).FS30030R

                        ' フリガナ
                        .Cells(column + 3, 3).Value = FS30Array(column).FS30040R

                        ' 分類CD
                        .Cells(column + 3, 4).NumberFormat = "@"
                        .Cells(column + 3, 4).Value = FS30Array(column).FS30020R

                        ' 分類名
                        sqlString = "select FS40020 as itemName from FS40 where FS40010 = '" & Replace(FS30Array(column).FS30020R, "'", "''") & "'"
                        .Cells(column + 3, 5).Value = FETCHCLS.NameSet(sqlString)

                        '規格
                        .Cells(column + 3, 6).Value = FS30Array(column).FS30050R

                        ' 単位
                        .Cells(column + 3, 7).Value = FS30Array(column).FS30060R

                        ' 仕入単価
                        .Cells(column + 3, 8).Value = Format(FS30Array(column).FS30080R, "#####0.00")

                        ' 課税区分
                        .Cells(column + 3, 9).Value = SyzeiName(FS30Array(column).FS30110R)

                        ' 棚番
                        .Cells(column + 3, 10).NumberFormat = "@"
                        .Cells(column + 3, 10).Value = FS30Array(column).FS30100R

                        ' 在庫
                        .Cells(column + 3, 11).Value = zaikoName(FS30Array(column).FS30120R)

                        ' プログレスバーの表示
                        barDisp("商品一覧", column, FS30Array.Count, Nothing)
                    Next

                    ' printSetup receives the sheet and the row range "$1:$2".
                    If printSetup(Mobj.Worksheets("Sheet1"), "$1:$2", 0, 0) = False Then
                        errProc("frmMT30-sheetPrint", "ﾍﾟｰｼﾞ設定に失敗しました。")
                    End If

                    ' 印字後セル調整
                    With .UsedRange
                        .Font.Size = 10
                        ' Columns are auto-fitted after the font size is set, so the widths follow
                        ' the 10-point text.
                        .EntireColumn.AutoFit()
                    End With

                    ' シートタイトルの移動
                    .Cells(3, 1).Select()

                    ' プロパティ解放(プログレスバーを閉じる)
                    barDisp(Nothing, 0, 0, "商品一覧")
                End With

                ' マウスポインタを元に戻す
                Cursor.Current = Cursors.Default

                ' EXCELを表示
                .Visible = True
            End With

            ' オブジェクトの接続を解除
            System.Runtime.InteropServices.Marshal.ReleaseComObject(Mobj)
            Mobj = Nothing
            GC.Collect()


            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "登録した商品を伝票に反映させて処理"
    ''' <summary>
    ''' Pushes the edited name, spec, unit and shelf into frmInpDen when that form exists. For i
    ''' from 1 to 10 it compares sycode with shiSyCode{i} on shiPage and syuSyCode{i} on syuPage.
    ''' For each match it overwrites that line's name, spec, unit and shelf boxes.
    ''' </summary>
    Private Function inUpdate() As Boolean
        Dim i As Integer = 0

        Try
            If frmInpDen IsNot Nothing Then
                For i = 1 To 10
                    ' Controls are looked up by name, so each page must have boxes numbered 1 to
                    ' 10, such as shiSyCode1 to shiSyCode10. A missing name returns Nothing, and
                    ' the .Text access then throws.
                    If sycode.Text = frmInpDen.shiPage.Controls("shiSyCode" & i.ToString).Text Then
                        CType(frmInpDen.shiPage.Controls("shiSyName" & i.ToString), TextBox).Text = syname.Text
                        CType(frmInpDen.shiPage.Controls("shiKikaku" & i.ToString), TextBox).Text = kikaku.Text
                        CType(frmInpDen.shiPage.Controls("shiTan" & i.ToString), TextBox).Text = tani.Text
                        CType(frmInpDen.shiPage.Controls("shiTana" & i.ToString), TextBox).Text = cmbtana.Text
                    End If
                Next

                For i = 1 To 10
                    ' Same matching for the second page, using the syu-prefixed boxes.
                    If sycode.Text = frmInpDen.syuPage.Controls("syuSyCode" & i.ToString).Text Then
                        CType(frmInpDen.syuPage.Controls("syuSyName" & i.ToString), TextBox).Text = syname.Text
                        CType(frmInpDen.syuPage.Controls("syuKikaku" & i.ToString), TextBox).Text = kikaku.Text
                        CType(frmInpDen.syuPage.Controls("syuTan" & i.ToString), TextBox).Text = tani.Text
                        CType(frmInpDen.syuPage.Controls("syuTana" & i.ToString), TextBox).Text = cmbtana.Text
                    End If
                Next
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "入力値チェック処理"
    ''' <summary>
    ''' Rejects an empty code, or one containing any of : \ / ? * [ ] ;. Returns the first
    ''' applicable message, or Nothing when the code is acceptable.
    ''' </summary>
    Private Function chkSyCode() As String
        Dim errMessage As String = Nothing  ' エラーメッセージ
        Dim buf As String = Nothing             ' バッファ
        Dim arrString() As String           ' 文字列配列

        Try
            arrString = New String() {":", "\", "/", "?", "*", "[", "]", ";"}

            If sycode.Text = Nothing Then
                errMessage = "商品コードが未入力です"
                Return errMessage
            Else
                For Each buf In arrString
                    ' InStr returns 0 when the character is absent, so any positive result means
                    ' the character is present.
                    If InStr(sycode.Text, buf) > 0 Then
                        errMessage = "商品コードに無効な文字列が含まれています"
                        Exit For
                    End If
                Next
            End If

            Return errMessage
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "コンボボックスセット処理"
    ''' <summary>
    ''' Refills cmbkana with eleven entries: "all", then ten kana ranges whose order lines up with
    ''' gana in kanalistDisp.
    ''' </summary>
    Private Sub kanacmbSet()
        Dim count As Integer = 0    ' カウント
        Dim kana() As String        ' カナ

        Try
            kana = New String() {"---全て選択---", "ア～オ", "カ～コ", "サ～ソ", "タ～ト", _
                                 "ナ～ノ", "ハ～ホ", "マ～モ", "ヤ～ヨ", "ラ～ロ", _
                                 "ワ～ン"}

            ' フリガナセット処理
            ' 条件セット側のComboBox
            RemoveHandler cmbkana.SelectedIndexChanged, AddressOf cmbkana_TextChanged
            ' The handler is detached so that setting SelectedIndex to 0 below does not run a
            ' forced kanalistDisp query.
            With cmbkana
                .Items.Clear()

                ' フリガナコンボボックスセット
                For count = LBound(kana) To UBound(kana)
                    .Items.Add(kana(CInt(count)))
                Next
                .SelectedIndex = 0
                .Enabled = True
            End With
            AddHandler cmbkana.SelectedIndexChanged, AddressOf cmbkana_TextChanged
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ' 分類コンボボックスセット処理
    Private Sub buncmbSet()
        ' If no categories are loaded, the combo is disabled and its items are left unchanged.
        ' Otherwise it gets "all" plus each category as a code padded to 3 characters followed by
        ' its name; bunlistDisp reads the code from those first 3 characters.
        Dim count As Integer = 0     ' int

        Try
            ' 分類データが存在しない場合は
            ' コンボボックスを使用不可
            If FS40ArrayList.Count = 0 Then
                cmbbun.Enabled = False
                Exit Sub
            End If

            ' 分類セット処理
            RemoveHandler cmbbun.SelectedIndexChanged, AddressOf cmbbun_TextChanged
            ' The handler is detached during the refill, so selecting "all" here runs no query.
            With cmbbun
                .Items.Clear()

                ' 全項目対応
                .Items.Add("---全て選択---")

                ' 分類コンボボックスセット
                For count = 0 To FS40ArrayList.Count - 1
                    .Items.Add(String.Format(CStr(FS40ArrayList(CInt(count)).FS40010R.PadRight(3))) & FS40ArrayList(CInt(count)).FS40020R)
                Next
                .SelectedIndex = 0
                .Enabled = True
            End With
            AddHandler cmbbun.SelectedIndexChanged, AddressOf cmbbun_TextChanged
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "印刷タブ初期化処理"
    ''' <summary>
    ''' Defines the nine printView columns once at load, with details view, full-row selection, grid
    ''' lines and reorderable columns.
    ''' </summary>
    Private Function viewInit() As Boolean
        Try
            With printView
                .Columns.Clear()

                ' Starting width; viewDisp later switches between 645 and 659 by row count.
                .Width = 645
                .View = View.Details
                .LabelEdit = False
                .HideSelection = False
                .AllowColumnReorder = True
                .FullRowSelect = True
                .GridLines = True

                .Columns.Add("ｺｰﾄﾞ", 60, HorizontalAlignment.Left)
                .Columns.Add("商品名", 160, HorizontalAlignment.Left)
                .Columns.Add("フリガナ", 100, HorizontalAlignment.Left)
                .Columns.Add("分類", 60, HorizontalAlignment.Left)
                .Columns.Add("規格", 60, HorizontalAlignment.Left)
                .Columns.Add("単位", 60, HorizontalAlignment.Left)
                .Columns.Add("仕入単価", 70, HorizontalAlignment.Right)
                .Columns.Add("税", 30, HorizontalAlignment.Left)
                .Columns.Add("棚番", 40, HorizontalAlignment.Left)
            End With

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "テキストボックス選択時処理"
    ''' <summary>
    ''' Selects a box's whole text when it gains focus, so typing replaces the old value. It is
    ''' attached in frmMT30_Load to each TextBox placed directly on a tab page.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim MyTextBox As TextBox = TryCast(sender, TextBox)
        Try
            With MyTextBox
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            errProc("frmMT30-TextBox_GotFocus", ex.ToString)
        End Try
    End Sub
#End Region

#Region "データ存在チェック処理"
    ''' <summary>
    ''' Enables the three mode buttons and the update item only when the FS40 query finds a row, so
    ''' no product can be entered before a category exists.
    ''' </summary>
    Private Sub fs40Exist()
        Dim bool存在チェック As Boolean     ' データ存在チェック用
        Dim sqlString As String = Nothing   ' sqlString

        ' データ存在チェック
        sqlString = "select* from FS40 order by FS40010"
        ' The query runs before the Try, so an exception here goes straight to the caller's
        ' handler.
        bool存在チェック = FETCHCLS.existCheck(sqlString)

        Try
            opent.Enabled = bool存在チェック
            opsyu.Enabled = bool存在チェック
            opdel.Enabled = bool存在チェック
            toolStripItemUpd.Enabled = bool存在チェック
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

    ' ToolstripManu設定処理
    Private Sub toolStripMenuSet(ByVal toolStripName As ToolStrip)
        ' Adds the update, print and close items in that order and wires their Click handlers. The
        ' icons are loaded from the icons folder under FETCHCLS.GetAppPath(). If a file is
        ' missing, the Bitmap constructor throws, the error goes to errProc, and the items after
        ' it are not added.
        Try
            With toolStripItemUpd
                .Text = "更新(&U)"
                .Image = New System.Drawing.Bitmap(FETCHCLS.GetAppPath() & "/icons/action_refresh_blue.gif")
            End With
            toolStripName.Items.Add(toolStripItemUpd)

            With toolStripItemPrint
                .Text = "印刷(&I)"
            End With
            toolStripName.Items.Add(toolStripItemPrint)

            With toolStripItemEnd
                .Text = "閉じる(&E)"
                .Image = New System.Drawing.Bitmap(FETCHCLS.GetAppPath() & "/icons/action_stop.gif")
            End With
            toolStripName.Items.Add(toolStripItemEnd)

            AddHandler toolStripItemUpd.Click, AddressOf toolstripUpd_Click
            AddHandler toolStripItemPrint.Click, AddressOf toolstripExcel_Click
            AddHandler toolStripItemEnd.Click, AddressOf toolstripEnd_Click

        Catch ex As Exception
            errProc("frmMT30-toolStripMenuSet", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the whole price text on focus, like TextBox_GotFocus does for the other boxes.
    ''' </summary>
    Private Sub tanka_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tanka.GotFocus
        Try
            With tanka
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                .Focus()
            End With
        Catch ex As Exception
            errProc("frmMT30-tanka_GotFocus", ex.ToString)
        End Try
    End Sub

End Class
