''' <summary>
''' Lets the user pick a product from one of four tabbed lists and writes it into one row of the
''' slip form frmInpDen. Tabs 0 to 2 list FS30 rows ordered by FS30010, by FS30040 (narrowed by
''' cmbKana) or by FS30020 (narrowed by cmbBun). Tab 3 lists the FT47 rows whose FT47010 matches
''' frmInpDen.txtTrCode, narrowed by cmbTk. Every loader refills FS30ArrayList and rebuilds
''' FS30IndexArray as its parallel key list, and every list item starts with the product code padded
''' to 13 characters, which is how the selection handlers read the code back. The caller sets the
''' target row through Show; OK, double-click or Enter then runs existBunCode, selSyohin and
''' SyDataSet in that order before the form disposes itself, while Cancel only puts focus back on
''' the row's code box.
''' </summary>
Public Class frmSySelect
    '取得項目用
    Dim SyCode As String
    ''' <summary>
    ''' Values of the chosen product, filled by selSyohin and written into the slip row by
    ''' SyDataSet, so selSyohin must run first.
    ''' </summary>
    Dim SyName As String
    Dim SyKikaku As String
    Dim SyTani As String
    Dim SyGenka As Single
    Dim SyZei As String
    Dim SyTana As String

    ''' <summary>
    ''' Row numbers are 1-based: the row number is appended to control names such as "shiSyCode" and
    ''' minus one indexes SaveSyCode and SaveSu.
    ''' </summary>
    Dim r_intGyoNo As Integer      '呼出し元行数
    Dim r_rightKey As Boolean      '右クリック区分　True:コード項目    False:名称項目
    Dim r_focusSw As Boolean       '商品存在時、フォーカスセットしない場合はTRUE

    ''' <summary>
    ''' FS30ArrayList holds the rows of the most recent FS30 fetch, which may be narrowed by a kana
    ''' or category filter, so it does not always hold every product.
    ''' </summary>
    Dim FS30ArrayList As New ArrayList  '商品マスターARR
    Dim FT47ArrayList As New ArrayList  '仕入先商品マスターARR
    ''' <summary>
    ''' FS30IndexArray holds the FS30010R code of each FS30ArrayList row at the same position, so
    ''' IndexOf on a code gives the row's position in FS30ArrayList.
    ''' </summary>
    Dim FS30IndexArray As New ArrayList 'FS30のインデックス用
    Dim FT47IndexArray As New ArrayList 'FT47のインデックス用

    Private Sub frmSySelect_Load(ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) Handles MyBase.Load

        'ローカル変数宣言
        Dim blnRet As Boolean
        Dim strSQL As String = Nothing
        Dim syTblName() As String = {}
        Dim openTab As String

        ' Tab to open on when no remembered tab is set; the values compared below are the literal
        ' strings stored in shelf_sys.ini.
        openTab = IniFileRead("Shelf", "OPENTAB", "", filePathName(GetAppPath, "shelf_sys.ini"))

        Try
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle

            With cmbKana
                .Items.Clear()
                .Enabled = False
            End With
            With cmbBun
                .Items.Clear()
                .Enabled = False
            End With

            ' chkSy and selSy are shared globals set by chkTab, so a tab chosen with the check box
            ' ticked is reopened the next time the form loads.
            If chkSy = True Then
                ' The handler is detached so that setting the remembered tab does not trigger a
                ' second list load; the load happens further down in this method instead.
                RemoveHandler syTab.SelectedIndexChanged, AddressOf Me.syTab_SelectedIndexChanged
                syTab.SelectedIndex = selSy
                AddHandler syTab.SelectedIndexChanged, AddressOf Me.syTab_SelectedIndexChanged
                If selSy = 1 Then
                    ' kanaSet and bunSet set their combo box to index 0, which raises that combo's
                    ' SelectedIndexChanged handler and loads a list as well.
                    kanaSet()
                ElseIf selSy = 2 Or selSy = 3 Then
                    bunSet()
                End If
            Else
                ' With the handler attached, these assignments raise syTab_SelectedIndexChanged
                ' whenever the index actually changes; choosing "コード順" leaves index 0 unchanged,
                ' so no event fires.
                If openTab = "コード順" Then
                    syTab.SelectedIndex = 0
                ElseIf openTab = "カナ順" Then
                    syTab.SelectedIndex = 1
                ElseIf openTab = "分類順" Then
                    syTab.SelectedIndex = 2
                ElseIf frmInpDen.DenTab.SelectedIndex = 0 AndAlso openTab = "取引先順" Then
                    syTab.SelectedIndex = 3
                End If
            End If

            chkTab.Checked = chkSy

            ' Sort columns for tabs 0, 1 and 2, indexed by syTab.SelectedIndex; tab 3 uses its own
            ' FT47 query instead.
            syTblName = New String(2) {"FS30010", "FS30040", "FS30020,FS30010"}

            If syTab.SelectedIndex = 3 Then
                strSQL += "select * from FT47 where FT47010 = '"
                ' Single quotes in the code are doubled so that the value stays inside the SQL
                ' string literal.
                strSQL += Replace(Trim(frmInpDen.txtTrCode.Text), "'", "''") & "'"
                strSQL += " order by FT47030,FT47020"

                blnRet = listSetLaf(strSQL)
            Else
                strSQL = "select * from FS30 order by " & syTblName(syTab.SelectedIndex)

                blnRet = listSet(strSQL)
            End If

            If blnRet = True Then
                ' Each test reads as (Count = 0) = False, which is true for a list that is not
                ' empty; the tab 3 caption is set when any of the four lists has items and the
                ' slip form is on page 0.
                If kenlist.Items.Count = 0 = False Or kanalist.Items.Count = 0 = False Or bunlist.Items.Count = 0 = False Or tklist.Items.Count = 0 = False Then
                    If frmInpDen.DenTab.SelectedIndex = 0 Then
                        Me.syTab.TabPages(3).Text = "仕入先台帳"
                    End If
                End If
            End If
        Catch ex As Exception
            errProc("frmSySelect_Load", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the base Show so that the caller must pass the target row; the values are stored
    ''' before the form appears because SyDataSet and SyFocus later read r_intGyoNo and r_focusSw.
    ''' </summary>
    Public Overloads Sub Show(ByVal intGyoNo As Integer, Optional ByVal rightKey As Boolean = False, Optional ByVal focusSw As Boolean = False)
        Try
            r_intGyoNo = intGyoNo
            r_rightKey = rightKey
            r_focusSw = focusSw

            'フォームの表示
            MyBase.Show()
        Catch ex As Exception
            errProc("frmSySelect_Show", ex.ToString)
        End Try
    End Sub

    Private Sub frmSySelect_Shown(ByVal sender As Object, _
                    ByVal e As System.EventArgs) Handles Me.Shown
        Try
            ' Only kenlist gets focus here; the other lists get focus from their own load
            ' handlers.
            If kenlist.Items.Count = 0 = False Then
                kenlist.Select()
            End If
        Catch ex As Exception
            errProc("frmSySelect_Shown", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the list of the current tab with FS30 rows from strSQL, each item being the code
    ''' padded to 13 characters and then FS30030R. The result is True whenever no exception occurs:
    ''' a fetch that returns False only clears the current tab's list, and exceptions go to the
    ''' caller.
    ''' </summary>
    Private Function listSet(ByVal strSQL As String) As Boolean
        Dim cnt As Long = 0

        Try
            listSet = True
            If fetchFS30(strSQL, FS30ArrayList) = True Then
                'FS30のインデックス更新
                Call indexRestore()

                If syTab.SelectedIndex = 0 Then
                    With kenlist
                        'コードのアイテム作成　コード順
                        .Items.Clear()
                        For cnt = 0 To FS30ArrayList.Count - 1 Step 1
                            ' Example: code "A12" becomes "A12" plus ten spaces, then the name;
                            ' the selection handlers take Left(…, 13) and Trim it back to "A12".
                            .Items.Add(FS30ArrayList.Item(CInt(cnt)).FS30010R.PadRight(13) & FS30ArrayList.Item(CInt(cnt)).FS30030R)
                        Next cnt
                        .SelectedIndex = 0
                    End With
                ElseIf syTab.SelectedIndex = 1 Then
                    'フリガナのアイテム作成　フリガナ順
                    With kanalist
                        .Items.Clear()
                        For cnt = 0 To FS30ArrayList.Count - 1 Step 1
                            .Items.Add(FS30ArrayList.Item(CInt(cnt)).FS30010R.PadRight(13) & FS30ArrayList.Item(CInt(cnt)).FS30030R)
                        Next cnt
                        .SelectedIndex = 0
                    End With
                Else
                    '分類のアイテム作成　分類順
                    With bunlist
                        .Items.Clear()
                        For cnt = 0 To FS30ArrayList.Count - 1 Step 1
                            .Items.Add(FS30ArrayList.Item(CInt(cnt)).FS30010R.PadRight(13) & FS30ArrayList.Item(CInt(cnt)).FS30030R)
                        Next cnt
                        .SelectedIndex = 0
                    End With
                End If
            Else
                If syTab.SelectedIndex = 0 Then
                    kenlist.Items.Clear()
                ElseIf syTab.SelectedIndex = 1 Then
                    kanalist.Items.Clear()
                ElseIf syTab.SelectedIndex = 2 Then
                    bunlist.Items.Clear()
                Else
                    tklist.Items.Clear()
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Tab 3 loader: loads all of FS30 by code first so that names and later selections can be
    ''' resolved, then fills tklist from the FT47 rows of strSQL. As in listSet, the result is True
    ''' unless an exception is thrown.
    ''' </summary>
    Private Function listSetLaf(ByVal strSQL As String) As Boolean
        Dim index As Long = 0
        Dim wkSQL As String = Nothing
        Dim cnt As Integer = 0

        Try
            listSetLaf = True
            wkSQL = "select * from FS30 order by FS30010"
            If fetchFS30(wkSQL, FS30ArrayList) = True Then
                ' The key list is rebuilt here by hand rather than through indexRestore; it has to
                ' match the full FS30 list just fetched.
                FS30IndexArray.Clear()
                For cnt = 0 To FS30ArrayList.Count - 1 Step 1
                    FS30IndexArray.Add(FS30ArrayList.Item(CInt(cnt)).FS30010R)
                Next cnt

                If fetchFT47(strSQL, FT47ArrayList) = True Then
                    'FT47のインデックス更新
                    For cnt = 0 To FT47ArrayList.Count - 1
                        FT47IndexArray.Add(FT47ArrayList.Item(cnt).FT47020R)
                    Next cnt

                    With tklist
                        .Items.Clear()

                        For cnt = 0 To FT47ArrayList.Count - 1 Step 1
                            ' Example: if the FT47 row's FT47020R is "B7" and FS30 holds "B7" at
                            ' position 4, the item is "B7" padded to 13 plus the FS30030R of row
                            ' 4; a code missing from FS30 is listed without a name.
                            index = FS30IndexArray.IndexOf(FT47ArrayList.Item(cnt).FT47020R)
                            If index <> -1 Then
                                .Items.Add(FT47ArrayList.Item(cnt).FT47020R.PadRight(13) & FS30ArrayList.Item(CInt(index)).FS30030R)
                            Else
                                .Items.Add(FT47ArrayList.Item(cnt).FT47020R.PadRight(13))
                            End If
                        Next cnt
                        .SelectedIndex = 0
                    End With
                Else
                    'FT47データなし
                    tklist.Items.Clear()
                End If

            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Stores the check box state and the current tab in the shared globals that Load reads;
    ''' unchecking resets the remembered tab to 0.
    ''' </summary>
    Private Sub chkTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTab.Click
        Try
            chkSy = chkTab.Checked
            If chkTab.Checked = True Then
                selSy = syTab.SelectedIndex
            Else
                selSy = 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub syTab_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles syTab.Selecting
        'タブの選択中のイベントを取得する
        '一旦キャンセルする
        Try
            ' Cancels the tab change when the slip form is on page 2 and syTab.SelectedIndex reads
            ' 3.
            If frmInpDen.DenTab.SelectedIndex = 2 And syTab.SelectedIndex = 3 Then
                e.Cancel = True
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub syTab_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles syTab.KeyDown
        Try
            ' On the first slip page the arrow keys wrap across all four tabs, on the others across
            ' the first three.
            If frmInpDen.DenTab.SelectedIndex = 0 Then
                If e.KeyCode = Keys.Right Then
                    ' Each assignment raises syTab_SelectedIndexChanged, which reloads the list
                    ' for the new tab.
                    If syTab.SelectedIndex = 0 Then
                        syTab.SelectedIndex = 1
                    ElseIf syTab.SelectedIndex = 1 Then
                        syTab.SelectedIndex = 2
                    ElseIf syTab.SelectedIndex = 2 Then
                        syTab.SelectedIndex = 3
                    Else
                        syTab.SelectedIndex = 0
                    End If
                ElseIf e.KeyCode = Keys.Left Then
                    If syTab.SelectedIndex = 0 Then
                        syTab.SelectedIndex = 3
                    ElseIf syTab.SelectedIndex = 1 Then
                        syTab.SelectedIndex = 0
                    ElseIf syTab.SelectedIndex = 2 Then
                        syTab.SelectedIndex = 1
                    Else
                        syTab.SelectedIndex = 2
                    End If
                End If
            Else
                If e.KeyCode = Keys.Right Then
                    If syTab.SelectedIndex = 0 Then
                        syTab.SelectedIndex = 1
                    ElseIf syTab.SelectedIndex = 1 Then
                        syTab.SelectedIndex = 2
                    Else
                        syTab.SelectedIndex = 0
                    End If
                ElseIf e.KeyCode = Keys.Left Then
                    ' Example: Left on tab 0 while the slip form is not on page 0 goes to tab 2,
                    ' so tab 3 is never reached by key there.
                    If syTab.SelectedIndex = 0 Then
                        syTab.SelectedIndex = 2
                    ElseIf syTab.SelectedIndex = 1 Then
                        syTab.SelectedIndex = 0
                    Else
                        syTab.SelectedIndex = 1
                    End If
                End If
            End If
            ' The tab has been moved here, so the control does not move it a second step.
            e.Handled = (e.KeyCode = Keys.Right Or e.KeyCode = Keys.Left)
        Catch ex As Exception
            errProc("frmsySelect-syTab_KeyDown", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the list for the newly selected tab: tab 0 loads directly, tab 1 goes through
    ''' kanaSet and the cmbKana handler, and tabs 2 and 3 go through bunSet and the cmbBun or cmbTk
    ''' handler.
    ''' </summary>
    Private Sub syTab_SelectedIndexChanged(ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) Handles syTab.SelectedIndexChanged

        Dim strSQL As String = Nothing

        Try
            If syTab.SelectedIndex = 0 Then
                strSQL = "select * from FS30 order by FS30010"

                ' listSet returns False only if the fetch path is changed to report it; with the
                ' code above the message branch is reached only on that result.
                If listSet(strSQL) = True Then
                    If kenlist.Items.Count = 0 = False Then
                        kenlist.Select()
                    End If
                Else
                    errProc("frmsySelect-syTab_SelectedIndexChanged", "リスト表示に失敗しました。")
                End If
            ElseIf syTab.SelectedIndex = 1 Then
                kanaSet()
                kanalist.Focus()
            Else
                ' bunSet fills cmbBun on tab 2 and cmbTk on tab 3; the resulting index change of
                ' that combo loads the list.
                bunSet()
                If syTab.SelectedIndex = 2 Then
                    bunlist.Focus()
                Else
                    tklist.Focus()
                End If
            End If

            ' Keeps the remembered tab in step with the tab shown while the check box is ticked.
            If chkTab.Checked = True Then
                selSy = syTab.SelectedIndex
            Else
                selSy = 0
            End If
        Catch ex As Exception
            errProc("frmsySelect-syTab_SelectedIndexChanged", ex.ToString)
        End Try
    End Sub

    Private Sub cmbKana_SelectedIndexChanged(ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) Handles cmbKana.SelectedIndexChanged

        'ローカル変数宣言
        Dim blnRet As Boolean
        Dim strSQL As String = Nothing
        Dim syKana() As String = {}

        Try
            'コンボボックス作成
            syKana = New String() {"カ", "サ", "タ", "ナ", "ハ", "マ", "ヤ", "ラ", "ヲ", "ン"}

            ' Skips the -1 state a combo box has while its items are cleared.
            If cmbKana.SelectedIndex <> -1 Then
                'FS30データ取得
                If cmbKana.SelectedIndex = 0 Then
                    strSQL = "select * from FS30"
                    strSQL += " order by FS30040"
                Else
                    ' Example: item 1 "ア～オ" gives FS30040 between 'ア' and 'カ' (syKana(0)); item 10
                    ' "ワ～ン" gives between 'ワ' and 'ン' (syKana(9)). The lower bound is the first
                    ' character of the item's text.
                    strSQL = "select * from FS30" & _
                        " where FS30040 between " & _
                        "'" & Strings.Left(cmbKana.Text, 1) & "'" & _
                        " and " & "'" & syKana(CInt(cmbKana.SelectedIndex - 1)) & "'"
                    strSQL += " order by FS30040"
                End If

                blnRet = listSet(strSQL)
                If blnRet = True Then
                    If kanalist.Items.Count = 0 = False Then
                        kanalist.Select()
                    End If
                Else
                    errProc("frmSySelect-cmbKana_SelectedIndexChanged", "リスト表示に失敗しました。")
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub cmbBun_SelectedIndexChanged(ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) Handles cmbBun.SelectedIndexChanged

        Dim strSQL As String = Nothing

        Try
            ' Skips the -1 state a combo box has while its items are cleared.
            If cmbBun.SelectedIndex <> -1 Then
                If cmbBun.SelectedIndex = 0 Then
                    strSQL = "select * from FS30"
                    strSQL += " order by FS30020,FS30010"
                Else
                    ' The first three characters of each item are the FS40010 code padded to 3 by
                    ' bunSet; example: item "01 " plus a name gives Left 3 "01 ", trimmed to "01".
                    strSQL = "select * from FS30" & _
                        " where FS30020 = " & _
                        "'" & Replace(Trim(Strings.Left(cmbBun.Text, 3)), "'", "''") & "'"
                    strSQL += " order by FS30020,FS30010"
                End If

                If listSet(strSQL) = True Then
                    If bunlist.Items.Count = 0 = False Then
                        bunlist.Select()
                    End If
                Else
                    errProc("frmSySelect-cmbBun_SelectedIndexChanged", "リスト表示に失敗しました。")
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub cmbTk_SelectedIndexChanged(ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) Handles cmbTk.SelectedIndexChanged

        Dim strSQL As String = Nothing

        Try
            ' Both branches limit FT47 to the code in frmInpDen.txtTrCode; item 0 shows all of its
            ' rows, and any other item also matches FT47030 to the category code in the item's
            ' first three characters.
            If cmbTk.SelectedIndex <> -1 Then
                If cmbTk.SelectedIndex = 0 Then
                    strSQL += "select * from FT47 where FT47010 = '"
                    strSQL += Replace(Trim(frmInpDen.txtTrCode.Text), "'", "''") & "'"
                    strSQL += " order by FT47030,FT47020"
                Else
                    strSQL += "select * from FT47 where FT47010 = '"
                    strSQL += Replace(Trim(frmInpDen.txtTrCode.Text), "'", "''") & "'"
                    strSQL += " and FT47030 = '"
                    strSQL += Replace(Trim(Strings.Left(cmbTk.Text, 3)), "'", "''") & "'"
                    strSQL += " order by FT47030,FT47020"
                End If

                If listSetLaf(strSQL) = True Then
                    If tklist.Items.Count = 0 = False Then
                        tklist.Focus()
                    End If
                Else
                    errProc("frmSySelect-cmbTk_Click", "リスト表示に失敗しました。")
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles btnOk.Click

        ' Item 0 of each list is selected by the loaders, so an empty list is the usual case for
        ' the early exits below.
        Dim wkSyCode As String = Nothing

        Try
            If syTab.SelectedIndex = 0 Then
                If kenlist.SelectedIndex <> -1 Then
                    ' The code is recovered from the 13-character padded prefix that listSet and
                    ' listSetLaf put on every item.
                    wkSyCode = Trim(Strings.Left(kenlist.Text, 13))
                Else
                    Exit Sub
                End If
            ElseIf syTab.SelectedIndex = 1 Then
                If kanalist.SelectedIndex <> -1 Then
                    wkSyCode = Trim(Strings.Left(kanalist.Text, 13))
                Else
                    Exit Sub
                End If
            ElseIf syTab.SelectedIndex = 2 Then
                If bunlist.SelectedIndex <> -1 Then
                    wkSyCode = Trim(Strings.Left(bunlist.Text, 13))
                Else
                    Exit Sub
                End If
            Else
                If tklist.SelectedIndex <> -1 Then
                    wkSyCode = Trim(Strings.Left(tklist.Text, 13))
                Else
                    Exit Sub
                End If
            End If

            ' The product must be in the last FS30 fetch and its category must be in
            ' 分類ExistCheckData; otherwise a message is shown and the form stays open.
            If existBunCode(wkSyCode) = True Then
                ' selSyohin reads the code again from the current list's text, so the selection
                ' must not change between these calls.
                If selSyohin() = True Then
                    If SyDataSet() = True Then
                        ' The form closes only when the row was filled without error; on a
                        ' reported failure it stays open.
                        Me.Dispose()
                    Else
                        errProc("frmSySelect-btnOk_Click", "商品表示に失敗しました")
                    End If
                Else
                    errProc("frmSySelect-btnOk_Click", "商品選択に失敗しました")
                End If
            Else
                MsgBox("分類データが未登録の為選択できません", MsgBoxStyle.Exclamation, "Shelf")
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Leaves the slip row unchanged and only puts focus back on the row's code box with its text
    ''' selected.
    ''' </summary>
    Private Sub btnCan_Click(ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) Handles btnCan.Click
        Try
            If SyFocus() = True Then
                Me.Dispose()
            Else
                errProc("frmSySelect-btnCan_Click", "フォーカスセットに失敗しました")
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same selection path as btnOk_Click, limited to kenlist.
    ''' </summary>
    Private Sub kenlist_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles kenlist.DoubleClick

        Dim wkSyCode As String = Nothing

        Try
            If kenlist.SelectedIndex <> -1 Then
                wkSyCode = Trim(Strings.Left(kenlist.Text, 13))

                If existBunCode(wkSyCode) = True Then
                    If selSyohin() = True Then
                        If SyDataSet() = True Then
                            Me.Dispose()
                        Else
                            errProc("frmSySelect-kenlist_DoubleClick", "商品表示に失敗しました")
                        End If
                    Else
                        errProc("frmSySelect-kenlist_DoubleClick", "商品選択に失敗しました")
                    End If
                Else
                    MsgBox("分類データが未登録の為選択できません", MsgBoxStyle.Exclamation, "Shelf")
                End If
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same selection path as btnOk_Click, limited to kanalist.
    ''' </summary>
    Private Sub kanalist_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles kanalist.DoubleClick

        Dim wkSyCode As String = Nothing

        Try
            If kanalist.SelectedIndex <> -1 Then
                wkSyCode = Trim(Strings.Left(kanalist.Text, 13))

                If existBunCode(wkSyCode) = True Then
                    If selSyohin() = True Then
                        If SyDataSet() = True Then
                            Me.Dispose()
                        Else
                            errProc("frmSySelect-kanalist_DoubleClick", "商品表示に失敗しました")
                        End If
                    Else
                        errProc("frmSySelect-kanalist_DoubleClick", "商品選択に失敗しました")
                    End If
                Else
                    MsgBox("分類データが未登録の為選択できません", MsgBoxStyle.Exclamation, "Shelf")
                End If
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same selection path as btnOk_Click, limited to bunlist.
    ''' </summary>
    Private Sub bunlist_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles bunlist.DoubleClick

        Dim wkSyCode As String = Nothing

        Try
            If bunlist.SelectedIndex <> -1 Then
                wkSyCode = Trim(Strings.Left(bunlist.Text, 13))

                If existBunCode(wkSyCode) = True Then
                    If selSyohin() = True Then
                        If SyDataSet() = True Then
                            Me.Dispose()
                        Else
                            errProc("frmSySelect-bunlist_DoubleClick", "商品表示に失敗しました")
                        End If
                    Else
                        errProc("frmSySelect-bunlist_DoubleClick", "商品選択に失敗しました")
                    End If
                Else
                    MsgBox("分類データが未登録の為選択できません", MsgBoxStyle.Exclamation, "Shelf")
                End If
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same selection path as btnOk_Click, limited to tklist; a supplier row whose code is not in
    ''' FS30 fails the existBunCode check.
    ''' </summary>
    Private Sub tklist_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tklist.DoubleClick

        Dim wkSyCode As String = Nothing

        Try
            If tklist.SelectedIndex <> -1 Then
                wkSyCode = Trim(Strings.Left(tklist.Text, 13))

                If existBunCode(wkSyCode) = True Then
                    If selSyohin() = True Then
                        If SyDataSet() = True Then
                            Me.Dispose()
                        Else
                            errProc("frmSySelect-tklist_DoubleClick", "商品データ表示に失敗しました")
                        End If
                    Else
                        errProc("frmSySelect-tklist_DoubleClick", "商品選択に失敗しました")
                    End If
                Else
                    MsgBox("分類データが未登録の為選択できません", MsgBoxStyle.Exclamation, "Shelf")
                End If
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Enter on kenlist does what btnOk_Click does for tab 0.
    ''' </summary>
    Private Sub kenlist_KeyDown(ByVal sender As Object, _
                        ByVal e As System.Windows.Forms.KeyEventArgs) Handles kenlist.KeyDown

        Dim wkSyCode As String = Nothing

        Try
            If e.KeyCode = Keys.Enter Then
                If kenlist.SelectedIndex <> -1 Then
                    wkSyCode = Trim(Strings.Left(kenlist.Text, 13))

                    If existBunCode(wkSyCode) = True Then
                        If selSyohin() = True Then
                            If SyDataSet() = True Then
                                Me.Dispose()
                            Else
                                errProc("frmSySelect-kenlist_KeyDown", "商品表示に失敗しました")
                            End If
                        Else
                            errProc("frmSySelect-kenlist_KeyDown", "商品選択に失敗しました")
                        End If
                    Else
                        MsgBox("分類データが未登録の為選択できません", MsgBoxStyle.Exclamation, "Shelf")
                    End If
                End If
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Enter on kanalist does what btnOk_Click does for tab 1.
    ''' </summary>
    Private Sub kanalist_KeyDown(ByVal sender As Object, _
                        ByVal e As System.Windows.Forms.KeyEventArgs) Handles kanalist.KeyDown

        Dim wkSyCode As String = Nothing

        Try
            If e.KeyCode = Keys.Enter Then
                If kanalist.SelectedIndex <> -1 Then
                    wkSyCode = Trim(Strings.Left(kanalist.Text, 13))

                    If existBunCode(wkSyCode) = True Then
                        If selSyohin() = True Then
                            If SyDataSet() = True Then
                                Me.Dispose()
                            Else
                                errProc("frmSySelect-kanalist_KeyDown", "商品表示に失敗しました")
                            End If
                        Else
                            errProc("frmSySelect-kanalist_KeyDown", "商品選択に失敗しました")
                        End If
                    Else
                        MsgBox("分類データが未登録の為選択できません", MsgBoxStyle.Exclamation, "Shelf")
                    End If
                End If
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Enter on bunlist does what btnOk_Click does for tab 2.
    ''' </summary>
    Private Sub bunlist_KeyDown(ByVal sender As Object, _
                        ByVal e As System.Windows.Forms.KeyEventArgs) Handles bunlist.KeyDown

        Dim wkSyCode As String = Nothing

        Try
            If e.KeyCode = Keys.Enter Then
                If bunlist.SelectedIndex <> -1 Then
                    wkSyCode = Trim(Strings.Left(bunlist.Text, 13))

                    If existBunCode(wkSyCode) = True Then
                        If selSyohin() = True Then
                            If SyDataSet() = True Then
                                Me.Dispose()
                            Else
                                errProc("frmSySelect-bunlist_KeyDown", "商品表示に失敗しました")
                            End If
                        Else
                            errProc("frmSySelect-bunlist_KeyDown", "商品選択に失敗しました")
                        End If
                    Else
                        MsgBox("分類データが未登録の為選択できません", MsgBoxStyle.Exclamation, "Shelf")
                    End If
                End If
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Enter on tklist does what btnOk_Click does for tab 3.
    ''' </summary>
    Private Sub tklist_KeyDown(ByVal sender As Object, _
                        ByVal e As System.Windows.Forms.KeyEventArgs) Handles tklist.KeyDown

        Dim wkSyCode As String = Nothing

        Try
            If e.KeyCode = Keys.Enter Then
                If tklist.SelectedIndex <> -1 Then
                    wkSyCode = Trim(Strings.Left(tklist.Text, 13))

                    If existBunCode(wkSyCode) = True Then
                        If selSyohin() = True Then
                            If SyDataSet() = True Then
                                Me.Dispose()
                            Else
                                errProc("frmSySelect-tklist_KeyDown", "商品データ表示に失敗しました")
                            End If
                        Else
                            errProc("frmSySelect-tklist_KeyDown", "商品選択に失敗しました")
                        End If
                    Else
                        MsgBox("分類データが未登録の為選択できません", MsgBoxStyle.Exclamation, "Shelf")
                    End If
                End If
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Fills cmbKana with a select-all entry and ten kana ranges; setting index 0 raises
    ''' cmbKana_SelectedIndexChanged, which loads every product ordered by FS30040.
    ''' </summary>
    Private Sub kanaSet()

        Dim syKana() As String = {}
        Dim cnt As Integer = 0

        Try
            syKana = New String() {"---全て選択---", "ア～オ", "カ～コ", "サ～ソ", _
                         "タ～ト", "ナ～ノ", "ハ～ホ", "マ～モ", "ヤ～ヨ", "ラ～ロ", _
             "ワ～ン"}

            With cmbKana
                .Items.Clear()
                For cnt = LBound(syKana) To UBound(syKana) Step 1
                    .Items.Add(syKana(cnt))
                Next cnt
                .SelectedIndex = 0
                .Enabled = True
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills cmbBun on tab 2 or cmbTk on tab 3 with a select-all entry and one entry per FS40 row,
    ''' and enables it. The shown callers reach it only on tab 2 or 3.
    ''' </summary>
    Private Sub bunSet()

        Dim strSQL As String = Nothing
        Dim bunName As New ArrayList
        Dim cnt As Integer = 0
        Dim wk As New ComboBox

        Try
            strSQL = "select * from FS40 order by FS40010"

            ' If the fetch fails, only a message is shown; the combo keeps its old state, which
            ' after Load is empty and disabled.
            If fetchFS40(strSQL, bunName) = True Then
                If syTab.SelectedIndex = 2 Then
                    wk = cmbBun
                ElseIf syTab.SelectedIndex = 3 Then
                    wk = cmbTk
                End If

                With wk
                    .Items.Clear()
                    .Items.Add("---全て選択---")

                    For cnt = 0 To bunName.Count - 1 Step 1
                        ' The FS40010R code is padded to 3 characters because the cmbBun and cmbTk
                        ' handlers read back exactly the first three.
                        .Items.Add(bunName.Item(cnt).FS40010R.PadRight(3) & _
                                   bunName.Item(cnt).FS40020R)
                    Next cnt

                    ' Setting index 0 on the freshly cleared combo raises its SelectedIndexChanged
                    ' handler, which loads the full list for the tab.
                    .SelectedIndex = 0
                    .Enabled = True
                End With
            Else
                MsgBox("分類データが未登録です", MsgBoxStyle.Information, "商品検索")
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the chosen product's fields into the Sy* fields. Positions come from FS30IndexVal,
    ''' which relies on existBunCode having confirmed that the code is in FS30IndexArray; a code not
    ''' found there gives -1 and the Item lookups throw.
    ''' </summary>
    Private Function selSyohin() As Boolean
        'ローカル変数宣言
        Dim wkSyCode As String = Nothing
        Dim strSQL As String = Nothing
        ' This local list hides the field of the same name, so the lookup below does not overwrite
        ' the rows shown in tklist.
        Dim FT47ArrayList As New ArrayList 'FT47取得用

        Try
            '商品コード
            If syTab.SelectedIndex = 0 Then
                wkSyCode = Trim(Strings.Left(kenlist.Text, 13))
            ElseIf syTab.SelectedIndex = 1 Then
                wkSyCode = Trim(Strings.Left(kanalist.Text, 13))
            ElseIf syTab.SelectedIndex = 2 Then
                wkSyCode = Trim(Strings.Left(bunlist.Text, 13))
            Else
                wkSyCode = Trim(Strings.Left(tklist.Text, 13))
            End If

            '項目取得
            SyCode = wkSyCode
            SyName = FS30ArrayList.Item(CInt(Me.FS30IndexVal(wkSyCode))).FS30030R
            SyKikaku = FS30ArrayList.Item(CInt(Me.FS30IndexVal(wkSyCode))).FS30050R
            SyTani = FS30ArrayList.Item(CInt(Me.FS30IndexVal(wkSyCode))).FS30060R

            ' Only the slip's page 0 rows have a price box, so only there is SyGenka set; on other
            ' pages it keeps its previous value.
            If frmInpDen.DenTab.SelectedIndex = 0 Then
                strSQL = "select * from FT47"
                strSQL += " where FT47010 = '" & Replace(frmInpDen.txtTrCode.Text, "'", "''") & "'"
                strSQL += " and FT47020 = '" & Replace(wkSyCode, "'", "''") & "'"

                ' Prefers the FT47040R of the FT47 row for this txtTrCode and product, and falls
                ' back to the product's own FS30080R when no such row is fetched.
                If fetchFT47(strSQL, FT47ArrayList) = True Then
                    SyGenka = FT47ArrayList.Item(CInt(0)).FT47040R
                Else
                    SyGenka = FS30ArrayList.Item(CInt(Me.FS30IndexVal(wkSyCode))).FS30080R
                End If
            End If

            SyZei = SyzeiName(FS30ArrayList.Item(CInt(Me.FS30IndexVal(wkSyCode))).FS30110R)
            SyTana = FS30ArrayList.Item(CInt(Me.FS30IndexVal(wkSyCode))).FS30100R

            selSyohin = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes the Sy* values into row r_intGyoNo of the slip form's current page and puts the saved
    ''' quantity into the row's quantity box.
    ''' </summary>
    Private Function SyDataSet() As Boolean

        'ローカル変数宣言
        Dim txtWk As New TextBox

        Try
            With frmInpDen
                If .DenTab.SelectedIndex = 0 Then
                    ' Reads as (SyCode = Nothing) = False And (SyCode = row code) = False: the row
                    ' is written only when the code is not empty and differs from the code already
                    ' there. Picking the same code leaves the row and focus as they are, yet the
                    ' caller still closes the form.
                    If SyCode = Nothing = False And SyCode = .shiPage.Controls("shiSyCode" & r_intGyoNo).Text = False Then
                        ' Example for row 3: controls "shiSyCode3" to "shiTana3" are filled,
                        ' SaveSyCode(0, 2) stores the code and SaveSu(0, 2) goes into "shiSu3".
                        .shiPage.Controls("shiSyCode" & r_intGyoNo).Text = SyCode
                        .shiPage.Controls("shiSyName" & r_intGyoNo).Text = SyName
                        .shiPage.Controls("shiKikaku" & r_intGyoNo).Text = SyKikaku
                        .shiPage.Controls("shiTan" & r_intGyoNo).Text = cvCharByte(SyTani, 1, 6)
                        ' Example: a SyGenka of 12.5 is shown as "12.50".
                        .shiPage.Controls("shiTanka" & r_intGyoNo).Text = Format(SyGenka, "#####0.00")
                        ' Only the first character of the tax name from SyzeiName goes into the
                        ' row.
                        .shiPage.Controls("shiZei" & r_intGyoNo).Text = Strings.Left(SyZei, 1)
                        .shiPage.Controls("shiTana" & r_intGyoNo).Text = cvCharByte(SyTana, 1, 6)

                        'メモリに退避
                        SaveSyCode(0, (r_intGyoNo - 1)) = SyCode

                        txtWk = DirectCast(.shiPage.Controls("shiSu" & r_intGyoNo), TextBox)
                        With txtWk
                            .Text = SaveSu(0, (r_intGyoNo - 1))
                            .SelectionStart = 0
                            .SelectionLength = Len(.Text)
                            ' r_focusSw comes from Show; when True the quantity box is filled and
                            ' its text selected, but focus stays where it is.
                            If r_focusSw = False Then
                                .Select()
                            End If
                        End With
                    End If
                Else
                    ' Other pages get no price or tax; the first index of SaveSyCode and SaveSu is
                    ' 1 for them instead of 0.
                    If SyCode = Nothing = False And SyCode = .syuPage.Controls("syuSyCode" & r_intGyoNo).Text = False Then
                        .syuPage.Controls("syuSyCode" & r_intGyoNo).Text = SyCode
                        .syuPage.Controls("syuSyName" & r_intGyoNo).Text = SyName
                        .syuPage.Controls("syuKikaku" & r_intGyoNo).Text = SyKikaku
                        .syuPage.Controls("syuTan" & r_intGyoNo).Text = cvCharByte(SyTani, 1, 6)
                        .syuPage.Controls("syuTana" & r_intGyoNo).Text = cvCharByte(SyTana, 1, 6)

                        SaveSyCode(1, (r_intGyoNo - 1)) = SyCode
                        txtWk = DirectCast(.syuPage.Controls("syuSu" & r_intGyoNo), TextBox)
                        With txtWk
                            .Text = SaveSu(1, (r_intGyoNo - 1))
                            .SelectionStart = 0
                            .SelectionLength = Len(.Text)
                            If r_focusSw = False Then
                                .Select()
                            End If
                        End With
                    End If
                End If
            End With
            SyDataSet = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Used by Cancel; picks the code box of row r_intGyoNo on page 0 or on the other page, selects
    ''' its text and gives it focus.
    ''' </summary>
    Private Function SyFocus() As Boolean

        Dim txtWk As New TextBox

        Try
            With frmInpDen
                If .DenTab.SelectedIndex = 0 Then
                    'フォーカスセット
                    txtWk = DirectCast(.shiPage.Controls("shiSyCode" & r_intGyoNo), TextBox)
                    With txtWk
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Select()
                    End With
                Else
                    txtWk = DirectCast(.syuPage.Controls("syuSyCode" & r_intGyoNo), TextBox)
                    With txtWk
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Select()
                    End With
                End If
            End With
            SyFocus = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True only when the code is in FS30IndexArray from the last fetch and that row's FS30020R
    ''' category is found in 分类ExistCheckData; in every other case the result keeps its default of
    ''' False.
    ''' </summary>
    Private Function existBunCode(ByVal strSyCode As String) As Boolean

        Dim index As Long = 0      '配列のインデックス
        Dim index2 As Long = 0     '配列のインデックス2
        Dim bunCode As Object      'カテゴリーコード

        Try
            index = FS30IndexArray.IndexOf(strSyCode)
            If index <> -1 Then
                'カテゴリーコード取得
                bunCode = FS30ArrayList.Item(CInt(index)).FS30020R
                'カテゴリーマスター参照
                index2 = 分類ExistCheckData.IndexOf(bunCode)
                If index2 <> -1 Then
                    existBunCode = True
                End If
            End If

            existBunCode = existBunCode

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Position of syKey in FS30IndexArray, which is also its row in FS30ArrayList; -1 when the
    ''' code is not in the last fetch.
    ''' </summary>
    Private Function FS30IndexVal(ByVal syKey As String) As Long
        '-----------------------------------------------------------------
        'FS30のインデックス取得
        'syKey = 項目名
        Try
            FS30IndexVal = FS30IndexArray.IndexOf(syKey)
            FS30IndexVal = FS30IndexVal
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up the Sy field SyCode in FT47IndexArray; the syKey argument is not read.
    ''' </summary>
    Private Function FT47IndexVal(ByVal syKey As String) As Long
        '-----------------------------------------------------------------
        'FT47のインデックス取得
        'syKey = 項目名
        Try
            FT47IndexVal = FT47IndexArray.IndexOf(SyCode)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds FS30IndexArray from the current FS30ArrayList so that position i in both lists
    ''' refers to the same product; it has to run after each fetch that replaces FS30ArrayList.
    ''' </summary>
    Private Sub indexRestore()
        '-----------------------------------------------------------------
        'RecordSetしたデータのインデックス取得
        Dim cnt As Long = 0

        Try
            FS30IndexArray.Clear()
            For cnt = 0 To FS30ArrayList.Count - 1
                FS30IndexArray.Add(FS30ArrayList.Item(cnt).FS30010R)
            Next cnt
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
